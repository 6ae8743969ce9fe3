' Controls and accessors of ItemSelectionForm that its code names and no designer declared.
' Controls no designer creates are created here (not placed on the form), so the code that
' reads them finds a control.
' Accessor pairs: each Set/Get name the designer uses is joined to the control it creates
' (creation order = order of the designer's property blocks).
Partial Public Class ItemSelectionForm

    Friend WithEvents _activeCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents _searchButton As New System.Windows.Forms.Button
    Friend WithEvents _clearButton As New System.Windows.Forms.Button
    Friend WithEvents _cancelButton As New System.Windows.Forms.Button
    Friend WithEvents _onlyOpenCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents _secondRangeButton As New System.Windows.Forms.Button
    Friend WithEvents _firstRangeButton As New System.Windows.Forms.Button
    Friend WithEvents _extraButton As New System.Windows.Forms.Button
    Friend WithEvents _mainTabControl As New System.Windows.Forms.TabControl
    Friend WithEvents _searchTab As New System.Windows.Forms.TabPage
    Friend WithEvents _filterGroup As New System.Windows.Forms.GroupBox
    Friend WithEvents _markedCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents _detailGrid As New NORRARA.Visual.FlexGrid
    Friend WithEvents _gridCaptionLabel As New System.Windows.Forms.Label
    Friend WithEvents _sectorLink As New NORRARA.Visual.LinkLabel
    Friend WithEvents _categoryCombo As New System.Windows.Forms.ComboBox
    Friend WithEvents _categoryLabel As New System.Windows.Forms.Label
    Friend WithEvents _subtitleLabel As New System.Windows.Forms.Label
    Friend WithEvents _helpLink As New NORRARA.Visual.LinkLabel
    Friend WithEvents _contactLabel As New System.Windows.Forms.Label
    Friend WithEvents _codeCaptionLabel As New System.Windows.Forms.Label
    Friend WithEvents _descriptionLabel As New System.Windows.Forms.Label
    Friend WithEvents _statusLabel As New System.Windows.Forms.Label
    Friend WithEvents _dateLabel As New System.Windows.Forms.Label
    Friend WithEvents _codeLabel As New System.Windows.Forms.Label
    Friend WithEvents _nameLabel As New System.Windows.Forms.Label
    Friend WithEvents _addressLabel As New System.Windows.Forms.Label
    Friend WithEvents _rateLabel As New System.Windows.Forms.Label
    Friend WithEvents _emailLabel As New System.Windows.Forms.Label
    Friend WithEvents _cityLabel As New System.Windows.Forms.Label
    Friend WithEvents _stateLabel As New System.Windows.Forms.Label
    Friend WithEvents _supportLink As New NORRARA.Visual.LinkLabel
    Friend WithEvents _sectorLabel As New System.Windows.Forms.Label
    Friend WithEvents _quantityLabel As New System.Windows.Forms.Label
    Friend WithEvents _termsLink As New NORRARA.Visual.LinkLabel
    Friend WithEvents _notesTab As New System.Windows.Forms.TabPage
    Friend WithEvents _notesLayout As New System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _secondNotesGroup As New System.Windows.Forms.GroupBox
    Friend WithEvents _secondNotesInput As New System.Windows.Forms.TextBox
    Friend WithEvents _secondNotesLink As New NORRARA.Visual.LinkLabel
    Friend WithEvents _firstNotesGroup As New System.Windows.Forms.GroupBox
    Friend WithEvents _firstNotesInput As New System.Windows.Forms.TextBox
    Friend WithEvents _firstNotesLink As New NORRARA.Visual.LinkLabel
    Friend WithEvents _dataTab As New System.Windows.Forms.TabPage
    Friend WithEvents _inactiveCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents _exactMatchCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents _codeInput As New System.Windows.Forms.TextBox
    Friend WithEvents _filterInput As New NORRARA.Visual.TextBox
    Friend WithEvents _nameInput As New NORRARA.Visual.TextBox
    Friend WithEvents _quickFindButton As New NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _searchCodeInput As New System.Windows.Forms.TextBox
    Friend WithEvents _typeCombo As New System.Windows.Forms.ComboBox
    Friend WithEvents _valueInput As New NORRARA.Visual.TextBox
    Friend WithEvents _delayedSearchInput As New NORRARA.Visual.TextBox
    Friend WithEvents _delayedFilterInput As New NORRARA.Visual.TextBox
    Friend WithEvents _delayedCodeInput As New NORRARA.Visual.TextBox
    Friend WithEvents _extraInputOne As New NORRARA.Visual.TextBox
    Friend WithEvents _extraInputTwo As New NORRARA.Visual.TextBox
    Friend WithEvents _extraInputThree As New NORRARA.Visual.TextBox
    Friend WithEvents _extraInputFour As New NORRARA.Visual.TextBox
    Friend WithEvents _extraInputFive As New NORRARA.Visual.TextBox
    Friend WithEvents _extraInputSix As New NORRARA.Visual.TextBox
    Friend WithEvents _extraTextSeven As New System.Windows.Forms.TextBox
    Friend WithEvents _statusCombo As New System.Windows.Forms.ComboBox
    Friend WithEvents _notesInput As New NORRARA.Visual.TextBox
    Friend WithEvents _buttonsGroup As New System.Windows.Forms.GroupBox
    Friend WithEvents _resultGrid As New NORRARA.Visual.FlexGrid
    Friend WithEvents _recordCountLabel As New System.Windows.Forms.Label
    Friend WithEvents _pageLabel As New System.Windows.Forms.Label
    Friend WithEvents _nameCaptionLabel As New System.Windows.Forms.Label
    Friend WithEvents _emptyHintLabel As New System.Windows.Forms.Label
    Friend WithEvents _manualLink As New NORRARA.Visual.LinkLabel
    Friend WithEvents _warningLabel As New System.Windows.Forms.Label
    Friend WithEvents _footerLabel As New System.Windows.Forms.Label
    Friend WithEvents _infoLabel2 As New System.Windows.Forms.Label
    Friend WithEvents _infoLabel3 As New System.Windows.Forms.Label
    Friend WithEvents _infoLabel4 As New System.Windows.Forms.Label
    Friend WithEvents _infoLabel5 As New System.Windows.Forms.Label
    Friend WithEvents _infoLabel6 As New System.Windows.Forms.Label
    Friend WithEvents _infoLabel7 As New System.Windows.Forms.Label
    Friend WithEvents _infoLabel8 As New System.Windows.Forms.Label
    Friend WithEvents _infoLabel9 As New System.Windows.Forms.Label
    Friend WithEvents _infoLabel10 As New System.Windows.Forms.Label
    Friend WithEvents _infoLabel11 As New System.Windows.Forms.Label
    Friend WithEvents _infoLabel12 As New System.Windows.Forms.Label
    Friend WithEvents _infoLabel13 As New System.Windows.Forms.Label
    Friend WithEvents _infoLabel14 As New System.Windows.Forms.Label
    Friend WithEvents _infoLabel15 As New System.Windows.Forms.Label
    Friend WithEvents _resultGroup As New System.Windows.Forms.GroupBox
    Friend WithEvents _actionTab As New System.Windows.Forms.TabPage
    Friend WithEvents _actionGroup As New System.Windows.Forms.GroupBox
    Friend WithEvents _activeCheckBox2 As New NORRARA.Visual.CheckBox
    Friend WithEvents _inputTextBox1 As New System.Windows.Forms.TextBox
    Friend WithEvents _inputTextBox2 As New System.Windows.Forms.TextBox
    Friend WithEvents _inputTextBox3 As New System.Windows.Forms.TextBox
    Friend WithEvents _inputTextBox4 As New System.Windows.Forms.TextBox
    Friend WithEvents _inputTextBox5 As New System.Windows.Forms.TextBox
    Friend WithEvents _inputTextBox6 As New System.Windows.Forms.TextBox
    Friend WithEvents _inputTextBox7 As New System.Windows.Forms.TextBox
    Friend WithEvents _inputTextBox8 As New System.Windows.Forms.TextBox
    Friend WithEvents _inputTextBox9 As New System.Windows.Forms.TextBox
    Friend WithEvents _inputTextBox10 As New System.Windows.Forms.TextBox
    Friend WithEvents _inputTextBox11 As New System.Windows.Forms.TextBox
    Friend WithEvents _inputTextBox12 As New System.Windows.Forms.TextBox
    Friend WithEvents _captionLabel1 As New System.Windows.Forms.Label
    Friend WithEvents _captionLabel2 As New System.Windows.Forms.Label
    Friend WithEvents _captionLabel3 As New System.Windows.Forms.Label
    Friend WithEvents _captionLabel4 As New System.Windows.Forms.Label
    Friend WithEvents _captionLabel5 As New System.Windows.Forms.Label
    Friend WithEvents _linkLabel1 As New NORRARA.Visual.LinkLabel
    Friend WithEvents _captionLabel6 As New System.Windows.Forms.Label
    Friend WithEvents _captionLabel7 As New System.Windows.Forms.Label
    Friend WithEvents _captionLabel8 As New System.Windows.Forms.Label
    Friend WithEvents _captionLabel9 As New System.Windows.Forms.Label
    Friend WithEvents _captionLabel10 As New System.Windows.Forms.Label
    Friend WithEvents _datePicker As New System.Windows.Forms.DateTimePicker
    Friend WithEvents _titleLabel As New System.Windows.Forms.Label
    Friend WithEvents _alertGroup As New System.Windows.Forms.GroupBox
    Friend WithEvents _captionLabel11 As New System.Windows.Forms.Label
    Friend WithEvents _linkLabel2 As New NORRARA.Visual.LinkLabel
    Friend WithEvents _captionLabel12 As New System.Windows.Forms.Label
    Friend WithEvents _linkLabel3 As New NORRARA.Visual.LinkLabel
    Friend WithEvents _linkLabel4 As New NORRARA.Visual.LinkLabel
    Friend WithEvents _captionLabel13 As New System.Windows.Forms.Label
    Friend WithEvents _captionLabel14 As New System.Windows.Forms.Label
    Friend WithEvents _grossTotalInput As New NORRARA.Visual.TextBox
    Friend WithEvents _deductionTotalInput As New NORRARA.Visual.TextBox
    Friend WithEvents _recordCodeInput As New NORRARA.Visual.TextBox
    Friend WithEvents _detailsGroup As New System.Windows.Forms.GroupBox
    Friend WithEvents _scheduleIdTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _notesTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _referenceTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _referenceGrid As New NORRARA.Visual.FlexGrid
    Friend WithEvents _carrierNameTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _vehiclePlateTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _vehicleStateTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _speciesTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _volumesTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _numberingTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _freightModeCombo As New System.Windows.Forms.ComboBox
    Friend WithEvents _netWeightTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _ipiBaseTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _stTotalTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _paymentNoteTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _authorizationStatusTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _protocolTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _operationModeInput As New NORRARA.Visual.TextBox
    Friend WithEvents _typeCodeInput As New NORRARA.Visual.TextBox
    Friend WithEvents _lookupCodeInput As New NORRARA.Visual.TextBox
    Friend WithEvents _lookupNameInput As New NORRARA.Visual.TextBox
    Friend WithEvents _totalInput As New NORRARA.Visual.TextBox
    Friend WithEvents _firstTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _secondTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _requiredCodeInput As New NORRARA.Visual.TextBox
    Friend WithEvents _requiredCodeLabel As New System.Windows.Forms.Label
    Friend WithEvents _textBox8AB As New NORRARA.Visual.TextBox
    Friend WithEvents _orderFlagCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents _txtCodSup As New NORRARA.Visual.TextBox
    Friend WithEvents _auxField01 As New NORRARA.Visual.TextBox
    Friend WithEvents _auxField02 As New NORRARA.Visual.TextBox
    Friend WithEvents _auxField03 As New NORRARA.Visual.TextBox
    Friend WithEvents _auxField04 As New NORRARA.Visual.TextBox
    Friend WithEvents _auxField05 As New NORRARA.Visual.TextBox
    Friend WithEvents _auxField06 As New NORRARA.Visual.TextBox
    Friend WithEvents _auxField07 As New NORRARA.Visual.TextBox
    Friend WithEvents _auxField08 As New NORRARA.Visual.TextBox
    Friend WithEvents _auxField09 As New NORRARA.Visual.TextBox
    Friend WithEvents _auxField10 As New NORRARA.Visual.TextBox
    Friend WithEvents _auxField11 As New NORRARA.Visual.TextBox
    Friend WithEvents _auxField12 As New NORRARA.Visual.TextBox
    Friend WithEvents _groupBox9 As New System.Windows.Forms.GroupBox
    Friend WithEvents _iconPicture1 As New System.Windows.Forms.PictureBox
    Friend WithEvents _iconPicture2 As New System.Windows.Forms.PictureBox
    Friend WithEvents _accountingLink As New NORRARA.Visual.LinkLabel
    Friend WithEvents _accountingInput As New NORRARA.Visual.TextBox
    Friend WithEvents _accountingLookupButton As New NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _accountingLabel As New System.Windows.Forms.Label
    Friend WithEvents _sourceTableCombo As New System.Windows.Forms.ComboBox
    Friend WithEvents _auxGrid As New NORRARA.Visual.FlexGrid
    Friend WithEvents _extraInputSeven As New NORRARA.Visual.TextBox
    Friend WithEvents _regionTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _descriptionBox As New NORRARA.Visual.TextBox
    Friend WithEvents _amountBox As New NORRARA.Visual.TextBox
    Friend WithEvents _detailTextBox3 As New NORRARA.Visual.TextBox
    Friend WithEvents _defaultCodeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _secondaryCombo As New System.Windows.Forms.ComboBox
    Friend WithEvents _detailTextBox4 As New NORRARA.Visual.TextBox
    Friend WithEvents _detailTextBox5 As New NORRARA.Visual.TextBox
    Friend WithEvents _detailTextBox6 As New NORRARA.Visual.TextBox
    Friend WithEvents _detailTextBox7 As New NORRARA.Visual.TextBox
    Friend WithEvents _detailTextBox8 As New NORRARA.Visual.TextBox
    Friend WithEvents _detailTextBox9 As New NORRARA.Visual.TextBox
    Friend WithEvents _minutesTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _detailTextBox10 As New NORRARA.Visual.TextBox
    Friend WithEvents _linkedRecordCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents _detailTextBox1 As New NORRARA.Visual.TextBox
    Friend WithEvents _detailTextBox2 As New NORRARA.Visual.TextBox
    Friend WithEvents _codeDescriptionTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _substitutionGrid As New NORRARA.Visual.FlexGrid
    Friend WithEvents _loadingPanel As New System.Windows.Forms.Panel
    Friend WithEvents _contactCaptionLabel As New System.Windows.Forms.Label
    Friend WithEvents _contactCodeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _contactNameTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _contactAddressTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _contactCountryTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _numericTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _sequenceTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents _statusTextBox As New NORRARA.Visual.TextBox

    Friend Function GetActiveCheckBox() As NORRARA.Visual.CheckBox
        Return _activeCheckBox
    End Function

    Friend Sub SetActiveCheckBox(ByVal value As NORRARA.Visual.CheckBox)
        _activeCheckBox = value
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

    Friend Function GetCancelButton() As System.Windows.Forms.Button
        Return _cancelButton
    End Function

    Friend Sub SetCancelButton(ByVal value As System.Windows.Forms.Button)
        _cancelButton = value
    End Sub

    Friend Function GetOnlyOpenCheckBox() As NORRARA.Visual.CheckBox
        Return _onlyOpenCheckBox
    End Function

    Friend Sub SetOnlyOpenCheckBox(ByVal value As NORRARA.Visual.CheckBox)
        _onlyOpenCheckBox = value
    End Sub

    Friend Function GetSecondRangeButton() As System.Windows.Forms.Button
        Return _secondRangeButton
    End Function

    Friend Sub SetSecondRangeButton(ByVal value As System.Windows.Forms.Button)
        _secondRangeButton = value
    End Sub

    Friend Function GetFirstRangeButton() As System.Windows.Forms.Button
        Return _firstRangeButton
    End Function

    Friend Sub SetFirstRangeButton(ByVal value As System.Windows.Forms.Button)
        _firstRangeButton = value
    End Sub

    Friend Function GetExtraButton() As System.Windows.Forms.Button
        Return _extraButton
    End Function

    Friend Sub SetExtraButton(ByVal value As System.Windows.Forms.Button)
        _extraButton = value
    End Sub

    Friend Function GetTextBox01() As System.Windows.Forms.TextBox
        Return TextBox01
    End Function

    Friend Sub SetTextBox01(ByVal value As System.Windows.Forms.TextBox)
        TextBox01 = value
    End Sub

    Friend Function GetTextBox02() As System.Windows.Forms.TextBox
        Return TextBox02
    End Function

    Friend Sub SetTextBox02(ByVal value As System.Windows.Forms.TextBox)
        TextBox02 = value
    End Sub

    Friend Function GetLookupButton01() As NORRARA.Visual.ButtonPesqRapida
        Return LookupButton01
    End Function

    Friend Sub SetLookupButton01(ByVal value As NORRARA.Visual.ButtonPesqRapida)
        LookupButton01 = value
    End Sub

    Friend Function GetVisualTextBox01() As NORRARA.Visual.TextBox
        Return VisualTextBox01
    End Function

    Friend Sub SetTextBox01(ByVal value As NORRARA.Visual.TextBox)
        VisualTextBox01 = value
    End Sub

    Friend Function GetTextBox03() As System.Windows.Forms.TextBox
        Return TextBox03
    End Function

    Friend Sub SetTextBox03(ByVal value As System.Windows.Forms.TextBox)
        TextBox03 = value
    End Sub

    Friend Function GetVisualTextBox02() As NORRARA.Visual.TextBox
        Return VisualTextBox02
    End Function

    Friend Sub SetTextBox02(ByVal value As NORRARA.Visual.TextBox)
        VisualTextBox02 = value
    End Sub

    Friend Function GetVisualTextBox03() As NORRARA.Visual.TextBox
        Return VisualTextBox03
    End Function

    Friend Sub SetTextBox03(ByVal value As NORRARA.Visual.TextBox)
        VisualTextBox03 = value
    End Sub

    Friend Function GetLookupButton02() As NORRARA.Visual.ButtonPesqRapida
        Return LookupButton02
    End Function

    Friend Sub SetLookupButton02(ByVal value As NORRARA.Visual.ButtonPesqRapida)
        LookupButton02 = value
    End Sub

    Friend Function GetTextBox04() As System.Windows.Forms.TextBox
        Return TextBox04
    End Function

    Friend Sub SetTextBox04(ByVal value As System.Windows.Forms.TextBox)
        TextBox04 = value
    End Sub

    Friend Function GetLookupButton03() As NORRARA.Visual.ButtonPesqRapida
        Return LookupButton03
    End Function

    Friend Sub SetLookupButton03(ByVal value As NORRARA.Visual.ButtonPesqRapida)
        LookupButton03 = value
    End Sub

    Friend Function GetTextBox05() As System.Windows.Forms.TextBox
        Return TextBox05
    End Function

    Friend Sub SetTextBox05(ByVal value As System.Windows.Forms.TextBox)
        TextBox05 = value
    End Sub

    Friend Function GetVisualTextBox04() As NORRARA.Visual.TextBox
        Return VisualTextBox04
    End Function

    Friend Sub SetTextBox04(ByVal value As NORRARA.Visual.TextBox)
        VisualTextBox04 = value
    End Sub

    Friend Function GetLookupButton04() As NORRARA.Visual.ButtonPesqRapida
        Return LookupButton04
    End Function

    Friend Sub SetLookupButton04(ByVal value As NORRARA.Visual.ButtonPesqRapida)
        LookupButton04 = value
    End Sub

    Friend Function GetVisualTextBox05() As NORRARA.Visual.TextBox
        Return VisualTextBox05
    End Function

    Friend Sub SetTextBox05(ByVal value As NORRARA.Visual.TextBox)
        VisualTextBox05 = value
    End Sub

    Friend Function GetDatePicker01() As System.Windows.Forms.DateTimePicker
        Return DatePicker01
    End Function

    Friend Sub SetDatePicker01(ByVal value As System.Windows.Forms.DateTimePicker)
        DatePicker01 = value
    End Sub

    Friend Function GetMainTabControl() As System.Windows.Forms.TabControl
        Return _mainTabControl
    End Function

    Friend Sub SetMainTabControl(ByVal value As System.Windows.Forms.TabControl)
        _mainTabControl = value
    End Sub

    Friend Function GetTabPage01() As System.Windows.Forms.TabPage
        Return TabPage01
    End Function

    Friend Sub SetTabPage01(ByVal value As System.Windows.Forms.TabPage)
        TabPage01 = value
    End Sub

    Friend Function GetGrid01() As NORRARA.Visual.FlexGrid
        Return Grid01
    End Function

    Friend Sub SetGrid01(ByVal value As NORRARA.Visual.FlexGrid)
        Grid01 = value
    End Sub

    Friend Function GetSearchTab() As System.Windows.Forms.TabPage
        Return _searchTab
    End Function

    Friend Sub SetSearchTab(ByVal value As System.Windows.Forms.TabPage)
        _searchTab = value
    End Sub

    Friend Function GetFilterGroup() As System.Windows.Forms.GroupBox
        Return _filterGroup
    End Function

    Friend Sub SetFilterGroup(ByVal value As System.Windows.Forms.GroupBox)
        _filterGroup = value
    End Sub

    Friend Function GetMarkedCheckBox() As NORRARA.Visual.CheckBox
        Return _markedCheckBox
    End Function

    Friend Sub SetMarkedCheckBox(ByVal value As NORRARA.Visual.CheckBox)
        _markedCheckBox = value
    End Sub

    Friend Function GetDetailGrid() As NORRARA.Visual.FlexGrid
        Return _detailGrid
    End Function

    Friend Sub SetDetailGrid(ByVal value As NORRARA.Visual.FlexGrid)
        _detailGrid = value
    End Sub

    Friend Function GetGridCaptionLabel() As System.Windows.Forms.Label
        Return _gridCaptionLabel
    End Function

    Friend Sub SetGridCaptionLabel(ByVal value As System.Windows.Forms.Label)
        _gridCaptionLabel = value
    End Sub

    Friend Function GetTextBox23() As NORRARA.Visual.TextBox
        Return TextBox23
    End Function

    Friend Sub SetAmountInput(ByVal value As NORRARA.Visual.TextBox)
        TextBox23 = value
    End Sub

    Friend Function GetLookupButton08() As NORRARA.Visual.ButtonPesqRapida
        Return LookupButton08
    End Function

    Friend Sub SetLookupButton08(ByVal value As NORRARA.Visual.ButtonPesqRapida)
        LookupButton08 = value
    End Sub

    Friend Function GetVisualTextBox09() As NORRARA.Visual.TextBox
        Return VisualTextBox09
    End Function

    Friend Sub SetSearchCodeInput(ByVal value As NORRARA.Visual.TextBox)
        VisualTextBox09 = value
    End Sub

    Friend Function GetSectorLink() As NORRARA.Visual.LinkLabel
        Return _sectorLink
    End Function

    Friend Sub SetSectorLink(ByVal value As NORRARA.Visual.LinkLabel)
        _sectorLink = value
    End Sub

    Friend Function GetCategoryCombo() As System.Windows.Forms.ComboBox
        Return _categoryCombo
    End Function

    Friend Sub SetCategoryCombo(ByVal value As System.Windows.Forms.ComboBox)
        _categoryCombo = value
    End Sub

    Friend Function GetCategoryLabel() As System.Windows.Forms.Label
        Return _categoryLabel
    End Function

    Friend Sub SetCategoryLabel(ByVal value As System.Windows.Forms.Label)
        _categoryLabel = value
    End Sub

    Friend Function GetLookupButton05() As NORRARA.Visual.ButtonPesqRapida
        Return LookupButton05
    End Function

    Friend Sub SetLookupButton05(ByVal value As NORRARA.Visual.ButtonPesqRapida)
        LookupButton05 = value
    End Sub

    Friend Function GetVisualTextBox06() As NORRARA.Visual.TextBox
        Return VisualTextBox06
    End Function

    Friend Sub SetTextBox06(ByVal value As NORRARA.Visual.TextBox)
        VisualTextBox06 = value
    End Sub

    Friend Function GetTextBox06() As System.Windows.Forms.TextBox
        Return TextBox06
    End Function

    Friend Sub SetTextBox06(ByVal value As System.Windows.Forms.TextBox)
        TextBox06 = value
    End Sub

    Friend Function GetLookupButton06() As NORRARA.Visual.ButtonPesqRapida
        Return LookupButton06
    End Function

    Friend Sub SetLookupButton06(ByVal value As NORRARA.Visual.ButtonPesqRapida)
        LookupButton06 = value
    End Sub

    Friend Function GetVisualTextBox07() As NORRARA.Visual.TextBox
        Return VisualTextBox07
    End Function

    Friend Sub SetTextBox07(ByVal value As NORRARA.Visual.TextBox)
        VisualTextBox07 = value
    End Sub

    Friend Function GetTextBox07() As System.Windows.Forms.TextBox
        Return TextBox07
    End Function

    Friend Sub SetTextBox07(ByVal value As System.Windows.Forms.TextBox)
        TextBox07 = value
    End Sub

    Friend Function GetTextBox08() As System.Windows.Forms.TextBox
        Return TextBox08
    End Function

    Friend Sub SetTextBox08(ByVal value As System.Windows.Forms.TextBox)
        TextBox08 = value
    End Sub

    Friend Function GetTextBox09() As System.Windows.Forms.TextBox
        Return TextBox09
    End Function

    Friend Sub SetFilterInput(ByVal value As System.Windows.Forms.TextBox)
        TextBox09 = value
    End Sub

    Friend Function GetTextBox10() As System.Windows.Forms.TextBox
        Return TextBox10
    End Function

    Friend Sub SetNameInput(ByVal value As System.Windows.Forms.TextBox)
        TextBox10 = value
    End Sub

    Friend Function GetTextBox11() As System.Windows.Forms.TextBox
        Return TextBox11
    End Function

    Friend Sub SetTextBox11(ByVal value As System.Windows.Forms.TextBox)
        TextBox11 = value
    End Sub

    Friend Function GetTextBox12() As System.Windows.Forms.TextBox
        Return TextBox12
    End Function

    Friend Sub SetReferenceInput(ByVal value As System.Windows.Forms.TextBox)
        TextBox12 = value
    End Sub

    Friend Function GetTextBox13() As System.Windows.Forms.TextBox
        Return TextBox13
    End Function

    Friend Sub SetTextBox13(ByVal value As System.Windows.Forms.TextBox)
        TextBox13 = value
    End Sub

    Friend Function GetTextBox14() As System.Windows.Forms.TextBox
        Return TextBox14
    End Function

    Friend Sub SetTextBox14(ByVal value As System.Windows.Forms.TextBox)
        TextBox14 = value
    End Sub

    Friend Function GetTextBox15() As System.Windows.Forms.TextBox
        Return TextBox15
    End Function

    Friend Sub SetDelayedFilterInput(ByVal value As System.Windows.Forms.TextBox)
        TextBox15 = value
    End Sub

    Friend Function GetTextBox16() As System.Windows.Forms.TextBox
        Return TextBox16
    End Function

    Friend Sub SetTextBox16(ByVal value As System.Windows.Forms.TextBox)
        TextBox16 = value
    End Sub

    Friend Function GetTextBox17() As System.Windows.Forms.TextBox
        Return TextBox17
    End Function

    Friend Sub SetTextBox17(ByVal value As System.Windows.Forms.TextBox)
        TextBox17 = value
    End Sub

    Friend Function GetTextBox18() As System.Windows.Forms.TextBox
        Return TextBox18
    End Function

    Friend Sub SetExtraInputTwo(ByVal value As System.Windows.Forms.TextBox)
        TextBox18 = value
    End Sub

    Friend Function GetTextBox19() As System.Windows.Forms.TextBox
        Return TextBox19
    End Function

    Friend Sub SetTextBox19(ByVal value As System.Windows.Forms.TextBox)
        TextBox19 = value
    End Sub

    Friend Function GetTextBox20() As System.Windows.Forms.TextBox
        Return TextBox20
    End Function

    Friend Sub SetExtraInputFour(ByVal value As System.Windows.Forms.TextBox)
        TextBox20 = value
    End Sub

    Friend Function GetTextBox21() As System.Windows.Forms.TextBox
        Return TextBox21
    End Function

    Friend Sub SetExtraInputFive(ByVal value As System.Windows.Forms.TextBox)
        TextBox21 = value
    End Sub

    Friend Function GetTextBox22() As System.Windows.Forms.TextBox
        Return TextBox22
    End Function

    Friend Sub SetExtraInputSix(ByVal value As System.Windows.Forms.TextBox)
        TextBox22 = value
    End Sub

    Friend Function GetVisualTextBox08() As NORRARA.Visual.TextBox
        Return VisualTextBox08
    End Function

    Friend Sub SetTextBox08(ByVal value As NORRARA.Visual.TextBox)
        VisualTextBox08 = value
    End Sub

    Friend Function GetLookupButton07() As NORRARA.Visual.ButtonPesqRapida
        Return LookupButton07
    End Function

    Friend Sub SetQuickSearchButton(ByVal value As NORRARA.Visual.ButtonPesqRapida)
        LookupButton07 = value
    End Sub

    Friend Function GetTextBox24() As System.Windows.Forms.TextBox
        Return TextBox24
    End Function

    Friend Sub SetTextBox24(ByVal value As System.Windows.Forms.TextBox)
        TextBox24 = value
    End Sub

    Friend Function GetSubtitleLabel() As System.Windows.Forms.Label
        Return _subtitleLabel
    End Function

    Friend Sub SetSubtitleLabel(ByVal value As System.Windows.Forms.Label)
        _subtitleLabel = value
    End Sub

    Friend Function GetHelpLink() As NORRARA.Visual.LinkLabel
        Return _helpLink
    End Function

    Friend Sub SetHelpLink(ByVal value As NORRARA.Visual.LinkLabel)
        _helpLink = value
    End Sub

    Friend Function GetContactLabel() As System.Windows.Forms.Label
        Return _contactLabel
    End Function

    Friend Sub SetRateLabel(ByVal value As System.Windows.Forms.Label)
        _contactLabel = value
    End Sub

    Friend Function GetCodeCaptionLabel() As System.Windows.Forms.Label
        Return _codeCaptionLabel
    End Function

    Friend Sub SetVersionLabel(ByVal value As System.Windows.Forms.Label)
        _codeCaptionLabel = value
    End Sub

    Friend Function GetDescriptionLabel() As System.Windows.Forms.Label
        Return _descriptionLabel
    End Function

    Friend Sub SetDescriptionLabel(ByVal value As System.Windows.Forms.Label)
        _descriptionLabel = value
    End Sub

    Friend Function GetStatusLabel() As System.Windows.Forms.Label
        Return _statusLabel
    End Function

    Friend Sub SetStatusLabel(ByVal value As System.Windows.Forms.Label)
        _statusLabel = value
    End Sub

    Friend Function GetDateLabel() As System.Windows.Forms.Label
        Return _dateLabel
    End Function

    Friend Sub SetDateLabel(ByVal value As System.Windows.Forms.Label)
        _dateLabel = value
    End Sub

    Friend Function GetCodeLabel() As System.Windows.Forms.Label
        Return _codeLabel
    End Function

    Friend Sub SetCodeLabel(ByVal value As System.Windows.Forms.Label)
        _codeLabel = value
    End Sub

    Friend Function GetNameLabel() As System.Windows.Forms.Label
        Return _nameLabel
    End Function

    Friend Sub SetNameLabel(ByVal value As System.Windows.Forms.Label)
        _nameLabel = value
    End Sub

    Friend Function GetAddressLabel() As System.Windows.Forms.Label
        Return _addressLabel
    End Function

    Friend Sub SetAddressLabel(ByVal value As System.Windows.Forms.Label)
        _addressLabel = value
    End Sub

    Friend Function GetRateLabel() As System.Windows.Forms.Label
        Return _rateLabel
    End Function

    Friend Sub SetTextLabel11(ByVal value As System.Windows.Forms.Label)
        _rateLabel = value
    End Sub

    Friend Function GetEmailLabel() As System.Windows.Forms.Label
        Return _emailLabel
    End Function

    Friend Sub SetEmailLabel(ByVal value As System.Windows.Forms.Label)
        _emailLabel = value
    End Sub

    Friend Function GetCityLabel() As System.Windows.Forms.Label
        Return _cityLabel
    End Function

    Friend Sub SetTextLabel13(ByVal value As System.Windows.Forms.Label)
        _cityLabel = value
    End Sub

    Friend Function GetStateLabel() As System.Windows.Forms.Label
        Return _stateLabel
    End Function

    Friend Sub SetTextLabel14(ByVal value As System.Windows.Forms.Label)
        _stateLabel = value
    End Sub

    Friend Function GetSupportLink() As NORRARA.Visual.LinkLabel
        Return _supportLink
    End Function

    Friend Sub SetSupportLink(ByVal value As NORRARA.Visual.LinkLabel)
        _supportLink = value
    End Sub

    Friend Function GetSectorLabel() As System.Windows.Forms.Label
        Return _sectorLabel
    End Function

    Friend Sub SetZipLabel(ByVal value As System.Windows.Forms.Label)
        _sectorLabel = value
    End Sub

    Friend Function GetQuantityLabel() As System.Windows.Forms.Label
        Return _quantityLabel
    End Function

    Friend Sub SetTextLabel16(ByVal value As System.Windows.Forms.Label)
        _quantityLabel = value
    End Sub

    Friend Function GetTermsLink() As NORRARA.Visual.LinkLabel
        Return _termsLink
    End Function

    Friend Sub SetTermsLink(ByVal value As NORRARA.Visual.LinkLabel)
        _termsLink = value
    End Sub

    Friend Function GetNotesTab() As System.Windows.Forms.TabPage
        Return _notesTab
    End Function

    Friend Sub SetNotesTab(ByVal value As System.Windows.Forms.TabPage)
        _notesTab = value
    End Sub

    Friend Function GetNotesLayout() As System.Windows.Forms.TableLayoutPanel
        Return _notesLayout
    End Function

    Friend Sub SetNotesLayout(ByVal value As System.Windows.Forms.TableLayoutPanel)
        _notesLayout = value
    End Sub

    Friend Function GetSecondNotesGroup() As System.Windows.Forms.GroupBox
        Return _secondNotesGroup
    End Function

    Friend Sub SetSecondNotesGroup(ByVal value As System.Windows.Forms.GroupBox)
        _secondNotesGroup = value
    End Sub

    Friend Function GetSecondNotesInput() As System.Windows.Forms.TextBox
        Return _secondNotesInput
    End Function

    Friend Sub SetCaptionInput3(ByVal value As System.Windows.Forms.TextBox)
        _secondNotesInput = value
    End Sub

    Friend Function GetSecondNotesLink() As NORRARA.Visual.LinkLabel
        Return _secondNotesLink
    End Function

    Friend Sub SetSecondNotesLink(ByVal value As NORRARA.Visual.LinkLabel)
        _secondNotesLink = value
    End Sub

    Friend Function GetFirstNotesGroup() As System.Windows.Forms.GroupBox
        Return _firstNotesGroup
    End Function

    Friend Sub SetFirstNotesGroup(ByVal value As System.Windows.Forms.GroupBox)
        _firstNotesGroup = value
    End Sub

    Friend Function GetFirstNotesInput() As System.Windows.Forms.TextBox
        Return _firstNotesInput
    End Function

    Friend Sub SetCaptionInput4(ByVal value As System.Windows.Forms.TextBox)
        _firstNotesInput = value
    End Sub

    Friend Function GetFirstNotesLink() As NORRARA.Visual.LinkLabel
        Return _firstNotesLink
    End Function

    Friend Sub SetFirstNotesLink(ByVal value As NORRARA.Visual.LinkLabel)
        _firstNotesLink = value
    End Sub

    Friend Function GetDataTab() As System.Windows.Forms.TabPage
        Return _dataTab
    End Function

    Friend Sub SetDataTab(ByVal value As System.Windows.Forms.TabPage)
        _dataTab = value
    End Sub

    Friend Function GetDataGroup() As System.Windows.Forms.GroupBox
        Return DataGroup
    End Function

    Friend Sub SetDataGroup(ByVal value As System.Windows.Forms.GroupBox)
        DataGroup = value
    End Sub

    Friend Function GetInactiveCheckBox() As NORRARA.Visual.CheckBox
        Return _inactiveCheckBox
    End Function

    Friend Sub SetInactiveCheckBox(ByVal value As NORRARA.Visual.CheckBox)
        _inactiveCheckBox = value
    End Sub

    Friend Function GetExactMatchCheckBox() As NORRARA.Visual.CheckBox
        Return _exactMatchCheckBox
    End Function

    Friend Sub SetExactMatchCheckBox(ByVal value As NORRARA.Visual.CheckBox)
        _exactMatchCheckBox = value
    End Sub

    Friend Function GetCodeInput() As System.Windows.Forms.TextBox
        Return _codeInput
    End Function

    Friend Sub SetCodeInput(ByVal value As System.Windows.Forms.TextBox)
        _codeInput = value
    End Sub

    Friend Function GetFilterInput() As NORRARA.Visual.TextBox
        Return _filterInput
    End Function

    Friend Sub SetFilterInput(ByVal value As NORRARA.Visual.TextBox)
        _filterInput = value
    End Sub

    Friend Function GetNameInput() As NORRARA.Visual.TextBox
        Return _nameInput
    End Function

    Friend Sub SetNameInput(ByVal value As NORRARA.Visual.TextBox)
        _nameInput = value
    End Sub

    Friend Function GetVisualTextBox10() As NORRARA.Visual.TextBox
        Return VisualTextBox10
    End Function

    Friend Sub SetTextBox11(ByVal value As NORRARA.Visual.TextBox)
        VisualTextBox10 = value
    End Sub

    Friend Function GetQuickFindButton() As NORRARA.Visual.ButtonPesqRapida
        Return _quickFindButton
    End Function

    Friend Sub SetQuickFindButton(ByVal value As NORRARA.Visual.ButtonPesqRapida)
        _quickFindButton = value
    End Sub

    Friend Function GetSearchCodeInput() As System.Windows.Forms.TextBox
        Return _searchCodeInput
    End Function

    Friend Sub SetSearchCodeInput(ByVal value As System.Windows.Forms.TextBox)
        _searchCodeInput = value
    End Sub

    Friend Function GetTypeCombo() As System.Windows.Forms.ComboBox
        Return _typeCombo
    End Function

    Friend Sub SetTypeCombo(ByVal value As System.Windows.Forms.ComboBox)
        _typeCombo = value
    End Sub

    Friend Function GetVisualTextBox11() As NORRARA.Visual.TextBox
        Return VisualTextBox11
    End Function

    Friend Sub SetReferenceInput(ByVal value As NORRARA.Visual.TextBox)
        VisualTextBox11 = value
    End Sub

    Friend Function GetValueInput() As NORRARA.Visual.TextBox
        Return _valueInput
    End Function

    Friend Sub SetTextBox13(ByVal value As NORRARA.Visual.TextBox)
        _valueInput = value
    End Sub

    Friend Function GetDelayedSearchInput() As NORRARA.Visual.TextBox
        Return _delayedSearchInput
    End Function

    Friend Sub SetTextBox14(ByVal value As NORRARA.Visual.TextBox)
        _delayedSearchInput = value
    End Sub

    Friend Function GetDelayedFilterInput() As NORRARA.Visual.TextBox
        Return _delayedFilterInput
    End Function

    Friend Sub SetDelayedFilterInput(ByVal value As NORRARA.Visual.TextBox)
        _delayedFilterInput = value
    End Sub

    Friend Function GetDelayedCodeInput() As NORRARA.Visual.TextBox
        Return _delayedCodeInput
    End Function

    Friend Sub SetTextBox16(ByVal value As NORRARA.Visual.TextBox)
        _delayedCodeInput = value
    End Sub

    Friend Function GetExtraInputOne() As NORRARA.Visual.TextBox
        Return _extraInputOne
    End Function

    Friend Sub SetTextBox17(ByVal value As NORRARA.Visual.TextBox)
        _extraInputOne = value
    End Sub

    Friend Function GetExtraInputTwo() As NORRARA.Visual.TextBox
        Return _extraInputTwo
    End Function

    Friend Sub SetExtraInputTwo(ByVal value As NORRARA.Visual.TextBox)
        _extraInputTwo = value
    End Sub

    Friend Function GetExtraInputThree() As NORRARA.Visual.TextBox
        Return _extraInputThree
    End Function

    Friend Sub SetTextBox19(ByVal value As NORRARA.Visual.TextBox)
        _extraInputThree = value
    End Sub

    Friend Function GetExtraInputFour() As NORRARA.Visual.TextBox
        Return _extraInputFour
    End Function

    Friend Sub SetExtraInputFour(ByVal value As NORRARA.Visual.TextBox)
        _extraInputFour = value
    End Sub

    Friend Function GetExtraInputFive() As NORRARA.Visual.TextBox
        Return _extraInputFive
    End Function

    Friend Sub SetExtraInputFive(ByVal value As NORRARA.Visual.TextBox)
        _extraInputFive = value
    End Sub

    Friend Function GetExtraInputSix() As NORRARA.Visual.TextBox
        Return _extraInputSix
    End Function

    Friend Sub SetExtraInputSix(ByVal value As NORRARA.Visual.TextBox)
        _extraInputSix = value
    End Sub

    Friend Function GetExtraTextSeven() As System.Windows.Forms.TextBox
        Return _extraTextSeven
    End Function

    Friend Sub SetExtraTextSeven(ByVal value As System.Windows.Forms.TextBox)
        _extraTextSeven = value
    End Sub

    Friend Function GetStatusCombo() As System.Windows.Forms.ComboBox
        Return _statusCombo
    End Function

    Friend Sub SetStatusCombo(ByVal value As System.Windows.Forms.ComboBox)
        _statusCombo = value
    End Sub

    Friend Function GetNotesInput() As NORRARA.Visual.TextBox
        Return _notesInput
    End Function

    Friend Sub SetTextBox24(ByVal value As NORRARA.Visual.TextBox)
        _notesInput = value
    End Sub

    Friend Function GetVisualTextBox12() As NORRARA.Visual.TextBox
        Return VisualTextBox12
    End Function

    Friend Sub SetCodeInput(ByVal value As NORRARA.Visual.TextBox)
        VisualTextBox12 = value
    End Sub

    Friend Function GetButtonsGroup() As System.Windows.Forms.GroupBox
        Return _buttonsGroup
    End Function

    Friend Sub SetButtonsGroup(ByVal value As System.Windows.Forms.GroupBox)
        _buttonsGroup = value
    End Sub

    Friend Function GetResultGrid() As NORRARA.Visual.FlexGrid
        Return _resultGrid
    End Function

    Friend Sub SetResultGrid(ByVal value As NORRARA.Visual.FlexGrid)
        _resultGrid = value
    End Sub

    Friend Function GetRecordCountLabel() As System.Windows.Forms.Label
        Return _recordCountLabel
    End Function

    Friend Sub SetTextLabel17(ByVal value As System.Windows.Forms.Label)
        _recordCountLabel = value
    End Sub

    Friend Function GetPageLabel() As System.Windows.Forms.Label
        Return _pageLabel
    End Function

    Friend Sub SetPageLabel(ByVal value As System.Windows.Forms.Label)
        _pageLabel = value
    End Sub

    Friend Function GetNameCaptionLabel() As System.Windows.Forms.Label
        Return _nameCaptionLabel
    End Function

    Friend Sub SetTextLabel19(ByVal value As System.Windows.Forms.Label)
        _nameCaptionLabel = value
    End Sub

    Friend Function GetEmptyHintLabel() As System.Windows.Forms.Label
        Return _emptyHintLabel
    End Function

    Friend Sub SetHintLabel(ByVal value As System.Windows.Forms.Label)
        _emptyHintLabel = value
    End Sub

    Friend Function GetManualLink() As NORRARA.Visual.LinkLabel
        Return _manualLink
    End Function

    Friend Sub SetManualLink(ByVal value As NORRARA.Visual.LinkLabel)
        _manualLink = value
    End Sub

    Friend Function GetWarningLabel() As System.Windows.Forms.Label
        Return _warningLabel
    End Function

    Friend Sub SetWarningLabel(ByVal value As System.Windows.Forms.Label)
        _warningLabel = value
    End Sub

    Friend Function GetFooterLabel() As System.Windows.Forms.Label
        Return _footerLabel
    End Function

    Friend Sub SetInfoLabel1(ByVal value As System.Windows.Forms.Label)
        _footerLabel = value
    End Sub

    Friend Function GetInfoLabel2() As System.Windows.Forms.Label
        Return _infoLabel2
    End Function

    Friend Sub SetTextLabel24(ByVal value As System.Windows.Forms.Label)
        _infoLabel2 = value
    End Sub

    Friend Function GetInfoLabel3() As System.Windows.Forms.Label
        Return _infoLabel3
    End Function

    Friend Sub SetInfoLabel3(ByVal value As System.Windows.Forms.Label)
        _infoLabel3 = value
    End Sub

    Friend Function GetInfoLabel4() As System.Windows.Forms.Label
        Return _infoLabel4
    End Function

    Friend Sub SetInfoLabel4(ByVal value As System.Windows.Forms.Label)
        _infoLabel4 = value
    End Sub

    Friend Function GetInfoLabel5() As System.Windows.Forms.Label
        Return _infoLabel5
    End Function

    Friend Sub SetInfoLabel5(ByVal value As System.Windows.Forms.Label)
        _infoLabel5 = value
    End Sub

    Friend Function GetInfoLabel6() As System.Windows.Forms.Label
        Return _infoLabel6
    End Function

    Friend Sub SetInfoLabel6(ByVal value As System.Windows.Forms.Label)
        _infoLabel6 = value
    End Sub

    Friend Function GetInfoLabel7() As System.Windows.Forms.Label
        Return _infoLabel7
    End Function

    Friend Sub SetInfoLabel7(ByVal value As System.Windows.Forms.Label)
        _infoLabel7 = value
    End Sub

    Friend Function GetInfoLabel8() As System.Windows.Forms.Label
        Return _infoLabel8
    End Function

    Friend Sub SetInfoLabel8(ByVal value As System.Windows.Forms.Label)
        _infoLabel8 = value
    End Sub

    Friend Function GetInfoLabel9() As System.Windows.Forms.Label
        Return _infoLabel9
    End Function

    Friend Sub SetInfoLabel9(ByVal value As System.Windows.Forms.Label)
        _infoLabel9 = value
    End Sub

    Friend Function GetInfoLabel10() As System.Windows.Forms.Label
        Return _infoLabel10
    End Function

    Friend Sub SetInfoLabel10(ByVal value As System.Windows.Forms.Label)
        _infoLabel10 = value
    End Sub

    Friend Function GetInfoLabel11() As System.Windows.Forms.Label
        Return _infoLabel11
    End Function

    Friend Sub SetInfoLabel11(ByVal value As System.Windows.Forms.Label)
        _infoLabel11 = value
    End Sub

    Friend Function GetInfoLabel12() As System.Windows.Forms.Label
        Return _infoLabel12
    End Function

    Friend Sub SetInfoLabel12(ByVal value As System.Windows.Forms.Label)
        _infoLabel12 = value
    End Sub

    Friend Function GetInfoLabel13() As System.Windows.Forms.Label
        Return _infoLabel13
    End Function

    Friend Sub SetInfoLabel13(ByVal value As System.Windows.Forms.Label)
        _infoLabel13 = value
    End Sub

    Friend Function GetInfoLabel14() As System.Windows.Forms.Label
        Return _infoLabel14
    End Function

    Friend Sub SetInfoLabel14(ByVal value As System.Windows.Forms.Label)
        _infoLabel14 = value
    End Sub

    Friend Function GetInfoLabel15() As System.Windows.Forms.Label
        Return _infoLabel15
    End Function

    Friend Sub SetInfoLabel15(ByVal value As System.Windows.Forms.Label)
        _infoLabel15 = value
    End Sub

    Friend Function GetResultGroup() As System.Windows.Forms.GroupBox
        Return _resultGroup
    End Function

    Friend Sub SetResultGroup(ByVal value As System.Windows.Forms.GroupBox)
        _resultGroup = value
    End Sub

    Friend Function GetActionTab() As System.Windows.Forms.TabPage
        Return _actionTab
    End Function

    Friend Sub SetActionTab(ByVal value As System.Windows.Forms.TabPage)
        _actionTab = value
    End Sub

    Friend Function GetActionGroup() As System.Windows.Forms.GroupBox
        Return _actionGroup
    End Function

    Friend Sub SetActionGroup(ByVal value As System.Windows.Forms.GroupBox)
        _actionGroup = value
    End Sub

    Friend Function GetActiveCheckBox2() As NORRARA.Visual.CheckBox
        Return _activeCheckBox2
    End Function

    Friend Sub SetActiveCheckBox2(ByVal value As NORRARA.Visual.CheckBox)
        _activeCheckBox2 = value
    End Sub

    Friend Function GetInputTextBox1() As System.Windows.Forms.TextBox
        Return _inputTextBox1
    End Function

    Friend Sub SetInputTextBox1(ByVal value As System.Windows.Forms.TextBox)
        _inputTextBox1 = value
    End Sub

    Friend Function GetInputTextBox2() As System.Windows.Forms.TextBox
        Return _inputTextBox2
    End Function

    Friend Sub SetInputTextBox2(ByVal value As System.Windows.Forms.TextBox)
        _inputTextBox2 = value
    End Sub

    Friend Function GetInputTextBox3() As System.Windows.Forms.TextBox
        Return _inputTextBox3
    End Function

    Friend Sub SetInputTextBox3(ByVal value As System.Windows.Forms.TextBox)
        _inputTextBox3 = value
    End Sub

    Friend Function GetInputTextBox4() As System.Windows.Forms.TextBox
        Return _inputTextBox4
    End Function

    Friend Sub SetInputTextBox4(ByVal value As System.Windows.Forms.TextBox)
        _inputTextBox4 = value
    End Sub

    Friend Function GetInputTextBox5() As System.Windows.Forms.TextBox
        Return _inputTextBox5
    End Function

    Friend Sub SetInputTextBox5(ByVal value As System.Windows.Forms.TextBox)
        _inputTextBox5 = value
    End Sub

    Friend Function GetInputTextBox6() As System.Windows.Forms.TextBox
        Return _inputTextBox6
    End Function

    Friend Sub SetInputTextBox6(ByVal value As System.Windows.Forms.TextBox)
        _inputTextBox6 = value
    End Sub

    Friend Function GetInputTextBox7() As System.Windows.Forms.TextBox
        Return _inputTextBox7
    End Function

    Friend Sub SetInputTextBox7(ByVal value As System.Windows.Forms.TextBox)
        _inputTextBox7 = value
    End Sub

    Friend Function GetInputTextBox8() As System.Windows.Forms.TextBox
        Return _inputTextBox8
    End Function

    Friend Sub SetInputTextBox8(ByVal value As System.Windows.Forms.TextBox)
        _inputTextBox8 = value
    End Sub

    Friend Function GetInputTextBox9() As System.Windows.Forms.TextBox
        Return _inputTextBox9
    End Function

    Friend Sub SetInputTextBox9(ByVal value As System.Windows.Forms.TextBox)
        _inputTextBox9 = value
    End Sub

    Friend Function GetInputTextBox10() As System.Windows.Forms.TextBox
        Return _inputTextBox10
    End Function

    Friend Sub SetInputTextBox10(ByVal value As System.Windows.Forms.TextBox)
        _inputTextBox10 = value
    End Sub

    Friend Function GetInputTextBox11() As System.Windows.Forms.TextBox
        Return _inputTextBox11
    End Function

    Friend Sub SetInputTextBox11(ByVal value As System.Windows.Forms.TextBox)
        _inputTextBox11 = value
    End Sub

    Friend Function GetInputTextBox12() As System.Windows.Forms.TextBox
        Return _inputTextBox12
    End Function

    Friend Sub SetInputTextBox12(ByVal value As System.Windows.Forms.TextBox)
        _inputTextBox12 = value
    End Sub

    Friend Function GetCaptionLabel1() As System.Windows.Forms.Label
        Return _captionLabel1
    End Function

    Friend Sub SetCaptionLabel1(ByVal value As System.Windows.Forms.Label)
        _captionLabel1 = value
    End Sub

    Friend Function GetCaptionLabel2() As System.Windows.Forms.Label
        Return _captionLabel2
    End Function

    Friend Sub SetCaptionLabel2(ByVal value As System.Windows.Forms.Label)
        _captionLabel2 = value
    End Sub

    Friend Function GetCaptionLabel3() As System.Windows.Forms.Label
        Return _captionLabel3
    End Function

    Friend Sub SetCaptionLabel3(ByVal value As System.Windows.Forms.Label)
        _captionLabel3 = value
    End Sub

    Friend Function GetCaptionLabel4() As System.Windows.Forms.Label
        Return _captionLabel4
    End Function

    Friend Sub SetCaptionLabel4(ByVal value As System.Windows.Forms.Label)
        _captionLabel4 = value
    End Sub

    Friend Function GetCaptionLabel5() As System.Windows.Forms.Label
        Return _captionLabel5
    End Function

    Friend Sub SetCaptionLabel5(ByVal value As System.Windows.Forms.Label)
        _captionLabel5 = value
    End Sub

    Friend Function GetLinkLabel1() As NORRARA.Visual.LinkLabel
        Return _linkLabel1
    End Function

    Friend Sub SetLinkLabel1(ByVal value As NORRARA.Visual.LinkLabel)
        _linkLabel1 = value
    End Sub

    Friend Function GetCaptionLabel6() As System.Windows.Forms.Label
        Return _captionLabel6
    End Function

    Friend Sub SetCaptionLabel6(ByVal value As System.Windows.Forms.Label)
        _captionLabel6 = value
    End Sub

    Friend Function GetCaptionLabel7() As System.Windows.Forms.Label
        Return _captionLabel7
    End Function

    Friend Sub SetCaptionLabel7(ByVal value As System.Windows.Forms.Label)
        _captionLabel7 = value
    End Sub

    Friend Function GetCaptionLabel8() As System.Windows.Forms.Label
        Return _captionLabel8
    End Function

    Friend Sub SetCaptionLabel8(ByVal value As System.Windows.Forms.Label)
        _captionLabel8 = value
    End Sub

    Friend Function GetCaptionLabel9() As System.Windows.Forms.Label
        Return _captionLabel9
    End Function

    Friend Sub SetCaptionLabel9(ByVal value As System.Windows.Forms.Label)
        _captionLabel9 = value
    End Sub

    Friend Function GetCaptionLabel10() As System.Windows.Forms.Label
        Return _captionLabel10
    End Function

    Friend Sub SetCaptionLabel10(ByVal value As System.Windows.Forms.Label)
        _captionLabel10 = value
    End Sub

    Friend Function GetDatePicker() As System.Windows.Forms.DateTimePicker
        Return _datePicker
    End Function

    Friend Sub SetDatePicker(ByVal value As System.Windows.Forms.DateTimePicker)
        _datePicker = value
    End Sub

    Friend Function GetTitleLabel() As System.Windows.Forms.Label
        Return _titleLabel
    End Function

    Friend Sub SetTitleLabel(ByVal value As System.Windows.Forms.Label)
        _titleLabel = value
    End Sub

    Friend Function GetAlertGroup() As System.Windows.Forms.GroupBox
        Return _alertGroup
    End Function

    Friend Sub SetAlertGroup(ByVal value As System.Windows.Forms.GroupBox)
        _alertGroup = value
    End Sub

    Friend Function GetCloseButton() As NORRARA.Visual.ButtonFechar
        Return CloseButton
    End Function

    Friend Sub SetCloseButton(ByVal value As NORRARA.Visual.ButtonFechar)
        CloseButton = value
    End Sub

    Friend Function GetSaveButton() As NORRARA.Visual.ButtonGravar
        Return SaveButton
    End Function

    Friend Sub SetSaveButton(ByVal value As NORRARA.Visual.ButtonGravar)
        SaveButton = value
    End Sub

    Friend Function GetNewButton() As NORRARA.Visual.ButtonNovo
        Return NewButton
    End Function

    Friend Sub SetNewButton(ByVal value As NORRARA.Visual.ButtonNovo)
        NewButton = value
    End Sub

    Friend Function GetDeleteButton() As NORRARA.Visual.ButtonExcluir
        Return DeleteButton
    End Function

    Friend Sub SetDeleteButton(ByVal value As NORRARA.Visual.ButtonExcluir)
        DeleteButton = value
    End Sub

    Friend Function GetFirstButton() As NORRARA.Visual.ButtonPrimeiro
        Return FirstButton
    End Function

    Friend Sub SetFirstButton(ByVal value As NORRARA.Visual.ButtonPrimeiro)
        FirstButton = value
    End Sub

    Friend Function GetPreviousButton() As NORRARA.Visual.ButtonAnterior
        Return PreviousButton
    End Function

    Friend Sub SetPreviousButton(ByVal value As NORRARA.Visual.ButtonAnterior)
        PreviousButton = value
    End Sub

    Friend Function GetNextButton() As NORRARA.Visual.ButtonProximo
        Return NextButton
    End Function

    Friend Sub SetNextButton(ByVal value As NORRARA.Visual.ButtonProximo)
        NextButton = value
    End Sub

    Friend Function GetLastButton() As NORRARA.Visual.ButtonUltimo
        Return LastButton
    End Function

    Friend Sub SetLastButton(ByVal value As NORRARA.Visual.ButtonUltimo)
        LastButton = value
    End Sub

    Friend Function GetPrintButton() As NORRARA.Visual.ButtonImprimir
        Return PrintButton
    End Function

    Friend Sub SetPrintButton(ByVal value As NORRARA.Visual.ButtonImprimir)
        PrintButton = value
    End Sub

    Friend Function GetPrintPreviewButton() As NORRARA.Visual.ButtonVisImpressao
        Return PrintPreviewButton
    End Function

    Friend Sub SetPrintPreviewButton(ByVal value As NORRARA.Visual.ButtonVisImpressao)
        PrintPreviewButton = value
    End Sub

    Friend Function GetLockButton() As NORRARA.Visual.ButtonBloquear
        Return LockButton
    End Function

    Friend Sub SetLockButton(ByVal value As NORRARA.Visual.ButtonBloquear)
        LockButton = value
    End Sub

    Friend Function GetStatusFlag() As NORRARA.Visual.InfoFlag
        Return StatusFlag
    End Function

    Friend Sub SetStatusFlag(ByVal value As NORRARA.Visual.InfoFlag)
        StatusFlag = value
    End Sub

    Friend Function GetAlertButton() As NORRARA.Visual.ButtonAlerta
        Return AlertButton
    End Function

    Friend Sub SetAlertButton(ByVal value As NORRARA.Visual.ButtonAlerta)
        AlertButton = value
    End Sub

    Friend Function GetCaptionLabel11() As System.Windows.Forms.Label
        Return _captionLabel11
    End Function

    Friend Sub SetCaptionLabel11(ByVal value As System.Windows.Forms.Label)
        _captionLabel11 = value
    End Sub

    Friend Function GetLinkLabel2() As NORRARA.Visual.LinkLabel
        Return _linkLabel2
    End Function

    Friend Sub SetLinkLabel2(ByVal value As NORRARA.Visual.LinkLabel)
        _linkLabel2 = value
    End Sub

    Friend Function GetCaptionLabel12() As System.Windows.Forms.Label
        Return _captionLabel12
    End Function

    Friend Sub SetCaptionLabel12(ByVal value As System.Windows.Forms.Label)
        _captionLabel12 = value
    End Sub

    Friend Function GetLinkLabel3() As NORRARA.Visual.LinkLabel
        Return _linkLabel3
    End Function

    Friend Sub SetLinkLabel3(ByVal value As NORRARA.Visual.LinkLabel)
        _linkLabel3 = value
    End Sub

    Friend Function GetLinkLabel4() As NORRARA.Visual.LinkLabel
        Return _linkLabel4
    End Function

    Friend Sub SetLinkLabel4(ByVal value As NORRARA.Visual.LinkLabel)
        _linkLabel4 = value
    End Sub

    Friend Function GetCaptionLabel13() As System.Windows.Forms.Label
        Return _captionLabel13
    End Function

    Friend Sub SetCaptionLabel13(ByVal value As System.Windows.Forms.Label)
        _captionLabel13 = value
    End Sub

    Friend Function GetCaptionLabel14() As System.Windows.Forms.Label
        Return _captionLabel14
    End Function

    Friend Sub SetCaptionLabel14(ByVal value As System.Windows.Forms.Label)
        _captionLabel14 = value
    End Sub

    Friend Function GetGrossTotalInput() As NORRARA.Visual.TextBox
        Return _grossTotalInput
    End Function

    Friend Function GetDeductionTotalInput() As NORRARA.Visual.TextBox
        Return _deductionTotalInput
    End Function

    Friend Function GetRecordCodeInput() As NORRARA.Visual.TextBox
        Return _recordCodeInput
    End Function

    Friend Property NameInput() As NORRARA.Visual.TextBox
        Get
            Return _nameInput
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _nameInput = value
        End Set
    End Property

    Friend Property ResultGrid() As NORRARA.Visual.FlexGrid
        Get
            Return _resultGrid
        End Get
        Set(ByVal value As NORRARA.Visual.FlexGrid)
            _resultGrid = value
        End Set
    End Property

    Friend Property CodeInput() As System.Windows.Forms.TextBox
        Get
            Return _codeInput
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _codeInput = value
        End Set
    End Property

    Friend Property ExtraInputSix() As NORRARA.Visual.TextBox
        Get
            Return _extraInputSix
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _extraInputSix = value
        End Set
    End Property

    Friend Property RecordCodeInput() As NORRARA.Visual.TextBox
        Get
            Return _recordCodeInput
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _recordCodeInput = value
        End Set
    End Property

    Friend Property SearchCodeInput() As System.Windows.Forms.TextBox
        Get
            Return _searchCodeInput
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _searchCodeInput = value
        End Set
    End Property

    Friend Property ClearButton() As System.Windows.Forms.Button
        Get
            Return _clearButton
        End Get
        Set(ByVal value As System.Windows.Forms.Button)
            _clearButton = value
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

    Friend Property WarningLabel() As System.Windows.Forms.Label
        Get
            Return _warningLabel
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            _warningLabel = value
        End Set
    End Property

    Friend Property ButtonsGroup() As System.Windows.Forms.GroupBox
        Get
            Return _buttonsGroup
        End Get
        Set(ByVal value As System.Windows.Forms.GroupBox)
            _buttonsGroup = value
        End Set
    End Property

    Friend Property DetailsGroup() As System.Windows.Forms.GroupBox
        Get
            Return _detailsGroup
        End Get
        Set(ByVal value As System.Windows.Forms.GroupBox)
            _detailsGroup = value
        End Set
    End Property

    Friend Property ExtraTextSeven() As System.Windows.Forms.TextBox
        Get
            Return _extraTextSeven
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _extraTextSeven = value
        End Set
    End Property

    Friend Property ActiveCheckBox2() As NORRARA.Visual.CheckBox
        Get
            Return _activeCheckBox2
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _activeCheckBox2 = value
        End Set
    End Property

    Friend Function GetScheduleIdTextBox() As NORRARA.Visual.TextBox
        Return _scheduleIdTextBox
    End Function

    Friend Function GetNotesTextBox() As NORRARA.Visual.TextBox
        Return _notesTextBox
    End Function

    Friend Function GetReferenceTextBox() As NORRARA.Visual.TextBox
        Return _referenceTextBox
    End Function

    Friend Function GetReferenceGrid() As NORRARA.Visual.FlexGrid
        Return _referenceGrid
    End Function

    Friend Function GetCarrierNameTextBox() As NORRARA.Visual.TextBox
        Return _carrierNameTextBox
    End Function

    Friend Function GetVehiclePlateTextBox() As NORRARA.Visual.TextBox
        Return _vehiclePlateTextBox
    End Function

    Friend Function GetVehicleStateTextBox() As NORRARA.Visual.TextBox
        Return _vehicleStateTextBox
    End Function

    Friend Function GetSpeciesTextBox() As NORRARA.Visual.TextBox
        Return _speciesTextBox
    End Function

    Friend Function GetVolumesTextBox() As NORRARA.Visual.TextBox
        Return _volumesTextBox
    End Function

    Friend Function GetNumberingTextBox() As NORRARA.Visual.TextBox
        Return _numberingTextBox
    End Function

    Friend Function GetFreightModeCombo() As System.Windows.Forms.ComboBox
        Return _freightModeCombo
    End Function

    Friend Sub SetFreightModeCombo(ByVal value As System.Windows.Forms.ComboBox)
        _freightModeCombo = value
    End Sub

    Friend Function GetNetWeightTextBox() As NORRARA.Visual.TextBox
        Return _netWeightTextBox
    End Function

    Friend Function GetIpiBaseTextBox() As NORRARA.Visual.TextBox
        Return _ipiBaseTextBox
    End Function

    Friend Function GetStTotalTextBox() As NORRARA.Visual.TextBox
        Return _stTotalTextBox
    End Function

    Friend Function GetPaymentNoteTextBox() As NORRARA.Visual.TextBox
        Return _paymentNoteTextBox
    End Function

    Friend Function GetAuthorizationStatusTextBox() As NORRARA.Visual.TextBox
        Return _authorizationStatusTextBox
    End Function

    Friend Function GetProtocolTextBox() As NORRARA.Visual.TextBox
        Return _protocolTextBox
    End Function

    Friend Function GetOperationModeInput() As NORRARA.Visual.TextBox
        Return _operationModeInput
    End Function

    Friend Function GetTypeCodeInput() As NORRARA.Visual.TextBox
        Return _typeCodeInput
    End Function

    Friend Function GetLookupCodeInput() As NORRARA.Visual.TextBox
        Return _lookupCodeInput
    End Function

    Friend Function GetLookupNameInput() As NORRARA.Visual.TextBox
        Return _lookupNameInput
    End Function

    Friend Function GetAmountInput() As NORRARA.Visual.TextBox
        Return TextBox23
    End Function

    Friend Function GetTotalInput() As NORRARA.Visual.TextBox
        Return _totalInput
    End Function

    Friend Function GetFirstTextBox() As NORRARA.Visual.TextBox
        Return _firstTextBox
    End Function

    Friend Sub SetFirstTextBox(ByVal value As NORRARA.Visual.TextBox)
        _firstTextBox = value
    End Sub

    Friend Function GetSecondTextBox() As NORRARA.Visual.TextBox
        Return _secondTextBox
    End Function

    Friend Sub SetSecondTextBox(ByVal value As NORRARA.Visual.TextBox)
        _secondTextBox = value
    End Sub

    Friend Property MainTabControl() As System.Windows.Forms.TabControl
        Get
            Return _mainTabControl
        End Get
        Set(ByVal value As System.Windows.Forms.TabControl)
            _mainTabControl = value
        End Set
    End Property

    Friend Property DataTab() As System.Windows.Forms.TabPage
        Get
            Return _dataTab
        End Get
        Set(ByVal value As System.Windows.Forms.TabPage)
            _dataTab = value
        End Set
    End Property

    Friend Property FilterInput() As NORRARA.Visual.TextBox
        Get
            Return _filterInput
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _filterInput = value
        End Set
    End Property

    Friend Property RequiredCodeInput() As NORRARA.Visual.TextBox
        Get
            Return _requiredCodeInput
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _requiredCodeInput = value
        End Set
    End Property

    Friend Property RequiredCodeLabel() As System.Windows.Forms.Label
        Get
            Return _requiredCodeLabel
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            _requiredCodeLabel = value
        End Set
    End Property

    Friend Property StatusCombo() As System.Windows.Forms.ComboBox
        Get
            Return _statusCombo
        End Get
        Set(ByVal value As System.Windows.Forms.ComboBox)
            _statusCombo = value
        End Set
    End Property

    Friend Property TextBox8AB() As NORRARA.Visual.TextBox
        Get
            Return _textBox8AB
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _textBox8AB = value
        End Set
    End Property

    Friend Property NotesInput() As NORRARA.Visual.TextBox
        Get
            Return _notesInput
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _notesInput = value
        End Set
    End Property

    Friend Property InputTextBox7() As System.Windows.Forms.TextBox
        Get
            Return _inputTextBox7
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _inputTextBox7 = value
        End Set
    End Property

    Friend Property InputTextBox12() As System.Windows.Forms.TextBox
        Get
            Return _inputTextBox12
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _inputTextBox12 = value
        End Set
    End Property

    Friend Property DetailGrid() As NORRARA.Visual.FlexGrid
        Get
            Return _detailGrid
        End Get
        Set(ByVal value As NORRARA.Visual.FlexGrid)
            _detailGrid = value
        End Set
    End Property

    Friend Property SearchTab() As System.Windows.Forms.TabPage
        Get
            Return _searchTab
        End Get
        Set(ByVal value As System.Windows.Forms.TabPage)
            _searchTab = value
        End Set
    End Property

    Friend Property OrderFlagCheckBox() As NORRARA.Visual.CheckBox
        Get
            Return _orderFlagCheckBox
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _orderFlagCheckBox = value
        End Set
    End Property

    Friend Property ExactMatchCheckBox() As NORRARA.Visual.CheckBox
        Get
            Return _exactMatchCheckBox
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _exactMatchCheckBox = value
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

    Friend Property InactiveCheckBox() As NORRARA.Visual.CheckBox
        Get
            Return _inactiveCheckBox
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _inactiveCheckBox = value
        End Set
    End Property

    Friend Property txtCodSup() As NORRARA.Visual.TextBox
        Get
            Return _txtCodSup
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _txtCodSup = value
        End Set
    End Property

    Friend Property ValueInput() As NORRARA.Visual.TextBox
        Get
            Return _valueInput
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _valueInput = value
        End Set
    End Property

    Friend Property AuxField01() As NORRARA.Visual.TextBox
        Get
            Return _auxField01
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _auxField01 = value
        End Set
    End Property

    Friend Property DatePicker() As System.Windows.Forms.DateTimePicker
        Get
            Return _datePicker
        End Get
        Set(ByVal value As System.Windows.Forms.DateTimePicker)
            _datePicker = value
        End Set
    End Property

    Friend Property InputTextBox3() As System.Windows.Forms.TextBox
        Get
            Return _inputTextBox3
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _inputTextBox3 = value
        End Set
    End Property

    Friend Property InputTextBox4() As System.Windows.Forms.TextBox
        Get
            Return _inputTextBox4
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _inputTextBox4 = value
        End Set
    End Property

    Friend Property InputTextBox5() As System.Windows.Forms.TextBox
        Get
            Return _inputTextBox5
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _inputTextBox5 = value
        End Set
    End Property

    Friend Property InputTextBox8() As System.Windows.Forms.TextBox
        Get
            Return _inputTextBox8
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _inputTextBox8 = value
        End Set
    End Property

    Friend Property InputTextBox10() As System.Windows.Forms.TextBox
        Get
            Return _inputTextBox10
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _inputTextBox10 = value
        End Set
    End Property

    Friend Property InputTextBox9() As System.Windows.Forms.TextBox
        Get
            Return _inputTextBox9
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _inputTextBox9 = value
        End Set
    End Property

    Friend Property InputTextBox11() As System.Windows.Forms.TextBox
        Get
            Return _inputTextBox11
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _inputTextBox11 = value
        End Set
    End Property

    Friend Property InputTextBox2() As System.Windows.Forms.TextBox
        Get
            Return _inputTextBox2
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _inputTextBox2 = value
        End Set
    End Property

    Friend Property AuxField02() As NORRARA.Visual.TextBox
        Get
            Return _auxField02
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _auxField02 = value
        End Set
    End Property

    Friend Property AuxField03() As NORRARA.Visual.TextBox
        Get
            Return _auxField03
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _auxField03 = value
        End Set
    End Property

    Friend Property AuxField04() As NORRARA.Visual.TextBox
        Get
            Return _auxField04
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _auxField04 = value
        End Set
    End Property

    Friend Property AuxField05() As NORRARA.Visual.TextBox
        Get
            Return _auxField05
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _auxField05 = value
        End Set
    End Property

    Friend Property AuxField06() As NORRARA.Visual.TextBox
        Get
            Return _auxField06
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _auxField06 = value
        End Set
    End Property

    Friend Property AuxField07() As NORRARA.Visual.TextBox
        Get
            Return _auxField07
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _auxField07 = value
        End Set
    End Property

    Friend Property AuxField08() As NORRARA.Visual.TextBox
        Get
            Return _auxField08
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _auxField08 = value
        End Set
    End Property

    Friend Property AuxField09() As NORRARA.Visual.TextBox
        Get
            Return _auxField09
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _auxField09 = value
        End Set
    End Property

    Friend Property AuxField10() As NORRARA.Visual.TextBox
        Get
            Return _auxField10
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _auxField10 = value
        End Set
    End Property

    Friend Property ExtraInputTwo() As NORRARA.Visual.TextBox
        Get
            Return _extraInputTwo
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _extraInputTwo = value
        End Set
    End Property

    Friend Property ExtraInputThree() As NORRARA.Visual.TextBox
        Get
            Return _extraInputThree
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _extraInputThree = value
        End Set
    End Property

    Friend Property ExtraInputFour() As NORRARA.Visual.TextBox
        Get
            Return _extraInputFour
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _extraInputFour = value
        End Set
    End Property

    Friend Property ExtraInputFive() As NORRARA.Visual.TextBox
        Get
            Return _extraInputFive
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _extraInputFive = value
        End Set
    End Property

    Friend Property DelayedFilterInput() As NORRARA.Visual.TextBox
        Get
            Return _delayedFilterInput
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _delayedFilterInput = value
        End Set
    End Property

    Friend Property ExtraInputOne() As NORRARA.Visual.TextBox
        Get
            Return _extraInputOne
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _extraInputOne = value
        End Set
    End Property

    Friend Property DelayedCodeInput() As NORRARA.Visual.TextBox
        Get
            Return _delayedCodeInput
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _delayedCodeInput = value
        End Set
    End Property

    Friend Property DelayedSearchInput() As NORRARA.Visual.TextBox
        Get
            Return _delayedSearchInput
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _delayedSearchInput = value
        End Set
    End Property

    Friend Property AuxField11() As NORRARA.Visual.TextBox
        Get
            Return _auxField11
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _auxField11 = value
        End Set
    End Property

    Friend Property AuxField12() As NORRARA.Visual.TextBox
        Get
            Return _auxField12
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _auxField12 = value
        End Set
    End Property

    Friend Property GroupBox9() As System.Windows.Forms.GroupBox
        Get
            Return _groupBox9
        End Get
        Set(ByVal value As System.Windows.Forms.GroupBox)
            _groupBox9 = value
        End Set
    End Property

    Friend Property IconPicture1() As System.Windows.Forms.PictureBox
        Get
            Return _iconPicture1
        End Get
        Set(ByVal value As System.Windows.Forms.PictureBox)
            _iconPicture1 = value
        End Set
    End Property

    Friend Property IconPicture2() As System.Windows.Forms.PictureBox
        Get
            Return _iconPicture2
        End Get
        Set(ByVal value As System.Windows.Forms.PictureBox)
            _iconPicture2 = value
        End Set
    End Property

    Friend Property AccountingLink() As NORRARA.Visual.LinkLabel
        Get
            Return _accountingLink
        End Get
        Set(ByVal value As NORRARA.Visual.LinkLabel)
            _accountingLink = value
        End Set
    End Property

    Friend Property AccountingInput() As NORRARA.Visual.TextBox
        Get
            Return _accountingInput
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _accountingInput = value
        End Set
    End Property

    Friend Property AccountingLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Get
            Return _accountingLookupButton
        End Get
        Set(ByVal value As NORRARA.Visual.ButtonPesqRapida)
            _accountingLookupButton = value
        End Set
    End Property

    Friend Property AccountingLabel() As System.Windows.Forms.Label
        Get
            Return _accountingLabel
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            _accountingLabel = value
        End Set
    End Property

    Friend Property SourceTableCombo() As System.Windows.Forms.ComboBox
        Get
            Return _sourceTableCombo
        End Get
        Set(ByVal value As System.Windows.Forms.ComboBox)
            _sourceTableCombo = value
        End Set
    End Property

    Friend Property AuxGrid() As NORRARA.Visual.FlexGrid
        Get
            Return _auxGrid
        End Get
        Set(ByVal value As NORRARA.Visual.FlexGrid)
            _auxGrid = value
        End Set
    End Property

    Friend Property OnlyOpenCheckBox() As NORRARA.Visual.CheckBox
        Get
            Return _onlyOpenCheckBox
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _onlyOpenCheckBox = value
        End Set
    End Property

    Friend Property LinkLabel4() As NORRARA.Visual.LinkLabel
        Get
            Return _linkLabel4
        End Get
        Set(ByVal value As NORRARA.Visual.LinkLabel)
            _linkLabel4 = value
        End Set
    End Property

    Friend Property LinkLabel3() As NORRARA.Visual.LinkLabel
        Get
            Return _linkLabel3
        End Get
        Set(ByVal value As NORRARA.Visual.LinkLabel)
            _linkLabel3 = value
        End Set
    End Property

    Friend Property LinkLabel2() As NORRARA.Visual.LinkLabel
        Get
            Return _linkLabel2
        End Get
        Set(ByVal value As NORRARA.Visual.LinkLabel)
            _linkLabel2 = value
        End Set
    End Property

    Friend Property ReferenceInput() As NORRARA.Visual.TextBox
        Get
            Return VisualTextBox11
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            VisualTextBox11 = value
        End Set
    End Property

    Friend Property QuickFindButton() As NORRARA.Visual.ButtonPesqRapida
        Get
            Return _quickFindButton
        End Get
        Set(ByVal value As NORRARA.Visual.ButtonPesqRapida)
            _quickFindButton = value
        End Set
    End Property

    Friend Property ManualLink() As NORRARA.Visual.LinkLabel
        Get
            Return _manualLink
        End Get
        Set(ByVal value As NORRARA.Visual.LinkLabel)
            _manualLink = value
        End Set
    End Property

    Friend Property HelpLink() As NORRARA.Visual.LinkLabel
        Get
            Return _helpLink
        End Get
        Set(ByVal value As NORRARA.Visual.LinkLabel)
            _helpLink = value
        End Set
    End Property

    Friend Property TermsLink() As NORRARA.Visual.LinkLabel
        Get
            Return _termsLink
        End Get
        Set(ByVal value As NORRARA.Visual.LinkLabel)
            _termsLink = value
        End Set
    End Property

    Friend Property AmountInput() As NORRARA.Visual.TextBox
        Get
            Return TextBox23
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            TextBox23 = value
        End Set
    End Property

    Friend Property ExtraInputSeven() As NORRARA.Visual.TextBox
        Get
            Return _extraInputSeven
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _extraInputSeven = value
        End Set
    End Property

    Friend Function GetRegionTextBox() As NORRARA.Visual.TextBox
        Return _regionTextBox
    End Function

    Friend Function GetDescriptionBox() As NORRARA.Visual.TextBox
        Return _descriptionBox
    End Function

    Friend Function GetAmountBox() As NORRARA.Visual.TextBox
        Return _amountBox
    End Function

    Friend Property DetailTextBox3() As NORRARA.Visual.TextBox
        Get
            Return _detailTextBox3
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _detailTextBox3 = value
        End Set
    End Property

    Friend Property DefaultCodeTextBox() As NORRARA.Visual.TextBox
        Get
            Return _defaultCodeTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _defaultCodeTextBox = value
        End Set
    End Property

    Friend Property SecondaryCombo() As System.Windows.Forms.ComboBox
        Get
            Return _secondaryCombo
        End Get
        Set(ByVal value As System.Windows.Forms.ComboBox)
            _secondaryCombo = value
        End Set
    End Property

    Friend Property DetailTextBox4() As NORRARA.Visual.TextBox
        Get
            Return _detailTextBox4
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _detailTextBox4 = value
        End Set
    End Property

    Friend Property DetailTextBox5() As NORRARA.Visual.TextBox
        Get
            Return _detailTextBox5
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _detailTextBox5 = value
        End Set
    End Property

    Friend Property DetailTextBox6() As NORRARA.Visual.TextBox
        Get
            Return _detailTextBox6
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _detailTextBox6 = value
        End Set
    End Property

    Friend Property DetailTextBox7() As NORRARA.Visual.TextBox
        Get
            Return _detailTextBox7
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _detailTextBox7 = value
        End Set
    End Property

    Friend Property DetailTextBox8() As NORRARA.Visual.TextBox
        Get
            Return _detailTextBox8
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _detailTextBox8 = value
        End Set
    End Property

    Friend Property DetailTextBox9() As NORRARA.Visual.TextBox
        Get
            Return _detailTextBox9
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _detailTextBox9 = value
        End Set
    End Property

    Friend Property MinutesTextBox() As NORRARA.Visual.TextBox
        Get
            Return _minutesTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _minutesTextBox = value
        End Set
    End Property

    Friend Property DetailTextBox10() As NORRARA.Visual.TextBox
        Get
            Return _detailTextBox10
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _detailTextBox10 = value
        End Set
    End Property

    Friend Property LinkedRecordCheckBox() As NORRARA.Visual.CheckBox
        Get
            Return _linkedRecordCheckBox
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _linkedRecordCheckBox = value
        End Set
    End Property

    Friend Property InputTextBox1() As System.Windows.Forms.TextBox
        Get
            Return _inputTextBox1
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _inputTextBox1 = value
        End Set
    End Property

    Friend Property DetailTextBox1() As NORRARA.Visual.TextBox
        Get
            Return _detailTextBox1
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _detailTextBox1 = value
        End Set
    End Property

    Friend Property DetailTextBox2() As NORRARA.Visual.TextBox
        Get
            Return _detailTextBox2
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _detailTextBox2 = value
        End Set
    End Property

    Friend Property CodeDescriptionTextBox() As NORRARA.Visual.TextBox
        Get
            Return _codeDescriptionTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _codeDescriptionTextBox = value
        End Set
    End Property

    Friend Property SubstitutionGrid() As NORRARA.Visual.FlexGrid
        Get
            Return _substitutionGrid
        End Get
        Set(ByVal value As NORRARA.Visual.FlexGrid)
            _substitutionGrid = value
        End Set
    End Property

    Friend Property LoadingPanel() As System.Windows.Forms.Panel
        Get
            Return _loadingPanel
        End Get
        Set(ByVal value As System.Windows.Forms.Panel)
            _loadingPanel = value
        End Set
    End Property

    Friend Function GetContactCaptionLabel() As System.Windows.Forms.Label
        Return _contactCaptionLabel
    End Function

    Friend Function GetContactCodeTextBox() As NORRARA.Visual.TextBox
        Return _contactCodeTextBox
    End Function

    Friend Function GetContactNameTextBox() As NORRARA.Visual.TextBox
        Return _contactNameTextBox
    End Function

    Friend Function GetContactAddressTextBox() As NORRARA.Visual.TextBox
        Return _contactAddressTextBox
    End Function

    Friend Function GetContactCountryTextBox() As NORRARA.Visual.TextBox
        Return _contactCountryTextBox
    End Function

    Friend Function GetNumericTextBox() As NORRARA.Visual.TextBox
        Return _numericTextBox
    End Function

    Friend Property SequenceTextBox() As NORRARA.Visual.TextBox
        Get
            Return _sequenceTextBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _sequenceTextBox = value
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

End Class
