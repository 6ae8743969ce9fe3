Partial Public NotInheritable Class FiscalTextWriter

    ' Kinds the records of this class are typed with; members are the ones the code names, values
    ' sequential with the first (None/Nenhum/Normal) at 0.

    Public Enum FlagKind
        [None] = 0
    End Enum

    Public Enum ProcessingKind
        [Normal] = 0
        [Standard] = 1
        [EntregaDomicilio] = 2
        [Presencial] = 3
    End Enum

    Public Enum Situation
        [Normal] = 0
        [Contingency] = 1
        [OfflineContingency] = 2
        [Active] = 3
        [Canceled] = 4
        [Scan] = 5
        [SvcAn] = 6
        [SvcRs] = 7
        [ContingenciaScan] = 8
        [ContingenciaEpec] = 9
        [Dpec] = 10
        [ContingenciaFs] = 11
        [ContingenciaFsda] = 12
    End Enum

    Public Enum DocumentModelKind
        [Standard] = 0
        [Homologacao] = 1
        [Homologation] = 2
        [Alternative] = 3
        [Ecf] = 4
        [Nfe] = 5
    End Enum

    Public Enum OperationKind
        [Ajuste] = 0
        [Devolucao] = 1
        [Sale] = 2
        [Complementary] = 3
        [Adjustment] = 4
        [Outbound] = 5
        [Venda] = 6
        [Remessa] = 7
        [Transferencia] = 8
    End Enum

    Public Enum IssuanceMode
        [Normal] = 0
        [ComIpi] = 1
    End Enum

    Public Enum RegimeKind
        [None] = 0
        [Nenhum] = 1
        [Normal] = 2
        [Contribuinte] = 3
        [NaoContribuinte] = 4
        [ConsumidorFinal] = 5
        [Isento] = 6
        [Exterior] = 7
    End Enum

    Public Enum StatusKind
        [None] = 0
        [Nenhum] = 1
        [Normal] = 2
        [Authorized] = 3
        [Canceled] = 4
        [Denied] = 5
        [Pending] = 6
    End Enum

    Public Enum ResponseEnvelope
        [None] = 0
    End Enum

    Public Enum ReportKind
        [Normal] = 0
        [Ajuste] = 1
        [Complementar] = 2
        [Exempt] = 3
        [Foreign] = 4
        [Regular] = 5
        [Issued] = 6
        [Received] = 7
        [Canceled] = 8
        [Product] = 9
        [Service] = 10
        [Mixed] = 11
        [SimplifiedSub] = 12
        [Simplified] = 13
    End Enum

    Public Enum Descriptor
        [None] = 0
    End Enum

    Public Enum TaxSituationKind
        [None] = 0
        [Nenhum] = 1
        [NaoContribuinte] = 2
        [Isento] = 3
        [NonTaxpayer] = 4
        [Exempt] = 5
        [Taxpayer] = 6
        [SimplesExcesso] = 7
        [SimplesNacional] = 8
        [Outros] = 9
    End Enum

    Public Enum ModalityKind
        [None] = 0
        [Nenhum] = 1
        [Emitente] = 2
        [Road] = 3
        [Other] = 4
        [ByReceiver] = 5
        [NoFreight] = 6
        [Receiver] = 7
        [ProprioRemetente] = 8
        [PorContaDestinatario] = 9
        [PorContaTerceiros] = 10
        [ProprioDestinatario] = 11
        [SemFrete] = 12
    End Enum

    Public Enum ProtocolFlag
        [None] = 0
        [Normal] = 1
        [Contingencia] = 2
        [Cancelled] = 3
        [Canceled] = 4
        [Denied] = 5
        [Authorized] = 6
        [Protocolado] = 7
        [Secondary] = 8
        [Primary] = 9
        [TPS_PROGRAMADA] = 10
        [TPS_PROGRAMADA_PRE] = 11
        [TPS_MANUAL] = 12
        [Pending] = 13
        [Cancelado] = 14
        [Autorizado] = 15
        [Pendente] = 16
        [Autorizada] = 17
        [Cancelada] = 18
        [Denegada] = 19
        [TP_OP_SN_SIMPLES] = 20
        [Cancelamento] = 21
        [Inutilizacao] = 22
    End Enum

End Class
