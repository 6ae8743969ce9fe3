' A Windows Forms dialog holding its control fields (plain text boxes, NORRARA.Visual text boxes,
' ButtonPesqRapida buttons, grids, tabs, group boxes and link labels), plus a few Boolean state
' flags and a ValueSet and Object field. The constructor builds the controls through
' InitializeComponent, and Dispose releases the component container before handing off to the base
' Form. No handler or method here reads the flags or record fields, so their meaning comes from
' the code that sets them.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class ItemSelectionForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds non-visual components owned by the form; a reference field starts as Nothing until
    ''' assigned, which is why Dispose checks it first.
    ''' </summary>
    Private Components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Public rather than Friend, so code outside the assembly can reach this tooltip through the
    ''' form instance.
    ''' </summary>
    Public Tips As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets methods with a Handles clause on these fields attach to their events
    ''' automatically, and assigning a new control to the field moves those handlers onto it.
    ''' </summary>
    Friend WithEvents TextBox01 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox02 As System.Windows.Forms.TextBox
    Friend WithEvents LookupButton01 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents VisualTextBox01 As NORRARA.Visual.TextBox
    Friend WithEvents TextBox03 As System.Windows.Forms.TextBox
    Friend WithEvents VisualTextBox02 As NORRARA.Visual.TextBox
    Friend WithEvents VisualTextBox03 As NORRARA.Visual.TextBox
    Friend WithEvents LookupButton02 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents TextBox04 As System.Windows.Forms.TextBox
    Friend WithEvents LookupButton03 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents TextBox05 As System.Windows.Forms.TextBox
    Friend WithEvents VisualTextBox04 As NORRARA.Visual.TextBox
    Friend WithEvents LookupButton04 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents VisualTextBox05 As NORRARA.Visual.TextBox
    Friend WithEvents DatePicker01 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Grid01 As NORRARA.Visual.FlexGrid
    Friend WithEvents TabPage01 As System.Windows.Forms.TabPage
    Friend WithEvents LookupButton05 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents VisualTextBox06 As NORRARA.Visual.TextBox
    Friend WithEvents TextBox06 As System.Windows.Forms.TextBox
    Friend WithEvents LookupButton06 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents VisualTextBox07 As NORRARA.Visual.TextBox
    Friend WithEvents TextBox07 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox08 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox09 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents VisualTextBox08 As NORRARA.Visual.TextBox
    Friend WithEvents GroupBox04 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage05 As System.Windows.Forms.TabPage
    Friend WithEvents LayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox07 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox39 As System.Windows.Forms.TextBox
    Friend WithEvents Button05 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel09 As NORRARA.Visual.LinkLabel
    Friend WithEvents GroupBox08 As System.Windows.Forms.GroupBox
    Friend WithEvents Button06 As System.Windows.Forms.Button
    Friend WithEvents TextBox40 As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabel10 As NORRARA.Visual.LinkLabel
    Friend WithEvents ComboBox03 As System.Windows.Forms.ComboBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents TextBox41 As System.Windows.Forms.TextBox
    Friend WithEvents LookupButton09 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents VisualTextBox25 As NORRARA.Visual.TextBox
    Friend WithEvents LinkLabel11 As NORRARA.Visual.LinkLabel
    Friend WithEvents Grid03 As NORRARA.Visual.FlexGrid
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents CheckBox06 As NORRARA.Visual.CheckBox

    Private _isLoading As Boolean
    ''' <summary>
    ''' Both flags are declared in one statement and start as False by the language default.
    ''' </summary>
    Private IsDirty, IsReadOnly As Boolean
    Private RecordData As ValueSet
    Private RecordService As Object
    ''' <summary>
    ''' The explicit False matches the default for Boolean, so it changes nothing at construction.
    ''' </summary>
    Private IsInitialized As Boolean = False

    ''' <summary>
    ''' DebuggerNonUserCode makes a debugger with Just My Code enabled step over this constructor.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso short-circuits, so Components is only disposed on an explicit Dispose call
        ' (disposing True) and never dereferenced when it is Nothing.
        If disposing AndAlso Components IsNot Nothing Then
            Components.Dispose()
        End If
        ' Called unconditionally so the base Form still releases its own resources even when
        ' Components was never created.
        MyBase.Dispose(disposing)
    End Sub
End Class
