Imports NORRARA.Licencas.Lorrania

''' <summary>
''' Other names under which the screens call the settings store: reads of a field of the loaded
''' record, reads and writes of a section/key value, and the active system marker.
''' </summary>
Partial Public Class LicenseStore

    Public Function ReadValue(fieldName As String, showErrors As Boolean) As String
        Return ReadPrimaryText(fieldName, showErrors)
    End Function

    Public Function ReadValue(section As String, key As String, showErrors As Boolean) As String
        Return GetCachedValue(section, key, showErrors)
    End Function

    Public Function WriteValue(section As String, key As String, value As String, reload As Boolean) As Boolean
        Return SaveValue(section, key, value, reload)
    End Function

    Public Function LerValor(fieldName As String, showErrors As Boolean) As String
        Return ReadPrimaryText(fieldName, showErrors)
    End Function

    Public Function GetText(fieldName As String, showErrors As Boolean) As String
        Return ReadPrimaryText(fieldName, showErrors)
    End Function

    Public Function ChaveLogin(Optional fieldName As String = "Login", Optional showErrors As Boolean = True) As String
        Return ReadPrimaryText(fieldName, showErrors)
    End Function

    Public Function Setting(fieldName As String, showErrors As Boolean) As String
        Return ReadPrimaryText(fieldName, showErrors)
    End Function

    Public Function Setting(section As String, key As String, showErrors As Boolean) As String
        Return GetCachedValue(section, key, showErrors)
    End Function

    Public Function Setting(section As String, key As String, value As String, reload As Boolean) As Boolean
        Return SaveValue(section, key, value, reload)
    End Function

    Public Function Entry(section As String, key As String, showErrors As Boolean) As String
        Return GetCachedValue(section, key, showErrors)
    End Function

    Public Function Entry(section As String, key As String, value As String, reload As Boolean) As Boolean
        Return SaveValue(section, key, value, reload)
    End Function

    Public Function Configuracoes(section As String, key As String, showErrors As Boolean) As String
        Return GetCachedValue(section, key, showErrors)
    End Function

    Public Function Configuracoes(section As String, key As String, value As String, reload As Boolean) As Boolean
        Return SaveValue(section, key, value, reload)
    End Function

    Public Function IniValue(section As String, key As String, showErrors As Boolean) As String
        Return GetCachedValue(section, key, showErrors)
    End Function

    Public Function IniValue(section As String, key As String, value As String, reload As Boolean) As Boolean
        Return SaveValue(section, key, value, reload)
    End Function

    Public Function GetKeyValue(section As String, key As String, showErrors As Boolean) As String
        Return GetCachedValue(section, key, showErrors)
    End Function

    Public Function GetKeyValue(section As String, key As String, value As String, reload As Boolean) As Boolean
        Return SaveValue(section, key, value, reload)
    End Function

    Public Function aqk(section As String, key As String, showErrors As Boolean) As String
        Return GetCachedValue(section, key, showErrors)
    End Function

    Public Function aqk(section As String, key As String, value As String, reload As Boolean) As Boolean
        Return SaveValue(section, key, value, reload)
    End Function

    Public Function AtualizaConfigCliente(section As String, key As String, value As String, reload As Boolean) As Boolean
        Return SaveValue(section, key, value, reload)
    End Function

    Public Function GetSystem(defaultSystem As SistemasLorrania) As SistemasLorrania
        Return ReadActiveSystem(defaultSystem)
    End Function

    Public Sub SetSystem(activeSystem As SistemasLorrania)
        SaveActiveSystem(activeSystem)
    End Sub

    Public Sub SistemaLicConfigGravar(activeSystem As SistemasLorrania)
        SaveActiveSystem(activeSystem)
    End Sub
End Class
