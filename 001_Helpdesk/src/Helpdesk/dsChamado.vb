Namespace HelpDesk
Partial Class dsChamado
End Class
End Namespace
