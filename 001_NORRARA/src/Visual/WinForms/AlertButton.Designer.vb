Imports System.Windows.Forms

Namespace Visual.WinForms
Partial Class AlertButton
    Inherits Button

    Friend WithEvents _Toltip As ToolTip
    Private _Components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        _Components = New System.ComponentModel.Container()
        _Toltip = New ToolTip(_Components)

        Me.SuspendLayout()

        Me.Size = New System.Drawing.Size(35, 35)

        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
