' Declares a Windows Forms dialog whose controls collect report filters (codes, a date range,
' customer, product, account, status and options) and show results in a grid and a list. The
' constructor passes control setup to InitializeComponent. Because the control fields use
' WithEvents, any handler declared with Handles attaches whenever one of those fields is assigned.
' A few search-state fields sit beside the controls, and Dispose releases the component container
' before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class ReportForm2
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Unlike the fields below, this one is Public and has no WithEvents, so other code can reach
    ''' it but handlers cannot bind to it through Handles clauses.
    ''' </summary>
    Public HelpTooltip As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' With WithEvents, assigning a new control to one of these fields detaches Handles-based
    ''' handlers from the old instance and attaches them to the new one.
    ''' </summary>
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents FieldCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ValueTextBox As System.Windows.Forms.TextBox
    Friend WithEvents OperatorCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SecondValueTextBox As System.Windows.Forms.TextBox
    Friend WithEvents JoinCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SortCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ActiveCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents ExactMatchCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents CaseSensitiveCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents ReportCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ClearSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents IncludeInactiveCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents IncludeArchivedCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents StatusCombo As System.Windows.Forms.ComboBox
    Friend WithEvents FilterTextBox As System.Windows.Forms.TextBox
    Friend WithEvents OptionsList As System.Windows.Forms.CheckedListBox
    Friend WithEvents SelectProductButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ProductNameTextBox As NORRARA.Visual.TextBox
    Friend WithEvents CustomerCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents SelectCustomerButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CustomerNameTextBox As NORRARA.Visual.TextBox
    Friend WithEvents ResultsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents ResultsCountLabel As System.Windows.Forms.Label
    Friend WithEvents PeriodCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SortOrderCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ResultColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultsList As NORRARA.Visual.ListView
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents FilterGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents DateFilterTextBox As NORRARA.Visual.TextBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents DocumentTextBox As NORRARA.Visual.TextBox
    Friend WithEvents DocumentCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents AccountTextBox As NORRARA.Visual.TextBox
    Friend WithEvents AccountLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents StartDateLabel As System.Windows.Forms.Label
    Friend WithEvents EndDateLabel As System.Windows.Forms.Label
    Friend WithEvents PeriodLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents ClearLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents HelpLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents ProductLabel As System.Windows.Forms.Label
    Friend WithEvents CustomerLabel As System.Windows.Forms.Label
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents AccountLabel As System.Windows.Forms.Label
    Private _printMode As NORRARA.Visual.ModosImpressao

    ''' <summary>
    ''' This is a Boolean field, so it starts as False until some code sets it.
    ''' </summary>
    Private _hasSearched As Boolean
    ''' <summary>
    ''' This field is Nothing until something assigns a GridBinder to it.
    ''' </summary>
    Private _criteria As GridBinder

    ''' <summary>
    ''' This is a Public field, so code outside the form can read or overwrite it directly.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is freed only on an explicit Dispose. When disposing is False (the
        ' finalizer path), other managed objects must not be touched. The Nothing check covers a
        ' form that never created a container.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        ' This runs in both paths, so the base Form still releases its handle and child controls.
        MyBase.Dispose(disposing)
    End Sub
End Class
