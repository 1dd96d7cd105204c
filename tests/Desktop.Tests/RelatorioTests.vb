Imports HelpDesk

Public Class RelatorioTests

    Public Sub New()
        Ambiente.Entrar()
    End Sub

    Private Function RelatorioAberto() As frmRelatorio
        ' This returns the most recently opened report window, or Nothing if no report window is
        ' open.
        Return Application.OpenForms.OfType(Of frmRelatorio)().LastOrDefault()
    End Function

    Private Function ImagemDaPagina(ByVal rel As frmRelatorio) As Drawing.Image
        ' The page image is reached by going through the first child control four times inside the
        ' viewer. This depends on the viewer's control layout and breaks if that nesting changes.
        Dim painel As Control = rel.crViewer.Controls(0).Controls(0).Controls(0).Controls(0)
        Return DirectCast(painel.Controls(0), PictureBox).Image
    End Function

    <Fact>
    Public Sub Relatorio_de_chamados_mostra_os_chamados_do_periodo_com_historico()
        Dim descricao As String = Ambiente.Unico("Relatorio")
        ' The protocol is the date digits times 1,000,000 plus the low 20 bits of TickCount mod
        ' 1,000,000. That keeps the random part in the last six digits (0–999999), so it changes
        ' between runs.
        Dim protocolo As Long = CLng(Format(Now, "yyyyMMdd")) * 1000000 + (Environment.TickCount And &HFFFFF) Mod 1000000
        Ambiente.Gravar("INSERT INTO solicitacao (id, id_cliente, sigla, data_hora, descricao, status) VALUES (@p0, 1, 'PREF', NOW(), @p1, 'I')", protocolo, descricao)
        Ambiente.Gravar("INSERT INTO solicitacao_det (id, data_hora, nome_tecnico, historico) VALUES (@p0, NOW(), 'Administrador', 'Inclusão da solicitação')", protocolo)

        Dim frm As New frmRelChamado
        frm.Show()
        frm.txtDataInicial.Value = Now.AddDays(-1)
        frm.txtDataFinal.Value = Now.AddMinutes(1)
        frm.txtNumProtocolo.Text = protocolo.ToString()
        ' No dialog appears when printing, which means the report window opened instead of a "no
        ' records" message.
        Assert.Empty(Ambiente.ComDialogos(Sub() frm.btImprimir.PerformClick()))

        Dim rel As frmRelatorio = RelatorioAberto()
        Assert.NotNull(rel)
        Assert.Equal("Relatório de Chamados", rel.Text)
        ' The single ticket fits on page 1, so the next-page button stays disabled.
        Assert.Equal(1, rel.crViewer.GetCurrentPageNumber())
        Assert.False(rel.btProxima.Enabled)
        Assert.NotNull(ImagemDaPagina(rel))
        ' When DESKTOP_TESTS_PAGE is set, the rendered page image is saved to that path for
        ' inspection.
        If Environment.GetEnvironmentVariable("DESKTOP_TESTS_PAGE") <> "" Then ImagemDaPagina(rel).Save(Environment.GetEnvironmentVariable("DESKTOP_TESTS_PAGE"))

        Dim pdf As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".pdf")
        Dim xls As String = IO.Path.ChangeExtension(pdf, ".xls")
        ' The "Save As" dialog is answered with the file path, and the completion message with OK.
        Assert.Equal(New String() {"Save As", "Exportação concluída!"}, Ambiente.ComDialogos(Sub() rel.btExportarPdf.PerformClick(), pdf, "OK").ToArray())
        ' Every PDF file starts with the ASCII bytes "%PDF", so checking the first four bytes
        ' shows the export wrote a real PDF.
        Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(pdf), 0, 4))
        Assert.Equal(New String() {"Save As", "Exportação concluída!"}, Ambiente.ComDialogos(Sub() rel.btExportarXls.PerformClick(), xls, "OK").ToArray())
        Dim planilha As New NPOI.HSSF.UserModel.HSSFWorkbook(IO.File.OpenRead(xls))
        ' In the exported sheet, the ticket's description is expected in row index 1, column index
        ' 7.
        Assert.Equal(descricao, planilha.GetSheetAt(0).GetRow(1).GetCell(7).StringCellValue)
        rel.Close()

        ' Both pickers on today (they keep the clock's time): a ticket from the start of the day is in.
        Ambiente.Gravar("UPDATE solicitacao SET data_hora = CURDATE() WHERE id = @p0", protocolo)
        frm.txtDataInicial.Value = Now
        frm.txtDataFinal.Value = Now
        ' With start and end on the same day, a ticket timed at midnight must still be selected,
        ' so the report opens without a message.
        Assert.Empty(Ambiente.ComDialogos(Sub() frm.btImprimir.PerformClick()))
        RelatorioAberto().Close()
        frm.Close()
    End Sub

    Private Function NovoProtocolo() As String
        ' The protocol is the date digits followed by six zero-padded digits from TickCount. For
        ' example, a remainder of 42 becomes "000042", so the string always has the same length.
        Return Format(Now, "yyyyMMdd") & Format(CInt(Environment.TickCount And &HFFFFFF) Mod 1000000, "000000")
    End Function

    <Fact>
    Public Sub Relatorio_de_bugs_traz_o_historico_quando_ha_detalhes()
        Dim descricao As String = Ambiente.Unico("Bug do relatorio")
        ' similar takes the low 24 bits of TickCount, which fit in an Integer, so the value
        ' differs between runs.
        Dim idBug As Long = Ambiente.Gravar("INSERT INTO bug (data_hora, nome_empresa, descricao, similar, status) VALUES (NOW(), 'PREF', @p0, @p1, 'I')", descricao, CInt(Environment.TickCount And &HFFFFFF))
        Ambiente.Gravar("INSERT INTO bug_det (id_bug, data_hora, nome_tecnico, historico) VALUES (@p0, NOW(), 'Administrador', 'ANALISADO')", idBug)

        Dim frm As New frmRelBug
        frm.Show()
        frm.txtDataInicial.Value = Now.AddDays(-1)
        frm.txtDataFinal.Value = Now.AddMinutes(1)
        ' For bugs, the protocol field takes the bug's id.
        frm.txtNumProtocolo.Text = idBug.ToString()
        Assert.Empty(Ambiente.ComDialogos(Sub() frm.btImprimir.PerformClick()))
        Dim rel As frmRelatorio = RelatorioAberto()
        Assert.Equal("Relatório de Bugs", rel.Text)
        Dim xls As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xls")
        Ambiente.ComDialogos(Sub() rel.btExportarXls.PerformClick(), xls, "OK")
        Dim planilha As New NPOI.HSSF.UserModel.HSSFWorkbook(IO.File.OpenRead(xls))
        Assert.Equal(descricao, planilha.GetSheetAt(0).GetRow(1).GetCell(7).StringCellValue)
        rel.Close()
        frm.Close()
    End Sub

    <Fact>
    Public Sub Relatorio_de_horas_filtra_pelo_protocolo()
        Dim protocolo As String = NovoProtocolo()
        ' The row is inserted with type 'M', which the status filter below excludes.
        Ambiente.Gravar("INSERT INTO time_sheet (id_usuario, nome_usuario, protocolo, sigla_empresa, data, hora_total, descricao, manutencao_desenvolvimento) VALUES (1, 'Administrador', @p0, 'PREF', CURDATE(), '02:00', 'Horas do protocolo', 'M')", protocolo)
        Dim frm As New frmRelHoras
        frm.Show()
        frm.txtDataInicial.Value = Now.AddDays(-1)
        frm.txtDataFinal.Value = Now
        frm.txtProtocolo.Text = protocolo
        Assert.Empty(Ambiente.ComDialogos(Sub() frm.btImprimir.PerformClick()))
        Dim rel As frmRelatorio = RelatorioAberto()
        Assert.Equal("Relatório de Gerenciamento de Horas", rel.Text)
        rel.Close()

        ' Another type than the one recorded: nothing to print.
        frm.cmbStatus.SelectedIndex = 2
        ' The only dialog is the empty-report message, answered with OK.
        Assert.Equal(New String() {"Sem registros para imprimir!"}, Ambiente.ComDialogos(Sub() frm.btImprimir.PerformClick(), "OK").ToArray())
        frm.Close()
    End Sub

    <Fact>
    Public Sub Time_sheet_longo_pagina_e_amplia_no_visualizador()
        Dim protocolo As String = NovoProtocolo()
        ' Writing 130 rows of the same protocol makes the time sheet run over several pages; the
        ' test expects 3.
        For i As Integer = 1 To 130
            Ambiente.Gravar("INSERT INTO time_sheet (id_usuario, protocolo, razao_empresa, data, hora_inicio, hora_termino, hora_total, descricao) VALUES (0, @p0, 'Prefeitura de Exemplo', CURDATE(), '08:00', '09:00', '01:00', @p1)", protocolo, "Linha " & i)
        Next
        Dim frm As New frmRelTimeSheet
        frm.Show()
        frm.txtNumProtocolo.Text = protocolo
        Assert.Empty(Ambiente.ComDialogos(Sub() frm.btImprimir.PerformClick()))
        Dim rel As frmRelatorio = RelatorioAberto()
        Assert.Equal("Time Sheet", rel.Text)
        ' On page 1 of 3, only forward navigation is enabled.
        Assert.True(rel.btProxima.Enabled)
        Assert.False(rel.btAnterior.Enabled)

        rel.btProxima.PerformClick()
        Assert.Equal(2, rel.crViewer.GetCurrentPageNumber())
        rel.btUltima.PerformClick()
        ' btUltima jumps straight to page 3, and there the next button is disabled.
        Assert.Equal(3, rel.crViewer.GetCurrentPageNumber())
        Assert.False(rel.btProxima.Enabled)
        rel.btAnterior.PerformClick()
        Assert.Equal(2, rel.crViewer.GetCurrentPageNumber())
        rel.btPrimeira.PerformClick()
        Assert.Equal(1, rel.crViewer.GetCurrentPageNumber())

        ' Printed on the default printer: setup.sh sets up cups-pdf, which writes into ~/PDF.
        Dim saida As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        ' The names of files already in the output folder are recorded, so the new print can be
        ' told apart from them.
        Dim antes As New HashSet(Of String)(If(IO.Directory.Exists(saida), IO.Directory.GetFiles(saida), New String() {}))
        ' The print dialog is confirmed by finding its button with the text "OK" among all its
        ' controls and clicking it.
        Dim confirmar As Action(Of Form) = Sub(f) Ambiente.Todos(f).OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
        ' ComDialogos receives this action instead of text answers. Only the "Print" dialog is
        ' expected to appear.
        Assert.Equal(New String() {"Print"}, Ambiente.ComDialogos(Sub() rel.btImprimir.PerformClick(), confirmar).ToArray())
        Dim impresso As String = Nothing
        ' The loop polls every 500 ms, up to 120 times (about 60 s). It stops once a new file
        ' exists and its ".tmp" companion is gone.
        For i As Integer = 1 To 120
            If IO.Directory.Exists(saida) Then impresso = IO.Directory.GetFiles(saida).FirstOrDefault(Function(f) Not antes.Contains(f))
            If impresso IsNot Nothing AndAlso Not IO.File.Exists(impresso & ".tmp") Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Assert.NotNull(impresso)
        ' The extra second gives the writer time to finish before the PDF is opened.
        Threading.Thread.Sleep(1000)
        ' The printed PDF must have the same 3 pages the viewer navigated.
        Assert.Equal(3, PdfSharp.Pdf.IO.PdfReader.Open(impresso, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import).PageCount)

        Dim larguraAjustada As Integer = ImagemDaPagina(rel).Width
        rel.cbZoom.SelectedItem = "200%"
        ' At 200%, the expected width is CInt(827 × 0.96 × 2) = CInt(1587.84) = 1588 pixels.
        Assert.Equal(CInt(827 * 0.96 * 2), ImagemDaPagina(rel).Width)
        Assert.NotEqual(larguraAjustada, ImagemDaPagina(rel).Width)
        rel.Close()
        frm.Close()
        ' The 130 rows are deleted so they do not add to other reports' data.
        Ambiente.Gravar("DELETE FROM time_sheet WHERE protocolo = @p0", protocolo)
    End Sub

End Class
