Imports HelpDesk

Public Class RelatorioTests

    Public Sub New()
        Ambiente.Entrar()
    End Sub

    Private Function RelatorioAberto() As frmRelatorio
        Return Application.OpenForms.OfType(Of frmRelatorio)().LastOrDefault()
    End Function

    Private Function ImagemDaPagina(ByVal rel As frmRelatorio) As Drawing.Image
        Dim painel As Control = rel.crViewer.Controls(0).Controls(0).Controls(0).Controls(0)
        Return DirectCast(painel.Controls(0), PictureBox).Image
    End Function

    <Fact>
    Public Sub Relatorio_de_chamados_mostra_os_chamados_do_periodo_com_historico()
        Dim descricao As String = Ambiente.Unico("Relatorio")
        Dim protocolo As Long = CLng(Format(Now, "yyyyMMdd")) * 1000000 + (Environment.TickCount And &HFFFFF) Mod 1000000
        Ambiente.Gravar("INSERT INTO solicitacao (id, id_cliente, sigla, data_hora, descricao, status) VALUES (@p0, 1, 'PREF', NOW(), @p1, 'I')", protocolo, descricao)
        Ambiente.Gravar("INSERT INTO solicitacao_det (id, data_hora, nome_tecnico, historico) VALUES (@p0, NOW(), 'Administrador', 'Inclusão da solicitação')", protocolo)

        Dim frm As New frmRelChamado
        frm.Show()
        frm.txtDataInicial.Value = Now.AddDays(-1)
        frm.txtDataFinal.Value = Now.AddMinutes(1)
        frm.txtNumProtocolo.Text = protocolo.ToString()
        Assert.Empty(Ambiente.ComDialogos(Sub() frm.btImprimir.PerformClick()))

        Dim rel As frmRelatorio = RelatorioAberto()
        Assert.NotNull(rel)
        Assert.Equal("Relatório de Chamados", rel.Text)
        Assert.Equal(1, rel.crViewer.GetCurrentPageNumber())
        Assert.False(rel.btProxima.Enabled)
        Assert.NotNull(ImagemDaPagina(rel))
        If Environment.GetEnvironmentVariable("DESKTOP_TESTS_PAGE") <> "" Then ImagemDaPagina(rel).Save(Environment.GetEnvironmentVariable("DESKTOP_TESTS_PAGE"))

        Dim pdf As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".pdf")
        Dim xls As String = IO.Path.ChangeExtension(pdf, ".xls")
        Assert.Equal(New String() {"Save As", "Exportação concluída!"}, Ambiente.ComDialogos(Sub() rel.btExportarPdf.PerformClick(), pdf, "OK").ToArray())
        Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(pdf), 0, 4))
        Assert.Equal(New String() {"Save As", "Exportação concluída!"}, Ambiente.ComDialogos(Sub() rel.btExportarXls.PerformClick(), xls, "OK").ToArray())
        Dim planilha As New NPOI.HSSF.UserModel.HSSFWorkbook(IO.File.OpenRead(xls))
        Assert.Equal(descricao, planilha.GetSheetAt(0).GetRow(1).GetCell(7).StringCellValue)
        rel.Close()
        frm.Close()
    End Sub

End Class
