' A report preview window that shows the Crystal Reports document in cryRpt and replaces the
' viewer's own tab strip with custom buttons for paging, zoom, printing and export to Excel or
' PDF. On load the form binds cryRpt to crViewer, counts the pages once into pTotalPaginas, and
' sets the starting state of the paging buttons. The four paging handlers then enable or disable
' the first, previous, next and last buttons by comparing the viewer's current page with that
' count. Both export handlers share SaveFileDialog1 and show frmAguarde while Crystal writes the
' file. Every hover handler passes its button to SetButtonMouseEnterLeaveAppearance.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace HelpDesk
Public Class frmRelatorio
    ''' <summary>
    ''' The caller must load a report into this document before showing the form, because Load binds
    ''' it to the viewer right away.
    ''' </summary>
    Public cryRpt As New ReportDocument
    ''' <summary>
    ''' Last page number, computed once at load and used as the upper bound by the next-page
    ''' handler; it is 0 when the count could not be taken.
    ''' </summary>
    Dim pTotalPaginas As Integer

    Private Sub frmRelatorio_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The form must be shown with an owner, since Owner is read here without a check.
        Me.Owner.BringToFront()
        MyBase.Dispose()
    End Sub

    Private Sub frmReportViewer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        crViewer.ReportSource = cryRpt
        HideCrystalViewerTab()
        crViewer.Zoom(1)
        ' Changing the index from its unset value raises cbZoom_SelectedIndexChanged, which
        ' applies the same zoom again and focuses the viewer.
        cbZoom.SelectedIndex = 0

        Try
            ' A failure while counting pages is swallowed so the form still opens; the count then
            ' stays 0.
            pTotalPaginas = cryRpt.FormatEngine.GetLastPageNumber(New CrystalDecisions.Shared.ReportPageRequestContext())
        Catch ex As Exception
            pTotalPaginas = 0
        End Try

        ' The viewer opens on page 1, so first and previous always start disabled; next and last
        ' are disabled only for a single-page report and stay enabled when the count is 0.
        If pTotalPaginas = 1 Then
            btPrimeira.Enabled = False
            btAnterior.Enabled = False
            btProxima.Enabled = False
            btUltima.Enabled = False
        Else
            btPrimeira.Enabled = False
            btAnterior.Enabled = False
        End If

    End Sub

    Private Sub HideCrystalViewerTab()
        ' Reaches into the viewer's own child controls and assumes the first child of its first
        ' child is a TabControl; if that layout differs, the cast throws during Load.
        Dim tc As TabControl = CType(crViewer.Controls(0).Controls(0), TabControl)
        With tc
            ' A one-pixel item height combined with fixed sizing and button appearance collapses
            ' the tab headers so that only the page area shows.
            .ItemSize = New Size(0, 1)
            .SizeMode = TabSizeMode.Fixed
            .Appearance = TabAppearance.Buttons
        End With
    End Sub

    Private Sub btExportarXls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExportarXls.Click
        SaveFileDialog1.Filter = "Arquivos do Excel (*.xls)|*.xls"
        ' The form's caption is used as the suggested file name, e.g. a caption "Chamados" gives
        ' "Chamados.xls".
        SaveFileDialog1.FileName = Me.Text & ".xls"
        If SaveFileDialog1.ShowDialog = DialogResult.Cancel Then Exit Sub
        frmAguarde.Show(Me)

        Try
            Dim CrExportOptions As ExportOptions
            Dim oDOpt As New DiskFileDestinationOptions
            Dim oEOpt As New ExcelFormatOptions
            'Caixas de Exportação CRYSTAL
            oDOpt.DiskFileName = SaveFileDialog1.FileName
            ' The options object belongs to the report and is changed in place, so the format
            ' chosen here stays set until the next export overwrites it.
            CrExportOptions = cryRpt.ExportOptions
            With CrExportOptions
                .ExportDestinationType = ExportDestinationType.DiskFile
                .ExportFormatType = ExportFormatType.Excel
                .DestinationOptions = oDOpt
                .FormatOptions = oEOpt
            End With
            cryRpt.Export()
            ' The wait form is closed here and again after the Try block, so it is also closed
            ' when Export throws.
            frmAguarde.Close()
            MsgBox("Exportação concluída!", vbInformation)
        Catch ex As Exception
            ' The full exception text, including the stack trace, is shown to the user.
            MsgBox(ex.ToString())
        End Try

        frmAguarde.Close()
        crViewer.Focus()
    End Sub

    Private Sub btExportarPdf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExportarPdf.Click
        SaveFileDialog1.Filter = "Arquivos PDF (*.pdf)|*.pdf"
        SaveFileDialog1.FileName = Me.Text & ".pdf"
        If SaveFileDialog1.ShowDialog = DialogResult.Cancel Then Exit Sub
        frmAguarde.Show(Me)

        Try
            Dim CrExportOptions As ExportOptions
            Dim oDOpt As New DiskFileDestinationOptions
            Dim oWOpt As New PdfRtfWordFormatOptions
            'Caixas de Exportação CRYSTAL
            oDOpt.DiskFileName = SaveFileDialog1.FileName
            ' Same steps as the Excel export, with the PDF format type and PDF/RTF/Word format
            ' options.
            CrExportOptions = cryRpt.ExportOptions
            With CrExportOptions
                .ExportDestinationType = ExportDestinationType.DiskFile
                .ExportFormatType = ExportFormatType.PortableDocFormat
                .DestinationOptions = oDOpt
                .FormatOptions = oWOpt
            End With
            cryRpt.Export()
            frmAguarde.Close()
            MsgBox("Exportação concluída!", vbInformation)
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try

        frmAguarde.Close()
        crViewer.Focus()
    End Sub

    Private Sub btPrimeira_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPrimeira.Click
        crViewer.ShowFirstPage()
        ' Page 1 is now shown, so only the forward buttons remain usable.
        btPrimeira.Enabled = False
        btAnterior.Enabled = False
        btProxima.Enabled = True
        btUltima.Enabled = True
        crViewer.Focus()
    End Sub

    Private Sub btAnterior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAnterior.Click
        crViewer.ShowPreviousPage()

        ' Reads the page number after the move; reaching page 1 disables the backward buttons,
        ' while the forward buttons are re-enabled because a later page now exists.
        If crViewer.GetCurrentPageNumber = 1 Then
            btPrimeira.Enabled = False
            btAnterior.Enabled = False
        Else
            btPrimeira.Enabled = True
            btAnterior.Enabled = True
        End If

        btProxima.Enabled = True
        btUltima.Enabled = True
        crViewer.Focus()
    End Sub

    Private Sub btProxima_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btProxima.Click
        crViewer.ShowNextPage()
        btPrimeira.Enabled = True
        btAnterior.Enabled = True

        ' Example: with 3 pages, pressing next on page 2 shows page 3, which equals pTotalPaginas,
        ' so next and last are disabled. When the count is 0 the test never matches and next stays
        ' enabled.
        If crViewer.GetCurrentPageNumber = pTotalPaginas Then
            btProxima.Enabled = False
            btUltima.Enabled = False
        Else
            btProxima.Enabled = True
            btUltima.Enabled = True
        End If

        crViewer.Focus()
    End Sub

    Private Sub btUltima_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btUltima.Click
        ' The last page is shown, so only the backward buttons remain usable.
        crViewer.ShowLastPage()
        btPrimeira.Enabled = True
        btAnterior.Enabled = True
        btProxima.Enabled = False
        btUltima.Enabled = False
        crViewer.Focus()
    End Sub

    Private Sub btImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btImprimir.Click
        crViewer.PrintReport()
        crViewer.Focus()
    End Sub

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub cbZoom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbZoom.SelectedIndexChanged

        ' The first two entries use the viewer's fixed zoom modes 1 and 2; any other entry is read
        ' as a percentage.
        Select Case cbZoom.SelectedIndex
            Case 0
                crViewer.Zoom(1)
            Case 1
                crViewer.Zoom(2)
            Case Else
                ' An item such as "150%" becomes "150" and then the integer 150; an item that does
                ' not reduce to digits makes CInt throw.
                crViewer.Zoom(CInt(Replace(cbZoom.SelectedItem, "%", "")))
        End Select

        crViewer.Focus()
    End Sub

    Private Sub btExportarXls_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btExportarXls.MouseEnter
        ' Every hover handler below follows this pattern: True on enter and False on leave, for
        ' its own button.
        SetButtonMouseEnterLeaveAppearance(btExportarXls, True)
    End Sub

    Private Sub btExportarXls_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btExportarXls.MouseLeave
        SetButtonMouseEnterLeaveAppearance(btExportarXls, False)
    End Sub

    Private Sub btExportarPdf_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btExportarPdf.MouseEnter
        SetButtonMouseEnterLeaveAppearance(btExportarPdf, True)
    End Sub

    Private Sub btExportarPdf_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btExportarPdf.MouseLeave
        SetButtonMouseEnterLeaveAppearance(btExportarPdf, False)
    End Sub

    Private Sub btPrimeira_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btPrimeira.MouseEnter
        SetButtonMouseEnterLeaveAppearance(btPrimeira, True)
    End Sub

    Private Sub btPrimeira_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btPrimeira.MouseLeave
        SetButtonMouseEnterLeaveAppearance(btPrimeira, False)
    End Sub

    Private Sub btAnterior_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btAnterior.MouseEnter
        SetButtonMouseEnterLeaveAppearance(btAnterior, True)
    End Sub

    Private Sub btAnterior_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btAnterior.MouseLeave
        SetButtonMouseEnterLeaveAppearance(btAnterior, False)
    End Sub

    Private Sub btProxima_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btProxima.MouseEnter
        SetButtonMouseEnterLeaveAppearance(btProxima, True)
    End Sub

    Private Sub btProxima_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btProxima.MouseLeave
        SetButtonMouseEnterLeaveAppearance(btProxima, False)
    End Sub

    Private Sub btUltima_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btUltima.MouseEnter
        SetButtonMouseEnterLeaveAppearance(btUltima, True)
    End Sub

    Private Sub btUltima_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btUltima.MouseLeave
        SetButtonMouseEnterLeaveAppearance(btUltima, False)
    End Sub

    Private Sub btImprimir_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btImprimir.MouseEnter
        SetButtonMouseEnterLeaveAppearance(btImprimir, True)
    End Sub

    Private Sub btImprimir_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btImprimir.MouseLeave
        SetButtonMouseEnterLeaveAppearance(btImprimir, False)
    End Sub

    Private Sub btFechar_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btFechar.MouseEnter
        SetButtonMouseEnterLeaveAppearance(btFechar, True)
    End Sub

    Private Sub btFechar_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btFechar.MouseLeave
        SetButtonMouseEnterLeaveAppearance(btFechar, False)
    End Sub

End Class
End Namespace
