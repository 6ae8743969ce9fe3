' Declares the fields and lifetime code of a Windows Forms report screen. It holds a result list
' and grid, filter inputs (codes, dates, value range, combo boxes, check boxes) and action buttons
' and links. The constructor calls InitializeComponent, which must create and lay out the
' controls. Dispose releases the component container before the base form cleans up its own
' resources.
Option Explicit On
Option Strict On
Option Compare Binary
#Region " Importações "
Imports NORRARA
Imports NORRARA.Visual
#End Region
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class ReportForm3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run before any control field is touched, because the fields are
    ''' declared without initializers and stay Nothing until then.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The check runs only on an explicit Dispose, not from a finalizer. It is needed because
        ' components can be Nothing when no container-tracked component was created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whether or not components existed, so the form's window handle and
        ' child controls are always released.
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods subscribe with a Handles clause, and assigning a new
    ''' instance to the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents resultListView As NORRARA.Visual.ListView
    ''' <summary>
    ''' HintToolTip is Public and not WithEvents, so outside code can reach it, but its events
    ''' cannot be bound with Handles.
    ''' </summary>
    Public HintToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents codeSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents codeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents endCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents descriptionSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents branchComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents statusComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents activeCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents productSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents productCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents clientSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents clientCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents supplierSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents supplierTextBox As NORRARA.Visual.TextBox
    Friend WithEvents categoryComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents remarksTextBox As System.Windows.Forms.TextBox
    Friend WithEvents resultColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents startDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents endDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents issueStartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents issueEndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents minValueTextBox As NORRARA.Visual.TextBox
    Friend WithEvents maxValueTextBox As NORRARA.Visual.TextBox
    Friend WithEvents noteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents resultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents countLabel As System.Windows.Forms.Label
    Friend WithEvents viewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents searchButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents closeButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents filterGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents referenceTextBox As NORRARA.Visual.TextBox
    Friend WithEvents optionsCheckedListBox As System.Windows.Forms.CheckedListBox
    Friend WithEvents clearLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents startDateLabel As System.Windows.Forms.Label
    Friend WithEvents endDateLabel As System.Windows.Forms.Label
    Friend WithEvents selectAllLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents branchLabel As System.Windows.Forms.Label
    Friend WithEvents statusLabel As System.Windows.Forms.Label
    Friend WithEvents helpLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents exportLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents printLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents resetLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents typeLabel As System.Windows.Forms.Label
    Friend WithEvents categoryLabel As System.Windows.Forms.Label
    Friend WithEvents valueLabel As System.Windows.Forms.Label
    Private _printMode As NORRARA.Visual.ModosImpressao

#Region " Declarações "
    ''' <summary>
    ''' Visual Basic starts these flags at False, so they stay False until code sets them.
    ''' </summary>
    Private _isLoaded As Boolean
    ''' <summary>
    ''' Stays Nothing until assigned, so any use before assignment must check for Nothing.
    ''' </summary>
    Private _reportSender As GridBinder
    Private _isInitialized As Boolean
#End Region
#Region " Propriedades "

    ''' <summary>
    ''' A public field rather than a property, so any caller can read or overwrite it directly.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
#End Region
End Class
