<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ClientRecord
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RuaBox = New System.Windows.Forms.TextBox()
        Me.RuaBoxLabel = New System.Windows.Forms.Label()
        Me.NumeroBox = New System.Windows.Forms.TextBox()
        Me.NumeroBoxLabel = New System.Windows.Forms.Label()
        Me.ComplementoBox = New System.Windows.Forms.TextBox()
        Me.ComplementoBoxLabel = New System.Windows.Forms.Label()
        Me.BairroBox = New System.Windows.Forms.TextBox()
        Me.BairroBoxLabel = New System.Windows.Forms.Label()
        Me.CidadeBox = New System.Windows.Forms.TextBox()
        Me.CidadeBoxLabel = New System.Windows.Forms.Label()
        Me.CEPBox = New System.Windows.Forms.TextBox()
        Me.CEPBoxLabel = New System.Windows.Forms.Label()
        Me.UFBox = New System.Windows.Forms.TextBox()
        Me.UFBoxLabel = New System.Windows.Forms.Label()
        Me.PaisBox = New System.Windows.Forms.TextBox()
        Me.PaisBoxLabel = New System.Windows.Forms.Label()
        Me.ObsBox = New System.Windows.Forms.TextBox()
        Me.ObsBoxLabel = New System.Windows.Forms.Label()
        Me.IBGEBox = New System.Windows.Forms.TextBox()
        Me.IBGEBoxLabel = New System.Windows.Forms.Label()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CancelarButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.RuaBoxLabel.AutoSize = True
        Me.RuaBoxLabel.Location = New System.Drawing.Point(12, 15)
        Me.RuaBoxLabel.Name = "RuaBoxLabel"
        Me.RuaBoxLabel.Text = "Rua"
        Me.RuaBox.Location = New System.Drawing.Point(100, 12)
        Me.RuaBox.Name = "RuaBox"
        Me.RuaBox.Size = New System.Drawing.Size(300, 20)
        Me.RuaBox.TabIndex = 0
        Me.Controls.Add(Me.RuaBoxLabel)
        Me.Controls.Add(Me.RuaBox)
        Me.NumeroBoxLabel.AutoSize = True
        Me.NumeroBoxLabel.Location = New System.Drawing.Point(12, 41)
        Me.NumeroBoxLabel.Name = "NumeroBoxLabel"
        Me.NumeroBoxLabel.Text = "Número"
        Me.NumeroBox.Location = New System.Drawing.Point(100, 38)
        Me.NumeroBox.Name = "NumeroBox"
        Me.NumeroBox.Size = New System.Drawing.Size(300, 20)
        Me.NumeroBox.TabIndex = 1
        Me.Controls.Add(Me.NumeroBoxLabel)
        Me.Controls.Add(Me.NumeroBox)
        Me.ComplementoBoxLabel.AutoSize = True
        Me.ComplementoBoxLabel.Location = New System.Drawing.Point(12, 67)
        Me.ComplementoBoxLabel.Name = "ComplementoBoxLabel"
        Me.ComplementoBoxLabel.Text = "Complemento"
        Me.ComplementoBox.Location = New System.Drawing.Point(100, 64)
        Me.ComplementoBox.Name = "ComplementoBox"
        Me.ComplementoBox.Size = New System.Drawing.Size(300, 20)
        Me.ComplementoBox.TabIndex = 2
        Me.Controls.Add(Me.ComplementoBoxLabel)
        Me.Controls.Add(Me.ComplementoBox)
        Me.BairroBoxLabel.AutoSize = True
        Me.BairroBoxLabel.Location = New System.Drawing.Point(12, 93)
        Me.BairroBoxLabel.Name = "BairroBoxLabel"
        Me.BairroBoxLabel.Text = "Bairro"
        Me.BairroBox.Location = New System.Drawing.Point(100, 90)
        Me.BairroBox.Name = "BairroBox"
        Me.BairroBox.Size = New System.Drawing.Size(300, 20)
        Me.BairroBox.TabIndex = 3
        Me.Controls.Add(Me.BairroBoxLabel)
        Me.Controls.Add(Me.BairroBox)
        Me.CidadeBoxLabel.AutoSize = True
        Me.CidadeBoxLabel.Location = New System.Drawing.Point(12, 119)
        Me.CidadeBoxLabel.Name = "CidadeBoxLabel"
        Me.CidadeBoxLabel.Text = "Cidade"
        Me.CidadeBox.Location = New System.Drawing.Point(100, 116)
        Me.CidadeBox.Name = "CidadeBox"
        Me.CidadeBox.Size = New System.Drawing.Size(300, 20)
        Me.CidadeBox.TabIndex = 4
        Me.Controls.Add(Me.CidadeBoxLabel)
        Me.Controls.Add(Me.CidadeBox)
        Me.CEPBoxLabel.AutoSize = True
        Me.CEPBoxLabel.Location = New System.Drawing.Point(12, 145)
        Me.CEPBoxLabel.Name = "CEPBoxLabel"
        Me.CEPBoxLabel.Text = "CEP"
        Me.CEPBox.Location = New System.Drawing.Point(100, 142)
        Me.CEPBox.Name = "CEPBox"
        Me.CEPBox.Size = New System.Drawing.Size(300, 20)
        Me.CEPBox.TabIndex = 5
        Me.Controls.Add(Me.CEPBoxLabel)
        Me.Controls.Add(Me.CEPBox)
        Me.UFBoxLabel.AutoSize = True
        Me.UFBoxLabel.Location = New System.Drawing.Point(12, 171)
        Me.UFBoxLabel.Name = "UFBoxLabel"
        Me.UFBoxLabel.Text = "UF"
        Me.UFBox.Location = New System.Drawing.Point(100, 168)
        Me.UFBox.Name = "UFBox"
        Me.UFBox.Size = New System.Drawing.Size(300, 20)
        Me.UFBox.TabIndex = 6
        Me.Controls.Add(Me.UFBoxLabel)
        Me.Controls.Add(Me.UFBox)
        Me.PaisBoxLabel.AutoSize = True
        Me.PaisBoxLabel.Location = New System.Drawing.Point(12, 197)
        Me.PaisBoxLabel.Name = "PaisBoxLabel"
        Me.PaisBoxLabel.Text = "País"
        Me.PaisBox.Location = New System.Drawing.Point(100, 194)
        Me.PaisBox.Name = "PaisBox"
        Me.PaisBox.Size = New System.Drawing.Size(300, 20)
        Me.PaisBox.TabIndex = 7
        Me.Controls.Add(Me.PaisBoxLabel)
        Me.Controls.Add(Me.PaisBox)
        Me.ObsBoxLabel.AutoSize = True
        Me.ObsBoxLabel.Location = New System.Drawing.Point(12, 223)
        Me.ObsBoxLabel.Name = "ObsBoxLabel"
        Me.ObsBoxLabel.Text = "Obs."
        Me.ObsBox.Location = New System.Drawing.Point(100, 220)
        Me.ObsBox.Name = "ObsBox"
        Me.ObsBox.Size = New System.Drawing.Size(300, 20)
        Me.ObsBox.TabIndex = 8
        Me.Controls.Add(Me.ObsBoxLabel)
        Me.Controls.Add(Me.ObsBox)
        Me.IBGEBoxLabel.AutoSize = True
        Me.IBGEBoxLabel.Location = New System.Drawing.Point(12, 249)
        Me.IBGEBoxLabel.Name = "IBGEBoxLabel"
        Me.IBGEBoxLabel.Text = "IBGE"
        Me.IBGEBox.Location = New System.Drawing.Point(100, 246)
        Me.IBGEBox.Name = "IBGEBox"
        Me.IBGEBox.Size = New System.Drawing.Size(300, 20)
        Me.IBGEBox.TabIndex = 9
        Me.Controls.Add(Me.IBGEBoxLabel)
        Me.Controls.Add(Me.IBGEBox)
        Me.OkButton.Location = New System.Drawing.Point(244, 280)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(75, 23)
        Me.OkButton.TabIndex = 10
        Me.OkButton.Text = "OK"
        Me.CancelarButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelarButton.Location = New System.Drawing.Point(325, 280)
        Me.CancelarButton.Name = "CancelarButton"
        Me.CancelarButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelarButton.TabIndex = 11
        Me.CancelarButton.Text = "Cancelar"
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.CancelarButton)
        Me.AcceptButton = Me.OkButton
        Me.CancelButton = Me.CancelarButton
        Me.ClientSize = New System.Drawing.Size(414, 315)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ClientRecord"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Endereço"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents RuaBox As System.Windows.Forms.TextBox
    Friend WithEvents RuaBoxLabel As System.Windows.Forms.Label
    Friend WithEvents NumeroBox As System.Windows.Forms.TextBox
    Friend WithEvents NumeroBoxLabel As System.Windows.Forms.Label
    Friend WithEvents ComplementoBox As System.Windows.Forms.TextBox
    Friend WithEvents ComplementoBoxLabel As System.Windows.Forms.Label
    Friend WithEvents BairroBox As System.Windows.Forms.TextBox
    Friend WithEvents BairroBoxLabel As System.Windows.Forms.Label
    Friend WithEvents CidadeBox As System.Windows.Forms.TextBox
    Friend WithEvents CidadeBoxLabel As System.Windows.Forms.Label
    Friend WithEvents CEPBox As System.Windows.Forms.TextBox
    Friend WithEvents CEPBoxLabel As System.Windows.Forms.Label
    Friend WithEvents UFBox As System.Windows.Forms.TextBox
    Friend WithEvents UFBoxLabel As System.Windows.Forms.Label
    Friend WithEvents PaisBox As System.Windows.Forms.TextBox
    Friend WithEvents PaisBoxLabel As System.Windows.Forms.Label
    Friend WithEvents ObsBox As System.Windows.Forms.TextBox
    Friend WithEvents ObsBoxLabel As System.Windows.Forms.Label
    Friend WithEvents IBGEBox As System.Windows.Forms.TextBox
    Friend WithEvents IBGEBoxLabel As System.Windows.Forms.Label
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents CancelarButton As System.Windows.Forms.Button

End Class
