Imports NORRARA.Visual

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchForm2
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Public HintToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents CarLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CarDescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents SituationCombo As System.Windows.Forms.ComboBox
    Friend WithEvents CategoryCombo As System.Windows.Forms.ComboBox
    Friend WithEvents CarModelBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeBox As NORRARA.Visual.TextBox
    Friend WithEvents CodeLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeDescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents ReportTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents NameColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents EmptyStateLabel As System.Windows.Forms.Label
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents OwnerCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents OwnerLink As NORRARA.Visual.LinkLabel
    Friend WithEvents SituationLabel As System.Windows.Forms.Label
    Friend WithEvents CategoryLabel As System.Windows.Forms.Label
    Friend WithEvents CarModelLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLink As NORRARA.Visual.LinkLabel
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents ReportTypeLabel As System.Windows.Forms.Label
    Friend WithEvents SourceLabel As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SearchForm2))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.PreviewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.SituationLabel = New System.Windows.Forms.Label()
        Me.CategoryLabel = New System.Windows.Forms.Label()
        Me.CarLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CarDescriptionBox = New System.Windows.Forms.TextBox()
        Me.SituationCombo = New System.Windows.Forms.ComboBox()
        Me.CategoryCombo = New System.Windows.Forms.ComboBox()
        Me.CarModelBox = New System.Windows.Forms.TextBox()
        Me.CodeBox = New NORRARA.Visual.TextBox()
        Me.CodeLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CodeDescriptionBox = New System.Windows.Forms.TextBox()
        Me.ReportTypeCombo = New System.Windows.Forms.ComboBox()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.ResultList = New NORRARA.Visual.ListView()
        Me.NameColumn = New System.Windows.Forms.ColumnHeader()
        Me.ResultGrid = New NORRARA.Visual.FlexGrid()
        Me.EmptyStateLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.SearchButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.OwnerCodeBox = New NORRARA.Visual.TextBox()
        Me.OwnerLink = New NORRARA.Visual.LinkLabel()
        Me.CarModelLabel = New System.Windows.Forms.Label()
        Me.CodeLink = New NORRARA.Visual.LinkLabel()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.ReportTypeLabel = New System.Windows.Forms.Label()
        Me.SourceLabel = New System.Windows.Forms.Label()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        Me.PreviewButton.Location = New System.Drawing.Point(565, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.PreviewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.PreviewButton.Name = StringResources.Lookup(1276826238)
        Me.PreviewButton.TabIndex = 1
        Me.SituationLabel.Location = New System.Drawing.Point(267, 187)
        Me.SituationLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SituationLabel.Name = StringResources.Lookup(1275776083)
        Me.SituationLabel.Size = New System.Drawing.Size(103, 19)
        Me.SituationLabel.TabIndex = 16
        Me.SituationLabel.Text = StringResources.Lookup(1275776422)
        Me.SituationLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HintToolTip.SetToolTip(Me.SituationLabel, StringResources.Lookup(1277051950))
        Me.CategoryLabel.Location = New System.Drawing.Point(9, 187)
        Me.CategoryLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CategoryLabel.Name = StringResources.Lookup(1276120903)
        Me.CategoryLabel.Size = New System.Drawing.Size(97, 19)
        Me.CategoryLabel.TabIndex = 14
        Me.CategoryLabel.Text = StringResources.Lookup(1276120926)
        Me.CategoryLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HintToolTip.SetToolTip(Me.CategoryLabel, StringResources.Lookup(1276260020))
        Me.CarLookupButton.Location = New System.Drawing.Point(216, 145)
        Me.CarLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CarLookupButton.Name = StringResources.Lookup(1276953756)
        Me.CarLookupButton.TabIndex = 10
        Me.CarLookupButton.TabStop = False
        Me.CarDescriptionBox.Location = New System.Drawing.Point(237, 145)
        Me.CarDescriptionBox.MaxLength = 0
        Me.CarDescriptionBox.Name = StringResources.Lookup(1276953739)
        Me.CarDescriptionBox.ReadOnly = True
        Me.CarDescriptionBox.Size = New System.Drawing.Size(325, 20)
        Me.CarDescriptionBox.TabIndex = 11
        Me.CarDescriptionBox.TabStop = False
        Me.SituationCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SituationCombo.Location = New System.Drawing.Point(375, 187)
        Me.SituationCombo.Name = StringResources.Lookup(1275776446)
        Me.SituationCombo.Size = New System.Drawing.Size(187, 21)
        Me.SituationCombo.TabIndex = 17
        Me.CategoryCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CategoryCombo.Location = New System.Drawing.Point(111, 187)
        Me.CategoryCombo.Name = StringResources.Lookup(1276256952)
        Me.CategoryCombo.Size = New System.Drawing.Size(166, 21)
        Me.CategoryCombo.TabIndex = 15
        Me.CarModelBox.Location = New System.Drawing.Point(111, 166)
        Me.CarModelBox.MaxLength = 254
        Me.CarModelBox.Name = StringResources.Lookup(1276820269)
        Me.CarModelBox.Size = New System.Drawing.Size(451, 20)
        Me.CarModelBox.TabIndex = 13
        Me.CodeBox.Location = New System.Drawing.Point(111, 124)
        Me.CodeBox.MaxLength = 10
        Me.CodeBox.Name = StringResources.Lookup(1276819789)
        Me.CodeBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeBox.TabIndex = 5
        Me.CodeBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        Me.CodeLookupButton.Location = New System.Drawing.Point(195, 124)
        Me.CodeLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLookupButton.Name = StringResources.Lookup(1276823203)
        Me.CodeLookupButton.TabIndex = 6
        Me.CodeLookupButton.TabStop = False
        Me.CodeDescriptionBox.Location = New System.Drawing.Point(216, 124)
        Me.CodeDescriptionBox.MaxLength = 0
        Me.CodeDescriptionBox.Name = StringResources.Lookup(1276823226)
        Me.CodeDescriptionBox.ReadOnly = True
        Me.CodeDescriptionBox.Size = New System.Drawing.Size(346, 20)
        Me.CodeDescriptionBox.TabIndex = 7
        Me.CodeDescriptionBox.TabStop = False
        Me.ReportTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ReportTypeCombo.Location = New System.Drawing.Point(111, 3)
        Me.ReportTypeCombo.Name = StringResources.Lookup(1276826195)
        Me.ReportTypeCombo.Size = New System.Drawing.Size(577, 21)
        Me.ReportTypeCombo.TabIndex = 1
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.EndDatePicker.Location = New System.Drawing.Point(195, 211)
        Me.EndDatePicker.Name = StringResources.Lookup(1277051923)
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 20
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.StartDatePicker.Location = New System.Drawing.Point(111, 211)
        Me.StartDatePicker.Name = StringResources.Lookup(1276823288)
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 19
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.NameColumn})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(111, 27)
        Me.ResultList.Name = StringResources.Lookup(1276826507)
        Me.ResultList.Size = New System.Drawing.Size(577, 91)
        Me.ResultList.TabIndex = 3
        Me.ResultList.View = System.Windows.Forms.View.Details
        Me.NameColumn.Text = StringResources.Lookup(1276826526)
        Me.NameColumn.Width = 353
        Me.ResultGrid.AllowMoveRows = False
        Me.ResultGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultGrid.AutoRedraw = True
        Me.ResultGrid.Location = New System.Drawing.Point(6, 237)
        Me.ResultGrid.Name = StringResources.Lookup(1276644680)
        Me.ResultGrid.ShowLineNumbers = True
        Me.ResultGrid.Size = New System.Drawing.Size(683, 190)
        Me.ResultGrid.TabIndex = 21
        Me.EmptyStateLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyStateLabel.Font = New System.Drawing.Font(StringResources.Lookup(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyStateLabel.ForeColor = System.Drawing.Color.Gray
        Me.EmptyStateLabel.Location = New System.Drawing.Point(141, 319)
        Me.EmptyStateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyStateLabel.Name = StringResources.Lookup(1276644651)
        Me.EmptyStateLabel.Size = New System.Drawing.Size(412, 31)
        Me.EmptyStateLabel.TabIndex = 22
        Me.EmptyStateLabel.Text = StringResources.Lookup(1276826572)
        Me.EmptyStateLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonPanel.Controls.Add(Me.PreviewButton)
        Me.ButtonPanel.Controls.Add(Me.SearchButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = StringResources.Lookup(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.ButtonPanel.TabIndex = 23
        Me.ButtonPanel.TabStop = False
        Me.SearchButton.Location = New System.Drawing.Point(501, 12)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SearchButton.Name = StringResources.Lookup(1276644028)
        Me.SearchButton.TabIndex = 0
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(629, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.Lookup(1276820242)
        Me.CloseButton.TabIndex = 2
        Me.OwnerCodeBox.Location = New System.Drawing.Point(111, 145)
        Me.OwnerCodeBox.MaxLength = 13
        Me.OwnerCodeBox.Name = StringResources.Lookup(1276953846)
        Me.OwnerCodeBox.Size = New System.Drawing.Size(103, 20)
        Me.OwnerCodeBox.TabIndex = 9
        Me.OwnerCodeBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        Me.OwnerLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.OwnerLink.Location = New System.Drawing.Point(12, 145)
        Me.OwnerLink.Margin = New System.Windows.Forms.Padding(0)
        Me.OwnerLink.Name = StringResources.Lookup(1276953644)
        Me.OwnerLink.Size = New System.Drawing.Size(94, 19)
        Me.OwnerLink.TabIndex = 8
        Me.OwnerLink.Text = StringResources.Lookup(1276847158)
        Me.OwnerLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.CarModelLabel.Location = New System.Drawing.Point(15, 166)
        Me.CarModelLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CarModelLabel.Name = StringResources.Lookup(1276823821)
        Me.CarModelLabel.Size = New System.Drawing.Size(91, 19)
        Me.CarModelLabel.TabIndex = 12
        Me.CarModelLabel.Text = StringResources.Lookup(1276672639)
        Me.CarModelLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.CodeLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CodeLink.Location = New System.Drawing.Point(39, 124)
        Me.CodeLink.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLink.Name = StringResources.Lookup(1276823151)
        Me.CodeLink.Size = New System.Drawing.Size(67, 19)
        Me.CodeLink.TabIndex = 4
        Me.CodeLink.Text = StringResources.Lookup(1276829666)
        Me.CodeLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.DateLabel.Location = New System.Drawing.Point(9, 211)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateLabel.Name = StringResources.Lookup(1276822351)
        Me.DateLabel.Size = New System.Drawing.Size(97, 19)
        Me.DateLabel.TabIndex = 18
        Me.DateLabel.Text = StringResources.Lookup(1275776401)
        Me.DateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ReportTypeLabel.Location = New System.Drawing.Point(39, 27)
        Me.ReportTypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportTypeLabel.Name = StringResources.Lookup(1276826385)
        Me.ReportTypeLabel.Size = New System.Drawing.Size(67, 19)
        Me.ReportTypeLabel.TabIndex = 2
        Me.ReportTypeLabel.Text = StringResources.Lookup(1276826466)
        Me.ReportTypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.SourceLabel.Location = New System.Drawing.Point(39, 3)
        Me.SourceLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SourceLabel.Name = StringResources.Lookup(1276826481)
        Me.SourceLabel.Size = New System.Drawing.Size(67, 19)
        Me.SourceLabel.TabIndex = 0
        Me.SourceLabel.Text = StringResources.Lookup(1276826439)
        Me.SourceLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.AcceptButton = Me.SearchButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.EmptyStateLabel)
        Me.Controls.Add(Me.CarLookupButton)
        Me.Controls.Add(Me.CarDescriptionBox)
        Me.Controls.Add(Me.SituationCombo)
        Me.Controls.Add(Me.CategoryCombo)
        Me.Controls.Add(Me.CarModelBox)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.CodeLookupButton)
        Me.Controls.Add(Me.CodeDescriptionBox)
        Me.Controls.Add(Me.ReportTypeCombo)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.OwnerCodeBox)
        Me.Controls.Add(Me.OwnerLink)
        Me.Controls.Add(Me.SituationLabel)
        Me.Controls.Add(Me.CategoryLabel)
        Me.Controls.Add(Me.CarModelLabel)
        Me.Controls.Add(Me.CodeLink)
        Me.Controls.Add(Me.DateLabel)
        Me.Controls.Add(Me.ReportTypeLabel)
        Me.Controls.Add(Me.SourceLabel)
        Me.Controls.Add(Me.ResultGrid)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Icon = CType(resources.GetObject(StringResources.Lookup(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.Lookup(1275776485)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.Lookup(1275776448)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
