<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.rb3 = New System.Windows.Forms.RadioButton()
        Me.rb2 = New System.Windows.Forms.RadioButton()
        Me.cms1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RestoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RunToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ni1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.rb1 = New System.Windows.Forms.RadioButton()
        Me.sfd = New System.Windows.Forms.FolderBrowserDialog()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.cmdSalvar = New System.Windows.Forms.ToolStripDropDownButton()
        Me.SalvarEmDiscoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalvarEmWordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdCopiar = New System.Windows.Forms.ToolStripButton()
        Me.cmdImprimir = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.AnexarAoEmailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnexarAoCorpoDoEmailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.VisualizarEmTela = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExibirComEditorPadrao = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.PintarAmarelo = New System.Windows.Forms.ToolStripMenuItem()
        Me.PintarAzul = New System.Windows.Forms.ToolStripMenuItem()
        Me.PintarPreto = New System.Windows.Forms.ToolStripMenuItem()
        Me.PintarVerde = New System.Windows.Forms.ToolStripMenuItem()
        Me.PintarVermelho = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.LimparImagem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InserirMarcaDagua = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RotacionarHorizontalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.TrToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MinhaImagem = New System.Windows.Forms.PictureBox()
        Me.lblPosicaoY = New System.Windows.Forms.Label()
        Me.lblPosicaoX = New System.Windows.Forms.Label()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.lblArquivo = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.lblOutraImagem = New System.Windows.Forms.Label()
        Me.cms1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.MinhaImagem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(416, 608)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(101, 18)
        Me.CheckBox1.TabIndex = 8
        Me.CheckBox1.Text = "launch in paint?"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'rb3
        '
        Me.rb3.AutoSize = True
        Me.rb3.Location = New System.Drawing.Point(259, 607)
        Me.rb3.Name = "rb3"
        Me.rb3.Size = New System.Drawing.Size(154, 18)
        Me.rb3.TabIndex = 7
        Me.rb3.Text = "capture selected rectangle"
        Me.rb3.UseVisualStyleBackColor = True
        '
        'rb2
        '
        Me.rb2.AutoSize = True
        Me.rb2.Location = New System.Drawing.Point(124, 607)
        Me.rb2.Name = "rb2"
        Me.rb2.Size = New System.Drawing.Size(134, 18)
        Me.rb2.TabIndex = 6
        Me.rb2.Text = "capture activewindow"
        Me.rb2.UseVisualStyleBackColor = True
        '
        'cms1
        '
        Me.cms1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RestoreToolStripMenuItem, Me.ToolStripSeparator1, Me.RunToolStripMenuItem, Me.ToolStripSeparator2, Me.ExitToolStripMenuItem})
        Me.cms1.Name = "cms1"
        Me.cms1.Size = New System.Drawing.Size(170, 82)
        '
        'RestoreToolStripMenuItem
        '
        Me.RestoreToolStripMenuItem.Image = My.Resources.telainteira
        Me.RestoreToolStripMenuItem.Name = "RestoreToolStripMenuItem"
        Me.RestoreToolStripMenuItem.ShowShortcutKeys = False
        Me.RestoreToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.RestoreToolStripMenuItem.Text = "Exibir tela"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(166, 6)
        '
        'RunToolStripMenuItem
        '
        Me.RunToolStripMenuItem.Name = "RunToolStripMenuItem"
        Me.RunToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.RunToolStripMenuItem.Text = "Executar ao iniciar"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(166, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Image = My.Resources.final
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.ShowShortcutKeys = False
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.ExitToolStripMenuItem.Text = "Sair"
        '
        'ni1
        '
        Me.ni1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ni1.BalloonTipText = "Captura de Tela"
        Me.ni1.ContextMenuStrip = Me.cms1
        Me.ni1.Icon = CType(resources.GetObject("ni1.Icon"), System.Drawing.Icon)
        Me.ni1.Text = "Captura de Tela"
        Me.ni1.Visible = True
        '
        'rb1
        '
        Me.rb1.AutoSize = True
        Me.rb1.Checked = True
        Me.rb1.Location = New System.Drawing.Point(22, 607)
        Me.rb1.Name = "rb1"
        Me.rb1.Size = New System.Drawing.Size(99, 18)
        Me.rb1.TabIndex = 5
        Me.rb1.TabStop = True
        Me.rb1.Text = "capture screen"
        Me.rb1.UseVisualStyleBackColor = True
        '
        'sfd
        '
        Me.sfd.Description = "Informe o local para salvar a imagem"
        Me.sfd.RootFolder = System.Environment.SpecialFolder.MyPictures
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton7, Me.ToolStripButton9, Me.cmdSalvar, Me.ToolStripSeparator8, Me.cmdCopiar, Me.cmdImprimir, Me.ToolStripSeparator6, Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripSeparator3, Me.ToolStripDropDownButton2, Me.ToolStripSeparator10, Me.ToolStripLabel1, Me.ToolStripTextBox1, Me.ToolStripButton4, Me.ToolStripSeparator4, Me.ToolStripButton5, Me.ToolStripSeparator5, Me.ToolStripButton8, Me.ToolStripSeparator7, Me.ToolStripButton6, Me.ToolStripButton10, Me.ToolStripSeparator9})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(843, 25)
        Me.ToolStrip1.TabIndex = 12
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton7.Image = My.Resources.FileNew
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton7.Text = "Nova captura (CTRL+N)"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton9.Text = "Adicionar outra imagem"
        '
        'cmdSalvar
        '
        Me.cmdSalvar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSalvar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalvarEmDiscoToolStripMenuItem, Me.SalvarEmWordToolStripMenuItem})
        Me.cmdSalvar.Image = My.Resources.save_icon
        Me.cmdSalvar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.Size = New System.Drawing.Size(29, 22)
        Me.cmdSalvar.Text = "Salvar"
        '
        'SalvarEmDiscoToolStripMenuItem
        '
        Me.SalvarEmDiscoToolStripMenuItem.Image = My.Resources.hard_disk_icon
        Me.SalvarEmDiscoToolStripMenuItem.Name = "SalvarEmDiscoToolStripMenuItem"
        Me.SalvarEmDiscoToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.SalvarEmDiscoToolStripMenuItem.Text = "Salvar em disco"
        '
        'SalvarEmWordToolStripMenuItem
        '
        Me.SalvarEmWordToolStripMenuItem.Image = My.Resources.word_icon
        Me.SalvarEmWordToolStripMenuItem.Name = "SalvarEmWordToolStripMenuItem"
        Me.SalvarEmWordToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.SalvarEmWordToolStripMenuItem.Text = "Anexar em documento Word"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'cmdCopiar
        '
        Me.cmdCopiar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdCopiar.Image = My.Resources.editcopy_medium
        Me.cmdCopiar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdCopiar.Name = "cmdCopiar"
        Me.cmdCopiar.Size = New System.Drawing.Size(23, 22)
        Me.cmdCopiar.Text = "Copiar para área de transferência (CTRL + C)"
        '
        'cmdImprimir
        '
        Me.cmdImprimir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdImprimir.Image = My.Resources._100
        Me.cmdImprimir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.Size = New System.Drawing.Size(23, 22)
        Me.cmdImprimir.Text = "Imprimir (CTRL+P)"
        Me.cmdImprimir.Visible = False
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Checked = True
        Me.ToolStripButton1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = My.Resources.telainteira
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "Tela inteira"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = My.Resources.telaativa
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "Tela ativa"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = My.Resources.selecao
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton3.Text = "Selecionar tela"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripDropDownButton2
        '
        Me.ToolStripDropDownButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnexarAoEmailToolStripMenuItem, Me.AnexarAoCorpoDoEmailToolStripMenuItem})
        Me.ToolStripDropDownButton2.Image = My.Resources.Cut_message_chat
        Me.ToolStripDropDownButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        Me.ToolStripDropDownButton2.Size = New System.Drawing.Size(29, 22)
        Me.ToolStripDropDownButton2.Text = "Anexar"
        '
        'AnexarAoEmailToolStripMenuItem
        '
        Me.AnexarAoEmailToolStripMenuItem.Image = My.Resources.icon_attach
        Me.AnexarAoEmailToolStripMenuItem.Name = "AnexarAoEmailToolStripMenuItem"
        Me.AnexarAoEmailToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.AnexarAoEmailToolStripMenuItem.Text = "Anexar ao e-mail"
        '
        'AnexarAoCorpoDoEmailToolStripMenuItem
        '
        Me.AnexarAoCorpoDoEmailToolStripMenuItem.Image = My.Resources.picture
        Me.AnexarAoCorpoDoEmailToolStripMenuItem.Name = "AnexarAoCorpoDoEmailToolStripMenuItem"
        Me.AnexarAoCorpoDoEmailToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.AnexarAoCorpoDoEmailToolStripMenuItem.Text = "Anexar ao corpo do e-mail"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(61, 22)
        Me.ToolStripLabel1.Text = "Salvar em:"
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.Enabled = False
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(300, 25)
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = My.Resources.folder_save
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton4.Text = "Informar a pasta de destino"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VisualizarEmTela, Me.ExibirComEditorPadrao})
        Me.ToolStripButton5.Image = My.Resources.picture
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(29, 22)
        Me.ToolStripButton5.Text = "Abrir imagem depois de copiá-la para area de trabalho"
        '
        'VisualizarEmTela
        '
        Me.VisualizarEmTela.Checked = True
        Me.VisualizarEmTela.CheckState = System.Windows.Forms.CheckState.Checked
        Me.VisualizarEmTela.Image = My.Resources.Microsoft_Remote_Desktop_Connection
        Me.VisualizarEmTela.Name = "VisualizarEmTela"
        Me.VisualizarEmTela.Size = New System.Drawing.Size(252, 22)
        Me.VisualizarEmTela.Text = "Visualizar em tela"
        '
        'ExibirComEditorPadrao
        '
        Me.ExibirComEditorPadrao.Image = My.Resources.microsoft_paint
        Me.ExibirComEditorPadrao.Name = "ExibirComEditorPadrao"
        Me.ExibirComEditorPadrao.Size = New System.Drawing.Size(252, 22)
        Me.ExibirComEditorPadrao.Text = "Editar imagem com editor padrão"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton8.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PintarAmarelo, Me.PintarAzul, Me.PintarPreto, Me.PintarVerde, Me.PintarVermelho, Me.ToolStripMenuItem1, Me.LimparImagem, Me.InserirMarcaDagua})
        Me.ToolStripButton8.Image = My.Resources.lapisazul
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(29, 22)
        Me.ToolStripButton8.Text = "Rabiscar"
        '
        'PintarAmarelo
        '
        Me.PintarAmarelo.Image = CType(resources.GetObject("PintarAmarelo.Image"), System.Drawing.Image)
        Me.PintarAmarelo.Name = "PintarAmarelo"
        Me.PintarAmarelo.Size = New System.Drawing.Size(182, 22)
        Me.PintarAmarelo.Text = "Amarelo"
        '
        'PintarAzul
        '
        Me.PintarAzul.Checked = True
        Me.PintarAzul.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PintarAzul.Image = My.Resources.lapisazul
        Me.PintarAzul.Name = "PintarAzul"
        Me.PintarAzul.Size = New System.Drawing.Size(182, 22)
        Me.PintarAzul.Text = "Azul"
        '
        'PintarPreto
        '
        Me.PintarPreto.Image = My.Resources.lapispreto
        Me.PintarPreto.Name = "PintarPreto"
        Me.PintarPreto.Size = New System.Drawing.Size(182, 22)
        Me.PintarPreto.Text = "Preto"
        '
        'PintarVerde
        '
        Me.PintarVerde.Image = My.Resources.lapisverde
        Me.PintarVerde.Name = "PintarVerde"
        Me.PintarVerde.Size = New System.Drawing.Size(182, 22)
        Me.PintarVerde.Text = "Verde"
        '
        'PintarVermelho
        '
        Me.PintarVermelho.Image = My.Resources.lapisvermelho
        Me.PintarVermelho.Name = "PintarVermelho"
        Me.PintarVermelho.Size = New System.Drawing.Size(182, 22)
        Me.PintarVermelho.Text = "Vermelho"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(179, 6)
        '
        'LimparImagem
        '
        Me.LimparImagem.Image = My.Resources.Eraser_2_icon
        Me.LimparImagem.Name = "LimparImagem"
        Me.LimparImagem.Size = New System.Drawing.Size(182, 22)
        Me.LimparImagem.Text = "Limpar"
        '
        'InserirMarcaDagua
        '
        Me.InserirMarcaDagua.Enabled = False
        Me.InserirMarcaDagua.Name = "InserirMarcaDagua"
        Me.InserirMarcaDagua.Size = New System.Drawing.Size(182, 22)
        Me.InserirMarcaDagua.Text = "Inserir Marca D'água"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = My.Resources.help
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton6.Text = "Sobre"
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton10.Image = My.Resources.cog_edit
        Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton10.Text = "Configurações"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel1.Size = New System.Drawing.Size(843, 357)
        Me.Panel1.TabIndex = 13
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.AutoSize = True
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Controls.Add(Me.MinhaImagem)
        Me.Panel2.Controls.Add(Me.lblPosicaoY)
        Me.Panel2.Controls.Add(Me.lblPosicaoX)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(5, 5)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(833, 347)
        Me.Panel2.TabIndex = 1
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.PictureBox1.Location = New System.Drawing.Point(504, 111)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(118, 38)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RotacionarHorizontalToolStripMenuItem, Me.ToolStripMenuItem3, Me.RToolStripMenuItem, Me.ZoomToolStripMenuItem, Me.ZoomToolStripMenuItem1, Me.ToolStripSeparator11, Me.TrToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(200, 142)
        '
        'RotacionarHorizontalToolStripMenuItem
        '
        Me.RotacionarHorizontalToolStripMenuItem.Image = My.Resources.shape_flip_horizontal
        Me.RotacionarHorizontalToolStripMenuItem.Name = "RotacionarHorizontalToolStripMenuItem"
        Me.RotacionarHorizontalToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.RotacionarHorizontalToolStripMenuItem.Text = "Virar Horizontal"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Image = My.Resources.shape_flip_vertical
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(199, 22)
        Me.ToolStripMenuItem3.Text = "Virar Vertical"
        '
        'RToolStripMenuItem
        '
        Me.RToolStripMenuItem.Image = My.Resources.shape_rotate_clockwise
        Me.RToolStripMenuItem.Name = "RToolStripMenuItem"
        Me.RToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.RToolStripMenuItem.Text = "Girar no sentido horário"
        '
        'ZoomToolStripMenuItem
        '
        Me.ZoomToolStripMenuItem.Image = My.Resources.zoom_in
        Me.ZoomToolStripMenuItem.Name = "ZoomToolStripMenuItem"
        Me.ZoomToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.ZoomToolStripMenuItem.Text = "Zoom +"
        '
        'ZoomToolStripMenuItem1
        '
        Me.ZoomToolStripMenuItem1.Image = My.Resources.zoom_out
        Me.ZoomToolStripMenuItem1.Name = "ZoomToolStripMenuItem1"
        Me.ZoomToolStripMenuItem1.Size = New System.Drawing.Size(199, 22)
        Me.ZoomToolStripMenuItem1.Text = "Zoom -"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(196, 6)
        '
        'TrToolStripMenuItem
        '
        Me.TrToolStripMenuItem.Image = CType(resources.GetObject("TrToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TrToolStripMenuItem.Name = "TrToolStripMenuItem"
        Me.TrToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.TrToolStripMenuItem.Text = "Trocar imagem"
        '
        'MinhaImagem
        '
        Me.MinhaImagem.BackColor = System.Drawing.Color.White
        Me.MinhaImagem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.MinhaImagem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MinhaImagem.Cursor = System.Windows.Forms.Cursors.Default
        Me.MinhaImagem.Location = New System.Drawing.Point(3, 3)
        Me.MinhaImagem.Name = "MinhaImagem"
        Me.MinhaImagem.Size = New System.Drawing.Size(410, 300)
        Me.MinhaImagem.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.MinhaImagem.TabIndex = 0
        Me.MinhaImagem.TabStop = False
        '
        'lblPosicaoY
        '
        Me.lblPosicaoY.AutoSize = True
        Me.lblPosicaoY.Location = New System.Drawing.Point(17, 100)
        Me.lblPosicaoY.Name = "lblPosicaoY"
        Me.lblPosicaoY.Size = New System.Drawing.Size(39, 14)
        Me.lblPosicaoY.TabIndex = 4
        Me.lblPosicaoY.Text = "Label1"
        Me.lblPosicaoY.Visible = False
        '
        'lblPosicaoX
        '
        Me.lblPosicaoX.AutoSize = True
        Me.lblPosicaoX.Location = New System.Drawing.Point(17, 86)
        Me.lblPosicaoX.Name = "lblPosicaoX"
        Me.lblPosicaoX.Size = New System.Drawing.Size(39, 14)
        Me.lblPosicaoX.TabIndex = 3
        Me.lblPosicaoX.Text = "Label1"
        Me.lblPosicaoX.Visible = False
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.CreatePrompt = True
        Me.SaveFileDialog1.DefaultExt = "*.png"
        Me.SaveFileDialog1.Filter = "Imagens PNG|*.png|Imagens JPG|*.jpg|Imagens GIF|*.gif|Imagens BMP|*.bmp"
        Me.SaveFileDialog1.RestoreDirectory = True
        Me.SaveFileDialog1.ShowHelp = True
        Me.SaveFileDialog1.SupportMultiDottedExtensions = True
        Me.SaveFileDialog1.Title = "Salvar imagem como..."
        '
        'lblArquivo
        '
        Me.lblArquivo.AutoSize = True
        Me.lblArquivo.Location = New System.Drawing.Point(518, 260)
        Me.lblArquivo.Name = "lblArquivo"
        Me.lblArquivo.Size = New System.Drawing.Size(0, 14)
        Me.lblArquivo.TabIndex = 14
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Filter = "Imagens PNG|*.png|Imagens JPG|*.jpg|Imagens GIF|*.gif|Imagens BMP|*.bmp"
        '
        'lblOutraImagem
        '
        Me.lblOutraImagem.AutoSize = True
        Me.lblOutraImagem.Location = New System.Drawing.Point(794, 165)
        Me.lblOutraImagem.Name = "lblOutraImagem"
        Me.lblOutraImagem.Size = New System.Drawing.Size(39, 14)
        Me.lblOutraImagem.TabIndex = 2
        Me.lblOutraImagem.Text = "Label1"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(843, 382)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.rb3)
        Me.Controls.Add(Me.rb2)
        Me.Controls.Add(Me.rb1)
        Me.Controls.Add(Me.lblArquivo)
        Me.Controls.Add(Me.lblOutraImagem)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(843, 57)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Captura de Tela"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.cms1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.MinhaImagem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents rb3 As System.Windows.Forms.RadioButton
    Friend WithEvents rb2 As System.Windows.Forms.RadioButton
    Friend WithEvents cms1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RestoreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RunToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ni1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents rb1 As System.Windows.Forms.RadioButton
    Friend WithEvents sfd As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents MinhaImagem As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PintarPreto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PintarVermelho As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PintarAzul As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LimparImagem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdCopiar As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdImprimir As System.Windows.Forms.ToolStripButton
    Friend WithEvents PintarAmarelo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PintarVerde As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblArquivo As System.Windows.Forms.Label
    Friend WithEvents ToolStripDropDownButton2 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AnexarAoEmailToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnexarAoCorpoDoEmailToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InserirMarcaDagua As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents VisualizarEmTela As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExibirComEditorPadrao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdSalvar As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents SalvarEmDiscoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalvarEmWordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblOutraImagem As System.Windows.Forms.Label
    Friend WithEvents lblPosicaoX As System.Windows.Forms.Label
    Friend WithEvents lblPosicaoY As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RotacionarHorizontalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TrToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripButton10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
End Class
