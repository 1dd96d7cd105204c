Imports HelpDesk

Public Class LoginTests

    <Fact>
    Public Sub Login_aceita_o_primeiro_usuario_e_conecta_ao_banco_da_empresa()
        Dim login As New frmLogin
        ' ConectarServidor must succeed before companies can be listed or a login checked.
        Assert.True(login.ConectarServidor())
        Dim empresas As New ComboBox
        login.ListarEmpresas(empresas)
        Assert.Contains(Ambiente.Empresa, empresas.Items.Cast(Of String)())

        ' An empty string from EfetuarLogin means the login was accepted. Any other value is the
        ' message shown to the user.
        Assert.Equal("", login.EfetuarLogin(Ambiente.Empresa, "admin", "admin"))

        ' After a successful login, the module-level user, the database name and the company name
        ' are all set.
        Assert.Equal(1, modPrincipal.usuario.id)
        Assert.Equal("A", modPrincipal.usuario.tipoAcesso)
        Assert.Equal(Ambiente.BancoEmpresa, modPrincipal.strBancoDados)
        Assert.Equal("Suporte Sistemas Ltda", modPrincipal.strRazaoSocial)
        Assert.Equal("helpdesk@suporte.example", GetConfig("email.Endereco"))
    End Sub

    <Fact>
    Public Sub Login_recusa_senha_errada_e_login_vazio()
        Dim login As New frmLogin
        Assert.True(login.ConectarServidor())
        ' A wrong password and an empty login each return their own message instead of "".
        Assert.Equal("Login ou senha inválidos.", login.EfetuarLogin(Ambiente.Empresa, "admin", "errada"))
        Assert.Equal("Informe o login.", login.EfetuarLogin(Ambiente.Empresa, "", "admin"))
        ' The refused login leaves the program on the shared user database.
        Assert.Equal("nss", modPrincipal.mySqlDataBase)
        ' The test logs in as admin again before it ends, so the shared module state is back to a
        ' logged-in session for the other tests.
        Assert.Equal("", login.EfetuarLogin(Ambiente.Empresa, "admin", "admin"))
    End Sub

    <Fact>
    Public Sub Conexao_acha_no_registro_o_driver_ODBC_do_MySQL()
        ' The provider registers its driver once a connection is made (the login above).
        Ambiente.Entrar()
        Assert.True(RegKeyExists("HKEY_LOCAL_MACHINE\SOFTWARE\ODBC\ODBCINST.INI\ODBC Drivers\MySQL ODBC 5.3 Unicode Driver"))
        Assert.False(RegKeyExists("HKEY_LOCAL_MACHINE\SOFTWARE\ODBC\ODBCINST.INI\ODBC Drivers\MySQL ODBC 5.1 Driver"))
    End Sub

    <Fact>
    Public Sub Consulta_reconecta_quando_o_servidor_derrubou_a_conexao()
        Ambiente.Entrar()
        Dim rs As New ADODB.Recordset
        Assert.True(Consultar("SELECT CONNECTION_ID() AS `conexao`", rs))
        Dim conexao As Object = rs.Fields("conexao").Value
        rs.Close()
        ' KILL ends that connection on the server, while the program still holds a connection
        ' object that looks open.
        Ambiente.Gravar("KILL " & CLng(conexao))

        rs = New ADODB.Recordset
        ' Consultar is expected to reconnect without showing any dialog and to return the company
        ' row.
        Assert.Empty(Ambiente.ComDialogos(Sub() Assert.True(Consultar("SELECT `razao_social` FROM `empresa`", rs))))
        Assert.Equal("Suporte Sistemas Ltda", rs.Fields("razao_social").Value)
        rs.Close()
        Assert.True(Consultar("SELECT CONNECTION_ID() AS `conexao`", rs))
        ' A different connection id shows the query ran on a new connection, not the killed one.
        Assert.NotEqual(CLng(conexao), CLng(rs.Fields("conexao").Value))
    End Sub

End Class
