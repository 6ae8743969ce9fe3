' Designer-generated partial form that declares the controls of a record-editing window: a general
' tab, an items tab with product entry and totals fields, a summary tab, and a history tab with
' text filtering and an optional date range. The constructor runs InitializeComponent, which must
' finish before any control field is used. Dispose releases the component container and then the
' form itself.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class RecordEditForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container for components registered with the form, so Dispose can release them together; it
    ''' stays Nothing until something assigns it.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer
    Public HelpToolTip As ToolTip
    ''' <summary>
    ''' WithEvents lets handlers declared with Handles clauses follow the control: reassigning the
    ''' field detaches them from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents _generalGroupBox As GroupBox
    Friend WithEvents _codeTextBox As TextBox
    Friend WithEvents _descriptionTextBox As TextBox
    Friend WithEvents _codeLabel As Label
    Friend WithEvents _generalTabPage As TabPage
    Friend WithEvents _enabledCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents _referenceLabel As Label
    Friend WithEvents _addressGroupBox As GroupBox
    Friend WithEvents _zipCodeLabel As Label
    Friend WithEvents _phoneLabel As Label
    Friend WithEvents _contactGroupBox As GroupBox
    Friend WithEvents _notesGroupBox As GroupBox
    Friend WithEvents _itemsTabPage As TabPage
    Friend WithEvents _searchGroupBox As GroupBox
    Friend WithEvents LabelPrinterTextBox As NORRARA.Visual.TextBox
    Friend WithEvents SearchGroup As GroupBox
    Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _productCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _productNameTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _quantityTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _unitPriceTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _discountTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _totalTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _taxTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _productCodeLabel As Label
    Friend WithEvents _productNameLabel As Label
    Friend WithEvents _quantityLabel As Label
    Friend WithEvents _unitPriceLabel As Label
    Friend WithEvents _discountLabel As Label
    Friend WithEvents _totalLabel As Label
    Friend WithEvents _taxLabel As Label
    Friend WithEvents QuickLink As NORRARA.Visual.LinkLabel
    Friend WithEvents DetailGroup As GroupBox
    Friend WithEvents _subtotalTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _shippingTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _insuranceTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _grandTotalTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _paymentTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _changeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _paidTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _balanceTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _noteTextBox2 As NORRARA.Visual.TextBox
    Friend WithEvents _subtotalLabel As Label
    Friend WithEvents _shippingLabel As Label
    Friend WithEvents _insuranceLabel As Label
    Friend WithEvents _grandTotalLabel As Label
    Friend WithEvents _paymentLabel As Label
    Friend WithEvents _changeLabel As Label
    Friend WithEvents _paidLabel As Label
    Friend WithEvents _balanceLabel As Label
    Friend WithEvents _noteLabel As Label
    Friend WithEvents _summaryTabPage As TabPage
    Friend WithEvents _historyTabPage As TabPage
    Friend WithEvents FilterGroup As GroupBox
    Friend WithEvents _historySearchTextBox As TextBox
    Friend WithEvents FilterButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents FilterTextBox As NORRARA.Visual.TextBox
    Friend WithEvents FilterLink As NORRARA.Visual.LinkLabel
    Friend WithEvents DateGroup As GroupBox
    Friend WithEvents PeriodCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents StartDatePicker As NORRARA.Visual.DatePicker
    Friend WithEvents EndDatePicker As NORRARA.Visual.DatePicker
    Friend WithEvents _periodStartLabel As Label
    Friend WithEvents _periodEndLabel As Label
    Friend WithEvents _periodLabel As Label
    Friend WithEvents _periodTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _periodNoteLabel As Label
    Friend WithEvents ActiveCheckBox As NORRARA.Visual.CheckBox

    ''' <summary>
    ''' Public Boolean flags that start as False; nothing shown here reads or sets them.
    ''' </summary>
    Public IsDirty As Boolean
    Public IsBusy As Boolean

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this generated constructor.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose. On the finalizer path they
        ' may already have been finalized. The Nothing check covers forms where no container was
        ' ever created.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        ' The base call always runs, even when disposing is False, so the window handle and child
        ' controls are still released.
        MyBase.Dispose(disposing)
    End Sub

End Class
