Partial Public NotInheritable Class AddressProfile

    ' Names the finance files (group 3) use on the company's stored values, handing on like the
    ' ones in AddressProfile.Aliases.vb: ReadSetting (entity, key) reads a stored value; Setting
    ' with one name reads a field of the company, with four arguments it writes a stored value;
    ' vcs/GetAddressService/Addresses are the address loader; CompanyAddress is the company's
    ' address.

    Public Function ReadSetting(ByVal entity As String, ByVal key As String) As String
        Return Me.GetStoredValue(entity, key)
    End Function

    Public Function Setting(ByVal fieldName As String) As String
        Return Me.GetAddressField(fieldName)
    End Function

    Public Function Setting(ByVal entity As String, ByVal key As String, ByVal value As String, ByVal updateCache As Boolean) As Boolean
        Return Me.SaveValue(entity, key, value, updateCache)
    End Function

    Public Function vcs() As EnderecoService
        Return Me.GetAddressLoader()
    End Function

    Public Function GetAddressService() As EnderecoService
        Return Me.GetAddressLoader()
    End Function

    Public Function Addresses() As EnderecoService
        Return Me.GetAddressLoader()
    End Function

    Public Function CompanyAddress() As NORRARA.Enderecos.DadosEndereco
        Return Me.GetAddress()
    End Function

End Class
