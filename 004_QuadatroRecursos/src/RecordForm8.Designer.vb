<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class RecordForm8
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Public Hint As System.Windows.Forms.ToolTip
    Friend WithEvents SearchBox As NORRARA.Visual.TextBox
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeBox As System.Windows.Forms.TextBox
    Friend WithEvents NameBox As System.Windows.Forms.TextBox
    Friend WithEvents ClientSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ClientBox As NORRARA.Visual.TextBox
    Friend WithEvents ProductSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ProductBox As NORRARA.Visual.TextBox
    Friend WithEvents DatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ItemGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents DetailsTab As System.Windows.Forms.TabPage
    Friend WithEvents ExtraSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NoteBox As System.Windows.Forms.TextBox
    Friend WithEvents ReferenceBox As NORRARA.Visual.TextBox
    Friend WithEvents HelpLink As NORRARA.Visual.LinkLabel
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents ObservationBox As System.Windows.Forms.TextBox
    Friend WithEvents HistoryTab As System.Windows.Forms.TabPage
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents LockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents PreviousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents PrintPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents DetailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents AlertButton As NORRARA.Visual.ButtonAlerta
    Friend WithEvents ReportLink As NORRARA.Visual.LinkLabel
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents ExportLink As NORRARA.Visual.LinkLabel
    Friend WithEvents TotalLabel As System.Windows.Forms.Label
    Friend WithEvents AmountBox As System.Windows.Forms.TextBox
    Friend WithEvents AmountLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionBox As NORRARA.Visual.TextBox
    Friend WithEvents DescriptionSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ReferenceCodeBox As System.Windows.Forms.TextBox
    Friend WithEvents HelpLinkLabel As NORRARA.Visual.LinkLabel

    Public IsInserting As Boolean = False
    Public IsEditing As Boolean = False
    Private _adding As Boolean = False
    Private _formLoaded As Boolean

End Class
