' Enum RecordMaintenanceForm3 names and no file declares. The menu (RecordMaintenanceForm3.ActionMenu)
' passes Current, Batch, Compose, List; SelectAndUpdateRecords (RecordMaintenanceForm3.Totals) tests
' Recebimento, Reforma, Equipamento, PedidoConserto: two vocabularies for the same four actions, joined
' in the order both files list them (the pairing is read from that order only).
Partial Public NotInheritable Class RecordMaintenanceForm3

    Private Enum ActionKind
        Recebimento = 0
        Reforma = 1
        Equipamento = 2
        PedidoConserto = 3
        Current = Recebimento
        Batch = Reforma
        Compose = Equipamento
        List = PedidoConserto
    End Enum

End Class
