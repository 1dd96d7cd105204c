' Bug report form: on load it captures the primary screen into the picture box and a JPEG file,
' then fills the problem list with the registered systems. On submit it validates the selection
' and description, inserts a bug row, fills that row's text fields through a recordset, and
' closes, making the main form reload its lists.
Namespace HelpDesk
Public Class frmBugReport

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub frmBugReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' The size and the bitmap both use the primary screen bounds, so copying from origin
            ' (0,0) covers exactly that screen; other monitors are left out.
            Dim Srect As New Size(My.Computer.Screen.Bounds.Width, My.Computer.Screen.Bounds.Height)
            Dim NewBitmap As New Bitmap(My.Computer.Screen.Bounds.Width, My.Computer.Screen.Bounds.Height)
            Using Graph As Graphics = Graphics.FromImage(NewBitmap)
                Graph.CopyFromScreen(New Point(0, 0), New Point(0, 0), Srect)
            End Using

            Me.PicPrintScreen.Image = NewBitmap
            Me.PicPrintScreen.SizeMode = PictureBoxSizeMode.StretchImage
            NewBitmap.Save("c:\tela.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)

        Catch ex As Exception
            ' The warning appears only if the capture failed before the picture was assigned; a
            ' failure while saving the file, after the image is shown, is silently ignored.
            If Me.PicPrintScreen.Image Is Nothing Then MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

        ' Os problemas são os sistemas cadastrados; o item "Todos" serve só aos filtros dos relatórios.
        CarregarCmbSistemas(cmbProblema)
        If cmbProblema.Items.Count > 0 Then cmbProblema.Items.RemoveAt(0)
    End Sub

    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
        If cmbProblema.SelectedIndex < 0 Then
            MsgBox("Favor selecionar onde você está tendo problemas!", MsgBoxStyle.Exclamation)
            cmbProblema.Focus()
            Exit Sub
        End If
        If Trim(txtDescricao.Text) = "" Then
            MsgBox("Favor contar o que está acontecendo!", MsgBoxStyle.Exclamation)
            txtDescricao.Focus()
            Exit Sub
        End If

        ' O bug entra como seu próprio similar (frmCadastroBugDet encerra os bugs pelo similar); os
        ' textos vão pelo Recordset, como parâmetros. A tabela bug não guarda a captura de tela.
        Dim rs As New ADODB.Recordset
        ' Both calls must succeed; otherwise no text fields are written, yet the form still closes
        ' and the lists reload.
        If Executar("INSERT INTO `bug` (`data_hora`, `status`) VALUES (NOW(), 'I')") AndAlso Consultar("SELECT `id`, `nome_empresa`, `id_sistema`, `nome_sistema`, `descricao`, `similar` FROM `bug` WHERE `id` = LAST_INSERT_ID()", rs) Then
            rs.Fields("nome_empresa").Value = strNomeEmpresa
            ' The combo text is read by position: characters 1 to 5 must convert to the system id,
            ' and the name starts at character 9.
            rs.Fields("id_sistema").Value = CInt(Mid(cmbProblema.Text, 1, 5))
            rs.Fields("nome_sistema").Value = Mid(cmbProblema.Text, 9)
            rs.Fields("descricao").Value = txtDescricao.Text
            rs.Fields("similar").Value = rs.Fields("id").Value
            rs.Update()
            rs.Close()
        End If

        Me.Close()
        ' The main form refreshes its lists so that they include the row just written.
        frmPrincipal.CarregarListas()
    End Sub

End Class
End Namespace
