Namespace Visual
Partial Class ButtonProximo
    Inherits System.Windows.Forms.Button

    Private components As System.ComponentModel.IContainer
    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ButtonProximo))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'ButtonProximo
        '
        Me.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ToolTip1.SetToolTip(Me, "Proximo Registro")
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
