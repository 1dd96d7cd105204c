Namespace HelpDesk
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLanctoHoras
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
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

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLanctoHoras))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btNovo = New System.Windows.Forms.ToolStripButton()
        Me.btSalvar = New System.Windows.Forms.ToolStripButton()
        Me.btExcluir = New System.Windows.Forms.ToolStripButton()
        Me.btPesquisar = New System.Windows.Forms.ToolStripButton()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pbImagem = New System.Windows.Forms.PictureBox()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSigla = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btLimparPesq = New System.Windows.Forms.Button()
        Me.btPesq = New System.Windows.Forms.Button()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStatusEmail = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btSistema = New System.Windows.Forms.Button()
        Me.cmbSistema = New System.Windows.Forms.ComboBox()
        Me.chkEncerrados = New System.Windows.Forms.CheckBox()
        Me.btAtualizaProtocolo = New System.Windows.Forms.Button()
        Me.cmbProtocolo = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btAtualizarCmb = New System.Windows.Forms.Button()
        Me.cmbSolicitante = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lt = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.grpDescricao = New System.Windows.Forms.GroupBox()
        Me.btAnexo = New System.Windows.Forms.Button()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.txtDescricao = New System.Windows.Forms.RichTextBox()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.btNegrito = New System.Windows.Forms.ToolStripButton()
        Me.btItalico = New System.Windows.Forms.ToolStripButton()
        Me.btImagem = New System.Windows.Forms.ToolStripButton()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.dlgAbrir = New System.Windows.Forms.OpenFileDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btLimpaHoras = New System.Windows.Forms.Button()
        Me.txtHoraDeslocamento = New System.Windows.Forms.TextBox()
        Me.txtHoraRefeicao = New System.Windows.Forms.TextBox()
        Me.txtHoraSaida = New System.Windows.Forms.TextBox()
        Me.txtHoraEntrada = New System.Windows.Forms.TextBox()
        Me.txtTotalHoras = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.dtInicio = New System.Windows.Forms.DateTimePicker()
        Me.txtPrincipal = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.rbManutencao = New System.Windows.Forms.RadioButton()
        Me.rbDesenvolvimento = New System.Windows.Forms.RadioButton()
        Me.rbDevEMan = New System.Windows.Forms.RadioButton()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbImagem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.grpDescricao.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btNovo, Me.btSalvar, Me.btExcluir, Me.btPesquisar, Me.btFechar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1041, 54)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btNovo
        '
        Me.btNovo.Image = Global.My.Resources.Resources.add
        Me.btNovo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btNovo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btNovo.Name = "btNovo"
        Me.btNovo.Size = New System.Drawing.Size(40, 51)
        Me.btNovo.Text = "&Novo"
        Me.btNovo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btSalvar
        '
        Me.btSalvar.Image = Global.My.Resources.Resources.accept
        Me.btSalvar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btSalvar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btSalvar.Name = "btSalvar"
        Me.btSalvar.Size = New System.Drawing.Size(42, 51)
        Me.btSalvar.Text = "&Salvar"
        Me.btSalvar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btExcluir
        '
        Me.btExcluir.Image = Global.My.Resources.Resources.remove
        Me.btExcluir.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btExcluir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btExcluir.Name = "btExcluir"
        Me.btExcluir.Size = New System.Drawing.Size(45, 51)
        Me.btExcluir.Text = "&Excluir"
        Me.btExcluir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btPesquisar
        '
        Me.btPesquisar.Image = Global.My.Resources.Resources.search
        Me.btPesquisar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btPesquisar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPesquisar.Name = "btPesquisar"
        Me.btPesquisar.Size = New System.Drawing.Size(61, 51)
        Me.btPesquisar.Text = "&Pesquisar"
        Me.btPesquisar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btFechar
        '
        Me.btFechar.Image = Global.My.Resources.Resources.home
        Me.btFechar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btFechar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(46, 51)
        Me.btFechar.Text = "&Fechar"
        Me.btFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pbImagem)
        Me.GroupBox1.Controls.Add(Me.txtNome)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtSigla)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.btLimparPesq)
        Me.GroupBox1.Controls.Add(Me.btPesq)
        Me.GroupBox1.Controls.Add(Me.txtCodigo)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 57)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(468, 78)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Dados do Cliente:"
        '
        'pbImagem
        '
        Me.pbImagem.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.pbImagem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbImagem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbImagem.Location = New System.Drawing.Point(402, 9)
        Me.pbImagem.Name = "pbImagem"
        Me.pbImagem.Size = New System.Drawing.Size(62, 66)
        Me.pbImagem.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbImagem.TabIndex = 15
        Me.pbImagem.TabStop = False
        Me.pbImagem.Visible = False
        '
        'txtNome
        '
        Me.txtNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.Location = New System.Drawing.Point(73, 45)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.ReadOnly = True
        Me.txtNome.Size = New System.Drawing.Size(322, 20)
        Me.txtNome.TabIndex = 7
        Me.txtNome.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(29, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Nome:"
        '
        'txtSigla
        '
        Me.txtSigla.AccessibleDescription = "Sigla Cliente"
        Me.txtSigla.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSigla.Location = New System.Drawing.Point(220, 19)
        Me.txtSigla.Name = "txtSigla"
        Me.txtSigla.Size = New System.Drawing.Size(100, 20)
        Me.txtSigla.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(181, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(33, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Sigla:"
        '
        'btLimparPesq
        '
        Me.btLimparPesq.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparPesq.Image = Global.My.Resources.Resources.remove1
        Me.btLimparPesq.Location = New System.Drawing.Point(152, 17)
        Me.btLimparPesq.Name = "btLimparPesq"
        Me.btLimparPesq.Size = New System.Drawing.Size(23, 23)
        Me.btLimparPesq.TabIndex = 2
        Me.btLimparPesq.UseVisualStyleBackColor = True
        '
        'btPesq
        '
        Me.btPesq.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesq.Image = Global.My.Resources.Resources.search1
        Me.btPesq.Location = New System.Drawing.Point(129, 17)
        Me.btPesq.Name = "btPesq"
        Me.btPesq.Size = New System.Drawing.Size(23, 23)
        Me.btPesq.TabIndex = 1
        Me.btPesq.UseVisualStyleBackColor = True
        '
        'txtCodigo
        '
        Me.txtCodigo.AccessibleDescription = "Código Cliente"
        Me.txtCodigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigo.Location = New System.Drawing.Point(73, 19)
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigo.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(24, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Código:"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.lblStatus, Me.lblStatusEmail})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 549)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1041, 22)
        Me.StatusStrip1.TabIndex = 4
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(42, 17)
        Me.ToolStripStatusLabel1.Text = "Status:"
        Me.ToolStripStatusLabel1.Visible = False
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 17)
        '
        'lblStatusEmail
        '
        Me.lblStatusEmail.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusEmail.Name = "lblStatusEmail"
        Me.lblStatusEmail.Size = New System.Drawing.Size(0, 17)
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btSistema)
        Me.GroupBox2.Controls.Add(Me.cmbSistema)
        Me.GroupBox2.Controls.Add(Me.chkEncerrados)
        Me.GroupBox2.Controls.Add(Me.btAtualizaProtocolo)
        Me.GroupBox2.Controls.Add(Me.cmbProtocolo)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.btAtualizarCmb)
        Me.GroupBox2.Controls.Add(Me.cmbSolicitante)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 141)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(468, 103)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Solicitação"
        '
        'btSistema
        '
        Me.btSistema.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSistema.Image = Global.My.Resources.Resources._22
        Me.btSistema.Location = New System.Drawing.Point(435, 71)
        Me.btSistema.Name = "btSistema"
        Me.btSistema.Size = New System.Drawing.Size(23, 23)
        Me.btSistema.TabIndex = 10
        Me.btSistema.UseVisualStyleBackColor = True
        '
        'cmbSistema
        '
        Me.cmbSistema.AccessibleDescription = "Sistema"
        Me.cmbSistema.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSistema.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSistema.FormattingEnabled = True
        Me.cmbSistema.Location = New System.Drawing.Point(73, 73)
        Me.cmbSistema.Name = "cmbSistema"
        Me.cmbSistema.Size = New System.Drawing.Size(356, 21)
        Me.cmbSistema.TabIndex = 9
        '
        'chkEncerrados
        '
        Me.chkEncerrados.AutoSize = True
        Me.chkEncerrados.Location = New System.Drawing.Point(443, 19)
        Me.chkEncerrados.Name = "chkEncerrados"
        Me.chkEncerrados.Size = New System.Drawing.Size(15, 14)
        Me.chkEncerrados.TabIndex = 6
        Me.chkEncerrados.UseVisualStyleBackColor = True
        '
        'btAtualizaProtocolo
        '
        Me.btAtualizaProtocolo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAtualizaProtocolo.Image = Global.My.Resources.Resources._22
        Me.btAtualizaProtocolo.Location = New System.Drawing.Point(406, 14)
        Me.btAtualizaProtocolo.Name = "btAtualizaProtocolo"
        Me.btAtualizaProtocolo.Size = New System.Drawing.Size(23, 23)
        Me.btAtualizaProtocolo.TabIndex = 5
        Me.btAtualizaProtocolo.UseVisualStyleBackColor = True
        '
        'cmbProtocolo
        '
        Me.cmbProtocolo.AccessibleDescription = "Protocolo"
        Me.cmbProtocolo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProtocolo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbProtocolo.FormattingEnabled = True
        Me.cmbProtocolo.Location = New System.Drawing.Point(73, 16)
        Me.cmbProtocolo.Name = "cmbProtocolo"
        Me.cmbProtocolo.Size = New System.Drawing.Size(327, 21)
        Me.cmbProtocolo.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(2, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Protocolo:"
        '
        'btAtualizarCmb
        '
        Me.btAtualizarCmb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAtualizarCmb.Image = Global.My.Resources.Resources._22
        Me.btAtualizarCmb.Location = New System.Drawing.Point(435, 44)
        Me.btAtualizarCmb.Name = "btAtualizarCmb"
        Me.btAtualizarCmb.Size = New System.Drawing.Size(23, 23)
        Me.btAtualizarCmb.TabIndex = 8
        Me.btAtualizarCmb.UseVisualStyleBackColor = True
        '
        'cmbSolicitante
        '
        Me.cmbSolicitante.AccessibleDescription = "Solicitante"
        Me.cmbSolicitante.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSolicitante.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSolicitante.FormattingEnabled = True
        Me.cmbSolicitante.Location = New System.Drawing.Point(73, 45)
        Me.cmbSolicitante.Name = "cmbSolicitante"
        Me.cmbSolicitante.Size = New System.Drawing.Size(356, 21)
        Me.cmbSolicitante.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(20, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Sistema:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Solicitante:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.lt)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(12, 342)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(468, 204)
        Me.GroupBox3.TabIndex = 21
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Diário"
        '
        'lt
        '
        Me.lt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lt.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.lt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lt.FullRowSelect = True
        Me.lt.Location = New System.Drawing.Point(6, 19)
        Me.lt.MultiSelect = False
        Me.lt.Name = "lt"
        Me.lt.Size = New System.Drawing.Size(452, 178)
        Me.lt.TabIndex = 21
        Me.lt.UseCompatibleStateImageBehavior = False
        Me.lt.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Protocolo"
        Me.ColumnHeader1.Width = 100
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Hora"
        Me.ColumnHeader2.Width = 70
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Cliente"
        Me.ColumnHeader3.Width = 123
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Descrição"
        Me.ColumnHeader4.Width = 285
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "ID"
        '
        'grpDescricao
        '
        Me.grpDescricao.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDescricao.Controls.Add(Me.btAnexo)
        Me.grpDescricao.Controls.Add(Me.ToolStripContainer1)
        Me.grpDescricao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDescricao.Location = New System.Drawing.Point(491, 57)
        Me.grpDescricao.Name = "grpDescricao"
        Me.grpDescricao.Size = New System.Drawing.Size(543, 489)
        Me.grpDescricao.TabIndex = 20
        Me.grpDescricao.TabStop = False
        Me.grpDescricao.Text = "Descrição"
        '
        'btAnexo
        '
        Me.btAnexo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btAnexo.Location = New System.Drawing.Point(461, 17)
        Me.btAnexo.Name = "btAnexo"
        Me.btAnexo.Size = New System.Drawing.Size(76, 25)
        Me.btAnexo.TabIndex = 12
        Me.btAnexo.Text = "Ver Anexo"
        Me.btAnexo.UseVisualStyleBackColor = True
        Me.btAnexo.Visible = False
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.txtDescricao)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(531, 440)
        Me.ToolStripContainer1.Location = New System.Drawing.Point(6, 18)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(531, 465)
        Me.ToolStripContainer1.TabIndex = 7
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip2)
        '
        'txtDescricao
        '
        Me.txtDescricao.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescricao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescricao.Location = New System.Drawing.Point(0, 3)
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.Size = New System.Drawing.Size(528, 437)
        Me.txtDescricao.TabIndex = 20
        Me.txtDescricao.Text = ""
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btNegrito, Me.btItalico, Me.btImagem})
        Me.ToolStrip2.Location = New System.Drawing.Point(3, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(72, 25)
        Me.ToolStrip2.TabIndex = 10
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'btNegrito
        '
        Me.btNegrito.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btNegrito.Image = CType(resources.GetObject("btNegrito.Image"), System.Drawing.Image)
        Me.btNegrito.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btNegrito.Name = "btNegrito"
        Me.btNegrito.Size = New System.Drawing.Size(23, 22)
        Me.btNegrito.Text = "Negrito"
        '
        'btItalico
        '
        Me.btItalico.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btItalico.Image = CType(resources.GetObject("btItalico.Image"), System.Drawing.Image)
        Me.btItalico.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btItalico.Name = "btItalico"
        Me.btItalico.Size = New System.Drawing.Size(23, 22)
        Me.btItalico.Text = "Itálico"
        '
        'btImagem
        '
        Me.btImagem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btImagem.Image = CType(resources.GetObject("btImagem.Image"), System.Drawing.Image)
        Me.btImagem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btImagem.Name = "btImagem"
        Me.btImagem.Size = New System.Drawing.Size(23, 22)
        Me.btImagem.Text = "Anexar Imagem"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'dlgAbrir
        '
        Me.dlgAbrir.FileName = "OpenFileDialog1"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btLimpaHoras)
        Me.GroupBox4.Controls.Add(Me.txtHoraDeslocamento)
        Me.GroupBox4.Controls.Add(Me.txtHoraRefeicao)
        Me.GroupBox4.Controls.Add(Me.txtHoraSaida)
        Me.GroupBox4.Controls.Add(Me.txtHoraEntrada)
        Me.GroupBox4.Controls.Add(Me.txtTotalHoras)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.dtInicio)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(12, 250)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(348, 86)
        Me.GroupBox4.TabIndex = 11
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Horas Lançar"
        '
        'btLimpaHoras
        '
        Me.btLimpaHoras.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimpaHoras.Image = Global.My.Resources.Resources._22
        Me.btLimpaHoras.Location = New System.Drawing.Point(314, 54)
        Me.btLimpaHoras.Name = "btLimpaHoras"
        Me.btLimpaHoras.Size = New System.Drawing.Size(23, 23)
        Me.btLimpaHoras.TabIndex = 16
        Me.btLimpaHoras.UseVisualStyleBackColor = True
        '
        'txtHoraDeslocamento
        '
        Me.txtHoraDeslocamento.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHoraDeslocamento.Location = New System.Drawing.Point(209, 54)
        Me.txtHoraDeslocamento.MaxLength = 5
        Me.txtHoraDeslocamento.Name = "txtHoraDeslocamento"
        Me.txtHoraDeslocamento.Size = New System.Drawing.Size(49, 23)
        Me.txtHoraDeslocamento.TabIndex = 15
        Me.txtHoraDeslocamento.Text = "00:00"
        Me.txtHoraDeslocamento.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHoraRefeicao
        '
        Me.txtHoraRefeicao.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHoraRefeicao.Location = New System.Drawing.Point(154, 54)
        Me.txtHoraRefeicao.MaxLength = 5
        Me.txtHoraRefeicao.Name = "txtHoraRefeicao"
        Me.txtHoraRefeicao.Size = New System.Drawing.Size(49, 23)
        Me.txtHoraRefeicao.TabIndex = 14
        Me.txtHoraRefeicao.Text = "00:00"
        Me.txtHoraRefeicao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHoraSaida
        '
        Me.txtHoraSaida.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHoraSaida.Location = New System.Drawing.Point(99, 54)
        Me.txtHoraSaida.MaxLength = 5
        Me.txtHoraSaida.Name = "txtHoraSaida"
        Me.txtHoraSaida.Size = New System.Drawing.Size(49, 23)
        Me.txtHoraSaida.TabIndex = 13
        Me.txtHoraSaida.Text = "00:00"
        Me.txtHoraSaida.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHoraEntrada
        '
        Me.txtHoraEntrada.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHoraEntrada.Location = New System.Drawing.Point(44, 54)
        Me.txtHoraEntrada.MaxLength = 5
        Me.txtHoraEntrada.Name = "txtHoraEntrada"
        Me.txtHoraEntrada.Size = New System.Drawing.Size(49, 23)
        Me.txtHoraEntrada.TabIndex = 12
        Me.txtHoraEntrada.Text = "00:00"
        Me.txtHoraEntrada.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTotalHoras
        '
        Me.txtTotalHoras.Location = New System.Drawing.Point(264, 55)
        Me.txtTotalHoras.MaxLength = 5
        Me.txtTotalHoras.Name = "txtTotalHoras"
        Me.txtTotalHoras.ReadOnly = True
        Me.txtTotalHoras.Size = New System.Drawing.Size(44, 20)
        Me.txtTotalHoras.TabIndex = 26
        Me.txtTotalHoras.TabStop = False
        Me.txtTotalHoras.Text = "00:00"
        Me.txtTotalHoras.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(261, 37)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(33, 15)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Total"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(206, 37)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(45, 15)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "Desloc."
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(151, 37)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 15)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "Refeição"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(96, 37)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 15)
        Me.Label12.TabIndex = 19
        Me.Label12.Text = "Saída"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(41, 37)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 15)
        Me.Label13.TabIndex = 17
        Me.Label13.Text = "Entrada"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(5, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Data:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dtInicio
        '
        Me.dtInicio.Location = New System.Drawing.Point(44, 14)
        Me.dtInicio.Name = "dtInicio"
        Me.dtInicio.Size = New System.Drawing.Size(293, 20)
        Me.dtInicio.TabIndex = 11
        '
        'txtPrincipal
        '
        Me.txtPrincipal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPrincipal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrincipal.Location = New System.Drawing.Point(974, 22)
        Me.txtPrincipal.Name = "txtPrincipal"
        Me.txtPrincipal.ReadOnly = True
        Me.txtPrincipal.Size = New System.Drawing.Size(55, 22)
        Me.txtPrincipal.TabIndex = 6
        Me.txtPrincipal.TabStop = False
        '
        'rbManutencao
        '
        Me.rbManutencao.AutoSize = True
        Me.rbManutencao.Checked = True
        Me.rbManutencao.Location = New System.Drawing.Point(366, 268)
        Me.rbManutencao.Name = "rbManutencao"
        Me.rbManutencao.Size = New System.Drawing.Size(85, 17)
        Me.rbManutencao.TabIndex = 17
        Me.rbManutencao.TabStop = True
        Me.rbManutencao.Text = "Manutenção"
        Me.rbManutencao.UseVisualStyleBackColor = True
        '
        'rbDesenvolvimento
        '
        Me.rbDesenvolvimento.AutoSize = True
        Me.rbDesenvolvimento.Location = New System.Drawing.Point(366, 291)
        Me.rbDesenvolvimento.Name = "rbDesenvolvimento"
        Me.rbDesenvolvimento.Size = New System.Drawing.Size(107, 17)
        Me.rbDesenvolvimento.TabIndex = 18
        Me.rbDesenvolvimento.Text = "Desenvolvimento"
        Me.rbDesenvolvimento.UseVisualStyleBackColor = True
        '
        'rbDevEMan
        '
        Me.rbDevEMan.AutoSize = True
        Me.rbDevEMan.Location = New System.Drawing.Point(366, 314)
        Me.rbDevEMan.Name = "rbDevEMan"
        Me.rbDevEMan.Size = New System.Drawing.Size(101, 17)
        Me.rbDevEMan.TabIndex = 19
        Me.rbDevEMan.Text = "Man. e Desenv."
        Me.rbDevEMan.UseVisualStyleBackColor = True
        '
        'frmLanctoHoras
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1041, 571)
        Me.Controls.Add(Me.rbDevEMan)
        Me.Controls.Add(Me.rbDesenvolvimento)
        Me.Controls.Add(Me.rbManutencao)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.grpDescricao)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.txtPrincipal)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MinimizeBox = False
        Me.Name = "frmLanctoHoras"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lançamento de Horas"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbImagem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.grpDescricao.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btNovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btSalvar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btExcluir As System.Windows.Forms.ToolStripButton
    Friend WithEvents btPesquisar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents btPesq As System.Windows.Forms.Button
    Friend WithEvents txtCodigo As System.Windows.Forms.TextBox
    Friend WithEvents btLimparPesq As System.Windows.Forms.Button
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSigla As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lt As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmbSolicitante As System.Windows.Forms.ComboBox
    Friend WithEvents btAtualizarCmb As System.Windows.Forms.Button
    Friend WithEvents lblStatusEmail As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents grpDescricao As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents btNegrito As System.Windows.Forms.ToolStripButton
    Friend WithEvents btItalico As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents btImagem As System.Windows.Forms.ToolStripButton
    Friend WithEvents dlgAbrir As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtDescricao As System.Windows.Forms.RichTextBox
    Friend WithEvents btAnexo As System.Windows.Forms.Button
    Friend WithEvents pbImagem As System.Windows.Forms.PictureBox
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents dtInicio As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtHoraDeslocamento As System.Windows.Forms.TextBox
    Friend WithEvents txtHoraRefeicao As System.Windows.Forms.TextBox
    Friend WithEvents txtHoraSaida As System.Windows.Forms.TextBox
    Friend WithEvents txtHoraEntrada As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalHoras As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btAtualizaProtocolo As System.Windows.Forms.Button
    Friend WithEvents cmbProtocolo As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtPrincipal As System.Windows.Forms.TextBox
    Friend WithEvents btLimpaHoras As System.Windows.Forms.Button
    Friend WithEvents chkEncerrados As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents rbManutencao As System.Windows.Forms.RadioButton
    Friend WithEvents rbDesenvolvimento As System.Windows.Forms.RadioButton
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btSistema As System.Windows.Forms.Button
    Friend WithEvents cmbSistema As System.Windows.Forms.ComboBox
    Friend WithEvents rbDevEMan As System.Windows.Forms.RadioButton
End Class
End Namespace
