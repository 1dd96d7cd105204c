' Mirrors the database helpers for a second MySQL server, using the Web connection settings and
' its own connections, command object and driver lookup. ConectarWeb without arguments opens
' dbConnectionWeb only when it is closed. ConsultarWeb fills a caller-supplied recordset through
' the shared dbCommandWeb, and ExecutarWeb runs statements directly. After a lost-connection
' message both close and reconnect, then retry whatever ConectarWeb returned; other errors show a
' message box, go to GravaErro and return False.
Imports ADODB

Namespace HelpDesk
Module modMySQLWeb

    '' Módulo contendo as funções de manipulação com o banco de dados.

    Private Function GetMySqlDriver() As String
        ' Tested in the order listed and the first found wins; this copy feeds only this module's
        ' connectionStringDriver.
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
    ''' dbConnectionWeb serves the query helpers here; dbConnectionUpdateWeb is public and opened
    ''' only by ConectarBancoUpdateWeb.
    ''' </summary>
    Private dbConnectionWeb As New Connection
    Public dbConnectionUpdateWeb As New Connection

    Public dbCommandWeb As New Command

    ''' <summary>
    ''' Read once at module initialization, independently of the same lookup in modMySQL.
    ''' </summary>
    Private connectionStringDriver As String = GetMySqlDriver()

    Public Function ConectarWeb() As Boolean
        ' Any state other than closed counts as connected and returns True.
        If dbConnectionWeb.State = ObjectStateEnum.adStateClosed Then
            Return ConectarWeb(mySqlHostNameWeb, mySqlConnPortWeb, mySqlDataBaseWeb, mySqlUserNameWeb, mySqlPassWordWeb)
        Else
            Return True
        End If
    End Function

    Public Function ConectarWeb(ByVal dbHostname As String, ByVal dbPort As Integer, ByVal dbDatabase As String, ByVal dbUsername As String, ByVal dbPassword As String) As Boolean
        Try
            dbConnectionWeb.Mode = ConnectModeEnum.adModeReadWrite
            dbConnectionWeb.CursorLocation = CursorLocationEnum.adUseServer
            ' Port 3306 and database hd would give ;Port=3306;Database=hd; in the string; every
            ' failure to open is caught and returned as False.
            dbConnectionWeb.ConnectionString = connectionStringDriver & ";" & "Server=" & dbHostname & ";Port=" & dbPort & ";Database=" & dbDatabase & ";" & "User=" & dbUsername & "; Password=" & dbPassword & ";Option=3;"
            dbConnectionWeb.Open()

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function DesconectarWeb() As Boolean
        Try
            dbConnectionWeb.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function ConsultarWeb(ByVal sql As String, ByRef rs As Recordset) As Boolean
        Try
            ' Each call overwrites the shared command's connection and text; the recordset
            ' settings must come before Open and give a client-side keyset cursor with optimistic
            ' locking.
            dbCommandWeb.ActiveConnection = dbConnectionWeb
            dbCommandWeb.CommandType = CommandTypeEnum.adCmdText
            dbCommandWeb.CommandText = sql

            'Definir as confg. do recordset
            rs.LockType = LockTypeEnum.adLockOptimistic
            rs.CursorType = CursorTypeEnum.adOpenKeyset
            rs.CursorLocation = CursorLocationEnum.adUseClient

            ' Executar
            Call rs.Open(dbCommandWeb)
            ConsultarWeb = True
        Catch ex As Exception
            ' Recovery depends on these two exact server message texts.
            If ex.Message.Contains("Lost connection to MySQL server during query") Or ex.Message.Contains("MySQL server has gone away") Then
                'Trata a exceção para evitar a queda da aplicação
                'Lost connection to MySQL server during query
                'MySQL server has gone away
                DesconectarWeb()
                ' The reconnect result is not checked, so the retry runs even if reconnecting
                ' failed, and its result becomes this call's result.
                ConectarWeb()
                ConsultarWeb = ConsultarWeb(sql, rs)
            Else
                MsgBox("Erro ao consultar a expressão SQL, mensagem do banco de dados: " & ex.Message, vbCritical, "Erro!")
                ' The user sees the message box first; GravaErro receives both the message and the
                ' SQL text before False is returned.
                GravaErro("Erro na função ConsultarWeb(" & strBancoDados & "): " & ex.Message & "", sql)
                ConsultarWeb = False
            End If
        End Try

    End Function

    Public Function ExecutarWeb(ByVal sql) As Boolean
        Try
            ' No command or recordset is used, so any rows the statement produces are not
            ' returned.
            dbConnectionWeb.Execute(sql)
            ExecutarWeb = True
        Catch ex As Exception

            If ex.Message.Contains("Lost connection to MySQL server during query") Or ex.Message.Contains("MySQL server has gone away") Then
                'Trata a exceção para evitar a queda da aplicação
                'Lost connection to MySQL server during query
                'MySQL server has gone away
                DesconectarWeb()
                ' As in ConsultarWeb, the retry runs whatever ConectarWeb returned.
                ConectarWeb()
                ExecutarWeb = ExecutarWeb(sql)
            Else
                MsgBox("Erro ao executar a expressão SQL, mensagem do banco de dados: " & ex.Message, vbCritical, "Erro!")
                GravaErro("Erro na função ExecutarWeb(" & strBancoDados & "): " & ex.Message & "", sql)
                ExecutarWeb = False
            End If

        End Try
    End Function

    Public Function ConectarBancoUpdateWeb(ByVal dbHostname As String, ByVal dbPort As Integer, ByVal dbDatabase As String, ByVal dbUsername As String, ByVal dbPassword As String) As Boolean
        Try
            dbConnectionUpdateWeb.Mode = ConnectModeEnum.adModeReadWrite
            dbConnectionUpdateWeb.CursorLocation = CursorLocationEnum.adUseServer
            ' Same driver and string layout as ConectarWeb, applied to dbConnectionUpdateWeb;
            ' failures come back as False.
            dbConnectionUpdateWeb.ConnectionString = connectionStringDriver & ";" & "Server=" & dbHostname & ";Port=" & dbPort & ";Database=" & dbDatabase & ";" & "User=" & dbUsername & "; Password=" & dbPassword & ";Option=3;"
            dbConnectionUpdateWeb.Open()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Module
End Namespace
