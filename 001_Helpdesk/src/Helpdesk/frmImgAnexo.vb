Namespace HelpDesk
''' <summary>
''' Mostra em tamanho real a imagem anexada a um chamado ou lançamento de horas.
''' </summary>
Public Class frmImgAnexo

    Private Sub frmImgAnexo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

End Class
End Namespace
