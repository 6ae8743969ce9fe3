Namespace Visual.WinForms

    Partial Public Class ButtonBloquear
        Inherits System.Windows.Forms.CheckBox

#Region " Windows Form Designer generated code "

        Private components As System.ComponentModel.IContainer
        Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ButtonBloquear))
            Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
            Me.SuspendLayout()
            '
            'ButtonBloquear
            '
            Me.Appearance = System.Windows.Forms.Appearance.Button
            Me.Image = CType(resources.GetObject("cmdBloquear.Image"), System.Drawing.Image)
            Me.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
            Me.Size = New System.Drawing.Size(24, 24)
            Me.ToolTip1.SetToolTip(Me, "Bloquear/Desbloquear Tudo (ALT+K)")
            Me.ResumeLayout(False)

        End Sub

#End Region

    End Class
End Namespace
