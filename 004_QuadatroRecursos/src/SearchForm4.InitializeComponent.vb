' SearchForm4 had designer declarations but no InitializeComponent: this one creates
' every control the declarations and the code name, puts the tab pages in the main tab control
' and the other controls in a scrolling panel on the first page, and wires the handlers whose
' control the code shows (keys, save, new, print, the search box's lookup). The original layout is
' not in the sources; the other handlers of the pieces stay unwired.
Partial Public Class SearchForm4

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.SuspendLayout()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.TitleLabel.Name = "TitleLabel"
        Me.SubtitleLabel = New System.Windows.Forms.Label()
        Me.SubtitleLabel.Name = "SubtitleLabel"
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.StatusLabel.Name = "StatusLabel"
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.CodeLabel.Name = "CodeLabel"
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.DescriptionLabel.Name = "DescriptionLabel"
        Me.AmountLabel = New System.Windows.Forms.Label()
        Me.AmountLabel.Name = "AmountLabel"
        Me.QuantityLabel = New System.Windows.Forms.Label()
        Me.QuantityLabel.Name = "QuantityLabel"
        Me.ReferenceLabel = New System.Windows.Forms.Label()
        Me.ReferenceLabel.Name = "ReferenceLabel"
        Me.NoteLabel = New System.Windows.Forms.Label()
        Me.NoteLabel.Name = "NoteLabel"
        Me.DetailsGroup = New System.Windows.Forms.GroupBox()
        Me.DetailsGroup.Name = "DetailsGroup"
        Me.GeneralTab = New System.Windows.Forms.TabPage()
        Me.GeneralTab.Name = "GeneralTab"
        Me.ActiveCheckBox = New NORRARA.Visual.CheckBox()
        Me.ActiveCheckBox.Name = "ActiveCheckBox"
        Me.NameTextBox = New System.Windows.Forms.TextBox()
        Me.NameTextBox.Name = "NameTextBox"
        Me.AddressTextBox = New System.Windows.Forms.TextBox()
        Me.AddressTextBox.Name = "AddressTextBox"
        Me.PhoneTextBox = New System.Windows.Forms.TextBox()
        Me.PhoneTextBox.Name = "PhoneTextBox"
        Me.EmailTextBox = New System.Windows.Forms.TextBox()
        Me.EmailTextBox.Name = "EmailTextBox"
        Me.CityTextBox = New System.Windows.Forms.TextBox()
        Me.CityTextBox.Name = "CityTextBox"
        Me.ContactNoteTextBox = New System.Windows.Forms.TextBox()
        Me.ContactNoteTextBox.Name = "ContactNoteTextBox"
        Me.CountryCodeTextBox = New System.Windows.Forms.TextBox()
        Me.CountryCodeTextBox.Name = "CountryCodeTextBox"
        Me.CountryTextBox = New System.Windows.Forms.TextBox()
        Me.CountryTextBox.Name = "CountryTextBox"
        Me.ObservationTextBox = New System.Windows.Forms.TextBox()
        Me.ObservationTextBox.Name = "ObservationTextBox"
        Me.DocumentTextBox = New System.Windows.Forms.TextBox()
        Me.DocumentTextBox.Name = "DocumentTextBox"
        Me.RegisterTextBox = New System.Windows.Forms.TextBox()
        Me.RegisterTextBox.Name = "RegisterTextBox"
        Me.ContactTextBox = New System.Windows.Forms.TextBox()
        Me.ContactTextBox.Name = "ContactTextBox"
        Me.SearchTextBox = New NORRARA.Visual.TextBox()
        Me.SearchTextBox.Name = "SearchTextBox"
        Me.KeyTextBox = New NORRARA.Visual.TextBox()
        Me.KeyTextBox.Name = "KeyTextBox"
        Me.KeyLabel = New System.Windows.Forms.Label()
        Me.KeyLabel.Name = "KeyLabel"
        Me.OwnerLabel = New System.Windows.Forms.Label()
        Me.OwnerLabel.Name = "OwnerLabel"
        Me.DueDateLabel = New System.Windows.Forms.Label()
        Me.DueDateLabel.Name = "DueDateLabel"
        Me.StartDateLabel = New System.Windows.Forms.Label()
        Me.StartDateLabel.Name = "StartDateLabel"
        Me.EmailLabel = New System.Windows.Forms.Label()
        Me.EmailLabel.Name = "EmailLabel"
        Me.HelpLink = New NORRARA.Visual.LinkLabel()
        Me.HelpLink.Name = "HelpLink"
        Me.TotalLabel = New System.Windows.Forms.Label()
        Me.TotalLabel.Name = "TotalLabel"
        Me.BalanceLabel = New System.Windows.Forms.Label()
        Me.BalanceLabel.Name = "BalanceLabel"
        Me.ModifiedLabel = New System.Windows.Forms.Label()
        Me.ModifiedLabel.Name = "ModifiedLabel"
        Me.CreatedLabel = New System.Windows.Forms.Label()
        Me.CreatedLabel.Name = "CreatedLabel"
        Me.UserLabel = New System.Windows.Forms.Label()
        Me.UserLabel.Name = "UserLabel"
        Me.RegionLabel = New System.Windows.Forms.Label()
        Me.RegionLabel.Name = "RegionLabel"
        Me.LocationLabel = New System.Windows.Forms.Label()
        Me.LocationLabel.Name = "LocationLabel"
        Me.ItemsGroup = New System.Windows.Forms.GroupBox()
        Me.ItemsGroup.Name = "ItemsGroup"
        Me.DetailsTab = New System.Windows.Forms.TabPage()
        Me.DetailsTab.Name = "DetailsTab"
        Me.MainTabs = New System.Windows.Forms.TabControl()
        Me.MainTabs.Name = "MainTabs"
        Me.SearchKeyTextBox = New NORRARA.Visual.TextBox()
        Me.SearchKeyTextBox.Name = "SearchKeyTextBox"
        Me.FilterTextBox = New System.Windows.Forms.TextBox()
        Me.FilterTextBox.Name = "FilterTextBox"
        Me.QuickSearchTextBox = New System.Windows.Forms.TextBox()
        Me.QuickSearchTextBox.Name = "QuickSearchTextBox"
        Me.LookupTextBox = New NORRARA.Visual.TextBox()
        Me.LookupTextBox.Name = "LookupTextBox"
        Me.LookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.LookupButton.Name = "LookupButton"
        Me.FindButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.FindButton.Name = "FindButton"
        Me.ValueTextBox = New NORRARA.Visual.TextBox()
        Me.ValueTextBox.Name = "ValueTextBox"
        Me.OkButton = New System.Windows.Forms.Button()
        Me.OkButton.Name = "OkButton"
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.CloseButton.Name = "CloseButton"
        Me.SaveButton = New NORRARA.Visual.ButtonGravar()
        Me.SaveButton.Name = "SaveButton"
        Me.NewButton = New NORRARA.Visual.ButtonNovo()
        Me.NewButton.Name = "NewButton"
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir()
        Me.DeleteButton.Name = "DeleteButton"
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.FirstButton.Name = "FirstButton"
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior()
        Me.PreviousButton.Name = "PreviousButton"
        Me.NextButton = New NORRARA.Visual.ButtonProximo()
        Me.NextButton.Name = "NextButton"
        Me.LastButton = New NORRARA.Visual.ButtonUltimo()
        Me.LastButton.Name = "LastButton"
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.PrintButton.Name = "PrintButton"
        Me.PrintPreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.PrintPreviewButton.Name = "PrintPreviewButton"
        Me.LockButton = New NORRARA.Visual.ButtonBloquear()
        Me.LockButton.Name = "LockButton"
        Me.StatusFlag = New NORRARA.Visual.InfoFlag()
        Me.StatusFlag.Name = "StatusFlag"
        Me.FilterGroup = New System.Windows.Forms.GroupBox()
        Me.FilterGroup.Name = "FilterGroup"
        Me.DatePicker = New System.Windows.Forms.DateTimePicker()
        Me.DatePicker.Name = "DatePicker"
        Me.AmountTextBox = New NORRARA.Visual.TextBox()
        Me.AmountTextBox.Name = "AmountTextBox"
        Me.NotesTextBox = New NORRARA.Visual.TextBox()
        Me.NotesTextBox.Name = "NotesTextBox"
        Me.GroupBoxDates = New System.Windows.Forms.GroupBox()
        Me.GroupBoxDates.Name = "GroupBoxDates"
        Me.RadioToday = New System.Windows.Forms.RadioButton()
        Me.RadioToday.Name = "RadioToday"
        Me.RadioPeriod = New System.Windows.Forms.RadioButton()
        Me.RadioPeriod.Name = "RadioPeriod"
        Me.LabelPeriod = New System.Windows.Forms.Label()
        Me.LabelPeriod.Name = "LabelPeriod"
        Me.TextBoxPeriod = New System.Windows.Forms.TextBox()
        Me.TextBoxPeriod.Name = "TextBoxPeriod"
        Me.TextBoxCode = New NORRARA.Visual.TextBox()
        Me.TextBoxCode.Name = "TextBoxCode"
        Me.LinkClearCode = New NORRARA.Visual.LinkLabel()
        Me.LinkClearCode.Name = "LinkClearCode"
        Me.TextBoxName = New NORRARA.Visual.TextBox()
        Me.TextBoxName.Name = "TextBoxName"
        Me.LabelName = New System.Windows.Forms.Label()
        Me.LabelName.Name = "LabelName"
        Me.TextBoxCity = New System.Windows.Forms.TextBox()
        Me.TextBoxCity.Name = "TextBoxCity"
        Me.TextBoxCityCode = New NORRARA.Visual.TextBox()
        Me.TextBoxCityCode.Name = "TextBoxCityCode"
        Me.LinkClearCity = New NORRARA.Visual.LinkLabel()
        Me.LinkClearCity.Name = "LinkClearCity"
        Me.GridColumns = New NORRARA.Visual.FlexGrid()
        Me.GridColumns.Name = "GridColumns"
        Me.TextBoxFrom = New NORRARA.Visual.TextBox()
        Me.TextBoxFrom.Name = "TextBoxFrom"
        Me.TextBoxTo = New NORRARA.Visual.TextBox()
        Me.TextBoxTo.Name = "TextBoxTo"
        Me.TextBoxAmount = New NORRARA.Visual.TextBox()
        Me.TextBoxAmount.Name = "TextBoxAmount"
        Me.TextBoxSearch = New NORRARA.Visual.TextBox()
        Me.TextBoxSearch.Name = "TextBoxSearch"
        Me.SubtitleLabel2 = New System.Windows.Forms.Label()
        Me.SubtitleLabel2.Name = "SubtitleLabel2"
        Me.CaptionLabel = New System.Windows.Forms.Label()
        Me.CaptionLabel.Name = "CaptionLabel"
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Label114.Name = "Label114"
        Me.ResultsPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.ResultsPanel.Name = "ResultsPanel"
        Me.ExactMatchBox = New System.Windows.Forms.CheckBox()
        Me.ExactMatchBox.Name = "ExactMatchBox"
        Me.ActiveOnlyBox = New NORRARA.Visual.CheckBox()
        Me.ActiveOnlyBox.Name = "ActiveOnlyBox"
        Me.IncludeInactiveBox = New System.Windows.Forms.CheckBox()
        Me.IncludeInactiveBox.Name = "IncludeInactiveBox"
        Me.FilterLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.FilterLayout.Name = "FilterLayout"
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.ApplyButton.Name = "ApplyButton"
        Me.CodeTextBox = New System.Windows.Forms.TextBox()
        Me.CodeTextBox.Name = "CodeTextBox"
        Me.ClearButton = New System.Windows.Forms.Button()
        Me.ClearButton.Name = "ClearButton"
        Me.HelpLink2 = New NORRARA.Visual.LinkLabel()
        Me.HelpLink2.Name = "HelpLink2"
        Me.OptionsGroup = New System.Windows.Forms.GroupBox()
        Me.OptionsGroup.Name = "OptionsGroup"
        Me.SearchButton = New System.Windows.Forms.Button()
        Me.SearchButton.Name = "SearchButton"
        Me.ResetLink = New NORRARA.Visual.LinkLabel()
        Me.ResetLink.Name = "ResetLink"
        Me.QuickSearchButton2 = New NORRARA.Visual.ButtonPesqRapida()
        Me.QuickSearchButton2.Name = "QuickSearchButton2"
        Me.ManageLink = New NORRARA.Visual.LinkLabel()
        Me.ManageLink.Name = "ManageLink"
        Me.CategoryCombo = New System.Windows.Forms.ComboBox()
        Me.CategoryCombo.Name = "CategoryCombo"
        Me.CategoryLabel = New System.Windows.Forms.Label()
        Me.CategoryLabel.Name = "CategoryLabel"
        Me.CodeFilterBox = New NORRARA.Visual.TextBox()
        Me.CodeFilterBox.Name = "CodeFilterBox"
        Me.DescriptionBox = New NORRARA.Visual.TextBox()
        Me.DescriptionBox.Name = "DescriptionBox"
        Me.DescriptionCaptionLabel = New System.Windows.Forms.Label()
        Me.DescriptionCaptionLabel.Name = "DescriptionCaptionLabel"
        Me.ResultsTab = New System.Windows.Forms.TabPage()
        Me.ResultsTab.Name = "ResultsTab"
        Me.ResultsGroup = New System.Windows.Forms.GroupBox()
        Me.ResultsGroup.Name = "ResultsGroup"
        Me.ResultsLabel = New System.Windows.Forms.Label()
        Me.ResultsLabel.Name = "ResultsLabel"
        Me.SelectAllBox = New NORRARA.Visual.CheckBox()
        Me.SelectAllBox.Name = "SelectAllBox"
        Me.ShowHiddenBox = New NORRARA.Visual.CheckBox()
        Me.ShowHiddenBox.Name = "ShowHiddenBox"
        Me.ExportButton = New System.Windows.Forms.Button()
        Me.ExportButton.Name = "ExportButton"
        Me.FastSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.FastSearchButton.Name = "FastSearchButton"
        Me.SortCombo = New System.Windows.Forms.ComboBox()
        Me.SortCombo.Name = "SortCombo"
        Me.ResultGrid = New NORRARA.Visual.FlexGrid()
        Me.ResultGrid.Name = "ResultGrid"
        Me.SupportLink2 = New NORRARA.Visual.LinkLabel()
        Me.SupportLink2.Name = "SupportLink2"
        Me.SortLabel = New System.Windows.Forms.Label()
        Me.SortLabel.Name = "SortLabel"
        Me.PageSizeTextBox = New System.Windows.Forms.TextBox()
        Me.PageSizeTextBox.Name = "PageSizeTextBox"
        Me.PageSizeCombo = New System.Windows.Forms.ComboBox()
        Me.PageSizeCombo.Name = "PageSizeCombo"
        Me.PageSizeLabel = New System.Windows.Forms.Label()
        Me.PageSizeLabel.Name = "PageSizeLabel"
        Me.GridInfoLabel = New System.Windows.Forms.Label()
        Me.GridInfoLabel.Name = "GridInfoLabel"
        Me.DelayedSearchBox = New NORRARA.Visual.TextBox()
        Me.DelayedSearchBox.Name = "DelayedSearchBox"
        Me.DelayedSearchLabel = New System.Windows.Forms.Label()
        Me.DelayedSearchLabel.Name = "DelayedSearchLabel"
        Me.CompactSearchBox = New NORRARA.Visual.TextBox()
        Me.CompactSearchBox.Name = "CompactSearchBox"
        Me.CompactSearchLabel = New System.Windows.Forms.Label()
        Me.CompactSearchLabel.Name = "CompactSearchLabel"
        Me.RowLimitBox = New System.Windows.Forms.TextBox()
        Me.RowLimitBox.Name = "RowLimitBox"
        Me.RowLimitLabel = New System.Windows.Forms.Label()
        Me.RowLimitLabel.Name = "RowLimitLabel"
        Me.RefreshCheck = New System.Windows.Forms.CheckBox()
        Me.RefreshCheck.Name = "RefreshCheck"
        Me.ModeGroup = New System.Windows.Forms.GroupBox()
        Me.ModeGroup.Name = "ModeGroup"
        Me.ModeRadioA = New System.Windows.Forms.RadioButton()
        Me.ModeRadioA.Name = "ModeRadioA"
        Me.ModeRadioB = New System.Windows.Forms.RadioButton()
        Me.ModeRadioB.Name = "ModeRadioB"
        Me.ModeLabel = New System.Windows.Forms.Label()
        Me.ModeLabel.Name = "ModeLabel"
        Me.FooterTextBox = New NORRARA.Visual.TextBox()
        Me.FooterTextBox.Name = "FooterTextBox"
        Me.FooterLabel = New System.Windows.Forms.Label()
        Me.FooterLabel.Name = "FooterLabel"
        Me.FooterCheck = New NORRARA.Visual.CheckBox()
        Me.FooterCheck.Name = "FooterCheck"
        Me.ReadOnlyTextBox = New System.Windows.Forms.TextBox()
        Me.ReadOnlyTextBox.Name = "ReadOnlyTextBox"
        Me._subjectTextBox = New NORRARA.Visual.TextBox()
        Me._subjectTextBox.Name = "_subjectTextBox"
        Me._cbDivTipoImovel = New System.Windows.Forms.ComboBox()
        Me._cbDivTipoImovel.Name = "_cbDivTipoImovel"
        Me._txtDivTotCotaCaixaDagua = New NORRARA.Visual.TextBox()
        Me._txtDivTotCotaCaixaDagua.Name = "_txtDivTotCotaCaixaDagua"
        Me._ibgeCodeTextBox = New NORRARA.Visual.TextBox()
        Me._ibgeCodeTextBox.Name = "_ibgeCodeTextBox"
        Me._additionalTextBox = New NORRARA.Visual.TextBox()
        Me._additionalTextBox.Name = "_additionalTextBox"
        Me._priceTableComboBox = New System.Windows.Forms.ComboBox()
        Me._priceTableComboBox.Name = "_priceTableComboBox"
        Me._serviceTypeTextBox = New NORRARA.Visual.TextBox()
        Me._serviceTypeTextBox.Name = "_serviceTypeTextBox"
        Me._filterComboBox = New System.Windows.Forms.ComboBox()
        Me._filterComboBox.Name = "_filterComboBox"
        Me._codeLookupTextBox = New NORRARA.Visual.TextBox()
        Me._codeLookupTextBox.Name = "_codeLookupTextBox"
        Me._dtDataV = New System.Windows.Forms.DateTimePicker()
        Me._dtDataV.Name = "_dtDataV"
        Me._originTextBox = New NORRARA.Visual.TextBox()
        Me._originTextBox.Name = "_originTextBox"
        Me._autoFillCheckBox = New NORRARA.Visual.CheckBox()
        Me._autoFillCheckBox.Name = "_autoFillCheckBox"
        Me._codeSelector = New NORRARA.Visual.TextBox()
        Me._codeSelector.Name = "_codeSelector"
        Me._fieldTextBox1 = New NORRARA.Visual.TextBox()
        Me._fieldTextBox1.Name = "_fieldTextBox1"
        Me._fieldTextBox2 = New NORRARA.Visual.TextBox()
        Me._fieldTextBox2.Name = "_fieldTextBox2"
        Me._fieldTextBox3 = New NORRARA.Visual.TextBox()
        Me._fieldTextBox3.Name = "_fieldTextBox3"
        Me._fieldTextBox4 = New NORRARA.Visual.TextBox()
        Me._fieldTextBox4.Name = "_fieldTextBox4"
        Me._fieldTextBox5 = New NORRARA.Visual.TextBox()
        Me._fieldTextBox5.Name = "_fieldTextBox5"
        Me._fieldTextBox6 = New NORRARA.Visual.TextBox()
        Me._fieldTextBox6.Name = "_fieldTextBox6"
        Me._fieldTextBox7 = New NORRARA.Visual.TextBox()
        Me._fieldTextBox7.Name = "_fieldTextBox7"
        Me._fieldTextBox8 = New NORRARA.Visual.TextBox()
        Me._fieldTextBox8.Name = "_fieldTextBox8"
        Me._fieldTextBox9 = New NORRARA.Visual.TextBox()
        Me._fieldTextBox9.Name = "_fieldTextBox9"
        Me._freightTypeCombo = New System.Windows.Forms.ComboBox()
        Me._freightTypeCombo.Name = "_freightTypeCombo"
        Me._deliveryDatePicker = New System.Windows.Forms.DateTimePicker()
        Me._deliveryDatePicker.Name = "_deliveryDatePicker"
        Me._fieldTextBox10 = New NORRARA.Visual.TextBox()
        Me._fieldTextBox10.Name = "_fieldTextBox10"
        Me._fieldTextBox11 = New NORRARA.Visual.TextBox()
        Me._fieldTextBox11.Name = "_fieldTextBox11"
        Me._fieldTextBox19 = New NORRARA.Visual.TextBox()
        Me._fieldTextBox19.Name = "_fieldTextBox19"
        Me._panelToggleCheck = New NORRARA.Visual.CheckBox()
        Me._panelToggleCheck.Name = "_panelToggleCheck"
        Me._fieldTextBox12 = New NORRARA.Visual.TextBox()
        Me._fieldTextBox12.Name = "_fieldTextBox12"
        Me._optionCheck1 = New NORRARA.Visual.CheckBox()
        Me._optionCheck1.Name = "_optionCheck1"
        Me._blankEntryCheck = New NORRARA.Visual.CheckBox()
        Me._blankEntryCheck.Name = "_blankEntryCheck"
        Me._dateEnabledCheck = New NORRARA.Visual.CheckBox()
        Me._dateEnabledCheck.Name = "_dateEnabledCheck"
        Me._nameTextBox2 = New NORRARA.Visual.TextBox()
        Me._nameTextBox2.Name = "_nameTextBox2"
        Me._fieldTextBox13 = New NORRARA.Visual.TextBox()
        Me._fieldTextBox13.Name = "_fieldTextBox13"
        Me._fieldTextBox14 = New NORRARA.Visual.TextBox()
        Me._fieldTextBox14.Name = "_fieldTextBox14"
        Me._fieldTextBox15 = New NORRARA.Visual.TextBox()
        Me._fieldTextBox15.Name = "_fieldTextBox15"
        Me._fieldTextBox16 = New NORRARA.Visual.TextBox()
        Me._fieldTextBox16.Name = "_fieldTextBox16"
        Me._fieldTextBox17 = New NORRARA.Visual.TextBox()
        Me._fieldTextBox17.Name = "_fieldTextBox17"
        Me._fieldTextBox18 = New NORRARA.Visual.TextBox()
        Me._fieldTextBox18.Name = "_fieldTextBox18"
        Me._seriesCombo = New System.Windows.Forms.ComboBox()
        Me._seriesCombo.Name = "_seriesCombo"
        Me._seriesCheck = New NORRARA.Visual.CheckBox()
        Me._seriesCheck.Name = "_seriesCheck"
        Me._kindTextBox = New NORRARA.Visual.TextBox()
        Me._kindTextBox.Name = "_kindTextBox"
        Me._clearControlButton = New System.Windows.Forms.Button()
        Me._clearControlButton.Name = "_clearControlButton"
        Me._typeIcon = New System.Windows.Forms.PictureBox()
        Me._typeIcon.Name = "_typeIcon"
        Me._subTypeCombo = New System.Windows.Forms.ComboBox()
        Me._subTypeCombo.Name = "_subTypeCombo"
        Me._subTypeLabel = New System.Windows.Forms.Label()
        Me._subTypeLabel.Name = "_subTypeLabel"
        Me._disabledTextBox = New NORRARA.Visual.TextBox()
        Me._disabledTextBox.Name = "_disabledTextBox"
        Me._districtTextBox = New NORRARA.Visual.TextBox()
        Me._districtTextBox.Name = "_districtTextBox"
        Me._statusTextBox = New NORRARA.Visual.TextBox()
        Me._statusTextBox.Name = "_statusTextBox"
        Me._accountTextBox = New NORRARA.Visual.TextBox()
        Me._accountTextBox.Name = "_accountTextBox"
        Me._kindLabel = New System.Windows.Forms.Label()
        Me._kindLabel.Name = "_kindLabel"
        Me._personTypeTextBox = New NORRARA.Visual.TextBox()
        Me._personTypeTextBox.Name = "_personTypeTextBox"
        Me._registrationTextBox = New NORRARA.Visual.TextBox()
        Me._registrationTextBox.Name = "_registrationTextBox"
        Me._relatedNameTextBox = New NORRARA.Visual.TextBox()
        Me._relatedNameTextBox.Name = "_relatedNameTextBox"
        Me._operationCodeBox = New NORRARA.Visual.TextBox()
        Me._operationCodeBox.Name = "_operationCodeBox"
        Me._promoMarkupBox = New NORRARA.Visual.TextBox()
        Me._promoMarkupBox.Name = "_promoMarkupBox"
        Me._surchargeCodeBox = New NORRARA.Visual.TextBox()
        Me._surchargeCodeBox.Name = "_surchargeCodeBox"
        Me._extraChargeBox = New NORRARA.Visual.TextBox()
        Me._extraChargeBox.Name = "_extraChargeBox"
        Me._otherDiscountsBox = New NORRARA.Visual.TextBox()
        Me._otherDiscountsBox.Name = "_otherDiscountsBox"
        Me._discountTextBox = New NORRARA.Visual.TextBox()
        Me._discountTextBox.Name = "_discountTextBox"
        Me._cashTextBox = New NORRARA.Visual.TextBox()
        Me._cashTextBox.Name = "_cashTextBox"
        Me._targetCodeBox = New NORRARA.Visual.TextBox()
        Me._targetCodeBox.Name = "_targetCodeBox"
        Me._planTextBox = New NORRARA.Visual.TextBox()
        Me._planTextBox.Name = "_planTextBox"
        Me._scheduleCheckBox = New NORRARA.Visual.CheckBox()
        Me._scheduleCheckBox.Name = "_scheduleCheckBox"
        Me._groupCodeTextBox = New NORRARA.Visual.TextBox()
        Me._groupCodeTextBox.Name = "_groupCodeTextBox"
        Me._categoryTextBox = New NORRARA.Visual.TextBox()
        Me._categoryTextBox.Name = "_categoryTextBox"
        Me._typeTextBox = New NORRARA.Visual.TextBox()
        Me._typeTextBox.Name = "_typeTextBox"
        Me._ckCalculosImportacao = New NORRARA.Visual.CheckBox()
        Me._ckCalculosImportacao.Name = "_ckCalculosImportacao"
        Me._cbPrecoCompra = New System.Windows.Forms.ComboBox()
        Me._cbPrecoCompra.Name = "_cbPrecoCompra"
        Me._txtNumeroDI = New NORRARA.Visual.TextBox()
        Me._txtNumeroDI.Name = "_txtNumeroDI"
        Me._stateCodeTextBox = New NORRARA.Visual.TextBox()
        Me._stateCodeTextBox.Name = "_stateCodeTextBox"
        Me._operationTypeTextBox = New NORRARA.Visual.TextBox()
        Me._operationTypeTextBox.Name = "_operationTypeTextBox"
        Me._checkBoxSales = New NORRARA.Visual.CheckBox()
        Me._checkBoxSales.Name = "_checkBoxSales"
        Me._checkBoxCosts = New NORRARA.Visual.CheckBox()
        Me._checkBoxCosts.Name = "_checkBoxCosts"
        Me._checkBoxTaxes = New NORRARA.Visual.CheckBox()
        Me._checkBoxTaxes.Name = "_checkBoxTaxes"
        Me._checkBoxStock = New NORRARA.Visual.CheckBox()
        Me._checkBoxStock.Name = "_checkBoxStock"
        Me._checkBoxBalance = New NORRARA.Visual.CheckBox()
        Me._checkBoxBalance.Name = "_checkBoxBalance"
        Me._checkBoxDate = New NORRARA.Visual.CheckBox()
        Me._checkBoxDate.Name = "_checkBoxDate"
        Me._branchTextBox = New NORRARA.Visual.TextBox()
        Me._branchTextBox.Name = "_branchTextBox"
        Me._parentKeyTextBox = New NORRARA.Visual.TextBox()
        Me._parentKeyTextBox.Name = "_parentKeyTextBox"
        Me._itemsCheckBox = New NORRARA.Visual.CheckBox()
        Me._itemsCheckBox.Name = "_itemsCheckBox"
        Me._documentTypeTextBox = New NORRARA.Visual.TextBox()
        Me._documentTypeTextBox.Name = "_documentTypeTextBox"
        Me._compactCodeBox = New NORRARA.Visual.TextBox()
        Me._compactCodeBox.Name = "_compactCodeBox"
        Me._pn_Acao = New NORRARA.Visual.TextBox()
        Me._pn_Acao.Name = "_pn_Acao"
        Me._extraChargeTextBox = New NORRARA.Visual.TextBox()
        Me._extraChargeTextBox.Name = "_extraChargeTextBox"
        Me._freightTextBox = New NORRARA.Visual.TextBox()
        Me._freightTextBox.Name = "_freightTextBox"
        Me._operationTextBox = New NORRARA.Visual.TextBox()
        Me._operationTextBox.Name = "_operationTextBox"
        Me._calculateButton = New System.Windows.Forms.Button()
        Me._calculateButton.Name = "_calculateButton"
        Me._discountCodeBox = New NORRARA.Visual.TextBox()
        Me._discountCodeBox.Name = "_discountCodeBox"
        Me._discountValueBox = New NORRARA.Visual.TextBox()
        Me._discountValueBox.Name = "_discountValueBox"
        Me._labelOrder = New NORRARA.Visual.TextBox()
        Me._labelOrder.Name = "_labelOrder"
        Me._linkModeCheckBox = New NORRARA.Visual.CheckBox()
        Me._linkModeCheckBox.Name = "_linkModeCheckBox"
        Me._cityNameTextBox = New NORRARA.Visual.TextBox()
        Me._cityNameTextBox.Name = "_cityNameTextBox"
        Me._stateTextBox = New NORRARA.Visual.TextBox()
        Me._stateTextBox.Name = "_stateTextBox"
        Me._postalCodeTextBox = New NORRARA.Visual.TextBox()
        Me._postalCodeTextBox.Name = "_postalCodeTextBox"
        Me._receiverNameTextBox = New NORRARA.Visual.TextBox()
        Me._receiverNameTextBox.Name = "_receiverNameTextBox"
        Me._cfopTextBox = New NORRARA.Visual.TextBox()
        Me._cfopTextBox.Name = "_cfopTextBox"
        Me._transportTextBox1 = New NORRARA.Visual.TextBox()
        Me._transportTextBox1.Name = "_transportTextBox1"
        Me._carrierDocumentTextBox = New NORRARA.Visual.TextBox()
        Me._carrierDocumentTextBox.Name = "_carrierDocumentTextBox"
        Me._transportTextBox2 = New NORRARA.Visual.TextBox()
        Me._transportTextBox2.Name = "_transportTextBox2"
        Me._transportTextBox3 = New NORRARA.Visual.TextBox()
        Me._transportTextBox3.Name = "_transportTextBox3"
        Me._transportTextBox4 = New NORRARA.Visual.TextBox()
        Me._transportTextBox4.Name = "_transportTextBox4"
        Me._otherCostsTextBox = New NORRARA.Visual.TextBox()
        Me._otherCostsTextBox.Name = "_otherCostsTextBox"
        Me._icmsTaxTextBox = New NORRARA.Visual.TextBox()
        Me._icmsTaxTextBox.Name = "_icmsTaxTextBox"
        Me._invoiceNumberTextBox = New NORRARA.Visual.TextBox()
        Me._invoiceNumberTextBox.Name = "_invoiceNumberTextBox"
        Me._cboFormPag = New NORRARA.Visual.TextBox()
        Me._cboFormPag.Name = "_cboFormPag"
        Me._chkDivTot = New NORRARA.Visual.CheckBox()
        Me._chkDivTot.Name = "_chkDivTot"
        Me._reserveCodeTextBox = New NORRARA.Visual.TextBox()
        Me._reserveCodeTextBox.Name = "_reserveCodeTextBox"
        Me._closedCheckBox = New NORRARA.Visual.CheckBox()
        Me._closedCheckBox.Name = "_closedCheckBox"
        Me._baseCodeTextBox = New NORRARA.Visual.TextBox()
        Me._baseCodeTextBox.Name = "_baseCodeTextBox"
        Me._commentsTextBox = New NORRARA.Visual.TextBox()
        Me._commentsTextBox.Name = "_commentsTextBox"
        Me._extraPercentTextBox = New NORRARA.Visual.TextBox()
        Me._extraPercentTextBox.Name = "_extraPercentTextBox"
        Me._dateKeyTextBox = New NORRARA.Visual.TextBox()
        Me._dateKeyTextBox.Name = "_dateKeyTextBox"
        Me._sequenceTextBox = New NORRARA.Visual.TextBox()
        Me._sequenceTextBox.Name = "_sequenceTextBox"
        Me._useDateCheckBox = New NORRARA.Visual.CheckBox()
        Me._useDateCheckBox.Name = "_useDateCheckBox"
        Me._comboKind = New System.Windows.Forms.ComboBox()
        Me._comboKind.Name = "_comboKind"
        Me._comboDateType = New System.Windows.Forms.ComboBox()
        Me._comboDateType.Name = "_comboDateType"
        Me._valueLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me._valueLookupButton.Name = "_valueLookupButton"
        Me._supportLink = New NORRARA.Visual.LinkLabel()
        Me._supportLink.Name = "_supportLink"
        Me._notesLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me._notesLookupButton.Name = "_notesLookupButton"
        Me._searchClearLink = New NORRARA.Visual.LinkLabel()
        Me._searchClearLink.Name = "_searchClearLink"
        Me._extraValueTextBox1 = New NORRARA.Visual.TextBox()
        Me._extraValueTextBox1.Name = "_extraValueTextBox1"
        Me._extraValueTextBox2 = New NORRARA.Visual.TextBox()
        Me._extraValueTextBox2.Name = "_extraValueTextBox2"
        Me._extraValueTextBox3 = New NORRARA.Visual.TextBox()
        Me._extraValueTextBox3.Name = "_extraValueTextBox3"
        Me._extraValueTextBox4 = New NORRARA.Visual.TextBox()
        Me._extraValueTextBox4.Name = "_extraValueTextBox4"
        Me._browseButton = New System.Windows.Forms.Button()
        Me._browseButton.Name = "_browseButton"
        Me._browseTextBox = New NORRARA.Visual.TextBox()
        Me._browseTextBox.Name = "_browseTextBox"
        Me._codeLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me._codeLookupButton.Name = "_codeLookupButton"
        Me._salesColumnsCheck = New NORRARA.Visual.CheckBox()
        Me._salesColumnsCheck.Name = "_salesColumnsCheck"
        Me._costColumnsCheck = New NORRARA.Visual.CheckBox()
        Me._costColumnsCheck.Name = "_costColumnsCheck"
        Me._balanceColumnsCheck = New NORRARA.Visual.CheckBox()
        Me._balanceColumnsCheck.Name = "_balanceColumnsCheck"
        Me._countryNameTextBox = New NORRARA.Visual.TextBox()
        Me._countryNameTextBox.Name = "_countryNameTextBox"
        Me._keepValueCheckBox = New NORRARA.Visual.CheckBox()
        Me._keepValueCheckBox.Name = "_keepValueCheckBox"
        Me._tbValorPAGO = New NORRARA.Visual.TextBox()
        Me._tbValorPAGO.Name = "_tbValorPAGO"
        Me._tbNFiscalControle = New NORRARA.Visual.TextBox()
        Me._tbNFiscalControle.Name = "_tbNFiscalControle"
        Me._tbNFiscalCPFCNPJ = New NORRARA.Visual.TextBox()
        Me._tbNFiscalCPFCNPJ.Name = "_tbNFiscalCPFCNPJ"
        Me._lbSelecionarPF = New NORRARA.Visual.TextBox()
        Me._lbSelecionarPF.Name = "_lbSelecionarPF"
        Me._cbNotaFiscal = New NORRARA.Visual.CheckBox()
        Me._cbNotaFiscal.Name = "_cbNotaFiscal"
        Me._compactLimitBox = New NORRARA.Visual.TextBox()
        Me._compactLimitBox.Name = "_compactLimitBox"
        Me._typeCombo = New System.Windows.Forms.ComboBox()
        Me._typeCombo.Name = "_typeCombo"
        Me._tbValorPgtoTerceiros = New NORRARA.Visual.TextBox()
        Me._tbValorPgtoTerceiros.Name = "_tbValorPgtoTerceiros"
        Me.StandardTextBox1 = New System.Windows.Forms.TextBox()
        Me.StandardTextBox1.Name = "StandardTextBox1"
        Me.StandardTextBox2 = New System.Windows.Forms.TextBox()
        Me.StandardTextBox2.Name = "StandardTextBox2"
        Me.StandardTextBox3 = New System.Windows.Forms.TextBox()
        Me.StandardTextBox3.Name = "StandardTextBox3"
        Me.StandardTextBox4 = New System.Windows.Forms.TextBox()
        Me.StandardTextBox4.Name = "StandardTextBox4"
        Me.StandardTextBox5 = New System.Windows.Forms.TextBox()
        Me.StandardTextBox5.Name = "StandardTextBox5"
        Me.StandardTextBox6 = New System.Windows.Forms.TextBox()
        Me.StandardTextBox6.Name = "StandardTextBox6"
        Me.VisualTextBox1 = New NORRARA.Visual.TextBox()
        Me.VisualTextBox1.Name = "VisualTextBox1"
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.QuickSearchButton.Name = "QuickSearchButton"
        Me.StandardTextBox7 = New System.Windows.Forms.TextBox()
        Me.StandardTextBox7.Name = "StandardTextBox7"
        Me.VisualTextBox2 = New NORRARA.Visual.TextBox()
        Me.VisualTextBox2.Name = "VisualTextBox2"
        Me.VisualTextBox3 = New NORRARA.Visual.TextBox()
        Me.VisualTextBox3.Name = "VisualTextBox3"
        Me.VisualTextBox4 = New NORRARA.Visual.TextBox()
        Me.VisualTextBox4.Name = "VisualTextBox4"
        Me.VisualTextBox5 = New NORRARA.Visual.TextBox()
        Me.VisualTextBox5.Name = "VisualTextBox5"
        Me.VisualTextBox6 = New NORRARA.Visual.TextBox()
        Me.VisualTextBox6.Name = "VisualTextBox6"
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DatePicker1 = New NORRARA.Visual.DatePicker()
        Me.DatePicker1.Name = "DatePicker1"
        Me.VisualTextBox7 = New NORRARA.Visual.TextBox()
        Me.VisualTextBox7.Name = "VisualTextBox7"
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label1.Name = "Label1"
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label2.Name = "Label2"
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label3.Name = "Label3"
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label4.Name = "Label4"
        Me.VisualLinkLabel1 = New NORRARA.Visual.LinkLabel()
        Me.VisualLinkLabel1.Name = "VisualLinkLabel1"
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label5.Name = "Label5"
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label6.Name = "Label6"
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label7.Name = "Label7"
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label8.Name = "Label8"
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label9.Name = "Label9"
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label10.Name = "Label10"
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label11.Name = "Label11"
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label12.Name = "Label12"
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label13.Name = "Label13"
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label14.Name = "Label14"
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label15.Name = "Label15"
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label16.Name = "Label16"
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label17.Name = "Label17"
        Me.VisualLinkLabel2 = New NORRARA.Visual.LinkLabel()
        Me.VisualLinkLabel2.Name = "VisualLinkLabel2"
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label18.Name = "Label18"
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label19.Name = "Label19"
        Me.VisualLinkLabel3 = New NORRARA.Visual.LinkLabel()
        Me.VisualLinkLabel3.Name = "VisualLinkLabel3"
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage1.Name = "TabPage1"
        Me.VisualCheckBox1 = New NORRARA.Visual.CheckBox()
        Me.VisualCheckBox1.Name = "VisualCheckBox1"
        Me.VisualTextBox8 = New NORRARA.Visual.TextBox()
        Me.VisualTextBox8.Name = "VisualTextBox8"
        Me.VisualTextBox9 = New NORRARA.Visual.TextBox()
        Me.VisualTextBox9.Name = "VisualTextBox9"
        Me.VisualCheckBox2 = New NORRARA.Visual.CheckBox()
        Me.VisualCheckBox2.Name = "VisualCheckBox2"
        Me.VisualTextBox10 = New NORRARA.Visual.TextBox()
        Me.VisualTextBox10.Name = "VisualTextBox10"
        Me.VisualTextBox11 = New NORRARA.Visual.TextBox()
        Me.VisualTextBox11.Name = "VisualTextBox11"
        Me.VisualTextBox12 = New NORRARA.Visual.TextBox()
        Me.VisualTextBox12.Name = "VisualTextBox12"
        Me.VisualTextBox13 = New NORRARA.Visual.TextBox()
        Me.VisualTextBox13.Name = "VisualTextBox13"
        Me.VisualTextBox14 = New NORRARA.Visual.TextBox()
        Me.VisualTextBox14.Name = "VisualTextBox14"
        Me.VisualTextBox15 = New NORRARA.Visual.TextBox()
        Me.VisualTextBox15.Name = "VisualTextBox15"
        Me.VisualTextBox16 = New NORRARA.Visual.TextBox()
        Me.VisualTextBox16.Name = "VisualTextBox16"
        Me.VisualTextBox17 = New NORRARA.Visual.TextBox()
        Me.VisualTextBox17.Name = "VisualTextBox17"
        Me.VisualTextBox18 = New NORRARA.Visual.TextBox()
        Me.VisualTextBox18.Name = "VisualTextBox18"
        Me.VisualTextBox19 = New NORRARA.Visual.TextBox()
        Me.VisualTextBox19.Name = "VisualTextBox19"
        Me.VisualTextBox20 = New NORRARA.Visual.TextBox()
        Me.VisualTextBox20.Name = "VisualTextBox20"
        Me.VisualTextBox21 = New NORRARA.Visual.TextBox()
        Me.VisualTextBox21.Name = "VisualTextBox21"
        Me.VisualTextBox22 = New NORRARA.Visual.TextBox()
        Me.VisualTextBox22.Name = "VisualTextBox22"
        Me.VisualTextBox23 = New NORRARA.Visual.TextBox()
        Me.VisualTextBox23.Name = "VisualTextBox23"
        Me.VisualTextBox24 = New NORRARA.Visual.TextBox()
        Me.VisualTextBox24.Name = "VisualTextBox24"
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label20.Name = "Label20"
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label21.Name = "Label21"
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label22.Name = "Label22"
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label23.Name = "Label23"
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label24.Name = "Label24"
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label25.Name = "Label25"
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label26.Name = "Label26"
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label27.Name = "Label27"
        Me.descriptionTextBox = New System.Windows.Forms.TextBox()
        Me.descriptionTextBox.Name = "descriptionTextBox"
        Me.noteTextBox = New System.Windows.Forms.TextBox()
        Me.noteTextBox.Name = "noteTextBox"
        Me.statusComboBox = New System.Windows.Forms.ComboBox()
        Me.statusComboBox.Name = "statusComboBox"
        Me.flagOneCheckBox = New NORRARA.Visual.CheckBox()
        Me.flagOneCheckBox.Name = "flagOneCheckBox"
        Me.flagTwoCheckBox = New NORRARA.Visual.CheckBox()
        Me.flagTwoCheckBox.Name = "flagTwoCheckBox"
        Me.flagThreeCheckBox = New NORRARA.Visual.CheckBox()
        Me.flagThreeCheckBox.Name = "flagThreeCheckBox"
        Me.flagFourCheckBox = New NORRARA.Visual.CheckBox()
        Me.flagFourCheckBox.Name = "flagFourCheckBox"
        Me.flagFiveCheckBox = New NORRARA.Visual.CheckBox()
        Me.flagFiveCheckBox.Name = "flagFiveCheckBox"
        Me.flagSixCheckBox = New NORRARA.Visual.CheckBox()
        Me.flagSixCheckBox.Name = "flagSixCheckBox"
        Me.searchLabel = New System.Windows.Forms.Label()
        Me.searchLabel.Name = "searchLabel"
        Me.searchGroupBox = New System.Windows.Forms.GroupBox()
        Me.searchGroupBox.Name = "searchGroupBox"
        Me.searchTab = New System.Windows.Forms.TabPage()
        Me.searchTab.Name = "searchTab"
        Me.includeClosedCheckBox = New NORRARA.Visual.CheckBox()
        Me.includeClosedCheckBox.Name = "includeClosedCheckBox"
        Me.categoryComboBox = New System.Windows.Forms.ComboBox()
        Me.categoryComboBox.Name = "categoryComboBox"
        Me.ownerTextBox = New System.Windows.Forms.TextBox()
        Me.ownerTextBox.Name = "ownerTextBox"
        Me.ownerSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ownerSearchButton.Name = "ownerSearchButton"
        Me.categorySearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.categorySearchButton.Name = "categorySearchButton"
        Me.startCodeTextBox = New NORRARA.Visual.TextBox()
        Me.startCodeTextBox.Name = "startCodeTextBox"
        Me.startNameTextBox = New System.Windows.Forms.TextBox()
        Me.startNameTextBox.Name = "startNameTextBox"
        Me.startDateTextBox = New System.Windows.Forms.TextBox()
        Me.startDateTextBox.Name = "startDateTextBox"
        Me.endCodeTextBox = New System.Windows.Forms.TextBox()
        Me.endCodeTextBox.Name = "endCodeTextBox"
        Me.endNameTextBox = New System.Windows.Forms.TextBox()
        Me.endNameTextBox.Name = "endNameTextBox"
        Me.endDateTextBox = New System.Windows.Forms.TextBox()
        Me.endDateTextBox.Name = "endDateTextBox"
        Me.amountFromTextBox = New System.Windows.Forms.TextBox()
        Me.amountFromTextBox.Name = "amountFromTextBox"
        Me.amountToTextBox = New System.Windows.Forms.TextBox()
        Me.amountToTextBox.Name = "amountToTextBox"
        Me.taxFromTextBox = New System.Windows.Forms.TextBox()
        Me.taxFromTextBox.Name = "taxFromTextBox"
        Me.taxToTextBox = New System.Windows.Forms.TextBox()
        Me.taxToTextBox.Name = "taxToTextBox"
        Me.quantityFromTextBox = New System.Windows.Forms.TextBox()
        Me.quantityFromTextBox.Name = "quantityFromTextBox"
        Me.quantityToTextBox = New System.Windows.Forms.TextBox()
        Me.quantityToTextBox.Name = "quantityToTextBox"
        Me.weightFromTextBox = New System.Windows.Forms.TextBox()
        Me.weightFromTextBox.Name = "weightFromTextBox"
        Me.weightToTextBox = New System.Windows.Forms.TextBox()
        Me.weightToTextBox.Name = "weightToTextBox"
        Me.referenceTextBox = New NORRARA.Visual.TextBox()
        Me.referenceTextBox.Name = "referenceTextBox"
        Me.referenceSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.referenceSearchButton.Name = "referenceSearchButton"
        Me.referenceNoteTextBox = New System.Windows.Forms.TextBox()
        Me.referenceNoteTextBox.Name = "referenceNoteTextBox"
        Me.regionTextBox = New NORRARA.Visual.TextBox()
        Me.regionTextBox.Name = "regionTextBox"
        Me.zipTextBox = New NORRARA.Visual.TextBox()
        Me.zipTextBox.Name = "zipTextBox"
        Me.issueDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.issueDatePicker.Name = "issueDatePicker"
        Me.dueDatePicker = New NORRARA.Visual.DatePicker()
        Me.dueDatePicker.Name = "dueDatePicker"
        Me.taxIdTextBox = New NORRARA.Visual.TextBox()
        Me.taxIdTextBox.Name = "taxIdTextBox"
        Me.paymentDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.paymentDatePicker.Name = "paymentDatePicker"
        Me.issueDateLabel = New System.Windows.Forms.Label()
        Me.issueDateLabel.Name = "issueDateLabel"
        Me.paymentDateLabel = New System.Windows.Forms.Label()
        Me.paymentDateLabel.Name = "paymentDateLabel"
        Me.taxIdLabel = New System.Windows.Forms.Label()
        Me.taxIdLabel.Name = "taxIdLabel"
        Me.detailsLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.detailsLinkLabel.Name = "detailsLinkLabel"
        Me.cityLabel = New System.Windows.Forms.Label()
        Me.cityLabel.Name = "cityLabel"
        Me.zipLabel = New System.Windows.Forms.Label()
        Me.zipLabel.Name = "zipLabel"
        Me.phoneLabel = New System.Windows.Forms.Label()
        Me.phoneLabel.Name = "phoneLabel"
        Me.addressLabel = New System.Windows.Forms.Label()
        Me.addressLabel.Name = "addressLabel"
        Me.numberLabel = New System.Windows.Forms.Label()
        Me.numberLabel.Name = "numberLabel"
        Me.weightLabel = New System.Windows.Forms.Label()
        Me.weightLabel.Name = "weightLabel"
        Me.taxLabel = New System.Windows.Forms.Label()
        Me.taxLabel.Name = "taxLabel"
        Me.clearLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.clearLinkLabel.Name = "clearLinkLabel"
        Me.countLabel = New System.Windows.Forms.Label()
        Me.countLabel.Name = "countLabel"
        Me.resetLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.resetLinkLabel.Name = "resetLinkLabel"
        Me.detailsGroupBox = New System.Windows.Forms.GroupBox()
        Me.detailsGroupBox.Name = "detailsGroupBox"
        Me.detailsActiveCheckBox = New NORRARA.Visual.CheckBox()
        Me.detailsActiveCheckBox.Name = "detailsActiveCheckBox"
        Me.detailsCodeTextBox = New NORRARA.Visual.TextBox()
        Me.detailsCodeTextBox.Name = "detailsCodeTextBox"
        Me.detailsNameTextBox = New NORRARA.Visual.TextBox()
        Me.detailsNameTextBox.Name = "detailsNameTextBox"
        Me.detailsFlagCheckBox = New NORRARA.Visual.CheckBox()
        Me.detailsFlagCheckBox.Name = "detailsFlagCheckBox"
        Me.detailsStreetTextBox = New NORRARA.Visual.TextBox()
        Me.detailsStreetTextBox.Name = "detailsStreetTextBox"
        Me.detailsNumberTextBox = New NORRARA.Visual.TextBox()
        Me.detailsNumberTextBox.Name = "detailsNumberTextBox"
        Me.detailsComplementTextBox = New NORRARA.Visual.TextBox()
        Me.detailsComplementTextBox.Name = "detailsComplementTextBox"
        Me.detailsDistrictTextBox = New NORRARA.Visual.TextBox()
        Me.detailsDistrictTextBox.Name = "detailsDistrictTextBox"
        Me.detailsCityTextBox = New NORRARA.Visual.TextBox()
        Me.detailsCityTextBox.Name = "detailsCityTextBox"
        Me.detailsStateTextBox = New NORRARA.Visual.TextBox()
        Me.detailsStateTextBox.Name = "detailsStateTextBox"
        Me.detailsZipTextBox = New NORRARA.Visual.TextBox()
        Me.detailsZipTextBox.Name = "detailsZipTextBox"
        Me.detailsCountryTextBox = New NORRARA.Visual.TextBox()
        Me.detailsCountryTextBox.Name = "detailsCountryTextBox"
        Me.detailsPhoneTextBox = New NORRARA.Visual.TextBox()
        Me.detailsPhoneTextBox.Name = "detailsPhoneTextBox"
        Me.detailsFaxTextBox = New NORRARA.Visual.TextBox()
        Me.detailsFaxTextBox.Name = "detailsFaxTextBox"
        Me.detailsEmailTextBox = New NORRARA.Visual.TextBox()
        Me.detailsEmailTextBox.Name = "detailsEmailTextBox"
        Me.detailsSiteTextBox = New NORRARA.Visual.TextBox()
        Me.detailsSiteTextBox.Name = "detailsSiteTextBox"
        Me.detailsContactTextBox = New NORRARA.Visual.TextBox()
        Me.detailsContactTextBox.Name = "detailsContactTextBox"
        Me.detailsNoteTextBox = New NORRARA.Visual.TextBox()
        Me.detailsNoteTextBox.Name = "detailsNoteTextBox"
        Me.detailsRefTextBox = New NORRARA.Visual.TextBox()
        Me.detailsRefTextBox.Name = "detailsRefTextBox"
        Me.detailsStreetLabel = New System.Windows.Forms.Label()
        Me.detailsStreetLabel.Name = "detailsStreetLabel"
        Me.detailsNumberLabel = New System.Windows.Forms.Label()
        Me.detailsNumberLabel.Name = "detailsNumberLabel"
        Me.detailsComplementLabel = New System.Windows.Forms.Label()
        Me.detailsComplementLabel.Name = "detailsComplementLabel"
        Me.detailsDistrictLabel = New System.Windows.Forms.Label()
        Me.detailsDistrictLabel.Name = "detailsDistrictLabel"
        Me.detailsCityLabel = New System.Windows.Forms.Label()
        Me.detailsCityLabel.Name = "detailsCityLabel"
        Me.detailsStateLabel = New System.Windows.Forms.Label()
        Me.detailsStateLabel.Name = "detailsStateLabel"
        Me.detailsZipLabel = New System.Windows.Forms.Label()
        Me.detailsZipLabel.Name = "detailsZipLabel"
        Me.detailsCountryLabel = New System.Windows.Forms.Label()
        Me.detailsCountryLabel.Name = "detailsCountryLabel"
        Me.detailsPhoneLabel = New System.Windows.Forms.Label()
        Me.detailsPhoneLabel.Name = "detailsPhoneLabel"
        Me.detailsFaxLabel = New System.Windows.Forms.Label()
        Me.detailsFaxLabel.Name = "detailsFaxLabel"
        Me.detailsEmailLabel = New System.Windows.Forms.Label()
        Me.detailsEmailLabel.Name = "detailsEmailLabel"
        Me.detailsSiteLabel = New System.Windows.Forms.Label()
        Me.detailsSiteLabel.Name = "detailsSiteLabel"
        Me.detailsContactLabel = New System.Windows.Forms.Label()
        Me.detailsContactLabel.Name = "detailsContactLabel"
        Me.detailsNoteLabel = New System.Windows.Forms.Label()
        Me.detailsNoteLabel.Name = "detailsNoteLabel"
        Me.detailsRefLabel = New System.Windows.Forms.Label()
        Me.detailsRefLabel.Name = "detailsRefLabel"
        Me.detailsCodeLabel = New System.Windows.Forms.Label()
        Me.detailsCodeLabel.Name = "detailsCodeLabel"
        Me.detailsNameLabel = New System.Windows.Forms.Label()
        Me.detailsNameLabel.Name = "detailsNameLabel"
        Me.contactGroupBox = New System.Windows.Forms.GroupBox()
        Me.contactGroupBox.Name = "contactGroupBox"
        Me.contactTab = New System.Windows.Forms.TabPage()
        Me.contactTab.Name = "contactTab"
        Me.contactActiveCheckBox = New NORRARA.Visual.CheckBox()
        Me.contactActiveCheckBox.Name = "contactActiveCheckBox"
        Me.contactNameTextBox = New System.Windows.Forms.TextBox()
        Me.contactNameTextBox.Name = "contactNameTextBox"
        Me.contactRoleTextBox = New System.Windows.Forms.TextBox()
        Me.contactRoleTextBox.Name = "contactRoleTextBox"
        Me.contactPhoneTextBox = New System.Windows.Forms.TextBox()
        Me.contactPhoneTextBox.Name = "contactPhoneTextBox"
        Me.contactMobileTextBox = New System.Windows.Forms.TextBox()
        Me.contactMobileTextBox.Name = "contactMobileTextBox"
        Me.contactEmailTextBox = New System.Windows.Forms.TextBox()
        Me.contactEmailTextBox.Name = "contactEmailTextBox"
        Me.contactDepartmentTextBox = New System.Windows.Forms.TextBox()
        Me.contactDepartmentTextBox.Name = "contactDepartmentTextBox"
        Me.contactTitleTextBox = New System.Windows.Forms.TextBox()
        Me.contactTitleTextBox.Name = "contactTitleTextBox"
        Me.contactFaxTextBox = New System.Windows.Forms.TextBox()
        Me.contactFaxTextBox.Name = "contactFaxTextBox"
        Me.contactSiteTextBox = New System.Windows.Forms.TextBox()
        Me.contactSiteTextBox.Name = "contactSiteTextBox"
        Me.contactCodeTextBox = New System.Windows.Forms.TextBox()
        Me.contactCodeTextBox.Name = "contactCodeTextBox"
        Me.contactRefTextBox = New System.Windows.Forms.TextBox()
        Me.contactRefTextBox.Name = "contactRefTextBox"
        Me.contactExtraTextBox = New System.Windows.Forms.TextBox()
        Me.contactExtraTextBox.Name = "contactExtraTextBox"
        Me.contactSearchTextBox = New NORRARA.Visual.TextBox()
        Me.contactSearchTextBox.Name = "contactSearchTextBox"
        Me.contactNameLabel = New System.Windows.Forms.Label()
        Me.contactNameLabel.Name = "contactNameLabel"
        Me.contactRoleLabel = New System.Windows.Forms.Label()
        Me.contactRoleLabel.Name = "contactRoleLabel"
        Me.contactPhoneLabel = New System.Windows.Forms.Label()
        Me.contactPhoneLabel.Name = "contactPhoneLabel"
        Me.contactMobileLabel = New System.Windows.Forms.Label()
        Me.contactMobileLabel.Name = "contactMobileLabel"
        Me.contactEmailLabel = New System.Windows.Forms.Label()
        Me.contactEmailLabel.Name = "contactEmailLabel"
        Me.contactNoteLabel = New System.Windows.Forms.Label()
        Me.contactNoteLabel.Name = "contactNoteLabel"
        Me.contactDepartmentLabel = New System.Windows.Forms.Label()
        Me.contactDepartmentLabel.Name = "contactDepartmentLabel"
        Me.contactLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.contactLinkLabel.Name = "contactLinkLabel"
        Me.contactTitleLabel = New System.Windows.Forms.Label()
        Me.contactTitleLabel.Name = "contactTitleLabel"
        Me.contactFaxLabel = New System.Windows.Forms.Label()
        Me.contactFaxLabel.Name = "contactFaxLabel"
        Me.contactSiteLabel = New System.Windows.Forms.Label()
        Me.contactSiteLabel.Name = "contactSiteLabel"
        Me.contactCodeLabel = New System.Windows.Forms.Label()
        Me.contactCodeLabel.Name = "contactCodeLabel"
        Me.contactRefLabel = New System.Windows.Forms.Label()
        Me.contactRefLabel.Name = "contactRefLabel"
        Me.historyGroupBox = New System.Windows.Forms.GroupBox()
        Me.historyGroupBox.Name = "historyGroupBox"
        Me.historyTab = New System.Windows.Forms.TabPage()
        Me.historyTab.Name = "historyTab"
        Me.mainTabControl = New System.Windows.Forms.TabControl()
        Me.mainTabControl.Name = "mainTabControl"
        Me.historyCodeTextBox = New NORRARA.Visual.TextBox()
        Me.historyCodeTextBox.Name = "historyCodeTextBox"
        Me.historyNameTextBox = New System.Windows.Forms.TextBox()
        Me.historyNameTextBox.Name = "historyNameTextBox"
        Me.historyNoteTextBox = New System.Windows.Forms.TextBox()
        Me.historyNoteTextBox.Name = "historyNoteTextBox"
        Me.historySearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.historySearchButton.Name = "historySearchButton"
        Me.historyDateTextBox = New System.Windows.Forms.TextBox()
        Me.historyDateTextBox.Name = "historyDateTextBox"
        Me.historyOwnerButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.historyOwnerButton.Name = "historyOwnerButton"
        Me.historyCategoryButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.historyCategoryButton.Name = "historyCategoryButton"
        Me.historyReferenceTextBox = New NORRARA.Visual.TextBox()
        Me.historyReferenceTextBox.Name = "historyReferenceTextBox"
        Me.printViewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.printViewButton.Name = "printViewButton"
        Me.infoFlag = New NORRARA.Visual.InfoFlag()
        Me.infoFlag.Name = "infoFlag"
        Me.summaryGroupBox = New System.Windows.Forms.GroupBox()
        Me.summaryGroupBox.Name = "summaryGroupBox"
        Me.summaryDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.summaryDatePicker.Name = "summaryDatePicker"
        Me.summaryCodeTextBox = New NORRARA.Visual.TextBox()
        Me.summaryCodeTextBox.Name = "summaryCodeTextBox"
        Me.inputBox = New NORRARA.Visual.TextBox()
        Me.inputBox.Name = "inputBox"
        Me.alertButton = New NORRARA.Visual.ButtonAlerta()
        Me.alertButton.Name = "alertButton"
        Me.logoPicture = New System.Windows.Forms.PictureBox()
        Me.logoPicture.Name = "logoPicture"
        Me.hintLabel = New System.Windows.Forms.Label()
        Me.hintLabel.Name = "hintLabel"
        Me.summaryDetailLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.summaryDetailLinkLabel.Name = "summaryDetailLinkLabel"
        Me.noticeLabel = New System.Windows.Forms.Label()
        Me.noticeLabel.Name = "noticeLabel"
        Me.summaryHistoryLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.summaryHistoryLinkLabel.Name = "summaryHistoryLinkLabel"
        Me.forgotLink = New NORRARA.Visual.LinkLabel()
        Me.forgotLink.Name = "forgotLink"
        Me.summaryStatusLabel = New System.Windows.Forms.Label()
        Me.summaryStatusLabel.Name = "summaryStatusLabel"
        Me.summaryOwnerLabel = New System.Windows.Forms.Label()
        Me.summaryOwnerLabel.Name = "summaryOwnerLabel"
        Me.summaryCategoryLabel = New System.Windows.Forms.Label()
        Me.summaryCategoryLabel.Name = "summaryCategoryLabel"
        Me.summaryFlagLabel = New System.Windows.Forms.Label()
        Me.summaryFlagLabel.Name = "summaryFlagLabel"
        Me.summaryNoteLabel = New System.Windows.Forms.Label()
        Me.summaryNoteLabel.Name = "summaryNoteLabel"
        Me.optionsPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.optionsPanel.Name = "optionsPanel"
        Me.optionOneCheckBox = New System.Windows.Forms.CheckBox()
        Me.optionOneCheckBox.Name = "optionOneCheckBox"
        Me.optionTwoCheckBox = New NORRARA.Visual.CheckBox()
        Me.optionTwoCheckBox.Name = "optionTwoCheckBox"
        Me.optionThreeCheckBox = New System.Windows.Forms.CheckBox()
        Me.optionThreeCheckBox.Name = "optionThreeCheckBox"
        Me.reportTab = New System.Windows.Forms.TabPage()
        Me.reportTab.Name = "reportTab"
        Me.reportLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.reportLayoutPanel.Name = "reportLayoutPanel"
        Me.reportGroupBox = New System.Windows.Forms.GroupBox()
        Me.reportGroupBox.Name = "reportGroupBox"
        Me.reportPrintButton = New System.Windows.Forms.Button()
        Me.reportPrintButton.Name = "reportPrintButton"
        Me.reportTitleTextBox = New System.Windows.Forms.TextBox()
        Me.reportTitleTextBox.Name = "reportTitleTextBox"
        Me.reportPreviewButton = New System.Windows.Forms.Button()
        Me.reportPreviewButton.Name = "reportPreviewButton"
        Me.reportLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.reportLinkLabel.Name = "reportLinkLabel"
        Me.exportGroupBox = New System.Windows.Forms.GroupBox()
        Me.exportGroupBox.Name = "exportGroupBox"
        Me.exportPathTextBox = New System.Windows.Forms.TextBox()
        Me.exportPathTextBox.Name = "exportPathTextBox"
        Me.exportLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.exportLinkLabel.Name = "exportLinkLabel"
        Me.exportNameTextBox = New NORRARA.Visual.TextBox()
        Me.exportNameTextBox.Name = "exportNameTextBox"
        Me.exportSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.exportSearchButton.Name = "exportSearchButton"
        Me.exportFormatLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.exportFormatLinkLabel.Name = "exportFormatLinkLabel"
        Me.exportFormatComboBox = New System.Windows.Forms.ComboBox()
        Me.exportFormatComboBox.Name = "exportFormatComboBox"
        Me.exportFormatLabel = New System.Windows.Forms.Label()
        Me.exportFormatLabel.Name = "exportFormatLabel"
        Me.exportFolderTextBox = New NORRARA.Visual.TextBox()
        Me.exportFolderTextBox.Name = "exportFolderTextBox"
        Me.exportFolderLabel = New System.Windows.Forms.Label()
        Me.exportFolderLabel.Name = "exportFolderLabel"
        Me.exportFileTextBox = New NORRARA.Visual.TextBox()
        Me.exportFileTextBox.Name = "exportFileTextBox"
        Me.exportFileLabel = New System.Windows.Forms.Label()
        Me.exportFileLabel.Name = "exportFileLabel"
        Me.gridTab = New System.Windows.Forms.TabPage()
        Me.gridTab.Name = "gridTab"
        Me.gridGroupBox = New System.Windows.Forms.GroupBox()
        Me.gridGroupBox.Name = "gridGroupBox"
        Me.gridCountLabel = New System.Windows.Forms.Label()
        Me.gridCountLabel.Name = "gridCountLabel"
        Me.gridOneCheckBox = New NORRARA.Visual.CheckBox()
        Me.gridOneCheckBox.Name = "gridOneCheckBox"
        Me.gridTwoCheckBox = New NORRARA.Visual.CheckBox()
        Me.gridTwoCheckBox.Name = "gridTwoCheckBox"
        Me.gridFirstButton = New System.Windows.Forms.Button()
        Me.gridFirstButton.Name = "gridFirstButton"
        Me.gridSecondButton = New System.Windows.Forms.Button()
        Me.gridSecondButton.Name = "gridSecondButton"
        Me.gridSearchTextBox = New NORRARA.Visual.TextBox()
        Me.gridSearchTextBox.Name = "gridSearchTextBox"
        Me.gridSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.gridSearchButton.Name = "gridSearchButton"
        Me.gridCodeTextBox = New System.Windows.Forms.TextBox()
        Me.gridCodeTextBox.Name = "gridCodeTextBox"
        Me.gridStatusComboBox = New System.Windows.Forms.ComboBox()
        Me.gridStatusComboBox.Name = "gridStatusComboBox"
        Me.gridLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.gridLinkLabel.Name = "gridLinkLabel"
        Me.gridStatusLabel = New System.Windows.Forms.Label()
        Me.gridStatusLabel.Name = "gridStatusLabel"
        Me.gridNameTextBox = New System.Windows.Forms.TextBox()
        Me.gridNameTextBox.Name = "gridNameTextBox"
        Me.gridCategoryComboBox = New System.Windows.Forms.ComboBox()
        Me.gridCategoryComboBox.Name = "gridCategoryComboBox"
        Me.gridCategoryLabel = New System.Windows.Forms.Label()
        Me.gridCategoryLabel.Name = "gridCategoryLabel"
        Me.gridOwnerLabel = New System.Windows.Forms.Label()
        Me.gridOwnerLabel.Name = "gridOwnerLabel"
        Me.gridOwnerTextBox = New NORRARA.Visual.TextBox()
        Me.gridOwnerTextBox.Name = "gridOwnerTextBox"
        Me.gridDateLabel = New System.Windows.Forms.Label()
        Me.gridDateLabel.Name = "gridDateLabel"
        Me.gridDateTextBox = New NORRARA.Visual.TextBox()
        Me.gridDateTextBox.Name = "gridDateTextBox"
        Me.gridAmountLabel = New System.Windows.Forms.Label()
        Me.gridAmountLabel.Name = "gridAmountLabel"
        Me.gridAmountTextBox = New System.Windows.Forms.TextBox()
        Me.gridAmountTextBox.Name = "gridAmountTextBox"
        Me.gridNoteLabel = New System.Windows.Forms.Label()
        Me.gridNoteLabel.Name = "gridNoteLabel"
        Me.gridSelectAllCheckBox = New System.Windows.Forms.CheckBox()
        Me.gridSelectAllCheckBox.Name = "gridSelectAllCheckBox"
        Me.sortGroupBox = New System.Windows.Forms.GroupBox()
        Me.sortGroupBox.Name = "sortGroupBox"
        Me.sortAscendingRadio = New System.Windows.Forms.RadioButton()
        Me.sortAscendingRadio.Name = "sortAscendingRadio"
        Me.sortDescendingRadio = New System.Windows.Forms.RadioButton()
        Me.sortDescendingRadio.Name = "sortDescendingRadio"
        Me.sortTextBox = New NORRARA.Visual.TextBox()
        Me.sortTextBox.Name = "sortTextBox"
        Me.sortLabelTwo = New System.Windows.Forms.Label()
        Me.sortLabelTwo.Name = "sortLabelTwo"
        Me.sortCheckBox = New NORRARA.Visual.CheckBox()
        Me.sortCheckBox.Name = "sortCheckBox"
        Me.sortNameTextBox = New System.Windows.Forms.TextBox()
        Me.sortNameTextBox.Name = "sortNameTextBox"
        Me.checkBoxExact = New NORRARA.Visual.CheckBox()
        Me.checkBoxExact.Name = "checkBoxExact"
        Me.checkBoxDetails = New System.Windows.Forms.CheckBox()
        Me.checkBoxDetails.Name = "checkBoxDetails"
        Me.filterGroupBox = New System.Windows.Forms.GroupBox()
        Me.filterGroupBox.Name = "filterGroupBox"
        Me.filterAllRadio = New System.Windows.Forms.RadioButton()
        Me.filterAllRadio.Name = "filterAllRadio"
        Me.filterAnyRadio = New System.Windows.Forms.RadioButton()
        Me.filterAnyRadio.Name = "filterAnyRadio"
        Me.comboPeriod = New System.Windows.Forms.ComboBox()
        Me.comboPeriod.Name = "comboPeriod"
        Me.filterLabel = New System.Windows.Forms.Label()
        Me.filterLabel.Name = "filterLabel"
        Me.buttonQuickSearch = New NORRARA.Visual.ButtonPesqRapida()
        Me.buttonQuickSearch.Name = "buttonQuickSearch"
        Me.filterCodeTextBox = New NORRARA.Visual.TextBox()
        Me.filterCodeTextBox.Name = "filterCodeTextBox"
        Me.filterLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.filterLinkLabel.Name = "filterLinkLabel"
        Me.filterNameTextBox = New NORRARA.Visual.TextBox()
        Me.filterNameTextBox.Name = "filterNameTextBox"
        Me.filterCodeLabel = New System.Windows.Forms.Label()
        Me.filterCodeLabel.Name = "filterCodeLabel"
        Me.filterNameLabel = New System.Windows.Forms.Label()
        Me.filterNameLabel.Name = "filterNameLabel"
        Me.checkBoxActive = New System.Windows.Forms.CheckBox()
        Me.checkBoxActive.Name = "checkBoxActive"
        Me.filterNoteTextBox = New System.Windows.Forms.TextBox()
        Me.filterNoteTextBox.Name = "filterNoteTextBox"
        Me.buttonQuickCity = New NORRARA.Visual.ButtonPesqRapida()
        Me.buttonQuickCity.Name = "buttonQuickCity"
        Me.filterOwnerTextBox = New NORRARA.Visual.TextBox()
        Me.filterOwnerTextBox.Name = "filterOwnerTextBox"
        Me.filterClearLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.filterClearLinkLabel.Name = "filterClearLinkLabel"
        Me.filterGrid = New NORRARA.Visual.FlexGrid()
        Me.filterGrid.Name = "filterGrid"
        Me.comboStatus = New System.Windows.Forms.ComboBox()
        Me.comboStatus.Name = "comboStatus"
        Me.groupBoxOptions = New System.Windows.Forms.GroupBox()
        Me.groupBoxOptions.Name = "groupBoxOptions"
        Me.labelFrom = New System.Windows.Forms.Label()
        Me.labelFrom.Name = "labelFrom"
        Me.labelTo = New System.Windows.Forms.Label()
        Me.labelTo.Name = "labelTo"
        Me.labelUnit = New System.Windows.Forms.Label()
        Me.labelUnit.Name = "labelUnit"
        Me.statusCodeTextBox = New NORRARA.Visual.TextBox()
        Me.statusCodeTextBox.Name = "statusCodeTextBox"
        Me.statusNameTextBox = New NORRARA.Visual.TextBox()
        Me.statusNameTextBox.Name = "statusNameTextBox"
        Me.labelAmount = New System.Windows.Forms.Label()
        Me.labelAmount.Name = "labelAmount"
        Me.statusNoteTextBox = New NORRARA.Visual.TextBox()
        Me.statusNoteTextBox.Name = "statusNoteTextBox"
        Me.comboOrder = New System.Windows.Forms.ComboBox()
        Me.comboOrder.Name = "comboOrder"
        Me.comboSort = New System.Windows.Forms.ComboBox()
        Me.comboSort.Name = "comboSort"
        Me.comboGroup = New System.Windows.Forms.ComboBox()
        Me.comboGroup.Name = "comboGroup"
        Me.linkReset = New NORRARA.Visual.LinkLabel()
        Me.linkReset.Name = "linkReset"
        Me.statusOwnerTextBox = New NORRARA.Visual.TextBox()
        Me.statusOwnerTextBox.Name = "statusOwnerTextBox"
        Me.labelHour = New System.Windows.Forms.Label()
        Me.labelHour.Name = "labelHour"
        Me.labelMinute = New System.Windows.Forms.Label()
        Me.labelMinute.Name = "labelMinute"
        Me.labelSeparator = New System.Windows.Forms.Label()
        Me.labelSeparator.Name = "labelSeparator"
        Dim fieldsPanel As New System.Windows.Forms.FlowLayoutPanel With {.Dock = System.Windows.Forms.DockStyle.Fill, .AutoScroll = True}
        Me.MainTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTabs.TabPages.Add(Me.GeneralTab)
        Me.MainTabs.TabPages.Add(Me.DetailsTab)
        Me.MainTabs.TabPages.Add(Me.ResultsTab)
        Me.MainTabs.TabPages.Add(Me.TabPage1)
        Me.MainTabs.TabPages.Add(Me.searchTab)
        Me.MainTabs.TabPages.Add(Me.contactTab)
        Me.MainTabs.TabPages.Add(Me.historyTab)
        Me.MainTabs.TabPages.Add(Me.reportTab)
        Me.MainTabs.TabPages.Add(Me.gridTab)
        Me.GeneralTab.Controls.Add(fieldsPanel)
        fieldsPanel.Controls.Add(Me.mainTabControl)
        Me.Controls.Add(Me.MainTabs)
        fieldsPanel.Controls.Add(Me.TitleLabel)
        fieldsPanel.Controls.Add(Me.SubtitleLabel)
        fieldsPanel.Controls.Add(Me.StatusLabel)
        fieldsPanel.Controls.Add(Me.CodeLabel)
        fieldsPanel.Controls.Add(Me.DescriptionLabel)
        fieldsPanel.Controls.Add(Me.AmountLabel)
        fieldsPanel.Controls.Add(Me.QuantityLabel)
        fieldsPanel.Controls.Add(Me.ReferenceLabel)
        fieldsPanel.Controls.Add(Me.NoteLabel)
        fieldsPanel.Controls.Add(Me.DetailsGroup)
        fieldsPanel.Controls.Add(Me.ActiveCheckBox)
        fieldsPanel.Controls.Add(Me.NameTextBox)
        fieldsPanel.Controls.Add(Me.AddressTextBox)
        fieldsPanel.Controls.Add(Me.PhoneTextBox)
        fieldsPanel.Controls.Add(Me.EmailTextBox)
        fieldsPanel.Controls.Add(Me.CityTextBox)
        fieldsPanel.Controls.Add(Me.ContactNoteTextBox)
        fieldsPanel.Controls.Add(Me.CountryCodeTextBox)
        fieldsPanel.Controls.Add(Me.CountryTextBox)
        fieldsPanel.Controls.Add(Me.ObservationTextBox)
        fieldsPanel.Controls.Add(Me.DocumentTextBox)
        fieldsPanel.Controls.Add(Me.RegisterTextBox)
        fieldsPanel.Controls.Add(Me.ContactTextBox)
        fieldsPanel.Controls.Add(Me.SearchTextBox)
        fieldsPanel.Controls.Add(Me.KeyTextBox)
        fieldsPanel.Controls.Add(Me.KeyLabel)
        fieldsPanel.Controls.Add(Me.OwnerLabel)
        fieldsPanel.Controls.Add(Me.DueDateLabel)
        fieldsPanel.Controls.Add(Me.StartDateLabel)
        fieldsPanel.Controls.Add(Me.EmailLabel)
        fieldsPanel.Controls.Add(Me.HelpLink)
        fieldsPanel.Controls.Add(Me.TotalLabel)
        fieldsPanel.Controls.Add(Me.BalanceLabel)
        fieldsPanel.Controls.Add(Me.ModifiedLabel)
        fieldsPanel.Controls.Add(Me.CreatedLabel)
        fieldsPanel.Controls.Add(Me.UserLabel)
        fieldsPanel.Controls.Add(Me.RegionLabel)
        fieldsPanel.Controls.Add(Me.LocationLabel)
        fieldsPanel.Controls.Add(Me.ItemsGroup)
        fieldsPanel.Controls.Add(Me.SearchKeyTextBox)
        fieldsPanel.Controls.Add(Me.FilterTextBox)
        fieldsPanel.Controls.Add(Me.QuickSearchTextBox)
        fieldsPanel.Controls.Add(Me.LookupTextBox)
        fieldsPanel.Controls.Add(Me.LookupButton)
        fieldsPanel.Controls.Add(Me.FindButton)
        fieldsPanel.Controls.Add(Me.ValueTextBox)
        fieldsPanel.Controls.Add(Me.OkButton)
        fieldsPanel.Controls.Add(Me.CloseButton)
        fieldsPanel.Controls.Add(Me.SaveButton)
        fieldsPanel.Controls.Add(Me.NewButton)
        fieldsPanel.Controls.Add(Me.DeleteButton)
        fieldsPanel.Controls.Add(Me.FirstButton)
        fieldsPanel.Controls.Add(Me.PreviousButton)
        fieldsPanel.Controls.Add(Me.NextButton)
        fieldsPanel.Controls.Add(Me.LastButton)
        fieldsPanel.Controls.Add(Me.PrintButton)
        fieldsPanel.Controls.Add(Me.PrintPreviewButton)
        fieldsPanel.Controls.Add(Me.LockButton)
        fieldsPanel.Controls.Add(Me.StatusFlag)
        fieldsPanel.Controls.Add(Me.FilterGroup)
        fieldsPanel.Controls.Add(Me.DatePicker)
        fieldsPanel.Controls.Add(Me.AmountTextBox)
        fieldsPanel.Controls.Add(Me.NotesTextBox)
        fieldsPanel.Controls.Add(Me.GroupBoxDates)
        fieldsPanel.Controls.Add(Me.RadioToday)
        fieldsPanel.Controls.Add(Me.RadioPeriod)
        fieldsPanel.Controls.Add(Me.LabelPeriod)
        fieldsPanel.Controls.Add(Me.TextBoxPeriod)
        fieldsPanel.Controls.Add(Me.TextBoxCode)
        fieldsPanel.Controls.Add(Me.LinkClearCode)
        fieldsPanel.Controls.Add(Me.TextBoxName)
        fieldsPanel.Controls.Add(Me.LabelName)
        fieldsPanel.Controls.Add(Me.TextBoxCity)
        fieldsPanel.Controls.Add(Me.TextBoxCityCode)
        fieldsPanel.Controls.Add(Me.LinkClearCity)
        fieldsPanel.Controls.Add(Me.GridColumns)
        fieldsPanel.Controls.Add(Me.TextBoxFrom)
        fieldsPanel.Controls.Add(Me.TextBoxTo)
        fieldsPanel.Controls.Add(Me.TextBoxAmount)
        fieldsPanel.Controls.Add(Me.TextBoxSearch)
        fieldsPanel.Controls.Add(Me.SubtitleLabel2)
        fieldsPanel.Controls.Add(Me.CaptionLabel)
        fieldsPanel.Controls.Add(Me.Label114)
        fieldsPanel.Controls.Add(Me.ResultsPanel)
        fieldsPanel.Controls.Add(Me.ExactMatchBox)
        fieldsPanel.Controls.Add(Me.ActiveOnlyBox)
        fieldsPanel.Controls.Add(Me.IncludeInactiveBox)
        fieldsPanel.Controls.Add(Me.FilterLayout)
        fieldsPanel.Controls.Add(Me.ApplyButton)
        fieldsPanel.Controls.Add(Me.CodeTextBox)
        fieldsPanel.Controls.Add(Me.ClearButton)
        fieldsPanel.Controls.Add(Me.HelpLink2)
        fieldsPanel.Controls.Add(Me.OptionsGroup)
        fieldsPanel.Controls.Add(Me.SearchButton)
        fieldsPanel.Controls.Add(Me.ResetLink)
        fieldsPanel.Controls.Add(Me.QuickSearchButton2)
        fieldsPanel.Controls.Add(Me.ManageLink)
        fieldsPanel.Controls.Add(Me.CategoryCombo)
        fieldsPanel.Controls.Add(Me.CategoryLabel)
        fieldsPanel.Controls.Add(Me.CodeFilterBox)
        fieldsPanel.Controls.Add(Me.DescriptionBox)
        fieldsPanel.Controls.Add(Me.DescriptionCaptionLabel)
        fieldsPanel.Controls.Add(Me.ResultsGroup)
        fieldsPanel.Controls.Add(Me.ResultsLabel)
        fieldsPanel.Controls.Add(Me.SelectAllBox)
        fieldsPanel.Controls.Add(Me.ShowHiddenBox)
        fieldsPanel.Controls.Add(Me.ExportButton)
        fieldsPanel.Controls.Add(Me.FastSearchButton)
        fieldsPanel.Controls.Add(Me.SortCombo)
        fieldsPanel.Controls.Add(Me.ResultGrid)
        fieldsPanel.Controls.Add(Me.SupportLink2)
        fieldsPanel.Controls.Add(Me.SortLabel)
        fieldsPanel.Controls.Add(Me.PageSizeTextBox)
        fieldsPanel.Controls.Add(Me.PageSizeCombo)
        fieldsPanel.Controls.Add(Me.PageSizeLabel)
        fieldsPanel.Controls.Add(Me.GridInfoLabel)
        fieldsPanel.Controls.Add(Me.DelayedSearchBox)
        fieldsPanel.Controls.Add(Me.DelayedSearchLabel)
        fieldsPanel.Controls.Add(Me.CompactSearchBox)
        fieldsPanel.Controls.Add(Me.CompactSearchLabel)
        fieldsPanel.Controls.Add(Me.RowLimitBox)
        fieldsPanel.Controls.Add(Me.RowLimitLabel)
        fieldsPanel.Controls.Add(Me.RefreshCheck)
        fieldsPanel.Controls.Add(Me.ModeGroup)
        fieldsPanel.Controls.Add(Me.ModeRadioA)
        fieldsPanel.Controls.Add(Me.ModeRadioB)
        fieldsPanel.Controls.Add(Me.ModeLabel)
        fieldsPanel.Controls.Add(Me.FooterTextBox)
        fieldsPanel.Controls.Add(Me.FooterLabel)
        fieldsPanel.Controls.Add(Me.FooterCheck)
        fieldsPanel.Controls.Add(Me.ReadOnlyTextBox)
        fieldsPanel.Controls.Add(Me._subjectTextBox)
        fieldsPanel.Controls.Add(Me._cbDivTipoImovel)
        fieldsPanel.Controls.Add(Me._txtDivTotCotaCaixaDagua)
        fieldsPanel.Controls.Add(Me._ibgeCodeTextBox)
        fieldsPanel.Controls.Add(Me._additionalTextBox)
        fieldsPanel.Controls.Add(Me._priceTableComboBox)
        fieldsPanel.Controls.Add(Me._serviceTypeTextBox)
        fieldsPanel.Controls.Add(Me._filterComboBox)
        fieldsPanel.Controls.Add(Me._codeLookupTextBox)
        fieldsPanel.Controls.Add(Me._dtDataV)
        fieldsPanel.Controls.Add(Me._originTextBox)
        fieldsPanel.Controls.Add(Me._autoFillCheckBox)
        fieldsPanel.Controls.Add(Me._codeSelector)
        fieldsPanel.Controls.Add(Me._fieldTextBox1)
        fieldsPanel.Controls.Add(Me._fieldTextBox2)
        fieldsPanel.Controls.Add(Me._fieldTextBox3)
        fieldsPanel.Controls.Add(Me._fieldTextBox4)
        fieldsPanel.Controls.Add(Me._fieldTextBox5)
        fieldsPanel.Controls.Add(Me._fieldTextBox6)
        fieldsPanel.Controls.Add(Me._fieldTextBox7)
        fieldsPanel.Controls.Add(Me._fieldTextBox8)
        fieldsPanel.Controls.Add(Me._fieldTextBox9)
        fieldsPanel.Controls.Add(Me._freightTypeCombo)
        fieldsPanel.Controls.Add(Me._deliveryDatePicker)
        fieldsPanel.Controls.Add(Me._fieldTextBox10)
        fieldsPanel.Controls.Add(Me._fieldTextBox11)
        fieldsPanel.Controls.Add(Me._fieldTextBox19)
        fieldsPanel.Controls.Add(Me._panelToggleCheck)
        fieldsPanel.Controls.Add(Me._fieldTextBox12)
        fieldsPanel.Controls.Add(Me._optionCheck1)
        fieldsPanel.Controls.Add(Me._blankEntryCheck)
        fieldsPanel.Controls.Add(Me._dateEnabledCheck)
        fieldsPanel.Controls.Add(Me._nameTextBox2)
        fieldsPanel.Controls.Add(Me._fieldTextBox13)
        fieldsPanel.Controls.Add(Me._fieldTextBox14)
        fieldsPanel.Controls.Add(Me._fieldTextBox15)
        fieldsPanel.Controls.Add(Me._fieldTextBox16)
        fieldsPanel.Controls.Add(Me._fieldTextBox17)
        fieldsPanel.Controls.Add(Me._fieldTextBox18)
        fieldsPanel.Controls.Add(Me._seriesCombo)
        fieldsPanel.Controls.Add(Me._seriesCheck)
        fieldsPanel.Controls.Add(Me._kindTextBox)
        fieldsPanel.Controls.Add(Me._clearControlButton)
        fieldsPanel.Controls.Add(Me._typeIcon)
        fieldsPanel.Controls.Add(Me._subTypeCombo)
        fieldsPanel.Controls.Add(Me._subTypeLabel)
        fieldsPanel.Controls.Add(Me._disabledTextBox)
        fieldsPanel.Controls.Add(Me._districtTextBox)
        fieldsPanel.Controls.Add(Me._statusTextBox)
        fieldsPanel.Controls.Add(Me._accountTextBox)
        fieldsPanel.Controls.Add(Me._kindLabel)
        fieldsPanel.Controls.Add(Me._personTypeTextBox)
        fieldsPanel.Controls.Add(Me._registrationTextBox)
        fieldsPanel.Controls.Add(Me._relatedNameTextBox)
        fieldsPanel.Controls.Add(Me._operationCodeBox)
        fieldsPanel.Controls.Add(Me._promoMarkupBox)
        fieldsPanel.Controls.Add(Me._surchargeCodeBox)
        fieldsPanel.Controls.Add(Me._extraChargeBox)
        fieldsPanel.Controls.Add(Me._otherDiscountsBox)
        fieldsPanel.Controls.Add(Me._discountTextBox)
        fieldsPanel.Controls.Add(Me._cashTextBox)
        fieldsPanel.Controls.Add(Me._targetCodeBox)
        fieldsPanel.Controls.Add(Me._planTextBox)
        fieldsPanel.Controls.Add(Me._scheduleCheckBox)
        fieldsPanel.Controls.Add(Me._groupCodeTextBox)
        fieldsPanel.Controls.Add(Me._categoryTextBox)
        fieldsPanel.Controls.Add(Me._typeTextBox)
        fieldsPanel.Controls.Add(Me._ckCalculosImportacao)
        fieldsPanel.Controls.Add(Me._cbPrecoCompra)
        fieldsPanel.Controls.Add(Me._txtNumeroDI)
        fieldsPanel.Controls.Add(Me._stateCodeTextBox)
        fieldsPanel.Controls.Add(Me._operationTypeTextBox)
        fieldsPanel.Controls.Add(Me._checkBoxSales)
        fieldsPanel.Controls.Add(Me._checkBoxCosts)
        fieldsPanel.Controls.Add(Me._checkBoxTaxes)
        fieldsPanel.Controls.Add(Me._checkBoxStock)
        fieldsPanel.Controls.Add(Me._checkBoxBalance)
        fieldsPanel.Controls.Add(Me._checkBoxDate)
        fieldsPanel.Controls.Add(Me._branchTextBox)
        fieldsPanel.Controls.Add(Me._parentKeyTextBox)
        fieldsPanel.Controls.Add(Me._itemsCheckBox)
        fieldsPanel.Controls.Add(Me._documentTypeTextBox)
        fieldsPanel.Controls.Add(Me._compactCodeBox)
        fieldsPanel.Controls.Add(Me._pn_Acao)
        fieldsPanel.Controls.Add(Me._extraChargeTextBox)
        fieldsPanel.Controls.Add(Me._freightTextBox)
        fieldsPanel.Controls.Add(Me._operationTextBox)
        fieldsPanel.Controls.Add(Me._calculateButton)
        fieldsPanel.Controls.Add(Me._discountCodeBox)
        fieldsPanel.Controls.Add(Me._discountValueBox)
        fieldsPanel.Controls.Add(Me._labelOrder)
        fieldsPanel.Controls.Add(Me._linkModeCheckBox)
        fieldsPanel.Controls.Add(Me._cityNameTextBox)
        fieldsPanel.Controls.Add(Me._stateTextBox)
        fieldsPanel.Controls.Add(Me._postalCodeTextBox)
        fieldsPanel.Controls.Add(Me._receiverNameTextBox)
        fieldsPanel.Controls.Add(Me._cfopTextBox)
        fieldsPanel.Controls.Add(Me._transportTextBox1)
        fieldsPanel.Controls.Add(Me._carrierDocumentTextBox)
        fieldsPanel.Controls.Add(Me._transportTextBox2)
        fieldsPanel.Controls.Add(Me._transportTextBox3)
        fieldsPanel.Controls.Add(Me._transportTextBox4)
        fieldsPanel.Controls.Add(Me._otherCostsTextBox)
        fieldsPanel.Controls.Add(Me._icmsTaxTextBox)
        fieldsPanel.Controls.Add(Me._invoiceNumberTextBox)
        fieldsPanel.Controls.Add(Me._cboFormPag)
        fieldsPanel.Controls.Add(Me._chkDivTot)
        fieldsPanel.Controls.Add(Me._reserveCodeTextBox)
        fieldsPanel.Controls.Add(Me._closedCheckBox)
        fieldsPanel.Controls.Add(Me._baseCodeTextBox)
        fieldsPanel.Controls.Add(Me._commentsTextBox)
        fieldsPanel.Controls.Add(Me._extraPercentTextBox)
        fieldsPanel.Controls.Add(Me._dateKeyTextBox)
        fieldsPanel.Controls.Add(Me._sequenceTextBox)
        fieldsPanel.Controls.Add(Me._useDateCheckBox)
        fieldsPanel.Controls.Add(Me._comboKind)
        fieldsPanel.Controls.Add(Me._comboDateType)
        fieldsPanel.Controls.Add(Me._valueLookupButton)
        fieldsPanel.Controls.Add(Me._supportLink)
        fieldsPanel.Controls.Add(Me._notesLookupButton)
        fieldsPanel.Controls.Add(Me._searchClearLink)
        fieldsPanel.Controls.Add(Me._extraValueTextBox1)
        fieldsPanel.Controls.Add(Me._extraValueTextBox2)
        fieldsPanel.Controls.Add(Me._extraValueTextBox3)
        fieldsPanel.Controls.Add(Me._extraValueTextBox4)
        fieldsPanel.Controls.Add(Me._browseButton)
        fieldsPanel.Controls.Add(Me._browseTextBox)
        fieldsPanel.Controls.Add(Me._codeLookupButton)
        fieldsPanel.Controls.Add(Me._salesColumnsCheck)
        fieldsPanel.Controls.Add(Me._costColumnsCheck)
        fieldsPanel.Controls.Add(Me._balanceColumnsCheck)
        fieldsPanel.Controls.Add(Me._countryNameTextBox)
        fieldsPanel.Controls.Add(Me._keepValueCheckBox)
        fieldsPanel.Controls.Add(Me._tbValorPAGO)
        fieldsPanel.Controls.Add(Me._tbNFiscalControle)
        fieldsPanel.Controls.Add(Me._tbNFiscalCPFCNPJ)
        fieldsPanel.Controls.Add(Me._lbSelecionarPF)
        fieldsPanel.Controls.Add(Me._cbNotaFiscal)
        fieldsPanel.Controls.Add(Me._compactLimitBox)
        fieldsPanel.Controls.Add(Me._typeCombo)
        fieldsPanel.Controls.Add(Me._tbValorPgtoTerceiros)
        fieldsPanel.Controls.Add(Me.StandardTextBox1)
        fieldsPanel.Controls.Add(Me.StandardTextBox2)
        fieldsPanel.Controls.Add(Me.StandardTextBox3)
        fieldsPanel.Controls.Add(Me.StandardTextBox4)
        fieldsPanel.Controls.Add(Me.StandardTextBox5)
        fieldsPanel.Controls.Add(Me.StandardTextBox6)
        fieldsPanel.Controls.Add(Me.VisualTextBox1)
        fieldsPanel.Controls.Add(Me.QuickSearchButton)
        fieldsPanel.Controls.Add(Me.StandardTextBox7)
        fieldsPanel.Controls.Add(Me.VisualTextBox2)
        fieldsPanel.Controls.Add(Me.VisualTextBox3)
        fieldsPanel.Controls.Add(Me.VisualTextBox4)
        fieldsPanel.Controls.Add(Me.VisualTextBox5)
        fieldsPanel.Controls.Add(Me.VisualTextBox6)
        fieldsPanel.Controls.Add(Me.DateTimePicker1)
        fieldsPanel.Controls.Add(Me.DatePicker1)
        fieldsPanel.Controls.Add(Me.VisualTextBox7)
        fieldsPanel.Controls.Add(Me.DateTimePicker2)
        fieldsPanel.Controls.Add(Me.Label1)
        fieldsPanel.Controls.Add(Me.Label2)
        fieldsPanel.Controls.Add(Me.Label3)
        fieldsPanel.Controls.Add(Me.Label4)
        fieldsPanel.Controls.Add(Me.VisualLinkLabel1)
        fieldsPanel.Controls.Add(Me.Label5)
        fieldsPanel.Controls.Add(Me.Label6)
        fieldsPanel.Controls.Add(Me.Label7)
        fieldsPanel.Controls.Add(Me.Label8)
        fieldsPanel.Controls.Add(Me.Label9)
        fieldsPanel.Controls.Add(Me.Label10)
        fieldsPanel.Controls.Add(Me.Label11)
        fieldsPanel.Controls.Add(Me.Label12)
        fieldsPanel.Controls.Add(Me.Label13)
        fieldsPanel.Controls.Add(Me.Label14)
        fieldsPanel.Controls.Add(Me.Label15)
        fieldsPanel.Controls.Add(Me.Label16)
        fieldsPanel.Controls.Add(Me.Label17)
        fieldsPanel.Controls.Add(Me.VisualLinkLabel2)
        fieldsPanel.Controls.Add(Me.Label18)
        fieldsPanel.Controls.Add(Me.Label19)
        fieldsPanel.Controls.Add(Me.VisualLinkLabel3)
        fieldsPanel.Controls.Add(Me.VisualCheckBox1)
        fieldsPanel.Controls.Add(Me.VisualTextBox8)
        fieldsPanel.Controls.Add(Me.VisualTextBox9)
        fieldsPanel.Controls.Add(Me.VisualCheckBox2)
        fieldsPanel.Controls.Add(Me.VisualTextBox10)
        fieldsPanel.Controls.Add(Me.VisualTextBox11)
        fieldsPanel.Controls.Add(Me.VisualTextBox12)
        fieldsPanel.Controls.Add(Me.VisualTextBox13)
        fieldsPanel.Controls.Add(Me.VisualTextBox14)
        fieldsPanel.Controls.Add(Me.VisualTextBox15)
        fieldsPanel.Controls.Add(Me.VisualTextBox16)
        fieldsPanel.Controls.Add(Me.VisualTextBox17)
        fieldsPanel.Controls.Add(Me.VisualTextBox18)
        fieldsPanel.Controls.Add(Me.VisualTextBox19)
        fieldsPanel.Controls.Add(Me.VisualTextBox20)
        fieldsPanel.Controls.Add(Me.VisualTextBox21)
        fieldsPanel.Controls.Add(Me.VisualTextBox22)
        fieldsPanel.Controls.Add(Me.VisualTextBox23)
        fieldsPanel.Controls.Add(Me.VisualTextBox24)
        fieldsPanel.Controls.Add(Me.Label20)
        fieldsPanel.Controls.Add(Me.Label21)
        fieldsPanel.Controls.Add(Me.Label22)
        fieldsPanel.Controls.Add(Me.Label23)
        fieldsPanel.Controls.Add(Me.Label24)
        fieldsPanel.Controls.Add(Me.Label25)
        fieldsPanel.Controls.Add(Me.Label26)
        fieldsPanel.Controls.Add(Me.Label27)
        fieldsPanel.Controls.Add(Me.descriptionTextBox)
        fieldsPanel.Controls.Add(Me.noteTextBox)
        fieldsPanel.Controls.Add(Me.statusComboBox)
        fieldsPanel.Controls.Add(Me.flagOneCheckBox)
        fieldsPanel.Controls.Add(Me.flagTwoCheckBox)
        fieldsPanel.Controls.Add(Me.flagThreeCheckBox)
        fieldsPanel.Controls.Add(Me.flagFourCheckBox)
        fieldsPanel.Controls.Add(Me.flagFiveCheckBox)
        fieldsPanel.Controls.Add(Me.flagSixCheckBox)
        fieldsPanel.Controls.Add(Me.searchLabel)
        fieldsPanel.Controls.Add(Me.searchGroupBox)
        fieldsPanel.Controls.Add(Me.includeClosedCheckBox)
        fieldsPanel.Controls.Add(Me.categoryComboBox)
        fieldsPanel.Controls.Add(Me.ownerTextBox)
        fieldsPanel.Controls.Add(Me.ownerSearchButton)
        fieldsPanel.Controls.Add(Me.categorySearchButton)
        fieldsPanel.Controls.Add(Me.startCodeTextBox)
        fieldsPanel.Controls.Add(Me.startNameTextBox)
        fieldsPanel.Controls.Add(Me.startDateTextBox)
        fieldsPanel.Controls.Add(Me.endCodeTextBox)
        fieldsPanel.Controls.Add(Me.endNameTextBox)
        fieldsPanel.Controls.Add(Me.endDateTextBox)
        fieldsPanel.Controls.Add(Me.amountFromTextBox)
        fieldsPanel.Controls.Add(Me.amountToTextBox)
        fieldsPanel.Controls.Add(Me.taxFromTextBox)
        fieldsPanel.Controls.Add(Me.taxToTextBox)
        fieldsPanel.Controls.Add(Me.quantityFromTextBox)
        fieldsPanel.Controls.Add(Me.quantityToTextBox)
        fieldsPanel.Controls.Add(Me.weightFromTextBox)
        fieldsPanel.Controls.Add(Me.weightToTextBox)
        fieldsPanel.Controls.Add(Me.referenceTextBox)
        fieldsPanel.Controls.Add(Me.referenceSearchButton)
        fieldsPanel.Controls.Add(Me.referenceNoteTextBox)
        fieldsPanel.Controls.Add(Me.regionTextBox)
        fieldsPanel.Controls.Add(Me.zipTextBox)
        fieldsPanel.Controls.Add(Me.issueDatePicker)
        fieldsPanel.Controls.Add(Me.dueDatePicker)
        fieldsPanel.Controls.Add(Me.taxIdTextBox)
        fieldsPanel.Controls.Add(Me.paymentDatePicker)
        fieldsPanel.Controls.Add(Me.issueDateLabel)
        fieldsPanel.Controls.Add(Me.paymentDateLabel)
        fieldsPanel.Controls.Add(Me.taxIdLabel)
        fieldsPanel.Controls.Add(Me.detailsLinkLabel)
        fieldsPanel.Controls.Add(Me.cityLabel)
        fieldsPanel.Controls.Add(Me.zipLabel)
        fieldsPanel.Controls.Add(Me.phoneLabel)
        fieldsPanel.Controls.Add(Me.addressLabel)
        fieldsPanel.Controls.Add(Me.numberLabel)
        fieldsPanel.Controls.Add(Me.weightLabel)
        fieldsPanel.Controls.Add(Me.taxLabel)
        fieldsPanel.Controls.Add(Me.clearLinkLabel)
        fieldsPanel.Controls.Add(Me.countLabel)
        fieldsPanel.Controls.Add(Me.resetLinkLabel)
        fieldsPanel.Controls.Add(Me.detailsGroupBox)
        fieldsPanel.Controls.Add(Me.detailsActiveCheckBox)
        fieldsPanel.Controls.Add(Me.detailsCodeTextBox)
        fieldsPanel.Controls.Add(Me.detailsNameTextBox)
        fieldsPanel.Controls.Add(Me.detailsFlagCheckBox)
        fieldsPanel.Controls.Add(Me.detailsStreetTextBox)
        fieldsPanel.Controls.Add(Me.detailsNumberTextBox)
        fieldsPanel.Controls.Add(Me.detailsComplementTextBox)
        fieldsPanel.Controls.Add(Me.detailsDistrictTextBox)
        fieldsPanel.Controls.Add(Me.detailsCityTextBox)
        fieldsPanel.Controls.Add(Me.detailsStateTextBox)
        fieldsPanel.Controls.Add(Me.detailsZipTextBox)
        fieldsPanel.Controls.Add(Me.detailsCountryTextBox)
        fieldsPanel.Controls.Add(Me.detailsPhoneTextBox)
        fieldsPanel.Controls.Add(Me.detailsFaxTextBox)
        fieldsPanel.Controls.Add(Me.detailsEmailTextBox)
        fieldsPanel.Controls.Add(Me.detailsSiteTextBox)
        fieldsPanel.Controls.Add(Me.detailsContactTextBox)
        fieldsPanel.Controls.Add(Me.detailsNoteTextBox)
        fieldsPanel.Controls.Add(Me.detailsRefTextBox)
        fieldsPanel.Controls.Add(Me.detailsStreetLabel)
        fieldsPanel.Controls.Add(Me.detailsNumberLabel)
        fieldsPanel.Controls.Add(Me.detailsComplementLabel)
        fieldsPanel.Controls.Add(Me.detailsDistrictLabel)
        fieldsPanel.Controls.Add(Me.detailsCityLabel)
        fieldsPanel.Controls.Add(Me.detailsStateLabel)
        fieldsPanel.Controls.Add(Me.detailsZipLabel)
        fieldsPanel.Controls.Add(Me.detailsCountryLabel)
        fieldsPanel.Controls.Add(Me.detailsPhoneLabel)
        fieldsPanel.Controls.Add(Me.detailsFaxLabel)
        fieldsPanel.Controls.Add(Me.detailsEmailLabel)
        fieldsPanel.Controls.Add(Me.detailsSiteLabel)
        fieldsPanel.Controls.Add(Me.detailsContactLabel)
        fieldsPanel.Controls.Add(Me.detailsNoteLabel)
        fieldsPanel.Controls.Add(Me.detailsRefLabel)
        fieldsPanel.Controls.Add(Me.detailsCodeLabel)
        fieldsPanel.Controls.Add(Me.detailsNameLabel)
        fieldsPanel.Controls.Add(Me.contactGroupBox)
        fieldsPanel.Controls.Add(Me.contactActiveCheckBox)
        fieldsPanel.Controls.Add(Me.contactNameTextBox)
        fieldsPanel.Controls.Add(Me.contactRoleTextBox)
        fieldsPanel.Controls.Add(Me.contactPhoneTextBox)
        fieldsPanel.Controls.Add(Me.contactMobileTextBox)
        fieldsPanel.Controls.Add(Me.contactEmailTextBox)
        fieldsPanel.Controls.Add(Me.contactDepartmentTextBox)
        fieldsPanel.Controls.Add(Me.contactTitleTextBox)
        fieldsPanel.Controls.Add(Me.contactFaxTextBox)
        fieldsPanel.Controls.Add(Me.contactSiteTextBox)
        fieldsPanel.Controls.Add(Me.contactCodeTextBox)
        fieldsPanel.Controls.Add(Me.contactRefTextBox)
        fieldsPanel.Controls.Add(Me.contactExtraTextBox)
        fieldsPanel.Controls.Add(Me.contactSearchTextBox)
        fieldsPanel.Controls.Add(Me.contactNameLabel)
        fieldsPanel.Controls.Add(Me.contactRoleLabel)
        fieldsPanel.Controls.Add(Me.contactPhoneLabel)
        fieldsPanel.Controls.Add(Me.contactMobileLabel)
        fieldsPanel.Controls.Add(Me.contactEmailLabel)
        fieldsPanel.Controls.Add(Me.contactNoteLabel)
        fieldsPanel.Controls.Add(Me.contactDepartmentLabel)
        fieldsPanel.Controls.Add(Me.contactLinkLabel)
        fieldsPanel.Controls.Add(Me.contactTitleLabel)
        fieldsPanel.Controls.Add(Me.contactFaxLabel)
        fieldsPanel.Controls.Add(Me.contactSiteLabel)
        fieldsPanel.Controls.Add(Me.contactCodeLabel)
        fieldsPanel.Controls.Add(Me.contactRefLabel)
        fieldsPanel.Controls.Add(Me.historyGroupBox)
        fieldsPanel.Controls.Add(Me.historyCodeTextBox)
        fieldsPanel.Controls.Add(Me.historyNameTextBox)
        fieldsPanel.Controls.Add(Me.historyNoteTextBox)
        fieldsPanel.Controls.Add(Me.historySearchButton)
        fieldsPanel.Controls.Add(Me.historyDateTextBox)
        fieldsPanel.Controls.Add(Me.historyOwnerButton)
        fieldsPanel.Controls.Add(Me.historyCategoryButton)
        fieldsPanel.Controls.Add(Me.historyReferenceTextBox)
        fieldsPanel.Controls.Add(Me.printViewButton)
        fieldsPanel.Controls.Add(Me.infoFlag)
        fieldsPanel.Controls.Add(Me.summaryGroupBox)
        fieldsPanel.Controls.Add(Me.summaryDatePicker)
        fieldsPanel.Controls.Add(Me.summaryCodeTextBox)
        fieldsPanel.Controls.Add(Me.inputBox)
        fieldsPanel.Controls.Add(Me.alertButton)
        fieldsPanel.Controls.Add(Me.logoPicture)
        fieldsPanel.Controls.Add(Me.hintLabel)
        fieldsPanel.Controls.Add(Me.summaryDetailLinkLabel)
        fieldsPanel.Controls.Add(Me.noticeLabel)
        fieldsPanel.Controls.Add(Me.summaryHistoryLinkLabel)
        fieldsPanel.Controls.Add(Me.forgotLink)
        fieldsPanel.Controls.Add(Me.summaryStatusLabel)
        fieldsPanel.Controls.Add(Me.summaryOwnerLabel)
        fieldsPanel.Controls.Add(Me.summaryCategoryLabel)
        fieldsPanel.Controls.Add(Me.summaryFlagLabel)
        fieldsPanel.Controls.Add(Me.summaryNoteLabel)
        fieldsPanel.Controls.Add(Me.optionsPanel)
        fieldsPanel.Controls.Add(Me.optionOneCheckBox)
        fieldsPanel.Controls.Add(Me.optionTwoCheckBox)
        fieldsPanel.Controls.Add(Me.optionThreeCheckBox)
        fieldsPanel.Controls.Add(Me.reportLayoutPanel)
        fieldsPanel.Controls.Add(Me.reportGroupBox)
        fieldsPanel.Controls.Add(Me.reportPrintButton)
        fieldsPanel.Controls.Add(Me.reportTitleTextBox)
        fieldsPanel.Controls.Add(Me.reportPreviewButton)
        fieldsPanel.Controls.Add(Me.reportLinkLabel)
        fieldsPanel.Controls.Add(Me.exportGroupBox)
        fieldsPanel.Controls.Add(Me.exportPathTextBox)
        fieldsPanel.Controls.Add(Me.exportLinkLabel)
        fieldsPanel.Controls.Add(Me.exportNameTextBox)
        fieldsPanel.Controls.Add(Me.exportSearchButton)
        fieldsPanel.Controls.Add(Me.exportFormatLinkLabel)
        fieldsPanel.Controls.Add(Me.exportFormatComboBox)
        fieldsPanel.Controls.Add(Me.exportFormatLabel)
        fieldsPanel.Controls.Add(Me.exportFolderTextBox)
        fieldsPanel.Controls.Add(Me.exportFolderLabel)
        fieldsPanel.Controls.Add(Me.exportFileTextBox)
        fieldsPanel.Controls.Add(Me.exportFileLabel)
        fieldsPanel.Controls.Add(Me.gridGroupBox)
        fieldsPanel.Controls.Add(Me.gridCountLabel)
        fieldsPanel.Controls.Add(Me.gridOneCheckBox)
        fieldsPanel.Controls.Add(Me.gridTwoCheckBox)
        fieldsPanel.Controls.Add(Me.gridFirstButton)
        fieldsPanel.Controls.Add(Me.gridSecondButton)
        fieldsPanel.Controls.Add(Me.gridSearchTextBox)
        fieldsPanel.Controls.Add(Me.gridSearchButton)
        fieldsPanel.Controls.Add(Me.gridCodeTextBox)
        fieldsPanel.Controls.Add(Me.gridStatusComboBox)
        fieldsPanel.Controls.Add(Me.gridLinkLabel)
        fieldsPanel.Controls.Add(Me.gridStatusLabel)
        fieldsPanel.Controls.Add(Me.gridNameTextBox)
        fieldsPanel.Controls.Add(Me.gridCategoryComboBox)
        fieldsPanel.Controls.Add(Me.gridCategoryLabel)
        fieldsPanel.Controls.Add(Me.gridOwnerLabel)
        fieldsPanel.Controls.Add(Me.gridOwnerTextBox)
        fieldsPanel.Controls.Add(Me.gridDateLabel)
        fieldsPanel.Controls.Add(Me.gridDateTextBox)
        fieldsPanel.Controls.Add(Me.gridAmountLabel)
        fieldsPanel.Controls.Add(Me.gridAmountTextBox)
        fieldsPanel.Controls.Add(Me.gridNoteLabel)
        fieldsPanel.Controls.Add(Me.gridSelectAllCheckBox)
        fieldsPanel.Controls.Add(Me.sortGroupBox)
        fieldsPanel.Controls.Add(Me.sortAscendingRadio)
        fieldsPanel.Controls.Add(Me.sortDescendingRadio)
        fieldsPanel.Controls.Add(Me.sortTextBox)
        fieldsPanel.Controls.Add(Me.sortLabelTwo)
        fieldsPanel.Controls.Add(Me.sortCheckBox)
        fieldsPanel.Controls.Add(Me.sortNameTextBox)
        fieldsPanel.Controls.Add(Me.checkBoxExact)
        fieldsPanel.Controls.Add(Me.checkBoxDetails)
        fieldsPanel.Controls.Add(Me.filterGroupBox)
        fieldsPanel.Controls.Add(Me.filterAllRadio)
        fieldsPanel.Controls.Add(Me.filterAnyRadio)
        fieldsPanel.Controls.Add(Me.comboPeriod)
        fieldsPanel.Controls.Add(Me.filterLabel)
        fieldsPanel.Controls.Add(Me.buttonQuickSearch)
        fieldsPanel.Controls.Add(Me.filterCodeTextBox)
        fieldsPanel.Controls.Add(Me.filterLinkLabel)
        fieldsPanel.Controls.Add(Me.filterNameTextBox)
        fieldsPanel.Controls.Add(Me.filterCodeLabel)
        fieldsPanel.Controls.Add(Me.filterNameLabel)
        fieldsPanel.Controls.Add(Me.checkBoxActive)
        fieldsPanel.Controls.Add(Me.filterNoteTextBox)
        fieldsPanel.Controls.Add(Me.buttonQuickCity)
        fieldsPanel.Controls.Add(Me.filterOwnerTextBox)
        fieldsPanel.Controls.Add(Me.filterClearLinkLabel)
        fieldsPanel.Controls.Add(Me.filterGrid)
        fieldsPanel.Controls.Add(Me.comboStatus)
        fieldsPanel.Controls.Add(Me.groupBoxOptions)
        fieldsPanel.Controls.Add(Me.labelFrom)
        fieldsPanel.Controls.Add(Me.labelTo)
        fieldsPanel.Controls.Add(Me.labelUnit)
        fieldsPanel.Controls.Add(Me.statusCodeTextBox)
        fieldsPanel.Controls.Add(Me.statusNameTextBox)
        fieldsPanel.Controls.Add(Me.labelAmount)
        fieldsPanel.Controls.Add(Me.statusNoteTextBox)
        fieldsPanel.Controls.Add(Me.comboOrder)
        fieldsPanel.Controls.Add(Me.comboSort)
        fieldsPanel.Controls.Add(Me.comboGroup)
        fieldsPanel.Controls.Add(Me.linkReset)
        fieldsPanel.Controls.Add(Me.statusOwnerTextBox)
        fieldsPanel.Controls.Add(Me.labelHour)
        fieldsPanel.Controls.Add(Me.labelMinute)
        fieldsPanel.Controls.Add(Me.labelSeparator)
        ' Handlers whose control the code shows (the form's keys, the grid's keys, the toolbar's
        ' save/new/print, the search box's lookup button as Configura pairs them).
        AddHandler Me.KeyDown, AddressOf Me.OnFormKeyDown
        AddHandler Me.GridColumns.KeyDown, AddressOf Me.OnGridKeyDown
        AddHandler Me.SaveButton.Click, AddressOf Me.SaveButtonClick
        AddHandler Me.NewButton.Click, AddressOf Me.OnNewRecordClick
        AddHandler Me.PrintButton.Click, AddressOf Me.OnPrintDirectClick
        AddHandler Me.FastSearchButton.Click, AddressOf Me.OnSearchClick
        Me.KeyPreview = True
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Name = "SearchForm4"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
