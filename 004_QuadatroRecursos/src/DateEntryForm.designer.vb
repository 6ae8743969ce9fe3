<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DateEntryForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DateEntryForm))
        Me.GroupButtons = New System.Windows.Forms.GroupBox()
        Me.ButtonClose = New NORRARA.Visual.ButtonFechar()
        Me.ButtonOk = New NORRARA.Visual.ButtonOk()
        Me.InstructionLabel = New System.Windows.Forms.Label()
        Me.CodeTextBox = New System.Windows.Forms.TextBox()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.DatePicker = New System.Windows.Forms.DateTimePicker()
        Me.GroupButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupButtons
        '
        Me.GroupButtons.Controls.Add(Me.ButtonClose)
        Me.GroupButtons.Controls.Add(Me.ButtonOk)
        Me.GroupButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupButtons.Location = New System.Drawing.Point(0, 256)
        Me.GroupButtons.Name = "gbFundo"
        Me.GroupButtons.Size = New System.Drawing.Size(497, 42)
        Me.GroupButtons.TabIndex = 6
        Me.GroupButtons.TabStop = False
        '
        'ButtonClose
        '
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonClose.Location = New System.Drawing.Point(433, 12)
        Me.ButtonClose.Margin = New System.Windows.Forms.Padding(0, 0, 6, 0)
        Me.ButtonClose.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonClose.Name = "bFechar"
        Me.ButtonClose.TabIndex = 1
        '
        'ButtonOk
        '
        Me.ButtonOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOk.Location = New System.Drawing.Point(371, 12)
        Me.ButtonOk.Margin = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.ButtonOk.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonOk.Name = "bOk"
        Me.ButtonOk.TabIndex = 0
        '
        'InstructionLabel
        '
        Me.InstructionLabel.Location = New System.Drawing.Point(12, 12)
        Me.InstructionLabel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 12)
        Me.InstructionLabel.Name = "lPrincipal"
        Me.InstructionLabel.Size = New System.Drawing.Size(473, 111)
        Me.InstructionLabel.TabIndex = 0
        Me.InstructionLabel.Text = resources.GetString("lPrincipal.Text")
        '
        'CodeTextBox
        '
        Me.CodeTextBox.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.CodeTextBox.Location = New System.Drawing.Point(122, 138)
        Me.CodeTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.CodeTextBox.MaxLength = 15
        Me.CodeTextBox.Name = "eProcedimento"
        Me.CodeTextBox.Size = New System.Drawing.Size(171, 20)
        Me.CodeTextBox.TabIndex = 3
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(46, 141)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = "Label1"
        Me.CodeLabel.Size = New System.Drawing.Size(73, 13)
        Me.CodeLabel.TabIndex = 2
        Me.CodeLabel.Text = "Procedimento"
        '
        'DateLabel
        '
        Me.DateLabel.AutoSize = True
        Me.DateLabel.Location = New System.Drawing.Point(61, 164)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateLabel.Name = "Label2"
        Me.DateLabel.Size = New System.Drawing.Size(58, 13)
        Me.DateLabel.TabIndex = 4
        Me.DateLabel.Text = "Vencimento"
        '
        'DatePicker
        '
        Me.DatePicker.CustomFormat = "dd/MM/yyyy HH:mm:ss"
        Me.DatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DatePicker.Location = New System.Drawing.Point(122, 161)
        Me.DatePicker.Name = "dtpVencimento"
        Me.DatePicker.Size = New System.Drawing.Size(171, 20)
        Me.DatePicker.TabIndex = 5
        '
        'DateEntryForm
        '
        Me.AcceptButton = Me.ButtonOk
        Me.CancelButton = Me.ButtonClose
        Me.ClientSize = New System.Drawing.Size(497, 298)
        Me.Controls.Add(Me.DatePicker)
        Me.Controls.Add(Me.DateLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.InstructionLabel)
        Me.Controls.Add(Me.GroupButtons)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DateEntryForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Criar Revalidação a Pacientes Ativos"
        Me.GroupButtons.ResumeLayout(False)
        Me.GroupButtons.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupButtons As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonClose As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonOk As NORRARA.Visual.ButtonOk
    Friend WithEvents InstructionLabel As System.Windows.Forms.Label
    Friend WithEvents CodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents DatePicker As System.Windows.Forms.DateTimePicker
End Class
