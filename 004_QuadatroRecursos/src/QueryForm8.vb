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
    ' The controls are declared beside InitializeComponent, in QueryForm8.Designer.vb.
    Friend _printMode As NORRARA.Visual.ModosImpressao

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
        InitializeExtraControls()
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
