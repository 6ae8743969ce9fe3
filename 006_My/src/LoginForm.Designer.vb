<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LoginForm
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal e As Boolean)
        If e AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(e)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Public WithEvents UserTextBox As System.Windows.Forms.TextBox
    Public WithEvents DatabaseList As System.Windows.Forms.ListView
    Public WithEvents ServerComboBox As NORRARA.Visual.WinForms.ImageComboBox
    Public WithEvents RegisterCheckBox As System.Windows.Forms.CheckBox
    Public WithEvents StatusLabel As System.Windows.Forms.Label
    Public WithEvents LogoPictureBox As System.Windows.Forms.PictureBox
    Public WithEvents CopyrightLabel As System.Windows.Forms.Label
    Public WithEvents VersionLabel As System.Windows.Forms.Label
    Public WithEvents TitleLabel As System.Windows.Forms.Label
    Public WithEvents PasswordLabel As System.Windows.Forms.Label
    Public WithEvents UserLabel As System.Windows.Forms.Label
    Public WithEvents InstructionLabel As System.Windows.Forms.Label
    Public WithEvents ButtonGroupBox As System.Windows.Forms.GroupBox
    Public WithEvents SettingsButton As System.Windows.Forms.Button
    Public WithEvents CloseButton As System.Windows.Forms.Button
    Public WithEvents OkButton As System.Windows.Forms.Button
    Public WithEvents IconImageList As System.Windows.Forms.ImageList
    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Ele pode ser modificado utilizando-se o Windows Form Designer.
    'Não o modifique utilizando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LoginForm))
        Me.RegisterCheckBox = New System.Windows.Forms.CheckBox()
        Me.SettingsButton = New System.Windows.Forms.Button()
        Me.PasswordTextBox = New System.Windows.Forms.TextBox()
        Me.UserTextBox = New System.Windows.Forms.TextBox()
        Me.DatabaseList = New System.Windows.Forms.ListView()
        Me.ServerComboBox = New NORRARA.Visual.WinForms.ImageComboBox()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.LogoPictureBox = New System.Windows.Forms.PictureBox()
        Me.CopyrightLabel = New System.Windows.Forms.Label()
        Me.VersionLabel = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.PasswordLabel = New System.Windows.Forms.Label()
        Me.UserLabel = New System.Windows.Forms.Label()
        Me.InstructionLabel = New System.Windows.Forms.Label()
        Me.ButtonGroupBox = New System.Windows.Forms.GroupBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.IconImageList = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'RegisterCheckBox
        '
        Me.RegisterCheckBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RegisterCheckBox.AutoSize = True
        Me.RegisterCheckBox.BackColor = System.Drawing.SystemColors.Control
        Me.RegisterCheckBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.RegisterCheckBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RegisterCheckBox.Location = New System.Drawing.Point(198, 292)
        Me.RegisterCheckBox.Name = "chkConectarLocal"
        Me.RegisterCheckBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RegisterCheckBox.Size = New System.Drawing.Size(149, 17)
        Me.RegisterCheckBox.TabIndex = 10
        Me.RegisterCheckBox.Text = "Usar Base Local"
        Me.RegisterCheckBox.UseVisualStyleBackColor = False
        '
        'SettingsButton
        '
        Me.SettingsButton.BackColor = System.Drawing.SystemColors.Control
        Me.SettingsButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.SettingsButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SettingsButton.Location = New System.Drawing.Point(6, 12)
        Me.SettingsButton.Name = "btnConfigurar"
        Me.SettingsButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SettingsButton.Size = New System.Drawing.Size(24, 24)
        Me.SettingsButton.TabIndex = 0
        Me.SettingsButton.UseVisualStyleBackColor = False
        '
        'PasswordTextBox
        '
        Me.PasswordTextBox.AcceptsReturn = True
        Me.PasswordTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PasswordTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PasswordTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PasswordTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PasswordTextBox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.PasswordTextBox.Location = New System.Drawing.Point(107, 313)
        Me.PasswordTextBox.MaxLength = 20
        Me.PasswordTextBox.Name = "txtSenha"
        Me.PasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PasswordTextBox.Size = New System.Drawing.Size(82, 20)
        Me.PasswordTextBox.TabIndex = 9
        '
        'UserTextBox
        '
        Me.UserTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.UserTextBox.Location = New System.Drawing.Point(107, 289)
        Me.UserTextBox.MaxLength = 20
        Me.UserTextBox.Name = "txtUsuario"
        Me.UserTextBox.Size = New System.Drawing.Size(82, 20)
        Me.UserTextBox.TabIndex = 7
        '
        'DatabaseList
        '
        Me.DatabaseList.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.DatabaseList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DatabaseList.BackColor = System.Drawing.SystemColors.Window
        Me.DatabaseList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DatabaseList.HideSelection = False
        Me.DatabaseList.Location = New System.Drawing.Point(6, 105)
        Me.DatabaseList.MultiSelect = False
        Me.DatabaseList.Name = "lvwEmpresas"
        Me.DatabaseList.ShowGroups = False
        Me.DatabaseList.Size = New System.Drawing.Size(512, 178)
        Me.DatabaseList.TabIndex = 5
        Me.DatabaseList.UseCompatibleStateImageBehavior = False
        Me.DatabaseList.View = System.Windows.Forms.View.List
        '
        'ServerComboBox
        '
        Me.ServerComboBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ServerComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ServerComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ServerComboBox.ItemHeight = 18
        Me.ServerComboBox.Location = New System.Drawing.Point(6, 75)
        Me.ServerComboBox.Name = "cbxEmpresa"
        Me.ServerComboBox.Size = New System.Drawing.Size(512, 24)
        Me.ServerComboBox.TabIndex = 4
        '
        'StatusLabel
        '
        Me.StatusLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.StatusLabel.BackColor = System.Drawing.SystemColors.Control
        Me.StatusLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.StatusLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StatusLabel.Location = New System.Drawing.Point(195, 317)
        Me.StatusLabel.Name = "Label1"
        Me.StatusLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StatusLabel.Size = New System.Drawing.Size(323, 16)
        Me.StatusLabel.TabIndex = 11
        Me.StatusLabel.Text = "Label1"
        Me.StatusLabel.Visible = False
        '
        'LogoPictureBox
        '
        Me.LogoPictureBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.LogoPictureBox.Location = New System.Drawing.Point(12, 12)
        Me.LogoPictureBox.Name = "pctImagemLogo"
        Me.LogoPictureBox.Size = New System.Drawing.Size(32, 32)
        Me.LogoPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.LogoPictureBox.TabIndex = 19
        Me.LogoPictureBox.TabStop = False
        '
        'CopyrightLabel
        '
        Me.CopyrightLabel.AutoSize = True
        Me.CopyrightLabel.BackColor = System.Drawing.SystemColors.Control
        Me.CopyrightLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CopyrightLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CopyrightLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CopyrightLabel.Location = New System.Drawing.Point(50, 34)
        Me.CopyrightLabel.Name = "lblProduto"
        Me.CopyrightLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CopyrightLabel.Size = New System.Drawing.Size(146, 16)
        Me.CopyrightLabel.TabIndex = 1
        Me.CopyrightLabel.Text = "TString"
        Me.CopyrightLabel.UseMnemonic = False
        '
        'VersionLabel
        '
        Me.VersionLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VersionLabel.BackColor = System.Drawing.SystemColors.Control
        Me.VersionLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.VersionLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VersionLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.VersionLabel.Location = New System.Drawing.Point(312, 17)
        Me.VersionLabel.Name = "lblAplicativo"
        Me.VersionLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.VersionLabel.Size = New System.Drawing.Size(200, 19)
        Me.VersionLabel.TabIndex = 2
        Me.VersionLabel.Text = "Versão {0}.{1:00.00}.{2}"
        Me.VersionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.BackColor = System.Drawing.SystemColors.Control
        Me.TitleLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.TitleLabel.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TitleLabel.Location = New System.Drawing.Point(50, 12)
        Me.TitleLabel.Name = "lblDesenvolvido"
        Me.TitleLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TitleLabel.Size = New System.Drawing.Size(84, 22)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = "Brarovex"
        '
        'PasswordLabel
        '
        Me.PasswordLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PasswordLabel.AutoSize = True
        Me.PasswordLabel.BackColor = System.Drawing.SystemColors.Control
        Me.PasswordLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.PasswordLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PasswordLabel.Location = New System.Drawing.Point(63, 316)
        Me.PasswordLabel.Name = "lblLicenciamento"
        Me.PasswordLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PasswordLabel.Size = New System.Drawing.Size(38, 13)
        Me.PasswordLabel.TabIndex = 8
        Me.PasswordLabel.Text = "Senha:"
        Me.PasswordLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'UserLabel
        '
        Me.UserLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.UserLabel.AutoSize = True
        Me.UserLabel.BackColor = System.Drawing.SystemColors.Control
        Me.UserLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.UserLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UserLabel.Location = New System.Drawing.Point(58, 292)
        Me.UserLabel.Name = "lblSenha"
        Me.UserLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UserLabel.Size = New System.Drawing.Size(43, 13)
        Me.UserLabel.TabIndex = 6
        Me.UserLabel.Text = "Usuário:"
        Me.UserLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'InstructionLabel
        '
        Me.InstructionLabel.AutoSize = True
        Me.InstructionLabel.BackColor = System.Drawing.SystemColors.Control
        Me.InstructionLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.InstructionLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.InstructionLabel.Location = New System.Drawing.Point(3, 59)
        Me.InstructionLabel.Margin = New System.Windows.Forms.Padding(3, 12, 3, 0)
        Me.InstructionLabel.Name = "lblUsuario"
        Me.InstructionLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.InstructionLabel.Size = New System.Drawing.Size(433, 13)
        Me.InstructionLabel.TabIndex = 3
        Me.InstructionLabel.Text = "Por favor escolha a empresa que pretende acessar."
        '
        'ButtonGroupBox
        '
        Me.ButtonGroupBox.Controls.Add(Me.SettingsButton)
        Me.ButtonGroupBox.Controls.Add(Me.CloseButton)
        Me.ButtonGroupBox.Controls.Add(Me.OkButton)
        Me.ButtonGroupBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonGroupBox.Location = New System.Drawing.Point(0, 339)
        Me.ButtonGroupBox.Name = "grpBotoesEscolha"
        Me.ButtonGroupBox.Size = New System.Drawing.Size(524, 42)
        Me.ButtonGroupBox.TabIndex = 12
        Me.ButtonGroupBox.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.AutoSize = True
        Me.CloseButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(458, 12)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "btnExit"
        Me.CloseButton.Size = New System.Drawing.Size(60, 24)
        Me.CloseButton.TabIndex = 2
        Me.CloseButton.Text = "&Fechar"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.AutoSize = True
        Me.OkButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Location = New System.Drawing.Point(395, 12)
        Me.OkButton.Margin = New System.Windows.Forms.Padding(0)
        Me.OkButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.OkButton.Name = "btnOK"
        Me.OkButton.Size = New System.Drawing.Size(60, 24)
        Me.OkButton.TabIndex = 1
        Me.OkButton.Text = "&Abrir"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'IconImageList
        '
        Me.IconImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.IconImageList.ImageSize = New System.Drawing.Size(32, 32)
        Me.IconImageList.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        'LoginForm
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(524, 381)
        Me.Controls.Add(Me.ButtonGroupBox)
        Me.Controls.Add(Me.PasswordTextBox)
        Me.Controls.Add(Me.UserTextBox)
        Me.Controls.Add(Me.DatabaseList)
        Me.Controls.Add(Me.ServerComboBox)
        Me.Controls.Add(Me.RegisterCheckBox)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.LogoPictureBox)
        Me.Controls.Add(Me.CopyrightLabel)
        Me.Controls.Add(Me.VersionLabel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.PasswordLabel)
        Me.Controls.Add(Me.UserLabel)
        Me.Controls.Add(Me.InstructionLabel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LoginForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Conectar"
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonGroupBox.ResumeLayout(False)
        Me.ButtonGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
