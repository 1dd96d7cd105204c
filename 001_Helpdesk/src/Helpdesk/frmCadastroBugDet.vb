' Closes a bug. The caller sets codPrincipalBug and codSimilarBug before the form loads, and Load
' copies them into the fields. Saving requires an observation, then runs two statements. The first
' marks the bug resolved with status E. The second adds an ENCERRADO history row to bug_det. Both
' rows share one timestamp and technician. The form then closes and the main form reloads its
' lists.
Namespace HelpDesk
Public Class frmCadastroBugDet
    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
        If txtObservacao.Text = "" Then
            MsgBox("Favor preencher o observação!")
        Else
            Salvar()
        End If
    End Sub

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Function EscaparSql(ByVal valor As String) As String
        ' Doubles each backslash and each single quote so the text stays inside its quoted
        ' literal, e.g. O'Brien becomes O''Brien.
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

    Private Sub Salvar()
        Dim Sql As String = ""
        ' Captured once so the bug row and its history row carry the same instant.
        Dim Data As Date = Now()

        'BUG PRINCIPAL
        If txtCodigoPrincipal.Text.Length > 0 Then
            ' With a principal code present, the update below matches on the similar value rather
            ' than the code, so it closes every bug row that shares it.
            Sql = "update bug set "
        Else
            Sql = "insert into bug set "
        End If

        Sql = Sql & "resolvido='1',"
        Sql = Sql & "status='E',"
        Sql = Sql & "resolvido_obs='" & EscaparSql(txtObservacao.Text) & "',"
        Sql = Sql & "resolvido_data='" & Format(Data, "yyyy-MM-dd HH:mm:ss") & "',"
        Sql = Sql & "id_tecnico=" & getIdUsuario(getIdTecnico(usuario.id)) & ","
        Sql = Sql & "nome_tecnico='" & EscaparSql(getNomeTecnico(getIdTecnico(usuario.id))) & "',"
        Sql = Sql & "resolvido_por='" & EscaparSql(getNomeTecnico(getIdTecnico(usuario.id))) & "'"


        If txtCodigoPrincipal.Text.Length > 0 Then
            Sql = Sql & " where similar='" & EscaparSql(txtSimilar.Text) & "'"
        End If

        Executar(Sql)

        'BUG DETALHADO
        Dim SqlDet As String = ""
        SqlDet = "insert into bug_det set "
        SqlDet = SqlDet & "historico='ENCERRADO',"
        ' If no principal code was supplied, this writes an empty string.
        SqlDet = SqlDet & "id_bug='" & EscaparSql(txtCodigoPrincipal.Text) & "',"
        SqlDet = SqlDet & "data_hora='" & Format(Data, "yyyy-MM-dd HH:mm:ss") & "',"
        SqlDet = SqlDet & "id_tecnico=" & getIdUsuario(getIdTecnico(usuario.id)) & ","
        SqlDet = SqlDet & "nome_tecnico='" & EscaparSql(getNomeTecnico(getIdTecnico(usuario.id))) & "'"
        Executar(SqlDet)

        Me.Close()
        ' Refreshes the main form's lists so the closed bug's new status shows.
        frmPrincipal.CarregarListas()
    End Sub

    Private Sub frmCadastroBugDet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'DADOS DA RESOLUÇÃO
        Dim dataAtual As Date = Now
        txtData.Text = dataAtual
        Me.txtCodigoPrincipal.Text = codPrincipalBug
        Me.txtSimilar.Text = codSimilarBug
        Me.txtTecnico.Text = getNomeTecnico(getIdTecnico(usuario.id))
    End Sub

    ''' <summary>
    ''' Read only in Load, so it must be assigned before the form is shown.
    ''' </summary>
    Public codPrincipalBug As String
    Public codSimilarBug As String
End Class
End Namespace
