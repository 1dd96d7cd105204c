Imports HelpDesk

Public Class ChamadoTests

    Public Sub New()
        Ambiente.Entrar()
    End Sub

    <Fact>
    Public Sub Abertura_de_chamado_grava_le_e_exclui_o_chamado_com_imagem()
        ' A requester without e-mail: saving then asks nothing.
        Dim idSolicitante As Long = Ambiente.Gravar("INSERT INTO solicitante (id_cliente, nome) VALUES (1, @p0)", Ambiente.Unico("SEM EMAIL"))
        Dim descricao As String = Ambiente.Unico("Erro ao emitir nota")

        Dim frm As New frmAberturaChamado
        frm.Show()
        ' Client 1 of the test database must carry the acronym PREF.
        frm.LocalizarCliente(1)
        Assert.Equal("PREF", frm.txtSigla.Text)
        ' FindString picks the item that starts with the id padded to five digits, for example id
        ' 42 gives "00042".
        frm.cmbSolicitante.SelectedIndex = frm.cmbSolicitante.FindString(Format(idSolicitante, "00000"))
        frm.cmbSistema.SelectedIndex = 0
        frm.txtDescricao.Text = descricao
        frm.pbImagem.Image = Ambiente.ImagemJpeg()
        ' With no answers given, any message box would still be clicked and its text returned, so
        ' an empty list proves that saving showed none.
        Dim mensagens = Ambiente.ComDialogos(Sub() frm.btSalvar.PerformClick())
        Assert.Empty(mensagens)

        ' The protocol the form shows after saving is the id of the solicitacao row.
        Dim protocolo As Long = CLng(frm.txtProtocolo.Text)
        Assert.Equal("I", Ambiente.Valor("SELECT status FROM solicitacao WHERE id = @p0 AND descricao = @p1", protocolo, descricao))
        Assert.NotNull(Ambiente.Valor("SELECT imagem_anexo FROM solicitacao WHERE id = @p0", protocolo))
        Assert.Equal("Inclusão da solicitação", Ambiente.Valor("SELECT historico FROM solicitacao_det WHERE id = @p0", protocolo))
        ' The list shows the single history entry written by the first save.
        Assert.Equal(1, frm.lt.Items.Count)
        frm.Close()

        ' A second form reads the case from the database, so the checks below see what was stored,
        ' not what the first form held.
        Dim outro As New frmAberturaChamado
        outro.Show()
        outro.Localizar(protocolo)
        Assert.Equal(descricao, outro.txtDescricao.Text.Trim())
        Assert.True(outro.pbImagem.Visible)
        Assert.StartsWith(Format(idSolicitante, "00000"), outro.cmbSolicitante.Text)
        outro.btAnexo.PerformClick()
        Dim anexo As frmImgAnexo = Application.OpenForms.OfType(Of frmImgAnexo)().Single()
        ' Width 64 is the width of the JPEG that Ambiente.ImagemJpeg writes, so the image came
        ' back from the database at full size.
        Assert.Equal(64, anexo.pbImagem.Image.Width)
        ' What the window shows on screen, not only what it holds.
        For i As Integer = 1 To 40
            Application.DoEvents()
            Threading.Thread.Sleep(25)
        Next
        Using tela As New Drawing.Bitmap(16, 12), g As Drawing.Graphics = Drawing.Graphics.FromImage(tela)
            g.CopyFromScreen(anexo.pbImagem.PointToScreen(Drawing.Point.Empty), Drawing.Point.Empty, tela.Size)
            ' Both sides read pixel (8, 6), inside the 16×12 area copied from the picture box's
            ' top-left corner. Comparing with the decoded image, not with a fixed colour, keeps
            ' JPEG colour changes out of the check.
            Assert.Equal(DirectCast(anexo.pbImagem.Image, Drawing.Bitmap).GetPixel(8, 6).ToArgb(), tela.GetPixel(8, 6).ToArgb())
        End Using
        anexo.Close()

        ' Changed and saved again: the same protocol, now altered, with its history and its opening time.
        Ambiente.Gravar("UPDATE solicitacao SET data_hora_abertura = '2020-01-02 03:04:05' WHERE id = @p0", protocolo)
        outro.txtDescricao.Text = descricao & " (alterado)"
        Assert.Empty(Ambiente.ComDialogos(Sub() outro.btSalvar.PerformClick()))
        Assert.Equal(New Date(2020, 1, 2, 3, 4, 5), Ambiente.Valor("SELECT data_hora_abertura FROM solicitacao WHERE id = @p0", protocolo))
        Assert.Equal("A", Ambiente.Valor("SELECT status FROM solicitacao WHERE id = @p0 AND descricao = @p1", protocolo, descricao & " (alterado)"))
        ' Two history rows: the inclusion and this change.
        Assert.Equal(2L, Ambiente.Valor("SELECT COUNT(*) FROM solicitacao_det WHERE id = @p0", protocolo))
        ' The newest tracking row for the table shows the update. After the deletion below, the
        ' newest one shows D.
        Assert.Equal("U", Ambiente.Valor("SELECT tipo FROM nss.rastreamento WHERE tabela = 'solicitacao' ORDER BY id DESC LIMIT 1"))

        Assert.Empty(Ambiente.ComDialogos(Sub() outro.btExcluir.PerformClick()))
        Assert.Null(Ambiente.Valor("SELECT id FROM solicitacao WHERE id = @p0", protocolo))
        Assert.Equal("D", Ambiente.Valor("SELECT tipo FROM nss.rastreamento WHERE tabela = 'solicitacao' ORDER BY id DESC LIMIT 1"))
        outro.Close()
    End Sub

    <Fact>
    Public Sub Abertura_de_chamado_sem_cliente_nao_grava()
        Dim frm As New frmAberturaChamado
        frm.Show()
        frm.txtDescricao.Text = "sem cliente"
        ' The single "OK" answers the warning. Assert.Single then proves that nothing else was
        ' shown.
        Dim mensagens = Ambiente.ComDialogos(Sub() frm.btSalvar.PerformClick(), "OK")
        Assert.Single(mensagens)
        Assert.Contains("não foi preenchido", mensagens(0))
        ' An empty protocol means no row was saved.
        Assert.Equal("", frm.txtProtocolo.Text)
        frm.Close()
    End Sub

End Class
