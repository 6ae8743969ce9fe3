' Builds fixed-width bank remittance files record by record, and reads bank return files back into
' a list of Person objects. OpenFile stores the per-file settings and opens an output file number.
' WriteHeader, WriteDetail for each title, the optional WriteRemark and then WriteFooter choose a
' layout from mCNABBanco, and each sends its line through GravaArquivo, which raises the shared
' mCNABNumSeq counter that supplies the trailing sequence field. Check digits and the formatted
' title number come from the CodeLookup and FormatRequest event handlers. ImportFile checks the
' input with IsValidFile, reads it in two passes and raises FieldSplit for each detail record.
Option Strict On
Option Explicit On
Option Infer Off

Imports NORRARA.Numeros
Imports NORRARA.Formatacao
Imports NORRARA.Geral
Imports NORRARA.Arquivos

Public NotInheritable Class PaymentReportWriter

#Region " Variáveis "

    ''' <summary>
    ''' Selects the layout branch in WriteHeader, WriteDetail, WriteRemark and WriteFooter; OpenFile
    ''' sets it and later calls only read it.
    ''' </summary>
    Private mCNABBanco As DocumentKind
    Private mCNABNomeBanco As String
    Private mCNABEspecieDocto As Short
    Private mCNABDacAgencia As String
    Private mCNABDacConta As String
    ''' <summary>
    ''' Combined agency/account check digit, written as a one-position field in the ITA and default
    ''' layouts and appended to the account passed to FormatRequest; WriteHeader fills it in every
    ''' branch.
    ''' </summary>
    Private mCNABDacAgCo As String
    ''' <summary>
    ''' File number from FreeFile, or -1 when no file is open; IsOpen compares against -1, and
    ''' OpenFile's error path and CloseFile put it back to -1.
    ''' </summary>
    Private mCNABNumArquivo As Short = -1
    Private mCNABNumAgencia As String
    Private mCNABNumConta As String
    ''' <summary>
    ''' File sequence number given to WriteHeader; written in the BRA header in 7 positions and in
    ''' the SAFRA header, detail and footer in 3 positions.
    ''' </summary>
    Private mCNABNumSeqArq As Integer
    ''' <summary>
    ''' For BB, WriteHeader replaces the caller's contract with the 9-position cedente code, a
    ''' literal and the formatted convenio.
    ''' </summary>
    Private mCNABContrato As String
    ''' <summary>
    ''' Transmission code used only by SAN: left-justified in 20 positions in the header, fitted by
    ''' ImpZeros to 20 positions in the detail.
    ''' </summary>
    Private mCNABCodTransmissao As String
    Private mCNABCodMoeda As String
    ''' <summary>
    ''' Passed to every FormatRequest handler as the first argument, and written in 20 positions in
    ''' the BRA header.
    ''' </summary>
    Private mCNABCodCedente As String
    Private mCNABGeraFatura As Boolean
    Private mCNABFormataLinhas As Boolean
    Private mCNABDebAutomatico As Boolean
    Private mCNABTipoCarteira As ColumnSpec
    Private mCNABEspecie As DocumentCode
    ''' <summary>
    ''' Decides how mCNABTaxaJuros becomes the per-title interest value in WriteDetail, and which
    ''' instruction code SAN and the default layouts write.
    ''' </summary>
    Private mCNABTipoMoraJuros As InterestMode
    Private mCNABDadosBanco As BankInfo
    Private mCNABTipoCalc As CalcKind
    ''' <summary>
    ''' Days added to the due date for the interest start date, written only by the default detail
    ''' layout and only when the interest value is positive.
    ''' </summary>
    Private mCNABDiasJuros As Short
    ''' <summary>
    ''' Read as a percentage for the DailyPercent and MonthlyPercent modes; for any other mode
    ''' WriteDetail writes it unchanged as the interest amount.
    ''' </summary>
    Private mCNABTaxaJuros As Double
    ''' <summary>
    ''' Subtracted from the due date, so the fine date falls that many days before the due date.
    ''' </summary>
    Private mCNABDiasMulta As Short
    ''' <summary>
    ''' Fine percentage; at zero or below, WriteDetail leaves the fine value at 0.
    ''' </summary>
    Private mCNABPercMulta As Double
    ''' <summary>
    ''' NoProtest is tested in WriteDetail to choose the instruction codes and to write 00 instead
    ''' of mCNABDiasProtesto.
    ''' </summary>
    Private mCNABTipoProtesto As GroupCode
    Private mCNABDiasProtesto As Short
    Private mCNABIndice As IndexSpec
    Private mCNABDiasIndice As Short
    ''' <summary>
    ''' Discount type; None turns off the discount fields in the SAN and SAFRA details, and Percent
    ''' sets the BRA discount flag.
    ''' </summary>
    Private mCNABTipoDesconto As CalcKind
    ''' <summary>
    ''' Days added to the due date, not subtracted, to give the discount date in the SAN and SAFRA
    ''' details.
    ''' </summary>
    Private mCNABDiasDesconto As Short
    Private mCNABTaxaDesconto As Double
    ''' <summary>
    ''' Document number as ValExStr text, left-justified in 15 positions; the detail layouts format
    ''' p_NumDocto again on their own rather than reading this.
    ''' </summary>
    Private mCNABNumDocto As String
    Private mCNABTipoCampo As FieldKind
    ''' <summary>
    ''' Due date of the detail being written; the SAN and SAFRA discount dates are computed from it.
    ''' </summary>
    Private mCNABDataVcto As Date
    ''' <summary>
    ''' Sum of every detail value written since the last WriteHeader, which resets it, so it
    ''' covers only the current file.
    ''' </summary>
    Private mCNABValorTotal As Double
    ''' <summary>
    ''' One-based number of the next record to be written: WriteHeader sets it to 1, and
    ''' GravaArquivo adds one after each line, so every detail, remark and footer carries its own
    ''' line position.
    ''' </summary>
    Private mCNABNumSeq As Integer

#End Region

#Region " Delegates "

    ''' <summary>
    ''' The handler must put the check digit for p_Valor into p_Digito as numeric text, because
    ''' ObtemDigito converts it with CShort.
    ''' </summary>
    Public Delegate Sub CodeLookupHandler(ByVal p_Valor As String, ByVal p_Modulo As Boolean, ByRef p_Digito As String)
    ''' <summary>
    ''' The handler writes the formatted title number into p_Resultado; WriteDetail then strips it
    ''' to digits, or for BRA removes three literal substrings.
    ''' </summary>
    Public Delegate Sub FormatRequestHandler(ByVal p_CodCedente As String, ByVal p_NossoNumero As String, ByVal p_Registra As Boolean, ByVal p_TipoCob As Short, ByRef p_Resultado As String, ByVal p_Carteira As String, ByVal p_Agencia As String, ByVal p_Conta As String, ByVal p_NumDocto As Double)
    ''' <summary>
    ''' ImportFile passes each padded detail line and the convenio taken from the last header
    ''' record; the handler returns the two codes through ByRef.
    ''' </summary>
    Public Delegate Sub FieldSplitHandler(ByVal p_Linha As String, ByVal p_CodConvenio As String, ByRef p_CodProprio As String, ByRef p_CodEmpresa As String)
    ''' <summary>
    ''' Both arguments are ByRef, so a handler can set the bank name and kind fields directly.
    ''' </summary>
    Public Delegate Sub InitHandler(ByRef p_NomeBanco As String, ByRef p_Banco As DocumentKind)

    Public Event Initialized As InitHandler
    Public Event CodeLookup As CodeLookupHandler
    Public Event FormatRequest As FormatRequestHandler
    Public Event FieldSplit As FieldSplitHandler

#End Region

    ''' <summary>
    ''' Raises Initialized with the two fields ByRef; OpenFile later assigns both fields from its
    ''' own arguments, replacing whatever a handler set.
    ''' </summary>
    Public Sub New()
        RaiseEvent Initialized(mCNABNomeBanco, mCNABBanco)
    End Sub

#Region " Public "

    ''' <summary>
    ''' Copies every setting into fields and then opens p_NomeArquivo for output, returning True. On
    ''' any error it shows the exception, puts the file number back to -1 and returns False. The
    ''' settings stay stored even when opening fails, so a caller must check the result or IsOpen
    ''' before writing.
    ''' </summary>
    Public Function OpenFile(ByVal p_Banco As DocumentKind,
                             ByVal p_NomeBanco As String,
                             ByVal p_NomeArquivo As String,
                             ByVal p_FormataLinhas As Boolean,
                             ByVal p_TipoMoraJuros As InterestMode,
                             ByVal p_TipoCarteira As ColumnSpec,
                             ByVal p_Especie As DocumentCode,
                             ByVal p_DebAutomatico As Boolean,
                             ByVal p_DadosBanco As BankInfo,
                             ByVal p_TipoCalc As CalcKind,
                             ByVal p_DiasJuros As Short,
                             ByVal p_TaxaJuros As Double,
                             ByVal p_DiasMulta As Short,
                             ByVal p_PercMulta As Double,
                             ByVal p_TipoProtesto As GroupCode,
                             ByVal p_DiasProtesto As Short,
                             ByVal p_Indice As IndexSpec,
                             ByVal p_DiasIndice As Short,
                             ByVal p_TipoDesconto As CalcKind,
                             ByVal p_DiasDesconto As Short,
                             ByVal p_TaxaDesconto As Double) As Boolean
        ' Any runtime error below jumps to Erro, including one from FileOpen, so the caller gets
        ' False instead of an exception.
        On Error GoTo Erro
        mCNABBanco = p_Banco
        mCNABNomeBanco = p_NomeBanco
        mCNABFormataLinhas = p_FormataLinhas
        mCNABDebAutomatico = p_DebAutomatico
        mCNABTipoCarteira = p_TipoCarteira
        mCNABEspecie = p_Especie
        mCNABDadosBanco = p_DadosBanco
        mCNABTipoMoraJuros = p_TipoMoraJuros
        mCNABTipoCalc = p_TipoCalc
        mCNABDiasJuros = p_DiasJuros
        mCNABTaxaJuros = p_TaxaJuros
        mCNABDiasMulta = p_DiasMulta
        mCNABPercMulta = p_PercMulta
        mCNABTipoProtesto = p_TipoProtesto
        mCNABDiasProtesto = p_DiasProtesto
        ' For BB, any protest day count of 5 or less forces WorkingDays, including 0 days with
        ' NoProtest requested, and this changes which instruction codes and day field WriteDetail
        ' writes.
        If mCNABBanco = DocumentKind.BB AndAlso mCNABDiasProtesto <= 5 Then
            mCNABTipoProtesto = GroupCode.WorkingDays
        End If
        mCNABIndice = p_Indice
        mCNABDiasIndice = p_DiasIndice
        mCNABTipoDesconto = p_TipoDesconto
        mCNABDiasDesconto = p_DiasDesconto
        mCNABTaxaDesconto = p_TaxaDesconto

        ' Takes the next free file number before opening; GravaArquivo and CloseFile use this
        ' number.
        mCNABNumArquivo = CShort(FreeFile())
        ' Output mode creates the file or truncates an existing one, so reopening the same path
        ' discards earlier content.
        FileOpen(mCNABNumArquivo, p_NomeArquivo, OpenMode.Output)

        Return True

Erro:
        ExibeErros(Err.GetException(), String.Empty)
        ' Puts back the no-file marker so IsOpen reports False after a failed open.
        mCNABNumArquivo = -1
        Return False
    End Function

    ''' <summary>
    ''' Resume Next lets CloseFile run when nothing is open (-1) or the close fails, and the marker
    ''' is reset in every case.
    ''' </summary>
    Public Sub CloseFile()
        On Error Resume Next
        FileClose(mCNABNumArquivo)
        mCNABNumArquivo = -1
    End Sub

    Public Function IsOpen() As Boolean
        Return (mCNABNumArquivo <> -1)
    End Function

    ''' <summary>
    ''' Must run after OpenFile and before any WriteDetail: it stores the account data, computes the
    ''' check digits used by the details, resets the sequence counter and total, and writes the
    ''' header line. Calling it again in the same file starts the numbering over at 1.
    ''' </summary>
    Public Sub WriteHeader(ByVal p_Contrato As String, ByVal p_CodCedente As String,
                           ByVal p_Agencia As String, ByVal p_Conta As String,
                           ByVal p_NumSeqArq As Integer, ByVal p_GeraFatura As Boolean,
                           ByVal p_SemDigito As Boolean, ByVal p_EspecieDocto As Short,
                           ByVal p_Convenio As String, ByVal p_CodTransmissao As String,
                           ByVal p_CodMoeda As String)
        mCNABCodTransmissao = p_CodTransmissao
        mCNABCodMoeda = p_CodMoeda
        mCNABContrato = p_Contrato
        mCNABCodCedente = p_CodCedente
        mCNABNumAgencia = p_Agencia
        mCNABNumConta = p_Conta
        mCNABNumSeqArq = p_NumSeqArq
        mCNABEspecieDocto = p_EspecieDocto
        mCNABGeraFatura = p_GeraFatura

        ' p_SemDigito chooses where the check digits come from: in this branch most banks get a
        ' fixed literal, and the CodeLookup handler is used only for the ITA combined digit and
        ' the BRA per-field digits.
        If p_SemDigito Then
            ' Set for every bank here; only BRA replaces it below with a computed digit.
            mCNABDacAgencia = StringResources.GetCachedString(1276648305)
            If mCNABBanco = DocumentKind.ITA Then
                mCNABDacConta = StringResources.GetCachedString(1276644595)
                ' ITA takes one digit over the agency fitted to 4 positions and the account fitted
                ' to 5, joined into one string for the CodeLookup handler.
                mCNABDacAgCo = CStr(ObtemDigito(ImpZeros(mCNABNumAgencia, 4, False, True, False) & ImpZeros(mCNABNumConta, 5, False, True, False), False))
            ElseIf mCNABBanco = DocumentKind.BRA Then
                ' BRA computes the agency and account digits separately and takes a literal for
                ' the combined digit, the reverse of ITA.
                mCNABDacAgencia = CStr(ObtemDigito(mCNABNumAgencia, False))
                mCNABDacConta = CStr(ObtemDigito(mCNABNumConta, False))
                mCNABDacAgCo = StringResources.GetCachedString(1276648305)
            Else
                mCNABDacConta = StringResources.GetCachedString(1276648305)
                mCNABDacAgCo = StringResources.GetCachedString(1276648305)
            End If
        Else
            ' With digits requested, agency and account each get their own CodeLookup digit
            ' whatever the bank; only the combined digit and BB's contract depend on the bank.
            mCNABDacAgencia = CStr(ObtemDigito(mCNABNumAgencia, False))
            mCNABDacConta = CStr(ObtemDigito(mCNABNumConta, False))
            If mCNABBanco = DocumentKind.BB Then
                mCNABDacAgCo = StringResources.GetCachedString(1276644595)
                ' A blank convenio is left as it is; one that has no digits left after So_Numeros
                ' skips the formatting and goes into the contract empty.
                If Trim(p_Convenio) <> String.Empty Then
                    p_Convenio = So_Numeros(p_Convenio, False)
                    If Trim(p_Convenio) <> String.Empty Then
                        p_Convenio = Format(p_Convenio, StringResources.GetCachedString(1276884187), False)
                    End If
                End If
                ' Replaces the contract passed by the caller, so for BB p_Contrato is ignored.
                mCNABContrato = ImpZeros(mCNABCodCedente, 9, False, True, False) & StringResources.GetCachedString(1275688767) & p_Convenio
            Else
                ' Outside BB the combined digit is computed over the agency fitted to 5 positions
                ' and the account fitted to 12, a different width than the ITA rule above.
                mCNABDacAgCo = CStr(ObtemDigito(ImpZeros(mCNABNumAgencia, 5, False, True, False) & ImpZeros(mCNABNumConta, 12, False, True, False), False))
            End If
        End If

        Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276682126)))
        ' Starts at 1 because the header is record 1; GravaArquivo raises it after the header is
        ' written, so the first detail carries 2.
        mCNABNumSeq = 1
        ' Cleared so that the SAN and SAFRA footers sum only the details written after this
        ' header.
        mCNABValorTotal = 0

        ' Default type block; ITA swaps it when the raw convenio matches a literal, and SAN always
        ' replaces it, so for SAN the ITA check has no effect.
        Dim strTipo As String = StringResources.GetCachedString(1277098514) & ImpEsp(StringResources.GetCachedString(1275691571), 15, IEsp.left, 2)
        If mCNABBanco = DocumentKind.ITA AndAlso p_Convenio = StringResources.GetCachedString(1275691522) Then
            strTipo = StringResources.GetCachedString(1275688796) & ImpEsp(StringResources.GetCachedString(1275691528), 15, IEsp.left, 2)
        End If

        Select Case mCNABBanco
            Case DocumentKind.BRA
                ' BRA uppercases only the parts wrapped in UCase and passes False, so the
                ' 15-position literal between them keeps its case; every other header is
                ' uppercased whole.
                GravaArquivo(UCase(StringResources.GetCachedString(1275691545) & strTipo &
                                   ImpZeros(mCNABCodCedente, 20, False, True, False) &
                                   ImpEsp(LimpaTexto(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276645214))), 30, IEsp.left, 2) &
                                   StringResources.GetCachedString(1275691625)) &
                             ImpEsp(StringResources.GetCachedString(1275691639), 15, IEsp.left, 2) &
                             UCase(FieldFormatter.FormatDate(Today) & Space(8) &
                                   StringResources.GetCachedString(1275691590) &
                                   ImpZeros(CStr(mCNABNumSeqArq), 7, False, True, False) &
                                   Space(277) & StringResources.GetCachedString(1275691599)), False)
            ' SAN puts the transmission code where the other banks put agency and account, and
            ' fills with 16 copies of a literal before the spaces.
            Case DocumentKind.SAN
                strTipo = StringResources.GetCachedString(1277098514) & ImpEsp(StringResources.GetCachedString(1275691608), 15, IEsp.left, 2)
                GravaArquivo(StringResources.GetCachedString(1275691545) & strTipo &
                             ImpEsp(mCNABCodTransmissao, 20, IEsp.left, 2) &
                             ImpEsp(LimpaTexto(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276645214))), 30, IEsp.left, 2) &
                             StringResources.GetCachedString(1275691947) &
                             ImpEsp(StringResources.GetCachedString(1275691953), 15, IEsp.left, 2) &
                             FieldFormatter.FormatDate(Today) &
                             StrDup(16, StringResources.GetCachedString(1276648305)) &
                             Space(275) & StringResources.GetCachedString(1275691905), True)
            ' The numeric value of the DocumentKind enum is written as the 3-position bank code,
            ' and the file sequence goes in 3 positions before the closing literal.
            Case DocumentKind.SAFRA
                GravaArquivo(StringResources.GetCachedString(1275691545) & strTipo &
                             ImpZeros(mCNABNumAgencia, 5, False, True, False) &
                             ImpZeros(mCNABNumConta, 9, False, True, False) &
                             Space(6) &
                             ImpEsp(LimpaTexto(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276645214))), 30, IEsp.left, 2) &
                             ImpZeros(CStr(CInt(mCNABBanco)), 3, False, True, False) &
                             ImpEsp(mCNABNomeBanco, 15, IEsp.left, 2) &
                             FieldFormatter.FormatDate(Today) &
                             Space(291) &
                             ImpZeros(CStr(mCNABNumSeqArq), 3, False, True, False) &
                             StringResources.GetCachedString(1275691599), True)
            ' Same as the default header except that a fixed literal replaces the 3-position
            ' numeric bank code.
            Case DocumentKind.ITA
                GravaArquivo(StringResources.GetCachedString(1275691545) & strTipo &
                             ImpZeros(mCNABNumAgencia, 4, False, True, False) &
                             StringResources.GetCachedString(1276676991) &
                             ImpZeros(mCNABNumConta, 5, False, True, False) &
                             ImpEsp(mCNABDacAgCo, 1, IEsp.left, 2) &
                             Space(8) &
                             ImpEsp(LimpaTexto(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276645214))), 30, IEsp.left, 2) &
                             StringResources.GetCachedString(1275691921) &
                             ImpEsp(mCNABNomeBanco, 15, IEsp.left, 2) &
                             FieldFormatter.FormatDate(Today) &
                             Space(294) & StringResources.GetCachedString(1275691599), True)
            ' Any other bank, BB included, writes the enum value as its bank code with agency in 4
            ' positions, a literal, account in 5 and the one-position combined digit.
            Case Else
                GravaArquivo(StringResources.GetCachedString(1275691545) & strTipo &
                             ImpZeros(mCNABNumAgencia, 4, False, True, False) &
                             StringResources.GetCachedString(1276676991) &
                             ImpZeros(mCNABNumConta, 5, False, True, False) &
                             ImpEsp(mCNABDacAgCo, 1, IEsp.left, 2) &
                             Space(8) &
                             ImpEsp(LimpaTexto(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276645214))), 30, IEsp.left, 2) &
                             ImpZeros(CStr(CInt(mCNABBanco)), 3, False, True, False) &
                             ImpEsp(mCNABNomeBanco, 15, IEsp.left, 2) &
                             FieldFormatter.FormatDate(Today) &
                             Space(294) & StringResources.GetCachedString(1275691599), True)
        End Select
    End Sub

    ''' <summary>
    ''' Builds one detail record for a single title in the layout of mCNABBanco, adds p_Valor to the
    ''' running total and writes the line uppercased. It reads the account fields, digits and
    ''' counter that WriteHeader set, so the header must come first. Several locals are computed for
    ''' every bank but read only by some layouts.
    ''' </summary>
    Public Sub WriteDetail(ByVal p_Carteira As String, ByVal p_TipoCobranca As Short,
                           ByVal p_NumDocto As Double, ByVal p_DataVcto As Date,
                           ByVal p_Valor As Double, ByVal p_DataEmissao As Date,
                           ByVal p_PessoaJuridica As Boolean, ByVal p_InscrSacado As String,
                           ByVal p_NomeSacado As String, ByVal p_EnderecoSacado As String,
                           ByVal p_BairroSacado As String, ByVal p_CEPSacado As String,
                           ByVal p_CidadeSacado As String, ByVal p_UFSacado As String,
                           ByVal p_Aceite As Boolean, ByVal p_InscrSacador As String,
                           ByVal p_NomeSacador As String, ByVal p_Parcela As Short,
                           ByVal p_NumParcelas As Short, ByVal p_TipoCampo As FieldKind,
                           ByVal p_NossoNumero As String, ByVal p_RegistraNumero As Boolean,
                           ByVal p_ComplementoSacado As String, ByVal p_Mensagem As String)
        ' Only the multa is declared with an initial value here; it stays 0 unless a positive fine
        ' percentage is set.
        Dim ValorMulta As Double = 0
        mCNABDataVcto = p_DataVcto
        ' The drawer is kept only when both its document and its name are non-blank; otherwise
        ' both are cleared, so a half-filled drawer never reaches the line.
        If Not (Trim(p_InscrSacador) <> String.Empty And Trim(p_NomeSacador) <> String.Empty) Then
            p_InscrSacador = String.Empty
            p_NomeSacador = String.Empty
        End If

        Dim strEspecie, strInstr1, strInstr2, strTipoCob As String
        Dim ValorJuros As Double
        Dim strLinha As String
        Dim ValorDesconto, ValorAbatimento As Double
        Dim strAceite, strDesconto, strDataMulta As String

        ' Codes 1 to 3 map to fixed literals. Any other code uses one default literal, except BB
        ' with a carteira whose first two characters read as 17: "17-019" gives Val("17") = 17 and
        ' picks its own literal. The result is later converted with Val for FormatRequest and
        ' written in one position for SAFRA.
        Select Case p_TipoCobranca
            Case 3
                strTipoCob = StringResources.GetCachedString(1276962959)
            Case 2
                strTipoCob = StringResources.GetCachedString(1276963833)
            Case 1
                strTipoCob = StringResources.GetCachedString(1276649934)
            Case Else
                If mCNABBanco = DocumentKind.BB Then
                    If Val(Trim(Left(p_Carteira, 2))) = 17 Then
                        strTipoCob = StringResources.GetCachedString(1276963670)
                    Else
                        strTipoCob = StringResources.GetCachedString(1276651315)
                    End If
                Else
                    strTipoCob = StringResources.GetCachedString(1276651315)
                End If
        End Select

        ' Acceptance is always the same literal here; p_Aceite does not change it.
        strAceite = StringResources.GetCachedString(1276989734)
        ' Discount and rebate amounts stay 0, so every layout writes zero amounts in those fields,
        ' and discounts go out only as the rate and date fields.
        ValorDesconto = 0
        ValorAbatimento = 0
        mCNABTipoCampo = p_TipoCampo
        mCNABNumDocto = ImpEsp(ValExStr(CStr(p_NumDocto), True), 15, IEsp.left, 2)

        ' Val gives 0 for blank or non-numeric input, so those inputs, like zero, become 20 zeros.
        ' Otherwise Val drops leading zeros before the handler sees the number ("000123" becomes
        ' "123"), and agency and account go out with their check digits appended.
        If Val(p_NossoNumero) <= 0 Then
            p_NossoNumero = New String("0"c, 20)
        ElseIf mCNABBanco = DocumentKind.BRA Then
            ' For BRA, three literal substrings are removed from the handler's result instead of
            ' keeping only digits, so characters outside those three stay in.
            p_NossoNumero = Replace(Replace(Replace(FormataNossoNumero(CStr(Val(p_NossoNumero)), CShort(Val(strTipoCob)), p_RegistraNumero, p_Carteira, mCNABNumAgencia & mCNABDacAgencia, mCNABNumConta & mCNABDacAgCo, p_NumDocto),
                                                    StringResources.GetCachedString(1276641573), String.Empty),
                                            StringResources.GetCachedString(1276685616), String.Empty),
                                    StringResources.GetCachedString(1276641373), String.Empty)
        Else
            ' Every other bank keeps only the digits of the handler's formatted result.
            p_NossoNumero = So_Numeros(FormataNossoNumero(CStr(Val(p_NossoNumero)), CShort(Val(strTipoCob)), p_RegistraNumero, p_Carteira, mCNABNumAgencia & mCNABDacAgencia, mCNABNumConta & mCNABDacAgCo, p_NumDocto), False)
        End If

        ' Default species is the enum's numeric value in 2 positions; BB and any bank not listed
        ' below keep it, and BRA and the special ITA carteira replace it later.
        strEspecie = ImpZeros(CStr(CInt(mCNABEspecie)), 2, False, True, False)
        Select Case mCNABBanco
            Case DocumentKind.SAFRA
                Select Case mCNABEspecie
                    Case DocumentCode.Check
                        strEspecie = StringResources.GetCachedString(1277098563)
                    Case DocumentCode.CondoFee, DocumentCode.Installment
                        strEspecie = StringResources.GetCachedString(1275688769)
                    Case DocumentCode.ServiceBill
                        strEspecie = StringResources.GetCachedString(1275688796)
                    Case DocumentCode.Receipt
                        strEspecie = StringResources.GetCachedString(1275688782)
                    Case DocumentCode.PromissoryNote
                        strEspecie = StringResources.GetCachedString(1277098514)
                    Case Else
                        strEspecie = StringResources.GetCachedString(1276966439)
                End Select
            Case DocumentKind.BRS
                ' BRS changes the species only for registered carteiras; any other carteira keeps
                ' the numeric default.
                If mCNABTipoCarteira = ColumnSpec.Registered Then
                    strEspecie = StringResources.GetCachedString(1275688819)
                End If
            ' SAN and ITA map each DocumentCode to a literal and send unmapped codes to a common
            ' fallback literal; the two tables give different literals for several of the same
            ' codes.
            Case DocumentKind.SAN
                Select Case mCNABEspecie
                    Case DocumentCode.MerchantInvoice
                        strEspecie = StringResources.GetCachedString(1276966439)
                    Case DocumentCode.PromissoryNote
                        strEspecie = StringResources.GetCachedString(1277098514)
                    Case DocumentCode.InsuranceNote
                        strEspecie = StringResources.GetCachedString(1277098514)
                    Case DocumentCode.Receipt
                        strEspecie = StringResources.GetCachedString(1275691935)
                    Case DocumentCode.ServiceReceipt
                        strEspecie = StringResources.GetCachedString(1275691935)
                    Case DocumentCode.Contract
                        strEspecie = StringResources.GetCachedString(1277098514)
                    Case DocumentCode.CoInsurance
                        strEspecie = StringResources.GetCachedString(1275688791)
                    Case DocumentCode.ServiceInvoice
                        strEspecie = StringResources.GetCachedString(1276966439)
                    Case DocumentCode.BillOfExchange
                        strEspecie = StringResources.GetCachedString(1276966439)
                    Case DocumentCode.DebitNote
                        strEspecie = StringResources.GetCachedString(1276966439)
                    Case DocumentCode.DebtDocument
                        strEspecie = StringResources.GetCachedString(1276966439)
                    Case DocumentCode.Check
                        strEspecie = StringResources.GetCachedString(1277098563)
                    Case DocumentCode.Warrant
                        strEspecie = StringResources.GetCachedString(1277098563)
                    Case DocumentCode.RuralNote
                        strEspecie = StringResources.GetCachedString(1277098514)
                    Case DocumentCode.SchoolFee
                        strEspecie = StringResources.GetCachedString(1275691935)
                    Case DocumentCode.CondoFee
                        strEspecie = StringResources.GetCachedString(1275688769)
                    Case DocumentCode.ServiceBill
                        strEspecie = StringResources.GetCachedString(1275688782)
                    Case DocumentCode.CreditNote
                        strEspecie = StringResources.GetCachedString(1277098514)
                    Case DocumentCode.Lease
                        strEspecie = StringResources.GetCachedString(1277098514)
                    Case DocumentCode.Installment
                        strEspecie = StringResources.GetCachedString(1275688769)
                    Case DocumentCode.Voucher
                        strEspecie = StringResources.GetCachedString(1276966439)
                    Case DocumentCode.Other
                        strEspecie = StringResources.GetCachedString(1276966439)
                    Case Else
                        strEspecie = StringResources.GetCachedString(1276966439)
                End Select
            Case DocumentKind.ITA
                Select Case mCNABEspecie
                    Case DocumentCode.MerchantInvoice
                        strEspecie = StringResources.GetCachedString(1276966439)
                    Case DocumentCode.PromissoryNote
                        strEspecie = StringResources.GetCachedString(1277098514)
                    Case DocumentCode.InsuranceNote
                        strEspecie = StringResources.GetCachedString(1277098514)
                    Case DocumentCode.Receipt
                        strEspecie = StringResources.GetCachedString(1276382005)
                    Case DocumentCode.ServiceReceipt
                        strEspecie = StringResources.GetCachedString(1276382005)
                    Case DocumentCode.Contract
                        strEspecie = StringResources.GetCachedString(1277098514)
                    Case DocumentCode.CoInsurance
                        strEspecie = StringResources.GetCachedString(1275688824)
                    Case DocumentCode.ServiceInvoice
                        strEspecie = StringResources.GetCachedString(1276963297)
                    Case DocumentCode.BillOfExchange
                        strEspecie = StringResources.GetCachedString(1276963297)
                    Case DocumentCode.DebitNote
                        strEspecie = StringResources.GetCachedString(1276963297)
                    Case DocumentCode.DebtDocument
                        strEspecie = StringResources.GetCachedString(1276963297)
                    Case DocumentCode.Check
                        strEspecie = StringResources.GetCachedString(1277098563)
                    Case DocumentCode.Warrant
                        strEspecie = StringResources.GetCachedString(1277098563)
                    Case DocumentCode.RuralNote
                        strEspecie = StringResources.GetCachedString(1277098514)
                    Case DocumentCode.SchoolFee
                        strEspecie = StringResources.GetCachedString(1276382005)
                    Case DocumentCode.CondoFee
                        strEspecie = StringResources.GetCachedString(1275688769)
                    Case DocumentCode.ServiceBill
                        strEspecie = StringResources.GetCachedString(1275688782)
                    Case DocumentCode.CreditNote
                        strEspecie = StringResources.GetCachedString(1277098514)
                    Case DocumentCode.Lease
                        strEspecie = StringResources.GetCachedString(1276963297)
                    Case DocumentCode.Installment
                        strEspecie = StringResources.GetCachedString(1275688791)
                    Case DocumentCode.Voucher
                        strEspecie = StringResources.GetCachedString(1275688796)
                    Case DocumentCode.Other
                        strEspecie = StringResources.GetCachedString(1276966439)
                    Case Else
                        strEspecie = StringResources.GetCachedString(1276966439)
                End Select
        End Select

        ' The two instruction codes depend on the bank: SAN and the default use protest and
        ' interest exemption, and SAFRA uses discount, interest rate and protest. BRA replaces
        ' both further down.
        If mCNABBanco = DocumentKind.SAN Then
            If mCNABTipoProtesto = GroupCode.NoProtest Then
                strInstr1 = StringResources.GetCachedString(1275688791)
            Else
                strInstr1 = StringResources.GetCachedString(1275691935)
            End If
            If mCNABTipoMoraJuros = InterestMode.Exempt Then
                strInstr2 = StringResources.GetCachedString(1276382005)
            Else
                strInstr2 = StringResources.GetCachedString(1276676991)
            End If
        ElseIf mCNABBanco = DocumentKind.SAFRA Then
            ' For SAFRA, any discount type other than None wins over the interest rate when
            ' choosing the first instruction.
            If mCNABTipoDesconto = CalcKind.None Then
                If mCNABTaxaJuros <= 0 Then
                    strInstr1 = StringResources.GetCachedString(1276382005)
                Else
                    strInstr1 = StringResources.GetCachedString(1277098514)
                End If
            Else
                strInstr1 = StringResources.GetCachedString(1276963171)
            End If
            If mCNABTipoProtesto = GroupCode.NoProtest Then
                strInstr2 = StringResources.GetCachedString(1277098514)
            Else
                strInstr2 = StringResources.GetCachedString(1276962854)
            End If
        Else
            If mCNABTipoProtesto = GroupCode.NoProtest Then
                strInstr1 = StringResources.GetCachedString(1276962854)
            Else
                strInstr1 = StringResources.GetCachedString(1275688824)
            End If
            If mCNABTipoMoraJuros = InterestMode.Exempt Then
                strInstr2 = StringResources.GetCachedString(1275692004)
            Else
                strInstr2 = StringResources.GetCachedString(1275692013)
            End If
        End If

        ' ITA drops the last character of the title number, or uses 8 zeros if the formatting left
        ' it blank; this runs before both the ITA and the default layouts read it.
        If mCNABBanco = DocumentKind.ITA Then
            If Trim(p_NossoNumero) = String.Empty Then
                p_NossoNumero = New String("0"c, 8)
            Else
                p_NossoNumero = Left(p_NossoNumero, Len(p_NossoNumero) - 1)
            End If
        End If

        ' Starts as the raw rate, so a rate of zero or below, or a mode other than the two percent
        ' modes, is written as it is.
        ValorJuros = mCNABTaxaJuros
        If mCNABTaxaJuros > 0 Then
            If mCNABTipoMoraJuros = InterestMode.DailyPercent Then
                ValorJuros = CalculaPercentual(p_Valor, mCNABTaxaJuros, False, False)
            ElseIf mCNABTipoMoraJuros = InterestMode.MonthlyPercent Then
                ' Monthly mode divides CalculaPercentual's result by 30 and rounds to 3 places: a
                ' result of 6.00 gives 0.2 per day, rounded to 2 places again when written.
                ValorJuros = Math.Round(CalculaPercentual(p_Valor, mCNABTaxaJuros, False, False) / 30, 3)
            End If
        End If

        If mCNABPercMulta > 0 Then
            ValorMulta = CalculaPercentual(p_Valor, mCNABPercMulta, False, False)
        End If

        ' The special ITA carteira has its own layout with a fixed species; the company document
        ' type depends on whether a session field reads as 1, and the company document goes in 14
        ' positions.
        If mCNABBanco = DocumentKind.ITA And p_Carteira = StringResources.GetCachedString(1275691522) Then
            strEspecie = StringResources.GetCachedString(1277098514)
            strLinha = StringResources.GetCachedString(1276651315) &
                If(Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276682126))) = 1, StringResources.GetCachedString(1277098514), StringResources.GetCachedString(1277098563)) &
                ImpZeros(So_Numeros(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439)), False), 14, False, True, False) &
                ImpZeros(mCNABNumAgencia, 4, False, True, False) &
                StringResources.GetCachedString(1276676991) &
                ImpZeros(mCNABNumConta, 5, False, True, False) &
                ImpEsp(mCNABDacAgCo, 1, IEsp.left, 2) &
                Space(8) &
                ImpEsp(ValExStr(CStr(p_NumDocto), True), 25, IEsp.left, 2) &
                ImpZeros(p_NossoNumero, 8, False, True, False) &
                Space(13) &
                ImpZeros(CStr(CInt(Val(p_Carteira))), 3, False, True, False) &
                Space(21) &
                StringResources.GetCachedString(1276679358) &
                ImpZeros(CStr(CInt(p_TipoCampo)), 2, False, True, False) &
                ImpEsp(ValExStr(CStr(p_NumDocto), True), 10, IEsp.left, 2) &
                FieldFormatter.FormatDate(p_DataVcto) &
                FieldFormatter.FormatNumberField(p_Valor, 11, 2, True) &
                StringResources.GetCachedString(1275691921) &
                New String("0"c, 5) &
                ImpZeros(strEspecie, 2, False, True, False) &
                ImpEsp(strAceite, 1, IEsp.left, 2) &
                FieldFormatter.FormatDate(p_DataEmissao) &
                ImpEsp(strInstr1, 2, IEsp.left, 2) &
                Space(2) &
                FieldFormatter.FormatDate(Today) &
                Space(52) &
                If(p_PessoaJuridica, StringResources.GetCachedString(1277098514), StringResources.GetCachedString(1277098563)) &
                ImpZeros(So_Numeros(p_InscrSacado, False), 14, False, True, False) &
                ImpEsp(LimpaTexto(p_NomeSacado), 30, IEsp.left, 2) &
                Space(10) &
                ImpEsp(LimpaTexto(p_EnderecoSacado), 40, IEsp.left, 2) &
                ImpEsp(LimpaTexto(p_BairroSacado), 12, IEsp.left, 2) &
                ImpZeros(So_Numeros(Formata_CEP(p_CEPSacado, False), False), 8, False, True, False) &
                ImpEsp(LimpaTexto(p_CidadeSacado), 15, IEsp.left, 2) &
                UCase(ImpEsp(LimpaTexto(p_UFSacado), 2, IEsp.left, 2)) &
                ImpEsp(LimpaTexto(p_NomeSacador), 30, IEsp.left, 2) &
                Space(10) &
                ImpZeros(CStr(If(mCNABTipoProtesto <> GroupCode.NoProtest, mCNABDiasProtesto, 0)), 2, False, True, False) &
                Space(1) &
                ImpZeros(CStr(mCNABNumSeq), 6, False, True, False)
        ElseIf mCNABBanco = DocumentKind.BRA Then
            ' BRA fixes the species and replaces both instructions: without protest, both get the
            ' same literal; with protest, the second carries the protest days in two positions.
            strEspecie = StringResources.GetCachedString(1277098514)
            If mCNABTipoProtesto = GroupCode.NoProtest Then
                strInstr1 = StringResources.GetCachedString(1276676991)
                strInstr2 = StringResources.GetCachedString(1276676991)
            Else
                strInstr1 = StringResources.GetCachedString(1275691935)
                strInstr2 = ImpZeros(CStr(CInt(mCNABDiasProtesto)), 2, False, True, False)
            End If
            ' The title number is split into a body of up to 11 characters and one digit:
            ' "123456789012" gives body "12345678901" and digit "2". The fine date is a literal
            ' only when fine days and fine value are both 0.
            strLinha = StringResources.GetCachedString(1276651315) &
                New String("0"c, 5) &
                StringResources.GetCachedString(1276644595) &
                New String("0"c, 5) &
                New String("0"c, 7) &
                StringResources.GetCachedString(1275692026) &
                ImpZeros(CStr(CInt(Val(p_Carteira))), 3, False, True, False) &
                ImpZeros(mCNABNumAgencia, 5, False, True, False) &
                ImpZeros(mCNABNumConta, 7, False, True, False) &
                ImpEsp(mCNABDacConta, 1, IEsp.left, 2) &
                ImpEsp(ValExStr(CStr(p_NumDocto), True), 25, IEsp.left, 2) &
                StringResources.GetCachedString(1276378671) &
                If(mCNABTipoDesconto = CalcKind.Percent, StringResources.GetCachedString(1276649934), StringResources.GetCachedString(1276648305)) &
                Right(FieldFormatter.FormatNumberField(mCNABTaxaDesconto, 4, 2, True), 4) &
                ImpZeros(Right(Left(p_NossoNumero, Len(p_NossoNumero) - 1), 11), 11, False, True, False) &
                ImpEsp(Right(p_NossoNumero, 1), 1, IEsp.left, 2) &
                New String("0"c, 10) &
                CStr(Val(CStr(CInt(mCNABTipoCarteira)))) &
                StringResources.GetCachedString(1276989734) &
                Space(10) &
                StringResources.GetCachedString(1275691971) &
                Space(2) &
                StringResources.GetCachedString(1277098514) &
                ImpEsp(ValExStr(CStr(p_NumDocto), True), 10, IEsp.left, 2) &
                FieldFormatter.FormatDate(p_DataVcto) &
                FieldFormatter.FormatNumberField(p_Valor, 11, 2, True) &
                StringResources.GetCachedString(1276829189) &
                strEspecie &
                StringResources.GetCachedString(1276989734) &
                FieldFormatter.FormatDate(p_DataEmissao) &
                ImpEsp(strInstr1, 2, IEsp.left, 2) &
                ImpEsp(strInstr2, 2, IEsp.left, 2) &
                FieldFormatter.FormatNumberField(Math.Round(ValorJuros, 2), 11, 2, True) &
                If(mCNABDiasMulta = 0 AndAlso ValorMulta = 0, StringResources.GetCachedString(1276829225), FieldFormatter.FormatDate(DateAdd(DateInterval.Day, -mCNABDiasMulta, p_DataVcto))) &
                FieldFormatter.FormatNumberField(ValorMulta, 11, 2, True) &
                FieldFormatter.FormatNumberField(ValorDesconto, 11, 2, True) &
                FieldFormatter.FormatNumberField(ValorAbatimento, 11, 2, True) &
                If(p_PessoaJuridica, StringResources.GetCachedString(1277098514), StringResources.GetCachedString(1277098563)) &
                ImpZeros(So_Numeros(p_InscrSacado, False), 14, False, True, False) &
                ImpEsp(LimpaTexto(p_NomeSacado), 40, IEsp.left, 2) &
                ImpEsp(LimpaTexto(p_EnderecoSacado), 40, IEsp.left, 2) &
                ImpEsp(LimpaTexto(p_ComplementoSacado), 12, IEsp.left, 2) &
                ImpZeros(So_Numeros(Formata_CEP(p_CEPSacado, False), False), 8, False, True, False) &
                ImpEsp(LimpaTexto(p_Mensagem), 60, IEsp.left, 2) &
                ImpZeros(CStr(mCNABNumSeq), 6, False, True, False)
        ElseIf mCNABBanco = DocumentKind.SAN Then
            ' SAN writes 25 spaces, the last 8 characters of the title number, a discount flag
            ' with rate and date (due date plus discount days), and the carteira as unpadded Val
            ' text.
            Dim strBrancos As String = Space(25)
            Dim strZeros As String = StrDup(5, StringResources.GetCachedString(1276648305))
            strLinha = StringResources.GetCachedString(1276651315) &
                If(Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276682126))) = 1, StringResources.GetCachedString(1277098514), StringResources.GetCachedString(1277098563)) &
                ImpZeros(So_Numeros(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439)), False), 14, False, True, False) &
                ImpZeros(mCNABCodTransmissao, 20, False, True, False) &
                ImpEsp(strBrancos, 25, IEsp.left, 2) &
                ImpZeros(Right(p_NossoNumero, 8), 8, False, True, False) &
                StringResources.GetCachedString(1275691976) &
                If(mCNABTipoDesconto = CalcKind.None, StringResources.GetCachedString(1276648305), StringResources.GetCachedString(1276963833)) &
                FieldFormatter.FormatNumberField(Math.Round(mCNABTaxaDesconto, 2), 2, 2, True) &
                StringResources.GetCachedString(1276676991) &
                FieldFormatter.FormatNumberField(0, 11, 2, True) &
                Space(4) &
                If(mCNABTipoDesconto = CalcKind.None, StringResources.GetCachedString(1276829225), FieldFormatter.FormatDate(DateAdd(DateInterval.Day, mCNABDiasDesconto, mCNABDataVcto))) &
                CStr(Val(p_Carteira)) &
                StringResources.GetCachedString(1277098514) &
                ImpEsp(ValExStr(CStr(p_NumDocto), True), 10, IEsp.left, 2) &
                FieldFormatter.FormatDate(p_DataVcto) &
                FieldFormatter.FormatNumberField(p_Valor, 11, 2, True) &
                StringResources.GetCachedString(1275691947) &
                strZeros &
                ImpZeros(strEspecie, 2, False, True, False) &
                StringResources.GetCachedString(1276989734) &
                FieldFormatter.FormatDate(p_DataEmissao) &
                ImpEsp(strInstr1, 2, IEsp.left, 2) &
                ImpEsp(strInstr2, 2, IEsp.left, 2) &
                FieldFormatter.FormatNumberField(Math.Round(ValorJuros, 2), 11, 2, True) &
                FieldFormatter.FormatDate(DateAdd(DateInterval.Day, -mCNABDiasMulta, p_DataVcto)) &
                FieldFormatter.FormatNumberField(ValorMulta, 11, 2, True) &
                FieldFormatter.FormatNumberField(ValorDesconto, 11, 2, True) &
                FieldFormatter.FormatNumberField(ValorAbatimento, 11, 2, True) &
                If(p_PessoaJuridica, StringResources.GetCachedString(1277098514), StringResources.GetCachedString(1277098563)) &
                ImpZeros(So_Numeros(p_InscrSacado, False), 14, False, True, False) &
                ImpEsp(LimpaTexto(p_NomeSacado), 40, IEsp.left, 2) &
                ImpEsp(LimpaTexto(p_EnderecoSacado), 40, IEsp.left, 2) &
                ImpEsp(LimpaTexto(p_BairroSacado), 12, IEsp.left, 2) &
                ImpZeros(So_Numeros(Formata_CEP(p_CEPSacado, False), False), 8, False, True, False) &
                ImpEsp(LimpaTexto(p_CidadeSacado), 15, IEsp.left, 2) &
                UCase(ImpEsp(LimpaTexto(p_UFSacado), 2, IEsp.left, 2)) &
                ImpEsp(LimpaTexto(p_NomeSacador), 30, IEsp.left, 2) &
                StringResources.GetCachedString(1276644595) &
                UCase(Left(mCNABCodMoeda, 3)) &
                Space(6) &
                ImpZeros(CStr(If(mCNABTipoProtesto <> GroupCode.NoProtest, mCNABDiasProtesto, 0)), 2, False, True, False) &
                Space(1) &
                ImpZeros(CStr(mCNABNumSeq), 6, False, True, False)
        ElseIf mCNABBanco = DocumentKind.SAFRA Then
            ' SAFRA writes the fine date as a literal when there is no positive fine value, even
            ' if fine days are set.
            Dim strZero As String = StringResources.GetCachedString(1276676991)
            Dim strUm As String = StringResources.GetCachedString(1276644595)
            strDataMulta = FieldFormatter.FormatDate(DateAdd(DateInterval.Day, -mCNABDiasMulta, p_DataVcto))
            If ValorMulta <= 0 Then
                strDataMulta = StringResources.GetCachedString(1276829225)
            End If
            strDesconto = String.Empty
            ' With no discount type or a rate of zero or below, the 13-position discount block is
            ' filled by ImpZeros from an empty string; otherwise it holds the date, the 2-position
            ' rate and a literal.
            If mCNABTipoDesconto = CalcKind.None OrElse mCNABTaxaDesconto <= 0 Then
                strDesconto = ImpZeros(String.Empty, 13, False, True, False)
            Else
                strDesconto = FieldFormatter.FormatDate(DateAdd(DateInterval.Day, mCNABDiasDesconto, mCNABDataVcto)) &
                              FieldFormatter.FormatNumberField(mCNABTaxaDesconto, 2, 2, True) &
                              StringResources.GetCachedString(1276378671)
            End If
            strLinha = StringResources.GetCachedString(1276651315) &
                If(Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276682126))) = 1, StringResources.GetCachedString(1277098514), StringResources.GetCachedString(1277098563)) &
                ImpZeros(So_Numeros(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439)), False), 14, False, True, False) &
                ImpZeros(mCNABNumAgencia, 5, False, True, False) &
                ImpZeros(mCNABNumConta, 9, False, True, False) &
                Space(6) &
                ImpEsp(ValExStr(CStr(p_NumDocto), True), 25, IEsp.left, 2) &
                ImpZeros(p_NossoNumero, 9, False, True, False) &
                New String(" "c, 30) &
                StringResources.GetCachedString(1276648305) &
                strZero &
                ImpEsp(strUm, 1, IEsp.left, 2) &
                ImpZeros(CStr(If(mCNABTipoProtesto <> GroupCode.NoProtest, mCNABDiasProtesto, 0)), 2, False, True, False) &
                ImpZeros(strTipoCob, 1, False, True, False) &
                StringResources.GetCachedString(1277098514) &
                ImpEsp(ValExStr(CStr(p_NumDocto), True), 10, IEsp.left, 2) &
                FieldFormatter.FormatDate(p_DataVcto) &
                FieldFormatter.FormatNumberField(p_Valor, 11, 2, True) &
                StringResources.GetCachedString(1275691994) &
                ImpZeros(mCNABNumAgencia, 5, False, True, False) &
                ImpZeros(strEspecie, 2, False, True, False) &
                ImpEsp(strAceite, 1, IEsp.left, 2) &
                FieldFormatter.FormatDate(p_DataEmissao) &
                ImpEsp(strInstr1, 2, IEsp.left, 2) &
                ImpEsp(strInstr2, 2, IEsp.left, 2) &
                FieldFormatter.FormatNumberField(Math.Round(ValorJuros, 2), 11, 2, True) &
                strDataMulta &
                FieldFormatter.FormatNumberField(ValorMulta, 11, 2, True) &
                FieldFormatter.FormatNumberField(ValorDesconto, 11, 2, True) &
                strDesconto &
                If(p_PessoaJuridica, StringResources.GetCachedString(1277098514), StringResources.GetCachedString(1277098563)) &
                ImpZeros(So_Numeros(p_InscrSacado, False), 14, False, True, False) &
                ImpEsp(LimpaTexto(p_NomeSacado), 40, IEsp.left, 2) &
                ImpEsp(LimpaTexto(p_EnderecoSacado), 40, IEsp.left, 2) &
                ImpEsp(LimpaTexto(p_BairroSacado), 11, IEsp.left, 2) &
                Space(1) &
                ImpZeros(So_Numeros(Formata_CEP(p_CEPSacado, False), False), 8, False, True, False) &
                ImpEsp(LimpaTexto(p_CidadeSacado), 15, IEsp.left, 2) &
                UCase(ImpEsp(LimpaTexto(p_UFSacado), 2, IEsp.left, 2)) &
                ImpEsp(LimpaTexto(p_NomeSacador), 30, IEsp.left, 2) &
                Space(7) &
                StringResources.GetCachedString(1275691994) &
                ImpZeros(CStr(mCNABNumSeqArq), 3, False, True, False) &
                ImpZeros(CStr(mCNABNumSeq), 6, False, True, False)
        Else
            ' Default layout for any bank not handled above, BB and BRS included. It is the only
            ' one to write the interest start date, due date plus mCNABDiasJuros, and only when
            ' the interest value is positive.
            strLinha = StringResources.GetCachedString(1276651315) &
                If(Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276682126))) = 1, StringResources.GetCachedString(1277098514), StringResources.GetCachedString(1277098563)) &
                ImpZeros(So_Numeros(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439)), False), 14, False, True, False) &
                ImpZeros(mCNABNumAgencia, 4, False, True, False) &
                StringResources.GetCachedString(1276676991) &
                ImpZeros(mCNABNumConta, 5, False, True, False) &
                ImpEsp(mCNABDacAgCo, 1, IEsp.left, 2) &
                Space(4) &
                StringResources.GetCachedString(1276676932) &
                ImpEsp(ValExStr(CStr(p_NumDocto), True), 25, IEsp.left, 2) &
                ImpZeros(p_NossoNumero, 8, False, True, False) &
                New String("0"c, 13) &
                ImpZeros(CStr(CInt(Val(p_Carteira))), 3, False, True, False) &
                Space(21) &
                StringResources.GetCachedString(1276381367) &
                ImpZeros(CStr(CInt(p_TipoCampo)), 2, False, True, False) &
                ImpEsp(ValExStr(CStr(p_NumDocto), True), 10, IEsp.left, 2) &
                FieldFormatter.FormatDate(p_DataVcto) &
                FieldFormatter.FormatNumberField(p_Valor, 11, 2, True) &
                StringResources.GetCachedString(1275691921) &
                New String("0"c, 5) &
                ImpZeros(strEspecie, 2, False, True, False) &
                ImpEsp(strAceite, 1, IEsp.left, 2) &
                FieldFormatter.FormatDate(p_DataEmissao) &
                ImpEsp(strInstr1, 2, IEsp.left, 2) &
                ImpEsp(strInstr2, 2, IEsp.left, 2) &
                FieldFormatter.FormatNumberField(Math.Round(ValorJuros, 2), 11, 2, True) &
                FieldFormatter.FormatDate(DateAdd(DateInterval.Day, -mCNABDiasMulta, p_DataVcto)) &
                FieldFormatter.FormatNumberField(ValorMulta, 11, 2, True) &
                FieldFormatter.FormatNumberField(ValorDesconto, 11, 2, True) &
                FieldFormatter.FormatNumberField(ValorAbatimento, 11, 2, True) &
                If(p_PessoaJuridica, StringResources.GetCachedString(1277098514), StringResources.GetCachedString(1277098563)) &
                ImpZeros(So_Numeros(p_InscrSacado, False), 14, False, True, False) &
                ImpEsp(LimpaTexto(p_NomeSacado), 30, IEsp.left, 2) &
                Space(10) &
                ImpEsp(LimpaTexto(p_EnderecoSacado), 40, IEsp.left, 2) &
                ImpEsp(LimpaTexto(p_BairroSacado), 12, IEsp.left, 2) &
                ImpZeros(So_Numeros(Formata_CEP(p_CEPSacado, False), False), 8, False, True, False) &
                ImpEsp(LimpaTexto(p_CidadeSacado), 15, IEsp.left, 2) &
                UCase(ImpEsp(LimpaTexto(p_UFSacado), 2, IEsp.left, 2)) &
                ImpEsp(LimpaTexto(p_NomeSacador), 30, IEsp.left, 2) &
                Space(4) &
                If(ValorJuros > 0, FieldFormatter.FormatDate(DateAdd(DateInterval.Day, mCNABDiasJuros, p_DataVcto)), StringResources.GetCachedString(1276829225)) &
                ImpZeros(CStr(If(mCNABTipoProtesto <> GroupCode.NoProtest, mCNABDiasProtesto, 0)), 2, False, True, False) &
                Space(1) &
                ImpZeros(CStr(mCNABNumSeq), 6, False, True, False)
        End If

        ' Added before writing, and counted for every bank, though only the SAN and SAFRA footers
        ' print the total.
        mCNABValorTotal += p_Valor
        GravaArquivo(strLinha, True)
    End Sub

    ''' <summary>
    ''' Writes an optional extra record after a detail. SAN, BRA and SAFRA write nothing. For every
    ''' other bank a line is written only when there is a full drawer or a non-blank message, and
    ''' that line takes a sequence number like any other record.
    ''' </summary>
    Public Sub WriteRemark(ByVal p_Mensagem As String, ByVal p_PessoaJuridica As Boolean,
                           ByVal p_InscrSacador As String, ByVal p_NomeSacador As String,
                           ByVal p_Endereco As String, ByVal p_Bairro As String,
                           ByVal p_CEP As String, ByVal p_Cidade As String,
                           ByVal p_UF As String)
        Select Case mCNABBanco
            Case DocumentKind.SAN
            Case DocumentKind.BRA
            Case DocumentKind.SAFRA
            Case Else
                ' A drawer counts only when both document and name are non-blank, the same rule
                ' WriteDetail applies.
                Dim TemSacador As Boolean = Trim(p_InscrSacador) <> String.Empty And Trim(p_NomeSacador) <> String.Empty
                If Not TemSacador Then
                    p_InscrSacador = String.Empty
                    p_NomeSacador = String.Empty
                End If
                ' Equivalent to TemSacador Or a non-blank message: nothing is written only when
                ' both are missing.
                If Not (Not TemSacador And Trim(p_Mensagem) = String.Empty) Then
                    ' The message fills 120 positions without LimpaTexto, unlike the address
                    ' fields; the drawer type is one of two literals by person kind, or a third
                    ' literal when there is no drawer.
                    GravaArquivo(StringResources.GetCachedString(1276963634) &
                                 ImpEsp(p_Mensagem, 120, IEsp.left, 2) &
                                 ImpEsp(If(TemSacador, If(p_PessoaJuridica, StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276649934)), StringResources.GetCachedString(1276648305)), 2, IEsp.left, 2) &
                                 ImpZeros(So_Numeros(p_InscrSacador, False), 14, False, True, False) &
                                 ImpEsp(LimpaTexto(p_Endereco), 40, IEsp.left, 2) &
                                 ImpEsp(LimpaTexto(p_Bairro), 12, IEsp.left, 2) &
                                 ImpZeros(So_Numeros(Formata_CEP(p_CEP, False), False), 8, False, True, False) &
                                 ImpEsp(LimpaTexto(p_Cidade), 15, IEsp.left, 2) &
                                 UCase(ImpEsp(LimpaTexto(p_UF), 2, IEsp.left, 2)) &
                                 Space(180) &
                                 ImpZeros(CStr(mCNABNumSeq), 6, False, True, False), True)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Writes the trailer for the current file and must come after the last detail and before
    ''' CloseFile; mCNABNumSeq here equals the trailer's own line number, so it is also the total
    ''' record count.
    ''' </summary>
    Public Sub WriteFooter()
        If mCNABBanco = DocumentKind.SAN Then
            ' SAN writes the record count twice, once near the start and once as the sequence:
            ' header plus 3 details gives 000005 in both places, with the details' total in
            ' between.
            GravaArquivo(StringResources.GetCachedString(1276963011) &
                         ImpZeros(CStr(mCNABNumSeq), 6, False, True, False) &
                         FieldFormatter.FormatNumberField(mCNABValorTotal, 11, 2, True) &
                         StrDup(374, StringResources.GetCachedString(1276648305)) &
                         ImpZeros(CStr(mCNABNumSeq), 6, False, True, False), True)
        ElseIf mCNABBanco = DocumentKind.SAFRA Then
            ' Subtracts header and trailer from the sequence: header plus 3 details leaves
            ' mCNABNumSeq at 5, giving 3 titles. The count is exact because SAFRA never writes
            ' remark records.
            Dim QtdTitulos As Integer = mCNABNumSeq - 2
            GravaArquivo(StringResources.GetCachedString(1276963011) &
                         Space(367) &
                         ImpZeros(CStr(QtdTitulos), 8, False, True, False) &
                         FieldFormatter.FormatNumberField(mCNABValorTotal, 13, 2, True) &
                         ImpZeros(CStr(mCNABNumSeqArq), 3, False, True, False) &
                         ImpZeros(CStr(mCNABNumSeq), 6, False, True, False), True)
        Else
            ' Other banks write only the record count, after 393 spaces.
            GravaArquivo(StringResources.GetCachedString(1276963011) &
                         Space(393) &
                         ImpZeros(CStr(mCNABNumSeq), 6, False, True, False), True)
        End If
    End Sub

#End Region

#Region " Leitura "

    ''' <summary>
    ''' Returns Nothing after a message when the file is missing, empty or fails IsValidFile;
    ''' otherwise returns one Person per detail record, possibly none. The first pass adds text from
    ''' matching lines to p_MsgErro. The second pass decodes detail records at fixed 1-based
    ''' positions, raising FieldSplit for each.
    ''' </summary>
    Public Function ImportFile(ByVal p_NumConta As Integer,
                               ByVal p_ArqRet As String,
                               ByRef p_MsgErro As String,
                               ByVal p_Tp_bco As Short,
                               ByVal p_NomeBanco As String) As List(Of Person)

        Dim Linha As String = String.Empty
        Dim StrCodProprio As String = String.Empty
        Dim StrErros As String = String.Empty
        Dim StrCodEmpresa As String = String.Empty
        Dim StrAux As String = String.Empty
        Dim StrNumTitulo As String = String.Empty
        Dim StrCodConvenio As String = String.Empty

        ' checar o arq de retorno
        If Not ArquivoExiste(p_ArqRet, False) Then
            MsgBox(StringResources.GetCachedString(1275688178), MsgBoxStyle.Exclamation, String.Empty)
            Return Nothing
        End If

        ' A zero-length file gets the same message as a missing one.
        If FileLen(p_ArqRet) <= 0 Then
            MsgBox(StringResources.GetCachedString(1275688178), MsgBoxStyle.Exclamation, String.Empty)
            Return Nothing
        End If

        ' Rejects a file whose second line does not carry the session company's document or whose
        ' first line is wrong; the message includes p_NomeBanco.
        If Not Me.IsValidFile(p_ArqRet) Then
            MsgBox(StringResources.GetCachedString(1275687972) & p_NomeBanco & StringResources.GetCachedString(1275687957), MsgBoxStyle.Exclamation, String.Empty)
            Return Nothing
        End If

        Dim CodOcorrencia, NumArq As Short
        Dim TemRegistro As Boolean
        Dim ListaRet As New List(Of Person)

        ' Mostrar progresso
        AppSession.ProgressPopup.Show(CInt(FileLen(p_ArqRet)), String.Empty, String.Empty, True, True)

        NumArq = CShort(FreeFile())
        FileOpen(NumArq, p_ArqRet, OpenMode.Input)

        Dim objRet As Person
        While Not EOF(NumArq)
            Linha = LineInput(NumArq)
            ' Only lines starting with a literal prefix are used, and the prefix length is itself
            ' read from a cached string. The prefix character is then cut and the line padded to
            ' 400 so the fixed Mid positions stay inside it.
            If Left(Linha, CInt(StringResources.GetCachedString(1276651315))) = StringResources.GetCachedString(1276649005) Then
                Linha = Right(Linha, Len(Linha) - 1)
                Linha = ImpEsp(Linha, 400, IEsp.left, 2)
                StrAux = Mid(Linha, 95, 6)
                Dim DataAux As Date = FieldFormatter.ParseDate(StrAux)
                ' Dates before 1/1/1753, including unparsable ones if ParseDate returns an earlier
                ' date, are raised to that floor; the occurrence and credit dates below use the
                ' same floor.
                If DataAux < #1/1/1753# Then
                    DataAux = #1/1/1753#
                End If
                Dim StrComplemento As String = String.Empty
                ' Each matching line adds the text at 80-94, the date, and the text at 47-76 to
                ' p_MsgErro in proper case; the ByRef text keeps whatever the caller passed in
                ' front.
                p_MsgErro = p_MsgErro & StrConv(Trim(Mid(Linha, 80, 15)) & StringResources.GetCachedString(1275688036) &
                                                Formata_Data(DataAux, CType(3, FormatoDatas)) & StringResources.GetCachedString(1276644595) &
                                                StrComplemento & StringResources.GetCachedString(1275688015), VbStrConv.ProperCase, 0) &
                            StringResources.GetCachedString(1275688027) & Trim(Mid(Linha, 47, 30)) & StringResources.GetCachedString(1276644135)
            End If
        End While
        FileClose(NumArq)

        ' The file is opened a second time because the first pass has already reached end of file.
        NumArq = CShort(FreeFile())
        FileOpen(NumArq, p_ArqRet, OpenMode.Input)

        ' Ler linhas do arquivo
        objRet = New Person
        TemRegistro = False
        While Not EOF(NumArq)
            Linha = LineInput(NumArq)

            ' Short lines are padded with spaces to 400 so every Mid and ParseDecimalField
            ' position below reads spaces instead of running past the end.
            If Len(Linha) < 400 Then
                Linha &= Space(400 - Len(Linha))
            End If

            ' The record type is the first character's numeric value; a blank or non-numeric first
            ' character also gives 0 and is read as a header, and types other than 0 and 1 are
            ' skipped.
            Select Case Val(Left(Linha, 1))
                Case 0
                    ' Keeps the convenio from the last header line read; every later FieldSplit
                    ' call gets it.
                    StrCodConvenio = CStr(ValBigInt(Trim(Mid(Linha, 27, 20))))
                Case 1

                    ' Gravar dados do registro anterior
                    If TemRegistro Then
                        ListaRet.Add(objRet)
                        objRet = Nothing
                        objRet = New Person
                    End If

                    ' Occurrence code from positions 109-110; it sets the status flags below and
                    ' selects the description.
                    CodOcorrencia = CShort(Val(Mid(Linha, 109, 2)))

                    objRet.Active = CodOcorrencia = 2
                    ' And binds tighter than Or, so each bank-237 term is a separate alternative:
                    ' code 17 sets both Blocked and Exempt, and code 15 sets Blocked only when
                    ' p_Tp_bco is 237.
                    objRet.Blocked = CodOcorrencia = 6 Or CodOcorrencia = 8 Or CodOcorrencia = 17 Or p_Tp_bco = 237 And CodOcorrencia = 15
                    objRet.Exempt = CodOcorrencia = 9 Or CodOcorrencia = 17 Or CodOcorrencia = 25 Or p_Tp_bco = 237 And CodOcorrencia = 10
                    objRet.Retained = CodOcorrencia = 23 Or CodOcorrencia = 25
                    objRet.Partner = CodOcorrencia = 24 Or p_Tp_bco = 237 And CodOcorrencia = 34

                    If CodOcorrencia = 43 Then
                        objRet.Retained = False
                    End If
                    If CodOcorrencia = 44 Then
                        objRet.Exempt = False
                    End If

                    ' Positions 21-37: Notes is the last 8 characters without the final one, and
                    ' Kind is the final character's value. A field ending in "12345678" gives
                    ' Notes "1234567" and Kind 8.
                    StrAux = Mid(Linha, 21, 17)
                    objRet.Notes = Left(Right(StrAux, 8), 7)
                    objRet.Kind = CInt(Val(Right(StrAux, 1)))

                    ' Disparar o Evento e obter os dados da duplicata
                    StrCodProprio = String.Empty
                    StrCodEmpresa = String.Empty
                    Dim DataOcorrencia, DataCredito As Date
                    ' The handler returns the title's own code and the company code; SetTotal
                    ' receives the own code through ValBigInt, and Remarks keeps the company code.
                    RaiseEvent FieldSplit(Linha, StrCodConvenio, StrCodProprio, StrCodEmpresa)

                    objRet.SetTotal(ValBigInt(StrCodProprio))
                    objRet.Remarks = StrCodEmpresa
                    objRet.Document = String.Empty
                    objRet.Name = String.Empty
                    ' Amounts use 13 positions with 2 decimals, read from fixed columns by
                    ' ParseDecimalField.
                    objRet.Credit = FieldFormatter.ParseDecimalField(Linha, 153, 13, 2)
                    objRet.Score = FieldFormatter.ParseDecimalField(Linha, 176, 13, 2)

                    ' The title number at 117-126 is kept raw for Load; a blank one gives Code 0
                    ' and loads with the floor date.
                    StrAux = Trim(Mid(Linha, 117, 10))
                    StrNumTitulo = StrAux
                    If StrAux = String.Empty Then
                        objRet.Code = 0
                        objRet.Load(p_NumConta, #1/1/1753#, StrNumTitulo)
                    Else
                        ' The last character is matched against a table of cached literals and
                        ' replaced by its paired literal before the numeric conversion; unmatched
                        ' endings stay as they are.
                        Select Case UCase(Right(StrAux, 1))
                            Case StringResources.GetCachedString(1277018721)
                                StrAux = Left(StrAux, Len(StrAux) - 1) & StringResources.GetCachedString(1275688371)
                            Case StringResources.GetCachedString(1276679631)
                                StrAux = Left(StrAux, Len(StrAux) - 1) & StringResources.GetCachedString(1275688377)
                            Case StringResources.GetCachedString(1276871452)
                                StrAux = Left(StrAux, Len(StrAux) - 1) & StringResources.GetCachedString(1275688327)
                            Case StringResources.GetCachedString(1276679358)
                                StrAux = Left(StrAux, Len(StrAux) - 1) & StringResources.GetCachedString(1275688333)
                            Case StringResources.GetCachedString(1276210926)
                                StrAux = Left(StrAux, Len(StrAux) - 1) & StringResources.GetCachedString(1275688347)
                            Case StringResources.GetCachedString(1277005145)
                                StrAux = Left(StrAux, Len(StrAux) - 1) & StringResources.GetCachedString(1275688417)
                            Case StringResources.GetCachedString(1276964303)
                                StrAux = Left(StrAux, Len(StrAux) - 1) & StringResources.GetCachedString(1275688431)
                            Case StringResources.GetCachedString(1276679318)
                                StrAux = Left(StrAux, Len(StrAux) - 1) & StringResources.GetCachedString(1275688437)
                            Case StringResources.GetCachedString(1276381367)
                                StrAux = Left(StrAux, Len(StrAux) - 1) & StringResources.GetCachedString(1275688387)
                            Case StringResources.GetCachedString(1275688363)
                                StrAux = Left(StrAux, Len(StrAux) - 1) & StringResources.GetCachedString(1275688393)
                        End Select

                        objRet.Code = ValEx(StrAux, CType(0, TiposNumerosValEx))
                        ' Converts the code to text, swaps one literal for another, keeps only the
                        ' digits plus whatever the True flag of So_Numeros keeps, swaps back, and
                        ' converts again with ValEx.
                        objRet.Code = ValEx(Replace(So_Numeros(Replace(CStr(objRet.Code), StringResources.GetCachedString(1276644857), StringResources.GetCachedString(1276641573)), True),
                                                    StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276644857)), CType(0, TiposNumerosValEx))

                        ' Positions 147-152 are read as three two-character parts joined by a
                        ' separator literal; text IsDate rejects gives the floor date instead.
                        StrAux = Trim(Mid(Linha, 147, 2)) & StringResources.GetCachedString(1276685616) &
                                 Trim(Mid(Linha, 149, 2)) & StringResources.GetCachedString(1276685616) &
                                 Trim(Mid(Linha, 151, 2))
                        If IsDate(StrAux) Then
                            StrAux = CStr(CDate(StrAux))
                        Else
                            StrAux = CStr(#1/1/1753#)
                        End If
                        objRet.Load(p_NumConta, CDate(StrAux), StrNumTitulo)
                    End If

                    ' The description depends on the occurrence code, the motive code at 319-320
                    ' and p_Tp_bco taken as a DocumentKind; it is stored in Address.
                    objRet.Address = DescricaoOcorrencia(CType(CodOcorrencia, ErrorSource), CShort(Val(Mid(Linha, 319, 2))), CType(p_Tp_bco, DocumentKind))
                    objRet.Phone = String.Empty
                    TemRegistro = True

                    objRet.Limit = FieldFormatter.ParseDecimalField(Linha, 267, 13, 2)
                    objRet.Discount = FieldFormatter.ParseDecimalField(Linha, 241, 13, 2)
                    objRet.Tax = FieldFormatter.ParseDecimalField(Linha, 228, 13, 2)
                    objRet.Rate = FieldFormatter.ParseDecimalField(Linha, 215, 13, 2)
                    objRet.Commission = FieldFormatter.ParseDecimalField(Linha, 254, 13, 2)
                    ' Deposit keeps the value read at position 254 before the adjustment below may
                    ' change Commission.
                    objRet.Deposit = objRet.Commission

                    ' The first test is always true here, because Deposit was just copied from
                    ' Commission. If Credit exceeds Commission and equals Commission + Score -
                    ' Discount - Tax + Limit, Commission becomes Credit. Example: 100 + 5 - 2 - 1
                    ' + 0 = 102, so a Credit of 102 sets Commission to 102 while Deposit stays
                    ' 100.
                    If Math.Round(objRet.Commission, 2) = Math.Round(objRet.Deposit, 2) And
                       Math.Round(objRet.Credit, 2) > Math.Round(objRet.Commission, 2) And
                       Math.Round(objRet.Credit, 2) = Math.Round(objRet.Commission + objRet.Score - objRet.Discount - objRet.Tax + objRet.Limit, 2) Then
                        objRet.Commission = objRet.Credit
                    End If

                    objRet.Surcharge = FieldFormatter.ParseDecimalField(Linha, 189, 13, 2)
                    objRet.Fee = FieldFormatter.ParseDecimalField(Linha, 280, 13, 2)

                    ' Occurrence date from positions 111-116 and credit date from 296-301, each
                    ' raised to the 1753 floor.
                    StrAux = Mid(Linha, 111, 6)
                    DataOcorrencia = FieldFormatter.ParseDate(StrAux)
                    If DataOcorrencia < #1/1/1753# Then
                        DataOcorrencia = #1/1/1753#
                    End If
                    objRet.StartDate = DataOcorrencia

                    StrAux = Mid(Linha, 296, 6)
                    DataCredito = FieldFormatter.ParseDate(StrAux)
                    If DataCredito < #1/1/1753# Then
                        DataCredito = #1/1/1753#
                    End If
                    objRet.EndDate = DataCredito

                    objRet.Phone = String.Empty
                    TemRegistro = True
            End Select

            ' Advances by the padded line length, at least 400 per line, for every record type.
            AppSession.ProgressPopup.Update(Len(Linha), String.Empty, True)
        End While
        FileClose(NumArq)

        ' Adds the last detail, which no later detail line added inside the loop.
        If TemRegistro Then
            ListaRet.Add(objRet)
        End If

        objRet = Nothing

        AppSession.ProgressPopup.Hide(True)

        If Trim(StrErros) <> String.Empty Then
            MsgBox(StrErros, MsgBoxStyle.Exclamation, String.Empty)
            TemRegistro = False
        End If

        Return ListaRet

    End Function

    ''' <summary>
    ''' Returns True only when the file has at least two lines, the first is exactly 400 characters
    ''' after a literal replacement, its first two characters read as 2, and positions 4-17 of the
    ''' second line hold the same digits as the session company document. Any exception is shown,
    ''' and the method returns False.
    ''' </summary>
    Public Function IsValidFile(ByVal p_NomeArquivo As String) As Boolean
        Dim linha1 As String = String.Empty
        Dim linhaControle As String = String.Empty

        Try

            If Not ArquivoExiste(p_NomeArquivo, False) Then
                Return False
            End If

            ' The whole file is read into memory just to check the first two lines.
            Dim TodasAsLinhas As String() = IO.File.ReadAllLines(p_NomeArquivo)

            If TodasAsLinhas Is Nothing OrElse TodasAsLinhas.Count <= 1 Then
                'Arquivo em Branco
                Return False
            End If

            linha1 = TodasAsLinhas(0)
            linhaControle = TodasAsLinhas(1)

            ' A literal substring is replaced before the length check, so the 400-character rule
            ' applies to the line after replacement.
            If linha1.Contains(StringResources.GetCachedString(1275691563)) Then
                linha1 = Replace(linha1, StringResources.GetCachedString(1275691563), StringResources.GetCachedString(1276644595))
            End If

            If linha1 Is Nothing Then linha1 = String.Empty

            If linhaControle.Contains(StringResources.GetCachedString(1275691563)) Then
                linhaControle = Replace(linhaControle, StringResources.GetCachedString(1275691563), StringResources.GetCachedString(1276644595))
            End If

            If linhaControle Is Nothing Then linhaControle = String.Empty

            ' The length is checked before the prefix character is removed, so the prefix counts
            ' toward the 400.
            If linha1.Length <> 400 Then
                'Arquivo Invalido
                Return False
            End If

            ' Removes the same leading prefix that ImportFile's first pass removes, so the
            ' positions below count from the character after it.
            If linha1.StartsWith(StringResources.GetCachedString(1276649005)) Then
                linha1 = Right(linha1, linha1.Length - 1)
            End If

            If linhaControle.StartsWith(StringResources.GetCachedString(1276649005)) Then
                linhaControle = Right(linhaControle, linhaControle.Length - 1)
            End If

            ' So_Numeros is applied to both sides, so punctuation in the session document or the
            ' file does not affect the match.
            Return So_Numeros(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439)), False) = So_Numeros(Mid(linhaControle, 4, 14), False) And
                   Val(Mid(linha1, 1, 2)) = 2

        Catch ex As Exception
            ExibeErros(ex, String.Empty)
            Return False
        End Try

    End Function

#End Region

#Region " Private "

    ''' <summary>
    ''' Removes symbols, then accents, from any free text before it goes into a fixed-width field;
    ''' names, addresses and cities in every layout pass through it.
    ''' </summary>
    Private Function LimpaTexto(ByVal p_Texto As String) As String
        Return Tira_Acentos(Tira_Simbolos(p_Texto, False, False, True, String.Empty, False, False, True, False))
    End Function

    ''' <summary>
    ''' Turns a return occurrence and motive into text. Only the three rejection occurrences look up
    ''' a motive table, one for BRA and one for every other bank. Any other occurrence, any unlisted
    ''' motive and the BRA motives listed in the first Case get a generic text: a literal, the
    ''' occurrence number and the motive when it is above 0.
    ''' </summary>
    Private Shared Function DescricaoOcorrencia(ByVal p_Ocorrencia As ErrorSource, ByVal p_Motivo As Short, ByVal p_Banco As DocumentKind) As String
        Dim Descricao As String = String.Empty

        If p_Ocorrencia = ErrorSource.ChangeRejected Or p_Ocorrencia = ErrorSource.InstructionRejected Or p_Ocorrencia = ErrorSource.EntryRejected Then
            If p_Banco = DocumentKind.BRA Then
                Select Case p_Motivo
                    ' These BRA motives are listed with no text on purpose, so they reach the
                    ' generic fallback with their numbers.
                    Case 6, 11, 12, 14, 15, 17, 19, 23, 25, 26, 27, 39, 40, 41, 42, 43, 49, 64, 67
                    Case 2
                        Descricao = StringResources.GetCachedString(1275691808)
                    Case 3
                        Descricao = StringResources.GetCachedString(1275691794)
                    Case 4
                        Descricao = StringResources.GetCachedString(1275691898)
                    Case 5
                        Descricao = StringResources.GetCachedString(1275691191)
                    Case 7
                        Descricao = StringResources.GetCachedString(1275691235)
                    Case 8
                        Descricao = StringResources.GetCachedString(1275691214)
                    Case 9
                        Descricao = StringResources.GetCachedString(1275691054)
                    Case 10
                        Descricao = StringResources.GetCachedString(1275691023)
                    Case 13
                        Descricao = StringResources.GetCachedString(1275691115)
                    Case 16
                        Descricao = StringResources.GetCachedString(1275691427)
                    Case 18
                        Descricao = StringResources.GetCachedString(1275691397)
                    Case 20
                        Descricao = StringResources.GetCachedString(1275691508)
                    Case 21
                        Descricao = StringResources.GetCachedString(1275691483)
                    Case 22
                        Descricao = StringResources.GetCachedString(1275691324)
                    Case 24
                        Descricao = StringResources.GetCachedString(1275691372)
                    Case 28
                        Descricao = StringResources.GetCachedString(1275691347)
                    Case 38
                        Descricao = StringResources.GetCachedString(1275694773)
                    Case 44
                        Descricao = StringResources.GetCachedString(1275694748)
                    Case 45
                        Descricao = StringResources.GetCachedString(1275694791)
                    Case 46
                        Descricao = StringResources.GetCachedString(1275694638)
                    Case 47
                        Descricao = StringResources.GetCachedString(1275694689)
                    Case 48
                        Descricao = StringResources.GetCachedString(1275694668)
                    Case 50
                        Descricao = StringResources.GetCachedString(1275695015)
                    Case 63
                        Descricao = StringResources.GetCachedString(1275694998)
                    Case 65
                        Descricao = StringResources.GetCachedString(1275695042)
                    Case 66
                        Descricao = StringResources.GetCachedString(1275695064)
                    Case 68
                        Descricao = StringResources.GetCachedString(1275694849)
                    Case 69
                        Descricao = StringResources.GetCachedString(1275694975)
                    Case 70
                        Descricao = StringResources.GetCachedString(1275694216)
                    Case 71
                        Descricao = StringResources.GetCachedString(1275694287)
                    Case 72
                        Descricao = StringResources.GetCachedString(1275694106)
                    Case 73
                        Descricao = StringResources.GetCachedString(1275694170)
                    Case 74
                        Descricao = StringResources.GetCachedString(1275694486)
                    Case 75
                        Descricao = StringResources.GetCachedString(1275694557)
                End Select
            Else
                Select Case p_Motivo
                    Case 3
                        Descricao = StringResources.GetCachedString(1275693752)
                    Case 4
                        Descricao = StringResources.GetCachedString(1275693779)
                    Case 5
                        Descricao = StringResources.GetCachedString(1275693630)
                    Case 7
                        Descricao = StringResources.GetCachedString(1275693652)
                    Case 8
                        ' Outside BRA, motive 8 reads differently when the entry itself was
                        ' rejected than when a change or instruction was.
                        If p_Ocorrencia = ErrorSource.EntryRejected Then
                            Descricao = StringResources.GetCachedString(1275693979)
                        Else
                            Descricao = StringResources.GetCachedString(1275694075)
                        End If
                    Case 9
                        Descricao = StringResources.GetCachedString(1275693869)
                    Case 10
                        Descricao = StringResources.GetCachedString(1275693849)
                    Case 11
                        Descricao = StringResources.GetCachedString(1275693900)
                    Case 12
                        Descricao = StringResources.GetCachedString(1275693229)
                    Case 13
                        Descricao = StringResources.GetCachedString(1275693258)
                    Case 14
                        Descricao = StringResources.GetCachedString(1275693061)
                    Case 15
                        Descricao = StringResources.GetCachedString(1275693475)
                    Case 18
                        Descricao = StringResources.GetCachedString(1275693547)
                    Case 19
                        Descricao = StringResources.GetCachedString(1275693374)
                    Case 21
                        Descricao = StringResources.GetCachedString(1275693413)
                    Case 22
                        Descricao = StringResources.GetCachedString(1275696854)
                    Case 26
                        Descricao = StringResources.GetCachedString(1275696742)
                    Case 27
                        Descricao = StringResources.GetCachedString(1275697072)
                    Case 29
                        Descricao = StringResources.GetCachedString(1275697091)
                    Case 30
                        Descricao = StringResources.GetCachedString(1275696954)
                    Case 31
                        Descricao = StringResources.GetCachedString(1275696964)
                    Case 35
                        Descricao = StringResources.GetCachedString(1275696287)
                    Case 36
                        Descricao = StringResources.GetCachedString(1275696325)
                    Case 37
                        Descricao = StringResources.GetCachedString(1275696154)
                    Case 42
                        Descricao = StringResources.GetCachedString(1275696215)
                    Case 52
                        Descricao = StringResources.GetCachedString(1275696523)
                    Case 53
                        Descricao = StringResources.GetCachedString(1275696585)
                    Case 54
                        Descricao = StringResources.GetCachedString(1275696483)
                    Case 55
                        Descricao = StringResources.GetCachedString(1275695806)
                    Case 56
                        Descricao = StringResources.GetCachedString(1275695811)
                    Case 57
                        Descricao = StringResources.GetCachedString(1275695635)
                    Case 60
                        Descricao = StringResources.GetCachedString(1275696041)
                    Case 61
                        Descricao = StringResources.GetCachedString(1275696029)
                    Case 63
                        Descricao = StringResources.GetCachedString(1275696095)
                    Case 64
                        Descricao = StringResources.GetCachedString(1275695996)
                    Case 65
                        Descricao = StringResources.GetCachedString(1275695295)
                    Case 66
                        Descricao = StringResources.GetCachedString(1275695340)
                    Case 67
                        Descricao = StringResources.GetCachedString(1275695165)
                    Case 68
                        Descricao = StringResources.GetCachedString(1275695172)
                    Case 69
                        Descricao = StringResources.GetCachedString(1275695532)
                    Case 70
                        Descricao = StringResources.GetCachedString(1275695610)
                    Case 78
                        Descricao = StringResources.GetCachedString(1275695364)
                    Case 80
                        Descricao = StringResources.GetCachedString(1275695453)
                    Case 81
                        Descricao = StringResources.GetCachedString(1275698722)
                    Case 82
                        Descricao = StringResources.GetCachedString(1275698805)
                    Case 83
                        Descricao = StringResources.GetCachedString(1275699103)
                    Case 84
                        Descricao = StringResources.GetCachedString(1275699004)
                    Case 85
                        Descricao = StringResources.GetCachedString(1275698340)
                    Case 86
                        Descricao = StringResources.GetCachedString(1275698378)
                    Case 87
                        Descricao = StringResources.GetCachedString(1275698295)
                    Case 90
                        Descricao = StringResources.GetCachedString(1275698587)
                    Case 97
                        Descricao = StringResources.GetCachedString(1275698447)
                    Case 98
                        Descricao = StringResources.GetCachedString(1275697855)
                    Case 99
                        Descricao = StringResources.GetCachedString(1275697704)
                    Case 91
                        Descricao = StringResources.GetCachedString(1275697748)
                    Case 92
                        Descricao = StringResources.GetCachedString(1275698062)
                    Case 93
                        Descricao = StringResources.GetCachedString(1275698142)
                    Case 94
                        Descricao = StringResources.GetCachedString(1275697927)
                    Case 95
                        Descricao = StringResources.GetCachedString(1275697988)
                    Case 96
                        Descricao = StringResources.GetCachedString(1275697343)
                End Select
            End If
        End If

        ' A blank result becomes a literal with the occurrence number, plus a second literal and
        ' the motive number only when the motive is above 0.
        If Trim(Descricao) = String.Empty Then
            Descricao = StringResources.GetCachedString(1275697401) & CStr(CInt(p_Ocorrencia)) &
                        If(p_Motivo <= 0, String.Empty, StringResources.GetCachedString(1275697372) & CStr(CInt(p_Motivo)))
        End If

        Return Descricao
    End Function

    ''' <summary>
    ''' The digit comes only from a CodeLookup handler through the ByRef string, and CShort converts
    ''' it, so the handler must leave numeric text in it.
    ''' </summary>
    Private Function ObtemDigito(ByVal p_Valor As String, ByVal p_Modulo As Boolean) As Short
        Dim Digito As String = String.Empty
        RaiseEvent CodeLookup(p_Valor, p_Modulo, Digito)
        Return CShort(Digito)
    End Function

    ''' <summary>
    ''' Passes the stored cedente code with the title data to the FormatRequest handler; the result
    ''' is whatever the handler writes into Resultado, which starts empty.
    ''' </summary>
    Private Function FormataNossoNumero(ByVal p_NossoNumero As String, ByVal p_TipoCob As Short, ByVal p_Registra As Boolean,
                                        ByVal p_Carteira As String, ByVal p_Agencia As String, ByVal p_Conta As String,
                                        ByVal p_NumDocto As Double) As String
        Dim Resultado As String = String.Empty
        RaiseEvent FormatRequest(mCNABCodCedente, p_NossoNumero, p_Registra, p_TipoCob, Resultado, p_Carteira, p_Agencia, p_Conta, p_NumDocto)
        Return Resultado
    End Function

    Private Sub GravaArquivo(p_Linha As String, p_FormataLinhas As Boolean)
        If p_FormataLinhas Then
            ' Uppercasing applies only when the caller asks; the BRA header asks not to, to keep
            ' one field's case.
            p_Linha = UCase$(p_Linha)
        End If

        ' PrintLine writes the line with a line terminator to the number OpenFile took, so the
        ' file must be open.
        PrintLine(mCNABNumArquivo, p_Linha)

        ' The counter is raised after every line, header and footer included, which keeps each
        ' record's sequence field equal to its line position.
        mCNABNumSeq += 1S
    End Sub

#End Region

End Class
