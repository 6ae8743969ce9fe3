<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConsultaForm7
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConsultaForm7))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.StatusCombo = New System.Windows.Forms.ComboBox()
        Me.ItemNameBox = New System.Windows.Forms.TextBox()
        Me.ItemLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ItemCodeBox = New NORRARA.Visual.TextBox()
        Me.ClientCodeBox = New NORRARA.Visual.TextBox()
        Me.ClientLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ClientNameBox = New System.Windows.Forms.TextBox()
        Me.SupplierCodeBox = New NORRARA.Visual.TextBox()
        Me.SupplierLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.SupplierNameBox = New System.Windows.Forms.TextBox()
        Me.ReportTypeCombo = New System.Windows.Forms.ComboBox()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.ResultList = New NORRARA.Visual.ListView()
        Me.DescriptionColumn = New System.Windows.Forms.ColumnHeader()
        Me.ResultGrid = New NORRARA.Visual.FlexGrid()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.ButtonsGroup = New System.Windows.Forms.GroupBox()
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.ItemLink = New NORRARA.Visual.LinkLabel()
        Me.ClientLink = New NORRARA.Visual.LinkLabel()
        Me.SupplierLink = New NORRARA.Visual.LinkLabel()
        Me.PeriodLabel = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonsGroup.SuspendLayout()
        Me.SuspendLayout()
        Me.ViewButton.Location = New System.Drawing.Point(565, 12)
        Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ViewButton.Name = StringResources.GetCachedString(1276826238)
        Me.ViewButton.TabIndex = 1
        Me.StatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusCombo.Location = New System.Drawing.Point(99, 172)
        Me.StatusCombo.Name = StringResources.GetCachedString(1276821538)
        Me.StatusCombo.Size = New System.Drawing.Size(166, 21)
        Me.StatusCombo.TabIndex = 17
        Me.ItemNameBox.Location = New System.Drawing.Point(204, 151)
        Me.ItemNameBox.MaxLength = 0
        Me.ItemNameBox.Name = StringResources.GetCachedString(1275729003)
        Me.ItemNameBox.ReadOnly = True
        Me.ItemNameBox.Size = New System.Drawing.Size(322, 20)
        Me.ItemNameBox.TabIndex = 15
        Me.ItemNameBox.TabStop = False
        Me.ItemLookupButton.Location = New System.Drawing.Point(183, 151)
        Me.ItemLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ItemLookupButton.Name = StringResources.GetCachedString(1275729020)
        Me.ItemLookupButton.TabIndex = 14
        Me.ItemLookupButton.TabStop = False
        Me.ItemCodeBox.Location = New System.Drawing.Point(99, 151)
        Me.ItemCodeBox.MaxLength = 10
        Me.ItemCodeBox.Name = StringResources.GetCachedString(1276957768)
        Me.ItemCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.ItemCodeBox.TabIndex = 13
        Me.ItemCodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.ClientCodeBox.Location = New System.Drawing.Point(99, 130)
        Me.ClientCodeBox.MaxLength = 10
        Me.ClientCodeBox.Name = StringResources.GetCachedString(1276819789)
        Me.ClientCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.ClientCodeBox.TabIndex = 9
        Me.ClientCodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.ClientLookupButton.Location = New System.Drawing.Point(183, 130)
        Me.ClientLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ClientLookupButton.Name = StringResources.GetCachedString(1277092310)
        Me.ClientLookupButton.TabIndex = 10
        Me.ClientLookupButton.TabStop = False
        Me.ClientNameBox.Location = New System.Drawing.Point(204, 130)
        Me.ClientNameBox.MaxLength = 0
        Me.ClientNameBox.Name = StringResources.GetCachedString(1276823226)
        Me.ClientNameBox.ReadOnly = True
        Me.ClientNameBox.Size = New System.Drawing.Size(322, 20)
        Me.ClientNameBox.TabIndex = 11
        Me.ClientNameBox.TabStop = False
        Me.SupplierCodeBox.Location = New System.Drawing.Point(99, 109)
        Me.SupplierCodeBox.MaxLength = 10
        Me.SupplierCodeBox.Name = StringResources.GetCachedString(1276822098)
        Me.SupplierCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.SupplierCodeBox.TabIndex = 5
        Me.SupplierCodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.SupplierLookupButton.Location = New System.Drawing.Point(183, 109)
        Me.SupplierLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SupplierLookupButton.Name = StringResources.GetCachedString(1276822132)
        Me.SupplierLookupButton.TabIndex = 6
        Me.SupplierLookupButton.TabStop = False
        Me.SupplierNameBox.Location = New System.Drawing.Point(204, 109)
        Me.SupplierNameBox.MaxLength = 0
        Me.SupplierNameBox.Name = StringResources.GetCachedString(1276822047)
        Me.SupplierNameBox.ReadOnly = True
        Me.SupplierNameBox.Size = New System.Drawing.Size(322, 20)
        Me.SupplierNameBox.TabIndex = 7
        Me.SupplierNameBox.TabStop = False
        Me.ReportTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ReportTypeCombo.Location = New System.Drawing.Point(99, 3)
        Me.ReportTypeCombo.Name = StringResources.GetCachedString(1276826195)
        Me.ReportTypeCombo.Size = New System.Drawing.Size(589, 21)
        Me.ReportTypeCombo.TabIndex = 1
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.EndDatePicker.Location = New System.Drawing.Point(444, 172)
        Me.EndDatePicker.Name = StringResources.GetCachedString(1276821594)
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 20
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.StartDatePicker.Location = New System.Drawing.Point(360, 172)
        Me.StartDatePicker.Name = StringResources.GetCachedString(1276822415)
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 19
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.DescriptionColumn})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(99, 27)
        Me.ResultList.Name = StringResources.GetCachedString(1276826507)
        Me.ResultList.Size = New System.Drawing.Size(589, 76)
        Me.ResultList.TabIndex = 3
        Me.ResultList.View = System.Windows.Forms.View.Details
        Me.DescriptionColumn.Text = StringResources.GetCachedString(1276826526)
        Me.DescriptionColumn.Width = 353
        Me.ResultGrid.AllowMoveRows = False
        Me.ResultGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultGrid.AutoRedraw = True
        Me.ResultGrid.Location = New System.Drawing.Point(6, 199)
        Me.ResultGrid.Name = StringResources.GetCachedString(1276644680)
        Me.ResultGrid.ShowLineNumbers = True
        Me.ResultGrid.Size = New System.Drawing.Size(683, 228)
        Me.ResultGrid.TabIndex = 21
        Me.TitleLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TitleLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TitleLabel.Location = New System.Drawing.Point(141, 298)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleLabel.Name = StringResources.GetCachedString(1276644651)
        Me.TitleLabel.Size = New System.Drawing.Size(412, 31)
        Me.TitleLabel.TabIndex = 22
        Me.TitleLabel.Text = StringResources.GetCachedString(1276826572)
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonsGroup.Controls.Add(Me.ViewButton)
        Me.ButtonsGroup.Controls.Add(Me.QueryButton)
        Me.ButtonsGroup.Controls.Add(Me.CloseButton)
        Me.ButtonsGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonsGroup.Location = New System.Drawing.Point(0, 433)
        Me.ButtonsGroup.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonsGroup.Size = New System.Drawing.Size(694, 42)
        Me.ButtonsGroup.TabIndex = 23
        Me.ButtonsGroup.TabStop = False
        Me.QueryButton.Location = New System.Drawing.Point(501, 12)
        Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.QueryButton.Name = StringResources.GetCachedString(1276644028)
        Me.QueryButton.TabIndex = 0
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(629, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 2
        Me.StatusLabel.Location = New System.Drawing.Point(3, 172)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = StringResources.GetCachedString(1276821790)
        Me.StatusLabel.Size = New System.Drawing.Size(91, 19)
        Me.StatusLabel.TabIndex = 16
        Me.StatusLabel.Text = StringResources.GetCachedString(1276821868)
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ItemLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ItemLink.Location = New System.Drawing.Point(27, 151)
        Me.ItemLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ItemLink.Name = StringResources.GetCachedString(1276957978)
        Me.ItemLink.Size = New System.Drawing.Size(67, 19)
        Me.ItemLink.TabIndex = 12
        Me.ItemLink.Text = StringResources.GetCachedString(1276846250)
        Me.ItemLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ClientLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientLink.Location = New System.Drawing.Point(3, 130)
        Me.ClientLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ClientLink.Name = StringResources.GetCachedString(1276823151)
        Me.ClientLink.Size = New System.Drawing.Size(91, 19)
        Me.ClientLink.TabIndex = 8
        Me.ClientLink.Text = StringResources.GetCachedString(1275761570)
        Me.ClientLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.SupplierLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SupplierLink.Location = New System.Drawing.Point(27, 109)
        Me.SupplierLink.Margin = New System.Windows.Forms.Padding(0)
        Me.SupplierLink.Name = StringResources.GetCachedString(1276822488)
        Me.SupplierLink.Size = New System.Drawing.Size(67, 19)
        Me.SupplierLink.TabIndex = 4
        Me.SupplierLink.Text = StringResources.GetCachedString(1276825204)
        Me.SupplierLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.PeriodLabel.Location = New System.Drawing.Point(264, 172)
        Me.PeriodLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodLabel.Name = StringResources.GetCachedString(1276822351)
        Me.PeriodLabel.Size = New System.Drawing.Size(91, 19)
        Me.PeriodLabel.TabIndex = 18
        Me.PeriodLabel.Text = StringResources.GetCachedString(1275761594)
        Me.PeriodLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label6.Location = New System.Drawing.Point(27, 27)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = StringResources.GetCachedString(1276826385)
        Me.Label6.Size = New System.Drawing.Size(67, 19)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = StringResources.GetCachedString(1276826466)
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label3.Location = New System.Drawing.Point(27, 3)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = StringResources.GetCachedString(1276826481)
        Me.Label3.Size = New System.Drawing.Size(67, 19)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = StringResources.GetCachedString(1276826439)
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.StatusCombo)
        Me.Controls.Add(Me.ItemNameBox)
        Me.Controls.Add(Me.ItemLookupButton)
        Me.Controls.Add(Me.ItemCodeBox)
        Me.Controls.Add(Me.ClientCodeBox)
        Me.Controls.Add(Me.ClientLookupButton)
        Me.Controls.Add(Me.ClientNameBox)
        Me.Controls.Add(Me.SupplierCodeBox)
        Me.Controls.Add(Me.SupplierLookupButton)
        Me.Controls.Add(Me.SupplierNameBox)
        Me.Controls.Add(Me.ReportTypeCombo)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.ButtonsGroup)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.ItemLink)
        Me.Controls.Add(Me.ClientLink)
        Me.Controls.Add(Me.SupplierLink)
        Me.Controls.Add(Me.PeriodLabel)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ResultGrid)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = StringResources.GetCachedString(1275761555)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275761641)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonsGroup.ResumeLayout(False)
        Me.ButtonsGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Public HintToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents StatusCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ItemNameBox As System.Windows.Forms.TextBox
    Friend WithEvents ItemLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ItemCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ClientCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ClientLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ClientNameBox As System.Windows.Forms.TextBox
    Friend WithEvents SupplierCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents SupplierLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SupplierNameBox As System.Windows.Forms.TextBox
    Friend WithEvents ReportTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents DescriptionColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents ItemLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ClientLink As NORRARA.Visual.LinkLabel
    Friend WithEvents SupplierLink As NORRARA.Visual.LinkLabel
    Friend WithEvents PeriodLabel As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
