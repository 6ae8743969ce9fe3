' Declares the fields of a Windows Forms window in one part of a partial class: dozens of
' WithEvents control references, a few Boolean state flags and one address-data field. The
' constructor hands all control setup to InitializeComponent, and Dispose releases the component
' container before letting the base Form clean up. Because the class is partial, other parts can
' wire these controls with Handles clauses and read or set the flags, so the declarations here are
' shared state for every part of the class.
Imports QUAVOTRA.Formatacao
Imports NORRARA.Enderecos

Partial Public NotInheritable Class SelectionForm
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private _componentContainer As System.ComponentModel.IContainer

    ''' <summary>
    ''' Unlike the fields below, this one is Public and not declared WithEvents, so no Handles
    ''' clause can bind to its events, and any outside code holding the form may replace the
    ''' instance.
    ''' </summary>
    Public HelpToolTip As ToolTip
    ''' <summary>
    ''' Each WithEvents field routes the events of whatever control is assigned to it into Handles
    ''' clauses in the class, and reassigning the field moves those handlers to the new instance.
    ''' Each field is Nothing until assigned.
    ''' </summary>
    Friend WithEvents _codeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _activeCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents _filterComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _nameTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _cityTextBox As NORRARA.Visual.TextBox
    ''' <summary>
    ''' Several ButtonPesqRapida fields follow. Each is a separate instance, so handlers written for
    ''' one do not fire for the others.
    ''' </summary>
    Friend WithEvents _cityLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _zipCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _streetTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _numberTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _neighborhoodLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _complementTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _stateLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _referenceTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _startDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _endDatePicker As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' Three FlexGrid fields are declared: this one, _historyGrid and _gridResultsGrid. They are
    ''' independent controls, so filling one leaves the other two untouched.
    ''' </summary>
    Friend WithEvents _resultsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents _searchTab As System.Windows.Forms.TabPage
    Friend WithEvents _primaryLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _secondaryLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _searchTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _tertiaryLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _phoneTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _faxTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _emailTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _websiteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _contactTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _noteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _countryTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _districtTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _issueDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _ibgeCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _codeLabel As System.Windows.Forms.Label
    Friend WithEvents _nameLabel As System.Windows.Forms.Label
    Friend WithEvents _cityLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents _streetLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents _neighborhoodLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents _cityLabel As System.Windows.Forms.Label
    Friend WithEvents _zipLabel As System.Windows.Forms.Label
    Friend WithEvents _streetLabel As System.Windows.Forms.Label
    Friend WithEvents _numberLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' A GroupBox is a container, and controls placed inside it move, hide and disable along with
    ''' it.
    ''' </summary>
    Friend WithEvents _addressGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents _detailsTab As System.Windows.Forms.TabPage
    Friend WithEvents _detailLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _detailCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _detailNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _detailNoteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _detailSaveButton As System.Windows.Forms.Button
    Friend WithEvents _detailCityTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _detailStateTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _detailLookupButtonTwo As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _detailPhoneTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _detailFaxTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _detailEmailTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _detailWebsiteTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _detailContactTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _detailRemarkTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _detailCountryTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _detailDistrictTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _detailZipTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _detailNumberTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _detailStreetTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _detailComplementTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _detailReferenceTextBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The history fields mirror the detail fields with Label and LinkLabel controls, so changing
    ''' one side's values does not update the other.
    ''' </summary>
    Friend WithEvents _historyGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents _historyTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _historyLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents _historyCodeLabel As System.Windows.Forms.Label
    Friend WithEvents _historyNameLabel As System.Windows.Forms.Label
    Friend WithEvents _historyCityLabel As System.Windows.Forms.Label
    Friend WithEvents _historyStateLabel As System.Windows.Forms.Label
    Friend WithEvents _historyLinkLabelTwo As NORRARA.Visual.LinkLabel
    Friend WithEvents _historyZipLabel As System.Windows.Forms.Label
    Friend WithEvents _historyStreetLabel As System.Windows.Forms.Label
    Friend WithEvents _historyNumberLabel As System.Windows.Forms.Label
    Friend WithEvents _historyDistrictLabel As System.Windows.Forms.Label
    Friend WithEvents _historyCountryLabel As System.Windows.Forms.Label
    Friend WithEvents _historyPhoneLabel As System.Windows.Forms.Label
    Friend WithEvents _historyFaxLabel As System.Windows.Forms.Label
    Friend WithEvents _historyEmailLabel As System.Windows.Forms.Label
    Friend WithEvents _historyWebsiteLabel As System.Windows.Forms.Label
    Friend WithEvents _historyContactLabel As System.Windows.Forms.Label
    Friend WithEvents _historyRemarkLabel As System.Windows.Forms.Label
    Friend WithEvents _historyReferenceLabel As System.Windows.Forms.Label
    Friend WithEvents _historyGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents _historyTab As System.Windows.Forms.TabPage
    Friend WithEvents _historyButton As System.Windows.Forms.Button
    Friend WithEvents _historyNoteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _gridTab As System.Windows.Forms.TabPage
    Friend WithEvents _gridResultsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents _extraTab As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Six TabPage fields are declared in this class: _searchTab, _detailsTab, _historyTab,
    ''' _gridTab, _extraTab and _optionsTab. They appear as tabs only after being added to a
    ''' TabControl's TabPages collection.
    ''' </summary>
    Friend WithEvents _mainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents _cancelButton As System.Windows.Forms.Button
    ''' <summary>
    ''' From here to _printPreviewButton each button is its own custom control type rather than a
    ''' shared Button type. Code that handles them has to refer to the specific field or type.
    ''' </summary>
    Friend WithEvents _lockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents _closeButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents _saveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents _newButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents _deleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents _firstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents _previousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents _nextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents _lastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents _printButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents _printPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents _infoFlag As NORRARA.Visual.InfoFlag
    ''' <summary>
    ''' The fields ending in 2 are distinct controls from their like-named counterparts, such as
    ''' _codeTextBox and _codeTextBox2. Writing to one never changes the other's text.
    ''' </summary>
    Friend WithEvents _searchTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents _optionsTab As System.Windows.Forms.TabPage
    Friend WithEvents _optionsButton As System.Windows.Forms.Button
    Friend WithEvents _codeTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents _nameTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents _cityTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents _codeLabel2 As System.Windows.Forms.Label
    Friend WithEvents _nameLabel2 As System.Windows.Forms.Label
    Friend WithEvents _filterGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _filterLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' RadioButtons that share a parent container are mutually exclusive in WinForms. Whether these
    ''' two toggle each other depends on the container they are placed in.
    ''' </summary>
    Friend WithEvents _byNameRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _optionsTextBoxFour As NORRARA.Visual.TextBox
    Friend WithEvents _byCodeRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _editionCombo As System.Windows.Forms.ComboBox
    Friend WithEvents _editionLabel As System.Windows.Forms.Label
    Friend WithEvents _optionsTextBoxFive As System.Windows.Forms.TextBox
    Friend WithEvents _optionsLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _noticeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _firstLink As NORRARA.Visual.LinkLabel
    Friend WithEvents _optionsLinkLabelTwo As NORRARA.Visual.LinkLabel
    Friend WithEvents _optionsTextBoxSeven As NORRARA.Visual.TextBox
    Friend WithEvents _clearButton As System.Windows.Forms.Button
    Friend WithEvents _optionsLabelFive As System.Windows.Forms.Label
    Friend WithEvents _fileTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _fileLabel As System.Windows.Forms.Label

    '======================
    '   Variáveis Formulário
    Public IsConfirmed, IsLoading, IsNewRecord As Boolean
    ''' <summary>
    ''' _isLoading is a separate field from the public IsLoading, because the underscore makes the
    ''' names distinct even in case-insensitive VB. Setting one leaves the other unchanged.
    ''' CanEditPrice, like every Boolean here, starts as False until assigned.
    ''' </summary>
    Private _isLoading,
            CanEditPrice As Boolean
    ''' <summary>
    ''' Holds address data of the DadosEndereco type imported from NORRARA.Enderecos. It is Nothing
    ''' until something assigns it, so every read needs a null check first.
    ''' </summary>
    Private _address As DadosEndereco
    ''' <summary>
    ''' Starts as False and is private, so only code inside this class can raise or read it.
    ''' </summary>
    Private _isClosing As Boolean

    ''' <summary>
    ''' DebuggerNonUserCode lets the debugger step over this constructor under Just My Code. Because
    ''' all control creation is delegated to InitializeComponent, any code added to the constructor
    ''' that touches the controls must come after that call.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only when Dispose is called explicitly, not when the finalizer runs,
        ' and managed components should be released only in that case. The null check covers a
        ' container that was never created.
        If disposing AndAlso _componentContainer IsNot Nothing Then
            _componentContainer.Dispose()
        End If
        ' Runs in both branches, so Form always gets to release its window handle and the controls
        ' in its Controls collection, even when the container was Nothing or disposing was False.
        MyBase.Dispose(disposing)
    End Sub

End Class
