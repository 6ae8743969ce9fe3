' Added for 006_My (RepVendas): licence types the sales representative's program uses.
Namespace Licencas
    Partial Public NotInheritable Class Lorrania

        ''' <summary>Access to the web database: whether it is granted and its tokens.</summary>
        Public Structure AcessoWebDB
            Public TemAcesso As Boolean
            Public TokenAcesso As String
            Public TokenAcessoReduzido As String
        End Structure

        ''' <summary>A reseller's licence of the sales representative's program.</summary>
        Public Structure LicencasRepVendas
            Public IdDoc As String
            Public Nome As String
            Public Revenda As Revendas
            Public Repres As Integer
            Public TokenId As String
            Public IntegracaoRepVendas As AcessoWebDB
        End Structure
    End Class
End Namespace
