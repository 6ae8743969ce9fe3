Namespace Visual.WinForms

    Partial Class ImageSinal
        Inherits System.Windows.Forms.PictureBox

        Private Components As System.ComponentModel.IContainer
        Friend WithEvents __ToolTip As Windows.Forms.ToolTip

        Private Sub Initialize_Component()
            Me.Components = New System.ComponentModel.Container()
            __ToolTip = New System.Windows.Forms.ToolTip(Me.Components)
            CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'ImageSinal
            '
            Margin = New Windows.Forms.Padding(3, 0, 0, 0)
            Me.Size = New System.Drawing.Size(24, 24)
            Me.SizeMode = Windows.Forms.PictureBoxSizeMode.CenterImage

            CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
        End Sub

    End Class

End Namespace
