Partial Public NotInheritable Class PriceRecalculator

    ''' <summary>How a price is recalculated; members are the ones the code names.</summary>
    Public Enum CalcMethod
        None = 0
        Standard = 1
        AverageCost = 2
        AverageCost2 = 3
        AverageCost3 = 4
        ByCategory = 5
        Composite = 6
        Excluded = 7
        [Fixed] = 8
        LastPurchase = 9
        Markup = 10
        ProCodigoEquipamento = 11
        ProPrecoUtilizacao = 12
        ProUnidade = 13
        ProUnidadeMedida = 14
    End Enum

End Class
