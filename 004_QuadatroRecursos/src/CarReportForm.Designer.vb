Partial Public NotInheritable Class CarReportForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CarReportForm))
        Me.InfoToolTip = New System.Windows.Forms.ToolTip(Me._components)
        Me.ConfirmButton = New System.Windows.Forms.Button()
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.AllOptionRadio = New System.Windows.Forms.RadioButton()
        Me.FilterOptionRadio = New System.Windows.Forms.RadioButton()
        Me.CodeTextBox = New System.Windows.Forms.TextBox()
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.FilterComboBox = New System.Windows.Forms.ComboBox()
        Me.DescriptionTextBox = New NORRARA.Visual.TextBox()
        Me.ItemsCheckedList = New System.Windows.Forms.CheckedListBox()
        Me.ExemptionCheckBox = New NORRARA.Visual.CheckBox()
        Me.StatusComboBox = New System.Windows.Forms.ComboBox()
        Me.FilterTextBox = New NORRARA.Visual.TextBox()
        Me.SecondQuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ValueTextBox = New System.Windows.Forms.TextBox()
        Me.NameTextBox = New NORRARA.Visual.TextBox()
        Me.ThirdQuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.NumberTextBox = New System.Windows.Forms.TextBox()
        Me.PeriodComboBox = New System.Windows.Forms.ComboBox()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.InvoicesListView = New NORRARA.Visual.ListView()
        Me.DateColumn = New System.Windows.Forms.ColumnHeader()
        Me.ResultsGrid = New NORRARA.Visual.FlexGrid()
        Me.NoResultsLabel = New System.Windows.Forms.Label()
        Me.FiltersGroup = New System.Windows.Forms.GroupBox()
        Me.SearchButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.SearchTextBox = New NORRARA.Visual.TextBox()
        Me.HelpLink = New NORRARA.Visual.LinkLabel()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.SelectAllLink = New NORRARA.Visual.LinkLabel()
        Me.TypeLabel = New System.Windows.Forms.Label()
        Me.ClearAllLink = New NORRARA.Visual.LinkLabel()
        Me.InvertLink = New NORRARA.Visual.LinkLabel()
        Me.ExportLink = New NORRARA.Visual.LinkLabel()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.ValueLabel = New System.Windows.Forms.Label()
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FiltersGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'ConfirmButton
        '
        Me.ConfirmButton.AutoSize = True
        Me.ConfirmButton.Location = New System.Drawing.Point(483, 226)
        Me.ConfirmButton.Name = "npt"
        Me.ConfirmButton.Size = New System.Drawing.Size(65, 23)
        Me.ConfirmButton.TabIndex = 26
        Me.ConfirmButton.Text = "&Pesq. Nota"
        Me.InfoToolTip.SetToolTip(Me.ConfirmButton, "Consulta Avançada da Nota Fiscal Cadastrada")
        '
        'ViewButton
        '
        Me.ViewButton.Location = New System.Drawing.Point(564, 12)
        Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ViewButton.Name = "opv"
        Me.ViewButton.TabIndex = 1
        '
        'AllOptionRadio
        '
        Me.AllOptionRadio.AutoSize = True
        Me.AllOptionRadio.Checked = True
        Me.AllOptionRadio.Location = New System.Drawing.Point(552, 229)
        Me.AllOptionRadio.Name = "nph"
        Me.AllOptionRadio.Size = New System.Drawing.Size(50, 17)
        Me.AllOptionRadio.TabIndex = 27
        Me.AllOptionRadio.TabStop = True
        Me.AllOptionRadio.Text = "Cont."
        '
        'FilterOptionRadio
        '
        Me.FilterOptionRadio.AutoSize = True
        Me.FilterOptionRadio.Location = New System.Drawing.Point(603, 229)
        Me.FilterOptionRadio.Name = "npj"
        Me.FilterOptionRadio.Size = New System.Drawing.Size(59, 17)
        Me.FilterOptionRadio.TabIndex = 28
        Me.FilterOptionRadio.TabStop = True
        Me.FilterOptionRadio.Text = "Pesq.R."
        '
        'CodeTextBox
        '
        Me.CodeTextBox.Location = New System.Drawing.Point(238, 155)
        Me.CodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeTextBox.MaxLength = 0
        Me.CodeTextBox.Name = "omd"
        Me.CodeTextBox.ReadOnly = True
        Me.CodeTextBox.Size = New System.Drawing.Size(243, 20)
        Me.CodeTextBox.TabIndex = 15
        Me.CodeTextBox.TabStop = False
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(215, 154)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = "ome"
        Me.QuickSearchButton.TabIndex = 14
        Me.QuickSearchButton.TabStop = False
        '
        'FilterComboBox
        '
        Me.FilterComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FilterComboBox.Location = New System.Drawing.Point(111, 199)
        Me.FilterComboBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FilterComboBox.Name = "ojz"
        Me.FilterComboBox.Size = New System.Drawing.Size(166, 21)
        Me.FilterComboBox.TabIndex = 22
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.CaracterEspecialPermitir = String.Empty
        Me.DescriptionTextBox.Location = New System.Drawing.Point(111, 228)
        Me.DescriptionTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DescriptionTextBox.Name = "okc"
        Me.DescriptionTextBox.Size = New System.Drawing.Size(370, 20)
        Me.DescriptionTextBox.TabIndex = 25
        Me.DescriptionTextBox.TipoDados = NORRARA.Visual.TiposDados.String
        '
        'ItemsCheckedList
        '
        Me.ItemsCheckedList.Location = New System.Drawing.Point(485, 129)
        Me.ItemsCheckedList.Name = "oka"
        Me.ItemsCheckedList.Size = New System.Drawing.Size(203, 94)
        Me.ItemsCheckedList.TabIndex = 30
        '
        'ExemptionCheckBox
        '
        Me.ExemptionCheckBox.AutoSize = True
        Me.ExemptionCheckBox.Location = New System.Drawing.Point(354, 201)
        Me.ExemptionCheckBox.Name = "oko"
        Me.ExemptionCheckBox.Size = New System.Drawing.Size(117, 17)
        Me.ExemptionCheckBox.TabIndex = 23
        Me.ExemptionCheckBox.Text = "Isenção Pis/Cofins"
        '
        'StatusComboBox
        '
        Me.StatusComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusComboBox.Location = New System.Drawing.Point(354, 177)
        Me.StatusComboBox.Margin = New System.Windows.Forms.Padding(1)
        Me.StatusComboBox.Name = "ole"
        Me.StatusComboBox.Size = New System.Drawing.Size(127, 21)
        Me.StatusComboBox.TabIndex = 20
        '
        'FilterTextBox
        '
        Me.FilterTextBox.CaracterEspecialPermitir = String.Empty
        Me.FilterTextBox.Location = New System.Drawing.Point(111, 133)
        Me.FilterTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FilterTextBox.MaxLength = 10
        Me.FilterTextBox.Name = "ojw"
        Me.FilterTextBox.Size = New System.Drawing.Size(82, 20)
        Me.FilterTextBox.TabIndex = 9
        Me.FilterTextBox.TipoDados = NORRARA.Visual.TiposDados.String
        '
        'SecondQuickSearchButton
        '
        Me.SecondQuickSearchButton.Location = New System.Drawing.Point(194, 132)
        Me.SecondQuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondQuickSearchButton.Name = "ojv"
        Me.SecondQuickSearchButton.TabIndex = 10
        Me.SecondQuickSearchButton.TabStop = False
        '
        'ValueTextBox
        '
        Me.ValueTextBox.Location = New System.Drawing.Point(217, 133)
        Me.ValueTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ValueTextBox.MaxLength = 0
        Me.ValueTextBox.Name = "oju"
        Me.ValueTextBox.ReadOnly = True
        Me.ValueTextBox.Size = New System.Drawing.Size(264, 20)
        Me.ValueTextBox.TabIndex = 11
        Me.ValueTextBox.TabStop = False
        '
        'NameTextBox
        '
        Me.NameTextBox.CaracterEspecialPermitir = String.Empty
        Me.NameTextBox.Location = New System.Drawing.Point(111, 111)
        Me.NameTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NameTextBox.MaxLength = 10
        Me.NameTextBox.Name = "oil"
        Me.NameTextBox.Size = New System.Drawing.Size(82, 20)
        Me.NameTextBox.TabIndex = 5
        Me.NameTextBox.TipoDados = NORRARA.Visual.TiposDados.String
        '
        'ThirdQuickSearchButton
        '
        Me.ThirdQuickSearchButton.Location = New System.Drawing.Point(194, 110)
        Me.ThirdQuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ThirdQuickSearchButton.Name = "oik"
        Me.ThirdQuickSearchButton.TabIndex = 6
        Me.ThirdQuickSearchButton.TabStop = False
        '
        'NumberTextBox
        '
        Me.NumberTextBox.Location = New System.Drawing.Point(217, 111)
        Me.NumberTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NumberTextBox.MaxLength = 0
        Me.NumberTextBox.Name = "oij"
        Me.NumberTextBox.ReadOnly = True
        Me.NumberTextBox.Size = New System.Drawing.Size(264, 20)
        Me.NumberTextBox.TabIndex = 7
        Me.NumberTextBox.TabStop = False
        '
        'PeriodComboBox
        '
        Me.PeriodComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PeriodComboBox.Location = New System.Drawing.Point(111, 3)
        Me.PeriodComboBox.Name = "omp"
        Me.PeriodComboBox.Size = New System.Drawing.Size(577, 21)
        Me.PeriodComboBox.TabIndex = 1
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDatePicker.Location = New System.Drawing.Point(195, 177)
        Me.StartDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.StartDatePicker.Name = "pfu"
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 18
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDatePicker.Location = New System.Drawing.Point(111, 177)
        Me.EndDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.EndDatePicker.Name = "ole"
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 17
        '
        'InvoicesListView
        '
        Me.InvoicesListView.CheckBoxes = True
        Me.InvoicesListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.DateColumn})
        Me.InvoicesListView.FullRowSelect = True
        Me.InvoicesListView.Location = New System.Drawing.Point(111, 27)
        Me.InvoicesListView.Name = "okk"
        Me.InvoicesListView.Size = New System.Drawing.Size(577, 79)
        Me.InvoicesListView.TabIndex = 3
        Me.InvoicesListView.View = System.Windows.Forms.View.Details
        '
        'DateColumn
        '
        Me.DateColumn.Text = "Lista de Notas Fiscais"
        Me.DateColumn.Width = 353
        '
        'ResultsGrid
        '
        Me.ResultsGrid.AllowMoveRows = False
        Me.ResultsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultsGrid.Location = New System.Drawing.Point(6, 257)
        Me.ResultsGrid.Name = "oeb"
        Me.ResultsGrid.ShowLineNumbers = True
        Me.ResultsGrid.Size = New System.Drawing.Size(682, 170)
        Me.ResultsGrid.TabIndex = 31
        '
        'NoResultsLabel
        '
        Me.NoResultsLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.NoResultsLabel.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NoResultsLabel.ForeColor = System.Drawing.Color.Gray
        Me.NoResultsLabel.Location = New System.Drawing.Point(141, 327)
        Me.NoResultsLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NoResultsLabel.Name = "od_"
        Me.NoResultsLabel.Size = New System.Drawing.Size(412, 31)
        Me.NoResultsLabel.TabIndex = 32
        Me.NoResultsLabel.Text = "NÃO FOI ENCONTRADO NENHUM RESULTADO !"
        Me.NoResultsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FiltersGroup
        '
        Me.FiltersGroup.Controls.Add(Me.ViewButton)
        Me.FiltersGroup.Controls.Add(Me.SearchButton)
        Me.FiltersGroup.Controls.Add(Me.CloseButton)
        Me.FiltersGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FiltersGroup.Location = New System.Drawing.Point(0, 433)
        Me.FiltersGroup.Name = "bfq"
        Me.FiltersGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.FiltersGroup.Size = New System.Drawing.Size(694, 42)
        Me.FiltersGroup.TabIndex = 33
        Me.FiltersGroup.TabStop = False
        '
        'SearchButton
        '
        Me.SearchButton.Location = New System.Drawing.Point(500, 12)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SearchButton.Name = "mkd"
        Me.SearchButton.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(628, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "mke"
        Me.CloseButton.TabIndex = 2
        '
        'SearchTextBox
        '
        Me.SearchTextBox.CaracterEspecialPermitir = String.Empty
        Me.SearchTextBox.Location = New System.Drawing.Point(111, 155)
        Me.SearchTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SearchTextBox.MaxLength = 13
        Me.SearchTextBox.Name = "omx"
        Me.SearchTextBox.Size = New System.Drawing.Size(103, 20)
        Me.SearchTextBox.TabIndex = 13
        Me.SearchTextBox.TipoDados = NORRARA.Visual.TiposDados.String
        '
        'HelpLink
        '
        Me.HelpLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HelpLink.Location = New System.Drawing.Point(-33, 155)
        Me.HelpLink.Margin = New System.Windows.Forms.Padding(0)
        Me.HelpLink.Name = "omw"
        Me.HelpLink.Size = New System.Drawing.Size(139, 19)
        Me.HelpLink.TabIndex = 12
        Me.HelpLink.Text = "No&me:"
        Me.HelpLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DateLabel
        '
        Me.DateLabel.Location = New System.Drawing.Point(57, 199)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateLabel.Name = "pir"
        Me.DateLabel.Size = New System.Drawing.Size(49, 19)
        Me.DateLabel.TabIndex = 21
        Me.DateLabel.Text = "Situação:"
        Me.DateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SelectAllLink
        '
        Me.SelectAllLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SelectAllLink.Location = New System.Drawing.Point(486, 114)
        Me.SelectAllLink.Margin = New System.Windows.Forms.Padding(0)
        Me.SelectAllLink.Name = "ojq"
        Me.SelectAllLink.Size = New System.Drawing.Size(40, 19)
        Me.SelectAllLink.TabIndex = 29
        Me.SelectAllLink.Text = "Telefone"
        '
        'TypeLabel
        '
        Me.TypeLabel.AutoSize = True
        Me.TypeLabel.Location = New System.Drawing.Point(275, 180)
        Me.TypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeLabel.Name = "oht"
        Me.TypeLabel.Size = New System.Drawing.Size(76, 13)
        Me.TypeLabel.TabIndex = 19
        Me.TypeLabel.Text = "Dt. Emissão:"
        Me.TypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ClearAllLink
        '
        Me.ClearAllLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClearAllLink.Location = New System.Drawing.Point(0, 228)
        Me.ClearAllLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ClearAllLink.Name = "olh"
        Me.ClearAllLink.Size = New System.Drawing.Size(106, 19)
        Me.ClearAllLink.TabIndex = 24
        Me.ClearAllLink.Text = "Observação:"
        Me.ClearAllLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'InvertLink
        '
        Me.InvertLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.InvertLink.Location = New System.Drawing.Point(39, 133)
        Me.InvertLink.Margin = New System.Windows.Forms.Padding(0)
        Me.InvertLink.Name = "oio"
        Me.InvertLink.Size = New System.Drawing.Size(67, 19)
        Me.InvertLink.TabIndex = 8
        Me.InvertLink.Text = "Código CE:"
        Me.InvertLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ExportLink
        '
        Me.ExportLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ExportLink.Location = New System.Drawing.Point(39, 111)
        Me.ExportLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ExportLink.Name = "oiq"
        Me.ExportLink.Size = New System.Drawing.Size(67, 19)
        Me.ExportLink.TabIndex = 4
        Me.ExportLink.Text = "Loja CNPJ:"
        Me.ExportLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.Location = New System.Drawing.Point(9, 177)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = "pbf"
        Me.CodeLabel.Size = New System.Drawing.Size(97, 19)
        Me.CodeLabel.TabIndex = 16
        Me.CodeLabel.Text = "Dt. Entrada/Saída:"
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NameLabel
        '
        Me.NameLabel.Location = New System.Drawing.Point(39, 27)
        Me.NameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NameLabel.Name = "oln"
        Me.NameLabel.Size = New System.Drawing.Size(67, 19)
        Me.NameLabel.TabIndex = 2
        Me.NameLabel.Text = "Encontradas:"
        Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ValueLabel
        '
        Me.ValueLabel.Location = New System.Drawing.Point(39, 3)
        Me.ValueLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ValueLabel.Name = "oma"
        Me.ValueLabel.Size = New System.Drawing.Size(67, 19)
        Me.ValueLabel.TabIndex = 0
        Me.ValueLabel.Text = "Fornecedor:"
        Me.ValueLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CarReportForm
        '
        Me.AcceptButton = Me.SearchButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.NoResultsLabel)
        Me.Controls.Add(Me.ResultsGrid)
        Me.Controls.Add(Me.ConfirmButton)
        Me.Controls.Add(Me.FilterOptionRadio)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.FilterComboBox)
        Me.Controls.Add(Me.DescriptionTextBox)
        Me.Controls.Add(Me.ItemsCheckedList)
        Me.Controls.Add(Me.ExemptionCheckBox)
        Me.Controls.Add(Me.StatusComboBox)
        Me.Controls.Add(Me.FilterTextBox)
        Me.Controls.Add(Me.SecondQuickSearchButton)
        Me.Controls.Add(Me.ValueTextBox)
        Me.Controls.Add(Me.NameTextBox)
        Me.Controls.Add(Me.ThirdQuickSearchButton)
        Me.Controls.Add(Me.NumberTextBox)
        Me.Controls.Add(Me.PeriodComboBox)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.InvoicesListView)
        Me.Controls.Add(Me.FiltersGroup)
        Me.Controls.Add(Me.SearchTextBox)
        Me.Controls.Add(Me.HelpLink)
        Me.Controls.Add(Me.DateLabel)
        Me.Controls.Add(Me.SelectAllLink)
        Me.Controls.Add(Me.TypeLabel)
        Me.Controls.Add(Me.ClearAllLink)
        Me.Controls.Add(Me.InvertLink)
        Me.Controls.Add(Me.ExportLink)
        Me.Controls.Add(Me.CodeLabel)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.ValueLabel)
        Me.Controls.Add(Me.AllOptionRadio)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "qj_"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Resultado da Pesquisa"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FiltersGroup.ResumeLayout(False)
        Me.FiltersGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

        ' Handlers of the code pieces that nothing else wires.
        AddHandler Me.SearchButton.Click, AddressOf Me.RunWithoutPrompt
        AddHandler Me.ViewButton.Click, AddressOf Me.RunWithPrompt
        AddHandler Me.PeriodComboBox.SelectedIndexChanged, AddressOf Me.PopulateQueryItems
        AddHandler Me.ConfirmButton.Click, AddressOf Me.ApplyButtonText
        AddHandler Me.NameTextBox.TextChanged, AddressOf Me.UpdateDescriptionFromCode
        AddHandler Me.ThirdQuickSearchButton.Click, AddressOf Me.OpenLookup
        AddHandler Me.ExportLink.LinkClicked, AddressOf Me.OnCodeLinkClicked
        AddHandler Me.FilterTextBox.TextChanged, AddressOf Me.UpdateNameFromCode
        AddHandler Me.SecondQuickSearchButton.Click, AddressOf Me.EditTextField
        AddHandler Me.InvertLink.LinkClicked, AddressOf Me.OnLookupLinkClicked
        AddHandler Me.SearchTextBox.TextChanged, AddressOf Me.LookupDescriptionOnChange
        AddHandler Me.QuickSearchButton.Click, AddressOf Me.PickTextBoxValue
        AddHandler Me.HelpLink.LinkClicked, AddressOf Me.OnLinkLabelClicked
    End Sub

    Friend WithEvents ConfirmButton As System.Windows.Forms.Button
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents AllOptionRadio As System.Windows.Forms.RadioButton
    Friend WithEvents FilterOptionRadio As System.Windows.Forms.RadioButton
    Friend WithEvents CodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents FilterComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DescriptionTextBox As NORRARA.Visual.TextBox
    Friend WithEvents ItemsCheckedList As System.Windows.Forms.CheckedListBox
    Friend WithEvents ExemptionCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents StatusComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents FilterTextBox As NORRARA.Visual.TextBox
    Friend WithEvents SecondQuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ValueTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NameTextBox As NORRARA.Visual.TextBox
    Friend WithEvents ThirdQuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NumberTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PeriodComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents InvoicesListView As NORRARA.Visual.ListView
    Friend WithEvents DateColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents NoResultsLabel As System.Windows.Forms.Label
    Friend WithEvents FiltersGroup As System.Windows.Forms.GroupBox
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents SearchTextBox As NORRARA.Visual.TextBox
    Friend WithEvents HelpLink As NORRARA.Visual.LinkLabel
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents SelectAllLink As NORRARA.Visual.LinkLabel
    Friend WithEvents TypeLabel As System.Windows.Forms.Label
    Friend WithEvents ClearAllLink As NORRARA.Visual.LinkLabel
    Friend WithEvents InvertLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ExportLink As NORRARA.Visual.LinkLabel
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents ValueLabel As System.Windows.Forms.Label

    ' The pieces name the designer's controls differently: the column list every report type fills
    ' and reads back (ReportsListView, ItemsListView, FilterListView) is InvoicesListView, the only
    ' list view InitializeComponent builds; the type-1 option (ExtraOptionsPanel, DetailCheckBox) is
    ' ExemptionCheckBox, the only check box it builds.
    Friend ReadOnly Property ReportsListView As NORRARA.Visual.ListView
        Get
            Return Me.InvoicesListView
        End Get
    End Property

    Friend ReadOnly Property ItemsListView As NORRARA.Visual.ListView
        Get
            Return Me.InvoicesListView
        End Get
    End Property

    Friend ReadOnly Property FilterListView As NORRARA.Visual.ListView
        Get
            Return Me.InvoicesListView
        End Get
    End Property

    Friend ReadOnly Property ExtraOptionsPanel As NORRARA.Visual.CheckBox
        Get
            Return Me.ExemptionCheckBox
        End Get
    End Property

    Friend ReadOnly Property DetailCheckBox As NORRARA.Visual.CheckBox
        Get
            Return Me.ExemptionCheckBox
        End Get
    End Property

End Class
