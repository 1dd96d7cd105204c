Namespace HelpDesk
Public Class frmBugReport

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub frmBugReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Dim Srect As New Size(My.Computer.Screen.Bounds.Width, My.Computer.Screen.Bounds.Height)
            Dim NewBitmap As New Bitmap(My.Computer.Screen.Bounds.Width, My.Computer.Screen.Bounds.Height)
            Dim Graph As Graphics = Graphics.FromImage(NewBitmap)
            ' Load runs before the form is shown, so this dialog stays out of the capture; only
            ' the primary screen is copied.
            Graph.CopyFromScreen(New Point(0, 0), New Point(0, 0), Srect)
            NewBitmap.Save("c:\tela.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)

            Me.PicPrintScreen.Image = NewBitmap
            ' Stretching ignores aspect ratio to fit the whole screen.
            Me.PicPrintScreen.SizeMode = PictureBoxSizeMode.StretchImage

        Catch ex As Exception

        End Try
    End Sub

End Class
End Namespace
