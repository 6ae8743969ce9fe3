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
    Private _isConfirmed As Boolean
    Private _isDirty As Boolean
    Private _blockInsert As Boolean
    Private _isBusy As Boolean

End Class
