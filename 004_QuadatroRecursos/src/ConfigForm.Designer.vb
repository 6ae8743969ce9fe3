<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class ConfigForm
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
    Friend WithEvents QuickSearchCode As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents QuickSearchName As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ActiveCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents NameTextBox As NORRARA.Visual.TextBox
    Friend WithEvents QuickSearchCity As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CityTextBox As System.Windows.Forms.TextBox
    Friend WithEvents InactiveCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents TimedTextBox As NORRARA.Visual.TextBox
    Friend WithEvents QuickSearchDocument As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DocumentTextBox As System.Windows.Forms.TextBox
    Friend WithEvents QuickSearchPhone As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents PhoneTextBox As NORRARA.Visual.TextBox
    Friend WithEvents EmailTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NotesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents QuickSearchNotes As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NotesTimedTextBox As NORRARA.Visual.TextBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ItemsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents DetailsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents AutoSearchCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents HistoryComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ClearButton As System.Windows.Forms.Button
    Friend WithEvents CaptionLabel As System.Windows.Forms.Label
    Friend WithEvents ResultsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ResultsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents SummaryLabel As System.Windows.Forms.Label
    Friend WithEvents FiltersGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents SearchTabPage As System.Windows.Forms.TabPage
    Friend WithEvents SearchTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ResultsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents MainTabControl As System.Windows.Forms.TabControl
    Friend Shadows WithEvents HelpButton As System.Windows.Forms.Button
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
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents DateGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents PeriodTextBox As NORRARA.Visual.TextBox
    Friend WithEvents PeriodLabel As System.Windows.Forms.Label
    Friend WithEvents FirstLink As NORRARA.Visual.LinkLabel
    Friend WithEvents SecondLink As NORRARA.Visual.LinkLabel
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents ThirdLink As NORRARA.Visual.LinkLabel
    Friend WithEvents DetailLabel As System.Windows.Forms.Label
    Friend WithEvents FifthLabel As System.Windows.Forms.Label
    Friend WithEvents FourthLink As NORRARA.Visual.LinkLabel
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents EighthLabel As System.Windows.Forms.Label
    Friend WithEvents SelectorBox As System.Windows.Forms.ComboBox
    Public IsExpanded As Boolean
    Public IsEditMode As Boolean
    Private _initialized As Boolean
End Class
