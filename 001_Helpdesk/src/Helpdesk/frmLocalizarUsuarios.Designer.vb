Namespace HelpDesk
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLocalizarUsuarios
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
        Me.lblFiltro = New System.Windows.Forms.Label
        Me.txtFiltro = New System.Windows.Forms.TextBox
        Me.lvUsuarios = New System.Windows.Forms.ListView
        Me.colId = New System.Windows.Forms.ColumnHeader
        Me.colNome = New System.Windows.Forms.ColumnHeader
        Me.colLogin = New System.Windows.Forms.ColumnHeader
        Me.colUltimoAcesso = New System.Windows.Forms.ColumnHeader
        Me.btSelecionar = New System.Windows.Forms.Button
        Me.btFechar = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblFiltro
        '
        Me.lblFiltro.AutoSize = True
        Me.lblFiltro.Location = New System.Drawing.Point(12, 15)
        Me.lblFiltro.Name = "lblFiltro"
        Me.lblFiltro.Text = "Nome ou login:"
        '
        'txtFiltro
        '
        Me.txtFiltro.Location = New System.Drawing.Point(100, 12)
        Me.txtFiltro.Name = "txtFiltro"
        Me.txtFiltro.Size = New System.Drawing.Size(372, 20)
        Me.txtFiltro.TabIndex = 0
        '
        'lvUsuarios
        '
        Me.lvUsuarios.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colId, Me.colNome, Me.colLogin, Me.colUltimoAcesso})
        Me.lvUsuarios.FullRowSelect = True
        Me.lvUsuarios.GridLines = True
        Me.lvUsuarios.HideSelection = False
        Me.lvUsuarios.Location = New System.Drawing.Point(12, 40)
        Me.lvUsuarios.MultiSelect = False
        Me.lvUsuarios.Name = "lvUsuarios"
        Me.lvUsuarios.Size = New System.Drawing.Size(460, 260)
        Me.lvUsuarios.TabIndex = 1
        Me.lvUsuarios.View = System.Windows.Forms.View.Details
        '
        'colId
        '
        Me.colId.Text = "Código"
        Me.colId.Width = 55
        '
        'colNome
        '
        Me.colNome.Text = "Nome"
        Me.colNome.Width = 180
        '
        'colLogin
        '
        Me.colLogin.Text = "Login"
        Me.colLogin.Width = 90
        '
        'colUltimoAcesso
        '
        Me.colUltimoAcesso.Text = "Último acesso"
        Me.colUltimoAcesso.Width = 120
        '
        'btSelecionar
        '
        Me.btSelecionar.Location = New System.Drawing.Point(296, 310)
        Me.btSelecionar.Name = "btSelecionar"
        Me.btSelecionar.Size = New System.Drawing.Size(85, 25)
        Me.btSelecionar.TabIndex = 2
        Me.btSelecionar.Text = "&Selecionar"
        '
        'btFechar
        '
        Me.btFechar.Location = New System.Drawing.Point(387, 310)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(85, 25)
        Me.btFechar.TabIndex = 3
        Me.btFechar.Text = "&Fechar"
        '
        'frmLocalizarUsuarios
        '
        Me.AcceptButton = Me.btSelecionar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 346)
        Me.Controls.Add(Me.lblFiltro)
        Me.Controls.Add(Me.txtFiltro)
        Me.Controls.Add(Me.lvUsuarios)
        Me.Controls.Add(Me.btSelecionar)
        Me.Controls.Add(Me.btFechar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLocalizarUsuarios"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Localizar Usuários"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFiltro As System.Windows.Forms.Label
    Friend WithEvents txtFiltro As System.Windows.Forms.TextBox
    Friend WithEvents lvUsuarios As System.Windows.Forms.ListView
    Friend WithEvents colId As System.Windows.Forms.ColumnHeader
    Friend WithEvents colNome As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLogin As System.Windows.Forms.ColumnHeader
    Friend WithEvents colUltimoAcesso As System.Windows.Forms.ColumnHeader
    Friend WithEvents btSelecionar As System.Windows.Forms.Button
    Friend WithEvents btFechar As System.Windows.Forms.Button
End Class
End Namespace
