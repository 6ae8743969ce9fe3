<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportFilterForm6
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportFilterForm6))
        Me.Hints = New System.Windows.Forms.ToolTip(Me.components)
        Me.NotifyCheck = New System.Windows.Forms.CheckBox()
        Me.ModeSelector = New System.Windows.Forms.ComboBox()
        Me.FilterCheck = New System.Windows.Forms.CheckBox()
        Me.FooterPanel = New System.Windows.Forms.GroupBox()
        Me.GenerateButton = New System.Windows.Forms.Button()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.CodeTextBox = New NORRARA.Visual.TextBox()
        Me.PeriodLabel = New System.Windows.Forms.Label()
        Me.OptionLabel = New System.Windows.Forms.Label()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.CodeHintLabel = New System.Windows.Forms.Label()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.LogoPicture = New System.Windows.Forms.PictureBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.ConfirmCheck = New System.Windows.Forms.CheckBox()
        Me.DetailCheck = New System.Windows.Forms.CheckBox()
        Me.SubOptionCombo = New System.Windows.Forms.ComboBox()
        Me.SubOptionLabel = New System.Windows.Forms.Label()
        Me.WarningLabel = New System.Windows.Forms.Label()
        Me.SecondRadio = New System.Windows.Forms.RadioButton()
        Me.FirstRadio = New System.Windows.Forms.RadioButton()
        Me.RadioGroup = New System.Windows.Forms.GroupBox()
        Me.ItemCombo = New System.Windows.Forms.ComboBox()
        Me.FooterPanel.SuspendLayout()
        CType(Me.LogoPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadioGroup.SuspendLayout()
        Me.SuspendLayout()
        Me.NotifyCheck.AutoSize = True
        Me.NotifyCheck.Location = New System.Drawing.Point(128, 200)
        Me.NotifyCheck.Margin = New System.Windows.Forms.Padding(1)
        Me.NotifyCheck.Name = StringResources.GetCachedString(1275723541)
        Me.NotifyCheck.Size = New System.Drawing.Size(366, 17)
        Me.NotifyCheck.TabIndex = 14
        Me.NotifyCheck.Text = StringResources.GetCachedString(1275723632)
        Me.Hints.SetToolTip(Me.NotifyCheck, StringResources.GetCachedString(1275722943))
        Me.ModeSelector.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ModeSelector.Location = New System.Drawing.Point(128, 68)
        Me.ModeSelector.Margin = New System.Windows.Forms.Padding(1)
        Me.ModeSelector.Name = StringResources.GetCachedString(1275722996)
        Me.ModeSelector.Size = New System.Drawing.Size(361, 21)
        Me.ModeSelector.TabIndex = 3
        Me.FilterCheck.AutoSize = True
        Me.FilterCheck.Location = New System.Drawing.Point(128, 162)
        Me.FilterCheck.Margin = New System.Windows.Forms.Padding(1)
        Me.FilterCheck.Name = StringResources.GetCachedString(1275722949)
        Me.FilterCheck.Size = New System.Drawing.Size(187, 17)
        Me.FilterCheck.TabIndex = 12
        Me.FilterCheck.Text = StringResources.GetCachedString(1275722788)
        Me.FooterPanel.Controls.Add(Me.GenerateButton)
        Me.FooterPanel.Controls.Add(Me.CloseButton)
        Me.FooterPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FooterPanel.Location = New System.Drawing.Point(0, 378)
        Me.FooterPanel.Name = StringResources.GetCachedString(1276820286)
        Me.FooterPanel.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.FooterPanel.Size = New System.Drawing.Size(565, 42)
        Me.FooterPanel.TabIndex = 20
        Me.FooterPanel.TabStop = False
        Me.GenerateButton.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.GenerateButton.AutoSize = True
        Me.GenerateButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GenerateButton.Location = New System.Drawing.Point(431, 13)
        Me.GenerateButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GenerateButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GenerateButton.Name = StringResources.GetCachedString(1275722764)
        Me.GenerateButton.Size = New System.Drawing.Size(65, 24)
        Me.GenerateButton.TabIndex = 0
        Me.GenerateButton.Text = StringResources.GetCachedString(1275722850)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(499, 13)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 1
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.StartDatePicker.Location = New System.Drawing.Point(128, 91)
        Me.StartDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.StartDatePicker.Name = StringResources.GetCachedString(1276822415)
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 5
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.EndDatePicker.Location = New System.Drawing.Point(212, 91)
        Me.EndDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.EndDatePicker.Name = StringResources.GetCachedString(1276821594)
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 6
        Me.CodeTextBox.CaracterEspecialPermitir = String.Empty
        Me.CodeTextBox.Location = New System.Drawing.Point(128, 285)
        Me.CodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeTextBox.MaxLength = 10
        Me.CodeTextBox.Name = StringResources.GetCachedString(1277087123)
        Me.CodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeTextBox.TabIndex = 17
        Me.CodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        Me.PeriodLabel.AutoSize = True
        Me.PeriodLabel.Location = New System.Drawing.Point(94, 115)
        Me.PeriodLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodLabel.Name = StringResources.GetCachedString(1277094142)
        Me.PeriodLabel.Size = New System.Drawing.Size(31, 13)
        Me.PeriodLabel.TabIndex = 7
        Me.PeriodLabel.Text = StringResources.GetCachedString(1276916672)
        Me.PeriodLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.OptionLabel.AutoSize = True
        Me.OptionLabel.Location = New System.Drawing.Point(28, 71)
        Me.OptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.OptionLabel.Name = StringResources.GetCachedString(1275722865)
        Me.OptionLabel.Size = New System.Drawing.Size(97, 13)
        Me.OptionLabel.TabIndex = 2
        Me.OptionLabel.Text = StringResources.GetCachedString(1275722822)
        Me.OptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(12, 288)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = StringResources.GetCachedString(1277086985)
        Me.CodeLabel.Size = New System.Drawing.Size(113, 13)
        Me.CodeLabel.TabIndex = 16
        Me.CodeLabel.Text = StringResources.GetCachedString(1275722847)
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.CodeHintLabel.AutoSize = True
        Me.CodeHintLabel.Location = New System.Drawing.Point(213, 288)
        Me.CodeHintLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeHintLabel.Name = StringResources.GetCachedString(1277087210)
        Me.CodeHintLabel.Size = New System.Drawing.Size(160, 13)
        Me.CodeHintLabel.TabIndex = 18
        Me.CodeHintLabel.Text = StringResources.GetCachedString(1275723195)
        Me.DateLabel.AutoSize = True
        Me.DateLabel.Location = New System.Drawing.Point(80, 93)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateLabel.Name = StringResources.GetCachedString(1275723164)
        Me.DateLabel.Size = New System.Drawing.Size(45, 13)
        Me.DateLabel.TabIndex = 4
        Me.DateLabel.Text = StringResources.GetCachedString(1276945082)
        Me.DateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.InfoLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.InfoLabel.AutoSize = True
        Me.InfoLabel.Location = New System.Drawing.Point(62, 309)
        Me.InfoLabel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.InfoLabel.Name = StringResources.GetCachedString(1276954192)
        Me.InfoLabel.Size = New System.Drawing.Size(440, 65)
        Me.InfoLabel.TabIndex = 19
        Me.InfoLabel.Text = resources.GetString(StringResources.GetCachedString(1276954531))
        Me.InfoLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.LogoPicture.Location = New System.Drawing.Point(12, 12)
        Me.LogoPicture.Name = StringResources.GetCachedString(1276940225)
        Me.LogoPicture.Size = New System.Drawing.Size(43, 34)
        Me.LogoPicture.TabIndex = 19
        Me.LogoPicture.TabStop = False
        Me.TitleLabel.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(63, 9)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleLabel.Name = StringResources.GetCachedString(1276831788)
        Me.TitleLabel.Size = New System.Drawing.Size(339, 13)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = StringResources.GetCachedString(1275723247)
        Me.ConfirmCheck.AutoSize = True
        Me.ConfirmCheck.Location = New System.Drawing.Point(128, 181)
        Me.ConfirmCheck.Margin = New System.Windows.Forms.Padding(1)
        Me.ConfirmCheck.Name = StringResources.GetCachedString(1275723065)
        Me.ConfirmCheck.Size = New System.Drawing.Size(258, 17)
        Me.ConfirmCheck.TabIndex = 13
        Me.ConfirmCheck.Text = StringResources.GetCachedString(1275723027)
        Me.DetailCheck.AutoSize = True
        Me.DetailCheck.Location = New System.Drawing.Point(216, 140)
        Me.DetailCheck.Margin = New System.Windows.Forms.Padding(1)
        Me.DetailCheck.Name = StringResources.GetCachedString(1275723076)
        Me.DetailCheck.Size = New System.Drawing.Size(275, 17)
        Me.DetailCheck.TabIndex = 11
        Me.DetailCheck.Text = StringResources.GetCachedString(1275722402)
        Me.SubOptionCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SubOptionCombo.Location = New System.Drawing.Point(128, 136)
        Me.SubOptionCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.SubOptionCombo.Name = StringResources.GetCachedString(1275722399)
        Me.SubOptionCombo.Size = New System.Drawing.Size(82, 21)
        Me.SubOptionCombo.TabIndex = 10
        Me.SubOptionCombo.Visible = False
        Me.SubOptionLabel.AutoSize = True
        Me.SubOptionLabel.Location = New System.Drawing.Point(95, 138)
        Me.SubOptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SubOptionLabel.Name = StringResources.GetCachedString(1275722483)
        Me.SubOptionLabel.Size = New System.Drawing.Size(30, 13)
        Me.SubOptionLabel.TabIndex = 9
        Me.SubOptionLabel.Text = StringResources.GetCachedString(1275722435)
        Me.SubOptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.SubOptionLabel.Visible = False
        Me.WarningLabel.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.WarningLabel.ForeColor = System.Drawing.Color.Red
        Me.WarningLabel.Location = New System.Drawing.Point(63, 28)
        Me.WarningLabel.Margin = New System.Windows.Forms.Padding(0, 6, 0, 6)
        Me.WarningLabel.Name = StringResources.GetCachedString(1276826385)
        Me.WarningLabel.Size = New System.Drawing.Size(493, 33)
        Me.WarningLabel.TabIndex = 1
        Me.WarningLabel.Text = StringResources.GetCachedString(1275722444)
        Me.WarningLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SecondRadio.AutoSize = True
        Me.SecondRadio.Location = New System.Drawing.Point(19, 36)
        Me.SecondRadio.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondRadio.Name = StringResources.GetCachedString(1275722675)
        Me.SecondRadio.Size = New System.Drawing.Size(279, 17)
        Me.SecondRadio.TabIndex = 1
        Me.SecondRadio.Text = StringResources.GetCachedString(1275722646)
        Me.FirstRadio.AutoSize = True
        Me.FirstRadio.Checked = True
        Me.FirstRadio.Location = New System.Drawing.Point(19, 17)
        Me.FirstRadio.Margin = New System.Windows.Forms.Padding(1)
        Me.FirstRadio.Name = StringResources.GetCachedString(1275722700)
        Me.FirstRadio.Size = New System.Drawing.Size(300, 17)
        Me.FirstRadio.TabIndex = 0
        Me.FirstRadio.TabStop = True
        Me.FirstRadio.Text = StringResources.GetCachedString(1275722536)
        Me.RadioGroup.Controls.Add(Me.FirstRadio)
        Me.RadioGroup.Controls.Add(Me.SecondRadio)
        Me.RadioGroup.Location = New System.Drawing.Point(128, 221)
        Me.RadioGroup.Name = StringResources.GetCachedString(1275722596)
        Me.RadioGroup.Size = New System.Drawing.Size(361, 60)
        Me.RadioGroup.TabIndex = 15
        Me.RadioGroup.TabStop = False
        Me.RadioGroup.Text = StringResources.GetCachedString(1275722622)
        Me.ItemCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ItemCombo.Location = New System.Drawing.Point(128, 113)
        Me.ItemCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.ItemCombo.Name = StringResources.GetCachedString(1276184185)
        Me.ItemCombo.Size = New System.Drawing.Size(166, 21)
        Me.ItemCombo.TabIndex = 8
        Me.ClientSize = New System.Drawing.Size(565, 420)
        Me.Controls.Add(Me.RadioGroup)
        Me.Controls.Add(Me.ItemCombo)
        Me.Controls.Add(Me.SubOptionCombo)
        Me.Controls.Add(Me.SubOptionLabel)
        Me.Controls.Add(Me.DetailCheck)
        Me.Controls.Add(Me.NotifyCheck)
        Me.Controls.Add(Me.ConfirmCheck)
        Me.Controls.Add(Me.ModeSelector)
        Me.Controls.Add(Me.FilterCheck)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.PeriodLabel)
        Me.Controls.Add(Me.OptionLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.Controls.Add(Me.CodeHintLabel)
        Me.Controls.Add(Me.DateLabel)
        Me.Controls.Add(Me.InfoLabel)
        Me.Controls.Add(Me.LogoPicture)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.FooterPanel)
        Me.Controls.Add(Me.WarningLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringResources.GetCachedString(1275722580)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275721903)
        Me.FooterPanel.ResumeLayout(False)
        Me.FooterPanel.PerformLayout()
        CType(Me.LogoPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadioGroup.ResumeLayout(False)
        Me.RadioGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Public Hints As System.Windows.Forms.ToolTip
    Friend WithEvents ModeSelector As System.Windows.Forms.ComboBox
    Friend WithEvents FilterCheck As System.Windows.Forms.CheckBox
    Friend WithEvents GenerateButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents FooterPanel As System.Windows.Forms.GroupBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents CodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents PeriodLabel As System.Windows.Forms.Label
    Friend WithEvents OptionLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents CodeHintLabel As System.Windows.Forms.Label
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents LogoPicture As System.Windows.Forms.PictureBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents ConfirmCheck As System.Windows.Forms.CheckBox
    Friend WithEvents NotifyCheck As System.Windows.Forms.CheckBox
    Friend WithEvents DetailCheck As System.Windows.Forms.CheckBox
    Friend WithEvents SubOptionCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SubOptionLabel As System.Windows.Forms.Label
    Friend WithEvents WarningLabel As System.Windows.Forms.Label
    Friend WithEvents SecondRadio As System.Windows.Forms.RadioButton
    Friend WithEvents FirstRadio As System.Windows.Forms.RadioButton
    Friend WithEvents RadioGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ItemCombo As System.Windows.Forms.ComboBox


End Class
