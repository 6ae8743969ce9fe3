Namespace Visual.WinForms

    Partial Public NotInheritable Class ButtonAjuda
        Inherits System.Windows.Forms.Button

#Region " Windows Form Designer generated code "

        'Required by the Windows Form Designer
        Private components As System.ComponentModel.IContainer

        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.  
        'Do not modify it using the code editor.
        Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ButtonAjuda))
            Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
            Me.SuspendLayout()
            '
            'ButtonAjuda
            '
            Me.Image = CType(resources.GetObject("cmdAjuda.Image"), System.Drawing.Image)
            Me.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
            Me.Size = New System.Drawing.Size(24, 24)
            Me.ToolTip1.SetToolTip(Me, "Mostrar tela de AJUDA (F1)")
            Me.ResumeLayout(False)

        End Sub

#End Region

    End Class
End Namespace
