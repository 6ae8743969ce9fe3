<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend NotInheritable Class CredentialsDialog
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal descartando As Boolean)
		If descartando Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(descartando)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ItemTips As System.Windows.Forms.ToolTip
    Public WithEvents IconPicture As System.Windows.Forms.PictureBox
    Public WithEvents MessageLabel As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CredentialsDialog))
		Me.ItemTips = New System.Windows.Forms.ToolTip(components)
        Me.IconPicture = New System.Windows.Forms.PictureBox()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.InputGroup = New System.Windows.Forms.GroupBox()
        Me.ButtonPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.CancelDialogButton = New System.Windows.Forms.Button()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.PasswordBox = New System.Windows.Forms.TextBox()
        Me.UserBox = New System.Windows.Forms.TextBox()
        Me.PasswordLabel = New System.Windows.Forms.Label()
        Me.UserLabel = New System.Windows.Forms.Label()
        Me.MainLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.CredentialsLayout = New System.Windows.Forms.TableLayoutPanel()
        CType(Me.IconPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InputGroup.SuspendLayout()
        Me.ButtonPanel.SuspendLayout()
        Me.MainLayout.SuspendLayout()
        Me.CredentialsLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'IconPicture
        '
        Me.IconPicture.Cursor = System.Windows.Forms.Cursors.Default
        Me.IconPicture.Location = New System.Drawing.Point(3, 3)
        Me.IconPicture.Name = "PictureBox1"
        Me.IconPicture.Size = New System.Drawing.Size(32, 32)
        Me.IconPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.IconPicture.TabIndex = 7
        Me.IconPicture.TabStop = False
        '
        'MessageLabel
        '
        Me.MessageLabel.AutoSize = True
        Me.MessageLabel.BackColor = System.Drawing.SystemColors.Control
        Me.MessageLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.MessageLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MessageLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MessageLabel.Location = New System.Drawing.Point(41, 0)
        Me.MessageLabel.Name = "Label1"
        Me.MessageLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MessageLabel.Size = New System.Drawing.Size(296, 38)
        Me.MessageLabel.TabIndex = 0
        Me.MessageLabel.Text = "Preencha abaiho os campos para identificar o item."
        '
        'InputGroup
        '
        Me.InputGroup.AutoSize = True
        Me.InputGroup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.InputGroup.Controls.Add(Me.ButtonPanel)
        Me.InputGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.InputGroup.Location = New System.Drawing.Point(12, 221)
        Me.InputGroup.Name = "GroupBox3"
        Me.InputGroup.Size = New System.Drawing.Size(340, 48)
        Me.InputGroup.TabIndex = 1
        Me.InputGroup.TabStop = False
        '
        'ButtonPanel
        '
        Me.ButtonPanel.AutoSize = True
        Me.ButtonPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonPanel.ColumnCount = 3
        Me.ButtonPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ButtonPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ButtonPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ButtonPanel.Controls.Add(Me.CancelDialogButton, 2, 0)
        Me.ButtonPanel.Controls.Add(Me.OkButton, 1, 0)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonPanel.Location = New System.Drawing.Point(3, 16)
        Me.ButtonPanel.Name = "TableLayoutPanelRodape"
        Me.ButtonPanel.RowCount = 1
        Me.ButtonPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ButtonPanel.Size = New System.Drawing.Size(334, 29)
        Me.ButtonPanel.TabIndex = 0
        '
        'CancelDialogButton
        '
        Me.CancelDialogButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CancelDialogButton.AutoSize = True
        Me.CancelDialogButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelDialogButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelDialogButton.Location = New System.Drawing.Point(267, 3)
        Me.CancelDialogButton.MinimumSize = New System.Drawing.Size(64, 0)
        Me.CancelDialogButton.Name = "CancelButton"
        Me.CancelDialogButton.Size = New System.Drawing.Size(64, 23)
        Me.CancelDialogButton.TabIndex = 1
        Me.CancelDialogButton.Text = "Cancelar"
        Me.CancelDialogButton.UseVisualStyleBackColor = True
        '
        'OkButton
        '
        Me.OkButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OkButton.AutoSize = True
        Me.OkButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Location = New System.Drawing.Point(197, 3)
        Me.OkButton.MinimumSize = New System.Drawing.Size(64, 0)
        Me.OkButton.Name = "OKButton"
        Me.OkButton.Size = New System.Drawing.Size(64, 23)
        Me.OkButton.TabIndex = 0
        Me.OkButton.Text = "OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'PasswordBox
        '
        Me.PasswordBox.AcceptsReturn = True
        Me.PasswordBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PasswordBox.BackColor = System.Drawing.SystemColors.Window
        Me.PasswordBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PasswordBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PasswordBox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.PasswordBox.Location = New System.Drawing.Point(46, 29)
        Me.PasswordBox.MaxLength = 20
        Me.PasswordBox.Name = "TextBox1"
        Me.PasswordBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PasswordBox.Size = New System.Drawing.Size(128, 20)
        Me.PasswordBox.TabIndex = 3
        '
        'UserBox
        '
        Me.UserBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserBox.Location = New System.Drawing.Point(46, 3)
        Me.UserBox.MaxLength = 20
        Me.UserBox.Name = "TextBox2"
        Me.UserBox.Size = New System.Drawing.Size(128, 20)
        Me.UserBox.TabIndex = 1
        '
        'PasswordLabel
        '
        Me.PasswordLabel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PasswordLabel.AutoSize = True
        Me.PasswordLabel.BackColor = System.Drawing.SystemColors.Control
        Me.PasswordLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.PasswordLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PasswordLabel.Location = New System.Drawing.Point(5, 32)
        Me.PasswordLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PasswordLabel.Name = "lbblCodigo"
        Me.PasswordLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PasswordLabel.Size = New System.Drawing.Size(38, 13)
        Me.PasswordLabel.TabIndex = 2
        Me.PasswordLabel.Text = "Senha:"
        Me.PasswordLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'UserLabel
        '
        Me.UserLabel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.UserLabel.AutoSize = True
        Me.UserLabel.BackColor = System.Drawing.SystemColors.Control
        Me.UserLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.UserLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UserLabel.Location = New System.Drawing.Point(0, 6)
        Me.UserLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.UserLabel.Name = "lblNOme"
        Me.UserLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UserLabel.Size = New System.Drawing.Size(43, 13)
        Me.UserLabel.TabIndex = 0
        Me.UserLabel.Text = "Usuário:"
        Me.UserLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MainLayout
        '
        Me.MainLayout.ColumnCount = 2
        Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MainLayout.Controls.Add(Me.CredentialsLayout, 0, 1)
        Me.MainLayout.Controls.Add(Me.IconPicture, 0, 0)
        Me.MainLayout.Controls.Add(Me.MessageLabel, 1, 0)
        Me.MainLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainLayout.Location = New System.Drawing.Point(12, 12)
        Me.MainLayout.Name = "TableLayoutPanel1"
        Me.MainLayout.RowCount = 2
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MainLayout.Size = New System.Drawing.Size(340, 209)
        Me.MainLayout.TabIndex = 0
        '
        'CredentialsLayout
        '
        Me.CredentialsLayout.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CredentialsLayout.AutoSize = True
        Me.CredentialsLayout.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CredentialsLayout.ColumnCount = 2
        Me.MainLayout.SetColumnSpan(Me.CredentialsLayout, 2)
        Me.CredentialsLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CredentialsLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CredentialsLayout.Controls.Add(Me.UserLabel, 0, 0)
        Me.CredentialsLayout.Controls.Add(Me.PasswordLabel, 0, 1)
        Me.CredentialsLayout.Controls.Add(Me.PasswordBox, 1, 1)
        Me.CredentialsLayout.Controls.Add(Me.UserBox, 1, 0)
        Me.CredentialsLayout.Location = New System.Drawing.Point(81, 97)
        Me.CredentialsLayout.Name = "TableLayoutPanelForm"
        Me.CredentialsLayout.RowCount = 2
        Me.CredentialsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CredentialsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CredentialsLayout.Size = New System.Drawing.Size(177, 52)
        Me.CredentialsLayout.TabIndex = 1
        '
        'CredentialsDialog
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CancelDialogButton
        Me.ClientSize = New System.Drawing.Size(364, 281)
        Me.Controls.Add(Me.MainLayout)
        Me.Controls.Add(Me.InputGroup)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TCampos"
        Me.Padding = New System.Windows.Forms.Padding(12)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CONTOSO"
        CType(Me.IconPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.InputGroup.ResumeLayout(False)
        Me.InputGroup.PerformLayout()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.MainLayout.ResumeLayout(False)
        Me.MainLayout.PerformLayout()
        Me.CredentialsLayout.ResumeLayout(False)
        Me.CredentialsLayout.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
	Friend WithEvents InputGroup As System.Windows.Forms.GroupBox
    Friend WithEvents CancelDialogButton As System.Windows.Forms.Button
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Public WithEvents PasswordBox As System.Windows.Forms.TextBox
    Public WithEvents UserBox As System.Windows.Forms.TextBox
    Public WithEvents PasswordLabel As System.Windows.Forms.Label
    Public WithEvents UserLabel As System.Windows.Forms.Label
    Friend WithEvents ButtonPanel As TableLayoutPanel
    Friend WithEvents MainLayout As TableLayoutPanel
    Friend WithEvents CredentialsLayout As TableLayoutPanel
#End Region
End Class
