' Windows form that filters time sheet entries by date range, maintenance or development type,
' protocol, system, technician and company, then shows the matching rows in a Crystal report.
' Company and protocol are chosen either through a frmPesquisa search window, which is told which
' public method of this form to call with the selected id, or by typing a code and pressing Enter.
' Imprimir builds the SQL from the current controls, disables the form and shows frmAguarde while
' it queries, and re-enables the form and closes frmAguarde before it returns.
Imports ADODB
Imports CrystalDecisions.CrystalReports.Engine
Namespace HelpDesk
Public Class frmRelHoras

    Private Sub btImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btImprimir.Click
        Imprimir()
    End Sub

    Private Sub frmRelAtendimento_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Limpar(Me)
        'Sistemas
        CarregarCmbSistemas(Me.cmbSistema)

        'Tecnicos
        CarregarCmbTecnicos(Me.cmbTecnico)

        ' ==========================================================
        ' Tipo Desenvolvimento/Manutenção
        ' ==========================================================
        With cmbStatus
            ' Item positions matter: Imprimir treats index 0 as no type filter, index 1 as 'M' and
            ' index 2 as 'D', so reordering these items changes the filter.
            .Items.Add("Todos")
            .Items.Add("M - Manutenção")
            .Items.Add("D - Desenvolvimento")
            .SelectedIndex = 0
        End With
    End Sub

    Private Sub btLimparPesq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparPesq.Click
        ' Clearing the code removes the company filter, because Imprimir only filters by company
        ' when this text is numeric and above zero.
        txtCodigoEmpresa.Text = ""
        txtDescrEmpresa.Text = ""
    End Sub

    Private Sub btPesq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesq.Click
        Dim frmPesq As New frmPesquisa
        frmPesq.SetarDadosPesquisa("cliente", "")
        ' The string must match the name of the public LocalizarEmpresa below, since it is passed
        ' as text rather than as a reference, so renaming that method requires changing this
        ' value.
        frmPesq.pMetodoOrigem = "LocalizarEmpresa"
        frmPesq.pFormOrigem = Me
        frmPesq.Show(Me)
    End Sub
    Public Sub LocalizarEmpresa(ByVal id As Double)
        Dim objLocalizar As New classLocalizar
        ' ==========================================================================
        ' Obtem o código e o nome do cliente
        ' ==========================================================================
        objLocalizar.LocalizarEmpresa(id, Me.txtCodigoEmpresa, Me.txtDescrEmpresa, False)
    End Sub

    Private Sub txtCodigoEmpresa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoEmpresa.KeyDown
        ' The IsNumeric check guards the implicit conversion of the text to the Double parameter,
        ' so "00042" reaches LocalizarEmpresa as 42.
        If IsNumeric(Me.txtCodigoEmpresa.Text) And e.KeyCode = Keys.Enter Then
            LocalizarEmpresa(txtCodigoEmpresa.Text)
        End If
    End Sub

    Private Sub txtCodigoEmpresa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoEmpresa.KeyPress
        SomenteInteger(e.KeyChar, Me.txtCodigoEmpresa, False)
    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes so the value stays inside its quoted SQL literal; for
    ''' example O'Neil\x becomes O''Neil\\x.
    ''' </summary>
    Private Function EscaparSql(ByVal valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

    Private Sub Imprimir()
        Dim rptCrystal As New ReportDocument
        Dim sSql As String = ""
        Dim rs As New Recordset
        Dim rsAux As New Recordset

        sSql = ""
        sSql = " SELECT *"
        sSql = sSql & " from time_sheet"
        ' All three branches add the same date WHERE clause, so each later filter can simply start
        ' with "and".
        If cmbStatus.SelectedIndex > 0 Then
            If cmbStatus.SelectedIndex = 1 Then
                ' left(data,10) compares the first ten characters of data with the yyyy-MM-dd
                ' text, and BETWEEN is inclusive, so entries on both the start and end days are
                ' included.
                sSql = sSql & " WHERE left(data,10) between '" & Format(txtDataInicial.Value, "yyyy-MM-dd") & "' and '" & Format(txtDataFinal.Value, "yyyy-MM-dd") & "'"
                sSql = sSql & " and manutencao_desenvolvimento = 'M'"
            Else
                sSql = sSql & " WHERE left(data,10) between '" & Format(txtDataInicial.Value, "yyyy-MM-dd") & "' and '" & Format(txtDataFinal.Value, "yyyy-MM-dd") & "'"
                sSql = sSql & " and manutencao_desenvolvimento = 'D'"
            End If
        Else
            sSql = sSql & " WHERE left(data,10) between '" & Format(txtDataInicial.Value, "yyyy-MM-dd") & "' and '" & Format(txtDataFinal.Value, "yyyy-MM-dd") & "'"
        End If
        If txtProtocolo.Text <> "" Then sSql += " and protocolo='" & EscaparSql(txtProtocolo.Text) & "'"
        'Filtrar somente por sistema selecionado no combo
        If cmbSistema.SelectedIndex > 0 Then sSql += " and id_sistema='" & EscaparSql(Mid(cmbSistema.Text, 1, 5)) & "'"

        If cmbTecnico.SelectedIndex > 0 Then sSql += " and id_usuario='" & EscaparSql(Mid(cmbTecnico.Text, 1, 5)) & "'"
        'Filtrar somente por empresa selecionado no combo
        If IsNumeric(txtCodigoEmpresa.Text) Then
            ' The code is checked with IsNumeric and must be above zero, so an empty box or "0"
            ' adds no company filter.
            If Convert.ToDouble(txtCodigoEmpresa.Text) > 0 Then sSql += " and id_empresa='" & txtCodigoEmpresa.Text & "'"
        End If

        sSql += " ORDER BY data"

        ' The form stays disabled until one of the two cleanup blocks below runs, so any new early
        ' exit must also re-enable it and close frmAguarde.
        Me.Enabled = False
        frmAguarde.Show(Me)

        If Consultar(sSql, rs) Then
            ' An empty result shows a message instead of an empty report, and the recordset is
            ' still closed below.
            If rs.RecordCount > 0 Then

                ' ==========================================================================
                ' Verificar se arquivo de relatório existe
                ' ==========================================================================
                Try
                    ' The report file is looked up in a rel folder under the application
                    ' directory; a load failure is reported as a missing file.
                    rptCrystal.Load(My.Application.Info.DirectoryPath & "\rel\relHoras.rpt")
                Catch ex As Exception
                    MsgBox("Não foi possível localizar o arquivo `relHoras.rpt`!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
                    ' This exit skips the cleanup at the end of the method, so it repeats it here.
                    rs.Close()
                    Me.Enabled = True
                    frmAguarde.Close()
                    Exit Sub
                End Try

                ' ==========================================================================
                ' Passa recordset para o relatório
                ' ==========================================================================
                rptCrystal.SetDataSource(rs)

                ' 12/07/2011
                ' ************************************************************************************************
                ' Alterações Cabeçalho Padrão, coloca nome empresa conforme cadastro e CNPJ
                ' ************************************************************************************************
                rptCrystal.Subreports.Item("repCabecPadraoPaisagem.rpt").SetDataSource(getCabecalhoRelatorio("Relatório de Gerenciamento de Horas", "", Me.Name))
                ' ************************************************************************************************

                ' ==========================================================================
                ' Abre form com relatório
                ' ==========================================================================
                Dim frm As New frmRelatorio
                frm.Text = "Relatório de Gerenciamento de Horas"
                ' The loaded report, with its data source and header subreport already set, is
                ' handed to the viewer form, which is shown with this form as its owner.
                frm.cryRpt = rptCrystal
                frm.Show(Me)
            Else
                MsgBox("Sem registros para imprimir!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
            End If
            rs.Close()
        End If
        Me.Enabled = True
        frmAguarde.Close()
    End Sub

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btLimpaProtocolo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimpaProtocolo.Click
        ' Imprimir reads only txtProtocolo, so clearing it removes the protocol filter.
        txtCodProtocolo.Text = ""
        txtProtocolo.Text = ""
    End Sub

    Private Sub btPesquisaProtocolo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisaProtocolo.Click
        Dim frmPesq As New frmPesquisa
        frmPesq.SetarDadosPesquisa("time_sheet", "")
        frmPesq.pMetodoOrigem = "LocalizarProtocolo"
        frmPesq.pFormOrigem = Me
        frmPesq.Show(Me)
    End Sub
    ''' <summary>
    ''' Both boxes are cleared first so an id with no matching row leaves them empty; only the
    ''' protocolo column is read from the result.
    ''' </summary>
    Public Sub LocalizarProtocolo(ByVal id As Double)
        Dim sSql As String
        Dim rs As New ADODB.Recordset

        sSql = "select `protocolo`, `sigla_empresa`, `nome_sistema` from `time_sheet` where `id`=" & id

        txtCodProtocolo.Text = ""
        txtProtocolo.Text = ""

        If Consultar(sSql, rs) Then
            If rs.RecordCount > 0 Then
                ' The id is shown zero-padded to five digits, so 42 becomes "00042".
                txtCodProtocolo.Text = Format(id, "00000")
                txtProtocolo.Text = rs.Fields("protocolo").Value

            End If
            rs.Close()
        End If
    End Sub

    Private Sub txtCodProtocolo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodProtocolo.KeyDown
        If IsNumeric(Me.txtCodProtocolo.Text) And e.KeyCode = Keys.Enter Then
            ' As with the company code, IsNumeric guards the conversion of the typed text to the
            ' Double id.
            LocalizarProtocolo(txtCodProtocolo.Text)
        End If
    End Sub
End Class
End Namespace
