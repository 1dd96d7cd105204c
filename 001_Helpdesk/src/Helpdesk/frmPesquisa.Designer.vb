Namespace HelpDesk
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPesquisa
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
        Me.lvResultado = New System.Windows.Forms.ListView
        Me.btSelecionar = New System.Windows.Forms.Button
        Me.btFechar = New System.Windows.Forms.Button
        Me.lblTotal = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblFiltro
        '
        Me.lblFiltro.AutoSize = True
        Me.lblFiltro.Location = New System.Drawing.Point(12, 15)
        Me.lblFiltro.Name = "lblFiltro"
        Me.lblFiltro.Text = "Pesquisar:"
        '
        'txtFiltro
        '
        Me.txtFiltro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFiltro.Location = New System.Drawing.Point(80, 12)
        Me.txtFiltro.Name = "txtFiltro"
        Me.txtFiltro.Size = New System.Drawing.Size(592, 20)
        Me.txtFiltro.TabIndex = 0
        '
        'lvResultado
        '
        Me.lvResultado.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvResultado.FullRowSelect = True
        Me.lvResultado.GridLines = True
        Me.lvResultado.HideSelection = False
        Me.lvResultado.Location = New System.Drawing.Point(12, 40)
        Me.lvResultado.MultiSelect = False
        Me.lvResultado.Name = "lvResultado"
        Me.lvResultado.Size = New System.Drawing.Size(660, 330)
        Me.lvResultado.TabIndex = 1
        Me.lvResultado.View = System.Windows.Forms.View.Details
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Location = New System.Drawing.Point(12, 385)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Text = ""
        '
        'btSelecionar
        '
        Me.btSelecionar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btSelecionar.Location = New System.Drawing.Point(496, 380)
        Me.btSelecionar.Name = "btSelecionar"
        Me.btSelecionar.Size = New System.Drawing.Size(85, 25)
        Me.btSelecionar.TabIndex = 2
        Me.btSelecionar.Text = "&Selecionar"
        '
        'btFechar
        '
        Me.btFechar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btFechar.Location = New System.Drawing.Point(587, 380)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(85, 25)
        Me.btFechar.TabIndex = 3
        Me.btFechar.Text = "&Fechar"
        '
        'frmPesquisa
        '
        Me.AcceptButton = Me.btSelecionar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btFechar
        Me.ClientSize = New System.Drawing.Size(684, 416)
        Me.Controls.Add(Me.lblFiltro)
        Me.Controls.Add(Me.txtFiltro)
        Me.Controls.Add(Me.lvResultado)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.btSelecionar)
        Me.Controls.Add(Me.btFechar)
        Me.Name = "frmPesquisa"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pesquisa"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFiltro As System.Windows.Forms.Label
    Friend WithEvents txtFiltro As System.Windows.Forms.TextBox
    Friend WithEvents lvResultado As System.Windows.Forms.ListView
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents btSelecionar As System.Windows.Forms.Button
    Friend WithEvents btFechar As System.Windows.Forms.Button
End Class
End Namespace
