Namespace Visual
Partial Public NotInheritable Class ButtonAnterior
    Inherits System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ButtonAnterior))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'ButtonAnterior
        '
        Me.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ToolTip1.SetToolTip(Me, ResLib.RecString(16015))
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
