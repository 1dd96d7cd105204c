Namespace My

    ' Eventos da aplicação: o login abre antes da janela principal; sem login a aplicação termina.
    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Dim login As New Global.HelpDesk.frmLogin
            If login.ShowDialog() <> DialogResult.OK Then
                e.Cancel = True
            End If
        End Sub

    End Class

End Namespace
