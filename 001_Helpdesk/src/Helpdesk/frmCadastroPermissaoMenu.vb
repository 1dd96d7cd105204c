' Edits menu-permission profiles, each a description row plus one detail row per menu item saying
' whether it is enabled. The tree view is rebuilt from the main form's MenuStrip1 by
' getTreeFromMenu, which gives every node the menu item's Name and a sequential number in Tag from
' the shared counter contTag. Saving writes the profile row, deletes its detail rows and reinserts
' one per node through SaveTree. Loading through localizarPerfil rebuilds the whole tree first and
' then checks the nodes whose names appear in the stored details.
Imports System.Runtime.InteropServices
Namespace HelpDesk
Public Class frmCadastroPermissaoMenu
    ''' <summary>
    ''' Native call used at load with "explorer" to give the tree view the Explorer visual style.
    ''' </summary>
    <DllImport("uxtheme.dll", CharSet:=CharSet.Unicode)> Public Shared Function SetWindowTheme(ByVal hWnd As IntPtr, ByVal textSubAppName As String, ByVal textSubIdList As String) As Int32
    End Function
    ''' <summary>
    ''' Next number to stamp into a node's Tag; getTreeFromMenu resets it to 1, and the numbers are
    ''' saved as id_detalhe and parent_id.
    ''' </summary>
    Private contTag As Integer = 1
    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
        txtCodigo.Text = ""
        txtDescricao.Text = ""

        ' An empty code is what makes the next save an INSERT, and a fresh tree has every node
        ' unchecked.
        getTreeFromMenu(tvPermissoes, frmPrincipal.MenuStrip1)

        txtDescricao.Focus()
    End Sub
    Private Sub TratamentoTeclasDeAtalho(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter moves focus like Tab; each Ctrl shortcut just clicks the matching button, so all
        ' checks in the click handlers still apply.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        ElseIf e.Control And e.KeyCode = Keys.W Then
            btFechar.PerformClick()
        ElseIf e.Control And e.KeyCode = Keys.N Then
            btNovo.PerformClick()
        ElseIf e.Control And e.KeyCode = Keys.S Then
            btSalvar.PerformClick()
        ElseIf e.Control And e.KeyCode = Keys.E Then
            btExcluir.PerformClick()
        ElseIf e.Control And e.KeyCode = Keys.L Then
            btPesquisar.PerformClick()
        End If
    End Sub
    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
        Dim sql As String

        If txtDescricao.Text.Trim = "" Then
            MsgBox("Por favor, digite a descrição do perfil.", MsgBoxStyle.Exclamation)
            txtDescricao.Focus()
            Return
        End If

        sql = ""
        ' No code loaded means a new profile; otherwise the row whose id equals Val of the code is
        ' updated.
        If txtCodigo.Text = "" Then

            sql = "INSERT INTO `wellatia674_nss`.`permissao_menu` SET "
            sql = sql & "`descricao` = '" & SqlTexto(txtDescricao.Text.Trim) & "' "

        Else

            sql = "UPDATE `wellatia674_nss`.`permissao_menu` SET "
            sql = sql & "`descricao` = '" & SqlTexto(txtDescricao.Text.Trim) & "' "
            sql = sql & "WHERE `id_permissao` = " & Val(txtCodigo.Text) & " "

        End If

        If Executar(sql) Then
            If txtCodigo.Text = "" Then
                Dim rs As New ADODB.Recordset
                ' The new profile's id is taken as the largest id_permissao after the insert and
                ' shown in the code box, so the detail rows below use it.
                If Consultar("SELECT MAX(`id_permissao`) AS `novoId` FROM `wellatia674_nss`.`permissao_menu` ", rs) Then
                    txtCodigo.Text = rs.Fields("novoId").Value
                End If
            End If

            ' Details are replaced wholesale: every node, checked or not, is reinserted with its
            ' current Checked state.
            Executar("DELETE FROM `wellatia674_nss`.`permissao_menu_det` WHERE `id_permissao` = " & Val(txtCodigo.Text) & " ")
            SaveTree(tvPermissoes.Nodes)
            MsgBox("Perfil gravado com sucesso!", MsgBoxStyle.Information)

        Else
            MsgBox("Houve um problema na gravação!" & vbCrLf & vbCrLf & _
                        "O perfil não foi salvo!", MsgBoxStyle.Critical)
        End If


    End Sub

    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click
        Dim sql As String

        ' Nothing to delete until a profile has been loaded or saved.
        If txtCodigo.Text = "" Then Return

        sql = ""

        Dim rs As New ADODB.Recordset

        ' verificar se o perfil está "em uso" por algum usuário
        sql = "SELECT COUNT(`id`) AS `qtdeReg` FROM `wellatia674_nss`.`usuarios` WHERE `perfil_menu` = " & Val(txtCodigo.Text) & " "
        If Consultar(sql, rs) Then
            ' Deletion is refused while any user row has this profile in perfil_menu.
            If rs.Fields("qtdeReg").Value > 0 Then
                MsgBox("Não é possível excluir o perfil selecionado, pois existe um ou mais usuários vinculados a ele!", MsgBoxStyle.Exclamation)
            Else
                Executar("DELETE FROM `wellatia674_nss`.`permissao_menu` WHERE `id_permissao` = " & Val(txtCodigo.Text) & " ")
                Executar("OPTIMIZE TABLE `wellatia674_nss`.`permissao_menu` ")

                Executar("DELETE FROM `wellatia674_nss`.`permissao_menu_det` WHERE `id_permissao` = " & Val(txtCodigo.Text) & " ")
                Executar("OPTIMIZE TABLE `wellatia674_nss`.`permissao_menu_det` ")
                ' O perfil que fica na tela não está mais gravado: gravá-lo outra vez o insere de novo
                txtCodigo.Text = ""

                MsgBox("Perfil excluído com sucesso!", MsgBoxStyle.Information)
            End If
        End If
    End Sub

    Private Sub btPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisar.Click
        Dim frmp As New frmPesquisa

        With frmp
            ' The search form gets this form and the name of localizarPerfil, the public method
            ' that takes a profile code as a string.
            .pFormOrigem = Me
            .pMetodoOrigem = "localizarPerfil"
            .SetarDadosPesquisa("nss.permissao_menu", "")
            .Show(Me)
        End With

    End Sub

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        ' Disposing the form also closes it.
        Me.Dispose()
    End Sub

    Public Sub localizarPerfil(ByVal pCodigo As String)
        Dim sql As String

        ' An empty code leaves the screen as it is; an unknown code clears the fields and the tree
        ' below.
        If pCodigo = "" Then Return

        '///////// PEGA INFORMAÇÕES DO PERFIL \\\\\\\\\\
        sql = "SELECT * FROM `wellatia674_nss`.`permissao_menu` WHERE `id_permissao` = " & Val(pCodigo) & " "
        Dim rs As New ADODB.Recordset

        If Consultar(sql, rs) Then
            If rs.RecordCount > 0 Then
                txtCodigo.Text = rs.Fields("id_permissao").Value
                txtDescricao.Text = rs.Fields("descricao").Value

                '///////// CARREGA O TREEVIEW DE ACORDO COM O PERFIL \\\\\\\\\\
                '... Carrega o Menu inteiro
                getTreeFromMenu(tvPermissoes, frmPrincipal.MenuStrip1)

                '... Lê o que ta cadastrado
                Dim rsDet As New ADODB.Recordset

                ' Each detail row checks every node with that name. Setting Checked fires
                ' AfterCheck, which copies the value down to all descendants, so a parent row read
                ' after its children's rows overrides them.
                If Consultar("SELECT * FROM `wellatia674_nss`.`permissao_menu_det` WHERE `id_permissao` = " & Val(txtCodigo.Text) & " ", rsDet) Then
                    If rsDet.RecordCount > 0 Then
                        Do While Not rsDet.EOF = True
                            getTree(tvPermissoes.Nodes, rsDet.Fields("name").Value, rsDet.Fields("habilitado").Value)
                            rsDet.MoveNext()
                        Loop
                    End If
                End If
                '///////// ---------------------------------------------------
                txtCodigo.SelectAll()
            Else

                txtCodigo.Text = ""
                txtDescricao.Text = ""
                tvPermissoes.Nodes.Clear()
                Exit Sub

            End If
        End If

    End Sub
    ''' <summary>
    ''' Labels lose "&amp;" and "...", so "&amp;Cadastros..." shows as "Cadastros". A top-level node
    ''' gets its number after its children: a first menu with items A (holding A1) and B numbers
    ''' A=1, A1=2, B=3, and the menu itself 4.
    ''' </summary>
    Private Sub getTreeFromMenu(ByRef pTreeView As TreeView, ByRef pMenuStrip As MenuStrip)
        pTreeView.Nodes.Clear()
        contTag = 1

        For Each pmi As ToolStripMenuItem In pMenuStrip.Items
            Dim tn As New TreeNode(Replace(Replace(pmi.Text, "&", ""), "...", "")) 'Create a parent node
            tn.Name = pmi.Name
            getChildNodes(pmi, tn)
            tn.Tag = contTag
            contTag += 1
            pTreeView.Nodes.Add(tn)                     			  'so, you start only with the parent node/menu
        Next
    End Sub

    Private Sub getChildNodes(ByVal mi As ToolStripDropDownItem, ByVal tn As TreeNode)
        For Each smi In mi.DropDownItems
            ' Separators get no node and no number.
            If TypeOf smi Is ToolStripSeparator Then

            Else
                Dim tni As New TreeNode(Replace(Replace(smi.Text, "&", ""), "...", ""))
                tni.Name = smi.name
                ' Nested items are numbered before their own children, unlike top-level menus.
                tni.Tag = contTag
                contTag += 1
                tn.Nodes.Add(tni)
                getChildNodes(smi, tni)
            End If
        Next
    End Sub
    Private Sub SaveTree(ByVal nodes As TreeNodeCollection)
        ' Pre-order walk: a parent is inserted before its children.
        For Each n As TreeNode In nodes
            SaveNode(n)
            SaveTree(n.Nodes)
        Next
    End Sub
    Private Function SqlTexto(ByVal valor As String) As String
        ' Doubles backslashes and single quotes so text fits inside a quoted SQL literal, e.g.
        ' a'b\c becomes a''b\\c.
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function
    Private Sub SaveNode(ByVal Node As TreeNode)
        ' The Tag number from getTreeFromMenu is stored as the detail id; it depends only on the
        ' menu's order, not on the profile.
        Dim id_detalhe As Integer = Node.Tag
        Dim nome As String = Node.Name
        Dim texto As String = Node.Text
        Dim parent_id As Integer = -1
        Dim habilitado As Boolean = Node.Checked
        Dim sqlStatement As String

        Try
            ' Root nodes have no Parent, so reading its Tag throws and parent_id keeps -1.
            parent_id = Node.Parent.Tag
        Catch ex As Exception
            'nada
        End Try

        sqlStatement = ""
        sqlStatement = "INSERT INTO `wellatia674_nss`.`permissao_menu_det` SET "
        sqlStatement = sqlStatement & "`id_detalhe` = " & id_detalhe & ", "
        sqlStatement = sqlStatement & "`id_permissao` = " & Val(txtCodigo.Text) & ", "
        sqlStatement = sqlStatement & "`name` = '" & SqlTexto(nome) & "', "
        sqlStatement = sqlStatement & "`text` = '" & SqlTexto(texto) & "', "
        sqlStatement = sqlStatement & "`parent_id` = " & parent_id & ", "
        ' Concatenating a Boolean writes the word True or False into the statement.
        sqlStatement = sqlStatement & "`habilitado` = " & habilitado & " "

        Executar(sqlStatement)
    End Sub

    Private Sub getTree(ByVal nodes As TreeNodeCollection, ByVal nodeName As String, ByVal nodeVisible As Boolean)
        ' The walk never stops early, so every node sharing that Name gets the value.
        For Each n As TreeNode In nodes
            getNode(n, nodeName, nodeVisible)
            getTree(n.Nodes, nodeName, nodeVisible)
        Next
    End Sub

    Private Sub getNode(ByVal Node As TreeNode, ByVal nodeName As String, ByVal nodeVisible As Boolean)
        If Node.Name = nodeName Then
            Node.Checked = nodeVisible
        End If
    End Sub

    Private Sub txtCodigo_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCodigo.GotFocus
        txtCodigo.SelectAll()
    End Sub

    Private Sub txtCodigo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            ' Enter loads the typed code; LostFocus loads it again when focus leaves the box.
            localizarPerfil(txtCodigo.Text)
        End If

        ' Runs for every key, after the Enter handling above.
        Call SomenteInteger(e.KeyChar, txtCodigo, False)
    End Sub
    Private Sub tvPermissoes_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvPermissoes.AfterCheck
        ' Each child's change fires this handler again, so the whole subtree follows; unchecking a
        ' child never changes its parent.
        For Each tn As TreeNode In e.Node.Nodes
            tn.Checked = e.Node.Checked
        Next
    End Sub
    Private Sub chkSelecionarTodos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelecionarTodos.CheckedChanged
        ' Every node is set directly, and the AfterCheck cascade repeats the same value, so the
        ' result is uniform.
        If chkSelecionarTodos.Checked Then
            SelectAllTreeViewNodes(tvPermissoes.Nodes, True)
        Else
            SelectAllTreeViewNodes(tvPermissoes.Nodes, False)
        End If
    End Sub
    Private Sub SelectAllTreeViewNodes(ByVal nodes As TreeNodeCollection, ByVal pSelect As Boolean)
        For Each n As TreeNode In nodes
            SelectAllTreeViewDrillDownNodes(n, pSelect)
            SelectAllTreeViewNodes(n.Nodes, pSelect)
        Next
    End Sub
    Private Sub SelectAllTreeViewDrillDownNodes(ByVal Node As TreeNode, ByVal pSelect As Boolean)
        Node.Checked = pSelect
    End Sub
    Private Sub chkExpandirTudo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExpandirTudo.CheckedChanged
        If chkExpandirTudo.Checked Then
            tvPermissoes.ExpandAll()
        Else
            tvPermissoes.CollapseAll()
        End If
    End Sub

    Private Sub frmCadastroPermissaoMenu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The theme call is only made on NT-based Windows.
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then SetWindowTheme(tvPermissoes.Handle, "explorer", Nothing)
    End Sub

    Private Sub txtCodigo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigo.LostFocus
        ' After Novo clears the code, leaving the box returns early and keeps the fresh tree.
        localizarPerfil(txtCodigo.Text)
    End Sub
End Class
End Namespace
