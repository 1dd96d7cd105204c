' Windows form that opens a time-sheet report for a date range, optionally narrowed to one company
' code and one protocol number. On load the range defaults to the current month. The company can
' be typed, with Enter triggering a lookup, or picked through frmPesquisa, which calls back into
' LocalizarEmpresa. Imprimir builds the query, fills an ADO recordset, binds it to a Crystal
' report file and shows it in frmRelatorio, keeping this form disabled behind a wait form
' meanwhile.
Namespace HelpDesk
Public Class frmRelTimeSheet

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub frmRelChamado_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The range starts on day 1 and ends on the day getUltimoDiaMes returns for the current
        ' month and year.
        txtDataInicial.Value = DateSerial(Now.Year, Now.Month, 1)
        txtDataFinal.Value = DateSerial(Now.Year, Now.Month, getUltimoDiaMes(Now.Month, Now.Year))
    End Sub

    Private Sub btLimparPesq_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btLimparPesq.Click
        txtCodigoEmpresa.Text = ""
        txtDescrEmpresa.Text = ""
    End Sub

    Private Sub txtCodigoEmpresa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoEmpresa.KeyDown
        ' The lookup runs only when Enter is pressed and the text is numeric, so partial or empty
        ' codes are ignored.
        If IsNumeric(txtCodigoEmpresa.Text) And e.KeyCode = Keys.Enter Then
            LocalizarEmpresa(txtCodigoEmpresa.Text)
        End If
    End Sub
    Private Sub txtCodigoEmpresa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoEmpresa.KeyPress
        SomenteInteger(e.KeyChar, txtCodigoEmpresa, False)
    End Sub
    ''' <summary>
    ''' This is Public because frmPesquisa is given its name as a string. The text argument is
    ''' converted to Double when it is passed.
    ''' </summary>
    Public Sub LocalizarEmpresa(ByVal id As Double)
        Dim objLoc As New classLocalizar
        objLoc.LocalizarEmpresa(id, txtCodigoEmpresa, txtDescrEmpresa, False)
    End Sub
    Private Sub btPesq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesq.Click
        Dim frm As New frmPesquisa
        frm.SetarDadosPesquisa("cliente", "")
        ' The search form receives this form and the callback's name, so the string must match
        ' LocalizarEmpresa exactly.
        frm.pMetodoOrigem = "LocalizarEmpresa"
        frm.pFormOrigem = Me
        frm.Show(Me) 'Chamar o frmPesquisa
    End Sub

    Private Sub Imprimir()
        Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim rst As New ADODB.Recordset
        Dim sql As String

        sql = "SELECT * "
        sql += "FROM time_sheet "
        ' Dates are sent as yyyy-MM-dd, and between includes both end days.
        sql += " where data between '" & Format(txtDataInicial.Value, "yyyy-MM-dd") & "' and '" & Format(txtDataFinal.Value, "yyyy-MM-dd") & "'"
        If IsNumeric(txtCodigoEmpresa.Text) Then
            ' A code of 0 or a non-numeric entry leaves all companies in the report.
            If Convert.ToDouble(txtCodigoEmpresa.Text) > 0 Then
                sql += " and id_empresa=" & txtCodigoEmpresa.Text
            End If
        End If
        ' Unlike the company filter, any numeric protocol is applied, including 0.
        If IsNumeric(txtNumProtocolo.Text) Then
            sql += " and protocolo=" & txtNumProtocolo.Text
        End If
        sql += " order by data"

        ' Every exit after this point must re-enable the form and close frmAguarde, which is why
        ' the Catch branch repeats both before Exit Sub.
        Me.Enabled = False
        frmAguarde.Show(Me)

        If Consultar(sql, rst) Then
            If rst.RecordCount > 0 Then
                Try
                    ' The report file is looked up in the rel folder beside the executable.
                    rpt.Load(My.Application.Info.DirectoryPath & "\rel\relTimeSheet.rpt")
                Catch ex As Exception
                    MsgBox("Não foi possível localizar o arquivo `relTimeSheet.rpt`!", MsgBoxStyle.Critical)
                    rst.Close()
                    Me.Enabled = True
                    frmAguarde.Close()
                    Exit Sub
                End Try

                rpt.SetDataSource(rst)

                Dim f As New frmRelatorio
                f.Text = "Time Sheet"
                f.cryRpt = rpt
                f.Show(Me)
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
        Imprimir()
    End Sub
End Class
End Namespace
