<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordEditForm15
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordEditForm15))
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.AutoRadio = New System.Windows.Forms.RadioButton()
        Me.KeyCodeBox = New Global.NORRARA.Visual.TextBox()
        Me.CodeSearchButtonProperty = New Global.NORRARA.Visual.ButtonPesqRapida()
        Me.NameBox = New System.Windows.Forms.TextBox()
        Me.MainTabs = New System.Windows.Forms.TabControl()
        Me.GeneralTab = New System.Windows.Forms.TabPage()
        Me.GeneralPage = New System.Windows.Forms.GroupBox()
        Me.TypeCombo = New System.Windows.Forms.ComboBox()
        Me.TypeLabel = New System.Windows.Forms.Label()
        Me.DetailsGroup = New System.Windows.Forms.GroupBox()
        Me.StateBox = New Global.NORRARA.Visual.TextBox()
        Me.PeriodBox = New Global.NORRARA.Visual.TextBox()
        Me.StateLabel = New System.Windows.Forms.Label()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.DocumentBox = New Global.NORRARA.Visual.TextBox()
        Me.ShortNameLabel = New System.Windows.Forms.Label()
        Me.DocumentLabel = New System.Windows.Forms.Label()
        Me.HelpLabel = New System.Windows.Forms.Label()
        Me.SecondaryCodeBox = New Global.NORRARA.Visual.TextBox()
        Me.SecondaryCodeLabel = New System.Windows.Forms.Label()
        Me.ParentCodeBox = New Global.NORRARA.Visual.TextBox()
        Me.DetailsTab = New System.Windows.Forms.TabPage()
        Me.DetailsPanel = New System.Windows.Forms.GroupBox()
        Me.NoteBox = New System.Windows.Forms.TextBox()
        Me.StatusCombo = New System.Windows.Forms.ComboBox()
        Me.ActiveCheck = New Global.NORRARA.Visual.CheckBox()
        Me.ExtraCheck = New Global.NORRARA.Visual.CheckBox()
        Me.ClassCombo = New System.Windows.Forms.ComboBox()
        Me.AmountBox = New Global.NORRARA.Visual.TextBox()
        Me.ObservationBox = New System.Windows.Forms.TextBox()
        Me.DayBox = New Global.NORRARA.Visual.TextBox()
        Me.MonthBox = New Global.NORRARA.Visual.TextBox()
        Me.SecondAmountBox = New Global.NORRARA.Visual.TextBox()
        Me.ScheduledCheck = New Global.NORRARA.Visual.CheckBox()
        Me.DueCheck = New Global.NORRARA.Visual.CheckBox()
        Me.ReminderDaysBox = New Global.NORRARA.Visual.TextBox()
        Me.AlertDaysBox = New Global.NORRARA.Visual.TextBox()
        Me.PeriodicityCombo = New System.Windows.Forms.ComboBox()
        Me.StartDayBox = New Global.NORRARA.Visual.TextBox()
        Me.StartValueBox = New Global.NORRARA.Visual.TextBox()
        Me.CreditBox = New System.Windows.Forms.TextBox()
        Me.ExpiryBox = New System.Windows.Forms.TextBox()
        Me.ReminderCheck = New Global.NORRARA.Visual.CheckBox()
        Me.AlertCheck = New Global.NORRARA.Visual.CheckBox()
        Me.PeriodLabel = New System.Windows.Forms.Label()
        Me.NoteLabel = New System.Windows.Forms.Label()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.DueLabel = New System.Windows.Forms.Label()
        Me.ExplanationLabel = New System.Windows.Forms.Label()
        Me.ReminderLabel = New System.Windows.Forms.Label()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.ObservationLabel = New System.Windows.Forms.Label()
        Me.CreditLabel = New System.Windows.Forms.Label()
        Me.ExpiryLabel = New System.Windows.Forms.Label()
        Me.WarningLabel = New System.Windows.Forms.Label()
        Me.ManualRadio = New System.Windows.Forms.RadioButton()
        Me.RemarksTab = New System.Windows.Forms.TabPage()
        Me.RemarksBox = New System.Windows.Forms.TextBox()
        Me.DefaultCheck = New Global.NORRARA.Visual.CheckBox()
        Me.ActionBar = New System.Windows.Forms.GroupBox()
        Me.CloseButton = New Global.NORRARA.Visual.ButtonFechar()
        Me.SaveButton = New Global.NORRARA.Visual.ButtonGravar()
        Me.NewButton = New Global.NORRARA.Visual.ButtonNovo()
        Me.DeleteButton = New Global.NORRARA.Visual.ButtonExcluir()
        Me.FirstButton = New Global.NORRARA.Visual.ButtonPrimeiro()
        Me.PreviousButton = New Global.NORRARA.Visual.ButtonAnterior()
        Me.NextButton = New Global.NORRARA.Visual.ButtonProximo()
        Me.LastButton = New Global.NORRARA.Visual.ButtonUltimo()
        Me.PrintButton = New Global.NORRARA.Visual.ButtonImprimir()
        Me.PrintPreviewButton = New Global.NORRARA.Visual.ButtonVisImpressao()
        Me.LockButton = New Global.NORRARA.Visual.ButtonBloquear()
        Me.StatusFlag = New Global.NORRARA.Visual.InfoFlag()
        Me.CodeSearchQuickButton = New Global.NORRARA.Visual.ButtonPesqRapida()
        Me.TitleBox = New System.Windows.Forms.TextBox()
        Me.CodeEntryBox = New Global.NORRARA.Visual.TextBox()
        Me.CodeLink = New Global.NORRARA.Visual.LinkLabel()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.CodeEntryLabel = New System.Windows.Forms.Label()
        Me.MainTabs.SuspendLayout()
        Me.GeneralTab.SuspendLayout()
        Me.GeneralPage.SuspendLayout()
        Me.DetailsGroup.SuspendLayout()
        Me.DetailsTab.SuspendLayout()
        Me.DetailsPanel.SuspendLayout()
        Me.RemarksTab.SuspendLayout()
        Me.ActionBar.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.AutoRadio.AutoSize = True
        Me.AutoRadio.Enabled = False
        Me.AutoRadio.Location = New System.Drawing.Point(264, 159)
        Me.AutoRadio.Name = StringResources.GetCachedString(1276501082)
        Me.AutoRadio.Size = New System.Drawing.Size(116, 17)
        Me.AutoRadio.TabIndex = 16
        Me.AutoRadio.TabStop = True
        Me.AutoRadio.Text = StringResources.GetCachedString(1276501430)
        Me.HelpTips.SetToolTip(Me.AutoRadio, StringResources.GetCachedString(1276501388))
        Me.KeyCodeBox.CaracterEspecialPermitir = String.Empty
        Me.KeyCodeBox.Location = New System.Drawing.Point(117, 12)
        Me.KeyCodeBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.KeyCodeBox.MaxLength = 10
        Me.KeyCodeBox.Name = StringResources.GetCachedString(1276501496)
        Me.KeyCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.KeyCodeBox.TabIndex = 1
        Me.KeyCodeBox.TipoDados = Global.NORRARA.Visual.TiposDados.NumerosIntegers
        Me.CodeSearchButtonProperty.Location = New System.Drawing.Point(201, 11)
        Me.CodeSearchButtonProperty.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeSearchButtonProperty.Name = StringResources.GetCachedString(1276498875)
        Me.CodeSearchButtonProperty.TabIndex = 2
        Me.CodeSearchButtonProperty.TabStop = False
        Me.NameBox.Location = New System.Drawing.Point(225, 12)
        Me.NameBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.NameBox.MaxLength = 0
        Me.NameBox.Name = StringResources.GetCachedString(1276501451)
        Me.NameBox.ReadOnly = True
        Me.NameBox.Size = New System.Drawing.Size(385, 20)
        Me.NameBox.TabIndex = 3
        Me.NameBox.TabStop = False
        Me.MainTabs.Controls.Add(Me.GeneralTab)
        Me.MainTabs.Controls.Add(Me.DetailsTab)
        Me.MainTabs.Controls.Add(Me.RemarksTab)
        Me.MainTabs.ItemSize = New System.Drawing.Size(42, 18)
        Me.MainTabs.Location = New System.Drawing.Point(5, 74)
        Me.MainTabs.Name = StringResources.GetCachedString(1276822858)
        Me.MainTabs.SelectedIndex = 1
        Me.MainTabs.Size = New System.Drawing.Size(605, 381)
        Me.MainTabs.TabIndex = 10
        Me.GeneralTab.Controls.Add(Me.GeneralPage)
        Me.GeneralTab.Location = New System.Drawing.Point(4, 22)
        Me.GeneralTab.Name = StringResources.GetCachedString(1276822874)
        Me.GeneralTab.Size = New System.Drawing.Size(597, 355)
        Me.GeneralTab.TabIndex = 0
        Me.GeneralTab.Text = StringResources.GetCachedString(1276501470)
        Me.GeneralPage.AutoSize = True
        Me.GeneralPage.Controls.Add(Me.TypeCombo)
        Me.GeneralPage.Controls.Add(Me.TypeLabel)
        Me.GeneralPage.Controls.Add(Me.DetailsGroup)
        Me.GeneralPage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GeneralPage.Location = New System.Drawing.Point(0, 0)
        Me.GeneralPage.Name = StringResources.GetCachedString(1276947095)
        Me.GeneralPage.Padding = New System.Windows.Forms.Padding(0)
        Me.GeneralPage.Size = New System.Drawing.Size(597, 355)
        Me.GeneralPage.TabIndex = 0
        Me.GeneralPage.TabStop = False
        Me.TypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo.Location = New System.Drawing.Point(161, 16)
        Me.TypeCombo.Name = StringResources.GetCachedString(1276501299)
        Me.TypeCombo.Size = New System.Drawing.Size(435, 21)
        Me.TypeCombo.TabIndex = 1
        Me.TypeLabel.AutoSize = True
        Me.TypeLabel.Location = New System.Drawing.Point(53, 19)
        Me.TypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeLabel.Name = StringResources.GetCachedString(1276501257)
        Me.TypeLabel.Size = New System.Drawing.Size(105, 13)
        Me.TypeLabel.TabIndex = 0
        Me.TypeLabel.Text = StringResources.GetCachedString(1276501350)
        Me.TypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.DetailsGroup.Controls.Add(Me.StateBox)
        Me.DetailsGroup.Controls.Add(Me.PeriodBox)
        Me.DetailsGroup.Controls.Add(Me.StateLabel)
        Me.DetailsGroup.Controls.Add(Me.DescriptionLabel)
        Me.DetailsGroup.Controls.Add(Me.DocumentBox)
        Me.DetailsGroup.Controls.Add(Me.ShortNameLabel)
        Me.DetailsGroup.Controls.Add(Me.DocumentLabel)
        Me.DetailsGroup.Controls.Add(Me.HelpLabel)
        Me.DetailsGroup.Controls.Add(Me.SecondaryCodeBox)
        Me.DetailsGroup.Controls.Add(Me.SecondaryCodeLabel)
        Me.DetailsGroup.Controls.Add(Me.ParentCodeBox)
        Me.DetailsGroup.Location = New System.Drawing.Point(3, 43)
        Me.DetailsGroup.Name = StringResources.GetCachedString(1276501372)
        Me.DetailsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.DetailsGroup.Size = New System.Drawing.Size(591, 309)
        Me.DetailsGroup.TabIndex = 0
        Me.DetailsGroup.TabStop = False
        Me.StateBox.CaracterEspecialPermitir = String.Empty
        Me.StateBox.Location = New System.Drawing.Point(158, 108)
        Me.StateBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.StateBox.MaxLength = 5
        Me.StateBox.Name = StringResources.GetCachedString(1276501330)
        Me.StateBox.Size = New System.Drawing.Size(55, 20)
        Me.StateBox.TabIndex = 10
        Me.StateBox.TipoDados = Global.NORRARA.Visual.TiposDados.Textos
        Me.PeriodBox.CaracterEspecialPermitir = String.Empty
        Me.PeriodBox.Location = New System.Drawing.Point(158, 16)
        Me.PeriodBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.PeriodBox.MaxLength = 10
        Me.PeriodBox.Name = StringResources.GetCachedString(1276500649)
        Me.PeriodBox.Size = New System.Drawing.Size(55, 20)
        Me.PeriodBox.TabIndex = 1
        Me.PeriodBox.TipoDados = Global.NORRARA.Visual.TiposDados.NumerosIntegers
        Me.StateLabel.AutoSize = True
        Me.StateLabel.Location = New System.Drawing.Point(27, 111)
        Me.StateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StateLabel.Name = StringResources.GetCachedString(1276500610)
        Me.StateLabel.Size = New System.Drawing.Size(128, 13)
        Me.StateLabel.TabIndex = 9
        Me.StateLabel.Text = StringResources.GetCachedString(1276500633)
        Me.StateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.Location = New System.Drawing.Point(13, 19)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionLabel.Name = StringResources.GetCachedString(1276500731)
        Me.DescriptionLabel.Size = New System.Drawing.Size(142, 13)
        Me.DescriptionLabel.TabIndex = 0
        Me.DescriptionLabel.Text = StringResources.GetCachedString(1276500684)
        Me.DescriptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.DocumentBox.CaracterEspecialPermitir = String.Empty
        Me.DocumentBox.Location = New System.Drawing.Point(158, 85)
        Me.DocumentBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.DocumentBox.MaxLength = 20
        Me.DocumentBox.Name = StringResources.GetCachedString(1276500530)
        Me.DocumentBox.Size = New System.Drawing.Size(182, 20)
        Me.DocumentBox.TabIndex = 8
        Me.DocumentBox.TipoDados = Global.NORRARA.Visual.TiposDados.NumerosIntegers
        Me.ShortNameLabel.AutoSize = True
        Me.ShortNameLabel.Location = New System.Drawing.Point(37, 42)
        Me.ShortNameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ShortNameLabel.Name = StringResources.GetCachedString(1276500489)
        Me.ShortNameLabel.Size = New System.Drawing.Size(118, 13)
        Me.ShortNameLabel.TabIndex = 3
        Me.ShortNameLabel.Text = StringResources.GetCachedString(1276500511)
        Me.ShortNameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.DocumentLabel.AutoSize = True
        Me.DocumentLabel.Location = New System.Drawing.Point(32, 88)
        Me.DocumentLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DocumentLabel.Name = StringResources.GetCachedString(1276500602)
        Me.DocumentLabel.Size = New System.Drawing.Size(123, 13)
        Me.DocumentLabel.TabIndex = 7
        Me.DocumentLabel.Text = StringResources.GetCachedString(1276500561)
        Me.DocumentLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HelpLabel.ForeColor = System.Drawing.SystemColors.GrayText
        Me.HelpLabel.Location = New System.Drawing.Point(274, 15)
        Me.HelpLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HelpLabel.Name = StringResources.GetCachedString(1276500915)
        Me.HelpLabel.Size = New System.Drawing.Size(298, 67)
        Me.HelpLabel.TabIndex = 2
        Me.HelpLabel.Text = resources.GetString(StringResources.GetCachedString(1276500869))
        Me.HelpLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.SecondaryCodeBox.CaracterEspecialPermitir = String.Empty
        Me.SecondaryCodeBox.Location = New System.Drawing.Point(158, 62)
        Me.SecondaryCodeBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.SecondaryCodeBox.MaxLength = 10
        Me.SecondaryCodeBox.Name = StringResources.GetCachedString(1276500960)
        Me.SecondaryCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.SecondaryCodeBox.TabIndex = 6
        Me.SecondaryCodeBox.TipoDados = Global.NORRARA.Visual.TiposDados.NumerosIntegers
        Me.SecondaryCodeLabel.AutoSize = True
        Me.SecondaryCodeLabel.Location = New System.Drawing.Point(51, 65)
        Me.SecondaryCodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondaryCodeLabel.Name = StringResources.GetCachedString(1276500980)
        Me.SecondaryCodeLabel.Size = New System.Drawing.Size(104, 13)
        Me.SecondaryCodeLabel.TabIndex = 5
        Me.SecondaryCodeLabel.Text = StringResources.GetCachedString(1276500936)
        Me.SecondaryCodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ParentCodeBox.CaracterEspecialPermitir = String.Empty
        Me.ParentCodeBox.Location = New System.Drawing.Point(158, 39)
        Me.ParentCodeBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.ParentCodeBox.MaxLength = 16
        Me.ParentCodeBox.Name = StringResources.GetCachedString(1276500774)
        Me.ParentCodeBox.Size = New System.Drawing.Size(103, 20)
        Me.ParentCodeBox.TabIndex = 4
        Me.ParentCodeBox.TipoDados = Global.NORRARA.Visual.TiposDados.NumerosIntegers
        Me.DetailsTab.Controls.Add(Me.DetailsPanel)
        Me.DetailsTab.Location = New System.Drawing.Point(4, 22)
        Me.DetailsTab.Name = StringResources.GetCachedString(1276822231)
        Me.DetailsTab.Size = New System.Drawing.Size(597, 355)
        Me.DetailsTab.TabIndex = 1
        Me.DetailsTab.Text = StringResources.GetCachedString(1276500788)
        Me.DetailsPanel.Controls.Add(Me.NoteBox)
        Me.DetailsPanel.Controls.Add(Me.StatusCombo)
        Me.DetailsPanel.Controls.Add(Me.ActiveCheck)
        Me.DetailsPanel.Controls.Add(Me.ExtraCheck)
        Me.DetailsPanel.Controls.Add(Me.ClassCombo)
        Me.DetailsPanel.Controls.Add(Me.AmountBox)
        Me.DetailsPanel.Controls.Add(Me.ObservationBox)
        Me.DetailsPanel.Controls.Add(Me.DayBox)
        Me.DetailsPanel.Controls.Add(Me.MonthBox)
        Me.DetailsPanel.Controls.Add(Me.SecondAmountBox)
        Me.DetailsPanel.Controls.Add(Me.ScheduledCheck)
        Me.DetailsPanel.Controls.Add(Me.AutoRadio)
        Me.DetailsPanel.Controls.Add(Me.DueCheck)
        Me.DetailsPanel.Controls.Add(Me.ReminderDaysBox)
        Me.DetailsPanel.Controls.Add(Me.AlertDaysBox)
        Me.DetailsPanel.Controls.Add(Me.PeriodicityCombo)
        Me.DetailsPanel.Controls.Add(Me.StartDayBox)
        Me.DetailsPanel.Controls.Add(Me.StartValueBox)
        Me.DetailsPanel.Controls.Add(Me.CreditBox)
        Me.DetailsPanel.Controls.Add(Me.ExpiryBox)
        Me.DetailsPanel.Controls.Add(Me.ReminderCheck)
        Me.DetailsPanel.Controls.Add(Me.AlertCheck)
        Me.DetailsPanel.Controls.Add(Me.PeriodLabel)
        Me.DetailsPanel.Controls.Add(Me.NoteLabel)
        Me.DetailsPanel.Controls.Add(Me.CodeLabel)
        Me.DetailsPanel.Controls.Add(Me.DueLabel)
        Me.DetailsPanel.Controls.Add(Me.ExplanationLabel)
        Me.DetailsPanel.Controls.Add(Me.ReminderLabel)
        Me.DetailsPanel.Controls.Add(Me.NameLabel)
        Me.DetailsPanel.Controls.Add(Me.ObservationLabel)
        Me.DetailsPanel.Controls.Add(Me.CreditLabel)
        Me.DetailsPanel.Controls.Add(Me.ExpiryLabel)
        Me.DetailsPanel.Controls.Add(Me.WarningLabel)
        Me.DetailsPanel.Controls.Add(Me.ManualRadio)
        Me.DetailsPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailsPanel.Location = New System.Drawing.Point(0, 0)
        Me.DetailsPanel.Name = StringResources.GetCachedString(1276500756)
        Me.DetailsPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.DetailsPanel.Size = New System.Drawing.Size(597, 355)
        Me.DetailsPanel.TabIndex = 0
        Me.DetailsPanel.TabStop = False
        Me.NoteBox.Location = New System.Drawing.Point(111, 245)
        Me.NoteBox.MaxLength = 80
        Me.NoteBox.Name = StringResources.GetCachedString(1276500837)
        Me.NoteBox.Size = New System.Drawing.Size(480, 20)
        Me.NoteBox.TabIndex = 27
        Me.StatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusCombo.Location = New System.Drawing.Point(110, 16)
        Me.StatusCombo.Name = StringResources.GetCachedString(1276500859)
        Me.StatusCombo.Size = New System.Drawing.Size(481, 21)
        Me.StatusCombo.TabIndex = 1
        Me.ActiveCheck.AutoSize = True
        Me.ActiveCheck.Location = New System.Drawing.Point(111, 222)
        Me.ActiveCheck.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.ActiveCheck.Name = StringResources.GetCachedString(1276500815)
        Me.ActiveCheck.Size = New System.Drawing.Size(233, 17)
        Me.ActiveCheck.TabIndex = 25
        Me.ActiveCheck.Text = StringResources.GetCachedString(1276500132)
        Me.ExtraCheck.AutoSize = True
        Me.ExtraCheck.Location = New System.Drawing.Point(111, 273)
        Me.ExtraCheck.Name = StringResources.GetCachedString(1276500118)
        Me.ExtraCheck.Size = New System.Drawing.Size(210, 17)
        Me.ExtraCheck.TabIndex = 29
        Me.ExtraCheck.Text = StringResources.GetCachedString(1276500207)
        Me.ClassCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ClassCombo.Location = New System.Drawing.Point(372, 271)
        Me.ClassCombo.Name = StringResources.GetCachedString(1276500187)
        Me.ClassCombo.Size = New System.Drawing.Size(219, 21)
        Me.ClassCombo.TabIndex = 31
        Me.AmountBox.CaracterEspecialPermitir = String.Empty
        Me.AmountBox.Location = New System.Drawing.Point(111, 93)
        Me.AmountBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.AmountBox.MaxLength = 6
        Me.AmountBox.Name = StringResources.GetCachedString(1276500014)
        Me.AmountBox.Size = New System.Drawing.Size(55, 20)
        Me.AmountBox.TabIndex = 8
        Me.AmountBox.TipoDados = Global.NORRARA.Visual.TiposDados.NumerosIntegers
        Me.ObservationBox.Location = New System.Drawing.Point(5, 298)
        Me.ObservationBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.ObservationBox.MaxLength = 1024
        Me.ObservationBox.Multiline = True
        Me.ObservationBox.Name = StringResources.GetCachedString(1276500028)
        Me.ObservationBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ObservationBox.Size = New System.Drawing.Size(586, 51)
        Me.ObservationBox.TabIndex = 33
        Me.DayBox.CaracterEspecialPermitir = String.Empty
        Me.DayBox.Location = New System.Drawing.Point(264, 93)
        Me.DayBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.DayBox.MaxLength = 3
        Me.DayBox.Name = StringResources.GetCachedString(1276499984)
        Me.DayBox.Size = New System.Drawing.Size(40, 20)
        Me.DayBox.TabIndex = 9
        Me.DayBox.TipoDados = Global.NORRARA.Visual.TiposDados.NumerosIntegers
        Me.MonthBox.CaracterEspecialPermitir = String.Empty
        Me.MonthBox.Location = New System.Drawing.Point(264, 116)
        Me.MonthBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.MonthBox.MaxLength = 3
        Me.MonthBox.Name = StringResources.GetCachedString(1276500074)
        Me.MonthBox.Size = New System.Drawing.Size(40, 20)
        Me.MonthBox.TabIndex = 12
        Me.MonthBox.TipoDados = Global.NORRARA.Visual.TiposDados.NumerosIntegers
        Me.SecondAmountBox.CaracterEspecialPermitir = String.Empty
        Me.SecondAmountBox.Location = New System.Drawing.Point(111, 116)
        Me.SecondAmountBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.SecondAmountBox.MaxLength = 6
        Me.SecondAmountBox.Name = StringResources.GetCachedString(1276500089)
        Me.SecondAmountBox.Size = New System.Drawing.Size(55, 20)
        Me.SecondAmountBox.TabIndex = 11
        Me.SecondAmountBox.TipoDados = Global.NORRARA.Visual.TiposDados.NumerosIntegers
        Me.ScheduledCheck.AutoSize = True
        Me.ScheduledCheck.Location = New System.Drawing.Point(111, 142)
        Me.ScheduledCheck.Name = StringResources.GetCachedString(1276500040)
        Me.ScheduledCheck.Size = New System.Drawing.Size(89, 17)
        Me.ScheduledCheck.TabIndex = 13
        Me.ScheduledCheck.Text = StringResources.GetCachedString(1276500061)
        Me.DueCheck.AutoSize = True
        Me.DueCheck.Location = New System.Drawing.Point(111, 162)
        Me.DueCheck.Name = StringResources.GetCachedString(1276500400)
        Me.DueCheck.Size = New System.Drawing.Size(149, 17)
        Me.DueCheck.TabIndex = 15
        Me.DueCheck.Text = StringResources.GetCachedString(1276500359)
        Me.ReminderDaysBox.CaracterEspecialPermitir = String.Empty
        Me.ReminderDaysBox.Location = New System.Drawing.Point(354, 180)
        Me.ReminderDaysBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.ReminderDaysBox.MaxLength = 3
        Me.ReminderDaysBox.Name = StringResources.GetCachedString(1276500452)
        Me.ReminderDaysBox.Size = New System.Drawing.Size(40, 20)
        Me.ReminderDaysBox.TabIndex = 22
        Me.ReminderDaysBox.TipoDados = Global.NORRARA.Visual.TiposDados.NumerosIntegers
        Me.AlertDaysBox.CaracterEspecialPermitir = String.Empty
        Me.AlertDaysBox.Location = New System.Drawing.Point(354, 203)
        Me.AlertDaysBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.AlertDaysBox.MaxLength = 3
        Me.AlertDaysBox.Name = StringResources.GetCachedString(1276500416)
        Me.AlertDaysBox.Size = New System.Drawing.Size(40, 20)
        Me.AlertDaysBox.TabIndex = 24
        Me.AlertDaysBox.TipoDados = Global.NORRARA.Visual.TiposDados.NumerosIntegers
        Me.PeriodicityCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PeriodicityCombo.Location = New System.Drawing.Point(110, 43)
        Me.PeriodicityCombo.Name = StringResources.GetCachedString(1276500442)
        Me.PeriodicityCombo.Size = New System.Drawing.Size(284, 21)
        Me.PeriodicityCombo.TabIndex = 3
        Me.StartDayBox.CaracterEspecialPermitir = String.Empty
        Me.StartDayBox.Location = New System.Drawing.Point(264, 70)
        Me.StartDayBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.StartDayBox.MaxLength = 3
        Me.StartDayBox.Name = StringResources.GetCachedString(1276500267)
        Me.StartDayBox.Size = New System.Drawing.Size(40, 20)
        Me.StartDayBox.TabIndex = 6
        Me.StartDayBox.TipoDados = Global.NORRARA.Visual.TiposDados.NumerosIntegers
        Me.StartValueBox.CaracterEspecialPermitir = String.Empty
        Me.StartValueBox.Location = New System.Drawing.Point(111, 70)
        Me.StartValueBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.StartValueBox.MaxLength = 6
        Me.StartValueBox.Name = StringResources.GetCachedString(1276500281)
        Me.StartValueBox.Size = New System.Drawing.Size(55, 20)
        Me.StartValueBox.TabIndex = 5
        Me.StartValueBox.TipoDados = Global.NORRARA.Visual.TiposDados.NumerosIntegers
        Me.CreditBox.Location = New System.Drawing.Point(527, 138)
        Me.CreditBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.CreditBox.MaxLength = 10
        Me.CreditBox.Name = StringResources.GetCachedString(1276500235)
        Me.CreditBox.Size = New System.Drawing.Size(64, 20)
        Me.CreditBox.TabIndex = 18
        Me.ExpiryBox.Location = New System.Drawing.Point(527, 161)
        Me.ExpiryBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.ExpiryBox.MaxLength = 10
        Me.ExpiryBox.Name = StringResources.GetCachedString(1276500320)
        Me.ExpiryBox.Size = New System.Drawing.Size(64, 20)
        Me.ExpiryBox.TabIndex = 20
        Me.ReminderCheck.AutoSize = True
        Me.ReminderCheck.Location = New System.Drawing.Point(111, 182)
        Me.ReminderCheck.Name = StringResources.GetCachedString(1276500351)
        Me.ReminderCheck.Size = New System.Drawing.Size(387, 17)
        Me.ReminderCheck.TabIndex = 21
        Me.ReminderCheck.Text = StringResources.GetCachedString(1276500311)
        Me.AlertCheck.AutoSize = True
        Me.AlertCheck.Location = New System.Drawing.Point(111, 202)
        Me.AlertCheck.Name = StringResources.GetCachedString(1276503785)
        Me.AlertCheck.Size = New System.Drawing.Size(427, 17)
        Me.AlertCheck.TabIndex = 23
        Me.AlertCheck.Text = StringResources.GetCachedString(1276503807)
        Me.PeriodLabel.AutoSize = True
        Me.PeriodLabel.Location = New System.Drawing.Point(3, 282)
        Me.PeriodLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodLabel.Name = StringResources.GetCachedString(1276503651)
        Me.PeriodLabel.Size = New System.Drawing.Size(105, 13)
        Me.PeriodLabel.TabIndex = 32
        Me.PeriodLabel.Text = StringResources.GetCachedString(1276503671)
        Me.NoteLabel.AutoSize = True
        Me.NoteLabel.Location = New System.Drawing.Point(49, 248)
        Me.NoteLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NoteLabel.Name = StringResources.GetCachedString(1276503629)
        Me.NoteLabel.Size = New System.Drawing.Size(59, 13)
        Me.NoteLabel.TabIndex = 26
        Me.NoteLabel.Text = StringResources.GetCachedString(1276503971)
        Me.NoteLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(45, 19)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = StringResources.GetCachedString(1276503986)
        Me.CodeLabel.Size = New System.Drawing.Size(62, 13)
        Me.CodeLabel.TabIndex = 0
        Me.CodeLabel.Text = StringResources.GetCachedString(1276503942)
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.DueLabel.AutoSize = True
        Me.DueLabel.Location = New System.Drawing.Point(319, 274)
        Me.DueLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DueLabel.Name = StringResources.GetCachedString(1276503959)
        Me.DueLabel.Size = New System.Drawing.Size(50, 13)
        Me.DueLabel.TabIndex = 30
        Me.DueLabel.Text = StringResources.GetCachedString(1276504042)
        Me.DueLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ExplanationLabel.AutoSize = True
        Me.ExplanationLabel.Location = New System.Drawing.Point(52, 96)
        Me.ExplanationLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ExplanationLabel.Name = StringResources.GetCachedString(1276504058)
        Me.ExplanationLabel.Size = New System.Drawing.Size(395, 13)
        Me.ExplanationLabel.TabIndex = 7
        Me.ExplanationLabel.Text = StringResources.GetCachedString(1276504012)
        Me.ReminderLabel.AutoSize = True
        Me.ReminderLabel.Location = New System.Drawing.Point(67, 119)
        Me.ReminderLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ReminderLabel.Name = StringResources.GetCachedString(1276503923)
        Me.ReminderLabel.Size = New System.Drawing.Size(381, 13)
        Me.ReminderLabel.TabIndex = 10
        Me.ReminderLabel.Text = StringResources.GetCachedString(1276503874)
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Location = New System.Drawing.Point(38, 46)
        Me.NameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NameLabel.Name = StringResources.GetCachedString(1276503265)
        Me.NameLabel.Size = New System.Drawing.Size(69, 13)
        Me.NameLabel.TabIndex = 2
        Me.NameLabel.Text = StringResources.GetCachedString(1276503286)
        Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ObservationLabel.AutoSize = True
        Me.ObservationLabel.Location = New System.Drawing.Point(67, 73)
        Me.ObservationLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ObservationLabel.Name = StringResources.GetCachedString(1276503237)
        Me.ObservationLabel.Size = New System.Drawing.Size(503, 13)
        Me.ObservationLabel.TabIndex = 4
        Me.ObservationLabel.Text = StringResources.GetCachedString(1276503255)
        Me.CreditLabel.AutoSize = True
        Me.CreditLabel.Location = New System.Drawing.Point(434, 142)
        Me.CreditLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CreditLabel.Name = StringResources.GetCachedString(1276503162)
        Me.CreditLabel.Size = New System.Drawing.Size(90, 13)
        Me.CreditLabel.TabIndex = 17
        Me.CreditLabel.Text = StringResources.GetCachedString(1276503122)
        Me.CreditLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ExpiryLabel.AutoSize = True
        Me.ExpiryLabel.Location = New System.Drawing.Point(429, 163)
        Me.ExpiryLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ExpiryLabel.Name = StringResources.GetCachedString(1276503460)
        Me.ExpiryLabel.Size = New System.Drawing.Size(95, 13)
        Me.ExpiryLabel.TabIndex = 19
        Me.ExpiryLabel.Text = StringResources.GetCachedString(1276503485)
        Me.ExpiryLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.WarningLabel.ForeColor = System.Drawing.Color.Red
        Me.WarningLabel.Location = New System.Drawing.Point(56, 276)
        Me.WarningLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.WarningLabel.Name = StringResources.GetCachedString(1276503445)
        Me.WarningLabel.Size = New System.Drawing.Size(484, 16)
        Me.WarningLabel.TabIndex = 28
        Me.WarningLabel.Text = StringResources.GetCachedString(1276503533)
        Me.WarningLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.WarningLabel.Visible = False
        Me.ManualRadio.AutoSize = True
        Me.ManualRadio.Checked = True
        Me.ManualRadio.Enabled = False
        Me.ManualRadio.Location = New System.Drawing.Point(264, 141)
        Me.ManualRadio.Name = StringResources.GetCachedString(1276503352)
        Me.ManualRadio.Size = New System.Drawing.Size(167, 17)
        Me.ManualRadio.TabIndex = 14
        Me.ManualRadio.TabStop = True
        Me.ManualRadio.Text = StringResources.GetCachedString(1276503317)
        Me.RemarksTab.Controls.Add(Me.RemarksBox)
        Me.RemarksTab.Location = New System.Drawing.Point(4, 22)
        Me.RemarksTab.Name = StringResources.GetCachedString(1276821662)
        Me.RemarksTab.Size = New System.Drawing.Size(597, 355)
        Me.RemarksTab.TabIndex = 2
        Me.RemarksTab.Text = StringResources.GetCachedString(1276672639)
        Me.RemarksBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RemarksBox.Location = New System.Drawing.Point(0, 0)
        Me.RemarksBox.MaxLength = 0
        Me.RemarksBox.Multiline = True
        Me.RemarksBox.Name = StringResources.GetCachedString(1276820269)
        Me.RemarksBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.RemarksBox.Size = New System.Drawing.Size(597, 355)
        Me.RemarksBox.TabIndex = 0
        Me.DefaultCheck.AutoSize = True
        Me.DefaultCheck.Location = New System.Drawing.Point(117, 58)
        Me.DefaultCheck.Name = StringResources.GetCachedString(1276503422)
        Me.DefaultCheck.Size = New System.Drawing.Size(99, 17)
        Me.DefaultCheck.TabIndex = 9
        Me.DefaultCheck.Text = StringResources.GetCachedString(1276503374)
        Me.ActionBar.Controls.Add(Me.CloseButton)
        Me.ActionBar.Controls.Add(Me.SaveButton)
        Me.ActionBar.Controls.Add(Me.NewButton)
        Me.ActionBar.Controls.Add(Me.DeleteButton)
        Me.ActionBar.Controls.Add(Me.FirstButton)
        Me.ActionBar.Controls.Add(Me.PreviousButton)
        Me.ActionBar.Controls.Add(Me.NextButton)
        Me.ActionBar.Controls.Add(Me.LastButton)
        Me.ActionBar.Controls.Add(Me.PrintButton)
        Me.ActionBar.Controls.Add(Me.PrintPreviewButton)
        Me.ActionBar.Controls.Add(Me.LockButton)
        Me.ActionBar.Controls.Add(Me.StatusFlag)
        Me.ActionBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ActionBar.Location = New System.Drawing.Point(0, 454)
        Me.ActionBar.Name = StringResources.GetCachedString(1276820286)
        Me.ActionBar.Padding = New System.Windows.Forms.Padding(0)
        Me.ActionBar.Size = New System.Drawing.Size(615, 42)
        Me.ActionBar.TabIndex = 0
        Me.ActionBar.TabStop = False
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(549, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 6, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 10
        Me.SaveButton.Location = New System.Drawing.Point(423, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 8
        Me.NewButton.Location = New System.Drawing.Point(360, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 7
        Me.DeleteButton.Location = New System.Drawing.Point(486, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 9
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 0
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButton.TabIndex = 1
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.GetCachedString(1276819643)
        Me.NextButton.TabIndex = 2
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.GetCachedString(1276819596)
        Me.LastButton.TabIndex = 3
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 4
        Me.PrintPreviewButton.Enabled = False
        Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PrintPreviewButton.TabIndex = 5
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = StringResources.GetCachedString(1276644096)
        Me.LockButton.NaoDestacarBloqueado = False
        Me.LockButton.TabIndex = 6
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 13)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 50
        Me.StatusFlag.TabStop = False
        Me.CodeSearchQuickButton.Location = New System.Drawing.Point(168, 34)
        Me.CodeSearchQuickButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeSearchQuickButton.Name = StringResources.GetCachedString(1276502689)
        Me.CodeSearchQuickButton.TabIndex = 6
        Me.CodeSearchQuickButton.TabStop = False
        Me.TitleBox.Location = New System.Drawing.Point(261, 35)
        Me.TitleBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TitleBox.MaxLength = 40
        Me.TitleBox.Name = StringResources.GetCachedString(1276819506)
        Me.TitleBox.Size = New System.Drawing.Size(349, 20)
        Me.TitleBox.TabIndex = 8
        Me.CodeEntryBox.CaracterEspecialPermitir = String.Empty
        Me.CodeEntryBox.Location = New System.Drawing.Point(117, 35)
        Me.CodeEntryBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.CodeEntryBox.MaxLength = 3
        Me.CodeEntryBox.Name = StringResources.GetCachedString(1276819457)
        Me.CodeEntryBox.Size = New System.Drawing.Size(49, 20)
        Me.CodeEntryBox.TabIndex = 5
        Me.CodeEntryBox.TipoDados = Global.NORRARA.Visual.TiposDados.NumerosIntegers
        Me.CodeLink.AutoSize = True
        Me.CodeLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.CodeLink.Location = New System.Drawing.Point(76, 15)
        Me.CodeLink.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLink.Name = StringResources.GetCachedString(1276502712)
        Me.CodeLink.Size = New System.Drawing.Size(38, 13)
        Me.CodeLink.TabIndex = 0
        Me.CodeLink.Text = StringResources.GetCachedString(1276870051)
        Me.CodeLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(203, 38)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleLabel.Name = StringResources.GetCachedString(1276819582)
        Me.TitleLabel.Size = New System.Drawing.Size(55, 13)
        Me.TitleLabel.TabIndex = 7
        Me.TitleLabel.Text = StringResources.GetCachedString(1276819533)
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.CodeEntryLabel.AutoSize = True
        Me.CodeEntryLabel.Location = New System.Drawing.Point(74, 38)
        Me.CodeEntryLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeEntryLabel.Name = StringResources.GetCachedString(1276819549)
        Me.CodeEntryLabel.Size = New System.Drawing.Size(40, 13)
        Me.CodeEntryLabel.TabIndex = 4
        Me.CodeEntryLabel.Text = StringResources.GetCachedString(1276778758)
        Me.CodeEntryLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ClientSize = New System.Drawing.Size(615, 496)
        Me.Controls.Add(Me.KeyCodeBox)
        Me.Controls.Add(Me.CodeSearchButtonProperty)
        Me.Controls.Add(Me.NameBox)
        Me.Controls.Add(Me.MainTabs)
        Me.Controls.Add(Me.DefaultCheck)
        Me.Controls.Add(Me.ActionBar)
        Me.Controls.Add(Me.CodeSearchQuickButton)
        Me.Controls.Add(Me.TitleBox)
        Me.Controls.Add(Me.CodeEntryBox)
        Me.Controls.Add(Me.CodeLink)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.CodeEntryLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1276502667)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276502752)
        Me.MainTabs.ResumeLayout(False)
        Me.GeneralTab.ResumeLayout(False)
        Me.GeneralTab.PerformLayout()
        Me.GeneralPage.ResumeLayout(False)
        Me.GeneralPage.PerformLayout()
        Me.DetailsGroup.ResumeLayout(False)
        Me.DetailsGroup.PerformLayout()
        Me.DetailsTab.ResumeLayout(False)
        Me.DetailsPanel.ResumeLayout(False)
        Me.DetailsPanel.PerformLayout()
        Me.RemarksTab.ResumeLayout(False)
        Me.RemarksTab.PerformLayout()
        Me.ActionBar.ResumeLayout(False)
        Me.ActionBar.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Public HelpTips As System.Windows.Forms.ToolTip
    Friend WithEvents KeyCodeBox As Global.NORRARA.Visual.TextBox
    Friend WithEvents CodeSearchButtonProperty As Global.NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NameBox As System.Windows.Forms.TextBox
    Friend WithEvents SecondaryCodeBox As Global.NORRARA.Visual.TextBox
    Friend WithEvents ParentCodeBox As Global.NORRARA.Visual.TextBox
    Friend WithEvents DetailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents PeriodBox As Global.NORRARA.Visual.TextBox
    Friend WithEvents TypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SecondaryCodeLabel As System.Windows.Forms.Label
    Friend WithEvents HelpLabel As System.Windows.Forms.Label
    Friend WithEvents ShortNameLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents TypeLabel As System.Windows.Forms.Label
    Friend WithEvents GeneralPage As System.Windows.Forms.GroupBox
    Friend WithEvents GeneralTab As System.Windows.Forms.TabPage
    Friend WithEvents NoteBox As System.Windows.Forms.TextBox
    Friend WithEvents StatusCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ActiveCheck As Global.NORRARA.Visual.CheckBox
    Friend WithEvents ExtraCheck As Global.NORRARA.Visual.CheckBox
    Friend WithEvents ClassCombo As System.Windows.Forms.ComboBox
    Friend WithEvents AmountBox As Global.NORRARA.Visual.TextBox
    Friend WithEvents ObservationBox As System.Windows.Forms.TextBox
    Friend WithEvents DayBox As Global.NORRARA.Visual.TextBox
    Friend WithEvents MonthBox As Global.NORRARA.Visual.TextBox
    Friend WithEvents SecondAmountBox As Global.NORRARA.Visual.TextBox
    Friend WithEvents ScheduledCheck As Global.NORRARA.Visual.CheckBox
    Friend WithEvents ManualRadio As System.Windows.Forms.RadioButton
    Friend WithEvents AutoRadio As System.Windows.Forms.RadioButton
    Friend WithEvents DueCheck As Global.NORRARA.Visual.CheckBox
    Friend WithEvents ReminderDaysBox As Global.NORRARA.Visual.TextBox
    Friend WithEvents AlertDaysBox As Global.NORRARA.Visual.TextBox
    Friend WithEvents PeriodicityCombo As System.Windows.Forms.ComboBox
    Friend WithEvents StartDayBox As Global.NORRARA.Visual.TextBox
    Friend WithEvents StartValueBox As Global.NORRARA.Visual.TextBox
    Friend WithEvents CreditBox As System.Windows.Forms.TextBox
    Friend WithEvents ExpiryBox As System.Windows.Forms.TextBox
    Friend WithEvents ReminderCheck As Global.NORRARA.Visual.CheckBox
    Friend WithEvents AlertCheck As Global.NORRARA.Visual.CheckBox
    Friend WithEvents PeriodLabel As System.Windows.Forms.Label
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents DueLabel As System.Windows.Forms.Label
    Friend WithEvents ExplanationLabel As System.Windows.Forms.Label
    Friend WithEvents ReminderLabel As System.Windows.Forms.Label
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents ObservationLabel As System.Windows.Forms.Label
    Friend WithEvents CreditLabel As System.Windows.Forms.Label
    Friend WithEvents ExpiryLabel As System.Windows.Forms.Label
    Friend WithEvents WarningLabel As System.Windows.Forms.Label
    Friend WithEvents DetailsPanel As System.Windows.Forms.GroupBox
    Friend WithEvents DetailsTab As System.Windows.Forms.TabPage
    Friend WithEvents RemarksBox As System.Windows.Forms.TextBox
    Friend WithEvents RemarksTab As System.Windows.Forms.TabPage
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents DefaultCheck As Global.NORRARA.Visual.CheckBox
    Friend WithEvents CloseButton As Global.NORRARA.Visual.ButtonFechar
    Friend WithEvents SaveButton As Global.NORRARA.Visual.ButtonGravar
    Friend WithEvents NewButton As Global.NORRARA.Visual.ButtonNovo
    Friend WithEvents DeleteButton As Global.NORRARA.Visual.ButtonExcluir
    Friend WithEvents FirstButton As Global.NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents PreviousButton As Global.NORRARA.Visual.ButtonAnterior
    Friend WithEvents NextButton As Global.NORRARA.Visual.ButtonProximo
    Friend WithEvents LastButton As Global.NORRARA.Visual.ButtonUltimo
    Friend WithEvents PrintButton As Global.NORRARA.Visual.ButtonImprimir
    Friend WithEvents PrintPreviewButton As Global.NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents LockButton As Global.NORRARA.Visual.ButtonBloquear
    Friend WithEvents StatusFlag As Global.NORRARA.Visual.InfoFlag
    Friend WithEvents ActionBar As System.Windows.Forms.GroupBox
    Friend WithEvents CodeSearchQuickButton As Global.NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents TitleBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeEntryBox As Global.NORRARA.Visual.TextBox
    Friend WithEvents CodeLink As Global.NORRARA.Visual.LinkLabel
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents CodeEntryLabel As System.Windows.Forms.Label
    Friend WithEvents DocumentBox As Global.NORRARA.Visual.TextBox
    Friend WithEvents DocumentLabel As System.Windows.Forms.Label
    Friend WithEvents StateBox As Global.NORRARA.Visual.TextBox
    Friend WithEvents StateLabel As System.Windows.Forms.Label

    ' Controls and accessors the code uses that no designer declared.
    Friend WithEvents GetReferenceEntryBox As New NORRARA.Visual.TextBox
End Class
