Namespace Visual.WinForms
Partial Class ButtonPesqRapida

    Private iContainer1 As System.ComponentModel.IContainer
#Region "ToolTips"
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
#End Region

    Private Sub InitializeComponent()
        Me.iContainer1 = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ButtonPesqRapida))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.iContainer1)
        Me.SuspendLayout()

        '
        'ButtonPesqRapida
        '
        Me.Image = CType(resources.GetObject("ButtonImprimir.Image"), System.Drawing.Image)
        Me.Size = New System.Drawing.Size(21, 21)
        Me.ToolTip1.SetToolTip(Me, "Mais Pesquisas...")
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.TabStop = False
        Me.Text = String.Empty
        Me.AutoSize = False
        Me.ResumeLayout(False)
    End Sub

End Class
End Namespace
