<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InputDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Objetos da tela:
    Friend WithEvents InputGroup As System.Windows.Forms.GroupBox
    Friend WithEvents CancelControl As System.Windows.Forms.Button
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Public HintToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ButtonLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents MainLayout As System.Windows.Forms.TableLayoutPanel

    Public WithEvents ValueTextBox As NORRARA.Visual.TextBox
    Public WithEvents DatePicker As System.Windows.Forms.DateTimePicker
    Public WithEvents Logo As System.Windows.Forms.PictureBox
    Public WithEvents MessageLabel As System.Windows.Forms.Label


#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InputDialog))
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.DatePicker = New System.Windows.Forms.DateTimePicker()
        Me.Logo = New System.Windows.Forms.PictureBox()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.InputGroup = New System.Windows.Forms.GroupBox()
        Me.ButtonLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CancelControl = New System.Windows.Forms.Button()
        Me.MainLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.ValueTextBox = New NORRARA.Visual.TextBox()
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InputGroup.SuspendLayout()
        Me.ButtonLayout.SuspendLayout()
        Me.MainLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'HintToolTip
        '
        '
        'DatePicker
        '
        Me.DatePicker.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DatePicker.Location = New System.Drawing.Point(41, 60)
        Me.DatePicker.Name = "DateTimePicker1"
        Me.DatePicker.Size = New System.Drawing.Size(82, 20)
        Me.DatePicker.TabIndex = 1
        '
        'Logo
        '
        Me.Logo.Cursor = System.Windows.Forms.Cursors.Default
        Me.Logo.Location = New System.Drawing.Point(3, 3)
        Me.Logo.Name = "PictureBox1"
        Me.Logo.Size = New System.Drawing.Size(32, 32)
        Me.Logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Logo.TabIndex = 7
        Me.Logo.TabStop = False
        '
        'MessageLabel
        '
        Me.MessageLabel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MessageLabel.BackColor = System.Drawing.SystemColors.Control
        Me.MessageLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.MessageLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MessageLabel.Location = New System.Drawing.Point(41, 0)
        Me.MessageLabel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.MessageLabel.Name = "Label1"
        Me.MessageLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MessageLabel.Size = New System.Drawing.Size(477, 54)
        Me.MessageLabel.TabIndex = 0
        Me.MessageLabel.Text = "Texto padrão da massa de pontos quando exibida na tela.***"
        '
        'InputGroup
        '
        Me.InputGroup.AutoSize = True
        Me.InputGroup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.InputGroup.Controls.Add(Me.ButtonLayout)
        Me.InputGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.InputGroup.Location = New System.Drawing.Point(12, 121)
        Me.InputGroup.Name = "GroupBox2"
        Me.InputGroup.Size = New System.Drawing.Size(521, 48)
        Me.InputGroup.TabIndex = 3
        Me.InputGroup.TabStop = False
        '
        'ButtonLayout
        '
        Me.ButtonLayout.AutoSize = True
        Me.ButtonLayout.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonLayout.ColumnCount = 3
        Me.ButtonLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ButtonLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ButtonLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ButtonLayout.Controls.Add(Me.OkButton, 1, 0)
        Me.ButtonLayout.Controls.Add(Me.CancelControl, 2, 0)
        Me.ButtonLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonLayout.Location = New System.Drawing.Point(3, 16)
        Me.ButtonLayout.Name = "TableLayoutPanel1"
        Me.ButtonLayout.RowCount = 1
        Me.ButtonLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ButtonLayout.Size = New System.Drawing.Size(515, 29)
        Me.ButtonLayout.TabIndex = 2
        '
        'OkButton
        '
        Me.OkButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OkButton.AutoSize = True
        Me.OkButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Location = New System.Drawing.Point(378, 3)
        Me.OkButton.MinimumSize = New System.Drawing.Size(64, 0)
        Me.OkButton.Name = "OKButton"
        Me.OkButton.Size = New System.Drawing.Size(64, 23)
        Me.OkButton.TabIndex = 0
        Me.OkButton.Text = "&OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'CancelControl
        '
        Me.CancelControl.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CancelControl.AutoSize = True
        Me.CancelControl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelControl.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelControl.Location = New System.Drawing.Point(448, 3)
        Me.CancelControl.MinimumSize = New System.Drawing.Size(64, 0)
        Me.CancelControl.Name = "CancelButton"
        Me.CancelControl.Size = New System.Drawing.Size(64, 23)
        Me.CancelControl.TabIndex = 1
        Me.CancelControl.Text = "&Cancelar"
        Me.CancelControl.UseVisualStyleBackColor = True
        '
        'MainLayout
        '
        Me.MainLayout.ColumnCount = 2
        Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MainLayout.Controls.Add(Me.Logo, 0, 0)
        Me.MainLayout.Controls.Add(Me.MessageLabel, 1, 0)
        Me.MainLayout.Controls.Add(Me.DatePicker, 1, 1)
        Me.MainLayout.Controls.Add(Me.ValueTextBox, 1, 2)
        Me.MainLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainLayout.Location = New System.Drawing.Point(12, 12)
        Me.MainLayout.Name = "TableLayoutPanel2"
        Me.MainLayout.RowCount = 3
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.Size = New System.Drawing.Size(521, 109)
        Me.MainLayout.TabIndex = 8
        '
        'ValueTextBox
        '
        Me.ValueTextBox.AcceptsReturn = True
        Me.ValueTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ValueTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ValueTextBox.CaracterEspecialPermitir = String.Empty
        Me.ValueTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ValueTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ValueTextBox.Location = New System.Drawing.Point(41, 86)
        Me.ValueTextBox.MaxLength = 0
        Me.ValueTextBox.Name = "Text1"
        Me.ValueTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ValueTextBox.Size = New System.Drawing.Size(477, 20)
        Me.ValueTextBox.TabIndex = 2
        Me.ValueTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiros
        '
        'InputDialog
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CancelControl
        Me.ClientSize = New System.Drawing.Size(545, 181)
        Me.Controls.Add(Me.MainLayout)
        Me.Controls.Add(Me.InputGroup)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(561, 215)
        Me.Name = "w_txtsimples"
        Me.Padding = New System.Windows.Forms.Padding(12)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Informe..."
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.InputGroup.ResumeLayout(False)
        Me.InputGroup.PerformLayout()
        Me.ButtonLayout.ResumeLayout(False)
        Me.ButtonLayout.PerformLayout()
        Me.MainLayout.ResumeLayout(False)
        Me.MainLayout.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

End Class
