<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial NotInheritable Class RecordEditForm4
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido pelo Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Public HintTip As System.Windows.Forms.ToolTip
    Friend WithEvents _startDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _activeCheck As NORRARA.Visual.CheckBox
    Friend WithEvents _codeBox As System.Windows.Forms.TextBox
    Friend WithEvents _typeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents _itemGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents _searchTab As System.Windows.Forms.TabPage
    Friend WithEvents _searchTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _searchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _searchCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents _noteBox As System.Windows.Forms.TextBox
    Friend WithEvents _categoryLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _categoryBox As NORRARA.Visual.TextBox
    Friend WithEvents _addressBox As System.Windows.Forms.TextBox
    Friend WithEvents _cityBox As System.Windows.Forms.TextBox
    Friend WithEvents _stateBox As System.Windows.Forms.TextBox
    Friend WithEvents _zipBox As System.Windows.Forms.TextBox
    Friend WithEvents _phoneBox As System.Windows.Forms.TextBox
    Friend WithEvents _faxBox As System.Windows.Forms.TextBox
    Friend WithEvents _emailBox As NORRARA.Visual.TextBox
    Friend WithEvents _websiteBox As NORRARA.Visual.TextBox
    Friend WithEvents _contactBox As NORRARA.Visual.TextBox
    Friend WithEvents _firstLink As NORRARA.Visual.LinkLabel
    Friend WithEvents _secondLink As NORRARA.Visual.LinkLabel
    Friend WithEvents _typeLabel As System.Windows.Forms.Label
    Friend WithEvents _addressLabel As System.Windows.Forms.Label
    Friend WithEvents _cityLabel As System.Windows.Forms.Label
    Friend WithEvents _stateLabel As System.Windows.Forms.Label
    Friend WithEvents _zipLabel As System.Windows.Forms.Label
    Friend WithEvents _phoneLabel As System.Windows.Forms.Label
    Friend WithEvents _faxLabel As System.Windows.Forms.Label
    Friend WithEvents _detailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _contactTab As System.Windows.Forms.TabPage
    Friend WithEvents _contactNoteBox As System.Windows.Forms.TextBox
    Friend WithEvents _formatButton As System.Windows.Forms.Button
    Friend WithEvents _historyTab As System.Windows.Forms.TabPage
    Friend WithEvents _mainTabs As System.Windows.Forms.TabControl
    Friend WithEvents _historyFilterBox As NORRARA.Visual.TextBox
    Friend WithEvents _historyNoteBox As NORRARA.Visual.TextBox
    Friend WithEvents _historyLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _historyCodeBox As System.Windows.Forms.TextBox
    Friend WithEvents _historyTitleBox As System.Windows.Forms.TextBox
    Friend WithEvents _historyAmountBox As System.Windows.Forms.TextBox
    Friend WithEvents _historySearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _searchFilterBox As NORRARA.Visual.TextBox
    Friend WithEvents _productLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _productCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents _endDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _dueDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _closeButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents _alertLabel As System.Windows.Forms.Label
    Friend WithEvents _nameLabel2 As System.Windows.Forms.Label
    Friend WithEvents _ownerLabel As System.Windows.Forms.Label
    Friend WithEvents _referenceLink As NORRARA.Visual.LinkLabel
    Public IsDirty As Boolean
    Public IsLoaded As Boolean
    Private _discountRulesEnabled As Boolean
End Class
