Namespace Visual
Partial Class ButtonVisualizar
    Inherits System.Windows.Forms.Button

    Private components As System.ComponentModel.IContainer
    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'ButtonVisualizar
        '
        Me.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ToolTip1.SetToolTip(Me, "Visualiza a Impressão [Ctrl + W]")
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
