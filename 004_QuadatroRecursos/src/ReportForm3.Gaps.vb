' ReportForm3: the names its pieces use for the designer's controls. The pieces come
' from versions of the screen that reached the controls through accessor functions (GetX/SetX) or
' under other field names; each name below hands on to the control the designer builds.
Partial Public NotInheritable Class ReportForm3

    ' Same name as the designer's control.
    Public Function GetActiveCheckBox() As NORRARA.Visual.CheckBox
        Return ActiveCheckBox
    End Function
    Public Function GetClearLinkLabel() As NORRARA.Visual.LinkLabel
        Return ClearLinkLabel
    End Function
    Public Function GetClientCodeTextBox() As System.Windows.Forms.TextBox
        Return ClientCodeTextBox
    End Function
    Public Function GetClientSearchButton() As NORRARA.Visual.ButtonPesqRapida
        Return ClientSearchButton
    End Function
    Public Function GetCodeSearchButton() As NORRARA.Visual.ButtonPesqRapida
        Return CodeSearchButton
    End Function
    Public Function GetDescriptionSearchButton() As NORRARA.Visual.ButtonPesqRapida
        Return DescriptionSearchButton
    End Function
    Public Function GetEndCodeTextBox() As System.Windows.Forms.TextBox
        Return EndCodeTextBox
    End Function
    Public Function GetEndDatePicker() As System.Windows.Forms.DateTimePicker
        Return EndDatePicker
    End Function
    Public Function GetEndDatePicker2() As System.Windows.Forms.DateTimePicker
        Return EndDatePicker2
    End Function
    Public Function GetExportLinkLabel() As NORRARA.Visual.LinkLabel
        Return ExportLinkLabel
    End Function
    Public Function GetIssueEndDatePicker() As System.Windows.Forms.DateTimePicker
        Return IssueEndDatePicker
    End Function
    Public Function GetIssueStartDatePicker() As System.Windows.Forms.DateTimePicker
        Return IssueStartDatePicker
    End Function
    Public Function GetMaxValueTextBox() As NORRARA.Visual.TextBox
        Return MaxValueTextBox
    End Function
    Public Function GetNoteTextBox() As System.Windows.Forms.TextBox
        Return NoteTextBox
    End Function
    Public Function GetOperatorCombo() As System.Windows.Forms.ComboBox
        Return OperatorCombo
    End Function
    Public Function GetOptionsCheckedListBox() As System.Windows.Forms.CheckedListBox
        Return OptionsCheckedListBox
    End Function
    Public Function GetProductCodeTextBox() As System.Windows.Forms.TextBox
        Return ProductCodeTextBox
    End Function
    Public Function GetProductSearchButton() As NORRARA.Visual.ButtonPesqRapida
        Return ProductSearchButton
    End Function
    Public Function GetReferenceTextBox() As NORRARA.Visual.TextBox
        Return ReferenceTextBox
    End Function
    Public Function GetRemarksTextBox() As System.Windows.Forms.TextBox
        Return RemarksTextBox
    End Function
    Public Function GetResetLinkLabel() As NORRARA.Visual.LinkLabel
        Return ResetLinkLabel
    End Function
    Public Function GetResultGrid() As NORRARA.Visual.FlexGrid
        Return ResultGrid
    End Function
    Public Function GetResultListView() As NORRARA.Visual.ListView
        Return ResultListView
    End Function
    Public Function GetSelectAllLinkLabel() As NORRARA.Visual.LinkLabel
        Return SelectAllLinkLabel
    End Function
    Public Function GetStartDatePicker() As System.Windows.Forms.DateTimePicker
        Return StartDatePicker
    End Function
    Public Function GetStartDatePicker2() As System.Windows.Forms.DateTimePicker
        Return StartDatePicker2
    End Function
    Public Function GetStatusComboBox() As System.Windows.Forms.ComboBox
        Return StatusComboBox
    End Function
    Public Function GetSupplierSearchButton() As NORRARA.Visual.ButtonPesqRapida
        Return SupplierSearchButton
    End Function
    Public Function GetSupplierTextBox() As NORRARA.Visual.TextBox
        Return SupplierTextBox
    End Function
    Public Function GetValueCombo() As System.Windows.Forms.ComboBox
        Return ValueCombo
    End Function
    Public Function GetCategoryComboBox() As System.Windows.Forms.ComboBox
        Return CategoryComboBox
    End Function
    Public Function GetMinValueTextBox() As NORRARA.Visual.TextBox
        Return MinValueTextBox
    End Function

    ' Write-backs after a ByRef call (JoinCheckedItemNames, ShowLookupDialog): the control read
    ' with the matching GetX goes back into its field.
    Public Sub SetResultListView(ByVal value As NORRARA.Visual.ListView)
        ResultListView = value
    End Sub
    Public Sub SetMaxValueTextBox(ByVal value As NORRARA.Visual.TextBox)
        MaxValueTextBox = value
    End Sub
    Public Sub SetReferenceTextBox(ByVal value As NORRARA.Visual.TextBox)
        ReferenceTextBox = value
    End Sub
    Public Sub SetObservationTextBox(ByVal value As NORRARA.Visual.TextBox)
        CodeFilterTextBox = value
    End Sub

    ' The checked column list: .2 fills it per report and checks all, the reports join its
    ' checked names (the designer's only ListView).
    Private ReadOnly Property searchOptionsList As NORRARA.Visual.ListView
        Get
            Return ResultListView
        End Get
    End Property
    Public Function GetColumnsListView() As NORRARA.Visual.ListView
        Return ResultListView
    End Function

    ' The report-type filter (the criteria keys #1276559977/#1276560001/#1276559923 beside it in
    ' every piece; ReportForm3.BuildAndSend names it BranchComboBox, as the designer).
    Public Function GetTypeComboBox() As System.Windows.Forms.ComboBox
        Return BranchComboBox
    End Function
    Public Function GetGroupCodeTextBox() As System.Windows.Forms.ComboBox
        Return BranchComboBox
    End Function
    Public Function GetStatusFilterBox() As System.Windows.Forms.ComboBox
        Return BranchComboBox
    End Function
    Private ReadOnly Property PositionComboBox As System.Windows.Forms.ComboBox
        Get
            Return BranchComboBox
        End Get
    End Property
    Private ReadOnly Property SituationComboBox As System.Windows.Forms.ComboBox
        Get
            Return BranchComboBox
        End Get
    End Property

    ' The due-month filter (items #1276644933, #1276561204, ...; criterion #1276575060): the
    ' designer's OptionComboBox, which the other version's field list called typeComboBox.
    Public Function GetSituationComboBox() As System.Windows.Forms.ComboBox
        Return OptionComboBox
    End Function
    Private ReadOnly Property TypeComboBox As System.Windows.Forms.ComboBox
        Get
            Return OptionComboBox
        End Get
    End Property
    Private ReadOnly Property DueMonthComboBox As System.Windows.Forms.ComboBox
        Get
            Return OptionComboBox
        End Get
    End Property

    ' The user row (label, code box, lookup button, description) at the foot of the filters,
    ' which the options list overlays.
    Public Function GetUserTextBox() As NORRARA.Visual.TextBox
        Return CodeFilterTextBox
    End Function
    Public Function GetAmountCodeTextBox() As NORRARA.Visual.TextBox
        Return CodeFilterTextBox
    End Function
    Public Function GetAmountDescriptionTextBox() As System.Windows.Forms.TextBox
        Return CodeTextBox
    End Function
    Public Function GetUserLabel() As NORRARA.Visual.LinkLabel
        Return ClearLinkLabel
    End Function
    ' The link label of the MinValueTextBox row.
    Public Function GetMinValueLinkLabel() As NORRARA.Visual.LinkLabel
        Return PrintLinkLabel
    End Function

    ' The two free-text filters (shown with their labels per report): the name filter alone,
    ' or both with the keywords.
    Private ReadOnly Property endDateControl As System.Windows.Forms.TextBox
        Get
            Return FilterTextBox2
        End Get
    End Property
    Public Function GetNameFilterTextBox() As System.Windows.Forms.TextBox
        Return FilterTextBox2
    End Function
    Private ReadOnly Property searchTextField As System.Windows.Forms.TextBox
        Get
            Return FilterTextBox
        End Get
    End Property
    Public Function GetKeywordsTextBox() As System.Windows.Forms.TextBox
        Return FilterTextBox
    End Function

    ' The other version's field names of the designer's controls (same order and types).
    Private ReadOnly Property periodSearchButton As NORRARA.Visual.ButtonPesqRapida
        Get
            Return QuickSearchButton
        End Get
    End Property
    Private ReadOnly Property filterGroup As System.Windows.Forms.GroupBox
        Get
            Return DetailGroupBox
        End Get
    End Property
    Private ReadOnly Property fromDatePicker As System.Windows.Forms.DateTimePicker
        Get
            Return StartDatePicker2
        End Get
    End Property
    Private ReadOnly Property monthComboBox As System.Windows.Forms.ComboBox
        Get
            Return ValueCombo
        End Get
    End Property

    ' The names list (filled with an "all" first item, read through TrimAtDelimiter).
    Public Function GetNameListComboBox() As System.Windows.Forms.ComboBox
        Return NameListComboBox
    End Function
    Public Function GetFirstFilterTextBox() As System.Windows.Forms.ComboBox
        Return NameListComboBox
    End Function
    Private ReadOnly Property AssociationComboBox As System.Windows.Forms.ComboBox
        Get
            Return NameListComboBox
        End Get
    End Property
    Public Function GetExtraFilterControl() As System.Windows.Forms.Control
        Return ExtraFilterControl
    End Function
End Class
