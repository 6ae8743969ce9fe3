Namespace Visual.WinForms
Partial Class ButtonExcluir

    Private iContainer1 As System.ComponentModel.IContainer
#Region "ToolTips"
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
#End Region

    Private Sub InitializeComponent()
        Me.iContainer1 = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.iContainer1)

        Me.SuspendLayout()

        '
        'ButtonExcluir
        '
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.MinimumSize = New System.Drawing.Size(60, 24)
        Me.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Me.Size = New System.Drawing.Size(60, 24)
        Me.Text = "&Excluir"

        Me.ToolTip1.SetToolTip(Me, "Excluir Alt+E")

        Me.ResumeLayout(False)
    End Sub

End Class
End Namespace
