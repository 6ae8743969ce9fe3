Partial Public NotInheritable Class FiscalTextWriter

    ' Moved here from FiscalTextWriter.vb (same class): EnderecoService, which the login needs
    ' through AddressProfile, returns this record.
    Public Structure Address
        Public Street As String
        Public StateRegistration As String
        Public Complement As String
        Public Neighborhood As String
        Public ZipCode As String
        Public CityCode As Integer
        Public City As String
        Public State As String
        Public Country As String
        Public CountryCode As Integer
        Public Phone As String
    End Structure

End Class
