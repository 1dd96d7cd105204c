' Keeps one shared ADO connection to a MySQL server reached through ODBC, plus a public second
' connection opened by ConectarBancoUpdate. The driver name is chosen once, when the module
' initializes, from the first matching registry key. Conectar without arguments opens dbConnection
' from the module-level settings only when it is closed. Consultar fills a caller-supplied
' recordset through the shared dbCommand, and Executar runs statements directly. On a
' lost-connection message both close, reconnect and retry; other errors show a message box, go to
' GravaErro and return False.
Option Explicit On

Imports ADODB

Namespace HelpDesk
Module modMySQL
    '' Módulo contendo as funções de manipulação com o banco de dados.
    ' Função Definida para obter o driver ODBC.
    Private Function GetMySqlDriver() As String
        ' Keys are tested in the order listed and the first found decides, so 5.3 Unicode is used
        ' even when 5.2 is also installed.
        If RegKeyExists("HKEY_LOCAL_MACHINE\SOFTWARE\ODBC\ODBCINST.INI\ODBC Drivers\MySQL ODBC 5.3 Unicode Driver") Then
            Return "Driver={MySQL ODBC 5.3 Unicode Driver}"
        ElseIf RegKeyExists("HKEY_LOCAL_MACHINE\SOFTWARE\ODBC\ODBCINST.INI\ODBC Drivers\MySQL ODBC 5.2 Unicode Driver") Then
            Return "Driver={MySQL ODBC 5.2 Unicode Driver}"
        ElseIf RegKeyExists("HKEY_LOCAL_MACHINE\SOFTWARE\ODBC\ODBCINST.INI\ODBC Drivers\MySQL ODBC 5.1 Driver") Then
            Return "Driver={MySQL ODBC 5.1 Driver}"
        ElseIf RegKeyExists("HKEY_LOCAL_MACHINE\SOFTWARE\ODBC\ODBCINST.INI\ODBC Drivers\MySQL ODBC 3.51 Driver") Then
            Return "Driver={MySQL ODBC 3.51 Driver}"
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' dbConnection is shared by Conectar, Desconectar, Consultar and Executar; dbConnectionUpdate
    ''' is opened here only by ConectarBancoUpdate.
    ''' </summary>
    Private dbConnection As New Connection
    Public dbConnectionUpdate As New Connection

    Public dbCommand As New Command

    ''' <summary>
    ''' A module field initializer, so the registry is read once per run and a driver installed
    ''' later is not seen until restart.
    ''' </summary>
    Private connectionStringDriver As String = GetMySqlDriver()

    Public Function Conectar() As Boolean
        ' Only the closed state triggers a new open; any other state returns True without touching
        ' the connection.
        If dbConnection.State = ObjectStateEnum.adStateClosed Then
            Return Conectar(mySqlHostName, mySqlConnPort, mySqlDataBase, mySqlUserName, mySqlPassWord)
        Else
            Return True
        End If
    End Function

    Public Function Conectar(ByVal dbHostname As String, ByVal dbPort As Integer, ByVal dbDatabase As String, ByVal dbUsername As String, ByVal dbPassword As String) As Boolean
        Try
            dbConnection.Mode = ConnectModeEnum.adModeReadWrite
            dbConnection.CursorLocation = CursorLocationEnum.adUseServer
            ' For host db1 and port 3306 this yields Server=db1;Port=3306; after the driver part;
            ' any failure, such as bad credentials, is caught and reported only as False.
            dbConnection.ConnectionString = connectionStringDriver & ";" & "Server=" & dbHostname & ";Port=" & dbPort & ";Database=" & dbDatabase & ";" & "User=" & dbUsername & "; Password=" & dbPassword & ";Option=3;"
            dbConnection.Open()

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function Desconectar() As Boolean
        Try
            dbConnection.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function Consultar(ByVal sql As String, ByRef rs As Recordset) As Boolean

        Try
            ' dbCommand is shared, so each call overwrites its connection and text; the recordset
            ' gets a client-side keyset cursor with optimistic locking, which must be set before
            ' Open.
            dbCommand.ActiveConnection = dbConnection
            dbCommand.CommandType = CommandTypeEnum.adCmdText
            dbCommand.CommandText = sql

            'Definir as confg. do recordset
            rs.LockType = LockTypeEnum.adLockOptimistic
            rs.CursorType = CursorTypeEnum.adOpenKeyset
            rs.CursorLocation = CursorLocationEnum.adUseClient

            ' Executar
            rs.Open(dbCommand)
            Consultar = True

        Catch ex As Exception

            ' Recovery depends on matching these two server message texts; any other wording goes
            ' to the error branch.
            If ex.Message.Contains("Lost connection to MySQL server during query") Or ex.Message.Contains("MySQL server has gone away") Then
                'Trata a exceção para evitar a queda da aplicação
                'Lost connection to MySQL server during query
                'MySQL server has gone away
                Desconectar()
                ' AndAlso skips the retry when reconnecting fails; a retry that meets the same
                ' message repeats this cycle.
                Consultar = Conectar() AndAlso Consultar(sql, rs)
            Else
                MsgBox("Erro ao consultar a expressão SQL, mensagem do banco de dados: " & ex.Message, vbCritical, "Erro!")
                ' The user has already seen the message box; GravaErro receives the message and
                ' the SQL text.
                GravaErro("Erro na função Consultar(" & strBancoDados & "): " & ex.Message & "", sql)
                Consultar = False
            End If

        End Try

    End Function

    Public Function Executar(ByVal sql) As Boolean
        Try
            ' Runs on dbConnection directly, without dbCommand or a recordset, so no result rows
            ' reach the caller.
            dbConnection.Execute(sql)
            Executar = True
        Catch ex As Exception

            If ex.Message.Contains("Lost connection to MySQL server during query") Or ex.Message.Contains("MySQL server has gone away") Then
                'Trata a exceção para evitar a queda da aplicação
                'Lost connection to MySQL server during query
                'MySQL server has gone away
                Desconectar()
                Executar = Conectar() AndAlso Executar(sql)
            Else
                MsgBox("Erro ao executar a expressão SQL, mensagem do banco de dados: " & ex.Message, vbCritical, "Erro!")
                GravaErro("Erro na função Executar(" & strBancoDados & "): " & ex.Message & "", sql)
                Executar = False
            End If

        End Try
    End Function

    Public Function ConectarBancoUpdate(ByVal dbHostname As String, ByVal dbPort As Integer, ByVal dbDatabase As String, ByVal dbUsername As String, ByVal dbPassword As String) As Boolean
        Try
            dbConnectionUpdate.Mode = ConnectModeEnum.adModeReadWrite
            dbConnectionUpdate.CursorLocation = CursorLocationEnum.adUseServer
            ' Same driver and string layout as Conectar, applied to dbConnectionUpdate; errors
            ' come back as False.
            dbConnectionUpdate.ConnectionString = connectionStringDriver & ";" & "Server=" & dbHostname & ";Port=" & dbPort & ";Database=" & dbDatabase & ";" & "User=" & dbUsername & "; Password=" & dbPassword & ";Option=3;"
            dbConnectionUpdate.Open()

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Module
End Namespace
