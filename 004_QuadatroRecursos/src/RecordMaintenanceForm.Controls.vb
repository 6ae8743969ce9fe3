' Name QueryForm13 uses for RecordMaintenanceForm's key box, TextBoxCode (its TextChanged loads).
Partial Public Class RecordMaintenanceForm

    Public Function txtCodigo() As Object
        Return TextBoxCode
    End Function

End Class
