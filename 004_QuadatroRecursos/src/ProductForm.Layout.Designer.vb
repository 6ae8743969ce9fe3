Partial Public NotInheritable Class ProductForm
    Inherits System.Windows.Forms.Form

    'Foi requerido pelo Windows Form Designer

    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents CheckBox58 As NORRARA.Visual.CheckBox
    Friend WithEvents SuffixLabel As System.Windows.Forms.Label
    Friend WithEvents StartLabel As System.Windows.Forms.Label
    Friend WithEvents PeriodLabel As System.Windows.Forms.Label
    Friend WithEvents SupplierBox As NORRARA.Visual.TextBox
    Friend WithEvents SupplierLink As NORRARA.Visual.LinkLabel
    Friend Shadows WithEvents HelpButton As System.Windows.Forms.Button
    Friend WithEvents StatusCombo2 As System.Windows.Forms.ComboBox
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents SearchTextBox As System.Windows.Forms.TextBox
    Friend WithEvents StartBox As NORRARA.Visual.TextBox
    Friend WithEvents SuffixBox As NORRARA.Visual.TextBox
    Friend WithEvents OptionCheck As NORRARA.Visual.CheckBox
    Friend WithEvents ValueBox As NORRARA.Visual.TextBox
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents OwnerGroup As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As NORRARA.Visual.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents FlexGrid10 As NORRARA.Visual.FlexGrid
    Friend WithEvents TabPage35 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox34 As System.Windows.Forms.GroupBox
    Friend WithEvents PeriodStartBox As NORRARA.Visual.TextBox
    Friend WithEvents PeriodSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CheckBox12 As NORRARA.Visual.CheckBox
    Friend WithEvents TextBox13 As NORRARA.Visual.TextBox
    Friend WithEvents TextBox14 As NORRARA.Visual.TextBox
    Friend WithEvents CheckBox15 As NORRARA.Visual.CheckBox
    Friend WithEvents CheckBox16 As NORRARA.Visual.CheckBox
    Friend WithEvents TextBox17 As NORRARA.Visual.TextBox
    Friend WithEvents QuickSearchButton18 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox20 As NORRARA.Visual.TextBox
    Friend WithEvents TextBox21 As NORRARA.Visual.TextBox
    Friend WithEvents TextBox22 As NORRARA.Visual.TextBox
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox24 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox25 As NORRARA.Visual.CheckBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel28 As NORRARA.Visual.LinkLabel
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel2 As System.Windows.Forms.Label
    Friend WithEvents DateBoxLabel As System.Windows.Forms.Label
    Friend WithEvents TabPage42 As System.Windows.Forms.TabPage
    Friend WithEvents ContentsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents InfoLink As System.Windows.Forms.LinkLabel
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents CheckBox36 As NORRARA.Visual.CheckBox
    Friend WithEvents CheckBox37 As NORRARA.Visual.CheckBox
    Friend WithEvents TextBox38 As NORRARA.Visual.TextBox
    Friend WithEvents LinkLabel39 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents TabPage69 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox68 As System.Windows.Forms.GroupBox
    Friend WithEvents SupplierLabel As System.Windows.Forms.Label
    Friend WithEvents SecondaryCheck As NORRARA.Visual.CheckBox
    Friend WithEvents CheckBox43 As NORRARA.Visual.CheckBox
    Friend WithEvents GroupBox46 As System.Windows.Forms.GroupBox
    Friend WithEvents FlexGrid44 As NORRARA.Visual.FlexGrid
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents TextBox47 As NORRARA.Visual.TextBox
    Friend WithEvents TextBox48 As NORRARA.Visual.TextBox
    Friend WithEvents TextBox49 As NORRARA.Visual.TextBox
    Friend WithEvents TextBox50 As NORRARA.Visual.TextBox
    Friend WithEvents TextBox51 As NORRARA.Visual.TextBox
    Friend WithEvents TextBox52 As NORRARA.Visual.TextBox
    Friend WithEvents TextBox53 As NORRARA.Visual.TextBox
    Friend WithEvents TextBox54 As NORRARA.Visual.TextBox
    Friend WithEvents TextBox55 As NORRARA.Visual.TextBox
    Friend WithEvents DateTimePicker56 As System.Windows.Forms.DateTimePicker
    Friend WithEvents TextBox57 As NORRARA.Visual.TextBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents Button70 As System.Windows.Forms.Button
    Friend WithEvents DetailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents Button71 As System.Windows.Forms.Button
    Friend WithEvents SearchBox As NORRARA.Visual.TextBox
    Friend WithEvents NoteBox2 As System.Windows.Forms.TextBox
    Friend WithEvents AttachmentsPanel As NORRARA.Visual.Anexos
    Friend WithEvents ZoomTrack As System.Windows.Forms.TrackBar
    Friend WithEvents TitleLabel2 As System.Windows.Forms.Label
    Friend WithEvents NoteCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents LockCheck As NORRARA.Visual.ButtonBloquear
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents SecondLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ThirdLink As NORRARA.Visual.LinkLabel
    Friend WithEvents TypeCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents UserLabel As System.Windows.Forms.Label

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer. 
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProductForm))
        Me.HintTips = New System.Windows.Forms.ToolTip(Me._components)
        Me.Label32 = New System.Windows.Forms.Label
        Me.CheckBox58 = New NORRARA.Visual.CheckBox
        Me.NotesLabel = New System.Windows.Forms.Label
        Me.SuffixLabel = New System.Windows.Forms.Label
        Me.StartLabel = New System.Windows.Forms.Label
        Me.PeriodLabel = New System.Windows.Forms.Label
        Me.SupplierBox = New NORRARA.Visual.TextBox
        Me.OwnerLink = New System.Windows.Forms.LinkLabel
        Me.SupplierLink = New NORRARA.Visual.LinkLabel
        Me.HelpButton = New System.Windows.Forms.Button
        Me.CodeBox = New NORRARA.Visual.TextBox
        Me.ReferenceBox = New NORRARA.Visual.TextBox
        Me.ItemsGrid = New NORRARA.Visual.FlexGrid
        Me.InfoFlag = New NORRARA.Visual.InfoFlag
        Me.CodeLookupButton = New NORRARA.Visual.ButtonPesqRapida
        Me.DescriptionBox = New NORRARA.Visual.TextBox
        Me.DescriptionLookupButton = New NORRARA.Visual.ButtonPesqRapida
        Me.StatusCombo = New System.Windows.Forms.ComboBox
        Me.ActiveCheck = New NORRARA.Visual.CheckBox
        Me.NoteBox = New NORRARA.Visual.TextBox
        Me.NoteLookupButton = New NORRARA.Visual.ButtonPesqRapida
        Me.TypeCombo = New System.Windows.Forms.ComboBox
        Me.NameBox = New System.Windows.Forms.TextBox
        Me.AddressBox = New NORRARA.Visual.TextBox
        Me.AddressLookupButton = New NORRARA.Visual.ButtonPesqRapida
        Me.CityBox = New System.Windows.Forms.TextBox
        Me.CityLookupButton = New NORRARA.Visual.ButtonPesqRapida
        Me.ZipBox = New System.Windows.Forms.TextBox
        Me.PhoneBox = New NORRARA.Visual.TextBox
        Me.MainTabs = New System.Windows.Forms.TabControl
        Me.GeneralTab = New System.Windows.Forms.TabPage
        Me.EmailBox = New System.Windows.Forms.TextBox
        Me.DetailsTab = New System.Windows.Forms.TabPage
        Me.ContactGroup = New System.Windows.Forms.GroupBox
        Me.OwnerBox = New NORRARA.Visual.TextBox
        Me.StatusCombo2 = New System.Windows.Forms.ComboBox
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.StatusBox = New System.Windows.Forms.TextBox
        Me.SearchTextBox = New System.Windows.Forms.TextBox
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.FilterBox = New NORRARA.Visual.TextBox
        Me.ClearFilterLink = New NORRARA.Visual.LinkLabel
        Me.NotesBox = New NORRARA.Visual.TextBox
        Me.StartBox = New NORRARA.Visual.TextBox
        Me.ExtraBox = New NORRARA.Visual.TextBox
        Me.SuffixBox = New NORRARA.Visual.TextBox
        Me.ExtraLabel = New System.Windows.Forms.Label
        Me.BlockedCheck = New NORRARA.Visual.CheckBox
        Me.CreditCheck = New NORRARA.Visual.CheckBox
        Me.CreditLimitBox = New NORRARA.Visual.TextBox
        Me.DiscountBox = New NORRARA.Visual.TextBox
        Me.PaymentTermBox = New NORRARA.Visual.TextBox
        Me.OptionCheck = New NORRARA.Visual.CheckBox
        Me.RegistrationBox = New NORRARA.Visual.TextBox
        Me.FiscalIdBox = New System.Windows.Forms.TextBox
        Me.ValueBox = New NORRARA.Visual.TextBox
        Me.MunicipalityBox = New System.Windows.Forms.TextBox
        Me.PostalBox = New NORRARA.Visual.TextBox
        Me.CountryBox = New NORRARA.Visual.TextBox
        Me.CodeLabel = New System.Windows.Forms.Label
        Me.DescriptionLabel = New System.Windows.Forms.Label
        Me.NoteLabel = New System.Windows.Forms.Label
        Me.TypeLabel = New System.Windows.Forms.Label
        Me.NameLabel = New System.Windows.Forms.Label
        Me.AddressLabel = New System.Windows.Forms.Label
        Me.CityLabel = New System.Windows.Forms.Label
        Me.PhoneLabel = New System.Windows.Forms.Label
        Me.EmailLabel = New System.Windows.Forms.Label
        Me.ActiveCheck2 = New NORRARA.Visual.CheckBox
        Me.StatusLink = New NORRARA.Visual.LinkLabel
        Me.TabPage9 = New System.Windows.Forms.TabPage
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.OwnerGroup = New System.Windows.Forms.GroupBox
        Me.AccountBox = New NORRARA.Visual.TextBox
        Me.AccountLink = New NORRARA.Visual.LinkLabel
        Me.AccountSearchBox = New System.Windows.Forms.TextBox
        Me.AccountSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.ContactPersonBox = New NORRARA.Visual.TextBox
        Me.ContactTitleBox = New System.Windows.Forms.TextBox
        Me.ContactPhoneBox = New NORRARA.Visual.TextBox
        Me.BirthDatePicker = New System.Windows.Forms.DateTimePicker
        Me.ContactEmailBox = New NORRARA.Visual.TextBox
        Me.TextBox1 = New NORRARA.Visual.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.GridTab = New System.Windows.Forms.TabPage
        Me.FlexGrid10 = New NORRARA.Visual.FlexGrid
        Me.TabPage35 = New System.Windows.Forms.TabPage
        Me.GroupBox34 = New System.Windows.Forms.GroupBox
        Me.PeriodEndLabel = New System.Windows.Forms.Label
        Me.PeriodStartBox = New NORRARA.Visual.TextBox
        Me.PeriodEndBox = New NORRARA.Visual.TextBox
        Me.PeriodLink = New NORRARA.Visual.LinkLabel
        Me.PeriodSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.RangeEndBox = New NORRARA.Visual.TextBox
        Me.RangeStartLabel = New System.Windows.Forms.Label
        Me.CheckBox12 = New NORRARA.Visual.CheckBox
        Me.TextBox13 = New NORRARA.Visual.TextBox
        Me.TextBox14 = New NORRARA.Visual.TextBox
        Me.CheckBox15 = New NORRARA.Visual.CheckBox
        Me.CheckBox16 = New NORRARA.Visual.CheckBox
        Me.TextBox17 = New NORRARA.Visual.TextBox
        Me.QuickSearchButton18 = New NORRARA.Visual.ButtonPesqRapida
        Me.TextBox19 = New System.Windows.Forms.TextBox
        Me.TextBox20 = New NORRARA.Visual.TextBox
        Me.TextBox21 = New NORRARA.Visual.TextBox
        Me.TextBox22 = New NORRARA.Visual.TextBox
        Me.TextBox23 = New System.Windows.Forms.TextBox
        Me.ComboBox24 = New System.Windows.Forms.ComboBox
        Me.CheckBox25 = New NORRARA.Visual.CheckBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.LinkLabel28 = New NORRARA.Visual.LinkLabel
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.PeriodGroup = New System.Windows.Forms.GroupBox
        Me.InfoLabel = New System.Windows.Forms.Label
        Me.CategoryCombo = New System.Windows.Forms.ComboBox
        Me.DescriptionLabel2 = New System.Windows.Forms.Label
        Me.CategoryLabel = New System.Windows.Forms.Label
        Me.DateBox = New NORRARA.Visual.TextBox
        Me.RangeEndLabel = New System.Windows.Forms.Label
        Me.DateBoxLabel = New System.Windows.Forms.Label
        Me.CategoryCodeLabel = New System.Windows.Forms.Label
        Me.CategoryCodeBox = New NORRARA.Visual.TextBox
        Me.TabPage42 = New System.Windows.Forms.TabPage
        Me.ContentsGroup = New System.Windows.Forms.GroupBox
        Me.RangeCheck = New NORRARA.Visual.CheckBox
        Me.RangeStartBox = New NORRARA.Visual.TextBox
        Me.NameBox2 = New NORRARA.Visual.TextBox
        Me.NameLabel2 = New System.Windows.Forms.Label
        Me.CodeLabel2 = New System.Windows.Forms.Label
        Me.MainCodeBox = New NORRARA.Visual.TextBox
        Me.InfoLink = New System.Windows.Forms.LinkLabel
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.CheckBox36 = New NORRARA.Visual.CheckBox
        Me.CheckBox37 = New NORRARA.Visual.CheckBox
        Me.TextBox38 = New NORRARA.Visual.TextBox
        Me.LinkLabel39 = New System.Windows.Forms.LinkLabel
        Me.Label40 = New System.Windows.Forms.Label
        Me.TabPage69 = New System.Windows.Forms.TabPage
        Me.GroupBox68 = New System.Windows.Forms.GroupBox
        Me.SupplierLabel = New System.Windows.Forms.Label
        Me.SecondaryCheck = New NORRARA.Visual.CheckBox
        Me.CodeBox2 = New NORRARA.Visual.TextBox
        Me.DescriptionBox2 = New NORRARA.Visual.TextBox
        Me.CheckBox43 = New NORRARA.Visual.CheckBox
        Me.GroupBox46 = New System.Windows.Forms.GroupBox
        Me.FlexGrid44 = New NORRARA.Visual.FlexGrid
        Me.Label45 = New System.Windows.Forms.Label
        Me.TextBox47 = New NORRARA.Visual.TextBox
        Me.TextBox48 = New NORRARA.Visual.TextBox
        Me.TextBox49 = New NORRARA.Visual.TextBox
        Me.TextBox50 = New NORRARA.Visual.TextBox
        Me.TextBox51 = New NORRARA.Visual.TextBox
        Me.TextBox52 = New NORRARA.Visual.TextBox
        Me.TextBox53 = New NORRARA.Visual.TextBox
        Me.TextBox54 = New NORRARA.Visual.TextBox
        Me.TextBox55 = New NORRARA.Visual.TextBox
        Me.DateTimePicker56 = New System.Windows.Forms.DateTimePicker
        Me.TextBox57 = New NORRARA.Visual.TextBox
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.Label66 = New System.Windows.Forms.Label
        Me.Label67 = New System.Windows.Forms.Label
        Me.GeneralTab2 = New System.Windows.Forms.TabPage
        Me.OptionsGroup = New System.Windows.Forms.GroupBox
        Me.Button70 = New System.Windows.Forms.Button
        Me.DetailsGroup = New System.Windows.Forms.GroupBox
        Me.Button71 = New System.Windows.Forms.Button
        Me.SearchBox = New NORRARA.Visual.TextBox
        Me.NoteBox2 = New System.Windows.Forms.TextBox
        Me.AttachmentsPanel = New NORRARA.Visual.Anexos
        Me.ZoomTrack = New System.Windows.Forms.TrackBar
        Me.TitleLabel2 = New System.Windows.Forms.Label
        Me.NoteCaptionLabel = New System.Windows.Forms.Label
        Me.HintLabel = New System.Windows.Forms.Label
        Me.RecordGroup = New System.Windows.Forms.GroupBox
        Me.CloseButton = New NORRARA.Visual.ButtonFechar
        Me.SaveButton = New NORRARA.Visual.ButtonGravar
        Me.NewButton = New NORRARA.Visual.ButtonNovo
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior
        Me.NextButton = New NORRARA.Visual.ButtonProximo
        Me.LastButton = New NORRARA.Visual.ButtonUltimo
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir
        Me.PrintPreviewButton = New NORRARA.Visual.ButtonVisImpressao
        Me.LockCheck = New NORRARA.Visual.ButtonBloquear
        Me.StatusFlag = New NORRARA.Visual.InfoFlag
        Me.CodeBox3 = New NORRARA.Visual.TextBox
        Me.DescriptionBox3 = New NORRARA.Visual.TextBox
        Me.FirstLink = New NORRARA.Visual.LinkLabel
        Me.SecondLink = New NORRARA.Visual.LinkLabel
        Me.ThirdLink = New NORRARA.Visual.LinkLabel
        Me.FourthLink = New NORRARA.Visual.LinkLabel
        Me.FooterLabel = New System.Windows.Forms.Label
        Me.FifthLink = New NORRARA.Visual.LinkLabel
        Me.TypeCaptionLabel = New System.Windows.Forms.Label
        Me.DateLabel = New System.Windows.Forms.Label
        Me.UserLabel = New System.Windows.Forms.Label
        Me.MainTabs.SuspendLayout()
        Me.GeneralTab.SuspendLayout()
        Me.DetailsTab.SuspendLayout()
        Me.ContactGroup.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.OwnerGroup.SuspendLayout()
        Me.GridTab.SuspendLayout()
        CType(Me.FlexGrid10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage35.SuspendLayout()
        Me.GroupBox34.SuspendLayout()
        Me.PeriodGroup.SuspendLayout()
        Me.TabPage42.SuspendLayout()
        Me.ContentsGroup.SuspendLayout()
        Me.TabPage69.SuspendLayout()
        Me.GroupBox68.SuspendLayout()
        Me.GroupBox46.SuspendLayout()
        CType(Me.FlexGrid44, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GeneralTab2.SuspendLayout()
        Me.OptionsGroup.SuspendLayout()
        Me.DetailsGroup.SuspendLayout()
        CType(Me.ZoomTrack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RecordGroup.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(476, 18)
        Me.Label32.Margin = New System.Windows.Forms.Padding(0)
        Me.Label32.Name = StringResources.GetCachedString(1275599003)
        Me.Label32.Size = New System.Drawing.Size(73, 13)
        Me.Label32.TabIndex = 5
        Me.Label32.Text = StringResources.GetCachedString(1275599095)
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HintTips.SetToolTip(Me.Label32, StringResources.GetCachedString(1275599048))
        '
        'CheckBox58
        '
        Me.CheckBox58.AutoSize = True
        Me.CheckBox58.Location = New System.Drawing.Point(463, 234)
        Me.CheckBox58.Name = StringResources.GetCachedString(1275598894)
        Me.CheckBox58.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox58.TabIndex = 24
        Me.CheckBox58.Text = StringResources.GetCachedString(1275598909)
        Me.HintTips.SetToolTip(Me.CheckBox58, StringResources.GetCachedString(1275598866))
        '
        'NotesLabel
        '
        Me.NotesLabel.AutoSize = True
        Me.NotesLabel.Location = New System.Drawing.Point(5, 151)
        Me.NotesLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NotesLabel.Name = StringResources.GetCachedString(1276489684)
        Me.NotesLabel.Size = New System.Drawing.Size(114, 13)
        Me.NotesLabel.TabIndex = 23
        Me.NotesLabel.Text = StringResources.GetCachedString(1275598934)
        Me.NotesLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HintTips.SetToolTip(Me.NotesLabel, StringResources.GetCachedString(1275599282))
        '
        'SuffixLabel
        '
        Me.SuffixLabel.AutoSize = True
        Me.SuffixLabel.Location = New System.Drawing.Point(48, 195)
        Me.SuffixLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SuffixLabel.Name = StringResources.GetCachedString(1275599263)
        Me.SuffixLabel.Size = New System.Drawing.Size(71, 13)
        Me.SuffixLabel.TabIndex = 32
        Me.SuffixLabel.Text = StringResources.GetCachedString(1275599346)
        Me.SuffixLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HintTips.SetToolTip(Me.SuffixLabel, StringResources.GetCachedString(1275599297))
        '
        'StartLabel
        '
        Me.StartLabel.AutoSize = True
        Me.StartLabel.Location = New System.Drawing.Point(397, 152)
        Me.StartLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StartLabel.Name = StringResources.GetCachedString(1275599156)
        Me.StartLabel.Size = New System.Drawing.Size(88, 13)
        Me.StartLabel.TabIndex = 26
        Me.StartLabel.Text = StringResources.GetCachedString(1275599111)
        Me.StartLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HintTips.SetToolTip(Me.StartLabel, StringResources.GetCachedString(1275599129))
        '
        'PeriodLabel
        '
        Me.PeriodLabel.AutoSize = True
        Me.PeriodLabel.Location = New System.Drawing.Point(230, 261)
        Me.PeriodLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodLabel.Name = StringResources.GetCachedString(1275599190)
        Me.PeriodLabel.Size = New System.Drawing.Size(91, 13)
        Me.PeriodLabel.TabIndex = 28
        Me.PeriodLabel.Text = StringResources.GetCachedString(1275602604)
        Me.PeriodLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HintTips.SetToolTip(Me.PeriodLabel, StringResources.GetCachedString(1275602564))
        '
        'SupplierBox
        '
        Me.SupplierBox.CaracterEspecialPermitir = ""
        Me.SupplierBox.Location = New System.Drawing.Point(171, 156)
        Me.SupplierBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SupplierBox.MaxLength = 10
        Me.SupplierBox.Name = StringResources.GetCachedString(1275602491)
        Me.SupplierBox.Size = New System.Drawing.Size(82, 20)
        Me.SupplierBox.TabIndex = 13
        Me.SupplierBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        Me.HintTips.SetToolTip(Me.SupplierBox, resources.GetString(StringResources.GetCachedString(1275602444)))
        '
        'OwnerLink
        '
        Me.OwnerLink.AutoSize = True
        Me.OwnerLink.Location = New System.Drawing.Point(227, 195)
        Me.OwnerLink.Margin = New System.Windows.Forms.Padding(0)
        Me.OwnerLink.Name = StringResources.GetCachedString(1275602537)
        Me.OwnerLink.Size = New System.Drawing.Size(86, 13)
        Me.OwnerLink.TabIndex = 34
        Me.OwnerLink.TabStop = True
        Me.OwnerLink.Text = StringResources.GetCachedString(1275602558)
        Me.OwnerLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HintTips.SetToolTip(Me.OwnerLink, StringResources.GetCachedString(1275602512))
        '
        'SupplierLink
        '
        Me.SupplierLink.AutoSize = True
        Me.SupplierLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SupplierLink.Location = New System.Drawing.Point(35, 208)
        Me.SupplierLink.Margin = New System.Windows.Forms.Padding(0)
        Me.SupplierLink.Name = StringResources.GetCachedString(1276632250)
        Me.SupplierLink.Size = New System.Drawing.Size(133, 13)
        Me.SupplierLink.TabIndex = 16
        Me.SupplierLink.Text = StringResources.GetCachedString(1275602833)
        Me.SupplierLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HintTips.SetToolTip(Me.SupplierLink, StringResources.GetCachedString(1276632308))
        '
        'HelpButton
        '
        Me.HelpButton.AutoSize = True
        Me.HelpButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpButton.Location = New System.Drawing.Point(228, 12)
        Me.HelpButton.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.HelpButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.HelpButton.Name = StringResources.GetCachedString(1276942837)
        Me.HelpButton.Size = New System.Drawing.Size(62, 24)
        Me.HelpButton.TabIndex = 7
        Me.HelpButton.TabStop = False
        Me.HelpButton.Text = StringResources.GetCachedString(1276942788)
        '
        'CodeBox
        '
        Me.CodeBox.Location = New System.Drawing.Point(207, 141)
        Me.CodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeBox.MaxLength = 0
        Me.CodeBox.Name = StringResources.GetCachedString(1276443256)
        Me.CodeBox.ReadOnly = True
        Me.CodeBox.Size = New System.Drawing.Size(334, 20)
        Me.CodeBox.TabIndex = 22
        Me.CodeBox.TabStop = False
        '
        'CodeLookupButton
        '
        Me.CodeLookupButton.Location = New System.Drawing.Point(185, 140)
        Me.CodeLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLookupButton.Name = StringResources.GetCachedString(1276443233)
        Me.CodeLookupButton.TabIndex = 21
        Me.CodeLookupButton.TabStop = False
        '
        'DescriptionBox
        '
        Me.DescriptionBox.Location = New System.Drawing.Point(207, 163)
        Me.DescriptionBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DescriptionBox.MaxLength = 0
        Me.DescriptionBox.Name = StringResources.GetCachedString(1275602934)
        Me.DescriptionBox.ReadOnly = True
        Me.DescriptionBox.Size = New System.Drawing.Size(334, 20)
        Me.DescriptionBox.TabIndex = 26
        Me.DescriptionBox.TabStop = False
        '
        'DescriptionLookupButton
        '
        Me.DescriptionLookupButton.Location = New System.Drawing.Point(185, 162)
        Me.DescriptionLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionLookupButton.Name = StringResources.GetCachedString(1275596390)
        Me.DescriptionLookupButton.TabIndex = 25
        Me.DescriptionLookupButton.TabStop = False
        '
        'StatusCombo
        '
        Me.StatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusCombo.Location = New System.Drawing.Point(324, 74)
        Me.StatusCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.StatusCombo.Name = StringResources.GetCachedString(1276957816)
        Me.StatusCombo.Size = New System.Drawing.Size(217, 21)
        Me.StatusCombo.TabIndex = 13
        '
        'ActiveCheck
        '
        Me.ActiveCheck.AutoSize = True
        Me.ActiveCheck.Location = New System.Drawing.Point(106, 99)
        Me.ActiveCheck.Name = StringResources.GetCachedString(1277029907)
        Me.ActiveCheck.Size = New System.Drawing.Size(173, 17)
        Me.ActiveCheck.TabIndex = 14
        Me.ActiveCheck.Text = StringResources.GetCachedString(1277029994)
        '
        'NoteBox
        '
        Me.NoteBox.CaracterEspecialPermitir = ""
        Me.NoteBox.Location = New System.Drawing.Point(102, 74)
        Me.NoteBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NoteBox.MaxLength = 3
        Me.NoteBox.Name = StringResources.GetCachedString(1277092136)
        Me.NoteBox.Size = New System.Drawing.Size(49, 20)
        Me.NoteBox.TabIndex = 10
        Me.NoteBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'NoteLookupButton
        '
        Me.NoteLookupButton.Location = New System.Drawing.Point(152, 74)
        Me.NoteLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.NoteLookupButton.Name = StringResources.GetCachedString(1275602885)
        Me.NoteLookupButton.TabIndex = 11
        Me.NoteLookupButton.TabStop = False
        '
        'TypeCombo
        '
        Me.TypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo.Location = New System.Drawing.Point(324, 7)
        Me.TypeCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.TypeCombo.Name = StringResources.GetCachedString(1276953782)
        Me.TypeCombo.Size = New System.Drawing.Size(217, 21)
        Me.TypeCombo.TabIndex = 4
        '
        'NameBox
        '
        Me.NameBox.Location = New System.Drawing.Point(102, 52)
        Me.NameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NameBox.MaxLength = 40
        Me.NameBox.Name = StringResources.GetCachedString(1276940034)
        Me.NameBox.Size = New System.Drawing.Size(439, 20)
        Me.NameBox.TabIndex = 8
        '
        'AddressBox
        '
        Me.AddressBox.CaracterEspecialPermitir = ""
        Me.AddressBox.Location = New System.Drawing.Point(102, 119)
        Me.AddressBox.Margin = New System.Windows.Forms.Padding(1)
        Me.AddressBox.MaxLength = 10
        Me.AddressBox.Name = StringResources.GetCachedString(1276824307)
        Me.AddressBox.Size = New System.Drawing.Size(82, 20)
        Me.AddressBox.TabIndex = 16
        Me.AddressBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'AddressLookupButton
        '
        Me.AddressLookupButton.Location = New System.Drawing.Point(185, 118)
        Me.AddressLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.AddressLookupButton.Name = StringResources.GetCachedString(1276953799)
        Me.AddressLookupButton.TabIndex = 17
        Me.AddressLookupButton.TabStop = False
        '
        'CityBox
        '
        Me.CityBox.Location = New System.Drawing.Point(207, 119)
        Me.CityBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CityBox.MaxLength = 0
        Me.CityBox.Name = StringResources.GetCachedString(1276824201)
        Me.CityBox.ReadOnly = True
        Me.CityBox.Size = New System.Drawing.Size(334, 20)
        Me.CityBox.TabIndex = 18
        Me.CityBox.TabStop = False
        '
        'CityLookupButton
        '
        Me.CityLookupButton.Location = New System.Drawing.Point(206, 7)
        Me.CityLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CityLookupButton.Name = StringResources.GetCachedString(1276953756)
        Me.CityLookupButton.TabIndex = 2
        Me.CityLookupButton.TabStop = False
        '
        'ZipBox
        '
        Me.ZipBox.Location = New System.Drawing.Point(102, 30)
        Me.ZipBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ZipBox.MaxLength = 60
        Me.ZipBox.Name = StringResources.GetCachedString(1276819506)
        Me.ZipBox.Size = New System.Drawing.Size(439, 20)
        Me.ZipBox.TabIndex = 6
        '
        'PhoneBox
        '
        Me.PhoneBox.CaracterEspecialPermitir = ""
        Me.PhoneBox.Location = New System.Drawing.Point(102, 8)
        Me.PhoneBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PhoneBox.MaxLength = 13
        Me.PhoneBox.Name = StringResources.GetCachedString(1276819457)
        Me.PhoneBox.Size = New System.Drawing.Size(103, 20)
        Me.PhoneBox.TabIndex = 1
        Me.PhoneBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'MainTabs
        '
        Me.MainTabs.Controls.Add(Me.GeneralTab)
        Me.MainTabs.Controls.Add(Me.DetailsTab)
        Me.MainTabs.Controls.Add(Me.TabPage9)
        Me.MainTabs.Controls.Add(Me.GridTab)
        Me.MainTabs.Controls.Add(Me.TabPage35)
        Me.MainTabs.Controls.Add(Me.TabPage42)
        Me.MainTabs.Controls.Add(Me.TabPage69)
        Me.MainTabs.Controls.Add(Me.GeneralTab2)
        Me.MainTabs.ItemSize = New System.Drawing.Size(42, 18)
        Me.MainTabs.Location = New System.Drawing.Point(6, 187)
        Me.MainTabs.Name = StringResources.GetCachedString(1276515569)
        Me.MainTabs.SelectedIndex = 1
        Me.MainTabs.Size = New System.Drawing.Size(683, 331)
        Me.MainTabs.TabIndex = 27
        '
        'GeneralTab
        '
        Me.GeneralTab.Controls.Add(Me.EmailBox)
        Me.GeneralTab.Location = New System.Drawing.Point(4, 22)
        Me.GeneralTab.Name = StringResources.GetCachedString(1276515520)
        Me.GeneralTab.Size = New System.Drawing.Size(675, 305)
        Me.GeneralTab.TabIndex = 0
        Me.GeneralTab.Text = StringResources.GetCachedString(1276672639)
        '
        'EmailBox
        '
        Me.EmailBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EmailBox.Location = New System.Drawing.Point(0, 0)
        Me.EmailBox.MaxLength = 0
        Me.EmailBox.Multiline = True
        Me.EmailBox.Name = StringResources.GetCachedString(1276820269)
        Me.EmailBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.EmailBox.Size = New System.Drawing.Size(675, 305)
        Me.EmailBox.TabIndex = 0
        '
        'DetailsTab
        '
        Me.DetailsTab.Controls.Add(Me.ContactGroup)
        Me.DetailsTab.Location = New System.Drawing.Point(4, 22)
        Me.DetailsTab.Name = StringResources.GetCachedString(1275602911)
        Me.DetailsTab.Size = New System.Drawing.Size(675, 305)
        Me.DetailsTab.TabIndex = 1
        Me.DetailsTab.Text = StringResources.GetCachedString(1276489309)
        '
        'ContactGroup
        '
        Me.ContactGroup.Controls.Add(Me.OwnerBox)
        Me.ContactGroup.Controls.Add(Me.OwnerLink)
        Me.ContactGroup.Controls.Add(Me.StatusCombo2)
        Me.ContactGroup.Controls.Add(Me.StatusLabel)
        Me.ContactGroup.Controls.Add(Me.StatusBox)
        Me.ContactGroup.Controls.Add(Me.SearchTextBox)
        Me.ContactGroup.Controls.Add(Me.QuickSearchButton)
        Me.ContactGroup.Controls.Add(Me.FilterBox)
        Me.ContactGroup.Controls.Add(Me.ClearFilterLink)
        Me.ContactGroup.Controls.Add(Me.NotesBox)
        Me.ContactGroup.Controls.Add(Me.NotesLabel)
        Me.ContactGroup.Controls.Add(Me.StartBox)
        Me.ContactGroup.Controls.Add(Me.ExtraBox)
        Me.ContactGroup.Controls.Add(Me.SuffixBox)
        Me.ContactGroup.Controls.Add(Me.SuffixLabel)
        Me.ContactGroup.Controls.Add(Me.ExtraLabel)
        Me.ContactGroup.Controls.Add(Me.StartLabel)
        Me.ContactGroup.Controls.Add(Me.BlockedCheck)
        Me.ContactGroup.Controls.Add(Me.CreditCheck)
        Me.ContactGroup.Controls.Add(Me.CreditLimitBox)
        Me.ContactGroup.Controls.Add(Me.DiscountBox)
        Me.ContactGroup.Controls.Add(Me.PaymentTermBox)
        Me.ContactGroup.Controls.Add(Me.OptionCheck)
        Me.ContactGroup.Controls.Add(Me.RegistrationBox)
        Me.ContactGroup.Controls.Add(Me.FiscalIdBox)
        Me.ContactGroup.Controls.Add(Me.ValueBox)
        Me.ContactGroup.Controls.Add(Me.MunicipalityBox)
        Me.ContactGroup.Controls.Add(Me.PostalBox)
        Me.ContactGroup.Controls.Add(Me.CountryBox)
        Me.ContactGroup.Controls.Add(Me.CodeLabel)
        Me.ContactGroup.Controls.Add(Me.DescriptionLabel)
        Me.ContactGroup.Controls.Add(Me.NoteLabel)
        Me.ContactGroup.Controls.Add(Me.TypeLabel)
        Me.ContactGroup.Controls.Add(Me.NameLabel)
        Me.ContactGroup.Controls.Add(Me.AddressLabel)
        Me.ContactGroup.Controls.Add(Me.CityLabel)
        Me.ContactGroup.Controls.Add(Me.PhoneLabel)
        Me.ContactGroup.Controls.Add(Me.EmailLabel)
        Me.ContactGroup.Controls.Add(Me.ActiveCheck2)
        Me.ContactGroup.Controls.Add(Me.StatusLink)
        Me.ContactGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContactGroup.Location = New System.Drawing.Point(0, 0)
        Me.ContactGroup.Margin = New System.Windows.Forms.Padding(1)
        Me.ContactGroup.Name = StringResources.GetCachedString(1275602748)
        Me.ContactGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.ContactGroup.Size = New System.Drawing.Size(675, 305)
        Me.ContactGroup.TabIndex = 0
        Me.ContactGroup.TabStop = False
        '
        'OwnerBox
        '
        Me.OwnerBox.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.OwnerBox.Location = New System.Drawing.Point(314, 192)
        Me.OwnerBox.Margin = New System.Windows.Forms.Padding(1)
        Me.OwnerBox.MaxLength = 95
        Me.OwnerBox.Name = StringResources.GetCachedString(1275602710)
        Me.OwnerBox.Size = New System.Drawing.Size(291, 20)
        Me.OwnerBox.TabIndex = 35
        '
        'StatusCombo2
        '
        Me.StatusCombo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusCombo2.Location = New System.Drawing.Point(121, 14)
        Me.StatusCombo2.Margin = New System.Windows.Forms.Padding(1)
        Me.StatusCombo2.Name = StringResources.GetCachedString(1275602791)
        Me.StatusCombo2.Size = New System.Drawing.Size(274, 21)
        Me.StatusCombo2.TabIndex = 1
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Location = New System.Drawing.Point(65, 17)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = StringResources.GetCachedString(1275602811)
        Me.StatusLabel.Size = New System.Drawing.Size(55, 13)
        Me.StatusLabel.TabIndex = 0
        Me.StatusLabel.Text = StringResources.GetCachedString(1275602767)
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StatusBox
        '
        Me.StatusBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.StatusBox.Location = New System.Drawing.Point(121, 236)
        Me.StatusBox.Margin = New System.Windows.Forms.Padding(1)
        Me.StatusBox.MaxLength = 0
        Me.StatusBox.Multiline = True
        Me.StatusBox.Name = StringResources.GetCachedString(1276636440)
        Me.StatusBox.ReadOnly = True
        Me.StatusBox.Size = New System.Drawing.Size(545, 60)
        Me.StatusBox.TabIndex = 39
        Me.StatusBox.TabStop = False
        '
        'SearchTextBox
        '
        Me.SearchTextBox.Location = New System.Drawing.Point(247, 170)
        Me.SearchTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SearchTextBox.MaxLength = 0
        Me.SearchTextBox.Name = StringResources.GetCachedString(1275602780)
        Me.SearchTextBox.ReadOnly = True
        Me.SearchTextBox.Size = New System.Drawing.Size(358, 20)
        Me.SearchTextBox.TabIndex = 31
        Me.SearchTextBox.TabStop = False
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(225, 169)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = StringResources.GetCachedString(1275602103)
        Me.QuickSearchButton.TabIndex = 30
        Me.QuickSearchButton.TabStop = False
        '
        'FilterBox
        '
        Me.FilterBox.CaracterEspecialPermitir = ""
        Me.FilterBox.Location = New System.Drawing.Point(121, 170)
        Me.FilterBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FilterBox.MaxLength = 13
        Me.FilterBox.Name = StringResources.GetCachedString(1275602062)
        Me.FilterBox.Size = New System.Drawing.Size(103, 20)
        Me.FilterBox.TabIndex = 29
        Me.FilterBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'ClearFilterLink
        '
        Me.ClearFilterLink.AutoSize = True
        Me.ClearFilterLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClearFilterLink.Location = New System.Drawing.Point(18, 174)
        Me.ClearFilterLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ClearFilterLink.Name = StringResources.GetCachedString(1275602077)
        Me.ClearFilterLink.Size = New System.Drawing.Size(99, 13)
        Me.ClearFilterLink.TabIndex = 28
        Me.ClearFilterLink.Text = StringResources.GetCachedString(1275602160)
        Me.ClearFilterLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NotesBox
        '
        Me.NotesBox.CaracterEspecialPermitir = ""
        Me.NotesBox.Location = New System.Drawing.Point(121, 148)
        Me.NotesBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NotesBox.MaxLength = 10
        Me.NotesBox.Name = StringResources.GetCachedString(1276489716)
        Me.NotesBox.Size = New System.Drawing.Size(82, 20)
        Me.NotesBox.TabIndex = 24
        Me.NotesBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'StartBox
        '
        Me.StartBox.CaracterEspecialPermitir = ""
        Me.StartBox.Location = New System.Drawing.Point(487, 148)
        Me.StartBox.Margin = New System.Windows.Forms.Padding(1)
        Me.StartBox.MaxLength = 14
        Me.StartBox.Name = StringResources.GetCachedString(1275602123)
        Me.StartBox.Size = New System.Drawing.Size(118, 20)
        Me.StartBox.TabIndex = 27
        Me.StartBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'ExtraBox
        '
        Me.ExtraBox.CaracterEspecialPermitir = ""
        Me.ExtraBox.Location = New System.Drawing.Point(121, 214)
        Me.ExtraBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ExtraBox.MaxLength = 36
        Me.ExtraBox.Name = StringResources.GetCachedString(1275601958)
        Me.ExtraBox.Size = New System.Drawing.Size(274, 20)
        Me.ExtraBox.TabIndex = 37
        Me.ExtraBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'SuffixBox
        '
        Me.SuffixBox.CaracterEspecialPermitir = ""
        Me.SuffixBox.Location = New System.Drawing.Point(121, 192)
        Me.SuffixBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SuffixBox.MaxLength = 9
        Me.SuffixBox.Name = StringResources.GetCachedString(1275601973)
        Me.SuffixBox.Size = New System.Drawing.Size(103, 20)
        Me.SuffixBox.TabIndex = 33
        Me.SuffixBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'ExtraLabel
        '
        Me.ExtraLabel.AutoSize = True
        Me.ExtraLabel.Location = New System.Drawing.Point(50, 218)
        Me.ExtraLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ExtraLabel.Name = StringResources.GetCachedString(1275601928)
        Me.ExtraLabel.Size = New System.Drawing.Size(69, 13)
        Me.ExtraLabel.TabIndex = 36
        Me.ExtraLabel.Text = StringResources.GetCachedString(1275601951)
        Me.ExtraLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BlockedCheck
        '
        Me.BlockedCheck.AutoSize = True
        Me.BlockedCheck.Location = New System.Drawing.Point(121, 106)
        Me.BlockedCheck.Name = StringResources.GetCachedString(1275602034)
        Me.BlockedCheck.Size = New System.Drawing.Size(239, 17)
        Me.BlockedCheck.TabIndex = 14
        Me.BlockedCheck.Text = StringResources.GetCachedString(1275601989)
        '
        'CreditCheck
        '
        Me.CreditCheck.AutoSize = True
        Me.CreditCheck.Location = New System.Drawing.Point(121, 40)
        Me.CreditCheck.Margin = New System.Windows.Forms.Padding(1)
        Me.CreditCheck.Name = StringResources.GetCachedString(1275602363)
        Me.CreditCheck.Size = New System.Drawing.Size(146, 17)
        Me.CreditCheck.TabIndex = 2
        Me.CreditCheck.Text = StringResources.GetCachedString(1275602324)
        '
        'CreditLimitBox
        '
        Me.CreditLimitBox.CaracterEspecialPermitir = ""
        Me.CreditLimitBox.Location = New System.Drawing.Point(523, 126)
        Me.CreditLimitBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CreditLimitBox.MaxLength = 10
        Me.CreditLimitBox.Name = StringResources.GetCachedString(1277009912)
        Me.CreditLimitBox.Size = New System.Drawing.Size(82, 20)
        Me.CreditLimitBox.TabIndex = 22
        Me.CreditLimitBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'DiscountBox
        '
        Me.DiscountBox.CaracterEspecialPermitir = ""
        Me.DiscountBox.Location = New System.Drawing.Point(313, 126)
        Me.DiscountBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DiscountBox.MaxLength = 10
        Me.DiscountBox.Name = StringResources.GetCachedString(1276489749)
        Me.DiscountBox.Size = New System.Drawing.Size(82, 20)
        Me.DiscountBox.TabIndex = 20
        Me.DiscountBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'PaymentTermBox
        '
        Me.PaymentTermBox.CaracterEspecialPermitir = ""
        Me.PaymentTermBox.Location = New System.Drawing.Point(121, 126)
        Me.PaymentTermBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PaymentTermBox.MaxLength = 10
        Me.PaymentTermBox.Name = StringResources.GetCachedString(1276489834)
        Me.PaymentTermBox.Size = New System.Drawing.Size(82, 20)
        Me.PaymentTermBox.TabIndex = 18
        Me.PaymentTermBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'OptionCheck
        '
        Me.OptionCheck.AutoSize = True
        Me.OptionCheck.Location = New System.Drawing.Point(121, 61)
        Me.OptionCheck.Name = StringResources.GetCachedString(1276946910)
        Me.OptionCheck.Size = New System.Drawing.Size(148, 17)
        Me.OptionCheck.TabIndex = 3
        Me.OptionCheck.Text = StringResources.GetCachedString(1275602417)
        '
        'RegistrationBox
        '
        Me.RegistrationBox.CaracterEspecialPermitir = ""
        Me.RegistrationBox.Location = New System.Drawing.Point(523, 82)
        Me.RegistrationBox.Margin = New System.Windows.Forms.Padding(1)
        Me.RegistrationBox.MaxLength = 10
        Me.RegistrationBox.Name = StringResources.GetCachedString(1276823647)
        Me.RegistrationBox.Size = New System.Drawing.Size(82, 20)
        Me.RegistrationBox.TabIndex = 13
        Me.RegistrationBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'FiscalIdBox
        '
        Me.FiscalIdBox.Location = New System.Drawing.Point(121, 82)
        Me.FiscalIdBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FiscalIdBox.MaxLength = 50
        Me.FiscalIdBox.Name = StringResources.GetCachedString(1275602384)
        Me.FiscalIdBox.Size = New System.Drawing.Size(274, 20)
        Me.FiscalIdBox.TabIndex = 5
        '
        'ValueBox
        '
        Me.ValueBox.CaracterEspecialPermitir = ""
        Me.ValueBox.Location = New System.Drawing.Point(523, 104)
        Me.ValueBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ValueBox.MaxLength = 10
        Me.ValueBox.Name = StringResources.GetCachedString(1276160142)
        Me.ValueBox.Size = New System.Drawing.Size(82, 20)
        Me.ValueBox.TabIndex = 16
        Me.ValueBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'MunicipalityBox
        '
        Me.MunicipalityBox.Location = New System.Drawing.Point(523, 16)
        Me.MunicipalityBox.Margin = New System.Windows.Forms.Padding(1)
        Me.MunicipalityBox.MaxLength = 10
        Me.MunicipalityBox.Name = StringResources.GetCachedString(1275602215)
        Me.MunicipalityBox.ReadOnly = True
        Me.MunicipalityBox.Size = New System.Drawing.Size(82, 20)
        Me.MunicipalityBox.TabIndex = 7
        Me.MunicipalityBox.TabStop = False
        Me.MunicipalityBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PostalBox
        '
        Me.PostalBox.CaracterEspecialPermitir = ""
        Me.PostalBox.Location = New System.Drawing.Point(523, 60)
        Me.PostalBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PostalBox.MaxLength = 10
        Me.PostalBox.Name = StringResources.GetCachedString(1275602233)
        Me.PostalBox.Size = New System.Drawing.Size(82, 20)
        Me.PostalBox.TabIndex = 11
        Me.PostalBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'CountryBox
        '
        Me.CountryBox.CaracterEspecialPermitir = ""
        Me.CountryBox.Location = New System.Drawing.Point(523, 38)
        Me.CountryBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CountryBox.MaxLength = 10
        Me.CountryBox.Name = StringResources.GetCachedString(1275602192)
        Me.CountryBox.Size = New System.Drawing.Size(82, 20)
        Me.CountryBox.TabIndex = 9
        Me.CountryBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(423, 129)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = StringResources.GetCachedString(1277008948)
        Me.CodeLabel.Size = New System.Drawing.Size(97, 13)
        Me.CodeLabel.TabIndex = 21
        Me.CodeLabel.Text = StringResources.GetCachedString(1275602283)
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.Location = New System.Drawing.Point(240, 129)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionLabel.Name = StringResources.GetCachedString(1276491597)
        Me.DescriptionLabel.Size = New System.Drawing.Size(72, 13)
        Me.DescriptionLabel.TabIndex = 19
        Me.DescriptionLabel.Text = StringResources.GetCachedString(1275602240)
        Me.DescriptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NoteLabel
        '
        Me.NoteLabel.AutoSize = True
        Me.NoteLabel.Location = New System.Drawing.Point(56, 129)
        Me.NoteLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NoteLabel.Name = StringResources.GetCachedString(1276490907)
        Me.NoteLabel.Size = New System.Drawing.Size(63, 13)
        Me.NoteLabel.TabIndex = 17
        Me.NoteLabel.Text = StringResources.GetCachedString(1275602261)
        Me.NoteLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TypeLabel
        '
        Me.TypeLabel.AutoSize = True
        Me.TypeLabel.Location = New System.Drawing.Point(451, 85)
        Me.TypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeLabel.Name = StringResources.GetCachedString(1276827341)
        Me.TypeLabel.Size = New System.Drawing.Size(70, 13)
        Me.TypeLabel.TabIndex = 12
        Me.TypeLabel.Text = StringResources.GetCachedString(1276827174)
        Me.TypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Location = New System.Drawing.Point(59, 85)
        Me.NameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NameLabel.Name = StringResources.GetCachedString(1275601577)
        Me.NameLabel.Size = New System.Drawing.Size(60, 13)
        Me.NameLabel.TabIndex = 4
        Me.NameLabel.Text = StringResources.GetCachedString(1275601596)
        Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AddressLabel
        '
        Me.AddressLabel.AutoSize = True
        Me.AddressLabel.Location = New System.Drawing.Point(422, 108)
        Me.AddressLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.AddressLabel.Name = StringResources.GetCachedString(1276164052)
        Me.AddressLabel.Size = New System.Drawing.Size(98, 13)
        Me.AddressLabel.TabIndex = 15
        Me.AddressLabel.Text = StringResources.GetCachedString(1275601554)
        Me.AddressLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CityLabel
        '
        Me.CityLabel.AutoSize = True
        Me.CityLabel.Location = New System.Drawing.Point(446, 19)
        Me.CityLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CityLabel.Name = StringResources.GetCachedString(1275601641)
        Me.CityLabel.Size = New System.Drawing.Size(73, 13)
        Me.CityLabel.TabIndex = 6
        Me.CityLabel.Text = StringResources.GetCachedString(1275601603)
        Me.CityLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PhoneLabel
        '
        Me.PhoneLabel.AutoSize = True
        Me.PhoneLabel.Location = New System.Drawing.Point(427, 63)
        Me.PhoneLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PhoneLabel.Name = StringResources.GetCachedString(1275601623)
        Me.PhoneLabel.Size = New System.Drawing.Size(91, 13)
        Me.PhoneLabel.TabIndex = 10
        Me.PhoneLabel.Text = StringResources.GetCachedString(1275601454)
        Me.PhoneLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EmailLabel
        '
        Me.EmailLabel.AutoSize = True
        Me.EmailLabel.Location = New System.Drawing.Point(432, 41)
        Me.EmailLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmailLabel.Name = StringResources.GetCachedString(1275601409)
        Me.EmailLabel.Size = New System.Drawing.Size(90, 13)
        Me.EmailLabel.TabIndex = 8
        Me.EmailLabel.Text = StringResources.GetCachedString(1275601432)
        Me.EmailLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ActiveCheck2
        '
        Me.ActiveCheck2.AutoSize = True
        Me.ActiveCheck2.Location = New System.Drawing.Point(207, 150)
        Me.ActiveCheck2.Name = StringResources.GetCachedString(1275601523)
        Me.ActiveCheck2.Size = New System.Drawing.Size(192, 17)
        Me.ActiveCheck2.TabIndex = 25
        Me.ActiveCheck2.Text = StringResources.GetCachedString(1275601494)
        '
        'StatusLink
        '
        Me.StatusLink.AutoSize = True
        Me.StatusLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.StatusLink.Location = New System.Drawing.Point(68, 239)
        Me.StatusLink.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLink.Name = StringResources.GetCachedString(1275601851)
        Me.StatusLink.Size = New System.Drawing.Size(49, 13)
        Me.StatusLink.TabIndex = 38
        Me.StatusLink.Text = StringResources.GetCachedString(1276886536)
        Me.StatusLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.GroupBox8)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = StringResources.GetCachedString(1276520313)
        Me.TabPage9.Size = New System.Drawing.Size(675, 305)
        Me.TabPage9.TabIndex = 2
        Me.TabPage9.Text = StringResources.GetCachedString(1277154558)
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.OwnerGroup)
        Me.GroupBox8.Controls.Add(Me.ContactPersonBox)
        Me.GroupBox8.Controls.Add(Me.ContactTitleBox)
        Me.GroupBox8.Controls.Add(Me.ContactPhoneBox)
        Me.GroupBox8.Controls.Add(Me.BirthDatePicker)
        Me.GroupBox8.Controls.Add(Me.ContactEmailBox)
        Me.GroupBox8.Controls.Add(Me.TextBox1)
        Me.GroupBox8.Controls.Add(Me.Label2)
        Me.GroupBox8.Controls.Add(Me.Label3)
        Me.GroupBox8.Controls.Add(Me.Label4)
        Me.GroupBox8.Controls.Add(Me.Label5)
        Me.GroupBox8.Controls.Add(Me.Label6)
        Me.GroupBox8.Controls.Add(Me.Label7)
        Me.GroupBox8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox8.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox8.Name = StringResources.GetCachedString(1276947095)
        Me.GroupBox8.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox8.Size = New System.Drawing.Size(675, 305)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        '
        'OwnerGroup
        '
        Me.OwnerGroup.Controls.Add(Me.AccountBox)
        Me.OwnerGroup.Controls.Add(Me.AccountLink)
        Me.OwnerGroup.Controls.Add(Me.AccountSearchBox)
        Me.OwnerGroup.Controls.Add(Me.AccountSearchButton)
        Me.OwnerGroup.Location = New System.Drawing.Point(40, 215)
        Me.OwnerGroup.Name = StringResources.GetCachedString(1276989004)
        Me.OwnerGroup.Size = New System.Drawing.Size(594, 54)
        Me.OwnerGroup.TabIndex = 20
        Me.OwnerGroup.TabStop = False
        Me.OwnerGroup.Text = StringResources.GetCachedString(1277031003)
        '
        'AccountBox
        '
        Me.AccountBox.CaracterEspecialPermitir = ""
        Me.AccountBox.Location = New System.Drawing.Point(67, 17)
        Me.AccountBox.Margin = New System.Windows.Forms.Padding(1)
        Me.AccountBox.MaxLength = 13
        Me.AccountBox.Name = StringResources.GetCachedString(1275601808)
        Me.AccountBox.Size = New System.Drawing.Size(103, 20)
        Me.AccountBox.TabIndex = 1
        Me.AccountBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'AccountLink
        '
        Me.AccountLink.AutoSize = True
        Me.AccountLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AccountLink.Location = New System.Drawing.Point(32, 21)
        Me.AccountLink.Margin = New System.Windows.Forms.Padding(0)
        Me.AccountLink.Name = StringResources.GetCachedString(1275601898)
        Me.AccountLink.Size = New System.Drawing.Size(34, 13)
        Me.AccountLink.TabIndex = 0
        Me.AccountLink.Text = StringResources.GetCachedString(1275601916)
        Me.AccountLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AccountSearchBox
        '
        Me.AccountSearchBox.Location = New System.Drawing.Point(193, 17)
        Me.AccountSearchBox.Margin = New System.Windows.Forms.Padding(1)
        Me.AccountSearchBox.MaxLength = 0
        Me.AccountSearchBox.Name = StringResources.GetCachedString(1275601865)
        Me.AccountSearchBox.ReadOnly = True
        Me.AccountSearchBox.Size = New System.Drawing.Size(365, 20)
        Me.AccountSearchBox.TabIndex = 3
        Me.AccountSearchBox.TabStop = False
        '
        'AccountSearchButton
        '
        Me.AccountSearchButton.Location = New System.Drawing.Point(171, 16)
        Me.AccountSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.AccountSearchButton.Name = StringResources.GetCachedString(1277030280)
        Me.AccountSearchButton.TabIndex = 2
        Me.AccountSearchButton.TabStop = False
        '
        'ContactPersonBox
        '
        Me.ContactPersonBox.CaracterEspecialPermitir = ""
        Me.ContactPersonBox.Location = New System.Drawing.Point(341, 15)
        Me.ContactPersonBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ContactPersonBox.MaxLength = 13
        Me.ContactPersonBox.Name = StringResources.GetCachedString(1275600864)
        Me.ContactPersonBox.Size = New System.Drawing.Size(103, 20)
        Me.ContactPersonBox.TabIndex = 3
        Me.ContactPersonBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'ContactTitleBox
        '
        Me.ContactTitleBox.Location = New System.Drawing.Point(96, 37)
        Me.ContactTitleBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ContactTitleBox.MaxLength = 13
        Me.ContactTitleBox.Name = StringResources.GetCachedString(1275601703)
        Me.ContactTitleBox.Size = New System.Drawing.Size(103, 20)
        Me.ContactTitleBox.TabIndex = 7
        '
        'ContactPhoneBox
        '
        Me.ContactPhoneBox.CaracterEspecialPermitir = ""
        Me.ContactPhoneBox.Location = New System.Drawing.Point(96, 15)
        Me.ContactPhoneBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ContactPhoneBox.MaxLength = 20
        Me.ContactPhoneBox.Name = StringResources.GetCachedString(1276823672)
        Me.ContactPhoneBox.Size = New System.Drawing.Size(142, 20)
        Me.ContactPhoneBox.TabIndex = 1
        Me.ContactPhoneBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'BirthDatePicker
        '
        Me.BirthDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.BirthDatePicker.Location = New System.Drawing.Point(534, 15)
        Me.BirthDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.BirthDatePicker.Name = StringResources.GetCachedString(1276821568)
        Me.BirthDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.BirthDatePicker.TabIndex = 5
        '
        'ContactEmailBox
        '
        Me.ContactEmailBox.CaracterEspecialPermitir = ""
        Me.ContactEmailBox.Location = New System.Drawing.Point(341, 37)
        Me.ContactEmailBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ContactEmailBox.MaxLength = 5
        Me.ContactEmailBox.Name = StringResources.GetCachedString(1275601721)
        Me.ContactEmailBox.Size = New System.Drawing.Size(52, 20)
        Me.ContactEmailBox.TabIndex = 9
        Me.ContactEmailBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TextBox1
        '
        Me.TextBox1.CaracterEspecialPermitir = ""
        Me.TextBox1.Location = New System.Drawing.Point(534, 37)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox1.MaxLength = 10
        Me.TextBox1.Name = StringResources.GetCachedString(1275601681)
        Me.TextBox1.Size = New System.Drawing.Size(82, 20)
        Me.TextBox1.TabIndex = 12
        Me.TextBox1.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(398, 40)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = StringResources.GetCachedString(1275601776)
        Me.Label2.Size = New System.Drawing.Size(133, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = StringResources.GetCachedString(1275601747)
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(232, 40)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = StringResources.GetCachedString(1275601069)
        Me.Label3.Size = New System.Drawing.Size(106, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = StringResources.GetCachedString(1275601029)
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(456, 18)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = StringResources.GetCachedString(1276821964)
        Me.Label4.Size = New System.Drawing.Size(75, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = StringResources.GetCachedString(1275601120)
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(244, 18)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = StringResources.GetCachedString(1275600890)
        Me.Label5.Size = New System.Drawing.Size(94, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = StringResources.GetCachedString(1275600844)
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 40)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = StringResources.GetCachedString(1275601140)
        Me.Label6.Size = New System.Drawing.Size(79, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = StringResources.GetCachedString(1275601102)
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(28, 18)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0)
        Me.Label7.Name = StringResources.GetCachedString(1276827273)
        Me.Label7.Size = New System.Drawing.Size(65, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = StringResources.GetCachedString(1276827293)
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GridTab
        '
        Me.GridTab.Controls.Add(Me.FlexGrid10)
        Me.GridTab.Location = New System.Drawing.Point(4, 22)
        Me.GridTab.Name = StringResources.GetCachedString(1276519033)
        Me.GridTab.Size = New System.Drawing.Size(675, 305)
        Me.GridTab.TabIndex = 3
        Me.GridTab.Text = StringResources.GetCachedString(1276671940)
        '
        'FlexGrid10
        '
        Me.FlexGrid10.AllowInsertRemoveRows = False
        Me.FlexGrid10.AllowMenus = False
        Me.FlexGrid10.AllowMoveRows = False
        Me.FlexGrid10.AllowSort = False
        Me.FlexGrid10.AlternateBackColor1 = System.Drawing.SystemColors.Window
        Me.FlexGrid10.AlternateBackColor2 = System.Drawing.Color.Empty
        Me.FlexGrid10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlexGrid10.IsReady = True
        Me.FlexGrid10.Location = New System.Drawing.Point(0, 0)
        Me.FlexGrid10.Name = StringResources.GetCachedString(1276630926)
        Me.FlexGrid10.ReadOnly = False
        Me.FlexGrid10.SelMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.FlexGrid10.Size = New System.Drawing.Size(675, 305)
        Me.FlexGrid10.TabIndex = 48
        '
        'TabPage35
        '
        Me.TabPage35.Controls.Add(Me.GroupBox34)
        Me.TabPage35.Location = New System.Drawing.Point(4, 22)
        Me.TabPage35.Name = StringResources.GetCachedString(1275600928)
        Me.TabPage35.Size = New System.Drawing.Size(675, 305)
        Me.TabPage35.TabIndex = 4
        Me.TabPage35.Text = StringResources.GetCachedString(1276990798)
        '
        'GroupBox34
        '
        Me.GroupBox34.Controls.Add(Me.PeriodEndLabel)
        Me.GroupBox34.Controls.Add(Me.PeriodStartBox)
        Me.GroupBox34.Controls.Add(Me.PeriodLabel)
        Me.GroupBox34.Controls.Add(Me.PeriodEndBox)
        Me.GroupBox34.Controls.Add(Me.PeriodLink)
        Me.GroupBox34.Controls.Add(Me.PeriodSearchButton)
        Me.GroupBox34.Controls.Add(Me.RangeEndBox)
        Me.GroupBox34.Controls.Add(Me.RangeStartLabel)
        Me.GroupBox34.Controls.Add(Me.CheckBox12)
        Me.GroupBox34.Controls.Add(Me.TextBox13)
        Me.GroupBox34.Controls.Add(Me.TextBox14)
        Me.GroupBox34.Controls.Add(Me.CheckBox15)
        Me.GroupBox34.Controls.Add(Me.CheckBox16)
        Me.GroupBox34.Controls.Add(Me.TextBox17)
        Me.GroupBox34.Controls.Add(Me.QuickSearchButton18)
        Me.GroupBox34.Controls.Add(Me.TextBox19)
        Me.GroupBox34.Controls.Add(Me.TextBox20)
        Me.GroupBox34.Controls.Add(Me.TextBox21)
        Me.GroupBox34.Controls.Add(Me.TextBox22)
        Me.GroupBox34.Controls.Add(Me.TextBox23)
        Me.GroupBox34.Controls.Add(Me.ComboBox24)
        Me.GroupBox34.Controls.Add(Me.CheckBox25)
        Me.GroupBox34.Controls.Add(Me.Label26)
        Me.GroupBox34.Controls.Add(Me.Label27)
        Me.GroupBox34.Controls.Add(Me.LinkLabel28)
        Me.GroupBox34.Controls.Add(Me.Label29)
        Me.GroupBox34.Controls.Add(Me.Label30)
        Me.GroupBox34.Controls.Add(Me.Label31)
        Me.GroupBox34.Controls.Add(Me.Label32)
        Me.GroupBox34.Controls.Add(Me.Label33)
        Me.GroupBox34.Controls.Add(Me.PeriodGroup)
        Me.GroupBox34.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox34.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox34.Name = StringResources.GetCachedString(1275600900)
        Me.GroupBox34.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox34.Size = New System.Drawing.Size(675, 305)
        Me.GroupBox34.TabIndex = 0
        Me.GroupBox34.TabStop = False
        '
        'PeriodEndLabel
        '
        Me.PeriodEndLabel.AutoSize = True
        Me.PeriodEndLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.PeriodEndLabel.Location = New System.Drawing.Point(391, 265)
        Me.PeriodEndLabel.Name = StringResources.GetCachedString(1275600995)
        Me.PeriodEndLabel.Size = New System.Drawing.Size(251, 9)
        Me.PeriodEndLabel.TabIndex = 30
        Me.PeriodEndLabel.Text = StringResources.GetCachedString(1275601016)
        '
        'PeriodStartBox
        '
        Me.PeriodStartBox.CaracterEspecialPermitir = ""
        Me.PeriodStartBox.Location = New System.Drawing.Point(323, 258)
        Me.PeriodStartBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PeriodStartBox.MaxLength = 10
        Me.PeriodStartBox.Name = StringResources.GetCachedString(1275601291)
        Me.PeriodStartBox.Size = New System.Drawing.Size(64, 20)
        Me.PeriodStartBox.TabIndex = 29
        Me.PeriodStartBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'PeriodEndBox
        '
        Me.PeriodEndBox.CaracterEspecialPermitir = ""
        Me.PeriodEndBox.Location = New System.Drawing.Point(159, 258)
        Me.PeriodEndBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PeriodEndBox.MaxLength = 3
        Me.PeriodEndBox.Name = StringResources.GetCachedString(1275601377)
        Me.PeriodEndBox.Size = New System.Drawing.Size(49, 20)
        Me.PeriodEndBox.TabIndex = 26
        Me.PeriodEndBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'PeriodLink
        '
        Me.PeriodLink.AutoSize = True
        Me.PeriodLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PeriodLink.Location = New System.Drawing.Point(34, 261)
        Me.PeriodLink.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodLink.Name = StringResources.GetCachedString(1275601402)
        Me.PeriodLink.Size = New System.Drawing.Size(122, 13)
        Me.PeriodLink.TabIndex = 25
        Me.PeriodLink.Text = StringResources.GetCachedString(1275601359)
        Me.PeriodLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PeriodSearchButton
        '
        Me.PeriodSearchButton.Location = New System.Drawing.Point(209, 258)
        Me.PeriodSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodSearchButton.Name = StringResources.GetCachedString(1275601193)
        Me.PeriodSearchButton.TabIndex = 27
        Me.PeriodSearchButton.TabStop = False
        '
        'RangeEndBox
        '
        Me.RangeEndBox.CaracterEspecialPermitir = ""
        Me.RangeEndBox.Location = New System.Drawing.Point(92, 152)
        Me.RangeEndBox.Margin = New System.Windows.Forms.Padding(1)
        Me.RangeEndBox.MaxLength = 7
        Me.RangeEndBox.Name = StringResources.GetCachedString(1275601158)
        Me.RangeEndBox.Size = New System.Drawing.Size(82, 20)
        Me.RangeEndBox.TabIndex = 19
        Me.RangeEndBox.TipoDados = NORRARA.Visual.TiposDados.MesAno
        '
        'RangeStartLabel
        '
        Me.RangeStartLabel.AutoSize = True
        Me.RangeStartLabel.Location = New System.Drawing.Point(18, 155)
        Me.RangeStartLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.RangeStartLabel.Name = StringResources.GetCachedString(1275601168)
        Me.RangeStartLabel.Size = New System.Drawing.Size(71, 13)
        Me.RangeStartLabel.TabIndex = 18
        Me.RangeStartLabel.Text = StringResources.GetCachedString(1275601250)
        Me.RangeStartLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Location = New System.Drawing.Point(92, 64)
        Me.CheckBox12.Name = StringResources.GetCachedString(1275601264)
        Me.CheckBox12.Size = New System.Drawing.Size(243, 17)
        Me.CheckBox12.TabIndex = 9
        Me.CheckBox12.Text = StringResources.GetCachedString(1275601235)
        '
        'TextBox13
        '
        Me.TextBox13.CaracterEspecialPermitir = ""
        Me.TextBox13.Location = New System.Drawing.Point(387, 152)
        Me.TextBox13.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox13.MaxLength = 10
        Me.TextBox13.Name = StringResources.GetCachedString(1277085279)
        Me.TextBox13.Size = New System.Drawing.Size(64, 20)
        Me.TextBox13.TabIndex = 21
        Me.TextBox13.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TextBox14
        '
        Me.TextBox14.CaracterEspecialPermitir = ""
        Me.TextBox14.Location = New System.Drawing.Point(550, 152)
        Me.TextBox14.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox14.MaxLength = 10
        Me.TextBox14.Name = StringResources.GetCachedString(1277085256)
        Me.TextBox14.Size = New System.Drawing.Size(64, 20)
        Me.TextBox14.TabIndex = 23
        Me.TextBox14.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'CheckBox15
        '
        Me.CheckBox15.AutoSize = True
        Me.CheckBox15.Location = New System.Drawing.Point(92, 131)
        Me.CheckBox15.Name = StringResources.GetCachedString(1275604609)
        Me.CheckBox15.Size = New System.Drawing.Size(304, 17)
        Me.CheckBox15.TabIndex = 17
        Me.CheckBox15.Text = StringResources.GetCachedString(1275604710)
        '
        'CheckBox16
        '
        Me.CheckBox16.AutoSize = True
        Me.CheckBox16.Location = New System.Drawing.Point(92, 109)
        Me.CheckBox16.Name = StringResources.GetCachedString(1275604519)
        Me.CheckBox16.Size = New System.Drawing.Size(180, 17)
        Me.CheckBox16.TabIndex = 14
        Me.CheckBox16.Text = StringResources.GetCachedString(1275604541)
        '
        'TextBox17
        '
        Me.TextBox17.CaracterEspecialPermitir = ""
        Me.TextBox17.Location = New System.Drawing.Point(92, 85)
        Me.TextBox17.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox17.MaxLength = 12
        Me.TextBox17.Name = StringResources.GetCachedString(1276160130)
        Me.TextBox17.Size = New System.Drawing.Size(82, 20)
        Me.TextBox17.TabIndex = 11
        Me.TextBox17.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'QuickSearchButton18
        '
        Me.QuickSearchButton18.Location = New System.Drawing.Point(175, 84)
        Me.QuickSearchButton18.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton18.Name = StringResources.GetCachedString(1276160880)
        Me.QuickSearchButton18.TabIndex = 12
        Me.QuickSearchButton18.TabStop = False
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(197, 85)
        Me.TextBox19.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox19.MaxLength = 0
        Me.TextBox19.Name = StringResources.GetCachedString(1276160864)
        Me.TextBox19.ReadOnly = True
        Me.TextBox19.Size = New System.Drawing.Size(419, 20)
        Me.TextBox19.TabIndex = 13
        Me.TextBox19.TabStop = False
        '
        'TextBox20
        '
        Me.TextBox20.CaracterEspecialPermitir = ""
        Me.TextBox20.Location = New System.Drawing.Point(387, 107)
        Me.TextBox20.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox20.MaxLength = 10
        Me.TextBox20.Name = StringResources.GetCachedString(1277085574)
        Me.TextBox20.Size = New System.Drawing.Size(64, 20)
        Me.TextBox20.TabIndex = 16
        Me.TextBox20.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TextBox21
        '
        Me.TextBox21.CaracterEspecialPermitir = ""
        Me.TextBox21.Location = New System.Drawing.Point(387, 39)
        Me.TextBox21.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox21.MaxLength = 10
        Me.TextBox21.Name = StringResources.GetCachedString(1277085616)
        Me.TextBox21.Size = New System.Drawing.Size(64, 20)
        Me.TextBox21.TabIndex = 4
        Me.TextBox21.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TextBox22
        '
        Me.TextBox22.CaracterEspecialPermitir = ""
        Me.TextBox22.Location = New System.Drawing.Point(550, 39)
        Me.TextBox22.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox22.MaxLength = 10
        Me.TextBox22.Name = StringResources.GetCachedString(1277103247)
        Me.TextBox22.Size = New System.Drawing.Size(64, 20)
        Me.TextBox22.TabIndex = 8
        Me.TextBox22.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TextBox23
        '
        Me.TextBox23.Location = New System.Drawing.Point(550, 15)
        Me.TextBox23.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox23.MaxLength = 4
        Me.TextBox23.Name = StringResources.GetCachedString(1275604583)
        Me.TextBox23.ReadOnly = True
        Me.TextBox23.Size = New System.Drawing.Size(64, 20)
        Me.TextBox23.TabIndex = 6
        Me.TextBox23.TabStop = False
        '
        'ComboBox24
        '
        Me.ComboBox24.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox24.Location = New System.Drawing.Point(92, 15)
        Me.ComboBox24.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox24.Name = StringResources.GetCachedString(1277082083)
        Me.ComboBox24.Size = New System.Drawing.Size(359, 21)
        Me.ComboBox24.TabIndex = 1
        '
        'CheckBox25
        '
        Me.CheckBox25.AutoSize = True
        Me.CheckBox25.Location = New System.Drawing.Point(92, 41)
        Me.CheckBox25.Name = StringResources.GetCachedString(1275604595)
        Me.CheckBox25.Size = New System.Drawing.Size(213, 17)
        Me.CheckBox25.TabIndex = 2
        Me.CheckBox25.Text = StringResources.GetCachedString(1275604558)
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(248, 155)
        Me.Label26.Margin = New System.Windows.Forms.Padding(0)
        Me.Label26.Name = StringResources.GetCachedString(1277084701)
        Me.Label26.Size = New System.Drawing.Size(138, 13)
        Me.Label26.TabIndex = 20
        Me.Label26.Text = StringResources.GetCachedString(1275604922)
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(482, 155)
        Me.Label27.Margin = New System.Windows.Forms.Padding(0)
        Me.Label27.Name = StringResources.GetCachedString(1277084763)
        Me.Label27.Size = New System.Drawing.Size(67, 13)
        Me.Label27.TabIndex = 22
        Me.Label27.Text = StringResources.GetCachedString(1275604891)
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinkLabel28
        '
        Me.LinkLabel28.AutoSize = True
        Me.LinkLabel28.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkLabel28.Location = New System.Drawing.Point(18, 88)
        Me.LinkLabel28.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkLabel28.Name = StringResources.GetCachedString(1276163234)
        Me.LinkLabel28.Size = New System.Drawing.Size(68, 13)
        Me.LinkLabel28.TabIndex = 10
        Me.LinkLabel28.Text = StringResources.GetCachedString(1276163246)
        Me.LinkLabel28.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(320, 110)
        Me.Label29.Margin = New System.Windows.Forms.Padding(0)
        Me.Label29.Name = StringResources.GetCachedString(1277084887)
        Me.Label29.Size = New System.Drawing.Size(64, 13)
        Me.Label29.TabIndex = 15
        Me.Label29.Text = StringResources.GetCachedString(1277084708)
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(309, 42)
        Me.Label30.Margin = New System.Windows.Forms.Padding(0)
        Me.Label30.Name = StringResources.GetCachedString(1277084731)
        Me.Label30.Size = New System.Drawing.Size(77, 13)
        Me.Label30.TabIndex = 3
        Me.Label30.Text = StringResources.GetCachedString(1277084681)
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(499, 42)
        Me.Label31.Margin = New System.Windows.Forms.Padding(0)
        Me.Label31.Name = StringResources.GetCachedString(1275604969)
        Me.Label31.Size = New System.Drawing.Size(50, 13)
        Me.Label31.TabIndex = 7
        Me.Label31.Text = StringResources.GetCachedString(1275604987)
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(17, 18)
        Me.Label33.Margin = New System.Windows.Forms.Padding(0)
        Me.Label33.Name = StringResources.GetCachedString(1275604938)
        Me.Label33.Size = New System.Drawing.Size(72, 13)
        Me.Label33.TabIndex = 0
        Me.Label33.Text = StringResources.GetCachedString(1275604952)
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PeriodGroup
        '
        Me.PeriodGroup.Controls.Add(Me.InfoLabel)
        Me.PeriodGroup.Controls.Add(Me.CategoryCombo)
        Me.PeriodGroup.Controls.Add(Me.DescriptionLabel2)
        Me.PeriodGroup.Controls.Add(Me.CategoryLabel)
        Me.PeriodGroup.Controls.Add(Me.DateBox)
        Me.PeriodGroup.Controls.Add(Me.RangeEndLabel)
        Me.PeriodGroup.Controls.Add(Me.DateBoxLabel)
        Me.PeriodGroup.Controls.Add(Me.CategoryCodeLabel)
        Me.PeriodGroup.Controls.Add(Me.CategoryCodeBox)
        Me.PeriodGroup.Location = New System.Drawing.Point(3, 171)
        Me.PeriodGroup.Name = StringResources.GetCachedString(1275604783)
        Me.PeriodGroup.Size = New System.Drawing.Size(669, 84)
        Me.PeriodGroup.TabIndex = 24
        Me.PeriodGroup.TabStop = False
        '
        'InfoLabel
        '
        Me.InfoLabel.AutoSize = True
        Me.InfoLabel.Location = New System.Drawing.Point(270, 61)
        Me.InfoLabel.Name = StringResources.GetCachedString(1276823838)
        Me.InfoLabel.Size = New System.Drawing.Size(300, 13)
        Me.InfoLabel.TabIndex = 8
        Me.InfoLabel.Text = StringResources.GetCachedString(1275604799)
        '
        'CategoryCombo
        '
        Me.CategoryCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CategoryCombo.Location = New System.Drawing.Point(123, 13)
        Me.CategoryCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.CategoryCombo.Name = StringResources.GetCachedString(1275604860)
        Me.CategoryCombo.Size = New System.Drawing.Size(82, 21)
        Me.CategoryCombo.TabIndex = 1
        '
        'DescriptionLabel2
        '
        Me.DescriptionLabel2.AutoSize = True
        Me.DescriptionLabel2.Location = New System.Drawing.Point(322, 39)
        Me.DescriptionLabel2.Name = StringResources.GetCachedString(1275604819)
        Me.DescriptionLabel2.Size = New System.Drawing.Size(300, 13)
        Me.DescriptionLabel2.TabIndex = 5
        Me.DescriptionLabel2.Text = StringResources.GetCachedString(1275604132)
        '
        'CategoryLabel
        '
        Me.CategoryLabel.AutoSize = True
        Me.CategoryLabel.Location = New System.Drawing.Point(31, 16)
        Me.CategoryLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CategoryLabel.Name = StringResources.GetCachedString(1275604203)
        Me.CategoryLabel.Size = New System.Drawing.Size(91, 13)
        Me.CategoryLabel.TabIndex = 0
        Me.CategoryLabel.Text = StringResources.GetCachedString(1275604222)
        Me.CategoryLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DateBox
        '
        Me.DateBox.CaracterEspecialPermitir = ""
        Me.DateBox.Location = New System.Drawing.Point(123, 58)
        Me.DateBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DateBox.MaxLength = 10
        Me.DateBox.Name = StringResources.GetCachedString(1277087244)
        Me.DateBox.Size = New System.Drawing.Size(146, 20)
        Me.DateBox.TabIndex = 7
        Me.DateBox.TipoDados = NORRARA.Visual.TiposDados.Data
        '
        'RangeEndLabel
        '
        Me.RangeEndLabel.AutoSize = True
        Me.RangeEndLabel.Location = New System.Drawing.Point(209, 16)
        Me.RangeEndLabel.Name = StringResources.GetCachedString(1275604177)
        Me.RangeEndLabel.Size = New System.Drawing.Size(454, 13)
        Me.RangeEndLabel.TabIndex = 2
        Me.RangeEndLabel.Text = StringResources.GetCachedString(1275604008)
        '
        'DateBoxLabel
        '
        Me.DateBoxLabel.AutoSize = True
        Me.DateBoxLabel.Location = New System.Drawing.Point(16, 61)
        Me.DateBoxLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateBoxLabel.Name = StringResources.GetCachedString(1277087260)
        Me.DateBoxLabel.Size = New System.Drawing.Size(106, 13)
        Me.DateBoxLabel.TabIndex = 6
        Me.DateBoxLabel.Text = StringResources.GetCachedString(1277087340)
        Me.DateBoxLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CategoryCodeLabel
        '
        Me.CategoryCodeLabel.AutoSize = True
        Me.CategoryCodeLabel.Location = New System.Drawing.Point(29, 39)
        Me.CategoryCodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CategoryCodeLabel.Name = StringResources.GetCachedString(1275604043)
        Me.CategoryCodeLabel.Size = New System.Drawing.Size(93, 13)
        Me.CategoryCodeLabel.TabIndex = 3
        Me.CategoryCodeLabel.Text = StringResources.GetCachedString(1275604056)
        Me.CategoryCodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CategoryCodeBox
        '
        Me.CategoryCodeBox.CaracterEspecialPermitir = ""
        Me.CategoryCodeBox.Location = New System.Drawing.Point(123, 36)
        Me.CategoryCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CategoryCodeBox.MaxLength = 20
        Me.CategoryCodeBox.Name = StringResources.GetCachedString(1275604400)
        Me.CategoryCodeBox.Size = New System.Drawing.Size(193, 20)
        Me.CategoryCodeBox.TabIndex = 4
        Me.CategoryCodeBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TabPage42
        '
        Me.TabPage42.Controls.Add(Me.ContentsGroup)
        Me.TabPage42.Location = New System.Drawing.Point(4, 22)
        Me.TabPage42.Name = StringResources.GetCachedString(1275604353)
        Me.TabPage42.Size = New System.Drawing.Size(675, 305)
        Me.TabPage42.TabIndex = 5
        Me.TabPage42.Text = StringResources.GetCachedString(1276990798)
        '
        'ContentsGroup
        '
        Me.ContentsGroup.Controls.Add(Me.RangeCheck)
        Me.ContentsGroup.Controls.Add(Me.RangeStartBox)
        Me.ContentsGroup.Controls.Add(Me.NameBox2)
        Me.ContentsGroup.Controls.Add(Me.NameLabel2)
        Me.ContentsGroup.Controls.Add(Me.CodeLabel2)
        Me.ContentsGroup.Controls.Add(Me.MainCodeBox)
        Me.ContentsGroup.Controls.Add(Me.InfoLink)
        Me.ContentsGroup.Controls.Add(Me.TitleLabel)
        Me.ContentsGroup.Controls.Add(Me.CheckBox36)
        Me.ContentsGroup.Controls.Add(Me.CheckBox37)
        Me.ContentsGroup.Controls.Add(Me.TextBox38)
        Me.ContentsGroup.Controls.Add(Me.LinkLabel39)
        Me.ContentsGroup.Controls.Add(Me.Label40)
        Me.ContentsGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContentsGroup.Location = New System.Drawing.Point(0, 0)
        Me.ContentsGroup.Name = StringResources.GetCachedString(1275604453)
        Me.ContentsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.ContentsGroup.Size = New System.Drawing.Size(675, 305)
        Me.ContentsGroup.TabIndex = 0
        Me.ContentsGroup.TabStop = False
        '
        'RangeCheck
        '
        Me.RangeCheck.AutoSize = True
        Me.RangeCheck.Location = New System.Drawing.Point(10, 133)
        Me.RangeCheck.Name = StringResources.GetCachedString(1275604416)
        Me.RangeCheck.Size = New System.Drawing.Size(158, 17)
        Me.RangeCheck.TabIndex = 11
        Me.RangeCheck.Text = StringResources.GetCachedString(1275604446)
        '
        'RangeStartBox
        '
        Me.RangeStartBox.CaracterEspecialPermitir = ""
        Me.RangeStartBox.Location = New System.Drawing.Point(172, 131)
        Me.RangeStartBox.Margin = New System.Windows.Forms.Padding(1)
        Me.RangeStartBox.MaxLength = 10
        Me.RangeStartBox.Name = StringResources.GetCachedString(1275604286)
        Me.RangeStartBox.Size = New System.Drawing.Size(64, 20)
        Me.RangeStartBox.TabIndex = 12
        Me.RangeStartBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'NameBox2
        '
        Me.NameBox2.CaracterEspecialPermitir = ""
        Me.NameBox2.Location = New System.Drawing.Point(95, 105)
        Me.NameBox2.Margin = New System.Windows.Forms.Padding(1)
        Me.NameBox2.MaxLength = 9
        Me.NameBox2.Name = StringResources.GetCachedString(1275604236)
        Me.NameBox2.Size = New System.Drawing.Size(82, 20)
        Me.NameBox2.TabIndex = 9
        Me.NameBox2.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'NameLabel2
        '
        Me.NameLabel2.AutoSize = True
        Me.NameLabel2.Location = New System.Drawing.Point(180, 108)
        Me.NameLabel2.Margin = New System.Windows.Forms.Padding(0)
        Me.NameLabel2.Name = StringResources.GetCachedString(1275604325)
        Me.NameLabel2.Size = New System.Drawing.Size(468, 13)
        Me.NameLabel2.TabIndex = 10
        Me.NameLabel2.Text = StringResources.GetCachedString(1275604294)
        '
        'CodeLabel2
        '
        Me.CodeLabel2.AutoSize = True
        Me.CodeLabel2.Location = New System.Drawing.Point(6, 108)
        Me.CodeLabel2.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel2.Name = StringResources.GetCachedString(1275603691)
        Me.CodeLabel2.Size = New System.Drawing.Size(88, 13)
        Me.CodeLabel2.TabIndex = 8
        Me.CodeLabel2.Text = StringResources.GetCachedString(1275603648)
        Me.CodeLabel2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MainCodeBox
        '
        Me.MainCodeBox.CaracterEspecialPermitir = ""
        Me.MainCodeBox.Location = New System.Drawing.Point(95, 83)
        Me.MainCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.MainCodeBox.MaxLength = 9
        Me.MainCodeBox.Name = StringResources.GetCachedString(1275603675)
        Me.MainCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.MainCodeBox.TabIndex = 6
        Me.MainCodeBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'InfoLink
        '
        Me.InfoLink.AutoSize = True
        Me.InfoLink.Location = New System.Drawing.Point(180, 86)
        Me.InfoLink.Margin = New System.Windows.Forms.Padding(0)
        Me.InfoLink.Name = StringResources.GetCachedString(1275603502)
        Me.InfoLink.Size = New System.Drawing.Size(472, 13)
        Me.InfoLink.TabIndex = 7
        Me.InfoLink.TabStop = True
        Me.InfoLink.Text = StringResources.GetCachedString(1275603457)
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(17, 86)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleLabel.Name = StringResources.GetCachedString(1275603878)
        Me.TitleLabel.Size = New System.Drawing.Size(77, 13)
        Me.TitleLabel.TabIndex = 5
        Me.TitleLabel.Text = StringResources.GetCachedString(1275603893)
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CheckBox36
        '
        Me.CheckBox36.AutoSize = True
        Me.CheckBox36.Location = New System.Drawing.Point(10, 40)
        Me.CheckBox36.Name = StringResources.GetCachedString(1275603849)
        Me.CheckBox36.Size = New System.Drawing.Size(255, 17)
        Me.CheckBox36.TabIndex = 1
        Me.CheckBox36.Text = StringResources.GetCachedString(1275603941)
        '
        'CheckBox37
        '
        Me.CheckBox37.AutoSize = True
        Me.CheckBox37.Location = New System.Drawing.Point(10, 17)
        Me.CheckBox37.Name = StringResources.GetCachedString(1275603931)
        Me.CheckBox37.Size = New System.Drawing.Size(106, 17)
        Me.CheckBox37.TabIndex = 0
        Me.CheckBox37.Text = StringResources.GetCachedString(1275603758)
        '
        'TextBox38
        '
        Me.TextBox38.CaracterEspecialPermitir = ""
        Me.TextBox38.Location = New System.Drawing.Point(95, 61)
        Me.TextBox38.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox38.MaxLength = 10
        Me.TextBox38.Name = StringResources.GetCachedString(1275603712)
        Me.TextBox38.Size = New System.Drawing.Size(82, 20)
        Me.TextBox38.TabIndex = 3
        Me.TextBox38.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'LinkLabel39
        '
        Me.LinkLabel39.AutoSize = True
        Me.LinkLabel39.Location = New System.Drawing.Point(180, 64)
        Me.LinkLabel39.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkLabel39.Name = StringResources.GetCachedString(1275603725)
        Me.LinkLabel39.Size = New System.Drawing.Size(218, 13)
        Me.LinkLabel39.TabIndex = 4
        Me.LinkLabel39.TabStop = True
        Me.LinkLabel39.Text = StringResources.GetCachedString(1275603810)
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(29, 64)
        Me.Label40.Margin = New System.Windows.Forms.Padding(0)
        Me.Label40.Name = StringResources.GetCachedString(1275603792)
        Me.Label40.Size = New System.Drawing.Size(65, 13)
        Me.Label40.TabIndex = 2
        Me.Label40.Text = StringResources.GetCachedString(1275603805)
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TabPage69
        '
        Me.TabPage69.Controls.Add(Me.GroupBox68)
        Me.TabPage69.Location = New System.Drawing.Point(4, 22)
        Me.TabPage69.Name = StringResources.GetCachedString(1275603122)
        Me.TabPage69.Size = New System.Drawing.Size(675, 305)
        Me.TabPage69.TabIndex = 6
        Me.TabPage69.Text = StringResources.GetCachedString(1275603083)
        '
        'GroupBox68
        '
        Me.GroupBox68.Controls.Add(Me.SupplierLink)
        Me.GroupBox68.Controls.Add(Me.SupplierBox)
        Me.GroupBox68.Controls.Add(Me.SupplierLabel)
        Me.GroupBox68.Controls.Add(Me.SecondaryCheck)
        Me.GroupBox68.Controls.Add(Me.CodeBox3)
        Me.GroupBox68.Controls.Add(Me.DescriptionBox3)
        Me.GroupBox68.Controls.Add(Me.CheckBox43)
        Me.GroupBox68.Controls.Add(Me.GroupBox46)
        Me.GroupBox68.Controls.Add(Me.TextBox47)
        Me.GroupBox68.Controls.Add(Me.TextBox48)
        Me.GroupBox68.Controls.Add(Me.TextBox49)
        Me.GroupBox68.Controls.Add(Me.TextBox50)
        Me.GroupBox68.Controls.Add(Me.TextBox51)
        Me.GroupBox68.Controls.Add(Me.TextBox52)
        Me.GroupBox68.Controls.Add(Me.TextBox53)
        Me.GroupBox68.Controls.Add(Me.TextBox54)
        Me.GroupBox68.Controls.Add(Me.TextBox55)
        Me.GroupBox68.Controls.Add(Me.DateTimePicker56)
        Me.GroupBox68.Controls.Add(Me.TextBox57)
        Me.GroupBox68.Controls.Add(Me.CheckBox58)
        Me.GroupBox68.Controls.Add(Me.Label59)
        Me.GroupBox68.Controls.Add(Me.Label60)
        Me.GroupBox68.Controls.Add(Me.Label61)
        Me.GroupBox68.Controls.Add(Me.Label62)
        Me.GroupBox68.Controls.Add(Me.Label63)
        Me.GroupBox68.Controls.Add(Me.Label64)
        Me.GroupBox68.Controls.Add(Me.Label65)
        Me.GroupBox68.Controls.Add(Me.Label66)
        Me.GroupBox68.Controls.Add(Me.Label67)
        Me.GroupBox68.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox68.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox68.Name = StringResources.GetCachedString(1275603101)
        Me.GroupBox68.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox68.Size = New System.Drawing.Size(675, 305)
        Me.GroupBox68.TabIndex = 0
        Me.GroupBox68.TabStop = False
        '
        'SupplierLabel
        '
        Me.SupplierLabel.AutoSize = True
        Me.SupplierLabel.Location = New System.Drawing.Point(40, 159)
        Me.SupplierLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SupplierLabel.Name = StringResources.GetCachedString(1275603185)
        Me.SupplierLabel.Size = New System.Drawing.Size(128, 13)
        Me.SupplierLabel.TabIndex = 12
        Me.SupplierLabel.Text = StringResources.GetCachedString(1275603146)
        Me.SupplierLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SecondaryCheck
        '
        Me.SecondaryCheck.AutoSize = True
        Me.SecondaryCheck.Location = New System.Drawing.Point(293, 256)
        Me.SecondaryCheck.Name = StringResources.GetCachedString(1275602980)
        Me.SecondaryCheck.Size = New System.Drawing.Size(195, 17)
        Me.SecondaryCheck.TabIndex = 26
        Me.SecondaryCheck.Text = StringResources.GetCachedString(1275603007)
        '
        'CodeBox3
        '
        Me.CodeBox3.CaracterEspecialPermitir = ""
        Me.CodeBox3.Location = New System.Drawing.Point(580, 254)
        Me.CodeBox3.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeBox3.MaxLength = 10
        Me.CodeBox3.Name = StringResources.GetCachedString(1275603047)
        Me.CodeBox3.Size = New System.Drawing.Size(82, 20)
        Me.CodeBox3.TabIndex = 28
        Me.CodeBox3.TipoDados = NORRARA.Visual.TiposDados.Moeda
        '
        'DescriptionBox3
        '
        Me.DescriptionBox3.CaracterEspecialPermitir = ""
        Me.DescriptionBox3.Location = New System.Drawing.Point(496, 254)
        Me.DescriptionBox3.Margin = New System.Windows.Forms.Padding(1)
        Me.DescriptionBox3.MaxLength = 10
        Me.DescriptionBox3.Name = StringResources.GetCachedString(1275603069)
        Me.DescriptionBox3.Size = New System.Drawing.Size(82, 20)
        Me.DescriptionBox3.TabIndex = 27
        Me.DescriptionBox3.TipoDados = NORRARA.Visual.TiposDados.Moeda
        '
        'CheckBox43
        '
        Me.CheckBox43.AutoSize = True
        Me.CheckBox43.Location = New System.Drawing.Point(293, 234)
        Me.CheckBox43.Name = StringResources.GetCachedString(1275603035)
        Me.CheckBox43.Size = New System.Drawing.Size(164, 17)
        Me.CheckBox43.TabIndex = 23
        Me.CheckBox43.Text = StringResources.GetCachedString(1275603380)
        '
        'GroupBox46
        '
        Me.GroupBox46.Controls.Add(Me.FlexGrid44)
        Me.GroupBox46.Controls.Add(Me.Label45)
        Me.GroupBox46.Location = New System.Drawing.Point(286, 9)
        Me.GroupBox46.Name = StringResources.GetCachedString(1275603349)
        Me.GroupBox46.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox46.Size = New System.Drawing.Size(382, 216)
        Me.GroupBox46.TabIndex = 22
        Me.GroupBox46.TabStop = False
        '
        'FlexGrid44
        '
        Me.FlexGrid44.AllowInsertRemoveRows = False
        Me.FlexGrid44.AllowMenus = False
        Me.FlexGrid44.AllowMoveRows = False
        Me.FlexGrid44.AllowSort = False
        Me.FlexGrid44.AlternateBackColor1 = System.Drawing.SystemColors.Window
        Me.FlexGrid44.AlternateBackColor2 = System.Drawing.Color.Empty
        Me.FlexGrid44.IsReady = True
        Me.FlexGrid44.Location = New System.Drawing.Point(6, 40)
        Me.FlexGrid44.Name = StringResources.GetCachedString(1275603438)
        Me.FlexGrid44.ReadOnly = False
        Me.FlexGrid44.SelMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.FlexGrid44.Size = New System.Drawing.Size(370, 170)
        Me.FlexGrid44.TabIndex = 1
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font(StringResources.GetCachedString(1276453933), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.Gray
        Me.Label45.Location = New System.Drawing.Point(5, 14)
        Me.Label45.Margin = New System.Windows.Forms.Padding(0)
        Me.Label45.Name = StringResources.GetCachedString(1276178311)
        Me.Label45.Size = New System.Drawing.Size(164, 23)
        Me.Label45.TabIndex = 0
        Me.Label45.Text = StringResources.GetCachedString(1276653720)
        '
        'TextBox47
        '
        Me.TextBox47.CaracterEspecialPermitir = ""
        Me.TextBox47.Location = New System.Drawing.Point(171, 232)
        Me.TextBox47.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox47.MaxLength = 10
        Me.TextBox47.Name = StringResources.GetCachedString(1275603392)
        Me.TextBox47.Size = New System.Drawing.Size(82, 20)
        Me.TextBox47.TabIndex = 19
        Me.TextBox47.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TextBox48
        '
        Me.TextBox48.CaracterEspecialPermitir = ""
        Me.TextBox48.Location = New System.Drawing.Point(171, 205)
        Me.TextBox48.Margin = New System.Windows.Forms.Padding(1, 1, 1, 6)
        Me.TextBox48.MaxLength = 10
        Me.TextBox48.Name = StringResources.GetCachedString(1276632230)
        Me.TextBox48.Size = New System.Drawing.Size(82, 20)
        Me.TextBox48.TabIndex = 17
        Me.TextBox48.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TextBox49
        '
        Me.TextBox49.CaracterEspecialPermitir = ""
        Me.TextBox49.Location = New System.Drawing.Point(171, 129)
        Me.TextBox49.Margin = New System.Windows.Forms.Padding(1, 1, 1, 6)
        Me.TextBox49.MaxLength = 10
        Me.TextBox49.Name = StringResources.GetCachedString(1276985054)
        Me.TextBox49.Size = New System.Drawing.Size(82, 20)
        Me.TextBox49.TabIndex = 11
        Me.TextBox49.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TextBox50
        '
        Me.TextBox50.CaracterEspecialPermitir = ""
        Me.TextBox50.Location = New System.Drawing.Point(171, 107)
        Me.TextBox50.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox50.MaxLength = 10
        Me.TextBox50.Name = StringResources.GetCachedString(1276984878)
        Me.TextBox50.Size = New System.Drawing.Size(82, 20)
        Me.TextBox50.TabIndex = 9
        Me.TextBox50.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TextBox51
        '
        Me.TextBox51.CaracterEspecialPermitir = ""
        Me.TextBox51.Location = New System.Drawing.Point(171, 85)
        Me.TextBox51.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox51.MaxLength = 10
        Me.TextBox51.Name = StringResources.GetCachedString(1276984894)
        Me.TextBox51.Size = New System.Drawing.Size(82, 20)
        Me.TextBox51.TabIndex = 7
        Me.TextBox51.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TextBox52
        '
        Me.TextBox52.CaracterEspecialPermitir = ""
        Me.TextBox52.Location = New System.Drawing.Point(171, 63)
        Me.TextBox52.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox52.MaxLength = 10
        Me.TextBox52.Name = StringResources.GetCachedString(1276984846)
        Me.TextBox52.Size = New System.Drawing.Size(82, 20)
        Me.TextBox52.TabIndex = 5
        Me.TextBox52.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TextBox53
        '
        Me.TextBox53.CaracterEspecialPermitir = ""
        Me.TextBox53.Location = New System.Drawing.Point(171, 41)
        Me.TextBox53.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox53.MaxLength = 10
        Me.TextBox53.Name = StringResources.GetCachedString(1276984862)
        Me.TextBox53.Size = New System.Drawing.Size(82, 20)
        Me.TextBox53.TabIndex = 3
        Me.TextBox53.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TextBox54
        '
        Me.TextBox54.CaracterEspecialPermitir = ""
        Me.TextBox54.Location = New System.Drawing.Point(171, 19)
        Me.TextBox54.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox54.MaxLength = 10
        Me.TextBox54.Name = StringResources.GetCachedString(1276985034)
        Me.TextBox54.Size = New System.Drawing.Size(82, 20)
        Me.TextBox54.TabIndex = 1
        Me.TextBox54.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TextBox55
        '
        Me.TextBox55.CaracterEspecialPermitir = ""
        Me.TextBox55.Location = New System.Drawing.Point(171, 183)
        Me.TextBox55.Margin = New System.Windows.Forms.Padding(1, 6, 1, 1)
        Me.TextBox55.MaxLength = 10
        Me.TextBox55.Name = StringResources.GetCachedString(1275603420)
        Me.TextBox55.Size = New System.Drawing.Size(82, 20)
        Me.TextBox55.TabIndex = 15
        Me.TextBox55.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'DateTimePicker56
        '
        Me.DateTimePicker56.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker56.Location = New System.Drawing.Point(171, 254)
        Me.DateTimePicker56.Margin = New System.Windows.Forms.Padding(1)
        Me.DateTimePicker56.Name = StringResources.GetCachedString(1275600604)
        Me.DateTimePicker56.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePicker56.TabIndex = 21
        '
        'TextBox57
        '
        Me.TextBox57.CaracterEspecialPermitir = ""
        Me.TextBox57.Location = New System.Drawing.Point(580, 232)
        Me.TextBox57.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox57.MaxLength = 10
        Me.TextBox57.Name = StringResources.GetCachedString(1276984532)
        Me.TextBox57.Size = New System.Drawing.Size(82, 20)
        Me.TextBox57.TabIndex = 25
        Me.TextBox57.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(48, 257)
        Me.Label59.Margin = New System.Windows.Forms.Padding(0)
        Me.Label59.Name = StringResources.GetCachedString(1275600505)
        Me.Label59.Size = New System.Drawing.Size(120, 13)
        Me.Label59.TabIndex = 20
        Me.Label59.Text = StringResources.GetCachedString(1275603249)
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(43, 235)
        Me.Label60.Margin = New System.Windows.Forms.Padding(0)
        Me.Label60.Name = StringResources.GetCachedString(1275603216)
        Me.Label60.Size = New System.Drawing.Size(125, 13)
        Me.Label60.TabIndex = 18
        Me.Label60.Text = StringResources.GetCachedString(1275603308)
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label61
        '
        Me.Label61.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label61.Location = New System.Drawing.Point(14, 132)
        Me.Label61.Margin = New System.Windows.Forms.Padding(0)
        Me.Label61.Name = StringResources.GetCachedString(1276984342)
        Me.Label61.Size = New System.Drawing.Size(154, 13)
        Me.Label61.TabIndex = 10
        Me.Label61.Text = StringResources.GetCachedString(1275603276)
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label62
        '
        Me.Label62.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label62.Location = New System.Drawing.Point(14, 110)
        Me.Label62.Margin = New System.Windows.Forms.Padding(0)
        Me.Label62.Name = StringResources.GetCachedString(1276984446)
        Me.Label62.Size = New System.Drawing.Size(154, 13)
        Me.Label62.TabIndex = 8
        Me.Label62.Text = StringResources.GetCachedString(1275606694)
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label63
        '
        Me.Label63.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label63.Location = New System.Drawing.Point(11, 88)
        Me.Label63.Margin = New System.Windows.Forms.Padding(0)
        Me.Label63.Name = StringResources.GetCachedString(1276984742)
        Me.Label63.Size = New System.Drawing.Size(157, 13)
        Me.Label63.TabIndex = 6
        Me.Label63.Text = StringResources.GetCachedString(1275606712)
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label64
        '
        Me.Label64.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label64.Location = New System.Drawing.Point(8, 66)
        Me.Label64.Margin = New System.Windows.Forms.Padding(0)
        Me.Label64.Name = StringResources.GetCachedString(1276984718)
        Me.Label64.Size = New System.Drawing.Size(160, 13)
        Me.Label64.TabIndex = 4
        Me.Label64.Text = StringResources.GetCachedString(1275606674)
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label65
        '
        Me.Label65.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label65.Location = New System.Drawing.Point(11, 44)
        Me.Label65.Margin = New System.Windows.Forms.Padding(0)
        Me.Label65.Name = StringResources.GetCachedString(1276984822)
        Me.Label65.Size = New System.Drawing.Size(157, 13)
        Me.Label65.TabIndex = 2
        Me.Label65.Text = StringResources.GetCachedString(1275606756)
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label66
        '
        Me.Label66.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label66.Location = New System.Drawing.Point(8, 22)
        Me.Label66.Margin = New System.Windows.Forms.Padding(0)
        Me.Label66.Name = StringResources.GetCachedString(1276982863)
        Me.Label66.Size = New System.Drawing.Size(160, 13)
        Me.Label66.TabIndex = 0
        Me.Label66.Text = StringResources.GetCachedString(1275606782)
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(51, 186)
        Me.Label67.Margin = New System.Windows.Forms.Padding(0)
        Me.Label67.Name = StringResources.GetCachedString(1276632365)
        Me.Label67.Size = New System.Drawing.Size(117, 13)
        Me.Label67.TabIndex = 14
        Me.Label67.Text = StringResources.GetCachedString(1275606741)
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GeneralTab2
        '
        Me.GeneralTab2.Controls.Add(Me.OptionsGroup)
        Me.GeneralTab2.Location = New System.Drawing.Point(4, 22)
        Me.GeneralTab2.Name = StringResources.GetCachedString(1275606577)
        Me.GeneralTab2.Size = New System.Drawing.Size(675, 305)
        Me.GeneralTab2.TabIndex = 7
        Me.GeneralTab2.Text = StringResources.GetCachedString(1275606546)
        '
        'OptionsGroup
        '
        Me.OptionsGroup.Controls.Add(Me.Button70)
        Me.OptionsGroup.Controls.Add(Me.DetailsGroup)
        Me.OptionsGroup.Controls.Add(Me.HintLabel)
        Me.OptionsGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptionsGroup.Location = New System.Drawing.Point(0, 0)
        Me.OptionsGroup.Name = StringResources.GetCachedString(1275606628)
        Me.OptionsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.OptionsGroup.Size = New System.Drawing.Size(675, 305)
        Me.OptionsGroup.TabIndex = 0
        Me.OptionsGroup.TabStop = False
        '
        'Button70
        '
        Me.Button70.AutoSize = True
        Me.Button70.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button70.Location = New System.Drawing.Point(536, 12)
        Me.Button70.MinimumSize = New System.Drawing.Size(60, 24)
        Me.Button70.Name = StringResources.GetCachedString(1275606647)
        Me.Button70.Size = New System.Drawing.Size(136, 24)
        Me.Button70.TabIndex = 1
        Me.Button70.TabStop = False
        Me.Button70.Text = StringResources.GetCachedString(1275606610)
        '
        'DetailsGroup
        '
        Me.DetailsGroup.AutoSize = True
        Me.DetailsGroup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.DetailsGroup.Controls.Add(Me.Button71)
        Me.DetailsGroup.Controls.Add(Me.SearchBox)
        Me.DetailsGroup.Controls.Add(Me.NoteBox2)
        Me.DetailsGroup.Controls.Add(Me.AttachmentsPanel)
        Me.DetailsGroup.Controls.Add(Me.ZoomTrack)
        Me.DetailsGroup.Controls.Add(Me.TitleLabel2)
        Me.DetailsGroup.Controls.Add(Me.NoteCaptionLabel)
        Me.DetailsGroup.Location = New System.Drawing.Point(114, 61)
        Me.DetailsGroup.Name = StringResources.GetCachedString(1275606959)
        Me.DetailsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.DetailsGroup.Size = New System.Drawing.Size(448, 176)
        Me.DetailsGroup.TabIndex = 85
        Me.DetailsGroup.TabStop = False
        '
        'Button71
        '
        Me.Button71.Location = New System.Drawing.Point(261, 110)
        Me.Button71.Name = StringResources.GetCachedString(1275606916)
        Me.Button71.Size = New System.Drawing.Size(127, 22)
        Me.Button71.TabIndex = 4
        Me.Button71.Text = StringResources.GetCachedString(1275606941)
        '
        'SearchBox
        '
        Me.SearchBox.CaracterEspecialPermitir = ""
        Me.SearchBox.Location = New System.Drawing.Point(140, 120)
        Me.SearchBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SearchBox.MaxLength = 13
        Me.SearchBox.Name = StringResources.GetCachedString(1275607033)
        Me.SearchBox.Size = New System.Drawing.Size(103, 20)
        Me.SearchBox.TabIndex = 3
        Me.SearchBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'NoteBox2
        '
        Me.NoteBox2.Location = New System.Drawing.Point(140, 142)
        Me.NoteBox2.Margin = New System.Windows.Forms.Padding(1)
        Me.NoteBox2.MaxLength = 40
        Me.NoteBox2.Name = StringResources.GetCachedString(1275606993)
        Me.NoteBox2.Size = New System.Drawing.Size(268, 20)
        Me.NoteBox2.TabIndex = 6
        '
        'AttachmentsPanel
        '
        Me.AttachmentsPanel.Location = New System.Drawing.Point(140, 66)
        Me.AttachmentsPanel.MinimumSize = New System.Drawing.Size(120, 0)
        Me.AttachmentsPanel.Name = StringResources.GetCachedString(1275606830)
        Me.AttachmentsPanel.Size = New System.Drawing.Size(120, 25)
        Me.AttachmentsPanel.TabIndex = 1
        Me.AttachmentsPanel.TemAnexo = False
        Me.AttachmentsPanel.TextoExibirAnexo = StringResources.GetCachedString(1276823076)
        Me.AttachmentsPanel.TextoRemoverAnexo = StringResources.GetCachedString(1276823103)
        Me.AttachmentsPanel.TextoSelecionarAnexo = StringResources.GetCachedString(1276823056)
        Me.AttachmentsPanel.ToolTip = StringResources.GetCachedString(1276823240)
        '
        'ZoomTrack
        '
        Me.ZoomTrack.LargeChange = 1
        Me.ZoomTrack.Location = New System.Drawing.Point(3, 17)
        Me.ZoomTrack.Maximum = 3
        Me.ZoomTrack.Minimum = 1
        Me.ZoomTrack.Name = StringResources.GetCachedString(1275606840)
        Me.ZoomTrack.Size = New System.Drawing.Size(442, 45)
        Me.ZoomTrack.TabIndex = 0
        Me.ZoomTrack.Value = 1
        '
        'TitleLabel2
        '
        Me.TitleLabel2.AutoSize = True
        Me.TitleLabel2.Location = New System.Drawing.Point(40, 125)
        Me.TitleLabel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleLabel2.Name = StringResources.GetCachedString(1275606794)
        Me.TitleLabel2.Size = New System.Drawing.Size(98, 13)
        Me.TitleLabel2.TabIndex = 2
        Me.TitleLabel2.Text = StringResources.GetCachedString(1275606882)
        Me.TitleLabel2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NoteCaptionLabel
        '
        Me.NoteCaptionLabel.AutoSize = True
        Me.NoteCaptionLabel.Location = New System.Drawing.Point(67, 145)
        Me.NoteCaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NoteCaptionLabel.Name = StringResources.GetCachedString(1275606907)
        Me.NoteCaptionLabel.Size = New System.Drawing.Size(71, 13)
        Me.NoteCaptionLabel.TabIndex = 5
        Me.NoteCaptionLabel.Text = StringResources.GetCachedString(1276648922)
        Me.NoteCaptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276453933), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HintLabel.ForeColor = System.Drawing.Color.Gray
        Me.HintLabel.Location = New System.Drawing.Point(8, 18)
        Me.HintLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HintLabel.Name = StringResources.GetCachedString(1275606864)
        Me.HintLabel.Size = New System.Drawing.Size(192, 23)
        Me.HintLabel.TabIndex = 0
        Me.HintLabel.Text = StringResources.GetCachedString(1275606185)
        '
        'RecordGroup
        '
        Me.RecordGroup.Controls.Add(Me.HelpButton)
        Me.RecordGroup.Controls.Add(Me.CloseButton)
        Me.RecordGroup.Controls.Add(Me.SaveButton)
        Me.RecordGroup.Controls.Add(Me.NewButton)
        Me.RecordGroup.Controls.Add(Me.DeleteButton)
        Me.RecordGroup.Controls.Add(Me.FirstButton)
        Me.RecordGroup.Controls.Add(Me.PreviousButton)
        Me.RecordGroup.Controls.Add(Me.NextButton)
        Me.RecordGroup.Controls.Add(Me.LastButton)
        Me.RecordGroup.Controls.Add(Me.PrintButton)
        Me.RecordGroup.Controls.Add(Me.PrintPreviewButton)
        Me.RecordGroup.Controls.Add(Me.LockCheck)
        Me.RecordGroup.Controls.Add(Me.StatusFlag)
        Me.RecordGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.RecordGroup.Location = New System.Drawing.Point(0, 519)
        Me.RecordGroup.Name = StringResources.GetCachedString(1276820286)
        Me.RecordGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.RecordGroup.Size = New System.Drawing.Size(694, 42)
        Me.RecordGroup.TabIndex = 28
        Me.RecordGroup.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(629, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 11
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(503, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 9
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(440, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 8
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(566, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 10
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 0
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButton.TabIndex = 1
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.GetCachedString(1276819643)
        Me.NextButton.TabIndex = 2
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.GetCachedString(1276819596)
        Me.LastButton.TabIndex = 3
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 4
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Enabled = False
        Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PrintPreviewButton.TabIndex = 5
        '
        'LockCheck
        '
        Me.LockCheck.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockCheck.Location = New System.Drawing.Point(171, 12)
        Me.LockCheck.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockCheck.Name = StringResources.GetCachedString(1276644096)
        Me.LockCheck.NaoDestacarBloqueado = False
        Me.LockCheck.TabIndex = 6
        Me.LockCheck.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 155
        Me.StatusFlag.TabStop = False
        '
        'CodeBox2
        '
        Me.CodeBox2.CaracterEspecialPermitir = ""
        Me.CodeBox2.Location = New System.Drawing.Point(102, 163)
        Me.CodeBox2.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeBox2.MaxLength = 10
        Me.CodeBox2.Name = StringResources.GetCachedString(1275606151)
        Me.CodeBox2.Size = New System.Drawing.Size(82, 20)
        Me.CodeBox2.TabIndex = 24
        Me.CodeBox2.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'DescriptionBox2
        '
        Me.DescriptionBox2.CaracterEspecialPermitir = ""
        Me.DescriptionBox2.Location = New System.Drawing.Point(102, 141)
        Me.DescriptionBox2.Margin = New System.Windows.Forms.Padding(1)
        Me.DescriptionBox2.MaxLength = 10
        Me.DescriptionBox2.Name = StringResources.GetCachedString(1276443396)
        Me.DescriptionBox2.Size = New System.Drawing.Size(82, 20)
        Me.DescriptionBox2.TabIndex = 20
        Me.DescriptionBox2.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'FirstLink
        '
        Me.FirstLink.AutoSize = True
        Me.FirstLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FirstLink.Location = New System.Drawing.Point(40, 144)
        Me.FirstLink.Margin = New System.Windows.Forms.Padding(0)
        Me.FirstLink.Name = StringResources.GetCachedString(1276443418)
        Me.FirstLink.Size = New System.Drawing.Size(59, 13)
        Me.FirstLink.TabIndex = 19
        Me.FirstLink.Text = StringResources.GetCachedString(1275606166)
        Me.FirstLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SecondLink
        '
        Me.SecondLink.AutoSize = True
        Me.SecondLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SecondLink.Location = New System.Drawing.Point(60, 166)
        Me.SecondLink.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondLink.Name = StringResources.GetCachedString(1275606247)
        Me.SecondLink.Size = New System.Drawing.Size(39, 13)
        Me.SecondLink.TabIndex = 23
        Me.SecondLink.Text = StringResources.GetCachedString(1275606262)
        Me.SecondLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ThirdLink
        '
        Me.ThirdLink.AutoSize = True
        Me.ThirdLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ThirdLink.Location = New System.Drawing.Point(283, 77)
        Me.ThirdLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ThirdLink.Name = StringResources.GetCachedString(1276957962)
        Me.ThirdLink.Size = New System.Drawing.Size(40, 13)
        Me.ThirdLink.TabIndex = 12
        Me.ThirdLink.Text = StringResources.GetCachedString(1276650324)
        Me.ThirdLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FourthLink
        '
        Me.FourthLink.AutoSize = True
        Me.FourthLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FourthLink.Location = New System.Drawing.Point(15, 77)
        Me.FourthLink.Margin = New System.Windows.Forms.Padding(0)
        Me.FourthLink.Name = StringResources.GetCachedString(1276632913)
        Me.FourthLink.Size = New System.Drawing.Size(84, 13)
        Me.FourthLink.TabIndex = 9
        Me.FourthLink.Text = StringResources.GetCachedString(1275606208)
        Me.FourthLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FooterLabel
        '
        Me.FooterLabel.AutoSize = True
        Me.FooterLabel.Location = New System.Drawing.Point(28, 55)
        Me.FooterLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FooterLabel.Name = StringResources.GetCachedString(1276939324)
        Me.FooterLabel.Size = New System.Drawing.Size(71, 13)
        Me.FooterLabel.TabIndex = 7
        Me.FooterLabel.Text = StringResources.GetCachedString(1276648922)
        Me.FooterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FifthLink
        '
        Me.FifthLink.AutoSize = True
        Me.FifthLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FifthLink.Location = New System.Drawing.Point(57, 122)
        Me.FifthLink.Margin = New System.Windows.Forms.Padding(0)
        Me.FifthLink.Name = StringResources.GetCachedString(1276824086)
        Me.FifthLink.Size = New System.Drawing.Size(42, 13)
        Me.FifthLink.TabIndex = 15
        Me.FifthLink.Text = StringResources.GetCachedString(1276824161)
        Me.FifthLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TypeCaptionLabel
        '
        Me.TypeCaptionLabel.AutoSize = True
        Me.TypeCaptionLabel.Location = New System.Drawing.Point(295, 10)
        Me.TypeCaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeCaptionLabel.Name = StringResources.GetCachedString(1276953819)
        Me.TypeCaptionLabel.Size = New System.Drawing.Size(28, 13)
        Me.TypeCaptionLabel.TabIndex = 3
        Me.TypeCaptionLabel.Text = StringResources.GetCachedString(1276644508)
        Me.TypeCaptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DateLabel
        '
        Me.DateLabel.AutoSize = True
        Me.DateLabel.Location = New System.Drawing.Point(44, 33)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateLabel.Name = StringResources.GetCachedString(1276819582)
        Me.DateLabel.Size = New System.Drawing.Size(55, 13)
        Me.DateLabel.TabIndex = 5
        Me.DateLabel.Text = StringResources.GetCachedString(1276819533)
        Me.DateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'UserLabel
        '
        Me.UserLabel.AutoSize = True
        Me.UserLabel.Location = New System.Drawing.Point(59, 9)
        Me.UserLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.UserLabel.Name = StringResources.GetCachedString(1276819549)
        Me.UserLabel.Size = New System.Drawing.Size(40, 13)
        Me.UserLabel.TabIndex = 0
        Me.UserLabel.Text = StringResources.GetCachedString(1276778758)
        Me.UserLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ProductForm
        '
        Me.ClientSize = New System.Drawing.Size(694, 561)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.CodeLookupButton)
        Me.Controls.Add(Me.DescriptionBox)
        Me.Controls.Add(Me.DescriptionLookupButton)
        Me.Controls.Add(Me.StatusCombo)
        Me.Controls.Add(Me.ActiveCheck)
        Me.Controls.Add(Me.NoteBox)
        Me.Controls.Add(Me.NoteLookupButton)
        Me.Controls.Add(Me.TypeCombo)
        Me.Controls.Add(Me.NameBox)
        Me.Controls.Add(Me.AddressBox)
        Me.Controls.Add(Me.AddressLookupButton)
        Me.Controls.Add(Me.CityBox)
        Me.Controls.Add(Me.CityLookupButton)
        Me.Controls.Add(Me.ZipBox)
        Me.Controls.Add(Me.PhoneBox)
        Me.Controls.Add(Me.MainTabs)
        Me.Controls.Add(Me.RecordGroup)
        Me.Controls.Add(Me.CodeBox2)
        Me.Controls.Add(Me.DescriptionBox2)
        Me.Controls.Add(Me.FirstLink)
        Me.Controls.Add(Me.SecondLink)
        Me.Controls.Add(Me.ThirdLink)
        Me.Controls.Add(Me.FourthLink)
        Me.Controls.Add(Me.FooterLabel)
        Me.Controls.Add(Me.FifthLink)
        Me.Controls.Add(Me.TypeCaptionLabel)
        Me.Controls.Add(Me.DateLabel)
        Me.Controls.Add(Me.UserLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1276956065)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1277080472)
        Me.MainTabs.ResumeLayout(False)
        Me.GeneralTab.ResumeLayout(False)
        Me.GeneralTab.PerformLayout()
        Me.DetailsTab.ResumeLayout(False)
        Me.ContactGroup.ResumeLayout(False)
        Me.ContactGroup.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.OwnerGroup.ResumeLayout(False)
        Me.OwnerGroup.PerformLayout()
        Me.GridTab.ResumeLayout(False)
        CType(Me.FlexGrid10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage35.ResumeLayout(False)
        Me.GroupBox34.ResumeLayout(False)
        Me.GroupBox34.PerformLayout()
        Me.PeriodGroup.ResumeLayout(False)
        Me.PeriodGroup.PerformLayout()
        Me.TabPage42.ResumeLayout(False)
        Me.ContentsGroup.ResumeLayout(False)
        Me.ContentsGroup.PerformLayout()
        Me.TabPage69.ResumeLayout(False)
        Me.GroupBox68.ResumeLayout(False)
        Me.GroupBox68.PerformLayout()
        Me.GroupBox46.ResumeLayout(False)
        Me.GroupBox46.PerformLayout()
        CType(Me.FlexGrid44, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GeneralTab2.ResumeLayout(False)
        Me.OptionsGroup.ResumeLayout(False)
        Me.OptionsGroup.PerformLayout()
        Me.DetailsGroup.ResumeLayout(False)
        Me.DetailsGroup.PerformLayout()
        CType(Me.ZoomTrack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RecordGroup.ResumeLayout(False)
        Me.RecordGroup.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
