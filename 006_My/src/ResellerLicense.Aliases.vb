Imports NORRARA.Licencas.Lorrania

''' <summary>Other names under which the screens read the licence.</summary>
Partial Public Class ResellerLicense

    Public Function GetId() As Integer
        Return GetRepresentativeCount()
    End Function

    Public Function ObterCodigoVendedor() As Integer
        Return GetRepresentativeCount()
    End Function

    Public Function ObterCnpjCpf() As String
        Return GetDocumentId()
    End Function

    Public Function ObterAcesso() As AcessoWebDB
        Return GetWebAccess()
    End Function

    Public Function dh() As Revendas
        Return GetReseller()
    End Function

    Public Function bfw() As String
        Return GetDocumentId()
    End Function

    Public Function bfy(ByVal p_Barra As Boolean) As String
        Return BuildInfoText(p_Barra)
    End Function

    Public Function CodigoUnico() As Revendas
        Return GetReseller()
    End Function

    Public Function MD5() As String
        Return GetDocumentId()
    End Function
End Class
