Imports HelpDesk

''' <summary>Mail goes to the SMTP sink stand-in (stubs/SmtpSink) on 127.0.0.1:587, where the program sends it.</summary>
Public Class EmailTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own sink process and its
    ''' own mail folder.
    ''' </summary>
    Private ReadOnly pasta As String = IO.Path.Combine(IO.Path.GetTempPath(), "desktop-mail-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly sink As Process

    Public Sub New()
        Ambiente.Entrar()
        ' The sink's build output is reached by climbing four folders from the test assembly's
        ' folder.
        Dim exe As String = IO.Path.GetFullPath(IO.Path.Combine(My.Application.Info.DirectoryPath, "..", "..", "..", "..", "stubs", "SmtpSink", "bin", "SmtpSink", "SmtpSink.exe"))
        Assert.True(IO.File.Exists(exe), "SMTP sink not built: " & exe)
        ' Waits up to five seconds (50 × 100 ms) for the previous test's sink to release port 587
        ' before requiring it to be free.
        For i As Integer = 1 To 50
            If Not Ocupada(587) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.False(Ocupada(587), "Port 587, where the program sends mail, is taken by another process")
        ' The sink gets the port and the folder as arguments. The tests read its messages from
        ' that folder as .eml files.
        sink = Process.Start(New ProcessStartInfo("mono", """" & exe & """ 587 """ & pasta & """") With {.UseShellExecute = False})
        ' Wait until the sink listens.
        For i As Integer = 1 To 50
            If Ocupada(587) Then Exit For
            Threading.Thread.Sleep(100)
        Next
    End Sub

    ''' <summary>
    ''' Port state is probed by connecting. A refused connection raises SocketException and reads as
    ''' free, and any other exception propagates.
    ''' </summary>
    Private Shared Function Ocupada(ByVal porta As Integer) As Boolean
        Try
            Using c As New Net.Sockets.TcpClient("127.0.0.1", porta)
            End Using
            Return True
        Catch ex As Net.Sockets.SocketException
            Return False
        End Try
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not sink.HasExited Then
            ' Killing the sink frees port 587 for the next test's constructor.
            sink.Kill()
            sink.WaitForExit(10000)
        End If
        sink.Dispose()
    End Sub

    <Fact>
    Public Sub Abertura_de_chamado_envia_o_protocolo_ao_solicitante_com_as_copias_escolhidas()
        ' A new address each run, so the requester lookup and the Cc check match only this run's
        ' data.
        Dim copia As String = Guid.NewGuid().ToString("N").Substring(0, 8) & "@cliente.example"
        Dim frm As New frmAberturaChamado
        frm.Show()
        frm.LocalizarCliente(1)
        ' Requester 00001, whose address the selection window must show as the recipient.
        frm.cmbSolicitante.SelectedIndex = frm.cmbSolicitante.FindString("00001")
        frm.cmbSistema.SelectedIndex = 0
        frm.txtDescricao.Text = Ambiente.Unico("Com copia")

        Dim escolherCopias As Action(Of Form) =
            Sub(f)
                Dim sel As frmSelecionarEmail = DirectCast(f, frmSelecionarEmail)
                Assert.Equal("joao@cliente.example", sel.txtEmailPara.Text)
                sel.txtNomeSol.Text = "Copia"
                sel.txtEmail.Text = copia
                sel.btAdd.PerformClick()
                sel.btEnviar.PerformClick()
            End Sub
        ' The answers are used in order: "Yes" goes to the first message box, and the action works
        ' the frmSelecionarEmail window that opens next.
        Dim mensagens = Ambiente.ComDialogos(Sub() frm.btSalvar.PerformClick(), "Yes", escolherCopias)
        ' The two texts are the message box's text and the selection window's title.
        Assert.Equal(2, mensagens.Count)
        Assert.Equal("Email enviado com sucesso.", frm.lblStatusEmail.Text)

        ' The new contact is stored for the client, in upper case.
        Assert.Equal("COPIA", Ambiente.Valor("SELECT nome FROM solicitante WHERE email = @p0 AND id_cliente = 1", copia))
        ' Single: exactly one mail reached this test's folder.
        Dim eml As String = IO.File.ReadAllText(IO.Directory.GetFiles(pasta, "*.eml").Single())
        Assert.Contains("To: joao@cliente.example", eml)
        Assert.Contains("Cc: " & copia, eml)
        Assert.Contains("Protocolo", eml)
        Assert.Contains(frm.txtProtocolo.Text, eml)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Chamado_liberado_ha_mais_de_15_dias_e_encerrado_e_o_solicitante_avisado()
        Dim email As String = Guid.NewGuid().ToString("N").Substring(0, 8) & "@cliente.example"
        Dim idSolicitante As Long = Ambiente.Gravar("INSERT INTO solicitante (id_cliente, nome, email) VALUES (1, 'MARIA', @p0)", email)
        ' The id is the current minute as yyyyMMddHHmm times 100 plus 99, so it ends in 99 and
        ' recente ends in 98. Both are deleted first in case an earlier run in the same minute
        ' left them.
        Dim protocolo As Long = CLng(Format(Now, "yyyyMMddHHmm")) * 100 + 99
        Dim recente As Long = protocolo - 1
        Ambiente.Gravar("DELETE FROM solicitacao WHERE id IN (@p0, @p1)", protocolo, recente)
        ' Released 16 days ago, past the 15-day limit, while the next row was released only one
        ' day ago.
        Ambiente.Gravar("INSERT INTO solicitacao (id, id_cliente, nome_sistema, id_solicitante, nome_solicitante, descricao, status, data_hora, data_hora_liberacao) VALUES (@p0, 1, 'Almoxarifado', @p1, 'MARIA', 'Liberado para testes', 'L', NOW() - INTERVAL 20 DAY, NOW() - INTERVAL 16 DAY)", protocolo, idSolicitante)
        Ambiente.Gravar("INSERT INTO solicitacao (id, id_cliente, nome_sistema, id_solicitante, nome_solicitante, descricao, status, data_hora, data_hora_liberacao) VALUES (@p0, 1, 'Almoxarifado', @p1, 'MARIA', 'Liberado ontem', 'L', NOW() - INTERVAL 2 DAY, NOW() - INTERVAL 1 DAY)", recente, idSolicitante)

        ' With the sink reachable, the automatic closing shows nothing.
        Assert.Empty(Ambiente.ComDialogos(Sub() CancelarSolicitacoesAutomaticamente()))

        Assert.Equal("E", Ambiente.Valor("SELECT status FROM solicitacao WHERE id = @p0", protocolo))
        Assert.Equal("L", Ambiente.Valor("SELECT status FROM solicitacao WHERE id = @p0", recente))
        Assert.EndsWith("automaticamente por exceder o prazo de 15 dias sem resposta do cliente.", CStr(Ambiente.Valor("SELECT historico FROM solicitacao_det WHERE id = @p0", protocolo)))
        ' Picks this requester's mail among any others the run has sent.
        Dim eml As String = IO.Directory.GetFiles(pasta, "*.eml").Select(Function(f) IO.File.ReadAllText(f)).Single(Function(t) t.Contains("To: " & email))
        Assert.Contains("Encerramento", eml)
        ' The timeline of the mail keeps the failed test.
        Ambiente.Gravar("INSERT INTO solicitacao_det (id, data_hora, historico) VALUES (@p0, NOW() - INTERVAL 17 DAY, 'Falha no teste da impressão')", protocolo)
        Assert.Contains("Falha no teste da impressão", MontarTimeLine(CStr(protocolo)))

        ' With authentication on, the notice goes only over an encrypted connection, which the sink
        ' does not offer: the case is closed and the failure told, no mail reaches the sink.
        Ambiente.Gravar("UPDATE solicitacao SET data_hora_liberacao = NOW() - INTERVAL 16 DAY WHERE id = @p0", recente)
        Ambiente.Gravar("UPDATE configuracoes SET valor = 'S' WHERE nome = 'email.autenticacao'")
        Ambiente.Gravar("UPDATE configuracoes SET valor = 'helpdesk' WHERE nome IN ('email.Usuario', 'email.Senha')")
        Try
            Assert.StartsWith("Problemas ao enviar email", Ambiente.ComDialogos(Sub() CancelarSolicitacoesAutomaticamente(), "OK").Single())
            Assert.Equal("E", Ambiente.Valor("SELECT status FROM solicitacao WHERE id = @p0", recente))
            ' Still exactly one mail to this address: the one from the first pass.
            Assert.Single(IO.Directory.GetFiles(pasta, "*.eml").Where(Function(f) IO.File.ReadAllText(f).Contains("To: " & email)))
        Finally
            ' Authentication and credentials are set back even when an assertion fails, so later
            ' tests send through the sink again.
            Ambiente.Gravar("UPDATE configuracoes SET valor = 'N' WHERE nome = 'email.autenticacao'")
            Ambiente.Gravar("UPDATE configuracoes SET valor = '' WHERE nome IN ('email.Usuario', 'email.Senha')")
        End Try
    End Sub

End Class
