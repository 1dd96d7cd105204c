' Stand-in for the Windows Script Host shell object (CreateObject("WScript.Shell")): RegRead reads a
' registry value, as the program does to find its MySQL ODBC driver. Mono keeps the registry in files.
Imports Microsoft.Win32

Namespace ADODB

    <System.Runtime.InteropServices.ProgId("WScript.Shell")>
    Public Class WshShell

        ''' <summary>
        ''' "HIVE\key\name" reads the value name of key; "HIVE\key\" reads the key's default value.
        ''' A missing key or value raises an error, as on Windows.
        ''' </summary>
        Public Function RegRead(ByVal caminho As String) As Object
            Dim i As Integer = caminho.LastIndexOf("\"c)
            If i <= 0 Then Throw New ArgumentException("Invalid root in registry key """ & caminho & """.")
            Dim chave As String = caminho.Substring(0, i)
            Dim nome As String = caminho.Substring(i + 1)
            Dim valor As Object = Registry.GetValue(chave, nome, Nothing)
            If valor Is Nothing Then Throw New ArgumentException("Unable to open registry key """ & caminho & """ for reading.")
            Return valor
        End Function

    End Class

End Namespace
