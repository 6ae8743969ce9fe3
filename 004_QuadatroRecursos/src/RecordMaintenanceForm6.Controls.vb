' Names other screens (QueryForm12, QueryForm20) use for RecordMaintenanceForm6's key box, CodeBox (its TextChanged loads).
Partial Public Class RecordMaintenanceForm6

    Public Function CodeTextBox() As NORRARA.Visual.TextBox
        Return CodeBox
    End Function

    Public Function GetCodeTextBox() As NORRARA.Visual.TextBox
        Return CodeBox
    End Function

End Class
