Namespace Visual.WinForms
Partial Class ButtonMoveAnterior

    Private iContainer1 As System.ComponentModel.IContainer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    Private Sub InitializeComponent()
        Me.iContainer1 = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ButtonMoveAnterior))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.iContainer1)
        Me.SuspendLayout()

        '
        'ButtonMoveAnterior
        '
        Me.Image = CType(resources.GetObject("ButtonImprimir.Image"), System.Drawing.Image)
        Me.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Size = New System.Drawing.Size(24, 24)
        Me.ToolTip1.SetToolTip(Me, "Anterior F6")
        Me.ResumeLayout(False)
    End Sub

End Class
End Namespace
