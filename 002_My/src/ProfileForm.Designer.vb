<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProfileForm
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

    Public _toolTip As System.Windows.Forms.ToolTip
    Public WithEvents CompressRadio As System.Windows.Forms.RadioButton
    Public WithEvents IconImageList As System.Windows.Forms.ImageList
    Public WithEvents RemoveButton As System.Windows.Forms.Button
    Public WithEvents AddMenuButton As System.Windows.Forms.Button
    Public WithEvents EnabledCheckBox As System.Windows.Forms.CheckBox
    Public WithEvents FolderTextBox As System.Windows.Forms.TextBox
    Public WithEvents BrowseFolderButton As System.Windows.Forms.Button
    Public WithEvents DefaultRadio As System.Windows.Forms.RadioButton
    Public WithEvents CloseButton As System.Windows.Forms.Button
    Public WithEvents OkButton As System.Windows.Forms.Button
    Public WithEvents DestinationTree As System.Windows.Forms.TreeView
    Public WithEvents NameTextBox As NORRARA.Visual.TextBox
    Public WithEvents DescriptionLabel As System.Windows.Forms.Label
    Public WithEvents NameLabel As System.Windows.Forms.Label
    Public WithEvents ServerLabel As System.Windows.Forms.Label
    Public WithEvents TypeLabel As System.Windows.Forms.Label
    Public WithEvents SevenZipRadio As System.Windows.Forms.RadioButton
    Public WithEvents EditButton As System.Windows.Forms.Button
    Public WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents TimeCombo As System.Windows.Forms.ComboBox
    Public WithEvents ScheduleLabel As System.Windows.Forms.Label
    Public WithEvents HelpLabel As System.Windows.Forms.Label
    Public WithEvents ActiveCheckBox As System.Windows.Forms.CheckBox
    Public WithEvents ConfirmCheckBox As System.Windows.Forms.CheckBox
    Public WithEvents EnableComboCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DatabaseTypeCombo As System.Windows.Forms.ComboBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProfileForm))
        Me._toolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BrowseFolderButton = New System.Windows.Forms.Button()
        Me.ConfirmCheckBox = New System.Windows.Forms.CheckBox()
        Me.ActiveCheckBox = New System.Windows.Forms.CheckBox()
        Me.HelpLabel = New System.Windows.Forms.Label()
        Me.EnableComboCheckBox = New System.Windows.Forms.CheckBox()
        Me.RemoveButton = New System.Windows.Forms.Button()
        Me.AddMenuButton = New System.Windows.Forms.Button()
        Me.CompressRadio = New System.Windows.Forms.RadioButton()
        Me.IconImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.EnabledCheckBox = New System.Windows.Forms.CheckBox()
        Me.FolderTextBox = New System.Windows.Forms.TextBox()
        Me.DefaultRadio = New System.Windows.Forms.RadioButton()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.DestinationTree = New System.Windows.Forms.TreeView()
        Me.NameTextBox = New NORRARA.Visual.TextBox()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.ServerLabel = New System.Windows.Forms.Label()
        Me.TypeLabel = New System.Windows.Forms.Label()
        Me.SevenZipRadio = New System.Windows.Forms.RadioButton()
        Me.EditButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.TimeCombo = New System.Windows.Forms.ComboBox()
        Me.ScheduleLabel = New System.Windows.Forms.Label()
        Me.DatabaseTypeCombo = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'BrowseFolderButton
        '
        Me.BrowseFolderButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowseFolderButton.AutoSize = True
        Me.BrowseFolderButton.BackColor = System.Drawing.SystemColors.Control
        Me.BrowseFolderButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.BrowseFolderButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BrowseFolderButton.Location = New System.Drawing.Point(528, 38)
        Me.BrowseFolderButton.Name = "BrowseFolderButton"
        Me.BrowseFolderButton.Padding = New System.Windows.Forms.Padding(3)
        Me.BrowseFolderButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BrowseFolderButton.Size = New System.Drawing.Size(44, 44)
        Me.BrowseFolderButton.TabIndex = 5
        Me.BrowseFolderButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._toolTip.SetToolTip(Me.BrowseFolderButton, "nf_Salva_Text_Ajuda")
        Me.BrowseFolderButton.UseVisualStyleBackColor = False
        '
        'ConfirmCheckBox
        '
        Me.ConfirmCheckBox.AutoSize = True
        Me.ConfirmCheckBox.BackColor = System.Drawing.SystemColors.Control
        Me.ConfirmCheckBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.ConfirmCheckBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ConfirmCheckBox.Location = New System.Drawing.Point(144, 243)
        Me.ConfirmCheckBox.Name = "ConfirmCheckBox"
        Me.ConfirmCheckBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ConfirmCheckBox.Size = New System.Drawing.Size(273, 17)
        Me.ConfirmCheckBox.TabIndex = 15
        Me.ConfirmCheckBox.Text = "nf_Salva_Text_EnviarCopia"
        Me._toolTip.SetToolTip(Me.ConfirmCheckBox, resources.GetString("btnResEnviarCopia.ToolTip"))
        Me.ConfirmCheckBox.UseVisualStyleBackColor = False
        '
        'ActiveCheckBox
        '
        Me.ActiveCheckBox.AutoSize = True
        Me.ActiveCheckBox.BackColor = System.Drawing.SystemColors.Control
        Me.ActiveCheckBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.ActiveCheckBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ActiveCheckBox.Location = New System.Drawing.Point(144, 266)
        Me.ActiveCheckBox.Name = "ActiveCheckBox"
        Me.ActiveCheckBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ActiveCheckBox.Size = New System.Drawing.Size(333, 17)
        Me.ActiveCheckBox.TabIndex = 16
        Me.ActiveCheckBox.Text = "nf_Salva_Text_SmtpCopyAtivo"
        Me._toolTip.SetToolTip(Me.ActiveCheckBox, "sv_CptIpt_CopiarSmtpAtivoToolTip")
        Me.ActiveCheckBox.UseVisualStyleBackColor = False
        '
        'HelpLabel
        '
        Me.HelpLabel.AutoSize = True
        Me.HelpLabel.BackColor = System.Drawing.SystemColors.Control
        Me.HelpLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpLabel.Location = New System.Drawing.Point(222, 150)
        Me.HelpLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.HelpLabel.Name = "HelpLabel"
        Me.HelpLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpLabel.Size = New System.Drawing.Size(353, 39)
        Me.HelpLabel.TabIndex = 11
        Me.HelpLabel.Text = "nf_Salva_Text_Zip"
        Me._toolTip.SetToolTip(Me.HelpLabel, "nf_Salva_Text_ZipToolTip")
        '
        'EnableComboCheckBox
        '
        Me.EnableComboCheckBox.AutoSize = True
        Me.EnableComboCheckBox.BackColor = System.Drawing.SystemColors.Control
        Me.EnableComboCheckBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.EnableComboCheckBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EnableComboCheckBox.Location = New System.Drawing.Point(144, 220)
        Me.EnableComboCheckBox.Name = "EnableComboCheckBox"
        Me.EnableComboCheckBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnableComboCheckBox.Size = New System.Drawing.Size(355, 17)
        Me.EnableComboCheckBox.TabIndex = 13
        Me.EnableComboCheckBox.Text = "nf_Salva_Text_CptComp"
        Me._toolTip.SetToolTip(Me.EnableComboCheckBox, "nf_Salva_Text_CptCompToolTip")
        Me.EnableComboCheckBox.UseVisualStyleBackColor = False
        '
        'RemoveButton
        '
        Me.RemoveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RemoveButton.AutoSize = True
        Me.RemoveButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.RemoveButton.BackColor = System.Drawing.SystemColors.Control
        Me.RemoveButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.RemoveButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RemoveButton.Location = New System.Drawing.Point(430, 286)
        Me.RemoveButton.Margin = New System.Windows.Forms.Padding(1)
        Me.RemoveButton.MinimumSize = New System.Drawing.Size(60, 0)
        Me.RemoveButton.Name = "RemoveButton"
        Me.RemoveButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RemoveButton.Size = New System.Drawing.Size(60, 23)
        Me.RemoveButton.TabIndex = 19
        Me.RemoveButton.Text = "FTP"
        Me.RemoveButton.UseVisualStyleBackColor = False
        '
        'AddMenuButton
        '
        Me.AddMenuButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddMenuButton.AutoSize = True
        Me.AddMenuButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AddMenuButton.BackColor = System.Drawing.SystemColors.Control
        Me.AddMenuButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.AddMenuButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AddMenuButton.Location = New System.Drawing.Point(353, 286)
        Me.AddMenuButton.Margin = New System.Windows.Forms.Padding(0)
        Me.AddMenuButton.MinimumSize = New System.Drawing.Size(60, 0)
        Me.AddMenuButton.Name = "AddMenuButton"
        Me.AddMenuButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AddMenuButton.Size = New System.Drawing.Size(76, 23)
        Me.AddMenuButton.TabIndex = 18
        Me.AddMenuButton.Text = "Pasta"
        Me.AddMenuButton.UseVisualStyleBackColor = False
        '
        'CompressRadio
        '
        Me.CompressRadio.AutoSize = True
        Me.CompressRadio.BackColor = System.Drawing.SystemColors.Control
        Me.CompressRadio.Cursor = System.Windows.Forms.Cursors.Default
        Me.CompressRadio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CompressRadio.Location = New System.Drawing.Point(144, 110)
        Me.CompressRadio.Name = "CompressRadio"
        Me.CompressRadio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CompressRadio.Size = New System.Drawing.Size(259, 17)
        Me.CompressRadio.TabIndex = 7
        Me.CompressRadio.Text = "nf_Salva_Text_Comprimir"
        Me.CompressRadio.UseVisualStyleBackColor = False
        '
        'IconImageList
        '
        Me.IconImageList.ImageStream = CType(resources.GetObject("ImgLst_Salvar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IconImageList.TransparentColor = System.Drawing.Color.Empty
        Me.IconImageList.Images.SetKeyName(0, "folder")
        Me.IconImageList.Images.SetKeyName(1, "Pasta")
        Me.IconImageList.Images.SetKeyName(2, "database")
        '
        'EnabledCheckBox
        '
        Me.EnabledCheckBox.AutoSize = True
        Me.EnabledCheckBox.BackColor = System.Drawing.SystemColors.Control
        Me.EnabledCheckBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.EnabledCheckBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EnabledCheckBox.Location = New System.Drawing.Point(144, 12)
        Me.EnabledCheckBox.Name = "EnabledCheckBox"
        Me.EnabledCheckBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnabledCheckBox.Size = New System.Drawing.Size(110, 17)
        Me.EnabledCheckBox.TabIndex = 0
        Me.EnabledCheckBox.Text = "nf_Salva_Text_Ativo"
        Me.EnabledCheckBox.UseVisualStyleBackColor = False
        '
        'FolderTextBox
        '
        Me.FolderTextBox.AcceptsReturn = True
        Me.FolderTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FolderTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FolderTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FolderTextBox.Location = New System.Drawing.Point(144, 61)
        Me.FolderTextBox.Name = "FolderTextBox"
        Me.FolderTextBox.ReadOnly = True
        Me.FolderTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FolderTextBox.Size = New System.Drawing.Size(374, 20)
        Me.FolderTextBox.TabIndex = 4
        Me.FolderTextBox.TabStop = False
        '
        'DefaultRadio
        '
        Me.DefaultRadio.AutoSize = True
        Me.DefaultRadio.BackColor = System.Drawing.SystemColors.Control
        Me.DefaultRadio.Checked = True
        Me.DefaultRadio.Cursor = System.Windows.Forms.Cursors.Default
        Me.DefaultRadio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DefaultRadio.Location = New System.Drawing.Point(144, 87)
        Me.DefaultRadio.Name = "DefaultRadio"
        Me.DefaultRadio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DefaultRadio.Size = New System.Drawing.Size(345, 17)
        Me.DefaultRadio.TabIndex = 6
        Me.DefaultRadio.TabStop = True
        Me.DefaultRadio.Text = "nf_Salva_Text_Destino"
        Me.DefaultRadio.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CloseButton.AutoSize = True
        Me.CloseButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CloseButton.BackColor = System.Drawing.SystemColors.Control
        Me.CloseButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CloseButton.Location = New System.Drawing.Point(295, 502)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(100, 30)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CloseButton.Size = New System.Drawing.Size(100, 30)
        Me.CloseButton.TabIndex = 24
        Me.CloseButton.Text = "Cancel"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'OkButton
        '
        Me.OkButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.OkButton.AutoSize = True
        Me.OkButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OkButton.BackColor = System.Drawing.SystemColors.Control
        Me.OkButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OkButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OkButton.Location = New System.Drawing.Point(189, 502)
        Me.OkButton.MinimumSize = New System.Drawing.Size(100, 30)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OkButton.Size = New System.Drawing.Size(100, 30)
        Me.OkButton.TabIndex = 23
        Me.OkButton.Text = "OK"
        Me.OkButton.UseVisualStyleBackColor = False
        '
        'DestinationTree
        '
        Me.DestinationTree.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DestinationTree.HideSelection = False
        Me.DestinationTree.Indent = 1
        Me.DestinationTree.Location = New System.Drawing.Point(12, 313)
        Me.DestinationTree.Name = "DestinationTree"
        Me.DestinationTree.Size = New System.Drawing.Size(560, 183)
        Me.DestinationTree.TabIndex = 21
        '
        'NameTextBox
        '
        Me.NameTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NameTextBox.CaracterEspecialPermitir = ""
        Me.NameTextBox.Location = New System.Drawing.Point(144, 35)
        Me.NameTextBox.MaxLength = 50
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(374, 20)
        Me.NameTextBox.TabIndex = 2
        Me.NameTextBox.TipoDados = NORRARA.Visual.TiposDados.Texto
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.BackColor = System.Drawing.SystemColors.Control
        Me.DescriptionLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.DescriptionLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DescriptionLabel.Location = New System.Drawing.Point(61, 198)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(6)
        Me.DescriptionLabel.Name = "DescriptionLabel"
        Me.DescriptionLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DescriptionLabel.Size = New System.Drawing.Size(473, 13)
        Me.DescriptionLabel.TabIndex = 12
        Me.DescriptionLabel.Text = "nf_Salva_Text_Destino_descricao"
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.BackColor = System.Drawing.SystemColors.Control
        Me.NameLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.NameLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NameLabel.Location = New System.Drawing.Point(50, 38)
        Me.NameLabel.Name = "NameLabel"
        Me.NameLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NameLabel.Size = New System.Drawing.Size(90, 13)
        Me.NameLabel.TabIndex = 1
        Me.NameLabel.Text = "nf_Salva_Text_Nome"
        Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ServerLabel
        '
        Me.ServerLabel.AutoSize = True
        Me.ServerLabel.BackColor = System.Drawing.SystemColors.Control
        Me.ServerLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ServerLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ServerLabel.Location = New System.Drawing.Point(50, 64)
        Me.ServerLabel.Name = "ServerLabel"
        Me.ServerLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ServerLabel.Size = New System.Drawing.Size(88, 13)
        Me.ServerLabel.TabIndex = 3
        Me.ServerLabel.Text = "nf_Salva_Text_Pasta"
        Me.ServerLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TypeLabel
        '
        Me.TypeLabel.AutoSize = True
        Me.TypeLabel.BackColor = System.Drawing.SystemColors.Control
        Me.TypeLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.TypeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TypeLabel.Location = New System.Drawing.Point(19, 297)
        Me.TypeLabel.Name = "TypeLabel"
        Me.TypeLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TypeLabel.Size = New System.Drawing.Size(108, 13)
        Me.TypeLabel.TabIndex = 17
        Me.TypeLabel.Text = "nf_Salva_Text_ListaPastaDestino"
        '
        'SevenZipRadio
        '
        Me.SevenZipRadio.AutoSize = True
        Me.SevenZipRadio.BackColor = System.Drawing.SystemColors.Control
        Me.SevenZipRadio.Cursor = System.Windows.Forms.Cursors.Default
        Me.SevenZipRadio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SevenZipRadio.Location = New System.Drawing.Point(144, 130)
        Me.SevenZipRadio.Name = "SevenZipRadio"
        Me.SevenZipRadio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SevenZipRadio.Size = New System.Drawing.Size(231, 17)
        Me.SevenZipRadio.TabIndex = 8
        Me.SevenZipRadio.Text = "nf_Salva_Text_Email"
        Me.SevenZipRadio.UseVisualStyleBackColor = False
        '
        'EditButton
        '
        Me.EditButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EditButton.AutoSize = True
        Me.EditButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.EditButton.BackColor = System.Drawing.SystemColors.Control
        Me.EditButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.EditButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EditButton.Location = New System.Drawing.Point(492, 286)
        Me.EditButton.Margin = New System.Windows.Forms.Padding(1)
        Me.EditButton.MinimumSize = New System.Drawing.Size(60, 0)
        Me.EditButton.Name = "EditButton"
        Me.EditButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EditButton.Size = New System.Drawing.Size(60, 23)
        Me.EditButton.TabIndex = 20
        Me.EditButton.Text = "nf_Salva_Text_Conf"
        Me.EditButton.UseVisualStyleBackColor = False
        '
        'DeleteButton
        '
        Me.DeleteButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.DeleteButton.AutoSize = True
        Me.DeleteButton.BackColor = System.Drawing.SystemColors.Control
        Me.DeleteButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.DeleteButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DeleteButton.Location = New System.Drawing.Point(12, 502)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DeleteButton.Size = New System.Drawing.Size(48, 23)
        Me.DeleteButton.TabIndex = 22
        Me.DeleteButton.Text = "Teste"
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'TimeCombo
        '
        Me.TimeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TimeCombo.FormattingEnabled = True
        Me.TimeCombo.Location = New System.Drawing.Point(144, 153)
        Me.TimeCombo.Name = "TimeCombo"
        Me.TimeCombo.Size = New System.Drawing.Size(72, 21)
        Me.TimeCombo.TabIndex = 10
        '
        'ScheduleLabel
        '
        Me.ScheduleLabel.AutoSize = True
        Me.ScheduleLabel.BackColor = System.Drawing.SystemColors.Control
        Me.ScheduleLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ScheduleLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ScheduleLabel.Location = New System.Drawing.Point(59, 156)
        Me.ScheduleLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.ScheduleLabel.Name = "ScheduleLabel"
        Me.ScheduleLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ScheduleLabel.Size = New System.Drawing.Size(81, 13)
        Me.ScheduleLabel.TabIndex = 9
        Me.ScheduleLabel.Text = "nf_Salva_Text_Hora"
        '
        'DatabaseTypeCombo
        '
        Me.DatabaseTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DatabaseTypeCombo.FormattingEnabled = True
        Me.DatabaseTypeCombo.Location = New System.Drawing.Point(505, 218)
        Me.DatabaseTypeCombo.Name = "DatabaseTypeCombo"
        Me.DatabaseTypeCombo.Size = New System.Drawing.Size(67, 21)
        Me.DatabaseTypeCombo.TabIndex = 14
        '
        'ProfileForm
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(584, 541)
        Me.Controls.Add(Me.DatabaseTypeCombo)
        Me.Controls.Add(Me.ActiveCheckBox)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ConfirmCheckBox)
        Me.Controls.Add(Me.HelpLabel)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.TimeCombo)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.EditButton)
        Me.Controls.Add(Me.SevenZipRadio)
        Me.Controls.Add(Me.EnabledCheckBox)
        Me.Controls.Add(Me.CompressRadio)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.DestinationTree)
        Me.Controls.Add(Me.NameTextBox)
        Me.Controls.Add(Me.ServerLabel)
        Me.Controls.Add(Me.DefaultRadio)
        Me.Controls.Add(Me.TypeLabel)
        Me.Controls.Add(Me.ScheduleLabel)
        Me.Controls.Add(Me.RemoveButton)
        Me.Controls.Add(Me.FolderTextBox)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.Controls.Add(Me.AddMenuButton)
        Me.Controls.Add(Me.BrowseFolderButton)
        Me.Controls.Add(Me.EnableComboCheckBox)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProfileForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "nf_Salva_Text_Titulo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
