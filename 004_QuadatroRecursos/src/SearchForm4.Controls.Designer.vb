' Controls and accessors of SearchForm4 that its code names and no designer declared.
' Controls no designer creates are created here (not placed on the form), so the code that
' reads them finds a control.
' Accessor pairs: each Set/Get name the designer uses is joined to the control it creates
' (creation order = order of the designer's property blocks).
Partial Public Class SearchForm4

    Friend WithEvents _subjectTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _cbDivTipoImovel As New System.Windows.Forms.ComboBox
    Friend WithEvents _txtDivTotCotaCaixaDagua As New NORRARA.Visual.TextBox
    Friend WithEvents _ibgeCodeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _additionalTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _priceTableComboBox As New System.Windows.Forms.ComboBox
    Friend WithEvents _serviceTypeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _filterComboBox As New System.Windows.Forms.ComboBox
    Friend WithEvents _codeLookupTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _dtDataV As New System.Windows.Forms.DateTimePicker
    Friend WithEvents _originTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _autoFillCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents _codeSelector As New NORRARA.Visual.TextBox
    Friend WithEvents _fieldTextBox1 As New NORRARA.Visual.TextBox
    Friend WithEvents _fieldTextBox2 As New NORRARA.Visual.TextBox
    Friend WithEvents _fieldTextBox3 As New NORRARA.Visual.TextBox
    Friend WithEvents _fieldTextBox4 As New NORRARA.Visual.TextBox
    Friend WithEvents _fieldTextBox5 As New NORRARA.Visual.TextBox
    Friend WithEvents _fieldTextBox6 As New NORRARA.Visual.TextBox
    Friend WithEvents _fieldTextBox7 As New NORRARA.Visual.TextBox
    Friend WithEvents _fieldTextBox8 As New NORRARA.Visual.TextBox
    Friend WithEvents _fieldTextBox9 As New NORRARA.Visual.TextBox
    Friend WithEvents _freightTypeCombo As New System.Windows.Forms.ComboBox
    Friend WithEvents _deliveryDatePicker As New System.Windows.Forms.DateTimePicker
    Friend WithEvents _fieldTextBox10 As New NORRARA.Visual.TextBox
    Friend WithEvents _fieldTextBox11 As New NORRARA.Visual.TextBox
    Friend WithEvents _fieldTextBox19 As New NORRARA.Visual.TextBox
    Friend WithEvents _panelToggleCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents _fieldTextBox12 As New NORRARA.Visual.TextBox
    Friend WithEvents _optionCheck1 As New NORRARA.Visual.CheckBox
    Friend WithEvents _blankEntryCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents _dateEnabledCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents _nameTextBox2 As New NORRARA.Visual.TextBox
    Friend WithEvents _fieldTextBox13 As New NORRARA.Visual.TextBox
    Friend WithEvents _fieldTextBox14 As New NORRARA.Visual.TextBox
    Friend WithEvents _fieldTextBox15 As New NORRARA.Visual.TextBox
    Friend WithEvents _fieldTextBox16 As New NORRARA.Visual.TextBox
    Friend WithEvents _fieldTextBox17 As New NORRARA.Visual.TextBox
    Friend WithEvents _fieldTextBox18 As New NORRARA.Visual.TextBox
    Friend WithEvents _seriesCombo As New System.Windows.Forms.ComboBox
    Friend WithEvents _seriesCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents _kindTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _clearControlButton As New System.Windows.Forms.Button
    Friend WithEvents _typeIcon As New System.Windows.Forms.PictureBox
    Friend WithEvents _subTypeCombo As New System.Windows.Forms.ComboBox
    Friend WithEvents _subTypeLabel As New System.Windows.Forms.Label
    Friend WithEvents _disabledTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _districtTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _statusTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _accountTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _kindLabel As New System.Windows.Forms.Label
    Friend WithEvents _personTypeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _registrationTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _relatedNameTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _operationCodeBox As New NORRARA.Visual.TextBox
    Friend WithEvents _promoMarkupBox As New NORRARA.Visual.TextBox
    Friend WithEvents _surchargeCodeBox As New NORRARA.Visual.TextBox
    Friend WithEvents _extraChargeBox As New NORRARA.Visual.TextBox
    Friend WithEvents _otherDiscountsBox As New NORRARA.Visual.TextBox
    Friend WithEvents _discountTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _cashTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _targetCodeBox As New NORRARA.Visual.TextBox
    Friend WithEvents _planTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _scheduleCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents _groupCodeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _categoryTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _typeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _ckCalculosImportacao As New NORRARA.Visual.CheckBox
    Friend WithEvents _cbPrecoCompra As New System.Windows.Forms.ComboBox
    Friend WithEvents _txtNumeroDI As New NORRARA.Visual.TextBox
    Friend WithEvents _stateCodeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _operationTypeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _checkBoxSales As New NORRARA.Visual.CheckBox
    Friend WithEvents _checkBoxCosts As New NORRARA.Visual.CheckBox
    Friend WithEvents _checkBoxTaxes As New NORRARA.Visual.CheckBox
    Friend WithEvents _checkBoxStock As New NORRARA.Visual.CheckBox
    Friend WithEvents _checkBoxBalance As New NORRARA.Visual.CheckBox
    Friend WithEvents _checkBoxDate As New NORRARA.Visual.CheckBox
    Friend WithEvents _branchTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _parentKeyTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _itemsCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents _documentTypeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _compactCodeBox As New NORRARA.Visual.TextBox
    Friend WithEvents _pn_Acao As New NORRARA.Visual.TextBox
    Friend WithEvents _extraChargeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _freightTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _operationTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _calculateButton As New System.Windows.Forms.Button
    Friend WithEvents _discountCodeBox As New NORRARA.Visual.TextBox
    Friend WithEvents _discountValueBox As New NORRARA.Visual.TextBox
    Friend WithEvents _labelOrder As New NORRARA.Visual.TextBox
    Friend WithEvents _linkModeCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents _cityNameTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _stateTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _postalCodeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _receiverNameTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _cfopTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _transportTextBox1 As New NORRARA.Visual.TextBox
    Friend WithEvents _carrierDocumentTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _transportTextBox2 As New NORRARA.Visual.TextBox
    Friend WithEvents _transportTextBox3 As New NORRARA.Visual.TextBox
    Friend WithEvents _transportTextBox4 As New NORRARA.Visual.TextBox
    Friend WithEvents _otherCostsTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _icmsTaxTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _invoiceNumberTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _cboFormPag As New NORRARA.Visual.TextBox
    Friend WithEvents _chkDivTot As New NORRARA.Visual.CheckBox
    Friend WithEvents _reserveCodeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _closedCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents _baseCodeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _commentsTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _extraPercentTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _dateKeyTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _sequenceTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _useDateCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents _comboKind As New System.Windows.Forms.ComboBox
    Friend WithEvents _comboDateType As New System.Windows.Forms.ComboBox
    Friend WithEvents _valueLookupButton As New NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _supportLink As New NORRARA.Visual.LinkLabel
    Friend WithEvents _notesLookupButton As New NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _searchClearLink As New NORRARA.Visual.LinkLabel
    Friend WithEvents _extraValueTextBox1 As New NORRARA.Visual.TextBox
    Friend WithEvents _extraValueTextBox2 As New NORRARA.Visual.TextBox
    Friend WithEvents _extraValueTextBox3 As New NORRARA.Visual.TextBox
    Friend WithEvents _extraValueTextBox4 As New NORRARA.Visual.TextBox
    Friend WithEvents _browseButton As New System.Windows.Forms.Button
    Friend WithEvents _browseTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _codeLookupButton As New NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _salesColumnsCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents _costColumnsCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents _balanceColumnsCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents _countryNameTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _keepValueCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents _tbValorPAGO As New NORRARA.Visual.TextBox
    Friend WithEvents _tbNFiscalControle As New NORRARA.Visual.TextBox
    Friend WithEvents _tbNFiscalCPFCNPJ As New NORRARA.Visual.TextBox
    Friend WithEvents _lbSelecionarPF As New NORRARA.Visual.TextBox
    Friend WithEvents _cbNotaFiscal As New NORRARA.Visual.CheckBox
    Friend WithEvents _compactLimitBox As New NORRARA.Visual.TextBox
    Friend WithEvents _typeCombo As New System.Windows.Forms.ComboBox
    Friend WithEvents _tbValorPgtoTerceiros As New NORRARA.Visual.TextBox

    Friend Property SubjectTextBox() As NORRARA.Visual.TextBox
        Get
            Return _subjectTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _subjectTextBox = value
        End Set
    End Property

    Friend Property cbDivTipoImovel() As System.Windows.Forms.ComboBox
        Get
            Return _cbDivTipoImovel
        End Get
        Set(ByVal value As System.Windows.Forms.ComboBox)
            _cbDivTipoImovel = value
        End Set
    End Property

    Friend Property txtDivTotCotaCaixaDagua() As NORRARA.Visual.TextBox
        Get
            Return _txtDivTotCotaCaixaDagua
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _txtDivTotCotaCaixaDagua = value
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

    Friend Property AdditionalTextBox() As NORRARA.Visual.TextBox
        Get
            Return _additionalTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _additionalTextBox = value
        End Set
    End Property

    Friend Property PriceTableComboBox() As System.Windows.Forms.ComboBox
        Get
            Return _priceTableComboBox
        End Get
        Set(ByVal value As System.Windows.Forms.ComboBox)
            _priceTableComboBox = value
        End Set
    End Property

    Friend Property ServiceTypeTextBox() As NORRARA.Visual.TextBox
        Get
            Return _serviceTypeTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _serviceTypeTextBox = value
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

    Friend Property CodeLookupTextBox() As NORRARA.Visual.TextBox
        Get
            Return _codeLookupTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _codeLookupTextBox = value
        End Set
    End Property

    Friend Property dtDataV() As System.Windows.Forms.DateTimePicker
        Get
            Return _dtDataV
        End Get
        Set(ByVal value As System.Windows.Forms.DateTimePicker)
            _dtDataV = value
        End Set
    End Property

    Friend Property OriginTextBox() As NORRARA.Visual.TextBox
        Get
            Return _originTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _originTextBox = value
        End Set
    End Property

    Friend Property AutoFillCheckBox() As NORRARA.Visual.CheckBox
        Get
            Return _autoFillCheckBox
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _autoFillCheckBox = value
        End Set
    End Property

    Friend Property CodeSelector() As NORRARA.Visual.TextBox
        Get
            Return _codeSelector
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _codeSelector = value
        End Set
    End Property

    Friend Property FieldTextBox1() As NORRARA.Visual.TextBox
        Get
            Return _fieldTextBox1
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _fieldTextBox1 = value
        End Set
    End Property

    Friend Property FieldTextBox2() As NORRARA.Visual.TextBox
        Get
            Return _fieldTextBox2
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _fieldTextBox2 = value
        End Set
    End Property

    Friend Property FieldTextBox3() As NORRARA.Visual.TextBox
        Get
            Return _fieldTextBox3
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _fieldTextBox3 = value
        End Set
    End Property

    Friend Property FieldTextBox4() As NORRARA.Visual.TextBox
        Get
            Return _fieldTextBox4
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _fieldTextBox4 = value
        End Set
    End Property

    Friend Property FieldTextBox5() As NORRARA.Visual.TextBox
        Get
            Return _fieldTextBox5
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _fieldTextBox5 = value
        End Set
    End Property

    Friend Property FieldTextBox6() As NORRARA.Visual.TextBox
        Get
            Return _fieldTextBox6
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _fieldTextBox6 = value
        End Set
    End Property

    Friend Property FieldTextBox7() As NORRARA.Visual.TextBox
        Get
            Return _fieldTextBox7
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _fieldTextBox7 = value
        End Set
    End Property

    Friend Property FieldTextBox8() As NORRARA.Visual.TextBox
        Get
            Return _fieldTextBox8
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _fieldTextBox8 = value
        End Set
    End Property

    Friend Property FieldTextBox9() As NORRARA.Visual.TextBox
        Get
            Return _fieldTextBox9
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _fieldTextBox9 = value
        End Set
    End Property

    Friend Property FreightTypeCombo() As System.Windows.Forms.ComboBox
        Get
            Return _freightTypeCombo
        End Get
        Set(ByVal value As System.Windows.Forms.ComboBox)
            _freightTypeCombo = value
        End Set
    End Property

    Friend Property DeliveryDatePicker() As System.Windows.Forms.DateTimePicker
        Get
            Return _deliveryDatePicker
        End Get
        Set(ByVal value As System.Windows.Forms.DateTimePicker)
            _deliveryDatePicker = value
        End Set
    End Property

    Friend Property FieldTextBox10() As NORRARA.Visual.TextBox
        Get
            Return _fieldTextBox10
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _fieldTextBox10 = value
        End Set
    End Property

    Friend Property FieldTextBox11() As NORRARA.Visual.TextBox
        Get
            Return _fieldTextBox11
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _fieldTextBox11 = value
        End Set
    End Property

    Friend Property FieldTextBox19() As NORRARA.Visual.TextBox
        Get
            Return _fieldTextBox19
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _fieldTextBox19 = value
        End Set
    End Property

    Friend Property PanelToggleCheck() As NORRARA.Visual.CheckBox
        Get
            Return _panelToggleCheck
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _panelToggleCheck = value
        End Set
    End Property

    Friend Property FieldTextBox12() As NORRARA.Visual.TextBox
        Get
            Return _fieldTextBox12
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _fieldTextBox12 = value
        End Set
    End Property

    Friend Property OptionCheck1() As NORRARA.Visual.CheckBox
        Get
            Return _optionCheck1
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _optionCheck1 = value
        End Set
    End Property

    Friend Property BlankEntryCheck() As NORRARA.Visual.CheckBox
        Get
            Return _blankEntryCheck
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _blankEntryCheck = value
        End Set
    End Property

    Friend Property DateEnabledCheck() As NORRARA.Visual.CheckBox
        Get
            Return _dateEnabledCheck
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _dateEnabledCheck = value
        End Set
    End Property

    Friend Property NameTextBox2() As NORRARA.Visual.TextBox
        Get
            Return _nameTextBox2
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _nameTextBox2 = value
        End Set
    End Property

    Friend Property FieldTextBox13() As NORRARA.Visual.TextBox
        Get
            Return _fieldTextBox13
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _fieldTextBox13 = value
        End Set
    End Property

    Friend Property FieldTextBox14() As NORRARA.Visual.TextBox
        Get
            Return _fieldTextBox14
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _fieldTextBox14 = value
        End Set
    End Property

    Friend Property FieldTextBox15() As NORRARA.Visual.TextBox
        Get
            Return _fieldTextBox15
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _fieldTextBox15 = value
        End Set
    End Property

    Friend Property FieldTextBox16() As NORRARA.Visual.TextBox
        Get
            Return _fieldTextBox16
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _fieldTextBox16 = value
        End Set
    End Property

    Friend Property FieldTextBox17() As NORRARA.Visual.TextBox
        Get
            Return _fieldTextBox17
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _fieldTextBox17 = value
        End Set
    End Property

    Friend Property FieldTextBox18() As NORRARA.Visual.TextBox
        Get
            Return _fieldTextBox18
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _fieldTextBox18 = value
        End Set
    End Property

    Friend Property SeriesCombo() As System.Windows.Forms.ComboBox
        Get
            Return _seriesCombo
        End Get
        Set(ByVal value As System.Windows.Forms.ComboBox)
            _seriesCombo = value
        End Set
    End Property

    Friend Property SeriesCheck() As NORRARA.Visual.CheckBox
        Get
            Return _seriesCheck
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _seriesCheck = value
        End Set
    End Property

    Friend Property KindTextBox() As NORRARA.Visual.TextBox
        Get
            Return _kindTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _kindTextBox = value
        End Set
    End Property

    Friend Property ClearControlButton() As System.Windows.Forms.Button
        Get
            Return _clearControlButton
        End Get
        Set(ByVal value As System.Windows.Forms.Button)
            _clearControlButton = value
        End Set
    End Property

    Friend Property TypeIcon() As System.Windows.Forms.PictureBox
        Get
            Return _typeIcon
        End Get
        Set(ByVal value As System.Windows.Forms.PictureBox)
            _typeIcon = value
        End Set
    End Property

    Friend Property SubTypeCombo() As System.Windows.Forms.ComboBox
        Get
            Return _subTypeCombo
        End Get
        Set(ByVal value As System.Windows.Forms.ComboBox)
            _subTypeCombo = value
        End Set
    End Property

    Friend Property SubTypeLabel() As System.Windows.Forms.Label
        Get
            Return _subTypeLabel
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            _subTypeLabel = value
        End Set
    End Property

    Friend Property DisabledTextBox() As NORRARA.Visual.TextBox
        Get
            Return _disabledTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _disabledTextBox = value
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

    Friend Property StatusTextBox() As NORRARA.Visual.TextBox
        Get
            Return _statusTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _statusTextBox = value
        End Set
    End Property

    Friend Property AccountTextBox() As NORRARA.Visual.TextBox
        Get
            Return _accountTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _accountTextBox = value
        End Set
    End Property

    Friend Property KindLabel() As System.Windows.Forms.Label
        Get
            Return _kindLabel
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            _kindLabel = value
        End Set
    End Property

    Friend Property PersonTypeTextBox() As NORRARA.Visual.TextBox
        Get
            Return _personTypeTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _personTypeTextBox = value
        End Set
    End Property

    Friend Property RegistrationTextBox() As NORRARA.Visual.TextBox
        Get
            Return _registrationTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _registrationTextBox = value
        End Set
    End Property

    Friend Property RelatedNameTextBox() As NORRARA.Visual.TextBox
        Get
            Return _relatedNameTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _relatedNameTextBox = value
        End Set
    End Property

    Friend Property OperationCodeBox() As NORRARA.Visual.TextBox
        Get
            Return _operationCodeBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _operationCodeBox = value
        End Set
    End Property

    Friend Property PromoMarkupBox() As NORRARA.Visual.TextBox
        Get
            Return _promoMarkupBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _promoMarkupBox = value
        End Set
    End Property

    Friend Property SurchargeCodeBox() As NORRARA.Visual.TextBox
        Get
            Return _surchargeCodeBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _surchargeCodeBox = value
        End Set
    End Property

    Friend Property ExtraChargeBox() As NORRARA.Visual.TextBox
        Get
            Return _extraChargeBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _extraChargeBox = value
        End Set
    End Property

    Friend Property OtherDiscountsBox() As NORRARA.Visual.TextBox
        Get
            Return _otherDiscountsBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _otherDiscountsBox = value
        End Set
    End Property

    Friend Property DiscountTextBox() As NORRARA.Visual.TextBox
        Get
            Return _discountTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _discountTextBox = value
        End Set
    End Property

    Friend Property CashTextBox() As NORRARA.Visual.TextBox
        Get
            Return _cashTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _cashTextBox = value
        End Set
    End Property

    Friend Property TargetCodeBox() As NORRARA.Visual.TextBox
        Get
            Return _targetCodeBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _targetCodeBox = value
        End Set
    End Property

    Friend Property PlanTextBox() As NORRARA.Visual.TextBox
        Get
            Return _planTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _planTextBox = value
        End Set
    End Property

    Friend Property ScheduleCheckBox() As NORRARA.Visual.CheckBox
        Get
            Return _scheduleCheckBox
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _scheduleCheckBox = value
        End Set
    End Property

    Friend Property GroupCodeTextBox() As NORRARA.Visual.TextBox
        Get
            Return _groupCodeTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _groupCodeTextBox = value
        End Set
    End Property

    Friend Property CategoryTextBox() As NORRARA.Visual.TextBox
        Get
            Return _categoryTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _categoryTextBox = value
        End Set
    End Property

    Friend Property TypeTextBox() As NORRARA.Visual.TextBox
        Get
            Return _typeTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _typeTextBox = value
        End Set
    End Property

    Friend Property CkCalculosImportacao() As NORRARA.Visual.CheckBox
        Get
            Return _ckCalculosImportacao
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _ckCalculosImportacao = value
        End Set
    End Property

    Friend Property CbPrecoCompra() As System.Windows.Forms.ComboBox
        Get
            Return _cbPrecoCompra
        End Get
        Set(ByVal value As System.Windows.Forms.ComboBox)
            _cbPrecoCompra = value
        End Set
    End Property

    Friend Property txtNumeroDI() As NORRARA.Visual.TextBox
        Get
            Return _txtNumeroDI
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _txtNumeroDI = value
        End Set
    End Property

    Friend Property StateCodeTextBox() As NORRARA.Visual.TextBox
        Get
            Return _stateCodeTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _stateCodeTextBox = value
        End Set
    End Property

    Friend Property OperationTypeTextBox() As NORRARA.Visual.TextBox
        Get
            Return _operationTypeTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _operationTypeTextBox = value
        End Set
    End Property

    Friend Property CheckBoxSales() As NORRARA.Visual.CheckBox
        Get
            Return _checkBoxSales
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _checkBoxSales = value
        End Set
    End Property

    Friend Property CheckBoxCosts() As NORRARA.Visual.CheckBox
        Get
            Return _checkBoxCosts
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _checkBoxCosts = value
        End Set
    End Property

    Friend Property CheckBoxTaxes() As NORRARA.Visual.CheckBox
        Get
            Return _checkBoxTaxes
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _checkBoxTaxes = value
        End Set
    End Property

    Friend Property CheckBoxStock() As NORRARA.Visual.CheckBox
        Get
            Return _checkBoxStock
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _checkBoxStock = value
        End Set
    End Property

    Friend Property CheckBoxBalance() As NORRARA.Visual.CheckBox
        Get
            Return _checkBoxBalance
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _checkBoxBalance = value
        End Set
    End Property

    Friend Property CheckBoxDate() As NORRARA.Visual.CheckBox
        Get
            Return _checkBoxDate
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _checkBoxDate = value
        End Set
    End Property

    Friend Property BranchTextBox() As NORRARA.Visual.TextBox
        Get
            Return _branchTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _branchTextBox = value
        End Set
    End Property

    Friend Property ParentKeyTextBox() As NORRARA.Visual.TextBox
        Get
            Return _parentKeyTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _parentKeyTextBox = value
        End Set
    End Property

    Friend Property ItemsCheckBox() As NORRARA.Visual.CheckBox
        Get
            Return _itemsCheckBox
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _itemsCheckBox = value
        End Set
    End Property

    Friend Property DocumentTypeTextBox() As NORRARA.Visual.TextBox
        Get
            Return _documentTypeTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _documentTypeTextBox = value
        End Set
    End Property

    Friend Property CompactCodeBox() As NORRARA.Visual.TextBox
        Get
            Return _compactCodeBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _compactCodeBox = value
        End Set
    End Property

    Friend Property pn_Acao() As NORRARA.Visual.TextBox
        Get
            Return _pn_Acao
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _pn_Acao = value
        End Set
    End Property

    Friend Property ExtraChargeTextBox() As NORRARA.Visual.TextBox
        Get
            Return _extraChargeTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _extraChargeTextBox = value
        End Set
    End Property

    Friend Property FreightTextBox() As NORRARA.Visual.TextBox
        Get
            Return _freightTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _freightTextBox = value
        End Set
    End Property

    Friend Property OperationTextBox() As NORRARA.Visual.TextBox
        Get
            Return _operationTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _operationTextBox = value
        End Set
    End Property

    Friend Property CalculateButton() As System.Windows.Forms.Button
        Get
            Return _calculateButton
        End Get
        Set(ByVal value As System.Windows.Forms.Button)
            _calculateButton = value
        End Set
    End Property

    Friend Property DiscountCodeBox() As NORRARA.Visual.TextBox
        Get
            Return _discountCodeBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _discountCodeBox = value
        End Set
    End Property

    Friend Property DiscountValueBox() As NORRARA.Visual.TextBox
        Get
            Return _discountValueBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _discountValueBox = value
        End Set
    End Property

    Friend Property LabelOrder() As NORRARA.Visual.TextBox
        Get
            Return _labelOrder
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _labelOrder = value
        End Set
    End Property

    Friend Property LinkModeCheckBox() As NORRARA.Visual.CheckBox
        Get
            Return _linkModeCheckBox
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _linkModeCheckBox = value
        End Set
    End Property

    Friend Property CityNameTextBox() As NORRARA.Visual.TextBox
        Get
            Return _cityNameTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _cityNameTextBox = value
        End Set
    End Property

    Friend Property StateTextBox() As NORRARA.Visual.TextBox
        Get
            Return _stateTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _stateTextBox = value
        End Set
    End Property

    Friend Property PostalCodeTextBox() As NORRARA.Visual.TextBox
        Get
            Return _postalCodeTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _postalCodeTextBox = value
        End Set
    End Property

    Friend Property ReceiverNameTextBox() As NORRARA.Visual.TextBox
        Get
            Return _receiverNameTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _receiverNameTextBox = value
        End Set
    End Property

    Friend Property CfopTextBox() As NORRARA.Visual.TextBox
        Get
            Return _cfopTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _cfopTextBox = value
        End Set
    End Property

    Friend Property TransportTextBox1() As NORRARA.Visual.TextBox
        Get
            Return _transportTextBox1
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _transportTextBox1 = value
        End Set
    End Property

    Friend Property CarrierDocumentTextBox() As NORRARA.Visual.TextBox
        Get
            Return _carrierDocumentTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _carrierDocumentTextBox = value
        End Set
    End Property

    Friend Property TransportTextBox2() As NORRARA.Visual.TextBox
        Get
            Return _transportTextBox2
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _transportTextBox2 = value
        End Set
    End Property

    Friend Property TransportTextBox3() As NORRARA.Visual.TextBox
        Get
            Return _transportTextBox3
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _transportTextBox3 = value
        End Set
    End Property

    Friend Property TransportTextBox4() As NORRARA.Visual.TextBox
        Get
            Return _transportTextBox4
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _transportTextBox4 = value
        End Set
    End Property

    Friend Property OtherCostsTextBox() As NORRARA.Visual.TextBox
        Get
            Return _otherCostsTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _otherCostsTextBox = value
        End Set
    End Property

    Friend Property IcmsTaxTextBox() As NORRARA.Visual.TextBox
        Get
            Return _icmsTaxTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _icmsTaxTextBox = value
        End Set
    End Property

    Friend Property InvoiceNumberTextBox() As NORRARA.Visual.TextBox
        Get
            Return _invoiceNumberTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _invoiceNumberTextBox = value
        End Set
    End Property

    Friend Property cboFormPag() As NORRARA.Visual.TextBox
        Get
            Return _cboFormPag
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _cboFormPag = value
        End Set
    End Property

    Friend Property chkDivTot() As NORRARA.Visual.CheckBox
        Get
            Return _chkDivTot
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _chkDivTot = value
        End Set
    End Property

    Friend Property ReserveCodeTextBox() As NORRARA.Visual.TextBox
        Get
            Return _reserveCodeTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _reserveCodeTextBox = value
        End Set
    End Property

    Friend Property ClosedCheckBox() As NORRARA.Visual.CheckBox
        Get
            Return _closedCheckBox
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _closedCheckBox = value
        End Set
    End Property

    Friend Property BaseCodeTextBox() As NORRARA.Visual.TextBox
        Get
            Return _baseCodeTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _baseCodeTextBox = value
        End Set
    End Property

    Friend Property CommentsTextBox() As NORRARA.Visual.TextBox
        Get
            Return _commentsTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _commentsTextBox = value
        End Set
    End Property

    Friend Property ExtraPercentTextBox() As NORRARA.Visual.TextBox
        Get
            Return _extraPercentTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _extraPercentTextBox = value
        End Set
    End Property

    Friend Property DateKeyTextBox() As NORRARA.Visual.TextBox
        Get
            Return _dateKeyTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _dateKeyTextBox = value
        End Set
    End Property

    Friend Property SequenceTextBox() As NORRARA.Visual.TextBox
        Get
            Return _sequenceTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _sequenceTextBox = value
        End Set
    End Property

    Friend Property UseDateCheckBox() As NORRARA.Visual.CheckBox
        Get
            Return _useDateCheckBox
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _useDateCheckBox = value
        End Set
    End Property

    Friend Property ComboKind() As System.Windows.Forms.ComboBox
        Get
            Return _comboKind
        End Get
        Set(ByVal value As System.Windows.Forms.ComboBox)
            _comboKind = value
        End Set
    End Property

    Friend Property ComboDateType() As System.Windows.Forms.ComboBox
        Get
            Return _comboDateType
        End Get
        Set(ByVal value As System.Windows.Forms.ComboBox)
            _comboDateType = value
        End Set
    End Property

    Friend Property ValueLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Get
            Return _valueLookupButton
        End Get
        Set(ByVal value As NORRARA.Visual.ButtonPesqRapida)
            _valueLookupButton = value
        End Set
    End Property

    Friend Property SupportLink() As NORRARA.Visual.LinkLabel
        Get
            Return _supportLink
        End Get
        Set(ByVal value As NORRARA.Visual.LinkLabel)
            _supportLink = value
        End Set
    End Property

    Friend Property NotesLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Get
            Return _notesLookupButton
        End Get
        Set(ByVal value As NORRARA.Visual.ButtonPesqRapida)
            _notesLookupButton = value
        End Set
    End Property

    Friend Property SearchClearLink() As NORRARA.Visual.LinkLabel
        Get
            Return _searchClearLink
        End Get
        Set(ByVal value As NORRARA.Visual.LinkLabel)
            _searchClearLink = value
        End Set
    End Property

    Friend Property ExtraValueTextBox1() As NORRARA.Visual.TextBox
        Get
            Return _extraValueTextBox1
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _extraValueTextBox1 = value
        End Set
    End Property

    Friend Property ExtraValueTextBox2() As NORRARA.Visual.TextBox
        Get
            Return _extraValueTextBox2
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _extraValueTextBox2 = value
        End Set
    End Property

    Friend Property ExtraValueTextBox3() As NORRARA.Visual.TextBox
        Get
            Return _extraValueTextBox3
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _extraValueTextBox3 = value
        End Set
    End Property

    Friend Property ExtraValueTextBox4() As NORRARA.Visual.TextBox
        Get
            Return _extraValueTextBox4
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _extraValueTextBox4 = value
        End Set
    End Property

    Friend Property BrowseButton() As System.Windows.Forms.Button
        Get
            Return _browseButton
        End Get
        Set(ByVal value As System.Windows.Forms.Button)
            _browseButton = value
        End Set
    End Property

    Friend Property BrowseTextBox() As NORRARA.Visual.TextBox
        Get
            Return _browseTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _browseTextBox = value
        End Set
    End Property

    Friend Property CodeLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Get
            Return _codeLookupButton
        End Get
        Set(ByVal value As NORRARA.Visual.ButtonPesqRapida)
            _codeLookupButton = value
        End Set
    End Property

    Friend Property SalesColumnsCheck() As NORRARA.Visual.CheckBox
        Get
            Return _salesColumnsCheck
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _salesColumnsCheck = value
        End Set
    End Property

    Friend Property CostColumnsCheck() As NORRARA.Visual.CheckBox
        Get
            Return _costColumnsCheck
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _costColumnsCheck = value
        End Set
    End Property

    Friend Property BalanceColumnsCheck() As NORRARA.Visual.CheckBox
        Get
            Return _balanceColumnsCheck
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _balanceColumnsCheck = value
        End Set
    End Property

    Friend Property CountryNameTextBox() As NORRARA.Visual.TextBox
        Get
            Return _countryNameTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _countryNameTextBox = value
        End Set
    End Property

    Friend Property KeepValueCheckBox() As NORRARA.Visual.CheckBox
        Get
            Return _keepValueCheckBox
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _keepValueCheckBox = value
        End Set
    End Property

    Friend Property tbValorPAGO() As NORRARA.Visual.TextBox
        Get
            Return _tbValorPAGO
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _tbValorPAGO = value
        End Set
    End Property

    Friend Property tbNFiscalControle() As NORRARA.Visual.TextBox
        Get
            Return _tbNFiscalControle
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _tbNFiscalControle = value
        End Set
    End Property

    Friend Property tbNFiscalCPFCNPJ() As NORRARA.Visual.TextBox
        Get
            Return _tbNFiscalCPFCNPJ
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _tbNFiscalCPFCNPJ = value
        End Set
    End Property

    Friend Property lbSelecionarPF() As NORRARA.Visual.TextBox
        Get
            Return _lbSelecionarPF
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _lbSelecionarPF = value
        End Set
    End Property

    Friend Property cbNotaFiscal() As NORRARA.Visual.CheckBox
        Get
            Return _cbNotaFiscal
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _cbNotaFiscal = value
        End Set
    End Property

    Friend Property CompactLimitBox() As NORRARA.Visual.TextBox
        Get
            Return _compactLimitBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _compactLimitBox = value
        End Set
    End Property

    Friend Property TypeCombo() As System.Windows.Forms.ComboBox
        Get
            Return _typeCombo
        End Get
        Set(ByVal value As System.Windows.Forms.ComboBox)
            _typeCombo = value
        End Set
    End Property

    Friend Property tbValorPgtoTerceiros() As NORRARA.Visual.TextBox
        Get
            Return _tbValorPgtoTerceiros
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _tbValorPgtoTerceiros = value
        End Set
    End Property

End Class
