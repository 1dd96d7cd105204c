' Maintains the links between clients and systems stored in the cliente_sistema table, from a
' Windows form. A client is loaded by typing a numeric code and pressing Enter, or through
' frmPesquisa, which receives this form and the method name LocalizarCliente or LocalizarSistema.
' Loading a client fills its boxes and the list lt with its linked systems. Adding a system
' inserts a row that carries both ids plus copies of the client's sigla, name and the system
' description, and removing deletes rows matching those values. Every text value placed inside
' quotes in the SQL goes through SqlTexto, while numeric ids from the lookups are concatenated
' directly.
Namespace HelpDesk
Public Class frmClienteSistema

    ''' <summary>
    ''' Makes a value fit inside '...' in SQL by doubling backslashes and single quotes, so O'Brien
    ''' becomes O''Brien and a\b becomes a\\b.
    ''' </summary>
    Private Shared Function SqlTexto(ByVal valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
        Call Limpar(Me)
    End Sub

    Private Sub btLimparPesq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparPesq.Click
        Call Limpar(Me)
    End Sub

    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
        Call Salvar()
    End Sub

    Private Sub Salvar()
        Dim SQL As String = ""
        Dim cp() As Control = {txtCodigo, txtSigla, txtNome, txtVIP}
        ' TestarCampos returns a message naming the empty fields, or an empty string when all are
        ' filled; any message aborts the save.
        Dim CamposFaltando As String = TestarCampos(cp)

        If CamposFaltando.Length > 0 Then
            MsgBox(CamposFaltando, MsgBoxStyle.Critical, "Erro ao salvar")
            Exit Sub
        End If

        ' Updates sigla and nome on every cliente_sistema row of this client, because these
        ' columns are copied into each link row when it is added.
        SQL = "update cliente_sistema set "
        SQL = SQL & "sigla_cliente='" & SqlTexto(txtSigla.Text) & "',"
        SQL = SQL & "nome_cliente='" & SqlTexto(txtNome.Text) & "' "
        SQL = SQL & " where id_cliente='" & SqlTexto(txtCodigo.Text) & "'"

        Executar(SQL)

        ' Only when txtCodigoPrincipal is empty is it filled with the last insert id for
        ' cliente_sistema, padded to five digits; any error there is ignored and the box stays
        ' empty.
        If txtCodigoPrincipal.Text.Length <= 0 Then
            Try
                txtCodigoPrincipal.Text = Format(getLastInsertID("cliente_sistema"), "00000")
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub btPesq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesq.Click
        Dim f As New frmPesquisa

        ' The search form gets this form and the method name as a string; LocalizarCliente is
        ' Public and takes a Double id to match.
        f.SetarDadosPesquisa("cliente", "")
        f.pFormOrigem = Me
        f.pMetodoOrigem = "LocalizarCliente"
        f.Show(Me)
    End Sub

    Public Sub LocalizarCliente(ByVal id As Double)
        Dim SQL As String = "select nome,sigla,mensalidade from cliente where id=" & id
        Dim item As New ListViewItem
        Call Limpar(Me)

        Dim RS As New ADODB.Recordset
        Dim RS2 As New ADODB.Recordset
        txtCodigo.Text = ""
        txtSigla.Text = ""
        txtNome.Text = ""
        ' VIP defaults to NÃO and becomes SIM only when mensalidade equals 1.
        txtVIP.Text = "NÃO"

        If Consultar(SQL, RS) Then
            If RS.RecordCount > 0 Then
                ' The "00000" format pads the id, so 42 is shown as 00042.
                txtCodigo.Text = Format(id, "00000")
                txtNome.Text = RS.Fields("nome").Value
                txtSigla.Text = RS.Fields("sigla").Value
                If RS.Fields("mensalidade").Value = 1 Then
                    txtVIP.Text = "SIM"
                End If
            End If
            RS.Close()
        End If


        ' The second query reads every system linked to the client; each becomes a row in lt with
        ' the padded id_sistema and the description as a subitem.
        SQL = "select * from cliente_sistema where id_cliente =" & id
        If Consultar(SQL, RS2) Then
            If RS2.RecordCount > 0 Then
                Do While Not RS2.EOF
                    item = lt.Items.Add(Format(RS2.Fields("id_sistema").Value, "00000"))

                    item.SubItems.Add(RS2.Fields("descricao_sistema").Value)

                    RS2.MoveNext()
                Loop

            End If
            RS2.Close()
        End If

    End Sub

    Private Sub txtCodigo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigo.KeyDown
        If e.KeyCode = Keys.Enter And IsNumeric(txtCodigo.Text) Then
            Call LocalizarCliente(Convert.ToDouble(txtCodigo.Text))
        End If
    End Sub


    Private Sub btPesqSistema_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesqSistema.Click
        Dim f As New frmPesquisa

        f.SetarDadosPesquisa("sistema", "")
        f.pFormOrigem = Me
        f.pMetodoOrigem = "LocalizarSistema"
        f.Show(Me)
    End Sub

    Public Sub LocalizarSistema(ByVal id As Double)
        Dim SQL As String = "select descricao from sistema where id=" & id
        Dim RS As New ADODB.Recordset

        txtCodSistema.Text = ""
        txtDescrSistema.Text = ""

        If Consultar(SQL, RS) Then
            If RS.RecordCount > 0 Then
                txtCodSistema.Text = Format(id, "00000")
                txtDescrSistema.Text = RS.Fields("descricao").Value
            End If
            RS.Close()
        End If
    End Sub

    Private Sub txtCodSistema_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodSistema.KeyDown
        If e.KeyCode = Keys.Enter And IsNumeric(txtCodSistema.Text) Then
            ' The text is converted implicitly to the Double parameter; the IsNumeric test above
            ' ensures it parses.
            Call LocalizarSistema(txtCodSistema.Text)
        End If
    End Sub


    Private Sub btLimparPesqSistema_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparPesqSistema.Click
        txtCodSistema.Text = ""
        txtDescrSistema.Text = ""
    End Sub

    ''' <summary>
    ''' Links the selected system to the loaded client, so both the client and the system fields
    ''' must be filled.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAddLista.Click
        Dim cp() As Control = {txtCodigo, txtSigla, txtNome, txtCodSistema, txtDescrSistema}
        Dim CamposFaltando As String = TestarCampos(cp)


        If CamposFaltando.Length > 0 Then
            MsgBox(CamposFaltando, MsgBoxStyle.Critical, "Erro ao salvar")
            Exit Sub
        End If

        Dim SQL As String = ""

        ' The INSERT ... SET form assigns columns by name, and the ids are sent as quoted strings
        ' like the other values.
        SQL = "insert into cliente_sistema set "
        SQL = SQL & "id_cliente='" & SqlTexto(txtCodigo.Text) & "',"
        SQL = SQL & "sigla_cliente='" & SqlTexto(txtSigla.Text) & "',"
        SQL = SQL & "nome_cliente='" & SqlTexto(txtNome.Text) & "',"
        SQL = SQL & "id_sistema='" & SqlTexto(txtCodSistema.Text) & "',"
        SQL = SQL & "descricao_sistema='" & SqlTexto(txtDescrSistema.Text) & "'"


        ' Checking the same client/system pair keeps duplicate rows out of the table; if the query
        ' fails, JaVinculado stays False and the insert runs.
        Dim JaVinculado As Boolean = False
        Dim RSExiste As New ADODB.Recordset
        If Consultar("select id_sistema from cliente_sistema where id_cliente='" & SqlTexto(txtCodigo.Text) & "' and id_sistema='" & SqlTexto(txtCodSistema.Text) & "'", RSExiste) Then
            JaVinculado = RSExiste.RecordCount > 0
            RSExiste.Close()
        End If

        If Not JaVinculado Then
            Executar(SQL)
        End If

        If txtCodSistema.Text.Length <= 0 Then
            Try
                txtCodSistema.Text = Format(getLastInsertID("cliente_sistema"), "00000")
            Catch ex As Exception

            End Try

        End If

        ' Any list row whose id equals the system code numerically is removed first, so 00007 and
        ' 7 count as the same and an already linked system is not listed twice.
        Dim item As New ListViewItem
        For Each item In lt.Items
            If Convert.ToDouble(item.SubItems(0).Text) = Convert.ToDouble(txtCodSistema.Text) Then
                item.Remove()
            End If
        Next

        ' The new row keeps the code as typed and shows the description in upper case.
        item = lt.Items.Add(txtCodSistema.Text) 'ID SISTEMA
        item.SubItems.Add(UCase(txtDescrSistema.Text))

        ' Only the system boxes are cleared, so the same client can receive further systems.
        txtCodSistema.Text = "" 'ID SISTEMA
        txtDescrSistema.Text = ""

    End Sub

    Private Sub btRemoveLista_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRemoveLista.Click
        ' Each selected row deletes table rows matching the client code, sigla and name plus both
        ' list columns, so all five must equal the stored values for the delete to hit; the list
        ' row is removed either way.
        For Each item As ListViewItem In lt.SelectedItems
            Executar("DELETE FROM cliente_sistema WHERE id_cliente ='" & SqlTexto(txtCodigo.Text) & "' and sigla_cliente ='" & SqlTexto(txtSigla.Text) & _
                     "' and nome_cliente ='" & SqlTexto(txtNome.Text) & "' and id_sistema ='" & SqlTexto(item.SubItems(0).Text) & "' and descricao_sistema ='" & SqlTexto(item.SubItems(1).Text) & "'")

            item.Remove()
        Next
    End Sub

    Private Sub btPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisar.Click
        Dim f As New frmPesquisa

        f.SetarDadosPesquisa("cliente", "")
        f.pFormOrigem = Me
        f.pMetodoOrigem = "LocalizarCliente"
        f.Show(Me)
    End Sub

    Private Sub btImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btImprimir.Click
        Call Imprimir()
    End Sub

    Private Sub Imprimir()
        Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim SQL As String = ""
        Dim RS As New ADODB.Recordset
        Dim RSCliente As New ADODB.Recordset

        ' The report covers the links of all clients, not just the loaded one.
        SQL = "SELECT * FROM cliente_sistema "

        ' frmAguarde acts as a wait window and is closed on every exit path, including the
        ' report-load failure.
        frmAguarde.Show(Me)
        If Consultar(SQL, RS) Then
            If RS.RecordCount > 0 Then
                Try
                    ' The report file is expected in the rel folder under the application
                    ' directory.
                    rpt.Load(My.Application.Info.DirectoryPath & "\rel\relClienteSistema.rpt")
                Catch ex As Exception
                    MsgBox("Não foi possível localizar o arquivo `relClienteSistema.rpt`!", MsgBoxStyle.Critical)
                    RS.Close()
                    rpt.Dispose()
                    frmAguarde.Close()
                    Exit Sub
                End Try

                rpt.SetDataSource(RS)

                ' The header subreport cab_retrato.rpt gets its own data source, built by
                ' getCabecalhoRelatorio from the title and this form's name.
                rpt.Subreports("cab_retrato.rpt").SetDataSource(getCabecalhoRelatorio("Relatório de Sistemas por Cliente", "", Me.Name))

                Dim frm As New frmRelatorio
                frm.Text = "Relatório de Sistemas por Cliente"
                frm.cryRpt = rpt
                frm.Show(Me)


            Else
                MsgBox("Sem registros para imprimir!", MsgBoxStyle.Exclamation)
            End If

            RS.Close()
        Else
            MsgBox("Erro ao consultar!", MsgBoxStyle.Critical)
        End If

        Me.Enabled = True
        frmAguarde.Close()
    End Sub

    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click
        Dim cp() As Control = {txtCodigo}
        Dim CamposFaltando As String = TestarCampos(cp)

        If CamposFaltando.Length > 0 Then
            MsgBox(CamposFaltando, MsgBoxStyle.Critical, "Erro ao salvar")
            Exit Sub
        End If

        ' Answering No leaves everything unchanged; Yes continues to the delete.
        If MsgBox("Deseja excluir este registro?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Exclusão") = MsgBoxResult.No Then
            Exit Sub
        End If

        ' Removes every system link of this client in one statement, then clears the form.
        Executar("delete from cliente_sistema where id_cliente='" & SqlTexto(txtCodigo.Text) & "'")
        Call Limpar(Me)
    End Sub
End Class
End Namespace
