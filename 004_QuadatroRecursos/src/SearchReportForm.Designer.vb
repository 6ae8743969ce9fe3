<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchReportForm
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
    Public ToolTips As System.Windows.Forms.ToolTip

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SearchReportForm))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.ExportMenuButton = New System.Windows.Forms.Button()
        Me.ClearSelectionButton = New System.Windows.Forms.Button()
        Me.SelectAllButton = New System.Windows.Forms.Button()
        Me.NameFilterBox = New System.Windows.Forms.TextBox()
        Me.CollectionCombo = New System.Windows.Forms.ComboBox()
        Me.StatusCombo = New System.Windows.Forms.ComboBox()
        Me.TypeCombo = New System.Windows.Forms.ComboBox()
        Me.PeriodCombo = New System.Windows.Forms.ComboBox()
        Me.ScopeCombo = New System.Windows.Forms.ComboBox()
        Me.CustomerNameBox = New System.Windows.Forms.TextBox()
        Me.CustomerSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CustomerCodeBox = New NORRARA.Visual.TextBox()
        Me.ProductCodeBox = New NORRARA.Visual.TextBox()
        Me.ProductSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ProductNameBox = New System.Windows.Forms.TextBox()
        Me.ResultsGrid = New NORRARA.Visual.FlexGrid()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.FilterGroup = New System.Windows.Forms.GroupBox()
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.PrintPreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.SearchButton = New NORRARA.Visual.ButtonPesquisar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.NameFilterLabel = New System.Windows.Forms.Label()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.StatusLookupLink = New NORRARA.Visual.LinkLabel()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.TypeLabel = New System.Windows.Forms.Label()
        Me.ScopeLabel = New System.Windows.Forms.Label()
        Me.PeriodLabel = New System.Windows.Forms.Label()
        Me.EmptyStateLabel = New System.Windows.Forms.Label()
        Me.CustomerLookupLink = New NORRARA.Visual.LinkLabel()
        Me.ProductLookupLink = New NORRARA.Visual.LinkLabel()
        Me.TotalQuantityLabel = New System.Windows.Forms.Label()
        Me.RowCountLabel = New System.Windows.Forms.Label()
        Me.TotalAmountLabel = New System.Windows.Forms.Label()
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FilterGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'ExportMenuButton
        '
        Me.ExportMenuButton.AutoSize = True
        Me.ExportMenuButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ExportMenuButton.Location = New System.Drawing.Point(120, 12)
        Me.ExportMenuButton.Margin = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.ExportMenuButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ExportMenuButton.Name = "bt_Imprimir"
        Me.ExportMenuButton.Size = New System.Drawing.Size(62, 24)
        Me.ExportMenuButton.TabIndex = 4
        Me.ExportMenuButton.TabStop = False
        Me.ExportMenuButton.Text = "Imprimir"
        '
        'ClearSelectionButton
        '
        Me.ClearSelectionButton.Location = New System.Drawing.Point(90, 12)
        Me.ClearSelectionButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ClearSelectionButton.Name = "bt_Limpar"
        Me.ClearSelectionButton.Size = New System.Drawing.Size(24, 24)
        Me.ClearSelectionButton.TabIndex = 3
        Me.ToolTips.SetToolTip(Me.ClearSelectionButton, "Limpar Seleçao")
        '
        'SelectAllButton
        '
        Me.SelectAllButton.Location = New System.Drawing.Point(63, 12)
        Me.SelectAllButton.Margin = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.SelectAllButton.Name = "bt_VoltarLimpar"
        Me.SelectAllButton.Size = New System.Drawing.Size(24, 24)
        Me.SelectAllButton.TabIndex = 2
        Me.ToolTips.SetToolTip(Me.SelectAllButton, "Exibir a janela anterior")
        '
        'NameFilterBox
        '
        Me.NameFilterBox.Location = New System.Drawing.Point(486, 70)
        Me.NameFilterBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NameFilterBox.MaxLength = 30
        Me.NameFilterBox.Name = "lb_ClienteCodigo"
        Me.NameFilterBox.Size = New System.Drawing.Size(127, 20)
        Me.NameFilterBox.TabIndex = 9
        Me.NameFilterBox.Visible = False
        '
        'CollectionCombo
        '
        Me.CollectionCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CollectionCombo.Location = New System.Drawing.Point(486, 115)
        Me.CollectionCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.CollectionCombo.Name = "cb_Situacao"
        Me.CollectionCombo.Size = New System.Drawing.Size(127, 21)
        Me.CollectionCombo.TabIndex = 21
        '
        'StatusCombo
        '
        Me.StatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusCombo.Location = New System.Drawing.Point(114, 92)
        Me.StatusCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.StatusCombo.Name = "cb_Pessoa"
        Me.StatusCombo.Size = New System.Drawing.Size(139, 21)
        Me.StatusCombo.TabIndex = 11
        '
        'TypeCombo
        '
        Me.TypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo.Location = New System.Drawing.Point(114, 115)
        Me.TypeCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.TypeCombo.Name = "cb_TipoDado1"
        Me.TypeCombo.Size = New System.Drawing.Size(139, 21)
        Me.TypeCombo.TabIndex = 17
        '
        'PeriodCombo
        '
        Me.PeriodCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PeriodCombo.Location = New System.Drawing.Point(333, 92)
        Me.PeriodCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.PeriodCombo.Name = "cb_Entrada1"
        Me.PeriodCombo.Size = New System.Drawing.Size(112, 21)
        Me.PeriodCombo.TabIndex = 13
        '
        'ScopeCombo
        '
        Me.ScopeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ScopeCombo.Location = New System.Drawing.Point(333, 115)
        Me.ScopeCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.ScopeCombo.Name = "cb_Entrada2"
        Me.ScopeCombo.Size = New System.Drawing.Size(112, 21)
        Me.ScopeCombo.TabIndex = 19
        '
        'CustomerNameBox
        '
        Me.CustomerNameBox.Location = New System.Drawing.Point(219, 70)
        Me.CustomerNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CustomerNameBox.MaxLength = 0
        Me.CustomerNameBox.Name = "lb_ClienteNome"
        Me.CustomerNameBox.ReadOnly = True
        Me.CustomerNameBox.Size = New System.Drawing.Size(226, 20)
        Me.CustomerNameBox.TabIndex = 7
        Me.CustomerNameBox.TabStop = False
        '
        'CustomerSearchButton
        '
        Me.CustomerSearchButton.Location = New System.Drawing.Point(197, 69)
        Me.CustomerSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CustomerSearchButton.Name = "teclasPesqRapida_Cliente"
        Me.CustomerSearchButton.TabIndex = 6
        Me.CustomerSearchButton.TabStop = False
        '
        'CustomerCodeBox
        '
        Me.CustomerCodeBox.Location = New System.Drawing.Point(114, 70)
        Me.CustomerCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CustomerCodeBox.MaxLength = 10
        Me.CustomerCodeBox.Name = "lb_ProdutoCodigo"
        Me.CustomerCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.CustomerCodeBox.TabIndex = 5
        Me.CustomerCodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ProductCodeBox
        '
        Me.ProductCodeBox.Location = New System.Drawing.Point(114, 48)
        Me.ProductCodeBox.Margin = New System.Windows.Forms.Padding(1, 3, 1, 1)
        Me.ProductCodeBox.MaxLength = 10
        Me.ProductCodeBox.Name = "lb_ProdutoNome"
        Me.ProductCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.ProductCodeBox.TabIndex = 1
        Me.ProductCodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ProductSearchButton
        '
        Me.ProductSearchButton.Location = New System.Drawing.Point(197, 47)
        Me.ProductSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ProductSearchButton.Name = "teclasPesqRapida_Produto"
        Me.ProductSearchButton.TabIndex = 2
        Me.ProductSearchButton.TabStop = False
        '
        'ProductNameBox
        '
        Me.ProductNameBox.Location = New System.Drawing.Point(219, 48)
        Me.ProductNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ProductNameBox.MaxLength = 0
        Me.ProductNameBox.Name = "lb_LocalizacaoGaveta"
        Me.ProductNameBox.ReadOnly = True
        Me.ProductNameBox.Size = New System.Drawing.Size(394, 20)
        Me.ProductNameBox.TabIndex = 3
        Me.ProductNameBox.TabStop = False
        '
        'ResultsGrid
        '
        Me.ResultsGrid.AllowMoveRows = False
        Me.ResultsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultsGrid.AutoRedraw = True
        Me.ResultsGrid.Location = New System.Drawing.Point(6, 175)
        Me.ResultsGrid.Name = "Matriz"
        Me.ResultsGrid.ShowLineNumbers = True
        Me.ResultsGrid.Size = New System.Drawing.Size(716, 327)
        Me.ResultsGrid.TabIndex = 23
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDatePicker.Location = New System.Drawing.Point(447, 92)
        Me.StartDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.StartDatePicker.Name = "db_Inicio1"
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 14
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDatePicker.Location = New System.Drawing.Point(531, 92)
        Me.EndDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.EndDatePicker.Name = "db_Termino1"
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 15
        '
        'FilterGroup
        '
        Me.FilterGroup.Controls.Add(Me.ExportMenuButton)
        Me.FilterGroup.Controls.Add(Me.PrintButton)
        Me.FilterGroup.Controls.Add(Me.PrintPreviewButton)
        Me.FilterGroup.Controls.Add(Me.ClearSelectionButton)
        Me.FilterGroup.Controls.Add(Me.SelectAllButton)
        Me.FilterGroup.Controls.Add(Me.SearchButton)
        Me.FilterGroup.Controls.Add(Me.CloseButton)
        Me.FilterGroup.Dock = System.Windows.Forms.DockStyle.Top
        Me.FilterGroup.Location = New System.Drawing.Point(0, 0)
        Me.FilterGroup.Name = "gb_TeclasFuncao"
        Me.FilterGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.FilterGroup.Size = New System.Drawing.Size(727, 42)
        Me.FilterGroup.TabIndex = 0
        Me.FilterGroup.TabStop = False
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(6, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = "Bot_Imprimir"
        Me.PrintButton.TabIndex = 0
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Enabled = False
        Me.PrintPreviewButton.Location = New System.Drawing.Point(33, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = "VisualizarImpressao"
        Me.PrintPreviewButton.TabIndex = 1
        '
        'SearchButton
        '
        Me.SearchButton.Location = New System.Drawing.Point(596, 12)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SearchButton.Name = "pd_Local"
        Me.SearchButton.TabIndex = 5
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(662, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "pd_Produto"
        Me.CloseButton.TabIndex = 6
        '
        'NameFilterLabel
        '
        Me.NameFilterLabel.AutoSize = True
        Me.NameFilterLabel.Location = New System.Drawing.Point(446, 73)
        Me.NameFilterLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NameFilterLabel.Name = "Label"
        Me.NameFilterLabel.Size = New System.Drawing.Size(40, 13)
        Me.NameFilterLabel.TabIndex = 8
        Me.NameFilterLabel.Text = "Código"
        Me.NameFilterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.NameFilterLabel.Visible = False
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.ForeColor = System.Drawing.SystemColors.GrayText
        Me.HintLabel.Location = New System.Drawing.Point(117, 140)
        Me.HintLabel.Margin = New System.Windows.Forms.Padding(0, 3, 0, 6)
        Me.HintLabel.Name = "lb_Periodo"
        Me.HintLabel.Size = New System.Drawing.Size(363, 13)
        Me.HintLabel.TabIndex = 22
        Me.HintLabel.Text = "Quando vazio não realizará o filtro entre as datas selecionadas!"
        '
        'StatusLookupLink
        '
        Me.StatusLookupLink.AutoSize = True
        Me.StatusLookupLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.StatusLookupLink.Location = New System.Drawing.Point(454, 118)
        Me.StatusLookupLink.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLookupLink.Name = "LinkLabel_Repositor"
        Me.StatusLookupLink.Size = New System.Drawing.Size(31, 13)
        Me.StatusLookupLink.TabIndex = 20
        Me.StatusLookupLink.Text = "Vend.:"
        Me.StatusLookupLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Location = New System.Drawing.Point(18, 95)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = "lb_Cliente"
        Me.StatusLabel.Size = New System.Drawing.Size(95, 13)
        Me.StatusLabel.TabIndex = 10
        Me.StatusLabel.Text = "Cliente/Fornecedor:"
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TypeLabel
        '
        Me.TypeLabel.AutoSize = True
        Me.TypeLabel.Location = New System.Drawing.Point(16, 118)
        Me.TypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeLabel.Name = "lb_Produto"
        Me.TypeLabel.Size = New System.Drawing.Size(97, 13)
        Me.TypeLabel.TabIndex = 16
        Me.TypeLabel.Text = "Tipo Dado:"
        Me.TypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ScopeLabel
        '
        Me.ScopeLabel.AutoSize = True
        Me.ScopeLabel.Location = New System.Drawing.Point(254, 118)
        Me.ScopeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ScopeLabel.Name = "lb_Local"
        Me.ScopeLabel.Size = New System.Drawing.Size(76, 13)
        Me.ScopeLabel.TabIndex = 18
        Me.ScopeLabel.Text = "Entrada 02:"
        Me.ScopeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PeriodLabel
        '
        Me.PeriodLabel.AutoSize = True
        Me.PeriodLabel.Location = New System.Drawing.Point(263, 95)
        Me.PeriodLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodLabel.Name = "lb_Representante"
        Me.PeriodLabel.Size = New System.Drawing.Size(69, 13)
        Me.PeriodLabel.TabIndex = 12
        Me.PeriodLabel.Text = "Entrada 01:"
        Me.PeriodLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EmptyStateLabel
        '
        Me.EmptyStateLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyStateLabel.AutoSize = True
        Me.EmptyStateLabel.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyStateLabel.ForeColor = System.Drawing.Color.Gray
        Me.EmptyStateLabel.Location = New System.Drawing.Point(109, 326)
        Me.EmptyStateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyStateLabel.Name = "lb_Situacao"
        Me.EmptyStateLabel.Size = New System.Drawing.Size(511, 24)
        Me.EmptyStateLabel.TabIndex = 24
        Me.EmptyStateLabel.Text = "Clique na tecla F5 ou pressione o botão Pesquisar para exibir os dados..."
        Me.EmptyStateLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.EmptyStateLabel.Visible = False
        '
        'CustomerLookupLink
        '
        Me.CustomerLookupLink.AutoSize = True
        Me.CustomerLookupLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CustomerLookupLink.Location = New System.Drawing.Point(74, 73)
        Me.CustomerLookupLink.Margin = New System.Windows.Forms.Padding(0)
        Me.CustomerLookupLink.Name = "LinkLabel_Cliente"
        Me.CustomerLookupLink.Size = New System.Drawing.Size(39, 13)
        Me.CustomerLookupLink.TabIndex = 4
        Me.CustomerLookupLink.Text = "Cliente:"
        Me.CustomerLookupLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ProductLookupLink
        '
        Me.ProductLookupLink.AutoSize = True
        Me.ProductLookupLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ProductLookupLink.Location = New System.Drawing.Point(36, 51)
        Me.ProductLookupLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ProductLookupLink.Name = "LinkLabel_Produto"
        Me.ProductLookupLink.Size = New System.Drawing.Size(77, 13)
        Me.ProductLookupLink.TabIndex = 0
        Me.ProductLookupLink.Text = "Repositor(a):"
        Me.ProductLookupLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TotalQuantityLabel
        '
        Me.TotalQuantityLabel.AutoSize = True
        Me.TotalQuantityLabel.Location = New System.Drawing.Point(111, 159)
        Me.TotalQuantityLabel.Name = "lb_ETipoTotal"
        Me.TotalQuantityLabel.Size = New System.Drawing.Size(16, 13)
        Me.TotalQuantityLabel.TabIndex = 25
        Me.TotalQuantityLabel.Text = "..."
        '
        'RowCountLabel
        '
        Me.RowCountLabel.AutoSize = True
        Me.RowCountLabel.Location = New System.Drawing.Point(330, 159)
        Me.RowCountLabel.Name = "lb_ETotalRegistros"
        Me.RowCountLabel.Size = New System.Drawing.Size(16, 13)
        Me.RowCountLabel.TabIndex = 26
        Me.RowCountLabel.Text = "..."
        '
        'TotalAmountLabel
        '
        Me.TotalAmountLabel.AutoSize = True
        Me.TotalAmountLabel.Location = New System.Drawing.Point(528, 159)
        Me.TotalAmountLabel.Name = "lb_ETotalValorTotal"
        Me.TotalAmountLabel.Size = New System.Drawing.Size(16, 13)
        Me.TotalAmountLabel.TabIndex = 27
        Me.TotalAmountLabel.Text = "..."
        '
        'Consulta_Leituras
        '
        Me.AutoSize = False
        Me.ClientSize = New System.Drawing.Size(727, 508)
        Me.Controls.Add(Me.TotalAmountLabel)
        Me.Controls.Add(Me.RowCountLabel)
        Me.Controls.Add(Me.TotalQuantityLabel)
        Me.Controls.Add(Me.NameFilterBox)
        Me.Controls.Add(Me.CollectionCombo)
        Me.Controls.Add(Me.StatusCombo)
        Me.Controls.Add(Me.TypeCombo)
        Me.Controls.Add(Me.PeriodCombo)
        Me.Controls.Add(Me.ScopeCombo)
        Me.Controls.Add(Me.CustomerNameBox)
        Me.Controls.Add(Me.CustomerSearchButton)
        Me.Controls.Add(Me.CustomerCodeBox)
        Me.Controls.Add(Me.ProductCodeBox)
        Me.Controls.Add(Me.ProductSearchButton)
        Me.Controls.Add(Me.ProductNameBox)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.NameFilterLabel)
        Me.Controls.Add(Me.HintLabel)
        Me.Controls.Add(Me.StatusLookupLink)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.TypeLabel)
        Me.Controls.Add(Me.ScopeLabel)
        Me.Controls.Add(Me.PeriodLabel)
        Me.Controls.Add(Me.EmptyStateLabel)
        Me.Controls.Add(Me.CustomerLookupLink)
        Me.Controls.Add(Me.ProductLookupLink)
        Me.Controls.Add(Me.ResultsGrid)
        Me.Controls.Add(Me.FilterGroup)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "Consulta_Leituras"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Consultas de Leituras"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FilterGroup.ResumeLayout(False)
        Me.FilterGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ExportMenuButton As System.Windows.Forms.Button
    Friend WithEvents ClearSelectionButton As System.Windows.Forms.Button
    Friend WithEvents SelectAllButton As System.Windows.Forms.Button
    Friend WithEvents NameFilterBox As System.Windows.Forms.TextBox
    Friend WithEvents CollectionCombo As System.Windows.Forms.ComboBox
    Friend WithEvents StatusCombo As System.Windows.Forms.ComboBox
    Friend WithEvents TypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents PeriodCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ScopeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents CustomerNameBox As System.Windows.Forms.TextBox
    Friend WithEvents CustomerSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CustomerCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ProductCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ProductSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ProductNameBox As System.Windows.Forms.TextBox
    Friend WithEvents ResultsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents PrintPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonPesquisar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents FilterGroup As System.Windows.Forms.GroupBox
    Friend WithEvents NameFilterLabel As System.Windows.Forms.Label
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents StatusLookupLink As NORRARA.Visual.LinkLabel
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents TypeLabel As System.Windows.Forms.Label
    Friend WithEvents ScopeLabel As System.Windows.Forms.Label
    Friend WithEvents PeriodLabel As System.Windows.Forms.Label
    Friend WithEvents EmptyStateLabel As System.Windows.Forms.Label
    Friend WithEvents CustomerLookupLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ProductLookupLink As NORRARA.Visual.LinkLabel
    Friend WithEvents TotalQuantityLabel As System.Windows.Forms.Label
    Friend WithEvents RowCountLabel As System.Windows.Forms.Label
    Friend WithEvents TotalAmountLabel As System.Windows.Forms.Label
End Class
