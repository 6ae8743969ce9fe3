<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class ReportQueryForm4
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportQueryForm4))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.ItemNameBox = New System.Windows.Forms.TextBox()
        Me.ItemSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ItemCodeBox = New NORRARA.Visual.TextBox()
        Me.SupplierCodeBox = New NORRARA.Visual.TextBox()
        Me.SupplierSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.SupplierNameBox = New System.Windows.Forms.TextBox()
        Me.CustomerCodeBox = New NORRARA.Visual.TextBox()
        Me.CustomerSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CustomerNameBox = New System.Windows.Forms.TextBox()
        Me.ReportTypeCombo = New System.Windows.Forms.ComboBox()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.ResultList = New NORRARA.Visual.ListView()
        Me.ResultColumn = New System.Windows.Forms.ColumnHeader()
        Me.PreviewGrid = New NORRARA.Visual.FlexGrid()
        Me.EmptyStateLabel = New System.Windows.Forms.Label()
        Me.BottomPanel = New System.Windows.Forms.GroupBox()
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.ItemLookupLink = New NORRARA.Visual.LinkLabel()
        Me.SupplierLookupLink = New NORRARA.Visual.LinkLabel()
        Me.CustomerLookupLink = New NORRARA.Visual.LinkLabel()
        Me.PeriodLabel = New System.Windows.Forms.Label()
        Me.ResultLabel = New System.Windows.Forms.Label()
        Me.ComboLabel = New System.Windows.Forms.Label()
        CType(Me.PreviewGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BottomPanel.SuspendLayout()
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
        'ItemNameBox
        '
        Me.ItemNameBox.Location = New System.Drawing.Point(225, 154)
        Me.ItemNameBox.MaxLength = 0
        Me.ItemNameBox.Name = StringResources.GetCachedString(1276953739)
        Me.ItemNameBox.ReadOnly = True
        Me.ItemNameBox.Size = New System.Drawing.Size(301, 20)
        Me.ItemNameBox.TabIndex = 15
        Me.ItemNameBox.TabStop = False
        '
        'ItemSearchButton
        '
        Me.ItemSearchButton.Location = New System.Drawing.Point(204, 154)
        Me.ItemSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ItemSearchButton.Name = StringResources.GetCachedString(1276953756)
        Me.ItemSearchButton.TabIndex = 14
        Me.ItemSearchButton.TabStop = False
        '
        'ItemCodeBox
        '
        Me.ItemCodeBox.Location = New System.Drawing.Point(99, 154)
        Me.ItemCodeBox.MaxLength = 13
        Me.ItemCodeBox.Name = StringResources.GetCachedString(1276953846)
        Me.ItemCodeBox.Size = New System.Drawing.Size(103, 20)
        Me.ItemCodeBox.TabIndex = 13
        Me.ItemCodeBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'SupplierCodeBox
        '
        Me.SupplierCodeBox.Location = New System.Drawing.Point(99, 133)
        Me.SupplierCodeBox.MaxLength = 10
        Me.SupplierCodeBox.Name = StringResources.GetCachedString(1276957768)
        Me.SupplierCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.SupplierCodeBox.TabIndex = 9
        Me.SupplierCodeBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'SupplierSearchButton
        '
        Me.SupplierSearchButton.Location = New System.Drawing.Point(183, 133)
        Me.SupplierSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SupplierSearchButton.Name = StringResources.GetCachedString(1275729020)
        Me.SupplierSearchButton.TabIndex = 10
        Me.SupplierSearchButton.TabStop = False
        '
        'SupplierNameBox
        '
        Me.SupplierNameBox.Location = New System.Drawing.Point(204, 133)
        Me.SupplierNameBox.MaxLength = 0
        Me.SupplierNameBox.Name = StringResources.GetCachedString(1275729003)
        Me.SupplierNameBox.ReadOnly = True
        Me.SupplierNameBox.Size = New System.Drawing.Size(322, 20)
        Me.SupplierNameBox.TabIndex = 11
        Me.SupplierNameBox.TabStop = False
        '
        'CustomerCodeBox
        '
        Me.CustomerCodeBox.Location = New System.Drawing.Point(99, 112)
        Me.CustomerCodeBox.MaxLength = 10
        Me.CustomerCodeBox.Name = StringResources.GetCachedString(1276822098)
        Me.CustomerCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.CustomerCodeBox.TabIndex = 5
        Me.CustomerCodeBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'CustomerSearchButton
        '
        Me.CustomerSearchButton.Location = New System.Drawing.Point(183, 112)
        Me.CustomerSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CustomerSearchButton.Name = StringResources.GetCachedString(1276822132)
        Me.CustomerSearchButton.TabIndex = 6
        Me.CustomerSearchButton.TabStop = False
        '
        'CustomerNameBox
        '
        Me.CustomerNameBox.Location = New System.Drawing.Point(204, 112)
        Me.CustomerNameBox.MaxLength = 0
        Me.CustomerNameBox.Name = StringResources.GetCachedString(1276822047)
        Me.CustomerNameBox.ReadOnly = True
        Me.CustomerNameBox.Size = New System.Drawing.Size(322, 20)
        Me.CustomerNameBox.TabIndex = 7
        Me.CustomerNameBox.TabStop = False
        '
        'ReportTypeCombo
        '
        Me.ReportTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ReportTypeCombo.Location = New System.Drawing.Point(99, 3)
        Me.ReportTypeCombo.Name = StringResources.GetCachedString(1276826195)
        Me.ReportTypeCombo.Size = New System.Drawing.Size(589, 21)
        Me.ReportTypeCombo.TabIndex = 1
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.EndDatePicker.Location = New System.Drawing.Point(183, 175)
        Me.EndDatePicker.Name = StringResources.GetCachedString(1276821594)
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 18
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.StartDatePicker.Location = New System.Drawing.Point(99, 175)
        Me.StartDatePicker.Name = StringResources.GetCachedString(1276822415)
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 17
        '
        'ResultList
        '
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ResultColumn})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(99, 27)
        Me.ResultList.Name = StringResources.GetCachedString(1276826507)
        Me.ResultList.Size = New System.Drawing.Size(589, 79)
        Me.ResultList.TabIndex = 3
        Me.ResultList.View = System.Windows.Forms.View.Details
        '
        'ResultColumn
        '
        Me.ResultColumn.Text = StringResources.GetCachedString(1276826526)
        Me.ResultColumn.Width = 353
        '
        'PreviewGrid
        '
        Me.PreviewGrid.AllowMoveRows = False
        Me.PreviewGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PreviewGrid.AutoRedraw = True
        Me.PreviewGrid.Location = New System.Drawing.Point(6, 201)
        Me.PreviewGrid.Name = StringResources.GetCachedString(1276644680)
        Me.PreviewGrid.ShowLineNumbers = True
        Me.PreviewGrid.Size = New System.Drawing.Size(682, 226)
        Me.PreviewGrid.TabIndex = 19
        '
        'EmptyStateLabel
        '
        Me.EmptyStateLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyStateLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyStateLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.EmptyStateLabel.Location = New System.Drawing.Point(141, 299)
        Me.EmptyStateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyStateLabel.Name = StringResources.GetCachedString(1276644651)
        Me.EmptyStateLabel.Size = New System.Drawing.Size(412, 31)
        Me.EmptyStateLabel.TabIndex = 20
        Me.EmptyStateLabel.Text = StringResources.GetCachedString(1276826572)
        Me.EmptyStateLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.ViewButton)
        Me.BottomPanel.Controls.Add(Me.QueryButton)
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomPanel.Location = New System.Drawing.Point(0, 433)
        Me.BottomPanel.Name = StringResources.GetCachedString(1276820286)
        Me.BottomPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.BottomPanel.Size = New System.Drawing.Size(694, 42)
        Me.BottomPanel.TabIndex = 21
        Me.BottomPanel.TabStop = False
        '
        'QueryButton
        '
        Me.QueryButton.Location = New System.Drawing.Point(500, 12)
        Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.QueryButton.Name = StringResources.GetCachedString(1276644028)
        Me.QueryButton.TabIndex = 0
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
        'ItemLookupLink
        '
        Me.ItemLookupLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ItemLookupLink.Location = New System.Drawing.Point(27, 154)
        Me.ItemLookupLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ItemLookupLink.Name = StringResources.GetCachedString(1276953644)
        Me.ItemLookupLink.Size = New System.Drawing.Size(67, 19)
        Me.ItemLookupLink.TabIndex = 12
        Me.ItemLookupLink.Text = StringResources.GetCachedString(1276684478)
        Me.ItemLookupLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SupplierLookupLink
        '
        Me.SupplierLookupLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SupplierLookupLink.Location = New System.Drawing.Point(27, 133)
        Me.SupplierLookupLink.Margin = New System.Windows.Forms.Padding(0)
        Me.SupplierLookupLink.Name = StringResources.GetCachedString(1276957978)
        Me.SupplierLookupLink.Size = New System.Drawing.Size(67, 19)
        Me.SupplierLookupLink.TabIndex = 8
        Me.SupplierLookupLink.Text = StringResources.GetCachedString(1275765904)
        Me.SupplierLookupLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CustomerLookupLink
        '
        Me.CustomerLookupLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CustomerLookupLink.Location = New System.Drawing.Point(27, 112)
        Me.CustomerLookupLink.Margin = New System.Windows.Forms.Padding(0)
        Me.CustomerLookupLink.Name = StringResources.GetCachedString(1276822488)
        Me.CustomerLookupLink.Size = New System.Drawing.Size(67, 19)
        Me.CustomerLookupLink.TabIndex = 4
        Me.CustomerLookupLink.Text = StringResources.GetCachedString(1276825204)
        Me.CustomerLookupLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PeriodLabel
        '
        Me.PeriodLabel.Location = New System.Drawing.Point(3, 175)
        Me.PeriodLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodLabel.Name = StringResources.GetCachedString(1276822351)
        Me.PeriodLabel.Size = New System.Drawing.Size(91, 19)
        Me.PeriodLabel.TabIndex = 16
        Me.PeriodLabel.Text = StringResources.GetCachedString(1275765987)
        Me.PeriodLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ResultLabel
        '
        Me.ResultLabel.Location = New System.Drawing.Point(27, 27)
        Me.ResultLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ResultLabel.Name = StringResources.GetCachedString(1276826385)
        Me.ResultLabel.Size = New System.Drawing.Size(67, 19)
        Me.ResultLabel.TabIndex = 2
        Me.ResultLabel.Text = StringResources.GetCachedString(1276826466)
        Me.ResultLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ComboLabel
        '
        Me.ComboLabel.Location = New System.Drawing.Point(27, 3)
        Me.ComboLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboLabel.Name = StringResources.GetCachedString(1276826481)
        Me.ComboLabel.Size = New System.Drawing.Size(67, 19)
        Me.ComboLabel.TabIndex = 0
        Me.ComboLabel.Text = StringResources.GetCachedString(1276826439)
        Me.ComboLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportQueryForm4
        '
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.EmptyStateLabel)
        Me.Controls.Add(Me.ItemNameBox)
        Me.Controls.Add(Me.ItemSearchButton)
        Me.Controls.Add(Me.ItemCodeBox)
        Me.Controls.Add(Me.SupplierCodeBox)
        Me.Controls.Add(Me.SupplierSearchButton)
        Me.Controls.Add(Me.SupplierNameBox)
        Me.Controls.Add(Me.CustomerCodeBox)
        Me.Controls.Add(Me.CustomerSearchButton)
        Me.Controls.Add(Me.CustomerNameBox)
        Me.Controls.Add(Me.ReportTypeCombo)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.ItemLookupLink)
        Me.Controls.Add(Me.SupplierLookupLink)
        Me.Controls.Add(Me.CustomerLookupLink)
        Me.Controls.Add(Me.PeriodLabel)
        Me.Controls.Add(Me.ResultLabel)
        Me.Controls.Add(Me.ComboLabel)
        Me.Controls.Add(Me.PreviewGrid)
        Me.Controls.Add(Me.BottomPanel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = StringResources.GetCachedString(1275766014)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275765973)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.PreviewGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ItemNameBox As System.Windows.Forms.TextBox
    Friend WithEvents ItemSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ItemCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents SupplierCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents SupplierSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SupplierNameBox As System.Windows.Forms.TextBox
    Friend WithEvents CustomerCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents CustomerSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CustomerNameBox As System.Windows.Forms.TextBox
    Friend WithEvents ReportTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ResultColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents PreviewGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents EmptyStateLabel As System.Windows.Forms.Label
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents BottomPanel As System.Windows.Forms.GroupBox
    Friend WithEvents ItemLookupLink As NORRARA.Visual.LinkLabel
    Friend WithEvents SupplierLookupLink As NORRARA.Visual.LinkLabel
    Friend WithEvents CustomerLookupLink As NORRARA.Visual.LinkLabel
    Friend WithEvents PeriodLabel As System.Windows.Forms.Label
    Friend WithEvents ResultLabel As System.Windows.Forms.Label
    Friend WithEvents ComboLabel As System.Windows.Forms.Label

End Class
