<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportQueryForm3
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

    Public HintTooltip As System.Windows.Forms.ToolTip

    Friend WithEvents DescricaoBox As System.Windows.Forms.TextBox
    Friend WithEvents PrimaryQuickSearch As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents FirstCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents FirstDescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents SecondQuickSearch As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SecondCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents StatusCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ReportTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents TextColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents PreviewGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents EmptyStateLabel As System.Windows.Forms.Label
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents FirstLookupLink As NORRARA.Visual.LinkLabel
    Friend WithEvents SecondLookupLink As NORRARA.Visual.LinkLabel
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents StartDateLabel As System.Windows.Forms.Label
    Friend WithEvents ResultListLabel As System.Windows.Forms.Label
    Friend WithEvents ReportTypeLabel As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportQueryForm3))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HintTooltip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.DescricaoBox = New System.Windows.Forms.TextBox()
        Me.PrimaryQuickSearch = New NORRARA.Visual.ButtonPesqRapida()
        Me.FirstCodeBox = New NORRARA.Visual.TextBox()
        Me.FirstDescriptionBox = New System.Windows.Forms.TextBox()
        Me.SecondQuickSearch = New NORRARA.Visual.ButtonPesqRapida()
        Me.SecondCodeBox = New NORRARA.Visual.TextBox()
        Me.StatusCombo = New System.Windows.Forms.ComboBox()
        Me.ReportTypeCombo = New System.Windows.Forms.ComboBox()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.ResultList = New NORRARA.Visual.ListView()
        Me.TextColumn = New System.Windows.Forms.ColumnHeader()
        Me.PreviewGrid = New NORRARA.Visual.FlexGrid()
        Me.EmptyStateLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.SearchButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.FirstLookupLink = New NORRARA.Visual.LinkLabel()
        Me.SecondLookupLink = New NORRARA.Visual.LinkLabel()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.StartDateLabel = New System.Windows.Forms.Label()
        Me.ResultListLabel = New System.Windows.Forms.Label()
        Me.ReportTypeLabel = New System.Windows.Forms.Label()
        CType(Me.PreviewGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ViewButton
        '
        Me.ViewButton.Location = New System.Drawing.Point(564, 12)
        Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ViewButton.Name = StringResources.GetCachedString(1276826238)
        Me.ViewButton.TabIndex = 1
        '
        'DescricaoBox
        '
        Me.DescricaoBox.Location = New System.Drawing.Point(210, 138)
        Me.DescricaoBox.MaxLength = 0
        Me.DescricaoBox.Name = StringResources.GetCachedString(1275792264)
        Me.DescricaoBox.ReadOnly = True
        Me.DescricaoBox.Size = New System.Drawing.Size(322, 20)
        Me.DescricaoBox.TabIndex = 11
        '
        'PrimaryQuickSearch
        '
        Me.PrimaryQuickSearch.Location = New System.Drawing.Point(189, 138)
        Me.PrimaryQuickSearch.Margin = New System.Windows.Forms.Padding(0)
        Me.PrimaryQuickSearch.Name = StringResources.GetCachedString(1275800693)
        Me.PrimaryQuickSearch.TabIndex = 10
        Me.PrimaryQuickSearch.TabStop = False
        '
        'FirstCodeBox
        '
        Me.FirstCodeBox.Location = New System.Drawing.Point(105, 138)
        Me.FirstCodeBox.MaxLength = 10
        Me.FirstCodeBox.Name = StringResources.GetCachedString(1276630857)
        Me.FirstCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.FirstCodeBox.TabIndex = 9
        Me.FirstCodeBox.TipoDados = NORRARA.Visual.TiposDados.Vr_Int
        '
        'FirstDescriptionBox
        '
        Me.FirstDescriptionBox.Location = New System.Drawing.Point(210, 117)
        Me.FirstDescriptionBox.MaxLength = 0
        Me.FirstDescriptionBox.Name = StringResources.GetCachedString(1276822047)
        Me.FirstDescriptionBox.ReadOnly = True
        Me.FirstDescriptionBox.Size = New System.Drawing.Size(322, 20)
        Me.FirstDescriptionBox.TabIndex = 7
        '
        'SecondQuickSearch
        '
        Me.SecondQuickSearch.Location = New System.Drawing.Point(189, 117)
        Me.SecondQuickSearch.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondQuickSearch.Name = StringResources.GetCachedString(1276822132)
        Me.SecondQuickSearch.TabIndex = 6
        Me.SecondQuickSearch.TabStop = False
        '
        'SecondCodeBox
        '
        Me.SecondCodeBox.Location = New System.Drawing.Point(105, 117)
        Me.SecondCodeBox.MaxLength = 10
        Me.SecondCodeBox.Name = StringResources.GetCachedString(1276822098)
        Me.SecondCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.SecondCodeBox.TabIndex = 5
        Me.SecondCodeBox.TipoDados = NORRARA.Visual.TiposDados.Vr_Int
        '
        'StatusCombo
        '
        Me.StatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusCombo.Location = New System.Drawing.Point(105, 159)
        Me.StatusCombo.Name = StringResources.GetCachedString(1276821538)
        Me.StatusCombo.Size = New System.Drawing.Size(238, 21)
        Me.StatusCombo.TabIndex = 13
        '
        'ReportTypeCombo
        '
        Me.ReportTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ReportTypeCombo.Location = New System.Drawing.Point(105, 3)
        Me.ReportTypeCombo.Name = StringResources.GetCachedString(1276826195)
        Me.ReportTypeCombo.Size = New System.Drawing.Size(583, 21)
        Me.ReportTypeCombo.TabIndex = 1
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.StartDatePicker.Location = New System.Drawing.Point(105, 183)
        Me.StartDatePicker.Name = StringResources.GetCachedString(1276538239)
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 15
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.EndDatePicker.Location = New System.Drawing.Point(189, 183)
        Me.EndDatePicker.Name = StringResources.GetCachedString(1276538192)
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 16
        '
        'ResultList
        '
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.TextColumn})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(105, 27)
        Me.ResultList.Name = StringResources.GetCachedString(1276826507)
        Me.ResultList.Size = New System.Drawing.Size(583, 82)
        Me.ResultList.TabIndex = 3
        Me.ResultList.View = System.Windows.Forms.View.Details
        '
        'TextColumn
        '
        Me.TextColumn.Text = StringResources.GetCachedString(1276826526)
        Me.TextColumn.Width = 353
        '
        'PreviewGrid
        '
        Me.PreviewGrid.AllowMoveRows = False
        Me.PreviewGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PreviewGrid.AutoRedraw = True
        Me.PreviewGrid.Location = New System.Drawing.Point(6, 209)
        Me.PreviewGrid.Name = StringResources.GetCachedString(1276644680)
        Me.PreviewGrid.ShowLineNumbers = True
        Me.PreviewGrid.Size = New System.Drawing.Size(682, 218)
        Me.PreviewGrid.TabIndex = 17
        '
        'EmptyStateLabel
        '
        Me.EmptyStateLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyStateLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyStateLabel.ForeColor = System.Drawing.Color.Gray
        Me.EmptyStateLabel.Location = New System.Drawing.Point(141, 303)
        Me.EmptyStateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyStateLabel.Name = StringResources.GetCachedString(1276644651)
        Me.EmptyStateLabel.Size = New System.Drawing.Size(412, 31)
        Me.EmptyStateLabel.TabIndex = 18
        Me.EmptyStateLabel.Text = StringResources.GetCachedString(1276826572)
        Me.EmptyStateLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.ButtonPanel.TabIndex = 19
        Me.ButtonPanel.TabStop = False
        '
        'SearchButton
        '
        Me.SearchButton.Location = New System.Drawing.Point(500, 12)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SearchButton.Name = StringResources.GetCachedString(1276644028)
        Me.SearchButton.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(628, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 2
        '
        'FirstLookupLink
        '
        Me.FirstLookupLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.FirstLookupLink.Location = New System.Drawing.Point(18, 138)
        Me.FirstLookupLink.Margin = New System.Windows.Forms.Padding(0)
        Me.FirstLookupLink.Name = StringResources.GetCachedString(1276630197)
        Me.FirstLookupLink.Size = New System.Drawing.Size(82, 19)
        Me.FirstLookupLink.TabIndex = 8
        Me.FirstLookupLink.Text = StringResources.GetCachedString(1276836372)
        Me.FirstLookupLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SecondLookupLink
        '
        Me.SecondLookupLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.SecondLookupLink.Location = New System.Drawing.Point(18, 117)
        Me.SecondLookupLink.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondLookupLink.Name = StringResources.GetCachedString(1276822488)
        Me.SecondLookupLink.Size = New System.Drawing.Size(82, 19)
        Me.SecondLookupLink.TabIndex = 4
        Me.SecondLookupLink.Text = StringResources.GetCachedString(1276825204)
        Me.SecondLookupLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StatusLabel
        '
        Me.StatusLabel.Location = New System.Drawing.Point(33, 159)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = StringResources.GetCachedString(1276821790)
        Me.StatusLabel.Size = New System.Drawing.Size(67, 19)
        Me.StatusLabel.TabIndex = 12
        Me.StatusLabel.Text = StringResources.GetCachedString(1276821868)
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StartDateLabel
        '
        Me.StartDateLabel.Location = New System.Drawing.Point(9, 183)
        Me.StartDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StartDateLabel.Name = StringResources.GetCachedString(1276537509)
        Me.StartDateLabel.Size = New System.Drawing.Size(91, 19)
        Me.StartDateLabel.TabIndex = 14
        Me.StartDateLabel.Text = StringResources.GetCachedString(1275800648)
        Me.StartDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ResultListLabel
        '
        Me.ResultListLabel.Location = New System.Drawing.Point(33, 27)
        Me.ResultListLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ResultListLabel.Name = StringResources.GetCachedString(1276826385)
        Me.ResultListLabel.Size = New System.Drawing.Size(67, 19)
        Me.ResultListLabel.TabIndex = 2
        Me.ResultListLabel.Text = StringResources.GetCachedString(1276826466)
        Me.ResultListLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportTypeLabel
        '
        Me.ReportTypeLabel.Location = New System.Drawing.Point(33, 3)
        Me.ReportTypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportTypeLabel.Name = StringResources.GetCachedString(1276826481)
        Me.ReportTypeLabel.Size = New System.Drawing.Size(67, 19)
        Me.ReportTypeLabel.TabIndex = 0
        Me.ReportTypeLabel.Text = StringResources.GetCachedString(1276826439)
        Me.ReportTypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportQueryForm3
        '
        Me.AcceptButton = Me.SearchButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.EmptyStateLabel)
        Me.Controls.Add(Me.PreviewGrid)
        Me.Controls.Add(Me.DescricaoBox)
        Me.Controls.Add(Me.PrimaryQuickSearch)
        Me.Controls.Add(Me.FirstCodeBox)
        Me.Controls.Add(Me.FirstDescriptionBox)
        Me.Controls.Add(Me.SecondQuickSearch)
        Me.Controls.Add(Me.SecondCodeBox)
        Me.Controls.Add(Me.StatusCombo)
        Me.Controls.Add(Me.ReportTypeCombo)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.FirstLookupLink)
        Me.Controls.Add(Me.SecondLookupLink)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.StartDateLabel)
        Me.Controls.Add(Me.ResultListLabel)
        Me.Controls.Add(Me.ReportTypeLabel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1275800992)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275801017)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.PreviewGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
