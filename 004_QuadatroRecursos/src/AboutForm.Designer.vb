<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class AboutForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AboutForm))
        Me.LogoPicture = New System.Windows.Forms.PictureBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.VersionLabel = New System.Windows.Forms.Label()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.SeparatorLine = New System.Windows.Forms.GroupBox()
        Me.BuildLabel = New System.Windows.Forms.Label()
        Me.CopyrightLabel = New System.Windows.Forms.Label()
        Me.CompanyLink = New NORRARA.Visual.LinkLabel()
        Me.txt_Copyright = New System.Windows.Forms.Label()
        Me.NoticeLabel = New System.Windows.Forms.Label()
        Me.lbl_Empresa4 = New System.Windows.Forms.Label()
        Me.SystemLink = New NORRARA.Visual.LinkLabel()
        Me.LicenseTextBox = New System.Windows.Forms.TextBox()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.SupportButton = New System.Windows.Forms.Button()
        Me.ActivateButton = New System.Windows.Forms.Button()
        Me.CancelDialogButton = New System.Windows.Forms.Button()
        Me.chk_Suporte = New System.Windows.Forms.Label()
        CType(Me.LogoPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'LogoPicture
        '
        Me.LogoPicture.BackColor = System.Drawing.Color.White
        Me.LogoPicture.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LogoPicture.Location = New System.Drawing.Point(12, 12)
        Me.LogoPicture.Name = "LogoPicture"
        Me.LogoPicture.Size = New System.Drawing.Size(165, 286)
        Me.LogoPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.LogoPicture.TabIndex = 0
        Me.LogoPicture.TabStop = False
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TitleLabel.Font = New System.Drawing.Font("Century Gothic", 26.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.Location = New System.Drawing.Point(183, 9)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(125, 42)
        Me.TitleLabel.TabIndex = 4
        Me.TitleLabel.Text = "Title"
        '
        'VersionLabel
        '
        Me.VersionLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VersionLabel.BackColor = System.Drawing.Color.Transparent
        Me.VersionLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VersionLabel.Location = New System.Drawing.Point(490, 35)
        Me.VersionLabel.Name = "VersionLabel"
        Me.VersionLabel.Size = New System.Drawing.Size(166, 13)
        Me.VersionLabel.TabIndex = 10
        Me.VersionLabel.Text = "Versão {0}.{1}.{2}"
        Me.VersionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.DescriptionLabel.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DescriptionLabel.Location = New System.Drawing.Point(217, 51)
        Me.DescriptionLabel.Name = "DescriptionLabel"
        Me.DescriptionLabel.Size = New System.Drawing.Size(261, 18)
        Me.DescriptionLabel.TabIndex = 9
        Me.DescriptionLabel.Text = "Product Description"
        '
        'SeparatorLine
        '
        Me.SeparatorLine.Location = New System.Drawing.Point(-42, 83)
        Me.SeparatorLine.Margin = New System.Windows.Forms.Padding(3, 12, 3, 12)
        Me.SeparatorLine.Name = "SeparatorLine"
        Me.SeparatorLine.Size = New System.Drawing.Size(736, 3)
        Me.SeparatorLine.TabIndex = 13
        Me.SeparatorLine.TabStop = False
        '
        'BuildLabel
        '
        Me.BuildLabel.AutoSize = True
        Me.BuildLabel.BackColor = System.Drawing.Color.Transparent
        Me.BuildLabel.Font = New System.Drawing.Font("Century Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BuildLabel.ForeColor = System.Drawing.Color.SteelBlue
        Me.BuildLabel.Location = New System.Drawing.Point(187, 98)
        Me.BuildLabel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 12)
        Me.BuildLabel.Name = "BuildLabel"
        Me.BuildLabel.Size = New System.Drawing.Size(47, 17)
        Me.BuildLabel.TabIndex = 14
        Me.BuildLabel.Text = "Empresa"
        '
        'CopyrightLabel
        '
        Me.CopyrightLabel.AutoSize = True
        Me.CopyrightLabel.BackColor = System.Drawing.Color.Transparent
        Me.CopyrightLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CopyrightLabel.Location = New System.Drawing.Point(187, 127)
        Me.CopyrightLabel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.CopyrightLabel.Name = "CopyrightLabel"
        Me.CopyrightLabel.Size = New System.Drawing.Size(295, 13)
        Me.CopyrightLabel.TabIndex = 15
        Me.CopyrightLabel.Text = "Copyright © {0} João Exemplo"
        '
        'CompanyLink
        '
        Me.CompanyLink.AutoSize = True
        Me.CompanyLink.Location = New System.Drawing.Point(278, 162)
        Me.CompanyLink.Name = "CompanyLink"
        Me.CompanyLink.Size = New System.Drawing.Size(83, 13)
        Me.CompanyLink.TabIndex = 16
        Me.CompanyLink.Text = "lnkLbl_Empresa"
        '
        'txt_Copyright
        '
        Me.txt_Copyright.AutoSize = True
        Me.txt_Copyright.BackColor = System.Drawing.Color.Transparent
        Me.txt_Copyright.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Copyright.Location = New System.Drawing.Point(187, 162)
        Me.txt_Copyright.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.txt_Copyright.Name = "txt_Copyright"
        Me.txt_Copyright.Size = New System.Drawing.Size(85, 13)
        Me.txt_Copyright.TabIndex = 17
        Me.txt_Copyright.Text = "Later Butterman"
        '
        'NoticeLabel
        '
        Me.NoticeLabel.AutoSize = True
        Me.NoticeLabel.BackColor = System.Drawing.Color.Transparent
        Me.NoticeLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NoticeLabel.Location = New System.Drawing.Point(187, 187)
        Me.NoticeLabel.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.NoticeLabel.MaximumSize = New System.Drawing.Size(460, 0)
        Me.NoticeLabel.Name = "NoticeLabel"
        Me.NoticeLabel.Size = New System.Drawing.Size(460, 52)
        Me.NoticeLabel.TabIndex = 18
        Me.NoticeLabel.Text = resources.GetString("NoticeLabel.Text")
        '
        'lbl_Empresa4
        '
        Me.lbl_Empresa4.AutoSize = True
        Me.lbl_Empresa4.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Empresa4.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Empresa4.Location = New System.Drawing.Point(187, 146)
        Me.lbl_Empresa4.Margin = New System.Windows.Forms.Padding(3)
        Me.lbl_Empresa4.Name = "lbl_Empresa4"
        Me.lbl_Empresa4.Size = New System.Drawing.Size(116, 13)
        Me.lbl_Empresa4.TabIndex = 22
        Me.lbl_Empresa4.Text = "Acesse nosso site em"
        '
        'SystemLink
        '
        Me.SystemLink.AutoSize = True
        Me.SystemLink.Location = New System.Drawing.Point(340, 146)
        Me.SystemLink.Name = "SystemLink"
        Me.SystemLink.Size = New System.Drawing.Size(102, 13)
        Me.SystemLink.TabIndex = 21
        Me.SystemLink.Text = "www.empresa.example"
        '
        'LicenseTextBox
        '
        Me.LicenseTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LicenseTextBox.Location = New System.Drawing.Point(190, 245)
        Me.LicenseTextBox.Multiline = True
        Me.LicenseTextBox.Name = "LicenseTextBox"
        Me.LicenseTextBox.ReadOnly = True
        Me.LicenseTextBox.Size = New System.Drawing.Size(460, 110)
        Me.LicenseTextBox.TabIndex = 23
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.chk_Suporte)
        Me.ButtonPanel.Controls.Add(Me.SupportButton)
        Me.ButtonPanel.Controls.Add(Me.ActivateButton)
        Me.ButtonPanel.Controls.Add(Me.CancelDialogButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 361)
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Size = New System.Drawing.Size(662, 42)
        Me.ButtonPanel.TabIndex = 24
        Me.ButtonPanel.TabStop = False
        '
        'SupportButton
        '
        Me.SupportButton.AutoSize = True
        Me.SupportButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SupportButton.Location = New System.Drawing.Point(100, 12)
        Me.SupportButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SupportButton.Name = "SupportButton"
        Me.SupportButton.Size = New System.Drawing.Size(133, 24)
        Me.SupportButton.TabIndex = 1
        Me.SupportButton.TabStop = False
        Me.SupportButton.Text = "Verificar Atualizações..."
        '
        'ActivateButton
        '
        Me.ActivateButton.AutoSize = True
        Me.ActivateButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ActivateButton.Location = New System.Drawing.Point(6, 12)
        Me.ActivateButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ActivateButton.Name = "ActivateButton"
        Me.ActivateButton.Size = New System.Drawing.Size(88, 24)
        Me.ActivateButton.TabIndex = 0
        Me.ActivateButton.TabStop = False
        Me.ActivateButton.Text = "Continuar..."
        '
        'CancelDialogButton
        '
        Me.CancelDialogButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelDialogButton.AutoSize = True
        Me.CancelDialogButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelDialogButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelDialogButton.Location = New System.Drawing.Point(596, 12)
        Me.CancelDialogButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CancelDialogButton.Name = "CancelDialogButton"
        Me.CancelDialogButton.Size = New System.Drawing.Size(60, 24)
        Me.CancelDialogButton.TabIndex = 3
        Me.CancelDialogButton.Text = "OK"
        '
        'chk_Suporte
        '
        Me.chk_Suporte.AutoSize = True
        Me.chk_Suporte.Location = New System.Drawing.Point(239, 17)
        Me.chk_Suporte.Name = "chk_Suporte"
        Me.chk_Suporte.Size = New System.Drawing.Size(300, 13)
        Me.chk_Suporte.TabIndex = 4
        Me.chk_Suporte.Text = "Necessita de Auxílio? Envio via Team Viewer ou Registro da Solicitação"
        '
        'AboutForm
        '
        Me.AcceptButton = Me.CancelDialogButton
        Me.CancelButton = Me.CancelDialogButton
        Me.ClientSize = New System.Drawing.Size(662, 403)
        Me.Controls.Add(Me.LicenseTextBox)
        Me.Controls.Add(Me.lbl_Empresa4)
        Me.Controls.Add(Me.SystemLink)
        Me.Controls.Add(Me.NoticeLabel)
        Me.Controls.Add(Me.txt_Copyright)
        Me.Controls.Add(Me.CompanyLink)
        Me.Controls.Add(Me.CopyrightLabel)
        Me.Controls.Add(Me.BuildLabel)
        Me.Controls.Add(Me.VersionLabel)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.LogoPicture)
        Me.Controls.Add(Me.SeparatorLine)
        Me.Controls.Add(Me.ButtonPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Alunos"
        CType(Me.LogoPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LogoPicture As System.Windows.Forms.PictureBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents VersionLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents SeparatorLine As System.Windows.Forms.GroupBox
    Friend WithEvents BuildLabel As System.Windows.Forms.Label
    Friend WithEvents CopyrightLabel As System.Windows.Forms.Label
    Friend WithEvents CompanyLink As NORRARA.Visual.LinkLabel
    Friend WithEvents txt_Copyright As System.Windows.Forms.Label
    Friend WithEvents NoticeLabel As System.Windows.Forms.Label
    Friend WithEvents lbl_Empresa4 As System.Windows.Forms.Label
    Friend WithEvents SystemLink As NORRARA.Visual.LinkLabel
    Friend WithEvents LicenseTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents ActivateButton As System.Windows.Forms.Button
    Friend WithEvents CancelDialogButton As System.Windows.Forms.Button
    Friend WithEvents SupportButton As System.Windows.Forms.Button
    Friend WithEvents chk_Suporte As System.Windows.Forms.Label

End Class
