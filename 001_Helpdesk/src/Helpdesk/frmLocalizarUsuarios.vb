Namespace HelpDesk
''' <summary>
''' Localiza um usuário do cadastro e o carrega no formulário de cadastro de usuários que a abriu
''' (o dono fica desabilitado enquanto esta janela está aberta).
''' </summary>
Public Class frmLocalizarUsuarios

    ' Mesma base de usuários do cadastro de usuários
    Dim tabelaConfig As String = "ddsis674_nss"

    ''' <summary>
    ''' Clearing a box that is already empty raises no TextChanged, so the list is filled by this
    ''' explicit call.
    ''' </summary>
    Private Sub frmLocalizarUsuarios_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtFiltro.Text = ""
        ListarUsuarios()
    End Sub

    Private Sub ListarUsuarios()
        Dim strSQL As String
        Dim rs As New ADODB.Recordset
        ' The filter is compared in upper case, so typing "ana" matches a name or login such as
        ' "Mariana" anywhere in the text.
        Dim texto As String = UCase(Trim(txtFiltro.Text))

        lvUsuarios.Items.Clear()

        ' The whole user table is read again on every keystroke (see txtFiltro_TextChanged), and
        ' rows are filtered in the loop below rather than in SQL.
        strSQL = "SELECT `id`, `nome`, `login`, `ultimo_acesso` "
        strSQL = strSQL & "FROM `" & tabelaConfig & "`.`usuarios` "
        strSQL = strSQL & "ORDER BY `nome` "

        If Consultar(strSQL, rs) Then
            Do While Not rs.EOF
                If texto = "" OrElse UCase(rs.Fields("nome").Value.ToString).Contains(texto) OrElse UCase(rs.Fields("login").Value.ToString).Contains(texto) Then
                    ' The id is padded to five digits, e.g. 42 becomes "00042", and Selecionar
                    ' turns it back into 42 with CInt; ids over 99999 keep all their digits.
                    Dim item As ListViewItem = lvUsuarios.Items.Add(Format(rs.Fields("id").Value, "00000"))
                    item.SubItems.Add(rs.Fields("nome").Value.ToString)
                    item.SubItems.Add(rs.Fields("login").Value.ToString)
                    item.SubItems.Add(rs.Fields("ultimo_acesso").Value.ToString)
                End If
                rs.MoveNext()
            Loop
            rs.Close()
        End If

        ' Preselecting the first row lets Selecionar work without a click.
        If lvUsuarios.Items.Count > 0 Then lvUsuarios.Items(0).Selected = True
    End Sub

    Private Sub txtFiltro_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFiltro.TextChanged
        ListarUsuarios()
    End Sub

    ''' <summary>Carrega o usuário selecionado no cadastro que abriu a pesquisa.</summary>
    Public Sub Selecionar()
        If lvUsuarios.SelectedItems.Count = 0 Then
            MsgBox("Selecione um usuário da lista.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim codigo As Integer = CInt(lvUsuarios.SelectedItems(0).Text)
        ' The owner and the code are read before Close, because Close fires FormClosed, which
        ' re-enables the owner before LocalizarUsuario runs. If the owner is not a
        ' frmCadastroUsuarios, TryCast gives Nothing and nothing is loaded.
        Dim cadastro As frmCadastroUsuarios = TryCast(Me.Owner, frmCadastroUsuarios)
        Me.Close()
        If cadastro IsNot Nothing Then cadastro.LocalizarUsuario(codigo)
    End Sub

    Private Sub btSelecionar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSelecionar.Click
        Selecionar()
    End Sub

    Private Sub lvUsuarios_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvUsuarios.DoubleClick
        Selecionar()
    End Sub

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub frmLocalizarUsuarios_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' O cadastro foi desabilitado ao abrir esta janela.
        If Me.Owner IsNot Nothing Then
            ' This runs on every way of closing (Selecionar, Fechar or the window's close box), so
            ' the owner never stays disabled.
            Me.Owner.Enabled = True
            Me.Owner.BringToFront()
        End If
    End Sub

End Class
End Namespace
