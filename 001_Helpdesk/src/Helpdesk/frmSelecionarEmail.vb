' Lets the user pick e-mail addresses of a client's requesters (solicitante rows) and hand them
' back to the form that opened it. On load, when id_cliente is positive, CarregarEmails fills the
' list from the database, but the current requester's address goes into txtEmailPara instead of
' the list. The edit fields insert, update or delete requester rows, and the list is updated
' locally to match. Enviar copies the checked addresses into email and, for the two known caller
' names in quem_chama, passes a clone to the Owner's setEmailArray method by late binding.
Imports ADODB

Namespace HelpDesk
Public Class frmSelecionarEmail

    ''' <summary>
    ''' Set by the caller before the form loads; zero or less makes Load show an error and skip
    ''' loading.
    ''' </summary>
    Public id_cliente As Double = 0
    Public id_solicitante As Double = 0
    ''' <summary>
    ''' Name of the opening form; Enviar only calls back when it equals frmAberturaChamado or
    ''' frmChamadoAtualizacao.
    ''' </summary>
    Public quem_chama As String = ""
    Public email() As String

    Private Sub CarregarEmails()
        ' Rows with a null email are excluded, so each list item has an address in column 1, and
        ' column 2 holds the id that edit and delete rely on.
        Dim sql As String = "select `nome`,`email`,`id` from solicitante where id_cliente=" & id_cliente & " and not isnull(email)"
        Dim rs As New Recordset
        Dim I As ListViewItem = New ListViewItem

        If Consultar(sql, rs) Then
            If rs.RecordCount > 0 Then
                While Not rs.EOF
                    ' The requester matching id_solicitante is shown as the recipient rather than
                    ' offered in the list.
                    If id_solicitante = rs.Fields("id").Value Then
                        txtEmailPara.Text = rs.Fields("email").Value
                    Else
                        I = lEmail.Items.Add(rs.Fields("nome").Value)
                        I.SubItems.Add(rs.Fields("email").Value)
                        I.SubItems.Add(rs.Fields("id").Value)
                    End If
                    rs.MoveNext()
                End While
            End If
        End If
    End Sub

    Private Sub frmSelecionarEmail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Limpar(Me)

        If id_cliente > 0 Then
            CarregarEmails()
        Else
            MsgBox("Nenhum cliente foi passado como referência de pesquisa." & vbCrLf & vbCrLf & "Processo cancelado.", 0 + 16, "Erro")
            Exit Sub
        End If

    End Sub

    Private Sub Enviar()
        Dim I As Integer = lEmail.CheckedItems.Count
        Dim count As Integer = 0

        ' With nothing checked the form stays open and nothing is sent back.
        If I < 1 Then Exit Sub

        ' ReDim takes the upper bound, not the count, so 3 checked items give email(0..2) and
        ' every slot is filled.
        ReDim email(I - 1)
        For Each eml As ListViewItem In lEmail.CheckedItems
            email(count) = eml.SubItems(1).Text
            count += 1
        Next

        If count > 0 Then
            If quem_chama = "frmAberturaChamado" Or quem_chama = "frmChamadoAtualizacao" Then
                ' Clone hands over a separate array, so later setting email to Nothing does not
                ' empty the Owner's copy.
                CallByName(Owner, "setEmailArray", CallType.Method, email.Clone())
            End If
        End If
        Close()
    End Sub

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        ' Clearing email before closing means a cancelled selection leaves no addresses for a
        ' caller reading this field.
        email = Nothing
        Close()
    End Sub

    Private Sub Add_Solicitante(ByVal id_cliente As Double)
        Dim sql As String = ""
        Dim I As ListViewItem

        ' A code in txtCodSol means update that row; an empty code means insert a new one.
        If txtCodSol.Text.Length > 0 Then
            sql = "update solicitante set "
        Else
            sql = "insert into solicitante set "
        End If
        ' Backslashes are doubled before quotes, so O'Neil becomes O''NEIL inside the literal;
        ' names are stored upper-cased.
        sql &= "nome='" & Replace(Replace(UCase(txtNomeSol.Text), "\", "\\"), "'", "''") & "',"
        sql &= "email='" & Replace(Replace(txtEmail.Text, "\", "\\"), "'", "''") & "',"
        sql &= "id_cliente=" & id_cliente
        If txtCodSol.Text.Length > 0 Then sql &= " where id=" & Val(txtCodSol.Text)

        Executar(sql)

        If Not (txtCodSol.Text.Length > 0) Then
            Try
                ' After an insert the new id is read back zero-padded, e.g. 42 becomes 00042; a
                ' failure here is ignored.
                txtCodSol.Text = Format(getLastInsertID("solicitante"), "00000")
            Catch ex As System.Exception
            End Try
        End If

        'remove o item da lista para incluir o novo item
        I = New ListViewItem
        For Each eml As ListViewItem In lEmail.Items
            I = eml
            ' Ids are compared as numbers, so 00042 in the field matches 42 loaded from the
            ' database.
            If Convert.ToDouble(I.SubItems(2).Text) = Convert.ToDouble(txtCodSol.Text) Then
                I.Remove()
            End If
        Next

        ' The saved requester is re-added at the end and pre-checked so the next Enviar includes
        ' it.
        I = lEmail.Items.Add(UCase(txtNomeSol.Text))
        I.SubItems.Add(txtEmail.Text)
        I.SubItems.Add(txtCodSol.Text)
        I.Checked = True

        txtCodSol.Text = ""
        txtNomeSol.Text = ""
        txtEmail.Text = ""
    End Sub

    Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
        Add_Solicitante(id_cliente)
    End Sub

    Private Sub btDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDel.Click
        For Each I As ListViewItem In lEmail.SelectedItems
            ' Each selected row is deleted from the database and then from the list.
            Executar("delete from solicitante where id=" & Val(I.SubItems(2).Text))
            I.Remove()
        Next
        txtCodSol.Text = ""
        txtNomeSol.Text = ""
        txtEmail.Text = ""
    End Sub

    Private Sub txtCodSol_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodSol.KeyPress
        SomenteInteger(e.KeyChar, txtCodSol, False)
    End Sub

    Private Sub lEmail_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lEmail.DoubleClick
        ' Loads the selected row into the edit fields so btAdd updates it instead of inserting.
        For Each I As ListViewItem In lEmail.SelectedItems
            txtCodSol.Text = I.SubItems(2).Text
            txtNomeSol.Text = I.SubItems(0).Text
            txtEmail.Text = I.SubItems(1).Text
        Next
    End Sub

    Private Sub btAtualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAtualizar.Click
        Limpar(Me)
        ' Same sequence as Load, without the id_cliente check.
        CarregarEmails()
    End Sub

    Private Sub btEnviar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEnviar.Click
        Enviar()
    End Sub

    Private Sub chkSelTodos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelTodos.CheckedChanged
        If chkSelTodos.Checked Then
            For Each eml As ListViewItem In lEmail.Items
                eml.Checked = True
            Next
        Else
            For Each eml As ListViewItem In lEmail.Items
                eml.Checked = False
            Next
        End If
    End Sub

    Private Sub btPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisar.Click
        ofd.ShowDialog(Me)
        txtDiretorio.Text = ofd.FileName
        ' The chosen path is also kept in diretorio_anexo, which is declared outside this class.
        diretorio_anexo = txtDiretorio.Text
    End Sub

    Private Sub btLimparTec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparDiretorio.Click
        txtDiretorio.Text = ""
        diretorio_anexo = ""
    End Sub
End Class
End Namespace
