Imports HelpDesk

Public Class UsuarioPermissaoTests

    Public Sub New()
        Ambiente.Entrar()
    End Sub

    Private Function No(ByVal nos As TreeNodeCollection, ByVal nome As String) As TreeNode
        ' Find searches all levels of the tree. Single requires exactly one node with that name.
        Return nos.Find(nome, True).Single()
    End Function

    <Fact>
    Public Sub Perfil_de_menus_gravado_limita_o_menu_do_usuario_cadastrado_com_ele()
        ' A profile that allows only the Movimentos menu with ticket entry.
        Dim perfil As New frmCadastroPermissaoMenu
        ' The form is shown with a new Form as its owner.
        perfil.Show(New Form)
        perfil.btNovo.PerformClick()
        perfil.txtDescricao.Text = Ambiente.Unico("Atendente")
        perfil.chkSelecionarTodos.Checked = True
        ' Checking and then unchecking the select-all box clears every node, so only the nodes set
        ' below are allowed.
        perfil.chkSelecionarTodos.Checked = False
        ' Checking the parent menu also enables its children; the query below finds
        ' mnuAberturaChamado enabled without it being checked directly.
        No(perfil.tvPermissoes.Nodes, "mnuMovimentos").Checked = True
        No(perfil.tvPermissoes.Nodes, "mnuLanctoHoras").Checked = False
        Assert.Equal(New String() {"Perfil gravado com sucesso!"}, Ambiente.ComDialogos(Sub() perfil.btSalvar.PerformClick(), "OK").ToArray())
        ' Saving fills txtCodigo with the new profile's id.
        Dim idPerfil As Integer = CInt(perfil.txtCodigo.Text)
        Assert.Equal(1, CInt(Ambiente.Valor("SELECT habilitado FROM nss.permissao_menu_det WHERE id_permissao = @p0 AND name = 'mnuAberturaChamado'", idPerfil)))
        Assert.Equal(0, CInt(Ambiente.Valor("SELECT habilitado FROM nss.permissao_menu_det WHERE id_permissao = @p0 AND name = 'mnuLanctoHoras'", idPerfil)))
        perfil.Close()

        ' A user with that profile and access to the company.
        Dim login As String = "u" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim cadastro As New frmCadastroUsuarios
        cadastro.Show(New Form)
        cadastro.txtNomeCompleto.Text = "Atendente de Teste"
        cadastro.txtLogin.Text = login
        cadastro.txtSenha.Text = "segredo"
        cadastro.txtConfirmacaoSenha.Text = "segredo"
        ' The profile is picked by the id's two-digit text. For example, id 7 becomes "07" and
        ' matches an item starting with that text.
        cadastro.cbPerfilMenu.SelectedIndex = cadastro.cbPerfilMenu.FindString(Format(idPerfil, "00"))
        cadastro.lvEmpresas.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = Ambiente.Empresa).Checked = True
        Assert.Empty(Ambiente.ComDialogos(Sub() cadastro.btSalvar.PerformClick()))
        Dim idUsuario As Integer = CInt(Ambiente.Valor("SELECT id FROM nss.usuarios WHERE login = @p0", login))
        ' The password is stored as the output of Crypt, not as plain text.
        Assert.Equal(Crypt("segredo"), Ambiente.Valor("SELECT senha FROM nss.usuarios WHERE id = @p0", idUsuario))
        Assert.Equal(1, CInt(Ambiente.Valor("SELECT id_permissao FROM nss.usuarios_empresas WHERE id_usuario = @p0 AND empresa = @p1", idUsuario, Ambiente.Empresa)))

        ' Found again through the user lookup.
        cadastro.btPesquisar.PerformClick()
        ' The registration form is disabled while the lookup window is open.
        Assert.False(cadastro.Enabled)
        Dim localizar As frmLocalizarUsuarios = Application.OpenForms.OfType(Of frmLocalizarUsuarios)().Single()
        localizar.txtFiltro.Text = login
        ' Selecionar fills the registration form with the matching user and enables it again.
        localizar.Selecionar()
        Assert.True(cadastro.Enabled)
        Assert.Equal(CStr(idUsuario), cadastro.txtId.Text)
        ' The found user's password is shown in plain text, and the login field is locked.
        Assert.Equal("segredo", cadastro.txtSenha.Text)
        Assert.False(cadastro.txtLogin.Enabled)
        ' Saved again as found: the profile below still applies.
        Assert.Empty(Ambiente.ComDialogos(Sub() cadastro.btSalvar.PerformClick()))
        cadastro.Close()

        ' The profile in use cannot be deleted.
        perfil = New frmCadastroPermissaoMenu
        perfil.Show(New Form)
        perfil.localizarPerfil(CStr(idPerfil))
        Assert.True(No(perfil.tvPermissoes.Nodes, "mnuAberturaChamado").Checked)
        Assert.False(No(perfil.tvPermissoes.Nodes, "mnuCadastroUsuarios").Checked)
        ' Deleting a profile that a user still has is refused, and the profile stays stored.
        Dim mensagens = Ambiente.ComDialogos(Sub() perfil.btExcluir.PerformClick(), "OK")
        Assert.StartsWith("Não é possível excluir o perfil selecionado", mensagens.Single())
        perfil.Close()

        ' Logged in, the user sees only what the profile allows.
        Dim entrada As New frmLogin
        ' The Finally block logs in as admin again, so later tests do not run as the limited user
        ' even if an assertion fails.
        Try
            Assert.True(entrada.ConectarServidor())
            Assert.Equal("", entrada.EfetuarLogin(Ambiente.Empresa, login, "segredo"))
            Dim principal As New frmPrincipal
            ' The window is never shown; AplicarPermissoes hides each menu the profile does not
            ' allow, which sets Available to False.
            principal.AplicarPermissoes()
            Assert.True(principal.mnuAberturaChamado.Available)
            Assert.False(principal.mnuLanctoHoras.Available, "mnuLanctoHoras")
            Assert.False(principal.mnuCadastroUsuarios.Available, "mnuCadastroUsuarios")
            Assert.False(principal.mnuAdministracao.Available, "mnuAdministracao")
            principal.Dispose()
        Finally
            entrada.ConectarServidor()
            entrada.EfetuarLogin(Ambiente.Empresa, "admin", "admin")
        End Try
    End Sub

    <Fact>
    Public Sub Perfil_excluido_e_gravado_outra_vez_volta_ao_cadastro()
        Dim perfil As New frmCadastroPermissaoMenu
        perfil.Show(New Form)
        perfil.btNovo.PerformClick()
        perfil.txtDescricao.Text = Ambiente.Unico("Temporario")
        Dim descricao As String = perfil.txtDescricao.Text
        Assert.Equal(New String() {"Perfil gravado com sucesso!"}, Ambiente.ComDialogos(Sub() perfil.btSalvar.PerformClick(), "OK").ToArray())
        ' Deleting removes the profile row, as the query below shows.
        Assert.Equal(New String() {"Perfil excluído com sucesso!"}, Ambiente.ComDialogos(Sub() perfil.btExcluir.PerformClick(), "OK").ToArray())
        Assert.Null(Ambiente.Valor("SELECT id_permissao FROM nss.permissao_menu WHERE descricao = @p0", descricao))
        ' Saved again from the screen, the profile is stored again.
        Assert.Equal(New String() {"Perfil gravado com sucesso!"}, Ambiente.ComDialogos(Sub() perfil.btSalvar.PerformClick(), "OK").ToArray())
        ' The second save stores the profile again, and the form's code matches the id of the new
        ' row.
        Assert.Equal(CInt(perfil.txtCodigo.Text), CInt(Ambiente.Valor("SELECT id_permissao FROM nss.permissao_menu WHERE descricao = @p0", descricao)))
        perfil.Close()
    End Sub

    <Fact>
    Public Sub Cadastro_de_usuario_recusa_confirmacao_de_senha_diferente()
        Dim login As String = "u" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim cadastro As New frmCadastroUsuarios
        cadastro.Show(New Form)
        cadastro.txtNomeCompleto.Text = "Outro"
        cadastro.txtLogin.Text = login
        cadastro.txtSenha.Text = "um"
        cadastro.txtConfirmacaoSenha.Text = "dois"
        cadastro.cbPerfilMenu.SelectedIndex = 0
        Dim mensagens = Ambiente.ComDialogos(Sub() cadastro.btSalvar.PerformClick(), "OK")
        ' A mismatched confirmation is refused before anything is written.
        Assert.StartsWith("A senha digitada é diferente da confirmação de senha.", mensagens.Single())
        Assert.Null(Ambiente.Valor("SELECT id FROM nss.usuarios WHERE login = @p0", login))
        ' The password field is cleared after the refusal.
        Assert.Equal("", cadastro.txtSenha.Text)
        cadastro.Close()
    End Sub

    <Fact>
    Public Sub Cadastro_de_usuario_com_apostrofo_no_login_registra_o_rastreamento()
        ' The apostrophe in the login checks that the user and the tracking record are saved with
        ' the quote in them.
        Dim login As String = "d'" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim cadastro As New frmCadastroUsuarios
        cadastro.Show(New Form)
        cadastro.txtNomeCompleto.Text = "Maria D'Avila"
        cadastro.txtLogin.Text = login
        cadastro.txtSenha.Text = "segredo"
        cadastro.txtConfirmacaoSenha.Text = "segredo"
        cadastro.cbPerfilMenu.SelectedIndex = 0
        Assert.Empty(Ambiente.ComDialogos(Sub() cadastro.btSalvar.PerformClick()))
        ' The tracking text is stored encoded, so the query decodes it with the same key before
        ' comparing it to the expected message.
        Assert.NotNull(Ambiente.Valor("SELECT id FROM rastreamento WHERE CONVERT(DECODE(descricao, '<CHAVE_RASTREAMENTO>') USING utf8mb4) = @p0", "Criou o usuário `" & login & "`."))
        cadastro.Close()
    End Sub

    <Fact>
    Public Sub Login_recusa_usuario_sem_permissao_na_empresa()
        Dim login As String = "u" & Guid.NewGuid().ToString("N").Substring(0, 8)
        ' This user is inserted with no row linking it to any company.
        Ambiente.Gravar("INSERT INTO nss.usuarios (nome, login, senha, perfil_menu, administrador) VALUES ('Sem empresa', @p0, @p1, 1, 0)", login, Crypt("x"))
        Dim entrada As New frmLogin
        Try
            Assert.True(entrada.ConectarServidor())
            ' The refusal message names the company the login was for.
            Assert.Equal("O usuário não tem permissão de acesso à empresa SUPORTE.", entrada.EfetuarLogin(Ambiente.Empresa, login, "x"))
        Finally
            ' The admin session is restored for the other tests, whatever the outcome here.
            entrada.ConectarServidor()
            entrada.EfetuarLogin(Ambiente.Empresa, "admin", "admin")
        End Try
    End Sub

End Class
