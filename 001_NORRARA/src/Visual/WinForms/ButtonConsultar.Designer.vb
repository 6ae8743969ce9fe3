Namespace Visual.WinForms

    Partial Public Class ButtonConsultar
        Inherits System.Windows.Forms.Button

#Region " Windows Form Designer generated code "

        'Required by the Windows Form Designer
        Private components As System.ComponentModel.IContainer
        Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
            Me.SuspendLayout()
            '
            'ButtonConsultar
            '
            Me.AutoSize = True
            Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
            Me.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
            Me.MinimumSize = New System.Drawing.Size(60, 24)
            Me.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.Size = New System.Drawing.Size(60, 24)
            Me.Text = "&Pesq."
            Me.ToolTip1.SetToolTip(Me, "Pesquisar (CTRL+P)")
            Me.ResumeLayout(False)

        End Sub

#End Region

    End Class
End Namespace
