<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OutputTarget
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents TextInputBox As System.Windows.Forms.TextBox
    Friend WithEvents ConfirmButton As NORRARA.Visual.ButtonOk
    Friend WithEvents CloseDialogButton As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextInputBox = New System.Windows.Forms.TextBox()
        Me.ConfirmButton = New NORRARA.Visual.ButtonOk()
        Me.CloseDialogButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TextInputBox
        '
        Me.TextInputBox.AcceptsReturn = True
        Me.TextInputBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextInputBox.Location = New System.Drawing.Point(12, 12)
        Me.TextInputBox.Multiline = True
        Me.TextInputBox.Name = "TextInputBox"
        Me.TextInputBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextInputBox.Size = New System.Drawing.Size(460, 260)
        '
        'ConfirmButton
        '
        Me.ConfirmButton.Location = New System.Drawing.Point(316, 282)
        Me.ConfirmButton.Name = "ConfirmButton"
        '
        'CloseDialogButton
        '
        Me.CloseDialogButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseDialogButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseDialogButton.Location = New System.Drawing.Point(397, 282)
        Me.CloseDialogButton.Name = "CloseDialogButton"
        Me.CloseDialogButton.Size = New System.Drawing.Size(75, 25)
        Me.CloseDialogButton.Text = "Fechar"
        '
        'OutputTarget
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CloseDialogButton
        Me.ClientSize = New System.Drawing.Size(484, 317)
        Me.Controls.Add(Me.TextInputBox)
        Me.Controls.Add(Me.ConfirmButton)
        Me.Controls.Add(Me.CloseDialogButton)
        Me.MinimizeBox = False
        Me.Name = "OutputTarget"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
