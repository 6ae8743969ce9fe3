' Declares the designer half of a query form: its control and state fields, a constructor that
' builds the controls, and a disposal step that releases the component container before the base
' form.
Imports NORRARA.Visual

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class QueryForm20
    Inherits System.Windows.Forms.Form

    Private _components As System.ComponentModel.IContainer
    Public HintTips As System.Windows.Forms.ToolTip
    Friend WithEvents MinAmountText As System.Windows.Forms.TextBox
    Friend WithEvents ToLabel As System.Windows.Forms.Label
    Friend WithEvents ReferenceText As NORRARA.Visual.TextBox
    Friend WithEvents ReferenceLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Created at declaration, so it already exists before InitializeComponent runs, whereas the
    ''' other control fields start as Nothing.
    ''' </summary>
    Friend WithEvents IncludeCancelledCheck As New NORRARA.Visual.CheckBox
    Private _printMode As NORRARA.Visual.ModosImpressao
    Private _previewMode As Boolean
    Private _queryFailed As Boolean
    Private _reportViewer As GridBinder
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Skipped when called with disposing False or with no container, but MyBase.Dispose still
        ' runs in every case.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
