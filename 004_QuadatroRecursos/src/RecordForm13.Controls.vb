' Name ItemRegistrationForm uses for RecordForm13's key box, TX_Codigo.
Partial Public NotInheritable Class RecordForm13

    Public Function GetCodeBox() As NORRARA.Visual.TextBox
        Return TX_Codigo
    End Function

End Class
