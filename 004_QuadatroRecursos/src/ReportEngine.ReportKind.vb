Partial Public Class ReportEngine

    ''' <summary>Kind of report the engine builds; members are the ones the code names.</summary>
    Public Enum ReportKind
        Standard = 0
        Faturamento_Etapa = 1
        Faturamento_Material = 2
        Faturamento_Servico = 3
        Faturamento_Total = 4
        Ficha = 5
        Inbound = 6
        Location = 7
        Nota = 8
        Outbound = 9
    End Enum

End Class
