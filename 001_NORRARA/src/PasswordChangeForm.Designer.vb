<System.Security.SecuritySafeCritical()> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PasswordChangeForm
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
    Public HelpTooltip As System.Windows.Forms.ToolTip
    Public WithEvents AlertPicture As System.Windows.Forms.PictureBox
    Public WithEvents TitleLabel As System.Windows.Forms.Label
    Public WithEvents ConfirmPasswordBox As System.Windows.Forms.TextBox
    Public WithEvents ConfirmLabel As System.Windows.Forms.Label
    Public WithEvents NewPasswordBox As System.Windows.Forms.TextBox
    Public WithEvents PasswordLabel As System.Windows.Forms.Label
    Public WithEvents StrengthBar As System.Windows.Forms.ProgressBar
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents OuterLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FieldsLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonsLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents DismissButton As System.Windows.Forms.Button
    Friend WithEvents ButtonsGroup As System.Windows.Forms.GroupBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PasswordChangeForm))
        Me.HelpTooltip = New System.Windows.Forms.ToolTip(Me.components)
        Me.AlertPicture = New System.Windows.Forms.PictureBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.ConfirmPasswordBox = New System.Windows.Forms.TextBox()
        Me.ConfirmLabel = New System.Windows.Forms.Label()
        Me.NewPasswordBox = New System.Windows.Forms.TextBox()
        Me.PasswordLabel = New System.Windows.Forms.Label()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.StrengthBar = New System.Windows.Forms.ProgressBar()
        Me.FieldsLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.OuterLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonsLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.DismissButton = New System.Windows.Forms.Button()
        Me.ButtonsGroup = New System.Windows.Forms.GroupBox()
        CType(Me.AlertPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FieldsLayout.SuspendLayout()
        Me.OuterLayout.SuspendLayout()
        Me.ButtonsLayout.SuspendLayout()
        Me.ButtonsGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'AlertPicture
        '
        Me.AlertPicture.Cursor = System.Windows.Forms.Cursors.Default
        Me.AlertPicture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AlertPicture.Location = New System.Drawing.Point(3, 3)
        Me.AlertPicture.Name = "AlertPicture"
        Me.AlertPicture.Size = New System.Drawing.Size(32, 32)
        Me.AlertPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.AlertPicture.TabIndex = 7
        Me.AlertPicture.TabStop = False
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.BackColor = System.Drawing.SystemColors.Control
        Me.OuterLayout.SetColumnSpan(Me.TitleLabel, 2)
        Me.TitleLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.TitleLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TitleLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TitleLabel.Location = New System.Drawing.Point(41, 0)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TitleLabel.Size = New System.Drawing.Size(296, 38)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = "Insira a nova senha e repita em baixo"
        '
        'ConfirmPasswordBox
        '
        Me.ConfirmPasswordBox.AcceptsReturn = True
        Me.ConfirmPasswordBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConfirmPasswordBox.BackColor = System.Drawing.SystemColors.Window
        Me.ConfirmPasswordBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ConfirmPasswordBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ConfirmPasswordBox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ConfirmPasswordBox.Location = New System.Drawing.Point(90, 29)
        Me.ConfirmPasswordBox.MaxLength = 20
        Me.ConfirmPasswordBox.Name = "ConfirmPasswordBox"
        Me.ConfirmPasswordBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.ConfirmPasswordBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ConfirmPasswordBox.Size = New System.Drawing.Size(128, 20)
        Me.ConfirmPasswordBox.TabIndex = 1
        '
        'ConfirmLabel
        '
        Me.ConfirmLabel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ConfirmLabel.AutoSize = True
        Me.ConfirmLabel.BackColor = System.Drawing.SystemColors.Control
        Me.ConfirmLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ConfirmLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ConfirmLabel.Location = New System.Drawing.Point(3, 32)
        Me.ConfirmLabel.Name = "ConfirmLabel"
        Me.ConfirmLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ConfirmLabel.Size = New System.Drawing.Size(81, 13)
        Me.ConfirmLabel.TabIndex = 2
        Me.ConfirmLabel.Text = "Confirma senha:"
        Me.ConfirmLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NewPasswordBox
        '
        Me.NewPasswordBox.AcceptsReturn = True
        Me.NewPasswordBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NewPasswordBox.BackColor = System.Drawing.SystemColors.Window
        Me.NewPasswordBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NewPasswordBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NewPasswordBox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.NewPasswordBox.Location = New System.Drawing.Point(90, 3)
        Me.NewPasswordBox.MaxLength = 20
        Me.NewPasswordBox.Name = "NewPasswordBox"
        Me.NewPasswordBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.NewPasswordBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NewPasswordBox.Size = New System.Drawing.Size(128, 20)
        Me.NewPasswordBox.TabIndex = 0
        '
        'PasswordLabel
        '
        Me.PasswordLabel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PasswordLabel.AutoSize = True
        Me.PasswordLabel.BackColor = System.Drawing.SystemColors.Control
        Me.PasswordLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.PasswordLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PasswordLabel.Location = New System.Drawing.Point(17, 6)
        Me.PasswordLabel.Name = "PasswordLabel"
        Me.PasswordLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PasswordLabel.Size = New System.Drawing.Size(67, 13)
        Me.PasswordLabel.TabIndex = 0
        Me.PasswordLabel.Text = "Digite a senha:"
        Me.PasswordLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MessageLabel
        '
        Me.MessageLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MessageLabel.Location = New System.Drawing.Point(12, 108)
        Me.MessageLabel.Name = "MessageLabel"
        Me.MessageLabel.Size = New System.Drawing.Size(340, 101)
        Me.MessageLabel.TabIndex = 2
        Me.MessageLabel.Text = "Verificando..."
        Me.MessageLabel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'StrengthBar
        '
        Me.StrengthBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.StrengthBar.Location = New System.Drawing.Point(12, 209)
        Me.StrengthBar.Maximum = 5
        Me.StrengthBar.MaximumSize = New System.Drawing.Size(0, 16)
        Me.StrengthBar.Name = "StrengthBar"
        Me.StrengthBar.Size = New System.Drawing.Size(340, 12)
        Me.StrengthBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.StrengthBar.TabIndex = 4
        Me.StrengthBar.TabStop = False
        '
        'FieldsLayout
        '
        Me.FieldsLayout.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.FieldsLayout.AutoSize = True
        Me.FieldsLayout.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FieldsLayout.ColumnCount = 2
        Me.OuterLayout.SetColumnSpan(Me.FieldsLayout, 3)
        Me.FieldsLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FieldsLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FieldsLayout.Controls.Add(Me.PasswordLabel, 0, 0)
        Me.FieldsLayout.Controls.Add(Me.NewPasswordBox, 1, 0)
        Me.FieldsLayout.Controls.Add(Me.ConfirmLabel, 0, 1)
        Me.FieldsLayout.Controls.Add(Me.ConfirmPasswordBox, 1, 1)
        Me.FieldsLayout.Location = New System.Drawing.Point(59, 41)
        Me.FieldsLayout.Name = "FieldsLayout"
        Me.FieldsLayout.RowCount = 3
        Me.FieldsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FieldsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FieldsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FieldsLayout.Size = New System.Drawing.Size(221, 52)
        Me.FieldsLayout.TabIndex = 1
        '
        'OuterLayout
        '
        Me.OuterLayout.AutoSize = True
        Me.OuterLayout.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OuterLayout.ColumnCount = 3
        Me.OuterLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OuterLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.OuterLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.OuterLayout.Controls.Add(Me.AlertPicture, 0, 0)
        Me.OuterLayout.Controls.Add(Me.TitleLabel, 1, 0)
        Me.OuterLayout.Controls.Add(Me.FieldsLayout, 0, 1)
        Me.OuterLayout.Dock = System.Windows.Forms.DockStyle.Top
        Me.OuterLayout.Location = New System.Drawing.Point(12, 12)
        Me.OuterLayout.Name = "OuterLayout"
        Me.OuterLayout.RowCount = 2
        Me.OuterLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OuterLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OuterLayout.Size = New System.Drawing.Size(340, 96)
        Me.OuterLayout.TabIndex = 0
        '
        'ButtonsLayout
        '
        Me.ButtonsLayout.AutoSize = True
        Me.ButtonsLayout.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonsLayout.ColumnCount = 3
        Me.ButtonsLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ButtonsLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ButtonsLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ButtonsLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.ButtonsLayout.Controls.Add(Me.OkButton, 1, 0)
        Me.ButtonsLayout.Controls.Add(Me.DismissButton, 2, 0)
        Me.ButtonsLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonsLayout.Location = New System.Drawing.Point(3, 16)
        Me.ButtonsLayout.Name = "ButtonsLayout"
        Me.ButtonsLayout.RowCount = 1
        Me.ButtonsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ButtonsLayout.Size = New System.Drawing.Size(334, 29)
        Me.ButtonsLayout.TabIndex = 0
        '
        'OkButton
        '
        Me.OkButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OkButton.AutoSize = True
        Me.OkButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Location = New System.Drawing.Point(197, 3)
        Me.OkButton.MinimumSize = New System.Drawing.Size(64, 0)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(64, 23)
        Me.OkButton.TabIndex = 0
        Me.OkButton.Text = "&OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'DismissButton
        '
        Me.DismissButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.DismissButton.AutoSize = True
        Me.DismissButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.DismissButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.DismissButton.Location = New System.Drawing.Point(267, 3)
        Me.DismissButton.MinimumSize = New System.Drawing.Size(64, 0)
        Me.DismissButton.Name = "DismissButton"
        Me.DismissButton.Size = New System.Drawing.Size(64, 23)
        Me.DismissButton.TabIndex = 1
        Me.DismissButton.Text = "&Cancelar"
        Me.DismissButton.UseVisualStyleBackColor = True
        '
        'ButtonsGroup
        '
        Me.ButtonsGroup.AutoSize = True
        Me.ButtonsGroup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonsGroup.Controls.Add(Me.ButtonsLayout)
        Me.ButtonsGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonsGroup.Location = New System.Drawing.Point(12, 221)
        Me.ButtonsGroup.Name = "ButtonsGroup"
        Me.ButtonsGroup.Size = New System.Drawing.Size(340, 48)
        Me.ButtonsGroup.TabIndex = 1
        Me.ButtonsGroup.TabStop = False
        '
        'PasswordChangeForm
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.DismissButton
        Me.ClientSize = New System.Drawing.Size(364, 281)
        Me.Controls.Add(Me.MessageLabel)
        Me.Controls.Add(Me.StrengthBar)
        Me.Controls.Add(Me.ButtonsGroup)
        Me.Controls.Add(Me.OuterLayout)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PasswordChangeForm"
        Me.Padding = New System.Windows.Forms.Padding(12)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inserir Nova Senha"
        CType(Me.AlertPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FieldsLayout.ResumeLayout(False)
        Me.FieldsLayout.PerformLayout()
        Me.OuterLayout.ResumeLayout(False)
        Me.OuterLayout.PerformLayout()
        Me.ButtonsLayout.ResumeLayout(False)
        Me.ButtonsLayout.PerformLayout()
        Me.ButtonsGroup.ResumeLayout(False)
        Me.ButtonsGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
