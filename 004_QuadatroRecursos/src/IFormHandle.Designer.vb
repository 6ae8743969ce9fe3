<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IFormHandle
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

    Friend WithEvents SlotLabel As System.Windows.Forms.Label
    Friend WithEvents SlotComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TypeLabel As System.Windows.Forms.Label
    Friend WithEvents TypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DatabaseLabel As System.Windows.Forms.Label
    Friend WithEvents DatabaseTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ServerLabel As System.Windows.Forms.Label
    Friend WithEvents ServerTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DriverLabel As System.Windows.Forms.Label
    Friend WithEvents DriverTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UserLabel As System.Windows.Forms.Label
    Friend WithEvents UserTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PasswordLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents CloseDialogButton As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SlotLabel = New System.Windows.Forms.Label()
        Me.SlotComboBox = New System.Windows.Forms.ComboBox()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.DescriptionTextBox = New System.Windows.Forms.TextBox()
        Me.TypeLabel = New System.Windows.Forms.Label()
        Me.TypeComboBox = New System.Windows.Forms.ComboBox()
        Me.DatabaseLabel = New System.Windows.Forms.Label()
        Me.DatabaseTextBox = New System.Windows.Forms.TextBox()
        Me.ServerLabel = New System.Windows.Forms.Label()
        Me.ServerTextBox = New System.Windows.Forms.TextBox()
        Me.DriverLabel = New System.Windows.Forms.Label()
        Me.DriverTextBox = New System.Windows.Forms.TextBox()
        Me.UserLabel = New System.Windows.Forms.Label()
        Me.UserTextBox = New System.Windows.Forms.TextBox()
        Me.PasswordLabel = New System.Windows.Forms.Label()
        Me.PasswordTextBox = New System.Windows.Forms.TextBox()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CloseDialogButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.SlotLabel.AutoSize = True
        Me.SlotLabel.Location = New System.Drawing.Point(12, 17)
        Me.SlotLabel.Name = "SlotLabel"
        Me.SlotLabel.Text = "Conexão:"
        Me.SlotComboBox.Location = New System.Drawing.Point(120, 14)
        Me.SlotComboBox.Name = "SlotComboBox"
        Me.SlotComboBox.Size = New System.Drawing.Size(300, 21)
        Me.SlotComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Controls.Add(Me.SlotLabel)
        Me.Controls.Add(Me.SlotComboBox)
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.Location = New System.Drawing.Point(12, 45)
        Me.DescriptionLabel.Name = "DescriptionLabel"
        Me.DescriptionLabel.Text = "Descrição:"
        Me.DescriptionTextBox.Location = New System.Drawing.Point(120, 42)
        Me.DescriptionTextBox.Name = "DescriptionTextBox"
        Me.DescriptionTextBox.Size = New System.Drawing.Size(300, 21)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.Controls.Add(Me.DescriptionTextBox)
        Me.TypeLabel.AutoSize = True
        Me.TypeLabel.Location = New System.Drawing.Point(12, 73)
        Me.TypeLabel.Name = "TypeLabel"
        Me.TypeLabel.Text = "Tipo:"
        Me.TypeComboBox.Location = New System.Drawing.Point(120, 70)
        Me.TypeComboBox.Name = "TypeComboBox"
        Me.TypeComboBox.Size = New System.Drawing.Size(300, 21)
        Me.TypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Controls.Add(Me.TypeLabel)
        Me.Controls.Add(Me.TypeComboBox)
        Me.DatabaseLabel.AutoSize = True
        Me.DatabaseLabel.Location = New System.Drawing.Point(12, 101)
        Me.DatabaseLabel.Name = "DatabaseLabel"
        Me.DatabaseLabel.Text = "Banco de dados:"
        Me.DatabaseTextBox.Location = New System.Drawing.Point(120, 98)
        Me.DatabaseTextBox.Name = "DatabaseTextBox"
        Me.DatabaseTextBox.Size = New System.Drawing.Size(300, 21)
        Me.Controls.Add(Me.DatabaseLabel)
        Me.Controls.Add(Me.DatabaseTextBox)
        Me.ServerLabel.AutoSize = True
        Me.ServerLabel.Location = New System.Drawing.Point(12, 129)
        Me.ServerLabel.Name = "ServerLabel"
        Me.ServerLabel.Text = "Servidor:"
        Me.ServerTextBox.Location = New System.Drawing.Point(120, 126)
        Me.ServerTextBox.Name = "ServerTextBox"
        Me.ServerTextBox.Size = New System.Drawing.Size(300, 21)
        Me.Controls.Add(Me.ServerLabel)
        Me.Controls.Add(Me.ServerTextBox)
        Me.DriverLabel.AutoSize = True
        Me.DriverLabel.Location = New System.Drawing.Point(12, 157)
        Me.DriverLabel.Name = "DriverLabel"
        Me.DriverLabel.Text = "Driver:"
        Me.DriverTextBox.Location = New System.Drawing.Point(120, 154)
        Me.DriverTextBox.Name = "DriverTextBox"
        Me.DriverTextBox.Size = New System.Drawing.Size(300, 21)
        Me.Controls.Add(Me.DriverLabel)
        Me.Controls.Add(Me.DriverTextBox)
        Me.UserLabel.AutoSize = True
        Me.UserLabel.Location = New System.Drawing.Point(12, 185)
        Me.UserLabel.Name = "UserLabel"
        Me.UserLabel.Text = "Usuário:"
        Me.UserTextBox.Location = New System.Drawing.Point(120, 182)
        Me.UserTextBox.Name = "UserTextBox"
        Me.UserTextBox.Size = New System.Drawing.Size(300, 21)
        Me.Controls.Add(Me.UserLabel)
        Me.Controls.Add(Me.UserTextBox)
        Me.PasswordLabel.AutoSize = True
        Me.PasswordLabel.Location = New System.Drawing.Point(12, 213)
        Me.PasswordLabel.Name = "PasswordLabel"
        Me.PasswordLabel.Text = "Senha:"
        Me.PasswordTextBox.Location = New System.Drawing.Point(120, 210)
        Me.PasswordTextBox.Name = "PasswordTextBox"
        Me.PasswordTextBox.Size = New System.Drawing.Size(300, 21)
        Me.PasswordTextBox.UseSystemPasswordChar = True
        Me.Controls.Add(Me.PasswordLabel)
        Me.Controls.Add(Me.PasswordTextBox)
        Me.SaveButton.Location = New System.Drawing.Point(264, 248)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 25)
        Me.SaveButton.Text = "Gravar"
        Me.CloseDialogButton.Location = New System.Drawing.Point(345, 248)
        Me.CloseDialogButton.Name = "CloseDialogButton"
        Me.CloseDialogButton.Size = New System.Drawing.Size(75, 25)
        Me.CloseDialogButton.Text = "Fechar"
        Me.AcceptButton = Me.SaveButton
        Me.CancelButton = Me.CloseDialogButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(436, 288)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.CloseDialogButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "IFormHandle"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Conexões de Banco de Dados"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
