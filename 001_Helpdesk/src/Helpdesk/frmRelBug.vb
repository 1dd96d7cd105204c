' Filters bug records and shows them in a Crystal Reports report, using a form whose inputs are
' system, technician, company, protocol number, status and a date range. On load the form fills
' its combo boxes. The company can be entered by code, resolved on Enter, or picked through a
' search form that is given this form and the name of its public lookup method. Imprimir turns the
' filled fields into one SQL query. It loads relBug.rpt, attaches the main rows, a header
' subreport and all bug_det rows, and opens the result in a viewer form.
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports.Engine

Namespace HelpDesk
Public Class frmRelBug

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub frmRelChamado_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call Limpar(Me)
        Call CarregarCmbSistemas(cmbSistema)
        Call CarregarCmbTecnicos(cmbTecnico)
        cmbStatus.Items.Add("Todos")
        cmbStatus.Items.Add("A - Aberto")
        cmbStatus.Items.Add("E - Encerrado")
        cmbStatus.SelectedIndex = 0
    End Sub

    Private Sub btLimparPesq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparPesq.Click
        txtCodigoEmpresa.Text = ""
        txtDescrEmpresa.Text = ""
    End Sub

    Private Sub txtCodigoEmpresa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoEmpresa.KeyDown
        ' The lookup runs only when Enter is pressed and the whole text is numeric, so an empty
        ' box is ignored.
        If IsNumeric(txtCodigoEmpresa.Text) And e.KeyCode = Keys.Enter Then
            Call LocalizarEmpresa(CDbl(txtCodigoEmpresa.Text))
        End If
    End Sub

    Private Sub txtCodigoEmpresa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoEmpresa.KeyPress
        Call SomenteInteger(e.KeyChar, txtCodigoEmpresa, False)
    End Sub

    Public Sub LocalizarEmpresa(ByVal id As Double)
        Dim objLocalizar As New classLocalizar
        Call objLocalizar.LocalizarEmpresa(CDbl(id), txtCodigoEmpresa, txtDescrEmpresa, False)
    End Sub

    Private Sub btPesq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesq.Click
        Dim objPesq As New frmPesquisa
        Call objPesq.SetarDadosPesquisa("cliente", "")
        ' The method is passed by name as a string, so LocalizarEmpresa must stay public and keep
        ' this exact name.
        objPesq.pMetodoOrigem = "LocalizarEmpresa"
        objPesq.pFormOrigem = Me
        objPesq.Show(Me)
    End Sub

    Private Sub Imprimir()
        Dim cryRel As New ReportDocument
        Dim strSQL As String = "select * from bug"
        Dim rst As New ADODB.Recordset, rsSub As New ADODB.Recordset
        ' The range runs from the start of the first day to the last second of the last day.
        strSQL += " where data_hora between '" + Format(txtDataInicial.Value.Date, "yyyy-MM-dd HH:mm:ss") + "' and '" + Format(txtDataFinal.Value.Date.AddDays(1).AddSeconds(-1), "yyyy-MM-dd HH:mm:ss") + "'"

        ' Index 0 counts as no filter. Otherwise the first five characters of the combo text are
        ' used as the id.
        If cmbSistema.SelectedIndex > 0 Then
            strSQL += " and id_sistema=" + Mid(cmbSistema.Text, 1, 5)
        End If

        If cmbTecnico.SelectedIndex > 0 Then
            strSQL += " and id_tecnico=" + Mid(cmbTecnico.Text, 1, 5)
        End If

        If IsNumeric(txtCodigoEmpresa.Text) Then
            ' A code of zero or below adds no company filter.
            If Convert.ToDouble(txtCodigoEmpresa.Text) > 0 Then
                strSQL += " and codigo_empresa=" + txtCodigoEmpresa.Text
            End If
        End If

        If IsNumeric(txtNumProtocolo.Text) Then
            strSQL += " and id=" + txtNumProtocolo.Text
        End If

        If cmbStatus.SelectedIndex > 0 Then
            ' Index 1 ("A - Aberto") matches every status except 'E'. Index 2 matches only 'E'.
            If cmbStatus.SelectedIndex = 1 Then
                strSQL += " and status<>'E'"
            Else
                strSQL += " and status='E'"
            End If
        End If

        strSQL += " group by similar"
        strSQL += " order by data_hora"

        ' Input is blocked while the wait form shows. The early return in the Catch below must
        ' undo both, as the final lines do.
        Me.Enabled = False
        frmAguarde.Show(Me)

        If Consultar(strSQL, rst) Then
            If rst.RecordCount > 0 Then
                Try
                    cryRel.Load(My.Application.Info.DirectoryPath + "\rel\" & "relBug.rpt")
                Catch ex As Exception
                    MsgBox("Não foi possível localizar o arquivo `relBug.rpt`!", MsgBoxStyle.Critical)
                    rst.Close()
                    Me.Enabled = True
                    frmAguarde.Close()
                    Exit Sub
                End Try

                cryRel.SetDataSource(rst)

                ' Feeds the portrait header subreport with the report title and this form's name.
                cryRel.Subreports("cab_retrato.rpt").SetDataSource(getCabecalhoRelatorio("Relatório de Bugs", "", Me.Name))

                ' Detail rows are not filtered by the main query. pSub tells the report whether
                ' the detail subreport has data.
                If Consultar("SELECT * FROM `bug_det` ORDER BY `data_hora` ASC ", rsSub) Then
                    If rsSub.RecordCount > 0 Then
                        cryRel.Subreports("reltBugDet").SetDataSource(rsSub)
                        cryRel.SetParameterValue("pSub", True)
                    Else
                        cryRel.SetParameterValue("pSub", False)
                    End If

                    Dim frmRel As New frmRelatorio
                    frmRel.Text = "Relatório de Bugs"
                    frmRel.cryRpt = cryRel

                    frmRel.Show(Me)
                    rsSub.Close()
                End If
            Else
                MsgBox("Sem registros para imprimir!", MsgBoxStyle.Exclamation)
            End If
            rst.Close()
        Else
            MsgBox("Erro ao consultar!", MsgBoxStyle.Critical)
        End If

        Me.Enabled = True
        frmAguarde.Close()
    End Sub

    Private Sub btImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btImprimir.Click
        Call Imprimir()
    End Sub
End Class
End Namespace
