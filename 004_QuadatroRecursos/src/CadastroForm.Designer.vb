<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CadastroForm
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Observação: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    Public Hints As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CadastroForm))
        Me.Hints = New System.Windows.Forms.ToolTip(Me.components)
        Me.EnderecoEntregaBox = New System.Windows.Forms.TextBox()
        Me.EnderecoCobrancaBox = New System.Windows.Forms.TextBox()
        Me.FecharButton = New NORRARA.Visual.ButtonFechar()
        Me.TipoCombo = New System.Windows.Forms.ComboBox()
        Me.RegistroSecundarioBox = New System.Windows.Forms.TextBox()
        Me.ComplementoBox = New System.Windows.Forms.TextBox()
        Me.NomeFantasiaBox = New System.Windows.Forms.TextBox()
        Me.CelularBox = New System.Windows.Forms.TextBox()
        Me.ObservacoesBox = New System.Windows.Forms.TextBox()
        Me.SiteBox = New System.Windows.Forms.TextBox()
        Me.EmailBox = New System.Windows.Forms.TextBox()
        Me.FaxBox = New System.Windows.Forms.TextBox()
        Me.TelefoneBox = New System.Windows.Forms.TextBox()
        Me.RotuloTipo = New System.Windows.Forms.Label()
        Me.RotuloRegistroSecundario = New System.Windows.Forms.Label()
        Me.LinkEnderecoSecundario = New NORRARA.Visual.LinkLabel()
        Me.RotuloInscricao = New System.Windows.Forms.Label()
        Me.RotuloComplemento = New System.Windows.Forms.Label()
        Me.RotuloNomeFantasia = New System.Windows.Forms.Label()
        Me.RotuloCelular = New System.Windows.Forms.Label()
        Me.RotuloObservacoes = New System.Windows.Forms.Label()
        Me.LinkSite = New NORRARA.Visual.LinkLabel()
        Me.LinkEmail = New NORRARA.Visual.LinkLabel()
        Me.RotuloFax = New System.Windows.Forms.Label()
        Me.RotuloTelefone = New System.Windows.Forms.Label()
        Me.LinkEnderecoPrincipal = New NORRARA.Visual.LinkLabel()
        Me.BottomPanel = New System.Windows.Forms.GroupBox()
        Me.VisualizarButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.ImprimirButton = New NORRARA.Visual.ButtonImprimir()
        Me.GravarButton = New NORRARA.Visual.ButtonGravar()
        Me.AnexosControl = New NORRARA.Visual.Anexos()
        Me.CpfCnpjBox = New NORRARA.Visual.TextBox()
        Me.NumeroBox = New NORRARA.Visual.TextBox()
        Me.RazaoSocialBox = New System.Windows.Forms.TextBox()
        Me.RotuloRazaoSocial = New System.Windows.Forms.Label()
        Me.CnpjBox = New NORRARA.Visual.TextBox()
        Me.RotuloCnpj = New System.Windows.Forms.Label()
        Me.RotuloAviso = New System.Windows.Forms.Label()
        Me.RadioCpf = New System.Windows.Forms.RadioButton()
        Me.RadioCnpj = New System.Windows.Forms.RadioButton()
        Me.InscricaoEstadualBox = New NORRARA.Visual.TextBox()
        Me.RotuloDataNascimento = New System.Windows.Forms.Label()
        Me.RotuloCpfCnpj = New System.Windows.Forms.Label()
        Me.RotuloTipoPessoa = New System.Windows.Forms.Label()
        Me.DataNascimentoBox = New NORRARA.Visual.TextBox()
        Me.NomeBox = New System.Windows.Forms.TextBox()
        Me.RotuloNome = New System.Windows.Forms.Label()
        Me.BottomPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'EnderecoEntregaBox
        '
        Me.EnderecoEntregaBox.Location = New System.Drawing.Point(115, 198)
        Me.EnderecoEntregaBox.Margin = New System.Windows.Forms.Padding(1)
        Me.EnderecoEntregaBox.MaxLength = 0
        Me.EnderecoEntregaBox.Multiline = True
        Me.EnderecoEntregaBox.Name = StringResources.GetCachedString(1276956089)
        Me.EnderecoEntregaBox.ReadOnly = True
        Me.EnderecoEntregaBox.Size = New System.Drawing.Size(479, 40)
        Me.EnderecoEntregaBox.TabIndex = 28
        Me.Hints.SetToolTip(Me.EnderecoEntregaBox, StringResources.GetCachedString(1276956050))
        '
        'EnderecoCobrancaBox
        '
        Me.EnderecoCobrancaBox.Location = New System.Drawing.Point(115, 156)
        Me.EnderecoCobrancaBox.Margin = New System.Windows.Forms.Padding(1)
        Me.EnderecoCobrancaBox.MaxLength = 0
        Me.EnderecoCobrancaBox.Multiline = True
        Me.EnderecoCobrancaBox.Name = StringResources.GetCachedString(1276956140)
        Me.EnderecoCobrancaBox.ReadOnly = True
        Me.EnderecoCobrancaBox.Size = New System.Drawing.Size(479, 40)
        Me.EnderecoCobrancaBox.TabIndex = 26
        Me.Hints.SetToolTip(Me.EnderecoCobrancaBox, StringResources.GetCachedString(1276956098))
        '
        'FecharButton
        '
        Me.FecharButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.FecharButton.Location = New System.Drawing.Point(538, 12)
        Me.FecharButton.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.FecharButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.FecharButton.Name = StringResources.GetCachedString(1276820242)
        Me.FecharButton.TabIndex = 3
        '
        'TipoCombo
        '
        Me.TipoCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TipoCombo.Location = New System.Drawing.Point(115, 76)
        Me.TipoCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.TipoCombo.Name = StringResources.GetCachedString(1276956123)
        Me.TipoCombo.Size = New System.Drawing.Size(190, 21)
        Me.TipoCombo.TabIndex = 13
        '
        'RegistroSecundarioBox
        '
        Me.RegistroSecundarioBox.Location = New System.Drawing.Point(458, 76)
        Me.RegistroSecundarioBox.Margin = New System.Windows.Forms.Padding(1)
        Me.RegistroSecundarioBox.MaxLength = 20
        Me.RegistroSecundarioBox.Name = StringResources.GetCachedString(1276955941)
        Me.RegistroSecundarioBox.Size = New System.Drawing.Size(136, 20)
        Me.RegistroSecundarioBox.TabIndex = 15
        '
        'ComplementoBox
        '
        Me.ComplementoBox.Location = New System.Drawing.Point(458, 98)
        Me.ComplementoBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ComplementoBox.MaxLength = 30
        Me.ComplementoBox.Name = StringResources.GetCachedString(1276955963)
        Me.ComplementoBox.Size = New System.Drawing.Size(136, 20)
        Me.ComplementoBox.TabIndex = 19
        '
        'NomeFantasiaBox
        '
        Me.NomeFantasiaBox.Location = New System.Drawing.Point(115, 99)
        Me.NomeFantasiaBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NomeFantasiaBox.MaxLength = 30
        Me.NomeFantasiaBox.Name = StringResources.GetCachedString(1276955923)
        Me.NomeFantasiaBox.Size = New System.Drawing.Size(190, 20)
        Me.NomeFantasiaBox.TabIndex = 17
        '
        'CelularBox
        '
        Me.CelularBox.Location = New System.Drawing.Point(482, 240)
        Me.CelularBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CelularBox.MaxLength = 15
        Me.CelularBox.Name = StringResources.GetCachedString(1276956004)
        Me.CelularBox.Size = New System.Drawing.Size(112, 20)
        Me.CelularBox.TabIndex = 34
        '
        'ObservacoesBox
        '
        Me.ObservacoesBox.Location = New System.Drawing.Point(115, 306)
        Me.ObservacoesBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ObservacoesBox.MaxLength = 0
        Me.ObservacoesBox.Multiline = True
        Me.ObservacoesBox.Name = StringResources.GetCachedString(1276820269)
        Me.ObservacoesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ObservacoesBox.Size = New System.Drawing.Size(479, 105)
        Me.ObservacoesBox.TabIndex = 40
        '
        'SiteBox
        '
        Me.SiteBox.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.SiteBox.Location = New System.Drawing.Point(115, 284)
        Me.SiteBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SiteBox.MaxLength = 80
        Me.SiteBox.Name = StringResources.GetCachedString(1276956017)
        Me.SiteBox.Size = New System.Drawing.Size(479, 20)
        Me.SiteBox.TabIndex = 38
        '
        'EmailBox
        '
        Me.EmailBox.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.EmailBox.Location = New System.Drawing.Point(115, 262)
        Me.EmailBox.Margin = New System.Windows.Forms.Padding(1)
        Me.EmailBox.MaxLength = 254
        Me.EmailBox.Name = StringResources.GetCachedString(1276955971)
        Me.EmailBox.Size = New System.Drawing.Size(479, 20)
        Me.EmailBox.TabIndex = 36
        '
        'FaxBox
        '
        Me.FaxBox.Location = New System.Drawing.Point(302, 240)
        Me.FaxBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FaxBox.MaxLength = 15
        Me.FaxBox.Name = StringResources.GetCachedString(1276955981)
        Me.FaxBox.Size = New System.Drawing.Size(112, 20)
        Me.FaxBox.TabIndex = 32
        '
        'TelefoneBox
        '
        Me.TelefoneBox.Location = New System.Drawing.Point(115, 240)
        Me.TelefoneBox.Margin = New System.Windows.Forms.Padding(1)
        Me.TelefoneBox.MaxLength = 15
        Me.TelefoneBox.Name = StringResources.GetCachedString(1276955996)
        Me.TelefoneBox.Size = New System.Drawing.Size(112, 20)
        Me.TelefoneBox.TabIndex = 30
        '
        'RotuloTipo
        '
        Me.RotuloTipo.AutoSize = True
        Me.RotuloTipo.Location = New System.Drawing.Point(23, 79)
        Me.RotuloTipo.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloTipo.Name = StringResources.GetCachedString(1276955311)
        Me.RotuloTipo.Size = New System.Drawing.Size(89, 13)
        Me.RotuloTipo.TabIndex = 12
        Me.RotuloTipo.Text = StringResources.GetCachedString(1276955321)
        Me.RotuloTipo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RotuloRegistroSecundario
        '
        Me.RotuloRegistroSecundario.AutoSize = True
        Me.RotuloRegistroSecundario.Location = New System.Drawing.Point(344, 79)
        Me.RotuloRegistroSecundario.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloRegistroSecundario.Name = StringResources.GetCachedString(1276955281)
        Me.RotuloRegistroSecundario.Size = New System.Drawing.Size(111, 13)
        Me.RotuloRegistroSecundario.TabIndex = 14
        Me.RotuloRegistroSecundario.Text = StringResources.GetCachedString(1276955367)
        Me.RotuloRegistroSecundario.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinkEnderecoSecundario
        '
        Me.LinkEnderecoSecundario.AutoSize = True
        Me.LinkEnderecoSecundario.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkEnderecoSecundario.Location = New System.Drawing.Point(31, 201)
        Me.LinkEnderecoSecundario.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkEnderecoSecundario.Name = StringResources.GetCachedString(1276955331)
        Me.LinkEnderecoSecundario.Size = New System.Drawing.Size(81, 13)
        Me.LinkEnderecoSecundario.TabIndex = 27
        Me.LinkEnderecoSecundario.Text = StringResources.GetCachedString(1276955348)
        Me.LinkEnderecoSecundario.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RotuloInscricao
        '
        Me.RotuloInscricao.AutoSize = True
        Me.RotuloInscricao.Location = New System.Drawing.Point(437, 13)
        Me.RotuloInscricao.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloInscricao.Name = StringResources.GetCachedString(1276955177)
        Me.RotuloInscricao.Size = New System.Drawing.Size(72, 13)
        Me.RotuloInscricao.TabIndex = 6
        Me.RotuloInscricao.Text = StringResources.GetCachedString(1276955197)
        Me.RotuloInscricao.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RotuloComplemento
        '
        Me.RotuloComplemento.AutoSize = True
        Me.RotuloComplemento.Location = New System.Drawing.Point(398, 101)
        Me.RotuloComplemento.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloComplemento.Name = StringResources.GetCachedString(1276823838)
        Me.RotuloComplemento.Size = New System.Drawing.Size(57, 13)
        Me.RotuloComplemento.TabIndex = 18
        Me.RotuloComplemento.Text = StringResources.GetCachedString(1276955153)
        Me.RotuloComplemento.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RotuloNomeFantasia
        '
        Me.RotuloNomeFantasia.AutoSize = True
        Me.RotuloNomeFantasia.Location = New System.Drawing.Point(37, 102)
        Me.RotuloNomeFantasia.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloNomeFantasia.Name = StringResources.GetCachedString(1276955233)
        Me.RotuloNomeFantasia.Size = New System.Drawing.Size(75, 13)
        Me.RotuloNomeFantasia.TabIndex = 16
        Me.RotuloNomeFantasia.Text = StringResources.GetCachedString(1276955258)
        Me.RotuloNomeFantasia.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RotuloCelular
        '
        Me.RotuloCelular.AutoSize = True
        Me.RotuloCelular.Location = New System.Drawing.Point(451, 243)
        Me.RotuloCelular.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloCelular.Name = StringResources.GetCachedString(1276955214)
        Me.RotuloCelular.Size = New System.Drawing.Size(30, 13)
        Me.RotuloCelular.TabIndex = 33
        Me.RotuloCelular.Text = StringResources.GetCachedString(1276955227)
        Me.RotuloCelular.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RotuloObservacoes
        '
        Me.RotuloObservacoes.AutoSize = True
        Me.RotuloObservacoes.Location = New System.Drawing.Point(36, 309)
        Me.RotuloObservacoes.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloObservacoes.Name = StringResources.GetCachedString(1276819473)
        Me.RotuloObservacoes.Size = New System.Drawing.Size(76, 13)
        Me.RotuloObservacoes.TabIndex = 39
        Me.RotuloObservacoes.Text = StringResources.GetCachedString(1276819562)
        Me.RotuloObservacoes.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinkSite
        '
        Me.LinkSite.AutoSize = True
        Me.LinkSite.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkSite.Location = New System.Drawing.Point(81, 287)
        Me.LinkSite.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkSite.Name = StringResources.GetCachedString(1276955559)
        Me.LinkSite.Size = New System.Drawing.Size(31, 13)
        Me.LinkSite.TabIndex = 37
        Me.LinkSite.Text = StringResources.GetCachedString(1276955569)
        Me.LinkSite.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinkEmail
        '
        Me.LinkEmail.AutoSize = True
        Me.LinkEmail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkEmail.Location = New System.Drawing.Point(71, 265)
        Me.LinkEmail.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkEmail.Name = StringResources.GetCachedString(1276955522)
        Me.LinkEmail.Size = New System.Drawing.Size(41, 13)
        Me.LinkEmail.TabIndex = 35
        Me.LinkEmail.Text = StringResources.GetCachedString(1276955532)
        Me.LinkEmail.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RotuloFax
        '
        Me.RotuloFax.AutoSize = True
        Me.RotuloFax.Location = New System.Drawing.Point(253, 243)
        Me.RotuloFax.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloFax.Name = StringResources.GetCachedString(1276955551)
        Me.RotuloFax.Size = New System.Drawing.Size(46, 13)
        Me.RotuloFax.TabIndex = 31
        Me.RotuloFax.Text = StringResources.GetCachedString(1276955630)
        Me.RotuloFax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RotuloTelefone
        '
        Me.RotuloTelefone.AutoSize = True
        Me.RotuloTelefone.Location = New System.Drawing.Point(66, 243)
        Me.RotuloTelefone.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloTelefone.Name = StringResources.GetCachedString(1276955641)
        Me.RotuloTelefone.Size = New System.Drawing.Size(46, 13)
        Me.RotuloTelefone.TabIndex = 29
        Me.RotuloTelefone.Text = StringResources.GetCachedString(1276955592)
        Me.RotuloTelefone.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinkEnderecoPrincipal
        '
        Me.LinkEnderecoPrincipal.AutoSize = True
        Me.LinkEnderecoPrincipal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkEnderecoPrincipal.Location = New System.Drawing.Point(53, 159)
        Me.LinkEnderecoPrincipal.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkEnderecoPrincipal.Name = StringResources.GetCachedString(1276955611)
        Me.LinkEnderecoPrincipal.Size = New System.Drawing.Size(59, 13)
        Me.LinkEnderecoPrincipal.TabIndex = 25
        Me.LinkEnderecoPrincipal.Text = StringResources.GetCachedString(1276955433)
        Me.LinkEnderecoPrincipal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.VisualizarButton)
        Me.BottomPanel.Controls.Add(Me.ImprimirButton)
        Me.BottomPanel.Controls.Add(Me.GravarButton)
        Me.BottomPanel.Controls.Add(Me.FecharButton)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomPanel.Location = New System.Drawing.Point(0, 451)
        Me.BottomPanel.Name = StringResources.GetCachedString(1276820286)
        Me.BottomPanel.Size = New System.Drawing.Size(604, 42)
        Me.BottomPanel.TabIndex = 42
        Me.BottomPanel.TabStop = False
        '
        'VisualizarButton
        '
        Me.VisualizarButton.AutoSize = True
        Me.VisualizarButton.Enabled = False
        Me.VisualizarButton.Location = New System.Drawing.Point(33, 12)
        Me.VisualizarButton.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.VisualizarButton.Name = StringResources.GetCachedString(1276819703)
        Me.VisualizarButton.TabIndex = 1
        '
        'ImprimirButton
        '
        Me.ImprimirButton.AutoSize = True
        Me.ImprimirButton.Enabled = False
        Me.ImprimirButton.Location = New System.Drawing.Point(6, 12)
        Me.ImprimirButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ImprimirButton.Name = StringResources.GetCachedString(1276819681)
        Me.ImprimirButton.TabIndex = 0
        '
        'GravarButton
        '
        Me.GravarButton.Location = New System.Drawing.Point(475, 12)
        Me.GravarButton.Margin = New System.Windows.Forms.Padding(0)
        Me.GravarButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GravarButton.Name = StringResources.GetCachedString(1276820322)
        Me.GravarButton.TabIndex = 2
        '
        'AnexosControl
        '
        Me.AnexosControl.Location = New System.Drawing.Point(115, 415)
        Me.AnexosControl.MinimumSize = New System.Drawing.Size(183, 0)
        Me.AnexosControl.Name = StringResources.GetCachedString(1276955454)
        Me.AnexosControl.Size = New System.Drawing.Size(183, 25)
        Me.AnexosControl.TabIndex = 41
        Me.AnexosControl.TemAnexo = False
        Me.AnexosControl.TextoExibirAnexo = StringResources.GetCachedString(1276823076)
        Me.AnexosControl.TextoRemoverAnexo = StringResources.GetCachedString(1276823103)
        Me.AnexosControl.TextoSelecionarAnexo = StringResources.GetCachedString(1276823056)
        Me.AnexosControl.ToolTip = StringResources.GetCachedString(1276823240)
        '
        'CpfCnpjBox
        '
        Me.CpfCnpjBox.BackColor = System.Drawing.SystemColors.Control
        Me.CpfCnpjBox.CaracterEspecialPermitir = ""
        Me.CpfCnpjBox.Location = New System.Drawing.Point(282, 10)
        Me.CpfCnpjBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CpfCnpjBox.MaxLength = 20
        Me.CpfCnpjBox.Name = StringResources.GetCachedString(1276955404)
        Me.CpfCnpjBox.ReadOnly = True
        Me.CpfCnpjBox.Size = New System.Drawing.Size(132, 20)
        Me.CpfCnpjBox.TabIndex = 3
        Me.CpfCnpjBox.TabStop = False
        Me.CpfCnpjBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'NumeroBox
        '
        Me.NumeroBox.CaracterEspecialPermitir = ""
        Me.NumeroBox.Location = New System.Drawing.Point(512, 10)
        Me.NumeroBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NumeroBox.MaxLength = 7
        Me.NumeroBox.Name = StringResources.GetCachedString(1276955422)
        Me.NumeroBox.Size = New System.Drawing.Size(82, 20)
        Me.NumeroBox.TabIndex = 7
        Me.NumeroBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'RazaoSocialBox
        '
        Me.RazaoSocialBox.Location = New System.Drawing.Point(115, 121)
        Me.RazaoSocialBox.Margin = New System.Windows.Forms.Padding(1)
        Me.RazaoSocialBox.MaxLength = 60
        Me.RazaoSocialBox.Name = StringResources.GetCachedString(1276955506)
        Me.RazaoSocialBox.Size = New System.Drawing.Size(190, 20)
        Me.RazaoSocialBox.TabIndex = 21
        '
        'RotuloRazaoSocial
        '
        Me.RotuloRazaoSocial.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RotuloRazaoSocial.AutoSize = True
        Me.RotuloRazaoSocial.Location = New System.Drawing.Point(56, 124)
        Me.RotuloRazaoSocial.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloRazaoSocial.Name = StringResources.GetCachedString(1276955456)
        Me.RotuloRazaoSocial.Size = New System.Drawing.Size(56, 13)
        Me.RotuloRazaoSocial.TabIndex = 20
        Me.RotuloRazaoSocial.Text = StringResources.GetCachedString(1276955478)
        Me.RotuloRazaoSocial.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CnpjBox
        '
        Me.CnpjBox.CaracterEspecialPermitir = ""
        Me.CnpjBox.Location = New System.Drawing.Point(458, 120)
        Me.CnpjBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CnpjBox.MaxLength = 14
        Me.CnpjBox.Name = StringResources.GetCachedString(1276954791)
        Me.CnpjBox.Size = New System.Drawing.Size(136, 20)
        Me.CnpjBox.TabIndex = 23
        Me.CnpjBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'RotuloCnpj
        '
        Me.RotuloCnpj.AutoSize = True
        Me.RotuloCnpj.Location = New System.Drawing.Point(344, 123)
        Me.RotuloCnpj.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloCnpj.Name = StringResources.GetCachedString(1276954814)
        Me.RotuloCnpj.Size = New System.Drawing.Size(111, 13)
        Me.RotuloCnpj.TabIndex = 22
        Me.RotuloCnpj.Text = StringResources.GetCachedString(1276954769)
        Me.RotuloCnpj.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RotuloAviso
        '
        Me.RotuloAviso.AutoSize = True
        Me.RotuloAviso.ForeColor = System.Drawing.SystemColors.GrayText
        Me.RotuloAviso.Location = New System.Drawing.Point(112, 142)
        Me.RotuloAviso.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloAviso.Name = StringResources.GetCachedString(1276954863)
        Me.RotuloAviso.Size = New System.Drawing.Size(464, 13)
        Me.RotuloAviso.TabIndex = 24
        Me.RotuloAviso.Text = StringResources.GetCachedString(1276954876)
        Me.RotuloAviso.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RadioCpf
        '
        Me.RadioCpf.AutoSize = True
        Me.RadioCpf.Checked = True
        Me.RadioCpf.Location = New System.Drawing.Point(115, 12)
        Me.RadioCpf.Name = StringResources.GetCachedString(1276954723)
        Me.RadioCpf.Size = New System.Drawing.Size(60, 17)
        Me.RadioCpf.TabIndex = 0
        Me.RadioCpf.TabStop = True
        Me.RadioCpf.Text = StringResources.GetCachedString(1276954739)
        Me.RadioCpf.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioCnpj
        '
        Me.RadioCnpj.AutoSize = True
        Me.RadioCnpj.Location = New System.Drawing.Point(115, 33)
        Me.RadioCnpj.Name = StringResources.GetCachedString(1276954748)
        Me.RadioCnpj.Size = New System.Drawing.Size(66, 17)
        Me.RadioCnpj.TabIndex = 1
        Me.RadioCnpj.Text = StringResources.GetCachedString(1276675641)
        Me.RadioCnpj.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'InscricaoEstadualBox
        '
        Me.InscricaoEstadualBox.CaracterEspecialPermitir = ""
        Me.InscricaoEstadualBox.Location = New System.Drawing.Point(282, 32)
        Me.InscricaoEstadualBox.Margin = New System.Windows.Forms.Padding(1)
        Me.InscricaoEstadualBox.MaxLength = 20
        Me.InscricaoEstadualBox.Name = StringResources.GetCachedString(1276954700)
        Me.InscricaoEstadualBox.Size = New System.Drawing.Size(132, 20)
        Me.InscricaoEstadualBox.TabIndex = 5
        Me.InscricaoEstadualBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'RotuloDataNascimento
        '
        Me.RotuloDataNascimento.AutoSize = True
        Me.RotuloDataNascimento.Location = New System.Drawing.Point(422, 35)
        Me.RotuloDataNascimento.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloDataNascimento.Name = StringResources.GetCachedString(1276954718)
        Me.RotuloDataNascimento.Size = New System.Drawing.Size(87, 13)
        Me.RotuloDataNascimento.TabIndex = 8
        Me.RotuloDataNascimento.Text = StringResources.GetCachedString(1276955066)
        Me.RotuloDataNascimento.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RotuloCpfCnpj
        '
        Me.RotuloCpfCnpj.Location = New System.Drawing.Point(188, 35)
        Me.RotuloCpfCnpj.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloCpfCnpj.Name = StringResources.GetCachedString(1276955027)
        Me.RotuloCpfCnpj.Size = New System.Drawing.Size(92, 16)
        Me.RotuloCpfCnpj.TabIndex = 4
        Me.RotuloCpfCnpj.Text = StringResources.GetCachedString(1276955037)
        Me.RotuloCpfCnpj.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RotuloTipoPessoa
        '
        Me.RotuloTipoPessoa.Location = New System.Drawing.Point(230, 14)
        Me.RotuloTipoPessoa.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloTipoPessoa.Name = StringResources.GetCachedString(1276955125)
        Me.RotuloTipoPessoa.Size = New System.Drawing.Size(50, 16)
        Me.RotuloTipoPessoa.TabIndex = 2
        Me.RotuloTipoPessoa.Text = StringResources.GetCachedString(1276955079)
        Me.RotuloTipoPessoa.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DataNascimentoBox
        '
        Me.DataNascimentoBox.CaracterEspecialPermitir = ""
        Me.DataNascimentoBox.Location = New System.Drawing.Point(512, 32)
        Me.DataNascimentoBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DataNascimentoBox.MaxLength = 10
        Me.DataNascimentoBox.Name = StringResources.GetCachedString(1276955088)
        Me.DataNascimentoBox.Size = New System.Drawing.Size(82, 20)
        Me.DataNascimentoBox.TabIndex = 9
        Me.DataNascimentoBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'NomeBox
        '
        Me.NomeBox.Location = New System.Drawing.Point(115, 54)
        Me.NomeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NomeBox.MaxLength = 60
        Me.NomeBox.Name = StringResources.GetCachedString(1276942827)
        Me.NomeBox.Size = New System.Drawing.Size(479, 20)
        Me.NomeBox.TabIndex = 11
        '
        'RotuloNome
        '
        Me.RotuloNome.Location = New System.Drawing.Point(4, 57)
        Me.RotuloNome.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloNome.Name = StringResources.GetCachedString(1276942635)
        Me.RotuloNome.Size = New System.Drawing.Size(108, 16)
        Me.RotuloNome.TabIndex = 10
        Me.RotuloNome.Text = StringResources.GetCachedString(1276645214)
        Me.RotuloNome.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CadastroForm
        '
        Me.CancelButton = Me.FecharButton
        Me.ClientSize = New System.Drawing.Size(604, 493)
        Me.Controls.Add(Me.NomeBox)
        Me.Controls.Add(Me.RotuloNome)
        Me.Controls.Add(Me.RadioCpf)
        Me.Controls.Add(Me.RadioCnpj)
        Me.Controls.Add(Me.InscricaoEstadualBox)
        Me.Controls.Add(Me.RotuloDataNascimento)
        Me.Controls.Add(Me.RotuloCpfCnpj)
        Me.Controls.Add(Me.RotuloTipoPessoa)
        Me.Controls.Add(Me.DataNascimentoBox)
        Me.Controls.Add(Me.RotuloAviso)
        Me.Controls.Add(Me.CnpjBox)
        Me.Controls.Add(Me.RotuloCnpj)
        Me.Controls.Add(Me.RazaoSocialBox)
        Me.Controls.Add(Me.RotuloRazaoSocial)
        Me.Controls.Add(Me.AnexosControl)
        Me.Controls.Add(Me.TipoCombo)
        Me.Controls.Add(Me.RegistroSecundarioBox)
        Me.Controls.Add(Me.EnderecoEntregaBox)
        Me.Controls.Add(Me.CpfCnpjBox)
        Me.Controls.Add(Me.EnderecoCobrancaBox)
        Me.Controls.Add(Me.ComplementoBox)
        Me.Controls.Add(Me.NomeFantasiaBox)
        Me.Controls.Add(Me.CelularBox)
        Me.Controls.Add(Me.ObservacoesBox)
        Me.Controls.Add(Me.SiteBox)
        Me.Controls.Add(Me.EmailBox)
        Me.Controls.Add(Me.FaxBox)
        Me.Controls.Add(Me.TelefoneBox)
        Me.Controls.Add(Me.NumeroBox)
        Me.Controls.Add(Me.RotuloTipo)
        Me.Controls.Add(Me.RotuloRegistroSecundario)
        Me.Controls.Add(Me.LinkEnderecoSecundario)
        Me.Controls.Add(Me.RotuloInscricao)
        Me.Controls.Add(Me.RotuloComplemento)
        Me.Controls.Add(Me.RotuloNomeFantasia)
        Me.Controls.Add(Me.RotuloCelular)
        Me.Controls.Add(Me.RotuloObservacoes)
        Me.Controls.Add(Me.LinkSite)
        Me.Controls.Add(Me.LinkEmail)
        Me.Controls.Add(Me.RotuloFax)
        Me.Controls.Add(Me.RotuloTelefone)
        Me.Controls.Add(Me.LinkEnderecoPrincipal)
        Me.Controls.Add(Me.BottomPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1276954924)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276780757)
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TipoCombo As System.Windows.Forms.ComboBox
    Friend WithEvents RegistroSecundarioBox As System.Windows.Forms.TextBox
    Friend WithEvents EnderecoEntregaBox As System.Windows.Forms.TextBox
    Friend WithEvents CpfCnpjBox As NORRARA.Visual.TextBox
    Friend WithEvents EnderecoCobrancaBox As System.Windows.Forms.TextBox
    Friend WithEvents ComplementoBox As System.Windows.Forms.TextBox
    Friend WithEvents NomeFantasiaBox As System.Windows.Forms.TextBox
    Friend WithEvents CelularBox As System.Windows.Forms.TextBox
    Friend WithEvents ObservacoesBox As System.Windows.Forms.TextBox
    Friend WithEvents SiteBox As System.Windows.Forms.TextBox
    Friend WithEvents EmailBox As System.Windows.Forms.TextBox
    Friend WithEvents FaxBox As System.Windows.Forms.TextBox
    Friend WithEvents TelefoneBox As System.Windows.Forms.TextBox
    Friend WithEvents NumeroBox As NORRARA.Visual.TextBox
    Friend WithEvents ImprimirButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents BottomPanel As System.Windows.Forms.GroupBox
    Friend WithEvents FecharButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents GravarButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents AnexosControl As NORRARA.Visual.Anexos
    Friend WithEvents VisualizarButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents RotuloTipo As System.Windows.Forms.Label
    Friend WithEvents RotuloRegistroSecundario As System.Windows.Forms.Label
    Friend WithEvents LinkEnderecoSecundario As NORRARA.Visual.LinkLabel
    Friend WithEvents RotuloInscricao As System.Windows.Forms.Label
    Friend WithEvents RotuloComplemento As System.Windows.Forms.Label
    Friend WithEvents RotuloNomeFantasia As System.Windows.Forms.Label
    Friend WithEvents RotuloCelular As System.Windows.Forms.Label
    Friend WithEvents RotuloObservacoes As System.Windows.Forms.Label
    Friend WithEvents LinkSite As NORRARA.Visual.LinkLabel
    Friend WithEvents LinkEmail As NORRARA.Visual.LinkLabel
    Friend WithEvents RotuloFax As System.Windows.Forms.Label
    Friend WithEvents RotuloTelefone As System.Windows.Forms.Label
    Friend WithEvents LinkEnderecoPrincipal As NORRARA.Visual.LinkLabel
    Friend WithEvents RazaoSocialBox As System.Windows.Forms.TextBox
    Friend WithEvents RotuloRazaoSocial As System.Windows.Forms.Label
    Friend WithEvents CnpjBox As NORRARA.Visual.TextBox
    Friend WithEvents RotuloCnpj As System.Windows.Forms.Label
    Friend WithEvents RotuloAviso As System.Windows.Forms.Label
    Friend WithEvents RadioCpf As System.Windows.Forms.RadioButton
    Friend WithEvents RadioCnpj As System.Windows.Forms.RadioButton
    Friend WithEvents InscricaoEstadualBox As NORRARA.Visual.TextBox
    Friend WithEvents RotuloDataNascimento As System.Windows.Forms.Label
    Friend WithEvents RotuloCpfCnpj As System.Windows.Forms.Label
    Friend WithEvents RotuloTipoPessoa As System.Windows.Forms.Label
    Friend WithEvents DataNascimentoBox As NORRARA.Visual.TextBox
    Friend WithEvents NomeBox As System.Windows.Forms.TextBox
    Friend WithEvents RotuloNome As System.Windows.Forms.Label
End Class
