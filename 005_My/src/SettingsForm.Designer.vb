<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsForm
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsForm))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.MailCheck = New System.Windows.Forms.CheckBox()
        Me.SmtpCheck = New System.Windows.Forms.CheckBox()
        Me.CompactCheck = New System.Windows.Forms.CheckBox()
        Me.RemoveButton = New System.Windows.Forms.Button()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.RarRadio = New System.Windows.Forms.RadioButton()
        Me.IconList = New System.Windows.Forms.ImageList(Me.components)
        Me.ProtectCheck = New System.Windows.Forms.CheckBox()
        Me.DirectoryTextBox = New System.Windows.Forms.TextBox()
        Me.NoCompressionRadio = New System.Windows.Forms.RadioButton()
        Me.AbortButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.ProfileTree = New System.Windows.Forms.TreeView()
        Me.NameTextBox = New NORRARA.Visual.WinForms.TextBox()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.DirectoryLabel = New System.Windows.Forms.Label()
        Me.ListLabel = New System.Windows.Forms.Label()
        Me.SevenZipRadio = New System.Windows.Forms.RadioButton()
        Me.EditButton = New System.Windows.Forms.Button()
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.ScheduleComboBox = New System.Windows.Forms.ComboBox()
        Me.ScheduleLabel = New System.Windows.Forms.Label()
        Me.ScheduleHintLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        Me.BrowseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowseButton.AutoSize = True
        Me.BrowseButton.BackColor = System.Drawing.SystemColors.Control
        Me.BrowseButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.BrowseButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BrowseButton.Image = CType(resources.GetObject("bOK.Image"), System.Drawing.Image)
        Me.BrowseButton.Location = New System.Drawing.Point(528, 38)
        Me.BrowseButton.Name = "bOK"
        Me.BrowseButton.Padding = New System.Windows.Forms.Padding(3)
        Me.BrowseButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BrowseButton.Size = New System.Drawing.Size(44, 44)
        Me.BrowseButton.TabIndex = 5
        Me.BrowseButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.HelpToolTip.SetToolTip(Me.BrowseButton, "Guardar tipo de backup")
        Me.BrowseButton.UseVisualStyleBackColor = False
        Me.MailCheck.AutoSize = True
        Me.MailCheck.BackColor = System.Drawing.SystemColors.Control
        Me.MailCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.MailCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MailCheck.Location = New System.Drawing.Point(144, 205)
        Me.MailCheck.Name = "cBaseDados"
        Me.MailCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MailCheck.Size = New System.Drawing.Size(203, 17)
        Me.MailCheck.TabIndex = 13
        Me.MailCheck.Text = "Copiar backups de Bases de Dados"
        Me.HelpToolTip.SetToolTip(Me.MailCheck, resources.GetString("cBaseDados.ToolTip"))
        Me.MailCheck.UseVisualStyleBackColor = False
        Me.SmtpCheck.AutoSize = True
        Me.SmtpCheck.BackColor = System.Drawing.SystemColors.Control
        Me.SmtpCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.SmtpCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SmtpCheck.Location = New System.Drawing.Point(144, 228)
        Me.SmtpCheck.Name = "ck7z"
        Me.SmtpCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SmtpCheck.Size = New System.Drawing.Size(273, 17)
        Me.SmtpCheck.TabIndex = 14
        Me.SmtpCheck.Text = "Copiar ficheiros comprimidos como arquivos 7Zip (.7z)"
        Me.HelpToolTip.SetToolTip(Me.SmtpCheck, resources.GetString("ck7z.ToolTip"))
        Me.SmtpCheck.UseVisualStyleBackColor = False
        Me.CompactCheck.AutoSize = True
        Me.CompactCheck.BackColor = System.Drawing.SystemColors.Control
        Me.CompactCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.CompactCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CompactCheck.Location = New System.Drawing.Point(144, 251)
        Me.CompactCheck.Name = "ckActV"
        Me.CompactCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CompactCheck.Size = New System.Drawing.Size(331, 17)
        Me.CompactCheck.TabIndex = 15
        Me.CompactCheck.Text = "Exibir programa em Actividade quando executa transferência dos ficheiros"
        Me.HelpToolTip.SetToolTip(Me.CompactCheck, "Quando esta opção é activada é possível controlar o processo durante a transferên" &
        "cia, de certa forma, usando as possibilidades disponiveis na Janela de Actividad" &
        "e.")
        Me.CompactCheck.UseVisualStyleBackColor = False
        Me.RemoveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RemoveButton.AutoSize = True
        Me.RemoveButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.RemoveButton.BackColor = System.Drawing.SystemColors.Control
        Me.RemoveButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.RemoveButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RemoveButton.Location = New System.Drawing.Point(430, 271)
        Me.RemoveButton.Margin = New System.Windows.Forms.Padding(1)
        Me.RemoveButton.MinimumSize = New System.Drawing.Size(60, 0)
        Me.RemoveButton.Name = "bAddPasta"
        Me.RemoveButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RemoveButton.Size = New System.Drawing.Size(60, 23)
        Me.RemoveButton.TabIndex = 18
        Me.RemoveButton.Text = "&Pasta"
        Me.RemoveButton.UseVisualStyleBackColor = False
        Me.AddButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddButton.AutoSize = True
        Me.AddButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AddButton.BackColor = System.Drawing.SystemColors.Control
        Me.AddButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.AddButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AddButton.Location = New System.Drawing.Point(353, 271)
        Me.AddButton.Margin = New System.Windows.Forms.Padding(0)
        Me.AddButton.MinimumSize = New System.Drawing.Size(60, 0)
        Me.AddButton.Name = "bAddBase"
        Me.AddButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AddButton.Size = New System.Drawing.Size(76, 23)
        Me.AddButton.TabIndex = 17
        Me.AddButton.Text = "Ba&se de Dados"
        Me.AddButton.UseVisualStyleBackColor = False
        Me.RarRadio.AutoSize = True
        Me.RarRadio.BackColor = System.Drawing.SystemColors.Control
        Me.RarRadio.Cursor = System.Windows.Forms.Cursors.Default
        Me.RarRadio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RarRadio.Location = New System.Drawing.Point(144, 110)
        Me.RarRadio.Name = "Rar"
        Me.RarRadio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RarRadio.Size = New System.Drawing.Size(259, 17)
        Me.RarRadio.TabIndex = 7
        Me.RarRadio.Text = "Executar cópia de ficheiros directamente para o WinRar"
        Me.RarRadio.UseVisualStyleBackColor = False
        Me.IconList.ImageStream = CType(resources.GetObject("ComboImagens.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IconList.TransparentColor = System.Drawing.Color.Empty
        Me.IconList.Images.SetKeyName(0, "Base_Icon.ico")
        Me.IconList.Images.SetKeyName(1, "FolderOpen.png")
        Me.IconList.Images.SetKeyName(2, "FolderMix_24x24.ico")
        Me.ProtectCheck.AutoSize = True
        Me.ProtectCheck.BackColor = System.Drawing.SystemColors.Control
        Me.ProtectCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProtectCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProtectCheck.Location = New System.Drawing.Point(144, 12)
        Me.ProtectCheck.Name = "ckNomeDirezado"
        Me.ProtectCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProtectCheck.Size = New System.Drawing.Size(165, 17)
        Me.ProtectCheck.TabIndex = 0
        Me.ProtectCheck.Text = "Nome direzado (###.ano.mes)"
        Me.ProtectCheck.UseVisualStyleBackColor = False
        Me.DirectoryTextBox.AcceptsReturn = True
        Me.DirectoryTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DirectoryTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DirectoryTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DirectoryTextBox.Location = New System.Drawing.Point(144, 61)
        Me.DirectoryTextBox.Name = "tNome"
        Me.DirectoryTextBox.ReadOnly = True
        Me.DirectoryTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DirectoryTextBox.Size = New System.Drawing.Size(374, 20)
        Me.DirectoryTextBox.TabIndex = 4
        Me.DirectoryTextBox.TabStop = False
        Me.NoCompressionRadio.AutoSize = True
        Me.NoCompressionRadio.BackColor = System.Drawing.SystemColors.Control
        Me.NoCompressionRadio.Checked = True
        Me.NoCompressionRadio.Cursor = System.Windows.Forms.Cursors.Default
        Me.NoCompressionRadio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NoCompressionRadio.Location = New System.Drawing.Point(144, 87)
        Me.NoCompressionRadio.Name = "cOutros"
        Me.NoCompressionRadio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NoCompressionRadio.Size = New System.Drawing.Size(345, 17)
        Me.NoCompressionRadio.TabIndex = 6
        Me.NoCompressionRadio.TabStop = True
        Me.NoCompressionRadio.Text = "Executar cópia de ficheiros comprimidos directamente para o Winzip (.zip)"
        Me.NoCompressionRadio.UseVisualStyleBackColor = False
        Me.AbortButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.AbortButton.AutoSize = True
        Me.AbortButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AbortButton.BackColor = System.Drawing.SystemColors.Control
        Me.AbortButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.AbortButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AbortButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AbortButton.Location = New System.Drawing.Point(295, 502)
        Me.AbortButton.MinimumSize = New System.Drawing.Size(100, 30)
        Me.AbortButton.Name = "bCancel"
        Me.AbortButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AbortButton.Size = New System.Drawing.Size(100, 30)
        Me.AbortButton.TabIndex = 23
        Me.AbortButton.Text = "&Cancelar"
        Me.AbortButton.UseVisualStyleBackColor = False
        Me.SaveButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.SaveButton.AutoSize = True
        Me.SaveButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SaveButton.BackColor = System.Drawing.SystemColors.Control
        Me.SaveButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.SaveButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SaveButton.Location = New System.Drawing.Point(189, 502)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(100, 30)
        Me.SaveButton.Name = "bApagaPasta"
        Me.SaveButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SaveButton.Size = New System.Drawing.Size(100, 30)
        Me.SaveButton.TabIndex = 22
        Me.SaveButton.Text = "&Apagar Pasta"
        Me.SaveButton.UseVisualStyleBackColor = False
        Me.ProfileTree.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProfileTree.HideSelection = False
        Me.ProfileTree.Indent = 1
        Me.ProfileTree.Location = New System.Drawing.Point(12, 298)
        Me.ProfileTree.Name = "tvBaseDados"
        Me.ProfileTree.Size = New System.Drawing.Size(560, 198)
        Me.ProfileTree.TabIndex = 20
        Me.NameTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NameTextBox.CaracterEspecialPermitir = String.Empty
        Me.NameTextBox.Location = New System.Drawing.Point(144, 35)
        Me.NameTextBox.Name = "tCaminho"
        Me.NameTextBox.Size = New System.Drawing.Size(374, 20)
        Me.NameTextBox.TabIndex = 2
        Me.NameTextBox.TipoDados = NORRARA.Visual.WinForms.TiposDadosForms.Nome_Directorio
        Me.HintLabel.AutoSize = True
        Me.HintLabel.BackColor = System.Drawing.SystemColors.Control
        Me.HintLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.HintLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HintLabel.Location = New System.Drawing.Point(61, 183)
        Me.HintLabel.Margin = New System.Windows.Forms.Padding(6)
        Me.HintLabel.Name = "Label3"
        Me.HintLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HintLabel.Size = New System.Drawing.Size(473, 13)
        Me.HintLabel.TabIndex = 12
        Me.HintLabel.Text = "Copiar tambem os backups já efectuados de Bases de Dados"
        Me.NameLabel.AutoSize = True
        Me.NameLabel.BackColor = System.Drawing.SystemColors.Control
        Me.NameLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.NameLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NameLabel.Location = New System.Drawing.Point(50, 38)
        Me.NameLabel.Name = "Label4"
        Me.NameLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NameLabel.Size = New System.Drawing.Size(90, 13)
        Me.NameLabel.TabIndex = 1
        Me.NameLabel.Text = "Pasta Destino &1:"
        Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.DirectoryLabel.AutoSize = True
        Me.DirectoryLabel.BackColor = System.Drawing.SystemColors.Control
        Me.DirectoryLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.DirectoryLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DirectoryLabel.Location = New System.Drawing.Point(50, 64)
        Me.DirectoryLabel.Name = "Label1"
        Me.DirectoryLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DirectoryLabel.Size = New System.Drawing.Size(88, 13)
        Me.DirectoryLabel.TabIndex = 3
        Me.DirectoryLabel.Text = "Nome do grupo:"
        Me.DirectoryLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ListLabel.AutoSize = True
        Me.ListLabel.BackColor = System.Drawing.SystemColors.Control
        Me.ListLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ListLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ListLabel.Location = New System.Drawing.Point(19, 282)
        Me.ListLabel.Name = "Label2"
        Me.ListLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListLabel.Size = New System.Drawing.Size(108, 13)
        Me.ListLabel.TabIndex = 16
        Me.ListLabel.Text = "Ficheiros a sincronizar:"
        Me.SevenZipRadio.AutoSize = True
        Me.SevenZipRadio.BackColor = System.Drawing.SystemColors.Control
        Me.SevenZipRadio.Cursor = System.Windows.Forms.Cursors.Default
        Me.SevenZipRadio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SevenZipRadio.Location = New System.Drawing.Point(144, 130)
        Me.SevenZipRadio.Name = "cRetriever"
        Me.SevenZipRadio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SevenZipRadio.Size = New System.Drawing.Size(231, 17)
        Me.SevenZipRadio.TabIndex = 8
        Me.SevenZipRadio.Text = "Executar cópia de ficheiros directamente para o 7Zip"
        Me.SevenZipRadio.UseVisualStyleBackColor = False
        Me.EditButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EditButton.AutoSize = True
        Me.EditButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.EditButton.BackColor = System.Drawing.SystemColors.Control
        Me.EditButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.EditButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EditButton.Location = New System.Drawing.Point(492, 271)
        Me.EditButton.Margin = New System.Windows.Forms.Padding(1)
        Me.EditButton.MinimumSize = New System.Drawing.Size(60, 0)
        Me.EditButton.Name = "bApagaPastaGravar"
        Me.EditButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EditButton.Size = New System.Drawing.Size(60, 23)
        Me.EditButton.TabIndex = 19
        Me.EditButton.Text = "&Apagar"
        Me.EditButton.UseVisualStyleBackColor = False
        Me.ResetButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ResetButton.AutoSize = True
        Me.ResetButton.BackColor = System.Drawing.SystemColors.Control
        Me.ResetButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.ResetButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ResetButton.Location = New System.Drawing.Point(12, 502)
        Me.ResetButton.Name = "bApagaBaseGravar"
        Me.ResetButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ResetButton.Size = New System.Drawing.Size(48, 23)
        Me.ResetButton.TabIndex = 21
        Me.ResetButton.Text = "&Apagar"
        Me.ResetButton.UseVisualStyleBackColor = False
        Me.ScheduleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ScheduleComboBox.FormattingEnabled = True
        Me.ScheduleComboBox.Location = New System.Drawing.Point(144, 153)
        Me.ScheduleComboBox.Name = "Combo_Compactar"
        Me.ScheduleComboBox.Size = New System.Drawing.Size(72, 21)
        Me.ScheduleComboBox.TabIndex = 10
        Me.ScheduleLabel.AutoSize = True
        Me.ScheduleLabel.BackColor = System.Drawing.SystemColors.Control
        Me.ScheduleLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ScheduleLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ScheduleLabel.Location = New System.Drawing.Point(59, 156)
        Me.ScheduleLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.ScheduleLabel.Name = "Label5"
        Me.ScheduleLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ScheduleLabel.Size = New System.Drawing.Size(81, 13)
        Me.ScheduleLabel.TabIndex = 9
        Me.ScheduleLabel.Text = "Compactação:"
        Me.ScheduleHintLabel.AutoSize = True
        Me.ScheduleHintLabel.BackColor = System.Drawing.SystemColors.Control
        Me.ScheduleHintLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ScheduleHintLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ScheduleHintLabel.Location = New System.Drawing.Point(222, 150)
        Me.ScheduleHintLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.ScheduleHintLabel.Name = "Label7"
        Me.ScheduleHintLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ScheduleHintLabel.Size = New System.Drawing.Size(356, 26)
        Me.ScheduleHintLabel.TabIndex = 11
        Me.ScheduleHintLabel.Text = "(Compactar so para guardar o espaço ocupado nos discos e não aumentar o tempo de " &
    "recuperação)"
        Me.HelpToolTip.SetToolTip(Me.ScheduleHintLabel, "Compactar so para guardar o espaço ocupado nos discos e não aumentar o tempo de r" &
        "ecuperação.")
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.AbortButton
        Me.ClientSize = New System.Drawing.Size(584, 541)
        Me.Controls.Add(Me.CompactCheck)
        Me.Controls.Add(Me.MailCheck)
        Me.Controls.Add(Me.SmtpCheck)
        Me.Controls.Add(Me.ScheduleHintLabel)
        Me.Controls.Add(Me.ScheduleLabel)
        Me.Controls.Add(Me.ScheduleComboBox)
        Me.Controls.Add(Me.ResetButton)
        Me.Controls.Add(Me.EditButton)
        Me.Controls.Add(Me.SevenZipRadio)
        Me.Controls.Add(Me.RarRadio)
        Me.Controls.Add(Me.RemoveButton)
        Me.Controls.Add(Me.AddButton)
        Me.Controls.Add(Me.ProtectCheck)
        Me.Controls.Add(Me.DirectoryTextBox)
        Me.Controls.Add(Me.BrowseButton)
        Me.Controls.Add(Me.NoCompressionRadio)
        Me.Controls.Add(Me.AbortButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.ProfileTree)
        Me.Controls.Add(Me.NameTextBox)
        Me.Controls.Add(Me.HintLabel)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.DirectoryLabel)
        Me.Controls.Add(Me.ListLabel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SettingsForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tipo de backup:"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public HelpToolTip As System.Windows.Forms.ToolTip
    Public WithEvents RarRadio As System.Windows.Forms.RadioButton
    Public WithEvents IconList As System.Windows.Forms.ImageList
    Public WithEvents RemoveButton As System.Windows.Forms.Button
    Public WithEvents AddButton As System.Windows.Forms.Button
    Public WithEvents ProtectCheck As System.Windows.Forms.CheckBox
    Public WithEvents DirectoryTextBox As System.Windows.Forms.TextBox
    Public WithEvents BrowseButton As System.Windows.Forms.Button
    Public WithEvents NoCompressionRadio As System.Windows.Forms.RadioButton
    Public WithEvents AbortButton As System.Windows.Forms.Button
    Public WithEvents SaveButton As System.Windows.Forms.Button
    Public WithEvents ProfileTree As System.Windows.Forms.TreeView
    Public WithEvents NameTextBox As NORRARA.Visual.WinForms.TextBox
    Public WithEvents HintLabel As System.Windows.Forms.Label
    Public WithEvents NameLabel As System.Windows.Forms.Label
    Public WithEvents DirectoryLabel As System.Windows.Forms.Label
    Public WithEvents ListLabel As System.Windows.Forms.Label
    Public WithEvents SevenZipRadio As System.Windows.Forms.RadioButton
    Public WithEvents EditButton As System.Windows.Forms.Button
    Public WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents ScheduleComboBox As System.Windows.Forms.ComboBox
    Public WithEvents ScheduleLabel As System.Windows.Forms.Label
    Public WithEvents ScheduleHintLabel As System.Windows.Forms.Label
    Public WithEvents CompactCheck As System.Windows.Forms.CheckBox
    Public WithEvents SmtpCheck As System.Windows.Forms.CheckBox
    Public WithEvents MailCheck As System.Windows.Forms.CheckBox
End Class
