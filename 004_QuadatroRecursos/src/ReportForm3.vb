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
    ''' InitializeComponent must run before anything touches a control field, because every
    ''' WithEvents field below stays Nothing until it assigns them.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the form has no container-owned components, so it is
        ' checked first. It is disposed only when disposing is True, so the finalizer path never
        ' touches other managed objects.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths and after the container, so the form's handle and child
        ' controls are released even when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a WithEvents field detaches any Handles handlers from the old control and attaches
    ''' them to the new one. Replacing these controls at run time keeps their handlers wired.
    ''' </summary>
    Friend WithEvents _resultListView As NORRARA.Visual.ListView
    ''' <summary>
    ''' HintToolTip is Public rather than Friend, so code outside this assembly can reach it.
    ''' </summary>
    Public HintToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents _codeSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _codeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _descriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _startCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _endCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _descriptionSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _branchComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _statusComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _typeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _activeCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents _productSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _productCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _clientSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _clientCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _supplierSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _supplierTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _categoryComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _remarksTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _resultColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents _startDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _endDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _issueStartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _issueEndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _minValueTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _maxValueTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _noteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _resultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents _countLabel As System.Windows.Forms.Label
    Friend WithEvents _viewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents _searchButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents _closeButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents _filterGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents _referenceTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _observationTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _optionsCheckedListBox As System.Windows.Forms.CheckedListBox
    Friend WithEvents _clearLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents _startDateLabel As System.Windows.Forms.Label
    Friend WithEvents _endDateLabel As System.Windows.Forms.Label
    Friend WithEvents _selectAllLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents _branchLabel As System.Windows.Forms.Label
    Friend WithEvents _statusLabel As System.Windows.Forms.Label
    Friend WithEvents _helpLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents _exportLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents _printLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents _resetLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents _typeLabel As System.Windows.Forms.Label
    Friend WithEvents _categoryLabel As System.Windows.Forms.Label
    Friend WithEvents _valueLabel As System.Windows.Forms.Label
    Friend WithEvents _periodSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _filterGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _fieldCombo As System.Windows.Forms.ComboBox
    Friend WithEvents _fieldLabel As System.Windows.Forms.Label
    Friend WithEvents _datePanel As System.Windows.Forms.Panel
    Friend WithEvents _operatorCombo As System.Windows.Forms.ComboBox
    Friend WithEvents _fromDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _endDatePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents _monthComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _printMode As NORRARA.Visual.ModosImpressao

#Region " Declarações "
    Private _isLoaded As Boolean
    Private _reportSender As GridBinder
    Private _isInitialized As Boolean
#End Region
#Region " Propriedades "

    ''' <summary>
    ''' This is a public field, not a property, so callers read and write it directly with no
    ''' validation.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
#End Region
End Class
