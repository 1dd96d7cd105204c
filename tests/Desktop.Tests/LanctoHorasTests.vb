Imports HelpDesk

Public Class LanctoHorasTests

    Public Sub New()
        ' Every test object calls Ambiente.Entrar first, so each test starts with its own call to
        ' it before the form or query runs.
        Ambiente.Entrar()
    End Sub

    <Fact>
    Public Sub Lancamento_de_horas_calcula_o_total_e_grava_o_servico_do_tecnico()
        ' Ambiente.Unico makes the description unique, so later queries filtered by descricao
        ' match only the row this test saves.
        Dim descricao As String = Ambiente.Unico("Visita tecnica")
        Dim frm As New frmLanctoHoras
        frm.Show()
        frm.LocalizarCliente(1)
        frm.cmbSolicitante.SelectedIndex = 0
        frm.txtDescricao.Text = descricao
        frm.txtHoraEntrada.Text = "0800"
        ' Leaving the field makes the form reformat what was typed: the four digits "0800" become
        ' "08:00".
        Ambiente.SairDoCampo(frm.txtHoraEntrada)
        frm.txtHoraSaida.Text = "1230"
        Ambiente.SairDoCampo(frm.txtHoraSaida)
        frm.txtHoraRefeicao.Text = "1"
        ' A single digit is taken as hours: "1" is reformatted to "01:00".
        Ambiente.SairDoCampo(frm.txtHoraRefeicao)
        frm.txtHoraDeslocamento.Text = "30"
        Ambiente.SairDoCampo(frm.txtHoraDeslocamento)
        Assert.Equal("08:00", frm.txtHoraEntrada.Text)
        Assert.Equal("01:00", frm.txtHoraRefeicao.Text)
        Assert.Equal("00:00", frm.txtHoraDeslocamento.Text)
        ' The expected total is 12:30 − 08:00 = 4:30, minus the 01:00 meal, which gives 03:30. The
        ' travel field was reset to 00:00, so it adds nothing.
        Assert.Equal("03:30", frm.txtTotalHoras.Text)

        ' Saving is expected to ask for confirmation, answered Yes, and then report success,
        ' answered OK.
        Dim mensagens = Ambiente.ComDialogos(Sub() frm.btSalvar.PerformClick(), "Yes", "OK")
        Assert.Equal(New String() {"Deseja salvar o serviço realizado?", "Salvo com Sucesso!"}, mensagens.ToArray())

        ' The saved row belongs to user 1 and today's date, and stores the same 03:30 the form
        ' showed.
        Assert.Equal("03:30", Ambiente.Valor("SELECT hora_total FROM time_sheet WHERE descricao = @p0 AND id_usuario = 1 AND data = CURDATE()", descricao))
        ' The insert takes the company code from client 1, which was located on the form at the
        ' start.
        Assert.Equal("PREF", Ambiente.Valor("SELECT sigla_empresa FROM time_sheet WHERE descricao = @p0", descricao))
        ' The day's list shows the entry and the day's total.
        Assert.Contains(frm.lt.Items.Cast(Of ListViewItem)(), Function(i) i.SubItems(3).Text = descricao)
        Assert.Equal("TOTAL HORAS:", frm.lt.Items(frm.lt.Items.Count - 1).Text)

        ' Saved again as that entry, with an image, while a newer entry exists: the entry keeps its id.
        Dim id As Long = CLng(Ambiente.Valor("SELECT id FROM time_sheet WHERE descricao = @p0", descricao))
        ' This row is inserted after the saved entry, so it has a higher id. It checks that the
        ' second save does not touch the newest row.
        Dim outro As Long = Ambiente.Gravar("INSERT INTO time_sheet (id_usuario, descricao) VALUES (0, @p0)", Ambiente.Unico("Outro servico"))
        ' Putting the saved id in txtPrincipal makes the next save update that row instead of
        ' inserting a new one.
        frm.txtPrincipal.Text = id.ToString()
        frm.pbImagem.Image = Ambiente.ImagemJpeg()
        Assert.Equal("Salvo com Sucesso!", Ambiente.ComDialogos(Sub() frm.btSalvar.PerformClick(), "Yes", "OK").Last())
        Assert.NotNull(Ambiente.Valor("SELECT imagem_anexo FROM time_sheet WHERE id = @p0", id))
        ' The newer row still has no image, so the attachment went only to the id in txtPrincipal.
        Assert.Null(Ambiente.Valor("SELECT imagem_anexo FROM time_sheet WHERE id = @p0", outro))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Lancamento_de_horas_sem_descricao_nao_grava()
        Dim frm As New frmLanctoHoras
        frm.Show()
        frm.LocalizarCliente(1)
        frm.cmbSolicitante.SelectedIndex = 0
        frm.txtDescricao.Text = ""
        frm.txtHoraEntrada.Text = "0800"
        Ambiente.SairDoCampo(frm.txtHoraEntrada)
        frm.txtHoraSaida.Text = "0900"
        Ambiente.SairDoCampo(frm.txtHoraSaida)
        ' The row count is taken before saving, so the test can show that the refused save added
        ' nothing.
        Dim antes As Object = Ambiente.Valor("SELECT COUNT(*) FROM time_sheet")
        Dim mensagens = Ambiente.ComDialogos(Sub() frm.btSalvar.PerformClick(), "Yes", "OK")
        Assert.Equal("Uma descrição deve ser inserida!", mensagens.Last())
        Assert.Equal(antes, Ambiente.Valor("SELECT COUNT(*) FROM time_sheet"))
        frm.Close()
    End Sub

End Class
