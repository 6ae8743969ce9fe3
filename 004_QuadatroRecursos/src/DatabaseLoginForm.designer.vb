<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DatabaseLoginForm
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DatabaseLoginForm))
        Me.UpdateCheckBox = New System.Windows.Forms.CheckBox()
        Me.SettingsButton = New System.Windows.Forms.Button()
        Me.PasswordTextBox = New System.Windows.Forms.TextBox()
        Me.UserTextBox = New System.Windows.Forms.TextBox()
        Me.ItemImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.DatabaseListView = New System.Windows.Forms.ListView()
        Me.ConnectionComboBox = New NORRARA.Visual.ComboBox()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.LogoPictureBox = New System.Windows.Forms.PictureBox()
        Me.CopyrightLabel = New System.Windows.Forms.Label()
        Me.VersionLabel = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.PasswordLabel = New System.Windows.Forms.Label()
        Me.UserLabel = New System.Windows.Forms.Label()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.CancelDialogButton = New NORRARA.Visual.ButtonCancelar()
        Me.OkButton = New NORRARA.Visual.ButtonOk()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'UpdateCheckBox
        '
        Me.UpdateCheckBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.UpdateCheckBox.AutoSize = True
        Me.UpdateCheckBox.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.UpdateCheckBox.Location = New System.Drawing.Point(202, 332)
        Me.UpdateCheckBox.Margin = New System.Windows.Forms.Padding(12, 3, 3, 3)
        Me.UpdateCheckBox.Name = "UpdateCheckBox"
        Me.UpdateCheckBox.Size = New System.Drawing.Size(149, 17)
        Me.UpdateCheckBox.TabIndex = 10
        Me.UpdateCheckBox.Text = ""
        '
        'SettingsButton
        '
        Me.SettingsButton.Location = New System.Drawing.Point(6, 12)
        Me.SettingsButton.Name = "SettingsButton"
        Me.SettingsButton.Size = New System.Drawing.Size(24, 24)
        Me.SettingsButton.TabIndex = 0
        '
        'PasswordTextBox
        '
        Me.PasswordTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PasswordTextBox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.PasswordTextBox.Location = New System.Drawing.Point(107, 351)
        Me.PasswordTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PasswordTextBox.MaxLength = 20
        Me.PasswordTextBox.Name = "PasswordTextBox"
        Me.PasswordTextBox.PasswordChar = "*"c
        Me.PasswordTextBox.Size = New System.Drawing.Size(82, 20)
        Me.PasswordTextBox.TabIndex = 9
        '
        'UserTextBox
        '
        Me.UserTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.UserTextBox.Location = New System.Drawing.Point(107, 329)
        Me.UserTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.UserTextBox.MaxLength = 20
        Me.UserTextBox.Name = "UserTextBox"
        Me.UserTextBox.Size = New System.Drawing.Size(82, 20)
        Me.UserTextBox.TabIndex = 7
        '
        'ItemImageList
        '
        Me.ItemImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ItemImageList.ImageSize = New System.Drawing.Size(32, 32)
        Me.ItemImageList.TransparentColor = System.Drawing.Color.FromArgb(192, 192, 192)
        '
        'DatabaseListView
        '
        Me.DatabaseListView.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.DatabaseListView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DatabaseListView.HideSelection = False
        Me.DatabaseListView.Location = New System.Drawing.Point(12, 105)
        Me.DatabaseListView.MultiSelect = False
        Me.DatabaseListView.Name = "DatabaseListView"
        Me.DatabaseListView.ShowGroups = False
        Me.DatabaseListView.Size = New System.Drawing.Size(540, 218)
        Me.DatabaseListView.TabIndex = 5
        Me.DatabaseListView.UseCompatibleStateImageBehavior = False
        Me.DatabaseListView.View = System.Windows.Forms.View.List
        '
        'ConnectionComboBox
        '
        Me.ConnectionComboBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConnectionComboBox.ItemHeight = 20
        Me.ConnectionComboBox.Location = New System.Drawing.Point(12, 75)
        Me.ConnectionComboBox.Name = "ConnectionComboBox"
        Me.ConnectionComboBox.Size = New System.Drawing.Size(540, 26)
        Me.ConnectionComboBox.TabIndex = 4
        '
        'StatusLabel
        '
        Me.StatusLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.StatusLabel.Location = New System.Drawing.Point(199, 355)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(353, 16)
        Me.StatusLabel.TabIndex = 11
        Me.StatusLabel.Text = ""
        Me.StatusLabel.Visible = False
        '
        'LogoPictureBox
        '
        Me.LogoPictureBox.Location = New System.Drawing.Point(12, 12)
        Me.LogoPictureBox.Name = "LogoPictureBox"
        Me.LogoPictureBox.Size = New System.Drawing.Size(32, 32)
        Me.LogoPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.LogoPictureBox.TabIndex = 19
        Me.LogoPictureBox.TabStop = False
        '
        'CopyrightLabel
        '
        Me.CopyrightLabel.AutoSize = True
        Me.CopyrightLabel.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CopyrightLabel.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.CopyrightLabel.Location = New System.Drawing.Point(50, 34)
        Me.CopyrightLabel.Name = "CopyrightLabel"
        Me.CopyrightLabel.Size = New System.Drawing.Size(146, 16)
        Me.CopyrightLabel.TabIndex = 1
        Me.CopyrightLabel.Text = ""
        Me.CopyrightLabel.UseMnemonic = False
        '
        'VersionLabel
        '
        Me.VersionLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VersionLabel.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VersionLabel.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.VersionLabel.Location = New System.Drawing.Point(352, 17)
        Me.VersionLabel.Name = "VersionLabel"
        Me.VersionLabel.Size = New System.Drawing.Size(200, 19)
        Me.VersionLabel.TabIndex = 2
        Me.VersionLabel.Text = ""
        Me.VersionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Font = New System.Drawing.Font("", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.TitleLabel.Location = New System.Drawing.Point(50, 12)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(105, 22)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = ""
        '
        'PasswordLabel
        '
        Me.PasswordLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PasswordLabel.AutoSize = True
        Me.PasswordLabel.Location = New System.Drawing.Point(66, 354)
        Me.PasswordLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PasswordLabel.Name = "PasswordLabel"
        Me.PasswordLabel.Size = New System.Drawing.Size(38, 13)
        Me.PasswordLabel.TabIndex = 8
        Me.PasswordLabel.Text = ""
        Me.PasswordLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'UserLabel
        '
        Me.UserLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.UserLabel.AutoSize = True
        Me.UserLabel.Location = New System.Drawing.Point(61, 332)
        Me.UserLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.UserLabel.Name = "UserLabel"
        Me.UserLabel.Size = New System.Drawing.Size(43, 13)
        Me.UserLabel.TabIndex = 6
        Me.UserLabel.Text = ""
        Me.UserLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.DescriptionLabel.Location = New System.Drawing.Point(9, 59)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(3, 12, 3, 0)
        Me.DescriptionLabel.Name = "DescriptionLabel"
        Me.DescriptionLabel.Size = New System.Drawing.Size(433, 13)
        Me.DescriptionLabel.TabIndex = 3
        Me.DescriptionLabel.Text = ""
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.SettingsButton)
        Me.ButtonPanel.Controls.Add(Me.CancelDialogButton)
        Me.ButtonPanel.Controls.Add(Me.OkButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 379)
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Size = New System.Drawing.Size(564, 42)
        Me.ButtonPanel.TabIndex = 12
        Me.ButtonPanel.TabStop = False
        '
        'CancelDialogButton
        '
        Me.CancelDialogButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelDialogButton.Location = New System.Drawing.Point(498, 12)
        Me.CancelDialogButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CancelDialogButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CancelDialogButton.Name = "CancelDialogButton"
        Me.CancelDialogButton.TabIndex = 2
        '
        'OkButton
        '
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Location = New System.Drawing.Point(435, 12)
        Me.OkButton.Margin = New System.Windows.Forms.Padding(0)
        Me.OkButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.TabIndex = 1
        '
        'DatabaseLoginForm
        '
        Me.ClientSize = New System.Drawing.Size(564, 421)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.PasswordTextBox)
        Me.Controls.Add(Me.UserTextBox)
        Me.Controls.Add(Me.DatabaseListView)
        Me.Controls.Add(Me.ConnectionComboBox)
        Me.Controls.Add(Me.UpdateCheckBox)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.LogoPictureBox)
        Me.Controls.Add(Me.CopyrightLabel)
        Me.Controls.Add(Me.VersionLabel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.PasswordLabel)
        Me.Controls.Add(Me.UserLabel)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DatabaseLoginForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UserTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ItemImageList As System.Windows.Forms.ImageList
    Friend WithEvents DatabaseListView As System.Windows.Forms.ListView
    Friend WithEvents ConnectionComboBox As NORRARA.Visual.ComboBox
    Friend WithEvents UpdateCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents LogoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents CopyrightLabel As System.Windows.Forms.Label
    Friend WithEvents VersionLabel As System.Windows.Forms.Label
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordLabel As System.Windows.Forms.Label
    Friend WithEvents UserLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents SettingsButton As System.Windows.Forms.Button
    Friend WithEvents CancelDialogButton As NORRARA.Visual.ButtonCancelar
    Friend WithEvents OkButton As NORRARA.Visual.ButtonOk
End Class
