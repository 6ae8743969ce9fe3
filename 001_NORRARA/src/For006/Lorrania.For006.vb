' Added for 006_My (RepVendas): licence types the sales representative's program uses.
Namespace Licencas
    Partial Public NotInheritable Class Lorrania

        ''' <summary>
        ''' Kinds of user. 1 and 2 are the representative users a central login grants; 3 to 5 and 7
        ''' are the administrators, whom the trial check at login lets through.
        ''' </summary>
        Public Enum TiposUsuarios
            Usuario = 0
            UsuarioAdminNovoRep = 1
            UsuarioVendedor = 2
            Administrador = 3
            UsuarioAdministrador = 4
            Administrador_Mestre = 5
            Cliente = 6
            SuperMaster = 7
            AdminMaster = 8
            AdminRep = 9
            AdminSql = 10
            Administrador_da_Central = 11
            Administrador_da_Filial = 12
            Administrador_de_Contrato = 13
            Gestor = 14
            Supervisor = 15
            Programador = 16
            Agente = 17
            SubAgente = 18
            TerminalWEB = 19
            TerminalWM = 20
            KioskFW = 21
            Motorista = 22
            Registo_Factemp = 23
        End Enum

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
