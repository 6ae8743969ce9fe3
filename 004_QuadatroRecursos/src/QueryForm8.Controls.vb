Partial Public NotInheritable Class QueryForm8

    ' The pieces of this form reach its controls through these accessors. Each returns the control
    ' InitializeComponent (QueryForm8.Designer.vb) creates; the Set accessors put back a control that was
    ' handed out ByRef. Controls the code names and no designer declared are created in
    ' InitializeExtraControls, which also wires the handlers nothing else wires.

    Friend Function GetActiveCheckBox() As NORRARA.Visual.CheckBox
        Return ActiveCheckBox
    End Function

    Friend Function GetActiveOnlyCheck() As NORRARA.Visual.CheckBox
        Return ActiveOnlyCheck
    End Function

    Friend Function GetCityTextBox() As NORRARA.Visual.TextBox
        Return CityTextBox
    End Function

    Friend Function GetClearLinkLabel() As NORRARA.Visual.LinkLabel
        Return ClearLinkLabel
    End Function

    Friend Function GetCodeTextBox() As System.Windows.Forms.TextBox
        Return CodeTextBox
    End Function

    Friend Function GetCodeTextBox2() As System.Windows.Forms.TextBox
        Return CodeTextBox2
    End Function

    Friend Function GetDescriptionLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Return DescriptionLookupButton
    End Function

    Friend Function GetEndCodeTextBox() As NORRARA.Visual.TextBox
        Return EndCodeTextBox
    End Function

    Friend Function GetEndDatePicker() As System.Windows.Forms.DateTimePicker
        Return EndDatePicker
    End Function

    Friend Function GetEndLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Return EndLookupButton
    End Function

    Friend Function GetExportCheck() As NORRARA.Visual.CheckBox
        Return ExportCheck
    End Function

    Friend Function GetFieldComboBox() As System.Windows.Forms.ComboBox
        Return FieldComboBox
    End Function

    Friend Function GetFilterTextBox() As System.Windows.Forms.TextBox
        Return FilterTextBox
    End Function

    Friend Function GetFirstRadioButton() As System.Windows.Forms.RadioButton
        Return FirstRadioButton
    End Function

    Friend Function GetHelpLinkLabel() As NORRARA.Visual.LinkLabel
        Return HelpLinkLabel
    End Function

    Friend Function GetHelpLinkLabel2() As NORRARA.Visual.LinkLabel
        Return HelpLinkLabel2
    End Function

    Friend Function GetIncludeCheckBox() As NORRARA.Visual.CheckBox
        Return IncludeCheckBox
    End Function

    Friend Function GetNameTextBox() As NORRARA.Visual.TextBox
        Return NameTextBox
    End Function

    Friend Function GetNameTextBox2() As NORRARA.Visual.TextBox
        Return NameTextBox2
    End Function

    Friend Function GetNotesTextBox() As NORRARA.Visual.TextBox
        Return NotesTextBox
    End Function

    Friend Function GetObservationTextBox() As NORRARA.Visual.TextBox
        Return ObservationTextBox
    End Function

    Friend Function GetPeriodLabel2() As System.Windows.Forms.Label
        Return PeriodLabel2
    End Function

    Friend Function GetQuickSearchButton() As NORRARA.Visual.ButtonPesqRapida
        Return QuickSearchButton
    End Function

    Friend Function GetResultsGrid() As NORRARA.Visual.FlexGrid
        Return ResultsGrid
    End Function

    Friend Function GetResultsList() As NORRARA.Visual.ListView
        Return ResultsList
    End Function

    Friend Function GetSearchButton() As System.Windows.Forms.Button
        Return SearchButton
    End Function

    Friend Function GetSecondRadioButton() As System.Windows.Forms.RadioButton
        Return SecondRadioButton
    End Function

    Friend Function GetSelectAllCheckBox() As NORRARA.Visual.CheckBox
        Return SelectAllCheckBox
    End Function

    Friend Function GetShowDetailsCheck() As NORRARA.Visual.CheckBox
        Return ShowDetailsCheck
    End Function

    Friend Function GetStartCodeTextBox() As NORRARA.Visual.TextBox
        Return StartCodeTextBox
    End Function

    Friend Function GetStartDatePicker() As System.Windows.Forms.DateTimePicker
        Return StartDatePicker
    End Function

    Friend Function GetStartDatePicker2() As System.Windows.Forms.DateTimePicker
        Return StartDatePicker2
    End Function

    Friend Function GetStateTextBox() As NORRARA.Visual.TextBox
        Return StateTextBox
    End Function

    Friend Function GetStatusComboBox() As System.Windows.Forms.ComboBox
        Return StatusComboBox
    End Function

    Friend Function GetThirdRadioButton() As System.Windows.Forms.RadioButton
        Return ThirdRadioButton
    End Function

    Friend Function GetTypeComboBox() As System.Windows.Forms.ComboBox
        Return TypeComboBox
    End Function

    ''' <summary>The state box's lookup button (Configura pairs it with the state box and ClearLinkLabel).</summary>
    Friend Function GetStateLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Return CodeLookupButton
    End Function

    ''' <summary>The start code's link (Configura pairs it with the start code box and its lookup button).</summary>
    Friend Function GetStartCodeLinkLabel() As NORRARA.Visual.LinkLabel
        Return ReportLinkLabel
    End Function

    ''' <summary>Shows the name read for the start code.</summary>
    Friend Function GetRelatedNameTextBox() As System.Windows.Forms.TextBox
        Return DescriptionTextBox
    End Function

    ''' <summary>The months list (row of FilterLabel).</summary>
    Friend Function GetMonthComboBox() As System.Windows.Forms.ComboBox
        Return FilterComboBox
    End Function

    Friend Function GetDetailTextBox() As System.Windows.Forms.TextBox
        Return DetailTextBox
    End Function

    ''' <summary>The same box the summaries read as RepresentativeTextBox (same caption key).</summary>
    Friend Function GetExtraFilterTextBox() As System.Windows.Forms.TextBox
        Return RepresentativeTextBox
    End Function

    Friend Function GetRadioGroupLabel() As System.Windows.Forms.Label
        Return RadioGroupLabel
    End Function

    ''' <summary>The months list: the summaries read the number of months from its text.</summary>
    Friend ReadOnly Property MonthsTextBox() As System.Windows.Forms.ComboBox
        Get
            Return FilterComboBox
        End Get
    End Property

    Friend Sub SetEndCodeTextBox(ByVal value As NORRARA.Visual.TextBox)
        EndCodeTextBox = value
    End Sub

    Friend Sub SetResultsList(ByVal value As NORRARA.Visual.ListView)
        ResultsList = value
    End Sub

    Friend Sub SetSearchButton(ByVal value As System.Windows.Forms.Button)
        SearchButton = value
    End Sub

    ''' <summary>ClearSearchField hands back here the box it took from GetNameTextBox2.</summary>
    Friend Sub SetNameTextBox(ByVal value As NORRARA.Visual.TextBox)
        NameTextBox2 = value
    End Sub

    Friend WithEvents DetailTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RepresentativeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RadioGroupLabel As System.Windows.Forms.Label

    Private Sub InitializeExtraControls()
        Me.RadioGroupLabel = New System.Windows.Forms.Label()
        Me.RadioGroupLabel.AutoSize = True
        Me.RadioGroupLabel.Name = "RadioGroupLabel"
        Me.RadioGroupLabel.Visible = False
        Me.RepresentativeTextBox = New System.Windows.Forms.TextBox()
        Me.RepresentativeTextBox.Name = "RepresentativeTextBox"
        Me.RepresentativeTextBox.Size = New System.Drawing.Size(160, 20)
        Me.DetailTextBox = New System.Windows.Forms.TextBox()
        Me.DetailTextBox.Name = "DetailTextBox"
        Me.DetailTextBox.Size = New System.Drawing.Size(160, 20)
        ' Row 4 of the criteria grid is the one InitializeComponent leaves empty.
        Me.LayoutPanel.Controls.Add(Me.RadioGroupLabel, 0, 4)
        Me.LayoutPanel.Controls.Add(Me.RepresentativeTextBox, 1, 4)
        Me.LayoutPanel.Controls.Add(Me.DetailTextBox, 2, 4)

        AddHandler ShowDetailsCheck.CheckedChanged, AddressOf UpdateDateRange
        AddHandler HiddenButton.Click, AddressOf OpenSelectionDialog
        AddHandler CodeLookupButton.Click, AddressOf OpenCodeLookup
        AddHandler EndLookupButton.Click, AddressOf OpenNameLookup
        AddHandler DescriptionLookupButton.Click, AddressOf OpenValueLookup
        AddHandler StatusComboBox.SelectedIndexChanged, AddressOf ConfigureForSituation
        AddHandler QueryButton.Click, AddressOf OnDateRangeUnchecked
        AddHandler ViewButton.Click, AddressOf OnDateRangeChecked
        AddHandler ClearLinkLabel.LinkClicked, AddressOf OpenCustomerLookup
        AddHandler HelpLinkLabel.LinkClicked, AddressOf OpenVehicleLookup
        AddHandler ReportLinkLabel.LinkClicked, AddressOf OpenProductLookup
        AddHandler HelpLinkLabel2.LinkClicked, AddressOf OpenLinkedRecord
        AddHandler StateTextBox.Validated, AddressOf LookupSecondaryName
        AddHandler EndCodeTextBox.Validated, AddressOf LookupPrimaryName
        AddHandler StartCodeTextBox.Validated, AddressOf LookupRelatedName
        AddHandler NameTextBox2.Validated, AddressOf LoadDescription
        AddHandler QuickSearchButton.Click, AddressOf ClearSearchField
        AddHandler SearchButton.Click, AddressOf ShowPrintMenu
    End Sub

End Class
