Partial Public NotInheritable Class RecordMaintenanceForm3
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordMaintenanceForm3))
        Me.HintTooltip = New System.Windows.Forms.ToolTip(Me._components)
        Me.DescriptionBox = New System.Windows.Forms.TextBox
        Me.LabelName = New System.Windows.Forms.Label
        Me.OpenFileButton = New System.Windows.Forms.Button
        Me.OkButton = New System.Windows.Forms.Button
        Me.SearchText = New System.Windows.Forms.TextBox
        Me.MainTabs = New System.Windows.Forms.TabControl
        Me.SearchTab = New System.Windows.Forms.TabPage
        Me.ResultGrid = New NORRARA.Visual.FlexGrid
        Me.DetailsTab = New System.Windows.Forms.TabPage
        Me.SearchGroup = New System.Windows.Forms.GroupBox
        Me.SelectorCombo = New System.Windows.Forms.ComboBox
        Me.SelectorLabel = New System.Windows.Forms.Label
        Me.SearchCodeBox = New System.Windows.Forms.TextBox
        Me.SearchLookupButton = New NORRARA.Visual.ButtonPesqRapida
        Me.SearchNameBox = New NORRARA.Visual.TextBox
        Me.ReferenceBox = New System.Windows.Forms.TextBox
        Me.ClearSearchButton = New System.Windows.Forms.Button
        Me.FinishDateBox = New System.Windows.Forms.TextBox
        Me.EmailBox = New System.Windows.Forms.TextBox
        Me.AddressBox = New System.Windows.Forms.TextBox
        Me.CityBox = New System.Windows.Forms.TextBox
        Me.ContractDateBox = New System.Windows.Forms.TextBox
        Me.ZipBox = New System.Windows.Forms.TextBox
        Me.DocumentBox = New NORRARA.Visual.TextBox
        Me.RegistrationBox = New NORRARA.Visual.TextBox
        Me.ObservationBox = New NORRARA.Visual.TextBox
        Me.ClientCodeBox = New NORRARA.Visual.TextBox
        Me.ClientLookupButton = New NORRARA.Visual.ButtonPesqRapida
        Me.ContactBox = New System.Windows.Forms.TextBox
        Me.HistoryGrid = New NORRARA.Visual.FlexGrid
        Me.ReportLink = New NORRARA.Visual.LinkLabel
        Me.LabelPhone = New System.Windows.Forms.Label
        Me.LabelEmail = New System.Windows.Forms.Label
        Me.LabelAddress = New System.Windows.Forms.Label
        Me.LabelCity = New System.Windows.Forms.Label
        Me.LabelState = New System.Windows.Forms.Label
        Me.LabelZip = New System.Windows.Forms.Label
        Me.LabelDocument = New System.Windows.Forms.Label
        Me.LabelRegistration = New System.Windows.Forms.Label
        Me.LabelObservation = New System.Windows.Forms.Label
        Me.LabelNotes = New System.Windows.Forms.Label
        Me.LabelContact = New System.Windows.Forms.Label
        Me.ChangeLink = New NORRARA.Visual.LinkLabel
        Me.RecordNumberBox = New System.Windows.Forms.TextBox
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.SearchTextBox = New NORRARA.Visual.TextBox
        Me.ActionLinkLabel = New NORRARA.Visual.LinkLabel
        Me.HistoryTab = New System.Windows.Forms.TabPage
        Me.FileNameBox = New System.Windows.Forms.TextBox
        Me.ProductBox = New NORRARA.Visual.TextBox
        Me.QuantityBox = New NORRARA.Visual.TextBox
        Me.ProductLookupButton = New NORRARA.Visual.ButtonPesqRapida
        Me.UnitBox = New System.Windows.Forms.TextBox
        Me.PriceBox = New System.Windows.Forms.TextBox
        Me.TotalBox = New System.Windows.Forms.TextBox
        Me.ResponsibleLookupButton = New NORRARA.Visual.ButtonPesqRapida
        Me.ResponsibleBox = New NORRARA.Visual.TextBox
        Me.BranchLookupButton = New NORRARA.Visual.ButtonPesqRapida
        Me.BranchBox = New NORRARA.Visual.TextBox
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker
        Me.NavigationGroup = New System.Windows.Forms.GroupBox
        Me.CloseButton = New NORRARA.Visual.ButtonFechar
        Me.SaveButton = New NORRARA.Visual.ButtonGravar
        Me.NewButton = New NORRARA.Visual.ButtonNovo
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior
        Me.NextButton = New NORRARA.Visual.ButtonProximo
        Me.LastButton = New NORRARA.Visual.ButtonUltimo
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir
        Me.PrintPreviewButton = New NORRARA.Visual.ButtonVisImpressao
        Me.LockButton = New NORRARA.Visual.ButtonBloquear
        Me.InfoFlag = New NORRARA.Visual.InfoFlag
        Me.AlertButton = New NORRARA.Visual.ButtonAlerta
        Me.DateLabel = New System.Windows.Forms.Label
        Me.CodeLabel = New System.Windows.Forms.Label
        Me.ReportLinkLabel = New NORRARA.Visual.LinkLabel
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.ValueLabel = New System.Windows.Forms.Label
        Me.HistoryLinkLabel = New NORRARA.Visual.LinkLabel
        Me.StartDateLabel = New System.Windows.Forms.Label
        Me.NoteLabel = New System.Windows.Forms.Label
        Me.MainTabs.SuspendLayout()
        Me.SearchTab.SuspendLayout()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DetailsTab.SuspendLayout()
        Me.SearchGroup.SuspendLayout()
        CType(Me.HistoryGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HistoryTab.SuspendLayout()
        Me.NavigationGroup.SuspendLayout()
        CType(Me.InfoFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DescriptionBox
        '
        Me.DescriptionBox.Location = New System.Drawing.Point(545, 250)
        Me.DescriptionBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DescriptionBox.MaxLength = 10
        Me.DescriptionBox.Name = StringResources.GetCachedString(1276130353)
        Me.DescriptionBox.ReadOnly = True
        Me.DescriptionBox.Size = New System.Drawing.Size(82, 20)
        Me.DescriptionBox.TabIndex = 38
        Me.DescriptionBox.TabStop = False
        Me.DescriptionBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.HintTooltip.SetToolTip(Me.DescriptionBox, StringResources.GetCachedString(1276130309))
        '
        'LabelName
        '
        Me.LabelName.AutoSize = True
        Me.LabelName.Location = New System.Drawing.Point(482, 253)
        Me.LabelName.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelName.Name = StringResources.GetCachedString(1276130371)
        Me.LabelName.Size = New System.Drawing.Size(60, 13)
        Me.LabelName.TabIndex = 37
        Me.LabelName.Text = StringResources.GetCachedString(1276130391)
        Me.LabelName.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HintTooltip.SetToolTip(Me.LabelName, StringResources.GetCachedString(1276130309))
        '
        'OpenFileButton
        '
        Me.OpenFileButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OpenFileButton.Location = New System.Drawing.Point(680, 3)
        Me.OpenFileButton.Name = StringResources.GetCachedString(1277099101)
        Me.OpenFileButton.Size = New System.Drawing.Size(24, 24)
        Me.OpenFileButton.TabIndex = 41
        Me.HintTooltip.SetToolTip(Me.OpenFileButton, StringResources.GetCachedString(1277099074))
        '
        'OkButton
        '
        Me.OkButton.AutoSize = True
        Me.OkButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OkButton.Location = New System.Drawing.Point(228, 12)
        Me.OkButton.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.OkButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.OkButton.Name = StringResources.GetCachedString(1276942837)
        Me.OkButton.Size = New System.Drawing.Size(62, 24)
        Me.OkButton.TabIndex = 7
        Me.OkButton.TabStop = False
        Me.OkButton.Text = StringResources.GetCachedString(1276942788)
        '
        'SearchText
        '
        Me.SearchText.Location = New System.Drawing.Point(533, 34)
        Me.SearchText.Margin = New System.Windows.Forms.Padding(1)
        Me.SearchText.MaxLength = 10
        Me.SearchText.Name = StringResources.GetCachedString(1276117213)
        Me.SearchText.ReadOnly = True
        Me.SearchText.Size = New System.Drawing.Size(148, 20)
        Me.SearchText.TabIndex = 13
        Me.SearchText.TabStop = False
        Me.SearchText.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'MainTabs
        '
        Me.MainTabs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainTabs.Controls.Add(Me.SearchTab)
        Me.MainTabs.Controls.Add(Me.DetailsTab)
        Me.MainTabs.Controls.Add(Me.HistoryTab)
        Me.MainTabs.ItemSize = New System.Drawing.Size(42, 18)
        Me.MainTabs.Location = New System.Drawing.Point(6, 102)
        Me.MainTabs.Name = StringResources.GetCachedString(1277098178)
        Me.MainTabs.SelectedIndex = 1
        Me.MainTabs.Size = New System.Drawing.Size(732, 372)
        Me.MainTabs.TabIndex = 22
        '
        'SearchTab
        '
        Me.SearchTab.Controls.Add(Me.ResultGrid)
        Me.SearchTab.Location = New System.Drawing.Point(4, 22)
        Me.SearchTab.Name = StringResources.GetCachedString(1276117046)
        Me.SearchTab.Size = New System.Drawing.Size(724, 346)
        Me.SearchTab.TabIndex = 0
        Me.SearchTab.Text = StringResources.GetCachedString(1276668124)
        '
        'ResultGrid
        '
        Me.ResultGrid.AllowMoveRows = False
        Me.ResultGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResultGrid.Location = New System.Drawing.Point(0, 0)
        Me.ResultGrid.Name = StringResources.GetCachedString(1277098028)
        Me.ResultGrid.ShowLineNumbers = True
        Me.ResultGrid.Size = New System.Drawing.Size(724, 346)
        Me.ResultGrid.TabIndex = 0
        '
        'DetailsTab
        '
        Me.DetailsTab.Controls.Add(Me.SearchGroup)
        Me.DetailsTab.Location = New System.Drawing.Point(4, 22)
        Me.DetailsTab.Name = StringResources.GetCachedString(1276117010)
        Me.DetailsTab.Size = New System.Drawing.Size(724, 346)
        Me.DetailsTab.TabIndex = 1
        Me.DetailsTab.Text = StringResources.GetCachedString(1276851864)
        '
        'SearchGroup
        '
        Me.SearchGroup.Controls.Add(Me.SelectorCombo)
        Me.SearchGroup.Controls.Add(Me.SelectorLabel)
        Me.SearchGroup.Controls.Add(Me.SearchCodeBox)
        Me.SearchGroup.Controls.Add(Me.SearchLookupButton)
        Me.SearchGroup.Controls.Add(Me.SearchNameBox)
        Me.SearchGroup.Controls.Add(Me.DescriptionBox)
        Me.SearchGroup.Controls.Add(Me.ReferenceBox)
        Me.SearchGroup.Controls.Add(Me.ClearSearchButton)
        Me.SearchGroup.Controls.Add(Me.FinishDateBox)
        Me.SearchGroup.Controls.Add(Me.EmailBox)
        Me.SearchGroup.Controls.Add(Me.AddressBox)
        Me.SearchGroup.Controls.Add(Me.CityBox)
        Me.SearchGroup.Controls.Add(Me.ContractDateBox)
        Me.SearchGroup.Controls.Add(Me.ZipBox)
        Me.SearchGroup.Controls.Add(Me.DocumentBox)
        Me.SearchGroup.Controls.Add(Me.RegistrationBox)
        Me.SearchGroup.Controls.Add(Me.ObservationBox)
        Me.SearchGroup.Controls.Add(Me.ClientCodeBox)
        Me.SearchGroup.Controls.Add(Me.ClientLookupButton)
        Me.SearchGroup.Controls.Add(Me.ContactBox)
        Me.SearchGroup.Controls.Add(Me.HistoryGrid)
        Me.SearchGroup.Controls.Add(Me.ReportLink)
        Me.SearchGroup.Controls.Add(Me.LabelName)
        Me.SearchGroup.Controls.Add(Me.LabelPhone)
        Me.SearchGroup.Controls.Add(Me.LabelEmail)
        Me.SearchGroup.Controls.Add(Me.LabelAddress)
        Me.SearchGroup.Controls.Add(Me.LabelCity)
        Me.SearchGroup.Controls.Add(Me.LabelState)
        Me.SearchGroup.Controls.Add(Me.LabelZip)
        Me.SearchGroup.Controls.Add(Me.LabelDocument)
        Me.SearchGroup.Controls.Add(Me.LabelRegistration)
        Me.SearchGroup.Controls.Add(Me.LabelObservation)
        Me.SearchGroup.Controls.Add(Me.LabelNotes)
        Me.SearchGroup.Controls.Add(Me.LabelContact)
        Me.SearchGroup.Controls.Add(Me.ChangeLink)
        Me.SearchGroup.Controls.Add(Me.RecordNumberBox)
        Me.SearchGroup.Controls.Add(Me.QuickSearchButton)
        Me.SearchGroup.Controls.Add(Me.SearchTextBox)
        Me.SearchGroup.Controls.Add(Me.ActionLinkLabel)
        Me.SearchGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SearchGroup.Location = New System.Drawing.Point(0, 0)
        Me.SearchGroup.Name = StringResources.GetCachedString(1277100452)
        Me.SearchGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.SearchGroup.Size = New System.Drawing.Size(724, 346)
        Me.SearchGroup.TabIndex = 0
        Me.SearchGroup.TabStop = False
        '
        'SelectorCombo
        '
        Me.SelectorCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SelectorCombo.Location = New System.Drawing.Point(95, 58)
        Me.SelectorCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.SelectorCombo.Name = StringResources.GetCachedString(1276985255)
        Me.SelectorCombo.Size = New System.Drawing.Size(337, 21)
        Me.SelectorCombo.TabIndex = 9
        '
        'SelectorLabel
        '
        Me.SelectorLabel.AutoSize = True
        Me.SelectorLabel.Location = New System.Drawing.Point(23, 61)
        Me.SelectorLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SelectorLabel.Name = StringResources.GetCachedString(1276985274)
        Me.SelectorLabel.Size = New System.Drawing.Size(70, 13)
        Me.SelectorLabel.TabIndex = 8
        Me.SelectorLabel.Text = StringResources.GetCachedString(1277098312)
        Me.SelectorLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SearchCodeBox
        '
        Me.SearchCodeBox.Location = New System.Drawing.Point(201, 14)
        Me.SearchCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SearchCodeBox.MaxLength = 0
        Me.SearchCodeBox.Name = StringResources.GetCachedString(1277105821)
        Me.SearchCodeBox.ReadOnly = True
        Me.SearchCodeBox.Size = New System.Drawing.Size(435, 20)
        Me.SearchCodeBox.TabIndex = 3
        Me.SearchCodeBox.TabStop = False
        '
        'SearchLookupButton
        '
        Me.SearchLookupButton.Location = New System.Drawing.Point(178, 13)
        Me.SearchLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchLookupButton.Name = StringResources.GetCachedString(1277105803)
        Me.SearchLookupButton.TabIndex = 2
        Me.SearchLookupButton.TabStop = False
        '
        'SearchNameBox
        '
        Me.SearchNameBox.CaracterEspecialPermitir = String.Empty
        Me.SearchNameBox.Location = New System.Drawing.Point(95, 14)
        Me.SearchNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SearchNameBox.MaxLength = 10
        Me.SearchNameBox.Name = StringResources.GetCachedString(1277105845)
        Me.SearchNameBox.Size = New System.Drawing.Size(82, 20)
        Me.SearchNameBox.TabIndex = 1
        Me.SearchNameBox.TipoDados = NORRARA.Visual.TiposDados.Numerico_Inteiro
        '
        'ReferenceBox
        '
        Me.ReferenceBox.Location = New System.Drawing.Point(545, 228)
        Me.ReferenceBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ReferenceBox.MaxLength = 10
        Me.ReferenceBox.Name = StringResources.GetCachedString(1276130725)
        Me.ReferenceBox.ReadOnly = True
        Me.ReferenceBox.Size = New System.Drawing.Size(82, 20)
        Me.ReferenceBox.TabIndex = 36
        Me.ReferenceBox.TabStop = False
        Me.ReferenceBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ClearSearchButton
        '
        Me.ClearSearchButton.AutoSize = True
        Me.ClearSearchButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClearSearchButton.Location = New System.Drawing.Point(501, 191)
        Me.ClearSearchButton.Margin = New System.Windows.Forms.Padding(12)
        Me.ClearSearchButton.MinimumSize = New System.Drawing.Size(0, 24)
        Me.ClearSearchButton.Name = StringResources.GetCachedString(1276130747)
        Me.ClearSearchButton.Size = New System.Drawing.Size(126, 24)
        Me.ClearSearchButton.TabIndex = 34
        Me.ClearSearchButton.Text = StringResources.GetCachedString(1276130696)
        '
        'FinishDateBox
        '
        Me.FinishDateBox.Location = New System.Drawing.Point(545, 125)
        Me.FinishDateBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FinishDateBox.MaxLength = 10
        Me.FinishDateBox.Name = StringResources.GetCachedString(1276117102)
        Me.FinishDateBox.ReadOnly = True
        Me.FinishDateBox.Size = New System.Drawing.Size(82, 20)
        Me.FinishDateBox.TabIndex = 27
        Me.FinishDateBox.TabStop = False
        Me.FinishDateBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'EmailBox
        '
        Me.EmailBox.Location = New System.Drawing.Point(545, 103)
        Me.EmailBox.Margin = New System.Windows.Forms.Padding(1)
        Me.EmailBox.MaxLength = 10
        Me.EmailBox.Name = StringResources.GetCachedString(1276117058)
        Me.EmailBox.ReadOnly = True
        Me.EmailBox.Size = New System.Drawing.Size(82, 20)
        Me.EmailBox.TabIndex = 21
        Me.EmailBox.TabStop = False
        Me.EmailBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AddressBox
        '
        Me.AddressBox.Location = New System.Drawing.Point(545, 81)
        Me.AddressBox.Margin = New System.Windows.Forms.Padding(1)
        Me.AddressBox.MaxLength = 10
        Me.AddressBox.Name = StringResources.GetCachedString(1276117072)
        Me.AddressBox.ReadOnly = True
        Me.AddressBox.Size = New System.Drawing.Size(82, 20)
        Me.AddressBox.TabIndex = 15
        Me.AddressBox.TabStop = False
        Me.AddressBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CityBox
        '
        Me.CityBox.Location = New System.Drawing.Point(350, 103)
        Me.CityBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CityBox.MaxLength = 10
        Me.CityBox.Name = StringResources.GetCachedString(1277103318)
        Me.CityBox.ReadOnly = True
        Me.CityBox.Size = New System.Drawing.Size(82, 20)
        Me.CityBox.TabIndex = 19
        Me.CityBox.TabStop = False
        Me.CityBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ContractDateBox
        '
        Me.ContractDateBox.Location = New System.Drawing.Point(350, 81)
        Me.ContractDateBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ContractDateBox.MaxLength = 10
        Me.ContractDateBox.Name = StringResources.GetCachedString(1276117419)
        Me.ContractDateBox.ReadOnly = True
        Me.ContractDateBox.Size = New System.Drawing.Size(82, 20)
        Me.ContractDateBox.TabIndex = 13
        Me.ContractDateBox.TabStop = False
        Me.ContractDateBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ZipBox
        '
        Me.ZipBox.Location = New System.Drawing.Point(350, 125)
        Me.ZipBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ZipBox.MaxLength = 10
        Me.ZipBox.Name = StringResources.GetCachedString(1276117378)
        Me.ZipBox.ReadOnly = True
        Me.ZipBox.Size = New System.Drawing.Size(82, 20)
        Me.ZipBox.TabIndex = 25
        Me.ZipBox.TabStop = False
        Me.ZipBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DocumentBox
        '
        Me.DocumentBox.CaracterEspecialPermitir = String.Empty
        Me.DocumentBox.Location = New System.Drawing.Point(95, 81)
        Me.DocumentBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DocumentBox.MaxLength = 10
        Me.DocumentBox.Name = StringResources.GetCachedString(1276117397)
        Me.DocumentBox.Size = New System.Drawing.Size(82, 20)
        Me.DocumentBox.TabIndex = 11
        Me.DocumentBox.TipoDados = NORRARA.Visual.TiposDados.Numerico_Inteiro
        '
        'RegistrationBox
        '
        Me.RegistrationBox.CaracterEspecialPermitir = String.Empty
        Me.RegistrationBox.Location = New System.Drawing.Point(95, 103)
        Me.RegistrationBox.Margin = New System.Windows.Forms.Padding(1)
        Me.RegistrationBox.MaxLength = 10
        Me.RegistrationBox.Name = StringResources.GetCachedString(1276117481)
        Me.RegistrationBox.Size = New System.Drawing.Size(82, 20)
        Me.RegistrationBox.TabIndex = 17
        Me.RegistrationBox.TipoDados = NORRARA.Visual.TiposDados.Numerico_Inteiro
        '
        'ObservationBox
        '
        Me.ObservationBox.CaracterEspecialPermitir = String.Empty
        Me.ObservationBox.Location = New System.Drawing.Point(95, 125)
        Me.ObservationBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ObservationBox.MaxLength = 10
        Me.ObservationBox.Name = StringResources.GetCachedString(1276117440)
        Me.ObservationBox.Size = New System.Drawing.Size(82, 20)
        Me.ObservationBox.TabIndex = 23
        Me.ObservationBox.TipoDados = NORRARA.Visual.TiposDados.Numerico_Inteiro
        '
        'ClientCodeBox
        '
        Me.ClientCodeBox.CaracterEspecialPermitir = String.Empty
        Me.ClientCodeBox.Location = New System.Drawing.Point(95, 36)
        Me.ClientCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ClientCodeBox.MaxLength = 10
        Me.ClientCodeBox.Name = StringResources.GetCachedString(1277101175)
        Me.ClientCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.ClientCodeBox.TabIndex = 5
        Me.ClientCodeBox.TipoDados = NORRARA.Visual.TiposDados.Numerico_Inteiro
        '
        'ClientLookupButton
        '
        Me.ClientLookupButton.Location = New System.Drawing.Point(178, 35)
        Me.ClientLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ClientLookupButton.Name = StringResources.GetCachedString(1277101127)
        Me.ClientLookupButton.TabIndex = 6
        Me.ClientLookupButton.TabStop = False
        '
        'ContactBox
        '
        Me.ContactBox.Location = New System.Drawing.Point(201, 36)
        Me.ContactBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ContactBox.MaxLength = 0
        Me.ContactBox.Name = StringResources.GetCachedString(1277101147)
        Me.ContactBox.ReadOnly = True
        Me.ContactBox.Size = New System.Drawing.Size(435, 20)
        Me.ContactBox.TabIndex = 7
        Me.ContactBox.TabStop = False
        '
        'HistoryGrid
        '
        Me.HistoryGrid.AllowMoveRows = False
        Me.HistoryGrid.Location = New System.Drawing.Point(5, 187)
        Me.HistoryGrid.Name = StringResources.GetCachedString(1276130795)
        Me.HistoryGrid.ShowLineNumbers = True
        Me.HistoryGrid.Size = New System.Drawing.Size(427, 153)
        Me.HistoryGrid.TabIndex = 33
        '
        'ReportLink
        '
        Me.ReportLink.AutoSize = True
        Me.ReportLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ReportLink.Location = New System.Drawing.Point(8, 14)
        Me.ReportLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportLink.Name = StringResources.GetCachedString(1277105864)
        Me.ReportLink.Size = New System.Drawing.Size(83, 13)
        Me.ReportLink.TabIndex = 0
        Me.ReportLink.Text = StringResources.GetCachedString(1276117461)
        Me.ReportLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelPhone
        '
        Me.LabelPhone.AutoSize = True
        Me.LabelPhone.Location = New System.Drawing.Point(474, 231)
        Me.LabelPhone.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelPhone.Name = StringResources.GetCachedString(1276130813)
        Me.LabelPhone.Size = New System.Drawing.Size(70, 13)
        Me.LabelPhone.TabIndex = 35
        Me.LabelPhone.Text = StringResources.GetCachedString(1276130771)
        Me.LabelPhone.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelEmail
        '
        Me.LabelEmail.AutoSize = True
        Me.LabelEmail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabelEmail.Location = New System.Drawing.Point(2, 171)
        Me.LabelEmail.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.LabelEmail.Name = StringResources.GetCachedString(1276130598)
        Me.LabelEmail.Size = New System.Drawing.Size(249, 13)
        Me.LabelEmail.TabIndex = 32
        Me.LabelEmail.Text = StringResources.GetCachedString(1276130619)
        '
        'LabelAddress
        '
        Me.LabelAddress.AutoSize = True
        Me.LabelAddress.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabelAddress.Location = New System.Drawing.Point(480, 128)
        Me.LabelAddress.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelAddress.Name = StringResources.GetCachedString(1276117295)
        Me.LabelAddress.Size = New System.Drawing.Size(64, 13)
        Me.LabelAddress.TabIndex = 26
        Me.LabelAddress.Text = StringResources.GetCachedString(1276130674)
        Me.LabelAddress.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelCity
        '
        Me.LabelCity.AutoSize = True
        Me.LabelCity.Location = New System.Drawing.Point(482, 106)
        Me.LabelCity.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelCity.Name = StringResources.GetCachedString(1276117272)
        Me.LabelCity.Size = New System.Drawing.Size(62, 13)
        Me.LabelCity.TabIndex = 20
        Me.LabelCity.Text = StringResources.GetCachedString(1276117358)
        Me.LabelCity.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelState
        '
        Me.LabelState.AutoSize = True
        Me.LabelState.Location = New System.Drawing.Point(466, 84)
        Me.LabelState.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelState.Name = StringResources.GetCachedString(1276117373)
        Me.LabelState.Size = New System.Drawing.Size(78, 13)
        Me.LabelState.TabIndex = 14
        Me.LabelState.Text = StringResources.GetCachedString(1276117332)
        Me.LabelState.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelZip
        '
        Me.LabelZip.AutoSize = True
        Me.LabelZip.Location = New System.Drawing.Point(253, 106)
        Me.LabelZip.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelZip.Name = StringResources.GetCachedString(1276120745)
        Me.LabelZip.Size = New System.Drawing.Size(95, 13)
        Me.LabelZip.TabIndex = 18
        Me.LabelZip.Text = StringResources.GetCachedString(1276120704)
        Me.LabelZip.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelDocument
        '
        Me.LabelDocument.AutoSize = True
        Me.LabelDocument.Location = New System.Drawing.Point(253, 84)
        Me.LabelDocument.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelDocument.Name = StringResources.GetCachedString(1276120729)
        Me.LabelDocument.Size = New System.Drawing.Size(96, 13)
        Me.LabelDocument.TabIndex = 12
        Me.LabelDocument.Text = StringResources.GetCachedString(1276120816)
        Me.LabelDocument.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelRegistration
        '
        Me.LabelRegistration.AutoSize = True
        Me.LabelRegistration.Location = New System.Drawing.Point(220, 128)
        Me.LabelRegistration.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelRegistration.Name = StringResources.GetCachedString(1276120777)
        Me.LabelRegistration.Size = New System.Drawing.Size(129, 13)
        Me.LabelRegistration.TabIndex = 24
        Me.LabelRegistration.Text = StringResources.GetCachedString(1276120799)
        Me.LabelRegistration.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelObservation
        '
        Me.LabelObservation.AutoSize = True
        Me.LabelObservation.Location = New System.Drawing.Point(20, 84)
        Me.LabelObservation.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelObservation.Name = StringResources.GetCachedString(1276120639)
        Me.LabelObservation.Size = New System.Drawing.Size(73, 13)
        Me.LabelObservation.TabIndex = 10
        Me.LabelObservation.Text = StringResources.GetCachedString(1276120595)
        Me.LabelObservation.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelNotes
        '
        Me.LabelNotes.AutoSize = True
        Me.LabelNotes.Location = New System.Drawing.Point(8, 103)
        Me.LabelNotes.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelNotes.Name = StringResources.GetCachedString(1276120676)
        Me.LabelNotes.Size = New System.Drawing.Size(86, 13)
        Me.LabelNotes.TabIndex = 16
        Me.LabelNotes.Text = StringResources.GetCachedString(1276120703)
        Me.LabelNotes.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelContact
        '
        Me.LabelContact.AutoSize = True
        Me.LabelContact.Location = New System.Drawing.Point(27, 128)
        Me.LabelContact.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelContact.Name = StringResources.GetCachedString(1276120657)
        Me.LabelContact.Size = New System.Drawing.Size(66, 13)
        Me.LabelContact.TabIndex = 22
        Me.LabelContact.Text = StringResources.GetCachedString(1276120993)
        Me.LabelContact.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ChangeLink
        '
        Me.ChangeLink.AutoSize = True
        Me.ChangeLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChangeLink.Location = New System.Drawing.Point(8, 36)
        Me.ChangeLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ChangeLink.Name = StringResources.GetCachedString(1277100918)
        Me.ChangeLink.Size = New System.Drawing.Size(85, 13)
        Me.ChangeLink.TabIndex = 4
        Me.ChangeLink.Text = StringResources.GetCachedString(1277100870)
        Me.ChangeLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordNumberBox
        '
        Me.RecordNumberBox.Location = New System.Drawing.Point(201, 147)
        Me.RecordNumberBox.Margin = New System.Windows.Forms.Padding(1)
        Me.RecordNumberBox.MaxLength = 0
        Me.RecordNumberBox.Name = StringResources.GetCachedString(1277009156)
        Me.RecordNumberBox.ReadOnly = True
        Me.RecordNumberBox.Size = New System.Drawing.Size(231, 20)
        Me.RecordNumberBox.TabIndex = 31
        Me.RecordNumberBox.TabStop = False
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(178, 146)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = StringResources.GetCachedString(1277009179)
        Me.QuickSearchButton.TabIndex = 30
        Me.QuickSearchButton.TabStop = False
        '
        'SearchTextBox
        '
        Me.SearchTextBox.CaracterEspecialPermitir = String.Empty
        Me.SearchTextBox.Location = New System.Drawing.Point(95, 147)
        Me.SearchTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SearchTextBox.MaxLength = 10
        Me.SearchTextBox.Name = StringResources.GetCachedString(1277009262)
        Me.SearchTextBox.Size = New System.Drawing.Size(82, 20)
        Me.SearchTextBox.TabIndex = 29
        Me.SearchTextBox.TipoDados = NORRARA.Visual.TiposDados.Numerico_Inteiro
        '
        'ActionLinkLabel
        '
        Me.ActionLinkLabel.AutoSize = True
        Me.ActionLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ActionLinkLabel.Location = New System.Drawing.Point(57, 150)
        Me.ActionLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ActionLinkLabel.Name = StringResources.GetCachedString(1277009273)
        Me.ActionLinkLabel.Size = New System.Drawing.Size(35, 13)
        Me.ActionLinkLabel.TabIndex = 28
        Me.ActionLinkLabel.Text = StringResources.GetCachedString(1276694838)
        Me.ActionLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HistoryTab
        '
        Me.HistoryTab.Controls.Add(Me.OpenFileButton)
        Me.HistoryTab.Controls.Add(Me.FileNameBox)
        Me.HistoryTab.Location = New System.Drawing.Point(4, 22)
        Me.HistoryTab.Name = StringResources.GetCachedString(1276121012)
        Me.HistoryTab.Size = New System.Drawing.Size(724, 346)
        Me.HistoryTab.TabIndex = 2
        Me.HistoryTab.Text = StringResources.GetCachedString(1276672639)
        '
        'FileNameBox
        '
        Me.FileNameBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FileNameBox.Location = New System.Drawing.Point(0, 0)
        Me.FileNameBox.MaxLength = 0
        Me.FileNameBox.Multiline = True
        Me.FileNameBox.Name = StringResources.GetCachedString(1276820269)
        Me.FileNameBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.FileNameBox.Size = New System.Drawing.Size(724, 346)
        Me.FileNameBox.TabIndex = 0
        '
        'ProductBox
        '
        Me.ProductBox.CaracterEspecialPermitir = String.Empty
        Me.ProductBox.Location = New System.Drawing.Point(353, 12)
        Me.ProductBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ProductBox.MaxLength = 15
        Me.ProductBox.Name = StringResources.GetCachedString(1276120976)
        Me.ProductBox.Size = New System.Drawing.Size(82, 20)
        Me.ProductBox.TabIndex = 5
        Me.ProductBox.TipoDados = NORRARA.Visual.TiposDados.Numerico_Decimal8_2
        '
        'QuantityBox
        '
        Me.QuantityBox.CaracterEspecialPermitir = String.Empty
        Me.QuantityBox.Location = New System.Drawing.Point(140, 78)
        Me.QuantityBox.Margin = New System.Windows.Forms.Padding(1)
        Me.QuantityBox.MaxLength = 10
        Me.QuantityBox.Name = StringResources.GetCachedString(1276822098)
        Me.QuantityBox.Size = New System.Drawing.Size(82, 20)
        Me.QuantityBox.TabIndex = 19
        Me.QuantityBox.TipoDados = NORRARA.Visual.TiposDados.Numerico_Inteiro
        '
        'ProductLookupButton
        '
        Me.ProductLookupButton.Location = New System.Drawing.Point(223, 77)
        Me.ProductLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ProductLookupButton.Name = StringResources.GetCachedString(1276822132)
        Me.ProductLookupButton.TabIndex = 20
        Me.ProductLookupButton.TabStop = False
        '
        'UnitBox
        '
        Me.UnitBox.Location = New System.Drawing.Point(246, 78)
        Me.UnitBox.Margin = New System.Windows.Forms.Padding(1)
        Me.UnitBox.MaxLength = 0
        Me.UnitBox.Name = StringResources.GetCachedString(1276822047)
        Me.UnitBox.ReadOnly = True
        Me.UnitBox.Size = New System.Drawing.Size(435, 20)
        Me.UnitBox.TabIndex = 21
        Me.UnitBox.TabStop = False
        '
        'PriceBox
        '
        Me.PriceBox.Location = New System.Drawing.Point(533, 12)
        Me.PriceBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PriceBox.MaxLength = 0
        Me.PriceBox.Name = StringResources.GetCachedString(1276121064)
        Me.PriceBox.ReadOnly = True
        Me.PriceBox.Size = New System.Drawing.Size(148, 20)
        Me.PriceBox.TabIndex = 7
        Me.PriceBox.TabStop = False
        '
        'TotalBox
        '
        Me.TotalBox.Location = New System.Drawing.Point(246, 56)
        Me.TotalBox.Margin = New System.Windows.Forms.Padding(1)
        Me.TotalBox.MaxLength = 0
        Me.TotalBox.Name = StringResources.GetCachedString(1276823226)
        Me.TotalBox.ReadOnly = True
        Me.TotalBox.Size = New System.Drawing.Size(435, 20)
        Me.TotalBox.TabIndex = 17
        Me.TotalBox.TabStop = False
        '
        'ResponsibleLookupButton
        '
        Me.ResponsibleLookupButton.Location = New System.Drawing.Point(223, 55)
        Me.ResponsibleLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ResponsibleLookupButton.Name = StringResources.GetCachedString(1276823203)
        Me.ResponsibleLookupButton.TabIndex = 16
        Me.ResponsibleLookupButton.TabStop = False
        '
        'ResponsibleBox
        '
        Me.ResponsibleBox.CaracterEspecialPermitir = String.Empty
        Me.ResponsibleBox.Location = New System.Drawing.Point(140, 56)
        Me.ResponsibleBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ResponsibleBox.MaxLength = 10
        Me.ResponsibleBox.Name = StringResources.GetCachedString(1276819789)
        Me.ResponsibleBox.Size = New System.Drawing.Size(82, 20)
        Me.ResponsibleBox.TabIndex = 15
        Me.ResponsibleBox.TipoDados = NORRARA.Visual.TiposDados.Numerico_Inteiro
        '
        'BranchLookupButton
        '
        Me.BranchLookupButton.Location = New System.Drawing.Point(223, 11)
        Me.BranchLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.BranchLookupButton.Name = StringResources.GetCachedString(1276130624)
        Me.BranchLookupButton.TabIndex = 3
        Me.BranchLookupButton.TabStop = False
        '
        'BranchBox
        '
        Me.BranchBox.CaracterEspecialPermitir = String.Empty
        Me.BranchBox.Location = New System.Drawing.Point(140, 12)
        Me.BranchBox.Margin = New System.Windows.Forms.Padding(1)
        Me.BranchBox.MaxLength = 10
        Me.BranchBox.Name = StringResources.GetCachedString(1276823272)
        Me.BranchBox.Size = New System.Drawing.Size(82, 20)
        Me.BranchBox.TabIndex = 2
        Me.BranchBox.TipoDados = NORRARA.Visual.TiposDados.Numerico_Inteiro
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDatePicker.Location = New System.Drawing.Point(353, 34)
        Me.StartDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.StartDatePicker.Name = StringResources.GetCachedString(1276130645)
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 11
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDatePicker.Location = New System.Drawing.Point(140, 34)
        Me.EndDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.EndDatePicker.Name = StringResources.GetCachedString(1276823288)
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 9
        '
        'NavigationGroup
        '
        Me.NavigationGroup.Controls.Add(Me.OkButton)
        Me.NavigationGroup.Controls.Add(Me.CloseButton)
        Me.NavigationGroup.Controls.Add(Me.SaveButton)
        Me.NavigationGroup.Controls.Add(Me.NewButton)
        Me.NavigationGroup.Controls.Add(Me.DeleteButton)
        Me.NavigationGroup.Controls.Add(Me.FirstButton)
        Me.NavigationGroup.Controls.Add(Me.PreviousButton)
        Me.NavigationGroup.Controls.Add(Me.NextButton)
        Me.NavigationGroup.Controls.Add(Me.LastButton)
        Me.NavigationGroup.Controls.Add(Me.PrintButton)
        Me.NavigationGroup.Controls.Add(Me.PrintPreviewButton)
        Me.NavigationGroup.Controls.Add(Me.LockButton)
        Me.NavigationGroup.Controls.Add(Me.InfoFlag)
        Me.NavigationGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.NavigationGroup.Location = New System.Drawing.Point(0, 480)
        Me.NavigationGroup.Name = StringResources.GetCachedString(1276820286)
        Me.NavigationGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.NavigationGroup.Size = New System.Drawing.Size(742, 42)
        Me.NavigationGroup.TabIndex = 23
        Me.NavigationGroup.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(678, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 11
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(552, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 9
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(489, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 8
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(615, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 10
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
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
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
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
        'InfoFlag
        '
        Me.InfoFlag.Disabled = False
        Me.InfoFlag.Location = New System.Drawing.Point(198, 12)
        Me.InfoFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.InfoFlag.Name = StringResources.GetCachedString(1276819657)
        Me.InfoFlag.TabIndex = 55
        Me.InfoFlag.TabStop = False
        '
        'AlertButton
        '
        Me.AlertButton.Location = New System.Drawing.Point(4, 4)
        Me.AlertButton.Name = StringResources.GetCachedString(1277104789)
        Me.AlertButton.TabIndex = 0
        Me.AlertButton.TabStop = False
        Me.AlertButton.Visible = False
        '
        'DateLabel
        '
        Me.DateLabel.AutoSize = True
        Me.DateLabel.Location = New System.Drawing.Point(474, 37)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateLabel.Name = StringResources.GetCachedString(1277099064)
        Me.DateLabel.Size = New System.Drawing.Size(58, 13)
        Me.DateLabel.TabIndex = 12
        Me.DateLabel.Text = StringResources.GetCachedString(1276849884)
        Me.DateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(247, 15)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = StringResources.GetCachedString(1276120854)
        Me.CodeLabel.Size = New System.Drawing.Size(103, 13)
        Me.CodeLabel.TabIndex = 4
        Me.CodeLabel.Text = StringResources.GetCachedString(1276129966)
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportLinkLabel
        '
        Me.ReportLinkLabel.AutoSize = True
        Me.ReportLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ReportLinkLabel.Location = New System.Drawing.Point(71, 81)
        Me.ReportLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportLinkLabel.Name = StringResources.GetCachedString(1276822488)
        Me.ReportLinkLabel.Size = New System.Drawing.Size(68, 13)
        Me.ReportLinkLabel.TabIndex = 18
        Me.ReportLinkLabel.Text = StringResources.GetCachedString(1276822317)
        Me.ReportLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Location = New System.Drawing.Point(455, 15)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = StringResources.GetCachedString(1276120903)
        Me.StatusLabel.Size = New System.Drawing.Size(77, 13)
        Me.StatusLabel.TabIndex = 6
        Me.StatusLabel.Text = StringResources.GetCachedString(1276120926)
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ValueLabel
        '
        Me.ValueLabel.AutoSize = True
        Me.ValueLabel.Location = New System.Drawing.Point(67, 37)
        Me.ValueLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ValueLabel.Name = StringResources.GetCachedString(1276823165)
        Me.ValueLabel.Size = New System.Drawing.Size(72, 13)
        Me.ValueLabel.TabIndex = 8
        Me.ValueLabel.Text = StringResources.GetCachedString(1277052288)
        Me.ValueLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HistoryLinkLabel
        '
        Me.HistoryLinkLabel.AutoSize = True
        Me.HistoryLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HistoryLinkLabel.Location = New System.Drawing.Point(78, 59)
        Me.HistoryLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HistoryLinkLabel.Name = StringResources.GetCachedString(1276823151)
        Me.HistoryLinkLabel.Size = New System.Drawing.Size(61, 13)
        Me.HistoryLinkLabel.TabIndex = 14
        Me.HistoryLinkLabel.Text = StringResources.GetCachedString(1276846175)
        Me.HistoryLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StartDateLabel
        '
        Me.StartDateLabel.AutoSize = True
        Me.StartDateLabel.Location = New System.Drawing.Point(280, 37)
        Me.StartDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StartDateLabel.Name = StringResources.GetCachedString(1276129924)
        Me.StartDateLabel.Size = New System.Drawing.Size(70, 13)
        Me.StartDateLabel.TabIndex = 10
        Me.StartDateLabel.Text = StringResources.GetCachedString(1276129945)
        Me.StartDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NoteLabel
        '
        Me.NoteLabel.AutoSize = True
        Me.NoteLabel.Location = New System.Drawing.Point(95, 15)
        Me.NoteLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NoteLabel.Name = StringResources.GetCachedString(1276823463)
        Me.NoteLabel.Size = New System.Drawing.Size(44, 13)
        Me.NoteLabel.TabIndex = 1
        Me.NoteLabel.Text = StringResources.GetCachedString(1276823479)
        Me.NoteLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordMaintenanceForm3
        '
        Me.ClientSize = New System.Drawing.Size(742, 522)
        Me.Controls.Add(Me.SearchText)
        Me.Controls.Add(Me.ProductBox)
        Me.Controls.Add(Me.QuantityBox)
        Me.Controls.Add(Me.ProductLookupButton)
        Me.Controls.Add(Me.UnitBox)
        Me.Controls.Add(Me.PriceBox)
        Me.Controls.Add(Me.TotalBox)
        Me.Controls.Add(Me.ResponsibleLookupButton)
        Me.Controls.Add(Me.ResponsibleBox)
        Me.Controls.Add(Me.BranchLookupButton)
        Me.Controls.Add(Me.BranchBox)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.NavigationGroup)
        Me.Controls.Add(Me.AlertButton)
        Me.Controls.Add(Me.DateLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.Controls.Add(Me.ReportLinkLabel)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.ValueLabel)
        Me.Controls.Add(Me.HistoryLinkLabel)
        Me.Controls.Add(Me.StartDateLabel)
        Me.Controls.Add(Me.NoteLabel)
        Me.Controls.Add(Me.MainTabs)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(758, 561)
        Me.Name = StringResources.GetCachedString(1276130028)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1277157641)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainTabs.ResumeLayout(False)
        Me.SearchTab.ResumeLayout(False)
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DetailsTab.ResumeLayout(False)
        Me.SearchGroup.ResumeLayout(False)
        Me.SearchGroup.PerformLayout()
        CType(Me.HistoryGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HistoryTab.ResumeLayout(False)
        Me.HistoryTab.PerformLayout()
        Me.NavigationGroup.ResumeLayout(False)
        Me.NavigationGroup.PerformLayout()
        CType(Me.InfoFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

End Class
