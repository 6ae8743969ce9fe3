' Declares one part of a partial WinForms Form class: the controls of a tabbed search screen, plus
' the plain fields that hold its settings and working state. The control fields are Friend
' WithEvents, so other parts of the class can handle their events through Handles clauses.
' HelpTips and several settings are Public and can be set by any caller. Construction runs
' InitializeComponent, and Dispose releases the _components container before passing control to
' the base Form. Standard WinForms controls and NORRARA.Visual controls fill the same roles side
' by side, so the exact type of each field matters when code reads or changes it.
Imports NORRARA.Interop.SqlServer
Imports NORRARA.Visual
Imports NORRARA.Visual.Dialog

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class SearchForm4
    Inherits System.Windows.Forms.Form

    'O Windows Form Designer requer o componente Designer
    Private _components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Unlike the control fields below, this one is Public and has no WithEvents. Code outside the
    ''' assembly can reach it, but no method of the class can bind to its events with a Handles
    ''' clause.
    ''' </summary>
    Public HelpTips As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets methods of this class attach handlers to the field with Handles clauses.
    ''' Assigning a new instance moves those handlers to the new object, and setting the field to
    ''' Nothing detaches them, so replacing a control at run time keeps its handlers working.
    ''' </summary>
    Friend WithEvents descriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents noteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents statusComboBox As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' The flag check boxes use the NORRARA.Visual type, while optionOneCheckBox and
    ''' optionThreeCheckBox further down use System.Windows.Forms.CheckBox. Code that loops over
    ''' check boxes of both kinds cannot assume one type for all of them.
    ''' </summary>
    Friend WithEvents flagOneCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents flagTwoCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents flagThreeCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents flagFourCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents flagFiveCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents flagSixCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents searchLabel As System.Windows.Forms.Label
    Friend WithEvents searchGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents searchTab As System.Windows.Forms.TabPage
    Friend WithEvents includeClosedCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents categoryComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ownerTextBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Several fields share this button type, and each is a separate instance with its own
    ''' WithEvents binding. A handler written for one of them does not fire for the others unless
    ''' its Handles clause names each one.
    ''' </summary>
    Friend WithEvents ownerSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents categorySearchButton As NORRARA.Visual.ButtonPesqRapida
    ''' <summary>
    ''' The start code box is a NORRARA.Visual.TextBox, but its partner endCodeTextBox is a
    ''' System.Windows.Forms.TextBox. Code that treats the start and end pair alike has to allow for
    ''' two different types.
    ''' </summary>
    Friend WithEvents startCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents startNameTextBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The start and end dates are plain text boxes rather than pickers. Their values arrive as
    ''' free text that must be parsed, and an empty box gives an empty string rather than a date.
    ''' </summary>
    Friend WithEvents startDateTextBox As System.Windows.Forms.TextBox
    Friend WithEvents endCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents endNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents endDateTextBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Each From and To pair (amount, tax, quantity, weight) holds text only. Nothing in these
    ''' declarations makes the content numeric or keeps From no greater than To, so any such rule
    ''' depends on the code that reads the boxes.
    ''' </summary>
    Friend WithEvents amountFromTextBox As System.Windows.Forms.TextBox
    Friend WithEvents amountToTextBox As System.Windows.Forms.TextBox
    Friend WithEvents taxFromTextBox As System.Windows.Forms.TextBox
    Friend WithEvents taxToTextBox As System.Windows.Forms.TextBox
    Friend WithEvents quantityFromTextBox As System.Windows.Forms.TextBox
    Friend WithEvents quantityToTextBox As System.Windows.Forms.TextBox
    Friend WithEvents weightFromTextBox As System.Windows.Forms.TextBox
    Friend WithEvents weightToTextBox As System.Windows.Forms.TextBox
    Friend WithEvents referenceTextBox As NORRARA.Visual.TextBox
    Friend WithEvents referenceSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents referenceNoteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents regionTextBox As NORRARA.Visual.TextBox
    Friend WithEvents zipTextBox As NORRARA.Visual.TextBox
    ''' <summary>
    ''' issueDatePicker and paymentDatePicker are DateTimePicker controls, whose Value is always a
    ''' DateTime and never empty. dueDatePicker between them uses the NORRARA.Visual type instead,
    ''' so reading all three dates cannot go through one property of one type.
    ''' </summary>
    Friend WithEvents issueDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents dueDatePicker As NORRARA.Visual.DatePicker
    Friend WithEvents taxIdTextBox As NORRARA.Visual.TextBox
    Friend WithEvents paymentDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents issueDateLabel As System.Windows.Forms.Label
    Friend WithEvents paymentDateLabel As System.Windows.Forms.Label
    Friend WithEvents taxIdLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' The link labels in this class all use the NORRARA.Visual.LinkLabel type, so their click
    ''' handling follows that type's events, not those of System.Windows.Forms.LinkLabel.
    ''' </summary>
    Friend WithEvents detailsLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents cityLabel As System.Windows.Forms.Label
    Friend WithEvents zipLabel As System.Windows.Forms.Label
    Friend WithEvents phoneLabel As System.Windows.Forms.Label
    Friend WithEvents addressLabel As System.Windows.Forms.Label
    Friend WithEvents numberLabel As System.Windows.Forms.Label
    Friend WithEvents weightLabel As System.Windows.Forms.Label
    Friend WithEvents taxLabel As System.Windows.Forms.Label
    Friend WithEvents clearLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents countLabel As System.Windows.Forms.Label
    Friend WithEvents resetLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents detailsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents detailsActiveCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents detailsCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents detailsNameTextBox As NORRARA.Visual.TextBox
    Friend WithEvents detailsFlagCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents detailsStreetTextBox As NORRARA.Visual.TextBox
    Friend WithEvents detailsNumberTextBox As NORRARA.Visual.TextBox
    Friend WithEvents detailsComplementTextBox As NORRARA.Visual.TextBox
    Friend WithEvents detailsDistrictTextBox As NORRARA.Visual.TextBox
    Friend WithEvents detailsCityTextBox As NORRARA.Visual.TextBox
    Friend WithEvents detailsStateTextBox As NORRARA.Visual.TextBox
    Friend WithEvents detailsZipTextBox As NORRARA.Visual.TextBox
    Friend WithEvents detailsCountryTextBox As NORRARA.Visual.TextBox
    Friend WithEvents detailsPhoneTextBox As NORRARA.Visual.TextBox
    Friend WithEvents detailsFaxTextBox As NORRARA.Visual.TextBox
    Friend WithEvents detailsEmailTextBox As NORRARA.Visual.TextBox
    Friend WithEvents detailsSiteTextBox As NORRARA.Visual.TextBox
    Friend WithEvents detailsContactTextBox As NORRARA.Visual.TextBox
    Friend WithEvents detailsNoteTextBox As NORRARA.Visual.TextBox
    Friend WithEvents detailsRefTextBox As NORRARA.Visual.TextBox
    Friend WithEvents detailsStreetLabel As System.Windows.Forms.Label
    Friend WithEvents detailsNumberLabel As System.Windows.Forms.Label
    Friend WithEvents detailsComplementLabel As System.Windows.Forms.Label
    Friend WithEvents detailsDistrictLabel As System.Windows.Forms.Label
    Friend WithEvents detailsCityLabel As System.Windows.Forms.Label
    Friend WithEvents detailsStateLabel As System.Windows.Forms.Label
    Friend WithEvents detailsZipLabel As System.Windows.Forms.Label
    Friend WithEvents detailsCountryLabel As System.Windows.Forms.Label
    Friend WithEvents detailsPhoneLabel As System.Windows.Forms.Label
    Friend WithEvents detailsFaxLabel As System.Windows.Forms.Label
    Friend WithEvents detailsEmailLabel As System.Windows.Forms.Label
    Friend WithEvents detailsSiteLabel As System.Windows.Forms.Label
    Friend WithEvents detailsContactLabel As System.Windows.Forms.Label
    Friend WithEvents detailsNoteLabel As System.Windows.Forms.Label
    Friend WithEvents detailsRefLabel As System.Windows.Forms.Label
    Friend WithEvents detailsCodeLabel As System.Windows.Forms.Label
    Friend WithEvents detailsNameLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' The contact fields mix types: most are standard text boxes, while contactActiveCheckBox,
    ''' contactSearchTextBox and contactLinkLabel use NORRARA.Visual types.
    ''' </summary>
    Friend WithEvents contactGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents contactTab As System.Windows.Forms.TabPage
    Friend WithEvents contactActiveCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents contactNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents contactRoleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents contactPhoneTextBox As System.Windows.Forms.TextBox
    Friend WithEvents contactMobileTextBox As System.Windows.Forms.TextBox
    Friend WithEvents contactEmailTextBox As System.Windows.Forms.TextBox
    Friend WithEvents contactDepartmentTextBox As System.Windows.Forms.TextBox
    Friend WithEvents contactTitleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents contactFaxTextBox As System.Windows.Forms.TextBox
    Friend WithEvents contactSiteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents contactCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents contactRefTextBox As System.Windows.Forms.TextBox
    Friend WithEvents contactExtraTextBox As System.Windows.Forms.TextBox
    Friend WithEvents contactSearchTextBox As NORRARA.Visual.TextBox
    Friend WithEvents contactNameLabel As System.Windows.Forms.Label
    Friend WithEvents contactRoleLabel As System.Windows.Forms.Label
    Friend WithEvents contactPhoneLabel As System.Windows.Forms.Label
    Friend WithEvents contactMobileLabel As System.Windows.Forms.Label
    Friend WithEvents contactEmailLabel As System.Windows.Forms.Label
    Friend WithEvents contactNoteLabel As System.Windows.Forms.Label
    Friend WithEvents contactDepartmentLabel As System.Windows.Forms.Label
    Friend WithEvents contactLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents contactTitleLabel As System.Windows.Forms.Label
    Friend WithEvents contactFaxLabel As System.Windows.Forms.Label
    Friend WithEvents contactSiteLabel As System.Windows.Forms.Label
    Friend WithEvents contactCodeLabel As System.Windows.Forms.Label
    Friend WithEvents contactRefLabel As System.Windows.Forms.Label
    Friend WithEvents historyGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents historyTab As System.Windows.Forms.TabPage
    ''' <summary>
    ''' searchTab, contactTab, historyTab, reportTab and gridTab are TabPage fields, and this is the
    ''' only TabControl declared. A TabPage shows only when it is added to a TabControl's TabPages
    ''' collection.
    ''' </summary>
    Friend WithEvents mainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents historyCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents historyNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents historyNoteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents historySearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents historyDateTextBox As System.Windows.Forms.TextBox
    Friend WithEvents historyOwnerButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents historyCategoryButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents historyReferenceTextBox As NORRARA.Visual.TextBox
    Friend WithEvents printViewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents infoFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents summaryGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents summaryDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents summaryCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents inputBox As NORRARA.Visual.TextBox
    Friend WithEvents alertButton As NORRARA.Visual.ButtonAlerta
    Friend WithEvents logoPicture As System.Windows.Forms.PictureBox
    Friend WithEvents hintLabel As System.Windows.Forms.Label
    Friend WithEvents summaryDetailLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents noticeLabel As System.Windows.Forms.Label
    Friend WithEvents summaryHistoryLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents forgotLink As NORRARA.Visual.LinkLabel
    Friend WithEvents summaryStatusLabel As System.Windows.Forms.Label
    Friend WithEvents summaryOwnerLabel As System.Windows.Forms.Label
    Friend WithEvents summaryCategoryLabel As System.Windows.Forms.Label
    Friend WithEvents summaryFlagLabel As System.Windows.Forms.Label
    Friend WithEvents summaryNoteLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' A FlowLayoutPanel places its children one after another in the order they are added,
    ''' wrapping as needed. Changing the order in which the option check boxes are added therefore
    ''' changes their on-screen order.
    ''' </summary>
    Friend WithEvents optionsPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents optionOneCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents optionTwoCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents optionThreeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents reportTab As System.Windows.Forms.TabPage
    ''' <summary>
    ''' A TableLayoutPanel places each child in a row and column cell, so controls placed inside it
    ''' keep their cell positions when the form is resized.
    ''' </summary>
    Friend WithEvents reportLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents reportGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents reportPrintButton As System.Windows.Forms.Button
    Friend WithEvents reportTitleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents reportPreviewButton As System.Windows.Forms.Button
    Friend WithEvents reportLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents exportGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents exportPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents exportLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents exportNameTextBox As NORRARA.Visual.TextBox
    Friend WithEvents exportSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents exportFormatLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents exportFormatComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents exportFormatLabel As System.Windows.Forms.Label
    Friend WithEvents exportFolderTextBox As NORRARA.Visual.TextBox
    Friend WithEvents exportFolderLabel As System.Windows.Forms.Label
    Friend WithEvents exportFileTextBox As NORRARA.Visual.TextBox
    Friend WithEvents exportFileLabel As System.Windows.Forms.Label
    Friend WithEvents gridTab As System.Windows.Forms.TabPage
    Friend WithEvents gridGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents gridCountLabel As System.Windows.Forms.Label
    Friend WithEvents gridOneCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents gridTwoCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents gridFirstButton As System.Windows.Forms.Button
    Friend WithEvents gridSecondButton As System.Windows.Forms.Button
    Friend WithEvents gridSearchTextBox As NORRARA.Visual.TextBox
    Friend WithEvents gridSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents gridCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents gridStatusComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents gridLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents gridStatusLabel As System.Windows.Forms.Label
    Friend WithEvents gridNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents gridCategoryComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents gridCategoryLabel As System.Windows.Forms.Label
    Friend WithEvents gridOwnerLabel As System.Windows.Forms.Label
    Friend WithEvents gridOwnerTextBox As NORRARA.Visual.TextBox
    Friend WithEvents gridDateLabel As System.Windows.Forms.Label
    Friend WithEvents gridDateTextBox As NORRARA.Visual.TextBox
    Friend WithEvents gridAmountLabel As System.Windows.Forms.Label
    Friend WithEvents gridAmountTextBox As System.Windows.Forms.TextBox
    Friend WithEvents gridNoteLabel As System.Windows.Forms.Label
    Friend WithEvents gridSelectAllCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents sortGroupBox As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' RadioButtons that share one parent container clear each other through WinForms' default
    ''' AutoCheck, so at most one of a pair in the same group box stays checked.
    ''' </summary>
    Friend WithEvents sortAscendingRadio As System.Windows.Forms.RadioButton
    Friend WithEvents sortDescendingRadio As System.Windows.Forms.RadioButton
    Friend WithEvents sortTextBox As NORRARA.Visual.TextBox
    Friend WithEvents sortLabelTwo As System.Windows.Forms.Label
    Friend WithEvents sortCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents sortNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents checkBoxExact As NORRARA.Visual.CheckBox
    Friend WithEvents checkBoxDetails As System.Windows.Forms.CheckBox
    Friend WithEvents filterGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents filterAllRadio As System.Windows.Forms.RadioButton
    Friend WithEvents filterAnyRadio As System.Windows.Forms.RadioButton
    Friend WithEvents comboPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents filterLabel As System.Windows.Forms.Label
    Friend WithEvents buttonQuickSearch As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents filterCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents filterLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents filterNameTextBox As NORRARA.Visual.TextBox
    Friend WithEvents filterCodeLabel As System.Windows.Forms.Label
    Friend WithEvents filterNameLabel As System.Windows.Forms.Label
    Friend WithEvents checkBoxActive As System.Windows.Forms.CheckBox
    Friend WithEvents filterNoteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents buttonQuickCity As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents filterOwnerTextBox As NORRARA.Visual.TextBox
    Friend WithEvents filterClearLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents filterGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents comboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents groupBoxOptions As System.Windows.Forms.GroupBox
    Friend WithEvents labelFrom As System.Windows.Forms.Label
    Friend WithEvents labelTo As System.Windows.Forms.Label
    Friend WithEvents labelUnit As System.Windows.Forms.Label
    Friend WithEvents statusCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents statusNameTextBox As NORRARA.Visual.TextBox
    Friend WithEvents labelAmount As System.Windows.Forms.Label
    Friend WithEvents statusNoteTextBox As NORRARA.Visual.TextBox
    Friend WithEvents comboOrder As System.Windows.Forms.ComboBox
    Friend WithEvents comboSort As System.Windows.Forms.ComboBox
    Friend WithEvents comboGroup As System.Windows.Forms.ComboBox
    Friend WithEvents linkReset As NORRARA.Visual.LinkLabel
    Friend WithEvents statusOwnerTextBox As NORRARA.Visual.TextBox
    Friend WithEvents labelHour As System.Windows.Forms.Label
    Friend WithEvents labelMinute As System.Windows.Forms.Label
    Friend WithEvents labelSeparator As System.Windows.Forms.Label

    ' Propriedades Públicas
    Public Title As String
    ''' <summary>
    ''' Public fields like this one have no setter logic, so assigning them runs no code and no
    ''' validation. They keep whatever the caller last wrote.
    ''' </summary>
    Public IsReadOnly As Boolean
    Public Caption As String
    ''' <summary>
    ''' An Integer field starts at 0 until a caller assigns it, so code that reads it as a limit
    ''' sees zero on a form where it was never set.
    ''' </summary>
    Public RowLimit As Integer
    ''' <summary>
    ''' Both names in this one declaration are Boolean and both start as False.
    ''' </summary>
    Public ShowDetails, ShowHistory As Boolean
    ' Propriedades Privadas
    Private _isLoading, _isDirty As Boolean
    ''' <summary>
    ''' AllowEdit is Public although it sits among the private state fields. Any caller can set it
    ''' at any time, independent of IsReadOnly.
    ''' </summary>
    Public AllowEdit As Boolean
    Private _isLocked, _recalcEnabled, _isInitialized As Boolean
    ''' <summary>
    ''' Both fields are Short, limited to -32768 through 32767, and start at 0. FormMode is Private
    ''' despite its PascalCase name.
    ''' </summary>
    Private FormMode, _entryRank As Short
    ''' <summary>
    ''' These reference fields start as Nothing. Any member access on them before assignment throws
    ''' a NullReferenceException.
    ''' </summary>
    Private _totals As ValueSet
    Private _calcScope As InvoiceDetails
    Private _documentSettings As ActivationRecord
    Private _bypassPricing, _isClosing As Boolean
    ''' <summary>
    ''' The list is Nothing until someone assigns a List(Of String). Calling Add or Count first
    ''' throws a NullReferenceException, so callers must create it before use.
    ''' </summary>
    Public PendingItems As List(Of String)
    ''' <summary>
    ''' The explicit False matches the default for Boolean. VB runs field initializers inside the
    ''' constructor, after the base constructor and before InitializeComponent, so the value is
    ''' already set while the controls are being built.
    ''' </summary>
    Private SuppressRefresh As Boolean = False
    ''' <summary>
    ''' This is separate storage from the public Title field. Assigning one leaves the other
    ''' unchanged, and the same holds for the read-only and allow-edit backing fields below.
    ''' </summary>
    Private _titleBackingField As String
    Private _readOnlyBackingField As Boolean
    Private _allowEditBackingField As Boolean

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this constructor when Just My Code is on.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The form is NotInheritable, so this override is the last Dispose in the chain, and every
    ''' cleanup step for the form's own fields must go here.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso short-circuits, so the container is looked at only when disposing is True. When
        ' disposing is False, the call comes from finalization, where other managed objects may
        ' already be finalized and must not be touched. The Nothing check covers a form whose
        ' _components was never assigned.
        If disposing AndAlso _components IsNot Nothing Then
            ' IContainer extends IDisposable, so this one call releases the container and whatever
            ' it holds.
            _components.Dispose()
        End If
        ' The base call sits outside the If, so it runs for both values of disposing. Skipping it
        ' would leave the form's window handle and its child controls undisposed.
        MyBase.Dispose(disposing)
    End Sub
End Class
