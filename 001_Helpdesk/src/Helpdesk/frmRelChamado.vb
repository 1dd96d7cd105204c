' Builds a filtered report of support requests and shows it in a Crystal Reports viewer form. On
' load the form clears its fields and fills the system, technician and status combos. A client is
' chosen by typing its code or through a search form, which is told to report back through
' LocalizarEmpresa. Imprimir turns the date range and the chosen filters into SQL, queries the
' requests and their detail rows, and binds both plus a header to the report file. While it works,
' the form is disabled behind a wait window.
Namespace HelpDesk
Public Class frmRelChamado

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub frmRelChamado_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Limpar(Me)
        Call CarregarCmbSistemas(Me.cmbSistema)
        Call CarregarCmbTecnicos(Me.cmbTecnico)
        ' Order matters: Imprimir treats index 0 as no filter, 1 as open (any status other than E)
        ' and 2 as closed (status E).
        Me.cmbStatus.Items.Add("Todos")
        Me.cmbStatus.Items.Add("A - Aberto")
        Me.cmbStatus.Items.Add("E - Encerrado")
        cmbStatus.SelectedIndex = 0
    End Sub

    Private Sub btLimparPesq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparPesq.Click
        Me.txtCodigoEmpresa.Text = ""
        Me.txtDescrEmpresa.Text = ""
    End Sub

    Private Sub txtCodigoEmpresa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoEmpresa.KeyDown
        ' The lookup runs only when Enter is pressed and the box holds a numeric value; both
        ' conditions are evaluated because And does not short-circuit.
        If IsNumeric(Me.txtCodigoEmpresa.Text) And e.KeyCode = Keys.Enter Then
            Call Me.LocalizarEmpresa(CDbl(Me.txtCodigoEmpresa.Text))
        End If
    End Sub

    Private Sub txtCodigoEmpresa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoEmpresa.KeyPress
        SomenteInteger(e.KeyChar, Me.txtCodigoEmpresa, False)
    End Sub

    ''' <summary>
    ''' Public so that both the Enter key handler and the search form can reach it; classLocalizar
    ''' fills the code and description boxes from the id.
    ''' </summary>
    Public Sub LocalizarEmpresa(ByVal id As Double)
        Dim cLocalizar As New classLocalizar

        Call cLocalizar.LocalizarEmpresa(id, Me.txtCodigoEmpresa, Me.txtDescrEmpresa, False)
    End Sub

    Private Sub btPesq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesq.Click
        Dim form_pesq As New frmPesquisa()

        form_pesq.SetarDadosPesquisa("cliente", "")
        ' The search form receives this form and the method name as a string, so this text must
        ' stay equal to LocalizarEmpresa's name.
        form_pesq.pMetodoOrigem = "LocalizarEmpresa"
        form_pesq.pFormOrigem = Me
        form_pesq.Show(Me)
    End Sub

    Private Sub Imprimir()
        Dim cryRpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim strSQL As String = "select * from solicitacao"
        Dim RsRel As New ADODB.Recordset
        Dim RsItens As New ADODB.Recordset

        ' The range runs from the start of the first day to the last second of the last day.
        strSQL = strSQL & " where data_hora between '" & Format(Me.txtDataInicial.Value.Date, "yyyy-MM-dd HH:mm:ss") & "' and '" & Format(Me.txtDataFinal.Value.Date.AddDays(1).AddSeconds(-1), "yyyy-MM-dd HH:mm:ss") & "'"

        ' Index 0 means no filter; otherwise the first five characters of the selected text are
        ' used as the numeric id, so the combo entries must start with it.
        If Me.cmbSistema.SelectedIndex > 0 Then strSQL = strSQL & " and id_sistema=" & Mid(Me.cmbSistema.Text, 1, 5)
        If Me.cmbTecnico.SelectedIndex > 0 Then strSQL = strSQL & " and id_tecnico=" & Mid(Me.cmbTecnico.Text, 1, 5)
        If IsNumeric(Me.txtCodigoEmpresa.Text) Then
            ' A code of zero or below adds no client filter, the same as an empty or non-numeric
            ' box.
            If System.Convert.ToDouble(Me.txtCodigoEmpresa.Text) > 0 Then strSQL = strSQL & " and id_cliente=" & Me.txtCodigoEmpresa.Text
        End If
        ' Any numeric protocol narrows the result to that single request id.
        If IsNumeric(Me.txtNumProtocolo.Text) Then strSQL = strSQL & " and id=" & Me.txtNumProtocolo.Text
        If Me.cmbStatus.SelectedIndex > 0 Then
            If Me.cmbStatus.SelectedIndex = 1 Then
                strSQL = strSQL & " and status<>'E'"
            Else
                strSQL = strSQL & " and status='E'"
            End If
        End If
        strSQL = strSQL & " order by data_hora"

        '-----------------------------------------------------------
        ' Consulta
        '-----------------------------------------------------------
        Me.Enabled = False
        frmAguarde.Show(Me)
        ' Both queries must succeed. The detail query has no filter and loads every detail row,
        ' newest first, for the subreport.
        If Consultar(strSQL, RsRel) And Consultar("SELECT * FROM `solicitacao_det` ORDER BY `data_hora` DESC ", RsItens) Then
            If RsRel.RecordCount > 0 Then
                '-----------------------------------------------------------
                ' Define o nome do relatório
                '-----------------------------------------------------------
                Try
                    ' If the report file cannot be loaded, this path restores the form and closes
                    ' both recordsets itself, because Exit Sub skips the cleanup at the end.
                    cryRpt.Load(My.Application.Info.DirectoryPath & "\rel\relChamado.rpt")
                Catch
                    MsgBox("Não foi possível localizar o arquivo `relChamado.rpt`!", MsgBoxStyle.Critical)
                    Me.Enabled = True
                    frmAguarde.Close()
                    RsRel.Close()
                    RsItens.Close()
                    Exit Sub
                End Try
                cryRpt.SetDataSource(RsRel)
                ' The header subreport is found by name, while the detail subreport is taken by
                ' index 1, so reordering subreports in the file changes which one gets the items.
                cryRpt.Subreports("cab_retrato.rpt").SetDataSource(getCabecalhoRelatorio("Relatório de Chamados", "", Me.Name))
                cryRpt.Subreports(1).SetDataSource(RsItens)
                '-----------------------------------------------------------
                ' Exibe relatório na tela
                '-----------------------------------------------------------
                Dim frm As New frmRelatorio
                frm.Text = "Relatório de Chamados"
                frm.cryRpt = cryRpt
                ' Show with an owner is non-modal, so Imprimir continues and closes the recordsets
                ' while the report window stays open.
                frm.Show(Me)
            Else
                MsgBox("Sem registros para imprimir!", MsgBoxStyle.Exclamation)
            End If
            RsRel.Close()
            RsItens.Close()
        Else
            MsgBox("Erro ao consultar!", MsgBoxStyle.Critical)
            ' A failure can leave only one recordset open, so each is closed only if its state is
            ' open.
            If RsRel.State = ADODB.ObjectStateEnum.adStateOpen Then RsRel.Close()
            If RsItens.State = ADODB.ObjectStateEnum.adStateOpen Then RsItens.Close()
        End If

        ' Reached on every path except the missing-file exit, it re-enables the form that was
        ' locked before the queries.
        Me.Enabled = True
        frmAguarde.Close()
    End Sub

    Private Sub btImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btImprimir.Click
        Call Imprimir()
    End Sub

    Private Sub btPesq_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btPesq.KeyDown

    End Sub
End Class
End Namespace
