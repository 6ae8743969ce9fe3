<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocumentSearchForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DocumentSearchForm))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ActionButton = New System.Windows.Forms.Button()
        Me.GetGroupByCombo = New System.Windows.Forms.ComboBox()
        Me.GetStatusCombo = New System.Windows.Forms.ComboBox()
        Me.GetKindCombo = New System.Windows.Forms.ComboBox()
        Me.GetPayerNameBox = New System.Windows.Forms.TextBox()
        Me.GetPayeeNameBox = New System.Windows.Forms.TextBox()
        Me.GetFilterGroup = New System.Windows.Forms.GroupBox()
        Me.GetStartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.GetEndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.GetStartLabel = New System.Windows.Forms.Label()
        Me.GetEndLabel = New System.Windows.Forms.Label()
        Me.PeriodLabel = New System.Windows.Forms.Label()
        Me.GetKindLabel = New System.Windows.Forms.Label()
        Me.ProcessingLabel = New System.Windows.Forms.Label()
        Me.GetStatusBar = New System.Windows.Forms.StatusStrip()
        Me.GetTotalAmountLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GetTotalPaidLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GetBalanceLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GetSelectedTotalLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GetSelectedPaidLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GetSelectedBalanceLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GetFilterCheck = New NORRARA.Visual.CheckBox()
        Me.GetPayerSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.GetPayerCodeBox = New NORRARA.Visual.TextBox()
        Me.GetPayeeSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.GetPayeeCodeBox = New NORRARA.Visual.TextBox()
        Me.GetPreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.GetPrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.SearchButton = New NORRARA.Visual.ButtonPesquisar()
        Me.GetCloseButton = New NORRARA.Visual.ButtonFechar()
        Me.GetPayerLink = New NORRARA.Visual.LinkLabel()
        Me.GetPayeeLink = New NORRARA.Visual.LinkLabel()
        Me.GetResultGrid = New NORRARA.Visual.FlexGrid()
        Me.GetFilterGroup.SuspendLayout()
        Me.GetStatusBar.SuspendLayout()
        CType(Me.GetResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ActionButton
        '
        Me.ActionButton.AutoSize = True
        Me.ActionButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ActionButton.Location = New System.Drawing.Point(6, 12)
        Me.ActionButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ActionButton.Name = StringResources.GetCachedString(1276942837)
        Me.ActionButton.Size = New System.Drawing.Size(62, 24)
        Me.ActionButton.TabIndex = 0
        Me.ActionButton.TabStop = False
        Me.ActionButton.Text = StringResources.GetCachedString(1276942788)
        '
        'GetGroupByCombo
        '
        Me.GetGroupByCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GetGroupByCombo.Location = New System.Drawing.Point(117, 121)
        Me.GetGroupByCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.GetGroupByCombo.Name = StringResources.GetCachedString(1276620088)
        Me.GetGroupByCombo.Size = New System.Drawing.Size(166, 21)
        Me.GetGroupByCombo.TabIndex = 15
        '
        'GetStatusCombo
        '
        Me.GetStatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GetStatusCombo.Location = New System.Drawing.Point(396, 121)
        Me.GetStatusCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.GetStatusCombo.Name = StringResources.GetCachedString(1276821538)
        Me.GetStatusCombo.Size = New System.Drawing.Size(169, 21)
        Me.GetStatusCombo.TabIndex = 17
        '
        'GetKindCombo
        '
        Me.GetKindCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GetKindCombo.Location = New System.Drawing.Point(396, 98)
        Me.GetKindCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.GetKindCombo.Name = StringResources.GetCachedString(1276620047)
        Me.GetKindCombo.Size = New System.Drawing.Size(169, 21)
        Me.GetKindCombo.TabIndex = 13
        '
        'GetPayerNameBox
        '
        Me.GetPayerNameBox.Location = New System.Drawing.Point(222, 55)
        Me.GetPayerNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.GetPayerNameBox.MaxLength = 0
        Me.GetPayerNameBox.Name = StringResources.GetCachedString(1276823226)
        Me.GetPayerNameBox.ReadOnly = True
        Me.GetPayerNameBox.Size = New System.Drawing.Size(343, 20)
        Me.GetPayerNameBox.TabIndex = 4
        Me.GetPayerNameBox.TabStop = False
        '
        'GetPayeeNameBox
        '
        Me.GetPayeeNameBox.Location = New System.Drawing.Point(222, 77)
        Me.GetPayeeNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.GetPayeeNameBox.MaxLength = 0
        Me.GetPayeeNameBox.Name = StringResources.GetCachedString(1276505219)
        Me.GetPayeeNameBox.ReadOnly = True
        Me.GetPayeeNameBox.Size = New System.Drawing.Size(343, 20)
        Me.GetPayeeNameBox.TabIndex = 8
        Me.GetPayeeNameBox.TabStop = False
        '
        'GetFilterGroup
        '
        Me.GetFilterGroup.Controls.Add(Me.ActionButton)
        Me.GetFilterGroup.Controls.Add(Me.GetPreviewButton)
        Me.GetFilterGroup.Controls.Add(Me.GetPrintButton)
        Me.GetFilterGroup.Controls.Add(Me.SearchButton)
        Me.GetFilterGroup.Controls.Add(Me.GetCloseButton)
        Me.GetFilterGroup.Dock = System.Windows.Forms.DockStyle.Top
        Me.GetFilterGroup.Location = New System.Drawing.Point(0, 0)
        Me.GetFilterGroup.Margin = New System.Windows.Forms.Padding(3, 3, 3, 12)
        Me.GetFilterGroup.Name = StringResources.GetCachedString(1276820286)
        Me.GetFilterGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.GetFilterGroup.Size = New System.Drawing.Size(792, 42)
        Me.GetFilterGroup.TabIndex = 0
        Me.GetFilterGroup.TabStop = False
        '
        'GetStartDatePicker
        '
        Me.GetStartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.GetStartDatePicker.Location = New System.Drawing.Point(117, 99)
        Me.GetStartDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.GetStartDatePicker.Name = StringResources.GetCachedString(1276822415)
        Me.GetStartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.GetStartDatePicker.TabIndex = 10
        '
        'GetEndDatePicker
        '
        Me.GetEndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.GetEndDatePicker.Location = New System.Drawing.Point(201, 99)
        Me.GetEndDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.GetEndDatePicker.Name = StringResources.GetCachedString(1276821594)
        Me.GetEndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.GetEndDatePicker.TabIndex = 11
        '
        'GetStartLabel
        '
        Me.GetStartLabel.AutoSize = True
        Me.GetStartLabel.Location = New System.Drawing.Point(51, 124)
        Me.GetStartLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetStartLabel.Name = StringResources.GetCachedString(1276620130)
        Me.GetStartLabel.Size = New System.Drawing.Size(65, 13)
        Me.GetStartLabel.TabIndex = 14
        Me.GetStartLabel.Text = StringResources.GetCachedString(1276620145)
        Me.GetStartLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetEndLabel
        '
        Me.GetEndLabel.AutoSize = True
        Me.GetEndLabel.Location = New System.Drawing.Point(346, 124)
        Me.GetEndLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetEndLabel.Name = StringResources.GetCachedString(1276821790)
        Me.GetEndLabel.Size = New System.Drawing.Size(49, 13)
        Me.GetEndLabel.TabIndex = 16
        Me.GetEndLabel.Text = StringResources.GetCachedString(1276821868)
        Me.GetEndLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PeriodLabel
        '
        Me.PeriodLabel.AutoSize = True
        Me.PeriodLabel.Location = New System.Drawing.Point(298, 102)
        Me.PeriodLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodLabel.Name = StringResources.GetCachedString(1276620101)
        Me.PeriodLabel.Size = New System.Drawing.Size(97, 13)
        Me.PeriodLabel.TabIndex = 12
        Me.PeriodLabel.Text = StringResources.GetCachedString(1276620120)
        Me.PeriodLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetKindLabel
        '
        Me.GetKindLabel.AutoSize = True
        Me.GetKindLabel.Location = New System.Drawing.Point(46, 102)
        Me.GetKindLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetKindLabel.Name = StringResources.GetCachedString(1276537509)
        Me.GetKindLabel.Size = New System.Drawing.Size(70, 13)
        Me.GetKindLabel.TabIndex = 9
        Me.GetKindLabel.Text = StringResources.GetCachedString(1276616760)
        Me.GetKindLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ProcessingLabel
        '
        Me.ProcessingLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ProcessingLabel.AutoSize = True
        Me.ProcessingLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276899598), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProcessingLabel.ForeColor = System.Drawing.Color.Gray
        Me.ProcessingLabel.Location = New System.Drawing.Point(141, 301)
        Me.ProcessingLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ProcessingLabel.Name = StringResources.GetCachedString(1276899613)
        Me.ProcessingLabel.Size = New System.Drawing.Size(511, 24)
        Me.ProcessingLabel.TabIndex = 20
        Me.ProcessingLabel.Text = StringResources.GetCachedString(1276899700)
        Me.ProcessingLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ProcessingLabel.Visible = False
        '
        'GetStatusBar
        '
        Me.GetStatusBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GetStatusBar.AutoSize = False
        Me.GetStatusBar.Dock = System.Windows.Forms.DockStyle.None
        Me.GetStatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetTotalAmountLabel, Me.GetTotalPaidLabel, Me.GetBalanceLabel, Me.GetSelectedTotalLabel, Me.GetSelectedPaidLabel, Me.GetSelectedBalanceLabel})
        Me.GetStatusBar.Location = New System.Drawing.Point(6, 169)
        Me.GetStatusBar.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.GetStatusBar.Name = StringResources.GetCachedString(1276619440)
        Me.GetStatusBar.Size = New System.Drawing.Size(781, 24)
        Me.GetStatusBar.SizingGrip = False
        Me.GetStatusBar.TabIndex = 21
        '
        'GetTotalAmountLabel
        '
        Me.GetTotalAmountLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.GetTotalAmountLabel.Name = StringResources.GetCachedString(1276619392)
        Me.GetTotalAmountLabel.Size = New System.Drawing.Size(127, 19)
        Me.GetTotalAmountLabel.Spring = True
        Me.GetTotalAmountLabel.Text = StringResources.GetCachedString(1276547912)
        '
        'GetTotalPaidLabel
        '
        Me.GetTotalPaidLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.GetTotalPaidLabel.Name = StringResources.GetCachedString(1276619414)
        Me.GetTotalPaidLabel.Size = New System.Drawing.Size(127, 19)
        Me.GetTotalPaidLabel.Spring = True
        Me.GetTotalPaidLabel.Text = StringResources.GetCachedString(1276617794)
        '
        'GetBalanceLabel
        '
        Me.GetBalanceLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.GetBalanceLabel.Name = StringResources.GetCachedString(1276619494)
        Me.GetBalanceLabel.Size = New System.Drawing.Size(127, 19)
        Me.GetBalanceLabel.Spring = True
        Me.GetBalanceLabel.Text = StringResources.GetCachedString(1276133158)
        '
        'GetSelectedTotalLabel
        '
        Me.GetSelectedTotalLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.GetSelectedTotalLabel.Name = StringResources.GetCachedString(1276619505)
        Me.GetSelectedTotalLabel.Size = New System.Drawing.Size(127, 19)
        Me.GetSelectedTotalLabel.Spring = True
        Me.GetSelectedTotalLabel.Text = StringResources.GetCachedString(1276619467)
        '
        'GetSelectedPaidLabel
        '
        Me.GetSelectedPaidLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.GetSelectedPaidLabel.Name = StringResources.GetCachedString(1276619486)
        Me.GetSelectedPaidLabel.Size = New System.Drawing.Size(127, 19)
        Me.GetSelectedPaidLabel.Spring = True
        Me.GetSelectedPaidLabel.Text = StringResources.GetCachedString(1276619314)
        '
        'GetSelectedBalanceLabel
        '
        Me.GetSelectedBalanceLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.GetSelectedBalanceLabel.Name = StringResources.GetCachedString(1276619267)
        Me.GetSelectedBalanceLabel.Size = New System.Drawing.Size(127, 19)
        Me.GetSelectedBalanceLabel.Spring = True
        Me.GetSelectedBalanceLabel.Text = StringResources.GetCachedString(1276619286)
        '
        'GetFilterCheck
        '
        Me.GetFilterCheck.AutoSize = True
        Me.GetFilterCheck.Location = New System.Drawing.Point(117, 146)
        Me.GetFilterCheck.Name = StringResources.GetCachedString(1276619366)
        Me.GetFilterCheck.Size = New System.Drawing.Size(432, 17)
        Me.GetFilterCheck.TabIndex = 18
        Me.GetFilterCheck.Text = StringResources.GetCachedString(1276619329)
        '
        'GetPayerSearchButton
        '
        Me.GetPayerSearchButton.Location = New System.Drawing.Point(200, 54)
        Me.GetPayerSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.GetPayerSearchButton.Name = StringResources.GetCachedString(1276823203)
        Me.GetPayerSearchButton.TabIndex = 3
        Me.GetPayerSearchButton.TabStop = False
        '
        'GetPayerCodeBox
        '
        Me.GetPayerCodeBox.CaracterEspecialPermitir = String.Empty
        Me.GetPayerCodeBox.Location = New System.Drawing.Point(117, 55)
        Me.GetPayerCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.GetPayerCodeBox.MaxLength = 10
        Me.GetPayerCodeBox.Name = StringResources.GetCachedString(1276819789)
        Me.GetPayerCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.GetPayerCodeBox.TabIndex = 2
        Me.GetPayerCodeBox.TipoDados = NORRARA.Visual.TiposDados.Codigo
        '
        'GetPayeeSearchButton
        '
        Me.GetPayeeSearchButton.Location = New System.Drawing.Point(200, 76)
        Me.GetPayeeSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.GetPayeeSearchButton.Name = StringResources.GetCachedString(1276505256)
        Me.GetPayeeSearchButton.TabIndex = 7
        Me.GetPayeeSearchButton.TabStop = False
        '
        'GetPayeeCodeBox
        '
        Me.GetPayeeCodeBox.CaracterEspecialPermitir = String.Empty
        Me.GetPayeeCodeBox.Location = New System.Drawing.Point(117, 77)
        Me.GetPayeeCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.GetPayeeCodeBox.MaxLength = 10
        Me.GetPayeeCodeBox.Name = StringResources.GetCachedString(1276505464)
        Me.GetPayeeCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.GetPayeeCodeBox.TabIndex = 6
        Me.GetPayeeCodeBox.TipoDados = NORRARA.Visual.TiposDados.Codigo
        '
        'GetPreviewButton
        '
        Me.GetPreviewButton.Enabled = False
        Me.GetPreviewButton.Location = New System.Drawing.Point(101, 12)
        Me.GetPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.GetPreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.GetPreviewButton.TabIndex = 2
        '
        'GetPrintButton
        '
        Me.GetPrintButton.Enabled = False
        Me.GetPrintButton.Location = New System.Drawing.Point(74, 12)
        Me.GetPrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.GetPrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.GetPrintButton.TabIndex = 1
        '
        'SearchButton
        '
        Me.SearchButton.Location = New System.Drawing.Point(661, 12)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SearchButton.Name = StringResources.GetCachedString(1276942804)
        Me.SearchButton.TabIndex = 3
        '
        'GetCloseButton
        '
        Me.GetCloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.GetCloseButton.Location = New System.Drawing.Point(727, 12)
        Me.GetCloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetCloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetCloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.GetCloseButton.TabIndex = 4
        '
        'GetPayerLink
        '
        Me.GetPayerLink.AutoSize = True
        Me.GetPayerLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.GetPayerLink.Location = New System.Drawing.Point(70, 58)
        Me.GetPayerLink.Margin = New System.Windows.Forms.Padding(0)
        Me.GetPayerLink.Name = StringResources.GetCachedString(1276823151)
        Me.GetPayerLink.Size = New System.Drawing.Size(46, 13)
        Me.GetPayerLink.TabIndex = 1
        Me.GetPayerLink.Text = StringResources.GetCachedString(1276685264)
        Me.GetPayerLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetPayeeLink
        '
        Me.GetPayeeLink.AutoSize = True
        Me.GetPayeeLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.GetPayeeLink.Location = New System.Drawing.Point(42, 80)
        Me.GetPayeeLink.Margin = New System.Windows.Forms.Padding(0)
        Me.GetPayeeLink.Name = StringResources.GetCachedString(1276504708)
        Me.GetPayeeLink.Size = New System.Drawing.Size(74, 13)
        Me.GetPayeeLink.TabIndex = 5
        Me.GetPayeeLink.Text = StringResources.GetCachedString(1276932505)
        Me.GetPayeeLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetResultGrid
        '
        Me.GetResultGrid.AllowMoveRows = False
        Me.GetResultGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GetResultGrid.Location = New System.Drawing.Point(6, 196)
        Me.GetResultGrid.Name = StringResources.GetCachedString(1276616932)
        Me.GetResultGrid.ShowLineNumbers = True
        Me.GetResultGrid.Size = New System.Drawing.Size(781, 327)
        Me.GetResultGrid.TabIndex = 19
        '
        'DocumentSearchForm
        '
        Me.ClientSize = New System.Drawing.Size(792, 529)
        Me.Controls.Add(Me.GetStatusBar)
        Me.Controls.Add(Me.GetFilterCheck)
        Me.Controls.Add(Me.GetGroupByCombo)
        Me.Controls.Add(Me.GetStatusCombo)
        Me.Controls.Add(Me.GetKindCombo)
        Me.Controls.Add(Me.GetPayerNameBox)
        Me.Controls.Add(Me.GetPayerSearchButton)
        Me.Controls.Add(Me.GetPayerCodeBox)
        Me.Controls.Add(Me.GetPayeeNameBox)
        Me.Controls.Add(Me.GetPayeeSearchButton)
        Me.Controls.Add(Me.GetPayeeCodeBox)
        Me.Controls.Add(Me.GetFilterGroup)
        Me.Controls.Add(Me.GetStartDatePicker)
        Me.Controls.Add(Me.GetEndDatePicker)
        Me.Controls.Add(Me.GetStartLabel)
        Me.Controls.Add(Me.GetEndLabel)
        Me.Controls.Add(Me.PeriodLabel)
        Me.Controls.Add(Me.GetKindLabel)
        Me.Controls.Add(Me.GetPayerLink)
        Me.Controls.Add(Me.GetPayeeLink)
        Me.Controls.Add(Me.ProcessingLabel)
        Me.Controls.Add(Me.GetResultGrid)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = StringResources.GetCachedString(1276619672)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276619760)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GetFilterGroup.ResumeLayout(False)
        Me.GetFilterGroup.PerformLayout()
        Me.GetStatusBar.ResumeLayout(False)
        Me.GetStatusBar.PerformLayout()
        CType(Me.GetResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents GetFilterCheck As NORRARA.Visual.CheckBox
    Friend WithEvents GetGroupByCombo As System.Windows.Forms.ComboBox
    Friend WithEvents GetResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents GetStatusCombo As System.Windows.Forms.ComboBox
    Friend WithEvents GetKindCombo As System.Windows.Forms.ComboBox
    Friend WithEvents GetPayerNameBox As System.Windows.Forms.TextBox
    Friend WithEvents GetPayerSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents GetPayerCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents GetPayeeNameBox As System.Windows.Forms.TextBox
    Friend WithEvents GetPayeeSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents GetPayeeCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ActionButton As System.Windows.Forms.Button
    Friend WithEvents GetPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents GetPrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonPesquisar
    Friend WithEvents GetCloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents GetFilterGroup As System.Windows.Forms.GroupBox
    Friend WithEvents GetStartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents GetEndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents GetStartLabel As System.Windows.Forms.Label
    Friend WithEvents GetEndLabel As System.Windows.Forms.Label
    Friend WithEvents PeriodLabel As System.Windows.Forms.Label
    Friend WithEvents GetKindLabel As System.Windows.Forms.Label
    Friend WithEvents GetPayerLink As NORRARA.Visual.LinkLabel
    Friend WithEvents GetPayeeLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ProcessingLabel As System.Windows.Forms.Label
    Friend WithEvents GetStatusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents GetTotalAmountLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GetTotalPaidLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GetBalanceLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GetSelectedTotalLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GetSelectedPaidLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GetSelectedBalanceLabel As System.Windows.Forms.ToolStripStatusLabel

End Class
