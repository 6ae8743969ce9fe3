<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomerForm2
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomerForm2))
        Me._hintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.CalculateRateButton = New System.Windows.Forms.Button()
        Me.LoadSalaryButton = New System.Windows.Forms.Button()
        Me.Document6Label = New System.Windows.Forms.Label()
        Me.AddressTextBox = New System.Windows.Forms.TextBox()
        Me.SectorNameTextBox = New System.Windows.Forms.TextBox()
        Me.Info2TextBox = New System.Windows.Forms.TextBox()
        Me.Info1TextBox = New System.Windows.Forms.TextBox()
        Me.EmailTextBox = New System.Windows.Forms.TextBox()
        Me.Phone2TextBox = New System.Windows.Forms.TextBox()
        Me.Phone1TextBox = New System.Windows.Forms.TextBox()
        Me.JobNameTextBox = New System.Windows.Forms.TextBox()
        Me.NameTextBox = New System.Windows.Forms.TextBox()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.ButtonsGroupBox = New System.Windows.Forms.GroupBox()
        Me.LockButton = New NORRARA.Visual.ButtonBloquear()
        Me.PreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.LastButton = New NORRARA.Visual.ButtonUltimo()
        Me.NextButton = New NORRARA.Visual.ButtonProximo()
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior()
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir()
        Me.NewButton = New NORRARA.Visual.ButtonNovo()
        Me.SaveButton = New NORRARA.Visual.ButtonGravar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.StatusFlag = New NORRARA.Visual.InfoFlag()
        Me.InactiveDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.BirthDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.FactorLabel = New System.Windows.Forms.Label()
        Me.Document1Label = New System.Windows.Forms.Label()
        Me.CpfLabel = New System.Windows.Forms.Label()
        Me.Document2Label = New System.Windows.Forms.Label()
        Me.Document3Label = New System.Windows.Forms.Label()
        Me.Document4Label = New System.Windows.Forms.Label()
        Me.Document5Label = New System.Windows.Forms.Label()
        Me.CountLabel = New System.Windows.Forms.Label()
        Me.Info2Label = New System.Windows.Forms.Label()
        Me.Info1Label = New System.Windows.Forms.Label()
        Me.BirthDateLabel = New System.Windows.Forms.Label()
        Me.Phone2Label = New System.Windows.Forms.Label()
        Me.Phone1Label = New System.Windows.Forms.Label()
        Me.InactiveDateLabel = New System.Windows.Forms.Label()
        Me.SalaryLabel = New System.Windows.Forms.Label()
        Me.RateLabel = New System.Windows.Forms.Label()
        Me.StartDateLabel = New System.Windows.Forms.Label()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.PercentLabel = New System.Windows.Forms.Label()
        Me.DetailsTabControl = New System.Windows.Forms.TabControl()
        Me.NotesTabPage = New System.Windows.Forms.TabPage()
        Me.NotesTextBox = New System.Windows.Forms.TextBox()
        Me.DocumentsTabPage = New System.Windows.Forms.TabPage()
        Me.DocumentsGroupBox = New System.Windows.Forms.GroupBox()
        Me.IssuerTextBox = New System.Windows.Forms.TextBox()
        Me.IssuerLabel = New System.Windows.Forms.Label()
        Me.IssueDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.IssueDateLabel = New System.Windows.Forms.Label()
        Me.Notes2Label = New System.Windows.Forms.Label()
        Me.CpfTextBox = New NORRARA.Visual.TextBox()
        Me.Document6TextBox = New NORRARA.Visual.TextBox()
        Me.Document1TextBox = New NORRARA.Visual.TextBox()
        Me.Document2TextBox = New NORRARA.Visual.TextBox()
        Me.Document3TextBox = New NORRARA.Visual.TextBox()
        Me.Document4TextBox = New NORRARA.Visual.TextBox()
        Me.CountTextBox = New NORRARA.Visual.TextBox()
        Me.Document5TextBox = New NORRARA.Visual.TextBox()
        Me.Notes2TextBox = New System.Windows.Forms.TextBox()
        Me.PaymentTabPage = New System.Windows.Forms.TabPage()
        Me.PaymentGroupBox = New System.Windows.Forms.GroupBox()
        Me.Notes4Label = New System.Windows.Forms.Label()
        Me.Notes4TextBox = New System.Windows.Forms.TextBox()
        Me.OptionCheckBox = New NORRARA.Visual.CheckBox()
        Me.FactorTextBox = New NORRARA.Visual.TextBox()
        Me.RateTextBox = New NORRARA.Visual.TextBox()
        Me.PercentTextBox = New NORRARA.Visual.TextBox()
        Me.SalaryTextBox = New NORRARA.Visual.TextBox()
        Me.SectorSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.SectorCodeTextBox = New NORRARA.Visual.TextBox()
        Me.InactiveCheckBox = New NORRARA.Visual.CheckBox()
        Me.CodeTextBox = New NORRARA.Visual.TextBox()
        Me.JobCodeTextBox = New NORRARA.Visual.TextBox()
        Me.CodeSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.JobSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.AddressLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.EmailLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.JobLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.SectorLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.Notes3Label = New System.Windows.Forms.Label()
        Me.Notes3TextBox = New System.Windows.Forms.TextBox()
        Me.ButtonsGroupBox.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DetailsTabControl.SuspendLayout()
        Me.NotesTabPage.SuspendLayout()
        Me.DocumentsTabPage.SuspendLayout()
        Me.DocumentsGroupBox.SuspendLayout()
        Me.PaymentTabPage.SuspendLayout()
        Me.PaymentGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'CalculateRateButton
        '
        Me.CalculateRateButton.Location = New System.Drawing.Point(559, 14)
        Me.CalculateRateButton.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.CalculateRateButton.Name = StringResources.GetCachedString(1275794935)
        Me.CalculateRateButton.Size = New System.Drawing.Size(21, 21)
        Me.CalculateRateButton.TabIndex = 7
        Me.CalculateRateButton.TabStop = False
        Me._hintToolTip.SetToolTip(Me.CalculateRateButton, StringResources.GetCachedString(1275794899))
        '
        'LoadSalaryButton
        '
        Me.LoadSalaryButton.Location = New System.Drawing.Point(176, 13)
        Me.LoadSalaryButton.Name = StringResources.GetCachedString(1275794690)
        Me.LoadSalaryButton.Size = New System.Drawing.Size(21, 21)
        Me.LoadSalaryButton.TabIndex = 2
        Me._hintToolTip.SetToolTip(Me.LoadSalaryButton, StringResources.GetCachedString(1275794716))
        Me.LoadSalaryButton.Visible = False
        '
        'Document6Label
        '
        Me.Document6Label.AutoSize = True
        Me.Document6Label.Location = New System.Drawing.Point(113, 127)
        Me.Document6Label.Margin = New System.Windows.Forms.Padding(0)
        Me.Document6Label.Name = StringResources.GetCachedString(1275794762)
        Me.Document6Label.Size = New System.Drawing.Size(182, 13)
        Me.Document6Label.TabIndex = 24
        Me.Document6Label.Text = StringResources.GetCachedString(1275794778)
        Me.Document6Label.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AddressTextBox
        '
        Me.AddressTextBox.Location = New System.Drawing.Point(102, 164)
        Me.AddressTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.AddressTextBox.MaxLength = 0
        Me.AddressTextBox.Multiline = True
        Me.AddressTextBox.Name = StringResources.GetCachedString(1276956140)
        Me.AddressTextBox.ReadOnly = True
        Me.AddressTextBox.Size = New System.Drawing.Size(488, 40)
        Me.AddressTextBox.TabIndex = 25
        '
        'SectorNameTextBox
        '
        Me.SectorNameTextBox.Location = New System.Drawing.Point(207, 98)
        Me.SectorNameTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SectorNameTextBox.MaxLength = 0
        Me.SectorNameTextBox.Name = StringResources.GetCachedString(1275749532)
        Me.SectorNameTextBox.ReadOnly = True
        Me.SectorNameTextBox.Size = New System.Drawing.Size(383, 20)
        Me.SectorNameTextBox.TabIndex = 17
        Me.SectorNameTextBox.TabStop = False
        '
        'Info2TextBox
        '
        Me.Info2TextBox.Location = New System.Drawing.Point(92, 102)
        Me.Info2TextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.Info2TextBox.MaxLength = 40
        Me.Info2TextBox.Name = StringResources.GetCachedString(1275794051)
        Me.Info2TextBox.Size = New System.Drawing.Size(325, 20)
        Me.Info2TextBox.TabIndex = 19
        '
        'Info1TextBox
        '
        Me.Info1TextBox.Location = New System.Drawing.Point(92, 80)
        Me.Info1TextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.Info1TextBox.MaxLength = 40
        Me.Info1TextBox.Name = StringResources.GetCachedString(1275794064)
        Me.Info1TextBox.Size = New System.Drawing.Size(325, 20)
        Me.Info1TextBox.TabIndex = 17
        '
        'EmailTextBox
        '
        Me.EmailTextBox.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.EmailTextBox.Location = New System.Drawing.Point(102, 142)
        Me.EmailTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.EmailTextBox.MaxLength = 254
        Me.EmailTextBox.Name = StringResources.GetCachedString(1276955971)
        Me.EmailTextBox.Size = New System.Drawing.Size(488, 20)
        Me.EmailTextBox.TabIndex = 23
        '
        'Phone2TextBox
        '
        Me.Phone2TextBox.Location = New System.Drawing.Point(321, 120)
        Me.Phone2TextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.Phone2TextBox.MaxLength = 15
        Me.Phone2TextBox.Name = StringResources.GetCachedString(1276955981)
        Me.Phone2TextBox.Size = New System.Drawing.Size(121, 20)
        Me.Phone2TextBox.TabIndex = 21
        '
        'Phone1TextBox
        '
        Me.Phone1TextBox.Location = New System.Drawing.Point(102, 120)
        Me.Phone1TextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.Phone1TextBox.MaxLength = 15
        Me.Phone1TextBox.Name = StringResources.GetCachedString(1276955996)
        Me.Phone1TextBox.Size = New System.Drawing.Size(121, 20)
        Me.Phone1TextBox.TabIndex = 19
        '
        'JobNameTextBox
        '
        Me.JobNameTextBox.Location = New System.Drawing.Point(207, 76)
        Me.JobNameTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.JobNameTextBox.MaxLength = 0
        Me.JobNameTextBox.Name = StringResources.GetCachedString(1275792264)
        Me.JobNameTextBox.ReadOnly = True
        Me.JobNameTextBox.Size = New System.Drawing.Size(383, 20)
        Me.JobNameTextBox.TabIndex = 13
        Me.JobNameTextBox.TabStop = False
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(102, 32)
        Me.NameTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NameTextBox.MaxLength = 40
        Me.NameTextBox.Name = StringResources.GetCachedString(1276942827)
        Me.NameTextBox.Size = New System.Drawing.Size(488, 20)
        Me.NameTextBox.TabIndex = 4
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.StartDatePicker.Location = New System.Drawing.Point(102, 54)
        Me.StartDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.StartDatePicker.Name = StringResources.GetCachedString(1275794145)
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 6
        '
        'ButtonsGroupBox
        '
        Me.ButtonsGroupBox.Controls.Add(Me.LockButton)
        Me.ButtonsGroupBox.Controls.Add(Me.PreviewButton)
        Me.ButtonsGroupBox.Controls.Add(Me.PrintButton)
        Me.ButtonsGroupBox.Controls.Add(Me.LastButton)
        Me.ButtonsGroupBox.Controls.Add(Me.NextButton)
        Me.ButtonsGroupBox.Controls.Add(Me.PreviousButton)
        Me.ButtonsGroupBox.Controls.Add(Me.FirstButton)
        Me.ButtonsGroupBox.Controls.Add(Me.DeleteButton)
        Me.ButtonsGroupBox.Controls.Add(Me.NewButton)
        Me.ButtonsGroupBox.Controls.Add(Me.SaveButton)
        Me.ButtonsGroupBox.Controls.Add(Me.CloseButton)
        Me.ButtonsGroupBox.Controls.Add(Me.StatusFlag)
        Me.ButtonsGroupBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonsGroupBox.Location = New System.Drawing.Point(0, 481)
        Me.ButtonsGroupBox.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonsGroupBox.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonsGroupBox.Size = New System.Drawing.Size(684, 42)
        Me.ButtonsGroupBox.TabIndex = 27
        Me.ButtonsGroupBox.TabStop = False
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
        'PreviewButton
        '
        Me.PreviewButton.Enabled = False
        Me.PreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PreviewButton.TabIndex = 5
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 4
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.GetCachedString(1276819596)
        Me.LastButton.TabIndex = 3
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.GetCachedString(1276819643)
        Me.NextButton.TabIndex = 2
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButton.TabIndex = 1
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 0
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(556, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 9
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(430, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 7
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(493, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 8
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(619, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 10
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 46
        Me.StatusFlag.TabStop = False
        '
        'InactiveDatePicker
        '
        Me.InactiveDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.InactiveDatePicker.Location = New System.Drawing.Point(507, 54)
        Me.InactiveDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.InactiveDatePicker.Name = StringResources.GetCachedString(1275794171)
        Me.InactiveDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.InactiveDatePicker.TabIndex = 9
        '
        'BirthDatePicker
        '
        Me.BirthDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.BirthDatePicker.Location = New System.Drawing.Point(498, 80)
        Me.BirthDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.BirthDatePicker.Name = StringResources.GetCachedString(1275794125)
        Me.BirthDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.BirthDatePicker.TabIndex = 21
        '
        'FactorLabel
        '
        Me.FactorLabel.AutoSize = True
        Me.FactorLabel.Location = New System.Drawing.Point(202, 17)
        Me.FactorLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FactorLabel.Name = StringResources.GetCachedString(1275793957)
        Me.FactorLabel.Size = New System.Drawing.Size(106, 13)
        Me.FactorLabel.TabIndex = 3
        Me.FactorLabel.Text = StringResources.GetCachedString(1275793926)
        Me.FactorLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Document1Label
        '
        Me.Document1Label.AutoSize = True
        Me.Document1Label.Location = New System.Drawing.Point(1, 39)
        Me.Document1Label.Margin = New System.Windows.Forms.Padding(0)
        Me.Document1Label.Name = StringResources.GetCachedString(1275793949)
        Me.Document1Label.Size = New System.Drawing.Size(88, 13)
        Me.Document1Label.TabIndex = 4
        Me.Document1Label.Text = StringResources.GetCachedString(1275794025)
        Me.Document1Label.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CpfLabel
        '
        Me.CpfLabel.AutoSize = True
        Me.CpfLabel.Location = New System.Drawing.Point(56, 17)
        Me.CpfLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CpfLabel.Name = StringResources.GetCachedString(1275793985)
        Me.CpfLabel.Size = New System.Drawing.Size(33, 13)
        Me.CpfLabel.TabIndex = 0
        Me.CpfLabel.Text = StringResources.GetCachedString(1277100227)
        Me.CpfLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Document2Label
        '
        Me.Document2Label.AutoSize = True
        Me.Document2Label.Location = New System.Drawing.Point(263, 17)
        Me.Document2Label.Margin = New System.Windows.Forms.Padding(0)
        Me.Document2Label.Name = StringResources.GetCachedString(1275794002)
        Me.Document2Label.Size = New System.Drawing.Size(45, 13)
        Me.Document2Label.TabIndex = 2
        Me.Document2Label.Text = StringResources.GetCachedString(1275794015)
        Me.Document2Label.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Document3Label
        '
        Me.Document3Label.AutoSize = True
        Me.Document3Label.Location = New System.Drawing.Point(8, 61)
        Me.Document3Label.Margin = New System.Windows.Forms.Padding(0)
        Me.Document3Label.Name = StringResources.GetCachedString(1275794350)
        Me.Document3Label.Size = New System.Drawing.Size(81, 13)
        Me.Document3Label.TabIndex = 10
        Me.Document3Label.Text = StringResources.GetCachedString(1275794305)
        Me.Document3Label.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Document4Label
        '
        Me.Document4Label.AutoSize = True
        Me.Document4Label.Location = New System.Drawing.Point(434, 61)
        Me.Document4Label.Margin = New System.Windows.Forms.Padding(0)
        Me.Document4Label.Name = StringResources.GetCachedString(1277094142)
        Me.Document4Label.Size = New System.Drawing.Size(37, 13)
        Me.Document4Label.TabIndex = 14
        Me.Document4Label.Text = StringResources.GetCachedString(1277100668)
        Me.Document4Label.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Document5Label
        '
        Me.Document5Label.AutoSize = True
        Me.Document5Label.Location = New System.Drawing.Point(199, 61)
        Me.Document5Label.Margin = New System.Windows.Forms.Padding(0)
        Me.Document5Label.Name = StringResources.GetCachedString(1275794334)
        Me.Document5Label.Size = New System.Drawing.Size(109, 13)
        Me.Document5Label.TabIndex = 12
        Me.Document5Label.Text = StringResources.GetCachedString(1275794420)
        Me.Document5Label.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CountLabel
        '
        Me.CountLabel.AutoSize = True
        Me.CountLabel.Location = New System.Drawing.Point(440, 105)
        Me.CountLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CountLabel.Name = StringResources.GetCachedString(1275794385)
        Me.CountLabel.Size = New System.Drawing.Size(55, 13)
        Me.CountLabel.TabIndex = 22
        Me.CountLabel.Text = StringResources.GetCachedString(1275794209)
        Me.CountLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Info2Label
        '
        Me.Info2Label.AutoSize = True
        Me.Info2Label.Location = New System.Drawing.Point(9, 105)
        Me.Info2Label.Margin = New System.Windows.Forms.Padding(0)
        Me.Info2Label.Name = StringResources.GetCachedString(1275794231)
        Me.Info2Label.Size = New System.Drawing.Size(80, 13)
        Me.Info2Label.TabIndex = 18
        Me.Info2Label.Text = StringResources.GetCachedString(1275794180)
        Me.Info2Label.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Info1Label
        '
        Me.Info1Label.AutoSize = True
        Me.Info1Label.Location = New System.Drawing.Point(15, 83)
        Me.Info1Label.Margin = New System.Windows.Forms.Padding(0)
        Me.Info1Label.Name = StringResources.GetCachedString(1275794200)
        Me.Info1Label.Size = New System.Drawing.Size(74, 13)
        Me.Info1Label.TabIndex = 16
        Me.Info1Label.Text = StringResources.GetCachedString(1275794281)
        Me.Info1Label.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BirthDateLabel
        '
        Me.BirthDateLabel.AutoSize = True
        Me.BirthDateLabel.Location = New System.Drawing.Point(418, 83)
        Me.BirthDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.BirthDateLabel.Name = StringResources.GetCachedString(1275794301)
        Me.BirthDateLabel.Size = New System.Drawing.Size(77, 13)
        Me.BirthDateLabel.TabIndex = 20
        Me.BirthDateLabel.Text = StringResources.GetCachedString(1275794261)
        Me.BirthDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Phone2Label
        '
        Me.Phone2Label.AutoSize = True
        Me.Phone2Label.Location = New System.Drawing.Point(272, 123)
        Me.Phone2Label.Margin = New System.Windows.Forms.Padding(0)
        Me.Phone2Label.Name = StringResources.GetCachedString(1276955551)
        Me.Phone2Label.Size = New System.Drawing.Size(46, 13)
        Me.Phone2Label.TabIndex = 20
        Me.Phone2Label.Text = StringResources.GetCachedString(1276955630)
        Me.Phone2Label.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Phone1Label
        '
        Me.Phone1Label.AutoSize = True
        Me.Phone1Label.Location = New System.Drawing.Point(53, 123)
        Me.Phone1Label.Margin = New System.Windows.Forms.Padding(0)
        Me.Phone1Label.Name = StringResources.GetCachedString(1276955641)
        Me.Phone1Label.Size = New System.Drawing.Size(46, 13)
        Me.Phone1Label.TabIndex = 18
        Me.Phone1Label.Text = StringResources.GetCachedString(1276955592)
        Me.Phone1Label.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'InactiveDateLabel
        '
        Me.InactiveDateLabel.AutoSize = True
        Me.InactiveDateLabel.Location = New System.Drawing.Point(391, 58)
        Me.InactiveDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.InactiveDateLabel.Name = StringResources.GetCachedString(1275793577)
        Me.InactiveDateLabel.Size = New System.Drawing.Size(113, 13)
        Me.InactiveDateLabel.TabIndex = 8
        Me.InactiveDateLabel.Text = StringResources.GetCachedString(1275793539)
        Me.InactiveDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SalaryLabel
        '
        Me.SalaryLabel.AutoSize = True
        Me.SalaryLabel.Location = New System.Drawing.Point(44, 17)
        Me.SalaryLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SalaryLabel.Name = StringResources.GetCachedString(1275793561)
        Me.SalaryLabel.Size = New System.Drawing.Size(45, 13)
        Me.SalaryLabel.TabIndex = 0
        Me.SalaryLabel.Text = StringResources.GetCachedString(1275793646)
        Me.SalaryLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RateLabel
        '
        Me.RateLabel.AutoSize = True
        Me.RateLabel.Location = New System.Drawing.Point(359, 17)
        Me.RateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.RateLabel.Name = StringResources.GetCachedString(1275793662)
        Me.RateLabel.Size = New System.Drawing.Size(135, 13)
        Me.RateLabel.TabIndex = 5
        Me.RateLabel.Text = StringResources.GetCachedString(1275793613)
        Me.RateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StartDateLabel
        '
        Me.StartDateLabel.AutoSize = True
        Me.StartDateLabel.Location = New System.Drawing.Point(21, 58)
        Me.StartDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StartDateLabel.Name = StringResources.GetCachedString(1275793458)
        Me.StartDateLabel.Size = New System.Drawing.Size(78, 13)
        Me.StartDateLabel.TabIndex = 5
        Me.StartDateLabel.Text = StringResources.GetCachedString(1275793412)
        Me.StartDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(59, 13)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = StringResources.GetCachedString(1276819549)
        Me.CodeLabel.Size = New System.Drawing.Size(40, 13)
        Me.CodeLabel.TabIndex = 0
        Me.CodeLabel.Text = StringResources.GetCachedString(1276778758)
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Location = New System.Drawing.Point(64, 36)
        Me.NameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NameLabel.Name = StringResources.GetCachedString(1276942635)
        Me.NameLabel.Size = New System.Drawing.Size(35, 13)
        Me.NameLabel.TabIndex = 3
        Me.NameLabel.Text = StringResources.GetCachedString(1276645214)
        Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PercentLabel
        '
        Me.PercentLabel.AutoSize = True
        Me.PercentLabel.Location = New System.Drawing.Point(11, 39)
        Me.PercentLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PercentLabel.Name = StringResources.GetCachedString(1276517289)
        Me.PercentLabel.Size = New System.Drawing.Size(78, 13)
        Me.PercentLabel.TabIndex = 8
        Me.PercentLabel.Text = StringResources.GetCachedString(1276517311)
        Me.PercentLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DetailsTabControl
        '
        Me.DetailsTabControl.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.DetailsTabControl.Controls.Add(Me.NotesTabPage)
        Me.DetailsTabControl.Controls.Add(Me.DocumentsTabPage)
        Me.DetailsTabControl.Controls.Add(Me.PaymentTabPage)
        Me.DetailsTabControl.ItemSize = New System.Drawing.Size(42, 18)
        Me.DetailsTabControl.Location = New System.Drawing.Point(6, 208)
        Me.DetailsTabControl.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.DetailsTabControl.Name = StringResources.GetCachedString(1276822858)
        Me.DetailsTabControl.SelectedIndex = 2
        Me.DetailsTabControl.Size = New System.Drawing.Size(673, 270)
        Me.DetailsTabControl.TabIndex = 26
        '
        'NotesTabPage
        '
        Me.NotesTabPage.Controls.Add(Me.NotesTextBox)
        Me.NotesTabPage.Location = New System.Drawing.Point(4, 22)
        Me.NotesTabPage.Name = StringResources.GetCachedString(1276632900)
        Me.NotesTabPage.Size = New System.Drawing.Size(665, 244)
        Me.NotesTabPage.TabIndex = 0
        Me.NotesTabPage.Text = StringResources.GetCachedString(1276672639)
        '
        'NotesTextBox
        '
        Me.NotesTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NotesTextBox.Location = New System.Drawing.Point(0, 0)
        Me.NotesTextBox.MaxLength = 0
        Me.NotesTextBox.Multiline = True
        Me.NotesTextBox.Name = StringResources.GetCachedString(1276820269)
        Me.NotesTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesTextBox.Size = New System.Drawing.Size(665, 244)
        Me.NotesTextBox.TabIndex = 0
        '
        'DocumentsTabPage
        '
        Me.DocumentsTabPage.Controls.Add(Me.DocumentsGroupBox)
        Me.DocumentsTabPage.Location = New System.Drawing.Point(4, 22)
        Me.DocumentsTabPage.Name = StringResources.GetCachedString(1275793432)
        Me.DocumentsTabPage.Size = New System.Drawing.Size(665, 244)
        Me.DocumentsTabPage.TabIndex = 2
        Me.DocumentsTabPage.Text = StringResources.GetCachedString(1275793514)
        '
        'DocumentsGroupBox
        '
        Me.DocumentsGroupBox.AutoSize = True
        Me.DocumentsGroupBox.Controls.Add(Me.IssuerTextBox)
        Me.DocumentsGroupBox.Controls.Add(Me.IssuerLabel)
        Me.DocumentsGroupBox.Controls.Add(Me.IssueDatePicker)
        Me.DocumentsGroupBox.Controls.Add(Me.IssueDateLabel)
        Me.DocumentsGroupBox.Controls.Add(Me.Notes2Label)
        Me.DocumentsGroupBox.Controls.Add(Me.CpfTextBox)
        Me.DocumentsGroupBox.Controls.Add(Me.Document6TextBox)
        Me.DocumentsGroupBox.Controls.Add(Me.BirthDateLabel)
        Me.DocumentsGroupBox.Controls.Add(Me.Info1Label)
        Me.DocumentsGroupBox.Controls.Add(Me.Info2Label)
        Me.DocumentsGroupBox.Controls.Add(Me.CountLabel)
        Me.DocumentsGroupBox.Controls.Add(Me.Document5Label)
        Me.DocumentsGroupBox.Controls.Add(Me.Document4Label)
        Me.DocumentsGroupBox.Controls.Add(Me.Document3Label)
        Me.DocumentsGroupBox.Controls.Add(Me.Document2Label)
        Me.DocumentsGroupBox.Controls.Add(Me.CpfLabel)
        Me.DocumentsGroupBox.Controls.Add(Me.Document1TextBox)
        Me.DocumentsGroupBox.Controls.Add(Me.Document6Label)
        Me.DocumentsGroupBox.Controls.Add(Me.Document1Label)
        Me.DocumentsGroupBox.Controls.Add(Me.BirthDatePicker)
        Me.DocumentsGroupBox.Controls.Add(Me.Document2TextBox)
        Me.DocumentsGroupBox.Controls.Add(Me.Info1TextBox)
        Me.DocumentsGroupBox.Controls.Add(Me.Document3TextBox)
        Me.DocumentsGroupBox.Controls.Add(Me.Info2TextBox)
        Me.DocumentsGroupBox.Controls.Add(Me.Document4TextBox)
        Me.DocumentsGroupBox.Controls.Add(Me.CountTextBox)
        Me.DocumentsGroupBox.Controls.Add(Me.Document5TextBox)
        Me.DocumentsGroupBox.Controls.Add(Me.Notes2TextBox)
        Me.DocumentsGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DocumentsGroupBox.Location = New System.Drawing.Point(0, 0)
        Me.DocumentsGroupBox.Name = StringResources.GetCachedString(1275600534)
        Me.DocumentsGroupBox.Padding = New System.Windows.Forms.Padding(0)
        Me.DocumentsGroupBox.Size = New System.Drawing.Size(665, 244)
        Me.DocumentsGroupBox.TabIndex = 0
        Me.DocumentsGroupBox.TabStop = False
        '
        'IssuerTextBox
        '
        Me.IssuerTextBox.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.IssuerTextBox.Location = New System.Drawing.Point(311, 36)
        Me.IssuerTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.IssuerTextBox.MaxLength = 10
        Me.IssuerTextBox.Name = StringResources.GetCachedString(1275793531)
        Me.IssuerTextBox.Size = New System.Drawing.Size(74, 20)
        Me.IssuerTextBox.TabIndex = 7
        '
        'IssuerLabel
        '
        Me.IssuerLabel.AutoSize = True
        Me.IssuerLabel.Location = New System.Drawing.Point(217, 39)
        Me.IssuerLabel.Margin = New System.Windows.Forms.Padding(1)
        Me.IssuerLabel.Name = StringResources.GetCachedString(1275793484)
        Me.IssuerLabel.Size = New System.Drawing.Size(92, 13)
        Me.IssuerLabel.TabIndex = 6
        Me.IssuerLabel.Text = StringResources.GetCachedString(1275793825)
        Me.IssuerLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'IssueDatePicker
        '
        Me.IssueDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.IssueDatePicker.Location = New System.Drawing.Point(497, 36)
        Me.IssueDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.IssueDatePicker.Name = StringResources.GetCachedString(1275793849)
        Me.IssueDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.IssueDatePicker.TabIndex = 9
        '
        'IssueDateLabel
        '
        Me.IssueDateLabel.AutoSize = True
        Me.IssueDateLabel.Location = New System.Drawing.Point(387, 39)
        Me.IssueDateLabel.Margin = New System.Windows.Forms.Padding(1)
        Me.IssueDateLabel.Name = StringResources.GetCachedString(1275793801)
        Me.IssueDateLabel.Size = New System.Drawing.Size(108, 13)
        Me.IssueDateLabel.TabIndex = 8
        Me.IssueDateLabel.Text = StringResources.GetCachedString(1275793817)
        Me.IssueDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Notes2Label
        '
        Me.Notes2Label.AutoSize = True
        Me.Notes2Label.Location = New System.Drawing.Point(8, 149)
        Me.Notes2Label.Margin = New System.Windows.Forms.Padding(0)
        Me.Notes2Label.Name = StringResources.GetCachedString(1275793911)
        Me.Notes2Label.Size = New System.Drawing.Size(168, 26)
        Me.Notes2Label.TabIndex = 26
        Me.Notes2Label.Text = StringResources.GetCachedString(1275793866)
        Me.Notes2Label.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CpfTextBox
        '
        Me.CpfTextBox.CaracterEspecialPermitir = ""
        Me.CpfTextBox.Location = New System.Drawing.Point(92, 14)
        Me.CpfTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CpfTextBox.MaxLength = 11
        Me.CpfTextBox.Name = StringResources.GetCachedString(1275793685)
        Me.CpfTextBox.Size = New System.Drawing.Size(106, 20)
        Me.CpfTextBox.TabIndex = 1
        Me.CpfTextBox.TipoDados = NORRARA.Visual.TiposDados.inteiro
        '
        'Document6TextBox
        '
        Me.Document6TextBox.CaracterEspecialPermitir = ""
        Me.Document6TextBox.Location = New System.Drawing.Point(296, 124)
        Me.Document6TextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.Document6TextBox.MaxLength = 13
        Me.Document6TextBox.Name = StringResources.GetCachedString(1275781351)
        Me.Document6TextBox.Size = New System.Drawing.Size(121, 20)
        Me.Document6TextBox.TabIndex = 25
        Me.Document6TextBox.TipoDados = NORRARA.Visual.TiposDados.inteiro
        '
        'Document1TextBox
        '
        Me.Document1TextBox.CaracterEspecialPermitir = ""
        Me.Document1TextBox.Location = New System.Drawing.Point(92, 36)
        Me.Document1TextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.Document1TextBox.MaxLength = 10
        Me.Document1TextBox.Name = StringResources.GetCachedString(1275793766)
        Me.Document1TextBox.Size = New System.Drawing.Size(106, 20)
        Me.Document1TextBox.TabIndex = 5
        Me.Document1TextBox.TipoDados = NORRARA.Visual.TiposDados.inteiro
        '
        'Document2TextBox
        '
        Me.Document2TextBox.CaracterEspecialPermitir = ""
        Me.Document2TextBox.Location = New System.Drawing.Point(311, 14)
        Me.Document2TextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.Document2TextBox.MaxLength = 11
        Me.Document2TextBox.Name = StringResources.GetCachedString(1275793778)
        Me.Document2TextBox.Size = New System.Drawing.Size(106, 20)
        Me.Document2TextBox.TabIndex = 3
        Me.Document2TextBox.TipoDados = NORRARA.Visual.TiposDados.inteiro
        '
        'Document3TextBox
        '
        Me.Document3TextBox.CaracterEspecialPermitir = ""
        Me.Document3TextBox.Location = New System.Drawing.Point(92, 58)
        Me.Document3TextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.Document3TextBox.MaxLength = 20
        Me.Document3TextBox.Name = StringResources.GetCachedString(1275793791)
        Me.Document3TextBox.Size = New System.Drawing.Size(106, 20)
        Me.Document3TextBox.TabIndex = 11
        Me.Document3TextBox.TipoDados = NORRARA.Visual.TiposDados.inteiro
        '
        'Document4TextBox
        '
        Me.Document4TextBox.CaracterEspecialPermitir = ""
        Me.Document4TextBox.Location = New System.Drawing.Point(474, 58)
        Me.Document4TextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.Document4TextBox.MaxLength = 10
        Me.Document4TextBox.Name = StringResources.GetCachedString(1275793750)
        Me.Document4TextBox.Size = New System.Drawing.Size(106, 20)
        Me.Document4TextBox.TabIndex = 15
        Me.Document4TextBox.TipoDados = NORRARA.Visual.TiposDados.inteiro
        '
        'CountTextBox
        '
        Me.CountTextBox.CaracterEspecialPermitir = ""
        Me.CountTextBox.Location = New System.Drawing.Point(498, 102)
        Me.CountTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CountTextBox.MaxLength = 2
        Me.CountTextBox.Name = StringResources.GetCachedString(1275797163)
        Me.CountTextBox.Size = New System.Drawing.Size(25, 20)
        Me.CountTextBox.TabIndex = 23
        Me.CountTextBox.TipoDados = NORRARA.Visual.TiposDados.inteiro
        '
        'Document5TextBox
        '
        Me.Document5TextBox.CaracterEspecialPermitir = ""
        Me.Document5TextBox.Location = New System.Drawing.Point(311, 58)
        Me.Document5TextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.Document5TextBox.MaxLength = 10
        Me.Document5TextBox.Name = StringResources.GetCachedString(1275797179)
        Me.Document5TextBox.Size = New System.Drawing.Size(106, 20)
        Me.Document5TextBox.TabIndex = 13
        Me.Document5TextBox.TipoDados = NORRARA.Visual.TiposDados.inteiro
        '
        'Notes2TextBox
        '
        Me.Notes2TextBox.Location = New System.Drawing.Point(180, 146)
        Me.Notes2TextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.Notes2TextBox.MaxLength = 2000
        Me.Notes2TextBox.Multiline = True
        Me.Notes2TextBox.Name = StringResources.GetCachedString(1275797137)
        Me.Notes2TextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Notes2TextBox.Size = New System.Drawing.Size(400, 82)
        Me.Notes2TextBox.TabIndex = 27
        '
        'PaymentTabPage
        '
        Me.PaymentTabPage.Controls.Add(Me.PaymentGroupBox)
        Me.PaymentTabPage.Location = New System.Drawing.Point(4, 22)
        Me.PaymentTabPage.Name = StringResources.GetCachedString(1277030217)
        Me.PaymentTabPage.Size = New System.Drawing.Size(665, 244)
        Me.PaymentTabPage.TabIndex = 3
        Me.PaymentTabPage.Text = StringResources.GetCachedString(1276888350)
        '
        'PaymentGroupBox
        '
        Me.PaymentGroupBox.AutoSize = True
        Me.PaymentGroupBox.Controls.Add(Me.Notes3Label)
        Me.PaymentGroupBox.Controls.Add(Me.Notes3TextBox)
        Me.PaymentGroupBox.Controls.Add(Me.Notes4Label)
        Me.PaymentGroupBox.Controls.Add(Me.Notes4TextBox)
        Me.PaymentGroupBox.Controls.Add(Me.OptionCheckBox)
        Me.PaymentGroupBox.Controls.Add(Me.PercentLabel)
        Me.PaymentGroupBox.Controls.Add(Me.FactorTextBox)
        Me.PaymentGroupBox.Controls.Add(Me.RateLabel)
        Me.PaymentGroupBox.Controls.Add(Me.FactorLabel)
        Me.PaymentGroupBox.Controls.Add(Me.CalculateRateButton)
        Me.PaymentGroupBox.Controls.Add(Me.RateTextBox)
        Me.PaymentGroupBox.Controls.Add(Me.PercentTextBox)
        Me.PaymentGroupBox.Controls.Add(Me.SalaryTextBox)
        Me.PaymentGroupBox.Controls.Add(Me.SalaryLabel)
        Me.PaymentGroupBox.Controls.Add(Me.LoadSalaryButton)
        Me.PaymentGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PaymentGroupBox.Location = New System.Drawing.Point(0, 0)
        Me.PaymentGroupBox.Name = StringResources.GetCachedString(1276827569)
        Me.PaymentGroupBox.Padding = New System.Windows.Forms.Padding(0)
        Me.PaymentGroupBox.Size = New System.Drawing.Size(665, 244)
        Me.PaymentGroupBox.TabIndex = 0
        Me.PaymentGroupBox.TabStop = False
        '
        'Notes4Label
        '
        Me.Notes4Label.AutoSize = True
        Me.Notes4Label.Location = New System.Drawing.Point(13, 157)
        Me.Notes4Label.Margin = New System.Windows.Forms.Padding(0)
        Me.Notes4Label.Name = StringResources.GetCachedString(1275797220)
        Me.Notes4Label.Size = New System.Drawing.Size(161, 39)
        Me.Notes4Label.TabIndex = 13
        Me.Notes4Label.Text = StringResources.GetCachedString(1275797242)
        Me.Notes4Label.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Notes4TextBox
        '
        Me.Notes4TextBox.Location = New System.Drawing.Point(176, 154)
        Me.Notes4TextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.Notes4TextBox.MaxLength = 2000
        Me.Notes4TextBox.Multiline = True
        Me.Notes4TextBox.Name = StringResources.GetCachedString(1275797009)
        Me.Notes4TextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Notes4TextBox.Size = New System.Drawing.Size(403, 79)
        Me.Notes4TextBox.TabIndex = 14
        '
        'OptionCheckBox
        '
        Me.OptionCheckBox.AutoSize = True
        Me.OptionCheckBox.Location = New System.Drawing.Point(92, 60)
        Me.OptionCheckBox.Name = StringResources.GetCachedString(1275797095)
        Me.OptionCheckBox.Size = New System.Drawing.Size(423, 17)
        Me.OptionCheckBox.TabIndex = 10
        Me.OptionCheckBox.Text = StringResources.GetCachedString(1275797061)
        '
        'FactorTextBox
        '
        Me.FactorTextBox.CaracterEspecialPermitir = ""
        Me.FactorTextBox.Location = New System.Drawing.Point(311, 14)
        Me.FactorTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FactorTextBox.MaxLength = 6
        Me.FactorTextBox.Name = StringResources.GetCachedString(1275797474)
        Me.FactorTextBox.Size = New System.Drawing.Size(49, 20)
        Me.FactorTextBox.TabIndex = 4
        Me.FactorTextBox.TipoDados = NORRARA.Visual.TiposDados.inteiro
        '
        'RateTextBox
        '
        Me.RateTextBox.CaracterEspecialPermitir = ""
        Me.RateTextBox.Location = New System.Drawing.Point(497, 14)
        Me.RateTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.RateTextBox.MaxLength = 10
        Me.RateTextBox.Name = StringResources.GetCachedString(1275797503)
        Me.RateTextBox.Size = New System.Drawing.Size(61, 20)
        Me.RateTextBox.TabIndex = 6
        Me.RateTextBox.TipoDados = NORRARA.Visual.TiposDados.inteiro
        '
        'PercentTextBox
        '
        Me.PercentTextBox.CaracterEspecialPermitir = ""
        Me.PercentTextBox.Location = New System.Drawing.Point(92, 36)
        Me.PercentTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PercentTextBox.MaxLength = 10
        Me.PercentTextBox.Name = StringResources.GetCachedString(1276516934)
        Me.PercentTextBox.Size = New System.Drawing.Size(83, 20)
        Me.PercentTextBox.TabIndex = 9
        Me.PercentTextBox.TipoDados = NORRARA.Visual.TiposDados.inteiro
        '
        'SalaryTextBox
        '
        Me.SalaryTextBox.CaracterEspecialPermitir = ""
        Me.SalaryTextBox.Location = New System.Drawing.Point(92, 14)
        Me.SalaryTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SalaryTextBox.MaxLength = 10
        Me.SalaryTextBox.Name = StringResources.GetCachedString(1275797458)
        Me.SalaryTextBox.Size = New System.Drawing.Size(82, 20)
        Me.SalaryTextBox.TabIndex = 1
        Me.SalaryTextBox.TipoDados = NORRARA.Visual.TiposDados.inteiro
        '
        'SectorSearchButton
        '
        Me.SectorSearchButton.Location = New System.Drawing.Point(185, 97)
        Me.SectorSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SectorSearchButton.Name = StringResources.GetCachedString(1275749515)
        Me.SectorSearchButton.TabIndex = 16
        Me.SectorSearchButton.TabStop = False
        '
        'SectorCodeTextBox
        '
        Me.SectorCodeTextBox.CaracterEspecialPermitir = ""
        Me.SectorCodeTextBox.Location = New System.Drawing.Point(102, 98)
        Me.SectorCodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SectorCodeTextBox.MaxLength = 10
        Me.SectorCodeTextBox.Name = StringResources.GetCachedString(1276630910)
        Me.SectorCodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.SectorCodeTextBox.TabIndex = 15
        Me.SectorCodeTextBox.TipoDados = NORRARA.Visual.TiposDados.inteiro
        '
        'InactiveCheckBox
        '
        Me.InactiveCheckBox.AutoSize = True
        Me.InactiveCheckBox.Location = New System.Drawing.Point(189, 57)
        Me.InactiveCheckBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.InactiveCheckBox.Name = StringResources.GetCachedString(1276627611)
        Me.InactiveCheckBox.Size = New System.Drawing.Size(116, 17)
        Me.InactiveCheckBox.TabIndex = 7
        Me.InactiveCheckBox.Text = StringResources.GetCachedString(1275797283)
        '
        'CodeTextBox
        '
        Me.CodeTextBox.CaracterEspecialPermitir = ""
        Me.CodeTextBox.Location = New System.Drawing.Point(102, 10)
        Me.CodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeTextBox.MaxLength = 10
        Me.CodeTextBox.Name = StringResources.GetCachedString(1276819457)
        Me.CodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeTextBox.TabIndex = 1
        Me.CodeTextBox.TipoDados = NORRARA.Visual.TiposDados.inteiro
        '
        'JobCodeTextBox
        '
        Me.JobCodeTextBox.CaracterEspecialPermitir = ""
        Me.JobCodeTextBox.Location = New System.Drawing.Point(102, 76)
        Me.JobCodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.JobCodeTextBox.MaxLength = 10
        Me.JobCodeTextBox.Name = StringResources.GetCachedString(1276630857)
        Me.JobCodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.JobCodeTextBox.TabIndex = 11
        Me.JobCodeTextBox.TipoDados = NORRARA.Visual.TiposDados.inteiro
        '
        'CodeSearchButton
        '
        Me.CodeSearchButton.Location = New System.Drawing.Point(185, 9)
        Me.CodeSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeSearchButton.Name = StringResources.GetCachedString(1276822132)
        Me.CodeSearchButton.TabIndex = 2
        Me.CodeSearchButton.TabStop = False
        '
        'JobSearchButton
        '
        Me.JobSearchButton.Location = New System.Drawing.Point(185, 75)
        Me.JobSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.JobSearchButton.Name = StringResources.GetCachedString(1275791911)
        Me.JobSearchButton.TabIndex = 12
        Me.JobSearchButton.TabStop = False
        '
        'AddressLinkLabel
        '
        Me.AddressLinkLabel.AutoSize = True
        Me.AddressLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.AddressLinkLabel.Location = New System.Drawing.Point(40, 167)
        Me.AddressLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.AddressLinkLabel.Name = StringResources.GetCachedString(1276955611)
        Me.AddressLinkLabel.Size = New System.Drawing.Size(59, 13)
        Me.AddressLinkLabel.TabIndex = 24
        Me.AddressLinkLabel.Text = StringResources.GetCachedString(1276955433)
        Me.AddressLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EmailLinkLabel
        '
        Me.EmailLinkLabel.AutoSize = True
        Me.EmailLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.EmailLinkLabel.Location = New System.Drawing.Point(57, 145)
        Me.EmailLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmailLinkLabel.Name = StringResources.GetCachedString(1276955522)
        Me.EmailLinkLabel.Size = New System.Drawing.Size(41, 13)
        Me.EmailLinkLabel.TabIndex = 22
        Me.EmailLinkLabel.Text = StringResources.GetCachedString(1276955532)
        Me.EmailLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'JobLinkLabel
        '
        Me.JobLinkLabel.AutoSize = True
        Me.JobLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.JobLinkLabel.Location = New System.Drawing.Point(58, 79)
        Me.JobLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.JobLinkLabel.Name = StringResources.GetCachedString(1276630197)
        Me.JobLinkLabel.Size = New System.Drawing.Size(41, 13)
        Me.JobLinkLabel.TabIndex = 10
        Me.JobLinkLabel.Text = StringResources.GetCachedString(1276630148)
        Me.JobLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SectorLinkLabel
        '
        Me.SectorLinkLabel.AutoSize = True
        Me.SectorLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.SectorLinkLabel.Location = New System.Drawing.Point(61, 101)
        Me.SectorLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SectorLinkLabel.Name = StringResources.GetCachedString(1276630872)
        Me.SectorLinkLabel.Size = New System.Drawing.Size(38, 13)
        Me.SectorLinkLabel.TabIndex = 14
        Me.SectorLinkLabel.Text = StringResources.GetCachedString(1276630187)
        Me.SectorLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Notes3Label
        '
        Me.Notes3Label.AutoSize = True
        Me.Notes3Label.Location = New System.Drawing.Point(19, 84)
        Me.Notes3Label.Margin = New System.Windows.Forms.Padding(0)
        Me.Notes3Label.Name = StringResources.GetCachedString(1275797305)
        Me.Notes3Label.Size = New System.Drawing.Size(70, 26)
        Me.Notes3Label.TabIndex = 11
        Me.Notes3Label.Text = StringResources.GetCachedString(1275797269)
        Me.Notes3Label.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Notes3TextBox
        '
        Me.Notes3TextBox.Location = New System.Drawing.Point(92, 81)
        Me.Notes3TextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.Notes3TextBox.MaxLength = 2000
        Me.Notes3TextBox.Multiline = True
        Me.Notes3TextBox.Name = StringResources.GetCachedString(1275797370)
        Me.Notes3TextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Notes3TextBox.Size = New System.Drawing.Size(487, 71)
        Me.Notes3TextBox.TabIndex = 12
        '
        'CustomerForm2
        '
        Me.ClientSize = New System.Drawing.Size(684, 523)
        Me.Controls.Add(Me.DetailsTabControl)
        Me.Controls.Add(Me.AddressTextBox)
        Me.Controls.Add(Me.SectorNameTextBox)
        Me.Controls.Add(Me.EmailTextBox)
        Me.Controls.Add(Me.Phone2TextBox)
        Me.Controls.Add(Me.SectorSearchButton)
        Me.Controls.Add(Me.Phone1TextBox)
        Me.Controls.Add(Me.StartDateLabel)
        Me.Controls.Add(Me.SectorCodeTextBox)
        Me.Controls.Add(Me.InactiveDateLabel)
        Me.Controls.Add(Me.InactiveDatePicker)
        Me.Controls.Add(Me.InactiveCheckBox)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.JobCodeTextBox)
        Me.Controls.Add(Me.CodeSearchButton)
        Me.Controls.Add(Me.JobSearchButton)
        Me.Controls.Add(Me.NameTextBox)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.ButtonsGroupBox)
        Me.Controls.Add(Me.AddressLinkLabel)
        Me.Controls.Add(Me.JobNameTextBox)
        Me.Controls.Add(Me.EmailLinkLabel)
        Me.Controls.Add(Me.Phone2Label)
        Me.Controls.Add(Me.Phone1Label)
        Me.Controls.Add(Me.JobLinkLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.Controls.Add(Me.SectorLinkLabel)
        Me.Controls.Add(Me.NameLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1275797326)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275737882)
        Me.ButtonsGroupBox.ResumeLayout(False)
        Me.ButtonsGroupBox.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DetailsTabControl.ResumeLayout(False)
        Me.NotesTabPage.ResumeLayout(False)
        Me.NotesTabPage.PerformLayout()
        Me.DocumentsTabPage.ResumeLayout(False)
        Me.DocumentsTabPage.PerformLayout()
        Me.DocumentsGroupBox.ResumeLayout(False)
        Me.DocumentsGroupBox.PerformLayout()
        Me.PaymentTabPage.ResumeLayout(False)
        Me.PaymentTabPage.PerformLayout()
        Me.PaymentGroupBox.ResumeLayout(False)
        Me.PaymentGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Public _hintToolTip As ToolTip

    Friend WithEvents OptionCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents AddressTextBox As TextBox
    Friend WithEvents CalculateRateButton As Button
    Friend WithEvents FactorTextBox As NORRARA.Visual.TextBox
    Friend WithEvents SectorNameTextBox As TextBox
    Friend WithEvents SectorSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SectorCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents Document1TextBox As NORRARA.Visual.TextBox
    Friend WithEvents CpfTextBox As NORRARA.Visual.TextBox
    Friend WithEvents Document2TextBox As NORRARA.Visual.TextBox
    Friend WithEvents Document3TextBox As NORRARA.Visual.TextBox
    Friend WithEvents Document4TextBox As NORRARA.Visual.TextBox
    Friend WithEvents Document5TextBox As NORRARA.Visual.TextBox
    Friend WithEvents CountTextBox As NORRARA.Visual.TextBox
    Friend WithEvents Info2TextBox As TextBox
    Friend WithEvents Info1TextBox As TextBox
    Friend WithEvents EmailTextBox As TextBox
    Friend WithEvents Phone2TextBox As TextBox
    Friend WithEvents Phone1TextBox As TextBox
    Friend WithEvents JobCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents JobSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents JobNameTextBox As TextBox
    Friend WithEvents SalaryTextBox As NORRARA.Visual.TextBox
    Friend WithEvents RateTextBox As NORRARA.Visual.TextBox
    Friend WithEvents LoadSalaryButton As Button
    Friend WithEvents InactiveCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents CodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents CodeSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NameTextBox As TextBox
    Friend WithEvents StartDatePicker As DateTimePicker
    Friend WithEvents LockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents PreviousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents ButtonsGroupBox As GroupBox
    Friend WithEvents InactiveDatePicker As DateTimePicker
    Friend WithEvents BirthDatePicker As DateTimePicker
    Friend WithEvents Document6Label As Label
    Friend WithEvents AddressLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents FactorLabel As System.Windows.Forms.Label
    Friend WithEvents SectorLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents Document1Label As System.Windows.Forms.Label
    Friend WithEvents CpfLabel As System.Windows.Forms.Label
    Friend WithEvents Document2Label As System.Windows.Forms.Label
    Friend WithEvents Document3Label As System.Windows.Forms.Label
    Friend WithEvents Document4Label As System.Windows.Forms.Label
    Friend WithEvents Document5Label As System.Windows.Forms.Label
    Friend WithEvents CountLabel As System.Windows.Forms.Label
    Friend WithEvents Info2Label As System.Windows.Forms.Label
    Friend WithEvents Info1Label As System.Windows.Forms.Label
    Friend WithEvents BirthDateLabel As System.Windows.Forms.Label
    Friend WithEvents EmailLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents Phone2Label As System.Windows.Forms.Label
    Friend WithEvents Phone1Label As System.Windows.Forms.Label
    Friend WithEvents InactiveDateLabel As System.Windows.Forms.Label
    Friend WithEvents JobLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents SalaryLabel As System.Windows.Forms.Label
    Friend WithEvents RateLabel As System.Windows.Forms.Label
    Friend WithEvents StartDateLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents PercentTextBox As NORRARA.Visual.TextBox
    Friend WithEvents PercentLabel As Label
    Friend WithEvents DetailsTabControl As System.Windows.Forms.TabControl
    Friend WithEvents NotesTabPage As System.Windows.Forms.TabPage
    Friend WithEvents NotesTextBox As TextBox
    Friend WithEvents DocumentsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents DocumentsGroupBox As GroupBox
    Friend WithEvents PaymentTabPage As TabPage
    Friend WithEvents PaymentGroupBox As GroupBox
    Friend WithEvents Document6TextBox As NORRARA.Visual.TextBox
    Friend WithEvents Notes2TextBox As TextBox
    Friend WithEvents Notes2Label As Label
    Friend WithEvents Notes4Label As Label
    Friend WithEvents Notes4TextBox As TextBox
    Friend WithEvents IssueDatePicker As DateTimePicker
    Friend WithEvents IssueDateLabel As Label
    Friend WithEvents IssuerTextBox As TextBox
    Friend WithEvents IssuerLabel As Label
    Friend WithEvents Notes3Label As Label
    Friend WithEvents Notes3TextBox As TextBox
End Class
