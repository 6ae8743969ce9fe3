<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordEditForm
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordEditForm))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.yesOptionRadioButton = New System.Windows.Forms.RadioButton
        Me.noOptionRadioButton = New System.Windows.Forms.RadioButton
        Me.codeLabel = New System.Windows.Forms.Label
        Me.lookupCheckBox = New NORRARA.Visual.CheckBox
        Me.codeSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.nameTextBox = New System.Windows.Forms.TextBox
        Me.codeTextBox = New NORRARA.Visual.TextBox
        Me.mainTabControl = New System.Windows.Forms.TabControl
        Me.detailsTabPage = New System.Windows.Forms.TabPage
        Me.detailsGroupBox = New System.Windows.Forms.GroupBox
        Me.notesTextBox = New System.Windows.Forms.TextBox
        Me.remarksTextBox = New System.Windows.Forms.TextBox
        Me.summaryTextBox = New System.Windows.Forms.TextBox
        Me.summarySearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.remarksSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.summaryDisplayTextBox = New System.Windows.Forms.TextBox
        Me.remarksDisplayTextBox = New System.Windows.Forms.TextBox
        Me.firstSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.firstDisplayTextBox = New System.Windows.Forms.TextBox
        Me.secondSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.thirdSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.secondDisplayTextBox = New System.Windows.Forms.TextBox
        Me.valueTextBox = New NORRARA.Visual.TextBox
        Me.amountTextBox = New NORRARA.Visual.TextBox
        Me.quantityTextBox = New NORRARA.Visual.TextBox
        Me.shortCodeTextBox = New NORRARA.Visual.TextBox
        Me.categoryCodeTextBox = New NORRARA.Visual.TextBox
        Me.statusTextBox = New NORRARA.Visual.TextBox
        Me.nameLinkLabel = New NORRARA.Visual.LinkLabel
        Me.summaryLinkLabel = New NORRARA.Visual.LinkLabel
        Me.remarksLinkLabel = New NORRARA.Visual.LinkLabel
        Me.firstLinkLabel = New NORRARA.Visual.LinkLabel
        Me.thirdLinkLabel = New NORRARA.Visual.LinkLabel
        Me.notesLabel = New System.Windows.Forms.Label
        Me.remarksLabel = New System.Windows.Forms.Label
        Me.gridTabPage = New System.Windows.Forms.TabPage
        Me.observationsTextBox = New System.Windows.Forms.TextBox
        Me.historyTabPage = New System.Windows.Forms.TabPage
        Me.gridGroupBox = New System.Windows.Forms.GroupBox
        Me.itemsGrid = New NORRARA.Visual.FlexGrid
        Me.navigationGroupBox = New System.Windows.Forms.GroupBox
        Me.closeButton = New NORRARA.Visual.ButtonFechar
        Me.saveButton = New NORRARA.Visual.ButtonGravar
        Me.newButton = New NORRARA.Visual.ButtonNovo
        Me.deleteButton = New NORRARA.Visual.ButtonExcluir
        Me.firstButton = New NORRARA.Visual.ButtonPrimeiro
        Me.previousButton = New NORRARA.Visual.ButtonAnterior
        Me.nextButton = New NORRARA.Visual.ButtonProximo
        Me.lastButton = New NORRARA.Visual.ButtonUltimo
        Me.printButton = New NORRARA.Visual.ButtonImprimir
        Me.printPreviewButton = New NORRARA.Visual.ButtonVisImpressao
        Me.lockButton = New NORRARA.Visual.ButtonBloquear
        Me.statusFlag = New NORRARA.Visual.InfoFlag
        Me.codeCaptionLabel = New System.Windows.Forms.Label
        Me.titleLabel = New System.Windows.Forms.Label
        Me.secondaryCheckBox = New System.Windows.Forms.CheckBox
        Me.activeCheckBox = New NORRARA.Visual.CheckBox
        Me.mainTabControl.SuspendLayout()
        Me.detailsTabPage.SuspendLayout()
        Me.detailsGroupBox.SuspendLayout()
        Me.gridTabPage.SuspendLayout()
        Me.historyTabPage.SuspendLayout()
        Me.gridGroupBox.SuspendLayout()
        CType(Me.itemsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.navigationGroupBox.SuspendLayout()
        CType(Me.statusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'yesOptionRadioButton
        Me.yesOptionRadioButton.AutoSize = True
        Me.yesOptionRadioButton.Checked = True
        Me.yesOptionRadioButton.Location = New System.Drawing.Point(103, 82)
        Me.yesOptionRadioButton.Name = StringResources.GetCachedString(1276168351)
        Me.yesOptionRadioButton.Size = New System.Drawing.Size(39, 17)
        Me.yesOptionRadioButton.TabIndex = 14
        Me.yesOptionRadioButton.TabStop = True
        Me.yesOptionRadioButton.Text = StringResources.GetCachedString(1276974730)
        Me.yesOptionRadioButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.HelpToolTip.SetToolTip(Me.yesOptionRadioButton, StringResources.GetCachedString(1276168431))
        'noOptionRadioButton
        Me.noOptionRadioButton.AutoSize = True
        Me.noOptionRadioButton.Location = New System.Drawing.Point(148, 82)
        Me.noOptionRadioButton.Name = StringResources.GetCachedString(1276168401)
        Me.noOptionRadioButton.Size = New System.Drawing.Size(45, 17)
        Me.noOptionRadioButton.TabIndex = 15
        Me.noOptionRadioButton.TabStop = True
        Me.noOptionRadioButton.Text = StringResources.GetCachedString(1276168230)
        Me.noOptionRadioButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.HelpToolTip.SetToolTip(Me.noOptionRadioButton, StringResources.GetCachedString(1276168236))
        'codeLabel
        Me.codeLabel.AutoSize = True
        Me.codeLabel.Location = New System.Drawing.Point(18, 84)
        Me.codeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.codeLabel.Name = StringResources.GetCachedString(1276168203)
        Me.codeLabel.Size = New System.Drawing.Size(82, 13)
        Me.codeLabel.TabIndex = 13
        Me.codeLabel.Text = StringResources.GetCachedString(1276168223)
        Me.codeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HelpToolTip.SetToolTip(Me.codeLabel, StringResources.GetCachedString(1276168304))
        'lookupCheckBox
        Me.lookupCheckBox.AutoSize = True
        Me.lookupCheckBox.Location = New System.Drawing.Point(221, 12)
        Me.lookupCheckBox.Name = StringResources.GetCachedString(1276168278)
        Me.lookupCheckBox.Size = New System.Drawing.Size(336, 17)
        Me.lookupCheckBox.TabIndex = 3
        Me.lookupCheckBox.Text = StringResources.GetCachedString(1276168618)
        'codeSearchButton
        Me.codeSearchButton.Location = New System.Drawing.Point(196, 9)
        Me.codeSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.codeSearchButton.Name = StringResources.GetCachedString(1276168686)
        Me.codeSearchButton.TabIndex = 2
        Me.codeSearchButton.TabStop = False
        'nameTextBox
        Me.nameTextBox.Location = New System.Drawing.Point(113, 32)
        Me.nameTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.nameTextBox.MaxLength = 40
        Me.nameTextBox.Name = StringResources.GetCachedString(1276819506)
        Me.nameTextBox.Size = New System.Drawing.Size(495, 20)
        Me.nameTextBox.TabIndex = 5
        'codeTextBox
        Me.codeTextBox.CaracterEspecialPermitir = String.Empty
        Me.codeTextBox.Location = New System.Drawing.Point(113, 10)
        Me.codeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.codeTextBox.MaxLength = 10
        Me.codeTextBox.Name = StringResources.GetCachedString(1276819457)
        Me.codeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.codeTextBox.TabIndex = 1
        Me.codeTextBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        'mainTabControl
        Me.mainTabControl.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom _
                    Or System.Windows.Forms.AnchorStyles.Left _
                    Or System.Windows.Forms.AnchorStyles.Right
        Me.mainTabControl.Controls.Add(Me.detailsTabPage)
        Me.mainTabControl.Controls.Add(Me.gridTabPage)
        Me.mainTabControl.Controls.Add(Me.historyTabPage)
        Me.mainTabControl.ItemSize = New System.Drawing.Size(42, 18)
        Me.mainTabControl.Location = New System.Drawing.Point(6, 57)
        Me.mainTabControl.Name = StringResources.GetCachedString(1277098178)
        Me.mainTabControl.SelectedIndex = 0
        Me.mainTabControl.Size = New System.Drawing.Size(624, 324)
        Me.mainTabControl.TabIndex = 6
        'detailsTabPage
        Me.detailsTabPage.Controls.Add(Me.detailsGroupBox)
        Me.detailsTabPage.Location = New System.Drawing.Point(4, 22)
        Me.detailsTabPage.Name = StringResources.GetCachedString(1276117046)
        Me.detailsTabPage.Size = New System.Drawing.Size(616, 298)
        Me.detailsTabPage.TabIndex = 0
        Me.detailsTabPage.Text = StringResources.GetCachedString(1276981384)
        'detailsGroupBox
        Me.detailsGroupBox.Controls.Add(Me.secondaryCheckBox)
        Me.detailsGroupBox.Controls.Add(Me.activeCheckBox)
        Me.detailsGroupBox.Controls.Add(Me.notesTextBox)
        Me.detailsGroupBox.Controls.Add(Me.remarksTextBox)
        Me.detailsGroupBox.Controls.Add(Me.summaryTextBox)
        Me.detailsGroupBox.Controls.Add(Me.summarySearchButton)
        Me.detailsGroupBox.Controls.Add(Me.remarksSearchButton)
        Me.detailsGroupBox.Controls.Add(Me.summaryDisplayTextBox)
        Me.detailsGroupBox.Controls.Add(Me.remarksDisplayTextBox)
        Me.detailsGroupBox.Controls.Add(Me.firstSearchButton)
        Me.detailsGroupBox.Controls.Add(Me.firstDisplayTextBox)
        Me.detailsGroupBox.Controls.Add(Me.secondSearchButton)
        Me.detailsGroupBox.Controls.Add(Me.thirdSearchButton)
        Me.detailsGroupBox.Controls.Add(Me.secondDisplayTextBox)
        Me.detailsGroupBox.Controls.Add(Me.yesOptionRadioButton)
        Me.detailsGroupBox.Controls.Add(Me.noOptionRadioButton)
        Me.detailsGroupBox.Controls.Add(Me.valueTextBox)
        Me.detailsGroupBox.Controls.Add(Me.amountTextBox)
        Me.detailsGroupBox.Controls.Add(Me.quantityTextBox)
        Me.detailsGroupBox.Controls.Add(Me.shortCodeTextBox)
        Me.detailsGroupBox.Controls.Add(Me.categoryCodeTextBox)
        Me.detailsGroupBox.Controls.Add(Me.statusTextBox)
        Me.detailsGroupBox.Controls.Add(Me.nameLinkLabel)
        Me.detailsGroupBox.Controls.Add(Me.summaryLinkLabel)
        Me.detailsGroupBox.Controls.Add(Me.remarksLinkLabel)
        Me.detailsGroupBox.Controls.Add(Me.firstLinkLabel)
        Me.detailsGroupBox.Controls.Add(Me.thirdLinkLabel)
        Me.detailsGroupBox.Controls.Add(Me.codeLabel)
        Me.detailsGroupBox.Controls.Add(Me.notesLabel)
        Me.detailsGroupBox.Controls.Add(Me.remarksLabel)
        Me.detailsGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.detailsGroupBox.Location = New System.Drawing.Point(0, 0)
        Me.detailsGroupBox.Name = StringResources.GetCachedString(1276981396)
        Me.detailsGroupBox.Padding = New System.Windows.Forms.Padding(0)
        Me.detailsGroupBox.Size = New System.Drawing.Size(616, 298)
        Me.detailsGroupBox.TabIndex = 0
        Me.detailsGroupBox.TabStop = False
        'notesTextBox
        Me.notesTextBox.Location = New System.Drawing.Point(6, 195)
        Me.notesTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.notesTextBox.MaxLength = 600
        Me.notesTextBox.Multiline = True
        Me.notesTextBox.Name = StringResources.GetCachedString(1277100057)
        Me.notesTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.notesTextBox.Size = New System.Drawing.Size(268, 97)
        Me.notesTextBox.TabIndex = 27
        'remarksTextBox
        Me.remarksTextBox.Location = New System.Drawing.Point(279, 195)
        Me.remarksTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.remarksTextBox.MaxLength = 600
        Me.remarksTextBox.Multiline = True
        Me.remarksTextBox.Name = StringResources.GetCachedString(1276168647)
        Me.remarksTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.remarksTextBox.Size = New System.Drawing.Size(333, 97)
        Me.remarksTextBox.TabIndex = 29
        'summaryTextBox
        Me.summaryTextBox.Location = New System.Drawing.Point(207, 103)
        Me.summaryTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.summaryTextBox.MaxLength = 0
        Me.summaryTextBox.Name = StringResources.GetCachedString(1276168662)
        Me.summaryTextBox.ReadOnly = True
        Me.summaryTextBox.Size = New System.Drawing.Size(391, 20)
        Me.summaryTextBox.TabIndex = 19
        Me.summaryTextBox.TabStop = False
        'summarySearchButton
        Me.summarySearchButton.Location = New System.Drawing.Point(185, 102)
        Me.summarySearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.summarySearchButton.Name = StringResources.GetCachedString(1276168492)
        Me.summarySearchButton.TabIndex = 18
        Me.summarySearchButton.TabStop = False
        'remarksSearchButton
        Me.remarksSearchButton.Location = New System.Drawing.Point(143, 13)
        Me.remarksSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.remarksSearchButton.Name = StringResources.GetCachedString(1277094742)
        Me.remarksSearchButton.TabIndex = 2
        Me.remarksSearchButton.TabStop = False
        'summaryDisplayTextBox
        Me.summaryDisplayTextBox.Location = New System.Drawing.Point(165, 14)
        Me.summaryDisplayTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.summaryDisplayTextBox.MaxLength = 0
        Me.summaryDisplayTextBox.Name = StringResources.GetCachedString(1277094058)
        Me.summaryDisplayTextBox.ReadOnly = True
        Me.summaryDisplayTextBox.Size = New System.Drawing.Size(433, 20)
        Me.summaryDisplayTextBox.TabIndex = 3
        Me.summaryDisplayTextBox.TabStop = False
        'remarksDisplayTextBox
        Me.remarksDisplayTextBox.Location = New System.Drawing.Point(207, 36)
        Me.remarksDisplayTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.remarksDisplayTextBox.MaxLength = 0
        Me.remarksDisplayTextBox.Name = StringResources.GetCachedString(1277104815)
        Me.remarksDisplayTextBox.ReadOnly = True
        Me.remarksDisplayTextBox.Size = New System.Drawing.Size(391, 20)
        Me.remarksDisplayTextBox.TabIndex = 8
        Me.remarksDisplayTextBox.TabStop = False
        'firstSearchButton
        Me.firstSearchButton.Location = New System.Drawing.Point(185, 35)
        Me.firstSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.firstSearchButton.Name = StringResources.GetCachedString(1277082202)
        Me.firstSearchButton.TabIndex = 7
        Me.firstSearchButton.TabStop = False
        'firstDisplayTextBox
        Me.firstDisplayTextBox.Location = New System.Drawing.Point(207, 125)
        Me.firstDisplayTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.firstDisplayTextBox.MaxLength = 0
        Me.firstDisplayTextBox.Name = StringResources.GetCachedString(1277101147)
        Me.firstDisplayTextBox.ReadOnly = True
        Me.firstDisplayTextBox.Size = New System.Drawing.Size(391, 20)
        Me.firstDisplayTextBox.TabIndex = 23
        Me.firstDisplayTextBox.TabStop = False
        'secondSearchButton
        Me.secondSearchButton.Location = New System.Drawing.Point(185, 124)
        Me.secondSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.secondSearchButton.Name = StringResources.GetCachedString(1277101127)
        Me.secondSearchButton.TabIndex = 22
        Me.secondSearchButton.TabStop = False
        'thirdSearchButton
        Me.thirdSearchButton.Location = New System.Drawing.Point(185, 57)
        Me.thirdSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.thirdSearchButton.Name = StringResources.GetCachedString(1276823203)
        Me.thirdSearchButton.TabIndex = 11
        Me.thirdSearchButton.TabStop = False
        'secondDisplayTextBox
        Me.secondDisplayTextBox.Location = New System.Drawing.Point(207, 58)
        Me.secondDisplayTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.secondDisplayTextBox.MaxLength = 0
        Me.secondDisplayTextBox.Name = StringResources.GetCachedString(1276823226)
        Me.secondDisplayTextBox.ReadOnly = True
        Me.secondDisplayTextBox.Size = New System.Drawing.Size(391, 20)
        Me.secondDisplayTextBox.TabIndex = 12
        Me.secondDisplayTextBox.TabStop = False
        'valueTextBox
        Me.valueTextBox.CaracterEspecialPermitir = String.Empty
        Me.valueTextBox.Location = New System.Drawing.Point(159, 36)
        Me.valueTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.valueTextBox.MaxLength = 2
        Me.valueTextBox.Name = StringResources.GetCachedString(1277082223)
        Me.valueTextBox.Size = New System.Drawing.Size(25, 20)
        Me.valueTextBox.TabIndex = 6
        Me.valueTextBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        'amountTextBox
        Me.amountTextBox.CaracterEspecialPermitir = String.Empty
        Me.amountTextBox.Location = New System.Drawing.Point(102, 58)
        Me.amountTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.amountTextBox.MaxLength = 10
        Me.amountTextBox.Name = StringResources.GetCachedString(1276819789)
        Me.amountTextBox.Size = New System.Drawing.Size(82, 20)
        Me.amountTextBox.TabIndex = 10
        Me.amountTextBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        'quantityTextBox
        Me.quantityTextBox.CaracterEspecialPermitir = String.Empty
        Me.quantityTextBox.Location = New System.Drawing.Point(102, 125)
        Me.quantityTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.quantityTextBox.MaxLength = 10
        Me.quantityTextBox.Name = StringResources.GetCachedString(1277101175)
        Me.quantityTextBox.Size = New System.Drawing.Size(82, 20)
        Me.quantityTextBox.TabIndex = 21
        Me.quantityTextBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        'shortCodeTextBox
        Me.shortCodeTextBox.CaracterEspecialPermitir = String.Empty
        Me.shortCodeTextBox.Location = New System.Drawing.Point(102, 36)
        Me.shortCodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.shortCodeTextBox.MaxLength = 5
        Me.shortCodeTextBox.Name = StringResources.GetCachedString(1277098770)
        Me.shortCodeTextBox.Size = New System.Drawing.Size(55, 20)
        Me.shortCodeTextBox.TabIndex = 5
        Me.shortCodeTextBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        'categoryCodeTextBox
        Me.categoryCodeTextBox.CaracterEspecialPermitir = String.Empty
        Me.categoryCodeTextBox.Location = New System.Drawing.Point(102, 14)
        Me.categoryCodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.categoryCodeTextBox.MaxLength = 3
        Me.categoryCodeTextBox.Name = StringResources.GetCachedString(1277094073)
        Me.categoryCodeTextBox.Size = New System.Drawing.Size(40, 20)
        Me.categoryCodeTextBox.TabIndex = 1
        Me.categoryCodeTextBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        'statusTextBox
        Me.statusTextBox.CaracterEspecialPermitir = String.Empty
        Me.statusTextBox.Location = New System.Drawing.Point(102, 103)
        Me.statusTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.statusTextBox.MaxLength = 2
        Me.statusTextBox.Name = StringResources.GetCachedString(1277105845)
        Me.statusTextBox.Size = New System.Drawing.Size(82, 20)
        Me.statusTextBox.TabIndex = 17
        Me.statusTextBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        'nameLinkLabel
        Me.nameLinkLabel.AutoSize = True
        Me.nameLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.nameLinkLabel.Location = New System.Drawing.Point(17, 106)
        Me.nameLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.nameLinkLabel.Name = StringResources.GetCachedString(1276168455)
        Me.nameLinkLabel.Size = New System.Drawing.Size(83, 13)
        Me.nameLinkLabel.TabIndex = 16
        Me.nameLinkLabel.Text = StringResources.GetCachedString(1276117461)
        Me.nameLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        'summaryLinkLabel
        Me.summaryLinkLabel.AutoSize = True
        Me.summaryLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.summaryLinkLabel.Location = New System.Drawing.Point(63, 17)
        Me.summaryLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.summaryLinkLabel.Name = StringResources.GetCachedString(1277094142)
        Me.summaryLinkLabel.Size = New System.Drawing.Size(37, 13)
        Me.summaryLinkLabel.TabIndex = 0
        Me.summaryLinkLabel.Text = StringResources.GetCachedString(1277100668)
        Me.summaryLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        'remarksLinkLabel
        Me.remarksLinkLabel.AutoSize = True
        Me.remarksLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.remarksLinkLabel.Location = New System.Drawing.Point(59, 39)
        Me.remarksLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.remarksLinkLabel.Name = StringResources.GetCachedString(1277104670)
        Me.remarksLinkLabel.Size = New System.Drawing.Size(41, 13)
        Me.remarksLinkLabel.TabIndex = 4
        Me.remarksLinkLabel.Text = StringResources.GetCachedString(1276168546)
        Me.remarksLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        'firstLinkLabel
        Me.firstLinkLabel.AutoSize = True
        Me.firstLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.firstLinkLabel.Location = New System.Drawing.Point(15, 128)
        Me.firstLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.firstLinkLabel.Name = StringResources.GetCachedString(1277100918)
        Me.firstLinkLabel.Size = New System.Drawing.Size(85, 13)
        Me.firstLinkLabel.TabIndex = 20
        Me.firstLinkLabel.Text = StringResources.GetCachedString(1277100870)
        Me.firstLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        'thirdLinkLabel
        Me.thirdLinkLabel.AutoSize = True
        Me.thirdLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.thirdLinkLabel.Location = New System.Drawing.Point(48, 61)
        Me.thirdLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.thirdLinkLabel.Name = StringResources.GetCachedString(1276823151)
        Me.thirdLinkLabel.Size = New System.Drawing.Size(52, 13)
        Me.thirdLinkLabel.TabIndex = 9
        Me.thirdLinkLabel.Text = StringResources.GetCachedString(1276824269)
        Me.thirdLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        'notesLabel
        Me.notesLabel.AutoSize = True
        Me.notesLabel.Location = New System.Drawing.Point(3, 181)
        Me.notesLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.notesLabel.Name = StringResources.GetCachedString(1276168559)
        Me.notesLabel.Size = New System.Drawing.Size(88, 13)
        Me.notesLabel.TabIndex = 26
        Me.notesLabel.Text = StringResources.GetCachedString(1276168515)
        'remarksLabel
        Me.remarksLabel.AutoSize = True
        Me.remarksLabel.Location = New System.Drawing.Point(276, 181)
        Me.remarksLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.remarksLabel.Name = StringResources.GetCachedString(1276168538)
        Me.remarksLabel.Size = New System.Drawing.Size(108, 13)
        Me.remarksLabel.TabIndex = 28
        Me.remarksLabel.Text = StringResources.GetCachedString(1276171941)
        'gridTabPage
        Me.gridTabPage.Controls.Add(Me.observationsTextBox)
        Me.gridTabPage.Location = New System.Drawing.Point(4, 22)
        Me.gridTabPage.Name = StringResources.GetCachedString(1276117010)
        Me.gridTabPage.Size = New System.Drawing.Size(616, 298)
        Me.gridTabPage.TabIndex = 1
        Me.gridTabPage.Text = StringResources.GetCachedString(1276672639)
        'observationsTextBox
        Me.observationsTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.observationsTextBox.Location = New System.Drawing.Point(0, 0)
        Me.observationsTextBox.MaxLength = 0
        Me.observationsTextBox.Multiline = True
        Me.observationsTextBox.Name = StringResources.GetCachedString(1276820269)
        Me.observationsTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.observationsTextBox.Size = New System.Drawing.Size(616, 298)
        Me.observationsTextBox.TabIndex = 26
        'historyTabPage
        Me.historyTabPage.Controls.Add(Me.gridGroupBox)
        Me.historyTabPage.Location = New System.Drawing.Point(4, 22)
        Me.historyTabPage.Name = StringResources.GetCachedString(1276121012)
        Me.historyTabPage.Size = New System.Drawing.Size(616, 298)
        Me.historyTabPage.TabIndex = 2
        Me.historyTabPage.Text = StringResources.GetCachedString(1276668124)
        'gridGroupBox
        Me.gridGroupBox.Controls.Add(Me.itemsGrid)
        Me.gridGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridGroupBox.Location = New System.Drawing.Point(0, 0)
        Me.gridGroupBox.Name = StringResources.GetCachedString(1277008803)
        Me.gridGroupBox.Size = New System.Drawing.Size(616, 298)
        Me.gridGroupBox.TabIndex = 27
        Me.gridGroupBox.TabStop = False
        'itemsGrid
        Me.itemsGrid.AllowInsertRemoveRows = False
        Me.itemsGrid.AllowMenus = False
        Me.itemsGrid.AllowMoveRows = False
        Me.itemsGrid.AllowSort = False
        Me.itemsGrid.AlternateBackColor1 = System.Drawing.SystemColors.Window
        Me.itemsGrid.AlternateBackColor2 = System.Drawing.Color.Empty
        Me.itemsGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.itemsGrid.IsReady = True
        Me.itemsGrid.Location = New System.Drawing.Point(3, 16)
        Me.itemsGrid.Name = StringResources.GetCachedString(1277098028)
        Me.itemsGrid.ReadOnly = False
        Me.itemsGrid.SelMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.itemsGrid.Size = New System.Drawing.Size(610, 279)
        Me.itemsGrid.TabIndex = 28
        'navigationGroupBox
        Me.navigationGroupBox.Controls.Add(Me.closeButton)
        Me.navigationGroupBox.Controls.Add(Me.saveButton)
        Me.navigationGroupBox.Controls.Add(Me.newButton)
        Me.navigationGroupBox.Controls.Add(Me.deleteButton)
        Me.navigationGroupBox.Controls.Add(Me.firstButton)
        Me.navigationGroupBox.Controls.Add(Me.previousButton)
        Me.navigationGroupBox.Controls.Add(Me.nextButton)
        Me.navigationGroupBox.Controls.Add(Me.lastButton)
        Me.navigationGroupBox.Controls.Add(Me.printButton)
        Me.navigationGroupBox.Controls.Add(Me.printPreviewButton)
        Me.navigationGroupBox.Controls.Add(Me.lockButton)
        Me.navigationGroupBox.Controls.Add(Me.statusFlag)
        Me.navigationGroupBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.navigationGroupBox.Location = New System.Drawing.Point(0, 387)
        Me.navigationGroupBox.Name = StringResources.GetCachedString(1276820286)
        Me.navigationGroupBox.Padding = New System.Windows.Forms.Padding(0)
        Me.navigationGroupBox.Size = New System.Drawing.Size(635, 42)
        Me.navigationGroupBox.TabIndex = 7
        Me.navigationGroupBox.TabStop = False
        'closeButton
        Me.closeButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.closeButton.Location = New System.Drawing.Point(570, 12)
        Me.closeButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.closeButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.closeButton.Name = StringResources.GetCachedString(1276820242)
        Me.closeButton.TabIndex = 10
        'saveButton
        Me.saveButton.Location = New System.Drawing.Point(444, 12)
        Me.saveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.saveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.saveButton.Name = StringResources.GetCachedString(1276820322)
        Me.saveButton.TabIndex = 8
        'newButton
        Me.newButton.Location = New System.Drawing.Point(381, 12)
        Me.newButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.newButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.newButton.Name = StringResources.GetCachedString(1276820338)
        Me.newButton.TabIndex = 7
        'deleteButton
        Me.deleteButton.Location = New System.Drawing.Point(507, 12)
        Me.deleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.deleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.deleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.deleteButton.TabIndex = 9
        'firstButton
        Me.firstButton.Location = New System.Drawing.Point(6, 12)
        Me.firstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.firstButton.Name = StringResources.GetCachedString(1276820301)
        Me.firstButton.TabIndex = 0
        'previousButton
        Me.previousButton.Location = New System.Drawing.Point(33, 12)
        Me.previousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.previousButton.Name = StringResources.GetCachedString(1276819622)
        Me.previousButton.TabIndex = 1
        'nextButton
        Me.nextButton.Location = New System.Drawing.Point(60, 12)
        Me.nextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.nextButton.Name = StringResources.GetCachedString(1276819643)
        Me.nextButton.TabIndex = 2
        'lastButton
        Me.lastButton.Location = New System.Drawing.Point(87, 12)
        Me.lastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lastButton.Name = StringResources.GetCachedString(1276819596)
        Me.lastButton.TabIndex = 3
        'printButton
        Me.printButton.Enabled = False
        Me.printButton.Location = New System.Drawing.Point(117, 12)
        Me.printButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.printButton.Name = StringResources.GetCachedString(1276819681)
        Me.printButton.TabIndex = 4
        'printPreviewButton
        Me.printPreviewButton.Enabled = False
        Me.printPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.printPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.printPreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.printPreviewButton.TabIndex = 5
        'lockButton
        Me.lockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.lockButton.Location = New System.Drawing.Point(171, 12)
        Me.lockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lockButton.Name = StringResources.GetCachedString(1276644096)
        Me.lockButton.NaoDestacarBloqueado = False
        Me.lockButton.TabIndex = 6
        Me.lockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'statusFlag
        Me.statusFlag.Disabled = False
        Me.statusFlag.Location = New System.Drawing.Point(198, 12)
        Me.statusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.statusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.statusFlag.TabIndex = 41
        Me.statusFlag.TabStop = False
        'codeCaptionLabel
        Me.codeCaptionLabel.AutoSize = True
        Me.codeCaptionLabel.Location = New System.Drawing.Point(55, 35)
        Me.codeCaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.codeCaptionLabel.Name = StringResources.GetCachedString(1276819582)
        Me.codeCaptionLabel.Size = New System.Drawing.Size(55, 13)
        Me.codeCaptionLabel.TabIndex = 4
        Me.codeCaptionLabel.Text = StringResources.GetCachedString(1276819533)
        Me.codeCaptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        'titleLabel
        Me.titleLabel.AutoSize = True
        Me.titleLabel.Location = New System.Drawing.Point(70, 13)
        Me.titleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.titleLabel.Name = StringResources.GetCachedString(1276819549)
        Me.titleLabel.Size = New System.Drawing.Size(40, 13)
        Me.titleLabel.TabIndex = 0
        Me.titleLabel.Text = StringResources.GetCachedString(1276778758)
        Me.titleLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        'secondaryCheckBox
        Me.secondaryCheckBox.AutoSize = True
        Me.secondaryCheckBox.Location = New System.Drawing.Point(103, 149)
        Me.secondaryCheckBox.Name = StringResources.GetCachedString(1277103916)
        Me.secondaryCheckBox.Size = New System.Drawing.Size(169, 17)
        Me.secondaryCheckBox.TabIndex = 24
        Me.secondaryCheckBox.Text = StringResources.GetCachedString(1277103880)
        'activeCheckBox
        Me.activeCheckBox.AutoSize = True
        Me.activeCheckBox.Location = New System.Drawing.Point(278, 149)
        Me.activeCheckBox.Name = StringResources.GetCachedString(1277102703)
        Me.activeCheckBox.Size = New System.Drawing.Size(164, 17)
        Me.activeCheckBox.TabIndex = 25
        Me.activeCheckBox.Text = StringResources.GetCachedString(1277102661)
        'RecordEditForm
        Me.ClientSize = New System.Drawing.Size(635, 429)
        Me.Controls.Add(Me.lookupCheckBox)
        Me.Controls.Add(Me.codeSearchButton)
        Me.Controls.Add(Me.nameTextBox)
        Me.Controls.Add(Me.codeTextBox)
        Me.Controls.Add(Me.mainTabControl)
        Me.Controls.Add(Me.navigationGroupBox)
        Me.Controls.Add(Me.codeCaptionLabel)
        Me.Controls.Add(Me.titleLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1276171907)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276171934)
        Me.mainTabControl.ResumeLayout(False)
        Me.detailsTabPage.ResumeLayout(False)
        Me.detailsGroupBox.ResumeLayout(False)
        Me.detailsGroupBox.PerformLayout()
        Me.gridTabPage.ResumeLayout(False)
        Me.gridTabPage.PerformLayout()
        Me.historyTabPage.ResumeLayout(False)
        Me.gridGroupBox.ResumeLayout(False)
        CType(Me.itemsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.navigationGroupBox.ResumeLayout(False)
        Me.navigationGroupBox.PerformLayout()
        CType(Me.statusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents lookupCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents codeSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents nameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents codeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents notesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents remarksTextBox As System.Windows.Forms.TextBox
    Friend WithEvents summaryTextBox As System.Windows.Forms.TextBox
    Friend WithEvents summarySearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents remarksSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents summaryDisplayTextBox As System.Windows.Forms.TextBox
    Friend WithEvents remarksDisplayTextBox As System.Windows.Forms.TextBox
    Friend WithEvents firstSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents firstDisplayTextBox As System.Windows.Forms.TextBox
    Friend WithEvents secondSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents thirdSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents secondDisplayTextBox As System.Windows.Forms.TextBox
    Friend WithEvents yesOptionRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents noOptionRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents valueTextBox As NORRARA.Visual.TextBox
    Friend WithEvents amountTextBox As NORRARA.Visual.TextBox
    Friend WithEvents quantityTextBox As NORRARA.Visual.TextBox
    Friend WithEvents shortCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents categoryCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents statusTextBox As NORRARA.Visual.TextBox
    Friend WithEvents nameLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents summaryLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents remarksLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents firstLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents thirdLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents codeLabel As System.Windows.Forms.Label
    Friend WithEvents notesLabel As System.Windows.Forms.Label
    Friend WithEvents remarksLabel As System.Windows.Forms.Label
    Friend WithEvents detailsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents detailsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents observationsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents gridTabPage As System.Windows.Forms.TabPage
    Friend WithEvents itemsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents gridGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents historyTabPage As System.Windows.Forms.TabPage
    Friend WithEvents mainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents closeButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents saveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents newButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents deleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents firstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents previousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents nextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents lastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents printButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents printPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents lockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents statusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents navigationGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents codeCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents titleLabel As System.Windows.Forms.Label
    Friend WithEvents secondaryCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents activeCheckBox As NORRARA.Visual.CheckBox
End Class
