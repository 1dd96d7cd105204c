' Looks up one cliente row by id through Consultar and fills the given text boxes with the padded
' id and either its nome or its sigla.
Namespace HelpDesk
Public Class classLocalizar


    Sub LocalizarEmpresa(ByVal id As Double, ByRef txtCodigoEmpresa As TextBox, Optional ByRef txtDescrEmpresa As TextBox = Nothing, Optional ByVal retornaSigla As Boolean = False)

        Dim sqlLocal As String
        Dim rsLocal As New ADODB.Recordset

        sqlLocal = "select `nome`,`sigla` from `cliente` where `id`=" & id

        ' Both boxes are cleared first, so a failed query or an id with no row leaves them empty.
        txtCodigoEmpresa.Text = ""
        If txtDescrEmpresa IsNot Nothing Then txtDescrEmpresa.Text = ""

        If Consultar(sqlLocal, rsLocal) Then

            If rsLocal.RecordCount > 0 Then

                ' Zero-padded to five digits, e.g. 42 becomes "00042".
                txtCodigoEmpresa.Text = Format(id, "00000")

                If txtDescrEmpresa IsNot Nothing Then
                    If retornaSigla Then
                        txtDescrEmpresa.Text = rsLocal.Fields("sigla").Value

                    Else
                        txtDescrEmpresa.Text = rsLocal.Fields("nome").Value

                    End If
                End If

            End If

        End If

    End Sub

End Class
End Namespace
