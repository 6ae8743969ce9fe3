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

    Public Function __nfad5cf1e597943a3e0dc8b94() As NORRARA.Visual.TextBox
        Return NumberTextBox
    End Function

End Class
