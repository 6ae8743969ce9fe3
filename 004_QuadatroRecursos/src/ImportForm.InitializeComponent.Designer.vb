Partial Public NotInheritable Class ImportForm
    Inherits System.Windows.Forms.Form

    'OBSERVAÇÃO: O procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImportForm))
        Me.Hints = New System.Windows.Forms.ToolTip(Me._components)
        Me.ConfirmButton = New System.Windows.Forms.Button()
        Me.DatePicker = New System.Windows.Forms.DateTimePicker()
        Me.ActiveCheck = New NORRARA.Visual.CheckBox()
        Me.SearchText = New System.Windows.Forms.TextBox()
        Me.MainTabs = New System.Windows.Forms.TabControl()
        Me.MainTab = New System.Windows.Forms.TabPage()
        Me.ItemGrid = New NORRARA.Visual.FlexGrid()
        Me.DetailsTab = New System.Windows.Forms.TabPage()
        Me.DetailsGroup = New System.Windows.Forms.GroupBox()
        Me.SetTypeCombo = New System.Windows.Forms.ComboBox()
        Me.GetCaptionLabel = New System.Windows.Forms.Label()
        Me.CodeText = New System.Windows.Forms.TextBox()
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.NameText = New NORRARA.Visual.TextBox()
        Me.PhoneText = New System.Windows.Forms.TextBox()
        Me.EmailText = New System.Windows.Forms.TextBox()
        Me.StreetText = New System.Windows.Forms.TextBox()
        Me.CityText = New System.Windows.Forms.TextBox()
        Me.StateText = New System.Windows.Forms.TextBox()
        Me.ZipText = New System.Windows.Forms.TextBox()
        Me.DocumentText = New NORRARA.Visual.TextBox()
        Me.RegistryText = New NORRARA.Visual.TextBox()
        Me.OwnerText = New NORRARA.Visual.TextBox()
        Me.NotesText = New System.Windows.Forms.TextBox()
        Me.LookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.LookupText = New NORRARA.Visual.TextBox()
        Me.HelpLink = New NORRARA.Visual.LinkLabel()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.PhoneLabel = New System.Windows.Forms.Label()
        Me.EmailLabel = New System.Windows.Forms.Label()
        Me.StreetLabel = New System.Windows.Forms.Label()
        Me.CityLabel = New System.Windows.Forms.Label()
        Me.StateLabel = New System.Windows.Forms.Label()
        Me.ZipLabel = New System.Windows.Forms.Label()
        Me.DocumentLabel = New System.Windows.Forms.Label()
        Me.ReportLink = New NORRARA.Visual.LinkLabel()
        Me.HistoryTab = New System.Windows.Forms.TabPage()
        Me.ReferenceText = New System.Windows.Forms.TextBox()
        Me.FilterText = New NORRARA.Visual.TextBox()
        Me.FilterCodeText = New NORRARA.Visual.TextBox()
        Me.FilterLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ObservationText = New System.Windows.Forms.TextBox()
        Me.SummaryText = New System.Windows.Forms.TextBox()
        Me.TagDescriptionText = New System.Windows.Forms.TextBox()
        Me.TagLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.SearchBox = New NORRARA.Visual.TextBox()
        Me.SearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.FilterBox = New NORRARA.Visual.TextBox()
        Me.StartDate = New System.Windows.Forms.DateTimePicker()
        Me.EndDate = New System.Windows.Forms.DateTimePicker()
        Me.FooterGroup = New System.Windows.Forms.GroupBox()
        Me.GetRunButton = New System.Windows.Forms.Button()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.SaveButton = New NORRARA.Visual.ButtonGravar()
        Me.NewButton = New NORRARA.Visual.ButtonNovo()
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir()
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior()
        Me.NextButton = New NORRARA.Visual.ButtonProximo()
        Me.LastButton = New NORRARA.Visual.ButtonUltimo()
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.PreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.LockButton = New NORRARA.Visual.ButtonBloquear()
        Me.StatusFlag = New NORRARA.Visual.InfoFlag()
        Me.AlertButton = New NORRARA.Visual.ButtonAlerta()
        Me.BlockedLabel = New System.Windows.Forms.Label()
        Me.TransitDateLabel = New System.Windows.Forms.Label()
        Me.ResponsibleLabel = New System.Windows.Forms.Label()
        Me.IssuerLink = New NORRARA.Visual.LinkLabel()
        Me.EventDateLabel = New System.Windows.Forms.Label()
        Me.OriginDateLabel = New System.Windows.Forms.Label()
        Me.WarehouseLink = New NORRARA.Visual.LinkLabel()
        Me.OutputTypeLabel = New System.Windows.Forms.Label()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.MainTabs.SuspendLayout()
        Me.MainTab.SuspendLayout()
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DetailsTab.SuspendLayout()
        Me.DetailsGroup.SuspendLayout()
        Me.HistoryTab.SuspendLayout()
        Me.FooterGroup.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ConfirmButton
        '
        Me.ConfirmButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConfirmButton.Location = New System.Drawing.Point(679, 3)
        Me.ConfirmButton.Name = "btnIrUltimo"
        Me.ConfirmButton.Size = New System.Drawing.Size(24, 24)
        Me.ConfirmButton.TabIndex = 61
        Me.Hints.SetToolTip(Me.ConfirmButton, "Salto para o último item")
        '
        'DatePicker
        '
        Me.DatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DatePicker.Location = New System.Drawing.Point(351, 99)
        Me.DatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.DatePicker.Name = "dtpImportarOPDet"
        Me.DatePicker.Size = New System.Drawing.Size(82, 20)
        Me.DatePicker.TabIndex = 24
        Me.DatePicker.Visible = False
        '
        'ActiveCheck
        '
        Me.ActiveCheck.AutoSize = True
        Me.ActiveCheck.Location = New System.Drawing.Point(130, 102)
        Me.ActiveCheck.Name = "btnImportarOPDet"
        Me.ActiveCheck.Size = New System.Drawing.Size(156, 17)
        Me.ActiveCheck.TabIndex = 22
        Me.ActiveCheck.Text = "Importar de Itens da OP na Etapa"
        '
        'SearchText
        '
        Me.SearchText.Location = New System.Drawing.Point(520, 34)
        Me.SearchText.Margin = New System.Windows.Forms.Padding(1)
        Me.SearchText.MaxLength = 10
        Me.SearchText.Name = "chkOpBloq"
        Me.SearchText.ReadOnly = True
        Me.SearchText.Size = New System.Drawing.Size(151, 20)
        Me.SearchText.TabIndex = 13
        Me.SearchText.TabStop = False
        Me.SearchText.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'MainTabs
        '
        Me.MainTabs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainTabs.Controls.Add(Me.MainTab)
        Me.MainTabs.Controls.Add(Me.DetailsTab)
        Me.MainTabs.Controls.Add(Me.HistoryTab)
        Me.MainTabs.ItemSize = New System.Drawing.Size(42, 18)
        Me.MainTabs.Location = New System.Drawing.Point(6, 125)
        Me.MainTabs.Name = "tbControle"
        Me.MainTabs.SelectedIndex = 1
        Me.MainTabs.Size = New System.Drawing.Size(731, 349)
        Me.MainTabs.TabIndex = 25
        '
        'MainTab
        '
        Me.MainTab.Controls.Add(Me.ItemGrid)
        Me.MainTab.Location = New System.Drawing.Point(4, 22)
        Me.MainTab.Name = "tbItens"
        Me.MainTab.Size = New System.Drawing.Size(723, 323)
        Me.MainTab.TabIndex = 0
        Me.MainTab.Text = "OP Detalhe"
        '
        'ItemGrid
        '
        Me.ItemGrid.AllowMoveRows = False
        Me.ItemGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ItemGrid.Location = New System.Drawing.Point(0, 0)
        Me.ItemGrid.Name = "vfgItens"
        Me.ItemGrid.ShowLineNumbers = True
        Me.ItemGrid.Size = New System.Drawing.Size(723, 323)
        Me.ItemGrid.TabIndex = 0
        '
        'DetailsTab
        '
        Me.DetailsTab.Controls.Add(Me.DetailsGroup)
        Me.DetailsTab.Location = New System.Drawing.Point(4, 22)
        Me.DetailsTab.Name = "tbReqCompra"
        Me.DetailsTab.Size = New System.Drawing.Size(723, 323)
        Me.DetailsTab.TabIndex = 1
        Me.DetailsTab.Text = "Req. de Compras"
        '
        'DetailsGroup
        '
        Me.DetailsGroup.Controls.Add(Me.SetTypeCombo)
        Me.DetailsGroup.Controls.Add(Me.GetCaptionLabel)
        Me.DetailsGroup.Controls.Add(Me.CodeText)
        Me.DetailsGroup.Controls.Add(Me.QuickSearchButton)
        Me.DetailsGroup.Controls.Add(Me.NameText)
        Me.DetailsGroup.Controls.Add(Me.PhoneText)
        Me.DetailsGroup.Controls.Add(Me.EmailText)
        Me.DetailsGroup.Controls.Add(Me.StreetText)
        Me.DetailsGroup.Controls.Add(Me.CityText)
        Me.DetailsGroup.Controls.Add(Me.StateText)
        Me.DetailsGroup.Controls.Add(Me.ZipText)
        Me.DetailsGroup.Controls.Add(Me.DocumentText)
        Me.DetailsGroup.Controls.Add(Me.RegistryText)
        Me.DetailsGroup.Controls.Add(Me.OwnerText)
        Me.DetailsGroup.Controls.Add(Me.NotesText)
        Me.DetailsGroup.Controls.Add(Me.LookupButton)
        Me.DetailsGroup.Controls.Add(Me.LookupText)
        Me.DetailsGroup.Controls.Add(Me.HelpLink)
        Me.DetailsGroup.Controls.Add(Me.CodeLabel)
        Me.DetailsGroup.Controls.Add(Me.NameLabel)
        Me.DetailsGroup.Controls.Add(Me.PhoneLabel)
        Me.DetailsGroup.Controls.Add(Me.EmailLabel)
        Me.DetailsGroup.Controls.Add(Me.StreetLabel)
        Me.DetailsGroup.Controls.Add(Me.CityLabel)
        Me.DetailsGroup.Controls.Add(Me.StateLabel)
        Me.DetailsGroup.Controls.Add(Me.ZipLabel)
        Me.DetailsGroup.Controls.Add(Me.DocumentLabel)
        Me.DetailsGroup.Controls.Add(Me.ReportLink)
        Me.DetailsGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailsGroup.Location = New System.Drawing.Point(0, 0)
        Me.DetailsGroup.Name = "gbReqCompNumerada"
        Me.DetailsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.DetailsGroup.Size = New System.Drawing.Size(723, 323)
        Me.DetailsGroup.TabIndex = 0
        Me.DetailsGroup.TabStop = False
        '
        'SetTypeCombo
        '
        Me.SetTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SetTypeCombo.Location = New System.Drawing.Point(95, 58)
        Me.SetTypeCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.SetTypeCombo.Name = "cbbReqCompTipo"
        Me.SetTypeCombo.Size = New System.Drawing.Size(307, 21)
        Me.SetTypeCombo.TabIndex = 9
        '
        'GetCaptionLabel
        '
        Me.GetCaptionLabel.AutoSize = True
        Me.GetCaptionLabel.Location = New System.Drawing.Point(23, 61)
        Me.GetCaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetCaptionLabel.Name = "lblReqCompTipo"
        Me.GetCaptionLabel.Size = New System.Drawing.Size(70, 13)
        Me.GetCaptionLabel.TabIndex = 8
        Me.GetCaptionLabel.Text = "Tipo da Req."
        Me.GetCaptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeText
        '
        Me.CodeText.Location = New System.Drawing.Point(201, 14)
        Me.CodeText.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeText.MaxLength = 0
        Me.CodeText.Name = "txbReqCompDescricao"
        Me.CodeText.ReadOnly = True
        Me.CodeText.Size = New System.Drawing.Size(435, 20)
        Me.CodeText.TabIndex = 3
        Me.CodeText.TabStop = False
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(178, 13)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = "btnReqCompBuscar"
        Me.QuickSearchButton.TabIndex = 2
        Me.QuickSearchButton.TabStop = False
        '
        'NameText
        '
        Me.NameText.CaracterEspecialPermitir = ""
        Me.NameText.Location = New System.Drawing.Point(95, 14)
        Me.NameText.Margin = New System.Windows.Forms.Padding(1)
        Me.NameText.MaxLength = 10
        Me.NameText.Name = "txtcIdReqCompra"
        Me.NameText.Size = New System.Drawing.Size(82, 20)
        Me.NameText.TabIndex = 1
        Me.NameText.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'PhoneText
        '
        Me.PhoneText.Location = New System.Drawing.Point(554, 125)
        Me.PhoneText.Margin = New System.Windows.Forms.Padding(1)
        Me.PhoneText.MaxLength = 10
        Me.PhoneText.Name = "txbReqCompSolicitante"
        Me.PhoneText.ReadOnly = True
        Me.PhoneText.Size = New System.Drawing.Size(82, 20)
        Me.PhoneText.TabIndex = 27
        Me.PhoneText.TabStop = False
        Me.PhoneText.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'EmailText
        '
        Me.EmailText.Location = New System.Drawing.Point(554, 103)
        Me.EmailText.Margin = New System.Windows.Forms.Padding(1)
        Me.EmailText.MaxLength = 10
        Me.EmailText.Name = "txbReqCompPrioridade"
        Me.EmailText.ReadOnly = True
        Me.EmailText.Size = New System.Drawing.Size(82, 20)
        Me.EmailText.TabIndex = 21
        Me.EmailText.TabStop = False
        Me.EmailText.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'StreetText
        '
        Me.StreetText.Location = New System.Drawing.Point(554, 81)
        Me.StreetText.Margin = New System.Windows.Forms.Padding(1)
        Me.StreetText.MaxLength = 10
        Me.StreetText.Name = "txbReqCompIdStatus"
        Me.StreetText.ReadOnly = True
        Me.StreetText.Size = New System.Drawing.Size(82, 20)
        Me.StreetText.TabIndex = 15
        Me.StreetText.TabStop = False
        Me.StreetText.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CityText
        '
        Me.CityText.Location = New System.Drawing.Point(320, 103)
        Me.CityText.Margin = New System.Windows.Forms.Padding(1)
        Me.CityText.MaxLength = 10
        Me.CityText.Name = "txbReqCompCriacao"
        Me.CityText.ReadOnly = True
        Me.CityText.Size = New System.Drawing.Size(82, 20)
        Me.CityText.TabIndex = 19
        Me.CityText.TabStop = False
        Me.CityText.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'StateText
        '
        Me.StateText.Location = New System.Drawing.Point(320, 81)
        Me.StateText.Margin = New System.Windows.Forms.Padding(1)
        Me.StateText.MaxLength = 10
        Me.StateText.Name = "txbReqCompUltAtualizacao"
        Me.StateText.ReadOnly = True
        Me.StateText.Size = New System.Drawing.Size(82, 20)
        Me.StateText.TabIndex = 13
        Me.StateText.TabStop = False
        Me.StateText.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ZipText
        '
        Me.ZipText.Location = New System.Drawing.Point(320, 125)
        Me.ZipText.Margin = New System.Windows.Forms.Padding(1)
        Me.ZipText.MaxLength = 10
        Me.ZipText.Name = "tbOperacional"
        Me.ZipText.ReadOnly = True
        Me.ZipText.Size = New System.Drawing.Size(82, 20)
        Me.ZipText.TabIndex = 25
        Me.ZipText.TabStop = False
        Me.ZipText.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DocumentText
        '
        Me.DocumentText.CaracterEspecialPermitir = ""
        Me.DocumentText.Location = New System.Drawing.Point(95, 81)
        Me.DocumentText.Margin = New System.Windows.Forms.Padding(1)
        Me.DocumentText.MaxLength = 10
        Me.DocumentText.Name = "tbIdemit"
        Me.DocumentText.Size = New System.Drawing.Size(82, 20)
        Me.DocumentText.TabIndex = 11
        Me.DocumentText.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'RegistryText
        '
        Me.RegistryText.CaracterEspecialPermitir = ""
        Me.RegistryText.Location = New System.Drawing.Point(95, 103)
        Me.RegistryText.Margin = New System.Windows.Forms.Padding(1)
        Me.RegistryText.MaxLength = 10
        Me.RegistryText.Name = "tbDescEmit"
        Me.RegistryText.Size = New System.Drawing.Size(82, 20)
        Me.RegistryText.TabIndex = 17
        Me.RegistryText.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'OwnerText
        '
        Me.OwnerText.CaracterEspecialPermitir = ""
        Me.OwnerText.Location = New System.Drawing.Point(95, 125)
        Me.OwnerText.Margin = New System.Windows.Forms.Padding(1)
        Me.OwnerText.MaxLength = 10
        Me.OwnerText.Name = "tbAlmSaida"
        Me.OwnerText.Size = New System.Drawing.Size(82, 20)
        Me.OwnerText.TabIndex = 23
        Me.OwnerText.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'NotesText
        '
        Me.NotesText.Location = New System.Drawing.Point(201, 36)
        Me.NotesText.Margin = New System.Windows.Forms.Padding(1)
        Me.NotesText.MaxLength = 0
        Me.NotesText.Name = "tbIdAlmRef"
        Me.NotesText.ReadOnly = True
        Me.NotesText.Size = New System.Drawing.Size(435, 20)
        Me.NotesText.TabIndex = 7
        Me.NotesText.TabStop = False
        '
        'LookupButton
        '
        Me.LookupButton.Location = New System.Drawing.Point(178, 35)
        Me.LookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.LookupButton.Name = "tbCodAlmSai"
        Me.LookupButton.TabIndex = 6
        Me.LookupButton.TabStop = False
        '
        'LookupText
        '
        Me.LookupText.CaracterEspecialPermitir = ""
        Me.LookupText.Location = New System.Drawing.Point(95, 36)
        Me.LookupText.Margin = New System.Windows.Forms.Padding(1)
        Me.LookupText.MaxLength = 10
        Me.LookupText.Name = "btnTipoSaida"
        Me.LookupText.Size = New System.Drawing.Size(82, 20)
        Me.LookupText.TabIndex = 5
        Me.LookupText.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'HelpLink
        '
        Me.HelpLink.AutoSize = True
        Me.HelpLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HelpLink.Location = New System.Drawing.Point(10, 17)
        Me.HelpLink.Margin = New System.Windows.Forms.Padding(0)
        Me.HelpLink.Name = "txtReqCompIdCCusto1"
        Me.HelpLink.Size = New System.Drawing.Size(83, 13)
        Me.HelpLink.TabIndex = 0
        Me.HelpLink.Text = "Código das Req."
        Me.HelpLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CodeLabel.Location = New System.Drawing.Point(452, 128)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = "txbCCusto1Desc"
        Me.CodeLabel.Size = New System.Drawing.Size(101, 13)
        Me.CodeLabel.TabIndex = 26
        Me.CodeLabel.Text = "Armazém Operac."
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Location = New System.Drawing.Point(491, 106)
        Me.NameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NameLabel.Name = "lnkReqCompIdCCusto1"
        Me.NameLabel.Size = New System.Drawing.Size(62, 13)
        Me.NameLabel.TabIndex = 20
        Me.NameLabel.Text = "Prioridade"
        Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PhoneLabel
        '
        Me.PhoneLabel.AutoSize = True
        Me.PhoneLabel.Location = New System.Drawing.Point(475, 84)
        Me.PhoneLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PhoneLabel.Name = "lblReqCompPrioridade"
        Me.PhoneLabel.Size = New System.Drawing.Size(78, 13)
        Me.PhoneLabel.TabIndex = 14
        Me.PhoneLabel.Text = "Ult. Atualiz.Em"
        Me.PhoneLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EmailLabel
        '
        Me.EmailLabel.AutoSize = True
        Me.EmailLabel.Location = New System.Drawing.Point(224, 106)
        Me.EmailLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmailLabel.Name = "lblReqCompDesc"
        Me.EmailLabel.Size = New System.Drawing.Size(95, 13)
        Me.EmailLabel.TabIndex = 18
        Me.EmailLabel.Text = "Solicitante da Req."
        Me.EmailLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StreetLabel
        '
        Me.StreetLabel.AutoSize = True
        Me.StreetLabel.Location = New System.Drawing.Point(221, 84)
        Me.StreetLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StreetLabel.Name = "lblReqCompSit"
        Me.StreetLabel.Size = New System.Drawing.Size(96, 13)
        Me.StreetLabel.TabIndex = 12
        Me.StreetLabel.Text = "Criação Registro Em"
        Me.StreetLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CityLabel
        '
        Me.CityLabel.AutoSize = True
        Me.CityLabel.Location = New System.Drawing.Point(188, 128)
        Me.CityLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CityLabel.Name = "lblReqCompId"
        Me.CityLabel.Size = New System.Drawing.Size(129, 13)
        Me.CityLabel.TabIndex = 24
        Me.CityLabel.Text = "Descrição Armz Operac. "
        Me.CityLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StateLabel
        '
        Me.StateLabel.AutoSize = True
        Me.StateLabel.Location = New System.Drawing.Point(20, 84)
        Me.StateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StateLabel.Name = "lnkReqCompSolicitante"
        Me.StateLabel.Size = New System.Drawing.Size(73, 13)
        Me.StateLabel.TabIndex = 10
        Me.StateLabel.Text = "Descrição Req"
        Me.StateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ZipLabel
        '
        Me.ZipLabel.AutoSize = True
        Me.ZipLabel.Location = New System.Drawing.Point(10, 106)
        Me.ZipLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ZipLabel.Name = "Label2"
        Me.ZipLabel.Size = New System.Drawing.Size(86, 13)
        Me.ZipLabel.TabIndex = 16
        Me.ZipLabel.Text = "Descr. Emitente"
        Me.ZipLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DocumentLabel
        '
        Me.DocumentLabel.AutoSize = True
        Me.DocumentLabel.Location = New System.Drawing.Point(27, 128)
        Me.DocumentLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DocumentLabel.Name = "lblIdOPAreaEmis"
        Me.DocumentLabel.Size = New System.Drawing.Size(66, 13)
        Me.DocumentLabel.TabIndex = 22
        Me.DocumentLabel.Text = "Armazém Sai"
        Me.DocumentLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportLink
        '
        Me.ReportLink.AutoSize = True
        Me.ReportLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ReportLink.Location = New System.Drawing.Point(8, 36)
        Me.ReportLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportLink.Name = StringResources.GetCachedString(1277100918)
        Me.ReportLink.Size = New System.Drawing.Size(85, 13)
        Me.ReportLink.TabIndex = 4
        Me.ReportLink.Text = StringResources.GetCachedString(1277100870)
        Me.ReportLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HistoryTab
        '
        Me.HistoryTab.Controls.Add(Me.ConfirmButton)
        Me.HistoryTab.Controls.Add(Me.ReferenceText)
        Me.HistoryTab.Location = New System.Drawing.Point(4, 22)
        Me.HistoryTab.Name = "tbAlmCodAlmRef"
        Me.HistoryTab.Size = New System.Drawing.Size(723, 323)
        Me.HistoryTab.TabIndex = 2
        Me.HistoryTab.Text = "Notas"
        '
        'ReferenceText
        '
        Me.ReferenceText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReferenceText.Location = New System.Drawing.Point(0, 0)
        Me.ReferenceText.MaxLength = 0
        Me.ReferenceText.Multiline = True
        Me.ReferenceText.Name = "txtNotas"
        Me.ReferenceText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ReferenceText.Size = New System.Drawing.Size(723, 323)
        Me.ReferenceText.TabIndex = 0
        '
        'FilterText
        '
        Me.FilterText.CaracterEspecialPermitir = ""
        Me.FilterText.Location = New System.Drawing.Point(351, 12)
        Me.FilterText.Margin = New System.Windows.Forms.Padding(1)
        Me.FilterText.MaxLength = 15
        Me.FilterText.Name = "tbIdAlmRef"
        Me.FilterText.Size = New System.Drawing.Size(82, 20)
        Me.FilterText.TabIndex = 5
        Me.FilterText.TipoDados = NORRARA.Visual.TiposDados.Alfanumerico
        '
        'FilterCodeText
        '
        Me.FilterCodeText.CaracterEspecialPermitir = ""
        Me.FilterCodeText.Location = New System.Drawing.Point(130, 78)
        Me.FilterCodeText.Margin = New System.Windows.Forms.Padding(1)
        Me.FilterCodeText.MaxLength = 10
        Me.FilterCodeText.Name = "tbCodAlmSai"
        Me.FilterCodeText.Size = New System.Drawing.Size(82, 20)
        Me.FilterCodeText.TabIndex = 19
        Me.FilterCodeText.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'FilterLookupButton
        '
        Me.FilterLookupButton.Location = New System.Drawing.Point(213, 77)
        Me.FilterLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterLookupButton.Name = "btnTipoSaidaPesq"
        Me.FilterLookupButton.TabIndex = 20
        Me.FilterLookupButton.TabStop = False
        '
        'ObservationText
        '
        Me.ObservationText.Location = New System.Drawing.Point(236, 78)
        Me.ObservationText.Margin = New System.Windows.Forms.Padding(1)
        Me.ObservationText.MaxLength = 0
        Me.ObservationText.Name = "txtCodTipoOPCod"
        Me.ObservationText.ReadOnly = True
        Me.ObservationText.Size = New System.Drawing.Size(435, 20)
        Me.ObservationText.TabIndex = 21
        Me.ObservationText.TabStop = False
        '
        'SummaryText
        '
        Me.SummaryText.Location = New System.Drawing.Point(520, 12)
        Me.SummaryText.Margin = New System.Windows.Forms.Padding(1)
        Me.SummaryText.MaxLength = 0
        Me.SummaryText.Name = "txtAlmFinalCod"
        Me.SummaryText.ReadOnly = True
        Me.SummaryText.Size = New System.Drawing.Size(151, 20)
        Me.SummaryText.TabIndex = 7
        Me.SummaryText.TabStop = False
        '
        'TagDescriptionText
        '
        Me.TagDescriptionText.Location = New System.Drawing.Point(236, 56)
        Me.TagDescriptionText.Margin = New System.Windows.Forms.Padding(1)
        Me.TagDescriptionText.MaxLength = 0
        Me.TagDescriptionText.Name = "txtAlmFinalPesq"
        Me.TagDescriptionText.ReadOnly = True
        Me.TagDescriptionText.Size = New System.Drawing.Size(435, 20)
        Me.TagDescriptionText.TabIndex = 17
        Me.TagDescriptionText.TabStop = False
        '
        'TagLookupButton
        '
        Me.TagLookupButton.Location = New System.Drawing.Point(213, 55)
        Me.TagLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.TagLookupButton.Name = "btnAlmFinalDescPesquisar"
        Me.TagLookupButton.TabIndex = 16
        Me.TagLookupButton.TabStop = False
        '
        'SearchBox
        '
        Me.SearchBox.CaracterEspecialPermitir = ""
        Me.SearchBox.Location = New System.Drawing.Point(130, 56)
        Me.SearchBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SearchBox.MaxLength = 10
        Me.SearchBox.Name = "tbTipoSaida"
        Me.SearchBox.Size = New System.Drawing.Size(82, 20)
        Me.SearchBox.TabIndex = 15
        Me.SearchBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'SearchButton
        '
        Me.SearchButton.Location = New System.Drawing.Point(213, 11)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchButton.Name = "btnAlmRefDescPesquisar"
        Me.SearchButton.TabIndex = 3
        Me.SearchButton.TabStop = False
        '
        'FilterBox
        '
        Me.FilterBox.CaracterEspecialPermitir = ""
        Me.FilterBox.Location = New System.Drawing.Point(130, 12)
        Me.FilterBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FilterBox.MaxLength = 10
        Me.FilterBox.Name = "tbEspecificacao"
        Me.FilterBox.Size = New System.Drawing.Size(82, 20)
        Me.FilterBox.TabIndex = 2
        Me.FilterBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'StartDate
        '
        Me.StartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDate.Location = New System.Drawing.Point(351, 34)
        Me.StartDate.Margin = New System.Windows.Forms.Padding(1)
        Me.StartDate.Name = "tbxDataOS"
        Me.StartDate.Size = New System.Drawing.Size(82, 20)
        Me.StartDate.TabIndex = 11
        '
        'EndDate
        '
        Me.EndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDate.Location = New System.Drawing.Point(130, 34)
        Me.EndDate.Margin = New System.Windows.Forms.Padding(1)
        Me.EndDate.Name = "tbxDataPlan"
        Me.EndDate.Size = New System.Drawing.Size(82, 20)
        Me.EndDate.TabIndex = 9
        '
        'FooterGroup
        '
        Me.FooterGroup.Controls.Add(Me.GetRunButton)
        Me.FooterGroup.Controls.Add(Me.CloseButton)
        Me.FooterGroup.Controls.Add(Me.SaveButton)
        Me.FooterGroup.Controls.Add(Me.NewButton)
        Me.FooterGroup.Controls.Add(Me.DeleteButton)
        Me.FooterGroup.Controls.Add(Me.FirstButton)
        Me.FooterGroup.Controls.Add(Me.PreviousButton)
        Me.FooterGroup.Controls.Add(Me.NextButton)
        Me.FooterGroup.Controls.Add(Me.PrintButton)
        Me.FooterGroup.Controls.Add(Me.PreviewButton)
        Me.FooterGroup.Controls.Add(Me.LockButton)
        Me.FooterGroup.Controls.Add(Me.StatusFlag)
        Me.FooterGroup.Controls.Add(Me.AlertButton)
        Me.FooterGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FooterGroup.Location = New System.Drawing.Point(0, 480)
        Me.FooterGroup.Name = "TabPage1"
        Me.FooterGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.FooterGroup.Size = New System.Drawing.Size(742, 42)
        Me.FooterGroup.TabIndex = 26
        Me.FooterGroup.TabStop = False
        '
        'GetRunButton
        '
        Me.GetRunButton.AutoSize = True
        Me.GetRunButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GetRunButton.Location = New System.Drawing.Point(228, 12)
        Me.GetRunButton.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GetRunButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetRunButton.Name = "btnEvTransf"
        Me.GetRunButton.Size = New System.Drawing.Size(62, 24)
        Me.GetRunButton.TabIndex = 7
        Me.GetRunButton.TabStop = False
        Me.GetRunButton.Text = "Eventos"
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(677, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "btnFechar"
        Me.CloseButton.TabIndex = 11
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(551, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = "btnGravar"
        Me.SaveButton.TabIndex = 9
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(488, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = "btnInclui"
        Me.NewButton.TabIndex = 8
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(614, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = "btnExclui"
        Me.DeleteButton.TabIndex = 10
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = "btnIrPrimeiro"
        Me.FirstButton.TabIndex = 0
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = "btnIrAnterior"
        Me.PreviousButton.TabIndex = 1
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = "btnIrProximo"
        Me.NextButton.TabIndex = 2
        '
        'PrintButton
        '
        Me.PrintButton.Location = New System.Drawing.Point(87, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = "btnImprimir"
        Me.PrintButton.TabIndex = 3
        '
        'PreviewButton
        '
        Me.PreviewButton.Enabled = False
        Me.PreviewButton.Location = New System.Drawing.Point(117, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviewButton.Name = "btnVisImp"
        Me.PreviewButton.TabIndex = 4
        '
        'LockButton
        '
        Me.LockButton.Enabled = False
        Me.LockButton.Location = New System.Drawing.Point(144, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = "btnBloquear"
        Me.LockButton.TabIndex = 5
        '
        'StatusFlag
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.StatusFlag.Location = New System.Drawing.Point(171, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = "ifFlag1"
        Me.LockButton.NaoDestacarBloqueado = False
        Me.StatusFlag.TabIndex = 6
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AlertButton
        '
        Me.StatusFlag.Disabled = False
        Me.AlertButton.Location = New System.Drawing.Point(198, 12)
        Me.AlertButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.AlertButton.Name = "btnAlerta"
        Me.AlertButton.TabIndex = 53
        Me.AlertButton.TabStop = False
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(4, 4)
        Me.LastButton.Name = StringResources.GetCachedString(1277104789)
        Me.LastButton.TabIndex = 0
        Me.LastButton.TabStop = False
        Me.LastButton.Visible = False
        '
        'BlockedLabel
        '
        Me.BlockedLabel.AutoSize = True
        Me.BlockedLabel.Location = New System.Drawing.Point(283, 102)
        Me.BlockedLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.BlockedLabel.Name = "lbbUsuario"
        Me.BlockedLabel.Size = New System.Drawing.Size(54, 13)
        Me.BlockedLabel.TabIndex = 23
        Me.BlockedLabel.Text = "Bloqueado"
        Me.BlockedLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.BlockedLabel.Visible = False
        '
        'TransitDateLabel
        '
        Me.TransitDateLabel.AutoSize = True
        Me.TransitDateLabel.Location = New System.Drawing.Point(461, 37)
        Me.TransitDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TransitDateLabel.Name = "lblP"
        Me.TransitDateLabel.Size = New System.Drawing.Size(58, 13)
        Me.TransitDateLabel.TabIndex = 12
        Me.TransitDateLabel.Text = "Dt. Trânsito"
        Me.TransitDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ResponsibleLabel
        '
        Me.ResponsibleLabel.AutoSize = True
        Me.ResponsibleLabel.Location = New System.Drawing.Point(247, 16)
        Me.ResponsibleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ResponsibleLabel.Name = "lnkOperador"
        Me.ResponsibleLabel.Size = New System.Drawing.Size(101, 13)
        Me.ResponsibleLabel.TabIndex = 4
        Me.ResponsibleLabel.Text = "Responsável Evento"
        Me.ResponsibleLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'IssuerLink
        '
        Me.IssuerLink.AutoSize = True
        Me.IssuerLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.IssuerLink.Location = New System.Drawing.Point(61, 81)
        Me.IssuerLink.Margin = New System.Windows.Forms.Padding(0)
        Me.IssuerLink.Name = "txbNomeOperador"
        Me.IssuerLink.Size = New System.Drawing.Size(68, 13)
        Me.IssuerLink.TabIndex = 18
        Me.IssuerLink.Text = "ID_EMI_ORD"
        Me.IssuerLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EventDateLabel
        '
        Me.EventDateLabel.AutoSize = True
        Me.EventDateLabel.Location = New System.Drawing.Point(442, 15)
        Me.EventDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EventDateLabel.Name = "lblEntrega"
        Me.EventDateLabel.Size = New System.Drawing.Size(77, 13)
        Me.EventDateLabel.TabIndex = 6
        Me.EventDateLabel.Text = "Data Evento"
        Me.EventDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'OriginDateLabel
        '
        Me.OriginDateLabel.AutoSize = True
        Me.OriginDateLabel.Location = New System.Drawing.Point(57, 37)
        Me.OriginDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.OriginDateLabel.Name = "lblData"
        Me.OriginDateLabel.Size = New System.Drawing.Size(72, 13)
        Me.OriginDateLabel.TabIndex = 8
        Me.OriginDateLabel.Text = "Dt. de Origem"
        Me.OriginDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'WarehouseLink
        '
        Me.WarehouseLink.AutoSize = True
        Me.WarehouseLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.WarehouseLink.Location = New System.Drawing.Point(68, 59)
        Me.WarehouseLink.Margin = New System.Windows.Forms.Padding(0)
        Me.WarehouseLink.Name = "lnkSolicitante"
        Me.WarehouseLink.Size = New System.Drawing.Size(61, 13)
        Me.WarehouseLink.TabIndex = 14
        Me.WarehouseLink.Text = "Almox. Final"
        Me.WarehouseLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'OutputTypeLabel
        '
        Me.OutputTypeLabel.AutoSize = True
        Me.OutputTypeLabel.Location = New System.Drawing.Point(288, 37)
        Me.OutputTypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.OutputTypeLabel.Name = "lblTipoSaida"
        Me.OutputTypeLabel.Size = New System.Drawing.Size(60, 13)
        Me.OutputTypeLabel.TabIndex = 10
        Me.OutputTypeLabel.Text = "Tipo Saída"
        Me.OutputTypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Location = New System.Drawing.Point(85, 15)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = "lblIdEmitente"
        Me.StatusLabel.Size = New System.Drawing.Size(44, 13)
        Me.StatusLabel.TabIndex = 1
        Me.StatusLabel.Text = "Situação"
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ImportForm
        '
        Me.ClientSize = New System.Drawing.Size(742, 522)
        Me.Controls.Add(Me.DatePicker)
        Me.Controls.Add(Me.ActiveCheck)
        Me.Controls.Add(Me.SearchText)
        Me.Controls.Add(Me.FilterText)
        Me.Controls.Add(Me.FilterCodeText)
        Me.Controls.Add(Me.FilterLookupButton)
        Me.Controls.Add(Me.ObservationText)
        Me.Controls.Add(Me.SummaryText)
        Me.Controls.Add(Me.TagDescriptionText)
        Me.Controls.Add(Me.TagLookupButton)
        Me.Controls.Add(Me.SearchBox)
        Me.Controls.Add(Me.SearchButton)
        Me.Controls.Add(Me.FilterBox)
        Me.Controls.Add(Me.StartDate)
        Me.Controls.Add(Me.EndDate)
        Me.Controls.Add(Me.FooterGroup)
        Me.Controls.Add(Me.LastButton)
        Me.Controls.Add(Me.BlockedLabel)
        Me.Controls.Add(Me.TransitDateLabel)
        Me.Controls.Add(Me.ResponsibleLabel)
        Me.Controls.Add(Me.IssuerLink)
        Me.Controls.Add(Me.EventDateLabel)
        Me.Controls.Add(Me.OriginDateLabel)
        Me.Controls.Add(Me.WarehouseLink)
        Me.Controls.Add(Me.OutputTypeLabel)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.MainTabs)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(758, 561)
        Me.Name = "frmOP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Folha de Controle de Manutenção Mecanica"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainTabs.ResumeLayout(False)
        Me.MainTab.ResumeLayout(False)
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DetailsTab.ResumeLayout(False)
        Me.DetailsGroup.ResumeLayout(False)
        Me.DetailsGroup.PerformLayout()
        Me.HistoryTab.ResumeLayout(False)
        Me.HistoryTab.PerformLayout()
        Me.FooterGroup.ResumeLayout(False)
        Me.FooterGroup.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
