Namespace HelpDesk
''' <summary>
''' Janela principal: o menu com cada tela do sistema (os itens seguem o perfil de acesso do usuário,
''' cadastrado em frmCadastroPermissaoMenu) e as listas de chamados e de bugs em aberto.
''' </summary>
Public Class frmPrincipal

    ''' <summary>
    ''' Load runs the permission check, then the database updates and automatic cancellations, and
    ''' only then reads the lists, so the lists reflect those changes.
    ''' </summary>
    Private Sub frmPrincipal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "HelpDesk - " & strNomeEmpresa
        lblUsuario.Text = "Usuário: " & usuario.nome & " (" & usuario.login & ")"
        ' The razão social is appended only when the login found one for the company.
        lblEmpresa.Text = "Empresa: " & strNomeEmpresa & IIf(strRazaoSocial <> "", " - " & strRazaoSocial, "")

        AplicarPermissoes()

        ' Atualizações do banco de dados e encerramento automático dos chamados sem resposta
        AtualizaBancoDeDados()
        CancelarSolicitacoesAutomaticamente()

        CarregarListas()
    End Sub

    ''' <summary>
    ''' Mostra só os menus marcados no perfil do usuário. Administradores veem todos; um item que o
    ''' perfil não cita continua visível.
    ''' </summary>
    Public Sub AplicarPermissoes()
        Dim rs As New ADODB.Recordset

        ' Every item is made visible first, so calling this again never leaves items hidden by an
        ' earlier pass. Administrators ("A") stop here with the full menu.
        Dim itens As List(Of ToolStripItem) = TodosOsItens(MenuStrip1.Items)
        For Each item As ToolStripItem In itens
            item.Available = True
        Next
        If usuario.tipoAcesso = "A" Then Exit Sub

        ' The whole detail table is read, and only rows whose id_permissao equals the user's
        ' perfil_menus are applied. Rows with a null id_permissao are skipped.
        If Consultar("SELECT `id_permissao`, `name`, `habilitado` FROM `wellatia674_nss`.`permissao_menu_det` ", rs) Then
            Do While Not rs.EOF
                If Not IsDBNull(rs.Fields("id_permissao").Value) AndAlso rs.Fields("id_permissao").Value = usuario.perfil_menus Then
                    For Each item As ToolStripItem In itens
                        ' Items are matched by control Name. A nonzero habilitado shows the item
                        ' and zero hides it; if several rows name the same item, the last row read
                        ' decides.
                        If item.Name = rs.Fields("name").Value.ToString Then item.Available = (CInt(rs.Fields("habilitado").Value) <> 0)
                    Next
                End If
                rs.MoveNext()
            Loop
            rs.Close()
        End If
    End Sub

    ''' <summary>
    ''' The menu tree is flattened depth-first, each item followed by its descendants. For example,
    ''' a top menu with four subitems yields five entries. Only ToolStripMenuItem entries are
    ''' descended into.
    ''' </summary>
    Private Function TodosOsItens(ByVal itens As ToolStripItemCollection) As List(Of ToolStripItem)
        Dim lista As New List(Of ToolStripItem)
        For Each item As ToolStripItem In itens
            lista.Add(item)
            If TypeOf item Is ToolStripMenuItem Then lista.AddRange(TodosOsItens(DirectCast(item, ToolStripMenuItem).DropDownItems))
        Next
        Return lista
    End Function

    ''' <summary>Recarrega as listas de chamados e de bugs em aberto.</summary>
    Public Sub CarregarListas()
        Dim rs As New ADODB.Recordset

        lvChamados.Items.Clear()
        ' Column headers are added on the first call only; later refreshes just clear and refill
        ' the rows.
        If lvChamados.Columns.Count = 0 Then
            For Each titulo As String In New String() {"Protocolo", "Data/Hora", "Cliente", "Sistema", "Solicitante", "Técnico", "Situação", "Descrição"}
                lvChamados.Columns.Add(titulo)
            Next
        End If
        ' Chamados whose status is not 'E' are listed, oldest first.
        If Consultar("SELECT `id`, `data_hora`, `sigla`, `nome_sistema`, `nome_solicitante`, `nome_tecnico`, `status`, `descricao`, `id_cliente`, `id_solicitante` FROM `solicitacao` WHERE `status` <> 'E' ORDER BY `data_hora` ", rs) Then
            Do While Not rs.EOF
                Dim item As ListViewItem = lvChamados.Items.Add(rs.Fields("id").Value.ToString)
                item.SubItems.Add(Format(rs.Fields("data_hora").Value, "dd/MM/yyyy HH:mm"))
                item.SubItems.Add(rs.Fields("sigla").Value.ToString)
                item.SubItems.Add(rs.Fields("nome_sistema").Value.ToString)
                item.SubItems.Add(rs.Fields("nome_solicitante").Value.ToString)
                item.SubItems.Add(rs.Fields("nome_tecnico").Value.ToString)
                item.SubItems.Add(getStatus(rs.Fields("status").Value.ToString))
                ' CR and LF in the description become spaces so the text fits a single list row.
                item.SubItems.Add(Replace(Replace(rs.Fields("descricao").Value.ToString, vbCr, " "), vbLf, " "))
                ' The Tag keeps id_cliente and id_solicitante, possibly DBNull, at indexes 0 and
                ' 1; mnuSelecionarEmail_Click reads them in that order.
                item.Tag = New Object() {rs.Fields("id_cliente").Value, rs.Fields("id_solicitante").Value}
                rs.MoveNext()
            Loop
            rs.Close()
        End If
        ajustarColunas(lvChamados)
        lblChamados.Text = "Chamados em aberto (" & lvChamados.Items.Count & ")"

        lvBugs.Items.Clear()
        If lvBugs.Columns.Count = 0 Then
            For Each titulo As String In New String() {"Código", "Data/Hora", "Empresa", "Sistema", "Similar", "Situação", "Descrição"}
                lvBugs.Columns.Add(titulo)
            Next
        End If
        ' A fresh Recordset is used for the bug query because the previous one was closed after
        ' the chamados loop.
        rs = New ADODB.Recordset
        ' Only bugs with resolvido = 0 are listed, oldest first.
        If Consultar("SELECT `id`, `data_hora`, `nome_empresa`, `nome_sistema`, `similar`, `status`, `descricao` FROM `bug` WHERE `resolvido` = 0 ORDER BY `data_hora` ", rs) Then
            Do While Not rs.EOF
                Dim item As ListViewItem = lvBugs.Items.Add(rs.Fields("id").Value.ToString)
                item.SubItems.Add(Format(rs.Fields("data_hora").Value, "dd/MM/yyyy HH:mm"))
                item.SubItems.Add(rs.Fields("nome_empresa").Value.ToString)
                item.SubItems.Add(rs.Fields("nome_sistema").Value.ToString)
                item.SubItems.Add(rs.Fields("similar").Value.ToString)
                item.SubItems.Add(getStatus(rs.Fields("status").Value.ToString))
                item.SubItems.Add(Replace(Replace(rs.Fields("descricao").Value.ToString, vbCr, " "), vbLf, " "))
                rs.MoveNext()
            Loop
            rs.Close()
        End If
        ajustarColunas(lvBugs)
        lblBugs.Text = "Bugs em aberto (" & lvBugs.Items.Count & ")"
    End Sub

    ' Movimentos
    ' ========================================================================================
    Private Sub mnuAberturaChamado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAberturaChamado.Click
        ' Screens open non-modal and owned by this window, so several can be open at once.
        Dim frm As New frmAberturaChamado
        frm.Show(Me)
    End Sub

    Private Sub lvChamados_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvChamados.DoubleClick
        If lvChamados.SelectedItems.Count = 0 Then Exit Sub
        Dim frm As New frmAberturaChamado
        frm.Show(Me)
        ' Localizar is called after Show, so the form's Load has already run when the chamado is
        ' loaded. The protocol comes from the first column's text.
        frm.Localizar(CLng(lvChamados.SelectedItems(0).Text))
    End Sub

    Private Sub mnuLanctoHoras_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLanctoHoras.Click
        Dim frm As New frmLanctoHoras
        frm.Show(Me)
    End Sub

    Private Sub mnuSelecionarEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelecionarEmail.Click
        ' Os e-mails são os do cliente do chamado selecionado na lista.
        Dim frm As New frmSelecionarEmail
        frm.quem_chama = Me.Name
        If lvChamados.SelectedItems.Count > 0 Then
            ' Every row gets this two-element Tag in CarregarListas. DBNull ids are not passed on,
            ' so the e-mail form keeps its own default for them.
            Dim dados As Object() = lvChamados.SelectedItems(0).Tag
            If Not IsDBNull(dados(0)) Then frm.id_cliente = dados(0)
            If Not IsDBNull(dados(1)) Then frm.id_solicitante = dados(1)
        End If
        ' The e-mail selection is modal, unlike the other screens.
        frm.ShowDialog(Me)
    End Sub

    Private Sub mnuClienteSistema_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClienteSistema.Click
        Dim frm As New frmClienteSistema
        frm.Show(Me)
    End Sub

    ' Bugs
    ' ========================================================================================
    Private Sub mnuCadastroBugDet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCadastroBugDet.Click
        Dim frm As New frmCadastroBugDet
        If lvBugs.SelectedItems.Count > 0 Then
            ' SubItems(0) is the item's own text (the bug code), so SubItems(4) is the "Similar"
            ' column: code, date, empresa, sistema, similar.
            frm.codPrincipalBug = lvBugs.SelectedItems(0).Text
            frm.codSimilarBug = lvBugs.SelectedItems(0).SubItems(4).Text
        End If
        frm.Show(Me)
    End Sub

    Private Sub lvBugs_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvBugs.DoubleClick
        ' A double click reuses the menu handler, so both paths fill the bug codes the same way.
        If lvBugs.SelectedItems.Count > 0 Then mnuCadastroBugDet.PerformClick()
    End Sub

    Private Sub mnuBugReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBugReport.Click
        Dim frm As New frmBugReport
        frm.Show(Me)
    End Sub

    ' Relatórios
    ' ========================================================================================
    Private Sub mnuRelChamado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRelChamado.Click
        Dim frm As New frmRelChamado
        frm.Show(Me)
    End Sub

    Private Sub mnuRelBug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRelBug.Click
        Dim frm As New frmRelBug
        frm.Show(Me)
    End Sub

    Private Sub mnuRelHoras_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRelHoras.Click
        Dim frm As New frmRelHoras
        frm.Show(Me)
    End Sub

    Private Sub mnuRelTimeSheet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRelTimeSheet.Click
        Dim frm As New frmRelTimeSheet
        frm.Show(Me)
    End Sub

    ' Administração
    ' ========================================================================================
    Private Sub mnuAdmTecnico_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdmTecnico.Click
        Dim frm As New frmAdmTecnico
        frm.Show(Me)
    End Sub

    Private Sub mnuCadastroUsuarios_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCadastroUsuarios.Click
        Dim frm As New frmCadastroUsuarios
        frm.Show(Me)
    End Sub

    Private Sub mnuCadastroPermissaoMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCadastroPermissaoMenu.Click
        Dim frm As New frmCadastroPermissaoMenu
        frm.Show(Me)
    End Sub

    ' Sistema
    ' ========================================================================================
    Private Sub mnuAtualizarListas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAtualizarListas.Click
        ' This reloads both lists without reapplying permissions or rerunning the startup updates.
        CarregarListas()
    End Sub

    Private Sub mnuSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSair.Click
        Me.Close()
    End Sub

End Class
End Namespace
