Imports NORRARA.IO
Imports NORRARA.App
Imports NORRARA.SQL
Imports NORRARA.Documento.NFE

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class QueryForm8
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Public HelpTooltip As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Assigning a different instance to a WithEvents field detaches its Handles handlers from the
    ''' old object and attaches them to the new one.
    ''' </summary>
    Friend WithEvents _searchButton As System.Windows.Forms.Button
    Friend WithEvents _activeOnlyCheck As NORRARA.Visual.CheckBox
    Friend WithEvents _showDetailsCheck As NORRARA.Visual.CheckBox
    Friend WithEvents _exportCheck As NORRARA.Visual.CheckBox
    Friend WithEvents _codeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _codeLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _nameTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _descriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _descriptionLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _startCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _endCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _endLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _filterTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _statusComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _statusColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents _resultsList As NORRARA.Visual.ListView
    Friend WithEvents _cityTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _stateTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _startDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _observationTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _notesTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _resultsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents _countLabel As System.Windows.Forms.Label
    Friend WithEvents _viewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents _queryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents _closeButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents _periodGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _periodLabel As System.Windows.Forms.Label
    Friend WithEvents _clearLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents _startLabel As System.Windows.Forms.Label
    Friend WithEvents _endLabel As System.Windows.Forms.Label
    Friend WithEvents _reportLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents _helpLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents _summaryLabel As System.Windows.Forms.Label
    Friend WithEvents _filterLabel As System.Windows.Forms.Label
    Friend WithEvents _endDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _endDatePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents _periodLabel2 As System.Windows.Forms.Label
    Friend WithEvents _selectAllCheck As NORRARA.Visual.CheckBox
    Friend WithEvents _includeCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents _activeCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents _filterLabel2 As System.Windows.Forms.Label
    Friend WithEvents _orderComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _optionsPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents _groupComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _criteriaGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents _criteriaLabel As System.Windows.Forms.Label
    Friend WithEvents _fieldComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _fieldLabel As System.Windows.Forms.Label
    Friend WithEvents _layoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _hintLabel As System.Windows.Forms.Label
    Friend WithEvents _printButton As System.Windows.Forms.Button
    Friend WithEvents _lookupCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents _codeTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents _quickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _nameTextBox2 As NORRARA.Visual.TextBox
    Friend WithEvents _helpLinkLabel2 As NORRARA.Visual.LinkLabel
    Friend WithEvents _allRadio As RadioButton
    Friend WithEvents _activeRadio As RadioButton
    Friend WithEvents _inactiveRadio As RadioButton
    Friend WithEvents _printMode As NORRARA.Visual.ModosImpressao

    ''' <summary>
    ''' Both flags start as False and the viewer starts as Nothing until code in this class sets
    ''' them.
    ''' </summary>
    Dim _printRequested As Boolean
    Dim _reportViewer As GridBinder
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
    Dim _isBusy As Boolean

    ''' <summary>
    ''' Controls declared WithEvents are Nothing until assigned. Handlers bound with Handles attach
    ''' only when the field is assigned, so no control may be used before InitializeComponent runs.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only dispose the container on an explicit Dispose call, not from the finalizer, where
        ' managed objects may already be gone. The container can be Nothing when no component was
        ' ever added to it, so check before calling it.
        If disposing AndAlso Not Me._components Is Nothing Then
            Me._components.Dispose()
        End If
        ' This must run whether or not disposing is True, so the base form still releases its
        ' window handle and child controls.
        MyBase.Dispose(disposing)
    End Sub
End Class
