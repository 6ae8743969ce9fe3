' Added for 006_My (RepVendas): members its screens call on the database classes.
Namespace Dados

    Partial Public MustInherit Class BaseDados
        ''' <summary>True when the table exists in the open database.</summary>
        Public Function DBTabelaExiste(ByVal NomeTabela As String) As Boolean
            Return TabelaExiste(NomeTabela)
        End Function
    End Class

    Partial Public NotInheritable Class BaseDadosX
        ''' <summary>Licence data sent to a web database when one is opened.</summary>
        Public Property Licenca As NORRARA.Licencas.Lorrania.LicencasWebDB
    End Class
End Namespace
