<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class RecordEditorForm5
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private _components As System.ComponentModel.IContainer
    Public HelpTips As System.Windows.Forms.ToolTip
    Friend WithEvents AlertButton As NORRARA.Visual.ButtonAlerta
    Friend WithEvents FlagCheckA As System.Windows.Forms.CheckBox
    Friend WithEvents FlagCheckB As System.Windows.Forms.CheckBox
    Friend WithEvents FlagCheckC As System.Windows.Forms.CheckBox
    Friend WithEvents FilterGroup As System.Windows.Forms.GroupBox
    Friend WithEvents FilterText As NORRARA.Visual.TextBox
    Friend WithEvents FilterRadioOn As System.Windows.Forms.RadioButton
    Friend WithEvents FilterRadioOff As System.Windows.Forms.RadioButton
    Friend WithEvents SearchText As NORRARA.Visual.TextBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeBox As NORRARA.Visual.TextBox
    Friend WithEvents NameBox As NORRARA.Visual.TextBox
    Friend WithEvents NoteBox As System.Windows.Forms.TextBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents PhoneBox As System.Windows.Forms.TextBox
    Friend WithEvents ContactTab As System.Windows.Forms.TabPage
    Friend WithEvents EmailBox As System.Windows.Forms.TextBox
    Friend WithEvents SecondQuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents AddressBox As System.Windows.Forms.TextBox
    Friend WithEvents CityBox As System.Windows.Forms.TextBox
    Friend WithEvents StateBox As System.Windows.Forms.TextBox
    Friend WithEvents ZipBox As System.Windows.Forms.TextBox
    Friend WithEvents KeyInputBox As System.Windows.Forms.TextBox
    Friend WithEvents ReferenceBox As System.Windows.Forms.TextBox
    Friend WithEvents TypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents KindCombo As System.Windows.Forms.ComboBox
    Friend WithEvents DocBox As System.Windows.Forms.TextBox
    Friend WithEvents DocNumberBox As System.Windows.Forms.TextBox
    Friend WithEvents DocIssuerBox As System.Windows.Forms.TextBox
    Friend WithEvents IdBox As NORRARA.Visual.TextBox
    Friend WithEvents ExtraBox As System.Windows.Forms.TextBox
    Friend WithEvents IssueDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents IssueLabel As System.Windows.Forms.Label
    Friend WithEvents DocumentsTab As System.Windows.Forms.TabPage
    Friend WithEvents BirthPlaceBox As System.Windows.Forms.TextBox
    Friend WithEvents PersonalTab As System.Windows.Forms.TabPage
    Friend WithEvents MotherNameBox As System.Windows.Forms.TextBox
    Friend WithEvents ActiveCheck As NORRARA.Visual.CheckBox
    Friend WithEvents AddressTab As System.Windows.Forms.TabPage
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents OpenAddressLink As NORRARA.Visual.LinkLabel
    Friend WithEvents OpenPhoneLink As NORRARA.Visual.LinkLabel
    Friend WithEvents PhoneLabel As System.Windows.Forms.Label
    Friend WithEvents EmailLabel As System.Windows.Forms.Label
    Friend WithEvents CityLabel As System.Windows.Forms.Label
    Friend WithEvents OpenCityLink As NORRARA.Visual.LinkLabel
    Friend WithEvents StateLabel As System.Windows.Forms.Label
    Friend WithEvents ZipLabel As System.Windows.Forms.Label
    Friend WithEvents ReferenceLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLink As NORRARA.Visual.LinkLabel
    Friend WithEvents NameLink As NORRARA.Visual.LinkLabel
    Friend WithEvents PersonGroup As System.Windows.Forms.GroupBox
    Friend WithEvents DetailsTab As System.Windows.Forms.TabPage
    Friend WithEvents DetailBoxOne As System.Windows.Forms.TextBox
    Friend WithEvents DetailBoxTwo As System.Windows.Forms.TextBox
    Friend WithEvents DetailSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DetailCombo As System.Windows.Forms.ComboBox
    Friend WithEvents DetailComboTwo As System.Windows.Forms.ComboBox
    Friend WithEvents DetailText As NORRARA.Visual.TextBox
    Friend WithEvents DetailDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents DetailTextTwo As NORRARA.Visual.TextBox
    Friend WithEvents DetailTextThree As NORRARA.Visual.TextBox
    Friend WithEvents DetailDateTwo As System.Windows.Forms.DateTimePicker
    Friend WithEvents DetailLabelOne As System.Windows.Forms.Label
    Friend WithEvents DetailLabelTwo As System.Windows.Forms.Label
    Friend WithEvents DetailLabelThree As System.Windows.Forms.Label
    Friend WithEvents DetailLabelFour As System.Windows.Forms.Label
    Friend WithEvents DetailLink As NORRARA.Visual.LinkLabel
    Friend WithEvents DetailLabelFive As System.Windows.Forms.Label
    Friend WithEvents DetailLabelSix As System.Windows.Forms.Label
    Friend WithEvents DetailLabelSeven As System.Windows.Forms.Label
    Friend WithEvents DetailGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ObservationsTab As System.Windows.Forms.TabPage
    Friend WithEvents ObservationsCheck As NORRARA.Visual.CheckBox
    Friend WithEvents ObservationsBox As System.Windows.Forms.TextBox
    Friend WithEvents ObservationsText As NORRARA.Visual.TextBox
    Friend WithEvents ObservationsLabel As System.Windows.Forms.Label
    Friend WithEvents ObservationsLabelTwo As System.Windows.Forms.Label
    Friend WithEvents ObservationsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ContactsTab As System.Windows.Forms.TabPage
    Friend WithEvents ContactBox As System.Windows.Forms.TextBox
    Friend WithEvents ContactAddButton As System.Windows.Forms.Button
    Friend WithEvents ContactBoxTwo As System.Windows.Forms.TextBox
    Friend WithEvents ContactRemoveButton As System.Windows.Forms.Button
    Friend WithEvents ContactBoxThree As System.Windows.Forms.TextBox
    Friend WithEvents ContactEditButton As System.Windows.Forms.Button
    Friend WithEvents RelativesTab As System.Windows.Forms.TabPage
    Friend WithEvents RelativeBox As System.Windows.Forms.TextBox
    Friend WithEvents RelativeSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents RelativeBoxTwo As System.Windows.Forms.TextBox
    Friend WithEvents RelativeSearchButtonTwo As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents RelativeBoxThree As System.Windows.Forms.TextBox
    Friend WithEvents RelativeSearchButtonThree As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents RelativeSearchButtonFour As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents RelativeBoxFour As System.Windows.Forms.TextBox
    Friend WithEvents RelativeBoxFive As System.Windows.Forms.TextBox
    Friend WithEvents RelativeSearchButtonFive As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents RelativeSearchButtonSix As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents RelativeBoxSix As System.Windows.Forms.TextBox
    Friend WithEvents RelativeSearchButtonSeven As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents RelativeBoxSeven As System.Windows.Forms.TextBox
    Friend WithEvents RelativeBoxEight As System.Windows.Forms.TextBox
    Friend WithEvents RelativeSearchButtonEight As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents RelativeBoxNine As System.Windows.Forms.TextBox
    Friend WithEvents RelativeSearchButtonNine As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents RelativeBoxTen As System.Windows.Forms.TextBox
    Friend WithEvents RelativeBoxEleven As System.Windows.Forms.TextBox
    Friend WithEvents RelativeSearchButtonTen As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents RelativeText As NORRARA.Visual.TextBox
    Friend WithEvents RelativeTextTwo As NORRARA.Visual.TextBox
    Friend WithEvents RelativeTextThree As NORRARA.Visual.TextBox
    Friend WithEvents RelativeTextFour As NORRARA.Visual.TextBox
    Friend WithEvents RelativeTextFive As NORRARA.Visual.TextBox
    Friend WithEvents RelativeTextSix As NORRARA.Visual.TextBox
    Friend WithEvents RelativeTextSeven As NORRARA.Visual.TextBox
    Friend WithEvents RelativeTextEight As NORRARA.Visual.TextBox
    Friend WithEvents RelativeTextNine As NORRARA.Visual.TextBox
    Friend WithEvents RelativeTextTen As NORRARA.Visual.TextBox
    Friend WithEvents RelativeRadioOne As System.Windows.Forms.RadioButton
    Friend WithEvents RelativeRadioTwo As System.Windows.Forms.RadioButton
    Friend WithEvents RelativeTextEleven As NORRARA.Visual.TextBox
    Friend WithEvents RelativeTextTwelve As NORRARA.Visual.TextBox
    Friend WithEvents RelativeLabel As System.Windows.Forms.Label
    Friend WithEvents RelativeLink As NORRARA.Visual.LinkLabel
    Friend WithEvents RelativeLinkTwo As NORRARA.Visual.LinkLabel
    Friend WithEvents RelativeLabelTwo As System.Windows.Forms.Label
    Friend WithEvents RelativeLinkThree As NORRARA.Visual.LinkLabel
    Friend WithEvents RelativeLinkFour As NORRARA.Visual.LinkLabel
    Friend WithEvents RelativeLinkFive As NORRARA.Visual.LinkLabel
    Friend WithEvents RelativeLinkSix As NORRARA.Visual.LinkLabel
    Friend WithEvents RelativeLinkSeven As NORRARA.Visual.LinkLabel
    Friend WithEvents RelativeLinkEight As NORRARA.Visual.LinkLabel
    Friend WithEvents RelativeLinkNine As NORRARA.Visual.LinkLabel
    Friend WithEvents RelativeLinkTen As NORRARA.Visual.LinkLabel
    Friend WithEvents RelativeLinkEleven As NORRARA.Visual.LinkLabel
    Friend WithEvents RelativeGroup As System.Windows.Forms.GroupBox
    Friend WithEvents GridTab As System.Windows.Forms.TabPage
    Friend WithEvents ResultsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents GridTabTwo As System.Windows.Forms.TabPage
    Friend WithEvents ResultsGridTwo As NORRARA.Visual.FlexGrid
    Friend WithEvents HistoryTab As System.Windows.Forms.TabPage
    Friend WithEvents HistoryTabs As System.Windows.Forms.TabControl
    Friend WithEvents CloseHelperButton As System.Windows.Forms.Button
    Friend WithEvents LockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents PrintPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents PreviousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents InfoFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents AttachmentsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents Attachments As NORRARA.Visual.Anexos
    Friend WithEvents AttachLabelOne As System.Windows.Forms.Label
    Friend WithEvents AttachLabelTwo As System.Windows.Forms.Label
    Friend WithEvents AttachLabelThree As System.Windows.Forms.Label
    Friend WithEvents AttachLabelFour As System.Windows.Forms.Label
    Friend WithEvents AttachLabelFive As System.Windows.Forms.Label
    Friend WithEvents AttachLabelSix As System.Windows.Forms.Label
    Friend WithEvents GroupPrimary As System.Windows.Forms.GroupBox
    Friend WithEvents ImageIcons As System.Windows.Forms.ImageList
    Friend WithEvents ImageBox As NORRARA.Visual.TextBox
    Friend WithEvents ImageLabel As System.Windows.Forms.Label
    Friend WithEvents ImageRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ImageBoxTwo As NORRARA.Visual.TextBox
    Friend WithEvents ImageLabelTwo As System.Windows.Forms.Label
    Friend WithEvents ImageLabelThree As System.Windows.Forms.Label
    Friend WithEvents ImageLabelFour As System.Windows.Forms.Label
    Friend WithEvents CheckEnabled As NORRARA.Visual.CheckBox
    Friend WithEvents ImageBoxThree As NORRARA.Visual.TextBox
    Friend WithEvents ImageLabelFive As System.Windows.Forms.Label
    Friend WithEvents CheckActive As NORRARA.Visual.CheckBox
    Friend WithEvents GroupOptions As System.Windows.Forms.GroupBox
    Friend WithEvents CheckOptionA As System.Windows.Forms.CheckBox
    Friend WithEvents CheckOptionB As System.Windows.Forms.CheckBox
    Friend WithEvents CheckOptionC As System.Windows.Forms.CheckBox
    Friend WithEvents CheckOptionD As System.Windows.Forms.CheckBox
    Friend WithEvents LayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LayoutBox As NORRARA.Visual.TextBox
    Friend WithEvents LabelLimit As System.Windows.Forms.Label
    Friend WithEvents LayoutBoxTwo As System.Windows.Forms.TextBox
    Friend WithEvents LabelNote As System.Windows.Forms.Label
    Friend WithEvents LabelHint As System.Windows.Forms.Label
    Friend WithEvents ComboKind As System.Windows.Forms.ComboBox
    Friend WithEvents InnerTabs As System.Windows.Forms.TabControl
    Friend WithEvents InnerTabOne As System.Windows.Forms.TabPage
    Friend WithEvents GroupGeneral As System.Windows.Forms.GroupBox
    Friend WithEvents InnerTabTwo As System.Windows.Forms.TabPage
    Friend WithEvents GroupAdvanced As System.Windows.Forms.GroupBox
    Friend WithEvents InnerBox As NORRARA.Visual.TextBox
    Friend WithEvents ButtonQuickSearch As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents InnerBoxTwo As System.Windows.Forms.TextBox
    Friend WithEvents InnerLink As NORRARA.Visual.LinkLabel
    Friend WithEvents InnerBoxThree As System.Windows.Forms.TextBox
    Friend WithEvents ButtonQuickPick As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents InnerBoxFour As NORRARA.Visual.TextBox
    Friend WithEvents InnerBoxFive As NORRARA.Visual.TextBox
    Friend WithEvents InnerLinkTwo As NORRARA.Visual.LinkLabel
    Friend _addressOne As NORRARA.Enderecos.DadosEndereco
    Friend _addressTwo As NORRARA.Enderecos.DadosEndereco
    Friend _addressThree As NORRARA.Enderecos.DadosEndereco
    Private _hasAttachment As Boolean
    Private _initialized As Boolean

    ' Controls and accessors the code uses that no designer declared.
    Friend WithEvents ActiveRadioButton As New System.Windows.Forms.RadioButton
    Friend WithEvents AmountBox As New NORRARA.Visual.TextBox
    Friend WithEvents BlockedRadioButton As New System.Windows.Forms.RadioButton
    Friend WithEvents ButtonPesqRapidaSlot17 As New NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CheckBoxSlot35 As New NORRARA.Visual.CheckBox
    Friend WithEvents CheckOptionE As New NORRARA.Visual.CheckBox
    Friend WithEvents CityTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents CodeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents ComboBoxSlot18 As New System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxSlot19 As New System.Windows.Forms.ComboBox
    Friend WithEvents DateTimePickerSlot21 As New NORRARA.Visual.DatePicker
    Friend WithEvents DescriptionLabel As New System.Windows.Forms.Label
    Friend WithEvents DescriptionTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents DetailGrid As New NORRARA.Visual.FlexGrid
    Friend WithEvents DueDayBox As New NORRARA.Visual.TextBox
    Friend WithEvents ExtraCodeBox As New NORRARA.Visual.TextBox
    Friend WithEvents FileTypeLabel As New System.Windows.Forms.Label
    Friend WithEvents GetCodeBox As New NORRARA.Visual.TextBox
    Friend WithEvents GetCodeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents GetDatabaseCodeBox As New NORRARA.Visual.TextBox
    Friend WithEvents GetSupplierEntryBox As New NORRARA.Visual.TextBox
    Friend WithEvents GridTabPage As New System.Windows.Forms.TabPage
    Friend WithEvents HistoryTabPage As New System.Windows.Forms.TabPage
    Friend WithEvents ImportLinkLabel As New NORRARA.Visual.LinkLabel
    Friend WithEvents InactiveRadioButton As New System.Windows.Forms.RadioButton
    Friend WithEvents LinkLabelSlot06 As New NORRARA.Visual.LinkLabel
    Friend WithEvents LinkLabelSlot29 As New NORRARA.Visual.LinkLabel
    Friend WithEvents MSH As New NORRARA.Visual.FlexGrid
    Friend WithEvents MainTabControl As New System.Windows.Forms.TabControl
    Friend WithEvents NameText As New NORRARA.Visual.TextBox
    Friend WithEvents NameTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents OptionalPanelsCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents OtherRadioButton As New System.Windows.Forms.RadioButton
    Friend WithEvents ProjectClientBox As New NORRARA.Visual.TextBox
    Friend WithEvents RecordIdBox As New NORRARA.Visual.TextBox
    Friend WithEvents RecordKeyBox As New NORRARA.Visual.TextBox
    Friend WithEvents RecordTabs As New System.Windows.Forms.TabControl
    Friend WithEvents ReferenceDescriptionBox As New NORRARA.Visual.TextBox
    Friend WithEvents RelatedGrid As New NORRARA.Visual.FlexGrid
    Friend WithEvents RemarksBox As New NORRARA.Visual.TextBox
    Friend WithEvents ReportLinkLabel As New NORRARA.Visual.LinkLabel
    Friend WithEvents SearchBox As New NORRARA.Visual.TextBox
    Friend WithEvents SearchTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents SecondContactTab As New System.Windows.Forms.TabPage
    Friend WithEvents SecondDatePicker As New NORRARA.Visual.DatePicker
    Friend WithEvents ShortNameBox As New NORRARA.Visual.TextBox
    Friend WithEvents SortModeCombo As New System.Windows.Forms.ComboBox
    Friend WithEvents StateTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents StatusLabel As New System.Windows.Forms.Label
    Friend WithEvents TabControlPrincipal As New System.Windows.Forms.TabControl
    Friend WithEvents TabPageSlot34 As New System.Windows.Forms.TabPage
    Friend WithEvents TabPageSlot41 As New System.Windows.Forms.TabPage
    Friend WithEvents TaxIdBox As New NORRARA.Visual.TextBox
    Friend WithEvents TextBoxSlot16 As New NORRARA.Visual.TextBox
    Friend WithEvents TextBoxSlot22 As New NORRARA.Visual.TextBox
    Friend WithEvents TextBoxSlot23 As New NORRARA.Visual.TextBox
    Friend WithEvents TextBoxSlot36 As New NORRARA.Visual.TextBox
    Friend WithEvents TextBoxSlot37 As New NORRARA.Visual.TextBox
    Friend WithEvents TextBoxSlot49 As New NORRARA.Visual.TextBox
    Friend WithEvents TextBoxSlot51 As New NORRARA.Visual.TextBox
    Friend WithEvents TextBoxSlot53 As New NORRARA.Visual.TextBox
    Friend WithEvents TextBoxSlot56 As New NORRARA.Visual.TextBox
    Friend WithEvents TextBoxSlot60 As New NORRARA.Visual.TextBox
    Friend WithEvents TextBoxSlot62 As New NORRARA.Visual.TextBox
    Friend WithEvents TextBoxSlot63 As New NORRARA.Visual.TextBox
    Friend WithEvents TextBoxSlot65 As New NORRARA.Visual.TextBox
    Friend WithEvents chkelêtrica As New NORRARA.Visual.CheckBox
    Friend WithEvents pnRelatorioEletrica As New System.Windows.Forms.GroupBox
    Friend Function GetActiveRadioButton() As System.Windows.Forms.RadioButton
        Return ActiveRadioButton
    End Function
    Friend Function GetAttachments() As NORRARA.Visual.Anexos
        Return Attachments
    End Function
    Friend Function GetCheckActive() As NORRARA.Visual.CheckBox
        Return CheckActive
    End Function
    Friend Function GetCheckOptionA() As System.Windows.Forms.CheckBox
        Return CheckOptionA
    End Function
    Friend Function GetCheckOptionB() As System.Windows.Forms.CheckBox
        Return CheckOptionB
    End Function
    Friend Function GetCheckOptionC() As System.Windows.Forms.CheckBox
        Return CheckOptionC
    End Function
    Friend Function GetCheckOptionD() As System.Windows.Forms.CheckBox
        Return CheckOptionD
    End Function
    Friend Function GetCityTextBox() As NORRARA.Visual.TextBox
        Return CityTextBox
    End Function
    Friend Function GetComboKind() As System.Windows.Forms.ComboBox
        Return ComboKind
    End Function
    Friend Function GetDescriptionLabel() As System.Windows.Forms.Label
        Return DescriptionLabel
    End Function
    Friend Function GetDescriptionTextBox() As NORRARA.Visual.TextBox
        Return DescriptionTextBox
    End Function
    Friend Function GetFileTypeLabel() As System.Windows.Forms.Label
        Return FileTypeLabel
    End Function
    Friend Function GetGridTabPage() As System.Windows.Forms.TabPage
        Return GridTabPage
    End Function
    Friend Function GetHistoryTabPage() As System.Windows.Forms.TabPage
        Return HistoryTabPage
    End Function
    Friend Function GetImportLinkLabel() As NORRARA.Visual.LinkLabel
        Return ImportLinkLabel
    End Function
    Friend Function GetInactiveRadioButton() As System.Windows.Forms.RadioButton
        Return InactiveRadioButton
    End Function
    Friend Function GetInfoFlag() As NORRARA.Visual.InfoFlag
        Return InfoFlag
    End Function
    Friend Function GetLockButton() As NORRARA.Visual.ButtonBloquear
        Return _LockButton
    End Function
    Friend Function GetNameTextBox() As NORRARA.Visual.TextBox
        Return NameTextBox
    End Function
    Friend Function GetNewButton() As NORRARA.Visual.ButtonNovo
        Return _NewButton
    End Function
    Friend Function GetReportLinkLabel() As NORRARA.Visual.LinkLabel
        Return ReportLinkLabel
    End Function
    Friend Function GetStateTextBox() As NORRARA.Visual.TextBox
        Return StateTextBox
    End Function
    Friend Function GetStatusLabel() As System.Windows.Forms.Label
        Return StatusLabel
    End Function
End Class
