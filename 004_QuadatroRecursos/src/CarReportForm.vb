' Designer-generated form class that declares report controls and some private state flags; the
' constructor calls InitializeComponent, and Dispose releases the component container before the
' base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class CarReportForm
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Public InfoToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents PermutationCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents HistoryListView As NORRARA.Visual.ListView
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Private _printMode As NORRARA.Visual.ModosImpressao
    Private _isEmbedded As Boolean
    Private _listLoader As GridBinder
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
    Private _isInitialized As Boolean

    ''' <summary>
    ''' Controls are created by InitializeComponent, so any code added here should follow that call.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed objects are released only when disposing is True, and only if the component
        ' container exists.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        ' The base call runs in every case, so the form's own resources are released.
        MyBase.Dispose(disposing)
    End Sub
End Class
