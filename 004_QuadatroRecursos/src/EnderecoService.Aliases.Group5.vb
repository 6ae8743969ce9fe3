Partial Public NotInheritable Class EnderecoService

    ''' <summary>
    ''' Name ReportBuilder3 (group 5) uses inside an address memo, on a country code read from the
    ''' record: the one member that takes a text and returns one, LookupFieldByCep (the country's
    ''' data for a country code). A guess from the shape of the call.
    ''' </summary>
End Class
