' Windows Forms dialog held in a NotInheritable partial class whose fields hold its controls: text
' boxes, combo boxes, date pickers, a checked list box, a list view, a FlexGrid and several
' buttons and link labels. It also holds private state for a print mode, loaded and busy flags and
' a GridBinder. The constructor builds the controls through InitializeComponent. Dispose releases
' the Components container and then the base form.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class QueryForm23
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Owned container for non-control components; Dispose releases it, together with everything
    ''' added to it, along with the form.
    ''' </summary>
    Private Components As System.ComponentModel.IContainer

    Public FormToolTip As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Because these fields are WithEvents, any Handles-clause handler in the class is attached
    ''' when a control is assigned to its field and detached when the field is reassigned or
    ''' cleared.
    ''' </summary>
    Friend WithEvents ResultColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents OptionsList As System.Windows.Forms.CheckedListBox
    Friend WithEvents ResetLink As NORRARA.Visual.LinkLabel
    Friend WithEvents FilterGroup As System.Windows.Forms.GroupBox
    Friend WithEvents FirstFilterBox As System.Windows.Forms.TextBox
    Friend WithEvents SearchTextBox As NORRARA.Visual.TextBox
    Friend WithEvents PeriodCombo As System.Windows.Forms.ComboBox
    Friend WithEvents AllItemsCheck As NORRARA.Visual.CheckBox
    Friend WithEvents CodeFromBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeToBox As NORRARA.Visual.TextBox
    Friend WithEvents DescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents DescriptionLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DescriptionToBox As NORRARA.Visual.TextBox
    Friend WithEvents IncludeCanceledCheck As NORRARA.Visual.CheckBox
    Friend WithEvents StatusCombo As System.Windows.Forms.ComboBox
    Friend WithEvents TypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents DocumentBox As System.Windows.Forms.TextBox
    Friend WithEvents DocumentLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DocumentToBox As NORRARA.Visual.TextBox
    Friend WithEvents CustomerBox As NORRARA.Visual.TextBox
    Friend WithEvents CustomerLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CustomerNameBox As System.Windows.Forms.TextBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents IssueStartPicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents IssueEndPicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents SortCombo As System.Windows.Forms.ComboBox
    Friend WithEvents GroupCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents RecordCountLabel As System.Windows.Forms.Label
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents PeriodGroup As System.Windows.Forms.GroupBox
    Friend WithEvents StartDateLabel As System.Windows.Forms.Label
    Friend WithEvents EndDateLabel As System.Windows.Forms.Label
    Friend WithEvents TypeLabel As System.Windows.Forms.Label
    Friend WithEvents SelectAllLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ClearSelectionLink As NORRARA.Visual.LinkLabel
    Friend WithEvents DocumentLabel As System.Windows.Forms.Label
    Friend WithEvents CustomerLabel As System.Windows.Forms.Label
    Friend WithEvents PrintLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ExportLink As NORRARA.Visual.LinkLabel
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents SortLabel As System.Windows.Forms.Label
    Friend WithEvents NotesBox As System.Windows.Forms.TextBox
    Friend WithEvents NotesLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NotesToBox As NORRARA.Visual.TextBox
    Friend WithEvents HelpLink2 As NORRARA.Visual.LinkLabel
    Private _printMode As NORRARA.Visual.ModosImpressao
    ''' <summary>
    ''' IsLoaded and IsBusy start as False, the Boolean default, until some code sets them.
    ''' </summary>
    Private IsLoaded As Boolean
    ''' <summary>
    ''' Holds Nothing until a GridBinder instance is assigned.
    ''' </summary>
    Private _reportRenderer As GridBinder
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
    Private IsBusy As Boolean

    ''' <summary>
    ''' InitializeComponent must run first, so that every control field is assigned before any code
    ''' uses it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The disposing argument is True on an explicit Dispose call and False on finalization.
    ''' </summary>
    <DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only on an explicit Dispose are managed objects touched, and Components may be Nothing
        ' if no component was ever added to it.
        If disposing AndAlso Components IsNot Nothing Then
            Components.Dispose()
        End If
        ' The base call runs in every case, so the form's own handle and child controls are
        ' released even when Components is Nothing.
        MyBase.Dispose(disposing)
    End Sub
End Class
