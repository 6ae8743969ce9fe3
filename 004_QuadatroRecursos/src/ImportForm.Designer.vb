<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class ImportForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Public Hints As System.Windows.Forms.ToolTip
    Friend WithEvents DatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ActiveCheck As NORRARA.Visual.CheckBox
    Friend WithEvents SearchText As System.Windows.Forms.TextBox
    Friend WithEvents ItemGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents MainTab As System.Windows.Forms.TabPage
    Friend WithEvents CodeText As System.Windows.Forms.TextBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NameText As NORRARA.Visual.TextBox
    Friend WithEvents PhoneText As System.Windows.Forms.TextBox
    Friend WithEvents EmailText As System.Windows.Forms.TextBox
    Friend WithEvents StreetText As System.Windows.Forms.TextBox
    Friend WithEvents CityText As System.Windows.Forms.TextBox
    Friend WithEvents StateText As System.Windows.Forms.TextBox
    Friend WithEvents ZipText As System.Windows.Forms.TextBox
    Friend WithEvents DocumentText As NORRARA.Visual.TextBox
    Friend WithEvents RegistryText As NORRARA.Visual.TextBox
    Friend WithEvents OwnerText As NORRARA.Visual.TextBox
    Friend WithEvents NotesText As System.Windows.Forms.TextBox
    Friend WithEvents LookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents LookupText As NORRARA.Visual.TextBox
    Friend WithEvents HelpLink As NORRARA.Visual.LinkLabel
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents PhoneLabel As System.Windows.Forms.Label
    Friend WithEvents EmailLabel As System.Windows.Forms.Label
    Friend WithEvents StreetLabel As System.Windows.Forms.Label
    Friend WithEvents CityLabel As System.Windows.Forms.Label
    Friend WithEvents StateLabel As System.Windows.Forms.Label
    Friend WithEvents ZipLabel As System.Windows.Forms.Label
    Friend WithEvents DocumentLabel As System.Windows.Forms.Label
    Friend WithEvents ReportLink As NORRARA.Visual.LinkLabel
    Friend WithEvents DetailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents DetailsTab As System.Windows.Forms.TabPage
    Friend WithEvents ConfirmButton As System.Windows.Forms.Button
    Friend WithEvents ReferenceText As System.Windows.Forms.TextBox
    Friend WithEvents HistoryTab As System.Windows.Forms.TabPage
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents FilterText As NORRARA.Visual.TextBox
    Friend WithEvents FilterCodeText As NORRARA.Visual.TextBox
    Friend WithEvents FilterLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ObservationText As System.Windows.Forms.TextBox
    Friend WithEvents RemarksText As System.Windows.Forms.TextBox
    Friend WithEvents TagText As System.Windows.Forms.TextBox
    Friend WithEvents TagLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SearchBox As NORRARA.Visual.TextBox
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents FilterBox As NORRARA.Visual.TextBox
    Friend WithEvents StartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDate As System.Windows.Forms.DateTimePicker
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
    Friend WithEvents GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents AlertButton As NORRARA.Visual.ButtonAlerta
    Friend WithEvents StatusLabelOne As System.Windows.Forms.Label
    Friend WithEvents StatusLabelTwo As System.Windows.Forms.Label
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents LinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents DetailLabel As System.Windows.Forms.Label
    Friend WithEvents StatusLabelFive As System.Windows.Forms.Label
    Friend WithEvents SecondLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents FooterLabel As System.Windows.Forms.Label
    Friend WithEvents StatusCombo As System.Windows.Forms.ComboBox
    Friend WithEvents CaptionLabel As System.Windows.Forms.Label
    Friend WithEvents RefreshButton As System.Windows.Forms.Button
    ' made in InitializeComponent (ImportForm.InitializeComponent.Designer.vb) but declared in no designer: the type it makes them with
    Friend WithEvents BlockedLabel As System.Windows.Forms.Label
    Friend WithEvents EventDateLabel As System.Windows.Forms.Label
    Friend WithEvents FooterGroup As System.Windows.Forms.GroupBox
    Friend WithEvents GetCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents GetRunButton As System.Windows.Forms.Button
    Friend WithEvents IssuerLink As NORRARA.Visual.LinkLabel
    Friend WithEvents OriginDateLabel As System.Windows.Forms.Label
    Friend WithEvents OutputTypeLabel As System.Windows.Forms.Label
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents ResponsibleLabel As System.Windows.Forms.Label
    Friend WithEvents SetTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents SummaryText As System.Windows.Forms.TextBox
    Friend WithEvents TagDescriptionText As System.Windows.Forms.TextBox
    Friend WithEvents TransitDateLabel As System.Windows.Forms.Label
    Friend WithEvents WarehouseLink As NORRARA.Visual.LinkLabel
    ' used by the code, made by no designer: the type their use shows (made here: not on the form)
    Friend WithEvents BaseDate As New System.Windows.Forms.DateTimePicker
    Friend WithEvents CountText As New System.Windows.Forms.TextBox
    Friend WithEvents DateLabel As New System.Windows.Forms.Label
    Friend WithEvents DescriptionText As New System.Windows.Forms.TextBox
    Friend WithEvents DisabledCheck As New System.Windows.Forms.CheckBox
    Friend WithEvents EntryDate As New System.Windows.Forms.DateTimePicker
    Friend WithEvents KeepFieldsCheck As New System.Windows.Forms.CheckBox
    Friend WithEvents NoteText As New System.Windows.Forms.TextBox
    Friend WithEvents OwnerLink As New NORRARA.Visual.LinkLabel
    Friend WithEvents QuantityText As New System.Windows.Forms.TextBox
    Friend WithEvents SearchLink As New NORRARA.Visual.LinkLabel
    Friend WithEvents SearchNameText As New System.Windows.Forms.TextBox
    Friend WithEvents SourceTableCombo As New System.Windows.Forms.ComboBox
    Private _isConfirmed As Boolean
    Private _isDirty As Boolean
    Private _blockInsert As Boolean
    Private _isBusy As Boolean

End Class
