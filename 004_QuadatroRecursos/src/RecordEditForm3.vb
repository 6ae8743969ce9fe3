' Declares a Windows Forms dialog made of filter fields, lookup buttons, date pickers, a grid on a
' tab page, and print and export options. The constructor builds the controls through
' InitializeComponent. Dispose releases the component container before handing off to the base
' form. Public Boolean fields let outside code read or set the form's outcome and modes, and the
' private fields hold state used inside the class.
#Region "Imports"
Imports QUAVOTRA.Funcoes
Imports NORRARA.Classes
Imports NORRARA.General
Imports NORRARA.Visual
#End Region

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class RecordEditForm3
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit Dispose call, where disposing is True, and
        ' only if it exists, so a finalizer pass never touches managed objects.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        ' The base call runs on both paths; skipping it would leave the form's window handle and
        ' child controls unreleased.
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' This field is Public while the controls are Friend, so code outside the assembly can also
    ''' reach the tooltip.
    ''' </summary>
    Public HelpTip As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these fields, and assigning a new control to a
    ''' field moves those handlers to it.
    ''' </summary>
    Friend WithEvents _allItemsCheck As NORRARA.Visual.CheckBox
    Friend WithEvents _activeOnlyCheck As NORRARA.Visual.CheckBox
    Friend WithEvents _filterGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _codeFromText As System.Windows.Forms.TextBox
    Friend WithEvents _codeToText As System.Windows.Forms.TextBox
    Friend WithEvents _descriptionText As System.Windows.Forms.TextBox
    Friend WithEvents _codeLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _groupCodeText As System.Windows.Forms.TextBox
    Friend WithEvents _groupLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _subgroupCodeText As System.Windows.Forms.TextBox
    Friend WithEvents _subgroupNameBox As NORRARA.Visual.TextBox
    Friend WithEvents _supplierCodeText As System.Windows.Forms.TextBox
    Friend WithEvents _supplierLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _supplierNameBox As NORRARA.Visual.TextBox
    Friend WithEvents _productLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _productCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents _productSearchBox As NORRARA.Visual.TextBox
    Friend WithEvents _productNoteText As System.Windows.Forms.TextBox
    Friend WithEvents _generalTab As System.Windows.Forms.TabPage
    Friend WithEvents _generalGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents _generalHint As System.Windows.Forms.Label
    Friend WithEvents _optionsTab As System.Windows.Forms.TabPage
    Friend WithEvents _printTotalsCheck As NORRARA.Visual.CheckBox
    Friend WithEvents _printDetailsCheck As NORRARA.Visual.CheckBox
    Friend WithEvents _printHeaderCheck As NORRARA.Visual.CheckBox
    Friend WithEvents _printButton As System.Windows.Forms.Button
    Friend WithEvents _showInactiveCheck As NORRARA.Visual.CheckBox
    Friend WithEvents _showZeroCheck As NORRARA.Visual.CheckBox
    Friend WithEvents _statusFilterText As NORRARA.Visual.TextBox
    Friend WithEvents _exportCheck As NORRARA.Visual.CheckBox
    Friend WithEvents _confirmCheck As NORRARA.Visual.CheckBox
    Friend WithEvents _referenceText As NORRARA.Visual.TextBox
    Friend WithEvents _referenceLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _startCodeText As System.Windows.Forms.TextBox
    Friend WithEvents _endCodeText As System.Windows.Forms.TextBox
    Friend WithEvents _endLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _branchNameBox As NORRARA.Visual.TextBox
    Friend WithEvents _startDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _referenceDatePicker As NORRARA.Visual.DatePicker
    Friend WithEvents _endDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _dueDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _issueDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _periodNoteBox As NORRARA.Visual.TextBox
    Friend WithEvents _periodTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _periodStartPicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _periodEndPicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _statusGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents _labelCode As System.Windows.Forms.Label
    Friend WithEvents _recordRefBox As NORRARA.Visual.TextBox
    Friend WithEvents _labelStatus As System.Windows.Forms.Label
    Friend WithEvents _buttonConfirm As System.Windows.Forms.Button

#Region "Classe"

#Region "Variáveis"
    ''' <summary>
    ''' These public flags have no initializer, so they start as False until code sets them.
    ''' </summary>
    Public IsConfirmed As Boolean
    Public IsPreviewOn As Boolean
    Public IsExportOn As Boolean
    Public IsLocked As Boolean
    ''' <summary>
    ''' These explicit False initializers equal the default value. Field initializers run before the
    ''' constructor body, so the values are in place before InitializeComponent.
    ''' </summary>
    Private _isLoading As Boolean = False
    Private _isBusy As Boolean = False
    ''' <summary>
    ''' Until assigned, the Date field holds Date.MinValue and the Decimal field holds 0.
    ''' </summary>
    Private _lastOpenedDate As Date
    Private _amount As Decimal
#End Region

    ''' <summary>
    ''' The debugger steps over this constructor. Any code that reads the controls must run after
    ''' InitializeComponent has created them.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

End Class
