''' <summary>
''' More names under which group 4's screens reach the company's stored values
''' (AppSession.Session.FieldValues); each hands on to the member that does the work.
''' </summary>
Partial Public NotInheritable Class AddressProfile

    Public Function ReadParameter(ByVal entity As String, ByVal key As String) As String
        Return GetStoredValue(entity, key)
    End Function

    Public Function SBInformacao(ByVal entity As String, ByVal key As String) As String
        Return GetStoredValue(entity, key)
    End Function

    Public Function SetValue(ByVal entity As String, ByVal key As String, ByVal value As String, ByVal updateCache As Boolean) As Boolean
        Return SaveValue(entity, key, value, updateCache)
    End Function

    Public Function Attachments() As AttachmentStore
        Return GetImageBuilder()
    End Function

    ''' <summary>The table of country names the address screens show beside a country code.</summary>
    Public Function GetCountryList() As CountryTable
        Return New CountryTable
    End Function

    Public Function GetCountries() As CountryTable
        Return New CountryTable
    End Function

    Public Function Countries() As CountryTable
        Return New CountryTable
    End Function

    Public Function GetCodeTable() As CountryTable
        Return New CountryTable
    End Function

End Class
