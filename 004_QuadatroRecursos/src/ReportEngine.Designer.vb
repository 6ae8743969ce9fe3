<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class ReportEngine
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportEngine))
        Me._helpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.printButton = New System.Windows.Forms.Button()
        Me.leftLabel = New System.Windows.Forms.Label()
        Me.topLabel = New System.Windows.Forms.Label()
        Me.widthLabel = New System.Windows.Forms.Label()
        Me.heightLabel = New System.Windows.Forms.Label()
        Me.rightLabel = New System.Windows.Forms.Label()
        Me.bottomLabel = New System.Windows.Forms.Label()
        Me.depthLabel = New System.Windows.Forms.Label()
        Me.rowsLabel = New System.Windows.Forms.Label()
        Me.labelTopLabel = New System.Windows.Forms.Label()
        Me.labelLeftLabel = New System.Windows.Forms.Label()
        Me.verticalRuler = New System.Windows.Forms.Panel()
        Me.verticalRulerMarker = New System.Windows.Forms.Panel()
        Me.horizontalRuler = New System.Windows.Forms.Panel()
        Me.horizontalRulerMarker = New System.Windows.Forms.Panel()
        Me.buttonsGroup = New System.Windows.Forms.GroupBox()
        Me.arrangeButton = New System.Windows.Forms.Button()
        Me.addLabelButton = New System.Windows.Forms.Button()
        Me.closeButton = New NORRARA.Visual.ButtonFechar()
        Me.saveButton = New NORRARA.Visual.ButtonGravar()
        Me.designPanel = New System.Windows.Forms.Panel()
        Me.canvasPanel = New System.Windows.Forms.Panel()
        Me.labelPanel = New System.Windows.Forms.PictureBox()
        Me.horizontalRulerFrame = New System.Windows.Forms.Panel()
        Me.verticalRulerFrame = New System.Windows.Forms.Panel()
        Me.labelNameCombo = New System.Windows.Forms.ComboBox()
        Me.propertyTabs = New System.Windows.Forms.TabControl()
        Me.documentTab = New System.Windows.Forms.TabPage()
        Me.documentGroup = New System.Windows.Forms.GroupBox()
        Me.paperSizeCombo = New System.Windows.Forms.ComboBox()
        Me.leftTextBox = New NORRARA.Visual.TextBox()
        Me.topTextBox = New NORRARA.Visual.TextBox()
        Me.widthTextBox = New NORRARA.Visual.TextBox()
        Me.heightTextBox = New NORRARA.Visual.TextBox()
        Me.rightTextBox = New NORRARA.Visual.TextBox()
        Me.bottomTextBox = New NORRARA.Visual.TextBox()
        Me.depthTextBox = New NORRARA.Visual.TextBox()
        Me.rowsTextBox = New NORRARA.Visual.TextBox()
        Me.columnsTextBox = New NORRARA.Visual.TextBox()
        Me.spacingTextBox = New NORRARA.Visual.TextBox()
        Me.paperInfoLabel = New System.Windows.Forms.Label()
        Me.spacingLabel = New System.Windows.Forms.Label()
        Me.columnsLabel = New System.Windows.Forms.Label()
        Me.paperSizeLabel = New System.Windows.Forms.Label()
        Me.labelTab = New System.Windows.Forms.TabPage()
        Me.labelGroup = New System.Windows.Forms.GroupBox()
        Me.underlineCheckBox = New NORRARA.Visual.CheckBox()
        Me.italicCheckBox = New NORRARA.Visual.CheckBox()
        Me.boldCheckBox = New NORRARA.Visual.CheckBox()
        Me.fontSizeCombo = New System.Windows.Forms.ComboBox()
        Me.fontNameCombo = New System.Windows.Forms.ComboBox()
        Me.removeLabelButton = New System.Windows.Forms.Button()
        Me.kindCombo = New System.Windows.Forms.ComboBox()
        Me.labelTextBox = New System.Windows.Forms.TextBox()
        Me.fieldNameCombo = New System.Windows.Forms.ComboBox()
        Me.labelLeftTextBox = New NORRARA.Visual.TextBox()
        Me.labelTopTextBox = New NORRARA.Visual.TextBox()
        Me.fontLabel = New System.Windows.Forms.Label()
        Me.kindLabel = New System.Windows.Forms.Label()
        Me.labelInfoLabel = New System.Windows.Forms.Label()
        Me.fixedTextRadio = New System.Windows.Forms.RadioButton()
        Me.tableFieldRadio = New System.Windows.Forms.RadioButton()
        Me.rightPanel = New System.Windows.Forms.Panel()
        Me.fontPanel = New System.Windows.Forms.Panel()
        Me.verticalRuler.SuspendLayout()
        Me.horizontalRuler.SuspendLayout()
        Me.buttonsGroup.SuspendLayout()
        Me.designPanel.SuspendLayout()
        Me.canvasPanel.SuspendLayout()
        CType(Me.labelPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.horizontalRulerFrame.SuspendLayout()
        Me.verticalRulerFrame.SuspendLayout()
        Me.propertyTabs.SuspendLayout()
        Me.documentTab.SuspendLayout()
        Me.documentGroup.SuspendLayout()
        Me.labelTab.SuspendLayout()
        Me.labelGroup.SuspendLayout()
        Me.rightPanel.SuspendLayout()
        Me.fontPanel.SuspendLayout()
        Me.SuspendLayout()
        Me.printButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.printButton.AutoSize = True
        Me.printButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.printButton.Location = New System.Drawing.Point(572, 12)
        Me.printButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.printButton.Name = "printButton"
        Me.printButton.Size = New System.Drawing.Size(60, 24)
        Me.printButton.TabIndex = 2
        Me.printButton.Text = ""
        Me._helpToolTip.SetToolTip(Me.printButton, "")
        Me.leftLabel.AutoSize = True
        Me.leftLabel.Location = New System.Drawing.Point(39, 17)
        Me.leftLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.leftLabel.Name = "leftLabel"
        Me.leftLabel.Size = New System.Drawing.Size(100, 13)
        Me.leftLabel.TabIndex = 0
        Me.leftLabel.Text = ""
        Me.leftLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._helpToolTip.SetToolTip(Me.leftLabel, "")
        Me.topLabel.AutoSize = True
        Me.topLabel.Location = New System.Drawing.Point(48, 39)
        Me.topLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.topLabel.Name = "topLabel"
        Me.topLabel.Size = New System.Drawing.Size(91, 13)
        Me.topLabel.TabIndex = 2
        Me.topLabel.Text = ""
        Me.topLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._helpToolTip.SetToolTip(Me.topLabel, "")
        Me.widthLabel.AutoSize = True
        Me.widthLabel.Location = New System.Drawing.Point(52, 66)
        Me.widthLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.widthLabel.Name = "widthLabel"
        Me.widthLabel.Size = New System.Drawing.Size(87, 13)
        Me.widthLabel.TabIndex = 4
        Me.widthLabel.Text = ""
        Me.widthLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._helpToolTip.SetToolTip(Me.widthLabel, "")
        Me.heightLabel.AutoSize = True
        Me.heightLabel.Location = New System.Drawing.Point(46, 88)
        Me.heightLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.heightLabel.Name = "heightLabel"
        Me.heightLabel.Size = New System.Drawing.Size(93, 13)
        Me.heightLabel.TabIndex = 6
        Me.heightLabel.Text = ""
        Me.heightLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._helpToolTip.SetToolTip(Me.heightLabel, "")
        Me.rightLabel.AutoSize = True
        Me.rightLabel.Location = New System.Drawing.Point(58, 115)
        Me.rightLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.rightLabel.Name = "rightLabel"
        Me.rightLabel.Size = New System.Drawing.Size(81, 13)
        Me.rightLabel.TabIndex = 8
        Me.rightLabel.Text = ""
        Me.rightLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._helpToolTip.SetToolTip(Me.rightLabel, "")
        Me.bottomLabel.AutoSize = True
        Me.bottomLabel.Location = New System.Drawing.Point(46, 137)
        Me.bottomLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.bottomLabel.Name = "bottomLabel"
        Me.bottomLabel.Size = New System.Drawing.Size(93, 13)
        Me.bottomLabel.TabIndex = 10
        Me.bottomLabel.Text = ""
        Me.bottomLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._helpToolTip.SetToolTip(Me.bottomLabel, "")
        Me.depthLabel.AutoSize = True
        Me.depthLabel.Location = New System.Drawing.Point(38, 164)
        Me.depthLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.depthLabel.Name = "depthLabel"
        Me.depthLabel.Size = New System.Drawing.Size(101, 13)
        Me.depthLabel.TabIndex = 12
        Me.depthLabel.Text = ""
        Me.depthLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._helpToolTip.SetToolTip(Me.depthLabel, "")
        Me.rowsLabel.AutoSize = True
        Me.rowsLabel.Location = New System.Drawing.Point(29, 186)
        Me.rowsLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.rowsLabel.Name = "rowsLabel"
        Me.rowsLabel.Size = New System.Drawing.Size(110, 13)
        Me.rowsLabel.TabIndex = 14
        Me.rowsLabel.Text = ""
        Me.rowsLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._helpToolTip.SetToolTip(Me.rowsLabel, "")
        Me.labelTopLabel.AutoSize = True
        Me.labelTopLabel.Location = New System.Drawing.Point(56, 39)
        Me.labelTopLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.labelTopLabel.Name = "labelTopLabel"
        Me.labelTopLabel.Size = New System.Drawing.Size(83, 13)
        Me.labelTopLabel.TabIndex = 2
        Me.labelTopLabel.Text = ""
        Me.labelTopLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._helpToolTip.SetToolTip(Me.labelTopLabel, "")
        Me.labelLeftLabel.AutoSize = True
        Me.labelLeftLabel.Location = New System.Drawing.Point(44, 17)
        Me.labelLeftLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.labelLeftLabel.Name = "labelLeftLabel"
        Me.labelLeftLabel.Size = New System.Drawing.Size(95, 13)
        Me.labelLeftLabel.TabIndex = 0
        Me.labelLeftLabel.Text = ""
        Me.labelLeftLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._helpToolTip.SetToolTip(Me.labelLeftLabel, "")
        Me.verticalRuler.Controls.Add(Me.verticalRulerMarker)
        Me.verticalRuler.Dock = System.Windows.Forms.DockStyle.Fill
        Me.verticalRuler.Location = New System.Drawing.Point(0, 0)
        Me.verticalRuler.Margin = New System.Windows.Forms.Padding(0)
        Me.verticalRuler.Name = "verticalRuler"
        Me.verticalRuler.Size = New System.Drawing.Size(18, 464)
        Me.verticalRuler.TabIndex = 0
        Me.verticalRulerMarker.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.verticalRulerMarker.Location = New System.Drawing.Point(1, 1)
        Me.verticalRulerMarker.Name = "verticalRulerMarker"
        Me.verticalRulerMarker.Size = New System.Drawing.Size(1, 1)
        Me.verticalRulerMarker.TabIndex = 0
        Me.horizontalRuler.Controls.Add(Me.horizontalRulerMarker)
        Me.horizontalRuler.Dock = System.Windows.Forms.DockStyle.Fill
        Me.horizontalRuler.Location = New System.Drawing.Point(0, 0)
        Me.horizontalRuler.Margin = New System.Windows.Forms.Padding(0)
        Me.horizontalRuler.Name = "horizontalRuler"
        Me.horizontalRuler.Size = New System.Drawing.Size(502, 18)
        Me.horizontalRuler.TabIndex = 0
        Me.horizontalRulerMarker.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.horizontalRulerMarker.Location = New System.Drawing.Point(2, 0)
        Me.horizontalRulerMarker.Name = "horizontalRulerMarker"
        Me.horizontalRulerMarker.Size = New System.Drawing.Size(2, 1)
        Me.horizontalRulerMarker.TabIndex = 0
        Me.buttonsGroup.Controls.Add(Me.printButton)
        Me.buttonsGroup.Controls.Add(Me.arrangeButton)
        Me.buttonsGroup.Controls.Add(Me.addLabelButton)
        Me.buttonsGroup.Controls.Add(Me.closeButton)
        Me.buttonsGroup.Controls.Add(Me.saveButton)
        Me.buttonsGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.buttonsGroup.Location = New System.Drawing.Point(0, 499)
        Me.buttonsGroup.Name = "buttonsGroup"
        Me.buttonsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.buttonsGroup.Size = New System.Drawing.Size(764, 42)
        Me.buttonsGroup.TabIndex = 1
        Me.buttonsGroup.TabStop = False
        Me.arrangeButton.AutoSize = True
        Me.arrangeButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.arrangeButton.Location = New System.Drawing.Point(124, 12)
        Me.arrangeButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.arrangeButton.Name = "arrangeButton"
        Me.arrangeButton.Size = New System.Drawing.Size(98, 24)
        Me.arrangeButton.TabIndex = 1
        Me.arrangeButton.Text = ""
        Me.addLabelButton.AutoSize = True
        Me.addLabelButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.addLabelButton.Location = New System.Drawing.Point(6, 12)
        Me.addLabelButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.addLabelButton.Name = "addLabelButton"
        Me.addLabelButton.Size = New System.Drawing.Size(112, 24)
        Me.addLabelButton.TabIndex = 0
        Me.addLabelButton.Text = ""
        Me.closeButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.closeButton.Location = New System.Drawing.Point(698, 12)
        Me.closeButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.closeButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.closeButton.Name = "closeButton"
        Me.closeButton.TabIndex = 4
        Me.saveButton.Location = New System.Drawing.Point(635, 12)
        Me.saveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.saveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.saveButton.Name = "saveButton"
        Me.saveButton.TabIndex = 3
        Me.designPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.designPanel.Controls.Add(Me.canvasPanel)
        Me.designPanel.Controls.Add(Me.horizontalRulerFrame)
        Me.designPanel.Controls.Add(Me.verticalRulerFrame)
        Me.designPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.designPanel.Location = New System.Drawing.Point(0, 0)
        Me.designPanel.Name = "designPanel"
        Me.designPanel.Size = New System.Drawing.Size(537, 499)
        Me.designPanel.TabIndex = 0
        Me.canvasPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.canvasPanel.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.canvasPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.canvasPanel.Controls.Add(Me.labelPanel)
        Me.canvasPanel.Location = New System.Drawing.Point(25, 25)
        Me.canvasPanel.Name = "canvasPanel"
        Me.canvasPanel.Size = New System.Drawing.Size(504, 466)
        Me.canvasPanel.TabIndex = 1
        Me.labelPanel.BackColor = System.Drawing.Color.White
        Me.labelPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelPanel.Location = New System.Drawing.Point(6, 6)
        Me.labelPanel.Name = "labelPanel"
        Me.labelPanel.Size = New System.Drawing.Size(373, 103)
        Me.labelPanel.TabIndex = 4
        Me.labelPanel.TabStop = False
        Me.horizontalRulerFrame.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.horizontalRulerFrame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.horizontalRulerFrame.Controls.Add(Me.horizontalRuler)
        Me.horizontalRulerFrame.Location = New System.Drawing.Point(25, 4)
        Me.horizontalRulerFrame.Name = "horizontalRulerFrame"
        Me.horizontalRulerFrame.Size = New System.Drawing.Size(504, 20)
        Me.horizontalRulerFrame.TabIndex = 1
        Me.verticalRulerFrame.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.verticalRulerFrame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.verticalRulerFrame.Controls.Add(Me.verticalRuler)
        Me.verticalRulerFrame.Location = New System.Drawing.Point(4, 25)
        Me.verticalRulerFrame.Name = "verticalRulerFrame"
        Me.verticalRulerFrame.Size = New System.Drawing.Size(20, 466)
        Me.verticalRulerFrame.TabIndex = 2
        Me.labelNameCombo.Dock = System.Windows.Forms.DockStyle.Top
        Me.labelNameCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.labelNameCombo.Location = New System.Drawing.Point(6, 6)
        Me.labelNameCombo.Name = "labelNameCombo"
        Me.labelNameCombo.Size = New System.Drawing.Size(215, 21)
        Me.labelNameCombo.Sorted = True
        Me.labelNameCombo.TabIndex = 0
        Me.propertyTabs.Controls.Add(Me.documentTab)
        Me.propertyTabs.Controls.Add(Me.labelTab)
        Me.propertyTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.propertyTabs.ItemSize = New System.Drawing.Size(42, 18)
        Me.propertyTabs.Location = New System.Drawing.Point(0, 33)
        Me.propertyTabs.Name = "propertyTabs"
        Me.propertyTabs.SelectedIndex = 0
        Me.propertyTabs.Size = New System.Drawing.Size(227, 466)
        Me.propertyTabs.TabIndex = 1
        Me.documentTab.Controls.Add(Me.documentGroup)
        Me.documentTab.Location = New System.Drawing.Point(4, 22)
        Me.documentTab.Name = "documentTab"
        Me.documentTab.Size = New System.Drawing.Size(219, 440)
        Me.documentTab.TabIndex = 0
        Me.documentTab.Text = ""
        Me.documentGroup.Controls.Add(Me.paperSizeCombo)
        Me.documentGroup.Controls.Add(Me.leftTextBox)
        Me.documentGroup.Controls.Add(Me.topTextBox)
        Me.documentGroup.Controls.Add(Me.widthTextBox)
        Me.documentGroup.Controls.Add(Me.heightTextBox)
        Me.documentGroup.Controls.Add(Me.rightTextBox)
        Me.documentGroup.Controls.Add(Me.bottomTextBox)
        Me.documentGroup.Controls.Add(Me.depthTextBox)
        Me.documentGroup.Controls.Add(Me.rowsTextBox)
        Me.documentGroup.Controls.Add(Me.columnsTextBox)
        Me.documentGroup.Controls.Add(Me.spacingTextBox)
        Me.documentGroup.Controls.Add(Me.paperInfoLabel)
        Me.documentGroup.Controls.Add(Me.spacingLabel)
        Me.documentGroup.Controls.Add(Me.columnsLabel)
        Me.documentGroup.Controls.Add(Me.paperSizeLabel)
        Me.documentGroup.Controls.Add(Me.leftLabel)
        Me.documentGroup.Controls.Add(Me.topLabel)
        Me.documentGroup.Controls.Add(Me.widthLabel)
        Me.documentGroup.Controls.Add(Me.heightLabel)
        Me.documentGroup.Controls.Add(Me.rightLabel)
        Me.documentGroup.Controls.Add(Me.bottomLabel)
        Me.documentGroup.Controls.Add(Me.depthLabel)
        Me.documentGroup.Controls.Add(Me.rowsLabel)
        Me.documentGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.documentGroup.Location = New System.Drawing.Point(0, 0)
        Me.documentGroup.Name = "documentGroup"
        Me.documentGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.documentGroup.Size = New System.Drawing.Size(219, 440)
        Me.documentGroup.TabIndex = 0
        Me.documentGroup.TabStop = False
        Me.documentGroup.Text = ""
        Me.paperSizeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.paperSizeCombo.Location = New System.Drawing.Point(9, 274)
        Me.paperSizeCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.paperSizeCombo.Name = "paperSizeCombo"
        Me.paperSizeCombo.Size = New System.Drawing.Size(199, 21)
        Me.paperSizeCombo.TabIndex = 21
        Me.leftTextBox.CaracterEspecialPermitir = String.Empty
        Me.leftTextBox.Location = New System.Drawing.Point(142, 14)
        Me.leftTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.leftTextBox.MaxLength = 3
        Me.leftTextBox.Name = "leftTextBox"
        Me.leftTextBox.Size = New System.Drawing.Size(64, 20)
        Me.leftTextBox.TabIndex = 1
        Me.leftTextBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.topTextBox.CaracterEspecialPermitir = String.Empty
        Me.topTextBox.Location = New System.Drawing.Point(142, 36)
        Me.topTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.topTextBox.MaxLength = 3
        Me.topTextBox.Name = "topTextBox"
        Me.topTextBox.Size = New System.Drawing.Size(64, 20)
        Me.topTextBox.TabIndex = 3
        Me.topTextBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.widthTextBox.CaracterEspecialPermitir = String.Empty
        Me.widthTextBox.Location = New System.Drawing.Point(142, 63)
        Me.widthTextBox.Margin = New System.Windows.Forms.Padding(1, 6, 1, 1)
        Me.widthTextBox.MaxLength = 3
        Me.widthTextBox.Name = "widthTextBox"
        Me.widthTextBox.Size = New System.Drawing.Size(64, 20)
        Me.widthTextBox.TabIndex = 5
        Me.widthTextBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.heightTextBox.CaracterEspecialPermitir = String.Empty
        Me.heightTextBox.Location = New System.Drawing.Point(142, 85)
        Me.heightTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.heightTextBox.MaxLength = 3
        Me.heightTextBox.Name = "heightTextBox"
        Me.heightTextBox.Size = New System.Drawing.Size(64, 20)
        Me.heightTextBox.TabIndex = 7
        Me.heightTextBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.rightTextBox.CaracterEspecialPermitir = String.Empty
        Me.rightTextBox.Location = New System.Drawing.Point(142, 112)
        Me.rightTextBox.Margin = New System.Windows.Forms.Padding(1, 6, 1, 1)
        Me.rightTextBox.MaxLength = 3
        Me.rightTextBox.Name = "rightTextBox"
        Me.rightTextBox.Size = New System.Drawing.Size(64, 20)
        Me.rightTextBox.TabIndex = 9
        Me.rightTextBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.bottomTextBox.CaracterEspecialPermitir = String.Empty
        Me.bottomTextBox.Location = New System.Drawing.Point(142, 134)
        Me.bottomTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.bottomTextBox.MaxLength = 3
        Me.bottomTextBox.Name = "bottomTextBox"
        Me.bottomTextBox.Size = New System.Drawing.Size(64, 20)
        Me.bottomTextBox.TabIndex = 11
        Me.bottomTextBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.depthTextBox.CaracterEspecialPermitir = String.Empty
        Me.depthTextBox.Location = New System.Drawing.Point(142, 161)
        Me.depthTextBox.Margin = New System.Windows.Forms.Padding(1, 6, 1, 1)
        Me.depthTextBox.MaxLength = 3
        Me.depthTextBox.Name = "depthTextBox"
        Me.depthTextBox.Size = New System.Drawing.Size(64, 20)
        Me.depthTextBox.TabIndex = 13
        Me.depthTextBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.rowsTextBox.CaracterEspecialPermitir = String.Empty
        Me.rowsTextBox.Location = New System.Drawing.Point(142, 183)
        Me.rowsTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.rowsTextBox.MaxLength = 3
        Me.rowsTextBox.Name = "rowsTextBox"
        Me.rowsTextBox.Size = New System.Drawing.Size(64, 20)
        Me.rowsTextBox.TabIndex = 15
        Me.rowsTextBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.columnsTextBox.CaracterEspecialPermitir = String.Empty
        Me.columnsTextBox.Location = New System.Drawing.Point(142, 210)
        Me.columnsTextBox.Margin = New System.Windows.Forms.Padding(1, 6, 1, 1)
        Me.columnsTextBox.MaxLength = 3
        Me.columnsTextBox.Name = "columnsTextBox"
        Me.columnsTextBox.Size = New System.Drawing.Size(64, 20)
        Me.columnsTextBox.TabIndex = 17
        Me.columnsTextBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.spacingTextBox.CaracterEspecialPermitir = String.Empty
        Me.spacingTextBox.Location = New System.Drawing.Point(142, 232)
        Me.spacingTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.spacingTextBox.MaxLength = 3
        Me.spacingTextBox.Name = "spacingTextBox"
        Me.spacingTextBox.Size = New System.Drawing.Size(64, 20)
        Me.spacingTextBox.TabIndex = 19
        Me.spacingTextBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.paperInfoLabel.BackColor = System.Drawing.SystemColors.Info
        Me.paperInfoLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.paperInfoLabel.ForeColor = System.Drawing.SystemColors.InfoText
        Me.paperInfoLabel.Location = New System.Drawing.Point(5, 302)
        Me.paperInfoLabel.Margin = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.paperInfoLabel.Name = "paperInfoLabel"
        Me.paperInfoLabel.Padding = New System.Windows.Forms.Padding(3)
        Me.paperInfoLabel.Size = New System.Drawing.Size(206, 130)
        Me.paperInfoLabel.TabIndex = 22
        Me.paperInfoLabel.Text = resources.GetString("paperInfoLabel.Text")
        Me.paperInfoLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.spacingLabel.AutoSize = True
        Me.spacingLabel.Location = New System.Drawing.Point(54, 235)
        Me.spacingLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.spacingLabel.Name = "spacingLabel"
        Me.spacingLabel.Size = New System.Drawing.Size(85, 13)
        Me.spacingLabel.TabIndex = 18
        Me.spacingLabel.Text = ""
        Me.spacingLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.columnsLabel.AutoSize = True
        Me.columnsLabel.Location = New System.Drawing.Point(45, 213)
        Me.columnsLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.columnsLabel.Name = "columnsLabel"
        Me.columnsLabel.Size = New System.Drawing.Size(94, 13)
        Me.columnsLabel.TabIndex = 16
        Me.columnsLabel.Text = ""
        Me.columnsLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.paperSizeLabel.AutoSize = True
        Me.paperSizeLabel.Location = New System.Drawing.Point(10, 260)
        Me.paperSizeLabel.Margin = New System.Windows.Forms.Padding(0, 12, 0, 0)
        Me.paperSizeLabel.Name = "paperSizeLabel"
        Me.paperSizeLabel.Size = New System.Drawing.Size(85, 13)
        Me.paperSizeLabel.TabIndex = 20
        Me.paperSizeLabel.Text = ""
        Me.labelTab.Controls.Add(Me.labelGroup)
        Me.labelTab.Location = New System.Drawing.Point(4, 22)
        Me.labelTab.Name = "labelTab"
        Me.labelTab.Size = New System.Drawing.Size(219, 440)
        Me.labelTab.TabIndex = 1
        Me.labelTab.Text = ""
        Me.labelGroup.Controls.Add(Me.underlineCheckBox)
        Me.labelGroup.Controls.Add(Me.italicCheckBox)
        Me.labelGroup.Controls.Add(Me.boldCheckBox)
        Me.labelGroup.Controls.Add(Me.fontSizeCombo)
        Me.labelGroup.Controls.Add(Me.fontNameCombo)
        Me.labelGroup.Controls.Add(Me.removeLabelButton)
        Me.labelGroup.Controls.Add(Me.kindCombo)
        Me.labelGroup.Controls.Add(Me.labelTextBox)
        Me.labelGroup.Controls.Add(Me.fieldNameCombo)
        Me.labelGroup.Controls.Add(Me.labelLeftTextBox)
        Me.labelGroup.Controls.Add(Me.labelTopTextBox)
        Me.labelGroup.Controls.Add(Me.fontLabel)
        Me.labelGroup.Controls.Add(Me.kindLabel)
        Me.labelGroup.Controls.Add(Me.labelInfoLabel)
        Me.labelGroup.Controls.Add(Me.labelTopLabel)
        Me.labelGroup.Controls.Add(Me.labelLeftLabel)
        Me.labelGroup.Controls.Add(Me.fixedTextRadio)
        Me.labelGroup.Controls.Add(Me.tableFieldRadio)
        Me.labelGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.labelGroup.Location = New System.Drawing.Point(0, 0)
        Me.labelGroup.Name = "labelGroup"
        Me.labelGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.labelGroup.Size = New System.Drawing.Size(219, 440)
        Me.labelGroup.TabIndex = 0
        Me.labelGroup.TabStop = False
        Me.labelGroup.Text = ""
        Me.underlineCheckBox.AutoSize = True
        Me.underlineCheckBox.Location = New System.Drawing.Point(126, 339)
        Me.underlineCheckBox.Name = "underlineCheckBox"
        Me.underlineCheckBox.Size = New System.Drawing.Size(79, 17)
        Me.underlineCheckBox.TabIndex = 15
        Me.underlineCheckBox.Text = ""
        Me.italicCheckBox.AutoSize = True
        Me.italicCheckBox.Location = New System.Drawing.Point(72, 339)
        Me.italicCheckBox.Name = "italicCheckBox"
        Me.italicCheckBox.Size = New System.Drawing.Size(54, 17)
        Me.italicCheckBox.TabIndex = 14
        Me.italicCheckBox.Text = ""
        Me.boldCheckBox.AutoSize = True
        Me.boldCheckBox.Location = New System.Drawing.Point(15, 339)
        Me.boldCheckBox.Name = "boldCheckBox"
        Me.boldCheckBox.Size = New System.Drawing.Size(60, 17)
        Me.boldCheckBox.TabIndex = 13
        Me.boldCheckBox.Text = ""
        Me.fontSizeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.fontSizeCombo.Location = New System.Drawing.Point(162, 309)
        Me.fontSizeCombo.Name = "fontSizeCombo"
        Me.fontSizeCombo.Size = New System.Drawing.Size(40, 21)
        Me.fontSizeCombo.TabIndex = 12
        Me.fontNameCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.fontNameCombo.Location = New System.Drawing.Point(15, 309)
        Me.fontNameCombo.Name = "fontNameCombo"
        Me.fontNameCombo.Size = New System.Drawing.Size(145, 21)
        Me.fontNameCombo.TabIndex = 11
        Me.removeLabelButton.AutoSize = True
        Me.removeLabelButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.removeLabelButton.Location = New System.Drawing.Point(59, 371)
        Me.removeLabelButton.Margin = New System.Windows.Forms.Padding(12)
        Me.removeLabelButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.removeLabelButton.Name = "removeLabelButton"
        Me.removeLabelButton.Size = New System.Drawing.Size(109, 24)
        Me.removeLabelButton.TabIndex = 16
        Me.removeLabelButton.Text = ""
        Me.kindCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.kindCombo.Location = New System.Drawing.Point(15, 255)
        Me.kindCombo.Name = "kindCombo"
        Me.kindCombo.Size = New System.Drawing.Size(187, 21)
        Me.kindCombo.TabIndex = 9
        Me.labelTextBox.Location = New System.Drawing.Point(27, 201)
        Me.labelTextBox.MaxLength = 0
        Me.labelTextBox.Name = "labelTextBox"
        Me.labelTextBox.Size = New System.Drawing.Size(157, 20)
        Me.labelTextBox.TabIndex = 7
        Me.fieldNameCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.fieldNameCombo.Location = New System.Drawing.Point(27, 201)
        Me.fieldNameCombo.Name = "fieldNameCombo"
        Me.fieldNameCombo.Size = New System.Drawing.Size(157, 21)
        Me.fieldNameCombo.TabIndex = 24
        Me.labelLeftTextBox.CaracterEspecialPermitir = String.Empty
        Me.labelLeftTextBox.Location = New System.Drawing.Point(142, 14)
        Me.labelLeftTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.labelLeftTextBox.MaxLength = 3
        Me.labelLeftTextBox.Name = "labelLeftTextBox"
        Me.labelLeftTextBox.Size = New System.Drawing.Size(64, 20)
        Me.labelLeftTextBox.TabIndex = 1
        Me.labelLeftTextBox.TipoDados = CType(2, NORRARA.Visual.TiposDados)
        Me.labelTopTextBox.CaracterEspecialPermitir = String.Empty
        Me.labelTopTextBox.Location = New System.Drawing.Point(142, 36)
        Me.labelTopTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.labelTopTextBox.MaxLength = 3
        Me.labelTopTextBox.Name = "labelTopTextBox"
        Me.labelTopTextBox.Size = New System.Drawing.Size(64, 20)
        Me.labelTopTextBox.TabIndex = 3
        Me.labelTopTextBox.TipoDados = CType(2, NORRARA.Visual.TiposDados)
        Me.fontLabel.AutoSize = True
        Me.fontLabel.Location = New System.Drawing.Point(12, 291)
        Me.fontLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.fontLabel.Name = "fontLabel"
        Me.fontLabel.Size = New System.Drawing.Size(126, 13)
        Me.fontLabel.TabIndex = 10
        Me.fontLabel.Text = ""
        Me.kindLabel.AutoSize = True
        Me.kindLabel.Location = New System.Drawing.Point(15, 237)
        Me.kindLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.kindLabel.Name = "kindLabel"
        Me.kindLabel.Size = New System.Drawing.Size(168, 13)
        Me.kindLabel.TabIndex = 8
        Me.kindLabel.Text = ""
        Me.labelInfoLabel.BackColor = System.Drawing.SystemColors.Info
        Me.labelInfoLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelInfoLabel.ForeColor = System.Drawing.SystemColors.InfoText
        Me.labelInfoLabel.Location = New System.Drawing.Point(9, 63)
        Me.labelInfoLabel.Margin = New System.Windows.Forms.Padding(0, 6, 0, 6)
        Me.labelInfoLabel.Name = "labelInfoLabel"
        Me.labelInfoLabel.Size = New System.Drawing.Size(199, 43)
        Me.labelInfoLabel.TabIndex = 4
        Me.labelInfoLabel.Text = ""
        Me.labelInfoLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.fixedTextRadio.Checked = True
        Me.fixedTextRadio.Location = New System.Drawing.Point(9, 150)
        Me.fixedTextRadio.Name = "fixedTextRadio"
        Me.fixedTextRadio.Size = New System.Drawing.Size(197, 34)
        Me.fixedTextRadio.TabIndex = 6
        Me.fixedTextRadio.TabStop = True
        Me.fixedTextRadio.Text = ""
        Me.tableFieldRadio.Location = New System.Drawing.Point(9, 115)
        Me.tableFieldRadio.Name = "tableFieldRadio"
        Me.tableFieldRadio.Size = New System.Drawing.Size(197, 34)
        Me.tableFieldRadio.TabIndex = 5
        Me.tableFieldRadio.TabStop = True
        Me.tableFieldRadio.Text = ""
        Me.rightPanel.Controls.Add(Me.propertyTabs)
        Me.rightPanel.Controls.Add(Me.fontPanel)
        Me.rightPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.rightPanel.Location = New System.Drawing.Point(537, 0)
        Me.rightPanel.Name = "rightPanel"
        Me.rightPanel.Size = New System.Drawing.Size(227, 499)
        Me.rightPanel.TabIndex = 4
        Me.fontPanel.AutoSize = True
        Me.fontPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.fontPanel.Controls.Add(Me.labelNameCombo)
        Me.fontPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.fontPanel.Location = New System.Drawing.Point(0, 0)
        Me.fontPanel.Name = "fontPanel"
        Me.fontPanel.Padding = New System.Windows.Forms.Padding(6)
        Me.fontPanel.Size = New System.Drawing.Size(227, 33)
        Me.fontPanel.TabIndex = 0
        Me.CancelButton = Me.closeButton
        Me.ClientSize = New System.Drawing.Size(764, 541)
        Me.Controls.Add(Me.designPanel)
        Me.Controls.Add(Me.rightPanel)
        Me.Controls.Add(Me.buttonsGroup)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(780, 580)
        Me.Name = "ReportEngine"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.verticalRuler.ResumeLayout(False)
        Me.horizontalRuler.ResumeLayout(False)
        Me.buttonsGroup.ResumeLayout(False)
        Me.buttonsGroup.PerformLayout()
        Me.designPanel.ResumeLayout(False)
        Me.canvasPanel.ResumeLayout(False)
        CType(Me.labelPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.horizontalRulerFrame.ResumeLayout(False)
        Me.verticalRulerFrame.ResumeLayout(False)
        Me.propertyTabs.ResumeLayout(False)
        Me.documentTab.ResumeLayout(False)
        Me.documentGroup.ResumeLayout(False)
        Me.documentGroup.PerformLayout()
        Me.labelTab.ResumeLayout(False)
        Me.labelGroup.ResumeLayout(False)
        Me.labelGroup.PerformLayout()
        Me.rightPanel.ResumeLayout(False)
        Me.rightPanel.PerformLayout()
        Me.fontPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Public _helpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents printButton As System.Windows.Forms.Button
    Friend WithEvents arrangeButton As System.Windows.Forms.Button
    Friend WithEvents addLabelButton As System.Windows.Forms.Button
    Friend WithEvents closeButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents saveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents buttonsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents labelNameCombo As System.Windows.Forms.ComboBox
    Friend WithEvents paperSizeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents leftTextBox As NORRARA.Visual.TextBox
    Friend WithEvents topTextBox As NORRARA.Visual.TextBox
    Friend WithEvents widthTextBox As NORRARA.Visual.TextBox
    Friend WithEvents heightTextBox As NORRARA.Visual.TextBox
    Friend WithEvents rightTextBox As NORRARA.Visual.TextBox
    Friend WithEvents bottomTextBox As NORRARA.Visual.TextBox
    Friend WithEvents depthTextBox As NORRARA.Visual.TextBox
    Friend WithEvents rowsTextBox As NORRARA.Visual.TextBox
    Friend WithEvents columnsTextBox As NORRARA.Visual.TextBox
    Friend WithEvents spacingTextBox As NORRARA.Visual.TextBox
    Friend WithEvents paperInfoLabel As System.Windows.Forms.Label
    Friend WithEvents spacingLabel As System.Windows.Forms.Label
    Friend WithEvents columnsLabel As System.Windows.Forms.Label
    Friend WithEvents paperSizeLabel As System.Windows.Forms.Label
    Friend WithEvents leftLabel As System.Windows.Forms.Label
    Friend WithEvents topLabel As System.Windows.Forms.Label
    Friend WithEvents widthLabel As System.Windows.Forms.Label
    Friend WithEvents heightLabel As System.Windows.Forms.Label
    Friend WithEvents rightLabel As System.Windows.Forms.Label
    Friend WithEvents bottomLabel As System.Windows.Forms.Label
    Friend WithEvents depthLabel As System.Windows.Forms.Label
    Friend WithEvents rowsLabel As System.Windows.Forms.Label
    Friend WithEvents documentGroup As System.Windows.Forms.GroupBox
    Friend WithEvents documentTab As System.Windows.Forms.TabPage
    Friend WithEvents underlineCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents italicCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents boldCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents fontSizeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents fontNameCombo As System.Windows.Forms.ComboBox
    Friend WithEvents removeLabelButton As System.Windows.Forms.Button
    Friend WithEvents kindCombo As System.Windows.Forms.ComboBox
    Friend WithEvents labelTextBox As System.Windows.Forms.TextBox
    Friend WithEvents fixedTextRadio As System.Windows.Forms.RadioButton
    Friend WithEvents tableFieldRadio As System.Windows.Forms.RadioButton
    Friend WithEvents fieldNameCombo As System.Windows.Forms.ComboBox
    Friend WithEvents labelLeftTextBox As NORRARA.Visual.TextBox
    Friend WithEvents labelTopTextBox As NORRARA.Visual.TextBox
    Friend WithEvents fontLabel As System.Windows.Forms.Label
    Friend WithEvents kindLabel As System.Windows.Forms.Label
    Friend WithEvents labelInfoLabel As System.Windows.Forms.Label
    Friend WithEvents labelTopLabel As System.Windows.Forms.Label
    Friend WithEvents labelLeftLabel As System.Windows.Forms.Label
    Friend WithEvents labelGroup As System.Windows.Forms.GroupBox
    Friend WithEvents labelTab As System.Windows.Forms.TabPage
    Friend WithEvents propertyTabs As System.Windows.Forms.TabControl
    Friend WithEvents labelPanel As System.Windows.Forms.PictureBox
    Friend WithEvents canvasPanel As System.Windows.Forms.Panel
    Friend WithEvents horizontalRulerMarker As System.Windows.Forms.Panel
    Friend WithEvents horizontalRulerFrame As System.Windows.Forms.Panel
    Friend WithEvents verticalRulerMarker As System.Windows.Forms.Panel
    Friend WithEvents verticalRulerFrame As System.Windows.Forms.Panel
    Friend WithEvents designPanel As System.Windows.Forms.Panel
    Friend WithEvents verticalRuler As System.Windows.Forms.Panel
    Friend WithEvents horizontalRuler As System.Windows.Forms.Panel
    Friend WithEvents rightPanel As System.Windows.Forms.Panel
    Friend WithEvents fontPanel As System.Windows.Forms.Panel

End Class
