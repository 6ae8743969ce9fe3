<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DatabaseConnectionForm
#Region " Código gerado pelo Windows Form Designer "

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (Me.components Is Nothing) Then
                Me.components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public HelpToolTip As System.Windows.Forms.ToolTip

    Public WithEvents Icons As System.Windows.Forms.ImageList
    Public WithEvents AliasEnabledCheck As System.Windows.Forms.CheckBox
    Public WithEvents CloseButton As System.Windows.Forms.Button
    Public WithEvents SaveButton As System.Windows.Forms.Button
    Public WithEvents DeleteButton As System.Windows.Forms.Button
    Public WithEvents AliasTextBox As System.Windows.Forms.TextBox
    Public WithEvents AliasCaption As System.Windows.Forms.Label
    Public WithEvents ServerTextBox As System.Windows.Forms.TextBox
    Public WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Public WithEvents ServerLabel As System.Windows.Forms.Label
    Public WithEvents PasswordLabel As System.Windows.Forms.Label
    Friend WithEvents DatabaseGroup As System.Windows.Forms.GroupBox
    Public WithEvents LabelTextBox As NORRARA.Visual.TextBox
    Public WithEvents DataTypeLabel As System.Windows.Forms.Label
    Friend WithEvents TimeCombo As System.Windows.Forms.ComboBox
    Public WithEvents TimeLabel As System.Windows.Forms.Label
    Public WithEvents InfoLabel As System.Windows.Forms.Label
    Public WithEvents ServerCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TestButton As System.Windows.Forms.Button
    Public WithEvents TypeLabel As System.Windows.Forms.Label
    Friend WithEvents TypeCombo As System.Windows.Forms.ComboBox
    Public WithEvents UseDefaultCheck As System.Windows.Forms.CheckBox
    Public WithEvents UserHint As System.Windows.Forms.Label
    Public WithEvents CharSetTextBox As System.Windows.Forms.TextBox
    Public WithEvents CharSetLabel As System.Windows.Forms.Label
    Public WithEvents DatabaseHint As System.Windows.Forms.Label
    Public WithEvents ExtraTextBox As System.Windows.Forms.TextBox
    Public WithEvents ExtraLabel As System.Windows.Forms.Label
    Friend WithEvents AliasGroup As System.Windows.Forms.GroupBox
    Public WithEvents AliasHint As System.Windows.Forms.Label
    Public WithEvents AliasCharSetBox As System.Windows.Forms.TextBox
    Public WithEvents PasswordCaption As System.Windows.Forms.Label
    Public WithEvents ShowPasswordCheck As System.Windows.Forms.CheckBox
    Public WithEvents AliasTypeLabel As System.Windows.Forms.Label
    Friend WithEvents AliasTypeCombo As System.Windows.Forms.ComboBox
    Public WithEvents AliasServerBox As System.Windows.Forms.TextBox
    Public WithEvents AliasUserBoxPrimary As System.Windows.Forms.TextBox
    Public WithEvents AliasPasswordLabel As System.Windows.Forms.Label
    Public WithEvents AliasUserLabel As System.Windows.Forms.Label
    Public WithEvents AliasServerLabel As System.Windows.Forms.Label
    Public WithEvents AliasPasswordBox As System.Windows.Forms.TextBox
    Public WithEvents AliasDatabaseBox As System.Windows.Forms.TextBox
    Public WithEvents DatabaseLabel As System.Windows.Forms.Label
    Public WithEvents DatabaseBox As System.Windows.Forms.TextBox
    Public WithEvents AliasDatabaseLabel As System.Windows.Forms.Label
    Public WithEvents CaseSensitiveCheck As System.Windows.Forms.CheckBox
    Public WithEvents AliasCaseSensitiveCheck As System.Windows.Forms.CheckBox
    Public WithEvents AliasOptionCheck As System.Windows.Forms.CheckBox

    '	NOTA: O procedimento a seguir é exigido pelo Windows Form Designer
    '	Pode ser modificado utilizando o Windows Form Designer. 
    '	Não o modifique utilizando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DatabaseConnectionForm))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.ServerCheckBox = New System.Windows.Forms.CheckBox()
        Me.UseDefaultCheck = New System.Windows.Forms.CheckBox()
        Me.ShowPasswordCheck = New System.Windows.Forms.CheckBox()
        Me.Icons = New System.Windows.Forms.ImageList(Me.components)
        Me.AliasEnabledCheck = New System.Windows.Forms.CheckBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.AliasTextBox = New System.Windows.Forms.TextBox()
        Me.AliasCaption = New System.Windows.Forms.Label()
        Me.ServerTextBox = New System.Windows.Forms.TextBox()
        Me.PasswordTextBox = New System.Windows.Forms.TextBox()
        Me.ServerLabel = New System.Windows.Forms.Label()
        Me.PasswordLabel = New System.Windows.Forms.Label()
        Me.DatabaseGroup = New System.Windows.Forms.GroupBox()
        Me.CaseSensitiveCheck = New System.Windows.Forms.CheckBox()
        Me.AliasDatabaseBox = New System.Windows.Forms.TextBox()
        Me.DatabaseLabel = New System.Windows.Forms.Label()
        Me.DatabaseHint = New System.Windows.Forms.Label()
        Me.ExtraTextBox = New System.Windows.Forms.TextBox()
        Me.ExtraLabel = New System.Windows.Forms.Label()
        Me.UserHint = New System.Windows.Forms.Label()
        Me.CharSetTextBox = New System.Windows.Forms.TextBox()
        Me.CharSetLabel = New System.Windows.Forms.Label()
        Me.TypeLabel = New System.Windows.Forms.Label()
        Me.TypeCombo = New System.Windows.Forms.ComboBox()
        Me.LabelTextBox = New NORRARA.Visual.TextBox()
        Me.DataTypeLabel = New System.Windows.Forms.Label()
        Me.TimeCombo = New System.Windows.Forms.ComboBox()
        Me.TimeLabel = New System.Windows.Forms.Label()
        Me.TestButton = New System.Windows.Forms.Button()
        Me.AliasGroup = New System.Windows.Forms.GroupBox()
        Me.AliasCaseSensitiveCheck = New System.Windows.Forms.CheckBox()
        Me.AliasOptionCheck = New System.Windows.Forms.CheckBox()
        Me.DatabaseBox = New System.Windows.Forms.TextBox()
        Me.AliasDatabaseLabel = New System.Windows.Forms.Label()
        Me.AliasHint = New System.Windows.Forms.Label()
        Me.AliasCharSetBox = New System.Windows.Forms.TextBox()
        Me.PasswordCaption = New System.Windows.Forms.Label()
        Me.AliasTypeLabel = New System.Windows.Forms.Label()
        Me.AliasTypeCombo = New System.Windows.Forms.ComboBox()
        Me.AliasServerBox = New System.Windows.Forms.TextBox()
        Me.AliasUserBoxPrimary = New System.Windows.Forms.TextBox()
        Me.AliasPasswordLabel = New System.Windows.Forms.Label()
        Me.AliasUserLabel = New System.Windows.Forms.Label()
        Me.AliasServerLabel = New System.Windows.Forms.Label()
        Me.AliasPasswordBox = New System.Windows.Forms.TextBox()
        Me.DatabaseGroup.SuspendLayout()
        Me.AliasGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'InfoLabel
        '
        Me.InfoLabel.AutoSize = True
        Me.InfoLabel.BackColor = System.Drawing.SystemColors.Control
        Me.InfoLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.InfoLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.InfoLabel.Location = New System.Drawing.Point(324, 420)
        Me.InfoLabel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.InfoLabel.Name = StringTable.je(926530778)
        Me.InfoLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.InfoLabel.Size = New System.Drawing.Size(536, 40)
        Me.InfoLabel.TabIndex = 6
        Me.InfoLabel.Text = StringTable.je(926528502)
        Me.HelpToolTip.SetToolTip(Me.InfoLabel, StringTable.je(926531054))
        '
        'ServerCheckBox
        '
        Me.ServerCheckBox.AutoSize = True
        Me.ServerCheckBox.BackColor = System.Drawing.SystemColors.Control
        Me.ServerCheckBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.ServerCheckBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ServerCheckBox.Location = New System.Drawing.Point(207, 469)
        Me.ServerCheckBox.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ServerCheckBox.Name = StringTable.je(926531502)
        Me.ServerCheckBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ServerCheckBox.Size = New System.Drawing.Size(402, 24)
        Me.ServerCheckBox.TabIndex = 7
        Me.ServerCheckBox.Text = StringTable.je(926531507)
        Me.HelpToolTip.SetToolTip(Me.ServerCheckBox, resources.GetString(StringTable.je(926531580)))
        Me.ServerCheckBox.UseVisualStyleBackColor = False
        '
        'UseDefaultCheck
        '
        Me.UseDefaultCheck.AutoSize = True
        Me.UseDefaultCheck.BackColor = System.Drawing.SystemColors.Control
        Me.UseDefaultCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.UseDefaultCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UseDefaultCheck.Location = New System.Drawing.Point(130, 231)
        Me.UseDefaultCheck.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UseDefaultCheck.Name = StringTable.je(926527577)
        Me.UseDefaultCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UseDefaultCheck.Size = New System.Drawing.Size(225, 24)
        Me.UseDefaultCheck.TabIndex = 13
        Me.UseDefaultCheck.Text = StringTable.je(926527679)
        Me.HelpToolTip.SetToolTip(Me.UseDefaultCheck, StringTable.je(926527632))
        Me.UseDefaultCheck.UseVisualStyleBackColor = False
        '
        'ShowPasswordCheck
        '
        Me.ShowPasswordCheck.AutoSize = True
        Me.ShowPasswordCheck.BackColor = System.Drawing.SystemColors.Control
        Me.ShowPasswordCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.ShowPasswordCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ShowPasswordCheck.Location = New System.Drawing.Point(130, 231)
        Me.ShowPasswordCheck.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.ShowPasswordCheck.Name = StringTable.je(926527681)
        Me.ShowPasswordCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowPasswordCheck.Size = New System.Drawing.Size(225, 24)
        Me.ShowPasswordCheck.TabIndex = 13
        Me.ShowPasswordCheck.Text = StringTable.je(926527679)
        Me.HelpToolTip.SetToolTip(Me.ShowPasswordCheck, StringTable.je(926527632))
        Me.ShowPasswordCheck.UseVisualStyleBackColor = False
        '
        'Icons
        '
        Me.Icons.ImageStream = CType(resources.GetObject(StringTable.je(926530550)), System.Windows.Forms.ImageListStreamer)
        Me.Icons.TransparentColor = System.Drawing.Color.Empty
        Me.Icons.Images.SetKeyName(0, StringTable.je(926515213))
        Me.Icons.Images.SetKeyName(1, StringTable.je(926530518))
        Me.Icons.Images.SetKeyName(2, StringTable.je(926529572))
        '
        'AliasEnabledCheck
        '
        Me.AliasEnabledCheck.AutoSize = True
        Me.AliasEnabledCheck.BackColor = System.Drawing.SystemColors.Control
        Me.AliasEnabledCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.AliasEnabledCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AliasEnabledCheck.Location = New System.Drawing.Point(216, 18)
        Me.AliasEnabledCheck.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.AliasEnabledCheck.Name = StringTable.je(926529588)
        Me.AliasEnabledCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AliasEnabledCheck.Size = New System.Drawing.Size(160, 24)
        Me.AliasEnabledCheck.TabIndex = 0
        Me.AliasEnabledCheck.Text = StringTable.je(926529562)
        Me.AliasEnabledCheck.UseVisualStyleBackColor = False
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
        Me.CloseButton.Location = New System.Drawing.Point(442, 822)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(150, 46)
        Me.CloseButton.Name = StringTable.je(926529681)
        Me.CloseButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CloseButton.Size = New System.Drawing.Size(150, 46)
        Me.CloseButton.TabIndex = 11
        Me.CloseButton.Text = StringTable.je(926529763)
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.SaveButton.AutoSize = True
        Me.SaveButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SaveButton.BackColor = System.Drawing.SystemColors.Control
        Me.SaveButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.SaveButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SaveButton.Location = New System.Drawing.Point(284, 822)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(150, 46)
        Me.SaveButton.Name = StringTable.je(926529779)
        Me.SaveButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SaveButton.Size = New System.Drawing.Size(150, 46)
        Me.SaveButton.TabIndex = 10
        Me.SaveButton.Text = StringTable.je(926529743)
        Me.SaveButton.UseVisualStyleBackColor = False
        '
        'DeleteButton
        '
        Me.DeleteButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.DeleteButton.AutoSize = True
        Me.DeleteButton.BackColor = System.Drawing.SystemColors.Control
        Me.DeleteButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.DeleteButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DeleteButton.Location = New System.Drawing.Point(18, 822)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.DeleteButton.Name = StringTable.je(926529089)
        Me.DeleteButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DeleteButton.Size = New System.Drawing.Size(72, 35)
        Me.DeleteButton.TabIndex = 9
        Me.DeleteButton.Text = StringTable.je(926529106)
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'AliasTextBox
        '
        Me.AliasTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.AliasTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AliasTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AliasTextBox.Location = New System.Drawing.Point(130, 129)
        Me.AliasTextBox.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.AliasTextBox.MaxLength = 50
        Me.AliasTextBox.Name = StringTable.je(926527800)
        Me.AliasTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AliasTextBox.Size = New System.Drawing.Size(517, 26)
        Me.AliasTextBox.TabIndex = 7
        '
        'AliasCaption
        '
        Me.AliasCaption.AutoSize = True
        Me.AliasCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.AliasCaption.Location = New System.Drawing.Point(62, 134)
        Me.AliasCaption.Margin = New System.Windows.Forms.Padding(0)
        Me.AliasCaption.Name = StringTable.je(926527744)
        Me.AliasCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AliasCaption.Size = New System.Drawing.Size(64, 20)
        Me.AliasCaption.TabIndex = 6
        Me.AliasCaption.Text = StringTable.je(926527848)
        Me.AliasCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ServerTextBox
        '
        Me.ServerTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ServerTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ServerTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ServerTextBox.Location = New System.Drawing.Point(130, 62)
        Me.ServerTextBox.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.ServerTextBox.MaxLength = 50
        Me.ServerTextBox.Name = StringTable.je(926527846)
        Me.ServerTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ServerTextBox.Size = New System.Drawing.Size(517, 26)
        Me.ServerTextBox.TabIndex = 3
        '
        'PasswordTextBox
        '
        Me.PasswordTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PasswordTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PasswordTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PasswordTextBox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.PasswordTextBox.Location = New System.Drawing.Point(130, 163)
        Me.PasswordTextBox.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.PasswordTextBox.MaxLength = 50
        Me.PasswordTextBox.Name = StringTable.je(926527823)
        Me.PasswordTextBox.PasswordChar = "*"c
        Me.PasswordTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PasswordTextBox.Size = New System.Drawing.Size(276, 26)
        Me.PasswordTextBox.TabIndex = 9
        '
        'ServerLabel
        '
        Me.ServerLabel.AutoSize = True
        Me.ServerLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ServerLabel.Location = New System.Drawing.Point(57, 66)
        Me.ServerLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ServerLabel.Name = StringTable.je(926527829)
        Me.ServerLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ServerLabel.Size = New System.Drawing.Size(67, 20)
        Me.ServerLabel.TabIndex = 2
        Me.ServerLabel.Text = StringTable.je(926519130)
        Me.ServerLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PasswordLabel
        '
        Me.PasswordLabel.AutoSize = True
        Me.PasswordLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.PasswordLabel.Location = New System.Drawing.Point(69, 168)
        Me.PasswordLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PasswordLabel.Name = StringTable.je(926527934)
        Me.PasswordLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PasswordLabel.Size = New System.Drawing.Size(56, 20)
        Me.PasswordLabel.TabIndex = 8
        Me.PasswordLabel.Text = StringTable.je(926519118)
        Me.PasswordLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DatabaseGroup
        '
        Me.DatabaseGroup.Controls.Add(Me.CaseSensitiveCheck)
        Me.DatabaseGroup.Controls.Add(Me.AliasDatabaseBox)
        Me.DatabaseGroup.Controls.Add(Me.DatabaseLabel)
        Me.DatabaseGroup.Controls.Add(Me.DatabaseHint)
        Me.DatabaseGroup.Controls.Add(Me.ExtraTextBox)
        Me.DatabaseGroup.Controls.Add(Me.ExtraLabel)
        Me.DatabaseGroup.Controls.Add(Me.UserHint)
        Me.DatabaseGroup.Controls.Add(Me.CharSetTextBox)
        Me.DatabaseGroup.Controls.Add(Me.CharSetLabel)
        Me.DatabaseGroup.Controls.Add(Me.UseDefaultCheck)
        Me.DatabaseGroup.Controls.Add(Me.TypeLabel)
        Me.DatabaseGroup.Controls.Add(Me.TypeCombo)
        Me.DatabaseGroup.Controls.Add(Me.ServerTextBox)
        Me.DatabaseGroup.Controls.Add(Me.AliasTextBox)
        Me.DatabaseGroup.Controls.Add(Me.PasswordTextBox)
        Me.DatabaseGroup.Controls.Add(Me.AliasCaption)
        Me.DatabaseGroup.Controls.Add(Me.ServerLabel)
        Me.DatabaseGroup.Controls.Add(Me.PasswordLabel)
        Me.DatabaseGroup.Location = New System.Drawing.Point(84, 94)
        Me.DatabaseGroup.Margin = New System.Windows.Forms.Padding(4, 5, 4, 18)
        Me.DatabaseGroup.Name = StringTable.je(926527876)
        Me.DatabaseGroup.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.DatabaseGroup.Size = New System.Drawing.Size(708, 308)
        Me.DatabaseGroup.TabIndex = 3
        Me.DatabaseGroup.TabStop = False
        Me.DatabaseGroup.Text = StringTable.je(926527892)
        '
        'CaseSensitiveCheck
        '
        Me.CaseSensitiveCheck.AutoSize = True
        Me.CaseSensitiveCheck.BackColor = System.Drawing.SystemColors.Control
        Me.CaseSensitiveCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.CaseSensitiveCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CaseSensitiveCheck.Location = New System.Drawing.Point(388, 231)
        Me.CaseSensitiveCheck.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.CaseSensitiveCheck.Name = StringTable.je(926527969)
        Me.CaseSensitiveCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CaseSensitiveCheck.Size = New System.Drawing.Size(140, 24)
        Me.CaseSensitiveCheck.TabIndex = 14
        Me.CaseSensitiveCheck.Text = StringTable.je(926527951)
        Me.CaseSensitiveCheck.UseVisualStyleBackColor = False
        '
        'AliasDatabaseBox
        '
        Me.AliasDatabaseBox.BackColor = System.Drawing.SystemColors.Window
        Me.AliasDatabaseBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AliasDatabaseBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AliasDatabaseBox.Location = New System.Drawing.Point(130, 95)
        Me.AliasDatabaseBox.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.AliasDatabaseBox.MaxLength = 50
        Me.AliasDatabaseBox.Name = StringTable.je(926527956)
        Me.AliasDatabaseBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AliasDatabaseBox.Size = New System.Drawing.Size(517, 26)
        Me.AliasDatabaseBox.TabIndex = 5
        '
        'DatabaseLabel
        '
        Me.DatabaseLabel.AutoSize = True
        Me.DatabaseLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.DatabaseLabel.Location = New System.Drawing.Point(6, 100)
        Me.DatabaseLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DatabaseLabel.Name = StringTable.je(926527038)
        Me.DatabaseLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DatabaseLabel.Size = New System.Drawing.Size(119, 20)
        Me.DatabaseLabel.TabIndex = 4
        Me.DatabaseLabel.Text = StringTable.je(926527000)
        Me.DatabaseLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DatabaseHint
        '
        Me.DatabaseHint.AutoSize = True
        Me.DatabaseHint.BackColor = System.Drawing.SystemColors.Control
        Me.DatabaseHint.Cursor = System.Windows.Forms.Cursors.Default
        Me.DatabaseHint.ForeColor = System.Drawing.SystemColors.GrayText
        Me.DatabaseHint.Location = New System.Drawing.Point(236, 265)
        Me.DatabaseHint.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.DatabaseHint.Name = StringTable.je(926527084)
        Me.DatabaseHint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DatabaseHint.Size = New System.Drawing.Size(259, 20)
        Me.DatabaseHint.TabIndex = 17
        Me.DatabaseHint.Text = StringTable.je(926527097)
        '
        'ExtraTextBox
        '
        Me.ExtraTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ExtraTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ExtraTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ExtraTextBox.Location = New System.Drawing.Point(130, 260)
        Me.ExtraTextBox.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.ExtraTextBox.MaxLength = 50
        Me.ExtraTextBox.Name = StringTable.je(926527057)
        Me.ExtraTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ExtraTextBox.Size = New System.Drawing.Size(97, 26)
        Me.ExtraTextBox.TabIndex = 16
        '
        'ExtraLabel
        '
        Me.ExtraLabel.AutoSize = True
        Me.ExtraLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExtraLabel.Location = New System.Drawing.Point(66, 265)
        Me.ExtraLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ExtraLabel.Name = StringTable.je(926527160)
        Me.ExtraLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ExtraLabel.Size = New System.Drawing.Size(57, 20)
        Me.ExtraLabel.TabIndex = 15
        Me.ExtraLabel.Text = StringTable.je(926527119)
        Me.ExtraLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'UserHint
        '
        Me.UserHint.AutoSize = True
        Me.UserHint.BackColor = System.Drawing.SystemColors.Control
        Me.UserHint.Cursor = System.Windows.Forms.Cursors.Default
        Me.UserHint.ForeColor = System.Drawing.SystemColors.GrayText
        Me.UserHint.Location = New System.Drawing.Point(236, 202)
        Me.UserHint.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.UserHint.Name = StringTable.je(926527132)
        Me.UserHint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UserHint.Size = New System.Drawing.Size(342, 20)
        Me.UserHint.TabIndex = 12
        Me.UserHint.Text = StringTable.je(926527209)
        '
        'CharSetTextBox
        '
        Me.CharSetTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.CharSetTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CharSetTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CharSetTextBox.Location = New System.Drawing.Point(130, 197)
        Me.CharSetTextBox.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.CharSetTextBox.MaxLength = 50
        Me.CharSetTextBox.Name = StringTable.je(926527198)
        Me.CharSetTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CharSetTextBox.Size = New System.Drawing.Size(97, 26)
        Me.CharSetTextBox.TabIndex = 11
        '
        'CharSetLabel
        '
        Me.CharSetLabel.AutoSize = True
        Me.CharSetLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CharSetLabel.Location = New System.Drawing.Point(57, 202)
        Me.CharSetLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CharSetLabel.Name = StringTable.je(926527270)
        Me.CharSetLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CharSetLabel.Size = New System.Drawing.Size(68, 20)
        Me.CharSetLabel.TabIndex = 10
        Me.CharSetLabel.Text = StringTable.je(926527246)
        Me.CharSetLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TypeLabel
        '
        Me.TypeLabel.AutoSize = True
        Me.TypeLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.TypeLabel.Location = New System.Drawing.Point(84, 31)
        Me.TypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeLabel.Name = StringTable.je(926527260)
        Me.TypeLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TypeLabel.Size = New System.Drawing.Size(39, 20)
        Me.TypeLabel.TabIndex = 0
        Me.TypeLabel.Text = StringTable.je(926521794)
        Me.TypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TypeCombo
        '
        Me.TypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo.FormattingEnabled = True
        Me.TypeCombo.Location = New System.Drawing.Point(130, 26)
        Me.TypeCombo.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.TypeCombo.Name = StringTable.je(926527329)
        Me.TypeCombo.Size = New System.Drawing.Size(276, 28)
        Me.TypeCombo.TabIndex = 1
        '
        'LabelTextBox
        '
        Me.LabelTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelTextBox.CaracterEspecialPermitir = String.Empty
        Me.LabelTextBox.Location = New System.Drawing.Point(216, 54)
        Me.LabelTextBox.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.LabelTextBox.MaxLength = 50
        Me.LabelTextBox.Name = StringTable.je(926529835)
        Me.LabelTextBox.Size = New System.Drawing.Size(559, 26)
        Me.LabelTextBox.TabIndex = 2
        Me.LabelTextBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'DataTypeLabel
        '
        Me.DataTypeLabel.AutoSize = True
        Me.DataTypeLabel.BackColor = System.Drawing.SystemColors.Control
        Me.DataTypeLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.DataTypeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DataTypeLabel.Location = New System.Drawing.Point(84, 58)
        Me.DataTypeLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.DataTypeLabel.Name = StringTable.je(926529961)
        Me.DataTypeLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DataTypeLabel.Size = New System.Drawing.Size(123, 20)
        Me.DataTypeLabel.TabIndex = 1
        Me.DataTypeLabel.Text = StringTable.je(926527350)
        Me.DataTypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TimeCombo
        '
        Me.TimeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TimeCombo.FormattingEnabled = True
        Me.TimeCombo.Location = New System.Drawing.Point(207, 425)
        Me.TimeCombo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TimeCombo.Name = StringTable.je(926529184)
        Me.TimeCombo.Size = New System.Drawing.Size(106, 28)
        Me.TimeCombo.TabIndex = 5
        '
        'TimeLabel
        '
        Me.TimeLabel.AutoSize = True
        Me.TimeLabel.BackColor = System.Drawing.SystemColors.Control
        Me.TimeLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.TimeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TimeLabel.Location = New System.Drawing.Point(80, 429)
        Me.TimeLabel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TimeLabel.Name = StringTable.je(926529205)
        Me.TimeLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TimeLabel.Size = New System.Drawing.Size(120, 20)
        Me.TimeLabel.TabIndex = 4
        Me.TimeLabel.Text = StringTable.je(926529154)
        '
        'TestButton
        '
        Me.TestButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TestButton.AutoSize = True
        Me.TestButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TestButton.Location = New System.Drawing.Point(768, 822)
        Me.TestButton.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TestButton.MinimumSize = New System.Drawing.Size(90, 37)
        Me.TestButton.Name = StringTable.je(926527323)
        Me.TestButton.Size = New System.Drawing.Size(90, 37)
        Me.TestButton.TabIndex = 12
        Me.TestButton.Text = StringTable.je(926527402)
        '
        'AliasGroup
        '
        Me.AliasGroup.Controls.Add(Me.AliasCaseSensitiveCheck)
        Me.AliasGroup.Controls.Add(Me.AliasOptionCheck)
        Me.AliasGroup.Controls.Add(Me.DatabaseBox)
        Me.AliasGroup.Controls.Add(Me.AliasDatabaseLabel)
        Me.AliasGroup.Controls.Add(Me.AliasHint)
        Me.AliasGroup.Controls.Add(Me.AliasCharSetBox)
        Me.AliasGroup.Controls.Add(Me.PasswordCaption)
        Me.AliasGroup.Controls.Add(Me.ShowPasswordCheck)
        Me.AliasGroup.Controls.Add(Me.AliasTypeLabel)
        Me.AliasGroup.Controls.Add(Me.AliasTypeCombo)
        Me.AliasGroup.Controls.Add(Me.AliasServerBox)
        Me.AliasGroup.Controls.Add(Me.AliasUserBoxPrimary)
        Me.AliasGroup.Controls.Add(Me.AliasPasswordLabel)
        Me.AliasGroup.Controls.Add(Me.AliasUserLabel)
        Me.AliasGroup.Controls.Add(Me.AliasServerLabel)
        Me.AliasGroup.Controls.Add(Me.AliasPasswordBox)
        Me.AliasGroup.Location = New System.Drawing.Point(84, 505)
        Me.AliasGroup.Margin = New System.Windows.Forms.Padding(4, 5, 4, 18)
        Me.AliasGroup.Name = StringTable.je(926527417)
        Me.AliasGroup.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.AliasGroup.Size = New System.Drawing.Size(708, 297)
        Me.AliasGroup.TabIndex = 8
        Me.AliasGroup.TabStop = False
        Me.AliasGroup.Text = StringTable.je(926527369)
        '
        'AliasCaseSensitiveCheck
        '
        Me.AliasCaseSensitiveCheck.AutoSize = True
        Me.AliasCaseSensitiveCheck.BackColor = System.Drawing.SystemColors.Control
        Me.AliasCaseSensitiveCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.AliasCaseSensitiveCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AliasCaseSensitiveCheck.Location = New System.Drawing.Point(388, 231)
        Me.AliasCaseSensitiveCheck.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.AliasCaseSensitiveCheck.Name = StringTable.je(926527367)
        Me.AliasCaseSensitiveCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AliasCaseSensitiveCheck.Size = New System.Drawing.Size(140, 24)
        Me.AliasCaseSensitiveCheck.TabIndex = 14
        Me.AliasCaseSensitiveCheck.Text = StringTable.je(926527951)
        Me.AliasCaseSensitiveCheck.UseVisualStyleBackColor = False
        '
        'AliasOptionCheck
        '
        Me.AliasOptionCheck.AutoSize = True
        Me.AliasOptionCheck.BackColor = System.Drawing.SystemColors.Control
        Me.AliasOptionCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.AliasOptionCheck.Location = New System.Drawing.Point(130, 260)
        Me.AliasOptionCheck.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.AliasOptionCheck.Name = StringTable.je(926527462)
        Me.AliasOptionCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AliasOptionCheck.Size = New System.Drawing.Size(450, 24)
        Me.AliasOptionCheck.TabIndex = 15
        Me.AliasOptionCheck.Text = StringTable.je(926527429)
        Me.AliasOptionCheck.UseVisualStyleBackColor = False
        '
        'DatabaseBox
        '
        Me.DatabaseBox.BackColor = System.Drawing.SystemColors.Window
        Me.DatabaseBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DatabaseBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DatabaseBox.Location = New System.Drawing.Point(130, 95)
        Me.DatabaseBox.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.DatabaseBox.MaxLength = 50
        Me.DatabaseBox.Name = StringTable.je(926526466)
        Me.DatabaseBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DatabaseBox.Size = New System.Drawing.Size(517, 26)
        Me.DatabaseBox.TabIndex = 5
        '
        'AliasDatabaseLabel
        '
        Me.AliasDatabaseLabel.AutoSize = True
        Me.AliasDatabaseLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.AliasDatabaseLabel.Location = New System.Drawing.Point(6, 100)
        Me.AliasDatabaseLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.AliasDatabaseLabel.Name = StringTable.je(926526573)
        Me.AliasDatabaseLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AliasDatabaseLabel.Size = New System.Drawing.Size(119, 20)
        Me.AliasDatabaseLabel.TabIndex = 4
        Me.AliasDatabaseLabel.Text = StringTable.je(926527000)
        Me.AliasDatabaseLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AliasHint
        '
        Me.AliasHint.AutoSize = True
        Me.AliasHint.BackColor = System.Drawing.SystemColors.Control
        Me.AliasHint.Cursor = System.Windows.Forms.Cursors.Default
        Me.AliasHint.ForeColor = System.Drawing.SystemColors.GrayText
        Me.AliasHint.Location = New System.Drawing.Point(236, 202)
        Me.AliasHint.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.AliasHint.Name = StringTable.je(926526536)
        Me.AliasHint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AliasHint.Size = New System.Drawing.Size(342, 20)
        Me.AliasHint.TabIndex = 12
        Me.AliasHint.Text = StringTable.je(926527209)
        '
        'AliasCharSetBox
        '
        Me.AliasCharSetBox.BackColor = System.Drawing.SystemColors.Window
        Me.AliasCharSetBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AliasCharSetBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AliasCharSetBox.Location = New System.Drawing.Point(130, 197)
        Me.AliasCharSetBox.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.AliasCharSetBox.MaxLength = 50
        Me.AliasCharSetBox.Name = StringTable.je(926526533)
        Me.AliasCharSetBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AliasCharSetBox.Size = New System.Drawing.Size(97, 26)
        Me.AliasCharSetBox.TabIndex = 11
        '
        'PasswordCaption
        '
        Me.PasswordCaption.AutoSize = True
        Me.PasswordCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.PasswordCaption.Location = New System.Drawing.Point(58, 202)
        Me.PasswordCaption.Margin = New System.Windows.Forms.Padding(0)
        Me.PasswordCaption.Name = StringTable.je(926526638)
        Me.PasswordCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PasswordCaption.Size = New System.Drawing.Size(68, 20)
        Me.PasswordCaption.TabIndex = 10
        Me.PasswordCaption.Text = StringTable.je(926527246)
        Me.PasswordCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AliasTypeLabel
        '
        Me.AliasTypeLabel.AutoSize = True
        Me.AliasTypeLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.AliasTypeLabel.Location = New System.Drawing.Point(84, 31)
        Me.AliasTypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.AliasTypeLabel.Name = StringTable.je(926526647)
        Me.AliasTypeLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AliasTypeLabel.Size = New System.Drawing.Size(39, 20)
        Me.AliasTypeLabel.TabIndex = 0
        Me.AliasTypeLabel.Text = StringTable.je(926521794)
        Me.AliasTypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AliasTypeCombo
        '
        Me.AliasTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AliasTypeCombo.FormattingEnabled = True
        Me.AliasTypeCombo.Location = New System.Drawing.Point(130, 26)
        Me.AliasTypeCombo.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.AliasTypeCombo.Name = StringTable.je(926526621)
        Me.AliasTypeCombo.Size = New System.Drawing.Size(276, 28)
        Me.AliasTypeCombo.TabIndex = 1
        '
        'AliasServerBox
        '
        Me.AliasServerBox.BackColor = System.Drawing.SystemColors.Window
        Me.AliasServerBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AliasServerBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AliasServerBox.Location = New System.Drawing.Point(130, 62)
        Me.AliasServerBox.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.AliasServerBox.MaxLength = 50
        Me.AliasServerBox.Name = StringTable.je(926526691)
        Me.AliasServerBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AliasServerBox.Size = New System.Drawing.Size(517, 26)
        Me.AliasServerBox.TabIndex = 3
        '
        'AliasUserBoxPrimary
        '
        Me.AliasUserBoxPrimary.BackColor = System.Drawing.SystemColors.Window
        Me.AliasUserBoxPrimary.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AliasUserBoxPrimary.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AliasUserBoxPrimary.Location = New System.Drawing.Point(130, 129)
        Me.AliasUserBoxPrimary.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.AliasUserBoxPrimary.MaxLength = 50
        Me.AliasUserBoxPrimary.Name = StringTable.je(926526669)
        Me.AliasUserBoxPrimary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AliasUserBoxPrimary.Size = New System.Drawing.Size(517, 26)
        Me.AliasUserBoxPrimary.TabIndex = 7
        '
        'AliasPasswordLabel
        '
        Me.AliasPasswordLabel.AutoSize = True
        Me.AliasPasswordLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.AliasPasswordLabel.Location = New System.Drawing.Point(69, 168)
        Me.AliasPasswordLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.AliasPasswordLabel.Name = StringTable.je(926526678)
        Me.AliasPasswordLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AliasPasswordLabel.Size = New System.Drawing.Size(56, 20)
        Me.AliasPasswordLabel.TabIndex = 8
        Me.AliasPasswordLabel.Text = StringTable.je(926519118)
        Me.AliasPasswordLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AliasUserLabel
        '
        Me.AliasUserLabel.AutoSize = True
        Me.AliasUserLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.AliasUserLabel.Location = New System.Drawing.Point(62, 134)
        Me.AliasUserLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.AliasUserLabel.Name = StringTable.je(926526781)
        Me.AliasUserLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AliasUserLabel.Size = New System.Drawing.Size(64, 20)
        Me.AliasUserLabel.TabIndex = 6
        Me.AliasUserLabel.Text = StringTable.je(926527848)
        Me.AliasUserLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AliasServerLabel
        '
        Me.AliasServerLabel.AutoSize = True
        Me.AliasServerLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.AliasServerLabel.Location = New System.Drawing.Point(57, 66)
        Me.AliasServerLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.AliasServerLabel.Name = StringTable.je(926526726)
        Me.AliasServerLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AliasServerLabel.Size = New System.Drawing.Size(67, 20)
        Me.AliasServerLabel.TabIndex = 2
        Me.AliasServerLabel.Text = StringTable.je(926519130)
        Me.AliasServerLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AliasPasswordBox
        '
        Me.AliasPasswordBox.BackColor = System.Drawing.SystemColors.Window
        Me.AliasPasswordBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AliasPasswordBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AliasPasswordBox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.AliasPasswordBox.Location = New System.Drawing.Point(130, 163)
        Me.AliasPasswordBox.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.AliasPasswordBox.MaxLength = 50
        Me.AliasPasswordBox.Name = StringTable.je(926526816)
        Me.AliasPasswordBox.PasswordChar = "*"c
        Me.AliasPasswordBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AliasPasswordBox.Size = New System.Drawing.Size(276, 26)
        Me.AliasPasswordBox.TabIndex = 9
        '
        'DatabaseConnectionForm
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(876, 882)
        Me.Controls.Add(Me.AliasGroup)
        Me.Controls.Add(Me.TestButton)
        Me.Controls.Add(Me.ServerCheckBox)
        Me.Controls.Add(Me.LabelTextBox)
        Me.Controls.Add(Me.DataTypeLabel)
        Me.Controls.Add(Me.InfoLabel)
        Me.Controls.Add(Me.TimeLabel)
        Me.Controls.Add(Me.TimeCombo)
        Me.Controls.Add(Me.DatabaseGroup)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.AliasEnabledCheck)
        Me.Controls.Add(Me.SaveButton)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringTable.je(926526839)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringTable.je(926526812)
        Me.DatabaseGroup.ResumeLayout(False)
        Me.DatabaseGroup.PerformLayout()
        Me.AliasGroup.ResumeLayout(False)
        Me.AliasGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
