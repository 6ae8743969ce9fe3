' Controls and accessors of SelectionForm that its code names and no designer declared.
' Controls no designer creates are created here (not placed on the form), so the code that
' reads them finds a control.
' Accessor pairs: each Set/Get name the designer uses is joined to the control it creates
' (creation order = order of the designer's property blocks).
Partial Public Class SelectionForm

    Friend WithEvents _secondTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents _actionButton As New System.Windows.Forms.Button
    Friend WithEvents _thirteenthLabel As New System.Windows.Forms.Label
    Friend WithEvents _fourteenthLabel As New System.Windows.Forms.Label
    Friend WithEvents _fifteenthLabel As New System.Windows.Forms.Label
    Friend WithEvents _secondSearchButton As New System.Windows.Forms.Button
    Friend WithEvents _searchButton As New System.Windows.Forms.Button
    Friend WithEvents _fourthActionButton As New System.Windows.Forms.Button
    Friend WithEvents _fromDatePicker As New System.Windows.Forms.DateTimePicker
    Friend WithEvents _gridTabPage As New System.Windows.Forms.TabPage
    Friend WithEvents _statusLinkLabel As New NORRARA.Visual.LinkLabel
    Friend WithEvents _remarksTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _valueTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents _quickSearchButton As New NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _nameTextBox3 As New System.Windows.Forms.TextBox
    Friend WithEvents _noteLabel As New System.Windows.Forms.Label
    Friend WithEvents _identifierTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents _infoTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents _codeCaptionLabel As New System.Windows.Forms.Label
    Friend WithEvents _summaryTabPage As New System.Windows.Forms.TabPage
    Friend WithEvents _detailsGroupBox As New System.Windows.Forms.GroupBox
    Friend WithEvents _quickSearchBox As New NORRARA.Visual.TextBox
    Friend WithEvents _detailDescriptionTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents _thirdTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents _fourthEditedTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _secondEditedTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _secondActionButton As New NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _fourthTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents _thirdEditedTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _sixthEditedTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _fifthEditedTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _fifthTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents _sixthTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents _seventhTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents _eighthTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents _ninthTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents _tenthTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents _seventhEditedTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _twelfthEditedTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _eleventhTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents _mainGrid As New NORRARA.Visual.FlexGrid
    Friend WithEvents _firstEditedTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _firstLabel As New System.Windows.Forms.Label
    Friend WithEvents _secondLabel As New System.Windows.Forms.Label
    Friend WithEvents _thirdLabel As New System.Windows.Forms.Label
    Friend WithEvents _fourthLabel As New System.Windows.Forms.Label
    Friend WithEvents _fifthLabel As New System.Windows.Forms.Label
    Friend WithEvents _sixthLabel As New System.Windows.Forms.Label
    Friend WithEvents _seventhLabel As New System.Windows.Forms.Label
    Friend WithEvents _eighthLabel As New System.Windows.Forms.Label
    Friend WithEvents _ninthLabel As New System.Windows.Forms.Label
    Friend WithEvents _tenthLabel As New System.Windows.Forms.Label
    Friend WithEvents _eleventhLabel As New System.Windows.Forms.Label
    Friend WithEvents _twelfthLabel As New System.Windows.Forms.Label
    Friend WithEvents _sixteenthLabel As New System.Windows.Forms.Label
    Friend WithEvents _secondTabPage As New System.Windows.Forms.TabPage
    Friend WithEvents _seventeenthTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents _notesTabPage As New System.Windows.Forms.TabPage
    Friend WithEvents _thirdTabPage As New System.Windows.Forms.TabPage
    Friend WithEvents _secondGrid As New NORRARA.Visual.FlexGrid
    Friend WithEvents _footerGroupBox As New System.Windows.Forms.GroupBox
    Friend WithEvents _blockButton As New NORRARA.Visual.ButtonBloquear
    Friend WithEvents _titleLabel As New System.Windows.Forms.Label
    Friend WithEvents _fourthLinkLabel As New NORRARA.Visual.LinkLabel
    Friend WithEvents _secondHeaderLabel As New System.Windows.Forms.Label
    Friend WithEvents _thirdLinkLabel As New NORRARA.Visual.LinkLabel
    Friend WithEvents _thirdHeaderLabel As New System.Windows.Forms.Label
    Friend WithEvents _headerLabel As New System.Windows.Forms.Label
    Friend WithEvents _remarksLabel As New System.Windows.Forms.Label
    Friend WithEvents _contractTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _txtTotTxCaixaDagua As New NORRARA.Visual.TextBox
    Friend WithEvents _txtTotCotaGeral As New NORRARA.Visual.TextBox
    Friend WithEvents _txtTotPercentual As New NORRARA.Visual.TextBox
    Friend WithEvents _perVariavel As New NORRARA.Visual.TextBox
    Friend WithEvents _taxTotalTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _detailTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _regimeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _thirdInputBox As New NORRARA.Visual.TextBox
    Friend WithEvents _detailGrid As New NORRARA.Visual.FlexGrid
    Friend WithEvents _fourthInputBox As New NORRARA.Visual.TextBox
    Friend WithEvents _thirdLink As New NORRARA.Visual.LinkLabel
    Friend WithEvents _fourthCaptionLabel As New System.Windows.Forms.Label
    Friend WithEvents _fifthCaptionLabel As New System.Windows.Forms.Label
    Friend WithEvents _sixthCaptionLabel As New System.Windows.Forms.Label
    Friend WithEvents _seventhCaptionLabel As New System.Windows.Forms.Label
    Friend WithEvents _fourthLink As New NORRARA.Visual.LinkLabel
    Friend WithEvents _eighthCaptionLabel As New System.Windows.Forms.Label
    Friend WithEvents _ninthCaptionLabel As New System.Windows.Forms.Label
    Friend WithEvents _tenthCaptionLabel As New System.Windows.Forms.Label
    Friend WithEvents _eleventhCaptionLabel As New System.Windows.Forms.Label
    Friend WithEvents _twelfthCaptionLabel As New System.Windows.Forms.Label
    Friend WithEvents _thirteenthCaptionLabel As New System.Windows.Forms.Label
    Friend WithEvents _fourteenthCaptionLabel As New System.Windows.Forms.Label
    Friend WithEvents _fifteenthCaptionLabel As New System.Windows.Forms.Label
    Friend WithEvents _sixteenthCaptionLabel As New System.Windows.Forms.Label
    Friend WithEvents _fifthTabPage As New System.Windows.Forms.TabPage
    Friend WithEvents _resultsTab As New System.Windows.Forms.TabPage
    Friend WithEvents _sixthTabPage As New System.Windows.Forms.TabPage
    Friend WithEvents _fifthLink As New NORRARA.Visual.LinkLabel
    Friend WithEvents _firstCaptionLabel As New System.Windows.Forms.Label
    Friend WithEvents _secondCaptionLabel As New System.Windows.Forms.Label
    Friend WithEvents _thirdCaptionLabel As New System.Windows.Forms.Label
    Friend WithEvents _extraActionButton As New System.Windows.Forms.Button
    Friend WithEvents _codeInputBox As New NORRARA.Visual.TextBox
    Friend WithEvents _lookupResultTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents _numberInputBox As New NORRARA.Visual.TextBox
    Friend WithEvents _secondLink As New NORRARA.Visual.LinkLabel
    Friend WithEvents _headerTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents _secondHeaderTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents _thirdHeaderTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents _secondLookupResultTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents _thirdLookupResultTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents _identifierInputBox As New NORRARA.Visual.TextBox
    Friend WithEvents _fourthTabPage As New System.Windows.Forms.TabPage
    Friend WithEvents _summaryGroupBox As New System.Windows.Forms.GroupBox
    Friend WithEvents _fourthLookupButton As New NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _emailInputBox As New NORRARA.Visual.TextBox
    Friend WithEvents _websiteInputBox As New NORRARA.Visual.TextBox
    Friend WithEvents _fifthLookupButton As New NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _contactInputBox As New NORRARA.Visual.TextBox
    Friend WithEvents _infoInputBox As New NORRARA.Visual.TextBox
    Friend WithEvents _detailDescriptionInputBox As New NORRARA.Visual.TextBox
    Friend WithEvents _secondInputBox As New NORRARA.Visual.TextBox
    Friend WithEvents _txtTipo As New NORRARA.Visual.TextBox
    Friend WithEvents _btnInserirPropriedade As New NORRARA.Visual.TextBox
    Friend WithEvents _quantityTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _stateTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _additionalTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _alternateTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _descriptionTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _companyTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _itemsTabPage As New System.Windows.Forms.TabPage
    Friend WithEvents _expectedDatePicker As New System.Windows.Forms.DateTimePicker
    Friend WithEvents _modelTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _partsValueTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _defectTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _servicesValueTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _discountTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _freightTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _weightTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _firstAmountTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _secondAmountTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _thirdAmountTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _extraTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _remarksLinkLabel As New NORRARA.Visual.LinkLabel
    Friend WithEvents _imageButton As New System.Windows.Forms.PictureBox
    Friend WithEvents _serviceCodeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _phoneTypeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _discountValueTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _unitTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _rateTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _shortNameTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _amountTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _regionTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _userCodeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _userNameTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents ___neecc064bfab6c6950027c123 As New NORRARA.Visual.TextBox

    Friend Function GetZipLabel() As System.Windows.Forms.Label
        Return _zipLabel
    End Function

    Friend Sub SetZipLabel(ByVal value As System.Windows.Forms.Label)
        _zipLabel = value
    End Sub

    Friend Function GetStreetLabel() As System.Windows.Forms.Label
        Return _streetLabel
    End Function

    Friend Sub SetStreetLabel(ByVal value As System.Windows.Forms.Label)
        _streetLabel = value
    End Sub

    Friend Function GetNumberLabel() As System.Windows.Forms.Label
        Return _numberLabel
    End Function

    Friend Sub SetNumberLabel(ByVal value As System.Windows.Forms.Label)
        _numberLabel = value
    End Sub

    Friend Property SecondTextBox() As System.Windows.Forms.TextBox
        Get
            Return _secondTextBox
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _secondTextBox = value
        End Set
    End Property

    Friend Sub SetSecondTextBox(ByVal value As System.Windows.Forms.TextBox)
        _secondTextBox = value
    End Sub

    Friend Function GetActionButton() As System.Windows.Forms.Button
        Return _actionButton
    End Function

    Friend Sub SetActionButton(ByVal value As System.Windows.Forms.Button)
        _actionButton = value
    End Sub

    Friend Property ThirteenthLabel() As System.Windows.Forms.Label
        Get
            Return _thirteenthLabel
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            _thirteenthLabel = value
        End Set
    End Property

    Friend Sub SetFirstCaptionLabel(ByVal value As System.Windows.Forms.Label)
        _thirteenthLabel = value
    End Sub

    Friend Property FourteenthLabel() As System.Windows.Forms.Label
        Get
            Return _fourteenthLabel
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            _fourteenthLabel = value
        End Set
    End Property

    Friend Sub SetSecondCaptionLabel(ByVal value As System.Windows.Forms.Label)
        _fourteenthLabel = value
    End Sub

    Friend Property FifteenthLabel() As System.Windows.Forms.Label
        Get
            Return _fifteenthLabel
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            _fifteenthLabel = value
        End Set
    End Property

    Friend Sub SetThirdCaptionLabel(ByVal value As System.Windows.Forms.Label)
        _fifteenthLabel = value
    End Sub

    Friend Function GetSecondSearchButton() As System.Windows.Forms.Button
        Return _secondSearchButton
    End Function

    Friend Sub SetSecondSearchButton(ByVal value As System.Windows.Forms.Button)
        _secondSearchButton = value
    End Sub

    Friend Function GetSearchButton() As System.Windows.Forms.Button
        Return _searchButton
    End Function

    Friend Sub SetSearchButton(ByVal value As System.Windows.Forms.Button)
        _searchButton = value
    End Sub

    Friend Function GetClearButton() As System.Windows.Forms.Button
        Return _clearButton
    End Function

    Friend Sub SetClearButton(ByVal value As System.Windows.Forms.Button)
        _clearButton = value
    End Sub

    Friend Property FourthActionButton() As System.Windows.Forms.Button
        Get
            Return _fourthActionButton
        End Get
        Set(ByVal value As System.Windows.Forms.Button)
            _fourthActionButton = value
        End Set
    End Property

    Friend Sub SetExtraActionButton(ByVal value As System.Windows.Forms.Button)
        _fourthActionButton = value
    End Sub

    Friend Function GetCodeTextBox2() As System.Windows.Forms.TextBox
        Return _codeTextBox2
    End Function

    Friend Sub SetCodeTextBox2(ByVal value As System.Windows.Forms.TextBox)
        _codeTextBox2 = value
    End Sub

    Friend Function GetActiveCheckBox() As NORRARA.Visual.CheckBox
        Return _activeCheckBox
    End Function

    Friend Sub SetActiveCheckBox(ByVal value As NORRARA.Visual.CheckBox)
        _activeCheckBox = value
    End Sub

    Friend Function GetFilterComboBox() As System.Windows.Forms.ComboBox
        Return _filterComboBox
    End Function

    Friend Sub SetFilterComboBox(ByVal value As System.Windows.Forms.ComboBox)
        _filterComboBox = value
    End Sub

    Friend Function GetNameTextBox() As NORRARA.Visual.TextBox
        Return _nameTextBox
    End Function

    Friend Sub SetCodeInputBox(ByVal value As NORRARA.Visual.TextBox)
        _nameTextBox = value
    End Sub

    Friend Function GetCityTextBox() As NORRARA.Visual.TextBox
        Return _cityTextBox
    End Function

    Friend Sub SetCityTextBox(ByVal value As NORRARA.Visual.TextBox)
        _cityTextBox = value
    End Sub

    Friend Function GetCityLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Return _cityLookupButton
    End Function

    Friend Sub SetCityLookupButton(ByVal value As NORRARA.Visual.ButtonPesqRapida)
        _cityLookupButton = value
    End Sub

    Friend Function GetZipCodeTextBox() As System.Windows.Forms.TextBox
        Return _zipCodeTextBox
    End Function

    Friend Sub SetLookupResultTextBox(ByVal value As System.Windows.Forms.TextBox)
        _zipCodeTextBox = value
    End Sub

    Friend Function GetStreetTextBox() As System.Windows.Forms.TextBox
        Return _streetTextBox
    End Function

    Friend Sub SetStreetTextBox(ByVal value As System.Windows.Forms.TextBox)
        _streetTextBox = value
    End Sub

    Friend Function GetNumberTextBox() As System.Windows.Forms.TextBox
        Return _numberTextBox
    End Function

    Friend Sub SetNumberTextBox(ByVal value As System.Windows.Forms.TextBox)
        _numberTextBox = value
    End Sub

    Friend Function GetNeighborhoodLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Return _neighborhoodLookupButton
    End Function

    Friend Sub SetNeighborhoodLookupButton(ByVal value As NORRARA.Visual.ButtonPesqRapida)
        _neighborhoodLookupButton = value
    End Sub

    Friend Function GetComplementTextBox() As NORRARA.Visual.TextBox
        Return _complementTextBox
    End Function

    Friend Sub SetComplementTextBox(ByVal value As NORRARA.Visual.TextBox)
        _complementTextBox = value
    End Sub

    Friend Function GetStateLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Return _stateLookupButton
    End Function

    Friend Sub SetStateLookupButton(ByVal value As NORRARA.Visual.ButtonPesqRapida)
        _stateLookupButton = value
    End Sub

    Friend Function GetReferenceTextBox() As NORRARA.Visual.TextBox
        Return _referenceTextBox
    End Function

    Friend Sub SetNumberInputBox(ByVal value As NORRARA.Visual.TextBox)
        _referenceTextBox = value
    End Sub

    Friend Function GetFromDatePicker() As System.Windows.Forms.DateTimePicker
        Return _fromDatePicker
    End Function

    Friend Sub SetStartDatePicker(ByVal value As System.Windows.Forms.DateTimePicker)
        _fromDatePicker = value
    End Sub

    Friend Function GetEndDatePicker() As System.Windows.Forms.DateTimePicker
        Return _endDatePicker
    End Function

    Friend Sub SetEndDatePicker(ByVal value As System.Windows.Forms.DateTimePicker)
        _endDatePicker = value
    End Sub

    Friend Property MainTabControl() As System.Windows.Forms.TabControl
        Get
            Return _mainTabControl
        End Get
        Set(ByVal value As System.Windows.Forms.TabControl)
            _mainTabControl = value
        End Set
    End Property

    Friend Sub SetMainTabControl(ByVal value As System.Windows.Forms.TabControl)
        _mainTabControl = value
    End Sub

    Friend Function GetGridTabPage() As System.Windows.Forms.TabPage
        Return _gridTabPage
    End Function

    Friend Sub SetSearchTab(ByVal value As System.Windows.Forms.TabPage)
        _gridTabPage = value
    End Sub

    Friend Function GetResultsGrid() As NORRARA.Visual.FlexGrid
        Return _resultsGrid
    End Function

    Friend Sub SetResultsGrid(ByVal value As NORRARA.Visual.FlexGrid)
        _resultsGrid = value
    End Sub

    Friend Function GetDetailsTab() As System.Windows.Forms.TabPage
        Return _detailsTab
    End Function

    Friend Sub SetDetailsTab(ByVal value As System.Windows.Forms.TabPage)
        _detailsTab = value
    End Sub

    Friend Function GetAddressGroupBox() As System.Windows.Forms.GroupBox
        Return _addressGroupBox
    End Function

    Friend Sub SetAddressGroupBox(ByVal value As System.Windows.Forms.GroupBox)
        _addressGroupBox = value
    End Sub

    Friend Function GetStatusLinkLabel() As NORRARA.Visual.LinkLabel
        Return _statusLinkLabel
    End Function

    Friend Sub SetSecondLink(ByVal value As NORRARA.Visual.LinkLabel)
        _statusLinkLabel = value
    End Sub

    Friend Function GetRemarksTextBox() As NORRARA.Visual.TextBox
        Return _remarksTextBox
    End Function

    Friend Sub SetRemarksTextBox(ByVal value As NORRARA.Visual.TextBox)
        _remarksTextBox = value
    End Sub

    Friend Function GetValueTextBox() As System.Windows.Forms.TextBox
        Return _valueTextBox
    End Function

    Friend Sub SetHeaderTextBox(ByVal value As System.Windows.Forms.TextBox)
        _valueTextBox = value
    End Sub

    Friend Function GetQuickSearchButton() As NORRARA.Visual.ButtonPesqRapida
        Return _quickSearchButton
    End Function

    Friend Sub SetQuickSearchButton(ByVal value As NORRARA.Visual.ButtonPesqRapida)
        _quickSearchButton = value
    End Sub

    Friend Function GetNoticeTextBox() As NORRARA.Visual.TextBox
        Return _noticeTextBox
    End Function

    Friend Sub SetNoticeTextBox(ByVal value As NORRARA.Visual.TextBox)
        _noticeTextBox = value
    End Sub

    Friend Function GetFirstLink() As NORRARA.Visual.LinkLabel
        Return _firstLink
    End Function

    Friend Sub SetFirstLink(ByVal value As NORRARA.Visual.LinkLabel)
        _firstLink = value
    End Sub

    Friend Function GetNameTextBox2() As System.Windows.Forms.TextBox
        Return _nameTextBox2
    End Function

    Friend Sub SetSecondHeaderTextBox(ByVal value As System.Windows.Forms.TextBox)
        _nameTextBox2 = value
    End Sub

    Friend Function GetNameTextBox3() As System.Windows.Forms.TextBox
        Return _nameTextBox3
    End Function

    Friend Sub SetThirdHeaderTextBox(ByVal value As System.Windows.Forms.TextBox)
        _nameTextBox3 = value
    End Sub

    Friend Function GetCodeLabel() As System.Windows.Forms.Label
        Return _codeLabel
    End Function

    Friend Sub SetCodeLabel(ByVal value As System.Windows.Forms.Label)
        _codeLabel = value
    End Sub

    Friend Function GetNoteLabel() As System.Windows.Forms.Label
        Return _noteLabel
    End Function

    Friend Sub SetNoteLabel(ByVal value As System.Windows.Forms.Label)
        _noteLabel = value
    End Sub

    Friend Function GetPrimaryLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Return _primaryLookupButton
    End Function

    Friend Sub SetPrimaryLookupButton(ByVal value As NORRARA.Visual.ButtonPesqRapida)
        _primaryLookupButton = value
    End Sub

    Friend Function GetSecondaryLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Return _secondaryLookupButton
    End Function

    Friend Sub SetSecondaryLookupButton(ByVal value As NORRARA.Visual.ButtonPesqRapida)
        _secondaryLookupButton = value
    End Sub

    Friend Function GetSearchTextBox2() As System.Windows.Forms.TextBox
        Return _searchTextBox2
    End Function

    Friend Sub SetSecondLookupResultTextBox(ByVal value As System.Windows.Forms.TextBox)
        _searchTextBox2 = value
    End Sub

    Friend Function GetTertiaryLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Return _tertiaryLookupButton
    End Function

    Friend Sub SetTertiaryLookupButton(ByVal value As NORRARA.Visual.ButtonPesqRapida)
        _tertiaryLookupButton = value
    End Sub

    Friend Function GetPhoneTextBox() As System.Windows.Forms.TextBox
        Return _phoneTextBox
    End Function

    Friend Sub SetThirdLookupResultTextBox(ByVal value As System.Windows.Forms.TextBox)
        _phoneTextBox = value
    End Sub

    Friend Function GetIdentifierTextBox() As System.Windows.Forms.TextBox
        Return _identifierTextBox
    End Function

    Friend Sub SetIdentifierTextBox(ByVal value As System.Windows.Forms.TextBox)
        _identifierTextBox = value
    End Sub

    Friend Function GetEmailTextBox() As System.Windows.Forms.TextBox
        Return _emailTextBox
    End Function

    Friend Sub SetEmailTextBox(ByVal value As System.Windows.Forms.TextBox)
        _emailTextBox = value
    End Sub

    Friend Function GetWebsiteTextBox() As System.Windows.Forms.TextBox
        Return _websiteTextBox
    End Function

    Friend Sub SetWebsiteTextBox(ByVal value As System.Windows.Forms.TextBox)
        _websiteTextBox = value
    End Sub

    Friend Function GetContactTextBox() As System.Windows.Forms.TextBox
        Return _contactTextBox
    End Function

    Friend Sub SetContactTextBox(ByVal value As System.Windows.Forms.TextBox)
        _contactTextBox = value
    End Sub

    Friend Function GetInfoTextBox() As System.Windows.Forms.TextBox
        Return _infoTextBox
    End Function

    Friend Sub SetInfoTextBox(ByVal value As System.Windows.Forms.TextBox)
        _infoTextBox = value
    End Sub

    Friend Function GetCountryTextBox() As NORRARA.Visual.TextBox
        Return _countryTextBox
    End Function

    Friend Sub SetCountryTextBox(ByVal value As NORRARA.Visual.TextBox)
        _countryTextBox = value
    End Sub

    Friend Function GetDistrictTextBox() As NORRARA.Visual.TextBox
        Return _districtTextBox
    End Function

    Friend Sub SetDistrictTextBox(ByVal value As NORRARA.Visual.TextBox)
        _districtTextBox = value
    End Sub

    Friend Function GetIssueDatePicker() As System.Windows.Forms.DateTimePicker
        Return _issueDatePicker
    End Function

    Friend Sub SetIssueDatePicker(ByVal value As System.Windows.Forms.DateTimePicker)
        _issueDatePicker = value
    End Sub

    Friend Function GetIbgeCodeTextBox() As NORRARA.Visual.TextBox
        Return _ibgeCodeTextBox
    End Function

    Friend Sub SetIdentifierInputBox(ByVal value As NORRARA.Visual.TextBox)
        _ibgeCodeTextBox = value
    End Sub

    Friend Function GetCodeCaptionLabel() As System.Windows.Forms.Label
        Return _codeCaptionLabel
    End Function

    Friend Sub SetCodeLabel2(ByVal value As System.Windows.Forms.Label)
        _codeCaptionLabel = value
    End Sub

    Friend Function GetNameLabel() As System.Windows.Forms.Label
        Return _nameLabel
    End Function

    Friend Sub SetNameLabel(ByVal value As System.Windows.Forms.Label)
        _nameLabel = value
    End Sub

    Friend Function GetCityLinkLabel() As NORRARA.Visual.LinkLabel
        Return _cityLinkLabel
    End Function

    Friend Sub SetCityLinkLabel(ByVal value As NORRARA.Visual.LinkLabel)
        _cityLinkLabel = value
    End Sub

    Friend Function GetStreetLinkLabel() As NORRARA.Visual.LinkLabel
        Return _streetLinkLabel
    End Function

    Friend Sub SetStreetLinkLabel(ByVal value As NORRARA.Visual.LinkLabel)
        _streetLinkLabel = value
    End Sub

    Friend Function GetNeighborhoodLinkLabel() As NORRARA.Visual.LinkLabel
        Return _neighborhoodLinkLabel
    End Function

    Friend Sub SetNeighborhoodLinkLabel(ByVal value As NORRARA.Visual.LinkLabel)
        _neighborhoodLinkLabel = value
    End Sub

    Friend Function GetCityLabel() As System.Windows.Forms.Label
        Return _cityLabel
    End Function

    Friend Sub SetCityLabel(ByVal value As System.Windows.Forms.Label)
        _cityLabel = value
    End Sub

    Friend Function GetSummaryTabPage() As System.Windows.Forms.TabPage
        Return _summaryTabPage
    End Function

    Friend Sub SetFourthTabPage(ByVal value As System.Windows.Forms.TabPage)
        _summaryTabPage = value
    End Sub

    Friend Property DetailsGroupBox() As System.Windows.Forms.GroupBox
        Get
            Return _detailsGroupBox
        End Get
        Set(ByVal value As System.Windows.Forms.GroupBox)
            _detailsGroupBox = value
        End Set
    End Property

    Friend Sub SetSummaryGroupBox(ByVal value As System.Windows.Forms.GroupBox)
        _detailsGroupBox = value
    End Sub

    Friend Function GetEditionCombo() As System.Windows.Forms.ComboBox
        Return _editionCombo
    End Function

    Friend Sub SetEditionCombo(ByVal value As System.Windows.Forms.ComboBox)
        _editionCombo = value
    End Sub

    Friend Function GetEditionLabel() As System.Windows.Forms.Label
        Return _editionLabel
    End Function

    Friend Sub SetEditionLabel(ByVal value As System.Windows.Forms.Label)
        _editionLabel = value
    End Sub

    Friend Function GetFilterGroup() As System.Windows.Forms.GroupBox
        Return _filterGroup
    End Function

    Friend Sub SetFilterGroup(ByVal value As System.Windows.Forms.GroupBox)
        _filterGroup = value
    End Sub

    Friend Function GetFilterLabel() As System.Windows.Forms.Label
        Return _filterLabel
    End Function

    Friend Sub SetFilterLabel(ByVal value As System.Windows.Forms.Label)
        _filterLabel = value
    End Sub

    Friend Function GetByNameRadio() As System.Windows.Forms.RadioButton
        Return _byNameRadio
    End Function

    Friend Sub SetByNameRadio(ByVal value As System.Windows.Forms.RadioButton)
        _byNameRadio = value
    End Sub

    Friend Function GetQuickSearchBox() As NORRARA.Visual.TextBox
        Return _quickSearchBox
    End Function

    Friend Sub SetQuickSearchBox(ByVal value As NORRARA.Visual.TextBox)
        _quickSearchBox = value
    End Sub

    Friend Function GetByCodeRadio() As System.Windows.Forms.RadioButton
        Return _byCodeRadio
    End Function

    Friend Sub SetByCodeRadio(ByVal value As System.Windows.Forms.RadioButton)
        _byCodeRadio = value
    End Sub

    Friend Function GetDetailLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Return _detailLookupButton
    End Function

    Friend Sub SetFourthLookupButton(ByVal value As NORRARA.Visual.ButtonPesqRapida)
        _detailLookupButton = value
    End Sub

    Friend Function GetDetailDescriptionTextBox() As System.Windows.Forms.TextBox
        Return _detailDescriptionTextBox
    End Function

    Friend Sub SetDetailDescriptionTextBox(ByVal value As System.Windows.Forms.TextBox)
        _detailDescriptionTextBox = value
    End Sub

    Friend Property ThirdTextBox() As System.Windows.Forms.TextBox
        Get
            Return _thirdTextBox
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _thirdTextBox = value
        End Set
    End Property

    Friend Sub SetThirdTextBox(ByVal value As System.Windows.Forms.TextBox)
        _thirdTextBox = value
    End Sub

    Friend Function GetFourthEditedTextBox() As NORRARA.Visual.TextBox
        Return _fourthEditedTextBox
    End Function

    Friend Sub SetEmailInputBox(ByVal value As NORRARA.Visual.TextBox)
        _fourthEditedTextBox = value
    End Sub

    Friend Property SecondEditedTextBox() As NORRARA.Visual.TextBox
        Get
            Return _secondEditedTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _secondEditedTextBox = value
        End Set
    End Property

    Friend Sub SetWebsiteInputBox(ByVal value As NORRARA.Visual.TextBox)
        _secondEditedTextBox = value
    End Sub

    Friend Property SecondActionButton() As NORRARA.Visual.ButtonPesqRapida
        Get
            Return _secondActionButton
        End Get
        Set(ByVal value As NORRARA.Visual.ButtonPesqRapida)
            _secondActionButton = value
        End Set
    End Property

    Friend Sub SetFifthLookupButton(ByVal value As NORRARA.Visual.ButtonPesqRapida)
        _secondActionButton = value
    End Sub

    Friend Property FourthTextBox() As System.Windows.Forms.TextBox
        Get
            Return _fourthTextBox
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _fourthTextBox = value
        End Set
    End Property

    Friend Sub SetFourthTextBox(ByVal value As System.Windows.Forms.TextBox)
        _fourthTextBox = value
    End Sub

    Friend Property ThirdEditedTextBox() As NORRARA.Visual.TextBox
        Get
            Return _thirdEditedTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _thirdEditedTextBox = value
        End Set
    End Property

    Friend Sub SetContactInputBox(ByVal value As NORRARA.Visual.TextBox)
        _thirdEditedTextBox = value
    End Sub

    Friend Function GetSixthEditedTextBox() As NORRARA.Visual.TextBox
        Return _sixthEditedTextBox
    End Function

    Friend Sub SetInfoInputBox(ByVal value As NORRARA.Visual.TextBox)
        _sixthEditedTextBox = value
    End Sub

    Friend Function GetFifthEditedTextBox() As NORRARA.Visual.TextBox
        Return _fifthEditedTextBox
    End Function

    Friend Sub SetDetailDescriptionInputBox(ByVal value As NORRARA.Visual.TextBox)
        _fifthEditedTextBox = value
    End Sub

    Friend Property FifthTextBox() As System.Windows.Forms.TextBox
        Get
            Return _fifthTextBox
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _fifthTextBox = value
        End Set
    End Property

    Friend Sub SetFifthTextBox(ByVal value As System.Windows.Forms.TextBox)
        _fifthTextBox = value
    End Sub

    Friend Property SixthTextBox() As System.Windows.Forms.TextBox
        Get
            Return _sixthTextBox
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _sixthTextBox = value
        End Set
    End Property

    Friend Sub SetSixthTextBox(ByVal value As System.Windows.Forms.TextBox)
        _sixthTextBox = value
    End Sub

    Friend Property SeventhTextBox() As System.Windows.Forms.TextBox
        Get
            Return _seventhTextBox
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _seventhTextBox = value
        End Set
    End Property

    Friend Sub SetSeventhTextBox(ByVal value As System.Windows.Forms.TextBox)
        _seventhTextBox = value
    End Sub

    Friend Property EighthTextBox() As System.Windows.Forms.TextBox
        Get
            Return _eighthTextBox
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _eighthTextBox = value
        End Set
    End Property

    Friend Sub SetEighthTextBox(ByVal value As System.Windows.Forms.TextBox)
        _eighthTextBox = value
    End Sub

    Friend Function GetNinthTextBox() As System.Windows.Forms.TextBox
        Return _ninthTextBox
    End Function

    Friend Sub SetNinthTextBox(ByVal value As System.Windows.Forms.TextBox)
        _ninthTextBox = value
    End Sub

    Friend Property TenthTextBox() As System.Windows.Forms.TextBox
        Get
            Return _tenthTextBox
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _tenthTextBox = value
        End Set
    End Property

    Friend Sub SetTenthTextBox(ByVal value As System.Windows.Forms.TextBox)
        _tenthTextBox = value
    End Sub

    Friend Function GetSeventhEditedTextBox() As NORRARA.Visual.TextBox
        Return _seventhEditedTextBox
    End Function

    Friend Sub SetSecondInputBox(ByVal value As NORRARA.Visual.TextBox)
        _seventhEditedTextBox = value
    End Sub

    Friend Property TwelfthEditedTextBox() As NORRARA.Visual.TextBox
        Get
            Return _twelfthEditedTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _twelfthEditedTextBox = value
        End Set
    End Property

    Friend Sub SetThirdInputBox(ByVal value As NORRARA.Visual.TextBox)
        _twelfthEditedTextBox = value
    End Sub

    Friend Property EleventhTextBox() As System.Windows.Forms.TextBox
        Get
            Return _eleventhTextBox
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _eleventhTextBox = value
        End Set
    End Property

    Friend Sub SetEleventhTextBox(ByVal value As System.Windows.Forms.TextBox)
        _eleventhTextBox = value
    End Sub

    Friend Property MainGrid() As NORRARA.Visual.FlexGrid
        Get
            Return _mainGrid
        End Get
        Set(ByVal value As NORRARA.Visual.FlexGrid)
            _mainGrid = value
        End Set
    End Property

    Friend Sub SetDetailGrid(ByVal value As NORRARA.Visual.FlexGrid)
        _mainGrid = value
    End Sub

    Friend Function GetFirstEditedTextBox() As NORRARA.Visual.TextBox
        Return _firstEditedTextBox
    End Function

    Friend Sub SetFourthInputBox(ByVal value As NORRARA.Visual.TextBox)
        _firstEditedTextBox = value
    End Sub

    Friend Property FirstLinkLabel() As NORRARA.Visual.LinkLabel
        Get
            Return _firstLinkLabel
        End Get
        Set(ByVal value As NORRARA.Visual.LinkLabel)
            _firstLinkLabel = value
        End Set
    End Property

    Friend Sub SetThirdLink(ByVal value As NORRARA.Visual.LinkLabel)
        _firstLinkLabel = value
    End Sub

    Friend Property FirstLabel() As System.Windows.Forms.Label
        Get
            Return _firstLabel
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            _firstLabel = value
        End Set
    End Property

    Friend Sub SetFourthCaptionLabel(ByVal value As System.Windows.Forms.Label)
        _firstLabel = value
    End Sub

    Friend Property SecondLabel() As System.Windows.Forms.Label
        Get
            Return _secondLabel
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            _secondLabel = value
        End Set
    End Property

    Friend Sub SetFifthCaptionLabel(ByVal value As System.Windows.Forms.Label)
        _secondLabel = value
    End Sub

    Friend Property ThirdLabel() As System.Windows.Forms.Label
        Get
            Return _thirdLabel
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            _thirdLabel = value
        End Set
    End Property

    Friend Sub SetSixthCaptionLabel(ByVal value As System.Windows.Forms.Label)
        _thirdLabel = value
    End Sub

    Friend Property FourthLabel() As System.Windows.Forms.Label
        Get
            Return _fourthLabel
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            _fourthLabel = value
        End Set
    End Property

    Friend Sub SetSeventhCaptionLabel(ByVal value As System.Windows.Forms.Label)
        _fourthLabel = value
    End Sub

    Friend Property SecondLinkLabel() As NORRARA.Visual.LinkLabel
        Get
            Return _secondLinkLabel
        End Get
        Set(ByVal value As NORRARA.Visual.LinkLabel)
            _secondLinkLabel = value
        End Set
    End Property

    Friend Sub SetFourthLink(ByVal value As NORRARA.Visual.LinkLabel)
        _secondLinkLabel = value
    End Sub

    Friend Property FifthLabel() As System.Windows.Forms.Label
        Get
            Return _fifthLabel
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            _fifthLabel = value
        End Set
    End Property

    Friend Sub SetEighthCaptionLabel(ByVal value As System.Windows.Forms.Label)
        _fifthLabel = value
    End Sub

    Friend Property SixthLabel() As System.Windows.Forms.Label
        Get
            Return _sixthLabel
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            _sixthLabel = value
        End Set
    End Property

    Friend Sub SetNinthCaptionLabel(ByVal value As System.Windows.Forms.Label)
        _sixthLabel = value
    End Sub

    Friend Property SeventhLabel() As System.Windows.Forms.Label
        Get
            Return _seventhLabel
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            _seventhLabel = value
        End Set
    End Property

    Friend Sub SetTenthCaptionLabel(ByVal value As System.Windows.Forms.Label)
        _seventhLabel = value
    End Sub

    Friend Function GetEighthLabel() As System.Windows.Forms.Label
        Return _eighthLabel
    End Function

    Friend Sub SetEleventhCaptionLabel(ByVal value As System.Windows.Forms.Label)
        _eighthLabel = value
    End Sub

    Friend Function GetNinthLabel() As System.Windows.Forms.Label
        Return _ninthLabel
    End Function

    Friend Sub SetTwelfthCaptionLabel(ByVal value As System.Windows.Forms.Label)
        _ninthLabel = value
    End Sub

    Friend Property TenthLabel() As System.Windows.Forms.Label
        Get
            Return _tenthLabel
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            _tenthLabel = value
        End Set
    End Property

    Friend Sub SetThirteenthCaptionLabel(ByVal value As System.Windows.Forms.Label)
        _tenthLabel = value
    End Sub

    Friend Property EleventhLabel() As System.Windows.Forms.Label
        Get
            Return _eleventhLabel
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            _eleventhLabel = value
        End Set
    End Property

    Friend Sub SetFourteenthCaptionLabel(ByVal value As System.Windows.Forms.Label)
        _eleventhLabel = value
    End Sub

    Friend Property TwelfthLabel() As System.Windows.Forms.Label
        Get
            Return _twelfthLabel
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            _twelfthLabel = value
        End Set
    End Property

    Friend Sub SetFifteenthCaptionLabel(ByVal value As System.Windows.Forms.Label)
        _twelfthLabel = value
    End Sub

    Friend Function GetSixteenthLabel() As System.Windows.Forms.Label
        Return _sixteenthLabel
    End Function

    Friend Sub SetSixteenthCaptionLabel(ByVal value As System.Windows.Forms.Label)
        _sixteenthLabel = value
    End Sub

    Friend Property SecondTabPage() As System.Windows.Forms.TabPage
        Get
            Return _secondTabPage
        End Get
        Set(ByVal value As System.Windows.Forms.TabPage)
            _secondTabPage = value
        End Set
    End Property

    Friend Sub SetFifthTabPage(ByVal value As System.Windows.Forms.TabPage)
        _secondTabPage = value
    End Sub

    Friend Property SeventeenthTextBox() As System.Windows.Forms.TextBox
        Get
            Return _seventeenthTextBox
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _seventeenthTextBox = value
        End Set
    End Property

    Friend Sub SetSeventeenthTextBox(ByVal value As System.Windows.Forms.TextBox)
        _seventeenthTextBox = value
    End Sub

    Friend Function GetSearchTextBox() As System.Windows.Forms.TextBox
        Return _searchTextBox
    End Function

    Friend Sub SetSearchTextBox(ByVal value As System.Windows.Forms.TextBox)
        _searchTextBox = value
    End Sub

    Friend Function GetNotesTabPage() As System.Windows.Forms.TabPage
        Return _notesTabPage
    End Function

    Friend Sub SetResultsTab(ByVal value As System.Windows.Forms.TabPage)
        _notesTabPage = value
    End Sub

    Friend Function GetCodeTextBox() As System.Windows.Forms.TextBox
        Return _codeTextBox
    End Function

    Friend Sub SetCodeTextBox(ByVal value As System.Windows.Forms.TextBox)
        _codeTextBox = value
    End Sub

    Friend Property ThirdTabPage() As System.Windows.Forms.TabPage
        Get
            Return _thirdTabPage
        End Get
        Set(ByVal value As System.Windows.Forms.TabPage)
            _thirdTabPage = value
        End Set
    End Property

    Friend Sub SetSixthTabPage(ByVal value As System.Windows.Forms.TabPage)
        _thirdTabPage = value
    End Sub

    Friend Property SecondGrid() As NORRARA.Visual.FlexGrid
        Get
            Return _secondGrid
        End Get
        Set(ByVal value As NORRARA.Visual.FlexGrid)
            _secondGrid = value
        End Set
    End Property

    Friend Sub SetHistoryGrid(ByVal value As NORRARA.Visual.FlexGrid)
        _secondGrid = value
    End Sub

    Friend Property FooterGroupBox() As System.Windows.Forms.GroupBox
        Get
            Return _footerGroupBox
        End Get
        Set(ByVal value As System.Windows.Forms.GroupBox)
            _footerGroupBox = value
        End Set
    End Property

    Friend Sub SetAlertGroup(ByVal value As System.Windows.Forms.GroupBox)
        _footerGroupBox = value
    End Sub

    Friend Property BlockButton() As NORRARA.Visual.ButtonBloquear
        Get
            Return _blockButton
        End Get
        Set(ByVal value As NORRARA.Visual.ButtonBloquear)
            _blockButton = value
        End Set
    End Property

    Friend Sub SetBlockButton(ByVal value As NORRARA.Visual.ButtonBloquear)
        _blockButton = value
    End Sub

    Friend Property CloseButton() As NORRARA.Visual.ButtonFechar
        Get
            Return _closeButton
        End Get
        Set(ByVal value As NORRARA.Visual.ButtonFechar)
            _closeButton = value
        End Set
    End Property

    Friend Sub SetCloseButton(ByVal value As NORRARA.Visual.ButtonFechar)
        _closeButton = value
    End Sub

    Friend Property SaveButton() As NORRARA.Visual.ButtonGravar
        Get
            Return _saveButton
        End Get
        Set(ByVal value As NORRARA.Visual.ButtonGravar)
            _saveButton = value
        End Set
    End Property

    Friend Sub SetSaveButton(ByVal value As NORRARA.Visual.ButtonGravar)
        _saveButton = value
    End Sub

    Friend Property NewButton() As NORRARA.Visual.ButtonNovo
        Get
            Return _newButton
        End Get
        Set(ByVal value As NORRARA.Visual.ButtonNovo)
            _newButton = value
        End Set
    End Property

    Friend Sub SetNewButton(ByVal value As NORRARA.Visual.ButtonNovo)
        _newButton = value
    End Sub

    Friend Property DeleteButton() As NORRARA.Visual.ButtonExcluir
        Get
            Return _deleteButton
        End Get
        Set(ByVal value As NORRARA.Visual.ButtonExcluir)
            _deleteButton = value
        End Set
    End Property

    Friend Sub SetDeleteButton(ByVal value As NORRARA.Visual.ButtonExcluir)
        _deleteButton = value
    End Sub

    Friend Property FirstButton() As NORRARA.Visual.ButtonPrimeiro
        Get
            Return _firstButton
        End Get
        Set(ByVal value As NORRARA.Visual.ButtonPrimeiro)
            _firstButton = value
        End Set
    End Property

    Friend Sub SetFirstButton(ByVal value As NORRARA.Visual.ButtonPrimeiro)
        _firstButton = value
    End Sub

    Friend Property PreviousButton() As NORRARA.Visual.ButtonAnterior
        Get
            Return _previousButton
        End Get
        Set(ByVal value As NORRARA.Visual.ButtonAnterior)
            _previousButton = value
        End Set
    End Property

    Friend Sub SetPreviousButton(ByVal value As NORRARA.Visual.ButtonAnterior)
        _previousButton = value
    End Sub

    Friend Property NextButton() As NORRARA.Visual.ButtonProximo
        Get
            Return _nextButton
        End Get
        Set(ByVal value As NORRARA.Visual.ButtonProximo)
            _nextButton = value
        End Set
    End Property

    Friend Sub SetNextButton(ByVal value As NORRARA.Visual.ButtonProximo)
        _nextButton = value
    End Sub

    Friend Property LastButton() As NORRARA.Visual.ButtonUltimo
        Get
            Return _lastButton
        End Get
        Set(ByVal value As NORRARA.Visual.ButtonUltimo)
            _lastButton = value
        End Set
    End Property

    Friend Sub SetLastButton(ByVal value As NORRARA.Visual.ButtonUltimo)
        _lastButton = value
    End Sub

    Friend Property PrintButton() As NORRARA.Visual.ButtonImprimir
        Get
            Return _printButton
        End Get
        Set(ByVal value As NORRARA.Visual.ButtonImprimir)
            _printButton = value
        End Set
    End Property

    Friend Sub SetPrintButton(ByVal value As NORRARA.Visual.ButtonImprimir)
        _printButton = value
    End Sub

    Friend Property PrintPreviewButton() As NORRARA.Visual.ButtonVisImpressao
        Get
            Return _printPreviewButton
        End Get
        Set(ByVal value As NORRARA.Visual.ButtonVisImpressao)
            _printPreviewButton = value
        End Set
    End Property

    Friend Sub SetPrintPreviewButton(ByVal value As NORRARA.Visual.ButtonVisImpressao)
        _printPreviewButton = value
    End Sub

    Friend Property InfoFlag() As NORRARA.Visual.InfoFlag
        Get
            Return _infoFlag
        End Get
        Set(ByVal value As NORRARA.Visual.InfoFlag)
            _infoFlag = value
        End Set
    End Property

    Friend Sub SetInfoFlag(ByVal value As NORRARA.Visual.InfoFlag)
        _infoFlag = value
    End Sub

    Friend Function GetAlertButton() As NORRARA.Visual.ButtonAlerta
        Return _alertButton
    End Function

    Friend Sub SetAlertButton(ByVal value As NORRARA.Visual.ButtonAlerta)
        _alertButton = value
    End Sub

    Friend Function GetTitleLabel() As System.Windows.Forms.Label
        Return _titleLabel
    End Function

    Friend Sub SetTitleLabel(ByVal value As System.Windows.Forms.Label)
        _titleLabel = value
    End Sub

    Friend Function GetFirstLinkLabel() As NORRARA.Visual.LinkLabel
        Return _firstLinkLabel
    End Function

    Friend Sub SetFirstLinkLabel(ByVal value As NORRARA.Visual.LinkLabel)
        _firstLinkLabel = value
    End Sub

    Friend Function GetFirstDescriptionLabel() As System.Windows.Forms.Label
        Return _firstDescriptionLabel
    End Function

    Friend Sub SetFirstDescriptionLabel(ByVal value As System.Windows.Forms.Label)
        _firstDescriptionLabel = value
    End Sub

    Friend Function GetFourthLinkLabel() As NORRARA.Visual.LinkLabel
        Return _fourthLinkLabel
    End Function

    Friend Sub SetFifthLink(ByVal value As NORRARA.Visual.LinkLabel)
        _fourthLinkLabel = value
    End Sub

    Friend Function GetSecondDescriptionLabel() As System.Windows.Forms.Label
        Return _secondDescriptionLabel
    End Function

    Friend Sub SetSecondDescriptionLabel(ByVal value As System.Windows.Forms.Label)
        _secondDescriptionLabel = value
    End Sub

    Friend Function GetSecondHeaderLabel() As System.Windows.Forms.Label
        Return _secondHeaderLabel
    End Function

    Friend Sub SetSecondHeaderLabel(ByVal value As System.Windows.Forms.Label)
        _secondHeaderLabel = value
    End Sub

    Friend Function GetThirdLinkLabel() As NORRARA.Visual.LinkLabel
        Return _thirdLinkLabel
    End Function

    Friend Sub SetThirdLinkLabel(ByVal value As NORRARA.Visual.LinkLabel)
        _thirdLinkLabel = value
    End Sub

    Friend Function GetThirdHeaderLabel() As System.Windows.Forms.Label
        Return _thirdHeaderLabel
    End Function

    Friend Sub SetThirdHeaderLabel(ByVal value As System.Windows.Forms.Label)
        _thirdHeaderLabel = value
    End Sub

    Friend Function GetHeaderLabel() As System.Windows.Forms.Label
        Return _headerLabel
    End Function

    Friend Sub SetHeaderLabel(ByVal value As System.Windows.Forms.Label)
        _headerLabel = value
    End Sub

    Friend Function GetFileLabel() As System.Windows.Forms.Label
        Return _fileLabel
    End Function

    Friend Sub SetFileLabel(ByVal value As System.Windows.Forms.Label)
        _fileLabel = value
    End Sub

    Friend Function GetRemarksLabel() As System.Windows.Forms.Label
        Return _remarksLabel
    End Function

    Friend Sub SetRemarksLabel(ByVal value As System.Windows.Forms.Label)
        _remarksLabel = value
    End Sub

    Friend Function GetFileTextBox() As NORRARA.Visual.TextBox
        Return _fileTextBox
    End Function

    Friend Sub SetFileTextBox(ByVal value As NORRARA.Visual.TextBox)
        _fileTextBox = value
    End Sub

    Friend Function GetContractTextBox() As NORRARA.Visual.TextBox
        Return _contractTextBox
    End Function

    Friend Property txtTotTxCaixaDagua() As NORRARA.Visual.TextBox
        Get
            Return _txtTotTxCaixaDagua
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _txtTotTxCaixaDagua = value
        End Set
    End Property

    Friend Property txtTotCotaGeral() As NORRARA.Visual.TextBox
        Get
            Return _txtTotCotaGeral
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _txtTotCotaGeral = value
        End Set
    End Property

    Friend Property txtTotPercentual() As NORRARA.Visual.TextBox
        Get
            Return _txtTotPercentual
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _txtTotPercentual = value
        End Set
    End Property

    Friend Property PerVariavel() As NORRARA.Visual.TextBox
        Get
            Return _perVariavel
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _perVariavel = value
        End Set
    End Property

    Friend Function GetTaxTotalTextBox() As NORRARA.Visual.TextBox
        Return _taxTotalTextBox
    End Function

    Friend Function GetDetailTextBox() As NORRARA.Visual.TextBox
        Return _detailTextBox
    End Function

    Friend Function GetRegimeTextBox() As NORRARA.Visual.TextBox
        Return _regimeTextBox
    End Function

    Friend Property txtTipo() As NORRARA.Visual.TextBox
        Get
            Return _txtTipo
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _txtTipo = value
        End Set
    End Property

    Friend Property btnInserirPropriedade() As NORRARA.Visual.TextBox
        Get
            Return _btnInserirPropriedade
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _btnInserirPropriedade = value
        End Set
    End Property

    Friend Function GetQuantityTextBox() As NORRARA.Visual.TextBox
        Return _quantityTextBox
    End Function

    Friend Function GetStateTextBox() As NORRARA.Visual.TextBox
        Return _stateTextBox
    End Function

    Friend Function GetAdditionalTextBox() As NORRARA.Visual.TextBox
        Return _additionalTextBox
    End Function

    Friend Function GetAlternateTextBox() As NORRARA.Visual.TextBox
        Return _alternateTextBox
    End Function

    Friend Function GetDescriptionTextBox() As NORRARA.Visual.TextBox
        Return _descriptionTextBox
    End Function

    Friend Function GetCompanyTextBox() As NORRARA.Visual.TextBox
        Return _companyTextBox
    End Function

    Friend Function GetItemsTabPage() As System.Windows.Forms.TabPage
        Return _itemsTabPage
    End Function

    Friend Function GetExpectedDatePicker() As System.Windows.Forms.DateTimePicker
        Return _expectedDatePicker
    End Function

    Friend Function GetModelTextBox() As NORRARA.Visual.TextBox
        Return _modelTextBox
    End Function

    Friend Function GetPartsValueTextBox() As NORRARA.Visual.TextBox
        Return _partsValueTextBox
    End Function

    Friend Function GetDefectTextBox() As NORRARA.Visual.TextBox
        Return _defectTextBox
    End Function

    Friend Function GetServicesValueTextBox() As NORRARA.Visual.TextBox
        Return _servicesValueTextBox
    End Function

    Friend Function GetDiscountTextBox() As NORRARA.Visual.TextBox
        Return _discountTextBox
    End Function

    Friend Function GetFreightTextBox() As NORRARA.Visual.TextBox
        Return _freightTextBox
    End Function

    Friend Function GetWeightTextBox() As NORRARA.Visual.TextBox
        Return _weightTextBox
    End Function

    Friend Property NoticeTextBox() As NORRARA.Visual.TextBox
        Get
            Return _noticeTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _noticeTextBox = value
        End Set
    End Property

    Friend Property ValueTextBox() As System.Windows.Forms.TextBox
        Get
            Return _valueTextBox
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _valueTextBox = value
        End Set
    End Property

    Friend Property ReferenceTextBox() As NORRARA.Visual.TextBox
        Get
            Return _referenceTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _referenceTextBox = value
        End Set
    End Property

    Friend Property EditionCombo() As System.Windows.Forms.ComboBox
        Get
            Return _editionCombo
        End Get
        Set(ByVal value As System.Windows.Forms.ComboBox)
            _editionCombo = value
        End Set
    End Property

    Friend Property FilterGroup() As System.Windows.Forms.GroupBox
        Get
            Return _filterGroup
        End Get
        Set(ByVal value As System.Windows.Forms.GroupBox)
            _filterGroup = value
        End Set
    End Property

    Friend Property ActiveCheckBox() As NORRARA.Visual.CheckBox
        Get
            Return _activeCheckBox
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _activeCheckBox = value
        End Set
    End Property

    Friend Property FilterComboBox() As System.Windows.Forms.ComboBox
        Get
            Return _filterComboBox
        End Get
        Set(ByVal value As System.Windows.Forms.ComboBox)
            _filterComboBox = value
        End Set
    End Property

    Friend Property ResultsGrid() As NORRARA.Visual.FlexGrid
        Get
            Return _resultsGrid
        End Get
        Set(ByVal value As NORRARA.Visual.FlexGrid)
            _resultsGrid = value
        End Set
    End Property

    Friend Property StateLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Get
            Return _stateLookupButton
        End Get
        Set(ByVal value As NORRARA.Visual.ButtonPesqRapida)
            _stateLookupButton = value
        End Set
    End Property

    Friend Property NameTextBox() As NORRARA.Visual.TextBox
        Get
            Return _nameTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _nameTextBox = value
        End Set
    End Property

    Friend Property ComplementTextBox() As NORRARA.Visual.TextBox
        Get
            Return _complementTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _complementTextBox = value
        End Set
    End Property

    Friend Property NeighborhoodLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Get
            Return _neighborhoodLookupButton
        End Get
        Set(ByVal value As NORRARA.Visual.ButtonPesqRapida)
            _neighborhoodLookupButton = value
        End Set
    End Property

    Friend Property ThirdLinkLabel() As NORRARA.Visual.LinkLabel
        Get
            Return _thirdLinkLabel
        End Get
        Set(ByVal value As NORRARA.Visual.LinkLabel)
            _thirdLinkLabel = value
        End Set
    End Property

    Friend Property CityTextBox() As NORRARA.Visual.TextBox
        Get
            Return _cityTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _cityTextBox = value
        End Set
    End Property

    Friend Property CityLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Get
            Return _cityLookupButton
        End Get
        Set(ByVal value As NORRARA.Visual.ButtonPesqRapida)
            _cityLookupButton = value
        End Set
    End Property

    Friend Property FourthLinkLabel() As NORRARA.Visual.LinkLabel
        Get
            Return _fourthLinkLabel
        End Get
        Set(ByVal value As NORRARA.Visual.LinkLabel)
            _fourthLinkLabel = value
        End Set
    End Property

    Friend Property DistrictTextBox() As NORRARA.Visual.TextBox
        Get
            Return _districtTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _districtTextBox = value
        End Set
    End Property

    Friend Property SecondaryLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Get
            Return _secondaryLookupButton
        End Get
        Set(ByVal value As NORRARA.Visual.ButtonPesqRapida)
            _secondaryLookupButton = value
        End Set
    End Property

    Friend Property CityLinkLabel() As NORRARA.Visual.LinkLabel
        Get
            Return _cityLinkLabel
        End Get
        Set(ByVal value As NORRARA.Visual.LinkLabel)
            _cityLinkLabel = value
        End Set
    End Property

    Friend Property CountryTextBox() As NORRARA.Visual.TextBox
        Get
            Return _countryTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _countryTextBox = value
        End Set
    End Property

    Friend Property TertiaryLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Get
            Return _tertiaryLookupButton
        End Get
        Set(ByVal value As NORRARA.Visual.ButtonPesqRapida)
            _tertiaryLookupButton = value
        End Set
    End Property

    Friend Property NeighborhoodLinkLabel() As NORRARA.Visual.LinkLabel
        Get
            Return _neighborhoodLinkLabel
        End Get
        Set(ByVal value As NORRARA.Visual.LinkLabel)
            _neighborhoodLinkLabel = value
        End Set
    End Property

    Friend Property DetailTextBox() As NORRARA.Visual.TextBox
        Get
            Return _detailTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _detailTextBox = value
        End Set
    End Property

    Friend Property DetailLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Get
            Return _detailLookupButton
        End Get
        Set(ByVal value As NORRARA.Visual.ButtonPesqRapida)
            _detailLookupButton = value
        End Set
    End Property

    Friend Property FirstAmountTextBox() As NORRARA.Visual.TextBox
        Get
            Return _firstAmountTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _firstAmountTextBox = value
        End Set
    End Property

    Friend Property SecondAmountTextBox() As NORRARA.Visual.TextBox
        Get
            Return _secondAmountTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _secondAmountTextBox = value
        End Set
    End Property

    Friend Property ThirdAmountTextBox() As NORRARA.Visual.TextBox
        Get
            Return _thirdAmountTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _thirdAmountTextBox = value
        End Set
    End Property

    Friend Property ExtraTextBox() As NORRARA.Visual.TextBox
        Get
            Return _extraTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _extraTextBox = value
        End Set
    End Property

    Friend Property QuickSearchBox() As NORRARA.Visual.TextBox
        Get
            Return _quickSearchBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _quickSearchBox = value
        End Set
    End Property

    Friend Property FileTextBox() As NORRARA.Visual.TextBox
        Get
            Return _fileTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _fileTextBox = value
        End Set
    End Property

    Friend Property IbgeCodeTextBox() As NORRARA.Visual.TextBox
        Get
            Return _ibgeCodeTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _ibgeCodeTextBox = value
        End Set
    End Property

    Friend Property PrimaryLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Get
            Return _primaryLookupButton
        End Get
        Set(ByVal value As NORRARA.Visual.ButtonPesqRapida)
            _primaryLookupButton = value
        End Set
    End Property

    Friend Property QuickSearchButton() As NORRARA.Visual.ButtonPesqRapida
        Get
            Return _quickSearchButton
        End Get
        Set(ByVal value As NORRARA.Visual.ButtonPesqRapida)
            _quickSearchButton = value
        End Set
    End Property

    Friend Property FirstLink() As NORRARA.Visual.LinkLabel
        Get
            Return _firstLink
        End Get
        Set(ByVal value As NORRARA.Visual.LinkLabel)
            _firstLink = value
        End Set
    End Property

    Friend Property RemarksTextBox() As NORRARA.Visual.TextBox
        Get
            Return _remarksTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _remarksTextBox = value
        End Set
    End Property

    Friend Property RemarksLinkLabel() As NORRARA.Visual.LinkLabel
        Get
            Return _remarksLinkLabel
        End Get
        Set(ByVal value As NORRARA.Visual.LinkLabel)
            _remarksLinkLabel = value
        End Set
    End Property

    Friend Property ImageButton() As System.Windows.Forms.PictureBox
        Get
            Return _imageButton
        End Get
        Set(ByVal value As System.Windows.Forms.PictureBox)
            _imageButton = value
        End Set
    End Property

    Friend Property SearchButton() As System.Windows.Forms.Button
        Get
            Return _searchButton
        End Get
        Set(ByVal value As System.Windows.Forms.Button)
            _searchButton = value
        End Set
    End Property

    Friend Property ServiceCodeTextBox() As NORRARA.Visual.TextBox
        Get
            Return _serviceCodeTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _serviceCodeTextBox = value
        End Set
    End Property

    Friend Property PhoneTypeTextBox() As NORRARA.Visual.TextBox
        Get
            Return _phoneTypeTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _phoneTypeTextBox = value
        End Set
    End Property

    Friend Property DiscountValueTextBox() As NORRARA.Visual.TextBox
        Get
            Return _discountValueTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _discountValueTextBox = value
        End Set
    End Property

    Friend Property ByNameRadio() As System.Windows.Forms.RadioButton
        Get
            Return _byNameRadio
        End Get
        Set(ByVal value As System.Windows.Forms.RadioButton)
            _byNameRadio = value
        End Set
    End Property

    Friend Property ByCodeRadio() As System.Windows.Forms.RadioButton
        Get
            Return _byCodeRadio
        End Get
        Set(ByVal value As System.Windows.Forms.RadioButton)
            _byCodeRadio = value
        End Set
    End Property

    Friend Property UnitTextBox() As NORRARA.Visual.TextBox
        Get
            Return _unitTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _unitTextBox = value
        End Set
    End Property

    Friend Property CodeTextBox2() As System.Windows.Forms.TextBox
        Get
            Return _codeTextBox2
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _codeTextBox2 = value
        End Set
    End Property

    Friend Property ContactTextBox() As System.Windows.Forms.TextBox
        Get
            Return _contactTextBox
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _contactTextBox = value
        End Set
    End Property

    Friend Property WebsiteTextBox() As System.Windows.Forms.TextBox
        Get
            Return _websiteTextBox
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _websiteTextBox = value
        End Set
    End Property

    Friend Property RateTextBox() As NORRARA.Visual.TextBox
        Get
            Return _rateTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _rateTextBox = value
        End Set
    End Property

    Friend Property StreetTextBox() As System.Windows.Forms.TextBox
        Get
            Return _streetTextBox
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _streetTextBox = value
        End Set
    End Property

    Friend Property SearchTextBox() As System.Windows.Forms.TextBox
        Get
            Return _searchTextBox
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _searchTextBox = value
        End Set
    End Property

    Friend Property EndDatePicker() As System.Windows.Forms.DateTimePicker
        Get
            Return _endDatePicker
        End Get
        Set(ByVal value As System.Windows.Forms.DateTimePicker)
            _endDatePicker = value
        End Set
    End Property

    Friend Property StartDatePicker() As System.Windows.Forms.DateTimePicker
        Get
            Return _startDatePicker
        End Get
        Set(ByVal value As System.Windows.Forms.DateTimePicker)
            _startDatePicker = value
        End Set
    End Property

    Friend Property ShortNameTextBox() As NORRARA.Visual.TextBox
        Get
            Return _shortNameTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _shortNameTextBox = value
        End Set
    End Property

    Friend Property NameTextBox2() As System.Windows.Forms.TextBox
        Get
            Return _nameTextBox2
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _nameTextBox2 = value
        End Set
    End Property

    Friend Property IssueDatePicker() As System.Windows.Forms.DateTimePicker
        Get
            Return _issueDatePicker
        End Get
        Set(ByVal value As System.Windows.Forms.DateTimePicker)
            _issueDatePicker = value
        End Set
    End Property

    Friend Property CodeTextBox() As System.Windows.Forms.TextBox
        Get
            Return _codeTextBox
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _codeTextBox = value
        End Set
    End Property

    Friend Property AmountTextBox() As NORRARA.Visual.TextBox
        Get
            Return _amountTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _amountTextBox = value
        End Set
    End Property

    Friend Property EmailTextBox() As System.Windows.Forms.TextBox
        Get
            Return _emailTextBox
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _emailTextBox = value
        End Set
    End Property

    Friend Property RegionTextBox() As NORRARA.Visual.TextBox
        Get
            Return _regionTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _regionTextBox = value
        End Set
    End Property

    Friend Property UserCodeTextBox() As NORRARA.Visual.TextBox
        Get
            Return _userCodeTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _userCodeTextBox = value
        End Set
    End Property

    Friend Property UserNameTextBox() As NORRARA.Visual.TextBox
        Get
            Return _userNameTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _userNameTextBox = value
        End Set
    End Property

    Friend Property PhoneTextBox() As System.Windows.Forms.TextBox
        Get
            Return _phoneTextBox
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _phoneTextBox = value
        End Set
    End Property

    Friend Property NumberTextBox() As System.Windows.Forms.TextBox
        Get
            Return _numberTextBox
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _numberTextBox = value
        End Set
    End Property

    Friend Property AlertButton() As NORRARA.Visual.ButtonAlerta
        Get
            Return _alertButton
        End Get
        Set(ByVal value As NORRARA.Visual.ButtonAlerta)
            _alertButton = value
        End Set
    End Property

    Friend Property ZipCodeTextBox() As System.Windows.Forms.TextBox
        Get
            Return _zipCodeTextBox
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _zipCodeTextBox = value
        End Set
    End Property

    Friend Property SearchTextBox2() As System.Windows.Forms.TextBox
        Get
            Return _searchTextBox2
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _searchTextBox2 = value
        End Set
    End Property

    Friend Property __neecc064bfab6c6950027c123() As NORRARA.Visual.TextBox
        Get
            Return ___neecc064bfab6c6950027c123
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            ___neecc064bfab6c6950027c123 = value
        End Set
    End Property

End Class
