<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class ReportFilterForm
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

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportFilterForm))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.PreviewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.SelectAllCheck = New NORRARA.Visual.CheckBox()
        Me.StatusCombo = New System.Windows.Forms.ComboBox()
        Me.ProductNameBox = New System.Windows.Forms.TextBox()
        Me.ProductSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ProductCodeBox = New NORRARA.Visual.TextBox()
        Me.SalesmanCodeBox = New NORRARA.Visual.TextBox()
        Me.SalesmanSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.SalesmanNameBox = New System.Windows.Forms.TextBox()
        Me.ClientCodeBox = New NORRARA.Visual.TextBox()
        Me.ClientSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ClientNameBox = New System.Windows.Forms.TextBox()
        Me.BranchCombo = New System.Windows.Forms.ComboBox()
        Me.IssueEndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.IssueStartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.ReportList = New NORRARA.Visual.ListView()
        Me.DescriptionColumn = New System.Windows.Forms.ColumnHeader()
        Me.DeliveryEndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.DeliveryStartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.DataGrid = New NORRARA.Visual.FlexGrid()
        Me.EmptyMessageLabel = New System.Windows.Forms.Label()
        Me.ActionPanel = New System.Windows.Forms.GroupBox()
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.DateSeparatorLabel = New System.Windows.Forms.Label()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.ProductLink = New NORRARA.Visual.LinkLabel()
        Me.SalesmanLink = New NORRARA.Visual.LinkLabel()
        Me.ClientLink = New NORRARA.Visual.LinkLabel()
        Me.IssueDateLabel = New System.Windows.Forms.Label()
        Me.ReportLabel = New System.Windows.Forms.Label()
        Me.BranchLabel = New System.Windows.Forms.Label()
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ActionPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'PreviewButton
        '
        Me.PreviewButton.Location = New System.Drawing.Point(565, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.PreviewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.PreviewButton.Name = StringResources.GetCachedString(1276826238)
        Me.PreviewButton.TabIndex = 1
        '
        'SelectAllCheck
        '
        Me.SelectAllCheck.AutoSize = True
        Me.SelectAllCheck.Location = New System.Drawing.Point(285, 199)
        Me.SelectAllCheck.Name = StringResources.GetCachedString(1276829204)
        Me.SelectAllCheck.Size = New System.Drawing.Size(86, 17)
        Me.SelectAllCheck.TabIndex = 24
        Me.SelectAllCheck.Text = StringResources.GetCachedString(1276829295)
        '
        'StatusCombo
        '
        Me.StatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusCombo.Location = New System.Drawing.Point(111, 196)
        Me.StatusCombo.Name = StringResources.GetCachedString(1276821538)
        Me.StatusCombo.Size = New System.Drawing.Size(169, 21)
        Me.StatusCombo.TabIndex = 23
        '
        'ProductNameBox
        '
        Me.ProductNameBox.Location = New System.Drawing.Point(216, 133)
        Me.ProductNameBox.MaxLength = 0
        Me.ProductNameBox.Name = StringResources.GetCachedString(1276823226)
        Me.ProductNameBox.ReadOnly = True
        Me.ProductNameBox.Size = New System.Drawing.Size(316, 20)
        Me.ProductNameBox.TabIndex = 13
        Me.ProductNameBox.TabStop = False
        '
        'ProductSearchButton
        '
        Me.ProductSearchButton.Location = New System.Drawing.Point(195, 133)
        Me.ProductSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ProductSearchButton.Name = StringResources.GetCachedString(1276823203)
        Me.ProductSearchButton.TabIndex = 12
        Me.ProductSearchButton.TabStop = False
        '
        'ProductCodeBox
        '
        Me.ProductCodeBox.Location = New System.Drawing.Point(111, 133)
        Me.ProductCodeBox.MaxLength = 10
        Me.ProductCodeBox.Name = StringResources.GetCachedString(1276819789)
        Me.ProductCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.ProductCodeBox.TabIndex = 11
        Me.ProductCodeBox.TipoDados = NORRARA.Visual.TiposDados.Numeros
        '
        'SalesmanCodeBox
        '
        Me.SalesmanCodeBox.Location = New System.Drawing.Point(111, 175)
        Me.SalesmanCodeBox.MaxLength = 10
        Me.SalesmanCodeBox.Name = StringResources.GetCachedString(1276821535)
        Me.SalesmanCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.SalesmanCodeBox.TabIndex = 19
        Me.SalesmanCodeBox.TipoDados = NORRARA.Visual.TiposDados.Numeros
        '
        'SalesmanSearchButton
        '
        Me.SalesmanSearchButton.Location = New System.Drawing.Point(195, 175)
        Me.SalesmanSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SalesmanSearchButton.Name = StringResources.GetCachedString(1276821509)
        Me.SalesmanSearchButton.TabIndex = 20
        Me.SalesmanSearchButton.TabStop = False
        '
        'SalesmanNameBox
        '
        Me.SalesmanNameBox.Location = New System.Drawing.Point(216, 175)
        Me.SalesmanNameBox.MaxLength = 0
        Me.SalesmanNameBox.Name = StringResources.GetCachedString(1276821552)
        Me.SalesmanNameBox.ReadOnly = True
        Me.SalesmanNameBox.Size = New System.Drawing.Size(316, 20)
        Me.SalesmanNameBox.TabIndex = 21
        Me.SalesmanNameBox.TabStop = False
        '
        'ClientCodeBox
        '
        Me.ClientCodeBox.Location = New System.Drawing.Point(111, 154)
        Me.ClientCodeBox.MaxLength = 10
        Me.ClientCodeBox.Name = StringResources.GetCachedString(1276822098)
        Me.ClientCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.ClientCodeBox.TabIndex = 15
        Me.ClientCodeBox.TipoDados = NORRARA.Visual.TiposDados.Numeros
        '
        'ClientSearchButton
        '
        Me.ClientSearchButton.Location = New System.Drawing.Point(195, 154)
        Me.ClientSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ClientSearchButton.Name = StringResources.GetCachedString(1276822132)
        Me.ClientSearchButton.TabIndex = 16
        Me.ClientSearchButton.TabStop = False
        '
        'ClientNameBox
        '
        Me.ClientNameBox.Location = New System.Drawing.Point(216, 154)
        Me.ClientNameBox.MaxLength = 0
        Me.ClientNameBox.Name = StringResources.GetCachedString(1276822047)
        Me.ClientNameBox.ReadOnly = True
        Me.ClientNameBox.Size = New System.Drawing.Size(316, 20)
        Me.ClientNameBox.TabIndex = 17
        Me.ClientNameBox.TabStop = False
        '
        'BranchCombo
        '
        Me.BranchCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BranchCombo.Location = New System.Drawing.Point(111, 3)
        Me.BranchCombo.Name = StringResources.GetCachedString(1276826195)
        Me.BranchCombo.Size = New System.Drawing.Size(577, 21)
        Me.BranchCombo.TabIndex = 1
        '
        'IssueEndDatePicker
        '
        Me.IssueEndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.IssueEndDatePicker.Location = New System.Drawing.Point(195, 112)
        Me.IssueEndDatePicker.Name = StringResources.GetCachedString(1276829249)
        Me.IssueEndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.IssueEndDatePicker.TabIndex = 6
        '
        'IssueStartDatePicker
        '
        Me.IssueStartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.IssueStartDatePicker.Location = New System.Drawing.Point(111, 112)
        Me.IssueStartDatePicker.Name = StringResources.GetCachedString(1276822415)
        Me.IssueStartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.IssueStartDatePicker.TabIndex = 5
        '
        'ReportList
        '
        Me.ReportList.CheckBoxes = True
        Me.ReportList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.DescriptionColumn})
        Me.ReportList.FullRowSelect = True
        Me.ReportList.Location = New System.Drawing.Point(111, 27)
        Me.ReportList.Name = StringResources.GetCachedString(1276826507)
        Me.ReportList.Size = New System.Drawing.Size(577, 79)
        Me.ReportList.TabIndex = 3
        Me.ReportList.View = System.Windows.Forms.View.Details
        '
        'DescriptionColumn
        '
        Me.DescriptionColumn.Text = StringResources.GetCachedString(1276826526)
        Me.DescriptionColumn.Width = 353
        '
        'DeliveryEndDatePicker
        '
        Me.DeliveryEndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DeliveryEndDatePicker.Location = New System.Drawing.Point(450, 112)
        Me.DeliveryEndDatePicker.Name = StringResources.GetCachedString(1276829274)
        Me.DeliveryEndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.DeliveryEndDatePicker.TabIndex = 9
        '
        'DeliveryStartDatePicker
        '
        Me.DeliveryStartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DeliveryStartDatePicker.Location = New System.Drawing.Point(366, 112)
        Me.DeliveryStartDatePicker.Name = StringResources.GetCachedString(1276829618)
        Me.DeliveryStartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.DeliveryStartDatePicker.TabIndex = 8
        '
        'DataGrid
        '
        Me.DataGrid.AllowMoveRows = False
        Me.DataGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGrid.AutoRedraw = True
        Me.DataGrid.Location = New System.Drawing.Point(6, 223)
        Me.DataGrid.Name = StringResources.GetCachedString(1276644680)
        Me.DataGrid.ShowLineNumbers = True
        Me.DataGrid.Size = New System.Drawing.Size(683, 204)
        Me.DataGrid.TabIndex = 25
        '
        'EmptyMessageLabel
        '
        Me.EmptyMessageLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyMessageLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyMessageLabel.ForeColor = System.Drawing.Color.Gray
        Me.EmptyMessageLabel.Location = New System.Drawing.Point(141, 310)
        Me.EmptyMessageLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyMessageLabel.Name = StringResources.GetCachedString(1276644651)
        Me.EmptyMessageLabel.Size = New System.Drawing.Size(412, 31)
        Me.EmptyMessageLabel.TabIndex = 26
        Me.EmptyMessageLabel.Text = StringResources.GetCachedString(1276826572)
        Me.EmptyMessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ActionPanel
        '
        Me.ActionPanel.Controls.Add(Me.PreviewButton)
        Me.ActionPanel.Controls.Add(Me.QueryButton)
        Me.ActionPanel.Controls.Add(Me.CloseButton)
        Me.ActionPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ActionPanel.Location = New System.Drawing.Point(0, 433)
        Me.ActionPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ActionPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ActionPanel.Size = New System.Drawing.Size(694, 42)
        Me.ActionPanel.TabIndex = 27
        Me.ActionPanel.TabStop = False
        '
        'QueryButton
        '
        Me.QueryButton.Location = New System.Drawing.Point(501, 12)
        Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.QueryButton.Name = StringResources.GetCachedString(1276644028)
        Me.QueryButton.TabIndex = 0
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
        'DateSeparatorLabel
        '
        Me.DateSeparatorLabel.Location = New System.Drawing.Point(246, 112)
        Me.DateSeparatorLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateSeparatorLabel.Name = StringResources.GetCachedString(1276822273)
        Me.DateSeparatorLabel.Size = New System.Drawing.Size(115, 19)
        Me.DateSeparatorLabel.TabIndex = 7
        Me.DateSeparatorLabel.Text = StringResources.GetCachedString(1276829578)
        Me.DateSeparatorLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StatusLabel
        '
        Me.StatusLabel.Location = New System.Drawing.Point(39, 196)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = StringResources.GetCachedString(1276821790)
        Me.StatusLabel.Size = New System.Drawing.Size(67, 19)
        Me.StatusLabel.TabIndex = 22
        Me.StatusLabel.Text = StringResources.GetCachedString(1276821868)
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ProductLink
        '
        Me.ProductLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ProductLink.Location = New System.Drawing.Point(24, 133)
        Me.ProductLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ProductLink.Name = StringResources.GetCachedString(1276823151)
        Me.ProductLink.Size = New System.Drawing.Size(82, 19)
        Me.ProductLink.TabIndex = 10
        Me.ProductLink.Text = StringResources.GetCachedString(1276829666)
        Me.ProductLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SalesmanLink
        '
        Me.SalesmanLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SalesmanLink.Location = New System.Drawing.Point(39, 175)
        Me.SalesmanLink.Margin = New System.Windows.Forms.Padding(0)
        Me.SalesmanLink.Name = StringResources.GetCachedString(1276821887)
        Me.SalesmanLink.Size = New System.Drawing.Size(67, 19)
        Me.SalesmanLink.TabIndex = 18
        Me.SalesmanLink.Text = StringResources.GetCachedString(1276821836)
        Me.SalesmanLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ClientLink
        '
        Me.ClientLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientLink.Location = New System.Drawing.Point(39, 154)
        Me.ClientLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ClientLink.Name = StringResources.GetCachedString(1276822488)
        Me.ClientLink.Size = New System.Drawing.Size(67, 19)
        Me.ClientLink.TabIndex = 14
        Me.ClientLink.Text = StringResources.GetCachedString(1276825204)
        Me.ClientLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'IssueDateLabel
        '
        Me.IssueDateLabel.Location = New System.Drawing.Point(-6, 112)
        Me.IssueDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.IssueDateLabel.Name = StringResources.GetCachedString(1276822351)
        Me.IssueDateLabel.Size = New System.Drawing.Size(115, 19)
        Me.IssueDateLabel.TabIndex = 4
        Me.IssueDateLabel.Text = StringResources.GetCachedString(1276829676)
        Me.IssueDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportLabel
        '
        Me.ReportLabel.Location = New System.Drawing.Point(39, 27)
        Me.ReportLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportLabel.Name = StringResources.GetCachedString(1276826385)
        Me.ReportLabel.Size = New System.Drawing.Size(67, 19)
        Me.ReportLabel.TabIndex = 2
        Me.ReportLabel.Text = StringResources.GetCachedString(1276826466)
        Me.ReportLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BranchLabel
        '
        Me.BranchLabel.Location = New System.Drawing.Point(39, 3)
        Me.BranchLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.BranchLabel.Name = StringResources.GetCachedString(1276826481)
        Me.BranchLabel.Size = New System.Drawing.Size(67, 19)
        Me.BranchLabel.TabIndex = 0
        Me.BranchLabel.Text = StringResources.GetCachedString(1276826439)
        Me.BranchLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportFilterForm
        '
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.EmptyMessageLabel)
        Me.Controls.Add(Me.SelectAllCheck)
        Me.Controls.Add(Me.StatusCombo)
        Me.Controls.Add(Me.ProductNameBox)
        Me.Controls.Add(Me.ProductSearchButton)
        Me.Controls.Add(Me.ProductCodeBox)
        Me.Controls.Add(Me.SalesmanCodeBox)
        Me.Controls.Add(Me.SalesmanSearchButton)
        Me.Controls.Add(Me.SalesmanNameBox)
        Me.Controls.Add(Me.ClientCodeBox)
        Me.Controls.Add(Me.ClientSearchButton)
        Me.Controls.Add(Me.ClientNameBox)
        Me.Controls.Add(Me.BranchCombo)
        Me.Controls.Add(Me.IssueEndDatePicker)
        Me.Controls.Add(Me.IssueStartDatePicker)
        Me.Controls.Add(Me.ReportList)
        Me.Controls.Add(Me.DeliveryEndDatePicker)
        Me.Controls.Add(Me.DeliveryStartDatePicker)
        Me.Controls.Add(Me.DateSeparatorLabel)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.ProductLink)
        Me.Controls.Add(Me.SalesmanLink)
        Me.Controls.Add(Me.ClientLink)
        Me.Controls.Add(Me.IssueDateLabel)
        Me.Controls.Add(Me.ReportLabel)
        Me.Controls.Add(Me.BranchLabel)
        Me.Controls.Add(Me.DataGrid)
        Me.Controls.Add(Me.ActionPanel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1276829641)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276829476)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ActionPanel.ResumeLayout(False)
        Me.ActionPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public HelpTips As System.Windows.Forms.ToolTip
    Friend WithEvents SelectAllCheck As NORRARA.Visual.CheckBox
    Friend WithEvents StatusCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ProductNameBox As System.Windows.Forms.TextBox
    Friend WithEvents ProductSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ProductCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents SalesmanCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents SalesmanSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SalesmanNameBox As System.Windows.Forms.TextBox
    Friend WithEvents ClientCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ClientSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ClientNameBox As System.Windows.Forms.TextBox
    Friend WithEvents BranchCombo As System.Windows.Forms.ComboBox
    Friend WithEvents IssueEndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents IssueStartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents DescriptionColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ReportList As NORRARA.Visual.ListView
    Friend WithEvents DeliveryEndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents DeliveryStartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents DataGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents EmptyMessageLabel As System.Windows.Forms.Label
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ActionPanel As System.Windows.Forms.GroupBox
    Friend WithEvents DateSeparatorLabel As System.Windows.Forms.Label
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents ProductLink As NORRARA.Visual.LinkLabel
    Friend WithEvents SalesmanLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ClientLink As NORRARA.Visual.LinkLabel
    Friend WithEvents IssueDateLabel As System.Windows.Forms.Label
    Friend WithEvents ReportLabel As System.Windows.Forms.Label
    Friend WithEvents BranchLabel As System.Windows.Forms.Label
End Class
