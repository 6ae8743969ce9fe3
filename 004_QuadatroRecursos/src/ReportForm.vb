' Designer-generated partial half of a Windows Forms report screen: it declares the filter,
' result, paging and action controls, plus a few fields for print mode, preview, query status and
' a grid binder. The constructor builds the controls through InitializeComponent. Because the
' controls are WithEvents fields, methods with Handles clauses elsewhere in the class can react to
' their events. Dispose frees the shared component container and then hands off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportForm
    Inherits System.Windows.Forms.Form

	'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Public rather than Friend, so code outside this assembly can reach this tooltip as well.
    ''' </summary>
    Public HelpToolTip As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Declaring a control WithEvents lets any method with a Handles clause on it receive its
    ''' events; assigning a new control to the field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents _filterTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _activeCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents _sortComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _clearButton As System.Windows.Forms.Button
    Friend WithEvents _searchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _codeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _codeEndTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _codeSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _optionsList As System.Windows.Forms.CheckedListBox
    Friend WithEvents _modeRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents _otherModeRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents _statusComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _typeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _startDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _endDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _branchComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _descriptionTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _descriptionSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _nameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _nameFilterBox As NORRARA.Visual.TextBox
    Friend WithEvents _nameSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _valueTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _clientComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _resultColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents _resultsListView As NORRARA.Visual.ListView
    Friend WithEvents _amountFromBox As NORRARA.Visual.TextBox
    Friend WithEvents _amountToBox As NORRARA.Visual.TextBox
    Friend WithEvents _referenceTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _categoryComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _productComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _issueDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _dueDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _startDateLabel As System.Windows.Forms.Label
    Friend WithEvents _endDateLabel As System.Windows.Forms.Label
    Friend WithEvents _codeLabel As System.Windows.Forms.Label
    Friend WithEvents _filterGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents _resultGrid  As NORRARA.Visual.FlexGrid
    Friend WithEvents _countLabel As System.Windows.Forms.Label
    Friend WithEvents _viewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents _queryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents _closeButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents _resultGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents _noteLabel As System.Windows.Forms.Label
    Friend WithEvents _totalLabel As System.Windows.Forms.Label
    Friend WithEvents _firstLink As NORRARA.Visual.LinkLabel
    Friend WithEvents _previousLink As NORRARA.Visual.LinkLabel
    Friend WithEvents _nextLink As NORRARA.Visual.LinkLabel
    Friend WithEvents _lastLink As NORRARA.Visual.LinkLabel
    Friend WithEvents _exportLink As NORRARA.Visual.LinkLabel
    Friend WithEvents _summaryLabel As System.Windows.Forms.Label
    Friend WithEvents _valueLabel As System.Windows.Forms.Label
    Friend WithEvents _titleLabel As System.Windows.Forms.Label
    Friend WithEvents _printLink As NORRARA.Visual.LinkLabel
    Friend WithEvents _helpLink As NORRARA.Visual.LinkLabel
    Friend WithEvents _statusLabel As System.Windows.Forms.Label
    Friend WithEvents _footerLabel As System.Windows.Forms.Label
    Friend WithEvents _reportComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _referenceDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _endDatePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents _referenceDateLabel As System.Windows.Forms.Label
    Friend WithEvents _endLabel As System.Windows.Forms.Label
    Friend WithEvents _filterTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents _buttonPanel As System.Windows.Forms.Panel

    ''' <summary>
    ''' Held per form instance and starts at the enum's default value until something assigns it.
    ''' </summary>
    Private _printMode As NORRARA.Visual.ModosImpressao
    ''' <summary>
    ''' Starts False, since a Boolean field defaults to False until set.
    ''' </summary>
    Private _previewMode As Boolean
    ''' <summary>
    ''' Starts as Nothing, so any use must follow an assignment or it will raise a
    ''' NullReferenceException.
    ''' </summary>
    Private _reportRunner As GridBinder
    ''' <summary>
    ''' Public, so callers outside the form can read or set the query status directly.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
    ''' <summary>
    ''' Starts False, so it can tell whether setup for this instance has already happened.
    ''' </summary>
    Private _initialized As Boolean

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this constructor.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

	#Region "Form overrides dispose to clean up the component list."
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Container cleanup happens only on the explicit Dispose path (disposing True), and only
        ' if the container was created; checking for Nothing avoids a NullReferenceException when
        ' it never was.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        ' Runs on every call, whatever the check above found, so the base form still releases its
        ' handle and child controls.
        MyBase.Dispose(disposing)
    End Sub
	#End Region

End Class
