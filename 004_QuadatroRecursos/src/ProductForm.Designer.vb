<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class ProductForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not _components Is Nothing Then _components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private _components As System.ComponentModel.IContainer
    Public HintTips As System.Windows.Forms.ToolTip
    Friend WithEvents CodeBox As NORRARA.Visual.TextBox
    Friend WithEvents CodeLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DescriptionBox As NORRARA.Visual.TextBox
    Friend WithEvents DescriptionLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents StatusCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ActiveCheck As NORRARA.Visual.CheckBox
    Friend WithEvents NoteBox As NORRARA.Visual.TextBox
    Friend WithEvents NoteLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents TypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents NameBox As System.Windows.Forms.TextBox
    Friend WithEvents AddressBox As NORRARA.Visual.TextBox
    Friend WithEvents AddressLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CityBox As System.Windows.Forms.TextBox
    Friend WithEvents CityLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ZipBox As System.Windows.Forms.TextBox
    Friend WithEvents PhoneBox As NORRARA.Visual.TextBox
    Friend WithEvents EmailBox As System.Windows.Forms.TextBox
    Friend WithEvents GeneralTab As System.Windows.Forms.TabPage
    Friend WithEvents BlockedCheck As NORRARA.Visual.CheckBox
    Friend WithEvents CreditCheck As NORRARA.Visual.CheckBox
    Friend WithEvents CreditLimitBox As NORRARA.Visual.TextBox
    Friend WithEvents DiscountBox As NORRARA.Visual.TextBox
    Friend WithEvents PaymentTermBox As NORRARA.Visual.TextBox
    Friend WithEvents TaxExemptCheck As NORRARA.Visual.CheckBox
    Friend WithEvents RegistrationBox As NORRARA.Visual.TextBox
    Friend WithEvents FiscalIdBox As System.Windows.Forms.TextBox
    Friend WithEvents StateBox As NORRARA.Visual.TextBox
    Friend WithEvents MunicipalityBox As System.Windows.Forms.TextBox
    Friend WithEvents PostalBox As NORRARA.Visual.TextBox
    Friend WithEvents CountryBox As NORRARA.Visual.TextBox
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents TypeLabel As System.Windows.Forms.Label
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents AddressLabel As System.Windows.Forms.Label
    Friend WithEvents CityLabel As System.Windows.Forms.Label
    Friend WithEvents PhoneLabel As System.Windows.Forms.Label
    Friend WithEvents EmailLabel As System.Windows.Forms.Label
    Friend WithEvents ContactGroup As System.Windows.Forms.GroupBox
    Friend WithEvents DetailsTab As System.Windows.Forms.TabPage
    Friend WithEvents ContactPersonBox As NORRARA.Visual.TextBox
    Friend WithEvents ContactTitleBox As System.Windows.Forms.TextBox
    Friend WithEvents ContactPhoneBox As NORRARA.Visual.TextBox
    Friend WithEvents BirthDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ContactEmailBox As NORRARA.Visual.TextBox
    Friend WithEvents WebsiteBox As NORRARA.Visual.TextBox
    Friend WithEvents ContactPersonLabel As System.Windows.Forms.Label
    Friend WithEvents ContactTitleLabel As System.Windows.Forms.Label
    Friend WithEvents ContactPhoneLabel As System.Windows.Forms.Label
    Friend WithEvents BirthDateLabel As System.Windows.Forms.Label
    Friend WithEvents ContactEmailLabel As System.Windows.Forms.Label
    Friend WithEvents WebsiteLabel As System.Windows.Forms.Label
    Friend WithEvents FinanceGroup As System.Windows.Forms.GroupBox
    Friend WithEvents GridTab As System.Windows.Forms.TabPage
    Friend WithEvents ItemsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents FinanceTab As System.Windows.Forms.TabPage
    Friend WithEvents CreditHoldCheck As NORRARA.Visual.CheckBox
    Friend WithEvents BankBox As NORRARA.Visual.TextBox
    Friend WithEvents AccountBox As NORRARA.Visual.TextBox
    Friend WithEvents PriceListCheck As NORRARA.Visual.CheckBox
    Friend WithEvents RetainCheck As NORRARA.Visual.CheckBox
    Friend WithEvents AgencyBox As NORRARA.Visual.TextBox
    Friend WithEvents AgencyLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents BranchBox As System.Windows.Forms.TextBox
    Friend WithEvents PixKeyBox As NORRARA.Visual.TextBox
    Friend WithEvents CardBox As NORRARA.Visual.TextBox
    Friend WithEvents OwnerBox As NORRARA.Visual.TextBox
    Friend WithEvents OwnerTaxIdBox As System.Windows.Forms.TextBox
    Friend WithEvents BankCombo As System.Windows.Forms.ComboBox
    Friend WithEvents PreferredCheck As NORRARA.Visual.CheckBox
    Friend WithEvents BankLabel As System.Windows.Forms.Label
    Friend WithEvents BranchLabel As System.Windows.Forms.Label
    Friend WithEvents BankLink As NORRARA.Visual.LinkLabel
    Friend WithEvents AccountLabel As System.Windows.Forms.Label
    Friend WithEvents PixLabel As System.Windows.Forms.Label
    Friend WithEvents CardLabel As System.Windows.Forms.Label
    Friend WithEvents OwnerLabel As System.Windows.Forms.Label
    Friend WithEvents OwnerTaxIdLabel As System.Windows.Forms.Label
    Friend WithEvents PaymentGroup As System.Windows.Forms.GroupBox
    Friend WithEvents InvoiceTab As System.Windows.Forms.TabPage
    Friend WithEvents ElectronicInvoiceCheck As NORRARA.Visual.CheckBox
    Friend WithEvents SuspendedCheck As NORRARA.Visual.CheckBox
    Friend WithEvents InvoiceNoteBox As NORRARA.Visual.TextBox
    Friend WithEvents InvoiceLink As System.Windows.Forms.LinkLabel
    Friend WithEvents InvoiceNoteLabel As System.Windows.Forms.Label
    Friend WithEvents AttachmentGroup As System.Windows.Forms.GroupBox
    Friend WithEvents HistoryTab As System.Windows.Forms.TabPage
    Friend WithEvents ShowCancelledCheck As NORRARA.Visual.CheckBox
    Friend WithEvents HistoryGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents HistoryLabel As System.Windows.Forms.Label
    Friend WithEvents SalesGroup As System.Windows.Forms.GroupBox
    Friend WithEvents LastSaleBox As NORRARA.Visual.TextBox
    Friend WithEvents TotalSalesBox As NORRARA.Visual.TextBox
    Friend WithEvents OpenBalanceBox As NORRARA.Visual.TextBox
    Friend WithEvents OverdueBox As NORRARA.Visual.TextBox
    Friend WithEvents AverageTicketBox As NORRARA.Visual.TextBox
    Friend WithEvents LastPurchaseBox As NORRARA.Visual.TextBox
    Friend WithEvents SalesCountBox As NORRARA.Visual.TextBox
    Friend WithEvents ReturnsBox As NORRARA.Visual.TextBox
    Friend WithEvents CommissionBox As NORRARA.Visual.TextBox
    Friend WithEvents LastContactPicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents CreditScoreBox As NORRARA.Visual.TextBox
    Friend WithEvents VipCheck As NORRARA.Visual.CheckBox
    Friend WithEvents LastSaleLabel As System.Windows.Forms.Label
    Friend WithEvents TotalSalesLabel As System.Windows.Forms.Label
    Friend WithEvents OpenBalanceLabel As System.Windows.Forms.Label
    Friend WithEvents OverdueLabel As System.Windows.Forms.Label
    Friend WithEvents AverageTicketLabel As System.Windows.Forms.Label
    Friend WithEvents LastPurchaseLabel As System.Windows.Forms.Label
    Friend WithEvents SalesCountLabel As System.Windows.Forms.Label
    Friend WithEvents ReturnsLabel As System.Windows.Forms.Label
    Friend WithEvents CommissionLabel As System.Windows.Forms.Label
    Friend WithEvents SummaryGroup As System.Windows.Forms.GroupBox
    Friend WithEvents AttachmentsTab As System.Windows.Forms.TabPage
    Friend WithEvents OpenAttachmentButton As System.Windows.Forms.Button
    Friend WithEvents ActionButton As System.Windows.Forms.Button
    Friend WithEvents AttachmentPathBox As NORRARA.Visual.TextBox
    Friend WithEvents AttachmentDescBox As System.Windows.Forms.TextBox
    Friend WithEvents AttachmentsControl As NORRARA.Visual.Anexos
    Friend WithEvents PriorityTrack As System.Windows.Forms.TrackBar
    Friend WithEvents AttachmentPathLabel As System.Windows.Forms.Label
    Friend WithEvents AttachmentDescLabel As System.Windows.Forms.Label
    Friend WithEvents AttachmentsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents NotesGroup As System.Windows.Forms.GroupBox
    Friend WithEvents GeneralTab2 As System.Windows.Forms.TabPage
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents ExtraButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents PreviousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents PrintPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents LockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents InfoFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents RecordGroup As System.Windows.Forms.GroupBox
    Friend WithEvents CodeBox2 As NORRARA.Visual.TextBox
    Friend WithEvents DescriptionBox2 As NORRARA.Visual.TextBox
    Friend WithEvents FirstLink As NORRARA.Visual.LinkLabel
    Friend WithEvents RecordLink2 As NORRARA.Visual.LinkLabel
    Friend WithEvents RecordLink3 As NORRARA.Visual.LinkLabel
    Friend WithEvents FourthLink As NORRARA.Visual.LinkLabel
    Friend WithEvents FooterLabel As System.Windows.Forms.Label
    Friend WithEvents FifthLink As NORRARA.Visual.LinkLabel
    Friend WithEvents RecordLabel2 As System.Windows.Forms.Label
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents RecordLabel4 As System.Windows.Forms.Label
    Friend WithEvents MainCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents HelpLink As System.Windows.Forms.LinkLabel
    Friend WithEvents RecordLabel5 As System.Windows.Forms.Label
    Friend WithEvents NameBox2 As NORRARA.Visual.TextBox
    Friend WithEvents NameLabel2 As System.Windows.Forms.Label
    Friend WithEvents CodeLabel2 As System.Windows.Forms.Label
    Friend WithEvents CodeBox3 As NORRARA.Visual.TextBox
    Friend WithEvents DescriptionBox3 As NORRARA.Visual.TextBox
    Friend WithEvents NotesBox As NORRARA.Visual.TextBox
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents ActiveCheck2 As NORRARA.Visual.CheckBox
    Friend WithEvents RecordBox6 As NORRARA.Visual.TextBox
    Friend WithEvents ExtraBox As NORRARA.Visual.TextBox
    Friend WithEvents RecordBox8 As NORRARA.Visual.TextBox
    Friend WithEvents ObservationLabel As System.Windows.Forms.Label
    Friend WithEvents ExtraLabel As System.Windows.Forms.Label
    Friend WithEvents ReferenceCodeLabel As System.Windows.Forms.Label
    Friend WithEvents ReferenceCheck As NORRARA.Visual.CheckBox
    Friend WithEvents ReferenceBox As NORRARA.Visual.TextBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents FilterBox As NORRARA.Visual.TextBox
    Friend WithEvents ClearFilterLink As NORRARA.Visual.LinkLabel
    Friend WithEvents RangeCheck As NORRARA.Visual.CheckBox
    Friend WithEvents RangeStartBox As NORRARA.Visual.TextBox
    Friend WithEvents RangeEndBox As NORRARA.Visual.TextBox
    Friend WithEvents RangeStartLabel As System.Windows.Forms.Label
    Friend WithEvents RangeEndLabel As System.Windows.Forms.Label
    Friend WithEvents CategoryCombo As System.Windows.Forms.ComboBox
    Friend WithEvents CategoryLabel As System.Windows.Forms.Label
    Friend WithEvents CategoryCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents CategoryCodeLabel As System.Windows.Forms.Label
    Friend WithEvents DepartmentLabel As System.Windows.Forms.Label
    Friend WithEvents DateBox As NORRARA.Visual.TextBox
    Friend WithEvents DateLabel2 As System.Windows.Forms.Label
    Friend WithEvents PeriodGroup As System.Windows.Forms.GroupBox
    Friend WithEvents CarrierBox As NORRARA.Visual.TextBox
    Friend WithEvents CarrierLabel As System.Windows.Forms.Label
    Friend WithEvents PeriodEndBox As NORRARA.Visual.TextBox
    Friend WithEvents PeriodLink As NORRARA.Visual.LinkLabel
    Friend WithEvents CarrierLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents PeriodEndLabel As System.Windows.Forms.Label
    Friend WithEvents FreightBox As NORRARA.Visual.TextBox
    Friend WithEvents FreightLabel As System.Windows.Forms.Label
    Friend WithEvents FreightLink As NORRARA.Visual.LinkLabel
    Friend WithEvents FreightModeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents FreightModeLabel As System.Windows.Forms.Label
    Friend WithEvents StatusBox As System.Windows.Forms.TextBox
    Friend WithEvents StatusLink As NORRARA.Visual.LinkLabel
    Friend WithEvents OwnerBox2 As System.Windows.Forms.TextBox
    Friend WithEvents OwnerLink As System.Windows.Forms.LinkLabel
    Friend WithEvents OwnerLabel2 As System.Windows.Forms.Label
    Friend WithEvents DimensionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents AccountBox2 As NORRARA.Visual.TextBox
    Friend WithEvents AccountLink As NORRARA.Visual.LinkLabel
    Friend WithEvents AccountSearchBox As System.Windows.Forms.TextBox
    Friend WithEvents AccountSearchButton As NORRARA.Visual.ButtonPesqRapida
    Private _cachedKey As String
    Private _cachedContext As AddressInfo
    Private _isLoaded As Boolean
    Private _hasAttachment As Boolean
    Private _isInitialized As Boolean
End Class
