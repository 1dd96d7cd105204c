Namespace HelpDesk
''' <summary>
''' Login do sistema: conecta ao servidor MySQL das configurações (My.Settings), lista as empresas
''' (bancos com o prefixo strPrefixoTabelas), confere login e senha no cadastro de usuários e a
''' permissão do usuário na empresa escolhida, e então conecta ao banco da empresa.
''' </summary>
Public Class frmLogin

    ' Banco comum com os usuários e as permissões
    Dim bancoUsuarios As String = "nss"

    Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblServidor.Text = "Servidor: " & My.Settings.Servidor & ":" & My.Settings.Porta
        If ConectarServidor() Then
            ListarEmpresas(cmbEmpresa)
        Else
            MsgBox("Não foi possível conectar ao servidor de banco de dados " & My.Settings.Servidor & ":" & My.Settings.Porta & ".", MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>Preenche os campos de conexão de modPrincipal e conecta ao banco comum de usuários.</summary>
    Public Function ConectarServidor() As Boolean
        mySqlHostName = My.Settings.Servidor
        mySqlConnPort = My.Settings.Porta
        mySqlUserName = My.Settings.UsuarioBanco
        mySqlPassWord = My.Settings.SenhaBanco
        mySqlDataBase = bancoUsuarios
        Desconectar()
        Return Conectar()
    End Function

    ''' <summary>Lista as empresas: os bancos cujo nome começa com o prefixo das tabelas.</summary>
    Public Sub ListarEmpresas(ByVal cmb As ComboBox)
        Dim rs As New ADODB.Recordset
        Dim prefixo As String = strPrefixoTabelas & "_"

        cmb.Items.Clear()
        If Consultar("SELECT `schema_name` FROM `information_schema`.`SCHEMATA` ORDER BY `schema_name` ", rs) Then
            Do While Not rs.EOF
                Dim nome As String = rs.Fields("schema_name").Value.ToString
                If nome.StartsWith(prefixo, StringComparison.OrdinalIgnoreCase) Then
                    cmb.Items.Add(UCase(Mid(nome, Len(prefixo) + 1)))
                End If
                rs.MoveNext()
            Loop
            rs.Close()
        End If
        If cmb.Items.Count > 0 Then cmb.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Confere o usuário e conecta ao banco da empresa. Devolve "" quando o login foi aceito, ou a
    ''' mensagem que explica a recusa.
    ''' </summary>
    Public Function EfetuarLogin(ByVal empresa As String, ByVal login As String, ByVal senha As String) As String
        Dim rsUsuarios As New ADODB.Recordset
        Dim rsEmpresas As New ADODB.Recordset
        Dim encontrado As Boolean = False
        Dim administrador As Boolean = False
        Dim permitido As Boolean = False

        If Trim(empresa) = "" Then Return "Selecione a empresa."
        If Trim(login) = "" Then Return "Informe o login."
        If senha = "" Then Return "Informe a senha."

        If Not Consultar("SELECT `id`, `nome`, `login`, `senha`, `perfil_menu`, `administrador`, `ultimo_acesso` FROM `" & bancoUsuarios & "`.`usuarios` ", rsUsuarios) Then
            Return "Não foi possível consultar o cadastro de usuários."
        End If

        Do While Not rsUsuarios.EOF
            If String.Equals(rsUsuarios.Fields("login").Value.ToString, Trim(login), StringComparison.OrdinalIgnoreCase) Then
                encontrado = True
                Exit Do
            End If
            rsUsuarios.MoveNext()
        Loop

        If Not encontrado OrElse rsUsuarios.Fields("senha").Value.ToString <> Crypt(senha) Then
            rsUsuarios.Close()
            Return "Login ou senha inválidos."
        End If

        If Not IsDBNull(rsUsuarios.Fields("administrador").Value) Then administrador = (CInt(rsUsuarios.Fields("administrador").Value) <> 0)

        ' Sem ser administrador, o usuário precisa de permissão na empresa (cadastro de usuários).
        permitido = administrador
        If Not permitido Then
            If Consultar("SELECT `id_usuario`, `empresa`, `id_permissao` FROM `" & bancoUsuarios & "`.`usuarios_empresas` ", rsEmpresas) Then
                Do While Not rsEmpresas.EOF
                    If rsEmpresas.Fields("id_usuario").Value = rsUsuarios.Fields("id").Value _
                       AndAlso UCase(rsEmpresas.Fields("empresa").Value.ToString) = UCase(empresa) _
                       AndAlso Not IsDBNull(rsEmpresas.Fields("id_permissao").Value) AndAlso CInt(rsEmpresas.Fields("id_permissao").Value) <> 0 Then
                        permitido = True
                    End If
                    rsEmpresas.MoveNext()
                Loop
                rsEmpresas.Close()
            End If
        End If
        If Not permitido Then
            rsUsuarios.Close()
            Return "O usuário não tem permissão de acesso à empresa " & UCase(empresa) & "."
        End If

        usuario.id = rsUsuarios.Fields("id").Value
        usuario.login = rsUsuarios.Fields("login").Value.ToString
        usuario.senha = rsUsuarios.Fields("senha").Value.ToString
        usuario.nome = rsUsuarios.Fields("nome").Value.ToString
        usuario.tipoAcesso = IIf(administrador, "A", "U")
        usuario.perfil_menus = IIf(IsDBNull(rsUsuarios.Fields("perfil_menu").Value), 0, rsUsuarios.Fields("perfil_menu").Value)

        ' Registra o último acesso do usuário
        rsUsuarios.Fields("ultimo_acesso").Value = Now
        rsUsuarios.Update()
        rsUsuarios.Close()

        ' Conecta ao banco da empresa escolhida
        Desconectar()
        mySqlDataBase = strPrefixoTabelas & "_" & LCase(empresa)
        strBancoDados = mySqlDataBase
        strNomeEmpresa = UCase(empresa)
        If Not Conectar() Then
            ConectarServidor()
            Return "Não foi possível conectar ao banco da empresa " & UCase(empresa) & "."
        End If

        Dim rsEmpresa As New ADODB.Recordset
        If Consultar("SELECT `razao_social` FROM `empresa` ", rsEmpresa) Then
            If rsEmpresa.RecordCount > 0 Then strRazaoSocial = rsEmpresa.Fields("razao_social").Value.ToString
            rsEmpresa.Close()
        End If

        GravaRastreamento("Entrou no sistema.")
        Return ""
    End Function

    Private Sub btEntrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEntrar.Click
        Dim mensagem As String = EfetuarLogin(cmbEmpresa.Text, txtLogin.Text, txtSenha.Text)
        If mensagem <> "" Then
            MsgBox(mensagem, MsgBoxStyle.Exclamation, "Login")
            txtSenha.Text = ""
            txtLogin.Focus()
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancelar.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
End Namespace
