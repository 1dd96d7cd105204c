Namespace HelpDesk
''' <summary>
''' Janela de espera mostrada durante operações demoradas (envio de e-mail, relatórios, encerramentos).
''' </summary>
Public Class frmAguarde

    Public pstrMensagem As String = ""

    Private Sub frmAguarde_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If pstrMensagem <> "" Then lblMensagem.Text = pstrMensagem
    End Sub

    Public Sub AtualizarMensagem(ByVal astrMensagem As String)
        pstrMensagem = astrMensagem
        lblMensagem.Text = astrMensagem
        lblMensagem.Refresh()
        Application.DoEvents()
    End Sub

End Class
End Namespace
