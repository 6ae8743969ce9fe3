Partial Public NotInheritable Class QueryForm20
    Inherits System.Windows.Forms.Form

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryForm20))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HintTips = New System.Windows.Forms.ToolTip(Me._components)
        Me.FieldCombo = New System.Windows.Forms.ComboBox()
        Me.PreviewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.CityLabel = New System.Windows.Forms.Label()
        Me.NoteLabel = New System.Windows.Forms.Label()
        Me.FilterCheck = New NORRARA.Visual.CheckBox()
        Me.SearchText = New System.Windows.Forms.TextBox()
        Me.CodeSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CodeText = New NORRARA.Visual.TextBox()
        Me.NameSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.DocumentSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.NameText = New NORRARA.Visual.TextBox()
        Me.DocumentText = New NORRARA.Visual.TextBox()
        Me.CityText = New NORRARA.Visual.TextBox()
        Me.CitySearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.PhoneText = New System.Windows.Forms.TextBox()
        Me.StatusCombo = New System.Windows.Forms.ComboBox()
        Me.TypeCombo = New System.Windows.Forms.ComboBox()
        Me.OrderCombo = New System.Windows.Forms.ComboBox()
        Me.EmailText = New NORRARA.Visual.TextBox()
        Me.EmailSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.FromText = New System.Windows.Forms.TextBox()
        Me.ToText = New System.Windows.Forms.TextBox()
        Me.AmountText = New NORRARA.Visual.TextBox()
        Me.DescriptionText = New System.Windows.Forms.TextBox()
        Me.MaxAmountText = New System.Windows.Forms.TextBox()
        Me.PeriodCombo = New System.Windows.Forms.ComboBox()
        Me.NoteText = New System.Windows.Forms.TextBox()
        Me.ResultList = New NORRARA.Visual.ListView()
        Me.ResultColumn = New System.Windows.Forms.ColumnHeader()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.ResultGrid = New NORRARA.Visual.FlexGrid()
        Me.ResultCountLabel = New System.Windows.Forms.Label()
        Me.FilterGroup = New System.Windows.Forms.GroupBox()
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.ClearLink = New NORRARA.Visual.LinkLabel()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.NameLink = New NORRARA.Visual.LinkLabel()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.DocumentLabel = New System.Windows.Forms.Label()
        Me.AdvancedLink = New NORRARA.Visual.LinkLabel()
        Me.PhoneLabel = New System.Windows.Forms.Label()
        Me.EmailLabel = New System.Windows.Forms.Label()
        Me.FromLabel = New System.Windows.Forms.Label()
        Me.MaxAmountLabel = New System.Windows.Forms.Label()
        Me.AmountLabel = New System.Windows.Forms.Label()
        Me.PeriodLabel = New System.Windows.Forms.Label()
        Me.ValueBox = New NORRARA.Visual.TextBox()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.MonthCheckBox = New NORRARA.Visual.CheckBox()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FilterGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'FieldCombo
        '
        Me.FieldCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FieldCombo.Location = New System.Drawing.Point(99, 118)
        Me.FieldCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.FieldCombo.Name = "cbo_Nacionalidade"
        Me.FieldCombo.Size = New System.Drawing.Size(103, 21)
        Me.FieldCombo.TabIndex = 5
        Me.FieldCombo.TabStop = False
        Me.HintTips.SetToolTip(Me.FieldCombo, "Tipo de Cadastro definido como Pessoa Física.")
        '
        'PreviewButton
        '
        Me.PreviewButton.Location = New System.Drawing.Point(564, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.PreviewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.PreviewButton.Name = "btn_Localizar"
        Me.PreviewButton.TabIndex = 1
        '
        'CityLabel
        '
        Me.CityLabel.AutoSize = True
        Me.CityLabel.Location = New System.Drawing.Point(517, 254)
        Me.CityLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CityLabel.Name = "lbl_txt_Classificacao"
        Me.CityLabel.Size = New System.Drawing.Size(59, 13)
        Me.CityLabel.TabIndex = 42
        Me.CityLabel.Text = "Classif:"
        Me.CityLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HintTips.SetToolTip(Me.CityLabel, "Data de Inclusão do cadastro no sistema.")
        '
        'NoteLabel
        '
        Me.NoteLabel.AutoSize = True
        Me.NoteLabel.Location = New System.Drawing.Point(16, 121)
        Me.NoteLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NoteLabel.Name = "lbl_Periodo"
        Me.NoteLabel.Size = New System.Drawing.Size(80, 13)
        Me.NoteLabel.TabIndex = 4
        Me.NoteLabel.Text = "Nacionalidade:"
        Me.NoteLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HintTips.SetToolTip(Me.NoteLabel, "Lugar de Nascimento para pessoas estrangeiras ou nascida no exterior.")
        '
        'FilterCheck
        '
        Me.FilterCheck.AutoSize = True
        Me.FilterCheck.Location = New System.Drawing.Point(486, 210)
        Me.FilterCheck.Name = "chk_PeriodoAte"
        Me.FilterCheck.Size = New System.Drawing.Size(177, 17)
        Me.FilterCheck.TabIndex = 41
        Me.FilterCheck.Text = "Incluir itens Inativos/Excluídos"
        '
        'SearchText
        '
        Me.SearchText.Location = New System.Drawing.Point(204, 141)
        Me.SearchText.Margin = New System.Windows.Forms.Padding(1)
        Me.SearchText.MaxLength = 0
        Me.SearchText.Name = "txt_Valor"
        Me.SearchText.ReadOnly = True
        Me.SearchText.Size = New System.Drawing.Size(225, 20)
        Me.SearchText.TabIndex = 10
        Me.SearchText.TabStop = False
        '
        'CodeSearchButton
        '
        Me.CodeSearchButton.Location = New System.Drawing.Point(182, 140)
        Me.CodeSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeSearchButton.Name = "btn_BuscarSexo"
        Me.CodeSearchButton.TabIndex = 9
        Me.CodeSearchButton.TabStop = False
        '
        'CodeText
        '
        Me.CodeText.CaracterEspecialPermitir = Global.Microsoft.VisualBasic.ChrW(39)
        Me.CodeText.Location = New System.Drawing.Point(99, 141)
        Me.CodeText.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeText.MaxLength = 10
        Me.CodeText.Name = "txt_Sexo"
        Me.CodeText.Size = New System.Drawing.Size(82, 20)
        Me.CodeText.TabIndex = 8
        Me.CodeText.TipoDados = NORRARA.Visual.TiposDados.NumeroInteiro
        '
        'NameSearchButton
        '
        Me.NameSearchButton.Location = New System.Drawing.Point(287, 206)
        Me.NameSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.NameSearchButton.Name = "btn_BuscarClassificacao"
        Me.NameSearchButton.TabIndex = 23
        Me.NameSearchButton.TabStop = False
        '
        'DocumentSearchButton
        '
        Me.DocumentSearchButton.Location = New System.Drawing.Point(182, 206)
        Me.DocumentSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.DocumentSearchButton.Name = "btn_BuscarTipoCadastro"
        Me.DocumentSearchButton.TabIndex = 21
        Me.DocumentSearchButton.TabStop = False
        '
        'NameText
        '
        Me.NameText.CaracterEspecialPermitir = Global.Microsoft.VisualBasic.ChrW(39)
        Me.NameText.Location = New System.Drawing.Point(204, 207)
        Me.NameText.MaxLength = 10
        Me.NameText.Name = "txt_Classificacao"
        Me.NameText.Size = New System.Drawing.Size(82, 20)
        Me.NameText.TabIndex = 22
        Me.NameText.TipoDados = NORRARA.Visual.TiposDados.NumeroInteiro
        '
        'DocumentText
        '
        Me.DocumentText.CaracterEspecialPermitir = Global.Microsoft.VisualBasic.ChrW(39)
        Me.DocumentText.Location = New System.Drawing.Point(99, 207)
        Me.DocumentText.Margin = New System.Windows.Forms.Padding(1)
        Me.DocumentText.MaxLength = 10
        Me.DocumentText.Name = "txt_TipoCadastro"
        Me.DocumentText.Size = New System.Drawing.Size(82, 20)
        Me.DocumentText.TabIndex = 20
        Me.DocumentText.TipoDados = NORRARA.Visual.TiposDados.NumeroInteiro
        '
        'CityText
        '
        Me.CityText.CaracterEspecialPermitir = Global.Microsoft.VisualBasic.ChrW(39)
        Me.CityText.Location = New System.Drawing.Point(99, 185)
        Me.CityText.Margin = New System.Windows.Forms.Padding(1)
        Me.CityText.MaxLength = 10
        Me.CityText.Name = "txt_Fantasia"
        Me.CityText.Size = New System.Drawing.Size(82, 20)
        Me.CityText.TabIndex = 16
        Me.CityText.TipoDados = NORRARA.Visual.TiposDados.NumeroInteiro
        '
        'CitySearchButton
        '
        Me.CitySearchButton.Location = New System.Drawing.Point(182, 184)
        Me.CitySearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CitySearchButton.Name = "btn_BuscarFantasia"
        Me.CitySearchButton.TabIndex = 17
        Me.CitySearchButton.TabStop = False
        '
        'PhoneText
        '
        Me.PhoneText.Location = New System.Drawing.Point(204, 185)
        Me.PhoneText.Margin = New System.Windows.Forms.Padding(1)
        Me.PhoneText.MaxLength = 0
        Me.PhoneText.Name = "lbl_txt_Sexo"
        Me.PhoneText.ReadOnly = True
        Me.PhoneText.Size = New System.Drawing.Size(225, 20)
        Me.PhoneText.TabIndex = 18
        Me.PhoneText.TabStop = False
        '
        'StatusCombo
        '
        Me.StatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusCombo.Location = New System.Drawing.Point(326, 251)
        Me.StatusCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.StatusCombo.Name = "lbl_txt_TipoCadastro"
        Me.StatusCombo.Size = New System.Drawing.Size(103, 21)
        Me.StatusCombo.TabIndex = 30
        '
        'TypeCombo
        '
        Me.TypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo.Location = New System.Drawing.Point(99, 251)
        Me.TypeCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.TypeCombo.Name = "txt_CPF"
        Me.TypeCombo.Size = New System.Drawing.Size(166, 21)
        Me.TypeCombo.TabIndex = 28
        '
        'OrderCombo
        '
        Me.OrderCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OrderCombo.Location = New System.Drawing.Point(579, 251)
        Me.OrderCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.OrderCombo.Name = StringResources.GetCachedString(1275623968)
        Me.OrderCombo.Size = New System.Drawing.Size(103, 21)
        Me.OrderCombo.TabIndex = 43
        '
        'EmailText
        '
        Me.EmailText.CaracterEspecialPermitir = Global.Microsoft.VisualBasic.ChrW(39)
        Me.EmailText.Location = New System.Drawing.Point(99, 163)
        Me.EmailText.Margin = New System.Windows.Forms.Padding(1)
        Me.EmailText.MaxLength = 10
        Me.EmailText.Name = "txt_CodPessoa"
        Me.EmailText.Size = New System.Drawing.Size(82, 20)
        Me.EmailText.TabIndex = 12
        Me.EmailText.TipoDados = NORRARA.Visual.TiposDados.NumeroInteiro
        '
        'EmailSearchButton
        '
        Me.EmailSearchButton.Location = New System.Drawing.Point(182, 162)
        Me.EmailSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.EmailSearchButton.Name = "btn_BuscarCodPessoa"
        Me.EmailSearchButton.TabIndex = 13
        Me.EmailSearchButton.TabStop = False
        '
        'FromText
        '
        Me.FromText.Location = New System.Drawing.Point(204, 163)
        Me.FromText.Margin = New System.Windows.Forms.Padding(1)
        Me.FromText.MaxLength = 0
        Me.FromText.Name = "txt_CNPJ"
        Me.FromText.ReadOnly = True
        Me.FromText.Size = New System.Drawing.Size(225, 20)
        Me.FromText.TabIndex = 14
        Me.FromText.TabStop = False
        '
        'ToText
        '
        Me.ToText.Location = New System.Drawing.Point(486, 119)
        Me.ToText.Margin = New System.Windows.Forms.Padding(1)
        Me.ToText.MaxLength = 40
        Me.ToText.Name = "txt_RG"
        Me.ToText.Size = New System.Drawing.Size(196, 20)
        Me.ToText.TabIndex = 32
        '
        'AmountText
        '
        Me.AmountText.CaracterEspecialPermitir = Global.Microsoft.VisualBasic.ChrW(39)
        Me.AmountText.Location = New System.Drawing.Point(486, 185)
        Me.AmountText.Margin = New System.Windows.Forms.Padding(1)
        Me.AmountText.MaxLength = 8
        Me.AmountText.Name = "txt_Razao"
        Me.AmountText.Size = New System.Drawing.Size(82, 20)
        Me.AmountText.TabIndex = 38
        Me.AmountText.TipoDados = NORRARA.Visual.TiposDados.NumeroInteiro
        '
        'DescriptionText
        '
        Me.DescriptionText.Location = New System.Drawing.Point(486, 163)
        Me.DescriptionText.Margin = New System.Windows.Forms.Padding(1)
        Me.DescriptionText.MaxLength = 30
        Me.DescriptionText.Name = "txt_txt_Nome"
        Me.DescriptionText.Size = New System.Drawing.Size(196, 20)
        Me.DescriptionText.TabIndex = 36
        '
        'MaxAmountText
        '
        Me.MaxAmountText.Location = New System.Drawing.Point(486, 141)
        Me.MaxAmountText.Margin = New System.Windows.Forms.Padding(1)
        Me.MaxAmountText.MaxLength = 20
        Me.MaxAmountText.Name = "txt_txt_Razao"
        Me.MaxAmountText.Size = New System.Drawing.Size(196, 20)
        Me.MaxAmountText.TabIndex = 34
        '
        'PeriodCombo
        '
        Me.PeriodCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PeriodCombo.Location = New System.Drawing.Point(99, 12)
        Me.PeriodCombo.Name = "lbl_txt_CNPJ"
        Me.PeriodCombo.Size = New System.Drawing.Size(583, 21)
        Me.PeriodCombo.TabIndex = 1
        '
        'NoteText
        '
        Me.NoteText.Location = New System.Drawing.Point(204, 119)
        Me.NoteText.Margin = New System.Windows.Forms.Padding(1)
        Me.NoteText.MaxLength = 40
        Me.NoteText.Name = "txt_txt_Fantasia"
        Me.NoteText.Size = New System.Drawing.Size(225, 20)
        Me.NoteText.TabIndex = 6
        '
        'ResultList
        '
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ResultColumn})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(99, 36)
        Me.ResultList.Name = "dtp_Grupo"
        Me.ResultList.Size = New System.Drawing.Size(583, 79)
        Me.ResultList.TabIndex = 3
        Me.ResultList.View = System.Windows.Forms.View.Details
        '
        'ResultColumn
        '
        Me.ResultColumn.Text = "Classificações"
        Me.ResultColumn.Width = 353
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDatePicker.Location = New System.Drawing.Point(204, 229)
        Me.StartDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.StartDatePicker.Name = "dtp_DataCadastro"
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 26
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDatePicker.Location = New System.Drawing.Point(120, 229)
        Me.EndDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.EndDatePicker.Name = "dtp_DataCadastroAte"
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 25
        '
        'ResultGrid
        '
        Me.ResultGrid.AllowMoveRows = False
        Me.ResultGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultGrid.Location = New System.Drawing.Point(6, 276)
        Me.ResultGrid.Name = "grd_Pesquisa"
        Me.ResultGrid.ShowLineNumbers = True
        Me.ResultGrid.Size = New System.Drawing.Size(682, 154)
        Me.ResultGrid.TabIndex = 44
        '
        'ResultCountLabel
        '
        Me.ResultCountLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ResultCountLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResultCountLabel.ForeColor = System.Drawing.Color.Gray
        Me.ResultCountLabel.Location = New System.Drawing.Point(141, 338)
        Me.ResultCountLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ResultCountLabel.Name = "lbl_txt_Telefone"
        Me.ResultCountLabel.Size = New System.Drawing.Size(412, 31)
        Me.ResultCountLabel.TabIndex = 45
        Me.ResultCountLabel.Text = "Informe uma ou mais condições para pesquisar…"
        Me.ResultCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FilterGroup
        '
        Me.FilterGroup.Controls.Add(Me.PreviewButton)
        Me.FilterGroup.Controls.Add(Me.QueryButton)
        Me.FilterGroup.Controls.Add(Me.CloseButton)
        Me.FilterGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FilterGroup.Location = New System.Drawing.Point(0, 433)
        Me.FilterGroup.Name = "GroupBox1"
        Me.FilterGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.FilterGroup.Size = New System.Drawing.Size(694, 42)
        Me.FilterGroup.TabIndex = 46
        Me.FilterGroup.TabStop = False
        '
        'QueryButton
        '
        Me.QueryButton.Location = New System.Drawing.Point(500, 12)
        Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.QueryButton.Name = "dbr_Inferior"
        Me.QueryButton.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(628, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "btn_Fechar"
        Me.CloseButton.TabIndex = 2
        '
        'ClearLink
        '
        Me.ClearLink.AutoSize = True
        Me.ClearLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClearLink.Location = New System.Drawing.Point(60, 143)
        Me.ClearLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ClearLink.Name = "btn_LiberarInativoEstrangeiro"
        Me.ClearLink.Size = New System.Drawing.Size(36, 13)
        Me.ClearLink.TabIndex = 7
        Me.ClearLink.Text = "Sexo:"
        Me.ClearLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(29, 210)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = "lbl_txt_RG"
        Me.CodeLabel.Size = New System.Drawing.Size(67, 13)
        Me.CodeLabel.TabIndex = 19
        Me.CodeLabel.Text = "Tipo Cadast."
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NameLink
        '
        Me.NameLink.AutoSize = True
        Me.NameLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NameLink.Location = New System.Drawing.Point(19, 188)
        Me.NameLink.Margin = New System.Windows.Forms.Padding(0)
        Me.NameLink.Name = "btn_LiberarFantasia"
        Me.NameLink.Size = New System.Drawing.Size(77, 13)
        Me.NameLink.TabIndex = 15
        Me.NameLink.Text = "Nome Fantasia:"
        Me.NameLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Location = New System.Drawing.Point(274, 254)
        Me.NameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NameLabel.Name = "lbl_txt_Razao"
        Me.NameLabel.Size = New System.Drawing.Size(49, 13)
        Me.NameLabel.TabIndex = 29
        Me.NameLabel.Text = "T. Cadast:"
        Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DocumentLabel
        '
        Me.DocumentLabel.AutoSize = True
        Me.DocumentLabel.Location = New System.Drawing.Point(70, 254)
        Me.DocumentLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DocumentLabel.Name = "lbl_Nacionalidade"
        Me.DocumentLabel.Size = New System.Drawing.Size(28, 13)
        Me.DocumentLabel.TabIndex = 27
        Me.DocumentLabel.Text = "CPF:"
        Me.DocumentLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AdvancedLink
        '
        Me.AdvancedLink.AutoSize = True
        Me.AdvancedLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AdvancedLink.Location = New System.Drawing.Point(2, 166)
        Me.AdvancedLink.Margin = New System.Windows.Forms.Padding(0)
        Me.AdvancedLink.Name = "lbl_txt_CPF"
        Me.AdvancedLink.Size = New System.Drawing.Size(94, 13)
        Me.AdvancedLink.TabIndex = 11
        Me.AdvancedLink.Text = "Cód. Pessoa:"
        Me.AdvancedLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PhoneLabel
        '
        Me.PhoneLabel.AutoSize = True
        Me.PhoneLabel.Location = New System.Drawing.Point(456, 122)
        Me.PhoneLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PhoneLabel.Name = "lbl_txt_CodPessoa"
        Me.PhoneLabel.Size = New System.Drawing.Size(27, 13)
        Me.PhoneLabel.TabIndex = 31
        Me.PhoneLabel.Text = "RG:"
        Me.PhoneLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EmailLabel
        '
        Me.EmailLabel.AutoSize = True
        Me.EmailLabel.Location = New System.Drawing.Point(455, 188)
        Me.EmailLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmailLabel.Name = "lbl_Nome"
        Me.EmailLabel.Size = New System.Drawing.Size(28, 13)
        Me.EmailLabel.TabIndex = 37
        Me.EmailLabel.Text = "Sobr:"
        Me.EmailLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FromLabel
        '
        Me.FromLabel.AutoSize = True
        Me.FromLabel.Location = New System.Drawing.Point(443, 166)
        Me.FromLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FromLabel.Name = "lbl_PeriodoAte"
        Me.FromLabel.Size = New System.Drawing.Size(40, 13)
        Me.FromLabel.TabIndex = 35
        Me.FromLabel.Text = "Razão:"
        Me.FromLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MaxAmountLabel
        '
        Me.MaxAmountLabel.AutoSize = True
        Me.MaxAmountLabel.Location = New System.Drawing.Point(443, 144)
        Me.MaxAmountLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.MaxAmountLabel.Name = StringResources.GetCachedString(1276939382)
        Me.MaxAmountLabel.Size = New System.Drawing.Size(40, 13)
        Me.MaxAmountLabel.TabIndex = 33
        Me.MaxAmountLabel.Text = StringResources.GetCachedString(1276304972)
        Me.MaxAmountLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AmountLabel
        '
        Me.AmountLabel.AutoSize = True
        Me.AmountLabel.Location = New System.Drawing.Point(32, 36)
        Me.AmountLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.AmountLabel.Name = StringResources.GetCachedString(1276826385)
        Me.AmountLabel.Size = New System.Drawing.Size(64, 13)
        Me.AmountLabel.TabIndex = 2
        Me.AmountLabel.Text = StringResources.GetCachedString(1276826466)
        Me.AmountLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PeriodLabel
        '
        Me.PeriodLabel.AutoSize = True
        Me.PeriodLabel.Location = New System.Drawing.Point(48, 15)
        Me.PeriodLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodLabel.Name = StringResources.GetCachedString(1276826481)
        Me.PeriodLabel.Size = New System.Drawing.Size(48, 13)
        Me.PeriodLabel.TabIndex = 0
        Me.PeriodLabel.Text = StringResources.GetCachedString(1276826439)
        Me.PeriodLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ValueBox
        '
        Me.ValueBox.CaracterEspecialPermitir = Global.Microsoft.VisualBasic.ChrW(39)
        Me.ValueBox.Location = New System.Drawing.Point(641, 185)
        Me.ValueBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ValueBox.MaxLength = 2
        Me.ValueBox.Name = "txt_TelefoneDDD"
        Me.ValueBox.Size = New System.Drawing.Size(41, 20)
        Me.ValueBox.TabIndex = 40
        Me.ValueBox.TipoDados = NORRARA.Visual.TiposDados.NumeroInteiro
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Location = New System.Drawing.Point(617, 188)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = "lbl_txt_CodPais"
        Me.StatusLabel.Size = New System.Drawing.Size(21, 13)
        Me.StatusLabel.TabIndex = 39
        Me.StatusLabel.Text = "DDD"
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MonthCheckBox
        '
        Me.MonthCheckBox.AutoSize = True
        Me.MonthCheckBox.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.MonthCheckBox.Location = New System.Drawing.Point(13, 231)
        Me.MonthCheckBox.Name = "grp_Ate"
        Me.MonthCheckBox.Size = New System.Drawing.Size(103, 17)
        Me.MonthCheckBox.TabIndex = 24
        Me.MonthCheckBox.Text = "Data Cadastro:"
        '
        'QueryForm20
        '
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.MonthCheckBox)
        Me.Controls.Add(Me.ValueBox)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.ResultCountLabel)
        Me.Controls.Add(Me.ResultGrid)
        Me.Controls.Add(Me.FilterCheck)
        Me.Controls.Add(Me.FieldCombo)
        Me.Controls.Add(Me.SearchText)
        Me.Controls.Add(Me.CodeSearchButton)
        Me.Controls.Add(Me.CodeText)
        Me.Controls.Add(Me.NameSearchButton)
        Me.Controls.Add(Me.DocumentSearchButton)
        Me.Controls.Add(Me.NameText)
        Me.Controls.Add(Me.DocumentText)
        Me.Controls.Add(Me.CityText)
        Me.Controls.Add(Me.CitySearchButton)
        Me.Controls.Add(Me.PhoneText)
        Me.Controls.Add(Me.StatusCombo)
        Me.Controls.Add(Me.TypeCombo)
        Me.Controls.Add(Me.OrderCombo)
        Me.Controls.Add(Me.EmailText)
        Me.Controls.Add(Me.EmailSearchButton)
        Me.Controls.Add(Me.FromText)
        Me.Controls.Add(Me.ToText)
        Me.Controls.Add(Me.AmountText)
        Me.Controls.Add(Me.DescriptionText)
        Me.Controls.Add(Me.MaxAmountText)
        Me.Controls.Add(Me.PeriodCombo)
        Me.Controls.Add(Me.NoteText)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.FilterGroup)
        Me.Controls.Add(Me.ClearLink)
        Me.Controls.Add(Me.CodeLabel)
        Me.Controls.Add(Me.NameLink)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.DocumentLabel)
        Me.Controls.Add(Me.CityLabel)
        Me.Controls.Add(Me.AdvancedLink)
        Me.Controls.Add(Me.PhoneLabel)
        Me.Controls.Add(Me.EmailLabel)
        Me.Controls.Add(Me.FromLabel)
        Me.Controls.Add(Me.MaxAmountLabel)
        Me.Controls.Add(Me.AmountLabel)
        Me.Controls.Add(Me.PeriodLabel)
        Me.Controls.Add(Me.NoteLabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "QueryForm20"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Busca Rápida - Cadastro de Pessoas"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FilterGroup.ResumeLayout(False)
        Me.FilterGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

        ' Handlers of the code pieces that nothing else wires.
        AddHandler Me.QueryButton.Click, AddressOf Me.OnGenerateClicked
        AddHandler Me.PreviewButton.Click, AddressOf Me.OnPreviewClicked
        AddHandler Me.CodeSearchButton.Click, AddressOf Me.OnBrowseDefault
        AddHandler Me.CitySearchButton.Click, AddressOf Me.OnBrowseTarget
        AddHandler Me.NameSearchButton.Click, AddressOf Me.OnBrowseCheckFile
        AddHandler Me.DocumentSearchButton.Click, AddressOf Me.OnBrowseOutput
        AddHandler Me.EmailSearchButton.Click, AddressOf Me.OnBrowseExtra
        AddHandler Me.TypeCombo.SelectedIndexChanged, AddressOf Me.OnRefreshOptions
        AddHandler Me.MonthCheckBox.CheckedChanged, AddressOf Me.OnDateFilterToggled
    End Sub

    Friend WithEvents FieldCombo As System.Windows.Forms.ComboBox
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents CityLabel As System.Windows.Forms.Label
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents FilterCheck As NORRARA.Visual.CheckBox
    Friend WithEvents SearchText As System.Windows.Forms.TextBox
    Friend WithEvents CodeSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeText As NORRARA.Visual.TextBox
    Friend WithEvents NameSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DocumentSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NameText As NORRARA.Visual.TextBox
    Friend WithEvents DocumentText As NORRARA.Visual.TextBox
    Friend WithEvents CityText As NORRARA.Visual.TextBox
    Friend WithEvents CitySearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents PhoneText As System.Windows.Forms.TextBox
    Friend WithEvents StatusCombo As System.Windows.Forms.ComboBox
    Friend WithEvents TypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents OrderCombo As System.Windows.Forms.ComboBox
    Friend WithEvents EmailText As NORRARA.Visual.TextBox
    Friend WithEvents EmailSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents FromText As System.Windows.Forms.TextBox
    Friend WithEvents ToText As System.Windows.Forms.TextBox
    Friend WithEvents AmountText As NORRARA.Visual.TextBox
    Friend WithEvents DescriptionText As System.Windows.Forms.TextBox
    Friend WithEvents MaxAmountText As System.Windows.Forms.TextBox
    Friend WithEvents PeriodCombo As System.Windows.Forms.ComboBox
    Friend WithEvents NoteText As System.Windows.Forms.TextBox
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents ResultColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents ResultCountLabel As System.Windows.Forms.Label
    Friend WithEvents FilterGroup As System.Windows.Forms.GroupBox
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ClearLink As NORRARA.Visual.LinkLabel
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents NameLink As NORRARA.Visual.LinkLabel
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents DocumentLabel As System.Windows.Forms.Label
    Friend WithEvents AdvancedLink As NORRARA.Visual.LinkLabel
    Friend WithEvents PhoneLabel As System.Windows.Forms.Label
    Friend WithEvents EmailLabel As System.Windows.Forms.Label
    Friend WithEvents FromLabel As System.Windows.Forms.Label
    Friend WithEvents MaxAmountLabel As System.Windows.Forms.Label
    Friend WithEvents AmountLabel As System.Windows.Forms.Label
    Friend WithEvents PeriodLabel As System.Windows.Forms.Label
    Friend WithEvents ValueBox As NORRARA.Visual.TextBox
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents MonthCheckBox As NORRARA.Visual.CheckBox
    ' Accessors the code pieces of the form call (each hands out the designer control named in it).
    Public Function GetAmountText() As NORRARA.Visual.TextBox
        Return Me.AmountText
    End Function
    Public Function GetCityLabel() As System.Windows.Forms.Label
        Return Me.CityLabel
    End Function
    Public Function GetCitySearchButton() As NORRARA.Visual.ButtonPesqRapida
        Return Me.CitySearchButton
    End Function
    Public Function GetCityText() As NORRARA.Visual.TextBox
        Return Me.CityText
    End Function
    Public Function GetClearLink() As NORRARA.Visual.LinkLabel
        Return Me.ClearLink
    End Function
    Public Function GetCodeSearchButton() As NORRARA.Visual.ButtonPesqRapida
        Return Me.CodeSearchButton
    End Function
    Public Function GetCodeText() As NORRARA.Visual.TextBox
        Return Me.CodeText
    End Function
    Public Function GetContactText() As NORRARA.Visual.TextBox
        Return Me.ReferenceText
    End Function
    Public Function GetDateFilterCheck() As NORRARA.Visual.CheckBox
        Return Me.MonthCheckBox
    End Function
    Public Function GetDateRangeCheck() As NORRARA.Visual.CheckBox
        Return Me.MonthCheckBox
    End Function
    Public Function GetDescriptionText() As System.Windows.Forms.TextBox
        Return Me.DescriptionText
    End Function
    Public Function GetDocumentSearchButton() As NORRARA.Visual.ButtonPesqRapida
        Return Me.DocumentSearchButton
    End Function
    Public Function GetDocumentText() As NORRARA.Visual.TextBox
        Return Me.DocumentText
    End Function
    Public Function GetEmailSearchButton() As NORRARA.Visual.ButtonPesqRapida
        Return Me.EmailSearchButton
    End Function
    Public Function GetEmailText() As NORRARA.Visual.TextBox
        Return Me.EmailText
    End Function
    Public Function GetEndDatePicker() As System.Windows.Forms.DateTimePicker
        Return Me.EndDatePicker
    End Function
    Public Function GetFilterCheck() As NORRARA.Visual.CheckBox
        Return Me.FilterCheck
    End Function
    Public Function GetFinalDatePicker() As System.Windows.Forms.DateTimePicker
        Return Me.EndDatePicker
    End Function
    Public Function GetFromText() As System.Windows.Forms.TextBox
        Return Me.FromText
    End Function
    Public Function GetMaxAmountText() As System.Windows.Forms.TextBox
        Return Me.MaxAmountText
    End Function
    Public Function GetNameLabel() As System.Windows.Forms.Label
        Return Me.NameLabel
    End Function
    Public Function GetNameLink() As NORRARA.Visual.LinkLabel
        Return Me.NameLink
    End Function
    Public Function GetNameSearchButton() As NORRARA.Visual.ButtonPesqRapida
        Return Me.NameSearchButton
    End Function
    Public Function GetNameText() As NORRARA.Visual.TextBox
        Return Me.NameText
    End Function
    Public Function GetNoteText() As System.Windows.Forms.TextBox
        Return Me.NoteText
    End Function
    Public Function GetOrderCombo() As System.Windows.Forms.ComboBox
        Return Me.OrderCombo
    End Function
    Public Function GetPeriodCombo() As System.Windows.Forms.ComboBox
        Return Me.PeriodCombo
    End Function
    Public Function GetPeriodLabel() As System.Windows.Forms.Label
        Return Me.PeriodLabel
    End Function
    Public Function GetPhoneText() As System.Windows.Forms.TextBox
        Return Me.PhoneText
    End Function
    Public Function GetResultGrid() As NORRARA.Visual.FlexGrid
        Return Me.ResultGrid
    End Function
    Public Function GetResultList() As NORRARA.Visual.ListView
        Return Me.ResultList
    End Function
    Public Function GetSearchModeCombo() As System.Windows.Forms.ComboBox
        Return Me.FieldCombo
    End Function
    Public Function GetSearchText() As System.Windows.Forms.TextBox
        Return Me.SearchText
    End Function
    Public Function GetSignCombo() As System.Windows.Forms.ComboBox
        Return Me.FieldCombo
    End Function
    Public Function GetSortCombo() As System.Windows.Forms.ComboBox
        Return Me.OrderCombo
    End Function
    Public Function GetStatusCombo() As System.Windows.Forms.ComboBox
        Return Me.StatusCombo
    End Function
    Public Function GetToDatePicker() As System.Windows.Forms.DateTimePicker
        Return Me.EndDatePicker
    End Function
    Public Function GetToText() As System.Windows.Forms.TextBox
        Return Me.ToText
    End Function
    Public Function GetTradeNameText() As NORRARA.Visual.TextBox
        Return Me.ReferenceText
    End Function
    Public Function GetTypeCombo() As System.Windows.Forms.ComboBox
        Return Me.TypeCombo
    End Function
    Public Function GetValueBox() As NORRARA.Visual.TextBox
        Return Me.ValueBox
    End Function
    Public Sub SetResultList(ByVal value As NORRARA.Visual.ListView)
        Me.ResultList = value
    End Sub
    Public Function GetNumberText() As System.Windows.Forms.TextBox
        Return Me.MinAmountText
    End Function
    Public Function GetEmailLink() As NORRARA.Visual.LinkLabel
        Return Me.AdvancedLink
    End Function
End Class
