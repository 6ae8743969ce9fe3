' Names the pieces of ReportForm2 (written against other versions of the screen) and the main
' window (MainForm.OpenSelectedEntry: dtpPeriodoFinal) use for controls the designer builds under other names:
' - ValidityClassCombo = CategoryCombo, FinalDatePicker = EndDatePicker: ReportForm2.Initialize builds the
'   same criteria (same keys, same order, between SortCombo and StartDatePicker) as ReportForm2.HierarchyReport/.LoadReports
'   build from CategoryCombo and StartDatePicker..EndDatePicker; dtpPeriodoFinal is the period's end.
' - QuickSearchLinkLabel = AccountLinkLabel: the link label AccountTextBox is configured with
'   (the designer's only link label no code names).
' - OptionalFilterLabel / OptionalFilterInput, ReferenceDatePicker, MovementDatePicker =
'   FromDateLabel / SetStartDatePicker: the designer's "from date" pair, which no code names; the
'   pieces show/hide it as the optional filter, read it as the initial date of the stock reports and
'   set it to today on Initialize.
Partial Public Class ReportForm2

    Friend ReadOnly Property ValidityClassCombo As System.Windows.Forms.ComboBox
        Get
            Return Me.CategoryCombo
        End Get
    End Property

    Friend ReadOnly Property FinalDatePicker As System.Windows.Forms.DateTimePicker
        Get
            Return Me.EndDatePicker
        End Get
    End Property

    Public ReadOnly Property dtpPeriodoFinal As System.Windows.Forms.DateTimePicker
        Get
            Return Me.EndDatePicker
        End Get
    End Property

    Friend ReadOnly Property QuickSearchLinkLabel As NORRARA.Visual.LinkLabel
        Get
            Return Me.AccountLinkLabel
        End Get
    End Property

    Friend ReadOnly Property OptionalFilterLabel As System.Windows.Forms.Label
        Get
            Return Me.FromDateLabel
        End Get
    End Property

    Friend ReadOnly Property OptionalFilterInput As System.Windows.Forms.DateTimePicker
        Get
            Return Me.SetStartDatePicker
        End Get
    End Property

    Friend ReadOnly Property ReferenceDatePicker As System.Windows.Forms.DateTimePicker
        Get
            Return Me.SetStartDatePicker
        End Get
    End Property

    Friend ReadOnly Property MovementDatePicker As System.Windows.Forms.DateTimePicker
        Get
            Return Me.SetStartDatePicker
        End Get
    End Property

End Class
