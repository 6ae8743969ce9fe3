Partial Public NotInheritable Class EnderecoService

    ' Name ReportBuilder3 uses inside an address memo, on a country code read from the
    ' record: the one member that takes a text and returns one, LookupFieldByCep (the country's
    ' data for a country code). A guess from the shape of the call.

    ''' <summary>
    ''' ReportQueryForm reads a text for the code "1.2.6" under this name; no file shows
    ''' what it reads, so it fails when used (the screen reaches it only through a form that is not
    ''' known either, AppHost.FormHost.vns).
    ''' </summary>
    Public Function sjt(ByVal code As String) As String
        Throw New NotSupportedException("EnderecoService.sjt: what this name reads is not known")
    End Function

End Class
