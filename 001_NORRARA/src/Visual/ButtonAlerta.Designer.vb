Namespace Visual
Partial Public NotInheritable Class ButtonAlerta
    Inherits System.Windows.Forms.Button

    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'ButtonAlerta
        '
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
