Namespace Visual
Partial Class ButtonUltimo
    Inherits System.Windows.Forms.Button

    Private components As System.ComponentModel.IContainer
    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ButtonUltimo))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'ButtonUltimo
        '
        Me.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ToolTip1.SetToolTip(Me, "Último Registro")
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
