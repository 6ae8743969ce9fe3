' Declares a Windows Forms window with filter inputs (check boxes, text boxes, date pickers, a
' combo box), a tab control whose pages hold FlexGrid tables, and a row of action buttons. It also
' keeps private integer column positions and two state flags. The constructor builds every control
' through InitializeComponent, and Dispose releases the component container before the base form
' cleans up.
Imports System.ComponentModel
Imports QUAVOTRA
Imports NORRARA
Imports Microsoft.VisualBasic.Logging

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class ReportGridForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds designer components that need disposal; Dispose releases it only when it is not
    ''' Nothing.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Public rather than Friend, so code in other assemblies can reach the tooltip; without
    ''' WithEvents, Handles clauses cannot bind to its events.
    ''' </summary>
    Public Hints As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one moves any Handles-bound
    ''' handlers from the old instance to the new one.
    ''' </summary>
    Friend WithEvents CheckBoxAll As NORRARA.Visual.CheckBox
    Friend WithEvents TextBoxFilter As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxActive As NORRARA.Visual.CheckBox
    Friend WithEvents ComboBoxStatus As System.Windows.Forms.ComboBox
    Friend WithEvents GridResults As NORRARA.Visual.FlexGrid
    Friend WithEvents TabPageResults As System.Windows.Forms.TabPage
    Friend WithEvents GridDetails As NORRARA.Visual.FlexGrid
    Friend WithEvents TabPageDetails As System.Windows.Forms.TabPage
    Friend WithEvents TabPageSummary As System.Windows.Forms.TabPage
    Friend WithEvents GridSummary As NORRARA.Visual.FlexGrid
    Friend WithEvents TabPageHistory As System.Windows.Forms.TabPage
    Friend WithEvents TabControlMain As System.Windows.Forms.TabControl
    Friend WithEvents TextBoxNotes As System.Windows.Forms.TextBox
    Friend WithEvents ButtonQuickSearch As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents TextBoxCode As NORRARA.Visual.TextBox
    Friend WithEvents ButtonClear As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As NORRARA.Visual.ButtonGravar
    Friend WithEvents ButtonSearch As NORRARA.Visual.ButtonPesquisar
    Friend WithEvents ButtonClose As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPreview As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents GroupBoxFilters As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonAlert As NORRARA.Visual.ButtonAlerta
    Friend WithEvents LabelStart As System.Windows.Forms.Label
    Friend WithEvents LabelEnd As System.Windows.Forms.Label
    Friend WithEvents LabelStatus As System.Windows.Forms.Label
    Friend WithEvents LinkLabelHelp As NORRARA.Visual.LinkLabel
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents DatePickerStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents ButtonBrowse As System.Windows.Forms.Button
    Friend WithEvents LabelName As System.Windows.Forms.Label
    Friend WithEvents LabelCode As System.Windows.Forms.Label
    Friend WithEvents SearchBox As System.Windows.Forms.TextBox
    Friend WithEvents LabelCity As System.Windows.Forms.Label
    Friend WithEvents FirstLink As NORRARA.Visual.LinkLabel
    Friend WithEvents NameBox As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabelOwner As NORRARA.Visual.LinkLabel
    Friend WithEvents AddressBox As System.Windows.Forms.TextBox
    Friend WithEvents AddressLabel As System.Windows.Forms.Label
    Friend WithEvents CityBox As System.Windows.Forms.TextBox
    Friend WithEvents PostalCodeBox As System.Windows.Forms.TextBox
    Friend WithEvents CountryBox As System.Windows.Forms.TextBox
    Friend WithEvents PhoneBox As System.Windows.Forms.TextBox
    Friend WithEvents EmailBox As System.Windows.Forms.TextBox
    Friend WithEvents NotesBox As System.Windows.Forms.TextBox
    Friend WithEvents ReferenceBox As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxNumber As System.Windows.Forms.TextBox
    Friend WithEvents DescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabelCompany As NORRARA.Visual.LinkLabel
    Friend WithEvents LabelRegistry As System.Windows.Forms.Label
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents LabelOpen As System.Windows.Forms.Label
    Friend WithEvents CountLabel As System.Windows.Forms.Label
    Friend WithEvents LabelType As System.Windows.Forms.Label
    Friend WithEvents FourthLink As NORRARA.Visual.LinkLabel
    Friend WithEvents FifthLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ExtraLabel As System.Windows.Forms.Label
    Friend WithEvents MinBox As System.Windows.Forms.TextBox
    Friend WithEvents MaxBox As System.Windows.Forms.TextBox
    Friend WithEvents LabelTotal As System.Windows.Forms.Label
    Friend WithEvents FirstTab As System.Windows.Forms.TabPage
    Friend WithEvents GridAudit As NORRARA.Visual.FlexGrid
    Friend WithEvents CheckBoxAudited As NORRARA.Visual.CheckBox
    Friend WithEvents DatePickerEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBoxLocked As NORRARA.Visual.CheckBox
    Friend WithEvents CheckBoxVisible As NORRARA.Visual.CheckBox
    Friend WithEvents CheckBoxEnabled As NORRARA.Visual.CheckBox
    Friend WithEvents CheckBoxPrinted As NORRARA.Visual.CheckBox
    Friend WithEvents CheckBoxSent As NORRARA.Visual.CheckBox
    ''' <summary>
    ''' These unqualified types resolve through project-wide imports, since this file imports no
    ''' Windows Forms namespace itself.
    ''' </summary>
    Friend WithEvents GroupBoxOptions As GroupBox
    Friend WithEvents SecondTab As TabPage
    Friend WithEvents LayoutPanel As TableLayoutPanel
    Friend WithEvents LabelFirst As Label
    Friend WithEvents FooterLabel As Label
    Friend WithEvents CheckBoxExtra As NORRARA.Visual.CheckBox
    ''' <summary>
    ''' Declared without WithEvents and starting as Nothing, so it has no Handles-bound handlers and
    ''' must be assigned before any member is used.
    ''' </summary>
    Private _gridLog As NORRARA.Visual.FlexGrid = Nothing

    ''' <summary>
    ''' The % suffix declares Integer; these six fields run 2, 3, 4, 5, 6, 7 in order, one value per
    ''' name.
    ''' </summary>
    Private _debitColumn% = 2
    Private _creditColumn% = 3
    Private _mode4% = 4
    Private _valueColumn% = 5
    Private _dateColumn% = 6
    Private _mode7% = 7
    ''' <summary>
    ''' Boolean fields start as False, so both flags read False until code sets them.
    ''' </summary>
    Private _dataChanged As Boolean
    Private _isInitialized As Boolean

    ''' <summary>
    ''' DebuggerNonUserCode lets a debugger with Just My Code enabled step over this constructor.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call, so managed components are released
        ' then and not from the finalizer; AndAlso skips the call when the container was never
        ' created.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        ' Runs on every path, including a finalizer call, so the base form still disposes its own
        ' controls and window handle.
        MyBase.Dispose(disposing)
    End Sub
End Class
