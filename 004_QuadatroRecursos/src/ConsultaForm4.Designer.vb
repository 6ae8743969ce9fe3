<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConsultaForm4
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

    Public HintTips As System.Windows.Forms.ToolTip
    Friend WithEvents StatusCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Name1Box As System.Windows.Forms.TextBox
    Friend WithEvents Code1Search As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents Code1Box As NORRARA.Visual.TextBox
    Friend WithEvents Code2Box As NORRARA.Visual.TextBox
    Friend WithEvents Code2Search As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents Name2Box As System.Windows.Forms.TextBox
    Friend WithEvents Name3Box As System.Windows.Forms.TextBox
    Friend WithEvents Code3Search As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents Code3Box As NORRARA.Visual.TextBox
    Friend WithEvents GroupCombo As System.Windows.Forms.ComboBox
    Friend WithEvents DescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents TextColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ItemsList As NORRARA.Visual.ListView
    Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents EmptyLabel As System.Windows.Forms.Label
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents BottomPanel As System.Windows.Forms.GroupBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents StartDateLabel As System.Windows.Forms.Label
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents Code1Link As NORRARA.Visual.LinkLabel
    Friend WithEvents Code2Link As NORRARA.Visual.LinkLabel
    Friend WithEvents Code3Link As NORRARA.Visual.LinkLabel
    Friend WithEvents ItemsLabel As System.Windows.Forms.Label
    Friend WithEvents CategoryLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConsultaForm4))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HintTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.StatusCombo = New System.Windows.Forms.ComboBox()
        Me.Name1Box = New System.Windows.Forms.TextBox()
        Me.Code1Search = New NORRARA.Visual.ButtonPesqRapida()
        Me.Code1Box = New NORRARA.Visual.TextBox()
        Me.Code2Box = New NORRARA.Visual.TextBox()
        Me.Code2Search = New NORRARA.Visual.ButtonPesqRapida()
        Me.Name2Box = New System.Windows.Forms.TextBox()
        Me.Name3Box = New System.Windows.Forms.TextBox()
        Me.Code3Search = New NORRARA.Visual.ButtonPesqRapida()
        Me.Code3Box = New NORRARA.Visual.TextBox()
        Me.GroupCombo = New System.Windows.Forms.ComboBox()
        Me.DescriptionBox = New System.Windows.Forms.TextBox()
        Me.ItemsList = New NORRARA.Visual.ListView()
        Me.TextColumn = New System.Windows.Forms.ColumnHeader()
        Me.ResultGrid = New NORRARA.Visual.FlexGrid()
        Me.EmptyLabel = New System.Windows.Forms.Label()
        Me.BottomPanel = New System.Windows.Forms.GroupBox()
        Me.SearchButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.StartDateLabel = New System.Windows.Forms.Label()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.Code1Link = New NORRARA.Visual.LinkLabel()
        Me.Code2Link = New NORRARA.Visual.LinkLabel()
        Me.Code3Link = New NORRARA.Visual.LinkLabel()
        Me.ItemsLabel = New System.Windows.Forms.Label()
        Me.CategoryLabel = New System.Windows.Forms.Label()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BottomPanel.SuspendLayout()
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
        'StatusCombo
        '
        Me.StatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusCombo.Location = New System.Drawing.Point(525, 133)
        Me.StatusCombo.Name = StringResources.GetCachedString(1276821538)
        Me.StatusCombo.Size = New System.Drawing.Size(166, 21)
        Me.StatusCombo.TabIndex = 22
        '
        'Name1Box
        '
        Me.Name1Box.Location = New System.Drawing.Point(210, 175)
        Me.Name1Box.MaxLength = 0
        Me.Name1Box.Name = StringResources.GetCachedString(1276823226)
        Me.Name1Box.ReadOnly = True
        Me.Name1Box.Size = New System.Drawing.Size(226, 20)
        Me.Name1Box.TabIndex = 17
        Me.Name1Box.TabStop = False
        '
        'Code1Search
        '
        Me.Code1Search.Location = New System.Drawing.Point(189, 175)
        Me.Code1Search.Margin = New System.Windows.Forms.Padding(0)
        Me.Code1Search.Name = StringResources.GetCachedString(1277092310)
        Me.Code1Search.TabIndex = 16
        Me.Code1Search.TabStop = False
        '
        'Code1Box
        '
        Me.Code1Box.Location = New System.Drawing.Point(105, 175)
        Me.Code1Box.MaxLength = 10
        Me.Code1Box.Name = StringResources.GetCachedString(1276819789)
        Me.Code1Box.Size = New System.Drawing.Size(82, 20)
        Me.Code1Box.TabIndex = 15
        Me.Code1Box.TipoDados = NORRARA.Visual.TiposDados.mInt
        '
        'Code2Box
        '
        Me.Code2Box.Location = New System.Drawing.Point(105, 154)
        Me.Code2Box.MaxLength = 10
        Me.Code2Box.Name = StringResources.GetCachedString(1276505464)
        Me.Code2Box.Size = New System.Drawing.Size(82, 20)
        Me.Code2Box.TabIndex = 11
        Me.Code2Box.TipoDados = NORRARA.Visual.TiposDados.mInt
        '
        'Code2Search
        '
        Me.Code2Search.Location = New System.Drawing.Point(189, 154)
        Me.Code2Search.Margin = New System.Windows.Forms.Padding(0)
        Me.Code2Search.Name = StringResources.GetCachedString(1276505256)
        Me.Code2Search.TabIndex = 12
        Me.Code2Search.TabStop = False
        '
        'Name2Box
        '
        Me.Name2Box.Location = New System.Drawing.Point(210, 154)
        Me.Name2Box.MaxLength = 0
        Me.Name2Box.Name = StringResources.GetCachedString(1276505219)
        Me.Name2Box.ReadOnly = True
        Me.Name2Box.Size = New System.Drawing.Size(226, 20)
        Me.Name2Box.TabIndex = 13
        Me.Name2Box.TabStop = False
        '
        'Name3Box
        '
        Me.Name3Box.Location = New System.Drawing.Point(210, 133)
        Me.Name3Box.MaxLength = 0
        Me.Name3Box.Name = StringResources.GetCachedString(1276516185)
        Me.Name3Box.ReadOnly = True
        Me.Name3Box.Size = New System.Drawing.Size(226, 20)
        Me.Name3Box.TabIndex = 9
        Me.Name3Box.TabStop = False
        '
        'Code3Search
        '
        Me.Code3Search.Location = New System.Drawing.Point(189, 133)
        Me.Code3Search.Margin = New System.Windows.Forms.Padding(0)
        Me.Code3Search.Name = StringResources.GetCachedString(1276508644)
        Me.Code3Search.TabIndex = 8
        Me.Code3Search.TabStop = False
        '
        'Code3Box
        '
        Me.Code3Box.Location = New System.Drawing.Point(105, 133)
        Me.Code3Box.MaxLength = 10
        Me.Code3Box.Name = StringResources.GetCachedString(1276505337)
        Me.Code3Box.Size = New System.Drawing.Size(82, 20)
        Me.Code3Box.TabIndex = 7
        Me.Code3Box.TipoDados = NORRARA.Visual.TiposDados.mInt
        '
        'GroupCombo
        '
        Me.GroupCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GroupCombo.Location = New System.Drawing.Point(105, 3)
        Me.GroupCombo.Name = StringResources.GetCachedString(1276826195)
        Me.GroupCombo.Size = New System.Drawing.Size(583, 21)
        Me.GroupCombo.TabIndex = 1
        '
        'DescriptionBox
        '
        Me.DescriptionBox.Location = New System.Drawing.Point(105, 112)
        Me.DescriptionBox.MaxLength = 40
        Me.DescriptionBox.Name = StringResources.GetCachedString(1276819506)
        Me.DescriptionBox.Size = New System.Drawing.Size(331, 20)
        Me.DescriptionBox.TabIndex = 5
        '
        'ItemsList
        '
        Me.ItemsList.CheckBoxes = True
        Me.ItemsList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.TextColumn})
        Me.ItemsList.FullRowSelect = True
        Me.ItemsList.Location = New System.Drawing.Point(105, 27)
        Me.ItemsList.Name = StringResources.GetCachedString(1276826507)
        Me.ItemsList.Size = New System.Drawing.Size(583, 79)
        Me.ItemsList.TabIndex = 3
        Me.ItemsList.View = System.Windows.Forms.View.Details
        '
        'TextColumn
        '
        Me.TextColumn.Text = StringResources.GetCachedString(1276826526)
        Me.TextColumn.Width = 353
        '
        'ResultGrid
        '
        Me.ResultGrid.AllowMoveRows = False
        Me.ResultGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultGrid.AutoRedraw = True
        Me.ResultGrid.Location = New System.Drawing.Point(6, 201)
        Me.ResultGrid.Name = StringResources.GetCachedString(1276644680)
        Me.ResultGrid.ShowLineNumbers = True
        Me.ResultGrid.Size = New System.Drawing.Size(683, 226)
        Me.ResultGrid.TabIndex = 23
        '
        'EmptyLabel
        '
        Me.EmptyLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyLabel.ForeColor = System.Drawing.Color.Gray
        Me.EmptyLabel.Location = New System.Drawing.Point(141, 299)
        Me.EmptyLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyLabel.Name = StringResources.GetCachedString(1276644651)
        Me.EmptyLabel.Size = New System.Drawing.Size(412, 31)
        Me.EmptyLabel.TabIndex = 24
        Me.EmptyLabel.Text = StringResources.GetCachedString(1276826572)
        Me.EmptyLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.ViewButton)
        Me.BottomPanel.Controls.Add(Me.SearchButton)
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomPanel.Location = New System.Drawing.Point(0, 433)
        Me.BottomPanel.Name = StringResources.GetCachedString(1276820286)
        Me.BottomPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.BottomPanel.Size = New System.Drawing.Size(694, 42)
        Me.BottomPanel.TabIndex = 25
        Me.BottomPanel.TabStop = False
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
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.StartDatePicker.Location = New System.Drawing.Point(525, 112)
        Me.StartDatePicker.Name = StringResources.GetCachedString(1276538239)
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 19
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.EndDatePicker.Location = New System.Drawing.Point(609, 112)
        Me.EndDatePicker.Name = StringResources.GetCachedString(1276538192)
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 20
        '
        'StartDateLabel
        '
        Me.StartDateLabel.Location = New System.Drawing.Point(429, 112)
        Me.StartDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StartDateLabel.Name = StringResources.GetCachedString(1276537509)
        Me.StartDateLabel.Size = New System.Drawing.Size(91, 19)
        Me.StartDateLabel.TabIndex = 18
        Me.StartDateLabel.Text = StringResources.GetCachedString(1276537531)
        Me.StartDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StatusLabel
        '
        Me.StatusLabel.Location = New System.Drawing.Point(429, 133)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = StringResources.GetCachedString(1276821790)
        Me.StatusLabel.Size = New System.Drawing.Size(91, 19)
        Me.StatusLabel.TabIndex = 21
        Me.StatusLabel.Text = StringResources.GetCachedString(1276821868)
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Code1Link
        '
        Me.Code1Link.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Code1Link.Location = New System.Drawing.Point(9, 175)
        Me.Code1Link.Margin = New System.Windows.Forms.Padding(0)
        Me.Code1Link.Name = StringResources.GetCachedString(1276823151)
        Me.Code1Link.Size = New System.Drawing.Size(91, 19)
        Me.Code1Link.TabIndex = 14
        Me.Code1Link.Text = StringResources.GetCachedString(1276685264)
        Me.Code1Link.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Code2Link
        '
        Me.Code2Link.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Code2Link.Location = New System.Drawing.Point(18, 154)
        Me.Code2Link.Margin = New System.Windows.Forms.Padding(0)
        Me.Code2Link.Name = StringResources.GetCachedString(1276504708)
        Me.Code2Link.Size = New System.Drawing.Size(82, 19)
        Me.Code2Link.TabIndex = 10
        Me.Code2Link.Text = StringResources.GetCachedString(1276932505)
        Me.Code2Link.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Code3Link
        '
        Me.Code3Link.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Code3Link.Location = New System.Drawing.Point(33, 133)
        Me.Code3Link.Margin = New System.Windows.Forms.Padding(0)
        Me.Code3Link.Name = StringResources.GetCachedString(1276498170)
        Me.Code3Link.Size = New System.Drawing.Size(67, 19)
        Me.Code3Link.TabIndex = 6
        Me.Code3Link.Text = StringResources.GetCachedString(1276870083)
        Me.Code3Link.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ItemsLabel
        '
        Me.ItemsLabel.Location = New System.Drawing.Point(33, 27)
        Me.ItemsLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ItemsLabel.Name = StringResources.GetCachedString(1276826385)
        Me.ItemsLabel.Size = New System.Drawing.Size(67, 19)
        Me.ItemsLabel.TabIndex = 2
        Me.ItemsLabel.Text = StringResources.GetCachedString(1276826466)
        Me.ItemsLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CategoryLabel
        '
        Me.CategoryLabel.Location = New System.Drawing.Point(33, 3)
        Me.CategoryLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CategoryLabel.Name = StringResources.GetCachedString(1276826481)
        Me.CategoryLabel.Size = New System.Drawing.Size(67, 19)
        Me.CategoryLabel.TabIndex = 0
        Me.CategoryLabel.Text = StringResources.GetCachedString(1276826439)
        Me.CategoryLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.Location = New System.Drawing.Point(27, 112)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionLabel.Name = StringResources.GetCachedString(1276819582)
        Me.DescriptionLabel.Size = New System.Drawing.Size(73, 19)
        Me.DescriptionLabel.TabIndex = 4
        Me.DescriptionLabel.Text = StringResources.GetCachedString(1276819533)
        Me.DescriptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ConsultaForm4
        '
        Me.AcceptButton = Me.SearchButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.EmptyLabel)
        Me.Controls.Add(Me.ResultGrid)
        Me.Controls.Add(Me.StatusCombo)
        Me.Controls.Add(Me.Name1Box)
        Me.Controls.Add(Me.Code1Search)
        Me.Controls.Add(Me.Code1Box)
        Me.Controls.Add(Me.Code2Box)
        Me.Controls.Add(Me.Code2Search)
        Me.Controls.Add(Me.Name2Box)
        Me.Controls.Add(Me.Name3Box)
        Me.Controls.Add(Me.Code3Search)
        Me.Controls.Add(Me.Code3Box)
        Me.Controls.Add(Me.GroupCombo)
        Me.Controls.Add(Me.DescriptionBox)
        Me.Controls.Add(Me.ItemsList)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.StartDateLabel)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.Code1Link)
        Me.Controls.Add(Me.Code2Link)
        Me.Controls.Add(Me.Code3Link)
        Me.Controls.Add(Me.ItemsLabel)
        Me.Controls.Add(Me.CategoryLabel)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.Controls.Add(Me.BottomPanel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1276537484)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276537582)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
