<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class QueryListForm3
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryListForm3))
        Dim dataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.PreviewButton = New NORRARA.Visual.ButtonVisualizar
        Me.StatusCombo = New System.Windows.Forms.ComboBox
        Me.ClientNameBox = New System.Windows.Forms.TextBox
        Me.ClientSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.ClientCodeBox = New NORRARA.Visual.TextBox
        Me.ProductCodeBox = New NORRARA.Visual.TextBox
        Me.ProductSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.ProductNameBox = New System.Windows.Forms.TextBox
        Me.SupplierNameBox = New System.Windows.Forms.TextBox
        Me.SupplierSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.SupplierCodeBox = New NORRARA.Visual.TextBox
        Me.ReportTypeCombo = New System.Windows.Forms.ComboBox
        Me.DescriptionBox = New System.Windows.Forms.TextBox
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker
        Me.ResultList = New NORRARA.Visual.ListView
        Me.ResultColumn = New System.Windows.Forms.ColumnHeader
        Me.DetailGrid = New NORRARA.Visual.FlexGrid
        Me.PlaceholderLabel = New System.Windows.Forms.Label
        Me.ButtonPanel = New System.Windows.Forms.GroupBox
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar
        Me.CloseButton = New NORRARA.Visual.ButtonFechar
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.ClientLink = New NORRARA.Visual.LinkLabel
        Me.ProductLink = New NORRARA.Visual.LinkLabel
        Me.DateRangeLabel = New System.Windows.Forms.Label
        Me.SupplierLink = New NORRARA.Visual.LinkLabel
        Me.ReportListLabel = New System.Windows.Forms.Label
        Me.ReportTypeLabel = New System.Windows.Forms.Label
        Me.DescriptionLabel = New System.Windows.Forms.Label
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'PreviewButton
        '
        Me.PreviewButton.Location = New System.Drawing.Point(565, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.PreviewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.PreviewButton.Name = "PreviewButton"
        Me.PreviewButton.TabIndex = 31
        '
        'StatusCombo
        '
        Me.StatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusCombo.Location = New System.Drawing.Point(105, 199)
        Me.StatusCombo.Name = "StatusCombo"
        Me.StatusCombo.Size = New System.Drawing.Size(154, 21)
        Me.StatusCombo.TabIndex = 12
        '
        'ClientNameBox
        '
        Me.ClientNameBox.Location = New System.Drawing.Point(210, 178)
        Me.ClientNameBox.MaxLength = 0
        Me.ClientNameBox.Name = "ClientNameBox"
        Me.ClientNameBox.ReadOnly = True
        Me.ClientNameBox.Size = New System.Drawing.Size(322, 20)
        Me.ClientNameBox.TabIndex = 11
        Me.ClientNameBox.TabStop = False
        '
        'ClientSearchButton
        '
        Me.ClientSearchButton.Location = New System.Drawing.Point(189, 178)
        Me.ClientSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ClientSearchButton.Name = "ClientSearchButton"
        Me.ClientSearchButton.TabIndex = 10
        Me.ClientSearchButton.TabStop = False
        '
        'ClientCodeBox
        '
        Me.ClientCodeBox.Location = New System.Drawing.Point(105, 178)
        Me.ClientCodeBox.MaxLength = 10
        Me.ClientCodeBox.Name = "ClientCodeBox"
        Me.ClientCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.ClientCodeBox.TabIndex = 9
        Me.ClientCodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ProductCodeBox
        '
        Me.ProductCodeBox.Location = New System.Drawing.Point(105, 136)
        Me.ProductCodeBox.MaxLength = 10
        Me.ProductCodeBox.Name = "ProductCodeBox"
        Me.ProductCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.ProductCodeBox.TabIndex = 3
        Me.ProductCodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ProductSearchButton
        '
        Me.ProductSearchButton.Location = New System.Drawing.Point(189, 136)
        Me.ProductSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ProductSearchButton.Name = "ProductSearchButton"
        Me.ProductSearchButton.TabIndex = 4
        Me.ProductSearchButton.TabStop = False
        '
        'ProductNameBox
        '
        Me.ProductNameBox.Location = New System.Drawing.Point(210, 136)
        Me.ProductNameBox.MaxLength = 0
        Me.ProductNameBox.Name = "ProductNameBox"
        Me.ProductNameBox.Size = New System.Drawing.Size(322, 20)
        Me.ProductNameBox.TabIndex = 5
        '
        'SupplierNameBox
        '
        Me.SupplierNameBox.Location = New System.Drawing.Point(210, 157)
        Me.SupplierNameBox.MaxLength = 0
        Me.SupplierNameBox.Name = "SupplierNameBox"
        Me.SupplierNameBox.ReadOnly = True
        Me.SupplierNameBox.Size = New System.Drawing.Size(322, 20)
        Me.SupplierNameBox.TabIndex = 8
        Me.SupplierNameBox.TabStop = False
        '
        'SupplierSearchButton
        '
        Me.SupplierSearchButton.Location = New System.Drawing.Point(189, 157)
        Me.SupplierSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SupplierSearchButton.Name = "SupplierSearchButton"
        Me.SupplierSearchButton.TabIndex = 7
        Me.SupplierSearchButton.TabStop = False
        '
        'SupplierCodeBox
        '
        Me.SupplierCodeBox.Location = New System.Drawing.Point(105, 157)
        Me.SupplierCodeBox.MaxLength = 10
        Me.SupplierCodeBox.Name = "SupplierCodeBox"
        Me.SupplierCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.SupplierCodeBox.TabIndex = 6
        Me.SupplierCodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ReportTypeCombo
        '
        Me.ReportTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ReportTypeCombo.Location = New System.Drawing.Point(105, 3)
        Me.ReportTypeCombo.Name = "ReportTypeCombo"
        Me.ReportTypeCombo.Size = New System.Drawing.Size(583, 21)
        Me.ReportTypeCombo.TabIndex = 0
        '
        'DescriptionBox
        '
        Me.DescriptionBox.Location = New System.Drawing.Point(105, 115)
        Me.DescriptionBox.MaxLength = 40
        Me.DescriptionBox.Name = "DescriptionBox"
        Me.DescriptionBox.Size = New System.Drawing.Size(427, 20)
        Me.DescriptionBox.TabIndex = 2
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDatePicker.Location = New System.Drawing.Point(366, 199)
        Me.StartDatePicker.Name = "StartDatePicker"
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 13
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDatePicker.Location = New System.Drawing.Point(450, 199)
        Me.EndDatePicker.Name = "EndDatePicker"
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 14
        '
        'ResultList
        '
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ResultColumn})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(105, 27)
        Me.ResultList.Name = "ResultList"
        Me.ResultList.Size = New System.Drawing.Size(583, 82)
        Me.ResultList.TabIndex = 1
        Me.ResultList.View = System.Windows.Forms.View.Details
        '
        'ResultColumn
        '
        Me.ResultColumn.Text = StringResources.GetCachedString(1276826526)
        Me.ResultColumn.Width = 353
        '
        'DetailGrid
        '
        Me.DetailGrid.AllowMoveRows = False
        Me.DetailGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DetailGrid.AutoRedraw = True
        Me.DetailGrid.Location = New System.Drawing.Point(6, 226)
        Me.DetailGrid.Name = "DetailGrid"
        Me.DetailGrid.ShowLineNumbers = True
        Me.DetailGrid.Size = New System.Drawing.Size(683, 201)
        Me.DetailGrid.TabIndex = 34
        '
        'PlaceholderLabel
        '
        Me.PlaceholderLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PlaceholderLabel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PlaceholderLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.PlaceholderLabel.Location = New System.Drawing.Point(141, 311)
        Me.PlaceholderLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PlaceholderLabel.Name = "PlaceholderLabel"
        Me.PlaceholderLabel.Size = New System.Drawing.Size(412, 31)
        Me.PlaceholderLabel.TabIndex = 35
        Me.PlaceholderLabel.Text = "Duplo clique abre o item"
        Me.PlaceholderLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.PreviewButton)
        Me.ButtonPanel.Controls.Add(Me.QueryButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.ButtonPanel.TabIndex = 24
        Me.ButtonPanel.TabStop = False
        '
        'QueryButton
        '
        Me.QueryButton.Location = New System.Drawing.Point(501, 12)
        Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.QueryButton.Name = "QueryButton"
        Me.QueryButton.TabIndex = 26
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(629, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.TabIndex = 25
        '
        'StatusLabel
        '
        Me.StatusLabel.Location = New System.Drawing.Point(33, 199)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(67, 19)
        Me.StatusLabel.TabIndex = 22
        Me.StatusLabel.Text = "Estado:"
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ClientLink
        '
        Me.ClientLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientLink.Location = New System.Drawing.Point(9, 178)
        Me.ClientLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ClientLink.Name = "ClientLink"
        Me.ClientLink.Size = New System.Drawing.Size(91, 19)
        Me.ClientLink.TabIndex = 21
        Me.ClientLink.Text = "&Tabela Preço:"
        Me.ClientLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ProductLink
        '
        Me.ProductLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ProductLink.Location = New System.Drawing.Point(18, 136)
        Me.ProductLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ProductLink.Name = "ProductLink"
        Me.ProductLink.Size = New System.Drawing.Size(82, 19)
        Me.ProductLink.TabIndex = 20
        Me.ProductLink.Text = "&Produto:"
        Me.ProductLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DateRangeLabel
        '
        Me.DateRangeLabel.AutoSize = True
        Me.DateRangeLabel.Location = New System.Drawing.Point(269, 202)
        Me.DateRangeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateRangeLabel.Name = "DateRangeLabel"
        Me.DateRangeLabel.Size = New System.Drawing.Size(94, 13)
        Me.DateRangeLabel.TabIndex = 19
        Me.DateRangeLabel.Text = "Período Impresso:"
        Me.DateRangeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SupplierLink
        '
        Me.SupplierLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SupplierLink.Location = New System.Drawing.Point(42, 157)
        Me.SupplierLink.Margin = New System.Windows.Forms.Padding(0)
        Me.SupplierLink.Name = "SupplierLink"
        Me.SupplierLink.Size = New System.Drawing.Size(58, 19)
        Me.SupplierLink.TabIndex = 18
        Me.SupplierLink.Text = "&Vendedor:"
        Me.SupplierLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportListLabel
        '
        Me.ReportListLabel.Location = New System.Drawing.Point(33, 27)
        Me.ReportListLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportListLabel.Name = "ReportListLabel"
        Me.ReportListLabel.Size = New System.Drawing.Size(67, 19)
        Me.ReportListLabel.TabIndex = 17
        Me.ReportListLabel.Text = "Situação:"
        Me.ReportListLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportTypeLabel
        '
        Me.ReportTypeLabel.Location = New System.Drawing.Point(33, 3)
        Me.ReportTypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportTypeLabel.Name = "ReportTypeLabel"
        Me.ReportTypeLabel.Size = New System.Drawing.Size(67, 19)
        Me.ReportTypeLabel.TabIndex = 16
        Me.ReportTypeLabel.Text = "Filial:"
        Me.ReportTypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.Location = New System.Drawing.Point(27, 115)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionLabel.Name = "DescriptionLabel"
        Me.DescriptionLabel.Size = New System.Drawing.Size(73, 19)
        Me.DescriptionLabel.TabIndex = 15
        Me.DescriptionLabel.Text = "Nome Razão"
        Me.DescriptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'QueryListForm3
        '
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.PlaceholderLabel)
        Me.Controls.Add(Me.DetailGrid)
        Me.Controls.Add(Me.StatusCombo)
        Me.Controls.Add(Me.ClientNameBox)
        Me.Controls.Add(Me.ClientSearchButton)
        Me.Controls.Add(Me.ClientCodeBox)
        Me.Controls.Add(Me.ProductCodeBox)
        Me.Controls.Add(Me.ProductSearchButton)
        Me.Controls.Add(Me.ProductNameBox)
        Me.Controls.Add(Me.SupplierNameBox)
        Me.Controls.Add(Me.SupplierSearchButton)
        Me.Controls.Add(Me.SupplierCodeBox)
        Me.Controls.Add(Me.ReportTypeCombo)
        Me.Controls.Add(Me.DescriptionBox)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.ClientLink)
        Me.Controls.Add(Me.ProductLink)
        Me.Controls.Add(Me.DateRangeLabel)
        Me.Controls.Add(Me.SupplierLink)
        Me.Controls.Add(Me.ReportListLabel)
        Me.Controls.Add(Me.ReportTypeLabel)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "QueryListForm3"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Vendas - Consulta Pedidos Vendas/Orçamentos"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public HelpTips As System.Windows.Forms.ToolTip
    Friend WithEvents StatusCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ClientNameBox As System.Windows.Forms.TextBox
    Friend WithEvents ClientSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ClientCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ProductCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ProductSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ProductNameBox As System.Windows.Forms.TextBox
    Friend WithEvents SupplierNameBox As System.Windows.Forms.TextBox
    Friend WithEvents SupplierSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SupplierCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ReportTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents DescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ResultColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents DetailGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents PlaceholderLabel As System.Windows.Forms.Label
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents ClientLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ProductLink As NORRARA.Visual.LinkLabel
    Friend WithEvents DateRangeLabel As System.Windows.Forms.Label
    Friend WithEvents SupplierLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ReportListLabel As System.Windows.Forms.Label
    Friend WithEvents ReportTypeLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
End Class
