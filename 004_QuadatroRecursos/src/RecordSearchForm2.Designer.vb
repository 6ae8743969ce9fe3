<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordSearchForm2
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

    Public HintToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ModeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents FilterCheck As Global.NORRARA.Visual.CheckBox
    Friend WithEvents RelatedCheck As Global.NORRARA.Visual.CheckBox
    Friend WithEvents ClearButton As System.Windows.Forms.Button
    Friend WithEvents ReloadCheck As Global.NORRARA.Visual.CheckBox
    Friend WithEvents ItemCombo As System.Windows.Forms.ComboBox
    Friend WithEvents InfoButton As System.Windows.Forms.Button
    Friend WithEvents SeparatorGroup As System.Windows.Forms.GroupBox
    Friend WithEvents IgnoreCheck As Global.NORRARA.Visual.CheckBox
    Friend WithEvents ValueTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SecondaryValueTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents WarningLabel As System.Windows.Forms.Label
    Friend WithEvents PrimaryCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents SecondaryCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents EditTitleLabel As System.Windows.Forms.Label
    Friend WithEvents EditPanel As System.Windows.Forms.GroupBox
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents CodeInput As Global.NORRARA.Visual.TextBox
    Friend WithEvents DescriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RecordList As Global.NORRARA.Visual.ListView
    Friend WithEvents SearchButton As Global.NORRARA.Visual.ButtonPesquisar
    Friend WithEvents CloseButton As Global.NORRARA.Visual.ButtonFechar
    Friend WithEvents FooterPanel As System.Windows.Forms.GroupBox
    Friend WithEvents CodeFilterBox As Global.NORRARA.Visual.TextBox
    Friend WithEvents NameFilterBox As Global.NORRARA.Visual.TextBox
    Friend WithEvents BatchEditButton As System.Windows.Forms.Button
    Friend WithEvents CodeCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents NameCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents NoticeLabel As System.Windows.Forms.Label
    Friend WithEvents TypeCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents EmptyMessageLabel As System.Windows.Forms.Label
    Friend WithEvents HintLabel As System.Windows.Forms.Label

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordSearchForm2))
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ReloadCheck = New Global.NORRARA.Visual.CheckBox()
        Me.IgnoreCheck = New Global.NORRARA.Visual.CheckBox()
        Me.WarningLabel = New System.Windows.Forms.Label()
        Me.ModeCombo = New System.Windows.Forms.ComboBox()
        Me.FilterCheck = New Global.NORRARA.Visual.CheckBox()
        Me.RelatedCheck = New Global.NORRARA.Visual.CheckBox()
        Me.ClearButton = New System.Windows.Forms.Button()
        Me.EditPanel = New System.Windows.Forms.GroupBox()
        Me.ItemCombo = New System.Windows.Forms.ComboBox()
        Me.InfoButton = New System.Windows.Forms.Button()
        Me.SeparatorGroup = New System.Windows.Forms.GroupBox()
        Me.ValueTextBox = New System.Windows.Forms.TextBox()
        Me.SecondaryValueTextBox = New System.Windows.Forms.TextBox()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.PrimaryCaptionLabel = New System.Windows.Forms.Label()
        Me.SecondaryCaptionLabel = New System.Windows.Forms.Label()
        Me.EditTitleLabel = New System.Windows.Forms.Label()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.CodeInput = New Global.NORRARA.Visual.TextBox()
        Me.DescriptionTextBox = New System.Windows.Forms.TextBox()
        Me.RecordList = New Global.NORRARA.Visual.ListView()
        Me.FooterPanel = New System.Windows.Forms.GroupBox()
        Me.SearchButton = New Global.NORRARA.Visual.ButtonPesquisar()
        Me.CloseButton = New Global.NORRARA.Visual.ButtonFechar()
        Me.CodeFilterBox = New Global.NORRARA.Visual.TextBox()
        Me.NameFilterBox = New Global.NORRARA.Visual.TextBox()
        Me.BatchEditButton = New System.Windows.Forms.Button()
        Me.CodeCaptionLabel = New System.Windows.Forms.Label()
        Me.NameCaptionLabel = New System.Windows.Forms.Label()
        Me.DescriptionCaptionLabel = New System.Windows.Forms.Label()
        Me.NoticeLabel = New System.Windows.Forms.Label()
        Me.TypeCaptionLabel = New System.Windows.Forms.Label()
        Me.EmptyMessageLabel = New System.Windows.Forms.Label()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.EditPanel.SuspendLayout()
        Me.FooterPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ReloadCheck
        '
        Me.ReloadCheck.AutoSize = True
        Me.ReloadCheck.Location = New System.Drawing.Point(141, 181)
        Me.ReloadCheck.Margin = New System.Windows.Forms.Padding(0)
        Me.ReloadCheck.Name = StringResources.GetCachedString(1275782458)
        Me.ReloadCheck.Size = New System.Drawing.Size(177, 17)
        Me.ReloadCheck.TabIndex = 5
        Me.ReloadCheck.Text = StringResources.GetCachedString(1275782426)
        Me.HintToolTip.SetToolTip(Me.ReloadCheck, StringResources.GetCachedString(1275782526))
        '
        'IgnoreCheck
        '
        Me.IgnoreCheck.AutoSize = True
        Me.IgnoreCheck.Location = New System.Drawing.Point(141, 198)
        Me.IgnoreCheck.Margin = New System.Windows.Forms.Padding(0)
        Me.IgnoreCheck.Name = StringResources.GetCachedString(1275725960)
        Me.IgnoreCheck.Size = New System.Drawing.Size(170, 17)
        Me.IgnoreCheck.TabIndex = 6
        Me.IgnoreCheck.Text = StringResources.GetCachedString(1275726049)
        Me.HintToolTip.SetToolTip(Me.IgnoreCheck, StringResources.GetCachedString(1275781818))
        '
        'WarningLabel
        '
        Me.WarningLabel.AutoSize = True
        Me.WarningLabel.ForeColor = System.Drawing.Color.Red
        Me.WarningLabel.Location = New System.Drawing.Point(138, 237)
        Me.WarningLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.WarningLabel.Name = StringResources.GetCachedString(1275725887)
        Me.WarningLabel.Size = New System.Drawing.Size(138, 13)
        Me.WarningLabel.TabIndex = 9
        Me.WarningLabel.Text = StringResources.GetCachedString(1275725843)
        Me.HintToolTip.SetToolTip(Me.WarningLabel, StringResources.GetCachedString(1275725936))
        Me.WarningLabel.Visible = False
        '
        'ModeCombo
        '
        Me.ModeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ModeCombo.Enabled = False
        Me.ModeCombo.Location = New System.Drawing.Point(555, 30)
        Me.ModeCombo.Name = StringResources.GetCachedString(1275781835)
        Me.ModeCombo.Size = New System.Drawing.Size(226, 21)
        Me.ModeCombo.TabIndex = 12
        Me.ModeCombo.TabStop = False
        '
        'FilterCheck
        '
        Me.FilterCheck.AutoSize = True
        Me.FilterCheck.Location = New System.Drawing.Point(405, 6)
        Me.FilterCheck.Name = StringResources.GetCachedString(1275781849)
        Me.FilterCheck.Size = New System.Drawing.Size(133, 17)
        Me.FilterCheck.TabIndex = 4
        Me.FilterCheck.Text = StringResources.GetCachedString(1275781691)
        '
        'RelatedCheck
        '
        Me.RelatedCheck.AutoSize = True
        Me.RelatedCheck.Location = New System.Drawing.Point(108, 114)
        Me.RelatedCheck.Name = StringResources.GetCachedString(1275781652)
        Me.RelatedCheck.Size = New System.Drawing.Size(451, 17)
        Me.RelatedCheck.TabIndex = 10
        Me.RelatedCheck.TabStop = False
        Me.RelatedCheck.Text = StringResources.GetCachedString(1275781753)
        '
        'ClearButton
        '
        Me.ClearButton.BackColor = System.Drawing.Color.FromArgb(128, 255, 255)
        Me.ClearButton.Location = New System.Drawing.Point(561, 60)
        Me.ClearButton.Name = StringResources.GetCachedString(1275782042)
        Me.ClearButton.Size = New System.Drawing.Size(109, 64)
        Me.ClearButton.TabIndex = 13
        Me.ClearButton.Text = StringResources.GetCachedString(1275782122)
        '
        'EditPanel
        '
        Me.EditPanel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EditPanel.Controls.Add(Me.ItemCombo)
        Me.EditPanel.Controls.Add(Me.InfoButton)
        Me.EditPanel.Controls.Add(Me.SeparatorGroup)
        Me.EditPanel.Controls.Add(Me.ValueTextBox)
        Me.EditPanel.Controls.Add(Me.SecondaryValueTextBox)
        Me.EditPanel.Controls.Add(Me.DeleteButton)
        Me.EditPanel.Controls.Add(Me.TitleLabel)
        Me.EditPanel.Controls.Add(Me.WarningLabel)
        Me.EditPanel.Controls.Add(Me.PrimaryCaptionLabel)
        Me.EditPanel.Controls.Add(Me.SecondaryCaptionLabel)
        Me.EditPanel.Controls.Add(Me.EditTitleLabel)
        Me.EditPanel.Controls.Add(Me.ReloadCheck)
        Me.EditPanel.Controls.Add(Me.IgnoreCheck)
        Me.EditPanel.Location = New System.Drawing.Point(113, 164)
        Me.EditPanel.Name = StringResources.GetCachedString(1275782136)
        Me.EditPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.EditPanel.Size = New System.Drawing.Size(559, 268)
        Me.EditPanel.TabIndex = 16
        Me.EditPanel.TabStop = False
        Me.EditPanel.Visible = False
        '
        'ItemCombo
        '
        Me.ItemCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ItemCombo.Location = New System.Drawing.Point(339, 18)
        Me.ItemCombo.Name = StringResources.GetCachedString(1275782099)
        Me.ItemCombo.Size = New System.Drawing.Size(211, 21)
        Me.ItemCombo.TabIndex = 1
        '
        'InfoButton
        '
        Me.InfoButton.BackColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.InfoButton.Location = New System.Drawing.Point(435, 168)
        Me.InfoButton.Name = StringResources.GetCachedString(1275781923)
        Me.InfoButton.Size = New System.Drawing.Size(109, 64)
        Me.InfoButton.TabIndex = 11
        Me.InfoButton.Text = StringResources.GetCachedString(1275781936)
        '
        'SeparatorGroup
        '
        Me.SeparatorGroup.Location = New System.Drawing.Point(-51, 147)
        Me.SeparatorGroup.Name = StringResources.GetCachedString(1276942303)
        Me.SeparatorGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.SeparatorGroup.Size = New System.Drawing.Size(667, 3)
        Me.SeparatorGroup.TabIndex = 30
        Me.SeparatorGroup.TabStop = False
        '
        'ValueTextBox
        '
        Me.ValueTextBox.Location = New System.Drawing.Point(141, 159)
        Me.ValueTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ValueTextBox.MaxLength = 10
        Me.ValueTextBox.Name = StringResources.GetCachedString(1277092153)
        Me.ValueTextBox.Size = New System.Drawing.Size(82, 20)
        Me.ValueTextBox.TabIndex = 4
        Me.ValueTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SecondaryValueTextBox
        '
        Me.SecondaryValueTextBox.Location = New System.Drawing.Point(141, 216)
        Me.SecondaryValueTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondaryValueTextBox.MaxLength = 10
        Me.SecondaryValueTextBox.Name = StringResources.GetCachedString(1275726108)
        Me.SecondaryValueTextBox.Size = New System.Drawing.Size(121, 20)
        Me.SecondaryValueTextBox.TabIndex = 8
        Me.SecondaryValueTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DeleteButton
        '
        Me.DeleteButton.BackColor = System.Drawing.Color.FromArgb(255, 128, 128)
        Me.DeleteButton.Location = New System.Drawing.Point(324, 168)
        Me.DeleteButton.Name = StringResources.GetCachedString(1275781888)
        Me.DeleteButton.Size = New System.Drawing.Size(109, 64)
        Me.DeleteButton.TabIndex = 10
        Me.DeleteButton.Text = StringResources.GetCachedString(1275781907)
        '
        'TitleLabel
        '
        Me.TitleLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276486518), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.Location = New System.Drawing.Point(9, 48)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleLabel.Name = StringResources.GetCachedString(1275781988)
        Me.TitleLabel.Size = New System.Drawing.Size(541, 91)
        Me.TitleLabel.TabIndex = 2
        Me.TitleLabel.Text = StringResources.GetCachedString(1276822033)
        '
        'PrimaryCaptionLabel
        '
        Me.PrimaryCaptionLabel.AutoSize = True
        Me.PrimaryCaptionLabel.Location = New System.Drawing.Point(28, 162)
        Me.PrimaryCaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PrimaryCaptionLabel.Name = StringResources.GetCachedString(1277095585)
        Me.PrimaryCaptionLabel.Size = New System.Drawing.Size(112, 13)
        Me.PrimaryCaptionLabel.TabIndex = 3
        Me.PrimaryCaptionLabel.Text = StringResources.GetCachedString(1275729641)
        Me.PrimaryCaptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SecondaryCaptionLabel
        '
        Me.SecondaryCaptionLabel.AutoSize = True
        Me.SecondaryCaptionLabel.Location = New System.Drawing.Point(66, 219)
        Me.SecondaryCaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondaryCaptionLabel.Name = StringResources.GetCachedString(1275729604)
        Me.SecondaryCaptionLabel.Size = New System.Drawing.Size(74, 13)
        Me.SecondaryCaptionLabel.TabIndex = 7
        Me.SecondaryCaptionLabel.Text = StringResources.GetCachedString(1275729625)
        Me.SecondaryCaptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EditTitleLabel
        '
        Me.EditTitleLabel.AutoSize = True
        Me.EditTitleLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276899598), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EditTitleLabel.ForeColor = System.Drawing.Color.Gray
        Me.EditTitleLabel.Location = New System.Drawing.Point(6, 15)
        Me.EditTitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EditTitleLabel.Name = StringResources.GetCachedString(1275782014)
        Me.EditTitleLabel.Size = New System.Drawing.Size(330, 24)
        Me.EditTitleLabel.TabIndex = 0
        Me.EditTitleLabel.Text = StringResources.GetCachedString(1275781973)
        '
        'AddButton
        '
        Me.AddButton.BackColor = System.Drawing.Color.Green
        Me.AddButton.Location = New System.Drawing.Point(672, 60)
        Me.AddButton.Name = StringResources.GetCachedString(1275781251)
        Me.AddButton.Size = New System.Drawing.Size(109, 64)
        Me.AddButton.TabIndex = 14
        Me.AddButton.Text = StringResources.GetCachedString(1275781264)
        '
        'CodeInput
        '
        Me.CodeInput.CaracterEspecialPermitir = String.Empty
        Me.CodeInput.Location = New System.Drawing.Point(108, 24)
        Me.CodeInput.MaxLength = 13
        Me.CodeInput.Name = StringResources.GetCachedString(1275781351)
        Me.CodeInput.Size = New System.Drawing.Size(127, 20)
        Me.CodeInput.TabIndex = 2
        Me.CodeInput.TipoDados = Global.NORRARA.Visual.TiposDados.Inteiro
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.Location = New System.Drawing.Point(237, 24)
        Me.DescriptionTextBox.MaxLength = 0
        Me.DescriptionTextBox.Name = StringResources.GetCachedString(1276942827)
        Me.DescriptionTextBox.ReadOnly = True
        Me.DescriptionTextBox.Size = New System.Drawing.Size(301, 20)
        Me.DescriptionTextBox.TabIndex = 3
        Me.DescriptionTextBox.TabStop = False
        '
        'RecordList
        '
        Me.RecordList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RecordList.FullRowSelect = True
        Me.RecordList.LabelEdit = True
        Me.RecordList.Location = New System.Drawing.Point(9, 137)
        Me.RecordList.Name = StringResources.GetCachedString(1275781367)
        Me.RecordList.Size = New System.Drawing.Size(767, 356)
        Me.RecordList.TabIndex = 15
        Me.RecordList.View = System.Windows.Forms.View.Details
        '
        'FooterPanel
        '
        Me.FooterPanel.Controls.Add(Me.SearchButton)
        Me.FooterPanel.Controls.Add(Me.CloseButton)
        Me.FooterPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FooterPanel.Location = New System.Drawing.Point(0, 499)
        Me.FooterPanel.Name = StringResources.GetCachedString(1276820286)
        Me.FooterPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.FooterPanel.Size = New System.Drawing.Size(784, 42)
        Me.FooterPanel.TabIndex = 17
        Me.FooterPanel.TabStop = False
        '
        'SearchButton
        '
        Me.SearchButton.Location = New System.Drawing.Point(646, 12)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SearchButton.Name = StringResources.GetCachedString(1276942804)
        Me.SearchButton.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(712, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 1
        '
        'CodeFilterBox
        '
        Me.CodeFilterBox.CaracterEspecialPermitir = String.Empty
        Me.CodeFilterBox.Location = New System.Drawing.Point(108, 54)
        Me.CodeFilterBox.MaxLength = 9
        Me.CodeFilterBox.Name = StringResources.GetCachedString(1275781322)
        Me.CodeFilterBox.Size = New System.Drawing.Size(127, 20)
        Me.CodeFilterBox.TabIndex = 6
        Me.CodeFilterBox.TipoDados = Global.NORRARA.Visual.TiposDados.Inteiro
        '
        'NameFilterBox
        '
        Me.NameFilterBox.CaracterEspecialPermitir = String.Empty
        Me.NameFilterBox.Location = New System.Drawing.Point(363, 54)
        Me.NameFilterBox.MaxLength = 20
        Me.NameFilterBox.Name = StringResources.GetCachedString(1275781343)
        Me.NameFilterBox.Size = New System.Drawing.Size(175, 20)
        Me.NameFilterBox.TabIndex = 8
        Me.NameFilterBox.TipoDados = Global.NORRARA.Visual.TiposDados.Inteiro
        '
        'BatchEditButton
        '
        Me.BatchEditButton.BackColor = System.Drawing.Color.FromArgb(255, 128, 128)
        Me.BatchEditButton.Location = New System.Drawing.Point(672, 60)
        Me.BatchEditButton.Name = StringResources.GetCachedString(1275781161)
        Me.BatchEditButton.Size = New System.Drawing.Size(109, 64)
        Me.BatchEditButton.TabIndex = 10
        Me.BatchEditButton.Text = StringResources.GetCachedString(1275781183)
        Me.BatchEditButton.Visible = False
        '
        'CodeCaptionLabel
        '
        Me.CodeCaptionLabel.AutoSize = True
        Me.CodeCaptionLabel.Location = New System.Drawing.Point(558, 15)
        Me.CodeCaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeCaptionLabel.Name = StringResources.GetCachedString(1275781139)
        Me.CodeCaptionLabel.Size = New System.Drawing.Size(71, 13)
        Me.CodeCaptionLabel.TabIndex = 11
        Me.CodeCaptionLabel.Text = StringResources.GetCachedString(1275781217)
        '
        'NameCaptionLabel
        '
        Me.NameCaptionLabel.AutoSize = True
        Me.NameCaptionLabel.Location = New System.Drawing.Point(305, 57)
        Me.NameCaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NameCaptionLabel.Name = StringResources.GetCachedString(1275781236)
        Me.NameCaptionLabel.Size = New System.Drawing.Size(55, 13)
        Me.NameCaptionLabel.TabIndex = 7
        Me.NameCaptionLabel.Text = StringResources.GetCachedString(1275736909)
        Me.NameCaptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DescriptionCaptionLabel
        '
        Me.DescriptionCaptionLabel.AutoSize = True
        Me.DescriptionCaptionLabel.Location = New System.Drawing.Point(37, 57)
        Me.DescriptionCaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionCaptionLabel.Name = StringResources.GetCachedString(1275781190)
        Me.DescriptionCaptionLabel.Size = New System.Drawing.Size(68, 13)
        Me.DescriptionCaptionLabel.TabIndex = 5
        Me.DescriptionCaptionLabel.Text = StringResources.GetCachedString(1275781211)
        Me.DescriptionCaptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NoticeLabel
        '
        Me.NoticeLabel.BackColor = System.Drawing.Color.Yellow
        Me.NoticeLabel.Location = New System.Drawing.Point(108, 84)
        Me.NoticeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NoticeLabel.Name = StringResources.GetCachedString(1275781545)
        Me.NoticeLabel.Size = New System.Drawing.Size(430, 28)
        Me.NoticeLabel.TabIndex = 9
        Me.NoticeLabel.Text = StringResources.GetCachedString(1275781564)
        '
        'TypeCaptionLabel
        '
        Me.TypeCaptionLabel.AutoSize = True
        Me.TypeCaptionLabel.Location = New System.Drawing.Point(37, 27)
        Me.TypeCaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeCaptionLabel.Name = StringResources.GetCachedString(1275781476)
        Me.TypeCaptionLabel.Size = New System.Drawing.Size(68, 13)
        Me.TypeCaptionLabel.TabIndex = 1
        Me.TypeCaptionLabel.Text = StringResources.GetCachedString(1275781502)
        Me.TypeCaptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EmptyMessageLabel
        '
        Me.EmptyMessageLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyMessageLabel.AutoSize = True
        Me.EmptyMessageLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276899598), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyMessageLabel.ForeColor = System.Drawing.Color.Gray
        Me.EmptyMessageLabel.Location = New System.Drawing.Point(87, 258)
        Me.EmptyMessageLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyMessageLabel.Name = StringResources.GetCachedString(1276899613)
        Me.EmptyMessageLabel.Size = New System.Drawing.Size(611, 24)
        Me.EmptyMessageLabel.TabIndex = 24
        Me.EmptyMessageLabel.Text = StringResources.GetCachedString(1275781453)
        Me.EmptyMessageLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.EmptyMessageLabel.Visible = False
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.Location = New System.Drawing.Point(9, 6)
        Me.HintLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HintLabel.Name = StringResources.GetCachedString(1276831788)
        Me.HintLabel.Size = New System.Drawing.Size(385, 13)
        Me.HintLabel.TabIndex = 0
        Me.HintLabel.Text = StringResources.GetCachedString(1275784857)
        '
        'RecordSearchForm2
        '
        Me.ClientSize = New System.Drawing.Size(784, 541)
        Me.Controls.Add(Me.ModeCombo)
        Me.Controls.Add(Me.FilterCheck)
        Me.Controls.Add(Me.RelatedCheck)
        Me.Controls.Add(Me.ClearButton)
        Me.Controls.Add(Me.EditPanel)
        Me.Controls.Add(Me.AddButton)
        Me.Controls.Add(Me.CodeInput)
        Me.Controls.Add(Me.DescriptionTextBox)
        Me.Controls.Add(Me.RecordList)
        Me.Controls.Add(Me.FooterPanel)
        Me.Controls.Add(Me.CodeFilterBox)
        Me.Controls.Add(Me.NameFilterBox)
        Me.Controls.Add(Me.BatchEditButton)
        Me.Controls.Add(Me.CodeCaptionLabel)
        Me.Controls.Add(Me.NameCaptionLabel)
        Me.Controls.Add(Me.DescriptionCaptionLabel)
        Me.Controls.Add(Me.NoticeLabel)
        Me.Controls.Add(Me.TypeCaptionLabel)
        Me.Controls.Add(Me.EmptyMessageLabel)
        Me.Controls.Add(Me.HintLabel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(800, 580)
        Me.Name = StringResources.GetCachedString(1275784751)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275784714)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.EditPanel.ResumeLayout(False)
        Me.EditPanel.PerformLayout()
        Me.FooterPanel.ResumeLayout(False)
        Me.FooterPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
