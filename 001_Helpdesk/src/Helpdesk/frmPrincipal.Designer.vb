Namespace HelpDesk
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuMovimentos = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAberturaChamado = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLanctoHoras = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSelecionarEmail = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuClienteSistema = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBugs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCadastroBugDet = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBugReport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRelatorios = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRelChamado = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRelBug = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRelHoras = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRelTimeSheet = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAdministracao = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAdmTecnico = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCadastroUsuarios = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCadastroPermissaoMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSistema = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAtualizarListas = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSair = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.lblUsuario = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblEmpresa = New System.Windows.Forms.ToolStripStatusLabel
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.lblChamados = New System.Windows.Forms.Label
        Me.lvChamados = New System.Windows.Forms.ListView
        Me.lblBugs = New System.Windows.Forms.Label
        Me.lvBugs = New System.Windows.Forms.ListView
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMovimentos, Me.mnuBugs, Me.mnuRelatorios, Me.mnuAdministracao, Me.mnuSistema})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(984, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'mnuMovimentos
        '
        Me.mnuMovimentos.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAberturaChamado, Me.mnuLanctoHoras, Me.mnuSelecionarEmail, Me.mnuClienteSistema})
        Me.mnuMovimentos.Name = "mnuMovimentos"
        Me.mnuMovimentos.Text = "&Movimentos"
        '
        'mnuAberturaChamado
        '
        Me.mnuAberturaChamado.Name = "mnuAberturaChamado"
        Me.mnuAberturaChamado.Text = "&Abertura de Chamado..."
        '
        'mnuLanctoHoras
        '
        Me.mnuLanctoHoras.Name = "mnuLanctoHoras"
        Me.mnuLanctoHoras.Text = "&Lançamento de Horas..."
        '
        'mnuSelecionarEmail
        '
        Me.mnuSelecionarEmail.Name = "mnuSelecionarEmail"
        Me.mnuSelecionarEmail.Text = "&E-mails do Solicitante..."
        '
        'mnuClienteSistema
        '
        Me.mnuClienteSistema.Name = "mnuClienteSistema"
        Me.mnuClienteSistema.Text = "&Sistemas por Cliente..."
        '
        'mnuBugs
        '
        Me.mnuBugs.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCadastroBugDet, Me.mnuBugReport})
        Me.mnuBugs.Name = "mnuBugs"
        Me.mnuBugs.Text = "&Bugs"
        '
        'mnuCadastroBugDet
        '
        Me.mnuCadastroBugDet.Name = "mnuCadastroBugDet"
        Me.mnuCadastroBugDet.Text = "&Resolver Bug Selecionado..."
        '
        'mnuBugReport
        '
        Me.mnuBugReport.Name = "mnuBugReport"
        Me.mnuBugReport.Text = "&Capturar Tela do Bug..."
        '
        'mnuRelatorios
        '
        Me.mnuRelatorios.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRelChamado, Me.mnuRelBug, Me.mnuRelHoras, Me.mnuRelTimeSheet})
        Me.mnuRelatorios.Name = "mnuRelatorios"
        Me.mnuRelatorios.Text = "&Relatórios"
        '
        'mnuRelChamado
        '
        Me.mnuRelChamado.Name = "mnuRelChamado"
        Me.mnuRelChamado.Text = "&Chamados..."
        '
        'mnuRelBug
        '
        Me.mnuRelBug.Name = "mnuRelBug"
        Me.mnuRelBug.Text = "&Bugs..."
        '
        'mnuRelHoras
        '
        Me.mnuRelHoras.Name = "mnuRelHoras"
        Me.mnuRelHoras.Text = "&Gerenciamento de Horas..."
        '
        'mnuRelTimeSheet
        '
        Me.mnuRelTimeSheet.Name = "mnuRelTimeSheet"
        Me.mnuRelTimeSheet.Text = "&Time Sheet..."
        '
        'mnuAdministracao
        '
        Me.mnuAdministracao.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdmTecnico, Me.mnuCadastroUsuarios, Me.mnuCadastroPermissaoMenu})
        Me.mnuAdministracao.Name = "mnuAdministracao"
        Me.mnuAdministracao.Text = "&Administração"
        '
        'mnuAdmTecnico
        '
        Me.mnuAdmTecnico.Name = "mnuAdmTecnico"
        Me.mnuAdmTecnico.Text = "&Estatística dos Técnicos..."
        '
        'mnuCadastroUsuarios
        '
        Me.mnuCadastroUsuarios.Name = "mnuCadastroUsuarios"
        Me.mnuCadastroUsuarios.Text = "&Usuários..."
        '
        'mnuCadastroPermissaoMenu
        '
        Me.mnuCadastroPermissaoMenu.Name = "mnuCadastroPermissaoMenu"
        Me.mnuCadastroPermissaoMenu.Text = "&Perfis de Acesso aos Menus..."
        '
        'mnuSistema
        '
        Me.mnuSistema.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAtualizarListas, Me.mnuSair})
        Me.mnuSistema.Name = "mnuSistema"
        Me.mnuSistema.Text = "&Sistema"
        '
        'mnuAtualizarListas
        '
        Me.mnuAtualizarListas.Name = "mnuAtualizarListas"
        Me.mnuAtualizarListas.Text = "&Atualizar Listas"
        '
        'mnuSair
        '
        Me.mnuSair.Name = "mnuSair"
        Me.mnuSair.Text = "&Sair"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblUsuario, Me.lblEmpresa})
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.TabIndex = 2
        '
        'lblUsuario
        '
        Me.lblUsuario.Name = "lblUsuario"
        Me.lblUsuario.Text = "Usuário:"
        '
        'lblEmpresa
        '
        Me.lblEmpresa.Name = "lblEmpresa"
        Me.lblEmpresa.Text = "Empresa:"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Panel1.Controls.Add(Me.lvChamados)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblChamados)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lvBugs)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblBugs)
        Me.SplitContainer1.Size = New System.Drawing.Size(984, 500)
        Me.SplitContainer1.SplitterDistance = 300
        Me.SplitContainer1.TabIndex = 1
        '
        'lblChamados
        '
        Me.lblChamados.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblChamados.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblChamados.Name = "lblChamados"
        Me.lblChamados.Size = New System.Drawing.Size(984, 20)
        Me.lblChamados.Text = "Chamados em aberto"
        '
        'lvChamados
        '
        Me.lvChamados.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvChamados.FullRowSelect = True
        Me.lvChamados.GridLines = True
        Me.lvChamados.HideSelection = False
        Me.lvChamados.MultiSelect = False
        Me.lvChamados.Name = "lvChamados"
        Me.lvChamados.TabIndex = 0
        Me.lvChamados.View = System.Windows.Forms.View.Details
        '
        'lblBugs
        '
        Me.lblBugs.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblBugs.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblBugs.Name = "lblBugs"
        Me.lblBugs.Size = New System.Drawing.Size(984, 20)
        Me.lblBugs.Text = "Bugs em aberto"
        '
        'lvBugs
        '
        Me.lvBugs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvBugs.FullRowSelect = True
        Me.lvBugs.GridLines = True
        Me.lvBugs.HideSelection = False
        Me.lvBugs.MultiSelect = False
        Me.lvBugs.Name = "lvBugs"
        Me.lvBugs.TabIndex = 1
        Me.lvBugs.View = System.Windows.Forms.View.Details
        '
        'frmPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 561)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HelpDesk"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuMovimentos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAberturaChamado As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLanctoHoras As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelecionarEmail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClienteSistema As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBugs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastroBugDet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBugReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorios As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelChamado As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelBug As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelHoras As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelTimeSheet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAdministracao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAdmTecnico As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastroUsuarios As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastroPermissaoMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSistema As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAtualizarListas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSair As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblUsuario As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblEmpresa As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lblChamados As System.Windows.Forms.Label
    Friend WithEvents lvChamados As System.Windows.Forms.ListView
    Friend WithEvents lblBugs As System.Windows.Forms.Label
    Friend WithEvents lvBugs As System.Windows.Forms.ListView
End Class
End Namespace
