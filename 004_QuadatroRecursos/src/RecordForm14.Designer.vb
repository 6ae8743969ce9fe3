<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class RecordForm14
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordForm14))
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.infoTextBox = New System.Windows.Forms.TextBox()
        Me.readOnlyCodeBox = New System.Windows.Forms.TextBox()
        Me.iconGroup = New System.Windows.Forms.GroupBox()
        Me.iconCombo = New NORRARA.Visual.ComboBox()
        Me.nameBox = New System.Windows.Forms.TextBox()
        Me.profileCombo = New System.Windows.Forms.ComboBox()
        Me.mainTabs = New System.Windows.Forms.TabControl()
        Me.generalTab = New System.Windows.Forms.TabPage()
        Me.notesBox = New System.Windows.Forms.TextBox()
        Me.optionsTab = New System.Windows.Forms.TabPage()
        Me.optionsGroup = New System.Windows.Forms.GroupBox()
        Me.activeCheck = New NORRARA.Visual.CheckBox()
        Me.trackCheck = New NORRARA.Visual.CheckBox()
        Me.optionCheck1 = New NORRARA.Visual.CheckBox()
        Me.optionCheck2 = New NORRARA.Visual.CheckBox()
        Me.optionCheck3 = New NORRARA.Visual.CheckBox()
        Me.optionCheck4 = New NORRARA.Visual.CheckBox()
        Me.optionCheck5 = New NORRARA.Visual.CheckBox()
        Me.optionCheck6 = New NORRARA.Visual.CheckBox()
        Me.optionCheck7 = New NORRARA.Visual.CheckBox()
        Me.optionCheck8 = New NORRARA.Visual.CheckBox()
        Me.optionCheck9 = New NORRARA.Visual.CheckBox()
        Me.listTab = New System.Windows.Forms.TabPage()
        Me.itemGrid = New NORRARA.Visual.FlexGrid()
        Me.infoSidePanel = New NORRARA.Visual.InfoPanel()
        Me.linkTab = New System.Windows.Forms.TabPage()
        Me.moduleList = New NORRARA.Visual.ListView()
        Me.captionGroup = New System.Windows.Forms.GroupBox()
        Me.captionLabel = New System.Windows.Forms.Label()
        Me.advancedTab = New System.Windows.Forms.TabPage()
        Me.advancedGroup = New System.Windows.Forms.GroupBox()
        Me.timestampCheck = New NORRARA.Visual.CheckBox()
        Me.contactGroup = New System.Windows.Forms.GroupBox()
        Me.enableCheck = New NORRARA.Visual.CheckBox()
        Me.helpLink = New System.Windows.Forms.LinkLabel()
        Me.passwordLabel = New System.Windows.Forms.Label()
        Me.addressBox = New System.Windows.Forms.TextBox()
        Me.phoneLabel = New System.Windows.Forms.Label()
        Me.nameLabel = New System.Windows.Forms.Label()
        Me.typeCombo = New System.Windows.Forms.ComboBox()
        Me.contactLabel = New System.Windows.Forms.Label()
        Me.limitBox = New System.Windows.Forms.TextBox()
        Me.passwordBox = New System.Windows.Forms.TextBox()
        Me.contactBox = New System.Windows.Forms.TextBox()
        Me.codeInput = New NORRARA.Visual.TextBox()
        Me.ticketLink = New NORRARA.Visual.LinkLabel()
        Me.quickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.moduleImages = New System.Windows.Forms.ImageList(Me.components)
        Me.footerGroup = New System.Windows.Forms.GroupBox()
        Me.securityButton = New System.Windows.Forms.Button()
        Me.closeButton = New NORRARA.Visual.ButtonFechar()
        Me.saveButton = New NORRARA.Visual.ButtonGravar()
        Me.newButton = New NORRARA.Visual.ButtonNovo()
        Me.deleteButton = New NORRARA.Visual.ButtonExcluir()
        Me.firstButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.previousButton = New NORRARA.Visual.ButtonAnterior()
        Me.nextButton = New NORRARA.Visual.ButtonProximo()
        Me.lastButton = New NORRARA.Visual.ButtonUltimo()
        Me.printButton = New NORRARA.Visual.ButtonImprimir()
        Me.printPreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.lockButton = New NORRARA.Visual.ButtonBloquear()
        Me.statusFlag = New NORRARA.Visual.InfoFlag()
        Me.warningLabel = New System.Windows.Forms.Label()
        Me.codeLabel = New System.Windows.Forms.Label()
        Me.detailLabel = New System.Windows.Forms.Label()
        Me.titleLabel = New System.Windows.Forms.Label()
        Me.flagCheck = New NORRARA.Visual.CheckBox()
        Me.shortCodeInput = New NORRARA.Visual.TextBox()
        Me.searchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.iconGroup.SuspendLayout()
        Me.mainTabs.SuspendLayout()
        Me.generalTab.SuspendLayout()
        Me.optionsTab.SuspendLayout()
        Me.optionsGroup.SuspendLayout()
        Me.listTab.SuspendLayout()
        CType(Me.itemGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.linkTab.SuspendLayout()
        Me.captionGroup.SuspendLayout()
        Me.advancedTab.SuspendLayout()
        Me.advancedGroup.SuspendLayout()
        Me.contactGroup.SuspendLayout()
        Me.footerGroup.SuspendLayout()
        CType(Me.statusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'infoTextBox
        '
        Me.infoTextBox.Location = New System.Drawing.Point(191, 35)
        Me.infoTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.infoTextBox.MaxLength = 0
        Me.infoTextBox.Name = StringResources.GetCachedString(1276947727)
        Me.infoTextBox.ReadOnly = True
        Me.infoTextBox.Size = New System.Drawing.Size(307, 20)
        Me.infoTextBox.TabIndex = 13
        Me.infoTextBox.TabStop = False
        Me.HelpTips.SetToolTip(Me.infoTextBox, StringResources.GetCachedString(1276947809))
        '
        'readOnlyCodeBox
        '
        Me.readOnlyCodeBox.Location = New System.Drawing.Point(191, 14)
        Me.readOnlyCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.readOnlyCodeBox.MaxLength = 0
        Me.readOnlyCodeBox.Name = StringResources.GetCachedString(1276822047)
        Me.readOnlyCodeBox.ReadOnly = True
        Me.readOnlyCodeBox.Size = New System.Drawing.Size(307, 20)
        Me.readOnlyCodeBox.TabIndex = 17
        Me.readOnlyCodeBox.TabStop = False
        '
        'iconGroup
        '
        Me.iconGroup.Controls.Add(Me.iconCombo)
        Me.iconGroup.Location = New System.Drawing.Point(528, 12)
        Me.iconGroup.Name = StringResources.GetCachedString(1276947785)
        Me.iconGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.iconGroup.Size = New System.Drawing.Size(157, 79)
        Me.iconGroup.TabIndex = 18
        Me.iconGroup.TabStop = False
        '
        'iconCombo
        '
        Me.iconCombo.ItemHeight = 32
        Me.iconCombo.Location = New System.Drawing.Point(13, 24)
        Me.iconCombo.Name = StringResources.GetCachedString(1276947801)
        Me.iconCombo.Size = New System.Drawing.Size(134, 38)
        Me.iconCombo.TabIndex = 0
        '
        'nameBox
        '
        Me.nameBox.Location = New System.Drawing.Point(99, 34)
        Me.nameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.nameBox.MaxLength = 40
        Me.nameBox.Name = StringResources.GetCachedString(1276942827)
        Me.nameBox.Size = New System.Drawing.Size(412, 20)
        Me.nameBox.TabIndex = 4
        '
        'profileCombo
        '
        Me.profileCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.profileCombo.ItemHeight = 13
        Me.profileCombo.Location = New System.Drawing.Point(99, 56)
        Me.profileCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.profileCombo.Name = StringResources.GetCachedString(1276947119)
        Me.profileCombo.Size = New System.Drawing.Size(164, 21)
        Me.profileCombo.TabIndex = 8
        '
        'mainTabs
        '
        Me.mainTabs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mainTabs.Controls.Add(Me.generalTab)
        Me.mainTabs.Controls.Add(Me.optionsTab)
        Me.mainTabs.Controls.Add(Me.listTab)
        Me.mainTabs.Controls.Add(Me.linkTab)
        Me.mainTabs.Controls.Add(Me.advancedTab)
        Me.mainTabs.ItemSize = New System.Drawing.Size(42, 18)
        Me.mainTabs.Location = New System.Drawing.Point(6, 120)
        Me.mainTabs.Name = StringResources.GetCachedString(1276822858)
        Me.mainTabs.SelectedIndex = 1
        Me.mainTabs.Size = New System.Drawing.Size(687, 287)
        Me.mainTabs.TabIndex = 19
        '
        'generalTab
        '
        Me.generalTab.Controls.Add(Me.notesBox)
        Me.generalTab.Location = New System.Drawing.Point(4, 22)
        Me.generalTab.Name = StringResources.GetCachedString(1276822874)
        Me.generalTab.Size = New System.Drawing.Size(679, 261)
        Me.generalTab.TabIndex = 0
        Me.generalTab.Text = StringResources.GetCachedString(1276672639)
        '
        'notesBox
        '
        Me.notesBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.notesBox.Location = New System.Drawing.Point(0, 0)
        Me.notesBox.MaxLength = 0
        Me.notesBox.Multiline = True
        Me.notesBox.Name = StringResources.GetCachedString(1276820269)
        Me.notesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.notesBox.Size = New System.Drawing.Size(679, 261)
        Me.notesBox.TabIndex = 0
        '
        'optionsTab
        '
        Me.optionsTab.Controls.Add(Me.optionsGroup)
        Me.optionsTab.Location = New System.Drawing.Point(4, 22)
        Me.optionsTab.Name = StringResources.GetCachedString(1276822231)
        Me.optionsTab.Size = New System.Drawing.Size(679, 261)
        Me.optionsTab.TabIndex = 1
        Me.optionsTab.Text = StringResources.GetCachedString(1276947072)
        '
        'optionsGroup
        '
        Me.optionsGroup.Controls.Add(Me.activeCheck)
        Me.optionsGroup.Controls.Add(Me.trackCheck)
        Me.optionsGroup.Controls.Add(Me.optionCheck1)
        Me.optionsGroup.Controls.Add(Me.optionCheck2)
        Me.optionsGroup.Controls.Add(Me.optionCheck3)
        Me.optionsGroup.Controls.Add(Me.optionCheck4)
        Me.optionsGroup.Controls.Add(Me.optionCheck5)
        Me.optionsGroup.Controls.Add(Me.optionCheck6)
        Me.optionsGroup.Controls.Add(Me.optionCheck7)
        Me.optionsGroup.Controls.Add(Me.optionCheck8)
        Me.optionsGroup.Controls.Add(Me.optionCheck9)
        Me.optionsGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.optionsGroup.Location = New System.Drawing.Point(0, 0)
        Me.optionsGroup.Name = StringResources.GetCachedString(1276947095)
        Me.optionsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.optionsGroup.Size = New System.Drawing.Size(679, 261)
        Me.optionsGroup.TabIndex = 0
        Me.optionsGroup.TabStop = False
        '
        'activeCheck
        '
        Me.activeCheck.AutoSize = True
        Me.activeCheck.BackColor = System.Drawing.Color.Transparent
        Me.activeCheck.Dock = System.Windows.Forms.DockStyle.Top
        Me.activeCheck.Location = New System.Drawing.Point(0, 183)
        Me.activeCheck.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.activeCheck.Name = StringResources.GetCachedString(1276947180)
        Me.activeCheck.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.activeCheck.Size = New System.Drawing.Size(679, 17)
        Me.activeCheck.TabIndex = 12
        Me.activeCheck.Text = StringResources.GetCachedString(1276947161)
        Me.activeCheck.UseVisualStyleBackColor = False
        '
        'trackCheck
        '
        Me.trackCheck.AutoSize = True
        Me.trackCheck.BackColor = System.Drawing.Color.Transparent
        Me.trackCheck.Dock = System.Windows.Forms.DockStyle.Top
        Me.trackCheck.Location = New System.Drawing.Point(0, 166)
        Me.trackCheck.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.trackCheck.Name = StringResources.GetCachedString(1276947051)
        Me.trackCheck.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.trackCheck.Size = New System.Drawing.Size(679, 17)
        Me.trackCheck.TabIndex = 11
        Me.trackCheck.Text = StringResources.GetCachedString(1276947020)
        Me.trackCheck.UseVisualStyleBackColor = False
        '
        'optionCheck1
        '
        Me.optionCheck1.AutoSize = True
        Me.optionCheck1.BackColor = System.Drawing.Color.Transparent
        Me.optionCheck1.Dock = System.Windows.Forms.DockStyle.Top
        Me.optionCheck1.Location = New System.Drawing.Point(0, 149)
        Me.optionCheck1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.optionCheck1.Name = StringResources.GetCachedString(1276947448)
        Me.optionCheck1.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.optionCheck1.Size = New System.Drawing.Size(679, 17)
        Me.optionCheck1.TabIndex = 9
        Me.optionCheck1.Text = StringResources.GetCachedString(1276947419)
        Me.optionCheck1.UseVisualStyleBackColor = False
        '
        'optionCheck2
        '
        Me.optionCheck2.AutoSize = True
        Me.optionCheck2.BackColor = System.Drawing.Color.Transparent
        Me.optionCheck2.Dock = System.Windows.Forms.DockStyle.Top
        Me.optionCheck2.Location = New System.Drawing.Point(0, 132)
        Me.optionCheck2.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.optionCheck2.Name = StringResources.GetCachedString(1276947211)
        Me.optionCheck2.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.optionCheck2.Size = New System.Drawing.Size(679, 17)
        Me.optionCheck2.TabIndex = 8
        Me.optionCheck2.Text = StringResources.GetCachedString(1276947306)
        Me.optionCheck2.UseVisualStyleBackColor = False
        '
        'optionCheck3
        '
        Me.optionCheck3.AutoSize = True
        Me.optionCheck3.BackColor = System.Drawing.Color.Transparent
        Me.optionCheck3.Dock = System.Windows.Forms.DockStyle.Top
        Me.optionCheck3.Location = New System.Drawing.Point(0, 115)
        Me.optionCheck3.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.optionCheck3.Name = StringResources.GetCachedString(1276946606)
        Me.optionCheck3.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.optionCheck3.Size = New System.Drawing.Size(679, 17)
        Me.optionCheck3.TabIndex = 7
        Me.optionCheck3.Text = StringResources.GetCachedString(1276946584)
        Me.optionCheck3.UseVisualStyleBackColor = False
        '
        'optionCheck4
        '
        Me.optionCheck4.AutoSize = True
        Me.optionCheck4.BackColor = System.Drawing.Color.Transparent
        Me.optionCheck4.Dock = System.Windows.Forms.DockStyle.Top
        Me.optionCheck4.Location = New System.Drawing.Point(0, 98)
        Me.optionCheck4.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.optionCheck4.Name = StringResources.GetCachedString(1276946650)
        Me.optionCheck4.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.optionCheck4.Size = New System.Drawing.Size(679, 17)
        Me.optionCheck4.TabIndex = 6
        Me.optionCheck4.Text = StringResources.GetCachedString(1276946434)
        Me.optionCheck4.UseVisualStyleBackColor = False
        '
        'optionCheck5
        '
        Me.optionCheck5.AutoSize = True
        Me.optionCheck5.BackColor = System.Drawing.Color.Transparent
        Me.optionCheck5.Dock = System.Windows.Forms.DockStyle.Top
        Me.optionCheck5.Location = New System.Drawing.Point(0, 81)
        Me.optionCheck5.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.optionCheck5.Name = StringResources.GetCachedString(1276946553)
        Me.optionCheck5.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.optionCheck5.Size = New System.Drawing.Size(679, 17)
        Me.optionCheck5.TabIndex = 5
        Me.optionCheck5.Text = StringResources.GetCachedString(1276946520)
        Me.optionCheck5.UseVisualStyleBackColor = False
        '
        'optionCheck6
        '
        Me.optionCheck6.AutoSize = True
        Me.optionCheck6.BackColor = System.Drawing.Color.Transparent
        Me.optionCheck6.Dock = System.Windows.Forms.DockStyle.Top
        Me.optionCheck6.Location = New System.Drawing.Point(0, 64)
        Me.optionCheck6.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.optionCheck6.Name = StringResources.GetCachedString(1276946816)
        Me.optionCheck6.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.optionCheck6.Size = New System.Drawing.Size(679, 17)
        Me.optionCheck6.TabIndex = 4
        Me.optionCheck6.Text = StringResources.GetCachedString(1276946913)
        Me.optionCheck6.UseVisualStyleBackColor = False
        '
        'optionCheck7
        '
        Me.optionCheck7.AutoSize = True
        Me.optionCheck7.BackColor = System.Drawing.Color.Transparent
        Me.optionCheck7.Dock = System.Windows.Forms.DockStyle.Top
        Me.optionCheck7.Location = New System.Drawing.Point(0, 47)
        Me.optionCheck7.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.optionCheck7.Name = StringResources.GetCachedString(1276946910)
        Me.optionCheck7.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.optionCheck7.Size = New System.Drawing.Size(679, 17)
        Me.optionCheck7.TabIndex = 3
        Me.optionCheck7.Text = StringResources.GetCachedString(1276946751)
        Me.optionCheck7.UseVisualStyleBackColor = False
        '
        'optionCheck8
        '
        Me.optionCheck8.AutoSize = True
        Me.optionCheck8.BackColor = System.Drawing.Color.Transparent
        Me.optionCheck8.Dock = System.Windows.Forms.DockStyle.Top
        Me.optionCheck8.Location = New System.Drawing.Point(0, 30)
        Me.optionCheck8.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.optionCheck8.Name = StringResources.GetCachedString(1276950186)
        Me.optionCheck8.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.optionCheck8.Size = New System.Drawing.Size(679, 17)
        Me.optionCheck8.TabIndex = 1
        Me.optionCheck8.Text = StringResources.GetCachedString(1276950149)
        Me.optionCheck8.UseVisualStyleBackColor = False
        '
        'optionCheck9
        '
        Me.optionCheck9.AutoSize = True
        Me.optionCheck9.BackColor = System.Drawing.Color.Transparent
        Me.optionCheck9.Dock = System.Windows.Forms.DockStyle.Top
        Me.optionCheck9.Location = New System.Drawing.Point(0, 13)
        Me.optionCheck9.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.optionCheck9.Name = StringResources.GetCachedString(1276950238)
        Me.optionCheck9.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.optionCheck9.Size = New System.Drawing.Size(679, 17)
        Me.optionCheck9.TabIndex = 0
        Me.optionCheck9.Text = StringResources.GetCachedString(1276950079)
        Me.optionCheck9.UseVisualStyleBackColor = False
        '
        'listTab
        '
        Me.listTab.Controls.Add(Me.itemGrid)
        Me.listTab.Controls.Add(Me.infoSidePanel)
        Me.listTab.Location = New System.Drawing.Point(4, 22)
        Me.listTab.Name = StringResources.GetCachedString(1276821662)
        Me.listTab.Size = New System.Drawing.Size(679, 261)
        Me.listTab.TabIndex = 2
        Me.listTab.Text = StringResources.GetCachedString(1276950102)
        '
        'itemGrid
        '
        Me.itemGrid.AllowMoveRows = False
        Me.itemGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.itemGrid.Location = New System.Drawing.Point(0, 0)
        Me.itemGrid.Name = StringResources.GetCachedString(1276950445)
        Me.itemGrid.ShowLineNumbers = True
        Me.itemGrid.Size = New System.Drawing.Size(495, 261)
        Me.itemGrid.TabIndex = 0
        '
        'infoSidePanel
        '
        Me.infoSidePanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.infoSidePanel.Info = StringResources.GetCachedString(1276950406)
        Me.infoSidePanel.Location = New System.Drawing.Point(495, 0)
        Me.infoSidePanel.Name = StringResources.GetCachedString(1276950413)
        Me.infoSidePanel.Padding = New System.Windows.Forms.Padding(12)
        Me.infoSidePanel.Size = New System.Drawing.Size(184, 261)
        Me.infoSidePanel.TabIndex = 1
        '
        'linkTab
        '
        Me.linkTab.Controls.Add(Me.moduleList)
        Me.linkTab.Controls.Add(Me.captionGroup)
        Me.linkTab.Location = New System.Drawing.Point(4, 22)
        Me.linkTab.Name = StringResources.GetCachedString(1276950496)
        Me.linkTab.Size = New System.Drawing.Size(679, 261)
        Me.linkTab.TabIndex = 3
        Me.linkTab.Text = StringResources.GetCachedString(1276950526)
        '
        'moduleList
        '
        Me.moduleList.CheckBoxes = True
        Me.moduleList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.moduleList.Location = New System.Drawing.Point(0, 38)
        Me.moduleList.Name = StringResources.GetCachedString(1276950485)
        Me.moduleList.Size = New System.Drawing.Size(679, 223)
        Me.moduleList.TabIndex = 0
        '
        'captionGroup
        '
        Me.captionGroup.AutoSize = True
        Me.captionGroup.Controls.Add(Me.captionLabel)
        Me.captionGroup.Dock = System.Windows.Forms.DockStyle.Top
        Me.captionGroup.Location = New System.Drawing.Point(0, 0)
        Me.captionGroup.Name = StringResources.GetCachedString(1276950313)
        Me.captionGroup.Size = New System.Drawing.Size(679, 38)
        Me.captionGroup.TabIndex = 2
        Me.captionGroup.TabStop = False
        '
        'captionLabel
        '
        Me.captionLabel.AutoSize = True
        Me.captionLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.captionLabel.Location = New System.Drawing.Point(3, 16)
        Me.captionLabel.Name = StringResources.GetCachedString(1276823838)
        Me.captionLabel.Padding = New System.Windows.Forms.Padding(3)
        Me.captionLabel.Size = New System.Drawing.Size(175, 19)
        Me.captionLabel.TabIndex = 2
        Me.captionLabel.Text = StringResources.GetCachedString(1276950329)
        '
        'advancedTab
        '
        Me.advancedTab.Controls.Add(Me.advancedGroup)
        Me.advancedTab.Location = New System.Drawing.Point(4, 22)
        Me.advancedTab.Name = StringResources.GetCachedString(1276950370)
        Me.advancedTab.Padding = New System.Windows.Forms.Padding(3)
        Me.advancedTab.Size = New System.Drawing.Size(679, 261)
        Me.advancedTab.TabIndex = 4
        Me.advancedTab.Text = StringResources.GetCachedString(1276888350)
        '
        'advancedGroup
        '
        Me.advancedGroup.Controls.Add(Me.timestampCheck)
        Me.advancedGroup.Controls.Add(Me.infoTextBox)
        Me.advancedGroup.Controls.Add(Me.contactGroup)
        Me.advancedGroup.Controls.Add(Me.codeInput)
        Me.advancedGroup.Controls.Add(Me.ticketLink)
        Me.advancedGroup.Controls.Add(Me.quickSearchButton)
        Me.advancedGroup.Controls.Add(Me.readOnlyCodeBox)
        Me.advancedGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.advancedGroup.Location = New System.Drawing.Point(3, 3)
        Me.advancedGroup.Name = StringResources.GetCachedString(1276950392)
        Me.advancedGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.advancedGroup.Size = New System.Drawing.Size(673, 255)
        Me.advancedGroup.TabIndex = 0
        Me.advancedGroup.TabStop = False
        '
        'timestampCheck
        '
        Me.timestampCheck.AutoSize = True
        Me.timestampCheck.Location = New System.Drawing.Point(86, 37)
        Me.timestampCheck.Name = StringResources.GetCachedString(1276950344)
        Me.timestampCheck.Size = New System.Drawing.Size(77, 17)
        Me.timestampCheck.TabIndex = 12
        Me.timestampCheck.Text = StringResources.GetCachedString(1276950367)
        '
        'contactGroup
        '
        Me.contactGroup.Controls.Add(Me.enableCheck)
        Me.contactGroup.Controls.Add(Me.helpLink)
        Me.contactGroup.Controls.Add(Me.passwordLabel)
        Me.contactGroup.Controls.Add(Me.addressBox)
        Me.contactGroup.Controls.Add(Me.phoneLabel)
        Me.contactGroup.Controls.Add(Me.nameLabel)
        Me.contactGroup.Controls.Add(Me.typeCombo)
        Me.contactGroup.Controls.Add(Me.contactLabel)
        Me.contactGroup.Controls.Add(Me.limitBox)
        Me.contactGroup.Controls.Add(Me.passwordBox)
        Me.contactGroup.Controls.Add(Me.contactBox)
        Me.contactGroup.Location = New System.Drawing.Point(152, 67)
        Me.contactGroup.Name = StringResources.GetCachedString(1276827569)
        Me.contactGroup.Size = New System.Drawing.Size(369, 158)
        Me.contactGroup.TabIndex = 11
        Me.contactGroup.TabStop = False
        Me.contactGroup.Text = StringResources.GetCachedString(1276949679)
        '
        'enableCheck
        '
        Me.enableCheck.AutoSize = True
        Me.enableCheck.Location = New System.Drawing.Point(109, 19)
        Me.enableCheck.Name = StringResources.GetCachedString(1276949638)
        Me.enableCheck.Size = New System.Drawing.Size(135, 17)
        Me.enableCheck.TabIndex = 0
        Me.enableCheck.Text = StringResources.GetCachedString(1276949663)
        '
        'helpLink
        '
        Me.helpLink.AutoSize = True
        Me.helpLink.Location = New System.Drawing.Point(20, 87)
        Me.helpLink.Name = StringResources.GetCachedString(1276949754)
        Me.helpLink.Size = New System.Drawing.Size(86, 13)
        Me.helpLink.TabIndex = 5
        Me.helpLink.TabStop = True
        Me.helpLink.Text = StringResources.GetCachedString(1276949710)
        '
        'passwordLabel
        '
        Me.passwordLabel.AutoSize = True
        Me.passwordLabel.Location = New System.Drawing.Point(15, 109)
        Me.passwordLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.passwordLabel.Name = StringResources.GetCachedString(1276949542)
        Me.passwordLabel.Size = New System.Drawing.Size(91, 13)
        Me.passwordLabel.TabIndex = 7
        Me.passwordLabel.Text = StringResources.GetCachedString(1276949562)
        Me.passwordLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'addressBox
        '
        Me.addressBox.Location = New System.Drawing.Point(109, 84)
        Me.addressBox.Margin = New System.Windows.Forms.Padding(1)
        Me.addressBox.MaxLength = 80
        Me.addressBox.Name = StringResources.GetCachedString(1276949516)
        Me.addressBox.Size = New System.Drawing.Size(178, 20)
        Me.addressBox.TabIndex = 6
        '
        'phoneLabel
        '
        Me.phoneLabel.AutoSize = True
        Me.phoneLabel.Location = New System.Drawing.Point(17, 65)
        Me.phoneLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.phoneLabel.Name = StringResources.GetCachedString(1276949604)
        Me.phoneLabel.Size = New System.Drawing.Size(89, 13)
        Me.phoneLabel.TabIndex = 3
        Me.phoneLabel.Text = StringResources.GetCachedString(1276949630)
        Me.phoneLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'nameLabel
        '
        Me.nameLabel.AutoSize = True
        Me.nameLabel.Location = New System.Drawing.Point(27, 43)
        Me.nameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.nameLabel.Name = StringResources.GetCachedString(1276949590)
        Me.nameLabel.Size = New System.Drawing.Size(79, 13)
        Me.nameLabel.TabIndex = 1
        Me.nameLabel.Text = StringResources.GetCachedString(1276949925)
        Me.nameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'typeCombo
        '
        Me.typeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.typeCombo.Location = New System.Drawing.Point(109, 128)
        Me.typeCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.typeCombo.Name = StringResources.GetCachedString(1276949945)
        Me.typeCombo.Size = New System.Drawing.Size(76, 21)
        Me.typeCombo.TabIndex = 10
        '
        'contactLabel
        '
        Me.contactLabel.AutoSize = True
        Me.contactLabel.Location = New System.Drawing.Point(41, 131)
        Me.contactLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.contactLabel.Name = StringResources.GetCachedString(1276949901)
        Me.contactLabel.Size = New System.Drawing.Size(65, 13)
        Me.contactLabel.TabIndex = 9
        Me.contactLabel.Text = StringResources.GetCachedString(1276949985)
        Me.contactLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'limitBox
        '
        Me.limitBox.Location = New System.Drawing.Point(109, 40)
        Me.limitBox.Margin = New System.Windows.Forms.Padding(1)
        Me.limitBox.MaxLength = 30
        Me.limitBox.Name = StringResources.GetCachedString(1276950006)
        Me.limitBox.Size = New System.Drawing.Size(178, 20)
        Me.limitBox.TabIndex = 2
        '
        'passwordBox
        '
        Me.passwordBox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.passwordBox.Location = New System.Drawing.Point(109, 106)
        Me.passwordBox.Margin = New System.Windows.Forms.Padding(1)
        Me.passwordBox.MaxLength = 20
        Me.passwordBox.Name = StringResources.GetCachedString(1276949957)
        Me.passwordBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.passwordBox.Size = New System.Drawing.Size(178, 20)
        Me.passwordBox.TabIndex = 8
        '
        'contactBox
        '
        Me.contactBox.Location = New System.Drawing.Point(109, 62)
        Me.contactBox.Margin = New System.Windows.Forms.Padding(1)
        Me.contactBox.MaxLength = 80
        Me.contactBox.Name = StringResources.GetCachedString(1276949977)
        Me.contactBox.Size = New System.Drawing.Size(178, 20)
        Me.contactBox.TabIndex = 4
        '
        'codeInput
        '
        Me.codeInput.CaracterEspecialPermitir = ""
        Me.codeInput.Location = New System.Drawing.Point(86, 14)
        Me.codeInput.Margin = New System.Windows.Forms.Padding(1)
        Me.codeInput.MaxLength = 10
        Me.codeInput.Name = StringResources.GetCachedString(1276822098)
        Me.codeInput.Size = New System.Drawing.Size(82, 20)
        Me.codeInput.TabIndex = 15
        Me.codeInput.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'ticketLink
        '
        Me.ticketLink.AutoSize = True
        Me.ticketLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ticketLink.Location = New System.Drawing.Point(15, 17)
        Me.ticketLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ticketLink.Name = StringResources.GetCachedString(1276822488)
        Me.ticketLink.Size = New System.Drawing.Size(68, 13)
        Me.ticketLink.TabIndex = 14
        Me.ticketLink.Text = StringResources.GetCachedString(1276822317)
        Me.ticketLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'quickSearchButton
        '
        Me.quickSearchButton.Location = New System.Drawing.Point(169, 14)
        Me.quickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.quickSearchButton.Name = StringResources.GetCachedString(1276822132)
        Me.quickSearchButton.TabIndex = 16
        Me.quickSearchButton.TabStop = False
        '
        'moduleImages
        '
        Me.moduleImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.moduleImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.moduleImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'footerGroup
        '
        Me.footerGroup.Controls.Add(Me.securityButton)
        Me.footerGroup.Controls.Add(Me.closeButton)
        Me.footerGroup.Controls.Add(Me.saveButton)
        Me.footerGroup.Controls.Add(Me.newButton)
        Me.footerGroup.Controls.Add(Me.deleteButton)
        Me.footerGroup.Controls.Add(Me.firstButton)
        Me.footerGroup.Controls.Add(Me.previousButton)
        Me.footerGroup.Controls.Add(Me.nextButton)
        Me.footerGroup.Controls.Add(Me.lastButton)
        Me.footerGroup.Controls.Add(Me.printButton)
        Me.footerGroup.Controls.Add(Me.printPreviewButton)
        Me.footerGroup.Controls.Add(Me.lockButton)
        Me.footerGroup.Controls.Add(Me.statusFlag)
        Me.footerGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.footerGroup.Location = New System.Drawing.Point(0, 413)
        Me.footerGroup.Name = StringResources.GetCachedString(1276820286)
        Me.footerGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.footerGroup.Size = New System.Drawing.Size(698, 42)
        Me.footerGroup.TabIndex = 20
        Me.footerGroup.TabStop = False
        '
        'securityButton
        '
        Me.securityButton.AutoSize = True
        Me.securityButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.securityButton.Location = New System.Drawing.Point(228, 12)
        Me.securityButton.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.securityButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.securityButton.Name = StringResources.GetCachedString(1276942837)
        Me.securityButton.Size = New System.Drawing.Size(62, 24)
        Me.securityButton.TabIndex = 45
        Me.securityButton.TabStop = False
        Me.securityButton.Text = StringResources.GetCachedString(1276942788)
        '
        'closeButton
        '
        Me.closeButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.closeButton.Location = New System.Drawing.Point(633, 12)
        Me.closeButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.closeButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.closeButton.Name = StringResources.GetCachedString(1276820242)
        Me.closeButton.TabIndex = 10
        '
        'saveButton
        '
        Me.saveButton.Location = New System.Drawing.Point(507, 12)
        Me.saveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.saveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.saveButton.Name = StringResources.GetCachedString(1276820322)
        Me.saveButton.TabIndex = 8
        '
        'newButton
        '
        Me.newButton.Location = New System.Drawing.Point(444, 12)
        Me.newButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.newButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.newButton.Name = StringResources.GetCachedString(1276820338)
        Me.newButton.TabIndex = 7
        '
        'deleteButton
        '
        Me.deleteButton.Location = New System.Drawing.Point(570, 12)
        Me.deleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.deleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.deleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.deleteButton.TabIndex = 9
        '
        'firstButton
        '
        Me.firstButton.Location = New System.Drawing.Point(6, 12)
        Me.firstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.firstButton.Name = StringResources.GetCachedString(1276820301)
        Me.firstButton.TabIndex = 0
        '
        'previousButton
        '
        Me.previousButton.Location = New System.Drawing.Point(33, 12)
        Me.previousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.previousButton.Name = StringResources.GetCachedString(1276819622)
        Me.previousButton.TabIndex = 1
        '
        'nextButton
        '
        Me.nextButton.Location = New System.Drawing.Point(60, 12)
        Me.nextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.nextButton.Name = StringResources.GetCachedString(1276819643)
        Me.nextButton.TabIndex = 2
        '
        'lastButton
        '
        Me.lastButton.Location = New System.Drawing.Point(87, 12)
        Me.lastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lastButton.Name = StringResources.GetCachedString(1276819596)
        Me.lastButton.TabIndex = 3
        '
        'printButton
        '
        Me.printButton.Enabled = False
        Me.printButton.Location = New System.Drawing.Point(117, 12)
        Me.printButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.printButton.Name = StringResources.GetCachedString(1276819681)
        Me.printButton.TabIndex = 4
        '
        'printPreviewButton
        '
        Me.printPreviewButton.Enabled = False
        Me.printPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.printPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.printPreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.printPreviewButton.TabIndex = 5
        '
        'lockButton
        '
        Me.lockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.lockButton.Location = New System.Drawing.Point(171, 12)
        Me.lockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lockButton.Name = StringResources.GetCachedString(1276644096)
        Me.lockButton.NaoDestacarBloqueado = False
        Me.lockButton.TabIndex = 6
        Me.lockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'statusFlag
        '
        Me.statusFlag.Disabled = False
        Me.statusFlag.Location = New System.Drawing.Point(198, 12)
        Me.statusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.statusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.statusFlag.TabIndex = 44
        Me.statusFlag.TabStop = False
        '
        'warningLabel
        '
        Me.warningLabel.ForeColor = System.Drawing.SystemColors.GrayText
        Me.warningLabel.Location = New System.Drawing.Point(49, 101)
        Me.warningLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.warningLabel.Name = StringResources.GetCachedString(1276949811)
        Me.warningLabel.Size = New System.Drawing.Size(600, 16)
        Me.warningLabel.TabIndex = 5
        Me.warningLabel.Text = StringResources.GetCachedString(1276949766)
        Me.warningLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'codeLabel
        '
        Me.codeLabel.AutoSize = True
        Me.codeLabel.Location = New System.Drawing.Point(61, 36)
        Me.codeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.codeLabel.Name = StringResources.GetCachedString(1276942635)
        Me.codeLabel.Size = New System.Drawing.Size(35, 13)
        Me.codeLabel.TabIndex = 3
        Me.codeLabel.Text = StringResources.GetCachedString(1276645214)
        Me.codeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'detailLabel
        '
        Me.detailLabel.AutoSize = True
        Me.detailLabel.Location = New System.Drawing.Point(16, 58)
        Me.detailLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.detailLabel.Name = StringResources.GetCachedString(1276949830)
        Me.detailLabel.Size = New System.Drawing.Size(82, 13)
        Me.detailLabel.TabIndex = 7
        Me.detailLabel.Text = StringResources.GetCachedString(1276949851)
        Me.detailLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'titleLabel
        '
        Me.titleLabel.AutoSize = True
        Me.titleLabel.Location = New System.Drawing.Point(63, 16)
        Me.titleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.titleLabel.Name = StringResources.GetCachedString(1276949165)
        Me.titleLabel.Size = New System.Drawing.Size(33, 13)
        Me.titleLabel.TabIndex = 0
        Me.titleLabel.Text = StringResources.GetCachedString(1276644496)
        Me.titleLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'flagCheck
        '
        Me.flagCheck.AutoSize = True
        Me.flagCheck.Location = New System.Drawing.Point(99, 81)
        Me.flagCheck.Name = StringResources.GetCachedString(1276949180)
        Me.flagCheck.Size = New System.Drawing.Size(147, 17)
        Me.flagCheck.TabIndex = 9
        Me.flagCheck.Text = StringResources.GetCachedString(1276949132)
        '
        'shortCodeInput
        '
        Me.shortCodeInput.CaracterEspecialPermitir = ""
        Me.shortCodeInput.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.shortCodeInput.Location = New System.Drawing.Point(99, 12)
        Me.shortCodeInput.Margin = New System.Windows.Forms.Padding(1)
        Me.shortCodeInput.MaxLength = 10
        Me.shortCodeInput.Name = StringResources.GetCachedString(1276949231)
        Me.shortCodeInput.Size = New System.Drawing.Size(82, 20)
        Me.shortCodeInput.TabIndex = 1
        Me.shortCodeInput.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'searchButton
        '
        Me.searchButton.Location = New System.Drawing.Point(182, 11)
        Me.searchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.searchButton.Name = StringResources.GetCachedString(1276949246)
        Me.searchButton.TabIndex = 2
        Me.searchButton.TabStop = False
        '
        'RecordForm14
        '
        Me.ClientSize = New System.Drawing.Size(698, 455)
        Me.Controls.Add(Me.flagCheck)
        Me.Controls.Add(Me.iconGroup)
        Me.Controls.Add(Me.nameBox)
        Me.Controls.Add(Me.shortCodeInput)
        Me.Controls.Add(Me.profileCombo)
        Me.Controls.Add(Me.searchButton)
        Me.Controls.Add(Me.mainTabs)
        Me.Controls.Add(Me.footerGroup)
        Me.Controls.Add(Me.warningLabel)
        Me.Controls.Add(Me.codeLabel)
        Me.Controls.Add(Me.detailLabel)
        Me.Controls.Add(Me.titleLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1276949200)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276949032)
        Me.iconGroup.ResumeLayout(False)
        Me.mainTabs.ResumeLayout(False)
        Me.generalTab.ResumeLayout(False)
        Me.generalTab.PerformLayout()
        Me.optionsTab.ResumeLayout(False)
        Me.optionsGroup.ResumeLayout(False)
        Me.optionsGroup.PerformLayout()
        Me.listTab.ResumeLayout(False)
        CType(Me.itemGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.linkTab.ResumeLayout(False)
        Me.linkTab.PerformLayout()
        Me.captionGroup.ResumeLayout(False)
        Me.captionGroup.PerformLayout()
        Me.advancedTab.ResumeLayout(False)
        Me.advancedGroup.ResumeLayout(False)
        Me.advancedGroup.PerformLayout()
        Me.contactGroup.ResumeLayout(False)
        Me.contactGroup.PerformLayout()
        Me.footerGroup.ResumeLayout(False)
        Me.footerGroup.PerformLayout()
        CType(Me.statusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public HelpTips As System.Windows.Forms.ToolTip
    Friend WithEvents readOnlyCodeBox As System.Windows.Forms.TextBox
    Friend WithEvents quickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents codeInput As NORRARA.Visual.TextBox
    Friend WithEvents iconCombo As NORRARA.Visual.ComboBox
    Friend WithEvents iconGroup As System.Windows.Forms.GroupBox
    Friend WithEvents nameBox As System.Windows.Forms.TextBox
    Friend WithEvents shortCodeInput As NORRARA.Visual.TextBox
    Friend WithEvents profileCombo As System.Windows.Forms.ComboBox
    Friend WithEvents searchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents notesBox As System.Windows.Forms.TextBox
    Friend WithEvents generalTab As System.Windows.Forms.TabPage
    Friend WithEvents optionCheck1 As NORRARA.Visual.CheckBox
    Friend WithEvents optionCheck2 As NORRARA.Visual.CheckBox
    Friend WithEvents optionCheck3 As NORRARA.Visual.CheckBox
    Friend WithEvents optionCheck4 As NORRARA.Visual.CheckBox
    Friend WithEvents optionCheck5 As NORRARA.Visual.CheckBox
    Friend WithEvents optionCheck6 As NORRARA.Visual.CheckBox
    Friend WithEvents optionCheck7 As NORRARA.Visual.CheckBox
    Friend WithEvents optionCheck8 As NORRARA.Visual.CheckBox
    Friend WithEvents optionCheck9 As NORRARA.Visual.CheckBox
    Friend WithEvents optionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents optionsTab As System.Windows.Forms.TabPage
    Friend WithEvents itemGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents listTab As System.Windows.Forms.TabPage
    Friend WithEvents moduleList As NORRARA.Visual.ListView
    Friend WithEvents moduleImages As System.Windows.Forms.ImageList
    Friend WithEvents linkTab As System.Windows.Forms.TabPage
    Friend WithEvents mainTabs As System.Windows.Forms.TabControl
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
    Friend WithEvents footerGroup As System.Windows.Forms.GroupBox
    Friend WithEvents warningLabel As System.Windows.Forms.Label
    Friend WithEvents ticketLink As NORRARA.Visual.LinkLabel
    Friend WithEvents codeLabel As System.Windows.Forms.Label
    Friend WithEvents detailLabel As System.Windows.Forms.Label
    Friend WithEvents titleLabel As System.Windows.Forms.Label
    Friend WithEvents infoSidePanel As NORRARA.Visual.InfoPanel
    Friend WithEvents infoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents timestampCheck As NORRARA.Visual.CheckBox
    Friend WithEvents flagCheck As NORRARA.Visual.CheckBox
    Friend WithEvents advancedTab As System.Windows.Forms.TabPage
    Friend WithEvents advancedGroup As System.Windows.Forms.GroupBox
    Friend WithEvents typeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents limitBox As System.Windows.Forms.TextBox
    Friend WithEvents contactBox As System.Windows.Forms.TextBox
    Friend WithEvents passwordBox As System.Windows.Forms.TextBox
    Friend WithEvents contactLabel As System.Windows.Forms.Label
    Friend WithEvents nameLabel As System.Windows.Forms.Label
    Friend WithEvents phoneLabel As System.Windows.Forms.Label
    Friend WithEvents passwordLabel As System.Windows.Forms.Label
    Friend WithEvents enableCheck As NORRARA.Visual.CheckBox
    Friend WithEvents helpLink As System.Windows.Forms.LinkLabel
    Friend WithEvents addressBox As System.Windows.Forms.TextBox
    Friend WithEvents trackCheck As NORRARA.Visual.CheckBox
    Friend WithEvents activeCheck As NORRARA.Visual.CheckBox
    Friend WithEvents contactGroup As System.Windows.Forms.GroupBox
    Friend WithEvents securityButton As System.Windows.Forms.Button
    Friend WithEvents captionGroup As System.Windows.Forms.GroupBox
    Friend WithEvents captionLabel As System.Windows.Forms.Label
End Class
