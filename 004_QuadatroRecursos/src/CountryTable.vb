''' <summary>
''' Country names for the two-letter country codes the address fields keep in their Tag
''' (NORRARA.Enderecos.ProcessaSiglaPais); the screens call it under several names. The name comes
''' from the framework's region data in the region's own language ("BR" gives "Brasil"); a code the
''' framework does not know is shown as it is.
''' </summary>
Public NotInheritable Class CountryTable

    Public Function GetName(ByVal code As Object) As String
        Dim sigla As String = If(code Is Nothing OrElse IsDBNull(code), String.Empty, CStr(code).Trim)
        If sigla.Length = 0 Then Return String.Empty
        sigla = NORRARA.Enderecos.ProcessaSiglaPais(sigla)
        Try
            Return New Globalization.RegionInfo(sigla).NativeName
        Catch ex As ArgumentException
            Return sigla
        End Try
    End Function

    Public Function GetCountryName(ByVal code As Object) As String
        Return GetName(code)
    End Function

    Public Function GetDescription(ByVal code As Object) As String
        Return GetName(code)
    End Function

    Public Function sjt(ByVal code As Object) As String
        Return GetName(code)
    End Function

End Class
