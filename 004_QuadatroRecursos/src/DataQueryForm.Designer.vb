<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class DataQueryForm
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

    Public HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents EntityNameBox As System.Windows.Forms.TextBox
    Friend WithEvents EntityLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents EntityCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ChildCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ChildLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ChildNameBox As System.Windows.Forms.TextBox
    Friend WithEvents ItemCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ItemLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ItemNameBox As System.Windows.Forms.TextBox
    Friend WithEvents ReportTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ResultColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents PreviewGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents EmptyMessageLabel As System.Windows.Forms.Label
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents EntityLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ChildLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ItemLink As NORRARA.Visual.LinkLabel
    Friend WithEvents PeriodLabel As System.Windows.Forms.Label
    Friend WithEvents ResultLabel As System.Windows.Forms.Label
    Friend WithEvents ReportTypeLabel As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DataQueryForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.EntityNameBox = New System.Windows.Forms.TextBox()
        Me.EntityLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.EntityCodeBox = New NORRARA.Visual.TextBox()
        Me.ChildCodeBox = New NORRARA.Visual.TextBox()
        Me.ChildLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ChildNameBox = New System.Windows.Forms.TextBox()
        Me.ItemCodeBox = New NORRARA.Visual.TextBox()
        Me.ItemLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ItemNameBox = New System.Windows.Forms.TextBox()
        Me.ReportTypeCombo = New System.Windows.Forms.ComboBox()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.ResultList = New NORRARA.Visual.ListView()
        Me.ResultColumnHeader = New System.Windows.Forms.ColumnHeader()
        Me.PreviewGrid = New NORRARA.Visual.FlexGrid()
        Me.EmptyMessageLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.SearchButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.EntityLink = New NORRARA.Visual.LinkLabel()
        Me.ChildLink = New NORRARA.Visual.LinkLabel()
        Me.ItemLink = New NORRARA.Visual.LinkLabel()
        Me.PeriodLabel = New System.Windows.Forms.Label()
        Me.ResultLabel = New System.Windows.Forms.Label()
        Me.ReportTypeLabel = New System.Windows.Forms.Label()
        CType(Me.PreviewGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        Me.ViewButton.Location = New System.Drawing.Point(564, 12)
        Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ViewButton.Name = StringResources.GetCachedString(1276826238)
        Me.ViewButton.TabIndex = 1
        Me.EntityNameBox.Location = New System.Drawing.Point(225, 153)
        Me.EntityNameBox.MaxLength = 0
        Me.EntityNameBox.Name = StringResources.GetCachedString(1276953739)
        Me.EntityNameBox.ReadOnly = True
        Me.EntityNameBox.Size = New System.Drawing.Size(217, 20)
        Me.EntityNameBox.TabIndex = 15
        Me.EntityNameBox.TabStop = False
        Me.EntityLookupButton.Location = New System.Drawing.Point(204, 153)
        Me.EntityLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.EntityLookupButton.Name = StringResources.GetCachedString(1276953756)
        Me.EntityLookupButton.TabIndex = 14
        Me.EntityLookupButton.TabStop = False
        Me.EntityCodeBox.Location = New System.Drawing.Point(99, 153)
        Me.EntityCodeBox.MaxLength = 13
        Me.EntityCodeBox.Name = StringResources.GetCachedString(1276953846)
        Me.EntityCodeBox.Size = New System.Drawing.Size(103, 20)
        Me.EntityCodeBox.TabIndex = 13
        Me.EntityCodeBox.TipoDados = NORRARA.Visual.TiposDados.tpNumericoSemSeparacao
        Me.ChildCodeBox.Location = New System.Drawing.Point(99, 132)
        Me.ChildCodeBox.MaxLength = 10
        Me.ChildCodeBox.Name = StringResources.GetCachedString(1276955923)
        Me.ChildCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.ChildCodeBox.TabIndex = 9
        Me.ChildCodeBox.TipoDados = NORRARA.Visual.TiposDados.tpNumericoSemSeparacao
        Me.ChildLookupButton.Location = New System.Drawing.Point(183, 132)
        Me.ChildLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ChildLookupButton.Name = StringResources.GetCachedString(1275798785)
        Me.ChildLookupButton.TabIndex = 10
        Me.ChildLookupButton.TabStop = False
        Me.ChildNameBox.Location = New System.Drawing.Point(204, 132)
        Me.ChildNameBox.MaxLength = 0
        Me.ChildNameBox.Name = StringResources.GetCachedString(1275798824)
        Me.ChildNameBox.ReadOnly = True
        Me.ChildNameBox.Size = New System.Drawing.Size(238, 20)
        Me.ChildNameBox.TabIndex = 11
        Me.ChildNameBox.TabStop = False
        Me.ItemCodeBox.Location = New System.Drawing.Point(99, 111)
        Me.ItemCodeBox.MaxLength = 10
        Me.ItemCodeBox.Name = StringResources.GetCachedString(1276822098)
        Me.ItemCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.ItemCodeBox.TabIndex = 5
        Me.ItemCodeBox.TipoDados = NORRARA.Visual.TiposDados.tpNumericoSemSeparacao
        Me.ItemLookupButton.Location = New System.Drawing.Point(183, 111)
        Me.ItemLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ItemLookupButton.Name = StringResources.GetCachedString(1276822132)
        Me.ItemLookupButton.TabIndex = 6
        Me.ItemLookupButton.TabStop = False
        Me.ItemNameBox.Location = New System.Drawing.Point(204, 111)
        Me.ItemNameBox.MaxLength = 0
        Me.ItemNameBox.Name = StringResources.GetCachedString(1276822047)
        Me.ItemNameBox.ReadOnly = True
        Me.ItemNameBox.Size = New System.Drawing.Size(238, 20)
        Me.ItemNameBox.TabIndex = 7
        Me.ItemNameBox.TabStop = False
        Me.ReportTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ReportTypeCombo.Location = New System.Drawing.Point(99, 3)
        Me.ReportTypeCombo.Name = StringResources.GetCachedString(1276826195)
        Me.ReportTypeCombo.Size = New System.Drawing.Size(589, 21)
        Me.ReportTypeCombo.TabIndex = 1
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.EndDatePicker.Location = New System.Drawing.Point(606, 111)
        Me.EndDatePicker.Name = StringResources.GetCachedString(1276821594)
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 18
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.StartDatePicker.Location = New System.Drawing.Point(522, 111)
        Me.StartDatePicker.Name = StringResources.GetCachedString(1276822415)
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 17
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ResultColumnHeader})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(99, 27)
        Me.ResultList.Name = StringResources.GetCachedString(1276826507)
        Me.ResultList.Size = New System.Drawing.Size(589, 73)
        Me.ResultList.TabIndex = 3
        Me.ResultList.View = System.Windows.Forms.View.Details
        Me.ResultColumnHeader.Text = StringResources.GetCachedString(1276826526)
        Me.ResultColumnHeader.Width = 353
        Me.PreviewGrid.AllowMoveRows = False
        Me.PreviewGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PreviewGrid.AutoRedraw = True
        Me.PreviewGrid.Location = New System.Drawing.Point(6, 179)
        Me.PreviewGrid.Name = StringResources.GetCachedString(1276644680)
        Me.PreviewGrid.ShowLineNumbers = True
        Me.PreviewGrid.Size = New System.Drawing.Size(682, 248)
        Me.PreviewGrid.TabIndex = 19
        Me.EmptyMessageLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyMessageLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyMessageLabel.ForeColor = System.Drawing.Color.FromArgb(128, 128, 128)
        Me.EmptyMessageLabel.Location = New System.Drawing.Point(141, 288)
        Me.EmptyMessageLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyMessageLabel.Name = StringResources.GetCachedString(1276644651)
        Me.EmptyMessageLabel.Size = New System.Drawing.Size(412, 31)
        Me.EmptyMessageLabel.TabIndex = 20
        Me.EmptyMessageLabel.Text = StringResources.GetCachedString(1276826572)
        Me.EmptyMessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonPanel.Controls.Add(Me.ViewButton)
        Me.ButtonPanel.Controls.Add(Me.SearchButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.ButtonPanel.TabIndex = 21
        Me.ButtonPanel.TabStop = False
        Me.SearchButton.Location = New System.Drawing.Point(500, 12)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SearchButton.Name = StringResources.GetCachedString(1276644028)
        Me.SearchButton.TabIndex = 0
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(628, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 2
        Me.EntityLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.EntityLink.Location = New System.Drawing.Point(27, 153)
        Me.EntityLink.Margin = New System.Windows.Forms.Padding(0)
        Me.EntityLink.Name = StringResources.GetCachedString(1276953644)
        Me.EntityLink.Size = New System.Drawing.Size(67, 19)
        Me.EntityLink.TabIndex = 12
        Me.EntityLink.Text = StringResources.GetCachedString(1276684478)
        Me.EntityLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ChildLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ChildLink.Location = New System.Drawing.Point(27, 132)
        Me.ChildLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ChildLink.Name = StringResources.GetCachedString(1276955233)
        Me.ChildLink.Size = New System.Drawing.Size(67, 19)
        Me.ChildLink.TabIndex = 8
        Me.ChildLink.Text = StringResources.GetCachedString(1276923261)
        Me.ChildLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ItemLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ItemLink.Location = New System.Drawing.Point(27, 111)
        Me.ItemLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ItemLink.Name = StringResources.GetCachedString(1276822488)
        Me.ItemLink.Size = New System.Drawing.Size(67, 19)
        Me.ItemLink.TabIndex = 4
        Me.ItemLink.Text = StringResources.GetCachedString(1276825204)
        Me.ItemLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.PeriodLabel.Location = New System.Drawing.Point(426, 111)
        Me.PeriodLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodLabel.Name = StringResources.GetCachedString(1276822351)
        Me.PeriodLabel.Size = New System.Drawing.Size(91, 19)
        Me.PeriodLabel.TabIndex = 16
        Me.PeriodLabel.Text = StringResources.GetCachedString(1275805865)
        Me.PeriodLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ResultLabel.Location = New System.Drawing.Point(27, 27)
        Me.ResultLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ResultLabel.Name = StringResources.GetCachedString(1276826385)
        Me.ResultLabel.Size = New System.Drawing.Size(67, 19)
        Me.ResultLabel.TabIndex = 2
        Me.ResultLabel.Text = StringResources.GetCachedString(1276826466)
        Me.ResultLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ReportTypeLabel.Location = New System.Drawing.Point(27, 3)
        Me.ReportTypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportTypeLabel.Name = StringResources.GetCachedString(1276826481)
        Me.ReportTypeLabel.Size = New System.Drawing.Size(67, 19)
        Me.ReportTypeLabel.TabIndex = 0
        Me.ReportTypeLabel.Text = StringResources.GetCachedString(1276826439)
        Me.ReportTypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.AcceptButton = Me.SearchButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.EmptyMessageLabel)
        Me.Controls.Add(Me.EntityNameBox)
        Me.Controls.Add(Me.EntityLookupButton)
        Me.Controls.Add(Me.EntityCodeBox)
        Me.Controls.Add(Me.ChildCodeBox)
        Me.Controls.Add(Me.ChildLookupButton)
        Me.Controls.Add(Me.ChildNameBox)
        Me.Controls.Add(Me.ItemCodeBox)
        Me.Controls.Add(Me.ItemLookupButton)
        Me.Controls.Add(Me.ItemNameBox)
        Me.Controls.Add(Me.ReportTypeCombo)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.EntityLink)
        Me.Controls.Add(Me.ChildLink)
        Me.Controls.Add(Me.ItemLink)
        Me.Controls.Add(Me.PeriodLabel)
        Me.Controls.Add(Me.ResultLabel)
        Me.Controls.Add(Me.ReportTypeLabel)
        Me.Controls.Add(Me.PreviewGrid)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1275805826)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275805849)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.PreviewGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
