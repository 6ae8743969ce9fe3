''' <summary>
''' Writes fixed-layout remittance text files one line at a time, and reads return files of
''' 240-column lines back into a list of Person records. A caller opens the output with OpenFile,
''' calls WriteHeader, and then for each lot calls WriteEntry. Inside a lot, each WriteItem can be
''' followed by WriteAddressRecord, WriteRemark and WriteSupplement, and WriteSummary closes the
''' lot; after the last lot come WriteFooter and CloseFile. The DocumentKind passed to OpenFile
''' selects per-kind columns in most writers, and private counters carry record sequences, counts
''' and totals from one call to the next. Check digits, formatted item numbers and parsed return
''' values come from handlers attached to the CodeResolving, LineFormatting and FieldParsing events.
''' </summary>
Public NotInheritable Class ReportFileWriter2

#Region "Declarações"

    ''' <summary>
    ''' Contract for CodeResolving handlers, used by ResolverCodigo: the handler receives the text
    ''' to check and must put numeric text into sRetorno. ResolverCodigo converts that text with
    ''' CShort, so an empty or non-numeric sRetorno makes the conversion throw.
    ''' </summary>
    Public Delegate Sub CodeResolver(ByVal sTexto As String, ByVal bTestaModalidade As Boolean, ByRef sRetorno As String)
    ''' <summary>
    ''' Contract for LineFormatting handlers, used by FormatarNossoNumero for WriteItem's item
    ''' number. Whatever the handler leaves in sRetorno is returned unchanged, and WriteItem then
    ''' keeps only its digits through So_Numeros, so the handler's text alone decides that field.
    ''' </summary>
    Public Delegate Sub LineFormatter(ByVal sCodigoBeneficiario As String, ByVal sNossoNumero As String, ByVal bTestaModalidade As Boolean, ByVal iCarteira As Short, ByRef sRetorno As String, ByVal sCarteira As String, ByVal sAgencia As String, ByVal sConta As String, ByVal dNumeroDocumento As Double)
    ''' <summary>
    ''' Contract for FieldParsing handlers, used by ReadFile for each first-code return segment. The
    ''' handler gets the padded line and the number taken from the last line whose column 8 read as
    ''' 1. It must set sValor to text that CDbl accepts, and it may set sObservacao.
    ''' </summary>
    Public Delegate Sub FieldParser(ByVal sLinha As String, ByVal sNossoNumero As String, ByRef sValor As String, ByRef sObservacao As String)
    ''' <summary>
    ''' Raised by the constructor with the fields sNomeBanco and iBanco passed ByRef, so a handler
    ''' could fill them. OpenFile later overwrites both fields with its own arguments.
    ''' </summary>
    Public Delegate Sub Configurer(ByRef sNomeBanco As String, ByRef iBanco As DocumentKind)

    ''' <summary>
    ''' Only the constructor and the private helpers of this class raise these events; callers
    ''' attach and detach handlers through the Add and Remove methods below.
    ''' </summary>
    Public Event Configuring As Configurer
    Public Event CodeResolving As CodeResolver
    Public Event LineFormatting As LineFormatter
    Public Event FieldParsing As FieldParser

    ''' <summary>
    ''' Layout selector for the whole file. OpenFile sets it, and the writers compare it to pick
    ''' per-kind columns. Each line also starts with CStr of it through ImpZeros at width 3, so the
    ''' numeric value of the enum member is the line prefix.
    ''' </summary>
    Private iBanco As DocumentKind
    Private sNomeBanco As String
    ''' <summary>
    ''' Layout version that WriteHeader stores and writes in three columns of the file header.
    ''' </summary>
    Private iVersaoLayout As Short
    ''' <summary>
    ''' Check digits computed by WriteHeader, either through the CodeResolving handler or from
    ''' cached strings. WriteEntry and WriteItem read them. For DocumentKind.Caixa, WriteEntry
    ''' overwrites sAgenciaContaDV, and that new value carries into later WriteItem calls.
    ''' </summary>
    Private sAgenciaDV As String
    Private sContaDV As String
    Private sAgenciaContaDV As String
    ''' <summary>
    ''' FreeFile handle of the open output file. The value -1 means that no file is open: IsOpen
    ''' tests for it, and the constructor, a failed OpenFile and CloseFile all set it.
    ''' </summary>
    Private iNumeroArquivo As Short
    Private sAgencia As String
    Private sConta As String
    ''' <summary>
    ''' File sequence number from WriteHeader. It is written in six columns in the file header and
    ''' in eight columns in each lot header.
    ''' </summary>
    Private iSequencial As Integer
    Private sConvenio As String
    Private sCodigoBeneficiario As String
    Private bTeste As Boolean
    ''' <summary>
    ''' Record sequence inside the current lot. WriteHeader and WriteEntry reset it, and each item,
    ''' address, remark or supplement line actually written advances it, so segments are numbered in
    ''' write order.
    ''' </summary>
    Private iSequencialRegistro As Short
    ''' <summary>
    ''' Number of the current lot. WriteEntry sets it, and every item, segment and lot trailer line
    ''' repeats it until the next WriteEntry.
    ''' </summary>
    Private iLote As Short
    Private bSemRegistro As Boolean
    Private bSimples As Boolean
    ''' <summary>
    ''' Charge settings that OpenFile copies once per file and that apply to every item. The
    ''' exceptions are iCodigoProtesto and iTipoMulta, which OpenFile may remap for certain kinds.
    ''' </summary>
    Private iEmissaoBoleto As ColumnSpec
    Private iEspecie As DocumentCode
    Private iTipoJuros As InterestMode
    Private iMoeda As BankInfo
    Private iTipoDesconto As CalcKind
    Private iDiasJuros As Short
    Private dJuros As Double
    Private iDiasDesconto As Short
    Private dDesconto As Double
    Private iCodigoProtesto As GroupCode
    Private iDiasProtesto As Short
    Private iCodigoBaixa As IndexSpec
    Private iDiasBaixa As Short
    Private iTipoMulta As CalcKind
    Private iDiasMulta As Short
    Private dMulta As Double
    Private sSeuNumero As String
    ''' <summary>
    ''' Movement code of the last WriteItem. The address, remark and supplement lines repeat it, so
    ''' they must follow the item they belong to.
    ''' </summary>
    Private iMovimento As FieldKind
    ''' <summary>
    ''' Due date of the last WriteItem. WriteRemark adds iDiasMulta to it to get the fine date.
    ''' </summary>
    Private dVencimento As Date
    ''' <summary>
    ''' Lot count reported by WriteFooter. Each WriteEntry adds one, and only WriteHeader resets it.
    ''' </summary>
    Private iQuantidadeLotes As Integer
    Private iQtdVinculada As Short
    Private iQtdSimples As Short
    ''' <summary>
    ''' File line count. Every line written after the file header adds one, except the footer, which
    ''' WriteFooter covers by adding two. These counters are Short, and Visual Basic checks integer
    ''' arithmetic by default, so passing 32767 raises OverflowException.
    ''' </summary>
    Private iQtdRegistrosArquivo As Short
    ''' <summary>
    ''' Lines in the current lot other than its header and trailer. WriteSummary adds two before it
    ''' writes this count.
    ''' </summary>
    Private iQtdRegistrosLote As Short
    ''' <summary>
    ''' Per-lot value totals, with counts in the fields above, split by the file-wide bSimples flag;
    ''' within one file only one pair ever grows. Only the DocumentKind.Itau and DocumentKind.Caixa
    ''' lot trailers write them.
    ''' </summary>
    Private dValorSimples As Double
    Private dValorVinculada As Double

#End Region

#Region "Eventos"

    ''' <summary>
    ''' A new instance starts with no file open; -1 is the closed marker that IsOpen checks.
    ''' </summary>
    Public Sub New()
        iNumeroArquivo = -1
        RaiseEvent Configuring(sNomeBanco, iBanco)
    End Sub

    ''' <summary>
    ''' A handler stays attached to this instance until it is removed. Each Remove must receive the
    ''' same delegate instance that was added, because RemoveHandler matches on that instance.
    ''' </summary>
    Public Sub AddConfiguring(ByVal acao As Configurer)
        AddHandler Configuring, acao
    End Sub

    Public Sub RemoveConfiguring(ByVal acao As Configurer)
        RemoveHandler Configuring, acao
    End Sub

    ''' <summary>
    ''' WriteHeader raises CodeResolving through ResolverCodigo whenever bSemDigito is False, and
    ''' for DocumentKind.Itau even when it is True. A handler must therefore be attached before
    ''' those WriteHeader calls.
    ''' </summary>
    Public Sub AddCodeResolving(ByVal acao As CodeResolver)
        AddHandler CodeResolving, acao
    End Sub

    Public Sub RemoveCodeResolving(ByVal acao As CodeResolver)
        RemoveHandler CodeResolving, acao
    End Sub

    ''' <summary>
    ''' WriteItem raises LineFormatting through FormatarNossoNumero for every item whose number Val
    ''' reads as positive.
    ''' </summary>
    Public Sub AddLineFormatting(ByVal acao As LineFormatter)
        AddHandler LineFormatting, acao
    End Sub

    Public Sub RemoveLineFormatting(ByVal acao As LineFormatter)
        RemoveHandler LineFormatting, acao
    End Sub

    ''' <summary>
    ''' ReadFile raises FieldParsing once for each first-code segment and converts the sValor the
    ''' handler returns with CDbl.
    ''' </summary>
    Public Sub AddFieldParsing(ByVal acao As FieldParser)
        AddHandler FieldParsing, acao
    End Sub

    Public Sub RemoveFieldParsing(ByVal acao As FieldParser)
        RemoveHandler FieldParsing, acao
    End Sub

#End Region

#Region "Métodos"

    ''' <summary>
    ''' Stores the per-file settings before opening the file, so they stay in place even if the open
    ''' fails. The function returns True once the file is open for output. On any error it shows the
    ''' error, marks the writer closed with -1 and returns False. Output mode replaces any existing
    ''' file with the same name.
    ''' </summary>
    Public Function OpenFile(ByVal iBanco As DocumentKind, _
                             ByVal sNomeBanco As String, _
                             ByVal sNomeArquivo As String, _
                             ByVal bSemRegistro As Boolean, _
                             ByVal iTipoJuros As InterestMode, _
                             ByVal iEmissaoBoleto As ColumnSpec, _
                             ByVal iEspecie As DocumentCode, _
                             ByVal bSimples As Boolean, _
                             ByVal iMoeda As BankInfo, _
                             ByVal iTipoDesconto As CalcKind, _
                             ByVal iDiasJuros As Short, _
                             ByVal dJuros As Double, _
                             ByVal iDiasDesconto As Short, _
                             ByVal dDesconto As Double, _
                             ByVal iCodigoProtesto As GroupCode, _
                             ByVal iDiasProtesto As Short, _
                             ByVal iCodigoBaixa As IndexSpec, _
                             ByVal iDiasBaixa As Short, _
                             ByVal iTipoMulta As CalcKind, _
                             ByVal iDiasMulta As Short, _
                             ByVal dMulta As Double) As Boolean

        ' On Error sends any failure, including one from FileOpen, to TrataErro. The Return True
        ' placed before the label keeps the success path from falling into the error code.
        On Error GoTo TrataErro

        Me.iBanco = iBanco
        Me.sNomeBanco = sNomeBanco
        Me.bSemRegistro = bSemRegistro
        Me.bSimples = bSimples
        Me.iEmissaoBoleto = iEmissaoBoleto
        Me.iEspecie = iEspecie
        Me.iMoeda = iMoeda
        Me.iTipoJuros = iTipoJuros
        Me.iTipoDesconto = iTipoDesconto
        Me.iDiasJuros = iDiasJuros
        Me.dJuros = dJuros
        Me.iDiasDesconto = iDiasDesconto
        Me.dDesconto = dDesconto
        Me.iCodigoProtesto = iCodigoProtesto
        Me.iDiasProtesto = iDiasProtesto
        ' For DocumentKind.BancoDoBrasil, a protest term of 1 to 5 days forces
        ' GroupCode.DiasUteis: 3 days becomes DiasUteis, while 0 or 6 days keeps the caller's
        ' code. The test reads the field assigned just above, which holds the caller's value.
        If Me.iBanco = DocumentKind.BancoDoBrasil AndAlso (Me.iDiasProtesto <= 5 And Me.iDiasProtesto > 0) Then
            Me.iCodigoProtesto = GroupCode.DiasUteis
        End If
        Me.iCodigoBaixa = iCodigoBaixa
        Me.iDiasBaixa = iDiasBaixa
        Me.iTipoMulta = iTipoMulta
        Me.iDiasMulta = iDiasMulta
        Me.dMulta = dMulta
        ' For DocumentKind.Banrisul, CalcKind.Percentual is replaced by PercentualBanrisul.
        ' WriteRemark writes either percentage type with one decimal place instead of two and puts
        ' this swapped enum value in the fine-type column.
        If iBanco = DocumentKind.Banrisul AndAlso Me.iTipoMulta = CalcKind.Percentual Then
            Me.iTipoMulta = CalcKind.PercentualBanrisul
        End If

        ' FreeFile returns the next unused handle. It is stored in iNumeroArquivo so that
        ' EscreveUmaLinha and CloseFile use the same handle.
        iNumeroArquivo = CShort(FreeFile())
        FileOpen(iNumeroArquivo, sNomeArquivo, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
        Return True

TrataErro:
        ' Err.GetException recovers the exception behind the On Error jump so that ExibeErros can
        ' show it.
        Dim oErro As Exception = Err.GetException()
        NORRARA.Geral.ExibeErros(oErro, String.Empty)
        iNumeroArquivo = -1
        Return False
    End Function

    ''' <summary>
    ''' Closes the stored handle and marks the writer closed. On Error Resume Next lets this run
    ''' even when no file is open or the handle is already closed, so a second call raises nothing.
    ''' </summary>
    Public Sub CloseFile()
        On Error Resume Next
        FileClose(iNumeroArquivo)
        iNumeroArquivo = -1
    End Sub

    ''' <summary>
    ''' True from a successful OpenFile until the next CloseFile or failed OpenFile.
    ''' </summary>
    Public Function IsOpen() As Boolean
        Return (iNumeroArquivo <> -1)
    End Function

    ''' <summary>
    ''' Writes the file header line and then resets every lot and file counter. It must therefore
    ''' follow OpenFile and come before the first WriteEntry; calling it again mid-file would
    ''' restart the counts that WriteFooter reports. It also stores the account data and check
    ''' digits that WriteEntry and WriteItem reuse for the rest of the file.
    ''' </summary>
    Public Sub WriteHeader(ByVal sNumeroConvenio As String, _
                           ByVal sBeneficiario As String, _
                           ByVal sNumeroAgencia As String, _
                           ByVal sNumeroConta As String, _
                           ByVal iNumeroSequencial As Integer, _
                           ByVal bArquivoTeste As Boolean, _
                           ByVal bSemDigito As Boolean, _
                           ByVal iLayout As Short, _
                           ByVal sCarteira As String)

        sConvenio = sNumeroConvenio
        sCodigoBeneficiario = sBeneficiario
        sAgencia = sNumeroAgencia
        sConta = sNumeroConta
        iSequencial = iNumeroSequencial
        iVersaoLayout = iLayout
        bTeste = bArquivoTeste

        ' When bSemDigito is set, the agency and account digits come from a cached string and no
        ' per-field digit is computed. Only DocumentKind.Itau still asks the handler for a
        ' combined digit, built from the agency through ImpZeros at width 4 joined to the account
        ' at width 5.
        If bSemDigito Then
            sAgenciaDV = StringResources.GetCachedString(1276648305)
            If iBanco = DocumentKind.Itau Then
                sContaDV = StringResources.GetCachedString(1276644595)
                ' The result is a Short, and CStr turns it back into text, so the stored digit is
                ' the number's decimal form.
                sAgenciaContaDV = CStr(ResolverCodigo(NORRARA.Formatacao.ImpZeros(sAgencia, 4, False, True, False) & NORRARA.Formatacao.ImpZeros(sConta, 5, False, True, False), False))
            Else
                sContaDV = StringResources.GetCachedString(1276648305)
                sAgenciaContaDV = StringResources.GetCachedString(1276648305)
            End If
        Else
            ' Without bSemDigito, the handler is called once for the agency digit and once for the
            ' account digit. A third call computes the combined digit from the agency at width 5
            ' joined to the account at width 12, except for DocumentKind.BancoDoBrasil, which uses
            ' a cached string for the combined digit.
            sAgenciaDV = CStr(ResolverCodigo(sAgencia, False))
            sContaDV = CStr(ResolverCodigo(sConta, False))
            If iBanco = DocumentKind.BancoDoBrasil Then
                sAgenciaContaDV = StringResources.GetCachedString(1276644595)
                ' The carteira is first reduced to its digits. Only if something is left does it
                ' go through ImpZeros at width 5; a carteira with no digits stays empty and adds
                ' nothing after the separator.
                If Trim(sCarteira) <> String.Empty Then
                    sCarteira = NORRARA.Formatacao.So_Numeros(sCarteira, False)
                    If Trim(sCarteira) <> String.Empty Then
                        sCarteira = NORRARA.Formatacao.ImpZeros(sCarteira, 5, False, True, False)
                    End If
                End If
                ' For DocumentKind.BancoDoBrasil, the stored sConvenio is rebuilt from the
                ' beneficiary code at width 9, a cached string and the carteira, and
                ' sNumeroConvenio is discarded. The file header of that kind writes this rebuilt
                ' value, while WriteEntry builds its own copy for that kind.
                sConvenio = NORRARA.Formatacao.ImpZeros(sCodigoBeneficiario, 9, False, True, False) & StringResources.GetCachedString(1275688767) & sCarteira
            Else
                sAgenciaContaDV = CStr(ResolverCodigo(NORRARA.Formatacao.ImpZeros(sAgencia, 5, False, True, False) & NORRARA.Formatacao.ImpZeros(sConta, 12, False, True, False), False))
            End If
        End If

        Dim sConvenioRegistro As String
        Dim sDvAgencia As String
        Dim sReservadoEmpresa As String
        Dim sDvConta As String
        Dim sDensidade As String
        Dim sLoteRegistro As String
        Dim sReservadoBanco As String
        ' The person type, document and company name come from the session's field values. A value
        ' that Val reads as 1 selects the first cached code; anything else, including an empty
        ' value, selects the second.
        Dim bPessoaJuridica As Boolean = (Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276682126))) = 1)

        sDensidade = StringResources.GetCachedString(1276884187)
        sLoteRegistro = StringResources.GetCachedString(1276676932)
        ' The reserved bank field carries a cached marker only in test files; for other files
        ' ImpEsp receives an empty string.
        sReservadoBanco = If(bTeste, StringResources.GetCachedString(1275688714), String.Empty)
        ' The company reserved field depends on bSemDigito, and DocumentKind.Caixa replaces it
        ' below with six spaces.
        sReservadoEmpresa = If(bSemDigito, StringResources.GetCachedString(1276679545), StringResources.GetCachedString(1275688734)) & StringResources.GetCachedString(1276378671)
        sConvenioRegistro = sConvenio
        sDvAgencia = sAgenciaDV
        sDvConta = sContaDV

        ' These per-kind overrides change only local copies, so the stored fields stay intact for
        ' later lines. DocumentKind.Itau blanks the agreement and both digits. DocumentKind.Caixa
        ' puts twenty zero characters in the agreement and cached strings in the digits.
        If iBanco = DocumentKind.Itau Then
            sConvenioRegistro = String.Empty
            sDvAgencia = String.Empty
            sDvConta = String.Empty
        ElseIf iBanco = DocumentKind.Caixa Then
            sConvenioRegistro = New String("0"c, 20)
            sDvAgencia = StringResources.GetCachedString(1276648305)
            sDvConta = StringResources.GetCachedString(1276648305)
            sReservadoEmpresa = Space(6)
        End If

        ' DocumentKind.Caixa has its own header layout. Its agreement goes through ImpZeros
        ' instead of ImpEsp. In place of the account, account digit and combined digit of the
        ' other layout, it writes the beneficiary code at width 6 followed by a cached string.
        If iBanco = DocumentKind.Caixa Then
            EscreveUmaLinha(NORRARA.Formatacao.ImpZeros(CStr(iBanco), 3, False, True, False) & _
                            sLoteRegistro & _
                            StringResources.GetCachedString(1276648305) & _
                            Space(9) & _
                            If(bPessoaJuridica, StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276649934)) & _
                            NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439)), False), 14, False, True, False) & _
                            NORRARA.Formatacao.ImpZeros(sConvenioRegistro, 20, False, True, False) & _
                            NORRARA.Formatacao.ImpZeros(sAgencia, 5, False, True, False) & _
                            NORRARA.Formatacao.ImpEsp(sDvAgencia, 1) & _
                            NORRARA.Formatacao.ImpZeros(sCodigoBeneficiario, 6, False, True, False) & _
                            StringResources.GetCachedString(1276829189) & _
                            NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Acentos(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276645214)))), 30) & _
                            NORRARA.Formatacao.ImpEsp(sNomeBanco, 30) & _
                            Space(10) & _
                            StringResources.GetCachedString(1276651315) & _
                            FieldFormatter.FormatDateCompact(Today) & _
                            NORRARA.Formatacao.So_Numeros(NORRARA.Formatacao.Formata_Hora(TimeOfDay, True), False) & _
                            NORRARA.Formatacao.ImpZeros(CStr(iSequencial), 6, False, True, False) & _
                            NORRARA.Formatacao.ImpZeros(CStr(iVersaoLayout), 3, False, True, False) & _
                            sDensidade & _
                            Space(20) & _
                            NORRARA.Formatacao.ImpEsp(sReservadoBanco, 20) & _
                            Space(11) & _
                            sReservadoEmpresa & _
                            StringResources.GetCachedString(1276679867) & _
                            Space(10))
        Else
            ' Generic header, in order: kind, lot marker, person type and document, agreement,
            ' agency and account with their digits, company and bank names, then the date and time
            ' at the moment of the call, sequence, layout version and the reserved areas.
            ' EscreveUmaLinha upper-cases the whole line, so the names can be passed in any case.
            EscreveUmaLinha(NORRARA.Formatacao.ImpZeros(CStr(iBanco), 3, False, True, False) & _
                            sLoteRegistro & _
                            StringResources.GetCachedString(1276648305) & _
                            Space(9) & _
                            If(bPessoaJuridica, StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276649934)) & _
                            NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439)), False), 14, False, True, False) & _
                            NORRARA.Formatacao.ImpEsp(sConvenioRegistro, 20) & _
                            NORRARA.Formatacao.ImpZeros(sAgencia, 5, False, True, False) & _
                            NORRARA.Formatacao.ImpEsp(sDvAgencia, 1) & _
                            NORRARA.Formatacao.ImpZeros(sConta, 12, False, True, False) & _
                            NORRARA.Formatacao.ImpEsp(sDvConta, 1) & _
                            NORRARA.Formatacao.ImpEsp(sAgenciaContaDV, 1) & _
                            NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Acentos(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276645214)))), 30) & _
                            NORRARA.Formatacao.ImpEsp(sNomeBanco, 30) & _
                            Space(10) & _
                            StringResources.GetCachedString(1276651315) & _
                            FieldFormatter.FormatDateCompact(Today) & _
                            NORRARA.Formatacao.So_Numeros(NORRARA.Formatacao.Formata_Hora(TimeOfDay, True), False) & _
                            NORRARA.Formatacao.ImpZeros(CStr(iSequencial), 6, False, True, False) & _
                            NORRARA.Formatacao.ImpZeros(CStr(iVersaoLayout), 3, False, True, False) & _
                            sDensidade & _
                            Space(20) & _
                            NORRARA.Formatacao.ImpEsp(sReservadoBanco, 20) & _
                            Space(11) & _
                            sReservadoEmpresa & _
                            StringResources.GetCachedString(1276679867) & _
                            Space(10))
        End If

        ' The counters restart here and not in OpenFile, so anything written before WriteHeader
        ' would be dropped from the footer counts. The header line itself is not counted;
        ' WriteFooter adds it back.
        iLote = 0
        iSequencialRegistro = 0
        iQtdSimples = 0
        iQtdVinculada = 0
        dValorSimples = 0
        dValorVinculada = 0
        iQtdRegistrosLote = 0
        iQtdRegistrosArquivo = 0
        iQuantidadeLotes = 0
    End Sub

    ''' <summary>
    ''' Writes a lot header and starts a new lot: after this call, items and segments carry
    ''' iNumeroLote and their sequence restarts at 1. The call adds one line to the file count and
    ''' one lot to the footer, but leaves the lot line count at zero, because WriteSummary adds the
    ''' header and trailer together.
    ''' </summary>
    Public Sub WriteEntry(ByVal iNumeroLote As Short, _
                          ByVal iTipoServico As Short, _
                          ByVal sMensagem1 As String, _
                          ByVal sMensagem2 As String, _
                          ByVal iLayoutLote As Short, _
                          ByVal sCarteira As String)

        Dim sConvenioLote As String
        Dim sConvenioRegistro As String
        Dim sDataCredito As String
        Dim sDataGravacao As String
        Dim sDvAgencia As String
        Dim sDvConta As String
        Dim bPessoaJuridica As Boolean = (Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276682126))) = 1)

        ' Both dates default to today formatted by FormatDateCompact. Only
        ' DocumentKind.BancoDoBrasil replaces the credit date with a cached string.
        sDataGravacao = FieldFormatter.FormatDateCompact(Today)
        sDataCredito = sDataGravacao

        ' Carteira handling is the same as in WriteHeader: keep the digits, then apply width 5
        ' when anything is left. The lot agreement is rebuilt from the beneficiary code here
        ' instead of being read from sConvenio.
        If iBanco = DocumentKind.BancoDoBrasil Then
            If Trim(sCarteira) <> String.Empty Then
                sCarteira = NORRARA.Formatacao.So_Numeros(sCarteira, False)
                If Trim(sCarteira) <> String.Empty Then
                    sCarteira = NORRARA.Formatacao.ImpZeros(sCarteira, 5, False, True, False)
                End If
            End If
            sConvenioLote = NORRARA.Formatacao.ImpZeros(sCodigoBeneficiario, 9, False, True, False) & StringResources.GetCachedString(1275688767) & sCarteira
            sDataCredito = StringResources.GetCachedString(1276829189)
        Else
            sConvenioLote = sConvenio
        End If

        sConvenioRegistro = sConvenioLote
        sDvAgencia = sAgenciaDV
        sDvConta = sContaDV

        ' DocumentKind.Itau blanks the agreement and digits for this line only. DocumentKind.Caixa
        ' overwrites the sAgenciaContaDV field itself, so from here on the account text sent to
        ' LineFormatting for that kind ends in the cached string.
        If iBanco = DocumentKind.Itau Then
            sConvenioRegistro = String.Empty
            sDvAgencia = String.Empty
            sDvConta = String.Empty
        ElseIf iBanco = DocumentKind.Caixa Then
            sAgenciaContaDV = StringResources.GetCachedString(1276648305)
            ' The Caixa agreement is the lot agreement through ImpZeros at width 6, followed by a
            ' cached string at width 14. Together they fill the 20 columns that ImpEsp is given
            ' below.
            sConvenioRegistro = NORRARA.Formatacao.ImpZeros(sConvenioLote, 6, False, True, False) & NORRARA.Formatacao.ImpZeros(StringResources.GetCachedString(1276648305), 14, False, True, False)
        End If

        ' Lot header fields: kind, lot number at width 4, service type and lot layout, then the
        ' person type and the document at width 15 (the file header uses 14). After those come the
        ' agreement, agency and account with their digits, the company name, two 40-column
        ' messages with symbols and accents stripped, the file sequence at width 8 and the two
        ' dates.
        EscreveUmaLinha(NORRARA.Formatacao.ImpZeros(CStr(iBanco), 3, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iNumeroLote), 4, False, True, False) & _
                        StringResources.GetCachedString(1275688804) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iTipoServico), 2, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iLayoutLote), 3, False, True, False) & _
                        StringResources.GetCachedString(1276644595) & _
                        If(bPessoaJuridica, StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276649934)) & _
                        NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439)), False), 15, False, True, False) & _
                        NORRARA.Formatacao.ImpEsp(sConvenioRegistro, 20) & _
                        NORRARA.Formatacao.ImpZeros(sAgencia, 5, False, True, False) & _
                        NORRARA.Formatacao.ImpEsp(sDvAgencia, 1) & _
                        NORRARA.Formatacao.ImpZeros(sConta, 12, False, True, False) & _
                        NORRARA.Formatacao.ImpEsp(sDvConta, 1) & _
                        NORRARA.Formatacao.ImpEsp(sAgenciaContaDV, 1) & _
                        NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276645214)), False, False, True, String.Empty, False, False, True, False)), 30) & _
                        NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(sMensagem1, False, False, True, String.Empty, False, False, True, False)), 40) & _
                        NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(sMensagem2, False, False, True, String.Empty, False, False, True, False)), 40) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iSequencial), 8, False, True, False) & _
                        sDataGravacao & _
                        sDataCredito & _
                        Space(33))

        ' Lot state restarts for the new lot, while the file line count and the lot count keep
        ' growing across lots.
        iSequencialRegistro = 0
        iLote = iNumeroLote
        iQtdSimples = 0
        iQtdVinculada = 0
        dValorSimples = 0
        dValorVinculada = 0
        iQtdRegistrosLote = 0
        iQtdRegistrosArquivo += 1
        iQuantidadeLotes += 1
    End Sub

    ''' <summary>
    ''' Writes the main item line of the current lot and adds the item's value to the lot totals.
    ''' The line is built in three parts, each with per-kind branches: identification, then interest
    ''' and discount, then instructions. It is written only after all three are joined, and the due
    ''' date and movement code are kept for the segment lines that follow.
    ''' </summary>
    Public Sub WriteItem(ByVal sCarteira As String, _
                         ByVal iModalidade As Short, _
                         ByVal dNumeroDocumento As Double, _
                         ByVal dDataVencimento As Date, _
                         ByVal dValor As Double, _
                         ByVal dDataEmissao As Date, _
                         ByVal iAgenciaCobradora As Short, _
                         ByVal iAgenciaCobradoraDV As Short, _
                         ByVal iCodigoMovimento As FieldKind, _
                         ByVal sNossoNumero As String, _
                         ByVal bTestaModalidade As Boolean)

        Dim dDescontoCalculado As Double
        Dim sEspecie As String
        Dim sRegistro As String
        Dim sCarteiraCodigo As String = String.Empty
        Dim dJurosCalculado As Double
        Dim sAceite As String = String.Empty
        sRegistro = String.Empty
        Dim dIOF As Double
        Dim dAbatimento As Double
        Dim sDac As String = String.Empty

        ' A modalidade of 1, 2 or 3 selects a fixed cached code. Any other value falls back to a
        ' default code, except that DocumentKind.BancoDoBrasil checks the first two characters of
        ' the carteira: 17-019 gives Val 17 and one code, while 18 or an empty carteira gives the
        ' other.
        Select Case iModalidade
            Case 3
                sCarteiraCodigo = StringResources.GetCachedString(1276962959)
            Case 2
                sCarteiraCodigo = StringResources.GetCachedString(1276963833)
            Case 1
                sCarteiraCodigo = StringResources.GetCachedString(1276649934)
            Case Else
                If iBanco = DocumentKind.BancoDoBrasil Then
                    If Val(Trim(Left(sCarteira, 2))) = 17 Then
                        sCarteiraCodigo = StringResources.GetCachedString(1276963670)
                    Else
                        sCarteiraCodigo = StringResources.GetCachedString(1276651315)
                    End If
                Else
                    sCarteiraCodigo = StringResources.GetCachedString(1276651315)
                End If
        End Select

        ' The sequence advances before the line is built, so the item carries the new number; the
        ' address, remark and supplement lines continue this same sequence.
        iSequencialRegistro += 1
        sAceite = StringResources.GetCachedString(1276989734)
        dIOF = 0
        dAbatimento = 0
        iMovimento = iCodigoMovimento
        ' sSeuNumero receives the document number text through ValExStr and ImpEsp at width 15.
        ' The line builders below recompute that text at their own widths.
        sSeuNumero = NORRARA.Formatacao.ImpEsp(NORRARA.Numeros.ValExStr(CStr(dNumeroDocumento), True), 15)

        ' A number that Val reads as zero, negative or non-numeric becomes twenty zero characters,
        ' and LineFormatting is not raised. Otherwise Val and CStr drop leading zeros, so 000123
        ' reaches the handler as 123. The handler also receives the carteira code as a Short, the
        ' agency joined to its digit and the account joined to the combined digit, and only the
        ' digits of its answer are kept.
        If Val(sNossoNumero) <= 0 Then
            sNossoNumero = New String("0"c, 20)
        Else
            sNossoNumero = NORRARA.Formatacao.So_Numeros(FormatarNossoNumero(CStr(Val(sNossoNumero)), CShort(Val(sCarteiraCodigo)), bTestaModalidade, sCarteira, sAgencia & sAgenciaDV, sConta & sAgenciaContaDV, dNumeroDocumento), False)
        End If

        ' The default especie is the enum value at width 2. DocumentKind.Banrisul with client
        ' emission, and every DocumentKind.Itau item, replace it with cached codes, and several
        ' enum members share one code.
        sEspecie = NORRARA.Formatacao.ImpZeros(CStr(iEspecie), 2, False, True, False)

        Select Case iBanco
            Case DocumentKind.Banrisul
                ' ColumnSpec.Cliente is the only emission setting that changes the especie for
                ' DocumentKind.Banrisul.
                If iEmissaoBoleto = ColumnSpec.Cliente Then
                    sEspecie = StringResources.GetCachedString(1275688819)
                End If
            Case DocumentKind.Itau
                ' Members without their own entry, such as those reaching Case Else, get the same
                ' cached code as Cheque and ParcelaConsorcio.
                Select Case iEspecie
                    Case DocumentCode.Cheque
                        sEspecie = StringResources.GetCachedString(1276966439)
                    Case DocumentCode.DuplicataMercantil
                        sEspecie = StringResources.GetCachedString(1277098514)
                    Case DocumentCode.DuplicataMercantilIndicacao
                        sEspecie = StringResources.GetCachedString(1277098514)
                    Case DocumentCode.DuplicataServico
                        sEspecie = StringResources.GetCachedString(1276382005)
                    Case DocumentCode.DuplicataServicoIndicacao
                        sEspecie = StringResources.GetCachedString(1276382005)
                    Case DocumentCode.DuplicataRural
                        sEspecie = StringResources.GetCachedString(1277098514)
                    Case DocumentCode.LetraCambio
                        sEspecie = StringResources.GetCachedString(1275688824)
                    Case DocumentCode.NotaCreditoComercial
                        sEspecie = StringResources.GetCachedString(1276963297)
                    Case DocumentCode.NotaCreditoExportacao
                        sEspecie = StringResources.GetCachedString(1276963297)
                    Case DocumentCode.NotaCreditoIndustrial
                        sEspecie = StringResources.GetCachedString(1276963297)
                    Case DocumentCode.NotaCreditoRural
                        sEspecie = StringResources.GetCachedString(1276963297)
                    Case DocumentCode.NotaPromissoria
                        sEspecie = StringResources.GetCachedString(1277098563)
                    Case DocumentCode.NotaPromissoriaRural
                        sEspecie = StringResources.GetCachedString(1277098563)
                    Case DocumentCode.TriplicataMercantil
                        sEspecie = StringResources.GetCachedString(1277098514)
                    Case DocumentCode.TriplicataServico
                        sEspecie = StringResources.GetCachedString(1276382005)
                    Case DocumentCode.NotaSeguro
                        sEspecie = StringResources.GetCachedString(1275688769)
                    Case DocumentCode.Recibo
                        sEspecie = StringResources.GetCachedString(1275688782)
                    Case DocumentCode.Fatura
                        sEspecie = StringResources.GetCachedString(1277098514)
                    Case DocumentCode.NotaDebito
                        sEspecie = StringResources.GetCachedString(1276963297)
                    Case DocumentCode.ApoliceSeguro
                        sEspecie = StringResources.GetCachedString(1275688791)
                    Case DocumentCode.MensalidadeEscolar
                        sEspecie = StringResources.GetCachedString(1275688796)
                    Case DocumentCode.ParcelaConsorcio
                        sEspecie = StringResources.GetCachedString(1276966439)
                    Case Else
                        sEspecie = StringResources.GetCachedString(1276966439)
                End Select
        End Select

        ' The Itau number keeps its last character apart as sDac, so 123456785 becomes 12345678
        ' and 5. A blank number becomes eight zero characters and leaves sDac empty. Because
        ' non-positive numbers were already turned into twenty zeros, only an empty answer from
        ' LineFormatting reaches the blank case.
        If iBanco = DocumentKind.Itau Then
            If Trim(sNossoNumero) = String.Empty Then
                sNossoNumero = New String("0"c, 8)
            Else
                sDac = Right(sNossoNumero, 1)
                sNossoNumero = Left(sNossoNumero, Len(sNossoNumero) - 1)
            End If

            ' Itau item layout: after the account come the carteira as a number at width 3, the
            ' eight-column number and its separate digit, and the document number at width 10.
            ' Then follow the due date, the value through FormatNumberField with 13 and 2, the
            ' collecting agency and its digit, the especie, the acceptance code and the issue
            ' date.
            sRegistro = NORRARA.Formatacao.ImpZeros(CStr(iBanco), 3, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iLote), 4, False, True, False) & _
                        StringResources.GetCachedString(1276963728) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iSequencialRegistro), 5, False, True, False) & _
                        StringResources.GetCachedString(1275688101) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iCodigoMovimento), 2, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(sAgencia, 5, False, True, False) & _
                        StringResources.GetCachedString(1276644595) & _
                        NORRARA.Formatacao.ImpZeros(sConta, 12, False, True, False) & _
                        NORRARA.Formatacao.ImpEsp(sContaDV, 1) & _
                        NORRARA.Formatacao.ImpEsp(sAgenciaContaDV, 1) & _
                        NORRARA.Formatacao.ImpZeros(CStr(Val(sCarteira)), 3, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(sNossoNumero, 8, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(sDac, 1, False, True, False) & _
                        Space(8) & _
                        StringResources.GetCachedString(1276884187) & _
                        NORRARA.Formatacao.ImpEsp(NORRARA.Numeros.ValExStr(CStr(dNumeroDocumento), True), 10) & _
                        Space(5) & _
                        FieldFormatter.FormatDateCompact(dDataVencimento) & _
                        FieldFormatter.FormatNumberField(dValor, 13, 2, True) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iAgenciaCobradora), 5, False, True, False) & _
                        NORRARA.Formatacao.ImpEsp(CStr(iAgenciaCobradoraDV), 1) & _
                        NORRARA.Formatacao.ImpZeros(sEspecie, 2, False, True, False) & _
                        NORRARA.Formatacao.ImpEsp(sAceite, 1) & _
                        FieldFormatter.FormatDateCompact(dDataEmissao) & _
                        StringResources.GetCachedString(1276648305)

        ElseIf iBanco = DocumentKind.Caixa Then
            ' Caixa item layout: the beneficiary code at width 6 and cached filler take the place
            ' of the account. The carteira code appears both before and after the first 15
            ' characters of the number, and sIdentificacao sits in the column where the generic
            ' layout writes the bSimples flag.
            Dim sIdentificacao As String = StringResources.GetCachedString(1276649934)
            sRegistro = NORRARA.Formatacao.ImpZeros(CStr(iBanco), 3, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iLote), 4, False, True, False) & _
                        StringResources.GetCachedString(1276963728) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iSequencialRegistro), 5, False, True, False) & _
                        StringResources.GetCachedString(1275688101) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iCodigoMovimento), 2, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(sAgencia, 5, False, True, False) & _
                        NORRARA.Formatacao.ImpEsp(sAgenciaDV, 1) & _
                        NORRARA.Formatacao.ImpZeros(sCodigoBeneficiario, 6, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(StringResources.GetCachedString(1276648305), 8, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(StringResources.GetCachedString(1276648305), 3, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(sCarteiraCodigo, 2, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(If(sNossoNumero = String.Empty, String.Empty, Left(sNossoNumero, 15)), 15, False, True, False) & _
                        sCarteiraCodigo & _
                        If(bSemRegistro, StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276649934)) & _
                        sIdentificacao & _
                        NORRARA.Formatacao.ImpZeros(CStr(iEmissaoBoleto), 1, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iEmissaoBoleto), 1, False, True, False) & _
                        NORRARA.Formatacao.ImpEsp(NORRARA.Numeros.ValExStr(CStr(dNumeroDocumento), True), 15) & _
                        FieldFormatter.FormatDateCompact(dDataVencimento) & _
                        FieldFormatter.FormatNumberField(dValor, 13, 2, True) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iAgenciaCobradora), 5, False, True, False) & _
                        NORRARA.Formatacao.ImpEsp(CStr(iAgenciaCobradoraDV), 1) & _
                        sEspecie & _
                        NORRARA.Formatacao.ImpEsp(sAceite, 1) & _
                        FieldFormatter.FormatDateCompact(dDataEmissao)
        Else
            ' Generic item layout: agency, account and both digits, the number in 20 columns, the
            ' carteira code, the registration and bSimples flags and the emission setting written
            ' twice. Then come the document number at width 15, due date, value, collecting
            ' agency, especie, acceptance code and issue date.
            sRegistro = NORRARA.Formatacao.ImpZeros(CStr(iBanco), 3, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iLote), 4, False, True, False) & _
                        StringResources.GetCachedString(1276963728) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iSequencialRegistro), 5, False, True, False) & _
                        StringResources.GetCachedString(1275688101) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iCodigoMovimento), 2, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(sAgencia, 5, False, True, False) & _
                        NORRARA.Formatacao.ImpEsp(sAgenciaDV, 1) & _
                        NORRARA.Formatacao.ImpZeros(sConta, 12, False, True, False) & _
                        NORRARA.Formatacao.ImpEsp(sContaDV, 1) & _
                        NORRARA.Formatacao.ImpEsp(sAgenciaContaDV, 1) & _
                        NORRARA.Formatacao.ImpEsp(sNossoNumero, 20) & _
                        sCarteiraCodigo & _
                        If(bSemRegistro, StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276649934)) & _
                        If(bSimples, StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276649934)) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iEmissaoBoleto), 1, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iEmissaoBoleto), 1, False, True, False) & _
                        NORRARA.Formatacao.ImpEsp(NORRARA.Numeros.ValExStr(CStr(dNumeroDocumento), True), 15) & _
                        FieldFormatter.FormatDateCompact(dDataVencimento) & _
                        FieldFormatter.FormatNumberField(dValor, 13, 2, True) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iAgenciaCobradora), 5, False, True, False) & _
                        NORRARA.Formatacao.ImpEsp(CStr(iAgenciaCobradoraDV), 1) & _
                        sEspecie & _
                        NORRARA.Formatacao.ImpEsp(sAceite, 1) & _
                        FieldFormatter.FormatDateCompact(dDataEmissao)
        End If

        ' CalculaPercentual turns the discount into an amount only when the discount is positive.
        ' Only the Itau branch uses that amount; the other layouts write dDesconto unchanged.
        If dDesconto > 0 Then
            dDescontoCalculado = NORRARA.Numeros.CalculaPercentual(dValor, dDesconto, False, False)
        End If

        ' Itau interest: the daily-value mode converts dJuros through CalculaPercentual on the
        ' item value. The monthly-rate mode divides that result by 30 and rounds it to three
        ' places, and any other mode writes dJuros as is. Under TaxaMensal a result of 20 becomes
        ' Math.Round(20 / 30, 3) = 0.667 and is written as Math.Round(0.667, 2) = 0.67.
        If iBanco = DocumentKind.Itau Then
            dJurosCalculado = dJuros
            If dJuros > 0 Then
                If iTipoJuros = InterestMode.ValorDiario Then
                    dJurosCalculado = NORRARA.Numeros.CalculaPercentual(dValor, dJuros, False, False)
                ElseIf iTipoJuros = InterestMode.TaxaMensal Then
                    dJurosCalculado = Math.Round(NORRARA.Numeros.CalculaPercentual(dValor, dJuros, False, False) / 30, 3)
                End If
            End If
            ' The interest date is the due date plus iDiasJuros only when the interest amount is
            ' positive; otherwise a cached string goes there. The discount date is always the due
            ' date minus iDiasDesconto.
            sRegistro = sRegistro & _
                        If(dJurosCalculado > 0, FieldFormatter.FormatDateCompact(DateAdd(DateInterval.Day, iDiasJuros, dDataVencimento)), StringResources.GetCachedString(1276829189)) & _
                        FieldFormatter.FormatNumberField(Math.Round(dJurosCalculado, 2), 13, 2, True) & _
                        StringResources.GetCachedString(1276648305) & _
                        FieldFormatter.FormatDateCompact(DateAdd(DateInterval.Day, -iDiasDesconto, dDataVencimento)) & _
                        FieldFormatter.FormatNumberField(dDescontoCalculado, 13, 2, True) & _
                        FieldFormatter.FormatNumberField(dIOF, 13, 2, True) & _
                        FieldFormatter.FormatNumberField(dAbatimento, 13, 2, True)
        Else
            ' The other layouts convert only the daily-value mode. They write the mode digit, an
            ' interest date with no zero check and the discount mode. Next come a discount date
            ' that falls back to a cached string when dDesconto is not positive, so a due day of
            ' 20 with iDiasDesconto 5 gives day 15, and then dDesconto itself.
            dJurosCalculado = dJuros
            If iTipoJuros = InterestMode.ValorDiario AndAlso dJuros > 0 Then
                dJurosCalculado = NORRARA.Numeros.CalculaPercentual(dValor, dJuros, False, False)
            End If
            sRegistro = sRegistro & _
                        NORRARA.Formatacao.ImpZeros(CStr(iTipoJuros), 1, False, True, False) & _
                        FieldFormatter.FormatDateCompact(DateAdd(DateInterval.Day, iDiasJuros, dDataVencimento)) & _
                        FieldFormatter.FormatNumberField(Math.Round(dJurosCalculado, 2), 13, 2, True) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iTipoDesconto), 1, False, True, False) & _
                        If(dDesconto <= 0, StringResources.GetCachedString(1276829189), FieldFormatter.FormatDateCompact(DateAdd(DateInterval.Day, -iDiasDesconto, dDataVencimento))) & _
                        FieldFormatter.FormatNumberField(dDesconto, 13, 2, True) & _
                        FieldFormatter.FormatNumberField(dIOF, 13, 2, True) & _
                        FieldFormatter.FormatNumberField(dAbatimento, 13, 2, True)
        End If

        ' Both layouts write the document number at width 25 and the protest code and days. Itau
        ' then writes the write-off days at width 2 and 13 zeros; the others write those days at
        ' width 3, the currency code at width 2 and 10 zeros. Both end with the same cached
        ' string.
        If iBanco = DocumentKind.Itau Then
            sRegistro = sRegistro & _
                        NORRARA.Formatacao.ImpEsp(NORRARA.Numeros.ValExStr(CStr(dNumeroDocumento), True), 25) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iCodigoProtesto), 1, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iDiasProtesto), 2, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iCodigoBaixa), 1, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iDiasBaixa), 2, False, True, False) & _
                        New String("0"c, 13) & _
                        StringResources.GetCachedString(1276644595)
        Else
            sRegistro = sRegistro & _
                        NORRARA.Formatacao.ImpEsp(NORRARA.Numeros.ValExStr(CStr(dNumeroDocumento), True), 25) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iCodigoProtesto), 1, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iDiasProtesto), 2, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iCodigoBaixa), 1, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iDiasBaixa), 3, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iMoeda), 2, False, True, False) & _
                        New String("0"c, 10) & _
                        StringResources.GetCachedString(1276644595)
        End If

        ' The due date is stored before writing for WriteRemark's fine date. The line then counts
        ' once toward the file and once toward the lot.
        dVencimento = dDataVencimento
        EscreveUmaLinha(sRegistro)
        iQtdRegistrosArquivo += 1
        iQtdRegistrosLote += 1

        ' bSimples is fixed by OpenFile, so every item in a file goes into the same total pair.
        ' WriteSummary reports both pairs for Itau and Caixa.
        If bSimples Then
            iQtdSimples += 1
            dValorSimples += dValor
        Else
            iQtdVinculada += 1
            dValorVinculada += dValor
        End If
    End Sub

    ''' <summary>
    ''' Writes the payer and guarantor segment for the item just written, reusing its lot and
    ''' movement code, and counts it in both the lot and the file. The name, street, district, city
    ''' and state go through NomeTiraAcento and ImpEsp at fixed widths. The document and postal code
    ''' keep only their digits, and the state is upper-cased.
    ''' </summary>
    Public Sub WriteAddressRecord(ByVal bJuridica As Boolean, _
                                  ByVal sCPF_CNPJ As String, _
                                  ByRef sNome As String, _
                                  ByVal sEndereco As String, _
                                  ByVal sBairro As String, _
                                  ByVal sCep As String, _
                                  ByVal sCidade As String, _
                                  ByVal sUF As String, _
                                  ByVal bAvalistaJuridica As Boolean, _
                                  ByVal sAvalistaDocumento As String, _
                                  ByVal sAvalistaNome As String)

        ' The guarantor counts as absent only when both its document and its name are blank. In
        ' that case both become empty and the type column gets a cached code instead of the
        ' person-type choice, so a name without a document still produces a guarantor.
        Dim bSemAvalista As Boolean = Trim(sAvalistaDocumento) = String.Empty And Trim(sAvalistaNome) = String.Empty
        If bSemAvalista Then
            sAvalistaDocumento = String.Empty
            sAvalistaNome = String.Empty
        End If

        iSequencialRegistro += 1

        ' DocumentKind.Caixa replaces the cached correspondent code with three spaces; the 28
        ' columns after it are blank for every kind.
        Dim sBancoCorrespondente As String = StringResources.GetCachedString(1276378671)
        If iBanco = DocumentKind.Caixa Then
            sBancoCorrespondente = Space(3)
        End If

        ' The type column has three outcomes: a cached code for no guarantor, and otherwise the
        ' same two person-type codes used for the payer.
        EscreveUmaLinha(NORRARA.Formatacao.ImpZeros(CStr(iBanco), 3, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iLote), 4, False, True, False) & _
                        StringResources.GetCachedString(1276963728) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iSequencialRegistro), 5, False, True, False) & _
                        StringResources.GetCachedString(1275688114) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iMovimento), 2, False, True, False) & _
                        If(bJuridica, StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276649934)) & _
                        NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(sCPF_CNPJ, False), 15, False, True, False) & _
                        NORRARA.Formatacao.ImpEsp(NomeTiraAcento(sNome), 40) & _
                        NORRARA.Formatacao.ImpEsp(NomeTiraAcento(sEndereco), 40) & _
                        NORRARA.Formatacao.ImpEsp(NomeTiraAcento(sBairro), 15) & _
                        NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(NORRARA.Formatacao.Formata_CEP(sCep, False), False), 8, False, True, False) & _
                        NORRARA.Formatacao.ImpEsp(NomeTiraAcento(sCidade), 15) & _
                        UCase(NORRARA.Formatacao.ImpEsp(NomeTiraAcento(sUF), 2)) & _
                        If(bSemAvalista, StringResources.GetCachedString(1276648305), If(bAvalistaJuridica, StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276649934))) & _
                        NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(sAvalistaDocumento, False), 15, False, True, False) & _
                        NORRARA.Formatacao.ImpEsp(NomeTiraAcento(sAvalistaNome), 40) & _
                        sBancoCorrespondente & _
                        Space(20) & _
                        Space(8))

        ' This segment always counts, because unlike the remark and supplement it has no condition
        ' for skipping the write.
        iQtdRegistrosArquivo += 1
        iQtdRegistrosLote += 1
    End Sub

    ''' <summary>
    ''' Applies the same cleaning as the lot header messages: Tira_Simbolos with the same arguments,
    ''' then Tira_Acentos.
    ''' </summary>
    Private Function NomeTiraAcento(ByVal sTexto As String) As String
        Return NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(sTexto, False, False, True, String.Empty, False, False, True, False))
    End Function

    ''' <summary>
    ''' Writes at most one remark segment holding the fine settings and up to two 40-column message
    ''' lines. Nothing is written when the message is blank and no fine type is set. When a fine
    ''' type is set, kinds other than Itau still write the line with empty messages. Itau has no
    ''' fine columns in its layout, so it writes the line only when a message line is non-blank.
    ''' </summary>
    Public Sub WriteRemark(ByVal sMensagem As String, ByVal sInformacao As String)

        If Not (Trim(sMensagem) = String.Empty And iTipoMulta = CalcKind.Nenhum) Then

            ' Split cuts the QuebraTexto result on a cached separator. ReDim Preserve to two
            ' elements creates index 1 for a one-piece message and drops any piece after the
            ' second.
            sMensagem = NORRARA.Formatacao.QuebraTexto(sMensagem, 40, String.Empty, False)

            Dim sMensagem1 As String
            Dim sMensagem2 As String
            Dim ArrayDados As Object = Split(sMensagem, StringResources.GetCachedString(1276644135), -1, CompareMethod.Binary)
            ReDim Preserve ArrayDados(1)

            sMensagem1 = Trim(ArrayDados(0))
            sMensagem2 = Trim(ArrayDados(1))
            ' A Nothing sInformacao becomes empty before ImpEsp receives it.
            sInformacao = If(sInformacao, String.Empty)

            ' The second check runs after the split: the line is skipped when both pieces are
            ' blank and either no fine type is set or the kind is Itau.
            If Not ((iTipoMulta = CalcKind.Nenhum Or iBanco = DocumentKind.Itau) And Trim(sMensagem1) = String.Empty And Trim(sMensagem2) = String.Empty) Then

                ' The sequence advances only when a line is actually written, so a skipped remark
                ' leaves no gap in the numbering.
                iSequencialRegistro += 1

                If iBanco = DocumentKind.Itau Then
                    ' Itau remark: zero amounts in the two value slots, the two pieces joined into
                    ' one 40-column text with a cached string between them, and fixed filler; it
                    ' has no fine fields.
                    EscreveUmaLinha(NORRARA.Formatacao.ImpZeros(CStr(iBanco), 3, False, True, False) & _
                                    NORRARA.Formatacao.ImpZeros(CStr(iLote), 4, False, True, False) & _
                                    StringResources.GetCachedString(1276963728) & _
                                    NORRARA.Formatacao.ImpZeros(CStr(iSequencialRegistro), 5, False, True, False) & _
                                    StringResources.GetCachedString(1276617599) & _
                                    NORRARA.Formatacao.ImpZeros(CStr(iMovimento), 2, False, True, False) & _
                                    StringResources.GetCachedString(1276676447) & _
                                    FieldFormatter.FormatNumberField(0, 13, 2, True) & _
                                    StringResources.GetCachedString(1276676447) & _
                                    FieldFormatter.FormatNumberField(0, 13, 2, True) & _
                                    New String("0"c, 24) & _
                                    Space(10) & _
                                    NORRARA.Formatacao.ImpEsp(Trim(sMensagem1 & StringResources.GetCachedString(1276644595) & sMensagem2), 40) & _
                                    Space(60) & _
                                    StringResources.GetCachedString(1275688123) & _
                                    New String("0"c, 12) & _
                                    StringResources.GetCachedString(1275688083) & _
                                    Space(9))

                ElseIf iBanco = DocumentKind.BancoDoBrasil Then
                    ' BancoDoBrasil remark: the fine type, then a fine date of dVencimento plus
                    ' iDiasMulta, or a cached string when dMulta is not positive. After those come
                    ' the fine amount, the information text and both pieces.
                    EscreveUmaLinha(NORRARA.Formatacao.ImpZeros(CStr(iBanco), 3, False, True, False) & _
                                    NORRARA.Formatacao.ImpZeros(CStr(iLote), 4, False, True, False) & _
                                    StringResources.GetCachedString(1276963728) & _
                                    NORRARA.Formatacao.ImpZeros(CStr(iSequencialRegistro), 5, False, True, False) & _
                                    StringResources.GetCachedString(1276617599) & _
                                    NORRARA.Formatacao.ImpZeros(CStr(iMovimento), 2, False, True, False) & _
                                    StringResources.GetCachedString(1276676447) & _
                                    FieldFormatter.FormatNumberField(0, 13, 2, True) & _
                                    StringResources.GetCachedString(1276676447) & _
                                    FieldFormatter.FormatNumberField(0, 13, 2, True) & _
                                    NORRARA.Formatacao.ImpZeros(CStr(iTipoMulta), 1, False, True, False) & _
                                    If(dMulta <= 0, StringResources.GetCachedString(1276829189), FieldFormatter.FormatDateCompact(DateAdd(DateInterval.Day, iDiasMulta, dVencimento))) & _
                                    FieldFormatter.FormatNumberField(dMulta, 13, 2, True) & _
                                    NORRARA.Formatacao.ImpEsp(sInformacao, 10) & _
                                    NORRARA.Formatacao.ImpEsp(sMensagem1, 40) & _
                                    NORRARA.Formatacao.ImpEsp(sMensagem2, 40) & _
                                    StringResources.GetCachedString(1276827944) & _
                                    New String("0"c, 13) & _
                                    New String("0"c, 8) & _
                                    Space(33))

                ElseIf iBanco = DocumentKind.Banrisul Then
                    ' DocumentKind.Banrisul writes the fine in 15 columns, with one decimal place
                    ' for either percentage type and two otherwise. It passes False as the last
                    ' FormatNumberField argument where the other layouts pass True.
                    Dim iDecimais As Integer = 2
                    If iTipoMulta = CalcKind.Percentual OrElse iTipoMulta = CalcKind.PercentualBanrisul Then
                        iDecimais = 1
                    End If
                    EscreveUmaLinha(NORRARA.Formatacao.ImpZeros(CStr(iBanco), 3, False, True, False) & _
                                    NORRARA.Formatacao.ImpZeros(CStr(iLote), 4, False, True, False) & _
                                    StringResources.GetCachedString(1276963728) & _
                                    NORRARA.Formatacao.ImpZeros(CStr(iSequencialRegistro), 5, False, True, False) & _
                                    StringResources.GetCachedString(1276617599) & _
                                    NORRARA.Formatacao.ImpZeros(CStr(iMovimento), 2, False, True, False) & _
                                    Space(48) & _
                                    NORRARA.Formatacao.ImpZeros(CStr(iTipoMulta), 1, False, True, False) & _
                                    FieldFormatter.FormatDateCompact(DateAdd(DateInterval.Day, iDiasMulta, dVencimento)) & _
                                    FieldFormatter.FormatNumberField(dMulta, 15, iDecimais, False) & _
                                    NORRARA.Formatacao.ImpEsp(sInformacao, 10) & _
                                    NORRARA.Formatacao.ImpEsp(sMensagem1, 40) & _
                                    NORRARA.Formatacao.ImpEsp(sMensagem2, 40) & _
                                    Space(61))

                Else
                    ' The remaining kinds write the fine date with no zero check, so it is the due
                    ' date plus iDiasMulta even when dMulta is zero.
                    EscreveUmaLinha(NORRARA.Formatacao.ImpZeros(CStr(iBanco), 3, False, True, False) & _
                                    NORRARA.Formatacao.ImpZeros(CStr(iLote), 4, False, True, False) & _
                                    StringResources.GetCachedString(1276963728) & _
                                    NORRARA.Formatacao.ImpZeros(CStr(iSequencialRegistro), 5, False, True, False) & _
                                    StringResources.GetCachedString(1276617599) & _
                                    NORRARA.Formatacao.ImpZeros(CStr(iMovimento), 2, False, True, False) & _
                                    Space(48) & _
                                    NORRARA.Formatacao.ImpZeros(CStr(iTipoMulta), 1, False, True, False) & _
                                    FieldFormatter.FormatDateCompact(DateAdd(DateInterval.Day, iDiasMulta, dVencimento)) & _
                                    FieldFormatter.FormatNumberField(dMulta, 13, 2, True) & _
                                    NORRARA.Formatacao.ImpEsp(sInformacao, 10) & _
                                    NORRARA.Formatacao.ImpEsp(sMensagem1, 40) & _
                                    NORRARA.Formatacao.ImpEsp(sMensagem2, 40) & _
                                    Space(61))
                End If

                ' These counts sit inside the second check, matching the sequence increment above.
                iQtdRegistrosArquivo += 1
                iQtdRegistrosLote += 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes one supplement segment with up to five 40-column lines of free text, or nothing when
    ''' the text is blank. The text is broken by QuebraTexto and split on the same cached separator
    ''' as WriteRemark. ReDim Preserve to five elements supplies empty pieces for short text and
    ''' drops any piece past the fifth.
    ''' </summary>
    Public Sub WriteSupplement(ByVal sMensagem As String)

        If Trim(sMensagem) <> String.Empty Then

            sMensagem = NORRARA.Formatacao.QuebraTexto(sMensagem, 40, String.Empty, False)

            Dim ArrayDados As Object = Split(sMensagem, StringResources.GetCachedString(1276644135), -1, CompareMethod.Binary)
            ReDim Preserve ArrayDados(4)

            Dim sRegistro As String
            Dim sMensagem4 As String
            Dim sMensagem2 As String
            Dim sMensagem1 As String = Trim(ArrayDados(0))
            sMensagem2 = Trim(ArrayDados(1))
            Dim sMensagem3 As String = Trim(ArrayDados(2))
            sMensagem4 = Trim(ArrayDados(3))
            Dim sMensagem5 As String = Trim(ArrayDados(4))

            ' This is checked again after the split because all pieces may trim to empty even when
            ' the text did not. The sequence and the counts change only when the line is written.
            If Trim(sMensagem1) & Trim(sMensagem2) & Trim(sMensagem3) & Trim(sMensagem4) & Trim(sMensagem5) <> String.Empty Then

                iSequencialRegistro += 1

                ' The prefix matches the other segments: kind, lot, a cached marker, the sequence
                ' at width 5, a cached segment code and the movement code of the last item.
                sRegistro = NORRARA.Formatacao.ImpZeros(CStr(iBanco), 3, False, True, False) & _
                            NORRARA.Formatacao.ImpZeros(CStr(iLote), 4, False, True, False) & _
                            StringResources.GetCachedString(1276963728) & _
                            NORRARA.Formatacao.ImpZeros(CStr(iSequencialRegistro), 5, False, True, False) & _
                            StringResources.GetCachedString(1275688089) & _
                            NORRARA.Formatacao.ImpZeros(CStr(iMovimento), 2, False, True, False)

                ' The body is a cached code at width 1, five 40-column lines and 22 blank columns.
                sRegistro = sRegistro & _
                            NORRARA.Formatacao.ImpZeros(StringResources.GetCachedString(1276963728), 1, False, True, False) & _
                            NORRARA.Formatacao.ImpEsp(sMensagem1, 40) & _
                            NORRARA.Formatacao.ImpEsp(sMensagem2, 40) & _
                            NORRARA.Formatacao.ImpEsp(sMensagem3, 40) & _
                            NORRARA.Formatacao.ImpEsp(sMensagem4, 40) & _
                            NORRARA.Formatacao.ImpEsp(sMensagem5, 40) & _
                            Space(22)

                EscreveUmaLinha(sRegistro)
                iQtdRegistrosArquivo += 1
                iQtdRegistrosLote += 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the trailer for the current lot. Adding 2 first counts the lot header and this
    ''' trailer, so a lot with three items, each followed by an address segment, reports 3 + 3 + 2 =
    ''' 8. The lot counters are not reset here; the next WriteEntry resets them.
    ''' </summary>
    Public Sub WriteSummary()

        iQtdRegistrosLote += 2

        Dim sRegistro As String = NORRARA.Formatacao.ImpZeros(CStr(iBanco), 3, False, True, False) & _
                                  NORRARA.Formatacao.ImpZeros(CStr(iLote), 4, False, True, False) & _
                                  StringResources.GetCachedString(1276963634) & _
                                  Space(9) & _
                                  NORRARA.Formatacao.ImpZeros(CStr(iQtdRegistrosLote), 6, False, True, False)

        ' After the count, DocumentKind.BancoDoBrasil fills the rest with zeros and spaces, and
        ' Itau and Caixa add the simple and linked counts and values with different filler. Other
        ' kinds leave 217 blank columns.
        If iBanco = DocumentKind.BancoDoBrasil Then
            sRegistro = sRegistro & New String("0"c, 92) & Space(125)
        ElseIf iBanco = DocumentKind.Itau Then
            sRegistro = sRegistro & _
                        NORRARA.Formatacao.ImpZeros(CStr(iQtdSimples), 6, False, True, False) & _
                        FieldFormatter.FormatNumberField(dValorSimples, 15, 2, True) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iQtdVinculada), 6, False, True, False) & _
                        FieldFormatter.FormatNumberField(dValorVinculada, 15, 2, True) & _
                        New String("0"c, 46) & _
                        Space(8) & _
                        Space(117)
        ElseIf iBanco = DocumentKind.Caixa Then
            sRegistro = sRegistro & _
                        NORRARA.Formatacao.ImpZeros(CStr(iQtdSimples), 6, False, True, False) & _
                        FieldFormatter.FormatNumberField(dValorSimples, 15, 2, True) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iQtdVinculada), 6, False, True, False) & _
                        FieldFormatter.FormatNumberField(dValorVinculada, 15, 2, True) & _
                        New String("0"c, 23) & _
                        Space(31) & _
                        Space(117)
        Else
            sRegistro &= Space(217)
        End If

        ' The trailer counts toward the file total, like the lot header.
        EscreveUmaLinha(sRegistro)
        iQtdRegistrosArquivo += 1
    End Sub

    ''' <summary>
    ''' Writes the file footer with the lot count and the file line count, first adding 2 for the
    ''' file header and this footer, which were never counted. One lot with two items and two
    ''' address segments gives 1 lot header + 4 + 1 trailer + 2 = 8. The file is not closed here;
    ''' CloseFile must follow.
    ''' </summary>
    Public Sub WriteFooter()
        iQtdRegistrosArquivo += 2
        EscreveUmaLinha(NORRARA.Formatacao.ImpZeros(CStr(iBanco), 3, False, True, False) & _
                        StringResources.GetCachedString(1275688166) & _
                        Space(9) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iQuantidadeLotes), 6, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(CStr(iQtdRegistrosArquivo), 6, False, True, False) & _
                        New String("0"c, 6) & _
                        Space(205))
    End Sub

    ''' <summary>
    ''' Reads a return file in two passes. It returns one Person per detail record found, or Nothing
    ''' after showing a message when the file is missing, empty or rejected by IsValidFile. The
    ''' first pass appends header descriptions to the ByRef sMensagens, and the second walks every
    ''' line, grouping segments into Person objects.
    ''' </summary>
    Public Function ReadFile(ByVal iCodigo As Integer, ByVal sNomeArquivo As String, ByRef sMensagens As String, ByVal iTamanho As Short, ByVal sDescricao As String) As List(Of Person)

        Dim lstRetorno As List(Of Person)
        Dim sHora As String = String.Empty
        Dim sSegmentoDetalhe As String = String.Empty
        Dim sValor As String = String.Empty
        Dim sErros As String = String.Empty
        Dim sObservacao As String = String.Empty
        Dim sTexto As String = String.Empty
        Dim sCodigo As String = String.Empty
        Dim sNossoNumero As String = String.Empty

        ' Each failed check shows a message and leaves the result as Nothing, so callers must tell
        ' Nothing (rejected file) apart from an empty list (valid file with no detail segments).
        If Not NORRARA.Arquivos.ArquivoExiste(sNomeArquivo, False) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275688178), MsgBoxStyle.Exclamation, String.Empty)
            lstRetorno = Nothing

        ElseIf FileLen(sNomeArquivo) <= 0 Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275688178), MsgBoxStyle.Exclamation, String.Empty)
            lstRetorno = Nothing

        ElseIf Not IsValidFile(sNomeArquivo) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275687972) & sDescricao & StringResources.GetCachedString(1275687957), MsgBoxStyle.Exclamation, String.Empty)
            lstRetorno = Nothing

        Else
            Dim iOcorrencia As Short
            Dim iArquivo As Short
            Dim bAchou As Boolean
            Dim ListaDetalhes As New List(Of Person)

            ' The progress window's total is the file size from FileLen; each second-pass line
            ' advances it by that line's padded length.
            AppSession.ProgressPopup.Show(CInt(FileLen(sNomeArquivo)), String.Empty, String.Empty, True, True)

            iArquivo = CShort(FreeFile())
            FileOpen(iArquivo, sNomeArquivo, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)

            Dim RegDetalhe As Person

            Do While Not EOF(iArquivo)
                sSegmentoDetalhe = LineInput(iArquivo)

                ' First pass: only lines that start with a cached prefix character are read, with
                ' the prefix removed and the rest given to ImpEsp at 240. Columns 144-151 hold a
                ' date, raised to 1/1/1753 when earlier, and 152-157 a six-digit time. The texts
                ' at columns 103 and 73 are appended to sMensagens as one entry per such line,
                ' ending with a cached separator.
                If Left(sSegmentoDetalhe, 1) = StringResources.GetCachedString(1276649005) Then
                    sSegmentoDetalhe = Right(sSegmentoDetalhe, Len(sSegmentoDetalhe) - 1)
                    sSegmentoDetalhe = NORRARA.Formatacao.ImpEsp(sSegmentoDetalhe, 240)
                    sTexto = Mid(sSegmentoDetalhe, 144, 8)

                    Dim dDataGeracao As Date = FieldFormatter.ParseDate(sTexto)
                    If dDataGeracao < #1/1/1753# Then
                        dDataGeracao = #1/1/1753#
                    End If

                    sHora = Mid(sSegmentoDetalhe, 152, 6)
                    ' Val on each two-digit pair drops leading zeros, so 093015 gives 9, 30 and
                    ' 15, which are joined with a cached separator before Formata_Hora.
                    Dim sHoraFormatada As String = NORRARA.Formatacao.Formata_Hora(CStr(Val(Left(sHora, 2))) & StringResources.GetCachedString(1276841046) & CStr(Val(Mid(sHora, 3, 2))) & StringResources.GetCachedString(1276841046) & CStr(Val(Right(sHora, 2))), True)

                    ' StrConv with ProperCase applies to the first text, the date and the time
                    ' only; the second text is appended after it unchanged.
                    sMensagens = sMensagens & _
                                 StrConv(Trim(Mid(sSegmentoDetalhe, 103, 30)) & StringResources.GetCachedString(1275688036) & NORRARA.Formatacao.Formata_Data(dDataGeracao, NORRARA.Formatacao.FormatoDatas.DDMMAAAA) & StringResources.GetCachedString(1276644595) & sHoraFormatada & StringResources.GetCachedString(1275688015), VbStrConv.ProperCase, 0) & _
                                 StringResources.GetCachedString(1275688027) & _
                                 Trim(Mid(sSegmentoDetalhe, 73, 30)) & _
                                 StringResources.GetCachedString(1276644135)
                End If
            Loop

            ' The file is closed and reopened so that the second pass starts from the first line
            ' with a fresh handle.
            FileClose(iArquivo)

            iArquivo = CShort(FreeFile())
            FileOpen(iArquivo, sNomeArquivo, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)

            ' RegDetalhe is the record being filled; bAchou marks that it holds data not yet added
            ' to the list.
            RegDetalhe = New Person
            bAchou = False

            Do While Not EOF(iArquivo)

                sSegmentoDetalhe = LineInput(iArquivo)

                ' Lines shorter than 240 are padded with spaces so every Mid below returns its
                ' full width; longer lines are left as they are.
                If Len(sSegmentoDetalhe) < 240 Then
                    sSegmentoDetalhe &= Space(240 - Len(sSegmentoDetalhe))
                End If

                ' A line whose column 8 reads as 1 sets sNossoNumero from columns 34-42 through
                ' ValBigInt. That value stays in effect for every later segment until the next
                ' such line and is passed to FieldParsing.
                If Val(Mid(sSegmentoDetalhe, 8, 1)) = 1 Then
                    sNossoNumero = CStr(NORRARA.Numeros.ValBigInt(Trim(Mid(sSegmentoDetalhe, 34, 9))))

                Else
                    ' Any other line is dispatched on its letter in column 14: the first cached
                    ' code starts a record and the second fills in more of it. Lines with other
                    ' letters are skipped but still advance the progress bar.
                    Select Case UCase(Trim(Mid(sSegmentoDetalhe, 14, 1)))

                        Case StringResources.GetCachedString(1276871444)

                            ' A first-code segment pushes the record in progress and starts a new
                            ' Person, so each record ends at the next first-code segment or at the
                            ' end of the file.
                            If bAchou Then
                                ListaDetalhes.Add(RegDetalhe)
                                RegDetalhe = Nothing
                                RegDetalhe = New Person
                            End If

                            ' The occurrence code in columns 16-17 sets the flags: 2 marks Active,
                            ' 6, 8 or 17 mark Blocked, 9, 17 or 25 mark Exempt, 23 or 25 mark
                            ' Retained and 24 marks Partner. So 17 sets both Blocked and Exempt,
                            ' and 25 sets both Exempt and Retained.
                            iOcorrencia = CShort(Val(Mid(sSegmentoDetalhe, 16, 2)))

                            RegDetalhe.Active = (iOcorrencia = 2)
                            RegDetalhe.Blocked = (iOcorrencia = 6) Or (iOcorrencia = 8) Or (iOcorrencia = 17)
                            RegDetalhe.Exempt = (iOcorrencia = 9) Or (iOcorrencia = 17) Or (iOcorrencia = 25)
                            RegDetalhe.Retained = (iOcorrencia = 23) Or (iOcorrencia = 25)
                            RegDetalhe.Partner = (iOcorrencia = 24)

                            If iOcorrencia = 43 Then
                                RegDetalhe.Retained = False
                            End If

                            If iOcorrencia = 44 Then
                                RegDetalhe.Exempt = False
                            End If

                            ' Notes takes columns 24-35 as raw text, and Kind takes the digit in
                            ' column 36.
                            RegDetalhe.Notes = Mid(sSegmentoDetalhe, 24, 12)
                            RegDetalhe.Kind = CInt(Val(Mid(sSegmentoDetalhe, 36, 1)))

                            ' sValor and sObservacao are cleared before the event. A handler that
                            ' leaves sValor unset therefore yields an empty string, which CDbl
                            ' rejects with an exception, so the handler must always set it to
                            ' numeric text.
                            sValor = String.Empty
                            sObservacao = String.Empty
                            RaiseEvent FieldParsing(sSegmentoDetalhe, sNossoNumero, sValor, sObservacao)

                            RegDetalhe.SetTotal(CDbl(sValor))
                            RegDetalhe.Remarks = sObservacao
                            ' Document keeps only the digits of columns 134-148, and Name is
                            ' cleared.
                            RegDetalhe.Document = NORRARA.Formatacao.So_Numeros(Mid(sSegmentoDetalhe, 134, 15), False)
                            RegDetalhe.Name = String.Empty
                            ' Money fields join 13 columns and the next 2 columns with a cached
                            ' string before ValEx: Credit uses columns 82 and 95, and Score uses
                            ' 199 and 212. The second-code branch reads both of these later.
                            RegDetalhe.Credit = NORRARA.Numeros.ValEx(Mid(sSegmentoDetalhe, 82, 13) & StringResources.GetCachedString(1276641373) & Mid(sSegmentoDetalhe, 95, 2))
                            RegDetalhe.Score = NORRARA.Numeros.ValEx(Mid(sSegmentoDetalhe, 199, 13) & StringResources.GetCachedString(1276641373) & Mid(sSegmentoDetalhe, 212, 2))

                            ' The code text comes from columns 106-130, or from 59-73 when that
                            ' area is blank. sCodigo keeps this raw text for Load.
                            sTexto = Trim(Mid(sSegmentoDetalhe, 106, 25))

                            If sTexto = String.Empty Then
                                sTexto = Trim(Mid(sSegmentoDetalhe, 59, 15))
                            End If

                            sCodigo = sTexto

                            ' With no code text, Code is 0 and Load receives 1/1/1753 as the date.
                            If sTexto = String.Empty Then
                                RegDetalhe.Code = 0
                                RegDetalhe.Load(iCodigo, #1/1/1753#, sCodigo)
                            Else
                                ' A final character found among the cached cases is replaced by a
                                ' cached string before ValEx; any other ending is kept.
                                Select Case UCase(Right(sTexto, 1))
                                    Case StringResources.GetCachedString(1277018721)
                                        sTexto = Left(sTexto, Len(sTexto) - 1) & StringResources.GetCachedString(1275688371)
                                    Case StringResources.GetCachedString(1276679631)
                                        sTexto = Left(sTexto, Len(sTexto) - 1) & StringResources.GetCachedString(1275688377)
                                    Case StringResources.GetCachedString(1276871452)
                                        sTexto = Left(sTexto, Len(sTexto) - 1) & StringResources.GetCachedString(1275688327)
                                    Case StringResources.GetCachedString(1276679358)
                                        sTexto = Left(sTexto, Len(sTexto) - 1) & StringResources.GetCachedString(1275688333)
                                    Case StringResources.GetCachedString(1276210926)
                                        sTexto = Left(sTexto, Len(sTexto) - 1) & StringResources.GetCachedString(1275688347)
                                    Case StringResources.GetCachedString(1277005145)
                                        sTexto = Left(sTexto, Len(sTexto) - 1) & StringResources.GetCachedString(1275688417)
                                    Case StringResources.GetCachedString(1276964303)
                                        sTexto = Left(sTexto, Len(sTexto) - 1) & StringResources.GetCachedString(1275688431)
                                    Case StringResources.GetCachedString(1276679318)
                                        sTexto = Left(sTexto, Len(sTexto) - 1) & StringResources.GetCachedString(1275688437)
                                    Case StringResources.GetCachedString(1276381367)
                                        sTexto = Left(sTexto, Len(sTexto) - 1) & StringResources.GetCachedString(1275688387)
                                    Case StringResources.GetCachedString(1275688363)
                                        sTexto = Left(sTexto, Len(sTexto) - 1) & StringResources.GetCachedString(1275688393)
                                End Select

                                RegDetalhe.Code = NORRARA.Numeros.ValEx(sTexto)
                                ' Code makes a text round trip: one cached string in its text form
                                ' is swapped for another, the result is reduced by So_Numeros, the
                                ' swap is reversed and ValEx reads it again.
                                RegDetalhe.Code = NORRARA.Numeros.ValEx(Replace(NORRARA.Formatacao.So_Numeros(Replace(CStr(RegDetalhe.Code), StringResources.GetCachedString(1276644857), StringResources.GetCachedString(1276641573), 1, -1, CompareMethod.Binary), True), StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276644857), 1, -1, CompareMethod.Binary))

                                ' The date text joins columns 74-75, 76-77 and 78-81 with cached
                                ' separators. IsDate and CDate read it in the current culture, and
                                ' text that is not a date falls back to 1/1/1753.
                                sTexto = Trim(Mid(sSegmentoDetalhe, 74, 2)) & StringResources.GetCachedString(1276685616) & Trim(Mid(sSegmentoDetalhe, 76, 2)) & StringResources.GetCachedString(1276685616) & Trim(Mid(sSegmentoDetalhe, 78, 4))

                                If IsDate(sTexto) Then
                                    sTexto = CStr(CDate(sTexto))
                                Else
                                    sTexto = CStr(#1/1/1753#)
                                End If

                                RegDetalhe.Load(iCodigo, CDate(sTexto), sCodigo)
                            End If

                            ' Address receives the occurrence description from DescreveOcorrencia,
                            ' using the reason code in columns 214-215.
                            RegDetalhe.Address = DescreveOcorrencia(CType(iOcorrencia, ErrorSource), CShort(Val(Mid(sSegmentoDetalhe, 214, 2))))
                            RegDetalhe.Phone = String.Empty
                            bAchou = True

                        ' Second-code segment: fills the remaining money fields of the current
                        ' record, adjusts Commission and reads two dates. Credit, Score and the
                        ' other values in the checks below come from earlier segments of this
                        ' record, so they are unset by this method if no first-code segment came
                        ' first.
                        Case StringResources.GetCachedString(1276964368)

                            ' Six money fields of 13 plus 2 columns each run back to back from
                            ' column 18 to column 107.
                            RegDetalhe.Limit = NORRARA.Numeros.ValEx(Mid(sSegmentoDetalhe, 18, 13) & StringResources.GetCachedString(1276641373) & Mid(sSegmentoDetalhe, 31, 2))
                            RegDetalhe.Discount = NORRARA.Numeros.ValEx(Mid(sSegmentoDetalhe, 33, 13) & StringResources.GetCachedString(1276641373) & Mid(sSegmentoDetalhe, 46, 2))
                            RegDetalhe.Tax = NORRARA.Numeros.ValEx(Mid(sSegmentoDetalhe, 48, 13) & StringResources.GetCachedString(1276641373) & Mid(sSegmentoDetalhe, 61, 2))
                            RegDetalhe.Rate = NORRARA.Numeros.ValEx(Mid(sSegmentoDetalhe, 63, 13) & StringResources.GetCachedString(1276641373) & Mid(sSegmentoDetalhe, 76, 2))
                            RegDetalhe.Commission = NORRARA.Numeros.ValEx(Mid(sSegmentoDetalhe, 78, 13) & StringResources.GetCachedString(1276641373) & Mid(sSegmentoDetalhe, 91, 2))
                            RegDetalhe.Deposit = NORRARA.Numeros.ValEx(Mid(sSegmentoDetalhe, 93, 13) & StringResources.GetCachedString(1276641373) & Mid(sSegmentoDetalhe, 106, 2))

                            Dim dDataOcorrencia As Date
                            Dim dDataCredito As Date

                            ' When Deposit exceeds Commission by exactly Limit, Commission takes
                            ' Deposit: Commission 100, Limit 2.5 and Deposit 102.5 give 102.5.
                            ' Otherwise, when Commission exceeds Credit and equals Credit - Score
                            ' - Discount - Tax + Limit, Score is added to it: Credit 100, Score 2,
                            ' Limit 5 and no Discount or Tax make Commission 103 become 105.
                            If RegDetalhe.Deposit > RegDetalhe.Commission Then
                                If RegDetalhe.Deposit = Math.Round(RegDetalhe.Commission + RegDetalhe.Limit, 2) Then
                                    RegDetalhe.Commission = RegDetalhe.Deposit
                                End If
                            ElseIf RegDetalhe.Commission > RegDetalhe.Credit Then
                                If RegDetalhe.Commission = Math.Round(RegDetalhe.Credit - RegDetalhe.Score - RegDetalhe.Discount - RegDetalhe.Tax + RegDetalhe.Limit, 2) Then
                                    RegDetalhe.Commission += RegDetalhe.Score
                                End If
                            End If

                            ' Runs after the adjustment above, so it sees the Commission already
                            ' changed there.
                            If Math.Round(RegDetalhe.Commission, 2) = Math.Round(RegDetalhe.Deposit, 2) _
                               And Math.Round(RegDetalhe.Credit, 2) > Math.Round(RegDetalhe.Commission, 2) _
                               And Math.Round(RegDetalhe.Credit, 2) = Math.Round(RegDetalhe.Commission + RegDetalhe.Score - RegDetalhe.Discount - RegDetalhe.Tax + RegDetalhe.Limit, 2) Then
                                ' Commission and Deposit of 95, Score 5, no Discount, Tax or
                                ' Limit, and Credit 100 pass all three tests, so Commission
                                ' becomes 100. Every operand is rounded to two places so the
                                ' equality tests compare cents, not raw Double values.
                                RegDetalhe.Commission = RegDetalhe.Credit
                            End If

                            RegDetalhe.Surcharge = NORRARA.Numeros.ValEx(Mid(sSegmentoDetalhe, 108, 13) & StringResources.GetCachedString(1276641373) & Mid(sSegmentoDetalhe, 121, 2))
                            RegDetalhe.Fee = NORRARA.Numeros.ValEx(Mid(sSegmentoDetalhe, 123, 13) & StringResources.GetCachedString(1276641373) & Mid(sSegmentoDetalhe, 136, 2))

                            ' Columns 138-145 give StartDate and columns 146-153 give EndDate;
                            ' each is raised to 1/1/1753 when ParseDate returns anything earlier.
                            sTexto = Mid(sSegmentoDetalhe, 138, 8)
                            dDataOcorrencia = FieldFormatter.ParseDate(sTexto)
                            If dDataOcorrencia < #1/1/1753# Then
                                dDataOcorrencia = #1/1/1753#
                            End If
                            RegDetalhe.StartDate = dDataOcorrencia

                            sTexto = Mid(sSegmentoDetalhe, 146, 8)
                            dDataCredito = FieldFormatter.ParseDate(sTexto)
                            If dDataCredito < #1/1/1753# Then
                                dDataCredito = #1/1/1753#
                            End If
                            RegDetalhe.EndDate = dDataCredito

                            RegDetalhe.Phone = String.Empty
                            ' bAchou is set here too, so a record holding only a second-code
                            ' segment is still added to the list.
                            bAchou = True
                    End Select
                End If

                ' Progress advances by the padded line length for every line, whether or not it
                ' matched a branch.
                AppSession.ProgressPopup.Update(Len(sSegmentoDetalhe), String.Empty, True)
            Loop

            FileClose(iArquivo)

            ' The last record has no following first-code segment to push it, so it is added after
            ' the loop.
            If bAchou Then
                ListaDetalhes.Add(RegDetalhe)
            End If

            RegDetalhe = Nothing
            AppSession.ProgressPopup.Hide(True)

            If Trim(sErros) <> String.Empty Then
                NORRARA.Geral.MsgBox(sErros, MsgBoxStyle.Exclamation, String.Empty)
                bAchou = False
            End If

            lstRetorno = ListaDetalhes
        End If

        Return lstRetorno
    End Function

    ''' <summary>
    ''' Maps an occurrence and a reason code to a cached description. AlteracaoRejeitada,
    ''' InstrucaoRejeitada and EntradaRejeitada share one reason table, DebitoTarifas has another,
    ''' and Liquidacao, LiquidacaoCartorio, Baixa and LiquidacaoAposBaixa share a third. In that
    ''' third table, reason 0 has a text only for Liquidacao and LiquidacaoCartorio. Reason 4 under
    ''' a rejected occurrence has no entry and falls through to the fallback text.
    ''' </summary>
    Private Function DescreveOcorrencia(ByVal iOcorrencia As ErrorSource, ByVal iMotivo As Short) As String

        Dim sDescricao As String = String.Empty

        If iOcorrencia = ErrorSource.AlteracaoRejeitada Or iOcorrencia = ErrorSource.InstrucaoRejeitada Or iOcorrencia = ErrorSource.EntradaRejeitada Then
            Select Case iMotivo
                Case 1
                    sDescricao = StringResources.GetCachedString(1275688407)
                Case 2
                    sDescricao = StringResources.GetCachedString(1275688248)
                Case 3
                    sDescricao = StringResources.GetCachedString(1275688288)
                Case 5
                    sDescricao = StringResources.GetCachedString(1275688264)
                Case 6
                    sDescricao = StringResources.GetCachedString(1275687601)
                Case 7
                    sDescricao = StringResources.GetCachedString(1275687663)
                Case 8
                    sDescricao = StringResources.GetCachedString(1275687633)
                Case 9
                    sDescricao = StringResources.GetCachedString(1275687479)
                Case 10
                    sDescricao = StringResources.GetCachedString(1275687450)
                Case 11
                    sDescricao = StringResources.GetCachedString(1275687540)
                Case 12
                    sDescricao = StringResources.GetCachedString(1275687854)
                Case 13
                    sDescricao = StringResources.GetCachedString(1275687825)
                Case 14
                    sDescricao = StringResources.GetCachedString(1275687881)
                Case 15
                    sDescricao = StringResources.GetCachedString(1275687690)
                Case 16
                    sDescricao = StringResources.GetCachedString(1275687804)
                Case 20
                    sDescricao = StringResources.GetCachedString(1275687076)
                Case 21
                    sDescricao = StringResources.GetCachedString(1275687049)
                Case 23
                    sDescricao = StringResources.GetCachedString(1275687152)
                Case 24
                    sDescricao = StringResources.GetCachedString(1275687116)
                Case 26
                    sDescricao = StringResources.GetCachedString(1275686961)
                Case 27
                    sDescricao = StringResources.GetCachedString(1275687010)
                Case 28
                    sDescricao = StringResources.GetCachedString(1275686995)
                Case 29
                    sDescricao = StringResources.GetCachedString(1275687355)
                Case 30
                    sDescricao = StringResources.GetCachedString(1275687419)
                Case 32
                    sDescricao = StringResources.GetCachedString(1275687207)
                Case 33
                    sDescricao = StringResources.GetCachedString(1275687173)
                Case 37
                    sDescricao = StringResources.GetCachedString(1275687282)
                Case 38
                    sDescricao = StringResources.GetCachedString(1275687256)
                Case 40
                    sDescricao = StringResources.GetCachedString(1275690625)
                Case 42
                    sDescricao = StringResources.GetCachedString(1275690742)
                Case 43
                    sDescricao = StringResources.GetCachedString(1275690535)
                Case 44
                    sDescricao = StringResources.GetCachedString(1275690519)
                Case 45
                    sDescricao = StringResources.GetCachedString(1275690616)
                Case 46
                    sDescricao = StringResources.GetCachedString(1275690913)
                Case 47
                    sDescricao = StringResources.GetCachedString(1275690910)
                Case 48
                    sDescricao = StringResources.GetCachedString(1275690955)
                Case 49
                    sDescricao = StringResources.GetCachedString(1275690784)
                Case 52
                    sDescricao = StringResources.GetCachedString(1275690779)
                Case 53
                    sDescricao = StringResources.GetCachedString(1275690817)
                Case 57
                    sDescricao = StringResources.GetCachedString(1275690116)
                Case 58
                    sDescricao = StringResources.GetCachedString(1275690217)
                Case 59
                    sDescricao = StringResources.GetCachedString(1275690188)
                Case 60
                    sDescricao = StringResources.GetCachedString(1275690047)
                Case 61
                    sDescricao = StringResources.GetCachedString(1275690092)
                Case 62
                    sDescricao = StringResources.GetCachedString(1275690071)
                Case 63
                    sDescricao = StringResources.GetCachedString(1275690430)
                Case 68
                    sDescricao = StringResources.GetCachedString(1275690472)
                Case 69
                    sDescricao = StringResources.GetCachedString(1275690456)
                Case 70
                    sDescricao = StringResources.GetCachedString(1275690240)
                Case 71
                    sDescricao = StringResources.GetCachedString(1275690354)
                Case 72
                    sDescricao = StringResources.GetCachedString(1275690328)
                Case 73
                    sDescricao = StringResources.GetCachedString(1275689661)
                Case 74
                    sDescricao = StringResources.GetCachedString(1275689700)
                Case 75
                    sDescricao = StringResources.GetCachedString(1275689535)
                Case 76
                    sDescricao = StringResources.GetCachedString(1275689568)
                Case 77
                    sDescricao = StringResources.GetCachedString(1275689543)
                Case 78
                    sDescricao = StringResources.GetCachedString(1275689902)
                Case 79
                    sDescricao = StringResources.GetCachedString(1275689955)
                Case 80
                    sDescricao = StringResources.GetCachedString(1275689937)
                Case 81
                    sDescricao = StringResources.GetCachedString(1275689750)
                Case 82
                    sDescricao = StringResources.GetCachedString(1275689817)
                Case 83
                    sDescricao = StringResources.GetCachedString(1275689117)
                Case 84
                    sDescricao = StringResources.GetCachedString(1275689179)
                Case 85
                    sDescricao = StringResources.GetCachedString(1275689021)
                Case 86
                    sDescricao = StringResources.GetCachedString(1275689062)
                Case 87
                    sDescricao = StringResources.GetCachedString(1275689039)
                Case 88
                    sDescricao = StringResources.GetCachedString(1275689398)
                Case 89
                    sDescricao = StringResources.GetCachedString(1275689460)
                Case 90
                    sDescricao = StringResources.GetCachedString(1275689439)
                Case 91
                    sDescricao = StringResources.GetCachedString(1275689234)
                Case 92
                    sDescricao = StringResources.GetCachedString(1275689292)
                Case 93
                    sDescricao = StringResources.GetCachedString(1275692688)
                Case 94
                    sDescricao = StringResources.GetCachedString(1275692741)
                Case 95
                    sDescricao = StringResources.GetCachedString(1275692604)
                Case 96
                    sDescricao = StringResources.GetCachedString(1275692656)
                Case 97
                    sDescricao = StringResources.GetCachedString(1275692970)
                Case 98
                    sDescricao = StringResources.GetCachedString(1275693026)
            End Select

        ElseIf iOcorrencia = ErrorSource.DebitoTarifas Then
            Select Case iMotivo
                Case 1
                    sDescricao = StringResources.GetCachedString(1275693019)
                Case 2
                    sDescricao = StringResources.GetCachedString(1275692800)
                Case 3
                    sDescricao = StringResources.GetCachedString(1275692919)
                Case 4
                    sDescricao = StringResources.GetCachedString(1275692886)
                Case 5
                    sDescricao = StringResources.GetCachedString(1275692209)
                Case 6
                    sDescricao = StringResources.GetCachedString(1275692185)
                Case 7
                    sDescricao = StringResources.GetCachedString(1275692230)
                Case 8
                    sDescricao = StringResources.GetCachedString(1275692085)
                Case 9
                    sDescricao = StringResources.GetCachedString(1275692052)
                Case 10
                    sDescricao = StringResources.GetCachedString(1275692099)
                Case 11
                    sDescricao = StringResources.GetCachedString(1275692463)
            End Select

        ElseIf iOcorrencia = ErrorSource.Liquidacao Or iOcorrencia = ErrorSource.LiquidacaoCartorio Or iOcorrencia = ErrorSource.Baixa Or iOcorrencia = ErrorSource.LiquidacaoAposBaixa Then
            Select Case iMotivo
                Case 3
                    sDescricao = StringResources.GetCachedString(1275692424)
                Case 4
                    sDescricao = StringResources.GetCachedString(1275692517)
                Case 5
                    sDescricao = StringResources.GetCachedString(1275692488)
                Case 6
                    sDescricao = StringResources.GetCachedString(1275692333)
                Case 8
                    sDescricao = StringResources.GetCachedString(1275692301)
                Case 9
                    sDescricao = StringResources.GetCachedString(1275692389)
                Case 10
                    sDescricao = StringResources.GetCachedString(1275692353)
                Case 11
                    sDescricao = StringResources.GetCachedString(1275691691)
                Case 0
                    If iOcorrencia = ErrorSource.Liquidacao Then
                        sDescricao = StringResources.GetCachedString(1275691661)
                    ElseIf iOcorrencia = ErrorSource.LiquidacaoCartorio Then
                        sDescricao = StringResources.GetCachedString(1275691753)
                    End If
            End Select
        End If

        ' The fallback joins a cached prefix with CStr of the occurrence and, only when the reason
        ' is positive, a second cached string and the reason. It also covers a table entry whose
        ' text trims to empty.
        If Trim(sDescricao) = String.Empty Then
            sDescricao = StringResources.GetCachedString(1275691712) & CStr(iOcorrencia) & If(iMotivo <= 0, String.Empty, StringResources.GetCachedString(1275691736) & CStr(iMotivo))
        End If

        Return sDescricao
    End Function

    ''' <summary>
    ''' Accepts a file only when it exists and has more than one line, and its first line is exactly
    ''' 240 characters after a cached substring is replaced. After any leading prefix character is
    ''' dropped, the digits of columns 19-32 must match the session document digits and column 143
    ''' must read as 2. Any exception is shown and treated as an invalid file.
    ''' </summary>
    Public Function IsValidFile(ByVal sNomeArquivo As String) As Boolean
        Try
            If Not NORRARA.Arquivos.ArquivoExiste(sNomeArquivo, False) Then
                Return False
            End If

            Dim aLinhas As String() = System.IO.File.ReadAllLines(sNomeArquivo)
            If aLinhas Is Nothing OrElse aLinhas.Count() <= 1 Then
                Return False
            End If

            Dim sHeader As String = aLinhas(0)
            If sHeader.Contains(StringResources.GetCachedString(1275691563)) Then
                sHeader = Replace(sHeader, StringResources.GetCachedString(1275691563), StringResources.GetCachedString(1276644595), 1, -1, CompareMethod.Binary)
            End If

            If sHeader Is Nothing Then
                sHeader = String.Empty
            End If

            ' Length is checked before the prefix is removed, so a prefixed header must be 240
            ' characters including the prefix.
            If sHeader.Length <> 240 Then
                Return False
            End If

            If sHeader.StartsWith(StringResources.GetCachedString(1276649005)) Then
                sHeader = Right(sHeader, sHeader.Length - 1)
            End If

            ' Both sides go through So_Numeros and ImpZeros at width 14, so punctuation in either
            ' document does not change the comparison.
            Return NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(Mid(sHeader, 19, 14), False), 14, False, True, False) = NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439)), False), 14, False, True, False) _
                   And Val(Mid(sHeader, 143, 1)) = 2

        Catch ex As Exception
            NORRARA.Geral.ExibeErros(ex, String.Empty)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the CodeResolving handler's answer as a Short. With no handler, sRetorno stays empty
    ''' and CShort throws; with several handlers, each receives the same ByRef variable, so the last
    ''' one to write it wins.
    ''' </summary>
    Private Function ResolverCodigo(ByVal sTexto As String, ByVal bTestaModalidade As Boolean) As Short
        Dim sRetorno As String = String.Empty
        RaiseEvent CodeResolving(sTexto, bTestaModalidade, sRetorno)
        Return CShort(sRetorno)
    End Function

    ''' <summary>
    ''' Passes the stored beneficiary code and WriteItem's values to the LineFormatting handler and
    ''' returns its sRetorno unchanged, which is empty when no handler is attached or none sets it.
    ''' </summary>
    Private Function FormatarNossoNumero(ByVal sNossoNumero As String, ByVal iCarteira As Short, ByVal bTestaModalidade As Boolean, ByVal sCarteira As String, ByVal sAgenciaDigito As String, ByVal sContaDigito As String, ByVal dNumeroDocumento As Double) As String
        Dim sRetorno As String = String.Empty
        RaiseEvent LineFormatting(sCodigoBeneficiario, sNossoNumero, bTestaModalidade, iCarteira, sRetorno, sCarteira, sAgenciaDigito, sContaDigito, dNumeroDocumento)
        Return sRetorno
    End Function

    ''' <summary>
    ''' Every output line passes through here, so all written text is upper-cased, and PrintLine
    ''' ends each line with a line terminator. It writes to whatever handle iNumeroArquivo holds, so
    ''' OpenFile must have succeeded first.
    ''' </summary>
    Private Sub EscreveUmaLinha(ByVal sConteudo As String)
        PrintLine(iNumeroArquivo, UCase(sConteudo))
    End Sub

#End Region

End Class
