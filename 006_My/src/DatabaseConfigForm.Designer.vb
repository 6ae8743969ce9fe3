<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DatabaseConfigForm
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'REQUERIDO PELO DESIGNER DO WINDOWS FORM
    Private components As System.ComponentModel.IContainer

    Public WithEvents ConfigSelector As System.Windows.Forms.ComboBox

    Public WithEvents BrowseButton As System.Windows.Forms.Button

    Public WithEvents PathTextBox As System.Windows.Forms.TextBox

    Public WithEvents DescriptionTextBox As System.Windows.Forms.TextBox

    Public WithEvents ClearButton As System.Windows.Forms.Button

    Public WithEvents SaveButton As System.Windows.Forms.Button

    Public WithEvents HostTextBox As System.Windows.Forms.TextBox

    Public WithEvents OUTRA_ESTACAO As System.Windows.Forms.Button

    Public WithEvents DatabaseTypeSelector As System.Windows.Forms.ComboBox

    Public WithEvents MachineSelector As System.Windows.Forms.ComboBox

    Public WithEvents SENHA_ADMINISTRADOR As System.Windows.Forms.TextBox

    Public WithEvents USUARIO_SISTEMA_ADMINISTRADOR As System.Windows.Forms.TextBox

    Public WithEvents SENHA_USUARIO_SISTEMA As System.Windows.Forms.Label

    Public WithEvents Label8 As System.Windows.Forms.Label

    Public WithEvents Label7 As System.Windows.Forms.Label

    Public WithEvents label13 As System.Windows.Forms.Label

    Public WithEvents Label4 As System.Windows.Forms.Label

    Public WithEvents Label3 As System.Windows.Forms.Label

    Public WithEvents Label1 As System.Windows.Forms.Label

    Public WithEvents Label2 As System.Windows.Forms.Label

    Public WithEvents Label6 As System.Windows.Forms.Label

    Public WithEvents SettingsGroup As System.Windows.Forms.GroupBox

    Public WithEvents InfoLabel As System.Windows.Forms.Label

    Public WithEvents TypeLabel As System.Windows.Forms.Label

    Public WithEvents FooterGroup As System.Windows.Forms.GroupBox

    Public WithEvents cmdCancelar As System.Windows.Forms.Button

    Public WithEvents NewConfigButton As System.Windows.Forms.Button

    'OBSERVAÇÃO: O procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DatabaseConfigForm))
        Me.ClearButton = New System.Windows.Forms.Button()
        Me.OUTRA_ESTACAO = New System.Windows.Forms.Button()
        Me.ConfigSelector = New System.Windows.Forms.ComboBox()
        Me.SettingsGroup = New System.Windows.Forms.GroupBox()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.PathTextBox = New System.Windows.Forms.TextBox()
        Me.DescriptionTextBox = New System.Windows.Forms.TextBox()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.HostTextBox = New System.Windows.Forms.TextBox()
        Me.DatabaseTypeSelector = New System.Windows.Forms.ComboBox()
        Me.MachineSelector = New System.Windows.Forms.ComboBox()
        Me.SENHA_ADMINISTRADOR = New System.Windows.Forms.TextBox()
        Me.USUARIO_SISTEMA_ADMINISTRADOR = New System.Windows.Forms.TextBox()
        Me.SENHA_USUARIO_SISTEMA = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.label13 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.TypeLabel = New System.Windows.Forms.Label()
        Me.FooterGroup = New System.Windows.Forms.GroupBox()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.NewConfigButton = New System.Windows.Forms.Button()
        Me.SettingsGroup.SuspendLayout()
        Me.FooterGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'ClearButton
        '
        Me.ClearButton.AutoSize = True
        Me.ClearButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClearButton.BackColor = System.Drawing.SystemColors.Control
        Me.ClearButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.ClearButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ClearButton.Location = New System.Drawing.Point(478, 139)
        Me.ClearButton.MinimumSize = New System.Drawing.Size(75, 24)
        Me.ClearButton.Name = "ClearButton"
        Me.ClearButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ClearButton.Size = New System.Drawing.Size(75, 24)
        Me.ClearButton.TabIndex = 17
        Me.ClearButton.Text = "Procurar..."
        Me.ClearButton.UseVisualStyleBackColor = False
        '
        'OUTRA_ESTACAO
        '
        Me.OUTRA_ESTACAO.AutoSize = True
        Me.OUTRA_ESTACAO.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OUTRA_ESTACAO.BackColor = System.Drawing.SystemColors.Control
        Me.OUTRA_ESTACAO.Cursor = System.Windows.Forms.Cursors.Default
        Me.OUTRA_ESTACAO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OUTRA_ESTACAO.Location = New System.Drawing.Point(12, 12)
        Me.OUTRA_ESTACAO.MinimumSize = New System.Drawing.Size(75, 24)
        Me.OUTRA_ESTACAO.Name = "OUTRA_ESTACAO"
        Me.OUTRA_ESTACAO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OUTRA_ESTACAO.Size = New System.Drawing.Size(95, 24)
        Me.OUTRA_ESTACAO.TabIndex = 0
        Me.OUTRA_ESTACAO.Text = "Outra Estação"
        Me.OUTRA_ESTACAO.UseVisualStyleBackColor = False
        '
        'ConfigSelector
        '
        Me.ConfigSelector.BackColor = System.Drawing.SystemColors.Window
        Me.ConfigSelector.Cursor = System.Windows.Forms.Cursors.Default
        Me.ConfigSelector.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ConfigSelector.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ConfigSelector.Location = New System.Drawing.Point(136, 54)
        Me.ConfigSelector.Name = "ConfigSelector"
        Me.ConfigSelector.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ConfigSelector.Size = New System.Drawing.Size(370, 21)
        Me.ConfigSelector.TabIndex = 2
        '
        'SettingsGroup
        '
        Me.SettingsGroup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SettingsGroup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SettingsGroup.BackColor = System.Drawing.SystemColors.Control
        Me.SettingsGroup.Controls.Add(Me.BrowseButton)
        Me.SettingsGroup.Controls.Add(Me.PathTextBox)
        Me.SettingsGroup.Controls.Add(Me.DescriptionTextBox)
        Me.SettingsGroup.Controls.Add(Me.ClearButton)
        Me.SettingsGroup.Controls.Add(Me.SaveButton)
        Me.SettingsGroup.Controls.Add(Me.HostTextBox)
        Me.SettingsGroup.Controls.Add(Me.DatabaseTypeSelector)
        Me.SettingsGroup.Controls.Add(Me.MachineSelector)
        Me.SettingsGroup.Controls.Add(Me.SENHA_ADMINISTRADOR)
        Me.SettingsGroup.Controls.Add(Me.USUARIO_SISTEMA_ADMINISTRADOR)
        Me.SettingsGroup.Controls.Add(Me.SENHA_USUARIO_SISTEMA)
        Me.SettingsGroup.Controls.Add(Me.Label8)
        Me.SettingsGroup.Controls.Add(Me.Label7)
        Me.SettingsGroup.Controls.Add(Me.label13)
        Me.SettingsGroup.Controls.Add(Me.Label4)
        Me.SettingsGroup.Controls.Add(Me.Label3)
        Me.SettingsGroup.Controls.Add(Me.Label1)
        Me.SettingsGroup.Controls.Add(Me.Label2)
        Me.SettingsGroup.Controls.Add(Me.Label6)
        Me.SettingsGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SettingsGroup.Location = New System.Drawing.Point(12, 81)
        Me.SettingsGroup.Name = "SettingsGroup"
        Me.SettingsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.SettingsGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SettingsGroup.Size = New System.Drawing.Size(620, 223)
        Me.SettingsGroup.TabIndex = 3
        Me.SettingsGroup.TabStop = False
        '
        'BrowseButton
        '
        Me.BrowseButton.BackColor = System.Drawing.SystemColors.Control
        Me.BrowseButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.BrowseButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BrowseButton.Location = New System.Drawing.Point(588, 75)
        Me.BrowseButton.Margin = New System.Windows.Forms.Padding(0, 3, 6, 3)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BrowseButton.Size = New System.Drawing.Size(21, 21)
        Me.BrowseButton.TabIndex = 9
        Me.BrowseButton.UseVisualStyleBackColor = False
        '
        'PathTextBox
        '
        Me.PathTextBox.AcceptsReturn = True
        Me.PathTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PathTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PathTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PathTextBox.Location = New System.Drawing.Point(124, 76)
        Me.PathTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.PathTextBox.MaxLength = 500
        Me.PathTextBox.Name = "PathTextBox"
        Me.PathTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PathTextBox.Size = New System.Drawing.Size(461, 20)
        Me.PathTextBox.TabIndex = 8
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.AcceptsReturn = True
        Me.DescriptionTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DescriptionTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DescriptionTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DescriptionTextBox.Location = New System.Drawing.Point(124, 29)
        Me.DescriptionTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.DescriptionTextBox.MaxLength = 500
        Me.DescriptionTextBox.Name = "DescriptionTextBox"
        Me.DescriptionTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DescriptionTextBox.Size = New System.Drawing.Size(485, 20)
        Me.DescriptionTextBox.TabIndex = 2
        '
        'SaveButton
        '
        Me.SaveButton.AutoSize = True
        Me.SaveButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SaveButton.BackColor = System.Drawing.SystemColors.Control
        Me.SaveButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.SaveButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SaveButton.Location = New System.Drawing.Point(397, 139)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(75, 24)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SaveButton.Size = New System.Drawing.Size(75, 24)
        Me.SaveButton.TabIndex = 16
        Me.SaveButton.Text = ResourceStrings.Lookup(735101574)
        Me.SaveButton.UseVisualStyleBackColor = False
        '
        'HostTextBox
        '
        Me.HostTextBox.AcceptsReturn = True
        Me.HostTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.HostTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.HostTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HostTextBox.Location = New System.Drawing.Point(397, 53)
        Me.HostTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.HostTextBox.MaxLength = 50
        Me.HostTextBox.Name = "HostTextBox"
        Me.HostTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HostTextBox.Size = New System.Drawing.Size(212, 20)
        Me.HostTextBox.TabIndex = 6
        '
        'DatabaseTypeSelector
        '
        Me.DatabaseTypeSelector.BackColor = System.Drawing.SystemColors.Window
        Me.DatabaseTypeSelector.Cursor = System.Windows.Forms.Cursors.Default
        Me.DatabaseTypeSelector.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DatabaseTypeSelector.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DatabaseTypeSelector.Location = New System.Drawing.Point(124, 52)
        Me.DatabaseTypeSelector.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.DatabaseTypeSelector.Name = "DatabaseTypeSelector"
        Me.DatabaseTypeSelector.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DatabaseTypeSelector.Size = New System.Drawing.Size(214, 21)
        Me.DatabaseTypeSelector.TabIndex = 4
        '
        'MachineSelector
        '
        Me.MachineSelector.BackColor = System.Drawing.SystemColors.Window
        Me.MachineSelector.Cursor = System.Windows.Forms.Cursors.Default
        Me.MachineSelector.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MachineSelector.Location = New System.Drawing.Point(124, 99)
        Me.MachineSelector.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.MachineSelector.Name = "MachineSelector"
        Me.MachineSelector.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MachineSelector.Size = New System.Drawing.Size(461, 21)
        Me.MachineSelector.TabIndex = 11
        Me.MachineSelector.Text = "MachineSelector"
        '
        'SENHA_ADMINISTRADOR
        '
        Me.SENHA_ADMINISTRADOR.AcceptsReturn = True
        Me.SENHA_ADMINISTRADOR.BackColor = System.Drawing.SystemColors.Window
        Me.SENHA_ADMINISTRADOR.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SENHA_ADMINISTRADOR.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SENHA_ADMINISTRADOR.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.SENHA_ADMINISTRADOR.Location = New System.Drawing.Point(124, 146)
        Me.SENHA_ADMINISTRADOR.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.SENHA_ADMINISTRADOR.MaxLength = 50
        Me.SENHA_ADMINISTRADOR.Name = "SENHA_ADMINISTRADOR"
        Me.SENHA_ADMINISTRADOR.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.SENHA_ADMINISTRADOR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SENHA_ADMINISTRADOR.Size = New System.Drawing.Size(157, 20)
        Me.SENHA_ADMINISTRADOR.TabIndex = 15
        '
        'USUARIO_SISTEMA_ADMINISTRADOR
        '
        Me.USUARIO_SISTEMA_ADMINISTRADOR.AcceptsReturn = True
        Me.USUARIO_SISTEMA_ADMINISTRADOR.BackColor = System.Drawing.SystemColors.Window
        Me.USUARIO_SISTEMA_ADMINISTRADOR.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.USUARIO_SISTEMA_ADMINISTRADOR.ForeColor = System.Drawing.SystemColors.WindowText
        Me.USUARIO_SISTEMA_ADMINISTRADOR.Location = New System.Drawing.Point(124, 123)
        Me.USUARIO_SISTEMA_ADMINISTRADOR.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.USUARIO_SISTEMA_ADMINISTRADOR.MaxLength = 50
        Me.USUARIO_SISTEMA_ADMINISTRADOR.Name = "USUARIO_SISTEMA_ADMINISTRADOR"
        Me.USUARIO_SISTEMA_ADMINISTRADOR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.USUARIO_SISTEMA_ADMINISTRADOR.Size = New System.Drawing.Size(157, 20)
        Me.USUARIO_SISTEMA_ADMINISTRADOR.TabIndex = 13
        '
        'SENHA_USUARIO_SISTEMA
        '
        Me.SENHA_USUARIO_SISTEMA.AutoSize = True
        Me.SENHA_USUARIO_SISTEMA.BackColor = System.Drawing.SystemColors.Control
        Me.SENHA_USUARIO_SISTEMA.Cursor = System.Windows.Forms.Cursors.Default
        Me.SENHA_USUARIO_SISTEMA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SENHA_USUARIO_SISTEMA.Location = New System.Drawing.Point(34, 79)
        Me.SENHA_USUARIO_SISTEMA.Margin = New System.Windows.Forms.Padding(0)
        Me.SENHA_USUARIO_SISTEMA.Name = "SENHA_USUARIO_SISTEMA"
        Me.SENHA_USUARIO_SISTEMA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SENHA_USUARIO_SISTEMA.Size = New System.Drawing.Size(87, 13)
        Me.SENHA_USUARIO_SISTEMA.TabIndex = 7
        Me.SENHA_USUARIO_SISTEMA.Text = "Base de Dados :"
        Me.SENHA_USUARIO_SISTEMA.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(66, 32)
        Me.Label8.Margin = New System.Windows.Forms.Padding(0)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(55, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Razão Social :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.Color.Gray
        Me.Label7.Location = New System.Drawing.Point(121, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(55, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Razão Social :"
        '
        'label13
        '
        Me.label13.AutoSize = True
        Me.label13.BackColor = System.Drawing.SystemColors.Control
        Me.label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label13.Location = New System.Drawing.Point(44, 56)
        Me.label13.Margin = New System.Windows.Forms.Padding(0)
        Me.label13.Name = "label13"
        Me.label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label13.Size = New System.Drawing.Size(77, 13)
        Me.label13.TabIndex = 3
        Me.label13.Text = "Tipo Base DAdos :"
        Me.label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(7, 102)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(114, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Sistema operacional :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(348, 56)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Arquivo :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(83, 149)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Senha:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(78, 126)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(43, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Usuário:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.Color.Gray
        Me.Label6.Location = New System.Drawing.Point(37, 178)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 12, 3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(547, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Para bases Sqlserver o usuário e senha de Administrador é o sa ,  já para o Fireb" & _
    "rid é SYSDBA com senha masterkey ..."
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'InfoLabel
        '
        Me.InfoLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InfoLabel.BackColor = System.Drawing.SystemColors.Control
        Me.InfoLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.InfoLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.InfoLabel.Location = New System.Drawing.Point(12, 9)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.InfoLabel.Size = New System.Drawing.Size(620, 42)
        Me.InfoLabel.TabIndex = 0
        Me.InfoLabel.Text = "Informe os dados da nova base de dados :"
        '
        'TypeLabel
        '
        Me.TypeLabel.AutoSize = True
        Me.TypeLabel.BackColor = System.Drawing.SystemColors.Control
        Me.TypeLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.TypeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TypeLabel.Location = New System.Drawing.Point(17, 57)
        Me.TypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeLabel.Name = "TypeLabel"
        Me.TypeLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TypeLabel.Size = New System.Drawing.Size(116, 13)
        Me.TypeLabel.TabIndex = 1
        Me.TypeLabel.Text = "Descrição da empresa :"
        Me.TypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FooterGroup
        '
        Me.FooterGroup.Controls.Add(Me.NewConfigButton)
        Me.FooterGroup.Controls.Add(Me.cmdCancelar)
        Me.FooterGroup.Controls.Add(Me.OUTRA_ESTACAO)
        Me.FooterGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FooterGroup.Location = New System.Drawing.Point(0, 310)
        Me.FooterGroup.Name = "FooterGroup"
        Me.FooterGroup.Size = New System.Drawing.Size(644, 42)
        Me.FooterGroup.TabIndex = 4
        Me.FooterGroup.TabStop = False
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancelar.AutoSize = True
        Me.cmdCancelar.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancelar.Location = New System.Drawing.Point(578, 12)
        Me.cmdCancelar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(60, 24)
        Me.cmdCancelar.TabIndex = 1
        Me.cmdCancelar.Text = "Fechar"
        Me.cmdCancelar.UseVisualStyleBackColor = True
        '
        'NewConfigButton
        '
        Me.NewConfigButton.AutoSize = True
        Me.NewConfigButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.NewConfigButton.BackColor = System.Drawing.SystemColors.Control
        Me.NewConfigButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.NewConfigButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NewConfigButton.Location = New System.Drawing.Point(113, 12)
        Me.NewConfigButton.MinimumSize = New System.Drawing.Size(75, 24)
        Me.NewConfigButton.Name = "NewConfigButton"
        Me.NewConfigButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NewConfigButton.Size = New System.Drawing.Size(136, 24)
        Me.NewConfigButton.TabIndex = 2
        Me.NewConfigButton.TabStop = False
        Me.NewConfigButton.Text = "Criar Nova Empresa"
        Me.NewConfigButton.UseVisualStyleBackColor = False
        '
        'DatabaseConfigForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancelar
        Me.ClientSize = New System.Drawing.Size(644, 352)
        Me.Controls.Add(Me.FooterGroup)
        Me.Controls.Add(Me.SettingsGroup)
        Me.Controls.Add(Me.ConfigSelector)
        Me.Controls.Add(Me.InfoLabel)
        Me.Controls.Add(Me.TypeLabel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DatabaseConfigForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Empresa"
        Me.SettingsGroup.ResumeLayout(False)
        Me.SettingsGroup.PerformLayout()
        Me.FooterGroup.ResumeLayout(False)
        Me.FooterGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
