<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SmtpSettingsForm
    Inherits System.Windows.Forms.Form

    'O Formulário substituiu o Dispose para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents AlternateEmailTextBox As System.Windows.Forms.TextBox
    Public WithEvents ServerTextBox As System.Windows.Forms.TextBox
    Public WithEvents TestButton As System.Windows.Forms.Button
    Public WithEvents PortComboBox As System.Windows.Forms.ComboBox
    Public WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Public WithEvents LoginLabel As System.Windows.Forms.Label
    Public WithEvents ServerLabel As System.Windows.Forms.Label
    Public WithEvents PasswordLabel As System.Windows.Forms.Label
    Public WithEvents EmailLabel As System.Windows.Forms.Label
    Public WithEvents SettingsGroupBox As System.Windows.Forms.GroupBox
    Public WithEvents InfoLabel As System.Windows.Forms.Label
    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SmtpSettingsForm))
        Me.TestButton = New System.Windows.Forms.Button()
        Me.SettingsGroupBox = New System.Windows.Forms.GroupBox()
        Me.StatusTextBox = New System.Windows.Forms.TextBox()
        Me.SslLabel = New System.Windows.Forms.Label()
        Me.SslModeComboBox = New System.Windows.Forms.ComboBox()
        Me.SslModeLabel = New System.Windows.Forms.Label()
        Me.AuthCheckBox = New System.Windows.Forms.CheckBox()
        Me.EmailTextBox = New System.Windows.Forms.TextBox()
        Me.AlternateEmailLabel = New System.Windows.Forms.Label()
        Me.PopupMenuButton = New System.Windows.Forms.Button()
        Me.AlternateEmailTextBox = New System.Windows.Forms.TextBox()
        Me.ServerTextBox = New System.Windows.Forms.TextBox()
        Me.PortComboBox = New System.Windows.Forms.ComboBox()
        Me.PasswordTextBox = New System.Windows.Forms.TextBox()
        Me.LoginLabel = New System.Windows.Forms.Label()
        Me.ServerLabel = New System.Windows.Forms.Label()
        Me.PasswordLabel = New System.Windows.Forms.Label()
        Me.EmailLabel = New System.Windows.Forms.Label()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.FooterGroupBox = New System.Windows.Forms.GroupBox()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SettingsGroupBox.SuspendLayout()
        Me.FooterGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'TestButton
        '
        Me.TestButton.AutoSize = True
        Me.TestButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TestButton.BackColor = System.Drawing.SystemColors.Control
        Me.TestButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.TestButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TestButton.Location = New System.Drawing.Point(6, 12)
        Me.TestButton.MinimumSize = New System.Drawing.Size(75, 24)
        Me.TestButton.Name = "TestButton"
        Me.TestButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TestButton.Size = New System.Drawing.Size(95, 24)
        Me.TestButton.TabIndex = 0
        Me.TestButton.Text = "&Salvar"
        Me.TestButton.UseVisualStyleBackColor = False
        '
        'SettingsGroupBox
        '
        Me.SettingsGroupBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SettingsGroupBox.BackColor = System.Drawing.SystemColors.Control
        Me.SettingsGroupBox.Controls.Add(Me.StatusTextBox)
        Me.SettingsGroupBox.Controls.Add(Me.SslLabel)
        Me.SettingsGroupBox.Controls.Add(Me.SslModeComboBox)
        Me.SettingsGroupBox.Controls.Add(Me.SslModeLabel)
        Me.SettingsGroupBox.Controls.Add(Me.AuthCheckBox)
        Me.SettingsGroupBox.Controls.Add(Me.EmailTextBox)
        Me.SettingsGroupBox.Controls.Add(Me.AlternateEmailLabel)
        Me.SettingsGroupBox.Controls.Add(Me.PopupMenuButton)
        Me.SettingsGroupBox.Controls.Add(Me.AlternateEmailTextBox)
        Me.SettingsGroupBox.Controls.Add(Me.ServerTextBox)
        Me.SettingsGroupBox.Controls.Add(Me.PortComboBox)
        Me.SettingsGroupBox.Controls.Add(Me.PasswordTextBox)
        Me.SettingsGroupBox.Controls.Add(Me.LoginLabel)
        Me.SettingsGroupBox.Controls.Add(Me.ServerLabel)
        Me.SettingsGroupBox.Controls.Add(Me.PasswordLabel)
        Me.SettingsGroupBox.Controls.Add(Me.EmailLabel)
        Me.SettingsGroupBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SettingsGroupBox.Location = New System.Drawing.Point(15, 90)
        Me.SettingsGroupBox.Name = "SettingsGroupBox"
        Me.SettingsGroupBox.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.SettingsGroupBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SettingsGroupBox.Size = New System.Drawing.Size(495, 231)
        Me.SettingsGroupBox.TabIndex = 1
        Me.SettingsGroupBox.TabStop = False
        '
        'StatusTextBox
        '
        Me.StatusTextBox.AcceptsReturn = True
        Me.StatusTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.StatusTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.StatusTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.StatusTextBox.Location = New System.Drawing.Point(119, 183)
        Me.StatusTextBox.MaxLength = 254
        Me.StatusTextBox.Name = "StatusTextBox"
        Me.StatusTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StatusTextBox.Size = New System.Drawing.Size(346, 20)
        Me.StatusTextBox.TabIndex = 15
        '
        'SslLabel
        '
        Me.SslLabel.AutoSize = True
        Me.SslLabel.BackColor = System.Drawing.SystemColors.Control
        Me.SslLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.SslLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SslLabel.Location = New System.Drawing.Point(25, 186)
        Me.SslLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SslLabel.Name = "SslLabel"
        Me.SslLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SslLabel.Size = New System.Drawing.Size(91, 13)
        Me.SslLabel.TabIndex = 14
        Me.SslLabel.Text = "Usar SSL/TLS?"
        Me.SslLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SslModeComboBox
        '
        Me.SslModeComboBox.BackColor = System.Drawing.SystemColors.Window
        Me.SslModeComboBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.SslModeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SslModeComboBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SslModeComboBox.Location = New System.Drawing.Point(242, 78)
        Me.SslModeComboBox.Name = "SslModeComboBox"
        Me.SslModeComboBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SslModeComboBox.Size = New System.Drawing.Size(62, 21)
        Me.SslModeComboBox.TabIndex = 7
        '
        'SslModeLabel
        '
        Me.SslModeLabel.AutoSize = True
        Me.SslModeLabel.BackColor = System.Drawing.SystemColors.Control
        Me.SslModeLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.SslModeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SslModeLabel.Location = New System.Drawing.Point(187, 81)
        Me.SslModeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SslModeLabel.Name = "SslModeLabel"
        Me.SslModeLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SslModeLabel.Size = New System.Drawing.Size(52, 13)
        Me.SslModeLabel.TabIndex = 6
        Me.SslModeLabel.Text = "Porta SSL"
        Me.SslModeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AuthCheckBox
        '
        Me.AuthCheckBox.AutoSize = True
        Me.AuthCheckBox.BackColor = System.Drawing.SystemColors.Control
        Me.AuthCheckBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.AuthCheckBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AuthCheckBox.Location = New System.Drawing.Point(119, 29)
        Me.AuthCheckBox.Name = "AuthCheckBox"
        Me.AuthCheckBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AuthCheckBox.Size = New System.Drawing.Size(120, 17)
        Me.AuthCheckBox.TabIndex = 0
        Me.AuthCheckBox.Text = "Testar"
        Me.AuthCheckBox.UseVisualStyleBackColor = False
        '
        'EmailTextBox
        '
        Me.EmailTextBox.AcceptsReturn = True
        Me.EmailTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.EmailTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EmailTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EmailTextBox.Location = New System.Drawing.Point(119, 105)
        Me.EmailTextBox.MaxLength = 50
        Me.EmailTextBox.Name = "EmailTextBox"
        Me.EmailTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EmailTextBox.Size = New System.Drawing.Size(346, 20)
        Me.EmailTextBox.TabIndex = 9
        '
        'AlternateEmailLabel
        '
        Me.AlternateEmailLabel.AutoSize = True
        Me.AlternateEmailLabel.BackColor = System.Drawing.SystemColors.Control
        Me.AlternateEmailLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.AlternateEmailLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AlternateEmailLabel.Location = New System.Drawing.Point(37, 108)
        Me.AlternateEmailLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.AlternateEmailLabel.Name = "AlternateEmailLabel"
        Me.AlternateEmailLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AlternateEmailLabel.Size = New System.Drawing.Size(79, 13)
        Me.AlternateEmailLabel.TabIndex = 8
        Me.AlternateEmailLabel.Text = StringResolver.Lookup(1702748537)
        Me.AlternateEmailLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PopupMenuButton
        '
        Me.PopupMenuButton.AutoSize = True
        Me.PopupMenuButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PopupMenuButton.BackColor = System.Drawing.SystemColors.Control
        Me.PopupMenuButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.PopupMenuButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PopupMenuButton.Location = New System.Drawing.Point(390, 49)
        Me.PopupMenuButton.MinimumSize = New System.Drawing.Size(75, 24)
        Me.PopupMenuButton.Name = "PopupMenuButton"
        Me.PopupMenuButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PopupMenuButton.Size = New System.Drawing.Size(75, 24)
        Me.PopupMenuButton.TabIndex = 3
        Me.PopupMenuButton.TabStop = False
        Me.PopupMenuButton.Text = StringResolver.Lookup(1702744114)
        Me.PopupMenuButton.UseVisualStyleBackColor = False
        '
        'AlternateEmailTextBox
        '
        Me.AlternateEmailTextBox.AcceptsReturn = True
        Me.AlternateEmailTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.AlternateEmailTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AlternateEmailTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AlternateEmailTextBox.Location = New System.Drawing.Point(119, 131)
        Me.AlternateEmailTextBox.MaxLength = 500
        Me.AlternateEmailTextBox.Name = "AlternateEmailTextBox"
        Me.AlternateEmailTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AlternateEmailTextBox.Size = New System.Drawing.Size(346, 20)
        Me.AlternateEmailTextBox.TabIndex = 11
        '
        'ServerTextBox
        '
        Me.ServerTextBox.AcceptsReturn = True
        Me.ServerTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ServerTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ServerTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ServerTextBox.Location = New System.Drawing.Point(119, 52)
        Me.ServerTextBox.MaxLength = 50
        Me.ServerTextBox.Name = "ServerTextBox"
        Me.ServerTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ServerTextBox.Size = New System.Drawing.Size(265, 20)
        Me.ServerTextBox.TabIndex = 2
        '
        'PortComboBox
        '
        Me.PortComboBox.BackColor = System.Drawing.SystemColors.Window
        Me.PortComboBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.PortComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PortComboBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PortComboBox.Location = New System.Drawing.Point(119, 78)
        Me.PortComboBox.Name = "PortComboBox"
        Me.PortComboBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PortComboBox.Size = New System.Drawing.Size(62, 21)
        Me.PortComboBox.TabIndex = 5
        '
        'PasswordTextBox
        '
        Me.PasswordTextBox.AcceptsReturn = True
        Me.PasswordTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PasswordTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PasswordTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PasswordTextBox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.PasswordTextBox.Location = New System.Drawing.Point(119, 157)
        Me.PasswordTextBox.MaxLength = 50
        Me.PasswordTextBox.Name = "PasswordTextBox"
        Me.PasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PasswordTextBox.Size = New System.Drawing.Size(185, 20)
        Me.PasswordTextBox.TabIndex = 13
        '
        'LoginLabel
        '
        Me.LoginLabel.AutoSize = True
        Me.LoginLabel.BackColor = System.Drawing.SystemColors.Control
        Me.LoginLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.LoginLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LoginLabel.Location = New System.Drawing.Point(24, 134)
        Me.LoginLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.LoginLabel.Name = "LoginLabel"
        Me.LoginLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LoginLabel.Size = New System.Drawing.Size(92, 13)
        Me.LoginLabel.TabIndex = 10
        Me.LoginLabel.Text = "Segurança SSL/TLS?"
        Me.LoginLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ServerLabel
        '
        Me.ServerLabel.AutoSize = True
        Me.ServerLabel.BackColor = System.Drawing.SystemColors.Control
        Me.ServerLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ServerLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ServerLabel.Location = New System.Drawing.Point(51, 81)
        Me.ServerLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ServerLabel.Name = "ServerLabel"
        Me.ServerLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ServerLabel.Size = New System.Drawing.Size(65, 13)
        Me.ServerLabel.TabIndex = 4
        Me.ServerLabel.Text = "Servidor SMTP"
        Me.ServerLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PasswordLabel
        '
        Me.PasswordLabel.AutoSize = True
        Me.PasswordLabel.BackColor = System.Drawing.SystemColors.Control
        Me.PasswordLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.PasswordLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PasswordLabel.Location = New System.Drawing.Point(37, 55)
        Me.PasswordLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PasswordLabel.Name = "PasswordLabel"
        Me.PasswordLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PasswordLabel.Size = New System.Drawing.Size(79, 13)
        Me.PasswordLabel.TabIndex = 1
        Me.PasswordLabel.Text = "Email FROM"
        Me.PasswordLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EmailLabel
        '
        Me.EmailLabel.AutoSize = True
        Me.EmailLabel.BackColor = System.Drawing.SystemColors.Control
        Me.EmailLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.EmailLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EmailLabel.Location = New System.Drawing.Point(78, 160)
        Me.EmailLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmailLabel.Name = "EmailLabel"
        Me.EmailLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EmailLabel.Size = New System.Drawing.Size(38, 13)
        Me.EmailLabel.TabIndex = 12
        Me.EmailLabel.Text = "Senha"
        Me.EmailLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'InfoLabel
        '
        Me.InfoLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InfoLabel.AutoSize = True
        Me.InfoLabel.BackColor = System.Drawing.SystemColors.Control
        Me.InfoLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.InfoLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.InfoLabel.Location = New System.Drawing.Point(12, 9)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.InfoLabel.Size = New System.Drawing.Size(412, 78)
        Me.InfoLabel.TabIndex = 0
        Me.InfoLabel.Text = resources.GetString("lblHelp.Text")
        '
        'FooterGroupBox
        '
        Me.FooterGroupBox.Controls.Add(Me.SaveButton)
        Me.FooterGroupBox.Controls.Add(Me.CloseButton)
        Me.FooterGroupBox.Controls.Add(Me.TestButton)
        Me.FooterGroupBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FooterGroupBox.Location = New System.Drawing.Point(0, 327)
        Me.FooterGroupBox.Name = "FooterGroupBox"
        Me.FooterGroupBox.Size = New System.Drawing.Size(522, 42)
        Me.FooterGroupBox.TabIndex = 2
        Me.FooterGroupBox.TabStop = False
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.AutoSize = True
        Me.SaveButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SaveButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.SaveButton.Location = New System.Drawing.Point(393, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(60, 24)
        Me.SaveButton.TabIndex = 1
        Me.SaveButton.Text = "OK"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.AutoSize = True
        Me.CloseButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(456, 12)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(60, 24)
        Me.CloseButton.TabIndex = 2
        Me.CloseButton.Text = "Cancel"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SmtpSettingsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(522, 369)
        Me.Controls.Add(Me.FooterGroupBox)
        Me.Controls.Add(Me.SettingsGroupBox)
        Me.Controls.Add(Me.InfoLabel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SmtpSettingsForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Formulário de configuração de EMail"
        Me.SettingsGroupBox.ResumeLayout(False)
        Me.SettingsGroupBox.PerformLayout()
        Me.FooterGroupBox.ResumeLayout(False)
        Me.FooterGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents FooterGroupBox As GroupBox
    Public WithEvents CloseButton As Button
    Public WithEvents SaveButton As Button
    Public WithEvents PopupMenuButton As Button
    Public WithEvents EmailTextBox As TextBox
    Public WithEvents AlternateEmailLabel As Label
    Public WithEvents AuthCheckBox As CheckBox
    Public WithEvents SslModeComboBox As ComboBox
    Public WithEvents SslModeLabel As Label
    Public WithEvents StatusTextBox As TextBox
    Public WithEvents SslLabel As Label
End Class
