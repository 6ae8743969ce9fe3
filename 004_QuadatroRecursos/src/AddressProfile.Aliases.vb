''' <summary>
''' Other names under which the screens reach the company's stored values
''' (AppSession.Session.FieldValues, Status, Settings). With an entity and a key they read or write
''' the stored value (GetStoredValue / SaveValue); with one name they read a field of the company's
''' record or address (GetAddressField).
''' </summary>
Partial Public NotInheritable Class AddressProfile

    Public Function GetValue(ByVal entity As String, ByVal key As String) As String
        Return GetStoredValue(entity, key)
    End Function

    Public Function GetValue(ByVal fieldName As String) As String
        Return GetAddressField(fieldName)
    End Function

    Public Function ReadValue(ByVal entity As String, ByVal key As String) As String
        Return GetStoredValue(entity, key)
    End Function

    Public Function ReadValue(ByVal fieldName As String) As String
        Return GetAddressField(fieldName)
    End Function

    Public Function Setting(ByVal entity As String, ByVal key As String) As String
        Return GetStoredValue(entity, key)
    End Function

    Public Function Value(ByVal entity As String, ByVal key As String) As String
        Return GetStoredValue(entity, key)
    End Function

    Public Function CampoTabela(ByVal entity As String, ByVal key As String) As String
        Return GetStoredValue(entity, key)
    End Function

    Public Function CampoTabela(ByVal entity As String, ByVal key As String, ByVal value As String, ByVal updateCache As Boolean) As Boolean
        Return SaveValue(entity, key, value, updateCache)
    End Function

    Public Function WriteValue(ByVal entity As String, ByVal key As String, ByVal value As String, ByVal updateCache As Boolean) As Boolean
        Return SaveValue(entity, key, value, updateCache)
    End Function

    ''' <summary>
    ''' Values written with updateCache False are already in the database; Save reads them back so
    ''' the cache holds them too.
    ''' </summary>
    Public Sub Save()
        Reload()
    End Sub

    Public Function GetAttachmentStore() As AttachmentStore
        Return GetImageBuilder()
    End Function

    Public Function GetEnderecoService() As EnderecoService
        Return GetAddressLoader()
    End Function

    ' Names the record editors use for the same address helper (SaveEndereco/LoadEndereco/DeleteEndereco).
    Public ReadOnly Property AddressService As EnderecoService
        Get
            Return GetAddressLoader()
        End Get
    End Property

    Public ReadOnly Property Enderecos As EnderecoService
        Get
            Return GetAddressLoader()
        End Get
    End Property

    ' (entity, key) reads of the stored values under the record editors' names.
    Public Function PegarParametro(ByVal entity As String, ByVal key As String) As String
        Return GetStoredValue(entity, key)
    End Function

    ' The list of countries (GetName/GetTradeName by code) and the label texts the editors read here
    ' are kept by no class of the sources: they fail when used.
    Public ReadOnly Property Labels As Object
        Get
            Throw New NotSupportedException("AddressProfile.Labels: no class of the sources holds these label texts")
        End Get
    End Property

    ' Names the finance files use: ReadSetting (entity, key) reads a stored value; Setting
    ' with one name reads a field of the company, with four arguments it writes a stored value;
    ' GetAddressLoader/GetAddressService/Addresses are the address loader; CompanyAddress is the company's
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

    Public Function GetAddressService() As EnderecoService
        Return Me.GetAddressLoader()
    End Function

    Public Function Addresses() As EnderecoService
        Return Me.GetAddressLoader()
    End Function

    Public Function CompanyAddress() As NORRARA.Enderecos.DadosEndereco
        Return Me.GetAddress()
    End Function

    ' Names of the stock and product screens.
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

    ' Names the report engine uses: ReadField(name)
    ' reads a field of the company's record (ReportExporter2 fills a document's company data with
    ' it, and ReportBuilder2 under GetField); GetAttachmentStore() is the attachment store (ReportEngine loads and saves label layouts in it).

    Public Function ReadField(ByVal fieldName As String) As String
        Return Me.GetAddressField(fieldName)
    End Function

    Public Function GetField(ByVal fieldName As String) As String
        Return Me.GetAddressField(fieldName)
    End Function

    ' Name the record and lookup screens call.
    ''' <summary>A stored value (entity, key): GetStoredValue's shape (as GetValue/ReadValue/ReadSetting).</summary>
    Public Function ReadConstant(ByVal entity As String, ByVal key As String) As String
        Return GetStoredValue(entity, key)
    End Function

End Class
