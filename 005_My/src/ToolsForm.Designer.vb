<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend NotInheritable Class ToolsForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.AtivoCheck = New System.Windows.Forms.CheckBox()
        Me.ChaveLabel = New System.Windows.Forms.Label()
        Me.ChaveTextBox = New System.Windows.Forms.TextBox()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CancelarButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'AtivoCheck
        '
        Me.AtivoCheck.AutoSize = True
        Me.AtivoCheck.Location = New System.Drawing.Point(12, 12)
        Me.AtivoCheck.Name = "AtivoCheck"
        Me.AtivoCheck.Size = New System.Drawing.Size(200, 17)
        Me.AtivoCheck.TabIndex = 0
        Me.AtivoCheck.Text = "Enviar os backups para a nuvem"
        '
        'ChaveLabel
        '
        Me.ChaveLabel.AutoSize = True
        Me.ChaveLabel.Location = New System.Drawing.Point(12, 40)
        Me.ChaveLabel.Name = "ChaveLabel"
        Me.ChaveLabel.Size = New System.Drawing.Size(120, 13)
        Me.ChaveLabel.TabIndex = 1
        Me.ChaveLabel.Text = "Chave de acesso:"
        '
        'ChaveTextBox
        '
        Me.ChaveTextBox.Location = New System.Drawing.Point(12, 58)
        Me.ChaveTextBox.Multiline = True
        Me.ChaveTextBox.Name = "ChaveTextBox"
        Me.ChaveTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ChaveTextBox.Size = New System.Drawing.Size(456, 150)
        Me.ChaveTextBox.TabIndex = 2
        '
        'OkButton
        '
        Me.OkButton.Location = New System.Drawing.Point(312, 220)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(75, 25)
        Me.OkButton.TabIndex = 3
        Me.OkButton.Text = "OK"
        '
        'CancelarButton
        '
        Me.CancelarButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelarButton.Location = New System.Drawing.Point(393, 220)
        Me.CancelarButton.Name = "CancelarButton"
        Me.CancelarButton.Size = New System.Drawing.Size(75, 25)
        Me.CancelarButton.TabIndex = 4
        Me.CancelarButton.Text = "Cancelar"
        '
        'ToolsForm
        '
        Me.AcceptButton = Me.OkButton
        Me.CancelButton = Me.CancelarButton
        Me.ClientSize = New System.Drawing.Size(480, 257)
        Me.Controls.Add(Me.AtivoCheck)
        Me.Controls.Add(Me.ChaveLabel)
        Me.Controls.Add(Me.ChaveTextBox)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.CancelarButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ToolsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Envio à nuvem"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents AtivoCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ChaveLabel As System.Windows.Forms.Label
    Friend WithEvents ChaveTextBox As System.Windows.Forms.TextBox
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents CancelarButton As System.Windows.Forms.Button
End Class
