' The name the main window (MainForm.OpenSelectedEntry) uses for ReportForm7's report-type combo.
Partial Public NotInheritable Class ReportForm7
    Public Function GetReportTypeCombo() As System.Windows.Forms.ComboBox
        Return Me.ReportTypeCombo
    End Function
End Class
