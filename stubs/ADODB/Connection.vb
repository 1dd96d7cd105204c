' Stand-in for ADODB.Connection and ADODB.Command: an ODBC-style connection string
' (Driver=...;Server=...;Port=...;Database=...;User=...;Password=...;Option=...) is opened
' on MariaDB/MySQL through MySqlConnector.
Imports MySqlConnector

Namespace ADODB

    Public Class Connection

        Public Property Mode As ConnectModeEnum = ConnectModeEnum.adModeUnknown
        Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer
        Public Property ConnectionString As String = ""

        Friend Link As MySqlConnection

        ''' <summary>Name under which this provider registers as an ODBC driver (read back through WScript.Shell.RegRead).</summary>
        Public Const NomeDriver As String = "MySQL ODBC 5.3 Unicode Driver"

        ' Registers the driver the first time a connection object is made, as an ODBC driver installer would.
        Shared Sub New()
            Try
                Dim chave As String = "HKEY_LOCAL_MACHINE\SOFTWARE\ODBC\ODBCINST.INI\ODBC Drivers"
                If Microsoft.Win32.Registry.GetValue(chave, NomeDriver, Nothing) Is Nothing Then
                    Microsoft.Win32.Registry.SetValue(chave, NomeDriver, "Installed")
                End If
            Catch ex As Exception
                ' Without write access to the machine registry the driver stays unregistered and the
                ' program's connection string carries no Driver part, which this provider ignores.
            End Try
        End Sub

        Public ReadOnly Property State As ObjectStateEnum
            Get
                If Link IsNot Nothing AndAlso Link.State = ConnectionState.Open Then Return ObjectStateEnum.adStateOpen
                Return ObjectStateEnum.adStateClosed
            End Get
        End Property

        Public Sub Open()
            If State = ObjectStateEnum.adStateOpen Then Throw New InvalidOperationException("Operation is not allowed when the object is open.")
            Dim b As New MySqlConnectionStringBuilder()
            For Each parte As String In ConnectionString.Split(";"c)
                Dim i As Integer = parte.IndexOf("="c)
                If i <= 0 Then Continue For
                Dim chave As String = parte.Substring(0, i).Trim().ToLowerInvariant()
                Dim valor As String = parte.Substring(i + 1).Trim()
                Select Case chave
                    Case "server" : b.Server = valor
                    Case "port" : If valor <> "" Then b.Port = CUInt(valor)
                    Case "database" : b.Database = valor
                    Case "user", "uid" : b.UserID = valor
                    Case "password", "pwd" : b.Password = valor
                End Select
            Next
            ' ODBC hands TINYINT columns over as numbers and zero dates as values.
            b.TreatTinyAsBoolean = False
            b.ConvertZeroDateTime = True
            b.AllowUserVariables = True
            b.CharacterSet = "utf8mb4"
            b.Pooling = False
            Dim c As New MySqlConnection(b.ConnectionString)
            c.Open()
            Link = c
        End Sub

        Public Sub Close()
            If State = ObjectStateEnum.adStateClosed Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            Link.Close()
            Link.Dispose()
            Link = Nothing
        End Sub

        Public Sub Execute(ByVal sql As String)
            If State = ObjectStateEnum.adStateClosed Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            Try
                Using cmd As New MySqlCommand(sql, Link)
                    cmd.ExecuteNonQuery()
                End Using
            Catch ex As MySqlException When State = ObjectStateEnum.adStateClosed
                Throw Queda(ex)
            End Try
        End Sub

        ''' <summary>
        ''' A link the server dropped (idle timeout, restart, kill) is reported the way the ODBC driver
        ''' reports it, so callers can tell it from a faulty statement and reconnect.
        ''' </summary>
        Friend Shared Function Queda(ByVal ex As Exception) As Exception
            Return New InvalidOperationException("[MySQL][ODBC 5.3(w) Driver]MySQL server has gone away", ex)
        End Function

    End Class

    Public Class Command
        Public Property ActiveConnection As Connection
        Public Property CommandType As CommandTypeEnum = CommandTypeEnum.adCmdText
        Public Property CommandText As String = ""
    End Class

End Namespace
