' Enums used across the program and declared in no file of it. Members are the ones
' the code names; values are sequential except where the code shows one (Normal/None = 0).
' Types used only as parameter or field types (no member named anywhere) get a single
' [None] = 0: the code passes them numbers through CType and writes them with CStr.

''' <summary>Modes in which a screen is opened or asked for (access checks, dialogs).</summary>
Public Enum DialogMode
    [Normal] = 0
    [None] = 0
    [Delete] = 1
    [Edit] = 2
    [View] = 3
    [Save] = 4
    [Nenhum] = 5
    [BloqAção_Nenhum] = 6
    [Consulta] = 7
    [Autorizado] = 8
    [Exclusao] = 9
    [Insert] = 10
    [Consultar] = 11
    [Gravacao] = 12
    [Nada] = 13
    [Excluir] = 14
    [Query] = 15
    [Gravar] = 16
    [Modal] = 17
    [Report] = 18
    [Warning] = 19
    [NewRecord] = 20
    [Question] = 21
    [Senha] = 22
    [Incluir] = 23
    [RefreshData] = 24
    [Imprimir] = 25
    [Exportar] = 26
    [Message] = 27
    [Campo_Alterar] = 28
    [Campo_Apagar] = 29
    [Transacao_Executar] = 30
    [BloqAção_Excluindo] = 31
    [BloqAção_Incluindo] = 32
    [Confirm] = 33
    [MdiChild] = 34
    [ConsultaProduto] = 35
    [Preenchido] = 36
    [ussVerdadeiro] = 37
    [alteracao] = 38
    [codigo] = 39
    [eConfirmaExclusao] = 40
    [eConfirmaGravacao] = 41
    [Export] = 42
    [ChangeStatus] = 43
    [Centralizado] = 44
    [Search] = 45
    [Acesso] = 46
    [Itens] = 47
    [ItensPedido] = 48
    [Processos] = 49
    [Relatorios] = 50
    [Edicao] = 51
    [NoRefresh] = 52
    [YesNo] = 53
    [Deleting] = 54
    [Saving] = 55
    [Override] = 56
    [Pergunta] = 57
    [Update] = 58
    [BD_Privilegio] = 59
    [Activate] = 60
    [Incompleto] = 61
    [InUse] = 62
    [Embedded] = 63
    [Diretorio] = 64
    [Exclamacao] = 65
    [Informacao] = 66
End Enum

''' <summary>Role of a user of the program (stored as its number with the user).</summary>
Public Enum UserRole
    [Nenhum] = 0
    [Comum] = 1
    [Mestre] = 2
    [Coordenador] = 3
    [Revenda] = 4
    [Suporte] = 5
    [Dba] = 6
    [Operador] = 7
    [STIL_4964_93] = 8
    [STIL_No_8078_90] = 9
    [STIL_No_8078_90_RS] = 10
    [Widget] = 11
    [Feiticeira] = 12
    [Maga] = 13
End Enum

''' <summary>Kind of output or document a routine produces.</summary>
Public Enum OutputKind
    [None] = 0
    [Nfse] = 1
    [Consumidor] = 2
    [Nfe] = 3
    [Layout] = 4
    [Tertiary] = 5
    [Secondary] = 6
    [Primary] = 7
    [Nfce] = 8
    [Html] = 9
    [Invoice] = 10
    [Other] = 11
    [estoque_oferta] = 12
    [estoque] = 13
    [Ecf] = 14
    [Padrao] = 15
    [Insert] = 16
    [Transfer] = 17
    [Refund] = 18
    [Sale] = 19
    [Cte] = 20
    [Invalid] = 21
    [Xml] = 22
    [Batch] = 23
    [Event] = 24
    [NegadoTotal] = 25
    [NegadoLeitura] = 26
    [SoLeitura] = 27
    [colecao] = 28
    [VersaoAuditor] = 29
    [Shipment] = 30
    [BMF] = 31
    [BMFPA] = 32
    [Message] = 33
    [Electronic] = 34
    [Digital] = 35
    [NotaComplementar] = 36
    [Silent] = 37
    [MessageBox] = 38
    [NetTotal] = 39
    [Products] = 40
    [Mixed] = 41
    [Services] = 42
    [OrdemServico] = 43
    [NaoIniciado] = 44
    [Record] = 45
    [Edit] = 46
End Enum

''' <summary>Bank or layout of a bank document.</summary>
Public Enum DocumentKind
    [Itau] = 0
    [BancoDoBrasil] = 1
    [Caixa] = 2
    [ITA] = 3
    [BRA] = 4
    [SAN] = 5
    [SAFRA] = 6
    [Banrisul] = 7
    [Santander] = 8
    [Other] = 9
    [CaixaEconomica] = 10
    [Bradesco] = 11
    [BB] = 12
    [Avulso] = 13
    [Standard] = 14
    [Unibanco] = 15
    [Bank237] = 16
    [Carne] = 17
    [SQLServerCETable] = 18
    [FoxPro] = 19
    [IndefinidoAinda] = 20
    [ApenasImp] = 21
    [Generico] = 22
    [MestreCargasSefip] = 23
    [RemessaSENDCREDS] = 24
    [ImpostoCSLL] = 25
    [BRS] = 26
End Enum

''' <summary>Kind of fiscal document.</summary>
Public Enum DocumentKind2
    [None] = 0
    [Nfce] = 1
    [Nfe] = 2
    [CTe] = 3
    [Nfse] = 4
    [CteOs] = 5
    [Sale] = 6
    [Outros] = 7
End Enum

''' <summary>Status codes: the first six are the status numbers StatusCatalog lists (0 to 5).</summary>
Public Enum StatusCode
    [Agenda] = 0
    [General] = 1
    [Reminders] = 2
    [SupplierPayable] = 3
    [CommissionsPayable] = 4
    [PaymentOrder] = 5
    [None] = 6
    [Isento] = 7
    [Open] = 8
    [Closed] = 9
    [Cancelled] = 10
    [Normal] = 11
    [Service] = 12
    [Inactive] = 13
    [Cst00] = 14
    [Cst01] = 15
    [Cst02] = 16
    [Cst03] = 17
    [Cst04] = 18
    [Cst05] = 19
    [Cst06] = 20
    [Cst07] = 21
    [Cst08] = 22
    [Cst09] = 23
    [Cst49] = 24
    [Cst50] = 25
    [Cst51] = 26
    [Cst52] = 27
    [Cst53] = 28
    [Cst54] = 29
    [Cst55] = 30
    [Cst56] = 31
    [Cst60] = 32
    [Cst61] = 33
    [Cst62] = 34
    [Cst63] = 35
    [Cst64] = 36
    [Cst65] = 37
    [Cst66] = 38
    [Cst67] = 39
    [Cst70] = 40
    [Cst71] = 41
    [Cst72] = 42
    [Cst73] = 43
    [Cst74] = 44
    [Cst75] = 45
    [Cst98] = 46
    [Imobilizado] = 47
    [Insumos] = 48
    [Outros] = 49
    [Compras] = 50
    [Servicos] = 51
End Enum

''' <summary>Kind of a record.</summary>
Public Enum RecordKind
    [None] = 0
    [Cst53] = 1
    [Cst03] = 2
    [Appointment] = 3
    [Servico] = 4
    [Inbound] = 5
    [Outbound] = 6
    [Cst00] = 7
    [Cst50] = 8
    [Free] = 9
    [TakeOver] = 10
    [Renewed] = 11
    [Duplicate] = 12
    [Admission] = 13
    [Anthropometric] = 14
    [Periodic] = 15
    [SimplePeriodic] = 16
    [FunctionChange] = 17
    [ReturnToWork] = 18
    [Production] = 19
    [Consignment] = 20
    [GLEctivum] = 21
    [ProductionOrder] = 22
    [Sharing] = 23
    [Budget] = 24
    [Sale] = 25
    [Adjustment] = 26
    [Cst01] = 27
    [Cst02] = 28
    [Cst04] = 29
    [Cst05] = 30
    [Cst49] = 31
    [Cst51] = 32
    [Cst52] = 33
    [Cst54] = 34
    [Cst55] = 35
    [New] = 36
    ' Name ItemSelectionForm uses.
    Exempt = 37
End Enum

''' <summary>Kind of an entry or of a service-invoice provider.</summary>
Public Enum EntryKind
    [Item] = 0
    [Receivable] = 1
    [Payable] = 2
    [Ncm] = 3
    [Atende_Homol] = 4
    [Atende_NFe] = 5
    [AMD] = 6
    [EQUIPLANO] = 7
    [GovBR] = 8
    [Fiorilli] = 9
    [BHISS] = 10
    [Nota_Control] = 11
    [Nota_Control_Vit] = 12
    [fiscal_fortaleza] = 13
    [ISSINTERNET] = 14
    [GoiKank] = 15
    [InBHA] = 16
    [eGoverne_Web] = 17
    [Consignment] = 18
    [Document] = 19
    [TIPO_AlteraçãoEconômicaPrazo] = 20
    [TIPO_Cumulativo] = 21
    [BudgetImport] = 22
    [Statement] = 23
    [Ambos] = 24
    [Cancelado] = 25
    [Devolucao] = 26
    [Delivery] = 27
    [Phase] = 28
End Enum

''' <summary>How a charge is calculated.</summary>
Public Enum CalcKind
    [None] = 0
    [Nenhum] = 0
    [Percentual] = 1
    [PercentualBanrisul] = 2
    [ValorFixo] = 3
    [Percent] = 4
End Enum

''' <summary>How interest is charged.</summary>
Public Enum InterestMode
    [Nenhum] = 0
    [ValorDiario] = 1
    [Exempt] = 2
    [Isento] = 3
    [Mensal] = 4
    [Diario] = 5
    [TaxaMensal] = 6
    [DailyPercent] = 7
    [MonthlyPercent] = 8
End Enum

''' <summary>Layout variant of a bank file.</summary>
Public Enum ColumnSpec
    [Alternativo] = 0
    [Padrao] = 1
    [Cliente] = 2
    [Registered] = 3
End Enum

''' <summary>Counting rule of days.</summary>
Public Enum GroupCode
    [NoProtest] = 0
    [DiasUteis] = 1
    [WorkingDays] = 2
End Enum

''' <summary>Kind of a bank document, or tax situation code.</summary>
Public Enum DocumentCode
    [Check] = 0
    [CondoFee] = 1
    [Installment] = 2
    [ServiceBill] = 3
    [Receipt] = 4
    [PromissoryNote] = 5
    [Cst41] = 6
    [Cst51] = 7
    [Csosn101] = 8
    [Csosn400] = 9
    [MerchantInvoice] = 10
    [InsuranceNote] = 11
    [ServiceReceipt] = 12
    [Contract] = 13
    [CoInsurance] = 14
    [ServiceInvoice] = 15
    [BillOfExchange] = 16
    [DebitNote] = 17
    [DebtDocument] = 18
    [Warrant] = 19
    [RuralNote] = 20
    [SchoolFee] = 21
    [CreditNote] = 22
    [Lease] = 23
    [Voucher] = 24
    [Other] = 25
    [Cheque] = 26
    [DuplicataMercantil] = 27
    [DuplicataMercantilIndicacao] = 28
    [DuplicataServico] = 29
    [DuplicataServicoIndicacao] = 30
    [DuplicataRural] = 31
    [LetraCambio] = 32
    [NotaCreditoComercial] = 33
    [NotaCreditoExportacao] = 34
    [NotaCreditoIndustrial] = 35
    [NotaCreditoRural] = 36
    [NotaPromissoria] = 37
    [NotaPromissoriaRural] = 38
    [TriplicataMercantil] = 39
    [TriplicataServico] = 40
    [NotaSeguro] = 41
    [Recibo] = 42
    [Fatura] = 43
    [NotaDebito] = 44
    [ApoliceSeguro] = 45
    [MensalidadeEscolar] = 46
    [ParcelaConsorcio] = 47
    [Cst10] = 48
    [Cst20] = 49
    [Cst30] = 50
    [Cst40] = 51
    [Cst50] = 52
    [Cst60] = 53
    [Cst70] = 54
    [Cst90] = 55
    [Csosn102] = 56
    [Csosn103] = 57
    [Csosn201] = 58
    [Csosn202] = 59
    [Csosn203] = 60
    [Csosn300] = 61
    [Csosn500] = 62
    [Csosn900] = 63
    [Cst00] = 64
    ' Names ItemSelectionForm uses (tax situation of an item).
    Standard = 65
    Exempt = 66
    ExemptRetained = 67
End Enum

''' <summary>Rights of the current user on a record (AccessControl.GetRecordRights).</summary>
Public Structure ValidationFlags
    Public HasErrors As Boolean
    Public IsLocked As Boolean
    Public IsValid As Boolean
    Public HasWarnings As Boolean

    ' Names the delete and edit checks use: the record-level rights GetRecordRights clears
    ' when the user has no rights row for the record (IsValid, HasErrors).
    Public ReadOnly Property Allowed As Boolean
        Get
            Return IsValid
        End Get
    End Property

    Public ReadOnly Property CanDelete As Boolean
        Get
            Return IsValid
        End Get
    End Property

    Public ReadOnly Property CanEdit As Boolean
        Get
            Return HasErrors
        End Get
    End Property
End Structure

''' <summary>Category numbers StatusCatalog lists (0 to 2).</summary>
Public Enum CategoryCode
    [All] = 0
    [Supplier] = 1
    [Customer] = 2
End Enum

''' <summary>Level of a value (AppHelpers.LoadLatestDate) or state of an estimate.</summary>
Public Enum ScratchData
    RECNv0 = 0
    RECNv1 = 1
    RECNv2 = 2
    Atual = 3
    Estimado = 4
    Inativacao = 5
End Enum

''' <summary>State of a product as PriceRecalculator reads it (a number stored with the product).</summary>
Public Enum RecordStatus
    None = 0
    Active = 1
    Blocked = 2
End Enum

''' <summary>
''' Debt situation of a record: BillingCalculator.CheckDebtStatus answers with the MGR_OS names,
''' FormStateHelpers.SetAlertButtonIcon tests Normal/Anormal/Atrasado (on time = Normal,
''' observation = Anormal, deadline adjustment with penalty = Atrasado; read from the names).
''' </summary>
Public Enum DebtState
    Normal = 0
    Anormal = 1
    Atrasado = 2
    MGR_OS_NoPrazo = Normal
    MGR_OS_ObservacaoPrazo = Anormal
    MGR_OS_AjustePrazoPenalidade = Atrasado
    MGR_OS_AjustePrazoIncompleto = 3
    MGR_OS_AjustePrazoContato = 4
End Enum

''' <summary>
''' What a selection screen does with the marked rows. SelectionForm's menu names the same four
''' actions Primary..Quaternary that RunSelectionAction names by their job (joined by the hidden
''' keys: the menu keys pair Primary/Tertiary and Secondary/Quaternary as the title keys pair
''' the quotation and the purchase-order actions). RecordMaintenanceForm3 names its own members.
''' </summary>
Public Enum ActionKind
    ImportQuotation = 0
    ImportPurchaseOrder = 1
    ReleaseQuotation = 2
    ReleasePurchaseOrder = 3
    Primary = ImportQuotation
    Secondary = ImportPurchaseOrder
    Tertiary = ReleaseQuotation
    Quaternary = ReleasePurchaseOrder
    Current = 4
    Batch = 5
    Compose = 6
    List = 7
    Recebimento = 8
    Reforma = 9
    Equipamento = 10
    PedidoConserto = 11
End Enum

''' <summary>Kind of a bar code / document model (BoletoBarcode returns the model numbers it reads).</summary>
Public Enum BarcodeKind
    [None] = 0
    [Custom] = 1
    [ServiceInvoice] = 2
End Enum

''' <summary>Which limit of a product part an item record carries.</summary>
Public Enum LimitKind
    [None] = 0
    [Minimum] = 1
    [Maximum] = 2
End Enum

''' <summary>Role of an invoice batch (InvoiceBatch.Responsible, read as a number from the database).</summary>
Public Enum ItemKind
    [None] = 0
    [Principal] = 1
End Enum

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

' BarcodeKind (BoletoBarcode's result) is declared above, with the fiscal kinds.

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
