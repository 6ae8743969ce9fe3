' Enums that the finance / bank-slip files (group 3) and others name and that no file declares.
' Members are the ones the whole program names; values are sequential except where the code or
' the name shows one. Types used only as parameter or field types (no member named anywhere) get
' a single [None] = 0: the code passes them numbers through CType and writes them with CStr.

''' <summary>Bank data code of the CNAB writers (WriteRecord/OpenFile; ReportSearchForm passes 9).</summary>
Public Enum BankInfo
    [None] = 0
End Enum

''' <summary>Index code of the CNAB writers (ReportSearchForm passes 1 or 2).</summary>
Public Enum IndexSpec
    [None] = 0
End Enum

''' <summary>Field kind of a CNAB detail line (ReportSearchForm passes 1).</summary>
Public Enum FieldKind
    [None] = 0
End Enum

''' <summary>Occurrence code of a CNAB return line (two vocabularies: PaymentReportWriter, ReportFileWriter2).</summary>
Public Enum ErrorSource
    EntryRejected
    ChangeRejected
    InstructionRejected
    EntradaRejeitada
    AlteracaoRejeitada
    InstrucaoRejeitada
    Liquidacao
    LiquidacaoCartorio
    LiquidacaoAposBaixa
    Baixa
    DebitoTarifas
End Enum

' BarcodeKind (BoletoBarcode's result) is declared with group 2's kinds (SharedEnums.Group2.vb).

''' <summary>Adjustment mode of a financial entry (BillingCalculator and its callers).</summary>
Public Enum ChoiceMode
    [None] = 0
    Active
    Blocked
    Exempt
    Insert
End Enum

''' <summary>Group of an installment schedule (BillingCalculator.GenerateInstallmentSchedule).</summary>
Public Enum GroupKind
    General
    QL_Matriz
    QL_SP
End Enum

''' <summary>Period of an installment schedule (BillingCalculator.GenerateInstallmentSchedule).</summary>
Public Enum PeriodKind
    Current
    [Next]
    MD_MesCorrente
    MES_Mensal
End Enum

''' <summary>Status of a document (AccountingRules.ResolveStatusFlag); the names give 120 and 123.</summary>
Public Enum DocumentStatus
    Cancelada
    OSPausada_120 = 120
    TratativaPausada_123 = 123
End Enum

''' <summary>What a double click on a row of the second-copy list opens (QueryForm8).</summary>
Public Enum PrintAction
    OpenRecord
    OpenEditor
    OpenGrid
End Enum

' Field types of the report records in ReportModels (dvSegundasCobrancas.vb); no member named.
Public Enum ContractKind
    [None] = 0
End Enum

Public Enum PersonKind
    [None] = 0
End Enum

Public Enum NegotiationKind
    [None] = 0
End Enum

Public Enum ReadingModel
    [None] = 0
End Enum
