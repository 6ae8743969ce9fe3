' Builds a fixed-width text file for a fiscal period and then compresses it. Generate opens the
' shared writer and emits one header line, then registries of participants, product groups,
' products, CFOPs and two code lists, then a block of records per document, and finally the item
' total and item details before closing and zipping. Most private methods build a single line with
' RecordBuilder: a record prefix read from StringResources, then fields padded to fixed widths,
' handed to arquivo. Document records point back into the two code lists by the positions Generate
' gave them, so both lists are written first and passed unchanged to every document. Two events
' let the host supply client-side codes, and a blank answer falls back to the default code given
' to Generate.
Partial Public NotInheritable Class TextReportWriter
    ''' <summary>Evento voltado para identificação do código do produto / serviço no cliente.</summary>
    Public Event IdentificarCodCli As NameResolver
    ''' <summary>Evento voltado para identificação do código da operação no cliente.</summary>
    Public Event IdentificarValorSubTrib As DetailResolver
    ''' <summary>
    ''' Single output writer that every record method appends to; Generate opens it, closes it
    ''' before compressing, and releases it at the end.
    ''' </summary>
    Private arquivo As New LogFileWriter(False)
    ''' <summary>
    ''' Fallback code used whenever an event handler leaves its ByRef code blank or no handler is
    ''' attached; it holds an empty string until Generate assigns CodPadrao.
    ''' </summary>
    Private CodCliPadrao As String = String.Empty
    ''' <summary>
    ''' Mirrors the ApenasItens flag of the latest Generate call; Generate itself branches on its
    ''' own parameter.
    ''' </summary>
    Private SomenteItens As Boolean = False
    ''' <summary>
    ''' Path of the text file as chosen in the constructor, kept apart from arquivo so it outlives
    ''' the writer object.
    ''' </summary>
    Private CaminhoSaida As String = String.Empty
    ''' <summary>Construtor de um gerador de arquivo.</summary>
    Public Sub New()
        ' Only the target path is set here, from a temp folder helper plus a fixed file name; the
        ' file itself is opened later by Generate through OpenFile.
        Me.arquivo.SetFilePath(NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1275720375))
        ' Copying the path into a plain string lets GetOutput answer without asking the writer
        ' object for it.
        Me.CaminhoSaida = Me.arquivo.GetFilePath()
    End Sub
    ''' <summary>Retorna o caminho para o arquivo gerado.</summary>
    Public Function GetOutput() As String
        ' Gives the text file path set in the constructor; the name of the compressed file reaches
        ' the caller only through the Mensagem text of Generate.
        Return Me.CaminhoSaida
    End Function
    ''' <summary>Incorpora no arquivo a linha de cabeçalho do arquivo.</summary>
    ''' <param name="Filial">Código da filial.</param>
    ''' <param name="Excluido">Indica se o registro é cancelado.</param>
    ''' <param name="Emissao">Data inicial.</param>
    ''' <param name="Entrada">Data final.</param>
    ''' <param name="UF">Unidade da Federação.</param>
    Private Sub EntradaSaida(ByVal Filial As String, ByVal Excluido As Boolean, ByVal Emissao As Date, ByVal Entrada As Date, ByVal Tipo As String, ByVal CGC As String, ByVal IE As String, ByVal UF As String, ByVal Serie As String, ByVal Numero As Integer, ByVal SubSerie As String, ByVal CodCli As String, ByVal Razao As String, ByVal IsCliente As Boolean)
        ' Header line written once by Generate before any other record. Generate passes
        ' positionally: company name as Tipo, the company document or empty as CGC, a person's
        ' document or empty as IE, state registration as Serie, city code as Numero, municipal
        ' registration as SubSerie and postal code as CodCli, so the parameter names do not
        ' describe the content.
        Dim Registro As New RecordBuilder
        Registro.Append(StringResources.GetCachedString(1276676932))
        Registro.Append(NORRARA.Formatacao.ImpZeros(Filial, 3, False, True, False))
        ' Excluido True gives 1 and False gives 0, while the final field at the end of the line
        ' uses the opposite convention, IsCliente True giving 0.
        Registro.Append(CStr(If(Excluido, 1, 0)))
        Registro.Append(LogFileWriter.FormatBrazilianDate(CStr(Emissao), False))
        Registro.Append(LogFileWriter.FormatBrazilianDate(CStr(Entrada), False))
        Registro.Append(LogFileWriter.FormatPaddedText(Tipo, 60, False, False))
        ' So_Numeros keeps only digits before padding, so a masked 14-digit company document fills
        ' the 14-wide field with its digits alone, and the person document below gets the same
        ' treatment in 11 columns.
        Registro.Append(LogFileWriter.FormatPaddedText(NORRARA.Formatacao.So_Numeros(CGC, False), 14, True, False))
        Registro.Append(LogFileWriter.FormatPaddedText(NORRARA.Formatacao.So_Numeros(IE, False), 11, True, False))
        Registro.Append(LogFileWriter.FormatPaddedText(UF, 2, False, False))
        Registro.Append(LogFileWriter.FormatPaddedText(Serie, 14, False, False))
        ' Numero is converted to text and zero-padded to 7 columns; Generate fills it with the
        ' city code.
        Registro.Append(NORRARA.Formatacao.ImpZeros(CStr(Numero), 7, False, True, False))
        Registro.Append(LogFileWriter.FormatPaddedText(SubSerie, 14, False, False))
        Registro.Append(LogFileWriter.FormatPaddedText(CodCli, 9, False, False))
        ' A blank or whitespace-only Razao is replaced by a fixed text, and either result is
        ' upper-cased. This field is not padded, so the client flag that follows has no fixed
        ' column and moves with the length of the name.
        Registro.Append(UCase(If(Trim(Razao) = String.Empty, StringResources.GetCachedString(1277018721), Razao)))
        Registro.Append(CStr(If(IsCliente, 0, 1)))
        Me.arquivo.WriteLine(Registro.ToString)
        Registro = Nothing
    End Sub
    ''' <summary>Incorpora no arquivo o cadastro de um participante.</summary>
    ''' <param name="Cliente">Indica se o participante é cliente.</param>
    ''' <param name="Codigo">Código do participante.</param>
    ''' <param name="Nome">Nome do participante.</param>
    ''' <param name="Pais">Código do país.</param>
    ''' <param name="Municipio">Código do município.</param>
    ''' <param name="Excluido">Indica se o registro é cancelado.</param>
    Private Sub Entrada_Saida(ByVal Cliente As Boolean, ByVal Codigo As Integer, ByVal Nome As String, ByVal Pais As Integer, ByVal CNPJ As String, ByVal CPF As String, ByVal IE As String, ByVal Municipio As Integer, ByVal CEP As String, ByVal Endereco As String, ByVal Numero As String, ByVal Complemento As String, ByVal Bairro As String, ByVal Excluido As Boolean)
        ' Participant registry line, written by Generate once per entry and only when ApenasItens
        ' is False. The 60-wide code field joins a prefix chosen by Cliente with the numeric code,
        ' or with a fixed replacement text when the code is negative; code 42 is written as the
        ' prefix followed by 42, while -1 never shows its digits.
        Dim Registro As New RecordBuilder
        Registro.Append(StringResources.GetCachedString(1275720333))
        Registro.Append(LogFileWriter.FormatPaddedText(CStr(If(Cliente, StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276648305)) & If(Codigo < 0, StringResources.GetCachedString(1276653428), Codigo)), 60, False, False))
        Registro.Append(LogFileWriter.FormatPaddedText(Nome, 60, False, False))
        Registro.Append(NORRARA.Formatacao.ImpZeros(CStr(Pais), 5, False, True, False))
        ' The last FormatPaddedText argument is True only when the country code equals 1058; every
        ' other country passes False here, and the CPF field below passes False in every case.
        Registro.Append(LogFileWriter.FormatPaddedText(NORRARA.Formatacao.So_Numeros(CNPJ, False), 14, True, (Pais = 1058)))
        Registro.Append(LogFileWriter.FormatPaddedText(NORRARA.Formatacao.So_Numeros(CPF, False), 11, True, False))
        ' A blank or whitespace-only state registration is swapped for a fixed text before
        ' padding, so an empty registration is replaced rather than written as it came.
        If Trim(IE) = String.Empty Then IE = StringResources.GetCachedString(1276379380)
        Registro.Append(LogFileWriter.FormatPaddedText(IE, 14, False, False))
        Registro.Append(NORRARA.Formatacao.ImpZeros(CStr(Municipio), 7, False, True, False))
        Registro.Append(LogFileWriter.FormatPaddedText(CEP, 9, False, False))
        Registro.Append(LogFileWriter.FormatPaddedText(Endereco, 60, False, False))
        Registro.Append(LogFileWriter.FormatPaddedText(Numero, 10, False, False))
        Registro.Append(LogFileWriter.FormatPaddedText(Complemento, 60, False, False))
        Registro.Append(LogFileWriter.FormatPaddedText(Bairro, 60, False, False))
        ' The deleted flag picks one of two fixed codes from StringResources instead of the 1/0
        ' used in the header line.
        Registro.Append(If(Excluido, StringResources.GetCachedString(1277018737), StringResources.GetCachedString(1276989734)))
        Me.arquivo.WriteLine(Registro.ToString)
        Registro = Nothing
    End Sub
    ''' <summary>Inclui no arquivo o cadastro de uma unidade.</summary>
    ''' <param name="CGC">Código da unidade.</param>
    ''' <param name="Razao">Descrição.</param>
    Private Sub Entrada_Saida_TRA(ByVal CGC As String, ByVal Razao As String)
        ' Product group registry line with the group code in 6 columns and its description in 200.
        ' Generate writes one per group, and later matches item units against these same group
        ' codes to decide which factor lines to write.
        Dim Registro As New RecordBuilder
        Registro.Append(StringResources.GetCachedString(1275720344))
        Registro.Append(LogFileWriter.FormatPaddedText(CGC, 6, False, False))
        Registro.Append(LogFileWriter.FormatPaddedText(Razao, 200, False, False))
        Me.arquivo.WriteLine(Registro.ToString)
        Registro = Nothing
    End Sub
    ''' <summary>Inclui no arquivo um código da primeira lista.</summary>
    ''' <param name="Transportadora">Posição do código.</param>
    ''' <param name="Razao">Código.</param>
    Private Sub Entrada_Saida_TR2(ByVal Transportadora As Integer, ByVal Razao As String)
        ' Both conditions must hold: a non-positive position or a blank code writes nothing.
        ' Generate still advances the position for skipped codes, so a list of "A", " ", "B"
        ' produces lines with positions 1 and 3 and no line for position 2.
        If Transportadora > 0 AndAlso Trim(Razao) <> String.Empty Then
            Dim Registro As New RecordBuilder
            ' TR2 and TR3 differ only in their prefix; Generate feeds TR2 the secondary codes, and
            ' the pointer line at the end of TratamentoNotaSaida refers to these positions.
            Registro.Append(StringResources.GetCachedString(1275720423))
            Registro.Append(LogFileWriter.FormatPaddedText(CStr(Transportadora), 6, False, False))
            Registro.Append(LogFileWriter.FormatPaddedText(Razao, 200, False, False))
            Me.arquivo.WriteLine(Registro.ToString)
            Registro = Nothing
        End If
    End Sub
    ''' <summary>Inclui no arquivo um código da segunda lista.</summary>
    ''' <param name="Transportadora">Posição do código.</param>
    ''' <param name="Razao">Código.</param>
    Private Sub Entrada_Saida_TR3(ByVal Transportadora As Integer, ByVal Razao As String)
        ' Same guard as TR2. Generate feeds this method the primary codes, and TOTAISENTSAI writes
        ' a pointer to the position of a document's primary code in that same array, so this
        ' numbering and that lookup must stay aligned.
        If Transportadora > 0 AndAlso Trim(Razao) <> String.Empty Then
            Dim Registro As New RecordBuilder
            Registro.Append(StringResources.GetCachedString(1275720434))
            Registro.Append(LogFileWriter.FormatPaddedText(CStr(Transportadora), 6, False, False))
            Registro.Append(LogFileWriter.FormatPaddedText(Razao, 200, False, False))
            Me.arquivo.WriteLine(Registro.ToString)
            Registro = Nothing
        End If
    End Sub
    ''' <summary>Inclui no arquivo o cadastro de um produto.</summary>
    ''' <param name="Codigo">Código do produto.</param>
    ''' <param name="Descricao">Descrição do produto.</param>
    ''' <param name="Classificacao">Classificação fiscal, dividida em código e sufixo.</param>
    Private Sub Entrada_Saida_TCE(ByVal Codigo As String, ByVal Descricao As String, ByVal CodigoBarras As String, ByVal Unidade As String, ByVal Classificacao As String, ByVal Origem As Short, ByVal Tributacao As Short, ByVal Aliquota As Double, ByVal CstIcms As String, ByVal CstIpi As String, ByVal CstPis As String, ByVal CstCofins As String, ByVal Tipo As String)
        ' Product registry line, written for each item record even when ApenasItens is True. The
        ' 60-wide field after the barcode is always blank, Tipo is zero-padded to 2, and the
        ' fiscal classification is split into a block and a suffix before each is reduced to
        ' digits.
        Dim Registro As New RecordBuilder
        Registro.Append(StringResources.GetCachedString(1275720441))
        Registro.Append(LogFileWriter.FormatPaddedText(Codigo, 60, False, False))
        Registro.Append(LogFileWriter.FormatPaddedText(Descricao, 100, False, False))
        ' Only the digits of the barcode are kept, padded to 14 columns.
        Registro.Append(LogFileWriter.FormatPaddedText(NORRARA.Formatacao.So_Numeros(CodigoBarras, False), 14, False, False))
        Registro.Append(LogFileWriter.FormatPaddedText(String.Empty, 60, False, False))
        Registro.Append(LogFileWriter.FormatPaddedText(Unidade, 6, False, False))
        Registro.Append(NORRARA.Formatacao.ImpZeros(Tipo, 2, False, True, False))
        Dim Sufixo As String = String.Empty
        Dim Bloco As String = String.Empty
        ' SplitCodeSuffix returns the block and fills Sufixo through its ByRef argument; both then
        ' lose any non-digit characters and are padded to 8 and 3 columns, so separators in the
        ' classification never reach the file.
        Bloco = AccountingRules.SplitCodeSuffix(Classificacao, Sufixo)
        Registro.Append(LogFileWriter.FormatPaddedText(NORRARA.Formatacao.So_Numeros(Bloco, False), 8, False, False))
        Registro.Append(LogFileWriter.FormatPaddedText(NORRARA.Formatacao.So_Numeros(Sufixo, False), 3, False, False))
        ' Origem and Tributacao arrive as Short because Generate converts them with CShort, which
        ' raises an overflow before this method runs when a value does not fit.
        Registro.Append(NORRARA.Formatacao.ImpZeros(CStr(Origem), 2, False, True, False))
        Registro.Append(NORRARA.Formatacao.ImpZeros(CStr(Tributacao), 4, False, True, False))
        ' The tax rate takes a 6-wide field with 2 decimals, narrower than the 15 and 16 columns
        ' used for amounts elsewhere.
        Registro.Append(LogFileWriter.FormatNumber(Aliquota, 6, 2, True))
        Registro.Append(LogFileWriter.FormatPaddedText(CstIcms, 3, False, False))
        Registro.Append(LogFileWriter.FormatPaddedText(CstIpi, 2, False, False))
        Registro.Append(LogFileWriter.FormatPaddedText(CstPis, 2, False, False))
        Registro.Append(LogFileWriter.FormatPaddedText(CstCofins, 2, False, False))
        Me.arquivo.WriteLine(Registro.ToString)
        Registro = Nothing
    End Sub
    ''' <summary>Inclui no arquivo o fator de uma unidade.</summary>
    ''' <param name="CodPeso">Código da unidade.</param>
    ''' <param name="Peso">Fator.</param>
    Private Sub Entrada_Saida_POP(ByVal CodPeso As String, ByVal Peso As Double)
        ' Unit factor line with the code in 6 columns and the factor in 16 with 2 decimals.
        ' Generate can write the same factor lines several times, once for each item record whose
        ' unit matches the group.
        Dim Registro As New RecordBuilder
        Registro.Append(StringResources.GetCachedString(1275720388))
        Registro.Append(LogFileWriter.FormatPaddedText(CodPeso, 6, False, False))
        Registro.Append(LogFileWriter.FormatNumber(Peso, 16, 2, True))
        Me.arquivo.WriteLine(Registro.ToString)
        Registro = Nothing
    End Sub
    ''' <summary>Inclui no arquivo um CFOP com sua descrição.</summary>
    ''' <param name="CodOBS">Código do CFOP.</param>
    ''' <param name="OBS">Descrição.</param>
    Private Sub Entrada_Saida_OBS(ByVal CodOBS As String, ByVal OBS As String)
        ' CFOP registry line with the code in 10 columns and its description in 255, one per CFOP
        ' entry of the period.
        Dim Registro As New RecordBuilder
        Registro.Append(StringResources.GetCachedString(1275720403))
        Registro.Append(LogFileWriter.FormatPaddedText(CodOBS, 10, False, False))
        Registro.Append(LogFileWriter.FormatPaddedText(OBS, 255, False, False))
        Me.arquivo.WriteLine(Registro.ToString)
        Registro = Nothing
    End Sub
    ''' <summary>Inclui no arquivo o valor total dos itens.</summary>
    ''' <param name="Data">Data de referência.</param>
    ''' <param name="Itens">Itens do período.</param>
    Private Sub EntradaSaida_ITE(ByVal Data As Date, ByVal Itens() As InvoiceBuilder.InvoiceItemRecord, ByVal IsEntrada As Boolean)
        ' Writes at most one line, the period total of item values. An item counts when its
        ' quantity is positive, or in every case when IsEntrada is False; the two product codes
        ' read from StringResources mark the period as having items but add nothing to the sum.
        ' When no item qualifies HaProduto stays False and nothing is written.
        Dim ValorTotal As Double = 0
        Dim HaProduto As Boolean = False
        For Each reg As InvoiceBuilder.InvoiceItemRecord In Itens
            If reg.Quantity > 0 Or Not IsEntrada Then
                HaProduto = True
                Select Case reg.Item.Product.Code
                    Case StringResources.GetCachedString(1277117186), StringResources.GetCachedString(1277117206)
                    Case Else
                        ' Quantity and unit price are each rounded to 2 decimals before
                        ' multiplying, and the product is rounded again; quantity 3 at price 1.456
                        ' adds 3 × 1.46 = 4.38. DETPRODSERV computes its value field from the same
                        ' rounded parts, so product lines agree with this sum.
                        ValorTotal += Math.Round(Math.Round(reg.Quantity, 2) * Math.Round(reg.Item.Product.UnitPrice, 2), 2)
                End Select
            End If
        Next
        If HaProduto = True Then
            Dim Registro As New RecordBuilder
            Registro.Append(StringResources.GetCachedString(1275720414))
            ' The line is dated with the Data argument, which Generate fills with the end of the
            ' period.
            Registro.Append(LogFileWriter.FormatBrazilianDate(CStr(Data), False))
            Registro.Append(LogFileWriter.FormatNumber(ValorTotal, 15, 2, True))
            Me.arquivo.WriteLine(Registro.ToString)
            Registro = Nothing
        End If
    End Sub
    ''' <summary>Inclui no arquivo a linha de detalhe de um item.</summary>
    ''' <param name="Serv">Registro para impressão.</param>
    ''' <param name="IsEntrada">Indica se o documento é de entrada.</param>
    Private Sub EntradaSaida_DETPRODSERV(ByVal Serv As InvoiceBuilder.InvoiceItemRecord, ByVal IsEntrada As Boolean)
        ' Detail line for one item record; Generate writes one call per item record right after
        ' the ITE total. The two special product codes return early and so do services, even
        ' though ITE still counts services in its total.
        With Serv
            Select Case .Item.Product.Code
                Case StringResources.GetCachedString(1277117186), StringResources.GetCachedString(1277117206)
                    Exit Sub
            End Select
            ' And binds tighter than Or in VB, so this reads IsService Or (Quantity <= 0 And
            ' IsEntrada): services are skipped in both directions, while zero or negative
            ' quantities are skipped only for entries.
            If .Item.Product.IsService Or .Quantity <= 0 And IsEntrada Then Exit Sub
            Dim Registro As New RecordBuilder
            Registro.Append(StringResources.GetCachedString(1275720229))
            Registro.Append(LogFileWriter.FormatPaddedText(.Item.Product.Code, 60, False, False))
            Registro.Append(LogFileWriter.FormatPaddedText(.Unit, 6, False, False))
            Registro.Append(LogFileWriter.FormatNumber(.Quantity, 15, 2, True))
            Registro.Append(LogFileWriter.FormatNumber(.Item.Product.UnitPrice, 16, 2, True))
            ' The value field is rounded quantity times rounded unit price, the same rule ITE uses
            ' for its total, printed with 2 decimals.
            Registro.Append(LogFileWriter.FormatNumber(Math.Round(.Quantity, 2) * Math.Round(.Item.Product.UnitPrice, 2), 15, 2, True))
            ' A single blank and a 60-wide blank field are placeholders that keep the description
            ' in its fixed position after the value.
            Registro.Append(Space(1))
            Registro.Append(Space(60))
            Registro.Append(LogFileWriter.FormatPaddedText(.Item.Product.Description, 200, False, False))
            Dim CodProc As String = String.Empty
            ' With no handler attached RaiseEvent does nothing and CodProc stays empty, so
            ' CodCliPadrao is used; a handler that answers with only spaces gets the same
            ' fallback.
            RaiseEvent IdentificarCodCli(.Item.Product.Code, CodProc)
            If Trim(CodProc) = String.Empty Then CodProc = CodCliPadrao
            Registro.Append(LogFileWriter.FormatPaddedText(CodProc, 60, False, False))
            Registro.Append(NORRARA.Formatacao.ImpZeros(StringResources.GetCachedString(1276648305), 5, False, True, False))
            Registro.Append(NORRARA.Formatacao.ImpZeros(StringResources.GetCachedString(1276648305), 6, False, True, False))
            Me.arquivo.WriteLine(Registro.ToString)
            Registro = Nothing
        End With
    End Sub
    ''' <summary>Inclui no arquivo o cabeçalho de um conhecimento de transporte.</summary>
    ''' <param name="Saida">Indica se é um documento de saída.</param>
    ''' <param name="Registro">Registro com todas as informações do documento.</param>
    Private Sub CriarRegConhecimento(ByVal Saida As Boolean, ByVal Registro As InvoiceBuilder.InvoiceLine, ByRef CodefCli As String(), ByRef CodEmpCli As String())
        ' Header line for a transport document. The status code comes from the protocol flag, with
        ' unknown flags treated like authorized, and an authorized complementary or adjustment
        ' operation gets its own code. Canceled and denied documents end with a short trailer and
        ' return; the others continue with the primary code position, the code from
        ' IdentificarValorSubTrib and the destination city and state.
        Dim reg As New RecordBuilder
        Dim tmp As String
        Select Case Registro.Record.Header.Protocol.Flag
            Case FiscalTextWriter.ProtocolFlag.Authorized
                tmp = StringResources.GetCachedString(1276676991)
            Case FiscalTextWriter.ProtocolFlag.Canceled
                tmp = StringResources.GetCachedString(1277098563)
            Case FiscalTextWriter.ProtocolFlag.Denied
                tmp = StringResources.GetCachedString(1275688796)
            Case Else
                tmp = StringResources.GetCachedString(1276676991)
        End Select
        Dim Codigo As String
        Dim Indice As Integer
        ' Only the authorized code is refined by operation, so a canceled complementary document
        ' keeps the canceled code.
        If tmp = StringResources.GetCachedString(1276676991) Then
            Select Case Registro.Record.Header.Operation
                Case FiscalTextWriter.OperationKind.Complementary, FiscalTextWriter.OperationKind.Adjustment
                    tmp = StringResources.GetCachedString(1275691935)
            End Select
        End If
        reg.Append(StringResources.GetCachedString(1275720240))
        ' Saida True writes 0 and False writes 1.
        reg.Append(CStr(If(Saida, 0, 1)))
        reg.Append(StringResources.GetCachedString(1276651315))
        ' The participant here is always the sender, prefixed with a fixed text, whereas
        ' TOTAISENTSAI picks receiver or sender by direction.
        reg.Append(LogFileWriter.FormatPaddedText(StringResources.GetCachedString(1276648305) & CStr(Registro.Record.Sender.Code), 60, False, False))
        ' A model of 0 is replaced by a fixed text; any other model is written as its number in 2
        ' columns.
        reg.Append(LogFileWriter.FormatPaddedText(CStr(If(Registro.Record.Header.Model = 0, StringResources.GetCachedString(1275688791), Registro.Record.Header.Model)), 2, True, False))
        reg.Append(NORRARA.Formatacao.ImpZeros(tmp, 2, False, True, False))
        reg.Append(LogFileWriter.FormatPaddedText(Registro.Record.Header.Series, 4, False, False))
        reg.Append(String.Empty)
        reg.Append(NORRARA.Formatacao.ImpZeros(CStr(Registro.Record.Header.Number), 9, False, True, False))
        reg.Append(LogFileWriter.FormatPaddedText(Registro.Record.Header.Protocol.AccessKey, 44, False, False))
        reg.Append(LogFileWriter.FormatBrazilianDate(CStr(Registro.Record.Header.IssueDate), False))
        ' Entry dates not later than the cutoff literal are treated as unset, and the issue date
        ' is written in their place so the field is never left with the cutoff value.
        If Registro.Record.Header.EntryDate > #1/1/1753# Then
            reg.Append(LogFileWriter.FormatBrazilianDate(CStr(Registro.Record.Header.EntryDate), False))
        Else
            reg.Append(LogFileWriter.FormatBrazilianDate(CStr(Registro.Record.Header.IssueDate), False))
        End If
        ' The operation is written as the integer value of its enum member.
        reg.Append(CStr(CInt(Registro.Record.Header.Operation)))
        reg.Append(LogFileWriter.FormatPaddedText(String.Empty, 44, False, False))
        reg.Append(LogFileWriter.FormatNumber(Registro.Record.Totals.PaidTotal, 15, 2, True))
        reg.Append(LogFileWriter.FormatNumber(Registro.Record.Totals.InsuranceTotal, 15, 2, True))
        ' Freight modality: a blank plate, or a match on the document test, gives one fixed code;
        ' otherwise own-issued documents map ByReceiver to one code and other modalities to a
        ' second, and third-party documents swap those two.
        If Trim(Registro.Record.TransportInfo.Plate) = String.Empty Or UCase(Trim(Registro.Record.TransportInfo.Document = StringResources.GetCachedString(1277151961))) Then
            reg.Append(StringResources.GetCachedString(1276963011))
        ElseIf Registro.Record.Header.IsOwnIssue Then
            reg.Append(If(Registro.Record.TransportInfo.Modality = FiscalTextWriter.ModalityKind.ByReceiver, StringResources.GetCachedString(1276649934), StringResources.GetCachedString(1276651315)))
        Else
            reg.Append(If(Registro.Record.TransportInfo.Modality = FiscalTextWriter.ModalityKind.ByReceiver, StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276649934)))
        End If
        ' This value joins the change total and the services amount; the last value field is
        ' PaidTotal minus the tax base, so 1000 paid on a base of 800 writes 200.
        reg.Append(LogFileWriter.FormatNumber(Registro.Record.Totals.ChangeTotal + Registro.Record.Totals.Services.Amount, 15, 2, True))
        reg.Append(LogFileWriter.FormatNumber(Registro.Record.Totals.Summary.TaxBase, 15, 2, True))
        reg.Append(LogFileWriter.FormatNumber(Registro.Record.Totals.Summary.TaxAmount, 15, 2, True))
        reg.Append(LogFileWriter.FormatNumber(Registro.Record.Totals.PaidTotal - Registro.Record.Totals.Summary.TaxBase, 15, 2, True))
        ' Canceled and denied documents match this test. They get model, status, series and number
        ' appended once more and the method returns, so no code lookup, event call or destination
        ' is written for them.
        If tmp = StringResources.GetCachedString(1277098563) OrElse tmp = StringResources.GetCachedString(1275688769) OrElse tmp = StringResources.GetCachedString(1275688796) OrElse tmp = StringResources.GetCachedString(1275688782) Then
            reg.Append(LogFileWriter.FormatPaddedText(CStr(If(Registro.Record.Header.Model = 0, StringResources.GetCachedString(1277098514), Registro.Record.Header.Model)), 2, False, False))
            reg.Append(NORRARA.Formatacao.ImpZeros(tmp, 2, False, True, False))
            reg.Append(LogFileWriter.FormatPaddedText(Registro.Record.Header.Series, 3, False, False))
            reg.Append(NORRARA.Formatacao.ImpZeros(CStr(Registro.Record.Header.Number), 9, False, True, False))
            Me.arquivo.WriteLine(reg.ToString)
            reg = Nothing
            Exit Sub
        End If
        ' The position of the primary code in CodefCli is written whatever the lookup returns,
        ' unlike TOTAISENTSAI, which writes its pointer line only for a positive result.
        Indice = LogFileWriter.FindIndex(Registro.Record.Header.Protocol.PrimaryCode, CodefCli)
        reg.Append(LogFileWriter.FormatPaddedText(CStr(Indice), 6, False, False))
        Codigo = String.Empty
        ' The event receives Saida False and Primeiro True for every transport document; a blank
        ' answer falls back to CodCliPadrao, and the resulting code fills a 10-wide padded field
        ' and a 10-wide zero-padded field.
        RaiseEvent IdentificarValorSubTrib(Registro.Record.Header.Series, Registro.Record.Header.Number, Registro.Record.Sender.Code, False, Registro.Record.Header.CFOP, True, Codigo)
        If Trim(Codigo) = String.Empty Then Codigo = CodCliPadrao
        reg.Append(LogFileWriter.FormatPaddedText(Codigo, 10, False, False))
        reg.Append(NORRARA.Formatacao.ImpZeros(StringResources.GetCachedString(1276648305), 5, False, True, False))
        reg.Append(NORRARA.Formatacao.ImpZeros(Codigo, 10, False, True, False))
        reg.Append(NORRARA.Formatacao.ImpZeros(StringResources.GetCachedString(1276648305), 5, False, True, False))
        ' The destination is the delivery location when it has a non-blank name and the receiver's
        ' address otherwise, giving a 7-digit city code and a 2-column state.
        If Trim(Registro.Record.Extras.DeliveryLocation.Name) = String.Empty Then
            reg.Append(NORRARA.Formatacao.ImpZeros(CStr(Registro.Record.Receiver.Address.CityCode), 7, False, True, False))
            reg.Append(LogFileWriter.FormatPaddedText(Registro.Record.Receiver.Address.State, 2, False, False))
        Else
            reg.Append(NORRARA.Formatacao.ImpZeros(CStr(Registro.Record.Extras.DeliveryLocation.Address.CityCode), 7, False, True, False))
            reg.Append(LogFileWriter.FormatPaddedText(Registro.Record.Extras.DeliveryLocation.Address.State, 2, False, False))
        End If
        Me.arquivo.WriteLine(reg.ToString)
        reg = Nothing
    End Sub
    ''' <summary>Inclui no arquivo os locais de entrega e retirada do documento.</summary>
    ''' <param name="Dados">Informações do documento.</param>
    Private Sub EntradaSaidaICMSST(ByVal Dados As FiscalTextWriter.Document)
        ' Delivery and pickup line: the extras kind as its integer value, then for each location
        ' the digits of its document, its state registration in 14 columns and its city code in 7.
        ' The document digits are not padded, so every later column moves with their length.
        Dim Registro As New RecordBuilder
        Registro.Append(StringResources.GetCachedString(1275720255))
        Registro.Append(CStr(CInt(Dados.Extras.Kind)))
        Registro.Append(NORRARA.Formatacao.So_Numeros(Dados.Extras.DeliveryLocation.DocumentNumber, False))
        Registro.Append(LogFileWriter.FormatPaddedText(Dados.Extras.DeliveryLocation.StateRegistration, 14, False, False))
        Registro.Append(NORRARA.Formatacao.ImpZeros(CStr(Dados.Extras.DeliveryLocation.Address.CityCode), 7, False, True, False))
        Registro.Append(NORRARA.Formatacao.So_Numeros(Dados.Extras.PickupLocation.DocumentNumber, False))
        Registro.Append(LogFileWriter.FormatPaddedText(Dados.Extras.PickupLocation.StateRegistration, 14, False, False))
        Registro.Append(NORRARA.Formatacao.ImpZeros(CStr(Dados.Extras.PickupLocation.Address.CityCode), 7, False, True, False))
        Me.arquivo.WriteLine(Registro.ToString)
        Registro = Nothing
    End Sub
    ''' <summary>Inclui no arquivo as informações extra do registro de pagamento.</summary>
    ''' <param name="Info">Informações extra do documento.</param>
    ''' <param name="CodCond">Código da condição de pagamento.</param>
    Private Sub EntradaSaidaFPG(ByVal Info As InvoiceBuilder.TaxSummary, ByVal CodCond As Short)
        ' Payment information line from a tax summary. Val yields 0 for empty or non-numeric text,
        ' so an operation such as "" or "X" is replaced by a fixed text while "05" is kept; the
        ' amount is then zero-padded to 9 and the due date formatted.
        Dim Registro As New RecordBuilder
        Registro.Append(StringResources.GetCachedString(1275720202))
        Registro.Append(LogFileWriter.FormatPaddedText(If(Val(Info.Operation) = 0, StringResources.GetCachedString(1277098514), Info.Operation), 2, False, False))
        Registro.Append(LogFileWriter.FormatPaddedText(Info.Seller, 4, False, False))
        Registro.Append(NORRARA.Formatacao.ImpZeros(CStr(Info.Amount), 9, False, True, False))
        Registro.Append(LogFileWriter.FormatBrazilianDate(CStr(Info.DueDate), False))
        Registro.Append(StringResources.GetCachedString(1276648305))
        Registro.Append(StringResources.GetCachedString(1276648305))
        ' The payment condition is written as plain text with no padding, between fixed codes, so
        ' its width follows the number of digits.
        Registro.Append(CStr(CodCond))
        Registro.Append(StringResources.GetCachedString(1276648305))
        Registro.Append(StringResources.GetCachedString(1276648305))
        Me.arquivo.WriteLine(Registro.ToString)
        Registro = Nothing
    End Sub
    Private Sub EntradaSaidaReservado(ByVal Dados As FiscalTextWriter.Document)
    End Sub
    ''' <summary>Inclui no arquivo o percurso do documento.</summary>
    ''' <param name="Dados">Informações do documento.</param>
    Private Sub EntradaSaidaPercurso(ByVal Dados As FiscalTextWriter.Document)
        ' Route line: delivery city code then pickup city code, each zero-padded to 7, followed by
        ' the transport Uf in 7 columns and the postal code in 2.
        Dim Registro As New RecordBuilder
        Registro.Append(StringResources.GetCachedString(1275720209))
        Registro.Append(NORRARA.Formatacao.ImpZeros(CStr(Dados.Extras.DeliveryLocation.Address.CityCode), 7, False, True, False))
        Registro.Append(NORRARA.Formatacao.ImpZeros(CStr(Dados.Extras.PickupLocation.Address.CityCode), 7, False, True, False))
        Registro.Append(LogFileWriter.FormatPaddedText(Dados.TransportInfo.Uf, 7, False, False))
        Registro.Append(LogFileWriter.FormatPaddedText(Dados.TransportInfo.PostalCode, 2, False, False))
        Me.arquivo.WriteLine(Registro.ToString)
        Registro = Nothing
    End Sub
    ''' <summary>Inclui no arquivo os locais do documento, quando informados.</summary>
    ''' <param name="Dados">Informações do documento.</param>
    Private Sub EntradaSaidaLocais(ByVal Dados As FiscalTextWriter.Document)
        ' Written only when the delivery location has a non-blank name. The layout matches
        ' EntradaSaidaICMSST except that an empty string stands where the kind was, so the
        ' delivery document digits follow the prefix directly.
        If Trim(Dados.Extras.DeliveryLocation.Name) <> String.Empty Then
            Dim Registro As New RecordBuilder
            Registro.Append(StringResources.GetCachedString(1275720220))
            Registro.Append(String.Empty)
            Registro.Append(NORRARA.Formatacao.So_Numeros(Dados.Extras.DeliveryLocation.DocumentNumber, False))
            Registro.Append(LogFileWriter.FormatPaddedText(Dados.Extras.DeliveryLocation.StateRegistration, 14, False, False))
            Registro.Append(NORRARA.Formatacao.ImpZeros(CStr(Dados.Extras.DeliveryLocation.Address.CityCode), 7, False, True, False))
            Registro.Append(NORRARA.Formatacao.So_Numeros(Dados.Extras.PickupLocation.DocumentNumber, False))
            Registro.Append(LogFileWriter.FormatPaddedText(Dados.Extras.PickupLocation.StateRegistration, 14, False, False))
            Registro.Append(NORRARA.Formatacao.ImpZeros(CStr(Dados.Extras.PickupLocation.Address.CityCode), 7, False, True, False))
            Me.arquivo.WriteLine(Registro.ToString)
            Registro = Nothing
        End If
    End Sub
    ''' <summary>Inclui no arquivo o resumo de um item.</summary>
    ''' <param name="Linha">Número do item.</param>
    ''' <param name="Item">Item do documento.</param>
    Private Sub EntradaSaidaItemResumo(ByVal Linha As Integer, ByVal Item As FiscalTextWriter.ItemEntry)
        ' Item summary line: item number zero-padded to 3, product code in 60 columns, then the
        ' total and freight amounts with 2 decimals.
        Dim Registro As New RecordBuilder
        Registro.Append(StringResources.GetCachedString(1275720299))
        Registro.Append(NORRARA.Formatacao.ImpZeros(CStr(Linha), 3, False, True, False))
        Registro.Append(LogFileWriter.FormatPaddedText(Item.Product.Code, 60, False, False))
        Registro.Append(LogFileWriter.FormatNumber(Item.Product.TotalAmount, 15, 2, True))
        Registro.Append(LogFileWriter.FormatNumber(Item.Product.FreightAmount, 15, 2, True))
        Me.arquivo.WriteLine(Registro.ToString)
        Registro = Nothing
    End Sub
    ''' <summary>Inclui no arquivo os valores de um CFOP.</summary>
    Private Sub EntradaSaidaCfop(ByVal Serie As String, ByVal Numero As Integer, ByVal Participante As Integer, ByVal Saida As Boolean, ByVal CST As String, ByVal CFOP As String, ByVal Aliquota As Double, ByVal Valor As Double, ByVal Base As Double, ByVal Imposto As Double, ByVal OBS As String)
        ' CFOP value line; the last amount is Valor minus Base, the part outside the base, so 500
        ' with a base of 350 writes 150.
        Dim Registro As New RecordBuilder
        Registro.Append(StringResources.GetCachedString(1275720310))
        Registro.Append(LogFileWriter.FormatPaddedText(CST, 3, False, False))
        Registro.Append(LogFileWriter.FormatPaddedText(CFOP, 10, False, False))
        Registro.Append(LogFileWriter.FormatNumber(Aliquota, 6, 2, True))
        Registro.Append(LogFileWriter.FormatNumber(Valor, 15, 2, True))
        Registro.Append(LogFileWriter.FormatNumber(Base, 15, 2, True))
        Registro.Append(LogFileWriter.FormatNumber(Imposto, 15, 2, True))
        Registro.Append(LogFileWriter.FormatNumber(Valor - Base, 15, 2, True))
        Registro.Append(LogFileWriter.FormatPaddedText(OBS, 6, False, False))
        Me.arquivo.WriteLine(Registro.ToString)
        Registro = Nothing
    End Sub
    ''' <summary>Inclui no arquivo a linha de cabeçalho de um documento.</summary>
    ''' <param name="SaidaEntrada">Indica se é um movimento de saída.</param>
    ''' <param name="IsCliente">Indica se o participante é cliente.</param>
    ''' <param name="Registro">Registro com todas as informações do documento.</param>
    ''' <param name="ICMSBCST">Indica se o documento foi gravado sem valores.</param>
    Private Sub TOTAISENTSAI(ByVal SaidaEntrada As Boolean, ByVal IsCliente As Boolean, ByVal Registro As InvoiceBuilder.InvoiceLine, ByRef CodefCli As String(), ByRef CodEmpCli As String(), ByRef ICMSBCST As Boolean)
        ' Writes the document header and, for valued documents, a pointer line into the primary
        ' code list. ICMSBCST is only ever set to True here, never back to False, so the caller
        ' must pass in False; TratamentoNotaSaida relies on the result to skip every later record
        ' of a canceled or denied document.
        Dim reg As New RecordBuilder
        ' Entries are always flagged as client, so IsCliente matters only for outputs and the
        ' first flag below is 0 for every entry.
        If Not SaidaEntrada Then IsCliente = True

        'Cabeçalho
        Dim tmp As String
        ' The status logic mirrors CriarRegConhecimento; changing one without the other would give
        ' the two record kinds different codes for the same protocol flag.
        Select Case Registro.Record.Header.Protocol.Flag
            Case FiscalTextWriter.ProtocolFlag.Authorized
                tmp = StringResources.GetCachedString(1276676991)
            Case FiscalTextWriter.ProtocolFlag.Canceled
                tmp = StringResources.GetCachedString(1277098563)
            Case FiscalTextWriter.ProtocolFlag.Denied
                tmp = StringResources.GetCachedString(1275688796)
            Case Else
                tmp = StringResources.GetCachedString(1276676991)
        End Select
        If tmp = StringResources.GetCachedString(1276676991) Then
            Select Case Registro.Record.Header.Operation
                Case FiscalTextWriter.OperationKind.Complementary, FiscalTextWriter.OperationKind.Adjustment
                    tmp = StringResources.GetCachedString(1275691935)
            End Select
        End If
        reg.Append(StringResources.GetCachedString(1275720317))
        reg.Append(CStr(If(IsCliente, 0, 1)))
        reg.Append(CStr(If(SaidaEntrada, 0, 1)))
        ' Canceled and denied documents set ICMSBCST, which zeroes every value field below,
        ' suppresses the pointer line at the end and tells TratamentoNotaSaida to stop after this
        ' header.
        If tmp = StringResources.GetCachedString(1277098563) OrElse tmp = StringResources.GetCachedString(1275688769) OrElse tmp = StringResources.GetCachedString(1275688796) OrElse tmp = StringResources.GetCachedString(1275688782) Then
            ICMSBCST = True
        End If
        ' Outputs name the receiver and entries name the sender, each code behind the same fixed
        ' prefix in a 60-wide field.
        If SaidaEntrada Then
            reg.Append(LogFileWriter.FormatPaddedText(StringResources.GetCachedString(1276648305) & CStr(Registro.Record.Receiver.Code), 60, False, False))
        Else
            reg.Append(LogFileWriter.FormatPaddedText(StringResources.GetCachedString(1276648305) & CStr(Registro.Record.Sender.Code), 60, False, False))
        End If
        reg.Append(LogFileWriter.FormatPaddedText(CStr(If(Registro.Record.Header.Model = 0, StringResources.GetCachedString(1277098514), Registro.Record.Header.Model)), 2, False, False)) 'série
        reg.Append(NORRARA.Formatacao.ImpZeros(tmp, 2, False, True, False))
        reg.Append(LogFileWriter.FormatPaddedText(Registro.Record.Header.Series, 3, False, False))
        reg.Append(NORRARA.Formatacao.ImpZeros(CStr(Registro.Record.Header.Number), 9, False, True, False))
        ' Only outputs carry the 44-wide access key; entries append an empty string, so every
        ' later field of an entry header sits 44 columns earlier than in an output.
        reg.Append(If(SaidaEntrada, LogFileWriter.FormatPaddedText(Registro.Record.Header.Protocol.AccessKey, 44, False, False), String.Empty))
        reg.Append(LogFileWriter.FormatBrazilianDate(CStr(Registro.Record.Header.IssueDate), False))
        If Registro.Record.Header.EntryDate > #1/1/1753# Then
            reg.Append(LogFileWriter.FormatBrazilianDate(CStr(Registro.Record.Header.EntryDate), False))
        Else
            reg.Append(LogFileWriter.FormatBrazilianDate(CStr(Registro.Record.Header.IssueDate), False))
        End If

        ' The zeroed branch keeps the sequence of the valued one: sixteen zero amounts with one
        ' fixed code where the payment indicator goes and again where the freight modality goes.
        If ICMSBCST Then
            reg.Append(LogFileWriter.FormatNumber(0, 15, 2, True))
            reg.Append(StringResources.GetCachedString(1276963011))
            reg.Append(LogFileWriter.FormatNumber(0, 15, 2, True))
            reg.Append(LogFileWriter.FormatNumber(0, 15, 2, True))
            reg.Append(LogFileWriter.FormatNumber(0, 15, 2, True))
            reg.Append(StringResources.GetCachedString(1276963011))
            reg.Append(LogFileWriter.FormatNumber(0, 15, 2, True))
            reg.Append(LogFileWriter.FormatNumber(0, 15, 2, True))
            reg.Append(LogFileWriter.FormatNumber(0, 15, 2, True))
            reg.Append(LogFileWriter.FormatNumber(0, 15, 2, True))
            reg.Append(LogFileWriter.FormatNumber(0, 15, 2, True))
            reg.Append(LogFileWriter.FormatNumber(0, 15, 2, True))
            reg.Append(LogFileWriter.FormatNumber(0, 15, 2, True))
            reg.Append(LogFileWriter.FormatNumber(0, 15, 2, True))
            reg.Append(LogFileWriter.FormatNumber(0, 15, 2, True))
            reg.Append(LogFileWriter.FormatNumber(0, 15, 2, True))
            reg.Append(LogFileWriter.FormatNumber(0, 15, 2, True))
            reg.Append(LogFileWriter.FormatNumber(0, 15, 2, True))
        Else
            reg.Append(LogFileWriter.FormatNumber(Registro.Record.Totals.PaidTotal, 15, 2, True))
            ' Payment indicator from the installment count: more than one installment gives one
            ' code, exactly one gives a code chosen by whether that installment is paid, and zero
            ' gives a third. A count of 1 requires Installments to hold at least one element.
            Select Case Registro.Record.PaymentSummary.InstallmentCount
                Case Is > 1
                    reg.Append(StringResources.GetCachedString(1276651315))
                Case 1
                    If Registro.Record.PaymentSummary.Installments(0).IsPaid Then
                        reg.Append(StringResources.GetCachedString(1276648305))
                    Else
                        reg.Append(StringResources.GetCachedString(1276651315))
                    End If
                Case Else
                    reg.Append(StringResources.GetCachedString(1276649934))
            End Select
            reg.Append(LogFileWriter.FormatNumber(Registro.Record.Totals.InsuranceTotal, 15, 2, True))
            reg.Append(LogFileWriter.FormatNumber(0, 15, 2, True))
            reg.Append(LogFileWriter.FormatNumber(Registro.Record.Totals.ChangeTotal, 15, 2, True))
            ' Each combination of direction and IsOwnIssue flips the ByReceiver mapping: an
            ' own-issued output with ByReceiver writes the same code as a third-party entry with
            ' ByReceiver, and a third-party output matches an own-issued entry.
            If Trim(Registro.Record.TransportInfo.Plate) = String.Empty Or UCase(Trim(Registro.Record.TransportInfo.Document = StringResources.GetCachedString(1277151961))) Then
                reg.Append(StringResources.GetCachedString(1276963011))
            ElseIf SaidaEntrada Then 'saída
                If Registro.Record.Header.IsOwnIssue Then
                    reg.Append(If(Registro.Record.TransportInfo.Modality = FiscalTextWriter.ModalityKind.ByReceiver, StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276649934)))
                Else
                    reg.Append(If(Registro.Record.TransportInfo.Modality = FiscalTextWriter.ModalityKind.ByReceiver, StringResources.GetCachedString(1276649934), StringResources.GetCachedString(1276651315)))
                End If
            ElseIf Registro.Record.Header.IsOwnIssue Then 'entrada
                reg.Append(If(Registro.Record.TransportInfo.Modality = FiscalTextWriter.ModalityKind.ByReceiver, StringResources.GetCachedString(1276649934), StringResources.GetCachedString(1276651315)))
            Else
                reg.Append(If(Registro.Record.TransportInfo.Modality = FiscalTextWriter.ModalityKind.ByReceiver, StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276649934)))
            End If
            reg.Append(LogFileWriter.FormatNumber(Registro.Record.Totals.DiscountTotal, 15, 2, True))
            reg.Append(LogFileWriter.FormatNumber(Registro.Record.Totals.FreightTotal, 15, 2, True))
            reg.Append(LogFileWriter.FormatNumber(Registro.Record.Totals.OtherTotal, 15, 2, True))
            reg.Append(LogFileWriter.FormatNumber(Registro.Record.Totals.Summary.TaxBase, 15, 2, True))
            reg.Append(LogFileWriter.FormatNumber(Registro.Record.Totals.Summary.TaxAmount, 15, 2, True))
            reg.Append(LogFileWriter.FormatNumber(Registro.Record.Totals.Summary.StBase, 15, 2, True))
            reg.Append(LogFileWriter.FormatNumber(Registro.Record.Totals.Summary.StAmount, 15, 2, True))
            reg.Append(LogFileWriter.FormatNumber(Registro.Record.Totals.Reform.Amount, 15, 2, True))
            reg.Append(LogFileWriter.FormatNumber(Registro.Record.Totals.ProductTotal, 15, 2, True))
            reg.Append(LogFileWriter.FormatNumber(Registro.Record.Totals.ServiceTotal, 15, 2, True))
            reg.Append(LogFileWriter.FormatNumber(Registro.Record.Totals.Amounts.PisAmount, 15, 2, True))
            reg.Append(LogFileWriter.FormatNumber(Registro.Record.Totals.Amounts.CofinsAmount, 15, 2, True))
        End If

        Me.arquivo.WriteLine(reg.ToString)
        reg = Nothing

        ' The pointer line needs a valued document, a non-blank primary code and a positive
        ' position in CodEmpCli. Generate passes its primary list in that slot, the same array it
        ' wrote as TR3 lines, so the position refers to one of those lines.
        If Not ICMSBCST AndAlso Trim(Registro.Record.Header.Protocol.PrimaryCode) <> String.Empty Then
            Dim necod As Integer = LogFileWriter.FindIndex(Registro.Record.Header.Protocol.PrimaryCode, CodEmpCli)
            If necod > 0 Then
                reg = New RecordBuilder
                reg.Append(StringResources.GetCachedString(1275720264))
                reg.Append(LogFileWriter.FormatPaddedText(CStr(necod), 6, False, False))
                reg.Append(LogFileWriter.FormatPaddedText(String.Empty, 255, False, False))
                Me.arquivo.WriteLine(reg.ToString)
                reg = Nothing
            End If
        End If
    End Sub
    ''' <summary>Inclui no arquivo os valores relativos ao parcelamento.</summary>
    ''' <param name="Parcela">Registro que contém o vencimento e o respectivo valor.</param>
    Private Sub EntradaSaida_PARCELA(ByVal Parcela As InvoiceBuilder.TaxSummary)
        ' Installment summary line. Not binds tighter than Or, so the first flag is 0 when the
        ' payment is not cash or IsEcf is set, and 1 only for cash with IsEcf False; the second
        ' flag is 0 for cash. IsCash True with IsEcf True gives 0 and 0.
        Dim reg As New RecordBuilder
        reg.Append(StringResources.GetCachedString(1275720279))
        reg.Append(CStr(If(Not Parcela.IsCash Or Parcela.IsEcf, 0, 1)))
        reg.Append(CStr(If(Parcela.IsCash, 0, 1)))
        reg.Append(LogFileWriter.FormatPaddedText(CStr(Parcela.Description), 60, False, False))
        ' Val turns empty or non-numeric operation text into 0, and that case writes a fixed text
        ' instead of the operation.
        reg.Append(LogFileWriter.FormatPaddedText(If(Val(Parcela.Operation) = 0, StringResources.GetCachedString(1277098514), Parcela.Operation), 2, False, False))
        reg.Append(LogFileWriter.FormatPaddedText(Parcela.Seller, 4, False, False))
        reg.Append(StringResources.GetCachedString(1276378671))
        reg.Append(NORRARA.Formatacao.ImpZeros(CStr(Parcela.Amount), 9, False, True, False))
        reg.Append(LogFileWriter.FormatBrazilianDate(CStr(Parcela.DueDate), False))
        Me.arquivo.WriteLine(reg.ToString)
        reg = Nothing
    End Sub
    ''' <summary>Inclui no arquivo o emitente e o destinatário do documento.</summary>
    ''' <param name="Dados">Informações do documento.</param>
    Private Sub EntradaSaida_PARTICIPANTES(ByVal Dados As FiscalTextWriter.Document)
        ' Sender first, then receiver. For a person the document digits fill the 11-wide field and
        ' a fixed text the 14-wide one; for a company it is the other way round, so each party
        ' carries its document in exactly one of the two fields.
        Dim reg As New RecordBuilder
        reg.Append(StringResources.GetCachedString(1275720610))
        reg.Append(StringResources.GetCachedString(1276648305))
        reg.Append(LogFileWriter.FormatPaddedText(If(Dados.Sender.IsPerson, StringResources.GetCachedString(1276648305), NORRARA.Formatacao.So_Numeros(Dados.Sender.DocumentNumber, False)), 14, True, False))
        reg.Append(LogFileWriter.FormatPaddedText(Dados.Sender.StateRegistration, 14, False, False))
        reg.Append(LogFileWriter.FormatPaddedText(If(Dados.Sender.IsPerson, NORRARA.Formatacao.So_Numeros(Dados.Sender.DocumentNumber, False), StringResources.GetCachedString(1276648305)), 11, True, False))
        reg.Append(NORRARA.Formatacao.ImpZeros(CStr(Dados.Sender.Address.CityCode), 7, False, True, False))
        reg.Append(LogFileWriter.FormatPaddedText(If(Dados.Receiver.IsPerson, StringResources.GetCachedString(1276648305), NORRARA.Formatacao.So_Numeros(Dados.Receiver.DocumentNumber, False)), 14, True, False))
        reg.Append(LogFileWriter.FormatPaddedText(Dados.Receiver.StateRegistration, 14, False, False))
        reg.Append(LogFileWriter.FormatPaddedText(If(Dados.Receiver.IsPerson, NORRARA.Formatacao.So_Numeros(Dados.Receiver.DocumentNumber, False), StringResources.GetCachedString(1276648305)), 11, True, False))
        reg.Append(NORRARA.Formatacao.ImpZeros(CStr(Dados.Receiver.Address.CityCode), 7, False, True, False))
        Me.arquivo.WriteLine(reg.ToString)
        reg = Nothing
    End Sub
    ''' <summary>Inclui no arquivo os totais de produtos e serviços.</summary>
    ''' <param name="Totais">Totais do documento.</param>
    ''' <param name="Extra">Dados adicionais do primeiro item.</param>
    Private Sub EntradaSaida_DETTRANSP(ByVal Totais As FiscalTextWriter.Totals, ByVal Extra As FiscalTextWriter.ExtraData)
        ' Zero or negative AdditionalTotal returns without output. TratamentoNotaSaida passes the
        ' first entry's additional data and calls this only when the document has entries.
        If Totais.AdditionalTotal <= 0 Then Exit Sub
        Dim Registro As New RecordBuilder
        Registro.Append(StringResources.GetCachedString(1275720617))
        Registro.Append(StringResources.GetCachedString(1276648305))
        Registro.Append(LogFileWriter.FormatPaddedText(Extra.Code, 10, False, False))
        Registro.Append(LogFileWriter.FormatNumber(Totais.ProductTotal, 15, 2, True))
        Registro.Append(LogFileWriter.FormatNumber(Totais.ServiceTotal, 15, 2, True))
        Me.arquivo.WriteLine(Registro.ToString)
        Registro = Nothing
    End Sub
    ''' <summary>Inclui no arquivo os totais de serviços e das retenções.</summary>
    ''' <param name="Totais">Totais do documento.</param>
    ''' <param name="Impostos">Totais de impostos.</param>
    Private Sub EntradaSaida_COMPLNFTOTAIS(ByVal Totais As FiscalTextWriter.Totals, ByVal Impostos As InvoiceBuilder.TaxTotals)
        ' Only a positive services amount produces this line, which carries the service amount,
        ' base and tax followed by the four withheld taxes from Impostos.
        If Totais.Services.Amount <= 0 Then Exit Sub
        Dim Registro As New RecordBuilder
        Registro.Append(StringResources.GetCachedString(1275720628))
        Registro.Append(LogFileWriter.FormatNumber(Totais.Services.Amount, 15, 2, True))
        Registro.Append(LogFileWriter.FormatNumber(Totais.Services.TaxBase, 15, 2, True))
        Registro.Append(LogFileWriter.FormatNumber(Totais.Services.TaxAmount, 15, 2, True))
        Registro.Append(LogFileWriter.FormatNumber(Impostos.PisWithheld, 15, 2, True))
        Registro.Append(LogFileWriter.FormatNumber(Impostos.CofinsWithheld, 15, 2, True))
        Registro.Append(LogFileWriter.FormatNumber(Impostos.CsllWithheld, 15, 2, True))
        Registro.Append(LogFileWriter.FormatNumber(Impostos.IrrfWithheld, 15, 2, True))
        Me.arquivo.WriteLine(Registro.ToString)
        Registro = Nothing
    End Sub
    ''' <summary>Inclui no arquivo a fatura e as parcelas do documento.</summary>
    ''' <param name="Numero">Número do documento.</param>
    ''' <param name="Serv">Resumo do pagamento.</param>
    Private Sub EntradaSaida_PRO(ByVal Numero As Integer, ByVal ValorPago As Double, ByVal Serv As FiscalTextWriter.PaymentSummary)
        ' The reference, read through Val, and the installment count decide whether anything is
        ' written: an empty or non-numeric reference with no installments returns silently, while
        ' a numeric reference above 0 or any installment produces the invoice line.
        If Not (Val(Serv.Change.Reference) <= 0 And Serv.InstallmentCount <= 0) Then
            ' Change.Amount is parsed with ValEx; when it yields zero or less the total is rebuilt
            ' from the installments, so a change amount that parses to 0 with installments of 50
            ' and 75.5 gives 125.5, rounded to 2 decimals.
            Dim Total As Double = NORRARA.Numeros.ValEx(Serv.Change.Amount)
            If Total <= 0 Then
                With Serv
                    For ItemPROInc As Integer = 0 To .InstallmentCount - 1
                        Total += .Installments(ItemPROInc).Amount
                    Next
                End With
            End If
            Total = Math.Round(Total, 2)
            Dim Registro As New RecordBuilder
            Registro.Append(StringResources.GetCachedString(1275720579))
            Registro.Append(StringResources.GetCachedString(1276648305))
            Registro.Append(StringResources.GetCachedString(1276676991))
            Registro.Append(Space(255))
            ' A blank reference falls back to the document number passed in, written in 20
            ' columns.
            Registro.Append(LogFileWriter.FormatPaddedText(CStr(If(Trim(Serv.Change.Reference) = String.Empty, Numero, Serv.Change.Reference)), 20, False, False))
            Registro.Append(NORRARA.Formatacao.ImpZeros(CStr(Serv.InstallmentCount), 2, False, True, False))
            Registro.Append(LogFileWriter.FormatNumber(Total, 15, 2, True))
            Me.arquivo.WriteLine(Registro.ToString)
            Registro = Nothing

            ' One line per installment, numbered from 01 with its due date, amount and number; a
            ' fresh RecordBuilder is made for each so no installment carries text from the one
            ' before.
            If Serv.InstallmentCount > 0 Then
                Registro = New RecordBuilder
                With Serv
                    For ItemPROInd As Integer = 0 To .InstallmentCount - 1
                        Registro.Append(StringResources.GetCachedString(1275720590))
                        Registro.Append(NORRARA.Formatacao.ImpZeros(CStr(ItemPROInd + 1), 2, False, True, False))
                        Registro.Append(LogFileWriter.FormatBrazilianDate(CStr(.Installments(ItemPROInd).DueDate), False))
                        Registro.Append(LogFileWriter.FormatNumber(.Installments(ItemPROInd).Amount, 15, 2, True))
                        Registro.Append(LogFileWriter.FormatPaddedText(.Installments(ItemPROInd).Number, 20, False, False))
                        Me.arquivo.WriteLine(Registro.ToString)
                        Registro = Nothing
                        Registro = New RecordBuilder
                    Next
                End With
                Registro = Nothing
            End If
        End If
    End Sub
    ''' <summary>Inclui no arquivo informações de transporte do documento.</summary>
    ''' <param name="Serv">Informações de transporte.</param>
    Private Sub EntradaSaida_TOT(ByVal Serv As FiscalTextWriter.TransportInfo)
        ' Transport totals line. A positive count is written after a fixed prefix, otherwise the
        ' 60-wide field stays blank; gross and net weights use 3 decimals, while volumes,
        ' converted with CDbl, use 2.
        Dim Registro As New RecordBuilder
        Registro.Append(StringResources.GetCachedString(1275720597))
        Registro.Append(LogFileWriter.FormatPaddedText(If(Serv.Count > 0, StringResources.GetCachedString(1276651315) & CStr(Serv.Count), String.Empty), 60, False, False))
        Registro.Append(LogFileWriter.FormatPaddedText(Serv.Uf, 7, False, False))
        Registro.Append(LogFileWriter.FormatNumber(CDbl(Serv.Volumes), 15, 2, True))
        Registro.Append(LogFileWriter.FormatNumber(Serv.GrossWeight, 15, 3, True))
        Registro.Append(LogFileWriter.FormatNumber(Serv.NetWeight, 15, 3, True))
        Registro.Append(LogFileWriter.FormatPaddedText(Serv.PostalCode, 2, False, False))
        Me.arquivo.WriteLine(Registro.ToString)
        Registro = Nothing
    End Sub
    ''' <summary>Inclui no arquivo um item do documento com seus impostos.</summary>
    ''' <param name="Linha">Número do item.</param>
    ''' <param name="Outros">Item do documento.</param>
    Private Sub EntradaSaida_PRO(ByVal Linha As Integer, ByVal Outros As FiscalTextWriter.ItemEntry)
        ' Full item line, one per document entry with the 1-based position from
        ' TratamentoNotaSaida. This overload differs from the payment one only in its parameter
        ' types, so each call resolves by whether an ItemEntry or a PaymentSummary is passed.
        Dim reg As New RecordBuilder
        reg.Append(StringResources.GetCachedString(1275720672))
        reg.Append(NORRARA.Formatacao.ImpZeros(CStr(Linha), 3, False, True, False))
        reg.Append(LogFileWriter.FormatPaddedText(Outros.Product.Code, 60, False, False))
        ' Description and additional information are joined with a fixed separator and padded to
        ' 100 columns as one field.
        reg.Append(LogFileWriter.FormatPaddedText(Outros.Product.Description & StringResources.GetCachedString(1276644595) & Outros.Product.AdditionalInfo, 100, False, False))
        reg.Append(LogFileWriter.FormatNumber(Outros.Product.Quantity, 15, 3, True))
        reg.Append(LogFileWriter.FormatPaddedText(Outros.Product.Unit, 6, False, False))
        reg.Append(LogFileWriter.FormatNumber(NORRARA.Numeros.ValEx(Outros.Product.TotalAmount), 15, 2, True))
        reg.Append(LogFileWriter.FormatNumber(Outros.Product.DiscountAmount, 15, 2, True))
        ' The service flag selects one of two fixed codes, the first for services.
        reg.Append(If(Outros.Product.IsService, StringResources.GetCachedString(1276648305), StringResources.GetCachedString(1276651315)))
        reg.Append(LogFileWriter.FormatPaddedText(Outros.Values.TaxSituation, 3, False, False))
        reg.Append(LogFileWriter.FormatPaddedText(Outros.Product.CFOP, 10, False, False))
        ' The same CFOP fills two consecutive 10-wide fields.
        reg.Append(LogFileWriter.FormatPaddedText(Outros.Product.CFOP, 10, False, False))
        reg.Append(LogFileWriter.FormatNumber(Outros.Values.IcmsBase, 15, 2, True))
        reg.Append(LogFileWriter.FormatNumber(Outros.Values.IcmsRate, 6, 2, True))
        reg.Append(LogFileWriter.FormatNumber(Outros.Values.IcmsAmount, 15, 2, True))
        reg.Append(LogFileWriter.FormatNumber(Outros.Values.StBase, 15, 2, True))
        reg.Append(LogFileWriter.FormatNumber(Outros.Values.StRate, 6, 2, True))
        reg.Append(LogFileWriter.FormatNumber(Outros.Values.StAmount, 15, 2, True))

        reg.Append(StringResources.GetCachedString(1276644595))
        reg.Append(LogFileWriter.FormatPaddedText(Outros.Values.IpiCst, 2, False, False))
        reg.Append(LogFileWriter.FormatPaddedText(CStr(Outros.Values.IpiCode), 3, False, False))
        reg.Append(LogFileWriter.FormatNumber(Outros.Values.IpiBase, 15, 2, True))
        reg.Append(LogFileWriter.FormatNumber(Outros.Values.IpiRate, 6, 2, True))
        reg.Append(LogFileWriter.FormatNumber(Outros.Values.IpiAmount, 15, 2, True))
        reg.Append(LogFileWriter.FormatPaddedText(Outros.Values.PisCst, 2, False, False))
        reg.Append(LogFileWriter.FormatNumber(Outros.Values.PisBase, 15, 2, True))
        reg.Append(LogFileWriter.FormatNumber(Outros.Values.PisRate, 6, 2, True))
        ' Zero placeholders with 3 and 2 decimals follow the PIS rate, and the same pair follows
        ' the COFINS rate below.
        reg.Append(LogFileWriter.FormatNumber(0, 15, 3, True))
        reg.Append(LogFileWriter.FormatNumber(0, 8, 2, True))
        reg.Append(LogFileWriter.FormatNumber(Outros.Values.PisAmount, 15, 2, True))
        reg.Append(LogFileWriter.FormatPaddedText(Outros.Values.CofinsCst, 2, False, False))
        reg.Append(LogFileWriter.FormatNumber(Outros.Values.CofinsBase, 15, 2, True))
        reg.Append(LogFileWriter.FormatNumber(Outros.Values.CofinsRate, 6, 2, True))
        reg.Append(LogFileWriter.FormatNumber(0, 15, 3, True))
        reg.Append(LogFileWriter.FormatNumber(0, 8, 2, True))
        reg.Append(LogFileWriter.FormatNumber(Outros.Values.CofinsAmount, 15, 2, True))

        Dim Cod As String = String.Empty
        ' A blank answer from IdentificarCodCli falls back to CodCliPadrao; the code then fills a
        ' 10-wide padded field and a 10-wide zero-padded field.
        RaiseEvent IdentificarCodCli(Outros.Product.Code, Cod)
        If Trim(Cod) = String.Empty Then Cod = CodCliPadrao
        reg.Append(LogFileWriter.FormatPaddedText(Cod, 10, False, False))
        reg.Append(NORRARA.Formatacao.ImpZeros(StringResources.GetCachedString(1276648305), 5, False, True, False))
        reg.Append(NORRARA.Formatacao.ImpZeros(Cod, 10, False, True, False))
        reg.Append(NORRARA.Formatacao.ImpZeros(StringResources.GetCachedString(1276648305), 5, False, True, False))

        reg.Append(LogFileWriter.FormatNumber(0, 15, 2, True))
        reg.Append(LogFileWriter.FormatNumber(0, 15, 2, True))
        reg.Append(NORRARA.Formatacao.ImpZeros(StringResources.GetCachedString(1276648305), 6, False, True, False))
        reg.Append(NORRARA.Formatacao.ImpZeros(StringResources.GetCachedString(1276648305), 6, False, True, False))

        ' The amount outside the ICMS base is TotalAmount minus IcmsBase, so an item of 200 with a
        ' base of 150 writes 50.
        reg.Append(LogFileWriter.FormatNumber(Outros.Product.TotalAmount - Outros.Values.IcmsBase, 15, 2, True))
        reg.Append(LogFileWriter.FormatNumber(Outros.Product.FreightAmount, 15, 2, True))
        reg.Append(LogFileWriter.FormatNumber(0, 15, 2, True))
        reg.Append(LogFileWriter.FormatNumber(0, 15, 2, True))
        reg.Append(LogFileWriter.FormatNumber(Outros.Product.InsuranceAmount, 15, 2, True))
        reg.Append(LogFileWriter.FormatNumber(Outros.Product.OtherAmount, 15, 2, True))
        reg.Append(Space(3))
        reg.Append(Space(3))
        reg.Append(Space(3))

        Me.arquivo.WriteLine(reg.ToString)
        reg = Nothing
    End Sub
    ''' <summary>Inclui no arquivo o ISS de um item de serviço.</summary>
    ''' <param name="Outros">Item do documento.</param>
    Private Sub EntradaSaida_PROISS(ByVal Outros As FiscalTextWriter.ItemEntry)
        ' Not binds tighter than Or, so the line is skipped for any item that is not a service and
        ' for services whose ISS amount is zero or negative.
        If Not Outros.Product.IsService Or Outros.Values.IssAmount <= 0 Then Exit Sub
        Dim reg As New RecordBuilder
        reg.Append(StringResources.GetCachedString(1275720687))
        reg.Append(LogFileWriter.FormatNumber(Outros.Values.IssBase, 15, 2, True))
        reg.Append(LogFileWriter.FormatNumber(Outros.Values.IssRate, 6, 2, True))
        reg.Append(LogFileWriter.FormatNumber(Outros.Values.IssAmount, 15, 2, True))
        ' The part outside the ISS base is TotalAmount minus IssBase, mirroring the ICMS remainder
        ' on the item line.
        reg.Append(LogFileWriter.FormatNumber(Outros.Product.TotalAmount - Outros.Values.IssBase, 15, 2, True))
        reg.Append(NORRARA.Formatacao.ImpZeros(CStr(Outros.Values.IssServiceCode), 7, False, True, False))
        reg.Append(LogFileWriter.FormatPaddedText(CStr(Outros.Tax.ServiceItem), 20, False, False))
        reg.Append(LogFileWriter.FormatPaddedText(Outros.Product.CFOP, 10, False, False))
        reg.Append(LogFileWriter.FormatPaddedText(String.Empty, 3, False, False))
        Me.arquivo.WriteLine(reg.ToString)
        reg = Nothing
    End Sub
    ''' <summary>Inclui no arquivo os valores de um CFOP do documento.</summary>
    Private Sub EntradaSaida_CFOP(ByVal Serie As String, ByVal Numero As Integer, ByVal Participante As Integer, ByVal Saida As Boolean, ByVal Primeiro As Boolean, ByVal CST As String, ByVal CFOP As String, ByVal Aliquota As Double, ByVal Valor As Double, ByVal Base As Double, ByVal Imposto As Double, ByVal BaseST As Double, ByVal ImpostoST As Double, ByVal Reforma As Double, ByVal OBS As String)
        ' One line per CFOP, CST and rate group of a document, written by TratamentoNotaSaida.
        ' Valor minus Base gives the part outside the base, and the event receives the document's
        ' series, number, participant, direction and Primeiro so the host can tell the first group
        ' of a document from the rest.
        Dim Registro As New RecordBuilder
        Registro.Append(StringResources.GetCachedString(1275720698))
        Registro.Append(LogFileWriter.FormatPaddedText(CST, 3, False, False))
        Registro.Append(LogFileWriter.FormatPaddedText(CFOP, 10, False, False))
        Registro.Append(LogFileWriter.FormatNumber(Aliquota, 6, 2, True))
        Registro.Append(LogFileWriter.FormatNumber(Valor, 15, 2, True))
        Registro.Append(LogFileWriter.FormatNumber(Base, 15, 2, True))
        Registro.Append(LogFileWriter.FormatNumber(Imposto, 15, 2, True))
        Registro.Append(LogFileWriter.FormatNumber(BaseST, 15, 2, True))
        Registro.Append(LogFileWriter.FormatNumber(ImpostoST, 15, 2, True))
        Registro.Append(LogFileWriter.FormatNumber(Valor - Base, 15, 2, True))
        Registro.Append(LogFileWriter.FormatNumber(Reforma, 15, 2, True))
        Registro.Append(LogFileWriter.FormatPaddedText(OBS, 6, False, False))
        Registro.Append(String.Empty)
        Registro.Append(String.Empty)
        Dim Codigo As String = String.Empty
        RaiseEvent IdentificarValorSubTrib(Serie, Numero, Participante, Saida, CFOP, Primeiro, Codigo)
        ' A blank answer from the event falls back to CodCliPadrao, and the same code fills both
        ' 10-wide fields that follow.
        If Trim(Codigo) = String.Empty Then Codigo = CodCliPadrao
        Registro.Append(LogFileWriter.FormatPaddedText(Codigo, 10, False, False))
        Registro.Append(NORRARA.Formatacao.ImpZeros(StringResources.GetCachedString(1276648305), 5, False, True, False))
        Registro.Append(LogFileWriter.FormatPaddedText(Codigo, 10, False, False))
        Registro.Append(NORRARA.Formatacao.ImpZeros(StringResources.GetCachedString(1276648305), 5, False, True, False))
        Registro.Append(NORRARA.Formatacao.ImpZeros(StringResources.GetCachedString(1276648305), 6, False, True, False))
        Registro.Append(NORRARA.Formatacao.ImpZeros(StringResources.GetCachedString(1276648305), 6, False, True, False))
        Registro.Append(Space(3))
        Registro.Append(Space(3))
        Me.arquivo.WriteLine(Registro.ToString)
        Registro = Nothing
    End Sub
    ''' <summary>Inclui no arquivo todas as informações sobre um documento.</summary>
    ''' <param name="Serv">Documento.</param>
    ''' <param name="Saida">Indica se é um documento de saída.</param>
    Private Sub TratamentoNotaSaida(ByRef Serv As InvoiceBuilder.InvoiceLine, ByVal Saida As Boolean, ByRef Cod() As String, ByRef CodCli() As String)
        ' Documents whose trimmed, upper-cased series equals a fixed text are skipped entirely,
        ' and so are model 57 documents, detected either through IsModel57 or through the raw
        ' model number.
        If UCase(Trim(Serv.Record.Header.Series)) <> StringResources.GetCachedString(1276842564) Then
            If Not (Serv.Record.IsModel57() Or Serv.Record.Header.Model = 57) Then
                Dim s As InvoiceBuilder.CfopTotal
                Dim Indice As Integer
                Dim Primeiro As Boolean
                Dim ICMSBCST As Boolean = False
                ' TOTAISENTSAI runs first because it writes the header and reports through
                ' ICMSBCST whether the document is canceled or denied, in which case nothing else
                ' is written for it.
                Me.TOTAISENTSAI(Saida, Serv.Record.Header.IsOwnIssue, Serv, Cod, CodCli, ICMSBCST)
                If Not ICMSBCST Then
                    ' Summaries can be Nothing, and then no installment summary lines are written.
                    If Serv.Summaries IsNot Nothing Then
                        For Each b As InvoiceBuilder.TaxSummary In Serv.Summaries
                            Me.EntradaSaida_PARCELA(b)
                        Next
                    End If
                    Me.EntradaSaida_PARTICIPANTES(Serv.Record)
                    ' DETTRANSP reads the first entry, so it is called only when the document has
                    ' at least one.
                    If Serv.Record.Entries.Count() > 0 Then
                        Me.EntradaSaida_DETTRANSP(Serv.Record.Totals, Serv.Record.Entries(0).Additional)
                    End If
                    Me.EntradaSaida_COMPLNFTOTAIS(Serv.Record.Totals, Serv.TaxTotals)
                    Me.EntradaSaida_PRO(Serv.Record.Header.Number, Serv.Record.Totals.PaidTotal, Serv.Record.PaymentSummary)
                    Me.EntradaSaida_TOT(Serv.Record.TransportInfo)
                    ' Each entry gets its item line with its 1-based position, then its ISS line
                    ' when it is a taxed service.
                    For h As Integer = 0 To Serv.Record.Entries.Count() - 1
                        Me.EntradaSaida_PRO(h + 1, Serv.Record.Entries(h))
                        Me.EntradaSaida_PROISS(Serv.Record.Entries(h))
                    Next
                    ' Primeiro is True for the first CFOP group only and cleared after each call,
                    ' so the event sees True once per document.
                    Primeiro = True
                    For Each c As InvoiceBuilder.CfopTotal In Serv.BuildCfopTotals(False)
                        ' BuildCfopTotals lists the groups and BuildLineTotal recomputes each
                        ' group's totals from its CFOP, CST and rate; the participant passed on is
                        ' 0 for outputs and the sender code for entries.
                        s = Serv.BuildLineTotal(c.CFOP, c.Cst, c.Percent, False)
                        Me.EntradaSaida_CFOP(Serv.Record.Header.Series, Serv.Record.Header.Number, If(Saida, 0, Serv.Record.Sender.Code), Saida, Primeiro, s.Cst, s.CFOP, s.Percent, s.Totals.PaidTotal, s.Totals.Summary.TaxBase, s.Totals.Summary.TaxAmount, s.Totals.Summary.StBase, s.Totals.Summary.StAmount, s.Totals.Reform.Amount, String.Empty)
                        Primeiro = False
                        s = Nothing
                    Next
                    ' The secondary code is looked up in Cod, which Generate fills with the
                    ' secondary codes it wrote as TR2 lines; a positive position writes a pointer
                    ' line with a blank 255-wide field.
                    If Trim(Serv.Record.Header.Protocol.SecondaryCode) <> String.Empty Then
                        Indice = LogFileWriter.FindIndex(Serv.Record.Header.Protocol.SecondaryCode, Cod)
                        If Indice > 0 Then
                            Dim reg As New RecordBuilder
                            reg.Append(StringResources.GetCachedString(1275720641))
                            reg.Append(LogFileWriter.FormatPaddedText(CStr(Indice), 6, False, False))
                            reg.Append(LogFileWriter.FormatPaddedText(String.Empty, 255, False, False))
                            Me.arquivo.WriteLine(reg.ToString)
                            reg = Nothing
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>Gera o arquivo com as informações do período e o compacta.</summary>
    ''' <param name="Dados">Informações do período.</param>
    ''' <param name="Mensagem">Mensagem sobre o resultado da geração.</param>
    ''' <param name="ApenasItens">Indica se somente os itens devem ser gerados.</param>
    Public Function Generate(ByRef Dados As InvoiceBuilder.InvoiceData, ByRef Mensagem As String, ByVal Filial As String, ByVal Excluido As Boolean, ByVal Razao As String, ByVal CodPadrao As String, ByVal IsEntrada As Boolean, ByVal Destino As String, ByVal ApenasItens As Boolean) As Boolean
        ' Resultado stays False unless the text file exists after closing and ArchivePeriodZip
        ' reports success.
        Dim Resultado As Boolean = False
        ' Both fields are set before the file opens so every record method that falls back to the
        ' default code sees this call's value.
        Me.SomenteItens = ApenasItens
        Me.CodCliPadrao = CodPadrao
        ' Mensagem is handed to OpenFile; on failure Generate returns False at once, writes
        ' nothing, and the fallback failure text at the end is not applied.
        If Not Me.arquivo.OpenFile(Mensagem) Then
            Resultado = False
        Else
            Me.EntradaSaida(Filial, Excluido, Dados.PeriodStart, Dados.PeriodEnd, Dados.Header.Name, If(Dados.Header.IsPerson, String.Empty, Dados.Header.DocumentNumber), If(Dados.Header.IsPerson, Dados.Header.DocumentNumber, String.Empty), Dados.Header.Address.State, Dados.Header.StateRegistration, Dados.Header.Address.CityCode, Dados.Header.MunicipalRegistration, Dados.Header.PostalCode, Razao, Dados.Header.IsClient)
            ' Participant registry lines belong to the full mode only; ApenasItens True leaves
            ' them out.
            If Not ApenasItens Then
                For Each Participante As InvoiceBuilder.ItemEntry In Dados.Entries
                    Me.Entrada_Saida(Participante.IsClient, Participante.Code, Participante.Party.Name, Participante.Party.Address.CountryCode, If(Participante.Party.IsPerson, String.Empty, Participante.Party.DocumentNumber), If(Participante.Party.IsPerson, Participante.Party.DocumentNumber, String.Empty), Participante.Party.StateRegistration, Participante.Party.Address.CityCode, Participante.Party.PostalCode, Participante.Party.Address.Street, Participante.Party.Address.Number, Participante.Party.Address.Complement, Participante.Party.Address.District, Participante.IsDeleted)
                Next
            End If
            ' Product group and product lines are written in both modes; only the factor lines
            ' inside the item loop depend on ApenasItens.
            For Each Grupo As InvoiceBuilder.ProductGroup In Dados.ProductGroups
                Me.Entrada_Saida_TRA(Grupo.Code, Grupo.Description)
            Next
            For Each Reg As InvoiceBuilder.InvoiceItemRecord In Dados.ItemRecords
                Me.Entrada_Saida_TCE(Reg.Item.Product.Code, Reg.Item.Product.Description, Reg.Item.Product.Barcode, Reg.Unit, Reg.Item.Product.NcmCode, CShort(Reg.Origin), CShort(Reg.TaxCode), Reg.TaxRate, Reg.IcmsCst, Reg.IpiCst, Reg.PisCst, Reg.CofinsCst, CStr(Reg.ItemKind))
                If Not ApenasItens Then
                    For Each Grupo As InvoiceBuilder.ProductGroup In Dados.ProductGroups
                        ' The first group whose trimmed code equals the product's unit, ignoring
                        ' case, supplies all its rates as factor lines, and Exit For stops the
                        ' search so a later group with the same code is never used.
                        If UCase(Trim(Grupo.Code)) = UCase(Trim(Reg.Item.Product.Unit)) Then
                            For Each Taxa As InvoiceBuilder.ProductRate In Grupo.Rates
                                Me.Entrada_Saida_POP(Taxa.Code, Taxa.Factor)
                            Next
                            Exit For
                        End If
                    Next
                End If
            Next
            If Not ApenasItens Then
                ' Both code arrays are taken once and reused: written below as TR3 and TR2 lines,
                ' then passed to every document so its pointer lines carry the same positions.
                Dim Secundarios() As String = Dados.GetSecondaryCodes(False)
                Dim Primarios() As String = Dados.GetPrimaryCodes(False)
                For Each Cfop As InvoiceBuilder.CfopEntry In Dados.CfopEntries
                    Me.Entrada_Saida_OBS(Cfop.CFOP, Cfop.Description)
                Next
                ' Primary codes become TR3 lines and secondary codes TR2 lines, each numbered from
                ' 1 by array position, including positions that TR2 and TR3 skip for blank codes.
                For i As Integer = 0 To Primarios.Count() - 1
                    Me.Entrada_Saida_TR3(i + 1, Trim(Primarios(i)))
                Next
                For i As Integer = 0 To Secundarios.Count() - 1
                    Me.Entrada_Saida_TR2(i + 1, Trim(Secundarios(i)))
                Next
                ' Every line of ItemSet is treated as an output; ProductSetData lines go to the
                ' transport handler for models 57 and 7 and to the entry path otherwise.
                For Each Nota As InvoiceBuilder.InvoiceLine In Dados.ItemSet.Lines
                    Me.TratamentoNotaSaida(Nota, True, Secundarios, Primarios)
                Next
                For Each Nota As InvoiceBuilder.InvoiceLine In Dados.ProductSetData.Lines
                    If Nota.Record.IsModel57() Or (Nota.Record.Header.Model = 57 Or Nota.Record.Header.Model = 7) Then
                        Me.TratamentoNotaConhecimento(Nota, Secundarios, Primarios)
                    Else
                        Me.TratamentoNotaSaida(Nota, False, Secundarios, Primarios)
                    End If
                Next
            End If
            ' The period total and the item details close the file in both modes; IsEntrada
            ' decides which quantities count in each.
            Me.EntradaSaida_ITE(Dados.PeriodEnd, Dados.ItemRecords, IsEntrada)
            For Each Reg As InvoiceBuilder.InvoiceItemRecord In Dados.ItemRecords
                Me.EntradaSaida_DETPRODSERV(Reg, IsEntrada)
            Next
            ' The file is closed before its existence is checked and before ArchivePeriodZip
            ' compresses it.
            Me.arquivo.CloseFile()
            If NORRARA.Arquivos.ArquivoExiste(Me.arquivo.GetFilePath(), False) Then
                Dim Compactado As String = String.Empty
                ' ArchivePeriodZip receives the destination and both period dates and fills
                ' Compactado with the archive path; the name taken from it by RetornaNomeArquivo
                ' is placed between two fixed texts in Mensagem.
                Resultado = Me.arquivo.ArchivePeriodZip(Destino, Dados.PeriodStart, Dados.PeriodEnd, Compactado)
                If Resultado Then
                    Mensagem = StringResources.GetCachedString(1275720981) & NORRARA.Arquivos.RetornaNomeArquivo(Compactado, True) & StringResources.GetCachedString(1276641638)
                End If
            End If
            ' A fixed failure text is used only when nothing earlier has put a message in
            ' Mensagem.
            If Not Resultado AndAlso Mensagem = String.Empty Then
                Mensagem = StringResources.GetCachedString(1275715809)
            End If
            ' After one run the writer is released, so each instance produces one file only. A
            ' second Generate call finds arquivo set to Nothing; GetOutput still returns the path.
            ' This line is reached only when OpenFile succeeded.
            Me.arquivo = Nothing
        End If
        Return Resultado
    End Function
    ''' <summary>
    ''' Handler contract for IdentificarValorSubTrib: it receives the document's series, number,
    ''' participant, direction, CFOP and whether this is the first CFOP group, and answers through
    ''' Codigo; a blank answer makes the writer use CodCliPadrao.
    ''' </summary>
    Public Delegate Sub DetailResolver(ByVal Serie As String, ByVal Numero As Integer, ByVal Participante As Integer, ByVal Saida As Boolean, ByVal CFOP As String, ByVal Primeiro As Boolean, ByRef Codigo As String)
    ''' <summary>
    ''' Handler contract for IdentificarCodCli: it receives a product code in CodProc and answers
    ''' through CodCli; a blank answer makes the writer use CodCliPadrao.
    ''' </summary>
    Public Delegate Sub NameResolver(ByVal CodProc As String, ByRef CodCli As String)
End Class
