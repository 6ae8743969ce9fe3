<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class CodeEntryDialog
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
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

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CodeEntryDialog))
        Me.BottomPanel = New System.Windows.Forms.GroupBox()
        Me.CancelButton = New NORRARA.Visual.ButtonCancelar()
        Me.OkButton = New NORRARA.Visual.ButtonOk()
        Me.PromptLabel = New System.Windows.Forms.Label()
        Me.CodeTextBox = New NORRARA.Visual.TextBox()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.CodeHintLabel = New System.Windows.Forms.Label()
        Me.WarningLabel = New System.Windows.Forms.Label()
        Me.CountUpDown = New System.Windows.Forms.NumericUpDown()
        Me.SpinLabel = New System.Windows.Forms.Label()
        Me.SpinHintLabel = New System.Windows.Forms.Label()
        Me.BottomPanel.SuspendLayout()
        CType(Me.CountUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.CancelButton)
        Me.BottomPanel.Controls.Add(Me.OkButton)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomPanel.Location = New System.Drawing.Point(0, 256)
        Me.BottomPanel.Name = "GroupBoxRodape"
        Me.BottomPanel.Size = New System.Drawing.Size(497, 42)
        Me.BottomPanel.TabIndex = 10
        Me.BottomPanel.TabStop = False
        '
        'CancelButton
        '
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Location = New System.Drawing.Point(433, 12)
        Me.CancelButton.Margin = New System.Windows.Forms.Padding(0, 0, 6, 0)
        Me.CancelButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CancelButton.Name = "ButtonCancelar"
        Me.CancelButton.TabIndex = 1
        '
        'OkButton
        '
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Location = New System.Drawing.Point(371, 12)
        Me.OkButton.Margin = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.OkButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.OkButton.Name = "ButtonOk"
        Me.OkButton.TabIndex = 0
        '
        'PromptLabel
        '
        Me.PromptLabel.Location = New System.Drawing.Point(12, 12)
        Me.PromptLabel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 12)
        Me.PromptLabel.Name = "lblAviso"
        Me.PromptLabel.Size = New System.Drawing.Size(473, 42)
        Me.PromptLabel.TabIndex = 0
        Me.PromptLabel.Text = "Label1"
        '
        'CodeTextBox
        '
        Me.CodeTextBox.CaracterEspecialPermitir = String.Empty
        Me.CodeTextBox.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.CodeTextBox.Location = New System.Drawing.Point(104, 69)
        Me.CodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeTextBox.MaxLength = 8
        Me.CodeTextBox.Name = "txtEspecie"
        Me.CodeTextBox.Size = New System.Drawing.Size(69, 20)
        Me.CodeTextBox.TabIndex = 2
        Me.CodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Alfanumerico
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(62, 72)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = "lblEspecie"
        Me.CodeLabel.Size = New System.Drawing.Size(39, 13)
        Me.CodeLabel.TabIndex = 1
        Me.CodeLabel.Text = "Label2"
        '
        'CodeHintLabel
        '
        Me.CodeHintLabel.AutoSize = True
        Me.CodeHintLabel.Location = New System.Drawing.Point(180, 72)
        Me.CodeHintLabel.Name = "lblRegistro"
        Me.CodeHintLabel.Size = New System.Drawing.Size(165, 13)
        Me.CodeHintLabel.TabIndex = 3
        Me.CodeHintLabel.Text = "Label4"
        '
        'WarningLabel
        '
        Me.WarningLabel.AutoSize = True
        Me.WarningLabel.Location = New System.Drawing.Point(64, 179)
        Me.WarningLabel.Name = "lblExemplo"
        Me.WarningLabel.Size = New System.Drawing.Size(233, 13)
        Me.WarningLabel.TabIndex = 9
        Me.WarningLabel.Text = "Label10"
        '
        'CountUpDown
        '
        Me.CountUpDown.Location = New System.Drawing.Point(104, 91)
        Me.CountUpDown.Margin = New System.Windows.Forms.Padding(1)
        Me.CountUpDown.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.CountUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CountUpDown.Name = "nudPrecisao"
        Me.CountUpDown.Size = New System.Drawing.Size(50, 20)
        Me.CountUpDown.TabIndex = 5
        Me.CountUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'SpinLabel
        '
        Me.SpinLabel.AutoSize = True
        Me.SpinLabel.Location = New System.Drawing.Point(49, 93)
        Me.SpinLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SpinLabel.Name = "lblPrecisao"
        Me.SpinLabel.Size = New System.Drawing.Size(52, 13)
        Me.SpinLabel.TabIndex = 4
        Me.SpinLabel.Text = "Precisão"
        '
        'SpinHintLabel
        '
        Me.SpinHintLabel.AutoSize = True
        Me.SpinHintLabel.Location = New System.Drawing.Point(179, 93)
        Me.SpinHintLabel.Name = "lblExemploPrecisao"
        Me.SpinHintLabel.Size = New System.Drawing.Size(303, 13)
        Me.SpinHintLabel.TabIndex = 6
        Me.SpinHintLabel.Text = "Label8"
        '
        'CodeEntryDialog
        '
        Me.AcceptButton = Me.OkButton
        MyBase.CancelButton = Me.CancelButton
        Me.ClientSize = New System.Drawing.Size(497, 298)
        Me.Controls.Add(Me.WarningLabel)
        Me.Controls.Add(Me.SpinHintLabel)
        Me.Controls.Add(Me.SpinLabel)
        Me.Controls.Add(Me.CountUpDown)
        Me.Controls.Add(Me.CodeHintLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.PromptLabel)
        Me.Controls.Add(Me.BottomPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CodeEntryDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Renomear"
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        CType(Me.CountUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BottomPanel As System.Windows.Forms.GroupBox
    Friend Shadows WithEvents CancelButton As NORRARA.Visual.ButtonCancelar
    Friend WithEvents OkButton As NORRARA.Visual.ButtonOk
    Friend WithEvents PromptLabel As System.Windows.Forms.Label
    Friend WithEvents CodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents CodeHintLabel As System.Windows.Forms.Label
    Friend WithEvents WarningLabel As System.Windows.Forms.Label
    Friend WithEvents CountUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents SpinLabel As System.Windows.Forms.Label
    Friend WithEvents SpinHintLabel As System.Windows.Forms.Label
End Class
