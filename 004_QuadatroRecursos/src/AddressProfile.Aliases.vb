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

    Public Function adu(ByVal entity As String, ByVal key As String) As String
        Return GetStoredValue(entity, key)
    End Function

    Public Function adu(ByVal fieldName As String) As String
        Return GetAddressField(fieldName)
    End Function

    Public Function adu(ByVal entity As String, ByVal key As String, ByVal value As String, ByVal updateCache As Boolean) As Boolean
        Return SaveValue(entity, key, value, updateCache)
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

    ' Names group 7's editors use for the same address helper (SaveEndereco/LoadEndereco/DeleteEndereco).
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

    ' (entity, key) reads of the stored values under group 7's names.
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

End Class
