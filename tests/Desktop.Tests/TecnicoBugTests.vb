Imports HelpDesk

Public Class TecnicoBugTests

    Public Sub New()
        Ambiente.Entrar()
    End Sub

    <Fact>
    Public Sub Estatistica_dos_tecnicos_conta_os_chamados_abertos_e_lista_os_do_tecnico()
        Dim nome As String = Ambiente.Unico("Tecnico")
        ' The technician gets a unique name, so the list row can be found with Single.
        Dim idTecnico As Long = Ambiente.Gravar("INSERT INTO tecnico (id_usuario, nome) VALUES (0, @p0)", nome)
        ' Ids are built from minute-precision digits times 100, plus idTecnico × 10^12 and i, so
        ' the three tickets get consecutive ids that also vary with the technician.
        Dim base As Long = CLng(Format(Now, "yyyyMMddHHmm")) * 100
        For i As Integer = 0 To 2
            ' The tickets are dated three days back, and only the last one (i = 2) has status 'E'.
            Ambiente.Gravar("INSERT INTO solicitacao (id, id_cliente, nome_sistema, nome_solicitante, data_hora, id_tecnico, nome_tecnico, status) VALUES (@p0, 1, 'Almoxarifado', 'JOAO', NOW() - INTERVAL 3 DAY, @p1, @p2, @p3)",
                            base + idTecnico * 1000000000000 + i, idTecnico, nome, If(i = 2, "E", "A"))
        Next

        Dim frm As New frmAdmTecnico
        frm.Show()
        frm.ToolStripButton2.PerformClick()
        Dim item As ListViewItem = frm.lvTecnico.Items.Cast(Of ListViewItem)().Single(Function(x) x.SubItems(1).Text = nome)
        ' The count column is expected to show 2, since only the two tickets with status 'A' count
        ' as open.
        Assert.Equal("2", item.SubItems(2).Text)

        item.Selected = True
        ' Selecting the technician's row fills the ticket list with the same two open tickets.
        Assert.Equal(2, frm.lvChamado.Items.Count)
        Assert.Equal("PREF", frm.lvChamado.Items(0).SubItems(2).Text)
        ' Column 5 is expected to show 3, matching the three-day-old date, and column 2 the code
        ' of client 1, since the insert sets no code.
        Assert.Equal("3", frm.lvChamado.Items(0).SubItems(5).Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Resolucao_de_bug_encerra_os_bugs_similares_e_registra_o_historico()
        Dim similar As Integer = CInt(Environment.TickCount And &HFFFFFF)
        ' Both bugs share the same similar value, so resolving one is expected to close both.
        Dim idBug As Long = Ambiente.Gravar("INSERT INTO bug (data_hora, nome_empresa, descricao, similar, status) VALUES (NOW(), 'PREF', 'Erro ao gravar', @p0, 'I')", similar)
        Dim idSimilar As Long = Ambiente.Gravar("INSERT INTO bug (data_hora, nome_empresa, descricao, similar, status) VALUES (NOW(), 'PREF', 'Erro ao gravar de novo', @p0, 'I')", similar)

        Dim frm As New frmCadastroBugDet
        frm.codPrincipalBug = idBug.ToString()
        frm.codSimilarBug = similar.ToString()
        frm.Show()
        ' When the form opens, the technician field is filled with the logged-in user's name.
        Assert.Equal("Administrador", frm.txtTecnico.Text)
        frm.txtObservacao.Text = "Corrigido na versão 2.1"
        Assert.Empty(Ambiente.ComDialogos(Sub() frm.btSalvar.PerformClick()))

        ' COUNT(*) comes back as a Long, which is why the expected value is 2L. Both bugs must be
        ' marked resolved, closed ('E') and given the note.
        Assert.Equal(2L, Ambiente.Valor("SELECT COUNT(*) FROM bug WHERE similar = @p0 AND resolvido = 1 AND status = 'E' AND resolvido_obs = 'Corrigido na versão 2.1'", similar))
        Assert.Equal("ENCERRADO", Ambiente.Valor("SELECT historico FROM bug_det WHERE id_bug = @p0", idBug))
        ' A successful save closes and disposes the form.
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub Resolucao_de_bug_sem_observacao_nao_grava()
        Dim idBug As Long = Ambiente.Gravar("INSERT INTO bug (data_hora, descricao, similar, status) VALUES (NOW(), 'Sem obs', 0, 'I')")
        Dim frm As New frmCadastroBugDet
        frm.codPrincipalBug = idBug.ToString()
        frm.codSimilarBug = "0"
        frm.Show()
        Assert.Equal(New String() {"Favor preencher o observação!"}, Ambiente.ComDialogos(Sub() frm.btSalvar.PerformClick(), "OK").ToArray())
        ' The refused save leaves resolvido at 0.
        Assert.Equal(0, CInt(Ambiente.Valor("SELECT resolvido FROM bug WHERE id = @p0", idBug)))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Captura_de_tela_do_bug_mostra_a_tela_inteira_e_envia_o_bug()
        Dim descricao As String = Ambiente.Unico("Erro ao imprimir")
        Dim frm As New frmBugReport
        frm.Show()
        Assert.NotNull(frm.PicPrintScreen.Image)
        ' The capture is as wide as the primary screen, which shows the whole screen was taken.
        Assert.Equal(Screen.PrimaryScreen.Bounds.Width, frm.PicPrintScreen.Image.Width)
        ' Sending without choosing a problem is refused with this message.
        Assert.Equal(New String() {"Favor selecionar onde você está tendo problemas!"}, Ambiente.ComDialogos(Sub() frm.btNovo.PerformClick(), "OK").ToArray())

        ' FindString selects the first item whose text starts with "00002".
        frm.cmbProblema.SelectedIndex = frm.cmbProblema.FindString("00002")
        frm.txtDescricao.Text = descricao
        Assert.Empty(Ambiente.ComDialogos(Sub() frm.btNovo.PerformClick()))
        Assert.True(frm.IsDisposed)

        ' In the main window's bug list, as its own similar (what Resolver Bug Selecionado closes by).
        Dim principal As New frmPrincipal
        ' The lists are loaded directly without showing the main window, and the window is
        ' disposed at the end.
        principal.CarregarListas()
        Dim item As ListViewItem = principal.lvBugs.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(6).Text = descricao)
        Assert.Equal(New String() {"SUPORTE", "Contabilidade", item.Text, "Incluído"}, New String() {item.SubItems(2).Text, item.SubItems(3).Text, item.SubItems(4).Text, item.SubItems(5).Text})
        principal.Dispose()
    End Sub

End Class
