Partial Public NotInheritable Class SelectionForm
    Inherits System.Windows.Forms.Form

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._componentContainer = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectionForm))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me._componentContainer)
        Me.SetZipLabel(New System.Windows.Forms.Label)
        Me.SetStreetLabel(New System.Windows.Forms.Label)
        Me.SetNumberLabel(New System.Windows.Forms.Label)
        Me.SetSecondTextBox(New System.Windows.Forms.TextBox)
        Me.SetActionButton(New System.Windows.Forms.Button)
        Me.SetFirstCaptionLabel(New System.Windows.Forms.Label)
        Me.SetSecondCaptionLabel(New System.Windows.Forms.Label)
        Me.SetThirdCaptionLabel(New System.Windows.Forms.Label)
        Me.SetSecondSearchButton(New System.Windows.Forms.Button)
        Me.SetSearchButton(New System.Windows.Forms.Button)
        Me.SetClearButton(New System.Windows.Forms.Button)
        Me.SetExtraActionButton(New System.Windows.Forms.Button)
        Me.SetCodeTextBox2(New System.Windows.Forms.TextBox)
        Me.SetActiveCheckBox(New NORRARA.Visual.CheckBox)
        Me.SetFilterComboBox(New System.Windows.Forms.ComboBox)
        Me.SetCodeInputBox(New NORRARA.Visual.TextBox)
        Me.SetCityTextBox(New NORRARA.Visual.TextBox)
        Me.SetCityLookupButton(New NORRARA.Visual.ButtonPesqRapida)
        Me.SetLookupResultTextBox(New System.Windows.Forms.TextBox)
        Me.SetStreetTextBox(New System.Windows.Forms.TextBox)
        Me.SetNumberTextBox(New System.Windows.Forms.TextBox)
        Me.SetNeighborhoodLookupButton(New NORRARA.Visual.ButtonPesqRapida)
        Me.SetComplementTextBox(New NORRARA.Visual.TextBox)
        Me.SetStateLookupButton(New NORRARA.Visual.ButtonPesqRapida)
        Me.SetNumberInputBox(New NORRARA.Visual.TextBox)
        Me.SetStartDatePicker(New System.Windows.Forms.DateTimePicker)
        Me.SetEndDatePicker(New System.Windows.Forms.DateTimePicker)
        Me.SetMainTabControl(New System.Windows.Forms.TabControl)
        Me.SetSearchTab(New System.Windows.Forms.TabPage)
        Me.SetResultsGrid(New NORRARA.Visual.FlexGrid)
        Me.SetDetailsTab(New System.Windows.Forms.TabPage)
        Me.SetAddressGroupBox(New System.Windows.Forms.GroupBox)
        Me.SetSecondLink(New NORRARA.Visual.LinkLabel)
        Me.SetRemarksTextBox(New NORRARA.Visual.TextBox)
        Me.SetHeaderTextBox(New System.Windows.Forms.TextBox)
        Me.SetQuickSearchButton(New NORRARA.Visual.ButtonPesqRapida)
        Me.SetNoticeTextBox(New NORRARA.Visual.TextBox)
        Me.SetFirstLink(New NORRARA.Visual.LinkLabel)
        Me.SetSecondHeaderTextBox(New System.Windows.Forms.TextBox)
        Me.SetThirdHeaderTextBox(New System.Windows.Forms.TextBox)
        Me.SetCodeLabel(New System.Windows.Forms.Label)
        Me.SetNoteLabel(New System.Windows.Forms.Label)
        Me.SetPrimaryLookupButton(New NORRARA.Visual.ButtonPesqRapida)
        Me.SetSecondaryLookupButton(New NORRARA.Visual.ButtonPesqRapida)
        Me.SetSecondLookupResultTextBox(New System.Windows.Forms.TextBox)
        Me.SetTertiaryLookupButton(New NORRARA.Visual.ButtonPesqRapida)
        Me.SetThirdLookupResultTextBox(New System.Windows.Forms.TextBox)
        Me.SetIdentifierTextBox(New System.Windows.Forms.TextBox)
        Me.SetEmailTextBox(New System.Windows.Forms.TextBox)
        Me.SetWebsiteTextBox(New System.Windows.Forms.TextBox)
        Me.SetContactTextBox(New System.Windows.Forms.TextBox)
        Me.SetInfoTextBox(New System.Windows.Forms.TextBox)
        Me.SetCountryTextBox(New NORRARA.Visual.TextBox)
        Me.SetDistrictTextBox(New NORRARA.Visual.TextBox)
        Me.SetIssueDatePicker(New System.Windows.Forms.DateTimePicker)
        Me.SetIdentifierInputBox(New NORRARA.Visual.TextBox)
        Me.SetCodeLabel2(New System.Windows.Forms.Label)
        Me.SetNameLabel(New System.Windows.Forms.Label)
        Me.SetCityLinkLabel(New NORRARA.Visual.LinkLabel)
        Me.SetStreetLinkLabel(New NORRARA.Visual.LinkLabel)
        Me.SetNeighborhoodLinkLabel(New NORRARA.Visual.LinkLabel)
        Me.SetCityLabel(New System.Windows.Forms.Label)
        Me.SetFourthTabPage(New System.Windows.Forms.TabPage)
        Me.SetSummaryGroupBox(New System.Windows.Forms.GroupBox)
        Me.SetEditionCombo(New System.Windows.Forms.ComboBox)
        Me.SetEditionLabel(New System.Windows.Forms.Label)
        Me.SetFilterGroup(New System.Windows.Forms.GroupBox)
        Me.SetFilterLabel(New System.Windows.Forms.Label)
        Me.SetByNameRadio(New System.Windows.Forms.RadioButton)
        Me.SetQuickSearchBox(New NORRARA.Visual.TextBox)
        Me.SetByCodeRadio(New System.Windows.Forms.RadioButton)
        Me.SetFourthLookupButton(New NORRARA.Visual.ButtonPesqRapida)
        Me.SetDetailDescriptionTextBox(New System.Windows.Forms.TextBox)
        Me.SetThirdTextBox(New System.Windows.Forms.TextBox)
        Me.SetEmailInputBox(New NORRARA.Visual.TextBox)
        Me.SetWebsiteInputBox(New NORRARA.Visual.TextBox)
        Me.SetFifthLookupButton(New NORRARA.Visual.ButtonPesqRapida)
        Me.SetFourthTextBox(New System.Windows.Forms.TextBox)
        Me.SetContactInputBox(New NORRARA.Visual.TextBox)
        Me.SetInfoInputBox(New NORRARA.Visual.TextBox)
        Me.SetDetailDescriptionInputBox(New NORRARA.Visual.TextBox)
        Me.SetFifthTextBox(New System.Windows.Forms.TextBox)
        Me.SetSixthTextBox(New System.Windows.Forms.TextBox)
        Me.SetSeventhTextBox(New System.Windows.Forms.TextBox)
        Me.SetEighthTextBox(New System.Windows.Forms.TextBox)
        Me.SetNinthTextBox(New System.Windows.Forms.TextBox)
        Me.SetTenthTextBox(New System.Windows.Forms.TextBox)
        Me.SetSecondInputBox(New NORRARA.Visual.TextBox)
        Me.SetThirdInputBox(New NORRARA.Visual.TextBox)
        Me.SetEleventhTextBox(New System.Windows.Forms.TextBox)
        Me.SetDetailGrid(New NORRARA.Visual.FlexGrid)
        Me.SetFourthInputBox(New NORRARA.Visual.TextBox)
        Me.SetThirdLink(New NORRARA.Visual.LinkLabel)
        Me.SetFourthCaptionLabel(New System.Windows.Forms.Label)
        Me.SetFifthCaptionLabel(New System.Windows.Forms.Label)
        Me.SetSixthCaptionLabel(New System.Windows.Forms.Label)
        Me.SetSeventhCaptionLabel(New System.Windows.Forms.Label)
        Me.SetFourthLink(New NORRARA.Visual.LinkLabel)
        Me.SetEighthCaptionLabel(New System.Windows.Forms.Label)
        Me.SetNinthCaptionLabel(New System.Windows.Forms.Label)
        Me.SetTenthCaptionLabel(New System.Windows.Forms.Label)
        Me.SetEleventhCaptionLabel(New System.Windows.Forms.Label)
        Me.SetTwelfthCaptionLabel(New System.Windows.Forms.Label)
        Me.SetThirteenthCaptionLabel(New System.Windows.Forms.Label)
        Me.SetFourteenthCaptionLabel(New System.Windows.Forms.Label)
        Me.SetFifteenthCaptionLabel(New System.Windows.Forms.Label)
        Me.SetSixteenthCaptionLabel(New System.Windows.Forms.Label)
        Me.SetFifthTabPage(New System.Windows.Forms.TabPage)
        Me.SetSeventeenthTextBox(New System.Windows.Forms.TextBox)
        Me.SetSearchTextBox(New System.Windows.Forms.TextBox)
        Me.SetResultsTab(New System.Windows.Forms.TabPage)
        Me.SetCodeTextBox(New System.Windows.Forms.TextBox)
        Me.SetSixthTabPage(New System.Windows.Forms.TabPage)
        Me.SetHistoryGrid(New NORRARA.Visual.FlexGrid)
        Me.SetAlertGroup(New System.Windows.Forms.GroupBox)
        Me.SetBlockButton(New NORRARA.Visual.ButtonBloquear)
        Me.SetCloseButton(New NORRARA.Visual.ButtonFechar)
        Me.SetSaveButton(New NORRARA.Visual.ButtonGravar)
        Me.SetNewButton(New NORRARA.Visual.ButtonNovo)
        Me.SetDeleteButton(New NORRARA.Visual.ButtonExcluir)
        Me.SetFirstButton(New NORRARA.Visual.ButtonPrimeiro)
        Me.SetPreviousButton(New NORRARA.Visual.ButtonAnterior)
        Me.SetNextButton(New NORRARA.Visual.ButtonProximo)
        Me.SetLastButton(New NORRARA.Visual.ButtonUltimo)
        Me.SetPrintButton(New NORRARA.Visual.ButtonImprimir)
        Me.SetPrintPreviewButton(New NORRARA.Visual.ButtonVisImpressao)
        Me.SetInfoFlag(New NORRARA.Visual.InfoFlag)
        Me.SetAlertButton(New NORRARA.Visual.ButtonAlerta)
        Me.SetTitleLabel(New System.Windows.Forms.Label)
        Me.SetFirstLinkLabel(New NORRARA.Visual.LinkLabel)
        Me.SetFirstDescriptionLabel(New System.Windows.Forms.Label)
        Me.SetFifthLink(New NORRARA.Visual.LinkLabel)
        Me.SetSecondDescriptionLabel(New System.Windows.Forms.Label)
        Me.SetSecondHeaderLabel(New System.Windows.Forms.Label)
        Me.SetThirdLinkLabel(New NORRARA.Visual.LinkLabel)
        Me.SetThirdHeaderLabel(New System.Windows.Forms.Label)
        Me.SetHeaderLabel(New System.Windows.Forms.Label)
        Me.SetFileLabel(New System.Windows.Forms.Label)
        Me.SetRemarksLabel(New System.Windows.Forms.Label)
        Me.SetFileTextBox(New NORRARA.Visual.TextBox)
        Me.MainTabControl().SuspendLayout()
        Me.GetGridTabPage().SuspendLayout()
        CType(Me.GetResultsGrid(), System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GetDetailsTab().SuspendLayout()
        Me.GetAddressGroupBox().SuspendLayout()
        Me.GetSummaryTabPage().SuspendLayout()
        Me.DetailsGroupBox().SuspendLayout()
        Me.GetFilterGroup().SuspendLayout()
        CType(Me.MainGrid(), System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SecondTabPage().SuspendLayout()
        Me.GetNotesTabPage().SuspendLayout()
        Me.ThirdTabPage().SuspendLayout()
        CType(Me.SecondGrid(), System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FooterGroupBox().SuspendLayout()
        CType(Me.InfoFlag(), System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.GetZipLabel().AutoSize = True
        Me.GetZipLabel().Location = New System.Drawing.Point(495, 147)
        Me.GetZipLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetZipLabel().Name = StringResources.GetCachedString(1276134281)
        Me.GetZipLabel().Size = New System.Drawing.Size(86, 13)
        Me.GetZipLabel().TabIndex = 27
        Me.GetZipLabel().Text = StringResources.GetCachedString(1276134370)
        Me.GetZipLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HelpToolTip.SetToolTip(Me.GetZipLabel(), StringResources.GetCachedString(1276134388))
        Me.GetStreetLabel().AutoSize = True
        Me.GetStreetLabel().Location = New System.Drawing.Point(506, 169)
        Me.GetStreetLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetStreetLabel().Name = StringResources.GetCachedString(1276134358)
        Me.GetStreetLabel().Size = New System.Drawing.Size(75, 13)
        Me.GetStreetLabel().TabIndex = 29
        Me.GetStreetLabel().Text = StringResources.GetCachedString(1276134181)
        Me.GetStreetLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HelpToolTip.SetToolTip(Me.GetStreetLabel(), StringResources.GetCachedString(1276134201))
        Me.GetNumberLabel().AutoSize = True
        Me.GetNumberLabel().Location = New System.Drawing.Point(514, 125)
        Me.GetNumberLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetNumberLabel().Name = StringResources.GetCachedString(1276134246)
        Me.GetNumberLabel().Size = New System.Drawing.Size(67, 13)
        Me.GetNumberLabel().TabIndex = 25
        Me.GetNumberLabel().Text = StringResources.GetCachedString(1276134263)
        Me.GetNumberLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HelpToolTip.SetToolTip(Me.GetNumberLabel(), StringResources.GetCachedString(1276134212))
        Me.SecondTextBox().Location = New System.Drawing.Point(582, 306)
        Me.SecondTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.SecondTextBox().MaxLength = 10
        Me.SecondTextBox().Name = StringResources.GetCachedString(1276130353)
        Me.SecondTextBox().ReadOnly = True
        Me.SecondTextBox().Size = New System.Drawing.Size(82, 20)
        Me.SecondTextBox().TabIndex = 45
        Me.SecondTextBox().TabStop = False
        Me.SecondTextBox().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.HelpToolTip.SetToolTip(Me.SecondTextBox(), StringResources.GetCachedString(1276130309))
        Me.GetActionButton().AutoSize = True
        Me.GetActionButton().AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GetActionButton().Location = New System.Drawing.Point(557, 247)
        Me.GetActionButton().Margin = New System.Windows.Forms.Padding(12)
        Me.GetActionButton().MinimumSize = New System.Drawing.Size(0, 24)
        Me.GetActionButton().Name = StringResources.GetCachedString(1276130747)
        Me.GetActionButton().Size = New System.Drawing.Size(107, 24)
        Me.GetActionButton().TabIndex = 41
        Me.GetActionButton().Text = StringResources.GetCachedString(1276133560)
        Me.HelpToolTip.SetToolTip(Me.GetActionButton(), StringResources.GetCachedString(1276133525))
        Me.ThirteenthLabel().AutoSize = True
        Me.ThirteenthLabel().Location = New System.Drawing.Point(463, 127)
        Me.ThirteenthLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.ThirteenthLabel().Name = StringResources.GetCachedString(1276133631)
        Me.ThirteenthLabel().Size = New System.Drawing.Size(118, 13)
        Me.ThirteenthLabel().TabIndex = 28
        Me.ThirteenthLabel().Text = StringResources.GetCachedString(1276133584)
        Me.ThirteenthLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HelpToolTip.SetToolTip(Me.ThirteenthLabel(), StringResources.GetCachedString(1276133421))
        Me.FourteenthLabel().AutoSize = True
        Me.FourteenthLabel().Location = New System.Drawing.Point(12, 149)
        Me.FourteenthLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.FourteenthLabel().Name = StringResources.GetCachedString(1277103829)
        Me.FourteenthLabel().Size = New System.Drawing.Size(109, 13)
        Me.FourteenthLabel().TabIndex = 30
        Me.FourteenthLabel().Text = StringResources.GetCachedString(1276133472)
        Me.FourteenthLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HelpToolTip.SetToolTip(Me.FourteenthLabel(), StringResources.GetCachedString(1276133502))
        Me.FifteenthLabel().AutoSize = True
        Me.FifteenthLabel().Location = New System.Drawing.Point(276, 149)
        Me.FifteenthLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.FifteenthLabel().Name = StringResources.GetCachedString(1276133806)
        Me.FifteenthLabel().Size = New System.Drawing.Size(71, 13)
        Me.FifteenthLabel().TabIndex = 32
        Me.FifteenthLabel().Text = StringResources.GetCachedString(1276133820)
        Me.FifteenthLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HelpToolTip.SetToolTip(Me.FifteenthLabel(), StringResources.GetCachedString(1276133779))
        Me.GetSecondSearchButton().Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GetSecondSearchButton().Location = New System.Drawing.Point(722, 3)
        Me.GetSecondSearchButton().Name = StringResources.GetCachedString(1277099101)
        Me.GetSecondSearchButton().Size = New System.Drawing.Size(24, 24)
        Me.GetSecondSearchButton().TabIndex = 63
        Me.HelpToolTip.SetToolTip(Me.GetSecondSearchButton(), StringResources.GetCachedString(1277099074))
        Me.GetSearchButton().Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GetSearchButton().Location = New System.Drawing.Point(722, 3)
        Me.GetSearchButton().Name = StringResources.GetCachedString(1276133882)
        Me.GetSearchButton().Size = New System.Drawing.Size(24, 24)
        Me.GetSearchButton().TabIndex = 1
        Me.HelpToolTip.SetToolTip(Me.GetSearchButton(), StringResources.GetCachedString(1277099074))
        Me.GetClearButton().AutoSize = True
        Me.GetClearButton().AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GetClearButton().Location = New System.Drawing.Point(287, 16)
        Me.GetClearButton().MinimumSize = New System.Drawing.Size(0, 24)
        Me.GetClearButton().Name = StringResources.GetCachedString(1276133843)
        Me.GetClearButton().Size = New System.Drawing.Size(117, 24)
        Me.GetClearButton().TabIndex = 7
        Me.GetClearButton().Text = StringResources.GetCachedString(1276133669)
        Me.HelpToolTip.SetToolTip(Me.GetClearButton(), StringResources.GetCachedString(1276133525))
        Me.FourthActionButton().AutoSize = True
        Me.FourthActionButton().AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FourthActionButton().Location = New System.Drawing.Point(228, 12)
        Me.FourthActionButton().Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.FourthActionButton().MinimumSize = New System.Drawing.Size(60, 24)
        Me.FourthActionButton().Name = StringResources.GetCachedString(1276942837)
        Me.FourthActionButton().Size = New System.Drawing.Size(62, 24)
        Me.FourthActionButton().TabIndex = 9
        Me.FourthActionButton().TabStop = False
        Me.FourthActionButton().Text = StringResources.GetCachedString(1276942788)
        Me.GetCodeTextBox2().Location = New System.Drawing.Point(525, 32)
        Me.GetCodeTextBox2().Margin = New System.Windows.Forms.Padding(1)
        Me.GetCodeTextBox2().MaxLength = 10
        Me.GetCodeTextBox2().Name = StringResources.GetCachedString(1276117213)
        Me.GetCodeTextBox2().ReadOnly = True
        Me.GetCodeTextBox2().Size = New System.Drawing.Size(142, 20)
        Me.GetCodeTextBox2().TabIndex = 13
        Me.GetCodeTextBox2().TabStop = False
        Me.GetCodeTextBox2().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GetActiveCheckBox().AutoSize = True
        Me.GetActiveCheckBox().Checked = True
        Me.GetActiveCheckBox().CheckState = System.Windows.Forms.CheckState.Checked
        Me.GetActiveCheckBox().Location = New System.Drawing.Point(450, 101)
        Me.GetActiveCheckBox().Name = StringResources.GetCachedString(1277098114)
        Me.GetActiveCheckBox().Size = New System.Drawing.Size(174, 17)
        Me.GetActiveCheckBox().TabIndex = 24
        Me.GetActiveCheckBox().Text = StringResources.GetCachedString(1277098138)
        Me.GetFilterComboBox().DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GetFilterComboBox().Location = New System.Drawing.Point(129, 98)
        Me.GetFilterComboBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetFilterComboBox().Name = StringResources.GetCachedString(1277098163)
        Me.GetFilterComboBox().Size = New System.Drawing.Size(316, 21)
        Me.GetFilterComboBox().TabIndex = 23
        Me.GetNameTextBox().CaracterEspecialPermitir = ""
        Me.GetNameTextBox().Location = New System.Drawing.Point(303, 10)
        Me.GetNameTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetNameTextBox().MaxLength = 15
        Me.GetNameTextBox().Name = StringResources.GetCachedString(1276120976)
        Me.GetNameTextBox().Size = New System.Drawing.Size(142, 20)
        Me.GetNameTextBox().TabIndex = 5
        Me.GetNameTextBox().TipoDados = NORRARA.Visual.TiposDados.Numerico
        Me.GetCityTextBox().CaracterEspecialPermitir = ""
        Me.GetCityTextBox().Location = New System.Drawing.Point(129, 76)
        Me.GetCityTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetCityTextBox().MaxLength = 10
        Me.GetCityTextBox().Name = StringResources.GetCachedString(1276822098)
        Me.GetCityTextBox().Size = New System.Drawing.Size(82, 20)
        Me.GetCityTextBox().TabIndex = 19
        Me.GetCityTextBox().TipoDados = NORRARA.Visual.TiposDados.Caracter
        Me.GetCityLookupButton().Location = New System.Drawing.Point(212, 75)
        Me.GetCityLookupButton().Margin = New System.Windows.Forms.Padding(0)
        Me.GetCityLookupButton().Name = StringResources.GetCachedString(1276822132)
        Me.GetCityLookupButton().TabIndex = 20
        Me.GetCityLookupButton().TabStop = False
        Me.GetZipCodeTextBox().Location = New System.Drawing.Point(235, 76)
        Me.GetZipCodeTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetZipCodeTextBox().MaxLength = 0
        Me.GetZipCodeTextBox().Name = StringResources.GetCachedString(1276822047)
        Me.GetZipCodeTextBox().ReadOnly = True
        Me.GetZipCodeTextBox().Size = New System.Drawing.Size(432, 20)
        Me.GetZipCodeTextBox().TabIndex = 21
        Me.GetZipCodeTextBox().TabStop = False
        Me.GetStreetTextBox().Location = New System.Drawing.Point(525, 10)
        Me.GetStreetTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetStreetTextBox().MaxLength = 0
        Me.GetStreetTextBox().Name = StringResources.GetCachedString(1276121064)
        Me.GetStreetTextBox().ReadOnly = True
        Me.GetStreetTextBox().Size = New System.Drawing.Size(142, 20)
        Me.GetStreetTextBox().TabIndex = 7
        Me.GetStreetTextBox().TabStop = False
        Me.GetNumberTextBox().Location = New System.Drawing.Point(235, 54)
        Me.GetNumberTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetNumberTextBox().MaxLength = 0
        Me.GetNumberTextBox().Multiline = True
        Me.GetNumberTextBox().Name = StringResources.GetCachedString(1276823226)
        Me.GetNumberTextBox().ReadOnly = True
        Me.GetNumberTextBox().Size = New System.Drawing.Size(432, 20)
        Me.GetNumberTextBox().TabIndex = 17
        Me.GetNumberTextBox().TabStop = False
        Me.GetNeighborhoodLookupButton().Location = New System.Drawing.Point(212, 53)
        Me.GetNeighborhoodLookupButton().Margin = New System.Windows.Forms.Padding(0)
        Me.GetNeighborhoodLookupButton().Name = StringResources.GetCachedString(1276823203)
        Me.GetNeighborhoodLookupButton().TabIndex = 16
        Me.GetNeighborhoodLookupButton().TabStop = False
        Me.GetComplementTextBox().CaracterEspecialPermitir = ""
        Me.GetComplementTextBox().Location = New System.Drawing.Point(129, 54)
        Me.GetComplementTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetComplementTextBox().MaxLength = 10
        Me.GetComplementTextBox().Name = StringResources.GetCachedString(1276819789)
        Me.GetComplementTextBox().Size = New System.Drawing.Size(82, 20)
        Me.GetComplementTextBox().TabIndex = 15
        Me.GetComplementTextBox().TipoDados = NORRARA.Visual.TiposDados.Caracter
        Me.GetStateLookupButton().Location = New System.Drawing.Point(212, 9)
        Me.GetStateLookupButton().Margin = New System.Windows.Forms.Padding(0)
        Me.GetStateLookupButton().Name = StringResources.GetCachedString(1276130624)
        Me.GetStateLookupButton().TabIndex = 3
        Me.GetStateLookupButton().TabStop = False
        Me.GetReferenceTextBox().CaracterEspecialPermitir = ""
        Me.GetReferenceTextBox().Location = New System.Drawing.Point(129, 10)
        Me.GetReferenceTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetReferenceTextBox().MaxLength = 10
        Me.GetReferenceTextBox().Name = StringResources.GetCachedString(1276823272)
        Me.GetReferenceTextBox().Size = New System.Drawing.Size(82, 20)
        Me.GetReferenceTextBox().TabIndex = 2
        Me.GetReferenceTextBox().TipoDados = NORRARA.Visual.TiposDados.Caracter
        Me.GetFromDatePicker().Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.GetFromDatePicker().Location = New System.Drawing.Point(303, 32)
        Me.GetFromDatePicker().Margin = New System.Windows.Forms.Padding(1)
        Me.GetFromDatePicker().Name = StringResources.GetCachedString(1276130645)
        Me.GetFromDatePicker().Size = New System.Drawing.Size(82, 20)
        Me.GetFromDatePicker().TabIndex = 11
        Me.GetEndDatePicker().Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.GetEndDatePicker().Location = New System.Drawing.Point(129, 32)
        Me.GetEndDatePicker().Margin = New System.Windows.Forms.Padding(1)
        Me.GetEndDatePicker().Name = StringResources.GetCachedString(1276823288)
        Me.GetEndDatePicker().Size = New System.Drawing.Size(82, 20)
        Me.GetEndDatePicker().TabIndex = 9
        Me.MainTabControl().Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainTabControl().Controls.Add(Me.GetGridTabPage())
        Me.MainTabControl().Controls.Add(Me.GetDetailsTab())
        Me.MainTabControl().Controls.Add(Me.GetSummaryTabPage())
        Me.MainTabControl().Controls.Add(Me.SecondTabPage())
        Me.MainTabControl().Controls.Add(Me.GetNotesTabPage())
        Me.MainTabControl().Controls.Add(Me.ThirdTabPage())
        Me.MainTabControl().ItemSize = New System.Drawing.Size(42, 18)
        Me.MainTabControl().Location = New System.Drawing.Point(6, 124)
        Me.MainTabControl().Name = StringResources.GetCachedString(1277098178)
        Me.MainTabControl().SelectedIndex = 2
        Me.MainTabControl().Size = New System.Drawing.Size(774, 389)
        Me.MainTabControl().TabIndex = 25
        Me.GetGridTabPage().Controls.Add(Me.GetResultsGrid())
        Me.GetGridTabPage().Location = New System.Drawing.Point(4, 22)
        Me.GetGridTabPage().Name = StringResources.GetCachedString(1276117046)
        Me.GetGridTabPage().Size = New System.Drawing.Size(766, 363)
        Me.GetGridTabPage().TabIndex = 0
        Me.GetGridTabPage().Text = StringResources.GetCachedString(1276668124)
        Me.GetResultsGrid().AllowInsertRemoveRows = False
        Me.GetResultsGrid().AllowMenus = False
        Me.GetResultsGrid().AllowMoveRows = False
        Me.GetResultsGrid().AllowSort = False
        Me.GetResultsGrid().AlternateBackColor1 = System.Drawing.SystemColors.Window
        Me.GetResultsGrid().AlternateBackColor2 = System.Drawing.Color.Empty
        Me.GetResultsGrid().Dock = System.Windows.Forms.DockStyle.Fill
        Me.GetResultsGrid().IsReady = True
        Me.GetResultsGrid().Location = New System.Drawing.Point(0, 0)
        Me.GetResultsGrid().Margin = New System.Windows.Forms.Padding(2)
        Me.GetResultsGrid().Name = StringResources.GetCachedString(1277098028)
        Me.GetResultsGrid().ReadOnly = False
        Me.GetResultsGrid().SelMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.GetResultsGrid().Size = New System.Drawing.Size(766, 363)
        Me.GetResultsGrid().TabIndex = 0
        Me.GetDetailsTab().Controls.Add(Me.GetAddressGroupBox())
        Me.GetDetailsTab().Location = New System.Drawing.Point(4, 22)
        Me.GetDetailsTab().Name = StringResources.GetCachedString(1276117010)
        Me.GetDetailsTab().Size = New System.Drawing.Size(766, 363)
        Me.GetDetailsTab().TabIndex = 1
        Me.GetDetailsTab().Text = StringResources.GetCachedString(1277154558)
        Me.GetAddressGroupBox().Controls.Add(Me.GetStatusLinkLabel())
        Me.GetAddressGroupBox().Controls.Add(Me.GetRemarksTextBox())
        Me.GetAddressGroupBox().Controls.Add(Me.GetValueTextBox())
        Me.GetAddressGroupBox().Controls.Add(Me.GetQuickSearchButton())
        Me.GetAddressGroupBox().Controls.Add(Me.GetNoticeTextBox())
        Me.GetAddressGroupBox().Controls.Add(Me.GetFirstLink())
        Me.GetAddressGroupBox().Controls.Add(Me.GetNameTextBox2())
        Me.GetAddressGroupBox().Controls.Add(Me.GetNameTextBox3())
        Me.GetAddressGroupBox().Controls.Add(Me.GetCodeLabel())
        Me.GetAddressGroupBox().Controls.Add(Me.GetNoteLabel())
        Me.GetAddressGroupBox().Controls.Add(Me.GetPrimaryLookupButton())
        Me.GetAddressGroupBox().Controls.Add(Me.GetSecondaryLookupButton())
        Me.GetAddressGroupBox().Controls.Add(Me.GetSearchTextBox2())
        Me.GetAddressGroupBox().Controls.Add(Me.GetTertiaryLookupButton())
        Me.GetAddressGroupBox().Controls.Add(Me.GetPhoneTextBox())
        Me.GetAddressGroupBox().Controls.Add(Me.GetIdentifierTextBox())
        Me.GetAddressGroupBox().Controls.Add(Me.GetEmailTextBox())
        Me.GetAddressGroupBox().Controls.Add(Me.GetWebsiteTextBox())
        Me.GetAddressGroupBox().Controls.Add(Me.GetContactTextBox())
        Me.GetAddressGroupBox().Controls.Add(Me.GetInfoTextBox())
        Me.GetAddressGroupBox().Controls.Add(Me.GetCountryTextBox())
        Me.GetAddressGroupBox().Controls.Add(Me.GetDistrictTextBox())
        Me.GetAddressGroupBox().Controls.Add(Me.GetIssueDatePicker())
        Me.GetAddressGroupBox().Controls.Add(Me.GetIbgeCodeTextBox())
        Me.GetAddressGroupBox().Controls.Add(Me.GetCodeCaptionLabel())
        Me.GetAddressGroupBox().Controls.Add(Me.GetNameLabel())
        Me.GetAddressGroupBox().Controls.Add(Me.GetCityLinkLabel())
        Me.GetAddressGroupBox().Controls.Add(Me.GetStreetLinkLabel())
        Me.GetAddressGroupBox().Controls.Add(Me.GetNeighborhoodLinkLabel())
        Me.GetAddressGroupBox().Controls.Add(Me.GetCityLabel())
        Me.GetAddressGroupBox().Controls.Add(Me.GetZipLabel())
        Me.GetAddressGroupBox().Controls.Add(Me.GetStreetLabel())
        Me.GetAddressGroupBox().Controls.Add(Me.GetNumberLabel())
        Me.GetAddressGroupBox().Dock = System.Windows.Forms.DockStyle.Fill
        Me.GetAddressGroupBox().Location = New System.Drawing.Point(0, 0)
        Me.GetAddressGroupBox().Name = StringResources.GetCachedString(1276947095)
        Me.GetAddressGroupBox().Padding = New System.Windows.Forms.Padding(0)
        Me.GetAddressGroupBox().Size = New System.Drawing.Size(766, 363)
        Me.GetAddressGroupBox().TabIndex = 0
        Me.GetAddressGroupBox().TabStop = False
        Me.GetStatusLinkLabel().AutoSize = True
        Me.GetStatusLinkLabel().ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GetStatusLinkLabel().Location = New System.Drawing.Point(525, 213)
        Me.GetStatusLinkLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetStatusLinkLabel().Name = StringResources.GetCachedString(1277080117)
        Me.GetStatusLinkLabel().Size = New System.Drawing.Size(56, 13)
        Me.GetStatusLinkLabel().TabIndex = 31
        Me.GetStatusLinkLabel().Text = StringResources.GetCachedString(1276944956)
        Me.GetStatusLinkLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetRemarksTextBox().BackColor = System.Drawing.SystemColors.Control
        Me.GetRemarksTextBox().CaracterEspecialPermitir = ""
        Me.GetRemarksTextBox().Location = New System.Drawing.Point(582, 210)
        Me.GetRemarksTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetRemarksTextBox().MaxLength = 10
        Me.GetRemarksTextBox().Name = StringResources.GetCachedString(1277080075)
        Me.GetRemarksTextBox().ReadOnly = True
        Me.GetRemarksTextBox().Size = New System.Drawing.Size(82, 20)
        Me.GetRemarksTextBox().TabIndex = 2
        Me.GetRemarksTextBox().TabStop = False
        Me.GetRemarksTextBox().TipoDados = NORRARA.Visual.TiposDados.Caracter
        Me.GetValueTextBox().Location = New System.Drawing.Point(229, 188)
        Me.GetValueTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetValueTextBox().MaxLength = 0
        Me.GetValueTextBox().Name = StringResources.GetCachedString(1277009156)
        Me.GetValueTextBox().ReadOnly = True
        Me.GetValueTextBox().Size = New System.Drawing.Size(435, 20)
        Me.GetValueTextBox().TabIndex = 24
        Me.GetValueTextBox().TabStop = False
        Me.GetQuickSearchButton().Location = New System.Drawing.Point(206, 187)
        Me.GetQuickSearchButton().Margin = New System.Windows.Forms.Padding(0)
        Me.GetQuickSearchButton().Name = StringResources.GetCachedString(1277009179)
        Me.GetQuickSearchButton().TabIndex = 23
        Me.GetQuickSearchButton().TabStop = False
        Me.GetNoticeTextBox().CaracterEspecialPermitir = ""
        Me.GetNoticeTextBox().Location = New System.Drawing.Point(123, 188)
        Me.GetNoticeTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetNoticeTextBox().MaxLength = 10
        Me.GetNoticeTextBox().Name = StringResources.GetCachedString(1277009262)
        Me.GetNoticeTextBox().Size = New System.Drawing.Size(82, 20)
        Me.GetNoticeTextBox().TabIndex = 22
        Me.GetNoticeTextBox().TipoDados = NORRARA.Visual.TiposDados.Caracter
        Me.GetFirstLink().AutoSize = True
        Me.GetFirstLink().ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GetFirstLink().Location = New System.Drawing.Point(85, 191)
        Me.GetFirstLink().Margin = New System.Windows.Forms.Padding(0)
        Me.GetFirstLink().Name = StringResources.GetCachedString(1277009273)
        Me.GetFirstLink().Size = New System.Drawing.Size(35, 13)
        Me.GetFirstLink().TabIndex = 21
        Me.GetFirstLink().Text = StringResources.GetCachedString(1276694838)
        Me.GetFirstLink().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetNameTextBox2().Location = New System.Drawing.Point(123, 166)
        Me.GetNameTextBox2().Margin = New System.Windows.Forms.Padding(1)
        Me.GetNameTextBox2().MaxLength = 80
        Me.GetNameTextBox2().Name = StringResources.GetCachedString(1276133634)
        Me.GetNameTextBox2().Size = New System.Drawing.Size(262, 20)
        Me.GetNameTextBox2().TabIndex = 20
        Me.GetNameTextBox3().Location = New System.Drawing.Point(123, 144)
        Me.GetNameTextBox3().Margin = New System.Windows.Forms.Padding(1)
        Me.GetNameTextBox3().MaxLength = 80
        Me.GetNameTextBox3().Name = StringResources.GetCachedString(1276133654)
        Me.GetNameTextBox3().Size = New System.Drawing.Size(262, 20)
        Me.GetNameTextBox3().TabIndex = 18
        Me.GetCodeLabel().AutoSize = True
        Me.GetCodeLabel().Location = New System.Drawing.Point(47, 147)
        Me.GetCodeLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetCodeLabel().Name = StringResources.GetCachedString(1276133740)
        Me.GetCodeLabel().Size = New System.Drawing.Size(74, 13)
        Me.GetCodeLabel().TabIndex = 17
        Me.GetCodeLabel().Text = StringResources.GetCachedString(1276133702)
        Me.GetCodeLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetNoteLabel().AutoSize = True
        Me.GetNoteLabel().Location = New System.Drawing.Point(84, 169)
        Me.GetNoteLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetNoteLabel().Name = StringResources.GetCachedString(1276133722)
        Me.GetNoteLabel().Size = New System.Drawing.Size(37, 13)
        Me.GetNoteLabel().TabIndex = 19
        Me.GetNoteLabel().Text = StringResources.GetCachedString(1276137130)
        Me.GetNoteLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetPrimaryLookupButton().Location = New System.Drawing.Point(643, 35)
        Me.GetPrimaryLookupButton().Margin = New System.Windows.Forms.Padding(0)
        Me.GetPrimaryLookupButton().Name = StringResources.GetCachedString(1277101825)
        Me.GetPrimaryLookupButton().TabIndex = 6
        Me.GetPrimaryLookupButton().TabStop = False
        Me.GetSecondaryLookupButton().Location = New System.Drawing.Point(206, 13)
        Me.GetSecondaryLookupButton().Margin = New System.Windows.Forms.Padding(0)
        Me.GetSecondaryLookupButton().Name = StringResources.GetCachedString(1277101127)
        Me.GetSecondaryLookupButton().TabIndex = 2
        Me.GetSecondaryLookupButton().TabStop = False
        Me.GetSearchTextBox2().Location = New System.Drawing.Point(229, 14)
        Me.GetSearchTextBox2().Margin = New System.Windows.Forms.Padding(1)
        Me.GetSearchTextBox2().MaxLength = 0
        Me.GetSearchTextBox2().Name = StringResources.GetCachedString(1277101147)
        Me.GetSearchTextBox2().ReadOnly = True
        Me.GetSearchTextBox2().Size = New System.Drawing.Size(435, 20)
        Me.GetSearchTextBox2().TabIndex = 3
        Me.GetSearchTextBox2().TabStop = False
        Me.GetTertiaryLookupButton().Location = New System.Drawing.Point(386, 99)
        Me.GetTertiaryLookupButton().Margin = New System.Windows.Forms.Padding(0)
        Me.GetTertiaryLookupButton().Name = StringResources.GetCachedString(1276137143)
        Me.GetTertiaryLookupButton().TabIndex = 12
        Me.GetTertiaryLookupButton().TabStop = False
        Me.GetPhoneTextBox().Location = New System.Drawing.Point(123, 100)
        Me.GetPhoneTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetPhoneTextBox().MaxLength = 40
        Me.GetPhoneTextBox().Name = StringResources.GetCachedString(1276137096)
        Me.GetPhoneTextBox().Size = New System.Drawing.Size(73, 20)
        Me.GetPhoneTextBox().TabIndex = 10
        Me.GetPhoneTextBox().Visible = False
        Me.GetIdentifierTextBox().Location = New System.Drawing.Point(549, 100)
        Me.GetIdentifierTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetIdentifierTextBox().MaxLength = 15
        Me.GetIdentifierTextBox().Name = StringResources.GetCachedString(1276137116)
        Me.GetIdentifierTextBox().Size = New System.Drawing.Size(115, 20)
        Me.GetIdentifierTextBox().TabIndex = 14
        Me.GetEmailTextBox().Location = New System.Drawing.Point(123, 58)
        Me.GetEmailTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetEmailTextBox().MaxLength = 0
        Me.GetEmailTextBox().Multiline = True
        Me.GetEmailTextBox().Name = StringResources.GetCachedString(1276137201)
        Me.GetEmailTextBox().ReadOnly = True
        Me.GetEmailTextBox().Size = New System.Drawing.Size(541, 40)
        Me.GetEmailTextBox().TabIndex = 8
        Me.GetEmailTextBox().TabStop = False
        Me.GetWebsiteTextBox().Location = New System.Drawing.Point(582, 144)
        Me.GetWebsiteTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetWebsiteTextBox().MaxLength = 10
        Me.GetWebsiteTextBox().Name = StringResources.GetCachedString(1276137163)
        Me.GetWebsiteTextBox().ReadOnly = True
        Me.GetWebsiteTextBox().Size = New System.Drawing.Size(82, 20)
        Me.GetWebsiteTextBox().TabIndex = 28
        Me.GetWebsiteTextBox().TabStop = False
        Me.GetWebsiteTextBox().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GetContactTextBox().Location = New System.Drawing.Point(582, 166)
        Me.GetContactTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetContactTextBox().MaxLength = 10
        Me.GetContactTextBox().Name = StringResources.GetCachedString(1276137180)
        Me.GetContactTextBox().ReadOnly = True
        Me.GetContactTextBox().Size = New System.Drawing.Size(82, 20)
        Me.GetContactTextBox().TabIndex = 30
        Me.GetContactTextBox().TabStop = False
        Me.GetContactTextBox().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GetInfoTextBox().Location = New System.Drawing.Point(582, 122)
        Me.GetInfoTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetInfoTextBox().MaxLength = 10
        Me.GetInfoTextBox().Name = StringResources.GetCachedString(1276137011)
        Me.GetInfoTextBox().ReadOnly = True
        Me.GetInfoTextBox().Size = New System.Drawing.Size(82, 20)
        Me.GetInfoTextBox().TabIndex = 26
        Me.GetInfoTextBox().TabStop = False
        Me.GetInfoTextBox().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GetCountryTextBox().CaracterEspecialPermitir = ""
        Me.GetCountryTextBox().Location = New System.Drawing.Point(123, 100)
        Me.GetCountryTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetCountryTextBox().MaxLength = 40
        Me.GetCountryTextBox().Name = StringResources.GetCachedString(1276942286)
        Me.GetCountryTextBox().Size = New System.Drawing.Size(262, 20)
        Me.GetCountryTextBox().TabIndex = 11
        Me.GetCountryTextBox().TipoDados = NORRARA.Visual.TiposDados.Caracter
        Me.GetDistrictTextBox().CaracterEspecialPermitir = ""
        Me.GetDistrictTextBox().Location = New System.Drawing.Point(123, 14)
        Me.GetDistrictTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetDistrictTextBox().MaxLength = 10
        Me.GetDistrictTextBox().Name = StringResources.GetCachedString(1277101175)
        Me.GetDistrictTextBox().Size = New System.Drawing.Size(82, 20)
        Me.GetDistrictTextBox().TabIndex = 1
        Me.GetDistrictTextBox().TipoDados = NORRARA.Visual.TiposDados.Caracter
        Me.GetIssueDatePicker().Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.GetIssueDatePicker().Location = New System.Drawing.Point(123, 122)
        Me.GetIssueDatePicker().Margin = New System.Windows.Forms.Padding(1)
        Me.GetIssueDatePicker().Name = StringResources.GetCachedString(1276136960)
        Me.GetIssueDatePicker().Size = New System.Drawing.Size(82, 20)
        Me.GetIssueDatePicker().TabIndex = 16
        Me.GetIbgeCodeTextBox().CaracterEspecialPermitir = ""
        Me.GetIbgeCodeTextBox().Location = New System.Drawing.Point(123, 36)
        Me.GetIbgeCodeTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetIbgeCodeTextBox().MaxLength = 100
        Me.GetIbgeCodeTextBox().Name = StringResources.GetCachedString(1277101849)
        Me.GetIbgeCodeTextBox().Size = New System.Drawing.Size(519, 20)
        Me.GetIbgeCodeTextBox().TabIndex = 5
        Me.GetIbgeCodeTextBox().TipoDados = NORRARA.Visual.TiposDados.Caracter
        Me.GetCodeCaptionLabel().AutoSize = True
        Me.GetCodeCaptionLabel().Location = New System.Drawing.Point(53, 39)
        Me.GetCodeCaptionLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetCodeCaptionLabel().Name = StringResources.GetCachedString(1277100744)
        Me.GetCodeCaptionLabel().Size = New System.Drawing.Size(68, 13)
        Me.GetCodeCaptionLabel().TabIndex = 4
        Me.GetCodeCaptionLabel().Text = StringResources.GetCachedString(1277100764)
        Me.GetCodeCaptionLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetNameLabel().AutoSize = True
        Me.GetNameLabel().Location = New System.Drawing.Point(9, 125)
        Me.GetNameLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetNameLabel().Name = StringResources.GetCachedString(1276136986)
        Me.GetNameLabel().Size = New System.Drawing.Size(112, 13)
        Me.GetNameLabel().TabIndex = 15
        Me.GetNameLabel().Text = StringResources.GetCachedString(1276137068)
        Me.GetNameLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetCityLinkLabel().AutoSize = True
        Me.GetCityLinkLabel().ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GetCityLinkLabel().Location = New System.Drawing.Point(36, 17)
        Me.GetCityLinkLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetCityLinkLabel().Name = StringResources.GetCachedString(1277100918)
        Me.GetCityLinkLabel().Size = New System.Drawing.Size(85, 13)
        Me.GetCityLinkLabel().TabIndex = 0
        Me.GetCityLinkLabel().Text = StringResources.GetCachedString(1277100870)
        Me.GetCityLinkLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetStreetLinkLabel().AutoSize = True
        Me.GetStreetLinkLabel().ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GetStreetLinkLabel().Location = New System.Drawing.Point(17, 61)
        Me.GetStreetLinkLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetStreetLinkLabel().Name = StringResources.GetCachedString(1276137035)
        Me.GetStreetLinkLabel().Size = New System.Drawing.Size(104, 13)
        Me.GetStreetLinkLabel().TabIndex = 7
        Me.GetStreetLinkLabel().Text = StringResources.GetCachedString(1276137377)
        Me.GetStreetLinkLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetNeighborhoodLinkLabel().AutoSize = True
        Me.GetNeighborhoodLinkLabel().ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GetNeighborhoodLinkLabel().Location = New System.Drawing.Point(59, 103)
        Me.GetNeighborhoodLinkLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetNeighborhoodLinkLabel().Name = StringResources.GetCachedString(1276941365)
        Me.GetNeighborhoodLinkLabel().Size = New System.Drawing.Size(62, 13)
        Me.GetNeighborhoodLinkLabel().TabIndex = 9
        Me.GetNeighborhoodLinkLabel().Text = StringResources.GetCachedString(1276137407)
        Me.GetNeighborhoodLinkLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetCityLabel().AutoSize = True
        Me.GetCityLabel().Location = New System.Drawing.Point(459, 103)
        Me.GetCityLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetCityLabel().Name = StringResources.GetCachedString(1276823838)
        Me.GetCityLabel().Size = New System.Drawing.Size(89, 13)
        Me.GetCityLabel().TabIndex = 13
        Me.GetCityLabel().Text = StringResources.GetCachedString(1276137363)
        Me.GetCityLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetSummaryTabPage().Controls.Add(Me.DetailsGroupBox())
        Me.GetSummaryTabPage().Location = New System.Drawing.Point(4, 22)
        Me.GetSummaryTabPage().Name = StringResources.GetCachedString(1276121012)
        Me.GetSummaryTabPage().Size = New System.Drawing.Size(766, 363)
        Me.GetSummaryTabPage().TabIndex = 2
        Me.GetSummaryTabPage().Text = StringResources.GetCachedString(1276851864)
        Me.DetailsGroupBox().Controls.Add(Me.GetEditionCombo())
        Me.DetailsGroupBox().Controls.Add(Me.GetEditionLabel())
        Me.DetailsGroupBox().Controls.Add(Me.GetFilterGroup())
        Me.DetailsGroupBox().Controls.Add(Me.GetDetailLookupButton())
        Me.DetailsGroupBox().Controls.Add(Me.GetDetailDescriptionTextBox())
        Me.DetailsGroupBox().Controls.Add(Me.SecondTextBox())
        Me.DetailsGroupBox().Controls.Add(Me.ThirdTextBox())
        Me.DetailsGroupBox().Controls.Add(Me.GetActionButton())
        Me.DetailsGroupBox().Controls.Add(Me.GetFourthEditedTextBox())
        Me.DetailsGroupBox().Controls.Add(Me.SecondEditedTextBox())
        Me.DetailsGroupBox().Controls.Add(Me.SecondActionButton())
        Me.DetailsGroupBox().Controls.Add(Me.FourthTextBox())
        Me.DetailsGroupBox().Controls.Add(Me.ThirdEditedTextBox())
        Me.DetailsGroupBox().Controls.Add(Me.GetSixthEditedTextBox())
        Me.DetailsGroupBox().Controls.Add(Me.GetFifthEditedTextBox())
        Me.DetailsGroupBox().Controls.Add(Me.FifthTextBox())
        Me.DetailsGroupBox().Controls.Add(Me.SixthTextBox())
        Me.DetailsGroupBox().Controls.Add(Me.SeventhTextBox())
        Me.DetailsGroupBox().Controls.Add(Me.EighthTextBox())
        Me.DetailsGroupBox().Controls.Add(Me.GetNinthTextBox())
        Me.DetailsGroupBox().Controls.Add(Me.TenthTextBox())
        Me.DetailsGroupBox().Controls.Add(Me.GetSeventhEditedTextBox())
        Me.DetailsGroupBox().Controls.Add(Me.TwelfthEditedTextBox())
        Me.DetailsGroupBox().Controls.Add(Me.EleventhTextBox())
        Me.DetailsGroupBox().Controls.Add(Me.MainGrid())
        Me.DetailsGroupBox().Controls.Add(Me.GetFirstEditedTextBox())
        Me.DetailsGroupBox().Controls.Add(Me.FirstLinkLabel())
        Me.DetailsGroupBox().Controls.Add(Me.FirstLabel())
        Me.DetailsGroupBox().Controls.Add(Me.SecondLabel())
        Me.DetailsGroupBox().Controls.Add(Me.ThirdLabel())
        Me.DetailsGroupBox().Controls.Add(Me.FourthLabel())
        Me.DetailsGroupBox().Controls.Add(Me.SecondLinkLabel())
        Me.DetailsGroupBox().Controls.Add(Me.FifthLabel())
        Me.DetailsGroupBox().Controls.Add(Me.SixthLabel())
        Me.DetailsGroupBox().Controls.Add(Me.SeventhLabel())
        Me.DetailsGroupBox().Controls.Add(Me.GetEighthLabel())
        Me.DetailsGroupBox().Controls.Add(Me.GetNinthLabel())
        Me.DetailsGroupBox().Controls.Add(Me.TenthLabel())
        Me.DetailsGroupBox().Controls.Add(Me.EleventhLabel())
        Me.DetailsGroupBox().Controls.Add(Me.TwelfthLabel())
        Me.DetailsGroupBox().Controls.Add(Me.ThirteenthLabel())
        Me.DetailsGroupBox().Controls.Add(Me.FourteenthLabel())
        Me.DetailsGroupBox().Controls.Add(Me.FifteenthLabel())
        Me.DetailsGroupBox().Controls.Add(Me.GetSixteenthLabel())
        Me.DetailsGroupBox().Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailsGroupBox().Location = New System.Drawing.Point(0, 0)
        Me.DetailsGroupBox().Margin = New System.Windows.Forms.Padding(1)
        Me.DetailsGroupBox().Name = StringResources.GetCachedString(1277100452)
        Me.DetailsGroupBox().Padding = New System.Windows.Forms.Padding(0)
        Me.DetailsGroupBox().Size = New System.Drawing.Size(766, 363)
        Me.DetailsGroupBox().TabIndex = 0
        Me.DetailsGroupBox().TabStop = False
        Me.GetEditionCombo().DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GetEditionCombo().Location = New System.Drawing.Point(348, 58)
        Me.GetEditionCombo().Margin = New System.Windows.Forms.Padding(1)
        Me.GetEditionCombo().Name = StringResources.GetCachedString(1276985255)
        Me.GetEditionCombo().Size = New System.Drawing.Size(316, 21)
        Me.GetEditionCombo().TabIndex = 11
        Me.GetEditionLabel().AutoSize = True
        Me.GetEditionLabel().Location = New System.Drawing.Point(276, 61)
        Me.GetEditionLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetEditionLabel().Name = StringResources.GetCachedString(1276985274)
        Me.GetEditionLabel().Size = New System.Drawing.Size(70, 13)
        Me.GetEditionLabel().TabIndex = 10
        Me.GetEditionLabel().Text = StringResources.GetCachedString(1277098312)
        Me.GetEditionLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetFilterGroup().Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.GetFilterGroup().Controls.Add(Me.GetRemarksLabel())
        Me.GetFilterGroup().Controls.Add(Me.GetFileTextBox())
        Me.GetFilterGroup().Controls.Add(Me.GetFileLabel())
        Me.GetFilterGroup().Controls.Add(Me.GetClearButton())
        Me.GetFilterGroup().Controls.Add(Me.GetFilterLabel())
        Me.GetFilterGroup().Controls.Add(Me.GetByNameRadio())
        Me.GetFilterGroup().Controls.Add(Me.GetQuickSearchBox())
        Me.GetFilterGroup().Controls.Add(Me.GetByCodeRadio())
        Me.GetFilterGroup().Location = New System.Drawing.Point(6, 168)
        Me.GetFilterGroup().Margin = New System.Windows.Forms.Padding(1)
        Me.GetFilterGroup().Name = StringResources.GetCachedString(1276137448)
        Me.GetFilterGroup().Size = New System.Drawing.Size(754, 63)
        Me.GetFilterGroup().TabIndex = 37
        Me.GetFilterGroup().TabStop = False
        Me.GetFilterGroup().Text = StringResources.GetCachedString(1276137415)
        Me.GetFilterLabel().ForeColor = System.Drawing.SystemColors.GrayText
        Me.GetFilterLabel().Location = New System.Drawing.Point(410, 9)
        Me.GetFilterLabel().Name = StringResources.GetCachedString(1276137267)
        Me.GetFilterLabel().Size = New System.Drawing.Size(338, 44)
        Me.GetFilterLabel().TabIndex = 0
        Me.GetFilterLabel().Text = StringResources.GetCachedString(1276137225)
        Me.GetFilterLabel().TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GetByNameRadio().AutoSize = True
        Me.GetByNameRadio().Checked = True
        Me.GetByNameRadio().Location = New System.Drawing.Point(8, 19)
        Me.GetByNameRadio().Name = StringResources.GetCachedString(1276136587)
        Me.GetByNameRadio().Size = New System.Drawing.Size(84, 17)
        Me.GetByNameRadio().TabIndex = 0
        Me.GetByNameRadio().TabStop = True
        Me.GetByNameRadio().Text = StringResources.GetCachedString(1276136682)
        Me.GetQuickSearchBox().CaracterEspecialPermitir = ""
        Me.GetQuickSearchBox().Location = New System.Drawing.Point(196, 36)
        Me.GetQuickSearchBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetQuickSearchBox().MaxLength = 10
        Me.GetQuickSearchBox().Name = StringResources.GetCachedString(1276136697)
        Me.GetQuickSearchBox().Size = New System.Drawing.Size(82, 20)
        Me.GetQuickSearchBox().TabIndex = 6
        Me.GetQuickSearchBox().TipoDados = NORRARA.Visual.TiposDados.Caracter
        Me.GetByCodeRadio().AutoSize = True
        Me.GetByCodeRadio().Location = New System.Drawing.Point(8, 36)
        Me.GetByCodeRadio().Name = StringResources.GetCachedString(1276136660)
        Me.GetByCodeRadio().Size = New System.Drawing.Size(130, 17)
        Me.GetByCodeRadio().TabIndex = 1
        Me.GetByCodeRadio().Text = StringResources.GetCachedString(1276136501)
        Me.GetDetailLookupButton().Location = New System.Drawing.Point(206, 13)
        Me.GetDetailLookupButton().Margin = New System.Windows.Forms.Padding(0)
        Me.GetDetailLookupButton().Name = StringResources.GetCachedString(1277031119)
        Me.GetDetailLookupButton().TabIndex = 2
        Me.GetDetailLookupButton().TabStop = False
        Me.GetDetailDescriptionTextBox().Location = New System.Drawing.Point(229, 14)
        Me.GetDetailDescriptionTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetDetailDescriptionTextBox().MaxLength = 0
        Me.GetDetailDescriptionTextBox().Name = StringResources.GetCachedString(1277031163)
        Me.GetDetailDescriptionTextBox().ReadOnly = True
        Me.GetDetailDescriptionTextBox().Size = New System.Drawing.Size(435, 20)
        Me.GetDetailDescriptionTextBox().TabIndex = 3
        Me.GetDetailDescriptionTextBox().TabStop = False
        Me.ThirdTextBox().Location = New System.Drawing.Point(582, 284)
        Me.ThirdTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.ThirdTextBox().MaxLength = 10
        Me.ThirdTextBox().Name = StringResources.GetCachedString(1276130725)
        Me.ThirdTextBox().ReadOnly = True
        Me.ThirdTextBox().Size = New System.Drawing.Size(82, 20)
        Me.ThirdTextBox().TabIndex = 43
        Me.ThirdTextBox().TabStop = False
        Me.ThirdTextBox().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GetFourthEditedTextBox().CaracterEspecialPermitir = ""
        Me.GetFourthEditedTextBox().Location = New System.Drawing.Point(123, 58)
        Me.GetFourthEditedTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetFourthEditedTextBox().MaxLength = 10
        Me.GetFourthEditedTextBox().Name = StringResources.GetCachedString(1276136464)
        Me.GetFourthEditedTextBox().Size = New System.Drawing.Size(82, 20)
        Me.GetFourthEditedTextBox().TabIndex = 9
        Me.GetFourthEditedTextBox().TipoDados = NORRARA.Visual.TiposDados.Caracter
        Me.SecondEditedTextBox().CaracterEspecialPermitir = ""
        Me.SecondEditedTextBox().Location = New System.Drawing.Point(123, 36)
        Me.SecondEditedTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.SecondEditedTextBox().MaxLength = 10
        Me.SecondEditedTextBox().Name = StringResources.GetCachedString(1277105845)
        Me.SecondEditedTextBox().Size = New System.Drawing.Size(82, 20)
        Me.SecondEditedTextBox().TabIndex = 5
        Me.SecondEditedTextBox().TipoDados = NORRARA.Visual.TiposDados.Caracter
        Me.SecondActionButton().Location = New System.Drawing.Point(206, 36)
        Me.SecondActionButton().Margin = New System.Windows.Forms.Padding(0)
        Me.SecondActionButton().Name = StringResources.GetCachedString(1277105803)
        Me.SecondActionButton().TabIndex = 6
        Me.SecondActionButton().TabStop = False
        Me.FourthTextBox().Location = New System.Drawing.Point(229, 36)
        Me.FourthTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.FourthTextBox().MaxLength = 0
        Me.FourthTextBox().Name = StringResources.GetCachedString(1277105821)
        Me.FourthTextBox().ReadOnly = True
        Me.FourthTextBox().Size = New System.Drawing.Size(435, 20)
        Me.FourthTextBox().TabIndex = 7
        Me.FourthTextBox().TabStop = False
        Me.ThirdEditedTextBox().CaracterEspecialPermitir = ""
        Me.ThirdEditedTextBox().Location = New System.Drawing.Point(123, 124)
        Me.ThirdEditedTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.ThirdEditedTextBox().MaxLength = 10
        Me.ThirdEditedTextBox().Name = StringResources.GetCachedString(1276117440)
        Me.ThirdEditedTextBox().Size = New System.Drawing.Size(82, 20)
        Me.ThirdEditedTextBox().TabIndex = 25
        Me.ThirdEditedTextBox().TipoDados = NORRARA.Visual.TiposDados.Caracter
        Me.GetSixthEditedTextBox().CaracterEspecialPermitir = ""
        Me.GetSixthEditedTextBox().Location = New System.Drawing.Point(123, 102)
        Me.GetSixthEditedTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetSixthEditedTextBox().MaxLength = 10
        Me.GetSixthEditedTextBox().Name = StringResources.GetCachedString(1276117481)
        Me.GetSixthEditedTextBox().Size = New System.Drawing.Size(82, 20)
        Me.GetSixthEditedTextBox().TabIndex = 19
        Me.GetSixthEditedTextBox().TipoDados = NORRARA.Visual.TiposDados.Caracter
        Me.GetFifthEditedTextBox().CaracterEspecialPermitir = ""
        Me.GetFifthEditedTextBox().Location = New System.Drawing.Point(123, 80)
        Me.GetFifthEditedTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetFifthEditedTextBox().MaxLength = 10
        Me.GetFifthEditedTextBox().Name = StringResources.GetCachedString(1276117397)
        Me.GetFifthEditedTextBox().Size = New System.Drawing.Size(82, 20)
        Me.GetFifthEditedTextBox().TabIndex = 13
        Me.GetFifthEditedTextBox().TipoDados = NORRARA.Visual.TiposDados.Caracter
        Me.FifthTextBox().Location = New System.Drawing.Point(348, 124)
        Me.FifthTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.FifthTextBox().MaxLength = 10
        Me.FifthTextBox().Name = StringResources.GetCachedString(1276117378)
        Me.FifthTextBox().ReadOnly = True
        Me.FifthTextBox().Size = New System.Drawing.Size(82, 20)
        Me.FifthTextBox().TabIndex = 27
        Me.FifthTextBox().TabStop = False
        Me.FifthTextBox().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SixthTextBox().Location = New System.Drawing.Point(348, 80)
        Me.SixthTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.SixthTextBox().MaxLength = 10
        Me.SixthTextBox().Name = StringResources.GetCachedString(1276117419)
        Me.SixthTextBox().ReadOnly = True
        Me.SixthTextBox().Size = New System.Drawing.Size(82, 20)
        Me.SixthTextBox().TabIndex = 15
        Me.SixthTextBox().TabStop = False
        Me.SixthTextBox().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SeventhTextBox().Location = New System.Drawing.Point(348, 102)
        Me.SeventhTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.SeventhTextBox().MaxLength = 10
        Me.SeventhTextBox().Name = StringResources.GetCachedString(1277103318)
        Me.SeventhTextBox().ReadOnly = True
        Me.SeventhTextBox().Size = New System.Drawing.Size(82, 20)
        Me.SeventhTextBox().TabIndex = 21
        Me.SeventhTextBox().TabStop = False
        Me.SeventhTextBox().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EighthTextBox().Location = New System.Drawing.Point(582, 80)
        Me.EighthTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.EighthTextBox().MaxLength = 10
        Me.EighthTextBox().Name = StringResources.GetCachedString(1276117072)
        Me.EighthTextBox().ReadOnly = True
        Me.EighthTextBox().Size = New System.Drawing.Size(82, 20)
        Me.EighthTextBox().TabIndex = 17
        Me.EighthTextBox().TabStop = False
        Me.EighthTextBox().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GetNinthTextBox().Location = New System.Drawing.Point(582, 102)
        Me.GetNinthTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetNinthTextBox().MaxLength = 10
        Me.GetNinthTextBox().Name = StringResources.GetCachedString(1276117058)
        Me.GetNinthTextBox().ReadOnly = True
        Me.GetNinthTextBox().Size = New System.Drawing.Size(82, 20)
        Me.GetNinthTextBox().TabIndex = 23
        Me.GetNinthTextBox().TabStop = False
        Me.GetNinthTextBox().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TenthTextBox().Location = New System.Drawing.Point(582, 124)
        Me.TenthTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.TenthTextBox().MaxLength = 10
        Me.TenthTextBox().Name = StringResources.GetCachedString(1276136548)
        Me.TenthTextBox().ReadOnly = True
        Me.TenthTextBox().Size = New System.Drawing.Size(82, 20)
        Me.TenthTextBox().TabIndex = 29
        Me.TenthTextBox().TabStop = False
        Me.TenthTextBox().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GetSeventhEditedTextBox().CaracterEspecialPermitir = ""
        Me.GetSeventhEditedTextBox().Location = New System.Drawing.Point(123, 146)
        Me.GetSeventhEditedTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetSeventhEditedTextBox().MaxLength = 20
        Me.GetSeventhEditedTextBox().Name = StringResources.GetCachedString(1277100352)
        Me.GetSeventhEditedTextBox().Size = New System.Drawing.Size(142, 20)
        Me.GetSeventhEditedTextBox().TabIndex = 31
        Me.GetSeventhEditedTextBox().TipoDados = NORRARA.Visual.TiposDados.Caracter
        Me.TwelfthEditedTextBox().CaracterEspecialPermitir = ""
        Me.TwelfthEditedTextBox().Location = New System.Drawing.Point(348, 146)
        Me.TwelfthEditedTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.TwelfthEditedTextBox().MaxLength = 6
        Me.TwelfthEditedTextBox().Name = StringResources.GetCachedString(1277103676)
        Me.TwelfthEditedTextBox().Size = New System.Drawing.Size(82, 20)
        Me.TwelfthEditedTextBox().TabIndex = 33
        Me.TwelfthEditedTextBox().TipoDados = NORRARA.Visual.TiposDados.Caracter
        Me.EleventhTextBox().Location = New System.Drawing.Point(582, 146)
        Me.EleventhTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.EleventhTextBox().MaxLength = 10
        Me.EleventhTextBox().Name = StringResources.GetCachedString(1276117102)
        Me.EleventhTextBox().ReadOnly = True
        Me.EleventhTextBox().Size = New System.Drawing.Size(82, 20)
        Me.EleventhTextBox().TabIndex = 36
        Me.EleventhTextBox().TabStop = False
        Me.EleventhTextBox().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MainGrid().AllowInsertRemoveRows = False
        Me.MainGrid().AllowMenus = False
        Me.MainGrid().AllowMoveRows = False
        Me.MainGrid().AllowSort = False
        Me.MainGrid().AlternateBackColor1 = System.Drawing.SystemColors.Window
        Me.MainGrid().AlternateBackColor2 = System.Drawing.Color.Empty
        Me.MainGrid().Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MainGrid().IsReady = True
        Me.MainGrid().Location = New System.Drawing.Point(3, 247)
        Me.MainGrid().Margin = New System.Windows.Forms.Padding(2)
        Me.MainGrid().Name = StringResources.GetCachedString(1276130795)
        Me.MainGrid().ReadOnly = False
        Me.MainGrid().SelMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.MainGrid().Size = New System.Drawing.Size(424, 113)
        Me.MainGrid().TabIndex = 40
        Me.GetFirstEditedTextBox().CaracterEspecialPermitir = ""
        Me.GetFirstEditedTextBox().Location = New System.Drawing.Point(123, 14)
        Me.GetFirstEditedTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetFirstEditedTextBox().MaxLength = 10
        Me.GetFirstEditedTextBox().Name = StringResources.GetCachedString(1277030970)
        Me.GetFirstEditedTextBox().Size = New System.Drawing.Size(82, 20)
        Me.GetFirstEditedTextBox().TabIndex = 1
        Me.GetFirstEditedTextBox().TipoDados = NORRARA.Visual.TiposDados.Caracter
        Me.FirstLinkLabel().AutoSize = True
        Me.FirstLinkLabel().ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FirstLinkLabel().Location = New System.Drawing.Point(27, 14)
        Me.FirstLinkLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.FirstLinkLabel().Name = StringResources.GetCachedString(1277030987)
        Me.FirstLinkLabel().Size = New System.Drawing.Size(83, 13)
        Me.FirstLinkLabel().TabIndex = 0
        Me.FirstLinkLabel().Text = StringResources.GetCachedString(1277100790)
        Me.FirstLinkLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.FirstLabel().AutoSize = True
        Me.FirstLabel().Location = New System.Drawing.Point(521, 309)
        Me.FirstLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.FirstLabel().Name = StringResources.GetCachedString(1276130371)
        Me.FirstLabel().Size = New System.Drawing.Size(60, 13)
        Me.FirstLabel().TabIndex = 44
        Me.FirstLabel().Text = StringResources.GetCachedString(1276130391)
        Me.FirstLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.SecondLabel().AutoSize = True
        Me.SecondLabel().Location = New System.Drawing.Point(511, 287)
        Me.SecondLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.SecondLabel().Name = StringResources.GetCachedString(1276130813)
        Me.SecondLabel().Size = New System.Drawing.Size(70, 13)
        Me.SecondLabel().TabIndex = 42
        Me.SecondLabel().Text = StringResources.GetCachedString(1276130771)
        Me.SecondLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ThirdLabel().AutoSize = True
        Me.ThirdLabel().ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ThirdLabel().Location = New System.Drawing.Point(0, 232)
        Me.ThirdLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.ThirdLabel().Name = StringResources.GetCachedString(1276130598)
        Me.ThirdLabel().Size = New System.Drawing.Size(246, 13)
        Me.ThirdLabel().TabIndex = 39
        Me.ThirdLabel().Text = StringResources.GetCachedString(1276136519)
        Me.FourthLabel().AutoSize = True
        Me.FourthLabel().Location = New System.Drawing.Point(15, 61)
        Me.FourthLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.FourthLabel().Name = StringResources.GetCachedString(1276136894)
        Me.FourthLabel().Size = New System.Drawing.Size(106, 13)
        Me.FourthLabel().TabIndex = 8
        Me.FourthLabel().Text = StringResources.GetCachedString(1276136850)
        Me.FourthLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.SecondLinkLabel().AutoSize = True
        Me.SecondLinkLabel().ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SecondLinkLabel().Location = New System.Drawing.Point(23, 39)
        Me.SecondLinkLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.SecondLinkLabel().Name = StringResources.GetCachedString(1277105864)
        Me.SecondLinkLabel().Size = New System.Drawing.Size(98, 13)
        Me.SecondLinkLabel().TabIndex = 4
        Me.SecondLinkLabel().Text = StringResources.GetCachedString(1276136936)
        Me.SecondLinkLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.FifthLabel().AutoSize = True
        Me.FifthLabel().Location = New System.Drawing.Point(53, 127)
        Me.FifthLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.FifthLabel().Name = StringResources.GetCachedString(1276120657)
        Me.FifthLabel().Size = New System.Drawing.Size(66, 13)
        Me.FifthLabel().TabIndex = 24
        Me.FifthLabel().Text = StringResources.GetCachedString(1276120993)
        Me.FifthLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.SixthLabel().AutoSize = True
        Me.SixthLabel().Location = New System.Drawing.Point(35, 105)
        Me.SixthLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.SixthLabel().Name = StringResources.GetCachedString(1276120676)
        Me.SixthLabel().Size = New System.Drawing.Size(86, 13)
        Me.SixthLabel().TabIndex = 18
        Me.SixthLabel().Text = StringResources.GetCachedString(1276120703)
        Me.SixthLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.SeventhLabel().AutoSize = True
        Me.SeventhLabel().Location = New System.Drawing.Point(49, 83)
        Me.SeventhLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.SeventhLabel().Name = StringResources.GetCachedString(1276120639)
        Me.SeventhLabel().Size = New System.Drawing.Size(73, 13)
        Me.SeventhLabel().TabIndex = 12
        Me.SeventhLabel().Text = StringResources.GetCachedString(1276120595)
        Me.SeventhLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetEighthLabel().AutoSize = True
        Me.GetEighthLabel().Location = New System.Drawing.Point(218, 127)
        Me.GetEighthLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetEighthLabel().Name = StringResources.GetCachedString(1276120777)
        Me.GetEighthLabel().Size = New System.Drawing.Size(129, 13)
        Me.GetEighthLabel().TabIndex = 26
        Me.GetEighthLabel().Text = StringResources.GetCachedString(1276120799)
        Me.GetEighthLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetNinthLabel().AutoSize = True
        Me.GetNinthLabel().Location = New System.Drawing.Point(251, 83)
        Me.GetNinthLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetNinthLabel().Name = StringResources.GetCachedString(1276120729)
        Me.GetNinthLabel().Size = New System.Drawing.Size(96, 13)
        Me.GetNinthLabel().TabIndex = 14
        Me.GetNinthLabel().Text = StringResources.GetCachedString(1276120816)
        Me.GetNinthLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.TenthLabel().AutoSize = True
        Me.TenthLabel().Location = New System.Drawing.Point(252, 105)
        Me.TenthLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.TenthLabel().Name = StringResources.GetCachedString(1276120745)
        Me.TenthLabel().Size = New System.Drawing.Size(95, 13)
        Me.TenthLabel().TabIndex = 20
        Me.TenthLabel().Text = StringResources.GetCachedString(1276120704)
        Me.TenthLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.EleventhLabel().AutoSize = True
        Me.EleventhLabel().Location = New System.Drawing.Point(503, 83)
        Me.EleventhLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.EleventhLabel().Name = StringResources.GetCachedString(1276117373)
        Me.EleventhLabel().Size = New System.Drawing.Size(78, 13)
        Me.EleventhLabel().TabIndex = 16
        Me.EleventhLabel().Text = StringResources.GetCachedString(1276117332)
        Me.EleventhLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.TwelfthLabel().AutoSize = True
        Me.TwelfthLabel().Location = New System.Drawing.Point(519, 105)
        Me.TwelfthLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.TwelfthLabel().Name = StringResources.GetCachedString(1276117272)
        Me.TwelfthLabel().Size = New System.Drawing.Size(62, 13)
        Me.TwelfthLabel().TabIndex = 22
        Me.TwelfthLabel().Text = StringResources.GetCachedString(1276117358)
        Me.TwelfthLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetSixteenthLabel().AutoSize = True
        Me.GetSixteenthLabel().ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GetSixteenthLabel().Location = New System.Drawing.Point(499, 149)
        Me.GetSixteenthLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetSixteenthLabel().Name = StringResources.GetCachedString(1276987244)
        Me.GetSixteenthLabel().Size = New System.Drawing.Size(82, 13)
        Me.GetSixteenthLabel().TabIndex = 35
        Me.GetSixteenthLabel().Text = StringResources.GetCachedString(1276136897)
        Me.GetSixteenthLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.SecondTabPage().Controls.Add(Me.GetSecondSearchButton())
        Me.SecondTabPage().Controls.Add(Me.SeventeenthTextBox())
        Me.SecondTabPage().Controls.Add(Me.GetSearchTextBox())
        Me.SecondTabPage().Location = New System.Drawing.Point(4, 22)
        Me.SecondTabPage().Name = StringResources.GetCachedString(1276136923)
        Me.SecondTabPage().Size = New System.Drawing.Size(766, 363)
        Me.SecondTabPage().TabIndex = 3
        Me.SecondTabPage().Text = StringResources.GetCachedString(1276672639)
        Me.SeventeenthTextBox().Dock = System.Windows.Forms.DockStyle.Fill
        Me.SeventeenthTextBox().Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SeventeenthTextBox().Location = New System.Drawing.Point(0, 0)
        Me.SeventeenthTextBox().MaxLength = 0
        Me.SeventeenthTextBox().Multiline = True
        Me.SeventeenthTextBox().Name = StringResources.GetCachedString(1276820269)
        Me.SeventeenthTextBox().ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SeventeenthTextBox().Size = New System.Drawing.Size(766, 343)
        Me.SeventeenthTextBox().TabIndex = 0
        Me.GetSearchTextBox().Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GetSearchTextBox().Location = New System.Drawing.Point(0, 343)
        Me.GetSearchTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetSearchTextBox().MaxLength = 0
        Me.GetSearchTextBox().Name = StringResources.GetCachedString(1276124832)
        Me.GetSearchTextBox().ReadOnly = True
        Me.GetSearchTextBox().Size = New System.Drawing.Size(766, 20)
        Me.GetSearchTextBox().TabIndex = 64
        Me.GetSearchTextBox().TabStop = False
        Me.GetSearchTextBox().Visible = False
        Me.GetNotesTabPage().Controls.Add(Me.GetSearchButton())
        Me.GetNotesTabPage().Controls.Add(Me.GetCodeTextBox())
        Me.GetNotesTabPage().Location = New System.Drawing.Point(4, 22)
        Me.GetNotesTabPage().Name = StringResources.GetCachedString(1276136759)
        Me.GetNotesTabPage().Size = New System.Drawing.Size(766, 363)
        Me.GetNotesTabPage().TabIndex = 5
        Me.GetNotesTabPage().Text = StringResources.GetCachedString(1276136723)
        Me.GetCodeTextBox().Dock = System.Windows.Forms.DockStyle.Fill
        Me.GetCodeTextBox().Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetCodeTextBox().Location = New System.Drawing.Point(0, 0)
        Me.GetCodeTextBox().MaxLength = 0
        Me.GetCodeTextBox().Multiline = True
        Me.GetCodeTextBox().Name = StringResources.GetCachedString(1276136808)
        Me.GetCodeTextBox().ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GetCodeTextBox().Size = New System.Drawing.Size(766, 363)
        Me.GetCodeTextBox().TabIndex = 0
        Me.ThirdTabPage().Controls.Add(Me.SecondGrid())
        Me.ThirdTabPage().Location = New System.Drawing.Point(4, 22)
        Me.ThirdTabPage().Name = StringResources.GetCachedString(1276136769)
        Me.ThirdTabPage().Size = New System.Drawing.Size(766, 363)
        Me.ThirdTabPage().TabIndex = 4
        Me.ThirdTabPage().Text = StringResources.GetCachedString(1276669876)
        Me.SecondGrid().AllowInsertRemoveRows = False
        Me.SecondGrid().AllowMenus = False
        Me.SecondGrid().AllowMoveRows = False
        Me.SecondGrid().AllowSort = False
        Me.SecondGrid().AlternateBackColor1 = System.Drawing.SystemColors.Window
        Me.SecondGrid().AlternateBackColor2 = System.Drawing.Color.Empty
        Me.SecondGrid().Dock = System.Windows.Forms.DockStyle.Fill
        Me.SecondGrid().IsReady = True
        Me.SecondGrid().Location = New System.Drawing.Point(0, 0)
        Me.SecondGrid().Margin = New System.Windows.Forms.Padding(2)
        Me.SecondGrid().Name = StringResources.GetCachedString(1276136797)
        Me.SecondGrid().ReadOnly = False
        Me.SecondGrid().SelMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.SecondGrid().Size = New System.Drawing.Size(766, 363)
        Me.SecondGrid().TabIndex = 0
        Me.FooterGroupBox().Controls.Add(Me.FourthActionButton())
        Me.FooterGroupBox().Controls.Add(Me.BlockButton())
        Me.FooterGroupBox().Controls.Add(Me.CloseButton())
        Me.FooterGroupBox().Controls.Add(Me.SaveButton())
        Me.FooterGroupBox().Controls.Add(Me.NewButton())
        Me.FooterGroupBox().Controls.Add(Me.DeleteButton())
        Me.FooterGroupBox().Controls.Add(Me.FirstButton())
        Me.FooterGroupBox().Controls.Add(Me.PreviousButton())
        Me.FooterGroupBox().Controls.Add(Me.NextButton())
        Me.FooterGroupBox().Controls.Add(Me.LastButton())
        Me.FooterGroupBox().Controls.Add(Me.PrintButton())
        Me.FooterGroupBox().Controls.Add(Me.PrintPreviewButton())
        Me.FooterGroupBox().Controls.Add(Me.InfoFlag())
        Me.FooterGroupBox().Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FooterGroupBox().Location = New System.Drawing.Point(0, 519)
        Me.FooterGroupBox().Name = StringResources.GetCachedString(1276820286)
        Me.FooterGroupBox().Padding = New System.Windows.Forms.Padding(0)
        Me.FooterGroupBox().Size = New System.Drawing.Size(784, 42)
        Me.FooterGroupBox().TabIndex = 26
        Me.FooterGroupBox().TabStop = False
        Me.BlockButton().Appearance = System.Windows.Forms.Appearance.Button
        Me.BlockButton().Location = New System.Drawing.Point(171, 12)
        Me.BlockButton().Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BlockButton().Name = StringResources.GetCachedString(1276644096)
        Me.BlockButton().NaoDestacarBloqueado = False
        Me.BlockButton().TabIndex = 8
        Me.BlockButton().TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CloseButton().DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton().Location = New System.Drawing.Point(719, 12)
        Me.CloseButton().Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton().MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton().Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton().TabIndex = 1
        Me.SaveButton().Location = New System.Drawing.Point(593, 12)
        Me.SaveButton().Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton().MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton().Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton().TabIndex = 11
        Me.NewButton().Location = New System.Drawing.Point(530, 12)
        Me.NewButton().Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton().MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton().Name = StringResources.GetCachedString(1276820338)
        Me.NewButton().TabIndex = 10
        Me.DeleteButton().Location = New System.Drawing.Point(656, 12)
        Me.DeleteButton().Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton().MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton().Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton().TabIndex = 0
        Me.FirstButton().Location = New System.Drawing.Point(6, 12)
        Me.FirstButton().Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton().Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton().TabIndex = 0
        Me.PreviousButton().Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton().Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton().Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButton().TabIndex = 1
        Me.NextButton().Location = New System.Drawing.Point(60, 12)
        Me.NextButton().Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton().Name = StringResources.GetCachedString(1276819643)
        Me.NextButton().TabIndex = 2
        Me.LastButton().Location = New System.Drawing.Point(87, 12)
        Me.LastButton().Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton().Name = StringResources.GetCachedString(1276819596)
        Me.LastButton().TabIndex = 3
        Me.PrintButton().Enabled = False
        Me.PrintButton().Location = New System.Drawing.Point(117, 12)
        Me.PrintButton().Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton().Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton().TabIndex = 6
        Me.PrintPreviewButton().Enabled = False
        Me.PrintPreviewButton().Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton().Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton().Name = StringResources.GetCachedString(1276819703)
        Me.PrintPreviewButton().TabIndex = 7
        Me.InfoFlag().Disabled = False
        Me.InfoFlag().Location = New System.Drawing.Point(198, 12)
        Me.InfoFlag().Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.InfoFlag().Name = StringResources.GetCachedString(1276819657)
        Me.InfoFlag().TabIndex = 79
        Me.InfoFlag().TabStop = False
        Me.GetAlertButton().Location = New System.Drawing.Point(4, 4)
        Me.GetAlertButton().Name = StringResources.GetCachedString(1277104789)
        Me.GetAlertButton().TabIndex = 0
        Me.GetAlertButton().TabStop = False
        Me.GetAlertButton().Visible = False
        Me.GetTitleLabel().AutoSize = True
        Me.GetTitleLabel().ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GetTitleLabel().Location = New System.Drawing.Point(466, 35)
        Me.GetTitleLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetTitleLabel().Name = StringResources.GetCachedString(1277099064)
        Me.GetTitleLabel().Size = New System.Drawing.Size(58, 13)
        Me.GetTitleLabel().TabIndex = 12
        Me.GetTitleLabel().Text = StringResources.GetCachedString(1276849884)
        Me.GetTitleLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetFirstLinkLabel().AutoSize = True
        Me.GetFirstLinkLabel().ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GetFirstLinkLabel().Location = New System.Drawing.Point(49, 101)
        Me.GetFirstLinkLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetFirstLinkLabel().Name = StringResources.GetCachedString(1277092220)
        Me.GetFirstLinkLabel().Size = New System.Drawing.Size(76, 13)
        Me.GetFirstLinkLabel().TabIndex = 22
        Me.GetFirstLinkLabel().Text = StringResources.GetCachedString(1277104677)
        Me.GetFirstLinkLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetFirstDescriptionLabel().AutoSize = True
        Me.GetFirstDescriptionLabel().Location = New System.Drawing.Point(238, 13)
        Me.GetFirstDescriptionLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetFirstDescriptionLabel().Name = StringResources.GetCachedString(1276120854)
        Me.GetFirstDescriptionLabel().Size = New System.Drawing.Size(63, 13)
        Me.GetFirstDescriptionLabel().TabIndex = 4
        Me.GetFirstDescriptionLabel().Text = StringResources.GetCachedString(1276136112)
        Me.GetFirstDescriptionLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetFourthLinkLabel().AutoSize = True
        Me.GetFourthLinkLabel().ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GetFourthLinkLabel().Location = New System.Drawing.Point(57, 79)
        Me.GetFourthLinkLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetFourthLinkLabel().Name = StringResources.GetCachedString(1276822488)
        Me.GetFourthLinkLabel().Size = New System.Drawing.Size(68, 13)
        Me.GetFourthLinkLabel().TabIndex = 18
        Me.GetFourthLinkLabel().Text = StringResources.GetCachedString(1276822317)
        Me.GetFourthLinkLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetSecondDescriptionLabel().AutoSize = True
        Me.GetSecondDescriptionLabel().Location = New System.Drawing.Point(447, 13)
        Me.GetSecondDescriptionLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetSecondDescriptionLabel().Name = StringResources.GetCachedString(1276120903)
        Me.GetSecondDescriptionLabel().Size = New System.Drawing.Size(77, 13)
        Me.GetSecondDescriptionLabel().TabIndex = 6
        Me.GetSecondDescriptionLabel().Text = StringResources.GetCachedString(1276120926)
        Me.GetSecondDescriptionLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetSecondHeaderLabel().AutoSize = True
        Me.GetSecondHeaderLabel().Location = New System.Drawing.Point(53, 35)
        Me.GetSecondHeaderLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetSecondHeaderLabel().Name = StringResources.GetCachedString(1276823165)
        Me.GetSecondHeaderLabel().Size = New System.Drawing.Size(72, 13)
        Me.GetSecondHeaderLabel().TabIndex = 8
        Me.GetSecondHeaderLabel().Text = StringResources.GetCachedString(1277052288)
        Me.GetSecondHeaderLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetThirdLinkLabel().AutoSize = True
        Me.GetThirdLinkLabel().ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GetThirdLinkLabel().Location = New System.Drawing.Point(86, 57)
        Me.GetThirdLinkLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetThirdLinkLabel().Name = StringResources.GetCachedString(1276823151)
        Me.GetThirdLinkLabel().Size = New System.Drawing.Size(39, 13)
        Me.GetThirdLinkLabel().TabIndex = 14
        Me.GetThirdLinkLabel().Text = StringResources.GetCachedString(1276829666)
        Me.GetThirdLinkLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetThirdHeaderLabel().AutoSize = True
        Me.GetThirdHeaderLabel().Location = New System.Drawing.Point(231, 35)
        Me.GetThirdHeaderLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetThirdHeaderLabel().Name = StringResources.GetCachedString(1276129924)
        Me.GetThirdHeaderLabel().Size = New System.Drawing.Size(70, 13)
        Me.GetThirdHeaderLabel().TabIndex = 10
        Me.GetThirdHeaderLabel().Text = StringResources.GetCachedString(1276129945)
        Me.GetThirdHeaderLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetHeaderLabel().AutoSize = True
        Me.GetHeaderLabel().Location = New System.Drawing.Point(81, 13)
        Me.GetHeaderLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetHeaderLabel().Name = StringResources.GetCachedString(1276823463)
        Me.GetHeaderLabel().Size = New System.Drawing.Size(44, 13)
        Me.GetHeaderLabel().TabIndex = 1
        Me.GetHeaderLabel().Text = StringResources.GetCachedString(1276823479)
        Me.GetHeaderLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetFileLabel().AutoSize = True
        Me.GetFileLabel().Location = New System.Drawing.Point(145, 39)
        Me.GetFileLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetFileLabel().Name = StringResources.GetCachedString(1276136071)
        Me.GetFileLabel().Size = New System.Drawing.Size(50, 13)
        Me.GetFileLabel().TabIndex = 5
        Me.GetFileLabel().Text = StringResources.GetCachedString(1277098431)
        Me.GetFileLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetRemarksLabel().AutoSize = True
        Me.GetRemarksLabel().Location = New System.Drawing.Point(162, 17)
        Me.GetRemarksLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetRemarksLabel().Name = StringResources.GetCachedString(1277103424)
        Me.GetRemarksLabel().Size = New System.Drawing.Size(33, 13)
        Me.GetRemarksLabel().TabIndex = 3
        Me.GetRemarksLabel().Text = StringResources.GetCachedString(1276842649)
        Me.GetRemarksLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetFileTextBox().CaracterEspecialPermitir = ""
        Me.GetFileTextBox().Location = New System.Drawing.Point(196, 14)
        Me.GetFileTextBox().Margin = New System.Windows.Forms.Padding(1)
        Me.GetFileTextBox().MaxLength = 10
        Me.GetFileTextBox().Name = StringResources.GetCachedString(1276136083)
        Me.GetFileTextBox().Size = New System.Drawing.Size(82, 20)
        Me.GetFileTextBox().TabIndex = 4
        Me.GetFileTextBox().TipoDados = NORRARA.Visual.TiposDados.Caracter
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.GetCodeTextBox2())
        Me.Controls.Add(Me.GetActiveCheckBox())
        Me.Controls.Add(Me.GetFilterComboBox())
        Me.Controls.Add(Me.GetNameTextBox())
        Me.Controls.Add(Me.GetCityTextBox())
        Me.Controls.Add(Me.GetCityLookupButton())
        Me.Controls.Add(Me.GetZipCodeTextBox())
        Me.Controls.Add(Me.GetStreetTextBox())
        Me.Controls.Add(Me.GetNumberTextBox())
        Me.Controls.Add(Me.GetNeighborhoodLookupButton())
        Me.Controls.Add(Me.GetComplementTextBox())
        Me.Controls.Add(Me.GetStateLookupButton())
        Me.Controls.Add(Me.GetReferenceTextBox())
        Me.Controls.Add(Me.GetFromDatePicker())
        Me.Controls.Add(Me.GetEndDatePicker())
        Me.Controls.Add(Me.FooterGroupBox())
        Me.Controls.Add(Me.GetAlertButton())
        Me.Controls.Add(Me.GetTitleLabel())
        Me.Controls.Add(Me.GetFirstLinkLabel())
        Me.Controls.Add(Me.GetFirstDescriptionLabel())
        Me.Controls.Add(Me.GetFourthLinkLabel())
        Me.Controls.Add(Me.GetSecondDescriptionLabel())
        Me.Controls.Add(Me.GetSecondHeaderLabel())
        Me.Controls.Add(Me.GetThirdLinkLabel())
        Me.Controls.Add(Me.GetThirdHeaderLabel())
        Me.Controls.Add(Me.GetHeaderLabel())
        Me.Controls.Add(Me.MainTabControl())
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = StringResources.GetCachedString(1276136171)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1277080514)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainTabControl().ResumeLayout(False)
        Me.GetGridTabPage().ResumeLayout(False)
        CType(Me.GetResultsGrid(), System.ComponentModel.ISupportInitialize).EndInit()
        Me.GetDetailsTab().ResumeLayout(False)
        Me.GetAddressGroupBox().ResumeLayout(False)
        Me.GetAddressGroupBox().PerformLayout()
        Me.GetSummaryTabPage().ResumeLayout(False)
        Me.DetailsGroupBox().ResumeLayout(False)
        Me.DetailsGroupBox().PerformLayout()
        Me.GetFilterGroup().ResumeLayout(False)
        Me.GetFilterGroup().PerformLayout()
        CType(Me.MainGrid(), System.ComponentModel.ISupportInitialize).EndInit()
        Me.SecondTabPage().ResumeLayout(False)
        Me.SecondTabPage().PerformLayout()
        Me.GetNotesTabPage().ResumeLayout(False)
        Me.GetNotesTabPage().PerformLayout()
        Me.ThirdTabPage().ResumeLayout(False)
        CType(Me.SecondGrid(), System.ComponentModel.ISupportInitialize).EndInit()
        Me.FooterGroupBox().ResumeLayout(False)
        Me.FooterGroupBox().PerformLayout()
        CType(Me.InfoFlag(), System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
