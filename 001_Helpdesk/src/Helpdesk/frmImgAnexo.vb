Namespace HelpDesk
''' <summary>
''' Mostra em tamanho real a imagem anexada a um chamado ou lançamento de horas.
''' </summary>
Public Class frmImgAnexo

    Private Sub frmImgAnexo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' A imagem do anexo (JPEG, 24 bits por pixel) não é desenhada em tamanho real pelo Mono no X11,
        ' só reduzida, como na miniatura; a cópia em Bitmap (32 bits) é desenhada.
        If pbImagem.Image IsNot Nothing Then pbImagem.Image = New Bitmap(pbImagem.Image)
    End Sub

    Private Sub frmImgAnexo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

End Class
End Namespace
