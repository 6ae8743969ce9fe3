Namespace Visual.Chart
Partial Class ChartBase
    Inherits UserControl

    Private Sub InitializeComponent()

        SuspendLayout()

        Name = "PainelGrafico"
        Size = New Size(577, 362)

        ResumeLayout(False)

    End Sub

End Class
End Namespace
