Partial Public NotInheritable Class RecordEditForm3
    Inherits System.Windows.Forms.Form

    Friend WithEvents _periodDuePicker As New System.Windows.Forms.DateTimePicker
    Friend WithEvents _searchLabel1 As System.Windows.Forms.Label
    Friend WithEvents _endDateLabel As System.Windows.Forms.Label
    Friend WithEvents _dueDateLabel As System.Windows.Forms.Label
    Friend WithEvents _issueDateLabel As System.Windows.Forms.Label
    Friend WithEvents _periodLabel As System.Windows.Forms.Label
    Friend WithEvents _clearStartLink As NORRARA.Visual.LinkLabel
    Friend WithEvents _clearEndLink As NORRARA.Visual.LinkLabel
    Friend WithEvents _searchGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents _detailsTab As System.Windows.Forms.TabPage
    Friend WithEvents _detailsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents _detailsHint As System.Windows.Forms.Label
    Friend WithEvents _notesTab As System.Windows.Forms.TabPage
    Friend WithEvents _codeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _nameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _notesLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _descriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _notesBodyBox As NORRARA.Visual.TextBox
    Friend WithEvents _notesGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents _notesFilterBox As NORRARA.Visual.TextBox
    Friend WithEvents _detailLabel1 As System.Windows.Forms.Label
    Friend WithEvents _detailLabel2 As System.Windows.Forms.Label
    Friend WithEvents _detailLabel3 As System.Windows.Forms.Label
    Friend WithEvents _detailLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents _detailLabel4 As System.Windows.Forms.Label
    Friend WithEvents _detailsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents _detailsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _mainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents _actionButton As System.Windows.Forms.Button
    Friend WithEvents _lockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents _previewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents _printActionButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents _lastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents _nextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents _previousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents _firstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents _deleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents _newButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents _saveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents _closeFormButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents _infoFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents _recordGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _recordCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents _recordDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _endDatePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents _recordCodeLabel As System.Windows.Forms.Label
    Friend WithEvents _recordDateLabel As System.Windows.Forms.Label
    Friend WithEvents _recordDueLabel As System.Windows.Forms.Label
    Friend WithEvents _recordNameLabel As System.Windows.Forms.Label
    Friend WithEvents _recordNameLink As NORRARA.Visual.LinkLabel
    Friend WithEvents _recordStatusLabel As System.Windows.Forms.Label
    Friend WithEvents _recordTotalLabel As System.Windows.Forms.Label
    Friend WithEvents _recordTotalLink As NORRARA.Visual.LinkLabel
    Friend WithEvents _recordNoteLabel As System.Windows.Forms.Label
    Friend WithEvents _recordNoteLink As NORRARA.Visual.LinkLabel

    ' Controls and accessors the code uses that no designer declared.
    Friend WithEvents BatchModeCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents BranchCodeBox As New NORRARA.Visual.TextBox
    Friend WithEvents ChargeDatePicker As New NORRARA.Visual.DatePicker
    Friend WithEvents ClassCodeBox As New NORRARA.Visual.TextBox
    Friend WithEvents CodeLinkLabel As New NORRARA.Visual.LinkLabel
    Friend WithEvents CodeSearchButton As New NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ContactTimePicker As New NORRARA.Visual.DatePicker
    Friend WithEvents CustomerCodeText As New NORRARA.Visual.TextBox
    Friend WithEvents CutoffDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents DetailCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents DetailLabel5 As System.Windows.Forms.Label
    Friend WithEvents DetailOptionBox As New NORRARA.Visual.TextBox
    Friend WithEvents DetailTotalBox As New NORRARA.Visual.TextBox
    Friend WithEvents DocumentButton As New System.Windows.Forms.Button
    Friend WithEvents DocumentNumberBox As New NORRARA.Visual.TextBox
    Friend WithEvents DueCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents DurationTimeBox As New NORRARA.Visual.DatePicker
    Friend WithEvents ExportDatePicker As New NORRARA.Visual.DatePicker
    Friend WithEvents ExtraDiscountTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents ExtraInfoCheck As NORRARA.Visual.CheckBox
    Friend WithEvents FinancialUpdatePicker As New NORRARA.Visual.DatePicker
    Friend WithEvents FourthOptionCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents HeaderDatePicker As New NORRARA.Visual.DatePicker
    Friend WithEvents HeaderLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents HistoryLink As New NORRARA.Visual.LinkLabel
    Friend WithEvents InactiveCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents IssueCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents ItemCodeBox As New NORRARA.Visual.TextBox
    Friend WithEvents LastAccessCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents LastUpdatePicker As New NORRARA.Visual.DatePicker
    Friend WithEvents LoadLockCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents MainCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents NotesTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents OperationNumberBox As New NORRARA.Visual.TextBox
    Friend WithEvents OptionsCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents PartialCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents PlanCodeBox As New NORRARA.Visual.TextBox
    Friend WithEvents PrintPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents PrintReportButton As System.Windows.Forms.Button
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents RangeLabel As System.Windows.Forms.Label
    Friend WithEvents RecordGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents RecordTabPage As System.Windows.Forms.TabPage
    Friend WithEvents RemarksTextBox As NORRARA.Visual.TextBox
    Friend WithEvents RepresentativeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents ResultsLabel As System.Windows.Forms.Label
    Friend WithEvents ReturnButton As New System.Windows.Forms.PictureBox
    Friend WithEvents ReturnCodeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents ReuseCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents SearchDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents SearchLabel2 As System.Windows.Forms.Label
    Friend WithEvents SearchLabel3 As System.Windows.Forms.Label
    Friend WithEvents SearchLabel4 As System.Windows.Forms.Label
    Friend WithEvents SearchLabel5 As System.Windows.Forms.Label
    Friend WithEvents SearchLinkLabel1 As NORRARA.Visual.LinkLabel
    Friend WithEvents SearchLinkLabel2 As NORRARA.Visual.LinkLabel
    Friend WithEvents SearchResultsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents SearchTabPage As System.Windows.Forms.TabPage
    Friend WithEvents SelectedTotalBox As New NORRARA.Visual.TextBox
    Friend WithEvents StartDatePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents StartTimeBox As New NORRARA.Visual.DatePicker
    Friend WithEvents StatusLabel1 As System.Windows.Forms.Label
    Friend WithEvents StatusLabel2 As System.Windows.Forms.Label
    Friend WithEvents StatusLabel3 As System.Windows.Forms.Label
    Friend WithEvents StatusLabel4 As System.Windows.Forms.Label
    Friend WithEvents StatusLabel5 As System.Windows.Forms.Label
    Friend WithEvents StatusLabel6 As System.Windows.Forms.Label
    Friend WithEvents StatusLabel7 As System.Windows.Forms.Label
    Friend WithEvents StatusLinkLabel1 As NORRARA.Visual.LinkLabel
    Friend WithEvents StatusLinkLabel2 As NORRARA.Visual.LinkLabel
    Friend WithEvents StatusLinkLabel3 As NORRARA.Visual.LinkLabel
    Friend WithEvents StatusNoteLabel As New System.Windows.Forms.Label
    Friend WithEvents StatusTextBox As NORRARA.Visual.TextBox
    Friend WithEvents TabCloseButton As System.Windows.Forms.Button
    Friend WithEvents TotalLinkLabel As New NORRARA.Visual.LinkLabel
    Friend WithEvents TotalTextBox As NORRARA.Visual.TextBox
    Friend WithEvents TradeNameLabel As New System.Windows.Forms.Label
    Friend WithEvents TradeNameTextBox As New NORRARA.Visual.TextBox
    Friend Function GetActionButton() As System.Windows.Forms.Button
        Return _ActionButton
    End Function
    Friend Function GetAllItemsCheck() As NORRARA.Visual.CheckBox
        Return _AllItemsCheck
    End Function
    Friend Function GetBatchModeCheck() As NORRARA.Visual.CheckBox
        Return BatchModeCheck
    End Function
    Friend Function GetBranchCodeBox() As NORRARA.Visual.TextBox
        Return BranchCodeBox
    End Function
    Friend Function GetBranchNameBox() As NORRARA.Visual.TextBox
        Return _BranchNameBox
    End Function
    Friend Function GetClassCodeBox() As NORRARA.Visual.TextBox
        Return ClassCodeBox
    End Function
    Friend Function GetCloseFormButton() As NORRARA.Visual.ButtonFechar
        Return _CloseFormButton
    End Function
    Friend Function GetCodeFromText() As System.Windows.Forms.TextBox
        Return _CodeFromText
    End Function
    Friend Function GetCodeLinkLabel() As NORRARA.Visual.LinkLabel
        Return CodeLinkLabel
    End Function
    Friend Function GetCodeLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Return _CodeLookupButton
    End Function
    Friend Function GetCodeSearchButton() As NORRARA.Visual.ButtonPesqRapida
        Return CodeSearchButton
    End Function
    Friend Function GetCodeTextBox() As System.Windows.Forms.TextBox
        Return _CodeTextBox
    End Function
    Friend Function GetCodeToText() As System.Windows.Forms.TextBox
        Return _CodeToText
    End Function
    Friend Function GetConfirmCheck() As NORRARA.Visual.CheckBox
        Return _ConfirmCheck
    End Function
    Friend Function GetCutoffDatePicker() As System.Windows.Forms.DateTimePicker
        Return CutoffDatePicker
    End Function
    Friend Function GetDeleteButton() As NORRARA.Visual.ButtonExcluir
        Return _DeleteButton
    End Function
    Friend Function GetDescriptionText() As System.Windows.Forms.TextBox
        Return _DescriptionText
    End Function
    Friend Function GetDescriptionTextBox() As System.Windows.Forms.TextBox
        Return _DescriptionTextBox
    End Function
    Friend Function GetDetailCodeBox() As NORRARA.Visual.TextBox
        Return DetailCodeBox
    End Function
    Friend Function GetDetailLabel1() As System.Windows.Forms.Label
        Return _DetailLabel1
    End Function
    Friend Function GetDetailLabel2() As System.Windows.Forms.Label
        Return _DetailLabel2
    End Function
    Friend Function GetDetailLabel3() As System.Windows.Forms.Label
        Return _DetailLabel3
    End Function
    Friend Function GetDetailLabel4() As System.Windows.Forms.Label
        Return _DetailLabel4
    End Function
    Friend Function GetDetailLabel5() As System.Windows.Forms.Label
        Return DetailLabel5
    End Function
    Friend Function GetDetailLinkLabel() As NORRARA.Visual.LinkLabel
        Return _DetailLinkLabel
    End Function
    Friend Function GetDetailOptionBox() As NORRARA.Visual.TextBox
        Return DetailOptionBox
    End Function
    Friend Function GetDetailTotalBox() As NORRARA.Visual.TextBox
        Return DetailTotalBox
    End Function
    Friend Function GetDetailsGroupBox() As System.Windows.Forms.GroupBox
        Return _DetailsGroupBox
    End Function
    Friend Function GetDetailsTabPage() As System.Windows.Forms.TabPage
        Return _DetailsTabPage
    End Function
    Friend Function GetDocumentNumberBox() As NORRARA.Visual.TextBox
        Return DocumentNumberBox
    End Function
    Friend Function GetDueCheck() As NORRARA.Visual.CheckBox
        Return DueCheck
    End Function
    Friend Function GetDueDatePicker() As System.Windows.Forms.DateTimePicker
        Return _DueDatePicker
    End Function
    Friend Function GetEndCodeText() As System.Windows.Forms.TextBox
        Return _EndCodeText
    End Function
    Friend Function GetEndDatePicker() As System.Windows.Forms.DateTimePicker
        Return _EndDatePicker
    End Function
    Friend Function GetEndLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Return _EndLookupButton
    End Function
    Friend Function GetExportCheck() As NORRARA.Visual.CheckBox
        Return _ExportCheck
    End Function
    Friend Function GetExportDatePicker() As NORRARA.Visual.DatePicker
        Return ExportDatePicker
    End Function
    Friend Function GetExtraInfoCheck() As NORRARA.Visual.CheckBox
        Return ExtraInfoCheck
    End Function
    Friend Function GetFieldNameBox() As NORRARA.Visual.TextBox
        Return FieldNameBox
    End Function
    Friend Function GetFilterGroup() As System.Windows.Forms.GroupBox
        Return _FilterGroup
    End Function
    Friend Function GetFirstButton() As NORRARA.Visual.ButtonPrimeiro
        Return _FirstButton
    End Function
    Friend Function GetFourthOptionCheck() As NORRARA.Visual.CheckBox
        Return FourthOptionCheck
    End Function
    Friend Function GetGeneralGrid() As NORRARA.Visual.FlexGrid
        Return _GeneralGrid
    End Function
    Friend Function GetGeneralHint() As System.Windows.Forms.Label
        Return _GeneralHint
    End Function
    Friend Function GetGeneralTab() As System.Windows.Forms.TabPage
        Return _GeneralTab
    End Function
    Friend Function GetGroupCodeText() As System.Windows.Forms.TextBox
        Return _GroupCodeText
    End Function
    Friend Function GetHeaderDatePicker() As NORRARA.Visual.DatePicker
        Return HeaderDatePicker
    End Function
    Friend Function GetHeaderLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Return HeaderLookupButton
    End Function
    Friend Function GetInfoFlag() As NORRARA.Visual.InfoFlag
        Return _InfoFlag
    End Function
    Friend Function GetIssueCheck() As NORRARA.Visual.CheckBox
        Return IssueCheck
    End Function
    Friend Function GetIssueDatePicker() As System.Windows.Forms.DateTimePicker
        Return _IssueDatePicker
    End Function
    Friend Function GetItemCodeBox() As NORRARA.Visual.TextBox
        Return ItemCodeBox
    End Function
    Friend Function GetLastButton() As NORRARA.Visual.ButtonUltimo
        Return _LastButton
    End Function
    Friend Function GetLockButton() As NORRARA.Visual.ButtonBloquear
        Return _LockButton
    End Function
    Friend Function GetMainCodeBox() As NORRARA.Visual.TextBox
        Return MainCodeBox
    End Function
    Friend Function GetMainTabControl() As System.Windows.Forms.TabControl
        Return _MainTabControl
    End Function
    Friend Function GetNameTextBox() As System.Windows.Forms.TextBox
        Return _NameTextBox
    End Function
    Friend Function GetNewButton() As NORRARA.Visual.ButtonNovo
        Return _NewButton
    End Function
    Friend Function GetNextButton() As NORRARA.Visual.ButtonProximo
        Return _NextButton
    End Function
    Friend Function GetNotesTextBox() As NORRARA.Visual.TextBox
        Return NotesTextBox
    End Function
    Friend Function GetOperationNumberBox() As NORRARA.Visual.TextBox
        Return OperationNumberBox
    End Function
    Friend Function GetOptionsCheck() As NORRARA.Visual.CheckBox
        Return OptionsCheck
    End Function
    Friend Function GetOptionsTab() As System.Windows.Forms.TabPage
        Return _OptionsTab
    End Function
    Friend Function GetPeriodDuePicker() As System.Windows.Forms.DateTimePicker
        Return _PeriodDuePicker
    End Function
    Friend Function GetPeriodEndPicker() As System.Windows.Forms.DateTimePicker
        Return _PeriodEndPicker
    End Function
    Friend Function GetPeriodNoteBox() As NORRARA.Visual.TextBox
        Return _PeriodNoteBox
    End Function
    Friend Function GetPeriodStartPicker() As System.Windows.Forms.DateTimePicker
        Return _PeriodStartPicker
    End Function
    Friend Function GetPeriodTextBox() As NORRARA.Visual.TextBox
        Return _PeriodTextBox
    End Function
    Friend Function GetPlanCodeBox() As NORRARA.Visual.TextBox
        Return PlanCodeBox
    End Function
    Friend Function GetPreviousButton() As NORRARA.Visual.ButtonAnterior
        Return _PreviousButton
    End Function
    Friend Function GetPrintButton() As System.Windows.Forms.Button
        Return _PrintButton
    End Function
    Friend Function GetPrintDetailsCheck() As NORRARA.Visual.CheckBox
        Return _PrintDetailsCheck
    End Function
    Friend Function GetPrintHeaderCheck() As NORRARA.Visual.CheckBox
        Return _PrintHeaderCheck
    End Function
    Friend Function GetPrintPreviewButton() As NORRARA.Visual.ButtonVisImpressao
        Return PrintPreviewButton
    End Function
    Friend Function GetPrintReportButton() As System.Windows.Forms.Button
        Return PrintReportButton
    End Function
    Friend Function GetPrintTotalsCheck() As NORRARA.Visual.CheckBox
        Return _PrintTotalsCheck
    End Function
    Friend Function GetPrintableGrid1() As NORRARA.Visual.ButtonVisImpressao
        Return PrintPreviewButton
    End Function
    Friend Function GetPrintableGrid2() As NORRARA.Visual.ButtonImprimir
        Return CType(PrintReportButton, NORRARA.Visual.ButtonImprimir)
    End Function
    Friend Function GetProductCodeBox() As NORRARA.Visual.TextBox
        Return _ProductCodeBox
    End Function
    Friend Function GetProductLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Return _ProductLookupButton
    End Function
    Friend Function GetProductNoteText() As System.Windows.Forms.TextBox
        Return _ProductNoteText
    End Function
    Friend Function GetQuickSearchButton() As NORRARA.Visual.ButtonPesqRapida
        Return QuickSearchButton
    End Function
    Friend Function GetRangeLabel() As System.Windows.Forms.Label
        Return RangeLabel
    End Function
    Friend Function GetRecordGrid() As NORRARA.Visual.FlexGrid
        Return RecordGrid
    End Function
    Friend Function GetRecordNumberBox() As NORRARA.Visual.TextBox
        Return RecordNumberBox
    End Function
    Friend Function GetRecordTabPage() As System.Windows.Forms.TabPage
        Return RecordTabPage
    End Function
    Friend Function GetReferenceDatePicker() As NORRARA.Visual.DatePicker
        Return _ReferenceDatePicker
    End Function
    Friend Function GetReferenceLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Return _ReferenceLookupButton
    End Function
    Friend Function GetReferenceText() As NORRARA.Visual.TextBox
        Return _ReferenceText
    End Function
    Friend Function GetRemarksTextBox() As NORRARA.Visual.TextBox
        Return RemarksTextBox
    End Function
    Friend Function GetResultsLabel() As System.Windows.Forms.Label
        Return ResultsLabel
    End Function
    Friend Function GetReturnButton() As System.Windows.Forms.PictureBox
        Return ReturnButton
    End Function
    Friend Function GetSaveButton() As NORRARA.Visual.ButtonGravar
        Return _SaveButton
    End Function
    Friend Function GetSearchGroupBox() As System.Windows.Forms.GroupBox
        Return _SearchGroupBox
    End Function
    Friend Function GetSearchLabel1() As System.Windows.Forms.Label
        Return _SearchLabel1
    End Function
    Friend Function GetSearchLabel2() As System.Windows.Forms.Label
        Return SearchLabel2
    End Function
    Friend Function GetSearchLabel3() As System.Windows.Forms.Label
        Return SearchLabel3
    End Function
    Friend Function GetSearchLabel4() As System.Windows.Forms.Label
        Return SearchLabel4
    End Function
    Friend Function GetSearchLabel5() As System.Windows.Forms.Label
        Return SearchLabel5
    End Function
    Friend Function GetSearchLinkLabel1() As NORRARA.Visual.LinkLabel
        Return SearchLinkLabel1
    End Function
    Friend Function GetSearchLinkLabel2() As NORRARA.Visual.LinkLabel
        Return SearchLinkLabel2
    End Function
    Friend Function GetSearchResultsGrid() As NORRARA.Visual.FlexGrid
        Return SearchResultsGrid
    End Function
    Friend Function GetSearchTabPage() As System.Windows.Forms.TabPage
        Return SearchTabPage
    End Function
    Friend Function GetSecondOptionCheck() As NORRARA.Visual.CheckBox
        Return SecondOptionCheck
    End Function
    Friend Function GetSelectedTotalBox() As NORRARA.Visual.TextBox
        Return SelectedTotalBox
    End Function
    Friend Function GetSequenceText() As NORRARA.Visual.TextBox
        Return SequenceText
    End Function
    Friend Function GetShowInactiveCheck() As NORRARA.Visual.CheckBox
        Return _ShowInactiveCheck
    End Function
    Friend Function GetShowZeroCheck() As NORRARA.Visual.CheckBox
        Return _ShowZeroCheck
    End Function
    Friend Function GetStartCodeText() As System.Windows.Forms.TextBox
        Return _StartCodeText
    End Function
    Friend Function GetStartDatePicker() As System.Windows.Forms.DateTimePicker
        Return _StartDatePicker
    End Function
    Friend Function GetStartDatePicker2() As System.Windows.Forms.DateTimePicker
        Return StartDatePicker2
    End Function
    Friend Function GetStartTimeBox() As NORRARA.Visual.DatePicker
        Return StartTimeBox
    End Function
    Friend Function GetStatusFilterText() As NORRARA.Visual.TextBox
        Return _StatusFilterText
    End Function
    Friend Function GetStatusGroupBox() As System.Windows.Forms.GroupBox
        Return _StatusGroupBox
    End Function
    Friend Function GetStatusLabel1() As System.Windows.Forms.Label
        Return StatusLabel1
    End Function
    Friend Function GetStatusLabel2() As System.Windows.Forms.Label
        Return StatusLabel2
    End Function
    Friend Function GetStatusLabel3() As System.Windows.Forms.Label
        Return StatusLabel3
    End Function
    Friend Function GetStatusLabel4() As System.Windows.Forms.Label
        Return StatusLabel4
    End Function
    Friend Function GetStatusLabel5() As System.Windows.Forms.Label
        Return StatusLabel5
    End Function
    Friend Function GetStatusLabel6() As System.Windows.Forms.Label
        Return StatusLabel6
    End Function
    Friend Function GetStatusLabel7() As System.Windows.Forms.Label
        Return StatusLabel7
    End Function
    Friend Function GetStatusLinkLabel1() As NORRARA.Visual.LinkLabel
        Return StatusLinkLabel1
    End Function
    Friend Function GetStatusLinkLabel2() As NORRARA.Visual.LinkLabel
        Return StatusLinkLabel2
    End Function
    Friend Function GetStatusLinkLabel3() As NORRARA.Visual.LinkLabel
        Return StatusLinkLabel3
    End Function
    Friend Function GetStatusTextBox() As NORRARA.Visual.TextBox
        Return StatusTextBox
    End Function
    Friend Function GetSubgroupCodeText() As System.Windows.Forms.TextBox
        Return _SubgroupCodeText
    End Function
    Friend Function GetSubgroupNameBox() As NORRARA.Visual.TextBox
        Return _SubgroupNameBox
    End Function
    Friend Function GetSupplierCodeText() As System.Windows.Forms.TextBox
        Return _SupplierCodeText
    End Function
    Friend Function GetSupplierLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Return _SupplierLookupButton
    End Function
    Friend Function GetSupplierNameBox() As NORRARA.Visual.TextBox
        Return _SupplierNameBox
    End Function
    Friend Function GetTabCloseButton() As System.Windows.Forms.Button
        Return TabCloseButton
    End Function
    Friend Function GetTotalLinkLabel() As NORRARA.Visual.LinkLabel
        Return TotalLinkLabel
    End Function
    Friend Function GetTotalTextBox() As NORRARA.Visual.TextBox
        Return TotalTextBox
    End Function
    Friend Sub SetActionButton(ByVal value As System.Windows.Forms.Button)
        _ActionButton = value
    End Sub
    Friend Sub SetAllItemsCheck(ByVal value As NORRARA.Visual.CheckBox)
        _AllItemsCheck = value
    End Sub
    Friend Sub SetBranchNameBox(ByVal value As NORRARA.Visual.TextBox)
        _BranchNameBox = value
    End Sub
    Friend Sub SetCloseFormButton(ByVal value As NORRARA.Visual.ButtonFechar)
        _CloseFormButton = value
    End Sub
    Friend Sub SetCodeFromText(ByVal value As System.Windows.Forms.TextBox)
        _CodeFromText = value
    End Sub
    Friend Sub SetCodeLookupButton(ByVal value As NORRARA.Visual.ButtonPesqRapida)
        _CodeLookupButton = value
    End Sub
    Friend Sub SetCodeTextBox(ByVal value As System.Windows.Forms.TextBox)
        _CodeTextBox = value
    End Sub
    Friend Sub SetCodeToText(ByVal value As System.Windows.Forms.TextBox)
        _CodeToText = value
    End Sub
    Friend Sub SetConfirmCheck(ByVal value As NORRARA.Visual.CheckBox)
        _ConfirmCheck = value
    End Sub
    Friend Sub SetCutoffDatePicker(ByVal value As System.Windows.Forms.DateTimePicker)
        CutoffDatePicker = value
    End Sub
    Friend Sub SetDeleteButton(ByVal value As NORRARA.Visual.ButtonExcluir)
        _DeleteButton = value
    End Sub
    Friend Sub SetDescriptionText(ByVal value As System.Windows.Forms.TextBox)
        _DescriptionText = value
    End Sub
    Friend Sub SetDescriptionTextBox(ByVal value As System.Windows.Forms.TextBox)
        _DescriptionTextBox = value
    End Sub
    Friend Sub SetDetailCodeBox(ByVal value As NORRARA.Visual.TextBox)
        DetailCodeBox = value
    End Sub
    Friend Sub SetDetailLabel1(ByVal value As System.Windows.Forms.Label)
        _DetailLabel1 = value
    End Sub
    Friend Sub SetDetailLabel2(ByVal value As System.Windows.Forms.Label)
        _DetailLabel2 = value
    End Sub
    Friend Sub SetDetailLabel3(ByVal value As System.Windows.Forms.Label)
        _DetailLabel3 = value
    End Sub
    Friend Sub SetDetailLabel4(ByVal value As System.Windows.Forms.Label)
        _DetailLabel4 = value
    End Sub
    Friend Sub SetDetailLabel5(ByVal value As System.Windows.Forms.Label)
        DetailLabel5 = value
    End Sub
    Friend Sub SetDetailLinkLabel(ByVal value As NORRARA.Visual.LinkLabel)
        _DetailLinkLabel = value
    End Sub
    Friend Sub SetDetailsGroupBox(ByVal value As System.Windows.Forms.GroupBox)
        _DetailsGroupBox = value
    End Sub
    Friend Sub SetDetailsTabPage(ByVal value As System.Windows.Forms.TabPage)
        _DetailsTabPage = value
    End Sub
    Friend Sub SetDueDatePicker(ByVal value As System.Windows.Forms.DateTimePicker)
        _DueDatePicker = value
    End Sub
    Friend Sub SetEndCodeText(ByVal value As System.Windows.Forms.TextBox)
        _EndCodeText = value
    End Sub
    Friend Sub SetEndDatePicker(ByVal value As System.Windows.Forms.DateTimePicker)
        _EndDatePicker = value
    End Sub
    Friend Sub SetEndLookupButton(ByVal value As NORRARA.Visual.ButtonPesqRapida)
        _EndLookupButton = value
    End Sub
    Friend Sub SetExportCheck(ByVal value As NORRARA.Visual.CheckBox)
        _ExportCheck = value
    End Sub
    Friend Sub SetExtraInfoCheck(ByVal value As NORRARA.Visual.CheckBox)
        ExtraInfoCheck = value
    End Sub
    Friend Sub SetFilterGroup(ByVal value As System.Windows.Forms.GroupBox)
        _FilterGroup = value
    End Sub
    Friend Sub SetFirstButton(ByVal value As NORRARA.Visual.ButtonPrimeiro)
        _FirstButton = value
    End Sub
    Friend Sub SetGeneralGrid(ByVal value As NORRARA.Visual.FlexGrid)
        _GeneralGrid = value
    End Sub
    Friend Sub SetGeneralHint(ByVal value As System.Windows.Forms.Label)
        _GeneralHint = value
    End Sub
    Friend Sub SetGeneralTab(ByVal value As System.Windows.Forms.TabPage)
        _GeneralTab = value
    End Sub
    Friend Sub SetGroupCodeText(ByVal value As System.Windows.Forms.TextBox)
        _GroupCodeText = value
    End Sub
    Friend Sub SetHeaderLookupButton(ByVal value As NORRARA.Visual.ButtonPesqRapida)
        HeaderLookupButton = value
    End Sub
    Friend Sub SetInfoFlag(ByVal value As NORRARA.Visual.InfoFlag)
        _InfoFlag = value
    End Sub
    Friend Sub SetIssueDatePicker(ByVal value As System.Windows.Forms.DateTimePicker)
        _IssueDatePicker = value
    End Sub
    Friend Sub SetLastButton(ByVal value As NORRARA.Visual.ButtonUltimo)
        _LastButton = value
    End Sub
    Friend Sub SetLockButton(ByVal value As NORRARA.Visual.ButtonBloquear)
        _LockButton = value
    End Sub
    Friend Sub SetMainCodeBox(ByVal value As NORRARA.Visual.TextBox)
        MainCodeBox = value
    End Sub
    Friend Sub SetMainTabControl(ByVal value As System.Windows.Forms.TabControl)
        _MainTabControl = value
    End Sub
    Friend Sub SetNameTextBox(ByVal value As System.Windows.Forms.TextBox)
        _NameTextBox = value
    End Sub
    Friend Sub SetNewButton(ByVal value As NORRARA.Visual.ButtonNovo)
        _NewButton = value
    End Sub
    Friend Sub SetNextButton(ByVal value As NORRARA.Visual.ButtonProximo)
        _NextButton = value
    End Sub
    Friend Sub SetOptionsTab(ByVal value As System.Windows.Forms.TabPage)
        _OptionsTab = value
    End Sub
    Friend Sub SetPeriodEndPicker(ByVal value As System.Windows.Forms.DateTimePicker)
        _PeriodEndPicker = value
    End Sub
    Friend Sub SetPeriodNoteBox(ByVal value As NORRARA.Visual.TextBox)
        _PeriodNoteBox = value
    End Sub
    Friend Sub SetPeriodStartPicker(ByVal value As System.Windows.Forms.DateTimePicker)
        _PeriodStartPicker = value
    End Sub
    Friend Sub SetPeriodTextBox(ByVal value As NORRARA.Visual.TextBox)
        _PeriodTextBox = value
    End Sub
    Friend Sub SetPreviousButton(ByVal value As NORRARA.Visual.ButtonAnterior)
        _PreviousButton = value
    End Sub
    Friend Sub SetPrintButton(ByVal value As System.Windows.Forms.Button)
        _PrintButton = value
    End Sub
    Friend Sub SetPrintDetailsCheck(ByVal value As NORRARA.Visual.CheckBox)
        _PrintDetailsCheck = value
    End Sub
    Friend Sub SetPrintHeaderCheck(ByVal value As NORRARA.Visual.CheckBox)
        _PrintHeaderCheck = value
    End Sub
    Friend Sub SetPrintPreviewButton(ByVal value As NORRARA.Visual.ButtonVisImpressao)
        PrintPreviewButton = value
    End Sub
    Friend Sub SetPrintReportButton(ByVal value As System.Windows.Forms.Button)
        PrintReportButton = value
    End Sub
    Friend Sub SetPrintTotalsCheck(ByVal value As NORRARA.Visual.CheckBox)
        _PrintTotalsCheck = value
    End Sub
    Friend Sub SetProductCodeBox(ByVal value As NORRARA.Visual.TextBox)
        _ProductCodeBox = value
    End Sub
    Friend Sub SetProductLookupButton(ByVal value As NORRARA.Visual.ButtonPesqRapida)
        _ProductLookupButton = value
    End Sub
    Friend Sub SetProductNoteText(ByVal value As System.Windows.Forms.TextBox)
        _ProductNoteText = value
    End Sub
    Friend Sub SetQuickSearchButton(ByVal value As NORRARA.Visual.ButtonPesqRapida)
        QuickSearchButton = value
    End Sub
    Friend Sub SetRangeLabel(ByVal value As System.Windows.Forms.Label)
        RangeLabel = value
    End Sub
    Friend Sub SetRecordGrid(ByVal value As NORRARA.Visual.FlexGrid)
        RecordGrid = value
    End Sub
    Friend Sub SetRecordTabPage(ByVal value As System.Windows.Forms.TabPage)
        RecordTabPage = value
    End Sub
    Friend Sub SetReferenceDatePicker(ByVal value As NORRARA.Visual.DatePicker)
        _ReferenceDatePicker = value
    End Sub
    Friend Sub SetReferenceLookupButton(ByVal value As NORRARA.Visual.ButtonPesqRapida)
        _ReferenceLookupButton = value
    End Sub
    Friend Sub SetReferenceText(ByVal value As NORRARA.Visual.TextBox)
        _ReferenceText = value
    End Sub
    Friend Sub SetRemarksTextBox(ByVal value As NORRARA.Visual.TextBox)
        RemarksTextBox = value
    End Sub
    Friend Sub SetResultsLabel(ByVal value As System.Windows.Forms.Label)
        ResultsLabel = value
    End Sub
    Friend Sub SetSaveButton(ByVal value As NORRARA.Visual.ButtonGravar)
        _SaveButton = value
    End Sub
    Friend Sub SetSearchDatePicker(ByVal value As System.Windows.Forms.DateTimePicker)
        SearchDatePicker = value
    End Sub
    Friend Sub SetSearchGroupBox(ByVal value As System.Windows.Forms.GroupBox)
        _SearchGroupBox = value
    End Sub
    Friend Sub SetSearchLabel1(ByVal value As System.Windows.Forms.Label)
        _SearchLabel1 = value
    End Sub
    Friend Sub SetSearchLabel2(ByVal value As System.Windows.Forms.Label)
        SearchLabel2 = value
    End Sub
    Friend Sub SetSearchLabel3(ByVal value As System.Windows.Forms.Label)
        SearchLabel3 = value
    End Sub
    Friend Sub SetSearchLabel4(ByVal value As System.Windows.Forms.Label)
        SearchLabel4 = value
    End Sub
    Friend Sub SetSearchLabel5(ByVal value As System.Windows.Forms.Label)
        SearchLabel5 = value
    End Sub
    Friend Sub SetSearchLinkLabel1(ByVal value As NORRARA.Visual.LinkLabel)
        SearchLinkLabel1 = value
    End Sub
    Friend Sub SetSearchLinkLabel2(ByVal value As NORRARA.Visual.LinkLabel)
        SearchLinkLabel2 = value
    End Sub
    Friend Sub SetSearchResultsGrid(ByVal value As NORRARA.Visual.FlexGrid)
        SearchResultsGrid = value
    End Sub
    Friend Sub SetSearchTabPage(ByVal value As System.Windows.Forms.TabPage)
        SearchTabPage = value
    End Sub
    Friend Sub SetShowInactiveCheck(ByVal value As NORRARA.Visual.CheckBox)
        _ShowInactiveCheck = value
    End Sub
    Friend Sub SetShowZeroCheck(ByVal value As NORRARA.Visual.CheckBox)
        _ShowZeroCheck = value
    End Sub
    Friend Sub SetStartCodeText(ByVal value As System.Windows.Forms.TextBox)
        _StartCodeText = value
    End Sub
    Friend Sub SetStartDatePicker(ByVal value As System.Windows.Forms.DateTimePicker)
        _StartDatePicker = value
    End Sub
    Friend Sub SetStartDatePicker2(ByVal value As System.Windows.Forms.DateTimePicker)
        StartDatePicker2 = value
    End Sub
    Friend Sub SetStatusFilterText(ByVal value As NORRARA.Visual.TextBox)
        _StatusFilterText = value
    End Sub
    Friend Sub SetStatusGroupBox(ByVal value As System.Windows.Forms.GroupBox)
        _StatusGroupBox = value
    End Sub
    Friend Sub SetStatusLabel1(ByVal value As System.Windows.Forms.Label)
        StatusLabel1 = value
    End Sub
    Friend Sub SetStatusLabel2(ByVal value As System.Windows.Forms.Label)
        StatusLabel2 = value
    End Sub
    Friend Sub SetStatusLabel3(ByVal value As System.Windows.Forms.Label)
        StatusLabel3 = value
    End Sub
    Friend Sub SetStatusLabel4(ByVal value As System.Windows.Forms.Label)
        StatusLabel4 = value
    End Sub
    Friend Sub SetStatusLabel5(ByVal value As System.Windows.Forms.Label)
        StatusLabel5 = value
    End Sub
    Friend Sub SetStatusLabel6(ByVal value As System.Windows.Forms.Label)
        StatusLabel6 = value
    End Sub
    Friend Sub SetStatusLabel7(ByVal value As System.Windows.Forms.Label)
        StatusLabel7 = value
    End Sub
    Friend Sub SetStatusLinkLabel1(ByVal value As NORRARA.Visual.LinkLabel)
        StatusLinkLabel1 = value
    End Sub
    Friend Sub SetStatusLinkLabel2(ByVal value As NORRARA.Visual.LinkLabel)
        StatusLinkLabel2 = value
    End Sub
    Friend Sub SetStatusLinkLabel3(ByVal value As NORRARA.Visual.LinkLabel)
        StatusLinkLabel3 = value
    End Sub
    Friend Sub SetStatusTextBox(ByVal value As NORRARA.Visual.TextBox)
        StatusTextBox = value
    End Sub
    Friend Sub SetSubgroupCodeText(ByVal value As System.Windows.Forms.TextBox)
        _SubgroupCodeText = value
    End Sub
    Friend Sub SetSubgroupNameBox(ByVal value As NORRARA.Visual.TextBox)
        _SubgroupNameBox = value
    End Sub
    Friend Sub SetSupplierCodeText(ByVal value As System.Windows.Forms.TextBox)
        _SupplierCodeText = value
    End Sub
    Friend Sub SetSupplierLookupButton(ByVal value As NORRARA.Visual.ButtonPesqRapida)
        _SupplierLookupButton = value
    End Sub
    Friend Sub SetSupplierNameBox(ByVal value As NORRARA.Visual.TextBox)
        _SupplierNameBox = value
    End Sub
    Friend Sub SetTabCloseButton(ByVal value As System.Windows.Forms.Button)
        TabCloseButton = value
    End Sub
    Friend Sub SetTotalTextBox(ByVal value As NORRARA.Visual.TextBox)
        TotalTextBox = value
    End Sub
End Class
