' Name ReportQueryForm5 uses for RecordMaintenanceForm7's key box, CodeTextBox (its TextChanged loads).
Partial Public Class RecordMaintenanceForm7

    Public Function vTextBoxCodigo() As Object
        Return CodeTextBox
    End Function

End Class
