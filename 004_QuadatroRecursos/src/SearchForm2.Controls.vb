' Accessors the main window (MainForm.OpenSelectedEntry) calls on SearchForm2.
Partial Public NotInheritable Class SearchForm2

    Public Function GetReportTypeCombo() As System.Windows.Forms.ComboBox
        Return ReportTypeCombo
    End Function

    Public Function GetStartDatePicker() As System.Windows.Forms.DateTimePicker
        Return StartDatePicker
    End Function

    Public Function GetEndDatePicker() As System.Windows.Forms.DateTimePicker
        Return EndDatePicker
    End Function

    Public Function GetSituationCombo() As System.Windows.Forms.ComboBox
        Return SituationCombo
    End Function

End Class
