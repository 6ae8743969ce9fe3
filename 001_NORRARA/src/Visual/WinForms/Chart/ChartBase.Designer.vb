Namespace Visual.WinForms.Chart
    Partial Class ChartBase
        Inherits System.Windows.Forms.UserControl

        Protected WithEvents vContextMenuStrip As System.Windows.Forms.ContextMenuStrip

        Protected WithEvents picGrafico As System.Windows.Forms.Control
        Private WithEvents pnlContainer As System.Windows.Forms.UserControl

        Private Sub InitializeComponent()
            '
            'DemoPanel
            '
            Me.SuspendLayout()
            Me.Name = "DemoPanel"
            Me.Size = New System.Drawing.Size(577, 362)
            Me.ResumeLayout(False)
        End Sub
    End Class
End Namespace
