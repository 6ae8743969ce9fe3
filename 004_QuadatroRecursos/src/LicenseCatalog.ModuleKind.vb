Partial Public NotInheritable Class LicenseCatalog

    ''' <summary>
    ''' Business areas of the catalog. The number is the node number MainForm.RefreshTree gives each
    ''' area (the description keys of GetKindDescription match the tree's node texts: 16, 17 and 18
    ''' are the tree's "modules", favourites and home nodes). AccessControl names some of the same
    ''' numbers otherwise: Serie is the first area, Financas the first number past the areas, SNCAC
    ''' and Operador the favourites and home nodes, Cabecalho the Imobilizado and Email the Estoque
    ''' node (the flags it tests with them are the ones RefreshTree tests for those nodes).
    ''' </summary>
    Public Enum ModuleKind
        Administracao = 1
        Serie = 1
        Cadastros = 2
        Servicos = 3
        Imobilizado = 4
        Cabecalho = 4
        ICMS = 5
        Contabilidade = 6
        Portal = 7
        Faturamento = 8
        Tesouraria = 9
        Plano_Custeio = 10
        Estoque = 11
        Email = 11
        ISS = 15
        Financeiro = 16
        Financas = 16
        Recursos_Humanos = 17
        SNCAC = 17
        PIS_COFINS = 18
        Operador = 18
        ' Named by AccountingRules.SendUnmatchedAlert (group 3), no tree node: the next number.
        CreditoCliente01 = 19
    End Enum

End Class
