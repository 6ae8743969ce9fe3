<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EanLabelForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region " Windows Form Designer generated code "
    Public HintToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents FixedRadio As System.Windows.Forms.RadioButton
    Friend WithEvents MiddleRadio As System.Windows.Forms.RadioButton
    Friend WithEvents SequenceRadio As System.Windows.Forms.RadioButton
    Friend WithEvents SequenceTextBox As NORRARA.Visual.TextBox
    Friend WithEvents MiddleTextBox As NORRARA.Visual.TextBox
    Friend WithEvents PrefixTextBox As NORRARA.Visual.TextBox
    Friend WithEvents QuantityTextBox As NORRARA.Visual.TextBox
    Friend WithEvents LimitTextBox As NORRARA.Visual.TextBox
    Friend WithEvents UseLimitCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents LimitLabel As System.Windows.Forms.Label
    Friend WithEvents HelpLabel As System.Windows.Forms.Label
    Friend WithEvents SequenceLabel As System.Windows.Forms.Label
    Friend WithEvents MiddleLabel As System.Windows.Forms.Label
    Friend WithEvents PrefixLabel As System.Windows.Forms.Label
    Friend WithEvents CodeGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents GenerateTabPage As System.Windows.Forms.TabPage
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents InstructionLabel As System.Windows.Forms.Label
    Friend WithEvents SearchGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents SearchTabPage As System.Windows.Forms.TabPage
    Friend WithEvents OptionsTabControl As System.Windows.Forms.TabControl
    Friend WithEvents StatusComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ProductNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ProductSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ProductCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents ItemNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ItemSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ItemCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents GenerateButton As System.Windows.Forms.Button
    Friend WithEvents ActionsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ModeLabel As System.Windows.Forms.Label
    Friend WithEvents ProductLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents ItemLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents TitleLabel As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EanLabelForm))
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.GenerateButton = New System.Windows.Forms.Button()
        Me.OptionsTabControl = New System.Windows.Forms.TabControl()
        Me.GenerateTabPage = New System.Windows.Forms.TabPage()
        Me.CodeGroupBox = New System.Windows.Forms.GroupBox()
        Me.FixedRadio = New System.Windows.Forms.RadioButton()
        Me.MiddleRadio = New System.Windows.Forms.RadioButton()
        Me.SequenceRadio = New System.Windows.Forms.RadioButton()
        Me.SequenceTextBox = New NORRARA.Visual.TextBox()
        Me.MiddleTextBox = New NORRARA.Visual.TextBox()
        Me.PrefixTextBox = New NORRARA.Visual.TextBox()
        Me.QuantityTextBox = New NORRARA.Visual.TextBox()
        Me.LimitTextBox = New NORRARA.Visual.TextBox()
        Me.UseLimitCheckBox = New NORRARA.Visual.CheckBox()
        Me.LimitLabel = New System.Windows.Forms.Label()
        Me.HelpLabel = New System.Windows.Forms.Label()
        Me.SequenceLabel = New System.Windows.Forms.Label()
        Me.MiddleLabel = New System.Windows.Forms.Label()
        Me.PrefixLabel = New System.Windows.Forms.Label()
        Me.SearchTabPage = New System.Windows.Forms.TabPage()
        Me.SearchGroupBox = New System.Windows.Forms.GroupBox()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.InstructionLabel = New System.Windows.Forms.Label()
        Me.StatusComboBox = New System.Windows.Forms.ComboBox()
        Me.ProductNameTextBox = New System.Windows.Forms.TextBox()
        Me.ProductSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ProductCodeTextBox = New NORRARA.Visual.TextBox()
        Me.ItemNameTextBox = New System.Windows.Forms.TextBox()
        Me.ItemSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ItemCodeTextBox = New NORRARA.Visual.TextBox()
        Me.ActionsGroupBox = New System.Windows.Forms.GroupBox()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.ModeLabel = New System.Windows.Forms.Label()
        Me.ProductLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.ItemLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.OptionsTabControl.SuspendLayout()
        Me.GenerateTabPage.SuspendLayout()
        Me.CodeGroupBox.SuspendLayout()
        Me.SearchTabPage.SuspendLayout()
        Me.SearchGroupBox.SuspendLayout()
        Me.ActionsGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'GenerateButton
        '
        Me.GenerateButton.AutoSize = True
        Me.GenerateButton.Location = New System.Drawing.Point(454, 12)
        Me.GenerateButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GenerateButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GenerateButton.Name = "btnExportar"
        Me.GenerateButton.Size = New System.Drawing.Size(61, 24)
        Me.GenerateButton.TabIndex = 0
        Me.GenerateButton.Text = "E&xportar"
        Me.HintToolTip.SetToolTip(Me.GenerateButton, "Exportar a partir desta tela")
        '
        'OptionsTabControl
        '
        Me.OptionsTabControl.Controls.Add(Me.GenerateTabPage)
        Me.OptionsTabControl.Controls.Add(Me.SearchTabPage)
        Me.OptionsTabControl.ItemSize = New System.Drawing.Size(42, 18)
        Me.OptionsTabControl.Location = New System.Drawing.Point(3, 49)
        Me.OptionsTabControl.Name = "TabPrincipal"
        Me.OptionsTabControl.SelectedIndex = 0
        Me.OptionsTabControl.Size = New System.Drawing.Size(571, 223)
        Me.OptionsTabControl.TabIndex = 1
        '
        'GenerateTabPage
        '
        Me.GenerateTabPage.Controls.Add(Me.CodeGroupBox)
        Me.GenerateTabPage.Location = New System.Drawing.Point(4, 22)
        Me.GenerateTabPage.Name = "tabEtiquetasEAN13"
        Me.GenerateTabPage.Size = New System.Drawing.Size(563, 197)
        Me.GenerateTabPage.TabIndex = 0
        Me.GenerateTabPage.Text = "Etiquetas com Código de Barras EAN-13"
        '
        'CodeGroupBox
        '
        Me.CodeGroupBox.AutoSize = True
        Me.CodeGroupBox.Controls.Add(Me.FixedRadio)
        Me.CodeGroupBox.Controls.Add(Me.MiddleRadio)
        Me.CodeGroupBox.Controls.Add(Me.SequenceRadio)
        Me.CodeGroupBox.Controls.Add(Me.SequenceTextBox)
        Me.CodeGroupBox.Controls.Add(Me.MiddleTextBox)
        Me.CodeGroupBox.Controls.Add(Me.PrefixTextBox)
        Me.CodeGroupBox.Controls.Add(Me.QuantityTextBox)
        Me.CodeGroupBox.Controls.Add(Me.LimitTextBox)
        Me.CodeGroupBox.Controls.Add(Me.UseLimitCheckBox)
        Me.CodeGroupBox.Controls.Add(Me.LimitLabel)
        Me.CodeGroupBox.Controls.Add(Me.HelpLabel)
        Me.CodeGroupBox.Controls.Add(Me.SequenceLabel)
        Me.CodeGroupBox.Controls.Add(Me.MiddleLabel)
        Me.CodeGroupBox.Controls.Add(Me.PrefixLabel)
        Me.CodeGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CodeGroupBox.Location = New System.Drawing.Point(0, 0)
        Me.CodeGroupBox.Name = "GroupBox1"
        Me.CodeGroupBox.Padding = New System.Windows.Forms.Padding(0)
        Me.CodeGroupBox.Size = New System.Drawing.Size(563, 197)
        Me.CodeGroupBox.TabIndex = 0
        Me.CodeGroupBox.TabStop = False
        '
        'FixedRadio
        '
        Me.FixedRadio.AutoSize = True
        Me.FixedRadio.Checked = True
        Me.FixedRadio.Location = New System.Drawing.Point(129, 95)
        Me.FixedRadio.Margin = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.FixedRadio.Name = "optNumericoFixo"
        Me.FixedRadio.Size = New System.Drawing.Size(100, 17)
        Me.FixedRadio.TabIndex = 7
        Me.FixedRadio.TabStop = True
        Me.FixedRadio.Text = "Numérico &fixo"
        '
        'MiddleRadio
        '
        Me.MiddleRadio.AutoSize = True
        Me.MiddleRadio.Location = New System.Drawing.Point(129, 112)
        Me.MiddleRadio.Margin = New System.Windows.Forms.Padding(0)
        Me.MiddleRadio.Name = "optNumericoSequencia"
        Me.MiddleRadio.Size = New System.Drawing.Size(100, 17)
        Me.MiddleRadio.TabIndex = 8
        Me.MiddleRadio.TabStop = True
        Me.MiddleRadio.Text = "&Cód. Prod. + Seq."
        '
        'SequenceRadio
        '
        Me.SequenceRadio.AutoSize = True
        Me.SequenceRadio.Location = New System.Drawing.Point(129, 129)
        Me.SequenceRadio.Margin = New System.Windows.Forms.Padding(0)
        Me.SequenceRadio.Name = "optPrefixoProdutos"
        Me.SequenceRadio.Size = New System.Drawing.Size(100, 17)
        Me.SequenceRadio.TabIndex = 9
        Me.SequenceRadio.TabStop = True
        Me.SequenceRadio.Text = "&Prefixo + Seq."
        '
        'SequenceTextBox
        '
        Me.SequenceTextBox.Location = New System.Drawing.Point(129, 68)
        Me.SequenceTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SequenceTextBox.MaxLength = 10
        Me.SequenceTextBox.Name = "txtNumericoFixo"
        Me.SequenceTextBox.Size = New System.Drawing.Size(106, 20)
        Me.SequenceTextBox.TabIndex = 5
        Me.SequenceTextBox.TipoDados = NORRARA.Visual.TiposDados.Numericos
        '
        'MiddleTextBox
        '
        Me.MiddleTextBox.Location = New System.Drawing.Point(129, 46)
        Me.MiddleTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.MiddleTextBox.MaxLength = 10
        Me.MiddleTextBox.Name = "txtPrefixoSequencia"
        Me.MiddleTextBox.Size = New System.Drawing.Size(106, 20)
        Me.MiddleTextBox.TabIndex = 3
        Me.MiddleTextBox.TipoDados = NORRARA.Visual.TiposDados.Numericos
        '
        'PrefixTextBox
        '
        Me.PrefixTextBox.Location = New System.Drawing.Point(129, 24)
        Me.PrefixTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PrefixTextBox.MaxLength = 10
        Me.PrefixTextBox.Name = "txtIniciarEm"
        Me.PrefixTextBox.Size = New System.Drawing.Size(106, 20)
        Me.PrefixTextBox.TabIndex = 1
        Me.PrefixTextBox.TipoDados = NORRARA.Visual.TiposDados.Numericos
        '
        'QuantityTextBox
        '
        Me.QuantityTextBox.Location = New System.Drawing.Point(237, 150)
        Me.QuantityTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.QuantityTextBox.MaxLength = 5
        Me.QuantityTextBox.Name = "txtQuantidade"
        Me.QuantityTextBox.Size = New System.Drawing.Size(60, 20)
        Me.QuantityTextBox.TabIndex = 11
        Me.QuantityTextBox.TipoDados = NORRARA.Visual.TiposDados.Numericos
        '
        'LimitTextBox
        '
        Me.LimitTextBox.Location = New System.Drawing.Point(301, 150)
        Me.LimitTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.LimitTextBox.MaxLength = 5
        Me.LimitTextBox.Name = "txtPularMultiplosDe"
        Me.LimitTextBox.Size = New System.Drawing.Size(60, 20)
        Me.LimitTextBox.TabIndex = 12
        Me.LimitTextBox.TipoDados = NORRARA.Visual.TiposDados.Numericos
        '
        'UseLimitCheckBox
        '
        Me.UseLimitCheckBox.AutoSize = True
        Me.UseLimitCheckBox.Location = New System.Drawing.Point(129, 152)
        Me.UseLimitCheckBox.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.UseLimitCheckBox.Name = "chkPularMultiplosDe"
        Me.UseLimitCheckBox.Size = New System.Drawing.Size(107, 17)
        Me.UseLimitCheckBox.TabIndex = 10
        Me.UseLimitCheckBox.Text = "&Pular múlt. de:"
        '
        'LimitLabel
        '
        Me.LimitLabel.Location = New System.Drawing.Point(298, 153)
        Me.LimitLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.LimitLabel.Name = "lblInfo"
        Me.LimitLabel.Size = New System.Drawing.Size(6, 13)
        Me.LimitLabel.TabIndex = 32
        Me.LimitLabel.Text = "/"
        '
        'HelpLabel
        '
        Me.HelpLabel.Location = New System.Drawing.Point(252, 27)
        Me.HelpLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HelpLabel.Name = "lblPular"
        Me.HelpLabel.Size = New System.Drawing.Size(256, 88)
        Me.HelpLabel.TabIndex = 6
        Me.HelpLabel.Text = resources.GetString("lblPular.Text")
        '
        'SequenceLabel
        '
        Me.SequenceLabel.AutoSize = True
        Me.SequenceLabel.Location = New System.Drawing.Point(80, 71)
        Me.SequenceLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SequenceLabel.Name = "Label5"
        Me.SequenceLabel.Size = New System.Drawing.Size(48, 13)
        Me.SequenceLabel.TabIndex = 4
        Me.SequenceLabel.Text = "Da&dos fixos"
        Me.SequenceLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MiddleLabel
        '
        Me.MiddleLabel.AutoSize = True
        Me.MiddleLabel.Location = New System.Drawing.Point(80, 49)
        Me.MiddleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.MiddleLabel.Name = "Label3"
        Me.MiddleLabel.Size = New System.Drawing.Size(48, 13)
        Me.MiddleLabel.TabIndex = 2
        Me.MiddleLabel.Text = "Prefixo &+"
        Me.MiddleLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PrefixLabel
        '
        Me.PrefixLabel.AutoSize = True
        Me.PrefixLabel.Location = New System.Drawing.Point(80, 27)
        Me.PrefixLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PrefixLabel.Name = "Label1"
        Me.PrefixLabel.Size = New System.Drawing.Size(48, 13)
        Me.PrefixLabel.TabIndex = 0
        Me.PrefixLabel.Text = "Forn&ecedor"
        Me.PrefixLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SearchTabPage
        '
        Me.SearchTabPage.Controls.Add(Me.SearchGroupBox)
        Me.SearchTabPage.Location = New System.Drawing.Point(4, 22)
        Me.SearchTabPage.Name = "tabPedidosCompra"
        Me.SearchTabPage.Size = New System.Drawing.Size(563, 197)
        Me.SearchTabPage.TabIndex = 1
        Me.SearchTabPage.Text = "Pedidos de Compra"
        '
        'SearchGroupBox
        '
        Me.SearchGroupBox.Controls.Add(Me.DescriptionLabel)
        Me.SearchGroupBox.Controls.Add(Me.InstructionLabel)
        Me.SearchGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SearchGroupBox.Location = New System.Drawing.Point(0, 0)
        Me.SearchGroupBox.Name = "GroupBox2"
        Me.SearchGroupBox.Padding = New System.Windows.Forms.Padding(0)
        Me.SearchGroupBox.Size = New System.Drawing.Size(563, 197)
        Me.SearchGroupBox.TabIndex = 0
        Me.SearchGroupBox.TabStop = False
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DescriptionLabel.Location = New System.Drawing.Point(15, 96)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionLabel.Name = "Label11"
        Me.DescriptionLabel.Size = New System.Drawing.Size(520, 55)
        Me.DescriptionLabel.TabIndex = 1
        Me.DescriptionLabel.Text = resources.GetString("Label11.Text")
        '
        'InstructionLabel
        '
        Me.InstructionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InstructionLabel.Location = New System.Drawing.Point(15, 21)
        Me.InstructionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.InstructionLabel.Name = "Label9"
        Me.InstructionLabel.Size = New System.Drawing.Size(523, 61)
        Me.InstructionLabel.TabIndex = 0
        Me.InstructionLabel.Text = resources.GetString("Label9.Text")
        '
        'StatusComboBox
        '
        Me.StatusComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusComboBox.Location = New System.Drawing.Point(136, 278)
        Me.StatusComboBox.Margin = New System.Windows.Forms.Padding(1, 3, 1, 1)
        Me.StatusComboBox.Name = "cmbStatusItem"
        Me.StatusComboBox.Size = New System.Drawing.Size(163, 21)
        Me.StatusComboBox.TabIndex = 3
        '
        'ProductNameTextBox
        '
        Me.ProductNameTextBox.Location = New System.Drawing.Point(265, 301)
        Me.ProductNameTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ProductNameTextBox.MaxLength = 0
        Me.ProductNameTextBox.Name = "txtCodigoFornecedor"
        Me.ProductNameTextBox.ReadOnly = True
        Me.ProductNameTextBox.Size = New System.Drawing.Size(301, 20)
        Me.ProductNameTextBox.TabIndex = 7
        Me.ProductNameTextBox.TabStop = False
        '
        'ProductSearchButton
        '
        Me.ProductSearchButton.Location = New System.Drawing.Point(243, 300)
        Me.ProductSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ProductSearchButton.Name = "btnPesMovPedidosCompraCliente"
        Me.ProductSearchButton.TabIndex = 6
        Me.ProductSearchButton.TabStop = False
        '
        'ProductCodeTextBox
        '
        Me.ProductCodeTextBox.Location = New System.Drawing.Point(136, 301)
        Me.ProductCodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ProductCodeTextBox.MaxLength = 13
        Me.ProductCodeTextBox.Name = "txtMovPedidosCompraCliente"
        Me.ProductCodeTextBox.Size = New System.Drawing.Size(106, 20)
        Me.ProductCodeTextBox.TabIndex = 5
        Me.ProductCodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Numericos
        '
        'ItemNameTextBox
        '
        Me.ItemNameTextBox.Location = New System.Drawing.Point(241, 323)
        Me.ItemNameTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ItemNameTextBox.MaxLength = 0
        Me.ItemNameTextBox.Name = "txtNomeFornecedor"
        Me.ItemNameTextBox.ReadOnly = True
        Me.ItemNameTextBox.Size = New System.Drawing.Size(325, 20)
        Me.ItemNameTextBox.TabIndex = 11
        Me.ItemNameTextBox.TabStop = False
        '
        'ItemSearchButton
        '
        Me.ItemSearchButton.Location = New System.Drawing.Point(219, 322)
        Me.ItemSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ItemSearchButton.Name = "btnPesFornecedores"
        Me.ItemSearchButton.TabIndex = 10
        Me.ItemSearchButton.TabStop = False
        '
        'ItemCodeTextBox
        '
        Me.ItemCodeTextBox.Location = New System.Drawing.Point(136, 323)
        Me.ItemCodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ItemCodeTextBox.MaxLength = 10
        Me.ItemCodeTextBox.Name = "txtCodigoPedidoCompra"
        Me.ItemCodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.ItemCodeTextBox.TabIndex = 9
        Me.ItemCodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Numericos
        '
        'ActionsGroupBox
        '
        Me.ActionsGroupBox.Controls.Add(Me.CloseButton)
        Me.ActionsGroupBox.Controls.Add(Me.GenerateButton)
        Me.ActionsGroupBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ActionsGroupBox.Location = New System.Drawing.Point(0, 358)
        Me.ActionsGroupBox.Name = "GroupBox3"
        Me.ActionsGroupBox.Padding = New System.Windows.Forms.Padding(0)
        Me.ActionsGroupBox.Size = New System.Drawing.Size(583, 42)
        Me.ActionsGroupBox.TabIndex = 1
        Me.ActionsGroupBox.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(518, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "cmdFechar"
        Me.CloseButton.TabIndex = 1
        '
        'ModeLabel
        '
        Me.ModeLabel.AutoSize = True
        Me.ModeLabel.Location = New System.Drawing.Point(107, 281)
        Me.ModeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ModeLabel.Name = "lblOpcoes"
        Me.ModeLabel.Size = New System.Drawing.Size(28, 13)
        Me.ModeLabel.TabIndex = 2
        Me.ModeLabel.Text = "Sit&uação"
        Me.ModeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ProductLinkLabel
        '
        Me.ProductLinkLabel.AutoSize = True
        Me.ProductLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ProductLinkLabel.Location = New System.Drawing.Point(37, 304)
        Me.ProductLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ProductLinkLabel.Name = "LinkLabel2"
        Me.ProductLinkLabel.Size = New System.Drawing.Size(98, 13)
        Me.ProductLinkLabel.TabIndex = 4
        Me.ProductLinkLabel.Text = "Nº Pedido Cliente"
        Me.ProductLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ItemLinkLabel
        '
        Me.ItemLinkLabel.AutoSize = True
        Me.ItemLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ItemLinkLabel.Location = New System.Drawing.Point(99, 326)
        Me.ItemLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ItemLinkLabel.Name = "LinkLabel1"
        Me.ItemLinkLabel.Size = New System.Drawing.Size(36, 13)
        Me.ItemLinkLabel.TabIndex = 8
        Me.ItemLinkLabel.Text = "Código"
        Me.ItemLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TitleLabel
        '
        Me.TitleLabel.Location = New System.Drawing.Point(9, 9)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0, 0, 0, 6)
        Me.TitleLabel.Name = "Label2"
        Me.TitleLabel.Size = New System.Drawing.Size(565, 31)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = "Nesta tela é possível selecionar etiquetas específicas para posterior inclusão n" & _
            "o fluxo de impressão ou emissão de etiquetas. "
        '
        'EanLabelForm
        '
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(583, 400)
        Me.Controls.Add(Me.OptionsTabControl)
        Me.Controls.Add(Me.StatusComboBox)
        Me.Controls.Add(Me.ProductNameTextBox)
        Me.Controls.Add(Me.ProductSearchButton)
        Me.Controls.Add(Me.ProductCodeTextBox)
        Me.Controls.Add(Me.ItemNameTextBox)
        Me.Controls.Add(Me.ItemSearchButton)
        Me.Controls.Add(Me.ItemCodeTextBox)
        Me.Controls.Add(Me.ActionsGroupBox)
        Me.Controls.Add(Me.ModeLabel)
        Me.Controls.Add(Me.ProductLinkLabel)
        Me.Controls.Add(Me.ItemLinkLabel)
        Me.Controls.Add(Me.TitleLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "bj"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Etiquetas de Produtos"
        Me.OptionsTabControl.ResumeLayout(False)
        Me.GenerateTabPage.ResumeLayout(False)
        Me.GenerateTabPage.PerformLayout()
        Me.CodeGroupBox.ResumeLayout(False)
        Me.CodeGroupBox.PerformLayout()
        Me.SearchTabPage.ResumeLayout(False)
        Me.SearchGroupBox.ResumeLayout(False)
        Me.ActionsGroupBox.ResumeLayout(False)
        Me.ActionsGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
