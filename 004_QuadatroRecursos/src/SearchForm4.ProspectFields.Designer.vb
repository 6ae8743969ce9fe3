Imports NORRARA.Visual
Imports QUAVOTRA

Partial Class SearchForm4
    Inherits System.Windows.Forms.Form

#Region "Campos - Prospecção"

    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents SubtitleLabel As System.Windows.Forms.Label
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents AmountLabel As System.Windows.Forms.Label
    Friend WithEvents QuantityLabel As System.Windows.Forms.Label
    Friend WithEvents ReferenceLabel As System.Windows.Forms.Label
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents DetailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents GeneralTab As System.Windows.Forms.TabPage
    Friend WithEvents ActiveCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AddressTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PhoneTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EmailTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CityTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ContactNoteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CountryCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CountryTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ObservationTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DocumentTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RegisterTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ContactTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SearchTextBox As NORRARA.Visual.TextBox
    Friend WithEvents KeyTextBox As NORRARA.Visual.TextBox

    Friend WithEvents KeyLabel As System.Windows.Forms.Label
    Friend WithEvents OwnerLabel As System.Windows.Forms.Label
    Friend WithEvents DueDateLabel As System.Windows.Forms.Label
    Friend WithEvents StartDateLabel As System.Windows.Forms.Label
    Friend WithEvents EmailLabel As System.Windows.Forms.Label
    Friend WithEvents HelpLink As NORRARA.Visual.LinkLabel
    Friend WithEvents TotalLabel As System.Windows.Forms.Label
    Friend WithEvents BalanceLabel As System.Windows.Forms.Label
    Friend WithEvents ModifiedLabel As System.Windows.Forms.Label
    Friend WithEvents CreatedLabel As System.Windows.Forms.Label
    Friend WithEvents UserLabel As System.Windows.Forms.Label
    Friend WithEvents RegionLabel As System.Windows.Forms.Label
    Friend WithEvents LocationLabel As System.Windows.Forms.Label
    Friend WithEvents ItemsGroup As System.Windows.Forms.GroupBox
#End Region

#Region "Campos - Propostas"

    Friend WithEvents DetailsTab As System.Windows.Forms.TabPage
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl

#End Region

    Friend WithEvents SearchKeyTextBox As NORRARA.Visual.TextBox
    Friend WithEvents FilterTextBox As System.Windows.Forms.TextBox
    Friend WithEvents QuickSearchTextBox As System.Windows.Forms.TextBox
    Friend WithEvents LookupTextBox As NORRARA.Visual.TextBox
    Friend WithEvents LookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents FindButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ValueTextBox As NORRARA.Visual.TextBox

    Friend WithEvents OkButton As System.Windows.Forms.Button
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
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag

#Region "Campos - Propostas"

    Friend WithEvents FilterGroup As System.Windows.Forms.GroupBox
    Friend WithEvents DatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents AmountTextBox As NORRARA.Visual.TextBox
    Friend WithEvents NotesTextBox As NORRARA.Visual.TextBox

#End Region


End Class
