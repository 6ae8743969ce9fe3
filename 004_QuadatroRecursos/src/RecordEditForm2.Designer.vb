Partial Public NotInheritable Class RecordEditForm2
    Inherits System.Windows.Forms.Form

    Friend WithEvents codeTextBox2 As NORRARA.Visual.TextBox
    Friend WithEvents quickSearchButton2 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents noteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents actionButton As System.Windows.Forms.Button
    Friend WithEvents lockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents printPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents printButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents lastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents nextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents previousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents firstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents deleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents newButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents saveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents closeButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents infoFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents detailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents idTextBox As NORRARA.Visual.TextBox
    Friend WithEvents datePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents logoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents recordDateLabel As System.Windows.Forms.Label
    Friend WithEvents helpLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents captionLabel As System.Windows.Forms.Label
    Friend WithEvents detailsLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents historyLinkLabel As NORRARA.Visual.LinkLabel

    ' Controls and accessors the code uses that no designer declared.
    Friend WithEvents QuickLinkValue As New NORRARA.Visual.LinkLabel
    Friend WithEvents NonExactSearchOption As New NORRARA.Visual.CheckBox
    Friend Function GetNonExactSearchOption() As NORRARA.Visual.CheckBox
        Return NonExactSearchOption
    End Function
    Friend WithEvents AccountCodeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents AccountingCodeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents AccountingLinkLabel As New NORRARA.Visual.LinkLabel
    Friend WithEvents AccountingNameTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents AccountingSearchButton As New NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents AddressTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents AnnualCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents BankComboBox As New System.Windows.Forms.ComboBox
    Friend WithEvents CategoryGrid As New NORRARA.Visual.FlexGrid
    Friend WithEvents CityTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents ComplementTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents ContactTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents CountTextBox1 As New NORRARA.Visual.TextBox
    Friend WithEvents CountTextBox2 As New NORRARA.Visual.TextBox
    Friend WithEvents DateRangeCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents DepartmentTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents DependentCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents DistrictTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents DueDaysTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents EmailTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents EntryDateTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents ExitDateTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents FilterSearchButton As New NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents FinishingCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents FirstLeaveTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents FirstLookupTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents FirstNoticeEndTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents FirstNoticeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents FirstPositionTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents ItemCodeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents ItemDescriptionTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents ItemSearchButton As New NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents LocationTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents MarkedCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents MeasureTextBox1 As New NORRARA.Visual.TextBox
    Friend WithEvents MeasureTextBox2 As New NORRARA.Visual.TextBox
    Friend WithEvents MeasureTextBox3 As New NORRARA.Visual.TextBox
    Friend WithEvents MiddleDatePicker As New NORRARA.Visual.DatePicker
    Friend WithEvents NameLinkLabel As New NORRARA.Visual.LinkLabel
    Friend WithEvents NotesTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents NoticeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents ObservationTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents OverrideCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents ParentCodeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents PeriodEndDatePicker As New NORRARA.Visual.DatePicker
    Friend WithEvents PeriodStartDatePicker As New NORRARA.Visual.DatePicker
    Friend WithEvents PreviousAdmissionTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents PreviousDismissalTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents QuickSearchButton As New NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents RateTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents RegistryTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents RemarksTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents ReportLinkLabel As New NORRARA.Visual.LinkLabel
    Friend WithEvents SearchFilterTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents SearchTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents SecondEmailTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents SecondFilterTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents SecondLeaveTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents SecondNoticeEndTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents SecondNoticeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents SecondPositionTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents SequenceTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents SeriesTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents StreetTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents ThirdLeaveTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents TypeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents VacationTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents ValueTextBox1 As New NORRARA.Visual.TextBox
    Friend WithEvents ValueTextBox10 As New NORRARA.Visual.TextBox
    Friend WithEvents ValueTextBox11 As New NORRARA.Visual.TextBox
    Friend WithEvents ValueTextBox12 As New NORRARA.Visual.TextBox
    Friend WithEvents ValueTextBox13 As New NORRARA.Visual.TextBox
    Friend WithEvents ValueTextBox2 As New NORRARA.Visual.TextBox
    Friend WithEvents ValueTextBox3 As New NORRARA.Visual.TextBox
    Friend WithEvents ValueTextBox4 As New NORRARA.Visual.TextBox
    Friend WithEvents ValueTextBox5 As New NORRARA.Visual.TextBox
    Friend WithEvents ValueTextBox6 As New NORRARA.Visual.TextBox
    Friend WithEvents ValueTextBox7 As New NORRARA.Visual.TextBox
    Friend WithEvents ValueTextBox8 As New NORRARA.Visual.TextBox
    Friend WithEvents ValueTextBox9 As New NORRARA.Visual.TextBox
    Friend Function GetAccountCodeTextBox() As NORRARA.Visual.TextBox
        Return AccountCodeTextBox
    End Function
    Friend Function GetActionButton() As System.Windows.Forms.Button
        Return ActionButton
    End Function
    Friend Function GetActiveCheckBox() As NORRARA.Visual.CheckBox
        Return ActiveCheckBox
    End Function
    Friend Function GetAddressTextBox() As NORRARA.Visual.TextBox
        Return AddressTextBox
    End Function
    Friend Function GetAliasTextBox() As NORRARA.Visual.TextBox
        Return AliasTextBox
    End Function
    Friend Function GetAnnualCheckBox() As NORRARA.Visual.CheckBox
        Return AnnualCheckBox
    End Function
    Friend Function GetBankComboBox() As System.Windows.Forms.ComboBox
        Return BankComboBox
    End Function
    Friend Function GetBirthDatePicker() As NORRARA.Visual.DatePicker
        Return BirthDatePicker
    End Function
    Friend Function GetCategoryGrid() As NORRARA.Visual.FlexGrid
        Return CategoryGrid
    End Function
    Friend Function GetCityComboBox() As System.Windows.Forms.ComboBox
        Return CityComboBox
    End Function
    Friend Function GetCityTextBox() As NORRARA.Visual.TextBox
        Return CityTextBox
    End Function
    Friend Function GetComplementTextBox() As NORRARA.Visual.TextBox
        Return _ComplementTextBox
    End Function
    Friend Function GetDatePicker() As System.Windows.Forms.DateTimePicker
        Return DatePicker
    End Function
    Friend Function GetDateRangeCheckBox() As NORRARA.Visual.CheckBox
        Return DateRangeCheckBox
    End Function
    Friend Function GetDepartmentTextBox() As NORRARA.Visual.TextBox
        Return DepartmentTextBox
    End Function
    Friend Function GetDependentCheckBox() As NORRARA.Visual.CheckBox
        Return DependentCheckBox
    End Function
    Friend Function GetDescriptionTextBox() As System.Windows.Forms.TextBox
        Return _DescriptionTextBox
    End Function
    Friend Function GetDistrictTextBox() As NORRARA.Visual.TextBox
        Return DistrictTextBox
    End Function
    Friend Function GetDueDatePicker() As NORRARA.Visual.DatePicker
        Return DueDatePicker
    End Function
    Friend Function GetDueDaysTextBox() As NORRARA.Visual.TextBox
        Return DueDaysTextBox
    End Function
    Friend Function GetEndDatePicker() As NORRARA.Visual.DatePicker
        Return EndDatePicker
    End Function
    Friend Function GetEntryDateTextBox() As NORRARA.Visual.TextBox
        Return EntryDateTextBox
    End Function
    Friend Function GetExitDateTextBox() As NORRARA.Visual.TextBox
        Return ExitDateTextBox
    End Function
    Friend Function GetFilterTextBox() As NORRARA.Visual.TextBox
        Return FilterTextBox
    End Function
    Friend Function GetFinishingCheckBox() As NORRARA.Visual.CheckBox
        Return FinishingCheckBox
    End Function
    Friend Function GetFirstLeaveTextBox() As NORRARA.Visual.TextBox
        Return FirstLeaveTextBox
    End Function
    Friend Function GetFirstLookupTextBox() As NORRARA.Visual.TextBox
        Return FirstLookupTextBox
    End Function
    Friend Function GetFirstNoticeEndTextBox() As NORRARA.Visual.TextBox
        Return FirstNoticeEndTextBox
    End Function
    Friend Function GetFirstNoticeTextBox() As NORRARA.Visual.TextBox
        Return FirstNoticeTextBox
    End Function
    Friend Function GetFirstPositionTextBox() As NORRARA.Visual.TextBox
        Return FirstPositionTextBox
    End Function
    Friend Function GetInfoFlag() As NORRARA.Visual.InfoFlag
        Return InfoFlag
    End Function
    Friend Function GetIssueDatePicker() As NORRARA.Visual.DatePicker
        Return IssueDatePicker
    End Function
    Friend Function GetItemsGrid() As NORRARA.Visual.FlexGrid
        Return ItemsGrid
    End Function
    Friend Function GetLocationTextBox() As NORRARA.Visual.TextBox
        Return LocationTextBox
    End Function
    Friend Function GetLockButton() As NORRARA.Visual.ButtonBloquear
        Return LockButton
    End Function
    Friend Function GetMainTabControl() As System.Windows.Forms.TabControl
        Return MainTabControl
    End Function
    Friend Function GetMarkedCheckBox() As NORRARA.Visual.CheckBox
        Return MarkedCheckBox
    End Function
    Friend Function GetMeasureTextBox1() As NORRARA.Visual.TextBox
        Return MeasureTextBox1
    End Function
    Friend Function GetMeasureTextBox2() As NORRARA.Visual.TextBox
        Return MeasureTextBox2
    End Function
    Friend Function GetMeasureTextBox3() As NORRARA.Visual.TextBox
        Return MeasureTextBox3
    End Function
    Friend Function GetMiddleDatePicker() As NORRARA.Visual.DatePicker
        Return MiddleDatePicker
    End Function
    Friend Function GetNameTextBox() As NORRARA.Visual.TextBox
        Return NameTextBox
    End Function
    Friend Function GetNeighborhoodTextBox() As NORRARA.Visual.TextBox
        Return NeighborhoodTextBox
    End Function
    Friend Function GetNewButton() As NORRARA.Visual.ButtonNovo
        Return NewButton
    End Function
    Friend Function GetNotesTextBox() As NORRARA.Visual.TextBox
        Return NotesTextBox
    End Function
    Friend Function GetNoticeTextBox() As NORRARA.Visual.TextBox
        Return NoticeTextBox
    End Function
    Friend Function GetNumberTextBox() As NORRARA.Visual.TextBox
        Return NumberTextBox
    End Function
    Friend Function GetObservationTextBox() As NORRARA.Visual.TextBox
        Return ObservationTextBox
    End Function
    Friend Function GetOverrideCheckBox() As NORRARA.Visual.CheckBox
        Return OverrideCheckBox
    End Function
    Friend Function GetParentCodeTextBox() As NORRARA.Visual.TextBox
        Return ParentCodeTextBox
    End Function
    Friend Function GetPeriodCheckBox() As NORRARA.Visual.CheckBox
        Return PeriodCheckBox
    End Function
    Friend Function GetPeriodEndDatePicker() As NORRARA.Visual.DatePicker
        Return PeriodEndDatePicker
    End Function
    Friend Function GetPeriodStartDatePicker() As NORRARA.Visual.DatePicker
        Return PeriodStartDatePicker
    End Function
    Friend Function GetPeriodTextBox() As NORRARA.Visual.TextBox
        Return _PeriodTextBox
    End Function
    Friend Function GetPhoneTextBox() As NORRARA.Visual.TextBox
        Return PhoneTextBox
    End Function
    Friend Function GetPreviousAdmissionTextBox() As NORRARA.Visual.TextBox
        Return PreviousAdmissionTextBox
    End Function
    Friend Function GetPreviousDismissalTextBox() As NORRARA.Visual.TextBox
        Return PreviousDismissalTextBox
    End Function
    Friend Function GetPrintPreviewButton() As NORRARA.Visual.ButtonVisImpressao
        Return PrintPreviewButton
    End Function
    Friend Function GetQuickSearchTextBox() As NORRARA.Visual.TextBox
        Return QuickSearchTextBox
    End Function
    Friend Function GetRangeEndDatePicker() As NORRARA.Visual.DatePicker
        Return RangeEndDatePicker
    End Function
    Friend Function GetRangeStartDatePicker() As NORRARA.Visual.DatePicker
        Return RangeStartDatePicker
    End Function
    Friend Function GetRateTextBox() As NORRARA.Visual.TextBox
        Return RateTextBox
    End Function
    Friend Function GetReferenceTextBox() As NORRARA.Visual.TextBox
        Return ReferenceTextBox
    End Function
    Friend Function GetRegistryTextBox() As NORRARA.Visual.TextBox
        Return RegistryTextBox
    End Function
    Friend Function GetRemarksTextBox() As NORRARA.Visual.TextBox
        Return RemarksTextBox
    End Function
    Friend Function GetSearchTabPage() As System.Windows.Forms.TabPage
        Return SearchTabPage
    End Function
    Friend Function GetSearchTextBox() As NORRARA.Visual.TextBox
        Return _SearchTextBox
    End Function
    Friend Function GetSecondEmailTextBox() As NORRARA.Visual.TextBox
        Return SecondEmailTextBox
    End Function
    Friend Function GetSecondFilterTextBox() As NORRARA.Visual.TextBox
        Return SecondFilterTextBox
    End Function
    Friend Function GetSecondLeaveTextBox() As NORRARA.Visual.TextBox
        Return SecondLeaveTextBox
    End Function
    Friend Function GetSecondNoticeEndTextBox() As NORRARA.Visual.TextBox
        Return SecondNoticeEndTextBox
    End Function
    Friend Function GetSecondNoticeTextBox() As NORRARA.Visual.TextBox
        Return SecondNoticeTextBox
    End Function
    Friend Function GetSecondPositionTextBox() As NORRARA.Visual.TextBox
        Return SecondPositionTextBox
    End Function
    Friend Function GetSequenceTextBox() As NORRARA.Visual.TextBox
        Return SequenceTextBox
    End Function
    Friend Function GetSeriesTextBox() As NORRARA.Visual.TextBox
        Return SeriesTextBox
    End Function
    Friend Function GetStartDatePicker() As NORRARA.Visual.DatePicker
        Return StartDatePicker
    End Function
    Friend Function GetStatusComboBox() As System.Windows.Forms.ComboBox
        Return StatusComboBox
    End Function
    Friend Function GetStreetTextBox() As NORRARA.Visual.TextBox
        Return _StreetTextBox
    End Function
    Friend Function GetThirdLeaveTextBox() As NORRARA.Visual.TextBox
        Return ThirdLeaveTextBox
    End Function
    Friend Function GetTitleLabel() As System.Windows.Forms.Label
        Return TitleLabel
    End Function
    Friend Function GetTypeTextBox() As NORRARA.Visual.TextBox
        Return TypeTextBox
    End Function
    Friend Function GetVacationTextBox() As NORRARA.Visual.TextBox
        Return VacationTextBox
    End Function
    Friend Function GetValueTextBox1() As NORRARA.Visual.TextBox
        Return ValueTextBox1
    End Function
    Friend Function GetValueTextBox2() As NORRARA.Visual.TextBox
        Return ValueTextBox2
    End Function
    Friend Function GetValueTextBox3() As NORRARA.Visual.TextBox
        Return ValueTextBox3
    End Function
    Friend Function GetValueTextBox4() As NORRARA.Visual.TextBox
        Return ValueTextBox4
    End Function
    Friend Function GetValueTextBox5() As NORRARA.Visual.TextBox
        Return ValueTextBox5
    End Function
    Friend Function GetValueTextBox6() As NORRARA.Visual.TextBox
        Return ValueTextBox6
    End Function
    Friend Function GetValueTextBox7() As NORRARA.Visual.TextBox
        Return ValueTextBox7
    End Function
    Friend Function GetValueTextBox8() As NORRARA.Visual.TextBox
        Return ValueTextBox8
    End Function
    Friend Function GetValueTextBox9() As NORRARA.Visual.TextBox
        Return ValueTextBox9
    End Function
    Friend Function GetZipCodeTextBox() As NORRARA.Visual.TextBox
        Return ZipCodeTextBox
    End Function
    Friend Sub SetActionButton(ByVal value As System.Windows.Forms.Button)
        ActionButton = value
    End Sub
    Friend Sub SetAliasTextBox(ByVal value As NORRARA.Visual.TextBox)
        AliasTextBox = value
    End Sub
    Friend Sub SetCityComboBox(ByVal value As System.Windows.Forms.ComboBox)
        CityComboBox = value
    End Sub
    Friend Sub SetCodeTextBox2(ByVal value As NORRARA.Visual.TextBox)
        CodeTextBox2 = value
    End Sub
    Friend Sub SetDatePicker(ByVal value As System.Windows.Forms.DateTimePicker)
        DatePicker = value
    End Sub
    Friend Sub SetEndDatePicker(ByVal value As NORRARA.Visual.DatePicker)
        EndDatePicker = value
    End Sub
    Friend Sub SetFilterTextBox(ByVal value As NORRARA.Visual.TextBox)
        FilterTextBox = value
    End Sub
    Friend Sub SetFinishingCheckBox(ByVal value As NORRARA.Visual.CheckBox)
        FinishingCheckBox = value
    End Sub
    Friend Sub SetFirstLookupTextBox(ByVal value As NORRARA.Visual.TextBox)
        FirstLookupTextBox = value
    End Sub
    Friend Sub SetItemsGrid(ByVal value As NORRARA.Visual.FlexGrid)
        ItemsGrid = value
    End Sub
    Friend Sub SetLocationTextBox(ByVal value As NORRARA.Visual.TextBox)
        LocationTextBox = value
    End Sub
    Friend Sub SetMainTabControl(ByVal value As System.Windows.Forms.TabControl)
        MainTabControl = value
    End Sub
    Friend Sub SetMiddleDatePicker(ByVal value As NORRARA.Visual.DatePicker)
        MiddleDatePicker = value
    End Sub
    Friend Sub SetNameTextBox(ByVal value As NORRARA.Visual.TextBox)
        NameTextBox = value
    End Sub
    Friend Sub SetNeighborhoodTextBox(ByVal value As NORRARA.Visual.TextBox)
        NeighborhoodTextBox = value
    End Sub
    Friend Sub SetNumberTextBox(ByVal value As NORRARA.Visual.TextBox)
        NumberTextBox = value
    End Sub
    Friend Sub SetParentCodeTextBox(ByVal value As NORRARA.Visual.TextBox)
        ParentCodeTextBox = value
    End Sub
    Friend Sub SetPeriodEndDatePicker(ByVal value As NORRARA.Visual.DatePicker)
        PeriodEndDatePicker = value
    End Sub
    Friend Sub SetPhoneTextBox(ByVal value As NORRARA.Visual.TextBox)
        PhoneTextBox = value
    End Sub
    Friend Sub SetQuickSearchTextBox(ByVal value As NORRARA.Visual.TextBox)
        QuickSearchTextBox = value
    End Sub
    Friend Sub SetStartDatePicker(ByVal value As NORRARA.Visual.DatePicker)
        StartDatePicker = value
    End Sub
    Friend Sub SetStatusComboBox(ByVal value As System.Windows.Forms.ComboBox)
        StatusComboBox = value
    End Sub
End Class
