Namespace Visual.WinForms

    Partial Class ListView
        Inherits System.Windows.Forms.ListView

        Private Shadows Sub InitializeComponent()
            Me.SuspendLayout()
            Me.MultiSelect = False
            Me.ResumeLayout(False)

        End Sub

    End Class

End Namespace
