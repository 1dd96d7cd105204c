Namespace HelpDesk
Public Class frmCadastroUsuarios


    ' Tabela de configurações
    Dim tabelaConfig As String = "ddsis674_nss"


    ' BOTÃO NOVO
    ' ========================================================================================
    Private Sub botaoNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
        LimparCampos()
    End Sub


    ' BOTÃO SALVAR
    ' ========================================================================================
    Private Sub botaoSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
        SalvarUsuario()
    End Sub


    ' BOTÃO EXCLUIR
    ' ========================================================================================
    Private Sub botaoExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click
        ExcluirUsuario()
    End Sub


    ' BOTÃO PESQUISAR
    ' ========================================================================================
    Private Sub botaoProcurar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisar.Click
        Me.Enabled = False
        frmLocalizarUsuarios.Show(Me)
    End Sub


    ' BOTÃO FECHAR
    ' ========================================================================================
    Private Sub botaoFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub


    ' LIMPAR CAMPOS
    ' ========================================================================================
    Private Sub LimparCampos()
        txtId.Text = ""
        txtNomeCompleto.Text = ""
        txtLogin.Text = ""
        txtSenha.Text = ""
        txtConfirmacaoSenha.Text = ""
        txtUltimoAcesso.Text = ""
        cbPerfilMenu.SelectedIndex = -1

        txtLogin.Enabled = True

        ListarEmpresas()

        txtNomeCompleto.Focus()
    End Sub


    ' ESCAPAR TEXTO PARA USO EM EXPRESSÕES SQL
    ' ========================================================================================
    Private Function EscaparSQL(ByVal valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function


    ' SALVAR USUÁRIO
    ' ========================================================================================
    Private Sub SalvarUsuario()

        ' Declaração de variáveis
        Dim strSQL As String
        Dim objTeste As ADODB.Recordset


        ' Tratamento dos campos
        ' ---------------------------------------------------------------------------------------
        If Trim(txtNomeCompleto.Text) = "" Then
            MsgBox("Por favor, digite o nome do usuário!", MsgBoxStyle.Exclamation)
            txtNomeCompleto.Focus()
            Exit Sub
        End If

        If Trim(txtLogin.Text) = "" Then
            MsgBox("Por favor, digite o login do usuário!", MsgBoxStyle.Exclamation)
            txtLogin.Focus()
            Exit Sub
        End If

        If Trim(txtSenha.Text) = "" Then
            MsgBox("Por favor, digite a senha do usuário!", MsgBoxStyle.Exclamation)
            txtSenha.Focus()
            Exit Sub
        End If

        If Trim(txtConfirmacaoSenha.Text) = "" Then
            MsgBox("Por favor, digite a confirmação de senha do usuário!", MsgBoxStyle.Exclamation)
            txtConfirmacaoSenha.Focus()
            Exit Sub
        End If

        If cbPerfilMenu.SelectedIndex = -1 Then
            MsgBox("Por favor, selecione o perfil de acesso aos menus do sistema!", MsgBoxStyle.Exclamation)
            cbPerfilMenu.Focus()
            Exit Sub
        End If

        If txtSenha.Text <> txtConfirmacaoSenha.Text Then
            MsgBox("A senha digitada é diferente da confirmação de senha." & vbNewLine & vbNewLine & "Por favor, tente novamente.", MsgBoxStyle.Exclamation)
            txtSenha.Text = ""
            txtConfirmacaoSenha.Text = ""
            txtSenha.Focus()
            Exit Sub
        End If


        ' Executa demais comandos
        ' ---------------------------------------------------------------------------------------
        If Len(Trim(txtId.Text)) = 0 Then

            ' Verifica se já existe um usuário com o mesmo login
            objTeste = New ADODB.Recordset
            strSQL = "SELECT * "
            strSQL = strSQL & "FROM `" & tabelaConfig & "`.`usuarios` "
            strSQL = strSQL & "WHERE `login` = '" & EscaparSQL(txtLogin.Text) & "' "
            Consultar(strSQL, objTeste)

            ' Caso o login já exista
            If objTeste.RecordCount > 0 Then
                MsgBox("O login digitado já existe." & vbNewLine & vbNewLine & "Por favor, selecione um login diferente.", MsgBoxStyle.Exclamation)
                txtLogin.SelectAll()
                Exit Sub

            End If


            ' Insere os dados do usuário na sua respectiva tabela
            ' -----------------------------------------------------------------
            ' Monta a expressão SQL
            strSQL = "INSERT INTO `" & tabelaConfig & "`.`usuarios` SET "
            strSQL = strSQL & "`nome` = '" & EscaparSQL(txtNomeCompleto.Text) & "', "
            strSQL = strSQL & "`login` = '" & EscaparSQL(txtLogin.Text) & "', "
            strSQL = strSQL & "`senha` = '" & modPrincipal.Crypt(txtSenha.Text) & "', "
            strSQL = strSQL & "`perfil_menu` = " & Microsoft.VisualBasic.Left(cbPerfilMenu.Text, 2) & ", "
            strSQL = strSQL & "`administrador` = FALSE "
            Executar(strSQL)


            ' Armazena o ID de usuário recentemente criado e grava as permissões de empresa
            ' vinculadas à ele
            ' --------------------------------------------------------------------------
            Dim usuario As New ADODB.Recordset
            Dim ultimoIdUsuario As Integer
            strSQL = "SELECT MAX(`id`) AS `ultimoId` "
            strSQL = strSQL & "FROM `" & tabelaConfig & "`.`usuarios` "
            Consultar(strSQL, usuario)
            If usuario.RecordCount > 0 Then
                ultimoIdUsuario = usuario.Fields("ultimoId").Value
                GravarPermissoes(ultimoIdUsuario)
            End If


            ' Registra no log de rastreamento
            GravaRastreamento("Criou o usuário `" & txtLogin.Text & "`.")


        Else

            ' Altera os dados do usuário na sua respectiva tabela
            ' --------------------------------------------------------------------------
            ' Monta a expressão SQL
            strSQL = "UPDATE `" & tabelaConfig & "`.`usuarios` SET "
            strSQL = strSQL & "`nome` = '" & EscaparSQL(txtNomeCompleto.Text) & "', "
            strSQL = strSQL & "`senha` = '" & modPrincipal.Crypt(txtSenha.Text) & "', "
            ' O cadastro não tem campo de administrador: a alteração mantém o que está gravado.
            strSQL = strSQL & "`perfil_menu` = " & Microsoft.VisualBasic.Left(cbPerfilMenu.Text, 2) & " "
            strSQL = strSQL & "WHERE `id` = " & txtId.Text & " "
            Executar(strSQL)


            ' Grava as permissões de empresa vinculadas à este usuário
            ' --------------------------------------------------------------------------
            GravarPermissoes(CInt(txtId.Text))


            ' Registra no log de rastreamento
            GravaRastreamento("Alterou o cadastro do usuário `" & txtLogin.Text & "`.")

        End If

        LimparCampos()

    End Sub


    ' EXCLUIR USUÁRIO
    ' ========================================================================================
    Private Sub ExcluirUsuario()

        Dim strSQL As String = ""

        If Len(Trim(txtId.Text)) <> 0 Then
            If MsgBox("Tem certeza de que deseja excluir o usuário `" & txtLogin.Text & "`?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then

                strSQL = "DELETE FROM `" & tabelaConfig & "`.`usuarios` "
                strSQL = strSQL & "WHERE `id` = " & txtId.Text & " "
                Executar(strSQL)

                ' Registra no log de rastreamento
                GravaRastreamento("Excluiu o usuário `" & txtLogin.Text & "`.")

                LimparCampos()

            End If
        End If

    End Sub


    ' LOCALIZAR USUÁRIO
    ' ========================================================================================
    Public Sub LocalizarUsuario(ByVal codigo As Integer)

        Dim strSQL As String
        Dim objUsuarios As ADODB.Recordset
        Dim objEmpresas As ADODB.Recordset


        ' Busca as informações do usuário para exibir na tela
        ' ---------------------------------------------------------------------------------------
        objUsuarios = New ADODB.Recordset
        strSQL = "SELECT * "
        strSQL = strSQL & "FROM `" & tabelaConfig & "`.`usuarios` "
        strSQL = strSQL & "WHERE `id` = " & codigo & " "
        Consultar(strSQL, objUsuarios)

        If objUsuarios.RecordCount > 0 Then

            ' Exibe as informações do usuário localizado na tela
            txtId.Text = objUsuarios.Fields("id").Value
            txtNomeCompleto.Text = objUsuarios.Fields("nome").Value
            txtLogin.Text = objUsuarios.Fields("login").Value
            txtSenha.Text = modPrincipal.Crypt(objUsuarios.Fields("senha").Value)
            txtConfirmacaoSenha.Text = modPrincipal.Crypt(objUsuarios.Fields("senha").Value)
            txtUltimoAcesso.Text = objUsuarios.Fields("ultimo_acesso").Value.ToString

            ' Pré-seleciona o perfil de acesso do usuário
            If IsDBNull(objUsuarios.Fields("perfil_menu").Value) Then
                cbPerfilMenu.SelectedIndex = -1
            Else
                cbPerfilMenu.SelectedIndex = cbPerfilMenu.FindString(Format(CInt(objUsuarios.Fields("perfil_menu").Value), "00"))
            End If


            ' Desabilita o campo "Login"
            txtLogin.Enabled = False


            ' Lista as empresas
            ' --------------------------------------------------------------------------------------
            ListarEmpresas()


            ' Carrega as permissões deste usuário para cada empresa do sistema
            ' --------------------------------------------------------------------------------------
            ' Monta a expressão SQL
            strSQL = "SELECT `empresa`, `id_permissao` "
            strSQL = strSQL & "FROM `" & tabelaConfig & "`.`usuarios_empresas` "
            strSQL = strSQL & "WHERE `id_usuario` = " & objUsuarios.Fields("id").Value & " "
            strSQL = strSQL & "ORDER BY `empresa` "

            ' Executa a consulta
            objEmpresas = New ADODB.Recordset

            Consultar(strSQL, objEmpresas)

            If objEmpresas.RecordCount > 0 Then
                ' Percorre a tabela de permissões
                Do While Not objEmpresas.EOF

                    ' Percorre o grid de empresas para exibir as permissões na tela
                    For i As Integer = 0 To lvEmpresas.Items.Count - 1

                        ' Caso o nome da empresa seja o mesmo
                        If lvEmpresas.Items(i).Text = objEmpresas.Fields("empresa").Value Then
                            lvEmpresas.Items(i).Checked = objEmpresas.Fields("id_permissao").Value
                        End If

                    Next

                    objEmpresas.MoveNext()

                Loop
            End If

        End If

    End Sub


    ' LISTAR EMPRESAS
    ' ========================================================================================
    Private Sub ListarEmpresas()

        ' Declaração de variáveis
        Dim SQL As String
        Dim objRecordset As ADODB.Recordset

        ' Monta a expressão SQL para localizar o nome de todos os schemas
        ' cujo prefixo seja o mesmo da tabela
        SQL = "SELECT `schema_name` FROM `information_schema`.`SCHEMATA` WHERE LEFT(`SCHEMA_NAME`, " & Len(strPrefixoTabelas) + 1 & ") = '" & strPrefixoTabelas & "_' ORDER BY `SCHEMA_NAME` "

        ' Executa a consulta
        objRecordset = New ADODB.Recordset

        ' Limpa a lista corrente
        lvEmpresas.Items.Clear()

        Consultar(SQL, objRecordset)

        If objRecordset.RecordCount > 0 Then

            ' Caso encontre empresas com este prefixo, adiciona-o à lista
            While Not objRecordset.EOF
                lvEmpresas.Items.Add(UCase(Mid(objRecordset.Fields("schema_name").Value, Len(strPrefixoTabelas) + 2)))
                objRecordset.MoveNext()
            End While

        End If

    End Sub


    ' GRAVAR PERMISSÕES DO USUÁRIO
    ' ========================================================================================
    Private Sub GravarPermissoes(ByVal id_usuario As Integer)

        ' Declaração de variáveis
        Dim strSQL As String = ""
        Dim objSistemas As New ADODB.Recordset
        Dim idSistema As Integer = 0


        ' Descobre qual é o ID do sistema
        ' --------------------------------------------------------------------------
        strSQL = "SELECT id FROM ddsis674_nss.sistemas WHERE prefixo_tabelas = '" & strPrefixoTabelas & "_' "
        If Consultar(strSQL, objSistemas) Then
            If objSistemas.RecordCount > 0 Then
                idSistema = objSistemas.Fields("id").Value
            End If
        End If
        objSistemas.Close()


        ' Remove todas as permissões de empresas deste usuário
        ' --------------------------------------------------------------------------------------
        ' Monta a expressão SQL
        strSQL = "DELETE "
        strSQL = strSQL & "FROM `" & tabelaConfig & "`.`usuarios_empresas` "
        strSQL = strSQL & "WHERE `id_usuario` = " & id_usuario & " "
        strSQL = strSQL & "AND `id_sistema` = '" & idSistema & "' "
        Executar(strSQL)


        ' Grava as novas permissões de empresa para este usuário
        ' --------------------------------------------------------------------------

        ' Grava cada uma das empresas
        For i As Integer = 0 To lvEmpresas.Items.Count - 1

            ' Insere as informações de permissão desta empresa
            ' -----------------------------------------------------------------
            ' Monta a expressão SQL
            strSQL = "INSERT INTO `" & tabelaConfig & "`.`usuarios_empresas` SET "
            strSQL = strSQL & "`id_usuario` = " & id_usuario & ", "
            strSQL = strSQL & "`empresa` = '" & lvEmpresas.Items(i).Text & "', "
            strSQL = strSQL & "`id_sistema` = '" & idSistema & "', "
            strSQL = strSQL & "`id_permissao` = " & lvEmpresas.Items(i).Checked & " "
            Executar(strSQL)

        Next

    End Sub


    ' ENFOCAR CONTEUDO DOS CAMPOS AO RECEBER O FOCO
    ' ========================================================================================

    ' Foco em "Nome Completo"
    ' ----------------------------------------------------------------------------------------
    Private Sub txtNomeCompleto_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNomeCompleto.GotFocus
        txtNomeCompleto.SelectAll()
    End Sub


    ' Foco em "Login"
    ' ----------------------------------------------------------------------------------------
    Private Sub txtLogin_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLogin.GotFocus
        txtLogin.SelectAll()
    End Sub


    ' Foco em "Senha"
    ' ----------------------------------------------------------------------------------------
    Private Sub txtSenha_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSenha.GotFocus
        txtSenha.SelectAll()
    End Sub


    ' Foco em "Confirmação"
    ' ----------------------------------------------------------------------------------------
    Private Sub txtConfirmacaoSenha_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConfirmacaoSenha.GotFocus
        txtConfirmacaoSenha.SelectAll()
    End Sub


    ' Foco em "Último Acesso"
    ' ----------------------------------------------------------------------------------------
    Private Sub txtUltimoAcesso_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUltimoAcesso.GotFocus
        txtUltimoAcesso.SelectAll()
    End Sub


    ' ENFOCAR TELA PRINCIPAL AO FECHAR DE CADASTRO DE USUÁRIOS
    ' ========================================================================================
    Private Sub frmCadastroUsuarios_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Owner.BringToFront()
    End Sub


    ' TRATAMENTO DE TECLAS DE ATALHO
    ' ========================================================================================
    Private Sub TratamentoTeclasDeAtalho(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Enter = TAB
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")

            ' Combinações com tecla CTRL
        ElseIf e.Control And e.KeyCode = Keys.W Then
            'Fechar
            Me.btFechar.PerformClick()
        ElseIf e.Control And e.KeyCode = Keys.N Then
            'Novo
            Me.btNovo.PerformClick()
        ElseIf e.Control And e.KeyCode = Keys.S Then
            'Salvar
            Me.btSalvar.PerformClick()
        ElseIf e.Control And e.KeyCode = Keys.E Then
            'Excluir
            Me.btExcluir.PerformClick()
        ElseIf e.Control And e.KeyCode = Keys.L Then
            'Procurar (Localizar)
            Me.btPesquisar.PerformClick()

        End If

    End Sub


    ' ABERTURA DO FORMULÁRIO
    ' ========================================================================================
    Private Sub frmCadastroUsuarios_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Lista as empresas
        ListarEmpresas()

        ' Carrega as opções do menu
        ListarPerfis()

    End Sub


    ' LISTAR PERFIS
    ' ========================================================================================
    Private Sub ListarPerfis()

        Dim strSQL As String = "SELECT * FROM `" & tabelaConfig & "`.`permissao_menu` ORDER BY `id_permissao` "
        Dim objPermissoes As New ADODB.Recordset

        If Consultar(strSQL, objPermissoes) Then
            If objPermissoes.RecordCount > 0 Then
                Do While Not objPermissoes.EOF
                    cbPerfilMenu.Items.Add(Format(objPermissoes.Fields("id_permissao").Value, "00") & ". " & objPermissoes.Fields("descricao").Value)
                    objPermissoes.MoveNext()
                Loop
            End If
        End If

    End Sub


End Class
End Namespace
