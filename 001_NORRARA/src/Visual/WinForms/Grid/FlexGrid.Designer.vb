Namespace Visual.WinForms.Grid

    Partial Class FlexGrid
        Inherits System.Windows.Forms.DataGridView

        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'FlexGrid
            '
            Me.BackgroundColor = System.Drawing.Color.White
            Me.GridColor = System.Drawing.SystemColors.ControlLight
            Me.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
            Me.ScrollBars = System.Windows.Forms.ScrollBars.Both
            CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)

        End Sub

    End Class

End Namespace
