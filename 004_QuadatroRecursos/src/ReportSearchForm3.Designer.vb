<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ReportSearchForm3
    Inherits System.Windows.Forms.Form

    'Control overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    Public HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents FilterTextBox As NORRARA.Visual.TextBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DescriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ReportTypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents FromDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ToDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents NameColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultListView As NORRARA.Visual.ListView
    Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents HelpLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents TypeLabel As System.Windows.Forms.Label
    Friend WithEvents FilterLabel As System.Windows.Forms.Label
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents ExactDateCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents ReferenceDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents HintCheckBox As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportSearchForm3))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.FilterTextBox = New NORRARA.Visual.TextBox()
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.DescriptionTextBox = New System.Windows.Forms.TextBox()
        Me.ReportTypeComboBox = New System.Windows.Forms.ComboBox()
        Me.FromDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.ToDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.ResultListView = New NORRARA.Visual.ListView()
        Me.NameColumn = New System.Windows.Forms.ColumnHeader()
        Me.ResultGrid = New NORRARA.Visual.FlexGrid()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.SearchButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.HelpLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.TypeLabel = New System.Windows.Forms.Label()
        Me.FilterLabel = New System.Windows.Forms.Label()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.ExactDateCheckBox = New NORRARA.Visual.CheckBox()
        Me.ReferenceDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.HintCheckBox = New System.Windows.Forms.CheckBox()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ViewButton
        '
        Me.ViewButton.Location = New System.Drawing.Point(565, 12)
        Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ViewButton.Name = StringResources.GetCachedString(1276826238)
        Me.ViewButton.TabIndex = 1
        '
        'FilterTextBox
        '
        Me.FilterTextBox.CaracterEspecialPermitir = String.Empty
        Me.FilterTextBox.Location = New System.Drawing.Point(111, 110)
        Me.FilterTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FilterTextBox.MaxLength = 10
        Me.FilterTextBox.Name = StringResources.GetCachedString(1276819789)
        Me.FilterTextBox.Size = New System.Drawing.Size(82, 20)
        Me.FilterTextBox.TabIndex = 5
        Me.FilterTextBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(194, 109)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = StringResources.GetCachedString(1276823203)
        Me.QuickSearchButton.TabIndex = 6
        Me.QuickSearchButton.TabStop = False
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.Location = New System.Drawing.Point(216, 110)
        Me.DescriptionTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DescriptionTextBox.MaxLength = 0
        Me.DescriptionTextBox.Name = StringResources.GetCachedString(1276823226)
        Me.DescriptionTextBox.ReadOnly = True
        Me.DescriptionTextBox.Size = New System.Drawing.Size(334, 20)
        Me.DescriptionTextBox.TabIndex = 7
        Me.DescriptionTextBox.TabStop = False
        '
        'ReportTypeComboBox
        '
        Me.ReportTypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ReportTypeComboBox.Location = New System.Drawing.Point(111, 3)
        Me.ReportTypeComboBox.Name = StringResources.GetCachedString(1276826195)
        Me.ReportTypeComboBox.Size = New System.Drawing.Size(577, 21)
        Me.ReportTypeComboBox.TabIndex = 1
        '
        'FromDatePicker
        '
        Me.FromDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.FromDatePicker.Location = New System.Drawing.Point(195, 132)
        Me.FromDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.FromDatePicker.Name = StringResources.GetCachedString(1277051923)
        Me.FromDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.FromDatePicker.TabIndex = 11
        '
        'ToDatePicker
        '
        Me.ToDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.ToDatePicker.Location = New System.Drawing.Point(111, 132)
        Me.ToDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.ToDatePicker.Name = StringResources.GetCachedString(1276823288)
        Me.ToDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.ToDatePicker.TabIndex = 10
        '
        'ResultListView
        '
        Me.ResultListView.CheckBoxes = True
        Me.ResultListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.NameColumn})
        Me.ResultListView.FullRowSelect = True
        Me.ResultListView.Location = New System.Drawing.Point(111, 27)
        Me.ResultListView.Name = StringResources.GetCachedString(1276826507)
        Me.ResultListView.Size = New System.Drawing.Size(577, 79)
        Me.ResultListView.TabIndex = 3
        Me.ResultListView.View = System.Windows.Forms.View.Details
        '
        'NameColumn
        '
        Me.NameColumn.Text = StringResources.GetCachedString(1276826526)
        Me.NameColumn.Width = 353
        '
        'ResultGrid
        '
        Me.ResultGrid.AllowMoveRows = False
        Me.ResultGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultGrid.Location = New System.Drawing.Point(6, 158)
        Me.ResultGrid.Name = StringResources.GetCachedString(1276644680)
        Me.ResultGrid.ShowLineNumbers = True
        Me.ResultGrid.Size = New System.Drawing.Size(683, 269)
        Me.ResultGrid.TabIndex = 14
        '
        'TitleLabel
        '
        Me.TitleLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TitleLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.Gray
        Me.TitleLabel.Location = New System.Drawing.Point(141, 278)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleLabel.Name = StringResources.GetCachedString(1276644651)
        Me.TitleLabel.Size = New System.Drawing.Size(412, 31)
        Me.TitleLabel.TabIndex = 15
        Me.TitleLabel.Text = StringResources.GetCachedString(1276826572)
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.ViewButton)
        Me.ButtonPanel.Controls.Add(Me.SearchButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.ButtonPanel.TabIndex = 16
        Me.ButtonPanel.TabStop = False
        '
        'SearchButton
        '
        Me.SearchButton.Location = New System.Drawing.Point(501, 12)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SearchButton.Name = StringResources.GetCachedString(1276644028)
        Me.SearchButton.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(629, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 2
        '
        'HelpLinkLabel
        '
        Me.HelpLinkLabel.AutoSize = True
        Me.HelpLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.HelpLinkLabel.Location = New System.Drawing.Point(69, 113)
        Me.HelpLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HelpLinkLabel.Name = StringResources.GetCachedString(1276823151)
        Me.HelpLinkLabel.Size = New System.Drawing.Size(39, 13)
        Me.HelpLinkLabel.TabIndex = 4
        Me.HelpLinkLabel.Text = StringResources.GetCachedString(1276829666)
        Me.HelpLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TypeLabel
        '
        Me.TypeLabel.AutoSize = True
        Me.TypeLabel.Location = New System.Drawing.Point(40, 135)
        Me.TypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeLabel.Name = StringResources.GetCachedString(1276822351)
        Me.TypeLabel.Size = New System.Drawing.Size(68, 13)
        Me.TypeLabel.TabIndex = 9
        Me.TypeLabel.Text = StringResources.GetCachedString(1276826429)
        Me.TypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FilterLabel
        '
        Me.FilterLabel.AutoSize = True
        Me.FilterLabel.Location = New System.Drawing.Point(44, 27)
        Me.FilterLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterLabel.Name = StringResources.GetCachedString(1276826385)
        Me.FilterLabel.Size = New System.Drawing.Size(64, 13)
        Me.FilterLabel.TabIndex = 2
        Me.FilterLabel.Text = StringResources.GetCachedString(1276826466)
        Me.FilterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DateLabel
        '
        Me.DateLabel.AutoSize = True
        Me.DateLabel.Location = New System.Drawing.Point(60, 6)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateLabel.Name = StringResources.GetCachedString(1276826481)
        Me.DateLabel.Size = New System.Drawing.Size(48, 13)
        Me.DateLabel.TabIndex = 0
        Me.DateLabel.Text = StringResources.GetCachedString(1276826439)
        Me.DateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ExactDateCheckBox
        '
        Me.ExactDateCheckBox.AutoSize = True
        Me.ExactDateCheckBox.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ExactDateCheckBox.Location = New System.Drawing.Point(284, 135)
        Me.ExactDateCheckBox.Name = StringResources.GetCachedString(1277031775)
        Me.ExactDateCheckBox.Size = New System.Drawing.Size(66, 17)
        Me.ExactDateCheckBox.TabIndex = 12
        Me.ExactDateCheckBox.Text = StringResources.GetCachedString(1277031088)
        '
        'ReferenceDatePicker
        '
        Me.ReferenceDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.ReferenceDatePicker.Location = New System.Drawing.Point(356, 132)
        Me.ReferenceDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.ReferenceDatePicker.Name = StringResources.GetCachedString(1277030922)
        Me.ReferenceDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.ReferenceDatePicker.TabIndex = 13
        '
        'HintCheckBox
        '
        Me.HintCheckBox.AutoSize = True
        Me.HintCheckBox.Location = New System.Drawing.Point(555, 112)
        Me.HintCheckBox.Name = StringResources.GetCachedString(1277051761)
        Me.HintCheckBox.Size = New System.Drawing.Size(130, 17)
        Me.HintCheckBox.TabIndex = 8
        Me.HintCheckBox.Text = StringResources.GetCachedString(1277051716)
        Me.HelpToolTip.SetToolTip(Me.HintCheckBox, StringResources.GetCachedString(1277051046))
        '
        'ReportSearchForm3
        '
        Me.AcceptButton = Me.SearchButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.HintCheckBox)
        Me.Controls.Add(Me.ExactDateCheckBox)
        Me.Controls.Add(Me.ReferenceDatePicker)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.ResultGrid)
        Me.Controls.Add(Me.FilterTextBox)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.DescriptionTextBox)
        Me.Controls.Add(Me.ReportTypeComboBox)
        Me.Controls.Add(Me.FromDatePicker)
        Me.Controls.Add(Me.ToDatePicker)
        Me.Controls.Add(Me.ResultListView)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.HelpLinkLabel)
        Me.Controls.Add(Me.TypeLabel)
        Me.Controls.Add(Me.FilterLabel)
        Me.Controls.Add(Me.DateLabel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1277051103)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1277050933)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
