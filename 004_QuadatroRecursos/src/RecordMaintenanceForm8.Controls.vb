' Accessor other screens call on RecordMaintenanceForm8 (group 8): BatchGenerationForm fills the
' record's code box (txtCode, whose TextChanged loads the record).
Partial Public NotInheritable Class RecordMaintenanceForm8

    Public Function GetCodeBox() As NORRARA.Visual.TextBox
        Return txtCode
    End Function

End Class
