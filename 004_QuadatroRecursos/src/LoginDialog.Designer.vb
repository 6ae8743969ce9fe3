<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LoginDialog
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

    Friend WithEvents DocumentLabel As System.Windows.Forms.Label
    Friend WithEvents DocumentTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TokenLabel As System.Windows.Forms.Label
    Friend WithEvents TokenTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SerialLabel As System.Windows.Forms.Label
    Friend WithEvents SerialTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MachineLabel As System.Windows.Forms.Label
    Friend WithEvents MachineTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ActivationDateLabel As System.Windows.Forms.Label
    Friend WithEvents ActivationDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents CancelDialogButton As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DocumentLabel = New System.Windows.Forms.Label()
        Me.DocumentTextBox = New System.Windows.Forms.TextBox()
        Me.TokenLabel = New System.Windows.Forms.Label()
        Me.TokenTextBox = New System.Windows.Forms.TextBox()
        Me.SerialLabel = New System.Windows.Forms.Label()
        Me.SerialTextBox = New System.Windows.Forms.TextBox()
        Me.MachineLabel = New System.Windows.Forms.Label()
        Me.MachineTextBox = New System.Windows.Forms.TextBox()
        Me.ActivationDateLabel = New System.Windows.Forms.Label()
        Me.ActivationDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CancelDialogButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.DocumentLabel.AutoSize = True
        Me.DocumentLabel.Location = New System.Drawing.Point(12, 19)
        Me.DocumentLabel.Name = "DocumentLabel"
        Me.DocumentLabel.Text = "CNPJ/CPF:"
        Me.DocumentTextBox.Location = New System.Drawing.Point(140, 16)
        Me.DocumentTextBox.Name = "DocumentTextBox"
        Me.DocumentTextBox.Size = New System.Drawing.Size(220, 20)
        Me.Controls.Add(Me.DocumentLabel)
        Me.Controls.Add(Me.DocumentTextBox)
        Me.TokenLabel.AutoSize = True
        Me.TokenLabel.Location = New System.Drawing.Point(12, 49)
        Me.TokenLabel.Name = "TokenLabel"
        Me.TokenLabel.Text = "Token de segurança:"
        Me.TokenTextBox.Location = New System.Drawing.Point(140, 46)
        Me.TokenTextBox.Name = "TokenTextBox"
        Me.TokenTextBox.Size = New System.Drawing.Size(220, 20)
        Me.Controls.Add(Me.TokenLabel)
        Me.Controls.Add(Me.TokenTextBox)
        Me.SerialLabel.AutoSize = True
        Me.SerialLabel.Location = New System.Drawing.Point(12, 79)
        Me.SerialLabel.Name = "SerialLabel"
        Me.SerialLabel.Text = "Serial:"
        Me.SerialTextBox.Location = New System.Drawing.Point(140, 76)
        Me.SerialTextBox.Name = "SerialTextBox"
        Me.SerialTextBox.Size = New System.Drawing.Size(220, 20)
        Me.Controls.Add(Me.SerialLabel)
        Me.Controls.Add(Me.SerialTextBox)
        Me.MachineLabel.AutoSize = True
        Me.MachineLabel.Location = New System.Drawing.Point(12, 109)
        Me.MachineLabel.Name = "MachineLabel"
        Me.MachineLabel.Text = "Terminal:"
        Me.MachineTextBox.Location = New System.Drawing.Point(140, 106)
        Me.MachineTextBox.Name = "MachineTextBox"
        Me.MachineTextBox.Size = New System.Drawing.Size(220, 20)
        Me.Controls.Add(Me.MachineLabel)
        Me.Controls.Add(Me.MachineTextBox)
        Me.ActivationDateLabel.AutoSize = True
        Me.ActivationDateLabel.Location = New System.Drawing.Point(12, 139)
        Me.ActivationDateLabel.Name = "ActivationDateLabel"
        Me.ActivationDateLabel.Text = "Data de ativação:"
        Me.ActivationDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.ActivationDatePicker.Location = New System.Drawing.Point(140, 136)
        Me.ActivationDatePicker.Name = "ActivationDatePicker"
        Me.ActivationDatePicker.Size = New System.Drawing.Size(120, 20)
        Me.OkButton.Location = New System.Drawing.Point(204, 176)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(75, 25)
        Me.OkButton.Text = "OK"
        Me.CancelDialogButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelDialogButton.Location = New System.Drawing.Point(285, 176)
        Me.CancelDialogButton.Name = "CancelDialogButton"
        Me.CancelDialogButton.Size = New System.Drawing.Size(75, 25)
        Me.CancelDialogButton.Text = "Cancelar"
        Me.AcceptButton = Me.OkButton
        Me.CancelButton = Me.CancelDialogButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(376, 216)
        Me.Controls.Add(Me.ActivationDateLabel)
        Me.Controls.Add(Me.ActivationDatePicker)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.CancelDialogButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LoginDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Licença do Sistema"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
