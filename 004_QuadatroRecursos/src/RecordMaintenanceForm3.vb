' Declares a Windows Forms form class made of control fields, a constructor that runs
' InitializeComponent, and a Dispose override that releases the form's component container before
' the base form cleans itself up. It also holds three Boolean state flags. None of them is read or
' set in this class, so any code that relies on them must set them itself. Every flag starts as
' False.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class RecordMaintenanceForm3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any extra setup belongs after the InitializeComponent call, because the control fields stay
    ''' Nothing until something assigns them.
    ''' </summary>
    Public Sub New()
        ' Esta chamada é requerida pelo Windows Form Designer.
        InitializeComponent()

    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposing is True only when Dispose is called explicitly, not from finalization, so
        ' managed components are released only on that path. The Nothing check covers a form whose
        ' container was never created.
        If disposing AndAlso Not Me._components Is Nothing Then
            Me._components.Dispose()
        End If
        ' The base call runs on both paths, so the form's own resources are released even when
        ' there is no container.
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' This is the only control field that is Public and lacks WithEvents, so code outside the
    ''' assembly can reach it, but Handles clauses cannot bind to its events.
    ''' </summary>
    Public HintTooltip As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets Handles clauses attach to this control. If the field is reassigned, those
    ''' handlers move to the new instance, and the old instance stops raising them.
    ''' </summary>
    Friend WithEvents SearchText As System.Windows.Forms.TextBox
    Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents SearchTab As System.Windows.Forms.TabPage
    Friend WithEvents SearchCodeBox As System.Windows.Forms.TextBox
    Friend WithEvents SearchLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SearchNameBox As NORRARA.Visual.TextBox
    Friend WithEvents DescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents ReferenceBox As System.Windows.Forms.TextBox
    Friend WithEvents ClearSearchButton As System.Windows.Forms.Button
    Friend WithEvents PhoneBox As System.Windows.Forms.TextBox
    Friend WithEvents EmailBox As System.Windows.Forms.TextBox
    Friend WithEvents AddressBox As System.Windows.Forms.TextBox
    Friend WithEvents CityBox As System.Windows.Forms.TextBox
    Friend WithEvents StateBox As System.Windows.Forms.TextBox
    Friend WithEvents ZipBox As System.Windows.Forms.TextBox
    Friend WithEvents DocumentBox As NORRARA.Visual.TextBox
    Friend WithEvents RegistrationBox As NORRARA.Visual.TextBox
    Friend WithEvents ObservationBox As NORRARA.Visual.TextBox
    Friend WithEvents NotesBox As NORRARA.Visual.TextBox
    Friend WithEvents ClientLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ContactBox As System.Windows.Forms.TextBox
    Friend WithEvents HistoryGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents ReportLink As NORRARA.Visual.LinkLabel
    Friend WithEvents LabelName As System.Windows.Forms.Label
    Friend WithEvents LabelPhone As System.Windows.Forms.Label
    Friend WithEvents LabelEmail As System.Windows.Forms.Label
    Friend WithEvents LabelAddress As System.Windows.Forms.Label
    Friend WithEvents LabelCity As System.Windows.Forms.Label
    Friend WithEvents LabelState As System.Windows.Forms.Label
    Friend WithEvents LabelZip As System.Windows.Forms.Label
    Friend WithEvents LabelDocument As System.Windows.Forms.Label
    Friend WithEvents LabelRegistration As System.Windows.Forms.Label
    Friend WithEvents LabelObservation As System.Windows.Forms.Label
    Friend WithEvents LabelNotes As System.Windows.Forms.Label
    Friend WithEvents LabelContact As System.Windows.Forms.Label
    Friend WithEvents ChangeLink As NORRARA.Visual.LinkLabel
    Friend WithEvents SearchGroup As System.Windows.Forms.GroupBox
    Friend WithEvents DetailsTab As System.Windows.Forms.TabPage
    Friend WithEvents OpenFileButton As System.Windows.Forms.Button
    Friend WithEvents FileNameBox As System.Windows.Forms.TextBox
    Friend WithEvents HistoryTab As System.Windows.Forms.TabPage
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents ProductBox As NORRARA.Visual.TextBox
    Friend WithEvents QuantityBox As NORRARA.Visual.TextBox
    Friend WithEvents ProductLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents UnitBox As System.Windows.Forms.TextBox
    Friend WithEvents PriceBox As System.Windows.Forms.TextBox
    Friend WithEvents TotalBox As System.Windows.Forms.TextBox
    Friend WithEvents ResponsibleLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ResponsibleBox As NORRARA.Visual.TextBox
    Friend WithEvents BranchLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents BranchBox As NORRARA.Visual.TextBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents KindCombo As System.Windows.Forms.ComboBox
    Friend WithEvents LabelLocation As System.Windows.Forms.Label
    Friend WithEvents LocationBox As System.Windows.Forms.TextBox
    Friend WithEvents LocationLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ActionLinkLabel As NORRARA.Visual.LinkLabel

#Region " Propriedades e Operadores "

    ''' <summary>
    ''' This is a public field, not a property, so any holder of the form can change it without
    ''' raising a notification.
    ''' </summary>
    Public ConfirmRefresh As Boolean
    Public IsLoading As Boolean

    ''' <summary>
    ''' This flag is private and, like the public flags, starts as False. Nothing in this class
    ''' changes it.
    ''' </summary>
    Private _isDirty As Boolean

#End Region

End Class
