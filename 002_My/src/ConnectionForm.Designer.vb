<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConnectionForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal e As Boolean)
        If e AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(e)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdTeste = New System.Windows.Forms.Button()
        Me.grupoBDAtual = New System.Windows.Forms.GroupBox()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.txtBase = New System.Windows.Forms.TextBox()
        Me.ServerName = New System.Windows.Forms.TextBox()
        Me.cboTipoDB = New System.Windows.Forms.ComboBox()
        Me.Password = New System.Windows.Forms.TextBox()
        Me.UserName = New System.Windows.Forms.TextBox()
        Me.DatabaseLabel = New System.Windows.Forms.Label()
        Me.TypeLabel = New System.Windows.Forms.Label()
        Me.ServerLabel = New System.Windows.Forms.Label()
        Me.PasswordLabel = New System.Windows.Forms.Label()
        Me.UserLabel = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.grupoBDAtual.SuspendLayout()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdTeste
        '
        Me.cmdTeste.AutoSize = True
        Me.cmdTeste.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdTeste.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTeste.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTeste.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTeste.Location = New System.Drawing.Point(6, 12)
        Me.cmdTeste.MinimumSize = New System.Drawing.Size(75, 24)
        Me.cmdTeste.Name = "cmdTeste"
        Me.cmdTeste.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTeste.Size = New System.Drawing.Size(95, 24)
        Me.cmdTeste.TabIndex = 0
        Me.cmdTeste.Text = ""
        Me.cmdTeste.UseVisualStyleBackColor = False
        '
        'grupoBDAtual
        '
        Me.grupoBDAtual.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grupoBDAtual.BackColor = System.Drawing.SystemColors.Control
        Me.grupoBDAtual.Controls.Add(Me.BrowseButton)
        Me.grupoBDAtual.Controls.Add(Me.txtBase)
        Me.grupoBDAtual.Controls.Add(Me.ServerName)
        Me.grupoBDAtual.Controls.Add(Me.cboTipoDB)
        Me.grupoBDAtual.Controls.Add(Me.Password)
        Me.grupoBDAtual.Controls.Add(Me.UserName)
        Me.grupoBDAtual.Controls.Add(Me.DatabaseLabel)
        Me.grupoBDAtual.Controls.Add(Me.TypeLabel)
        Me.grupoBDAtual.Controls.Add(Me.ServerLabel)
        Me.grupoBDAtual.Controls.Add(Me.PasswordLabel)
        Me.grupoBDAtual.Controls.Add(Me.UserLabel)
        Me.grupoBDAtual.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grupoBDAtual.Location = New System.Drawing.Point(15, 38)
        Me.grupoBDAtual.Name = "grupoBDAtual"
        Me.grupoBDAtual.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.grupoBDAtual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grupoBDAtual.Size = New System.Drawing.Size(495, 196)
        Me.grupoBDAtual.TabIndex = 1
        Me.grupoBDAtual.TabStop = False
        '
        'BrowseButton
        '
        Me.BrowseButton.AutoSize = True
        Me.BrowseButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BrowseButton.BackColor = System.Drawing.SystemColors.Control
        Me.BrowseButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.BrowseButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BrowseButton.Location = New System.Drawing.Point(120, 16)
        Me.BrowseButton.MinimumSize = New System.Drawing.Size(75, 24)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BrowseButton.Size = New System.Drawing.Size(75, 24)
        Me.BrowseButton.TabIndex = 0
        Me.BrowseButton.TabStop = False
        Me.BrowseButton.Text = ""
        Me.BrowseButton.UseVisualStyleBackColor = False
        '
        'txtBase
        '
        Me.txtBase.AcceptsReturn = True
        Me.txtBase.BackColor = System.Drawing.SystemColors.Window
        Me.txtBase.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBase.Location = New System.Drawing.Point(120, 89)
        Me.txtBase.Margin = New System.Windows.Forms.Padding(1)
        Me.txtBase.MaxLength = 500
        Me.txtBase.Name = "txtBase"
        Me.txtBase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBase.Size = New System.Drawing.Size(346, 20)
        Me.txtBase.TabIndex = 6
        '
        'ServerName
        '
        Me.ServerName.AcceptsReturn = True
        Me.ServerName.BackColor = System.Drawing.SystemColors.Window
        Me.ServerName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ServerName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ServerName.Location = New System.Drawing.Point(120, 67)
        Me.ServerName.Margin = New System.Windows.Forms.Padding(1)
        Me.ServerName.MaxLength = 50
        Me.ServerName.Name = "ServerName"
        Me.ServerName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ServerName.Size = New System.Drawing.Size(346, 20)
        Me.ServerName.TabIndex = 4
        '
        'cboTipoDB
        '
        Me.cboTipoDB.BackColor = System.Drawing.SystemColors.Window
        Me.cboTipoDB.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTipoDB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipoDB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTipoDB.Location = New System.Drawing.Point(120, 44)
        Me.cboTipoDB.Margin = New System.Windows.Forms.Padding(1)
        Me.cboTipoDB.Name = "cboTipoDB"
        Me.cboTipoDB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTipoDB.Size = New System.Drawing.Size(177, 21)
        Me.cboTipoDB.TabIndex = 2
        '
        'Password
        '
        Me.Password.AcceptsReturn = True
        Me.Password.BackColor = System.Drawing.SystemColors.Window
        Me.Password.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Password.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Password.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.Password.Location = New System.Drawing.Point(120, 133)
        Me.Password.Margin = New System.Windows.Forms.Padding(1)
        Me.Password.MaxLength = 50
        Me.Password.Name = "Password"
        Me.Password.PasswordChar = "*"c
        Me.Password.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Password.Size = New System.Drawing.Size(177, 20)
        Me.Password.TabIndex = 10
        '
        'UserName
        '
        Me.UserName.AcceptsReturn = True
        Me.UserName.BackColor = System.Drawing.SystemColors.Window
        Me.UserName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UserName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.UserName.Location = New System.Drawing.Point(120, 111)
        Me.UserName.Margin = New System.Windows.Forms.Padding(1)
        Me.UserName.MaxLength = 50
        Me.UserName.Name = "UserName"
        Me.UserName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UserName.Size = New System.Drawing.Size(177, 20)
        Me.UserName.TabIndex = 8
        '
        'DatabaseLabel
        '
        Me.DatabaseLabel.AutoSize = True
        Me.DatabaseLabel.BackColor = System.Drawing.SystemColors.Control
        Me.DatabaseLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.DatabaseLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DatabaseLabel.Location = New System.Drawing.Point(30, 92)
        Me.DatabaseLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DatabaseLabel.Name = "DatabaseLabel"
        Me.DatabaseLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DatabaseLabel.Size = New System.Drawing.Size(87, 13)
        Me.DatabaseLabel.TabIndex = 5
        Me.DatabaseLabel.Text = ""
        Me.DatabaseLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TypeLabel
        '
        Me.TypeLabel.AutoSize = True
        Me.TypeLabel.BackColor = System.Drawing.SystemColors.Control
        Me.TypeLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.TypeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TypeLabel.Location = New System.Drawing.Point(40, 47)
        Me.TypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeLabel.Name = "TypeLabel"
        Me.TypeLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TypeLabel.Size = New System.Drawing.Size(77, 13)
        Me.TypeLabel.TabIndex = 1
        Me.TypeLabel.Text = ""
        Me.TypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ServerLabel
        '
        Me.ServerLabel.AutoSize = True
        Me.ServerLabel.BackColor = System.Drawing.SystemColors.Control
        Me.ServerLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ServerLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ServerLabel.Location = New System.Drawing.Point(71, 70)
        Me.ServerLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ServerLabel.Name = "ServerLabel"
        Me.ServerLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ServerLabel.Size = New System.Drawing.Size(46, 13)
        Me.ServerLabel.TabIndex = 3
        Me.ServerLabel.Text = ""
        Me.ServerLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PasswordLabel
        '
        Me.PasswordLabel.AutoSize = True
        Me.PasswordLabel.BackColor = System.Drawing.SystemColors.Control
        Me.PasswordLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.PasswordLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PasswordLabel.Location = New System.Drawing.Point(79, 136)
        Me.PasswordLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PasswordLabel.Name = "PasswordLabel"
        Me.PasswordLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PasswordLabel.Size = New System.Drawing.Size(38, 13)
        Me.PasswordLabel.TabIndex = 9
        Me.PasswordLabel.Text = ""
        Me.PasswordLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'UserLabel
        '
        Me.UserLabel.AutoSize = True
        Me.UserLabel.BackColor = System.Drawing.SystemColors.Control
        Me.UserLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.UserLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UserLabel.Location = New System.Drawing.Point(74, 114)
        Me.UserLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.UserLabel.Name = "UserLabel"
        Me.UserLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UserLabel.Size = New System.Drawing.Size(43, 13)
        Me.UserLabel.TabIndex = 7
        Me.UserLabel.Text = ""
        Me.UserLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TitleLabel
        '
        Me.TitleLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.BackColor = System.Drawing.SystemColors.Control
        Me.TitleLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.TitleLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TitleLabel.Location = New System.Drawing.Point(12, 9)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TitleLabel.Size = New System.Drawing.Size(370, 26)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = ""
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.OkButton)
        Me.ButtonPanel.Controls.Add(Me.CancelButton)
        Me.ButtonPanel.Controls.Add(Me.cmdTeste)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 240)
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Size = New System.Drawing.Size(522, 42)
        Me.ButtonPanel.TabIndex = 2
        Me.ButtonPanel.TabStop = False
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.AutoSize = True
        Me.OkButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Location = New System.Drawing.Point(393, 12)
        Me.OkButton.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.OkButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(60, 24)
        Me.OkButton.TabIndex = 1
        Me.OkButton.Text = ""
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.AutoSize = True
        Me.CancelButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Location = New System.Drawing.Point(456, 12)
        Me.CancelButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(60, 24)
        Me.CancelButton.TabIndex = 2
        Me.CancelButton.Text = ""
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'ConnectionForm
        '
        Me.AcceptButton = Me.OkButton
        Me.BackColor = System.Drawing.SystemColors.Control
        MyBase.CancelButton = Me.CancelButton
        Me.ClientSize = New System.Drawing.Size(522, 282)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.grupoBDAtual)
        Me.Controls.Add(Me.TitleLabel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConnectionForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.grupoBDAtual.ResumeLayout(False)
        Me.grupoBDAtual.PerformLayout()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtBase As System.Windows.Forms.TextBox
    Friend WithEvents ServerName As System.Windows.Forms.TextBox
    Friend WithEvents cmdTeste As System.Windows.Forms.Button
    Friend WithEvents cboTipoDB As System.Windows.Forms.ComboBox
    Friend WithEvents Password As System.Windows.Forms.TextBox
    Friend WithEvents UserName As System.Windows.Forms.TextBox
    Friend WithEvents DatabaseLabel As System.Windows.Forms.Label
    Friend WithEvents TypeLabel As System.Windows.Forms.Label
    Friend WithEvents ServerLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordLabel As System.Windows.Forms.Label
    Friend WithEvents UserLabel As System.Windows.Forms.Label
    Friend WithEvents grupoBDAtual As System.Windows.Forms.GroupBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents BrowseButton As System.Windows.Forms.Button

End Class
