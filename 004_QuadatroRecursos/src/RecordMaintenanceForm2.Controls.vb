' Name other screens (CustomerForm2, RecordEditorForm3) use for RecordMaintenanceForm2's key box,
' CodeTextBox (its TextChanged loads the product group).
Partial Public NotInheritable Class RecordMaintenanceForm2

    Public Function GetCodeTextBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

End Class
