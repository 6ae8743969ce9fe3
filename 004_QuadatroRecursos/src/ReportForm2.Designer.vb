Partial Public NotInheritable Class ReportForm2
    Inherits System.Windows.Forms.Form

    'Observação: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportForm2))
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HelpTooltip = New System.Windows.Forms.ToolTip(Me._components)
        Me.TypeCombo = New System.Windows.Forms.ComboBox()
        Me.FieldCombo = New System.Windows.Forms.ComboBox()
        Me.OperatorCombo = New System.Windows.Forms.ComboBox()
        Me.JoinCombo = New System.Windows.Forms.ComboBox()
        Me.CaseSensitiveCheckBox = New NORRARA.Visual.CheckBox()
        Me.IncludeInactiveCheckBox = New NORRARA.Visual.CheckBox()
        Me.IncludeArchivedCheckBox = New NORRARA.Visual.CheckBox()
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.EndDateLabel = New System.Windows.Forms.Label()
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CodeTextBox = New System.Windows.Forms.TextBox()
        Me.ValueTextBox = New System.Windows.Forms.TextBox()
        Me.SecondValueTextBox = New System.Windows.Forms.TextBox()
        Me.SortCombo = New System.Windows.Forms.ComboBox()
        Me.ActiveCheckBox = New NORRARA.Visual.CheckBox()
        Me.ExactMatchCheckBox = New NORRARA.Visual.CheckBox()
        Me.ReportCombo = New System.Windows.Forms.ComboBox()
        Me.ClearSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.StatusCombo = New System.Windows.Forms.ComboBox()
        Me.FilterTextBox = New System.Windows.Forms.TextBox()
        Me.OptionsList = New System.Windows.Forms.CheckedListBox()
        Me.SelectProductButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ProductNameTextBox = New NORRARA.Visual.TextBox()
        Me.CustomerCodeTextBox = New NORRARA.Visual.TextBox()
        Me.SupplierCombo = New System.Windows.Forms.ComboBox()
        Me.CustomerIdTextBox = New System.Windows.Forms.TextBox()
        Me.SelectCustomerButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CustomerNameTextBox = New NORRARA.Visual.TextBox()
        Me.ResultsGrid = New NORRARA.Visual.FlexGrid()
        Me.ResultsCountLabel = New System.Windows.Forms.Label()
        Me.CategoryCombo = New System.Windows.Forms.ComboBox()
        Me.SortOrderCombo = New System.Windows.Forms.ComboBox()
        Me.ResultsList = New NORRARA.Visual.ListView()
        Me.ResultColumnHeader = New System.Windows.Forms.ColumnHeader()
        Me.FilterGroupBox = New System.Windows.Forms.GroupBox()
        Me.SearchButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.DateFilterTextBox = New NORRARA.Visual.TextBox()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.DocumentTextBox = New NORRARA.Visual.TextBox()
        Me.DocumentCheckBox = New NORRARA.Visual.CheckBox()
        Me.AccountTextBox = New NORRARA.Visual.TextBox()
        Me.AccountLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.StartDateLabel = New System.Windows.Forms.Label()
        Me.PeriodLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.ClearLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.HelpLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.ProductLabel = New System.Windows.Forms.Label()
        Me.CustomerLabel = New System.Windows.Forms.Label()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.AccountLabel = New System.Windows.Forms.Label()
        Me.SetStartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.FromDateLabel = New System.Windows.Forms.Label()
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FilterGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'TypeCombo
        '
        Me.TypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo.Location = New System.Drawing.Point(3, 182)
        Me.TypeCombo.Name = "cbOrdenar"
        Me.TypeCombo.Size = New System.Drawing.Size(88, 21)
        Me.TypeCombo.TabIndex = 10
        Me.TypeCombo.TabStop = False
        Me.HelpTooltip.SetToolTip(Me.TypeCombo, "Característica principal do Filtro selecionado")
        '
        'FieldCombo
        '
        Me.FieldCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FieldCombo.Location = New System.Drawing.Point(3, 160)
        Me.FieldCombo.Name = "cbGrupo"
        Me.FieldCombo.Size = New System.Drawing.Size(88, 21)
        Me.FieldCombo.TabIndex = 8
        Me.FieldCombo.TabStop = False
        Me.HelpTooltip.SetToolTip(Me.FieldCombo, "Característica principal do Filtro selecionado")
        '
        'OperatorCombo
        '
        Me.OperatorCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OperatorCombo.Location = New System.Drawing.Point(3, 138)
        Me.OperatorCombo.Name = "cbMarca"
        Me.OperatorCombo.Size = New System.Drawing.Size(88, 21)
        Me.OperatorCombo.TabIndex = 6
        Me.OperatorCombo.TabStop = False
        Me.HelpTooltip.SetToolTip(Me.OperatorCombo, "Característica principal do Filtro selecionado")
        '
        'JoinCombo
        '
        Me.JoinCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JoinCombo.Location = New System.Drawing.Point(3, 116)
        Me.JoinCombo.Name = "cbTipo"
        Me.JoinCombo.Size = New System.Drawing.Size(88, 21)
        Me.JoinCombo.TabIndex = 4
        Me.JoinCombo.TabStop = False
        Me.HelpTooltip.SetToolTip(Me.JoinCombo, "Característica principal do Filtro selecionado")
        '
        'CaseSensitiveCheckBox
        '
        Me.CaseSensitiveCheckBox.AutoSize = True
        Me.CaseSensitiveCheckBox.Location = New System.Drawing.Point(222, 251)
        Me.CaseSensitiveCheckBox.Name = "cbUnidade"
        Me.CaseSensitiveCheckBox.Size = New System.Drawing.Size(264, 17)
        Me.CaseSensitiveCheckBox.TabIndex = 33
        Me.CaseSensitiveCheckBox.Text = "Apenas produtos com preços ou pesos diferentes."
        Me.HelpTooltip.SetToolTip(Me.CaseSensitiveCheckBox, "Marca se somente os produtos com preços diferentes ou unidades diferentes (embala" & _
        "gens diferentes ) serão mostrados.")
        '
        'IncludeInactiveCheckBox
        '
        Me.IncludeInactiveCheckBox.AutoSize = True
        Me.IncludeInactiveCheckBox.Location = New System.Drawing.Point(312, 318)
        Me.IncludeInactiveCheckBox.Name = "cbAtivo"
        Me.IncludeInactiveCheckBox.Size = New System.Drawing.Size(120, 17)
        Me.IncludeInactiveCheckBox.TabIndex = 43
        Me.IncludeInactiveCheckBox.Text = "Somente os ativos"
        Me.HelpTooltip.SetToolTip(Me.IncludeInactiveCheckBox, "Marca a exibição de apenas os produtos certificados como Ativos, desmarcar mostra" & _
        " todos os registros.")
        Me.IncludeInactiveCheckBox.Visible = False
        '
        'IncludeArchivedCheckBox
        '
        Me.IncludeArchivedCheckBox.AutoSize = True
        Me.IncludeArchivedCheckBox.Location = New System.Drawing.Point(93, 318)
        Me.IncludeArchivedCheckBox.Name = "cbEstoque"
        Me.IncludeArchivedCheckBox.Size = New System.Drawing.Size(202, 17)
        Me.IncludeArchivedCheckBox.TabIndex = 42
        Me.IncludeArchivedCheckBox.Text = "Mostrar apenas Disponíveis (+0)"
        Me.HelpTooltip.SetToolTip(Me.IncludeArchivedCheckBox, "Estabelece a exibição apenas dos Estoques Positivos")
        Me.IncludeArchivedCheckBox.Visible = False
        '
        'ViewButton
        '
        Me.ViewButton.Location = New System.Drawing.Point(565, 12)
        Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ViewButton.Name = "btVisualizar"
        Me.ViewButton.TabIndex = 1
        '
        'EndDateLabel
        '
        Me.EndDateLabel.AutoSize = True
        Me.EndDateLabel.Location = New System.Drawing.Point(-1, 251)
        Me.EndDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EndDateLabel.Name = "lbDescricao"
        Me.EndDateLabel.Size = New System.Drawing.Size(91, 13)
        Me.EndDateLabel.TabIndex = 27
        Me.EndDateLabel.Text = "Relação por seção:"
        Me.EndDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HelpTooltip.SetToolTip(Me.EndDateLabel, "Permite uma busca por sequencia de letras contidas em qualquer parte da descrição" & _
        " ou referências do produto.")
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(176, 203)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = "btSecao"
        Me.QuickSearchButton.TabIndex = 24
        Me.QuickSearchButton.TabStop = False
        '
        'CodeTextBox
        '
        Me.CodeTextBox.Location = New System.Drawing.Point(198, 204)
        Me.CodeTextBox.MaxLength = 0
        Me.CodeTextBox.Name = "tbSecao"
        Me.CodeTextBox.ReadOnly = True
        Me.CodeTextBox.Size = New System.Drawing.Size(280, 20)
        Me.CodeTextBox.TabIndex = 25
        Me.CodeTextBox.TabStop = False
        '
        'ValueTextBox
        '
        Me.ValueTextBox.Location = New System.Drawing.Point(93, 138)
        Me.ValueTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ValueTextBox.MaxLength = 50
        Me.ValueTextBox.Name = "tbCodigoFim"
        Me.ValueTextBox.Size = New System.Drawing.Size(124, 20)
        Me.ValueTextBox.TabIndex = 7
        '
        'SecondValueTextBox
        '
        Me.SecondValueTextBox.Location = New System.Drawing.Point(93, 116)
        Me.SecondValueTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondValueTextBox.MaxLength = 40
        Me.SecondValueTextBox.Name = "tbCodigo"
        Me.SecondValueTextBox.Size = New System.Drawing.Size(124, 20)
        Me.SecondValueTextBox.TabIndex = 5
        '
        'SortCombo
        '
        Me.SortCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SortCombo.Location = New System.Drawing.Point(312, 160)
        Me.SortCombo.Name = "cbTipoData"
        Me.SortCombo.Size = New System.Drawing.Size(166, 21)
        Me.SortCombo.TabIndex = 18
        '
        'ActiveCheckBox
        '
        Me.ActiveCheckBox.AutoSize = True
        Me.ActiveCheckBox.Location = New System.Drawing.Point(93, 252)
        Me.ActiveCheckBox.Name = "cbUsarData"
        Me.ActiveCheckBox.Size = New System.Drawing.Size(261, 17)
        Me.ActiveCheckBox.TabIndex = 32
        Me.ActiveCheckBox.Text = "Habilitar cláusula de Data em qualquer consulta."
        Me.ActiveCheckBox.Visible = False
        '
        'ExactMatchCheckBox
        '
        Me.ExactMatchCheckBox.AutoSize = True
        Me.ExactMatchCheckBox.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ExactMatchCheckBox.Location = New System.Drawing.Point(241, 184)
        Me.ExactMatchCheckBox.Name = "cbUsarCodigo"
        Me.ExactMatchCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.ExactMatchCheckBox.TabIndex = 19
        Me.ExactMatchCheckBox.Text = "Usar . ? *"
        '
        'ReportCombo
        '
        Me.ReportCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ReportCombo.Location = New System.Drawing.Point(93, 248)
        Me.ReportCombo.Name = "cbPrecoOferta"
        Me.ReportCombo.Size = New System.Drawing.Size(124, 21)
        Me.ReportCombo.TabIndex = 31
        '
        'ClearSearchButton
        '
        Me.ClearSearchButton.Location = New System.Drawing.Point(176, 182)
        Me.ClearSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ClearSearchButton.Name = "btPrecoOferta"
        Me.ClearSearchButton.TabIndex = 12
        Me.ClearSearchButton.TabStop = False
        '
        'StatusCombo
        '
        Me.StatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusCombo.Location = New System.Drawing.Point(312, 138)
        Me.StatusCombo.Name = "cbPreco"
        Me.StatusCombo.Size = New System.Drawing.Size(166, 21)
        Me.StatusCombo.TabIndex = 16
        '
        'FilterTextBox
        '
        Me.FilterTextBox.Location = New System.Drawing.Point(198, 273)
        Me.FilterTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FilterTextBox.MaxLength = 0
        Me.FilterTextBox.Name = "tbDescricao"
        Me.FilterTextBox.ReadOnly = True
        Me.FilterTextBox.Size = New System.Drawing.Size(277, 20)
        Me.FilterTextBox.TabIndex = 37
        Me.FilterTextBox.TabStop = False
        Me.FilterTextBox.Visible = False
        '
        'OptionsList
        '
        Me.OptionsList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OptionsList.Location = New System.Drawing.Point(483, 126)
        Me.OptionsList.Name = "lvPromo"
        Me.OptionsList.Size = New System.Drawing.Size(206, 184)
        Me.OptionsList.TabIndex = 45
        '
        'SelectProductButton
        '
        Me.SelectProductButton.Location = New System.Drawing.Point(176, 272)
        Me.SelectProductButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SelectProductButton.Name = "btMarca"
        Me.SelectProductButton.TabIndex = 36
        Me.SelectProductButton.TabStop = False
        Me.SelectProductButton.Visible = False
        '
        'ProductNameTextBox
        '
        Me.ProductNameTextBox.CaracterEspecialPermitir = ""
        Me.ProductNameTextBox.Location = New System.Drawing.Point(93, 273)
        Me.ProductNameTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ProductNameTextBox.MaxLength = 9
        Me.ProductNameTextBox.Name = "tbMarca"
        Me.ProductNameTextBox.Size = New System.Drawing.Size(82, 20)
        Me.ProductNameTextBox.TabIndex = 35
        Me.ProductNameTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiros
        Me.ProductNameTextBox.Visible = False
        '
        'CustomerCodeTextBox
        '
        Me.CustomerCodeTextBox.Location = New System.Drawing.Point(198, 294)
        Me.CustomerCodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CustomerCodeTextBox.MaxLength = 0
        Me.CustomerCodeTextBox.Name = "tbNCM"
        Me.CustomerCodeTextBox.ReadOnly = True
        Me.CustomerCodeTextBox.Size = New System.Drawing.Size(277, 20)
        Me.CustomerCodeTextBox.TabIndex = 41
        Me.CustomerCodeTextBox.TabStop = False
        Me.CustomerCodeTextBox.Visible = False
        '
        'SelectCustomerButton
        '
        Me.SelectCustomerButton.Location = New System.Drawing.Point(176, 293)
        Me.SelectCustomerButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SelectCustomerButton.Name = "btNCM"
        Me.SelectCustomerButton.TabIndex = 40
        Me.SelectCustomerButton.TabStop = False
        Me.SelectCustomerButton.Visible = False
        '
        'CustomerNameTextBox
        '
        Me.CustomerNameTextBox.CaracterEspecialPermitir = ""
        Me.CustomerNameTextBox.Location = New System.Drawing.Point(93, 294)
        Me.CustomerNameTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CustomerNameTextBox.MaxLength = 9
        Me.CustomerNameTextBox.Name = "tbNCMReduzido"
        Me.CustomerNameTextBox.Size = New System.Drawing.Size(82, 20)
        Me.CustomerNameTextBox.TabIndex = 39
        Me.CustomerNameTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiros
        Me.CustomerNameTextBox.Visible = False
        '
        'ResultsGrid
        '
        Me.ResultsGrid.AllowMoveRows = False
        Me.ResultsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultsGrid.AutoRedraw = True
        Me.ResultsGrid.Location = New System.Drawing.Point(6, 340)
        Me.ResultsGrid.Name = "fgConsulta"
        Me.ResultsGrid.ShowLineNumbers = True
        Me.ResultsGrid.Size = New System.Drawing.Size(683, 97)
        Me.ResultsGrid.TabIndex = 0
        '
        'ResultsCountLabel
        '
        Me.ResultsCountLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ResultsCountLabel.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResultsCountLabel.ForeColor = System.Drawing.Color.Gray
        Me.ResultsCountLabel.Location = New System.Drawing.Point(141, 373)
        Me.ResultsCountLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ResultsCountLabel.Name = "lbFornec"
        Me.ResultsCountLabel.Size = New System.Drawing.Size(412, 31)
        Me.ResultsCountLabel.TabIndex = 1
        Me.ResultsCountLabel.Text = "NENHUM FORNECEDOR CADASTRADO."
        Me.ResultsCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CategoryCombo
        '
        Me.CategoryCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CategoryCombo.Location = New System.Drawing.Point(312, 116)
        Me.CategoryCombo.Name = "cbReceita"
        Me.CategoryCombo.Size = New System.Drawing.Size(166, 21)
        Me.CategoryCombo.TabIndex = 14
        '
        'SortOrderCombo
        '
        Me.SortOrderCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SortOrderCombo.Location = New System.Drawing.Point(93, 3)
        Me.SortOrderCombo.Name = "cbCorredor"
        Me.SortOrderCombo.Size = New System.Drawing.Size(598, 21)
        Me.SortOrderCombo.TabIndex = 1
        '
        'ResultsList
        '
        Me.ResultsList.CheckBoxes = True
        Me.ResultsList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ResultColumnHeader})
        Me.ResultsList.FullRowSelect = True
        Me.ResultsList.Location = New System.Drawing.Point(93, 27)
        Me.ResultsList.Name = "lvFornec"
        Me.ResultsList.Size = New System.Drawing.Size(598, 76)
        Me.ResultsList.TabIndex = 3
        Me.ResultsList.View = System.Windows.Forms.View.Details
        '
        'ResultColumnHeader
        '
        Me.ResultColumnHeader.Text = "Descrição"
        Me.ResultColumnHeader.Width = 353
        '
        'FilterGroupBox
        '
        Me.FilterGroupBox.Controls.Add(Me.ViewButton)
        Me.FilterGroupBox.Controls.Add(Me.SearchButton)
        Me.FilterGroupBox.Controls.Add(Me.CloseButton)
        Me.FilterGroupBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FilterGroupBox.Location = New System.Drawing.Point(0, 443)
        Me.FilterGroupBox.Name = "gbPesquisaRap"
        Me.FilterGroupBox.Padding = New System.Windows.Forms.Padding(0)
        Me.FilterGroupBox.Size = New System.Drawing.Size(694, 42)
        Me.FilterGroupBox.TabIndex = 2
        Me.FilterGroupBox.TabStop = False
        '
        'SearchButton
        '
        Me.SearchButton.Location = New System.Drawing.Point(501, 12)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SearchButton.Name = "btConsultar"
        Me.SearchButton.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(629, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "btFechar"
        Me.CloseButton.TabIndex = 2
        '
        'DateFilterTextBox
        '
        Me.DateFilterTextBox.CaracterEspecialPermitir = ""
        Me.DateFilterTextBox.Location = New System.Drawing.Point(93, 182)
        Me.DateFilterTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DateFilterTextBox.MaxLength = 12
        Me.DateFilterTextBox.Name = "tbCorredor"
        Me.DateFilterTextBox.Size = New System.Drawing.Size(82, 20)
        Me.DateFilterTextBox.TabIndex = 11
        Me.DateFilterTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiros
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDatePicker.Location = New System.Drawing.Point(312, 182)
        Me.StartDatePicker.Name = "dtpDatainicial"
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 20
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDatePicker.Location = New System.Drawing.Point(396, 182)
        Me.EndDatePicker.Name = "dtpDatafinal"
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 21
        '
        'DocumentTextBox
        '
        Me.DocumentTextBox.CaracterEspecialPermitir = ""
        Me.DocumentTextBox.Location = New System.Drawing.Point(93, 160)
        Me.DocumentTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DocumentTextBox.MaxLength = 20
        Me.DocumentTextBox.Name = "tbReceita"
        Me.DocumentTextBox.Size = New System.Drawing.Size(103, 20)
        Me.DocumentTextBox.TabIndex = 9
        Me.DocumentTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiros
        '
        'DocumentCheckBox
        '
        Me.DocumentCheckBox.AutoSize = True
        Me.DocumentCheckBox.Location = New System.Drawing.Point(93, 228)
        Me.DocumentCheckBox.Name = "cbNovo"
        Me.DocumentCheckBox.Size = New System.Drawing.Size(237, 17)
        Me.DocumentCheckBox.TabIndex = 26
        Me.DocumentCheckBox.Text = "Mostrar apenas os Novos (últimos 5 dias)"
        '
        'AccountTextBox
        '
        Me.AccountTextBox.CaracterEspecialPermitir = ""
        Me.AccountTextBox.Location = New System.Drawing.Point(93, 204)
        Me.AccountTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.AccountTextBox.MaxLength = 10
        Me.AccountTextBox.Name = "tbTipo"
        Me.AccountTextBox.Size = New System.Drawing.Size(82, 20)
        Me.AccountTextBox.TabIndex = 23
        Me.AccountTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiros
        '
        'AccountLinkLabel
        '
        Me.AccountLinkLabel.AutoSize = True
        Me.AccountLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AccountLinkLabel.Location = New System.Drawing.Point(57, 207)
        Me.AccountLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.AccountLinkLabel.Name = "btReceita"
        Me.AccountLinkLabel.Size = New System.Drawing.Size(33, 13)
        Me.AccountLinkLabel.TabIndex = 22
        Me.AccountLinkLabel.Text = "Grupo"
        Me.AccountLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StartDateLabel
        '
        Me.StartDateLabel.AutoSize = True
        Me.StartDateLabel.Location = New System.Drawing.Point(260, 163)
        Me.StartDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StartDateLabel.Name = "Label1"
        Me.StartDateLabel.Size = New System.Drawing.Size(49, 13)
        Me.StartDateLabel.TabIndex = 17
        Me.StartDateLabel.Text = "Estoque:"
        Me.StartDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PeriodLinkLabel
        '
        Me.PeriodLinkLabel.AutoSize = True
        Me.PeriodLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PeriodLinkLabel.Location = New System.Drawing.Point(10, 277)
        Me.PeriodLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodLinkLabel.Name = "btMarcas"
        Me.PeriodLinkLabel.Size = New System.Drawing.Size(80, 13)
        Me.PeriodLinkLabel.TabIndex = 34
        Me.PeriodLinkLabel.Text = "Fabricante / Cód."
        Me.PeriodLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.PeriodLinkLabel.Visible = False
        '
        'ClearLinkLabel
        '
        Me.ClearLinkLabel.AutoSize = True
        Me.ClearLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClearLinkLabel.Location = New System.Drawing.Point(44, 298)
        Me.ClearLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ClearLinkLabel.Name = "btTipo"
        Me.ClearLinkLabel.Size = New System.Drawing.Size(46, 13)
        Me.ClearLinkLabel.TabIndex = 38
        Me.ClearLinkLabel.Text = "NBM Cod"
        Me.ClearLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ClearLinkLabel.Visible = False
        '
        'HelpLinkLabel
        '
        Me.HelpLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HelpLinkLabel.Location = New System.Drawing.Point(483, 111)
        Me.HelpLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HelpLinkLabel.Name = "btGrupo"
        Me.HelpLinkLabel.Size = New System.Drawing.Size(40, 19)
        Me.HelpLinkLabel.TabIndex = 44
        Me.HelpLinkLabel.Text = "Grupo"
        '
        'ProductLabel
        '
        Me.ProductLabel.AutoSize = True
        Me.ProductLabel.Location = New System.Drawing.Point(269, 119)
        Me.ProductLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ProductLabel.Name = "btSubGrupo"
        Me.ProductLabel.Size = New System.Drawing.Size(40, 13)
        Me.ProductLabel.TabIndex = 13
        Me.ProductLabel.Text = "Tipo(s):"
        Me.ProductLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CustomerLabel
        '
        Me.CustomerLabel.AutoSize = True
        Me.CustomerLabel.Location = New System.Drawing.Point(281, 141)
        Me.CustomerLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CustomerLabel.Name = "lbG"
        Me.CustomerLabel.Size = New System.Drawing.Size(28, 13)
        Me.CustomerLabel.TabIndex = 15
        Me.CustomerLabel.Text = "Preço"
        Me.CustomerLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StatusLabel
        '
        Me.StatusLabel.Location = New System.Drawing.Point(21, 27)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = "lbM"
        Me.StatusLabel.Size = New System.Drawing.Size(67, 19)
        Me.StatusLabel.TabIndex = 2
        Me.StatusLabel.Text = "Ordem"
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AccountLabel
        '
        Me.AccountLabel.Location = New System.Drawing.Point(21, 3)
        Me.AccountLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.AccountLabel.Name = "lbS"
        Me.AccountLabel.Size = New System.Drawing.Size(67, 19)
        Me.AccountLabel.TabIndex = 0
        Me.AccountLabel.Text = "Seção"
        Me.AccountLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SetStartDatePicker
        '
        Me.SetStartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.SetStartDatePicker.Location = New System.Drawing.Point(395, 226)
        Me.SetStartDatePicker.Name = "lbT"
        Me.SetStartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.SetStartDatePicker.TabIndex = 27
        '
        'FromDateLabel
        '
        Me.FromDateLabel.AutoSize = True
        Me.FromDateLabel.Location = New System.Drawing.Point(328, 229)
        Me.FromDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FromDateLabel.Name = "Label2"
        Me.FromDateLabel.Size = New System.Drawing.Size(64, 13)
        Me.FromDateLabel.TabIndex = 47
        Me.FromDateLabel.Text = "Apartir Data"
        Me.FromDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportForm2
        '
        Me.AcceptButton = Me.SearchButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 485)
        Me.Controls.Add(Me.FromDateLabel)
        Me.Controls.Add(Me.SetStartDatePicker)
        Me.Controls.Add(Me.ResultsCountLabel)
        Me.Controls.Add(Me.ResultsGrid)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.TypeCombo)
        Me.Controls.Add(Me.FieldCombo)
        Me.Controls.Add(Me.ValueTextBox)
        Me.Controls.Add(Me.OperatorCombo)
        Me.Controls.Add(Me.SecondValueTextBox)
        Me.Controls.Add(Me.JoinCombo)
        Me.Controls.Add(Me.SortCombo)
        Me.Controls.Add(Me.ActiveCheckBox)
        Me.Controls.Add(Me.ExactMatchCheckBox)
        Me.Controls.Add(Me.ReportCombo)
        Me.Controls.Add(Me.ClearSearchButton)
        Me.Controls.Add(Me.IncludeInactiveCheckBox)
        Me.Controls.Add(Me.IncludeArchivedCheckBox)
        Me.Controls.Add(Me.StatusCombo)
        Me.Controls.Add(Me.FilterTextBox)
        Me.Controls.Add(Me.OptionsList)
        Me.Controls.Add(Me.SelectProductButton)
        Me.Controls.Add(Me.ProductNameTextBox)
        Me.Controls.Add(Me.CustomerCodeTextBox)
        Me.Controls.Add(Me.SelectCustomerButton)
        Me.Controls.Add(Me.CustomerNameTextBox)
        Me.Controls.Add(Me.CategoryCombo)
        Me.Controls.Add(Me.SortOrderCombo)
        Me.Controls.Add(Me.ResultsList)
        Me.Controls.Add(Me.FilterGroupBox)
        Me.Controls.Add(Me.DateFilterTextBox)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.DocumentTextBox)
        Me.Controls.Add(Me.DocumentCheckBox)
        Me.Controls.Add(Me.AccountTextBox)
        Me.Controls.Add(Me.AccountLinkLabel)
        Me.Controls.Add(Me.StartDateLabel)
        Me.Controls.Add(Me.EndDateLabel)
        Me.Controls.Add(Me.PeriodLinkLabel)
        Me.Controls.Add(Me.ClearLinkLabel)
        Me.Controls.Add(Me.HelpLinkLabel)
        Me.Controls.Add(Me.ProductLabel)
        Me.Controls.Add(Me.CustomerLabel)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.AccountLabel)
        Me.Controls.Add(Me.CaseSensitiveCheckBox)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 524)
        Me.Name = "ProdutosConsultar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Consultar Estoque"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FilterGroupBox.ResumeLayout(False)
        Me.FilterGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ' Controls InitializeComponent creates, declared here (no file declared them).
    Friend WithEvents CategoryCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SetStartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents FromDateLabel As System.Windows.Forms.Label
    ' Controls the code uses that the designer did not build (another version of the screen).
    Friend WithEvents SupplierCombo As System.Windows.Forms.ComboBox
    Friend WithEvents CustomerIdTextBox As System.Windows.Forms.TextBox
End Class
