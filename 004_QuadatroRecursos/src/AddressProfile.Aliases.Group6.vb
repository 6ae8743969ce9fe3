''' <summary>
''' More names under which the report screens (group 6) reach the company's stored values
''' (AppSession.Session.FieldValues): the address service, as GetEnderecoService.
''' </summary>
Partial Public Class AddressProfile

    Public Function GetAddressService() As EnderecoService
        Return GetAddressLoader()
    End Function

    Public Function vcs() As EnderecoService
        Return GetAddressLoader()
    End Function

End Class
