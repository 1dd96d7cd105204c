Namespace HelpDesk
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImgAnexo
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
        Me.pnImagem = New System.Windows.Forms.Panel
        Me.pbImagem = New System.Windows.Forms.PictureBox
        Me.pnImagem.SuspendLayout()
        CType(Me.pbImagem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnImagem
        '
        Me.pnImagem.AutoScroll = True
        Me.pnImagem.Controls.Add(Me.pbImagem)
        Me.pnImagem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnImagem.Name = "pnImagem"
        '
        'pbImagem
        '
        Me.pbImagem.Location = New System.Drawing.Point(0, 0)
        Me.pbImagem.Name = "pbImagem"
        Me.pbImagem.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Normal
        Me.pbImagem.TabStop = False
        '
        'frmImgAnexo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.pnImagem)
        Me.Name = "frmImgAnexo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Imagem anexada"
        Me.pnImagem.ResumeLayout(False)
        CType(Me.pbImagem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnImagem As System.Windows.Forms.Panel
    Friend WithEvents pbImagem As System.Windows.Forms.PictureBox
End Class
End Namespace
