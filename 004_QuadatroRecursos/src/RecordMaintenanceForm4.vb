Partial Public NotInheritable Class RecordMaintenanceForm4
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponents()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordMaintenanceForm4))
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbEndosso = New System.Windows.Forms.ComboBox
        Me.txtApolice = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtEmissao = New System.Windows.Forms.TextBox
        Me.ComboBox4 = New System.Windows.Forms.ComboBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.gpbTotais = New System.Windows.Forms.GroupBox
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.txtRevenda = New NORRARA.Visual.TextBox
        Me.txtSeguradora = New NORRARA.Visual.TextBox
        Me.cmbPagamento = New System.Windows.Forms.ComboBox
        Me.btnPesqRapida = New NORRARA.Visual.ButtonPesqRapida
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TabControlMain = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.DetailTextBox = New NORRARA.Visual.TextBox
        Me.DetailLabel = New System.Windows.Forms.Label
        Me.chbColuna1 = New NORRARA.Visual.CheckBox
        Me.chbColuna2 = New NORRARA.Visual.CheckBox
        Me.cmbColuna2 = New System.Windows.Forms.ComboBox
        Me.cmbColuna1 = New System.Windows.Forms.ComboBox
        Me.CheckBox5 = New NORRARA.Visual.CheckBox
        Me.CheckBox4 = New NORRARA.Visual.CheckBox
        Me.CheckBox3 = New NORRARA.Visual.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmbLinha3 = New System.Windows.Forms.ComboBox
        Me.cmbLinha2 = New System.Windows.Forms.ComboBox
        Me.chbLinha1 = New NORRARA.Visual.CheckBox
        Me.chbLinha2 = New NORRARA.Visual.CheckBox
        Me.btnAcao = New System.Windows.Forms.Button
        Me.chbLinha3 = New NORRARA.Visual.CheckBox
        Me.CheckBox6 = New NORRARA.Visual.CheckBox
        Me.chbGridLinha3 = New NORRARA.Visual.CheckBox
        Me.txtP0 = New NORRARA.Visual.TextBox
        Me.txtP1 = New NORRARA.Visual.TextBox
        Me.txtP2 = New NORRARA.Visual.TextBox
        Me.txtP3 = New NORRARA.Visual.TextBox
        Me.txtP4 = New NORRARA.Visual.TextBox
        Me.txtP5 = New NORRARA.Visual.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.rbTabela = New System.Windows.Forms.RadioButton
        Me.rbMine = New System.Windows.Forms.RadioButton
        Me.rbGerente = New System.Windows.Forms.RadioButton
        Me.TabPageGeneral = New System.Windows.Forms.TabPage
        Me.GroupBoxDetails = New System.Windows.Forms.GroupBox
        Me.txtCod3 = New System.Windows.Forms.TextBox
        Me.txtCod2 = New NORRARA.Visual.TextBox
        Me.TextBoxCode = New System.Windows.Forms.TextBox
        Me.TextBoxName = New System.Windows.Forms.TextBox
        Me.TextBoxDescription = New System.Windows.Forms.TextBox
        Me.TextBoxNotes = New System.Windows.Forms.TextBox
        Me.TextBoxValue = New System.Windows.Forms.TextBox
        Me.TextBoxSearch = New NORRARA.Visual.TextBox
        Me.TextBoxFilter = New NORRARA.Visual.TextBox
        Me.TextBoxTitle = New NORRARA.Visual.TextBox
        Me.TextBoxAmount = New NORRARA.Visual.TextBox
        Me.LabelCode = New System.Windows.Forms.Label
        Me.LabelName = New System.Windows.Forms.Label
        Me.LabelDescription = New System.Windows.Forms.Label
        Me.LabelNotes = New System.Windows.Forms.Label
        Me.LabelValue = New System.Windows.Forms.Label
        Me.LabelSearch = New System.Windows.Forms.Label
        Me.LabelFilter = New System.Windows.Forms.Label
        Me.LabelTitle = New System.Windows.Forms.Label
        Me.LabelAmount = New System.Windows.Forms.Label
        Me.LabelStatus = New System.Windows.Forms.Label
        Me.LabelDate = New System.Windows.Forms.Label
        Me.LabelOwner = New System.Windows.Forms.Label
        Me.GroupBoxDivider = New System.Windows.Forms.GroupBox
        Me.GroupBoxPrimary = New System.Windows.Forms.GroupBox
        Me.GroupBoxSecondary = New System.Windows.Forms.GroupBox
        Me.GroupBoxTertiary = New System.Windows.Forms.GroupBox
        Me.TabPageOptions = New System.Windows.Forms.TabPage
        Me.TextBoxRemarks = New System.Windows.Forms.TextBox
        Me.TabPageHistory = New System.Windows.Forms.TabPage
        Me.GroupBoxOptions = New System.Windows.Forms.GroupBox
        Me.DiscountCheckBox = New NORRARA.Visual.CheckBox
        Me.InstallmentCheckBox = New NORRARA.Visual.CheckBox
        Me.PrintCheckBox = New NORRARA.Visual.CheckBox
        Me.ClosedCheckBox = New NORRARA.Visual.CheckBox
        Me.TaxCheckBox = New NORRARA.Visual.CheckBox
        Me.HintLabel = New System.Windows.Forms.Label
        Me.DescriptionTextBox = New NORRARA.Visual.TextBox
        Me.DescriptionLabel = New System.Windows.Forms.Label
        Me.ValueCaptionLabel = New System.Windows.Forms.Label
        Me.SecondaryAmountTextBox = New NORRARA.Visual.TextBox
        Me.SecondaryAmountLabel = New System.Windows.Forms.Label
        Me.ValueLabel = New System.Windows.Forms.Label
        Me.RateTextBox = New NORRARA.Visual.TextBox
        Me.RateLabel = New System.Windows.Forms.Label
        Me.CheckBoxActive = New NORRARA.Visual.CheckBox
        Me.CheckBoxLocked = New NORRARA.Visual.CheckBox
        Me.CheckBoxPrinted = New NORRARA.Visual.CheckBox
        Me.TextBoxReference = New NORRARA.Visual.TextBox
        Me.LabelReference = New System.Windows.Forms.Label
        Me.LabelOptions = New System.Windows.Forms.Label
        Me.GroupBoxStatus = New System.Windows.Forms.GroupBox
        Me.ButtonClose = New NORRARA.Visual.ButtonFechar
        Me.ButtonSave = New NORRARA.Visual.ButtonGravar
        Me.ButtonNew = New NORRARA.Visual.ButtonNovo
        Me.ButtonDelete = New NORRARA.Visual.ButtonExcluir
        Me.ButtonFirst = New NORRARA.Visual.ButtonPrimeiro
        Me.ButtonPrevious = New NORRARA.Visual.ButtonAnterior
        Me.ButtonNext = New NORRARA.Visual.ButtonProximo
        Me.ButtonLast = New NORRARA.Visual.ButtonUltimo
        Me.ButtonPrint = New NORRARA.Visual.ButtonImprimir
        Me.ButtonPrintPreview = New NORRARA.Visual.ButtonVisImpressao
        Me.ButtonLock = New NORRARA.Visual.ButtonBloquear
        Me.InfoFlag = New NORRARA.Visual.InfoFlag
        Me.LabelStatusCode = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.LabelStatusDate = New System.Windows.Forms.Label
        Me.LabelStatusUser = New System.Windows.Forms.Label
        Me.LabelStatusTime = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.TabControlMain.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPageGeneral.SuspendLayout()
        Me.GroupBoxDetails.SuspendLayout()
        Me.TabPageOptions.SuspendLayout()
        Me.TabPageHistory.SuspendLayout()
        Me.GroupBoxOptions.SuspendLayout()
        Me.GroupBoxStatus.SuspendLayout()
        CType(Me.InfoFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbEndosso
        '
        Me.cmbEndosso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEndosso.Location = New System.Drawing.Point(138, 64)
        Me.cmbEndosso.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.cmbEndosso.Name = StringResources.GetCachedString(1277082930)
        Me.cmbEndosso.Size = New System.Drawing.Size(238, 21)
        Me.cmbEndosso.TabIndex = 9
        '
        'txtApolice
        '
        Me.txtApolice.Location = New System.Drawing.Point(468, 9)
        Me.txtApolice.MaxLength = 0
        Me.txtApolice.Name = StringResources.GetCachedString(1277082880)
        Me.txtApolice.ReadOnly = True
        Me.txtApolice.Size = New System.Drawing.Size(141, 20)
        Me.txtApolice.TabIndex = 5
        Me.txtApolice.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtEmissao)
        Me.GroupBox1.Controls.Add(Me.ComboBox4)
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Location = New System.Drawing.Point(382, 64)
        Me.GroupBox1.Name = StringResources.GetCachedString(1277082901)
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.Size = New System.Drawing.Size(228, 94)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = StringResources.GetCachedString(1277082987)
        '
        'txtEmissao
        '
        Me.txtEmissao.Location = New System.Drawing.Point(86, 66)
        Me.txtEmissao.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.txtEmissao.MaxLength = 0
        Me.txtEmissao.Name = StringResources.GetCachedString(1277082951)
        Me.txtEmissao.ReadOnly = True
        Me.txtEmissao.Size = New System.Drawing.Size(136, 20)
        Me.txtEmissao.TabIndex = 5
        Me.txtEmissao.TabStop = False
        '
        'ComboBox4
        '
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.Location = New System.Drawing.Point(86, 42)
        Me.ComboBox4.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.ComboBox4.Name = StringResources.GetCachedString(1277082272)
        Me.ComboBox4.Size = New System.Drawing.Size(136, 21)
        Me.ComboBox4.TabIndex = 3
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Location = New System.Drawing.Point(86, 18)
        Me.ComboBox1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.ComboBox1.Name = StringResources.GetCachedString(1277082292)
        Me.ComboBox1.Size = New System.Drawing.Size(136, 21)
        Me.ComboBox1.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(35, 69)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0)
        Me.Label10.Name = StringResources.GetCachedString(1277082258)
        Me.Label10.Size = New System.Drawing.Size(48, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = StringResources.GetCachedString(1277082351)
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(2, 45)
        Me.Label9.Margin = New System.Windows.Forms.Padding(0)
        Me.Label9.Name = StringResources.GetCachedString(1277082364)
        Me.Label9.Size = New System.Drawing.Size(81, 13)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = StringResources.GetCachedString(1277082324)
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(9, 21)
        Me.Label8.Margin = New System.Windows.Forms.Padding(0)
        Me.Label8.Name = StringResources.GetCachedString(1277082153)
        Me.Label8.Size = New System.Drawing.Size(74, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = StringResources.GetCachedString(1277082119)
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'gpbTotais
        '
        Me.gpbTotais.Location = New System.Drawing.Point(-54, 28)
        Me.gpbTotais.Name = StringResources.GetCachedString(1276942303)
        Me.gpbTotais.Padding = New System.Windows.Forms.Padding(0)
        Me.gpbTotais.Size = New System.Drawing.Size(724, 10)
        Me.gpbTotais.TabIndex = 76
        Me.gpbTotais.TabStop = False
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.Location = New System.Drawing.Point(138, 88)
        Me.ComboBox3.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.ComboBox3.Name = StringResources.GetCachedString(1277082136)
        Me.ComboBox3.Size = New System.Drawing.Size(238, 21)
        Me.ComboBox3.TabIndex = 11
        '
        'txtRevenda
        '
        Me.txtRevenda.CaracterEspecialPermitir = ""
        Me.txtRevenda.Location = New System.Drawing.Point(138, 9)
        Me.txtRevenda.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.txtRevenda.MaxLength = 5
        Me.txtRevenda.Name = StringResources.GetCachedString(1276819457)
        Me.txtRevenda.Size = New System.Drawing.Size(49, 20)
        Me.txtRevenda.TabIndex = 1
        Me.txtRevenda.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'txtSeguradora
        '
        Me.txtSeguradora.CaracterEspecialPermitir = ""
        Me.txtSeguradora.Location = New System.Drawing.Point(190, 9)
        Me.txtSeguradora.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.txtSeguradora.MaxLength = 2
        Me.txtSeguradora.Name = StringResources.GetCachedString(1277082223)
        Me.txtSeguradora.Size = New System.Drawing.Size(22, 20)
        Me.txtSeguradora.TabIndex = 2
        Me.txtSeguradora.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'cmbPagamento
        '
        Me.cmbPagamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPagamento.Location = New System.Drawing.Point(138, 112)
        Me.cmbPagamento.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.cmbPagamento.Name = StringResources.GetCachedString(1277082239)
        Me.cmbPagamento.Size = New System.Drawing.Size(238, 21)
        Me.cmbPagamento.TabIndex = 13
        '
        'btnPesqRapida
        '
        Me.btnPesqRapida.Location = New System.Drawing.Point(214, 8)
        Me.btnPesqRapida.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPesqRapida.Name = StringResources.GetCachedString(1277082202)
        Me.btnPesqRapida.TabIndex = 3
        Me.btnPesqRapida.TabStop = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(138, 42)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TextBox1.MaxLength = 40
        Me.TextBox1.Name = StringResources.GetCachedString(1276819506)
        Me.TextBox1.Size = New System.Drawing.Size(471, 20)
        Me.TextBox1.TabIndex = 7
        '
        'TabControlMain
        '
        Me.TabControlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControlMain.Controls.Add(Me.TabPage1)
        Me.TabControlMain.Controls.Add(Me.TabPageGeneral)
        Me.TabControlMain.Controls.Add(Me.TabPageOptions)
        Me.TabControlMain.Controls.Add(Me.TabPageHistory)
        Me.TabControlMain.ItemSize = New System.Drawing.Size(42, 18)
        Me.TabControlMain.Location = New System.Drawing.Point(6, 143)
        Me.TabControlMain.Name = StringResources.GetCachedString(1276822858)
        Me.TabControlMain.SelectedIndex = 0
        Me.TabControlMain.Size = New System.Drawing.Size(610, 388)
        Me.TabControlMain.TabIndex = 15
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = StringResources.GetCachedString(1276822874)
        Me.TabPage1.Size = New System.Drawing.Size(602, 362)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = StringResources.GetCachedString(1276990798)
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.DetailTextBox)
        Me.GroupBox4.Controls.Add(Me.DetailLabel)
        Me.GroupBox4.Controls.Add(Me.chbColuna1)
        Me.GroupBox4.Controls.Add(Me.chbColuna2)
        Me.GroupBox4.Controls.Add(Me.cmbColuna2)
        Me.GroupBox4.Controls.Add(Me.cmbColuna1)
        Me.GroupBox4.Controls.Add(Me.CheckBox5)
        Me.GroupBox4.Controls.Add(Me.CheckBox4)
        Me.GroupBox4.Controls.Add(Me.CheckBox3)
        Me.GroupBox4.Controls.Add(Me.GroupBox2)
        Me.GroupBox4.Controls.Add(Me.cmbLinha3)
        Me.GroupBox4.Controls.Add(Me.cmbLinha2)
        Me.GroupBox4.Controls.Add(Me.chbLinha1)
        Me.GroupBox4.Controls.Add(Me.chbLinha2)
        Me.GroupBox4.Controls.Add(Me.btnAcao)
        Me.GroupBox4.Controls.Add(Me.chbLinha3)
        Me.GroupBox4.Controls.Add(Me.CheckBox6)
        Me.GroupBox4.Controls.Add(Me.chbGridLinha3)
        Me.GroupBox4.Controls.Add(Me.txtP0)
        Me.GroupBox4.Controls.Add(Me.txtP1)
        Me.GroupBox4.Controls.Add(Me.txtP2)
        Me.GroupBox4.Controls.Add(Me.txtP3)
        Me.GroupBox4.Controls.Add(Me.txtP4)
        Me.GroupBox4.Controls.Add(Me.txtP5)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.Label23)
        Me.GroupBox4.Controls.Add(Me.GroupBox3)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox4.Name = StringResources.GetCachedString(1276987093)
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox4.Size = New System.Drawing.Size(602, 362)
        Me.GroupBox4.TabIndex = 13
        Me.GroupBox4.TabStop = False
        '
        'DetailTextBox
        '
        Me.DetailTextBox.CaracterEspecialPermitir = ""
        Me.DetailTextBox.Location = New System.Drawing.Point(496, 305)
        Me.DetailTextBox.MaxLength = 10
        Me.DetailTextBox.Name = StringResources.GetCachedString(1277082536)
        Me.DetailTextBox.Size = New System.Drawing.Size(82, 20)
        Me.DetailTextBox.TabIndex = 30
        Me.DetailTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.DetailTextBox.Visible = False
        '
        'DetailLabel
        '
        Me.DetailLabel.AutoSize = True
        Me.DetailLabel.Location = New System.Drawing.Point(387, 308)
        Me.DetailLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DetailLabel.Name = StringResources.GetCachedString(1277082502)
        Me.DetailLabel.Size = New System.Drawing.Size(106, 13)
        Me.DetailLabel.TabIndex = 31
        Me.DetailLabel.Text = StringResources.GetCachedString(1277082524)
        Me.DetailLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.DetailLabel.Visible = False
        '
        'chbColuna1
        '
        Me.chbColuna1.AutoSize = True
        Me.chbColuna1.Location = New System.Drawing.Point(9, 88)
        Me.chbColuna1.Name = StringResources.GetCachedString(1277082619)
        Me.chbColuna1.Size = New System.Drawing.Size(212, 17)
        Me.chbColuna1.TabIndex = 6
        Me.chbColuna1.Text = StringResources.GetCachedString(1277082575)
        '
        'chbColuna2
        '
        Me.chbColuna2.AutoSize = True
        Me.chbColuna2.Location = New System.Drawing.Point(9, 64)
        Me.chbColuna2.Name = StringResources.GetCachedString(1277082421)
        Me.chbColuna2.Size = New System.Drawing.Size(190, 17)
        Me.chbColuna2.TabIndex = 4
        Me.chbColuna2.Text = StringResources.GetCachedString(1277082378)
        '
        'cmbColuna2
        '
        Me.cmbColuna2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbColuna2.Location = New System.Drawing.Point(249, 62)
        Me.cmbColuna2.Name = StringResources.GetCachedString(1277082477)
        Me.cmbColuna2.Size = New System.Drawing.Size(348, 21)
        Me.cmbColuna2.TabIndex = 5
        Me.cmbColuna2.Visible = False
        '
        'cmbColuna1
        '
        Me.cmbColuna1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbColuna1.Location = New System.Drawing.Point(249, 86)
        Me.cmbColuna1.Name = StringResources.GetCachedString(1277082434)
        Me.cmbColuna1.Size = New System.Drawing.Size(348, 21)
        Me.cmbColuna1.TabIndex = 7
        Me.cmbColuna1.Visible = False
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(129, 285)
        Me.CheckBox5.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.CheckBox5.Name = StringResources.GetCachedString(1277082454)
        Me.CheckBox5.Size = New System.Drawing.Size(451, 17)
        Me.CheckBox5.TabIndex = 22
        Me.CheckBox5.Text = StringResources.GetCachedString(1277081768)
        Me.CheckBox5.Visible = False
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(129, 268)
        Me.CheckBox4.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.CheckBox4.Name = StringResources.GetCachedString(1277081799)
        Me.CheckBox4.Size = New System.Drawing.Size(413, 17)
        Me.CheckBox4.TabIndex = 21
        Me.CheckBox4.Text = StringResources.GetCachedString(1277081817)
        Me.CheckBox4.Visible = False
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(129, 251)
        Me.CheckBox3.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.CheckBox3.Name = StringResources.GetCachedString(1277081710)
        Me.CheckBox3.Size = New System.Drawing.Size(253, 17)
        Me.CheckBox3.TabIndex = 20
        Me.CheckBox3.Text = StringResources.GetCachedString(1277081673)
        Me.CheckBox3.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(-15, 105)
        Me.GroupBox2.Name = StringResources.GetCachedString(1277081986)
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox2.Size = New System.Drawing.Size(724, 10)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        '
        'cmbLinha3
        '
        Me.cmbLinha3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLinha3.Location = New System.Drawing.Point(249, 38)
        Me.cmbLinha3.Name = StringResources.GetCachedString(1277082002)
        Me.cmbLinha3.Size = New System.Drawing.Size(348, 21)
        Me.cmbLinha3.TabIndex = 3
        Me.cmbLinha3.Visible = False
        '
        'cmbLinha2
        '
        Me.cmbLinha2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLinha2.Location = New System.Drawing.Point(249, 14)
        Me.cmbLinha2.Name = StringResources.GetCachedString(1277082083)
        Me.cmbLinha2.Size = New System.Drawing.Size(348, 21)
        Me.cmbLinha2.TabIndex = 1
        Me.cmbLinha2.Visible = False
        '
        'chbLinha1
        '
        Me.chbLinha1.AutoSize = True
        Me.chbLinha1.Location = New System.Drawing.Point(129, 234)
        Me.chbLinha1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.chbLinha1.Name = StringResources.GetCachedString(1277082097)
        Me.chbLinha1.Size = New System.Drawing.Size(189, 17)
        Me.chbLinha1.TabIndex = 19
        Me.chbLinha1.Text = StringResources.GetCachedString(1277082060)
        Me.chbLinha1.Visible = False
        '
        'chbLinha2
        '
        Me.chbLinha2.AutoSize = True
        Me.chbLinha2.Location = New System.Drawing.Point(9, 16)
        Me.chbLinha2.Name = StringResources.GetCachedString(1277081910)
        Me.chbLinha2.Size = New System.Drawing.Size(242, 17)
        Me.chbLinha2.TabIndex = 0
        Me.chbLinha2.Text = StringResources.GetCachedString(1277081875)
        '
        'btnAcao
        '
        Me.btnAcao.AutoSize = True
        Me.btnAcao.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnAcao.Location = New System.Drawing.Point(483, 133)
        Me.btnAcao.Name = StringResources.GetCachedString(1277081923)
        Me.btnAcao.Size = New System.Drawing.Size(109, 23)
        Me.btnAcao.TabIndex = 17
        Me.btnAcao.TabStop = False
        Me.btnAcao.Text = StringResources.GetCachedString(1277081951)
        '
        'chbLinha3
        '
        Me.chbLinha3.AutoSize = True
        Me.chbLinha3.Location = New System.Drawing.Point(390, 205)
        Me.chbLinha3.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.chbLinha3.Name = StringResources.GetCachedString(1277085370)
        Me.chbLinha3.Size = New System.Drawing.Size(154, 17)
        Me.chbLinha3.TabIndex = 25
        Me.chbLinha3.Text = StringResources.GetCachedString(1277085327)
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(128, 169)
        Me.CheckBox6.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.CheckBox6.Name = StringResources.GetCachedString(1276986460)
        Me.CheckBox6.Size = New System.Drawing.Size(423, 17)
        Me.CheckBox6.TabIndex = 24
        Me.CheckBox6.Text = StringResources.GetCachedString(1277085422)
        '
        'chbGridLinha3
        '
        Me.chbGridLinha3.AutoSize = True
        Me.chbGridLinha3.Location = New System.Drawing.Point(9, 40)
        Me.chbGridLinha3.Name = StringResources.GetCachedString(1277085245)
        Me.chbGridLinha3.Size = New System.Drawing.Size(229, 17)
        Me.chbGridLinha3.TabIndex = 2
        Me.chbGridLinha3.Text = StringResources.GetCachedString(1277085209)
        '
        'txtP0
        '
        Me.txtP0.CaracterEspecialPermitir = ""
        Me.txtP0.Location = New System.Drawing.Point(390, 144)
        Me.txtP0.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.txtP0.MaxLength = 10
        Me.txtP0.Name = StringResources.GetCachedString(1277085256)
        Me.txtP0.Size = New System.Drawing.Size(82, 20)
        Me.txtP0.TabIndex = 16
        Me.txtP0.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'txtP1
        '
        Me.txtP1.CaracterEspecialPermitir = ""
        Me.txtP1.Location = New System.Drawing.Point(390, 121)
        Me.txtP1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.txtP1.MaxLength = 10
        Me.txtP1.Name = StringResources.GetCachedString(1277085279)
        Me.txtP1.Size = New System.Drawing.Size(82, 20)
        Me.txtP1.TabIndex = 14
        Me.txtP1.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'txtP2
        '
        Me.txtP2.CaracterEspecialPermitir = ""
        Me.txtP2.Location = New System.Drawing.Point(129, 121)
        Me.txtP2.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.txtP2.MaxLength = 10
        Me.txtP2.Name = StringResources.GetCachedString(1277085616)
        Me.txtP2.Size = New System.Drawing.Size(82, 20)
        Me.txtP2.TabIndex = 10
        Me.txtP2.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'txtP3
        '
        Me.txtP3.CaracterEspecialPermitir = ""
        Me.txtP3.Location = New System.Drawing.Point(129, 144)
        Me.txtP3.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.txtP3.MaxLength = 10
        Me.txtP3.Name = StringResources.GetCachedString(1277085574)
        Me.txtP3.Size = New System.Drawing.Size(82, 20)
        Me.txtP3.TabIndex = 12
        Me.txtP3.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'txtP4
        '
        Me.txtP4.CaracterEspecialPermitir = ""
        Me.txtP4.Location = New System.Drawing.Point(129, 305)
        Me.txtP4.MaxLength = 10
        Me.txtP4.Name = StringResources.GetCachedString(1277085591)
        Me.txtP4.Size = New System.Drawing.Size(82, 20)
        Me.txtP4.TabIndex = 27
        Me.txtP4.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.txtP4.Visible = False
        '
        'txtP5
        '
        Me.txtP5.CaracterEspecialPermitir = ""
        Me.txtP5.Location = New System.Drawing.Point(295, 305)
        Me.txtP5.MaxLength = 10
        Me.txtP5.Name = StringResources.GetCachedString(1277085664)
        Me.txtP5.Size = New System.Drawing.Size(82, 20)
        Me.txtP5.TabIndex = 29
        Me.txtP5.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.txtP5.Visible = False
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.SystemColors.GrayText
        Me.Label7.Location = New System.Drawing.Point(6, 328)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0)
        Me.Label7.Name = StringResources.GetCachedString(1277085680)
        Me.Label7.Size = New System.Drawing.Size(589, 29)
        Me.Label7.TabIndex = 30
        Me.Label7.Text = StringResources.GetCachedString(1277085636)
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(70, 308)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = StringResources.GetCachedString(1277084817)
        Me.Label6.Size = New System.Drawing.Size(56, 13)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = StringResources.GetCachedString(1277084898)
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label6.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(214, 308)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = StringResources.GetCachedString(1277084915)
        Me.Label5.Size = New System.Drawing.Size(78, 13)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = StringResources.GetCachedString(1277084867)
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label5.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(62, 147)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = StringResources.GetCachedString(1277084887)
        Me.Label4.Size = New System.Drawing.Size(64, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = StringResources.GetCachedString(1277084708)
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(49, 124)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = StringResources.GetCachedString(1277084731)
        Me.Label3.Size = New System.Drawing.Size(77, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = StringResources.GetCachedString(1277084681)
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(277, 124)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = StringResources.GetCachedString(1277084701)
        Me.Label2.Size = New System.Drawing.Size(110, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = StringResources.GetCachedString(1277084796)
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(340, 147)
        Me.Label23.Margin = New System.Windows.Forms.Padding(0)
        Me.Label23.Name = StringResources.GetCachedString(1277084763)
        Me.Label23.Size = New System.Drawing.Size(47, 13)
        Me.Label23.TabIndex = 15
        Me.Label23.Text = StringResources.GetCachedString(1277085102)
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rbTabela)
        Me.GroupBox3.Controls.Add(Me.rbMine)
        Me.GroupBox3.Controls.Add(Me.rbGerente)
        Me.GroupBox3.Location = New System.Drawing.Point(129, 189)
        Me.GroupBox3.Name = StringResources.GetCachedString(1277085112)
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox3.Size = New System.Drawing.Size(237, 39)
        Me.GroupBox3.TabIndex = 18
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = StringResources.GetCachedString(1277085078)
        '
        'rbTabela
        '
        Me.rbTabela.AutoSize = True
        Me.rbTabela.Location = New System.Drawing.Point(110, 16)
        Me.rbTabela.Name = StringResources.GetCachedString(1277085122)
        Me.rbTabela.Size = New System.Drawing.Size(45, 17)
        Me.rbTabela.TabIndex = 2
        Me.rbTabela.TabStop = True
        Me.rbTabela.Text = StringResources.GetCachedString(1276843242)
        Me.rbTabela.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rbMine
        '
        Me.rbMine.AutoSize = True
        Me.rbMine.Location = New System.Drawing.Point(62, 16)
        Me.rbMine.Name = StringResources.GetCachedString(1277085148)
        Me.rbMine.Size = New System.Drawing.Size(42, 17)
        Me.rbMine.TabIndex = 1
        Me.rbMine.TabStop = True
        Me.rbMine.Text = StringResources.GetCachedString(1276843248)
        Me.rbMine.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rbGerente
        '
        Me.rbGerente.AutoSize = True
        Me.rbGerente.Checked = True
        Me.rbGerente.Location = New System.Drawing.Point(9, 16)
        Me.rbGerente.Name = StringResources.GetCachedString(1277084990)
        Me.rbGerente.Size = New System.Drawing.Size(47, 17)
        Me.rbGerente.TabIndex = 0
        Me.rbGerente.TabStop = True
        Me.rbGerente.Text = StringResources.GetCachedString(1277001954)
        Me.rbGerente.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPageGeneral
        '
        Me.TabPageGeneral.Controls.Add(Me.GroupBoxDetails)
        Me.TabPageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.TabPageGeneral.Name = StringResources.GetCachedString(1276822231)
        Me.TabPageGeneral.Size = New System.Drawing.Size(602, 362)
        Me.TabPageGeneral.TabIndex = 1
        Me.TabPageGeneral.Text = StringResources.GetCachedString(1277084953)
        '
        'GroupBoxDetails
        '
        Me.GroupBoxDetails.AutoSize = True
        Me.GroupBoxDetails.Controls.Add(Me.txtCod3)
        Me.GroupBoxDetails.Controls.Add(Me.txtCod2)
        Me.GroupBoxDetails.Controls.Add(Me.TextBoxCode)
        Me.GroupBoxDetails.Controls.Add(Me.TextBoxName)
        Me.GroupBoxDetails.Controls.Add(Me.TextBoxDescription)
        Me.GroupBoxDetails.Controls.Add(Me.TextBoxNotes)
        Me.GroupBoxDetails.Controls.Add(Me.TextBoxValue)
        Me.GroupBoxDetails.Controls.Add(Me.TextBoxSearch)
        Me.GroupBoxDetails.Controls.Add(Me.TextBoxFilter)
        Me.GroupBoxDetails.Controls.Add(Me.TextBoxTitle)
        Me.GroupBoxDetails.Controls.Add(Me.TextBoxAmount)
        Me.GroupBoxDetails.Controls.Add(Me.LabelCode)
        Me.GroupBoxDetails.Controls.Add(Me.LabelName)
        Me.GroupBoxDetails.Controls.Add(Me.LabelDescription)
        Me.GroupBoxDetails.Controls.Add(Me.LabelNotes)
        Me.GroupBoxDetails.Controls.Add(Me.LabelValue)
        Me.GroupBoxDetails.Controls.Add(Me.LabelSearch)
        Me.GroupBoxDetails.Controls.Add(Me.LabelFilter)
        Me.GroupBoxDetails.Controls.Add(Me.LabelTitle)
        Me.GroupBoxDetails.Controls.Add(Me.LabelAmount)
        Me.GroupBoxDetails.Controls.Add(Me.LabelStatus)
        Me.GroupBoxDetails.Controls.Add(Me.LabelDate)
        Me.GroupBoxDetails.Controls.Add(Me.LabelOwner)
        Me.GroupBoxDetails.Controls.Add(Me.GroupBoxDivider)
        Me.GroupBoxDetails.Controls.Add(Me.GroupBoxPrimary)
        Me.GroupBoxDetails.Controls.Add(Me.GroupBoxSecondary)
        Me.GroupBoxDetails.Controls.Add(Me.GroupBoxTertiary)
        Me.GroupBoxDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxDetails.Location = New System.Drawing.Point(0, 0)
        Me.GroupBoxDetails.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBoxDetails.Name = StringResources.GetCachedString(1277085032)
        Me.GroupBoxDetails.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxDetails.Size = New System.Drawing.Size(602, 362)
        Me.GroupBoxDetails.TabIndex = 0
        Me.GroupBoxDetails.TabStop = False
        '
        'txtCod3
        '
        Me.txtCod3.Location = New System.Drawing.Point(130, 16)
        Me.txtCod3.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.txtCod3.MaxLength = 254
        Me.txtCod3.Name = StringResources.GetCachedString(1277085054)
        Me.txtCod3.Size = New System.Drawing.Size(466, 20)
        Me.txtCod3.TabIndex = 1
        '
        'txtCod2
        '
        Me.txtCod2.CaracterEspecialPermitir = ""
        Me.txtCod2.Location = New System.Drawing.Point(130, 60)
        Me.txtCod2.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.txtCod2.MaxLength = 254
        Me.txtCod2.Name = StringResources.GetCachedString(1277085007)
        Me.txtCod2.Size = New System.Drawing.Size(467, 20)
        Me.txtCod2.TabIndex = 4
        Me.txtCod2.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'TextBoxCode
        '
        Me.TextBoxCode.Location = New System.Drawing.Point(130, 311)
        Me.TextBoxCode.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TextBoxCode.MaxLength = 254
        Me.TextBoxCode.Name = StringResources.GetCachedString(1277085016)
        Me.TextBoxCode.Size = New System.Drawing.Size(467, 20)
        Me.TextBoxCode.TabIndex = 25
        Me.TextBoxCode.Visible = False
        '
        'TextBoxName
        '
        Me.TextBoxName.Location = New System.Drawing.Point(130, 254)
        Me.TextBoxName.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TextBoxName.MaxLength = 254
        Me.TextBoxName.Name = StringResources.GetCachedString(1277084332)
        Me.TextBoxName.Size = New System.Drawing.Size(467, 20)
        Me.TextBoxName.TabIndex = 21
        Me.TextBoxName.Visible = False
        '
        'TextBoxDescription
        '
        Me.TextBoxDescription.Location = New System.Drawing.Point(130, 196)
        Me.TextBoxDescription.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TextBoxDescription.MaxLength = 254
        Me.TextBoxDescription.Name = StringResources.GetCachedString(1277084288)
        Me.TextBoxDescription.Size = New System.Drawing.Size(467, 20)
        Me.TextBoxDescription.TabIndex = 17
        Me.TextBoxDescription.Visible = False
        '
        'TextBoxNotes
        '
        Me.TextBoxNotes.Location = New System.Drawing.Point(130, 138)
        Me.TextBoxNotes.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TextBoxNotes.MaxLength = 254
        Me.TextBoxNotes.Name = StringResources.GetCachedString(1277084308)
        Me.TextBoxNotes.Size = New System.Drawing.Size(467, 20)
        Me.TextBoxNotes.TabIndex = 12
        Me.TextBoxNotes.Visible = False
        '
        'TextBoxValue
        '
        Me.TextBoxValue.Location = New System.Drawing.Point(130, 83)
        Me.TextBoxValue.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TextBoxValue.MaxLength = 254
        Me.TextBoxValue.Name = StringResources.GetCachedString(1277084392)
        Me.TextBoxValue.Size = New System.Drawing.Size(467, 20)
        Me.TextBoxValue.TabIndex = 6
        Me.TextBoxValue.Visible = False
        '
        'TextBoxSearch
        '
        Me.TextBoxSearch.CaracterEspecialPermitir = ""
        Me.TextBoxSearch.Location = New System.Drawing.Point(130, 115)
        Me.TextBoxSearch.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TextBoxSearch.MaxLength = 254
        Me.TextBoxSearch.Name = StringResources.GetCachedString(1277084412)
        Me.TextBoxSearch.Size = New System.Drawing.Size(467, 20)
        Me.TextBoxSearch.TabIndex = 10
        Me.TextBoxSearch.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'TextBoxFilter
        '
        Me.TextBoxFilter.CaracterEspecialPermitir = ""
        Me.TextBoxFilter.Location = New System.Drawing.Point(130, 173)
        Me.TextBoxFilter.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TextBoxFilter.MaxLength = 254
        Me.TextBoxFilter.Name = StringResources.GetCachedString(1277084361)
        Me.TextBoxFilter.Size = New System.Drawing.Size(467, 20)
        Me.TextBoxFilter.TabIndex = 15
        Me.TextBoxFilter.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'TextBoxTitle
        '
        Me.TextBoxTitle.CaracterEspecialPermitir = ""
        Me.TextBoxTitle.Location = New System.Drawing.Point(130, 231)
        Me.TextBoxTitle.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TextBoxTitle.MaxLength = 254
        Me.TextBoxTitle.Name = StringResources.GetCachedString(1277084378)
        Me.TextBoxTitle.Size = New System.Drawing.Size(467, 20)
        Me.TextBoxTitle.TabIndex = 19
        Me.TextBoxTitle.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'TextBoxAmount
        '
        Me.TextBoxAmount.CaracterEspecialPermitir = ""
        Me.TextBoxAmount.Location = New System.Drawing.Point(130, 288)
        Me.TextBoxAmount.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TextBoxAmount.MaxLength = 254
        Me.TextBoxAmount.Name = StringResources.GetCachedString(1277084199)
        Me.TextBoxAmount.Size = New System.Drawing.Size(467, 20)
        Me.TextBoxAmount.TabIndex = 23
        Me.TextBoxAmount.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'LabelCode
        '
        Me.LabelCode.AutoSize = True
        Me.LabelCode.Location = New System.Drawing.Point(82, 19)
        Me.LabelCode.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelCode.Name = StringResources.GetCachedString(1277084208)
        Me.LabelCode.Size = New System.Drawing.Size(45, 13)
        Me.LabelCode.TabIndex = 0
        Me.LabelCode.Text = StringResources.GetCachedString(1276979151)
        Me.LabelCode.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelName
        '
        Me.LabelName.AutoSize = True
        Me.LabelName.Location = New System.Drawing.Point(9, 39)
        Me.LabelName.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelName.Name = StringResources.GetCachedString(1277084161)
        Me.LabelName.Size = New System.Drawing.Size(585, 13)
        Me.LabelName.TabIndex = 2
        Me.LabelName.Text = StringResources.GetCachedString(1277084258)
        Me.LabelName.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LabelDescription
        '
        Me.LabelDescription.AutoSize = True
        Me.LabelDescription.Location = New System.Drawing.Point(23, 314)
        Me.LabelDescription.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelDescription.Name = StringResources.GetCachedString(1277084575)
        Me.LabelDescription.Size = New System.Drawing.Size(104, 13)
        Me.LabelDescription.TabIndex = 24
        Me.LabelDescription.Text = StringResources.GetCachedString(1277084659)
        Me.LabelDescription.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LabelDescription.Visible = False
        '
        'LabelNotes
        '
        Me.LabelNotes.AutoSize = True
        Me.LabelNotes.Location = New System.Drawing.Point(18, 291)
        Me.LabelNotes.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelNotes.Name = StringResources.GetCachedString(1277084617)
        Me.LabelNotes.Size = New System.Drawing.Size(109, 13)
        Me.LabelNotes.TabIndex = 22
        Me.LabelNotes.Text = StringResources.GetCachedString(1277084634)
        Me.LabelNotes.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelValue
        '
        Me.LabelValue.AutoSize = True
        Me.LabelValue.Location = New System.Drawing.Point(21, 257)
        Me.LabelValue.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelValue.Name = StringResources.GetCachedString(1277084471)
        Me.LabelValue.Size = New System.Drawing.Size(104, 13)
        Me.LabelValue.TabIndex = 20
        Me.LabelValue.Text = StringResources.GetCachedString(1277084427)
        Me.LabelValue.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LabelValue.Visible = False
        '
        'LabelSearch
        '
        Me.LabelSearch.AutoSize = True
        Me.LabelSearch.Location = New System.Drawing.Point(18, 234)
        Me.LabelSearch.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelSearch.Name = StringResources.GetCachedString(1277084513)
        Me.LabelSearch.Size = New System.Drawing.Size(109, 13)
        Me.LabelSearch.TabIndex = 18
        Me.LabelSearch.Text = StringResources.GetCachedString(1277084634)
        Me.LabelSearch.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelFilter
        '
        Me.LabelFilter.AutoSize = True
        Me.LabelFilter.Location = New System.Drawing.Point(23, 199)
        Me.LabelFilter.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelFilter.Name = StringResources.GetCachedString(1277084530)
        Me.LabelFilter.Size = New System.Drawing.Size(104, 13)
        Me.LabelFilter.TabIndex = 16
        Me.LabelFilter.Text = StringResources.GetCachedString(1277084486)
        Me.LabelFilter.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LabelFilter.Visible = False
        '
        'LabelTitle
        '
        Me.LabelTitle.AutoSize = True
        Me.LabelTitle.Location = New System.Drawing.Point(18, 176)
        Me.LabelTitle.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelTitle.Name = StringResources.GetCachedString(1277084508)
        Me.LabelTitle.Size = New System.Drawing.Size(109, 13)
        Me.LabelTitle.TabIndex = 14
        Me.LabelTitle.Text = StringResources.GetCachedString(1277084634)
        Me.LabelTitle.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelAmount
        '
        Me.LabelAmount.AutoSize = True
        Me.LabelAmount.Location = New System.Drawing.Point(23, 141)
        Me.LabelAmount.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelAmount.Name = StringResources.GetCachedString(1277083817)
        Me.LabelAmount.Size = New System.Drawing.Size(104, 13)
        Me.LabelAmount.TabIndex = 11
        Me.LabelAmount.Text = StringResources.GetCachedString(1277083837)
        Me.LabelAmount.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LabelAmount.Visible = False
        '
        'LabelStatus
        '
        Me.LabelStatus.AutoSize = True
        Me.LabelStatus.Location = New System.Drawing.Point(18, 118)
        Me.LabelStatus.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelStatus.Name = StringResources.GetCachedString(1277083803)
        Me.LabelStatus.Size = New System.Drawing.Size(109, 13)
        Me.LabelStatus.TabIndex = 9
        Me.LabelStatus.Text = StringResources.GetCachedString(1277084634)
        Me.LabelStatus.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelDate
        '
        Me.LabelDate.AutoSize = True
        Me.LabelDate.Location = New System.Drawing.Point(23, 86)
        Me.LabelDate.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelDate.Name = StringResources.GetCachedString(1277083876)
        Me.LabelDate.Size = New System.Drawing.Size(104, 13)
        Me.LabelDate.TabIndex = 5
        Me.LabelDate.Text = StringResources.GetCachedString(1277083896)
        Me.LabelDate.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LabelDate.Visible = False
        '
        'LabelOwner
        '
        Me.LabelOwner.AutoSize = True
        Me.LabelOwner.Location = New System.Drawing.Point(18, 63)
        Me.LabelOwner.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelOwner.Name = StringResources.GetCachedString(1277083862)
        Me.LabelOwner.Size = New System.Drawing.Size(109, 13)
        Me.LabelOwner.TabIndex = 3
        Me.LabelOwner.Text = StringResources.GetCachedString(1277084634)
        Me.LabelOwner.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBoxDivider
        '
        Me.GroupBoxDivider.Location = New System.Drawing.Point(-17, 272)
        Me.GroupBoxDivider.Name = StringResources.GetCachedString(1277083683)
        Me.GroupBoxDivider.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxDivider.Size = New System.Drawing.Size(724, 10)
        Me.GroupBoxDivider.TabIndex = 96
        Me.GroupBoxDivider.TabStop = False
        '
        'GroupBoxPrimary
        '
        Me.GroupBoxPrimary.Location = New System.Drawing.Point(-17, 215)
        Me.GroupBoxPrimary.Name = StringResources.GetCachedString(1277083699)
        Me.GroupBoxPrimary.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxPrimary.Size = New System.Drawing.Size(724, 10)
        Me.GroupBoxPrimary.TabIndex = 95
        Me.GroupBoxPrimary.TabStop = False
        '
        'GroupBoxSecondary
        '
        Me.GroupBoxSecondary.Location = New System.Drawing.Point(-29, 157)
        Me.GroupBoxSecondary.Name = StringResources.GetCachedString(1277083651)
        Me.GroupBoxSecondary.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxSecondary.Size = New System.Drawing.Size(724, 10)
        Me.GroupBoxSecondary.TabIndex = 94
        Me.GroupBoxSecondary.TabStop = False
        '
        'GroupBoxTertiary
        '
        Me.GroupBoxTertiary.Location = New System.Drawing.Point(-20, 100)
        Me.GroupBoxTertiary.Name = StringResources.GetCachedString(1276942308)
        Me.GroupBoxTertiary.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxTertiary.Size = New System.Drawing.Size(724, 10)
        Me.GroupBoxTertiary.TabIndex = 93
        Me.GroupBoxTertiary.TabStop = False
        '
        'TabPageOptions
        '
        Me.TabPageOptions.Controls.Add(Me.TextBoxRemarks)
        Me.TabPageOptions.Location = New System.Drawing.Point(4, 22)
        Me.TabPageOptions.Name = StringResources.GetCachedString(1276821662)
        Me.TabPageOptions.Size = New System.Drawing.Size(602, 362)
        Me.TabPageOptions.TabIndex = 2
        Me.TabPageOptions.Text = StringResources.GetCachedString(1276672639)
        '
        'TextBoxRemarks
        '
        Me.TextBoxRemarks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxRemarks.Location = New System.Drawing.Point(0, 0)
        Me.TextBoxRemarks.MaxLength = 0
        Me.TextBoxRemarks.Multiline = True
        Me.TextBoxRemarks.Name = StringResources.GetCachedString(1276820269)
        Me.TextBoxRemarks.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxRemarks.Size = New System.Drawing.Size(602, 362)
        Me.TextBoxRemarks.TabIndex = 0
        '
        'TabPageHistory
        '
        Me.TabPageHistory.Controls.Add(Me.GroupBoxOptions)
        Me.TabPageHistory.Location = New System.Drawing.Point(4, 22)
        Me.TabPageHistory.Name = StringResources.GetCachedString(1276950496)
        Me.TabPageHistory.Size = New System.Drawing.Size(602, 362)
        Me.TabPageHistory.TabIndex = 3
        Me.TabPageHistory.Text = StringResources.GetCachedString(1276888350)
        '
        'GroupBoxOptions
        '
        Me.GroupBoxOptions.Controls.Add(Me.DiscountCheckBox)
        Me.GroupBoxOptions.Controls.Add(Me.InstallmentCheckBox)
        Me.GroupBoxOptions.Controls.Add(Me.PrintCheckBox)
        Me.GroupBoxOptions.Controls.Add(Me.ClosedCheckBox)
        Me.GroupBoxOptions.Controls.Add(Me.TaxCheckBox)
        Me.GroupBoxOptions.Controls.Add(Me.HintLabel)
        Me.GroupBoxOptions.Controls.Add(Me.DescriptionTextBox)
        Me.GroupBoxOptions.Controls.Add(Me.DescriptionLabel)
        Me.GroupBoxOptions.Controls.Add(Me.ValueCaptionLabel)
        Me.GroupBoxOptions.Controls.Add(Me.SecondaryAmountTextBox)
        Me.GroupBoxOptions.Controls.Add(Me.SecondaryAmountLabel)
        Me.GroupBoxOptions.Controls.Add(Me.ValueLabel)
        Me.GroupBoxOptions.Controls.Add(Me.RateTextBox)
        Me.GroupBoxOptions.Controls.Add(Me.RateLabel)
        Me.GroupBoxOptions.Controls.Add(Me.CheckBoxActive)
        Me.GroupBoxOptions.Controls.Add(Me.CheckBoxLocked)
        Me.GroupBoxOptions.Controls.Add(Me.CheckBoxPrinted)
        Me.GroupBoxOptions.Controls.Add(Me.TextBoxReference)
        Me.GroupBoxOptions.Controls.Add(Me.LabelReference)
        Me.GroupBoxOptions.Controls.Add(Me.LabelOptions)
        Me.GroupBoxOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxOptions.Location = New System.Drawing.Point(0, 0)
        Me.GroupBoxOptions.Name = StringResources.GetCachedString(1276950392)
        Me.GroupBoxOptions.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxOptions.Size = New System.Drawing.Size(602, 362)
        Me.GroupBoxOptions.TabIndex = 0
        Me.GroupBoxOptions.TabStop = False
        '
        'DiscountCheckBox
        '
        Me.DiscountCheckBox.AutoSize = True
        Me.DiscountCheckBox.Location = New System.Drawing.Point(132, 258)
        Me.DiscountCheckBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.DiscountCheckBox.Name = StringResources.GetCachedString(1277083667)
        Me.DiscountCheckBox.Size = New System.Drawing.Size(283, 17)
        Me.DiscountCheckBox.TabIndex = 19
        Me.DiscountCheckBox.Text = StringResources.GetCachedString(1277083760)
        '
        'InstallmentCheckBox
        '
        Me.InstallmentCheckBox.AutoSize = True
        Me.InstallmentCheckBox.Location = New System.Drawing.Point(132, 218)
        Me.InstallmentCheckBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.InstallmentCheckBox.Name = StringResources.GetCachedString(1277084075)
        Me.InstallmentCheckBox.Size = New System.Drawing.Size(294, 17)
        Me.InstallmentCheckBox.TabIndex = 17
        Me.InstallmentCheckBox.Text = StringResources.GetCachedString(1277084046)
        '
        'PrintCheckBox
        '
        Me.PrintCheckBox.AutoSize = True
        Me.PrintCheckBox.Location = New System.Drawing.Point(132, 238)
        Me.PrintCheckBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.PrintCheckBox.Name = StringResources.GetCachedString(1277084103)
        Me.PrintCheckBox.Size = New System.Drawing.Size(214, 17)
        Me.PrintCheckBox.TabIndex = 18
        Me.PrintCheckBox.Text = StringResources.GetCachedString(1277083937)
        '
        'ClosedCheckBox
        '
        Me.ClosedCheckBox.AutoSize = True
        Me.ClosedCheckBox.Location = New System.Drawing.Point(132, 198)
        Me.ClosedCheckBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.ClosedCheckBox.Name = StringResources.GetCachedString(1277083916)
        Me.ClosedCheckBox.Size = New System.Drawing.Size(225, 17)
        Me.ClosedCheckBox.TabIndex = 16
        Me.ClosedCheckBox.Text = StringResources.GetCachedString(1277084012)
        '
        'TaxCheckBox
        '
        Me.TaxCheckBox.AutoSize = True
        Me.TaxCheckBox.Location = New System.Drawing.Point(132, 62)
        Me.TaxCheckBox.Name = StringResources.GetCachedString(1277083993)
        Me.TaxCheckBox.Size = New System.Drawing.Size(155, 17)
        Me.TaxCheckBox.TabIndex = 4
        Me.TaxCheckBox.Text = StringResources.GetCachedString(1277087413)
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.ForeColor = System.Drawing.SystemColors.GrayText
        Me.HintLabel.Location = New System.Drawing.Point(279, 169)
        Me.HintLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HintLabel.Name = StringResources.GetCachedString(1276823838)
        Me.HintLabel.Size = New System.Drawing.Size(307, 26)
        Me.HintLabel.TabIndex = 15
        Me.HintLabel.Text = StringResources.GetCachedString(1277087381)
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.CaracterEspecialPermitir = ""
        Me.DescriptionTextBox.Location = New System.Drawing.Point(132, 166)
        Me.DescriptionTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DescriptionTextBox.MaxLength = 10
        Me.DescriptionTextBox.Name = StringResources.GetCachedString(1277087244)
        Me.DescriptionTextBox.Size = New System.Drawing.Size(146, 20)
        Me.DescriptionTextBox.TabIndex = 14
        Me.DescriptionTextBox.TipoDados = NORRARA.Visual.TiposDados.Data
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.Location = New System.Drawing.Point(25, 169)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionLabel.Name = StringResources.GetCachedString(1277087260)
        Me.DescriptionLabel.Size = New System.Drawing.Size(106, 13)
        Me.DescriptionLabel.TabIndex = 13
        Me.DescriptionLabel.Text = StringResources.GetCachedString(1277087340)
        Me.DescriptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ValueCaptionLabel
        '
        Me.ValueCaptionLabel.AutoSize = True
        Me.ValueCaptionLabel.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ValueCaptionLabel.Location = New System.Drawing.Point(217, 147)
        Me.ValueCaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ValueCaptionLabel.Name = StringResources.GetCachedString(1277087304)
        Me.ValueCaptionLabel.Size = New System.Drawing.Size(375, 13)
        Me.ValueCaptionLabel.TabIndex = 12
        Me.ValueCaptionLabel.Text = StringResources.GetCachedString(1277087654)
        '
        'SecondaryAmountTextBox
        '
        Me.SecondaryAmountTextBox.CaracterEspecialPermitir = ""
        Me.SecondaryAmountTextBox.Location = New System.Drawing.Point(132, 144)
        Me.SecondaryAmountTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondaryAmountTextBox.MaxLength = 3
        Me.SecondaryAmountTextBox.Name = StringResources.GetCachedString(1277087735)
        Me.SecondaryAmountTextBox.Size = New System.Drawing.Size(82, 20)
        Me.SecondaryAmountTextBox.TabIndex = 11
        Me.SecondaryAmountTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'SecondaryAmountLabel
        '
        Me.SecondaryAmountLabel.AutoSize = True
        Me.SecondaryAmountLabel.Location = New System.Drawing.Point(21, 147)
        Me.SecondaryAmountLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondaryAmountLabel.Name = StringResources.GetCachedString(1277087689)
        Me.SecondaryAmountLabel.Size = New System.Drawing.Size(108, 13)
        Me.SecondaryAmountLabel.TabIndex = 10
        Me.SecondaryAmountLabel.Text = StringResources.GetCachedString(1277087523)
        Me.SecondaryAmountLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ValueLabel
        '
        Me.ValueLabel.AutoSize = True
        Me.ValueLabel.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ValueLabel.Location = New System.Drawing.Point(217, 125)
        Me.ValueLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ValueLabel.Name = StringResources.GetCachedString(1277087551)
        Me.ValueLabel.Size = New System.Drawing.Size(334, 13)
        Me.ValueLabel.TabIndex = 9
        Me.ValueLabel.Text = StringResources.GetCachedString(1277087508)
        '
        'RateTextBox
        '
        Me.RateTextBox.CaracterEspecialPermitir = ""
        Me.RateTextBox.Location = New System.Drawing.Point(132, 122)
        Me.RateTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.RateTextBox.MaxLength = 10
        Me.RateTextBox.Name = StringResources.GetCachedString(1277087581)
        Me.RateTextBox.Size = New System.Drawing.Size(82, 20)
        Me.RateTextBox.TabIndex = 8
        Me.RateTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'RateLabel
        '
        Me.RateLabel.AutoSize = True
        Me.RateLabel.Location = New System.Drawing.Point(12, 125)
        Me.RateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.RateLabel.Name = StringResources.GetCachedString(1277086902)
        Me.RateLabel.Size = New System.Drawing.Size(117, 13)
        Me.RateLabel.TabIndex = 7
        Me.RateLabel.Text = StringResources.GetCachedString(1277086859)
        Me.RateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CheckBoxActive
        '
        Me.CheckBoxActive.AutoSize = True
        Me.CheckBoxActive.Location = New System.Drawing.Point(132, 102)
        Me.CheckBoxActive.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.CheckBoxActive.Name = StringResources.GetCachedString(1277086951)
        Me.CheckBoxActive.Size = New System.Drawing.Size(468, 17)
        Me.CheckBoxActive.TabIndex = 6
        Me.CheckBoxActive.Text = StringResources.GetCachedString(1277086973)
        '
        'CheckBoxLocked
        '
        Me.CheckBoxLocked.AutoSize = True
        Me.CheckBoxLocked.Location = New System.Drawing.Point(132, 42)
        Me.CheckBoxLocked.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.CheckBoxLocked.Name = StringResources.GetCachedString(1277086818)
        Me.CheckBoxLocked.Size = New System.Drawing.Size(142, 17)
        Me.CheckBoxLocked.TabIndex = 3
        Me.CheckBoxLocked.Text = StringResources.GetCachedString(1277086843)
        '
        'CheckBoxPrinted
        '
        Me.CheckBoxPrinted.AutoSize = True
        Me.CheckBoxPrinted.Location = New System.Drawing.Point(132, 82)
        Me.CheckBoxPrinted.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.CheckBoxPrinted.Name = StringResources.GetCachedString(1277086804)
        Me.CheckBoxPrinted.Size = New System.Drawing.Size(175, 17)
        Me.CheckBoxPrinted.TabIndex = 5
        Me.CheckBoxPrinted.Text = StringResources.GetCachedString(1277087149)
        '
        'TextBoxReference
        '
        Me.TextBoxReference.CaracterEspecialPermitir = ""
        Me.TextBoxReference.Location = New System.Drawing.Point(132, 16)
        Me.TextBoxReference.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TextBoxReference.MaxLength = 10
        Me.TextBoxReference.Name = StringResources.GetCachedString(1277087123)
        Me.TextBoxReference.Size = New System.Drawing.Size(103, 20)
        Me.TextBoxReference.TabIndex = 1
        Me.TextBoxReference.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'LabelReference
        '
        Me.LabelReference.AutoSize = True
        Me.LabelReference.ForeColor = System.Drawing.SystemColors.GrayText
        Me.LabelReference.Location = New System.Drawing.Point(238, 19)
        Me.LabelReference.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelReference.Name = StringResources.GetCachedString(1277087210)
        Me.LabelReference.Size = New System.Drawing.Size(329, 13)
        Me.LabelReference.TabIndex = 2
        Me.LabelReference.Text = StringResources.GetCachedString(1277087169)
        '
        'LabelOptions
        '
        Me.LabelOptions.AutoSize = True
        Me.LabelOptions.Location = New System.Drawing.Point(53, 19)
        Me.LabelOptions.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelOptions.Name = StringResources.GetCachedString(1277086985)
        Me.LabelOptions.Size = New System.Drawing.Size(76, 13)
        Me.LabelOptions.TabIndex = 0
        Me.LabelOptions.Text = StringResources.GetCachedString(1277087072)
        Me.LabelOptions.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBoxStatus
        '
        Me.GroupBoxStatus.Controls.Add(Me.ButtonClose)
        Me.GroupBoxStatus.Controls.Add(Me.ButtonSave)
        Me.GroupBoxStatus.Controls.Add(Me.ButtonNew)
        Me.GroupBoxStatus.Controls.Add(Me.ButtonDelete)
        Me.GroupBoxStatus.Controls.Add(Me.ButtonFirst)
        Me.GroupBoxStatus.Controls.Add(Me.ButtonPrevious)
        Me.GroupBoxStatus.Controls.Add(Me.ButtonNext)
        Me.GroupBoxStatus.Controls.Add(Me.ButtonLast)
        Me.GroupBoxStatus.Controls.Add(Me.ButtonPrint)
        Me.GroupBoxStatus.Controls.Add(Me.ButtonPrintPreview)
        Me.GroupBoxStatus.Controls.Add(Me.ButtonLock)
        Me.GroupBoxStatus.Controls.Add(Me.InfoFlag)
        Me.GroupBoxStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBoxStatus.Location = New System.Drawing.Point(0, 531)
        Me.GroupBoxStatus.Name = StringResources.GetCachedString(1276820286)
        Me.GroupBoxStatus.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxStatus.Size = New System.Drawing.Size(619, 42)
        Me.GroupBoxStatus.TabIndex = 16
        Me.GroupBoxStatus.TabStop = False
        '
        'ButtonClose
        '
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonClose.Location = New System.Drawing.Point(555, 12)
        Me.ButtonClose.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ButtonClose.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonClose.Name = StringResources.GetCachedString(1276820242)
        Me.ButtonClose.TabIndex = 10
        '
        'ButtonSave
        '
        Me.ButtonSave.Location = New System.Drawing.Point(429, 12)
        Me.ButtonSave.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ButtonSave.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonSave.Name = StringResources.GetCachedString(1276820322)
        Me.ButtonSave.TabIndex = 8
        '
        'ButtonNew
        '
        Me.ButtonNew.Location = New System.Drawing.Point(366, 12)
        Me.ButtonNew.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ButtonNew.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonNew.Name = StringResources.GetCachedString(1276820338)
        Me.ButtonNew.TabIndex = 7
        '
        'ButtonDelete
        '
        Me.ButtonDelete.Location = New System.Drawing.Point(492, 12)
        Me.ButtonDelete.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ButtonDelete.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonDelete.Name = StringResources.GetCachedString(1276820348)
        Me.ButtonDelete.TabIndex = 9
        '
        'ButtonFirst
        '
        Me.ButtonFirst.Location = New System.Drawing.Point(6, 12)
        Me.ButtonFirst.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ButtonFirst.Name = StringResources.GetCachedString(1276820301)
        Me.ButtonFirst.TabIndex = 0
        '
        'ButtonPrevious
        '
        Me.ButtonPrevious.Location = New System.Drawing.Point(33, 12)
        Me.ButtonPrevious.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ButtonPrevious.Name = StringResources.GetCachedString(1276819622)
        Me.ButtonPrevious.TabIndex = 1
        '
        'ButtonNext
        '
        Me.ButtonNext.Location = New System.Drawing.Point(60, 12)
        Me.ButtonNext.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ButtonNext.Name = StringResources.GetCachedString(1276819643)
        Me.ButtonNext.TabIndex = 2
        '
        'ButtonLast
        '
        Me.ButtonLast.Location = New System.Drawing.Point(87, 12)
        Me.ButtonLast.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ButtonLast.Name = StringResources.GetCachedString(1276819596)
        Me.ButtonLast.TabIndex = 3
        '
        'ButtonPrint
        '
        Me.ButtonPrint.Enabled = False
        Me.ButtonPrint.Location = New System.Drawing.Point(117, 12)
        Me.ButtonPrint.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ButtonPrint.Name = StringResources.GetCachedString(1276819681)
        Me.ButtonPrint.TabIndex = 4
        '
        'ButtonPrintPreview
        '
        Me.ButtonPrintPreview.Enabled = False
        Me.ButtonPrintPreview.Location = New System.Drawing.Point(144, 12)
        Me.ButtonPrintPreview.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ButtonPrintPreview.Name = StringResources.GetCachedString(1276819703)
        Me.ButtonPrintPreview.TabIndex = 5
        '
        'ButtonLock
        '
        Me.ButtonLock.Appearance = System.Windows.Forms.Appearance.Button
        Me.ButtonLock.Location = New System.Drawing.Point(171, 12)
        Me.ButtonLock.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ButtonLock.Name = StringResources.GetCachedString(1276644096)
        Me.ButtonLock.NaoDestacarBloqueado = False
        Me.ButtonLock.TabIndex = 6
        Me.ButtonLock.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'InfoFlag
        '
        Me.InfoFlag.Disabled = False
        Me.InfoFlag.Location = New System.Drawing.Point(198, 12)
        Me.InfoFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.InfoFlag.Name = StringResources.GetCachedString(1276819657)
        Me.InfoFlag.TabIndex = 71
        Me.InfoFlag.TabStop = False
        '
        'LabelStatusCode
        '
        Me.LabelStatusCode.AutoSize = True
        Me.LabelStatusCode.Location = New System.Drawing.Point(42, 67)
        Me.LabelStatusCode.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelStatusCode.Name = StringResources.GetCachedString(1277087093)
        Me.LabelStatusCode.Size = New System.Drawing.Size(93, 13)
        Me.LabelStatusCode.TabIndex = 8
        Me.LabelStatusCode.Text = StringResources.GetCachedString(1277087051)
        Me.LabelStatusCode.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(376, 12)
        Me.Label14.Margin = New System.Windows.Forms.Padding(0)
        Me.Label14.Name = StringResources.GetCachedString(1277086370)
        Me.Label14.Size = New System.Drawing.Size(89, 13)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = StringResources.GetCachedString(1277086391)
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelStatusDate
        '
        Me.LabelStatusDate.AutoSize = True
        Me.LabelStatusDate.Location = New System.Drawing.Point(18, 91)
        Me.LabelStatusDate.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelStatusDate.Name = StringResources.GetCachedString(1277086345)
        Me.LabelStatusDate.Size = New System.Drawing.Size(117, 13)
        Me.LabelStatusDate.TabIndex = 10
        Me.LabelStatusDate.Text = StringResources.GetCachedString(1277086364)
        Me.LabelStatusDate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelStatusUser
        '
        Me.LabelStatusUser.AutoSize = True
        Me.LabelStatusUser.Location = New System.Drawing.Point(7, 115)
        Me.LabelStatusUser.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelStatusUser.Name = StringResources.GetCachedString(1277086457)
        Me.LabelStatusUser.Size = New System.Drawing.Size(128, 13)
        Me.LabelStatusUser.TabIndex = 12
        Me.LabelStatusUser.Text = StringResources.GetCachedString(1277086420)
        Me.LabelStatusUser.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelStatusTime
        '
        Me.LabelStatusTime.AutoSize = True
        Me.LabelStatusTime.Location = New System.Drawing.Point(80, 45)
        Me.LabelStatusTime.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelStatusTime.Name = StringResources.GetCachedString(1276819582)
        Me.LabelStatusTime.Size = New System.Drawing.Size(55, 13)
        Me.LabelStatusTime.TabIndex = 6
        Me.LabelStatusTime.Text = StringResources.GetCachedString(1276819533)
        Me.LabelStatusTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(95, 12)
        Me.Label58.Margin = New System.Windows.Forms.Padding(0)
        Me.Label58.Name = StringResources.GetCachedString(1276819549)
        Me.Label58.Size = New System.Drawing.Size(40, 13)
        Me.Label58.TabIndex = 0
        Me.Label58.Text = StringResources.GetCachedString(1276778758)
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordMaintenanceForm4
        '
        Me.ClientSize = New System.Drawing.Size(619, 573)
        Me.Controls.Add(Me.cmbEndosso)
        Me.Controls.Add(Me.txtApolice)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.txtRevenda)
        Me.Controls.Add(Me.txtSeguradora)
        Me.Controls.Add(Me.cmbPagamento)
        Me.Controls.Add(Me.btnPesqRapida)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.TabControlMain)
        Me.Controls.Add(Me.GroupBoxStatus)
        Me.Controls.Add(Me.LabelStatusCode)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.LabelStatusDate)
        Me.Controls.Add(Me.LabelStatusUser)
        Me.Controls.Add(Me.LabelStatusTime)
        Me.Controls.Add(Me.Label58)
        Me.Controls.Add(Me.gpbTotais)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1277086257)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1277086213)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControlMain.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPageGeneral.ResumeLayout(False)
        Me.TabPageGeneral.PerformLayout()
        Me.GroupBoxDetails.ResumeLayout(False)
        Me.GroupBoxDetails.PerformLayout()
        Me.TabPageOptions.ResumeLayout(False)
        Me.TabPageOptions.PerformLayout()
        Me.TabPageHistory.ResumeLayout(False)
        Me.GroupBoxOptions.ResumeLayout(False)
        Me.GroupBoxOptions.PerformLayout()
        Me.GroupBoxStatus.ResumeLayout(False)
        Me.GroupBoxStatus.PerformLayout()
        CType(Me.InfoFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
