<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class RecordEditForm17
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Observação: o procedimento a seguir é exigido pelo Windows Form Designer
    'Ele pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordEditForm17))
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.ActiveCheck = New NORRARA.Visual.CheckBox()
        Me.StatusCombo = New System.Windows.Forms.ComboBox()
        Me.ExtraFlagCheck = New NORRARA.Visual.CheckBox()
        Me.HighlightCheck = New NORRARA.Visual.CheckBox()
        Me.DescriptionBox = New System.Windows.Forms.TextBox()
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ReferenceBox = New System.Windows.Forms.TextBox()
        Me.CodeBox = New NORRARA.Visual.TextBox()
        Me.FlagOneCheck = New NORRARA.Visual.CheckBox()
        Me.FlagTwoCheck = New NORRARA.Visual.CheckBox()
        Me.DetailsGroup = New System.Windows.Forms.GroupBox()
        Me.FlagThreeCheck = New NORRARA.Visual.CheckBox()
        Me.ObservationBox = New System.Windows.Forms.TextBox()
        Me.ShowAltCodeCheck = New NORRARA.Visual.CheckBox()
        Me.AltCodeBox = New NORRARA.Visual.TextBox()
        Me.PrimaryCodeBox = New NORRARA.Visual.TextBox()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.AltCodeLabel = New System.Windows.Forms.Label()
        Me.ObservationLabel = New System.Windows.Forms.Label()
        Me.ToolbarPanel = New System.Windows.Forms.GroupBox()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.SaveButton = New NORRARA.Visual.ButtonGravar()
        Me.NewButton = New NORRARA.Visual.ButtonNovo()
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir()
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior()
        Me.NextButton = New NORRARA.Visual.ButtonProximo()
        Me.LastButton = New NORRARA.Visual.ButtonUltimo()
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.PrintPreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.LockButton = New NORRARA.Visual.ButtonBloquear()
        Me.StatusFlag = New NORRARA.Visual.InfoFlag()
        Me.WarningLabel = New System.Windows.Forms.Label()
        Me.ValueLabel = New System.Windows.Forms.Label()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.CaptionLabel = New System.Windows.Forms.Label()
        Me.TypeCombo = New System.Windows.Forms.ComboBox()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.OptionsGroup = New System.Windows.Forms.GroupBox()
        Me.DetailsGroup.SuspendLayout()
        Me.ToolbarPanel.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OptionsGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'ActiveCheck
        '
        Me.ActiveCheck.AutoSize = True
        Me.ActiveCheck.Location = New System.Drawing.Point(96, 171)
        Me.ActiveCheck.Margin = New System.Windows.Forms.Padding(0)
        Me.ActiveCheck.Name = StringResources.GetCachedString(1276164621)
        Me.ActiveCheck.Size = New System.Drawing.Size(217, 17)
        Me.ActiveCheck.TabIndex = 11
        Me.ActiveCheck.Text = StringResources.GetCachedString(1276164716)
        Me.HelpTips.SetToolTip(Me.ActiveCheck, resources.GetString(StringResources.GetCachedString(1276164697)))
        '
        'StatusCombo
        '
        Me.StatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusCombo.Location = New System.Drawing.Point(9, 65)
        Me.StatusCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.StatusCombo.Name = StringResources.GetCachedString(1276164992)
        Me.StatusCombo.Size = New System.Drawing.Size(266, 21)
        Me.StatusCombo.TabIndex = 2
        '
        'ExtraFlagCheck
        '
        Me.ExtraFlagCheck.AutoSize = True
        Me.ExtraFlagCheck.Location = New System.Drawing.Point(96, 154)
        Me.ExtraFlagCheck.Margin = New System.Windows.Forms.Padding(0)
        Me.ExtraFlagCheck.Name = StringResources.GetCachedString(1276165018)
        Me.ExtraFlagCheck.Size = New System.Drawing.Size(228, 17)
        Me.ExtraFlagCheck.TabIndex = 10
        Me.ExtraFlagCheck.Text = StringResources.GetCachedString(1276165110)
        '
        'HighlightCheck
        '
        Me.HighlightCheck.AutoSize = True
        Me.HighlightCheck.Location = New System.Drawing.Point(9, 44)
        Me.HighlightCheck.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.HighlightCheck.Name = StringResources.GetCachedString(1276164897)
        Me.HighlightCheck.Size = New System.Drawing.Size(189, 17)
        Me.HighlightCheck.TabIndex = 1
        Me.HighlightCheck.Text = StringResources.GetCachedString(1276164926)
        '
        'DescriptionBox
        '
        Me.DescriptionBox.Location = New System.Drawing.Point(96, 57)
        Me.DescriptionBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.DescriptionBox.MaxLength = 0
        Me.DescriptionBox.Multiline = True
        Me.DescriptionBox.Name = StringResources.GetCachedString(1276820269)
        Me.DescriptionBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionBox.Size = New System.Drawing.Size(512, 60)
        Me.DescriptionBox.TabIndex = 7
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(142, 11)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = StringResources.GetCachedString(1277094742)
        Me.QuickSearchButton.TabIndex = 2
        Me.QuickSearchButton.TabStop = False
        '
        'ReferenceBox
        '
        Me.ReferenceBox.Location = New System.Drawing.Point(96, 35)
        Me.ReferenceBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.ReferenceBox.MaxLength = 40
        Me.ReferenceBox.Name = StringResources.GetCachedString(1276819506)
        Me.ReferenceBox.Size = New System.Drawing.Size(512, 20)
        Me.ReferenceBox.TabIndex = 5
        '
        'CodeBox
        '
        Me.CodeBox.CaracterEspecialPermitir = String.Empty
        Me.CodeBox.Location = New System.Drawing.Point(96, 12)
        Me.CodeBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.CodeBox.MaxLength = 3
        Me.CodeBox.Name = StringResources.GetCachedString(1276819457)
        Me.CodeBox.Size = New System.Drawing.Size(43, 20)
        Me.CodeBox.TabIndex = 1
        Me.CodeBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'FlagOneCheck
        '
        Me.FlagOneCheck.AutoSize = True
        Me.FlagOneCheck.Location = New System.Drawing.Point(96, 120)
        Me.FlagOneCheck.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.FlagOneCheck.Name = StringResources.GetCachedString(1276164960)
        Me.FlagOneCheck.Size = New System.Drawing.Size(158, 17)
        Me.FlagOneCheck.TabIndex = 8
        Me.FlagOneCheck.Text = StringResources.GetCachedString(1276164984)
        '
        'FlagTwoCheck
        '
        Me.FlagTwoCheck.AutoSize = True
        Me.FlagTwoCheck.Location = New System.Drawing.Point(96, 137)
        Me.FlagTwoCheck.Margin = New System.Windows.Forms.Padding(0)
        Me.FlagTwoCheck.Name = StringResources.GetCachedString(1276164958)
        Me.FlagTwoCheck.Size = New System.Drawing.Size(236, 17)
        Me.FlagTwoCheck.TabIndex = 9
        Me.FlagTwoCheck.Text = StringResources.GetCachedString(1276164282)
        '
        'DetailsGroup
        '
        Me.DetailsGroup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DetailsGroup.Controls.Add(Me.FlagThreeCheck)
        Me.DetailsGroup.Controls.Add(Me.ObservationBox)
        Me.DetailsGroup.Controls.Add(Me.ShowAltCodeCheck)
        Me.DetailsGroup.Controls.Add(Me.AltCodeBox)
        Me.DetailsGroup.Controls.Add(Me.PrimaryCodeBox)
        Me.DetailsGroup.Controls.Add(Me.CodeLabel)
        Me.DetailsGroup.Controls.Add(Me.AltCodeLabel)
        Me.DetailsGroup.Controls.Add(Me.ObservationLabel)
        Me.DetailsGroup.Location = New System.Drawing.Point(6, 250)
        Me.DetailsGroup.Name = StringResources.GetCachedString(1276164331)
        Me.DetailsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.DetailsGroup.Size = New System.Drawing.Size(613, 193)
        Me.DetailsGroup.TabIndex = 14
        Me.DetailsGroup.TabStop = False
        Me.DetailsGroup.Text = StringResources.GetCachedString(1276164351)
        '
        'FlagThreeCheck
        '
        Me.FlagThreeCheck.AutoSize = True
        Me.FlagThreeCheck.Location = New System.Drawing.Point(90, 67)
        Me.FlagThreeCheck.Margin = New System.Windows.Forms.Padding(1)
        Me.FlagThreeCheck.Name = StringResources.GetCachedString(1276164304)
        Me.FlagThreeCheck.Size = New System.Drawing.Size(395, 17)
        Me.FlagThreeCheck.TabIndex = 5
        Me.FlagThreeCheck.Text = StringResources.GetCachedString(1276164148)
        '
        'ObservationBox
        '
        Me.ObservationBox.Location = New System.Drawing.Point(15, 113)
        Me.ObservationBox.Margin = New System.Windows.Forms.Padding(12, 3, 12, 12)
        Me.ObservationBox.MaxLength = 0
        Me.ObservationBox.Multiline = True
        Me.ObservationBox.Name = StringResources.GetCachedString(1276164164)
        Me.ObservationBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ObservationBox.Size = New System.Drawing.Size(582, 63)
        Me.ObservationBox.TabIndex = 7
        '
        'ShowAltCodeCheck
        '
        Me.ShowAltCodeCheck.AutoSize = True
        Me.ShowAltCodeCheck.Location = New System.Drawing.Point(90, 48)
        Me.ShowAltCodeCheck.Margin = New System.Windows.Forms.Padding(1, 12, 1, 1)
        Me.ShowAltCodeCheck.Name = StringResources.GetCachedString(1276164191)
        Me.ShowAltCodeCheck.Size = New System.Drawing.Size(313, 17)
        Me.ShowAltCodeCheck.TabIndex = 4
        Me.ShowAltCodeCheck.Text = StringResources.GetCachedString(1276164534)
        '
        'AltCodeBox
        '
        Me.AltCodeBox.CaracterEspecialPermitir = String.Empty
        Me.AltCodeBox.Location = New System.Drawing.Point(339, 16)
        Me.AltCodeBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.AltCodeBox.MaxLength = 10
        Me.AltCodeBox.Name = StringResources.GetCachedString(1276164599)
        Me.AltCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.AltCodeBox.TabIndex = 3
        Me.AltCodeBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'PrimaryCodeBox
        '
        Me.PrimaryCodeBox.CaracterEspecialPermitir = String.Empty
        Me.PrimaryCodeBox.Location = New System.Drawing.Point(165, 16)
        Me.PrimaryCodeBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.PrimaryCodeBox.MaxLength = 10
        Me.PrimaryCodeBox.Name = StringResources.GetCachedString(1276164552)
        Me.PrimaryCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.PrimaryCodeBox.TabIndex = 1
        Me.PrimaryCodeBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(108, 19)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = StringResources.GetCachedString(1276164569)
        Me.CodeLabel.Size = New System.Drawing.Size(54, 13)
        Me.CodeLabel.TabIndex = 0
        Me.CodeLabel.Text = StringResources.GetCachedString(1276164398)
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AltCodeLabel
        '
        Me.AltCodeLabel.AutoSize = True
        Me.AltCodeLabel.Location = New System.Drawing.Point(268, 19)
        Me.AltCodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.AltCodeLabel.Name = StringResources.GetCachedString(1276164415)
        Me.AltCodeLabel.Size = New System.Drawing.Size(68, 13)
        Me.AltCodeLabel.TabIndex = 2
        Me.AltCodeLabel.Text = StringResources.GetCachedString(1276164368)
        Me.AltCodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ObservationLabel
        '
        Me.ObservationLabel.AutoSize = True
        Me.ObservationLabel.Location = New System.Drawing.Point(12, 97)
        Me.ObservationLabel.Margin = New System.Windows.Forms.Padding(0, 12, 0, 0)
        Me.ObservationLabel.Name = StringResources.GetCachedString(1276164453)
        Me.ObservationLabel.Size = New System.Drawing.Size(372, 13)
        Me.ObservationLabel.TabIndex = 6
        Me.ObservationLabel.Text = StringResources.GetCachedString(1276164476)
        Me.ObservationLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ToolbarPanel
        '
        Me.ToolbarPanel.Controls.Add(Me.CloseButton)
        Me.ToolbarPanel.Controls.Add(Me.SaveButton)
        Me.ToolbarPanel.Controls.Add(Me.NewButton)
        Me.ToolbarPanel.Controls.Add(Me.DeleteButton)
        Me.ToolbarPanel.Controls.Add(Me.FirstButton)
        Me.ToolbarPanel.Controls.Add(Me.PreviousButton)
        Me.ToolbarPanel.Controls.Add(Me.NextButton)
        Me.ToolbarPanel.Controls.Add(Me.LastButton)
        Me.ToolbarPanel.Controls.Add(Me.PrintButton)
        Me.ToolbarPanel.Controls.Add(Me.PrintPreviewButton)
        Me.ToolbarPanel.Controls.Add(Me.LockButton)
        Me.ToolbarPanel.Controls.Add(Me.StatusFlag)
        Me.ToolbarPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolbarPanel.Location = New System.Drawing.Point(0, 449)
        Me.ToolbarPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ToolbarPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolbarPanel.Size = New System.Drawing.Size(624, 42)
        Me.ToolbarPanel.TabIndex = 15
        Me.ToolbarPanel.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(558, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 6, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 10
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(432, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 8
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(369, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 7
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(495, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 9
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 0
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButton.TabIndex = 1
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.GetCachedString(1276819643)
        Me.NextButton.TabIndex = 2
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.GetCachedString(1276819596)
        Me.LastButton.TabIndex = 3
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 4
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Enabled = False
        Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PrintPreviewButton.TabIndex = 5
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = StringResources.GetCachedString(1276644096)
        Me.LockButton.NaoDestacarBloqueado = False
        Me.LockButton.TabIndex = 6
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 33
        Me.StatusFlag.TabStop = False
        '
        'WarningLabel
        '
        Me.WarningLabel.ForeColor = System.Drawing.Color.Red
        Me.WarningLabel.Location = New System.Drawing.Point(165, 12)
        Me.WarningLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.WarningLabel.Name = StringResources.GetCachedString(1276831788)
        Me.WarningLabel.Size = New System.Drawing.Size(445, 16)
        Me.WarningLabel.TabIndex = 3
        Me.WarningLabel.Text = StringResources.GetCachedString(1276822033)
        Me.WarningLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.WarningLabel.Visible = False
        '
        'ValueLabel
        '
        Me.ValueLabel.AutoSize = True
        Me.ValueLabel.Location = New System.Drawing.Point(17, 60)
        Me.ValueLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ValueLabel.Name = StringResources.GetCachedString(1276819473)
        Me.ValueLabel.Size = New System.Drawing.Size(76, 13)
        Me.ValueLabel.TabIndex = 6
        Me.ValueLabel.Text = StringResources.GetCachedString(1276819562)
        Me.ValueLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Location = New System.Drawing.Point(38, 38)
        Me.NameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NameLabel.Name = StringResources.GetCachedString(1276819582)
        Me.NameLabel.Size = New System.Drawing.Size(55, 13)
        Me.NameLabel.TabIndex = 4
        Me.NameLabel.Text = StringResources.GetCachedString(1276819533)
        Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CaptionLabel
        '
        Me.CaptionLabel.AutoSize = True
        Me.CaptionLabel.Location = New System.Drawing.Point(53, 15)
        Me.CaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CaptionLabel.Name = StringResources.GetCachedString(1276819549)
        Me.CaptionLabel.Size = New System.Drawing.Size(40, 13)
        Me.CaptionLabel.TabIndex = 0
        Me.CaptionLabel.Text = StringResources.GetCachedString(1276778758)
        Me.CaptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TypeCombo
        '
        Me.TypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo.Location = New System.Drawing.Point(9, 19)
        Me.TypeCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.TypeCombo.Name = StringResources.GetCachedString(1276167823)
        Me.TypeCombo.Size = New System.Drawing.Size(266, 21)
        Me.TypeCombo.TabIndex = 0
        '
        'StatusLabel
        '
        Me.StatusLabel.ForeColor = System.Drawing.Color.Red
        Me.StatusLabel.Location = New System.Drawing.Point(12, 221)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = StringResources.GetCachedString(1276167836)
        Me.StatusLabel.Size = New System.Drawing.Size(594, 28)
        Me.StatusLabel.TabIndex = 13
        Me.StatusLabel.Text = StringResources.GetCachedString(1276822033)
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.StatusLabel.Visible = False
        '
        'OptionsGroup
        '
        Me.OptionsGroup.Controls.Add(Me.TypeCombo)
        Me.OptionsGroup.Controls.Add(Me.HighlightCheck)
        Me.OptionsGroup.Controls.Add(Me.StatusCombo)
        Me.OptionsGroup.Location = New System.Drawing.Point(328, 120)
        Me.OptionsGroup.Name = StringResources.GetCachedString(1276167923)
        Me.OptionsGroup.Size = New System.Drawing.Size(284, 96)
        Me.OptionsGroup.TabIndex = 12
        Me.OptionsGroup.TabStop = False
        Me.OptionsGroup.Text = StringResources.GetCachedString(1276167932)
        '
        'RecordEditForm17
        '
        Me.ClientSize = New System.Drawing.Size(624, 491)
        Me.Controls.Add(Me.OptionsGroup)
        Me.Controls.Add(Me.ActiveCheck)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.ExtraFlagCheck)
        Me.Controls.Add(Me.DescriptionBox)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.ReferenceBox)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.FlagOneCheck)
        Me.Controls.Add(Me.FlagTwoCheck)
        Me.Controls.Add(Me.DetailsGroup)
        Me.Controls.Add(Me.ToolbarPanel)
        Me.Controls.Add(Me.WarningLabel)
        Me.Controls.Add(Me.ValueLabel)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.CaptionLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1276167894)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276167720)
        Me.DetailsGroup.ResumeLayout(False)
        Me.DetailsGroup.PerformLayout()
        Me.ToolbarPanel.ResumeLayout(False)
        Me.ToolbarPanel.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OptionsGroup.ResumeLayout(False)
        Me.OptionsGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public HelpTips As System.Windows.Forms.ToolTip
    Friend WithEvents StatusCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ExtraFlagCheck As NORRARA.Visual.CheckBox
    Friend WithEvents HighlightCheck As NORRARA.Visual.CheckBox
    Friend WithEvents DescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ReferenceBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeBox As NORRARA.Visual.TextBox
    Friend WithEvents FlagOneCheck As NORRARA.Visual.CheckBox
    Friend WithEvents FlagTwoCheck As NORRARA.Visual.CheckBox
    Friend WithEvents FlagThreeCheck As NORRARA.Visual.CheckBox
    Friend WithEvents ObservationBox As System.Windows.Forms.TextBox
    Friend WithEvents ShowAltCodeCheck As NORRARA.Visual.CheckBox
    Friend WithEvents AltCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents PrimaryCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents AltCodeLabel As System.Windows.Forms.Label
    Friend WithEvents ObservationLabel As System.Windows.Forms.Label
    Friend WithEvents DetailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents PreviousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents PrintPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents LockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents ToolbarPanel As System.Windows.Forms.GroupBox
    Friend WithEvents WarningLabel As System.Windows.Forms.Label
    Friend WithEvents ValueLabel As System.Windows.Forms.Label
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents CaptionLabel As System.Windows.Forms.Label
    Friend WithEvents TypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents ActiveCheck As NORRARA.Visual.CheckBox
    Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox

End Class
