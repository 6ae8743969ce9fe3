' Names other screens (ConfigForm, ProductForm, ItemRegistrationForm, GridEditForm) use for RecordForm4's key box,
' NumberTextBox, whose TextChanged loads the record.
Partial Public NotInheritable Class RecordForm4

    Public Function CodeField() As NORRARA.Visual.TextBox
        Return NumberTextBox
    End Function

    Public Function CodeBox() As NORRARA.Visual.TextBox
        Return NumberTextBox
    End Function

    Public Function NewIdTextBox() As NORRARA.Visual.TextBox
        Return NumberTextBox
    End Function

    Public Function CodeTextBox() As NORRARA.Visual.TextBox
        Return NumberTextBox
    End Function

End Class
