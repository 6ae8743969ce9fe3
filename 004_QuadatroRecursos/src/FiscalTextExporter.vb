''' <summary>
''' Builds a fiscal text export file record by record and then archives it. GenerateDocument stores
''' its options in the instance fields and opens the LogFileWriter made in the constructor. It then
''' calls the private Write methods in a fixed order: header, participants, product groups, items,
''' CFOP descriptions, complements, observations, output and input document blocks, special
''' documents, inventory, balance, account entries, optional period data and flags. It closes with
''' per-key count lines and the line total before zipping the file. Every Write method builds its
''' fields in a RecordBuilder and hands ToString to the shared writer, and account codes come from
''' callers through the two resolver events.
''' </summary>
Public NotInheritable Class FiscalTextExporter

    ''' <summary>
    ''' Selects the profile text WriteHeader puts in the identification record. Each older name
    ''' shares its value with one newer name (0, 1 and 2), so either name of a pair takes the same
    ''' branch in WriteHeader's Select Case.
    ''' </summary>
    Public Enum ExportLayout As Integer
        lfLayout40 = 0
        lfLayout50 = 1
        lfLayout60 = 2
        ' ReportFilterForm6's names: it picks Grouped under the same hidden key (1276679631) that
        ' this file writes as lfLayout50's profile, Detailed under lfLayout60's (1276871452).
        Standard = lfLayout40
        Grouped = lfLayout50
        Detailed = lfLayout60
    End Enum

    ''' <summary>
    ''' WriteSpecialDocument raises this with isInput False and isDocument True. The handler answers
    ''' through the ByRef accountCode. A blank answer is replaced by defaultAccount, and the result
    ''' is cut or padded to 10 characters in the record.
    ''' </summary>
    Public Delegate Sub CfopResolverHandler(ByVal series As String,
                                            ByVal number As Integer,
                                            ByVal participantCode As Integer,
                                            ByVal isInput As Boolean,
                                            ByVal cfop As String,
                                            ByVal isDocument As Boolean,
                                            ByRef accountCode As String)

    ''' <summary>
    ''' Raised per product by WriteAccountEntry and WriteDocumentItem. Each caller starts
    ''' accountCode as String.Empty, so a handler that leaves it alone triggers that caller's
    ''' fallback.
    ''' </summary>
    Public Delegate Sub ProductCodeResolverHandler(ByVal productCode As String,
                                                   ByRef accountCode As String)

    ''' <summary>
    ''' Gives a fresh instance the first layout, no inventory, no default account and no include-all
    ''' option. GenerateDocument overwrites all of these before it writes anything.
    ''' </summary>
    Public Sub New()
        ' The year is read once here, so the version chosen when the instance is built is used for
        ' every later export from it, even if the year passes the threshold in between.
        ' WriteHeader passes this value through ImpZeros with width 3.
        layoutVersion = If(Now.Date.Year < 2019, StringResources.GetCachedString(1275719687), StringResources.GetCachedString(1275719737))
        layoutKind = ExportLayout.lfLayout40
        inventoryFlag = False
        writer = New LogFileWriter(True)
        defaultAccount = String.Empty
        skipAccountCheck = False
        summaryMode = False
        includeAll = False
        ' The output file goes in a temporary folder. GetOutputPath returns this path, also
        ' after GenerateDocument clears the writer.
        writer.SetFilePath(NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1275719693))
        outputPath = writer.GetFilePath()
    End Sub

#Region " Variáveis internas "

    ''' <summary>
    ''' Layout version text chosen in the constructor by the current year. WriteHeader places it in
    ''' the identification record.
    ''' </summary>
    Private layoutVersion As String

    ''' <summary>
    ''' Set from GenerateDocument's layout argument. It only affects the profile field of the
    ''' identification record.
    ''' </summary>
    Private layoutKind As ExportLayout

    ''' <summary>
    ''' Copied from includeInventory. WriteHeader writes it inverted: True gives "0" and False gives
    ''' "1".
    ''' </summary>
    Private inventoryFlag As Boolean

    ''' <summary>
    ''' Lets the caller supply an account code per product code for account-entry and document-item
    ''' records.
    ''' </summary>
    Public Event ProductCodeResolver As ProductCodeResolverHandler

    ''' <summary>
    ''' Lets the caller supply an account code for a special document from its series, number,
    ''' sender code and CFOP.
    ''' </summary>
    Public Event CfopResolver As CfopResolverHandler

    ''' <summary>
    ''' Single writer shared by every Write method, so records land in the file in the order they
    ''' are called. GenerateDocument sets it to Nothing after a run whose file opened.
    ''' </summary>
    Private writer As LogFileWriter
    Private outputPath As String

    ''' <summary>
    ''' Account code used when a resolver event leaves the account blank. It comes from
    ''' GenerateDocument's accountCode argument.
    ''' </summary>
    Private defaultAccount As String
    Private skipAccountCheck As Boolean
    Private summaryMode As Boolean
    ''' <summary>
    ''' When True, WriteProductGroup, WriteItem and WriteDocumentBlock keep records their filters
    ''' would otherwise drop.
    ''' </summary>
    Private includeAll As Boolean

#End Region

    ''' <summary>
    ''' Closes the current output file without archiving it. GenerateDocument calls writer.CloseFile
    ''' itself on both its abort and its normal paths.
    ''' </summary>
    Public Sub ResetWriter()
        writer.CloseFile()
    End Sub

    ''' <summary>
    ''' Returns the path cached in the constructor. It does not read the writer, so it keeps working
    ''' after the writer is released.
    ''' </summary>
    Public Function GetOutputPath() As String
        Return outputPath
    End Function

#Region " Funções privadas "

    ''' <summary>
    ''' Writes four opening records in this order: identification (version, period, company data,
    ''' profile, inventory indicator), a two-field record, address and contact. The caller puts the
    ''' company document in either cnpj or cpf and leaves the other one empty.
    ''' </summary>
    Private Sub WriteHeader(ByVal startDate As Date,
                            ByVal endDate As Date,
                            ByVal companyName As String,
                            ByVal cnpj As String,
                            ByVal cpf As String,
                            ByVal uf As String,
                            ByVal stateRegistration As String,
                            ByVal cityCode As Integer,
                            ByVal municipalRegistration As String,
                            ByVal registryNumber As String,
                            ByVal tradeName As String,
                            ByVal postalCode As String,
                            ByVal street As String,
                            ByVal number As String,
                            ByVal complement As String,
                            ByVal district As String,
                            ByVal phone As String,
                            ByVal fax As String,
                            ByVal email As String,
                            ByVal contactName As String,
                            ByVal contactDocument As String)

        Dim row As RecordBuilder

        row = New RecordBuilder

        ' Each record's first field is its record code, read from the string cache by numeric key.
        ' This pattern repeats in every Write method.
        row.AddField(StringResources.GetCachedString(1276676932))
        row.AddField(NORRARA.Formatacao.ImpZeros(layoutVersion, 3, False, True, False))     ' Versão do Layout.
        ' Fixed "0" field between the version and the period start.
        row.AddField(CStr(0))
        row.AddField(LogFileWriter.FormatBrazilianDate(CStr(startDate), False))                  ' Data inicial
        row.AddField(LogFileWriter.FormatBrazilianDate(CStr(endDate), False))                    ' Data final
        row.AddField(LogFileWriter.FormatPaddedText(companyName, 100, False, False))             ' Nome do estabelecimento
        ' The digits pass through So_Numeros and FormatPaddedText with width 14. Trim then removes
        ' any padding, so the field carries only the content and stays empty when cnpj is empty.
        row.AddField(Trim(LogFileWriter.FormatPaddedText(NORRARA.Formatacao.So_Numeros(cnpj, False), 14, False, False)))               ' CNPJ
        row.AddField(Trim(LogFileWriter.FormatPaddedText(NORRARA.Formatacao.So_Numeros(cpf, False), 11, False, False)))                ' CPF
        row.AddField(LogFileWriter.FormatPaddedText(uf, 2, False, False))                                ' UF
        row.AddField(LogFileWriter.FormatPaddedText(stateRegistration, 14, False, False))               ' Inscrição estadual
        row.AddField(CStr(cityCode))
        row.AddField(LogFileWriter.FormatPaddedText(municipalRegistration, 14, False, False))
        row.AddField(LogFileWriter.FormatPaddedText(registryNumber, 9, False, False))

        ' Default profile, kept for value 0 (Standard/lfLayout40). For example, Grouped has value
        ' 1, so it matches the lfLayout50 Case and overwrites this default.
        Dim profile As String = StringResources.GetCachedString(1277018721)

        Select Case layoutKind

            Case ExportLayout.lfLayout50

                profile = StringResources.GetCachedString(1276679631)

            Case ExportLayout.lfLayout60

                profile = StringResources.GetCachedString(1276871452)

        End Select

        row.AddField(profile)
        ' Inverted indicator: inventoryFlag True writes 0 and False writes 1.
        row.AddField(CStr(If(inventoryFlag, 0, 1)))

        writer.WriteLine(row.ToString)

        row = Nothing
        row = New RecordBuilder

        ' Second opening record: a record code plus one cached value.
        row.AddField(StringResources.GetCachedString(1275719787))
        row.AddField(StringResources.GetCachedString(1276648305))

        writer.WriteLine(row.ToString)

        row = Nothing

        row = New RecordBuilder

        row.AddField(StringResources.GetCachedString(1275719798))
        ' Falls back to companyName when tradeName is empty. GenerateDocument always passes
        ' String.Empty as tradeName, so this field carries the company name cut or padded to 60.
        row.AddField(LogFileWriter.FormatPaddedText(If(tradeName = String.Empty, companyName, tradeName), 60, False, False))            ' Nome do Estabelecimento
        row.AddField(LogFileWriter.FormatPaddedText(NORRARA.Formatacao.So_Numeros(postalCode, False), 8, True, False))                       ' CEP
        row.AddField(LogFileWriter.FormatPaddedText(street, 60, False, False))                                  ' Logradouro
        row.AddField(LogFileWriter.FormatPaddedText(number, 10, False, False))                                ' Numero ou S/N
        row.AddField(LogFileWriter.FormatPaddedText(complement, 60, False, False))                               ' Complemento
        row.AddField(LogFileWriter.FormatPaddedText(district, 60, False, False))                                    ' Bairro
        row.AddField(LogFileWriter.FormatPaddedText(NORRARA.Formatacao.So_Numeros(phone, False), 11, False, False))                   ' Telefone
        row.AddField(LogFileWriter.FormatPaddedText(NORRARA.Formatacao.So_Numeros(fax, False), 11, False, False))                    ' Fax

        Dim emails() As String
        Dim remainder As String = String.Empty

        ' Only the first address that ExtrairEmails returns is used. When it returns Nothing or an
        ' empty array, email becomes empty, both here and in the contact record below.
        emails = NORRARA.Texto.ExtrairEmails(email, 32767, remainder)
        If emails IsNot Nothing AndAlso emails.Length > 0 Then
            email = emails(0)
        Else
            email = String.Empty
        End If

        ' Takes at most 80 characters of the chosen address, then replaces every occurrence of one
        ' cached string with another across the whole text, using binary (case-sensitive)
        ' comparison.
        row.AddField(Replace(Left(email, 80), StringResources.GetCachedString(1276644857), StringResources.GetCachedString(1276644595), 1, -1, CompareMethod.Binary))         ' Endereço eletrônico

        writer.WriteLine(row.ToString)

        row = Nothing

        Dim contactCode As String
        Dim contactPostalCode As String
        Dim contactStreet As String
        Dim contactNumber As String
        Dim contactComplement As String
        Dim contactDistrict As String
        Dim contactEmail As String
        Dim contactCity As Integer

        ' The contact record carries a fixed cached code, empty address parts, the company e-mail
        ' and the company city code. Only the name and document come from the caller.
        contactCode = StringResources.GetCachedString(1275688166)
        contactPostalCode = String.Empty
        contactStreet = String.Empty
        contactNumber = String.Empty
        contactComplement = String.Empty
        contactDistrict = String.Empty
        contactEmail = email
        contactCity = cityCode

        ' A blank contact name is replaced by a cached default, so the 100-wide name field never
        ' goes out empty.
        If contactName = String.Empty Then
            contactName = StringResources.GetCachedString(1276958543)
        End If

        row = New RecordBuilder

        row.AddField(StringResources.GetCachedString(1275719805))
        row.AddField(LogFileWriter.FormatPaddedText(contactName, 100, False, False))
        ' A contactDocument of up to 11 characters fills this 11-wide slot and leaves the 14-wide
        ' slot below empty. A longer one does the reverse: for example, 14 characters give an
        ' empty first slot and the document in the second. contactDocument must not be Nothing,
        ' because its Length is read.
        row.AddField(LogFileWriter.FormatPaddedText(If(contactDocument.Length <= 11, contactDocument, String.Empty), 11, True, True))   ' CPF
        row.AddField(LogFileWriter.FormatPaddedText(contactCode, 15, True, True))
        row.AddField(LogFileWriter.FormatPaddedText(If(contactDocument.Length <= 11, String.Empty, contactDocument), 14, True, True))
        row.AddField(LogFileWriter.FormatPaddedText(NORRARA.Formatacao.So_Numeros(contactPostalCode, False), 8, True, False))
        row.AddField(LogFileWriter.FormatPaddedText(contactStreet, 60, False, False))
        row.AddField(LogFileWriter.FormatPaddedText(contactNumber, 10, False, False))
        row.AddField(LogFileWriter.FormatPaddedText(contactComplement, 60, False, False))
        row.AddField(LogFileWriter.FormatPaddedText(contactDistrict, 60, False, False))
        ' Phone and fax repeat the company's numbers, since the contact record has no numbers of
        ' its own.
        row.AddField(LogFileWriter.FormatPaddedText(NORRARA.Formatacao.So_Numeros(phone, False), 11, False, False))   ' Telefone
        row.AddField(LogFileWriter.FormatPaddedText(NORRARA.Formatacao.So_Numeros(fax, False), 11, False, False))   ' Fax.
        row.AddField(contactEmail)
        row.AddField(CStr(contactCity))

        writer.WriteLine(row.ToString)

        row = Nothing

    End Sub

    ''' <summary>
    ''' Writes one participant record, keyed by a prefix plus the participant code. A supplier with
    ''' neither a CNPJ nor a CPF writes nothing. Non-suppliers are always written, even without
    ''' documents.
    ''' </summary>
    Private Sub WriteParticipant(ByVal isSupplier As Boolean,
                                 ByVal code As Integer,
                                 ByVal name As String,
                                 ByVal countryCode As Integer,
                                 ByVal cnpj As String,
                                 ByVal cpf As String,
                                 ByVal stateRegistration As String,
                                 ByVal cityCode As Integer,
                                 ByVal municipalRegistration As String,
                                 ByVal street As String,
                                 ByVal number As String,
                                 ByVal complement As String,
                                 ByVal district As String,
                                 ByVal isActive As Boolean)


        If Trim(cnpj) <> String.Empty OrElse Trim(cpf) <> String.Empty OrElse Not isSupplier Then

            ' A state registration equal to either of two cached values (trimmed,
            ' case-insensitive) is blanked before it is written.
            If Trim(stateRegistration).Equals(StringResources.GetCachedString(1275719752), System.StringComparison.InvariantCultureIgnoreCase) OrElse
                Trim(stateRegistration).Equals(StringResources.GetCachedString(1275719765), System.StringComparison.InvariantCultureIgnoreCase) Then
                stateRegistration = String.Empty
            End If

            Dim participantCode As String

            ' The key is one cached prefix for suppliers and another for the rest, followed by the
            ' code. A negative code is replaced by a cached string. For example, a non-supplier
            ' with code 15 gets the non-supplier prefix followed by "15", the same form
            ' WriteDocument builds for receiver and sender codes.
            participantCode = CStr(If(isSupplier, StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276648305)) & If(code < 0, StringResources.GetCachedString(1276653428), CObj(code)))

            Dim row As RecordBuilder

            row = New RecordBuilder

            row.AddField(StringResources.GetCachedString(1275720333))
            row.AddField(LogFileWriter.FormatPaddedText(participantCode, 60, False, False))          ' Código de identificação
            row.AddField(LogFileWriter.FormatPaddedText(name, 60, False, False))             ' Razão social
            row.AddField(CStr(countryCode))
            row.AddField(Trim(LogFileWriter.FormatPaddedText(NORRARA.Formatacao.So_Numeros(cnpj, False), 14, False, False)))         ' CNPJ
            row.AddField(Trim(LogFileWriter.FormatPaddedText(NORRARA.Formatacao.So_Numeros(cpf, False), 11, False, False)))         ' CPF
            row.AddField(LogFileWriter.FormatPaddedText(stateRegistration, 14, False, False))                ' Inscrição estadual
            row.AddField(CStr(cityCode))
            ' Here the municipal registration is cut or padded to 9 characters, while WriteHeader
            ' gives the company's a width of 14.
            row.AddField(LogFileWriter.FormatPaddedText(municipalRegistration, 9, False, False))     ' Inscrição municipal
            row.AddField(LogFileWriter.FormatPaddedText(street, 60, False, False))
            row.AddField(LogFileWriter.FormatPaddedText(number, 10, False, False))
            row.AddField(LogFileWriter.FormatPaddedText(complement, 60, False, False))
            row.AddField(LogFileWriter.FormatPaddedText(district, 60, False, False))
            writer.WriteLine(row.ToString)

            row = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Writes a product-group record unless the code is blank. Without includeAll it also skips the
    ''' one code equal to the cached string tested below. With includeAll that code is written, and
    ''' it gets a fixed description.
    ''' </summary>
    Private Sub WriteProductGroup(ByVal code As String,
                                  ByVal description As String)

        If Trim(code) <> String.Empty AndAlso (includeAll OrElse Trim(code) <> StringResources.GetCachedString(1276641373)) Then

            Dim row As RecordBuilder

            row = New RecordBuilder

            ' Only this cached code, upper-cased for the test, gets a default description, and
            ' only when its own description is blank. The next branch can only be reached with
            ' includeAll, because of the guard above.
            If UCase(code) = StringResources.GetCachedString(1276964323) AndAlso Trim(description) = String.Empty Then
                description = StringResources.GetCachedString(1275720102)
            ElseIf Trim(code) = StringResources.GetCachedString(1276641373) Then
                description = StringResources.GetCachedString(1275720113)
            End If

            row.AddField(StringResources.GetCachedString(1275720344))
            row.AddField(LogFileWriter.FormatPaddedText(code, 6, False, False))
            ' When code and description are equal ignoring case, a cached suffix is appended to
            ' the description before it is padded to 200.
            row.AddField(LogFileWriter.FormatPaddedText(description & If(code.Equals(description, StringComparison.InvariantCultureIgnoreCase), StringResources.GetCachedString(1276641373), String.Empty), 200, False, False))

            writer.WriteLine(row.ToString)

            row = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Writes one numbered observation text. Both a non-positive index and blank text write
    ''' nothing. GenerateDocument passes positions starting at 1, so array entry 0 becomes
    ''' observation 1.
    ''' </summary>
    Private Sub WriteObservation(ByVal index As Integer,
                                 ByVal text As String)

        If index > 0 AndAlso Trim(text) <> String.Empty Then

            Dim row As RecordBuilder

            row = New RecordBuilder

            row.AddField(StringResources.GetCachedString(1275720423))
            row.AddField(LogFileWriter.FormatPaddedText(CStr(index), 6, False, False))
            row.AddField(LogFileWriter.FormatPaddedText(text, 200, False, False))       ' Descrição
            writer.WriteLine(row.ToString)

            row = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Like WriteObservation, but force lets index 0 through. GenerateDocument forces the 0 entry
    ''' before writing the 1-based list, and WriteDocument writes 0 for a complement it cannot find,
    ''' so such documents point at that slot. Blank text writes nothing even when forced.
    ''' </summary>
    Private Sub WriteComplement(ByVal index As Integer,
                                ByVal text As String,
                                ByVal force As Boolean)

        If force OrElse index > 0 Then

            If Trim(text) <> String.Empty Then

                Dim row As RecordBuilder

                row = New RecordBuilder

                row.AddField(StringResources.GetCachedString(1275720434))
                row.AddField(LogFileWriter.FormatPaddedText(CStr(index), 6, False, False))
                row.AddField(LogFileWriter.FormatPaddedText(text, 200, False, False))       ' Descrição

                writer.WriteLine(row.ToString)

                row = Nothing

            End If

        End If

    End Sub

    ''' <summary>
    ''' Writes one item record and, when extraInfo is non-empty, a second record right after it.
    ''' GenerateDocument trims extraInfo first, so whitespace-only text adds no second record.
    ''' </summary>
    Private Sub WriteItem(ByVal code As String,
                          ByVal description As String,
                          ByVal ncm As String,
                          ByVal unit As String,
                          ByVal purpose As Quadatro.Recursos.Faturamento.TipoItemFinalidade,
                          ByVal classification As String,
                          ByVal origin As Integer,
                          ByVal groupCode As Integer,
                          ByVal rate As Double,
                          ByVal exportCode As String,
                          ByVal extraInfo As String)

        ' Without includeAll, items whose trimmed unit is blank or equals a cached value are
        ' dropped before any record is built.
        If Not includeAll Then

            Dim trimmedUnit As String

            trimmedUnit = Trim(unit)

            If trimmedUnit = StringResources.GetCachedString(1276641373) OrElse trimmedUnit = String.Empty Then Exit Sub

        End If

        Dim row As RecordBuilder

        row = New RecordBuilder

        row.AddField(StringResources.GetCachedString(1275720441))
        row.AddField(LogFileWriter.FormatPaddedText(code, 60, False, False))                    ' Código do item (produto, serviço)
        row.AddField(LogFileWriter.FormatPaddedText(description, 100, False, False))                      ' Descrição
        row.AddField(LogFileWriter.FormatPaddedText(NORRARA.Formatacao.So_Numeros(ncm, False), 14, False, False))                       ' Código NCM
        ' Reserved 60-wide field, always blank.
        row.AddField(LogFileWriter.FormatPaddedText(String.Empty, 60, False, False))
        row.AddField(LogFileWriter.FormatPaddedText(unit, 6, False, False))                           ' Unidade
        ' The purpose enum is written as its integer through ImpZeros with width 2.
        row.AddField(NORRARA.Formatacao.ImpZeros(CStr(CInt(purpose)), 2, False, True, False))                   ' Classificação do item
        Dim suffix As String
        Dim cfop As String
        suffix = String.Empty
        cfop = String.Empty
        ' SplitCodeSuffix returns the code part of the classification and hands the rest back
        ' through suffix. Both parts pass through So_Numeros and are then cut or padded to 8 and
        ' 3.
        cfop = AccountingRules.SplitCodeSuffix(classification, suffix)
        row.AddField(LogFileWriter.FormatPaddedText(NORRARA.Formatacao.So_Numeros(cfop, False), 8, False, False))
        row.AddField(LogFileWriter.FormatPaddedText(NORRARA.Formatacao.So_Numeros(suffix, False), 3, False, False))
        row.AddField(NORRARA.Formatacao.ImpZeros(CStr(origin), 2, False, True, False))                   ' Identificador da origem da mercadoria
        ' A group code of 0 leaves the field empty. Any other code goes through ImpZeros with
        ' width 4, back to Integer, and out through a cached format string. For example, 5 becomes
        ' a 4-wide text, then 5 again, and then is formatted.
        row.AddField(If(groupCode = 0, String.Empty, CInt(NORRARA.Formatacao.ImpZeros(CStr(groupCode), 4, False, True, True)).ToString(StringResources.GetCachedString(1275720067))))
        ' ICMS rate formatted with arguments 6 and 2, the same pair used for every rate field in
        ' this file.
        row.AddField(LogFileWriter.FormatNumber(rate, 6, 2, True))                   ' Aliquota de ICMS
        row.AddField(LogFileWriter.FormatPaddedText(NORRARA.Formatacao.So_Numeros(exportCode, False), 7, False, False))

        writer.WriteLine(row.ToString)
        row = Nothing

        If extraInfo.Length > 0 Then

            row = New RecordBuilder

            row.AddField(StringResources.GetCachedString(1275720076))
            row.AddField(extraInfo)
            writer.WriteLine(row.ToString)
            row = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Writes one unit conversion record. GenerateDocument calls it once per rate of the product
    ''' group whose code matches the item's unit.
    ''' </summary>
    Private Sub WriteConversionFactor(ByVal unit As String,
                                      ByVal factor As Double)

        Dim row As RecordBuilder

        row = New RecordBuilder

        row.AddField(StringResources.GetCachedString(1275720388))
        row.AddField(LogFileWriter.FormatPaddedText(unit, 6, False, False))            ' Código da Unidade
        ' The factor gets arguments 16 and 6, the widest numeric format in the file, to keep
        ' fractional conversion factors.
        row.AddField(LogFileWriter.FormatNumber(factor, 16, 6, True))

        writer.WriteLine(row.ToString)

        row = Nothing

    End Sub

    ''' <summary>
    ''' Writes one CFOP with its description. GenerateDocument keeps a Hashtable of CFOPs already
    ''' written, so each CFOP appears once, with the description of its first entry.
    ''' </summary>
    Private Sub WriteCfopDescription(ByVal cfop As String,
                                     ByVal description As String)

        Dim row As RecordBuilder

        row = New RecordBuilder

        row.AddField(StringResources.GetCachedString(1275720403))
        row.AddField(LogFileWriter.FormatPaddedText(cfop, 10, False, False))
        row.AddField(LogFileWriter.FormatPaddedText(description, 255, False, False))

        writer.WriteLine(row.ToString)

        row = Nothing

    End Sub

    ''' <summary>
    ''' Writes a single balance record for the period. Its total is the sum, over qualifying
    ''' records, of quantity times unit price. Each factor and each product is rounded to 2
    ''' decimals, for example 2.5 × 4.10 gives 10.25.
    ''' </summary>
    Private Sub WriteBalance(ByVal balanceDate As Date,
                             ByVal records() As InvoiceBuilder.InvoiceItemRecord,
                             ByVal positiveOnly As Boolean)

        Dim row As RecordBuilder

        Dim total As Double = 0.0#
        Dim hasAny As Boolean = False

        For Each record As InvoiceBuilder.InvoiceItemRecord In records
            ' With positiveOnly, records whose value is 0 or negative are ignored. Without it,
            ' every record counts.
            If record.Value > 0.0# OrElse Not positiveOnly Then
                hasAny = True

                Dim productCode As String = record.Item.Product.Code
                ' The two cached product codes still mark hasAny but add nothing to the total. If
                ' only such records qualify, the record is written with a zero total.
                Select Case productCode

                    Case StringResources.GetCachedString(1277117186), StringResources.GetCachedString(1277117206)

                    Case Else

                        total += System.Math.Round(System.Math.Round(record.Value, 2) * System.Math.Round(record.Item.Product.UnitPrice, 2), 2)

                End Select

            End If
        Next

        ' When no record qualifies, no balance record is written at all.
        If hasAny Then

            row = New RecordBuilder

            row.AddField(StringResources.GetCachedString(1275720414))
            row.AddField(LogFileWriter.FormatBrazilianDate(CStr(balanceDate), False))                    ' Data da apuração
            row.AddField(LogFileWriter.FormatNumber(total, 15, 2, True))             ' Valor do saldo
            row.AddField(StringResources.GetCachedString(1277098514))

            writer.WriteLine(row.ToString)

            row = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Writes one account-entry record per stock item. Only entry type 0 qualifies, the two cached
    ''' product codes are excluded, and services are excluded. WriteBalance, by contrast, sums every
    ''' type and services too, so the line totals here need not add up to its total.
    ''' </summary>
    Private Sub WriteAccountEntry(ByVal entry As InvoiceBuilder.InvoiceItemRecord,
                                  ByVal positiveOnly As Boolean)

        If entry.EntryType = 0 AndAlso
            Not New String() {StringResources.GetCachedString(1277117186), StringResources.GetCachedString(1277117206)}.Contains(entry.Item.Product.Code) AndAlso
            Not entry.Item.Product.IsService Then

            ' Same value filter as WriteBalance: with positiveOnly, only positive quantities are
            ' written.
            If entry.Value > 0.0# OrElse Not positiveOnly Then

                Dim row As RecordBuilder

                row = New RecordBuilder

                row.AddField(StringResources.GetCachedString(1275720229))
                row.AddField(LogFileWriter.FormatPaddedText(entry.Item.Product.Code, 60, False, False))
                row.AddField(LogFileWriter.FormatPaddedText(entry.Unit, 6, False, False))
                row.AddField(LogFileWriter.FormatNumber(entry.Value, 15, 2, True))
                row.AddField(LogFileWriter.FormatNumber(entry.Item.Product.UnitPrice, 16, 2, True))
                ' The line total rounds quantity and unit price to 2 decimals each before
                ' multiplying, the same way WriteBalance rounds each term.
                row.AddField(LogFileWriter.FormatNumber(System.Math.Round(entry.Value, 2) * System.Math.Round(entry.Item.Product.UnitPrice, 2), 15, 2, True))
                row.AddField(StringResources.GetCachedString(1276648305))
                ' Fixed blank 60-wide field.
                row.AddField(Space(60))
                row.AddField(LogFileWriter.FormatPaddedText(entry.Item.Product.Description, 200, False, False))
                Dim accountCode As String = String.Empty
                ' The handler may fill accountCode. A blank answer falls back to defaultAccount
                ' and then to a cached code, so this record never carries a blank account, unlike
                ' WriteDocumentItem.
                RaiseEvent ProductCodeResolver(entry.Item.Product.Code, accountCode)
                If Trim(accountCode) = String.Empty Then
                    accountCode = defaultAccount
                    If Trim(accountCode) = String.Empty Then accountCode = StringResources.GetCachedString(1276648305)
                End If
                row.AddField(LogFileWriter.FormatPaddedText(accountCode, 60, False, False))
                ' Trailing amount field, always zero.
                row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
                writer.WriteLine(row.ToString)

                row = Nothing

            End If

        End If

    End Sub

    ''' <summary>
    ''' Writes four inventory-opening records. They are a period record, a record of fourteen zero
    ''' amounts, a record with the upper-cased company UF and the period, and a record with a cached
    ''' code followed by thirteen zero amounts. No amount is computed from data.
    ''' </summary>
    Private Sub WriteInventoryOpening(ByVal data As InvoiceBuilder.InvoiceData)

        Dim row As RecordBuilder

        row = New RecordBuilder

        row.AddField(StringResources.GetCachedString(1275720091))
        row.AddField(LogFileWriter.FormatBrazilianDate(CStr(data.PeriodStart), False))                       ' DATA INICIAL
        row.AddField(LogFileWriter.FormatBrazilianDate(CStr(data.PeriodEnd), False))                       ' DATA FINAL

        writer.WriteLine(row.ToString)

        row = Nothing

        row = New RecordBuilder

        row.AddField(StringResources.GetCachedString(1275720166))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))

        writer.WriteLine(row.ToString)

        row = Nothing

        row = New RecordBuilder

        row.AddField(StringResources.GetCachedString(1275720173))
        ' The UF is upper-cased before padding to 2, so a lower-case UF in the data still comes
        ' out in capitals.
        row.AddField(LogFileWriter.FormatPaddedText(UCase(data.Header.Address.Uf), 2, False, False))
        row.AddField(LogFileWriter.FormatBrazilianDate(CStr(data.PeriodStart), False))                       ' DATA
        row.AddField(LogFileWriter.FormatBrazilianDate(CStr(data.PeriodEnd), False))                       ' DATA

        writer.WriteLine(row.ToString)

        row = Nothing

        row = New RecordBuilder

        row.AddField(StringResources.GetCachedString(1275720184))
        row.AddField(StringResources.GetCachedString(1276648305))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))

        writer.WriteLine(row.ToString)

        row = Nothing

    End Sub

    ''' <summary>
    ''' Writes the closing pair: a period record with a cached second field, then a record of seven
    ''' zero amounts.
    ''' </summary>
    Private Sub WriteInventoryClosing(ByVal data As InvoiceBuilder.InvoiceData)

        Dim row As RecordBuilder

        row = New RecordBuilder

        row.AddField(StringResources.GetCachedString(1275720135))
        row.AddField(StringResources.GetCachedString(1276651315))
        row.AddField(LogFileWriter.FormatBrazilianDate(CStr(data.PeriodStart), False))                       ' DATA INICIAL
        row.AddField(LogFileWriter.FormatBrazilianDate(CStr(data.PeriodEnd), False))                       ' DATA FINAL

        writer.WriteLine(row.ToString)

        row = Nothing

        row = New RecordBuilder

        row.AddField(StringResources.GetCachedString(1275720146))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))

        writer.WriteLine(row.ToString)

        row = Nothing

    End Sub

    ''' <summary>
    ''' Writes one entry record per qualifying item record, all dated with entryDate, which
    ''' GenerateDocument passes as the period end. positiveOnly filters zero and negative values the
    ''' same way as the balance.
    ''' </summary>
    Private Sub WriteEntries(ByVal entryDate As Date,
                             ByVal records() As InvoiceBuilder.InvoiceItemRecord,
                             ByVal positiveOnly As Boolean)
        For Each record As InvoiceBuilder.InvoiceItemRecord In records

            If record.Value > 0.0# OrElse Not positiveOnly Then

                Dim row As RecordBuilder

                row = New RecordBuilder

                row.AddField(StringResources.GetCachedString(1275720153))        ' Código do REGISTRO
                row.AddField(LogFileWriter.FormatBrazilianDate(CStr(entryDate), False))               ' DATA DO lançamento
                row.AddField(LogFileWriter.FormatPaddedText(record.EntryNumber, 60, False, False))             ' NÚMERO DO lançamento
                row.AddField(LogFileWriter.FormatNumber(record.Value, 15, 2, True))    ' VALOR
                ' The entry type enum goes out as its integer value.
                row.AddField(CStr(CInt(record.EntryType)))                                      ' INDICADOR DE TIPO DE LANÇAMENTO
                ' The sequence field is filled only for sequences above 0, as a cached prefix plus
                ' the number. For example, sequence 3 gives the prefix followed by "3", and 0
                ' gives an empty field.
                row.AddField(If(record.Sequence > 0, StringResources.GetCachedString(1276648305) & CStr(record.Sequence), String.Empty))                 ' NÚMERO DE SEQUÊNCIA DO LANÇAMENTO.
                writer.WriteLine(row.ToString)

                row = Nothing

            End If
        Next

    End Sub

    ''' <summary>
    ''' Writes a record of twelve indicator fields, each one of two cached values chosen by its
    ''' flag. GenerateDocument calls it with every flag False.
    ''' </summary>
    Private Sub WriteFlags(ByVal flag1 As Boolean,
                           ByVal flag2 As Boolean,
                           ByVal flag3 As Boolean,
                           ByVal flag4 As Boolean,
                           ByVal flag5 As Boolean,
                           ByVal flag6 As Boolean,
                           ByVal flag7 As Boolean,
                           ByVal flag8 As Boolean,
                           ByVal flag9 As Boolean,
                           ByVal flag10 As Boolean,
                           ByVal flag11 As Boolean,
                           ByVal flag12 As Boolean)

        Dim row As RecordBuilder

        row = New RecordBuilder
        row.AddField(StringResources.GetCachedString(1275719972))   ' Código do registro
        row.AddField(If(flag1, StringResources.GetCachedString(1277018737), StringResources.GetCachedString(1276989734)))
        row.AddField(If(flag2, StringResources.GetCachedString(1277018737), StringResources.GetCachedString(1276989734)))
        row.AddField(If(flag3, StringResources.GetCachedString(1277018737), StringResources.GetCachedString(1276989734)))
        row.AddField(If(flag4, StringResources.GetCachedString(1277018737), StringResources.GetCachedString(1276989734)))
        row.AddField(If(flag5, StringResources.GetCachedString(1277018737), StringResources.GetCachedString(1276989734)))
        row.AddField(If(flag6, StringResources.GetCachedString(1277018737), StringResources.GetCachedString(1276989734)))
        row.AddField(If(flag7, StringResources.GetCachedString(1277018737), StringResources.GetCachedString(1276989734)))
        row.AddField(If(flag8, StringResources.GetCachedString(1277018737), StringResources.GetCachedString(1276989734)))
        row.AddField(If(flag9, StringResources.GetCachedString(1277018737), StringResources.GetCachedString(1276989734)))
        row.AddField(If(flag10, StringResources.GetCachedString(1277018737), StringResources.GetCachedString(1276989734)))
        row.AddField(If(flag11, StringResources.GetCachedString(1277018737), StringResources.GetCachedString(1276989734)))
        row.AddField(If(flag12, StringResources.GetCachedString(1277018737), StringResources.GetCachedString(1276989734)))
        writer.WriteLine(row.ToString)

        row = Nothing

    End Sub

    ''' <summary>
    ''' Writes the batches whose Responsible is ItemKind.Principal. WriteOtherBatches takes every
    ''' other batch, so between the two each batch is written exactly once. Each report produces a
    ''' header record followed by one record per shipping rate.
    ''' </summary>
    Private Sub WriteOwnerBatches(ByVal batches() As InvoiceBatch)

        If Not batches Is Nothing AndAlso batches.Length > 0 Then

            Dim rateRow As RecordBuilder

            For Each batch As InvoiceBatch In batches
                If batch.Responsible = ItemKind.Principal Then
                    For Each report As ReportData In batch.Items
                        Dim row As RecordBuilder

                        row = New RecordBuilder

                        row.AddField(StringResources.GetCachedString(1275719987))                              ' Indicador de tipo de registro
                        row.AddField(LogFileWriter.FormatBrazilianDate(CStr(batch.StartDate), False))
                        ' The end date is formatted with True as the second argument, where the
                        ' start date uses False.
                        row.AddField(LogFileWriter.FormatBrazilianDate(CStr(batch.EndDate), True))
                        row.AddField(CStr(batch.BatchNumber))
                        row.AddField(LogFileWriter.FormatPaddedText(report.Title, 60, False, False))
                        ' When the batch end date is not later than the fixed cutoff in the code,
                        ' the amount field is left empty instead of formatted.
                        If batch.EndDate <= #1/1/1753# Then
                            row.AddField(String.Empty)
                        Else
                            row.AddField(LogFileWriter.FormatNumber(report.Amount, 15, 3, True))
                        End If
                        writer.WriteLine(row.ToString)
                        row = Nothing

                        ' Rate records follow their report's header record immediately, so their
                        ' position in the file ties each rate to its report.
                        For Each rate As ShippingRate In report.Entries

                            rateRow = New RecordBuilder

                            rateRow.AddField(StringResources.GetCachedString(1275719998))
                            rateRow.AddField(LogFileWriter.FormatPaddedText(rate.Carrier, 60, False, False))
                            rateRow.AddField(LogFileWriter.FormatNumber(rate.Cost, 15, 3, True))
                            writer.WriteLine(rateRow.ToString)

                            rateRow = Nothing

                        Next rate

                    Next report
                End If
            Next batch

        End If

    End Sub

    ''' <summary>
    ''' Counterpart of WriteOwnerBatches for batches whose Responsible is not Principal. It writes
    ''' the same header layout under a different record code, followed by price rows that
    ''' FlattenRows yields for each report.
    ''' </summary>
    Private Sub WriteOtherBatches(ByVal batches() As InvoiceBatch)

        If Not batches Is Nothing AndAlso batches.Length > 0 Then

            Dim row As RecordBuilder
            Dim priceRow As RecordBuilder
            For Each batch As InvoiceBatch In batches

                If batch.Responsible <> ItemKind.Principal Then
                    For Each report As ReportData In batch.Items
                        row = New RecordBuilder

                        row.AddField(StringResources.GetCachedString(1275719941))                              ' Indicador de tipo de registro
                        row.AddField(LogFileWriter.FormatBrazilianDate(CStr(batch.StartDate), False))
                        row.AddField(LogFileWriter.FormatBrazilianDate(CStr(batch.EndDate), True))
                        row.AddField(CStr(batch.BatchNumber))
                        row.AddField(LogFileWriter.FormatPaddedText(report.Title, 60, False, False))
                        If batch.EndDate <= #1/1/1753# Then
                            row.AddField(String.Empty)
                        Else
                            row.AddField(LogFileWriter.FormatNumber(report.Amount, 15, 3, True))
                        End If
                        writer.WriteLine(row.ToString)
                        row = Nothing

                        For Each snapshot As PriceSnapshot In report.FlattenRows()

                            priceRow = New RecordBuilder
                            priceRow.AddField(StringResources.GetCachedString(1275719952))
                            priceRow.AddField(LogFileWriter.FormatBrazilianDate(CStr(snapshot.Timestamp), False))
                            priceRow.AddField(LogFileWriter.FormatPaddedText(snapshot.Symbol, 60, False, False))
                            priceRow.AddField(LogFileWriter.FormatNumber(snapshot.Price, 15, 3, True))
                            ' Each price row ends with an empty field.
                            priceRow.AddField(String.Empty)

                            writer.WriteLine(priceRow.ToString)
                            priceRow = Nothing
                        Next snapshot
                    Next report
                End If

            Next batch

        End If

    End Sub

    ''' <summary>
    ''' Writes each monthly statement record followed by its line records. Amounts here use
    ''' arguments 15 and 6, so they keep six decimals where the batch amounts keep three. A Nothing
    ''' or empty array writes nothing.
    ''' </summary>
    Private Sub WriteStatements(ByVal statements() As MonthlyStatement)

        If Not statements Is Nothing AndAlso statements.Length > 0 Then
            For Each statement As MonthlyStatement In statements
                Dim row As RecordBuilder

                row = New RecordBuilder

                row.AddField(StringResources.GetCachedString(1275719967))

                row.AddField(LogFileWriter.FormatBrazilianDate(CStr(statement.Date), False))
                row.AddField(LogFileWriter.FormatPaddedText(statement.Title, 60, False, False))
                row.AddField(LogFileWriter.FormatNumber(statement.Total, 15, 6, True))

                writer.WriteLine(row.ToString)

                row = Nothing

                Dim lineRow As RecordBuilder

                For Each statementLine As StatementLine In statement.Items

                    lineRow = New RecordBuilder

                    lineRow.AddField(StringResources.GetCachedString(1275720042))
                    lineRow.AddField(LogFileWriter.FormatBrazilianDate(CStr(statementLine.Date), False))
                    lineRow.AddField(LogFileWriter.FormatPaddedText(statementLine.Description, 60, False, False))
                    lineRow.AddField(LogFileWriter.FormatNumber(statementLine.Value, 15, 6, True))
                    lineRow.AddField(String.Empty)

                    writer.WriteLine(lineRow.ToString)

                    lineRow = Nothing

                Next statementLine
            Next statement

        End If

    End Sub

    ''' <summary>
    ''' Writes the main record for the special-model documents that WriteSpecialDocumentBlock
    ''' handles. Status, freight indicator and totals are derived much as in WriteDocument. The
    ''' account comes from CfopResolver, and there are extra city-code fields at the end.
    ''' </summary>
    Private Sub WriteSpecialDocument(ByVal isInput As Boolean,
                                     ByVal modelCode As String,
                                     ByVal line As InvoiceBuilder.InvoiceLine,
                                     ByRef observations() As String,
                                     ByRef complements() As String)

        Dim row As RecordBuilder

        row = New RecordBuilder

        Dim status As String
        Dim index As Integer
        Dim accountCode As String

        ' The Authorized flag and any flag not listed map to the same cached status, so an unknown
        ' protocol flag is reported as if authorized.
        Select Case line.Record.Header.Protocol.Flag

            Case FiscalTextWriter.ProtocolFlag.Authorized

                status = StringResources.GetCachedString(1276676991)

            Case FiscalTextWriter.ProtocolFlag.Cancelled

                status = StringResources.GetCachedString(1277098563)

            Case FiscalTextWriter.ProtocolFlag.Denied

                status = StringResources.GetCachedString(1275688796)

            Case Else

                status = StringResources.GetCachedString(1276676991)

        End Select

        ' An authorized-like status changes to another cached status when the operation is
        ' Complementary or Adjustment. Cancelled and denied statuses are kept whatever the
        ' operation.
        If status = StringResources.GetCachedString(1276676991) Then

            Select Case line.Record.Header.Operation

                Case FiscalTextWriter.OperationKind.Complementary, FiscalTextWriter.OperationKind.Adjustment

                    status = StringResources.GetCachedString(1275691935)

            End Select

        End If

        row.AddField(StringResources.GetCachedString(1275720240))
        ' The only caller passes isInput True, so this field is always "0" here.
        row.AddField(CStr(If(isInput, 0, 1)))
        row.AddField(StringResources.GetCachedString(1276651315))
        ' Participant key with the same prefix WriteParticipant gives non-suppliers, so the record
        ' refers to a participant record written earlier.
        row.AddField(LogFileWriter.FormatPaddedText(StringResources.GetCachedString(1276648305) & CStr(line.Record.Sender.Code), 60, False, False))
        row.AddField(LogFileWriter.FormatPaddedText(modelCode, 2, True, False))
        row.AddField(NORRARA.Formatacao.ImpZeros(status, 2, False, True, False))
        ' The series is padded to 4 here, where WriteDocument uses 3.
        row.AddField(LogFileWriter.FormatPaddedText(line.Record.Header.Series, 4, False, False))
        row.AddField(String.Empty)
        row.AddField(CStr(line.Record.Header.Number))
        row.AddField(LogFileWriter.FormatPaddedText(line.Record.Header.Protocol.AccessKey, 44, False, False))
        row.AddField(LogFileWriter.FormatBrazilianDate(CStr(line.Record.Header.IssueDate), False))
        ' An entry date later than the fixed cutoff is used. Otherwise the issue date fills both
        ' date fields.
        If line.Record.Header.EntryDate > #1/1/1753# Then
            row.AddField(LogFileWriter.FormatBrazilianDate(CStr(line.Record.Header.EntryDate), False))
        Else
            row.AddField(LogFileWriter.FormatBrazilianDate(CStr(line.Record.Header.IssueDate), False))
        End If
        row.AddField(CStr(CInt(line.Record.Header.Operation)))
        row.AddField(LogFileWriter.FormatPaddedText(String.Empty, 44, False, False))
        row.AddField(LogFileWriter.FormatNumber(line.Record.Totals.PaidTotal, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(line.Record.Totals.InsuranceTotal, 15, 2, True))
        ' The nested conversions turn the comparison's Boolean into text and back, so the middle
        ' test is just whether Document equals the cached string. Any one of the three conditions
        ' writes the no-freight value.
        If Trim(line.Record.TransportInfo.Plate) = String.Empty OrElse
            CBool(UCase(Trim(CStr(line.Record.TransportInfo.Document = StringResources.GetCachedString(1277151961))))) OrElse
            line.Record.TransportInfo.Modality = FiscalTextWriter.ModalityKind.NoFreight Then
            row.AddField(StringResources.GetCachedString(1276963011))
        ElseIf line.Record.Header.IsOwnIssue Then
            row.AddField(If(line.Record.TransportInfo.Modality = FiscalTextWriter.ModalityKind.Receiver, StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276648305)))
        Else
            row.AddField(If(line.Record.TransportInfo.Modality = FiscalTextWriter.ModalityKind.Receiver, StringResources.GetCachedString(1276648305), StringResources.GetCachedString(1276651315)))
        End If
        ' Adds the service value to ChangeTotal. WriteDocument writes ChangeTotal alone.
        row.AddField(LogFileWriter.FormatNumber(line.Record.Totals.ChangeTotal + line.Record.Totals.Services.ServiceValue, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(line.Record.Totals.Summary.IcmsBase, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(line.Record.Totals.Summary.IcmsValue, 15, 2, True))
        ' Other values are paid total minus ICMS base and are not clamped. For example, 100 paid
        ' with a base of 120 writes -20, while WriteCfopTotal clamps the same case to 0.
        row.AddField(LogFileWriter.FormatNumber(line.Record.Totals.PaidTotal - line.Record.Totals.Summary.IcmsBase, 15, 2, True))

        ' A complement not found (-1) becomes 0, the slot GenerateDocument writes with force.
        index = LogFileWriter.FindIndex(line.Record.Header.Protocol.Complement, complements)
        If index = -1 Then
            index = 0
        End If
        row.AddField(LogFileWriter.FormatPaddedText(CStr(index), 6, False, False))

        accountCode = String.Empty
        ' The document's CFOP and sender identify it to the handler. A blank answer falls back to
        ' defaultAccount only, which may itself be blank.
        RaiseEvent CfopResolver(line.Record.Header.Series, line.Record.Header.Number, line.Record.Sender.Code, False, line.Record.Header.CFOP, True, accountCode)
        If Trim(accountCode) = String.Empty Then
            accountCode = defaultAccount
        End If
        row.AddField(LogFileWriter.FormatPaddedText(accountCode, 10, False, False))

        ' Without a pickup name, the receiver and sender city codes are written. With one, the
        ' pickup and delivery city codes take their place.
        If Trim(line.Record.Extras.Pickup.Name) = String.Empty Then
            row.AddField(CStr(line.Record.Receiver.Address.CityCode))
            row.AddField(CStr(line.Record.Sender.Address.CityCode))
        Else
            row.AddField(CStr(line.Record.Extras.Pickup.Address.CityCode))
            row.AddField(CStr(line.Record.Extras.Delivery.Address.CityCode))
        End If

        writer.WriteLine(row.ToString)

        row = Nothing

    End Sub

    Private Sub WriteDocumentDetails(ByVal document As FiscalTextWriter.Document)

    End Sub

    Private Sub WriteSummaryDetails(ByVal summary As InvoiceBuilder.TaxSummary,
                                    ByVal index As Integer)

    End Sub

    Private Sub WriteDocumentReferences(ByVal document As FiscalTextWriter.Document)

    End Sub

    Private Sub WriteDocumentPayments(ByVal document As FiscalTextWriter.Document)

    End Sub

    Private Sub WriteDocumentTaxes(ByVal document As FiscalTextWriter.Document)

    End Sub

    Private Sub WriteSpecialItem(ByVal index As Integer,
                                 ByVal item As FiscalTextWriter.ItemEntry)

    End Sub

    ''' <summary>
    ''' Writes one CFOP/CST/rate total of a special document. Its fields are those of WriteCfopTotal
    ''' minus the ST and IPI values, and its other-values field is not clamped at zero.
    ''' </summary>
    Private Sub WriteSpecialCfopTotal(ByVal series As String,
                                      ByVal number As Integer,
                                      ByVal participantCode As Integer,
                                      ByVal isFirst As Boolean,
                                      ByVal cst As String,
                                      ByVal cfop As String,
                                      ByVal percent As Double,
                                      ByVal total As Double,
                                      ByVal icmsBase As Double,
                                      ByVal icmsValue As Double,
                                      ByVal note As String)

        Dim row As RecordBuilder

        row = New RecordBuilder

        row.AddField(StringResources.GetCachedString(1275720310))
        row.AddField(LogFileWriter.FormatPaddedText(cst, 3, True, False))
        row.AddField(LogFileWriter.FormatPaddedText(cfop, 10, False, False))
        row.AddField(LogFileWriter.FormatNumber(percent, 6, 2, True))
        row.AddField(LogFileWriter.FormatNumber(total, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(icmsBase, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(icmsValue, 15, 2, True))
        ' Total minus ICMS base can go negative here. For example, total 50 with base 60 writes
        ' -10.
        row.AddField(LogFileWriter.FormatNumber(total - icmsBase, 15, 2, True))
        row.AddField(LogFileWriter.FormatPaddedText(note, 6, False, False))

        writer.WriteLine(row.ToString)

        row = Nothing

    End Sub

    ''' <summary>
    ''' Writes the full block for one special-model document: the main record, then per-CFOP totals.
    ''' line is ByRef, but nothing in this method assigns to it.
    ''' </summary>
    Private Sub WriteSpecialDocumentBlock(ByRef line As InvoiceBuilder.InvoiceLine,
                                          ByVal modelCode As String,
                                          ByRef observations() As String,
                                          ByRef complements() As String)

        ' The double negation reduces to IsModel57() Or model 57 Or model 7. Together with the
        ' series test, this means only those models are written and the cached series is skipped.
        ' GenerateDocument already selects these models before calling, so in practice the series
        ' test decides.
        If UCase(Trim(line.Record.Header.Series)) <> StringResources.GetCachedString(1276842564) AndAlso
            Not (Not line.Record.IsModel57() And Not (line.Record.Header.Model = 57 Or line.Record.Header.Model = 7)) Then

            WriteSpecialDocument(True, modelCode, line, observations, complements)

            ' Entries are visited by zero-based index in stored order.
            For index As Integer = 0 To line.Record.Entries.Count - 1

                WriteSpecialItem(index, line.Record.Entries(index))

            Next index

            WriteDocumentPayments(line.Record)

            WriteDocumentTaxes(line.Record)

            WriteDocumentDetails(line.Record)

            If Not (line.Summaries Is Nothing) Then
                For Each summary As InvoiceBuilder.TaxSummary In line.Summaries
                    WriteSummaryDetails(summary, 0)
                Next
            End If

            WriteDocumentReferences(line.Record)

            Dim isFirst As Boolean

            isFirst = True

            ' BuildCfopTotals yields one entry per CFOP/CST/rate combination. BuildLineTotal then
            ' recomputes the totals of that combination, and those recomputed values, not the
            ' grouping entry's, are written.
            For Each cfopTotal As InvoiceBuilder.CfopTotal In line.BuildCfopTotals(False)
                Dim lineTotal As InvoiceBuilder.CfopTotal

                lineTotal = line.BuildLineTotal(cfopTotal.CFOP, cfopTotal.Cst, cfopTotal.Percent, False)

                WriteSpecialCfopTotal(line.Record.Header.Series, line.Record.Header.Number, line.Record.Sender.Code, isFirst, lineTotal.Cst, lineTotal.CFOP, lineTotal.Percent, lineTotal.Totals.PaidTotal,
                    lineTotal.Totals.Summary.IcmsBase, lineTotal.Totals.Summary.IcmsValue, String.Empty)

                isFirst = False

                lineTotal = Nothing

            Next cfopTotal

        End If
    End Sub

    ''' <summary>
    ''' Writes the main record of an ordinary document, plus its FCP and observation-link records.
    ''' Through ByRef isSpecial it tells WriteDocumentBlock whether the status is one of the four
    ''' that get a shortened record, so the caller can skip the rest of the block.
    ''' </summary>
    Private Sub WriteDocument(ByVal isOutput As Boolean,
                              ByVal isOwnIssue As Boolean,
                              ByVal modelCode As String,
                              ByVal line As InvoiceBuilder.InvoiceLine,
                              ByRef observations() As String,
                              ByRef complements() As String,
                              ByRef isSpecial As Boolean)

        Dim row As RecordBuilder

        row = New RecordBuilder

        ' Input documents are always marked own-issue in this record. isOwnIssue is ByVal, so the
        ' caller's value is unchanged.
        If Not isOutput Then
            isOwnIssue = True
        End If

        Dim status As String

        ' Same status mapping as WriteSpecialDocument: Authorized and any unlisted flag share one
        ' cached status.
        Select Case line.Record.Header.Protocol.Flag

            Case FiscalTextWriter.ProtocolFlag.Authorized

                status = StringResources.GetCachedString(1276676991)

            Case FiscalTextWriter.ProtocolFlag.Cancelled

                status = StringResources.GetCachedString(1277098563)

            Case FiscalTextWriter.ProtocolFlag.Denied

                status = StringResources.GetCachedString(1275688796)

            Case Else

                status = StringResources.GetCachedString(1276676991)

        End Select

        Dim fcpRow As RecordBuilder
        Dim observationRow As RecordBuilder
        Dim complementIndex As Integer
        Dim installmentCount As Short

        ' The authorized-like status changes when the operation is Complementary or Adjustment.
        ' This changed value is not among the four tested for isSpecial below.
        If status = StringResources.GetCachedString(1276676991) Then

            Select Case line.Record.Header.Operation

                Case FiscalTextWriter.OperationKind.Complementary, FiscalTextWriter.OperationKind.Adjustment

                    status = StringResources.GetCachedString(1275691935)

            End Select

        End If

        row.AddField(StringResources.GetCachedString(1275720317))
        row.AddField(CStr(If(isOwnIssue, 0, 1)))
        row.AddField(CStr(If(isOutput, 0, 1)))

        ' Any of four cached statuses marks the document special. isSpecial is only ever set to
        ' True here, so a caller must pass False, as WriteDocumentBlock does.
        If status = StringResources.GetCachedString(1277098563) OrElse status = StringResources.GetCachedString(1275688769) OrElse status = StringResources.GetCachedString(1275688796) OrElse status = StringResources.GetCachedString(1275688782) Then
            isSpecial = True
        End If

        ' Special documents carry no participant. Outputs name the receiver and inputs the sender,
        ' both with the non-supplier prefix used by WriteParticipant.
        If isSpecial Then
            row.AddField(String.Empty)
        ElseIf isOutput Then
            row.AddField(LogFileWriter.FormatPaddedText(StringResources.GetCachedString(1276648305) & CStr(line.Record.Receiver.Code), 60, False, False))
        Else
            row.AddField(LogFileWriter.FormatPaddedText(StringResources.GetCachedString(1276648305) & CStr(line.Record.Sender.Code), 60, False, False))
        End If

        row.AddField(LogFileWriter.FormatPaddedText(modelCode, 2, False, False))

        row.AddField(NORRARA.Formatacao.ImpZeros(status, 2, False, True, False))
        ' The series is padded to 3 here, where WriteSpecialDocument uses 4.
        row.AddField(LogFileWriter.FormatPaddedText(line.Record.Header.Series, 3, False, False))                ' Série
        row.AddField(CStr(line.Record.Header.Number))                    ' Número do documento fiscal

        ' The access key is trimmed, not padded, so its length follows the data.
        row.AddField(Trim(line.Record.Header.Protocol.AccessKey))

        If isSpecial Then
            ' The full record has exactly twenty fields after the access key, dates through
            ' COFINS, so twenty empty fields keep the shortened record at the same field count.
            For fieldIndex As Integer = 1 To 20
                row.AddField(String.Empty)
            Next
            writer.WriteLine(row.ToString)
            row = Nothing
            ' Leaving here skips the FCP and observation records too. For special documents the
            ' caller also skips every other record of the block.
            Exit Sub
        End If

        row.AddField(LogFileWriter.FormatBrazilianDate(CStr(line.Record.Header.IssueDate), False))
        If line.Record.Header.EntryDate > #1/1/1753# Then
            row.AddField(LogFileWriter.FormatBrazilianDate(CStr(line.Record.Header.EntryDate), False))
        Else
            row.AddField(LogFileWriter.FormatBrazilianDate(CStr(line.Record.Header.IssueDate), False))
        End If

        row.AddField(LogFileWriter.FormatNumber(line.Record.Totals.PaidTotal, 15, 2, True))          ' Valor total
        installmentCount = line.Record.PaymentSummary.InstallmentCount
        ' More than one installment writes one cached value. A single installment writes a second
        ' value if it is cash and the first one if not. Zero or a negative count writes a third
        ' value. For example, 3 installments give the first value, and 1 cash installment gives
        ' the second.
        Select Case installmentCount

            Case Is > 1

                row.AddField(StringResources.GetCachedString(1276651315))

            Case 1

                If line.Record.PaymentSummary.Installments(0).IsCash Then
                    row.AddField(StringResources.GetCachedString(1276648305))
                Else
                    row.AddField(StringResources.GetCachedString(1276651315))
                End If

            Case Else
                row.AddField(StringResources.GetCachedString(1276649934))
        End Select
        row.AddField(LogFileWriter.FormatNumber(line.Record.Totals.InsuranceTotal, 15, 2, True))
        ' Fixed zero amount between insurance and ChangeTotal.
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(line.Record.Totals.ChangeTotal, 15, 2, True))
        ' Same no-freight test as WriteSpecialDocument. Otherwise the modality's integer value is
        ' written directly, with no own-issue swap.
        If Trim(line.Record.TransportInfo.Plate) = String.Empty OrElse
            CBool(UCase(Trim(CStr(line.Record.TransportInfo.Document = StringResources.GetCachedString(1277151961))))) OrElse
            line.Record.TransportInfo.Modality = FiscalTextWriter.ModalityKind.NoFreight Then
            row.AddField(StringResources.GetCachedString(1276963011))
        Else
            row.AddField(CStr(CInt(line.Record.TransportInfo.Modality)))
        End If
        row.AddField(LogFileWriter.FormatNumber(line.Record.Totals.DiscountTotal, 15, 2, True))

        row.AddField(LogFileWriter.FormatNumber(line.Record.Totals.FreightTotal, 15, 2, True))

        row.AddField(LogFileWriter.FormatNumber(line.Record.Totals.OtherTotal, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(line.Record.Totals.Summary.IcmsBase, 15, 2, True))

        row.AddField(LogFileWriter.FormatNumber(line.Record.Totals.Summary.IcmsValue, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(line.Record.Totals.Summary.StBase, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(line.Record.Totals.Summary.StValue, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(line.Record.Totals.Reform.IpiValue, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(line.Record.Totals.ProductTotal, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(line.Record.Totals.ServiceTotal, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(line.Record.Totals.Amounts.PisValue, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(line.Record.Totals.Amounts.CofinsValue, 15, 2, True))

        writer.WriteLine(row.ToString)

        row = Nothing

        ' The FCP record is written only when at least one of the three FCP amounts is positive.
        ' All-zero or negative amounts write nothing.
        If line.Record.Totals.Summary.FcpValue > 0.0# OrElse line.Record.Totals.Summary.FcpDestination > 0.0# OrElse line.Record.Totals.Summary.FcpOrigin > 0.0# Then

            fcpRow = New RecordBuilder

            fcpRow.AddField(StringResources.GetCachedString(1275720049))
            fcpRow.AddField(LogFileWriter.FormatNumber(line.Record.Totals.Summary.FcpValue, 15, 2, True))
            fcpRow.AddField(LogFileWriter.FormatNumber(line.Record.Totals.Summary.FcpDestination, 15, 2, True))
            fcpRow.AddField(LogFileWriter.FormatNumber(line.Record.Totals.Summary.FcpOrigin, 15, 2, True))
            writer.WriteLine(fcpRow.ToString)

            fcpRow = Nothing

        End If

        ' FindIndex looks the document's complement text up in the complements array shared with
        ' GenerateDocument. A negative result is written as 0.
        complementIndex = LogFileWriter.FindIndex(line.Record.Header.Protocol.Complement, complements)

        ' Every non-special document gets this observation-link record, whatever the complement
        ' lookup returns.
        observationRow = New RecordBuilder

        observationRow.AddField(StringResources.GetCachedString(1275720264))
        observationRow.AddField(LogFileWriter.FormatPaddedText(CStr(If(complementIndex < 0, 0, complementIndex)), 6, False, False))
        observationRow.AddField(LogFileWriter.FormatPaddedText(String.Empty, 255, False, False))           ' Observação.
        writer.WriteLine(observationRow.ToString)

        observationRow = Nothing

    End Sub

    ''' <summary>
    ''' Writes one referenced-document record from a tax summary. Nothing is written when skip is
    ''' True.
    ''' </summary>
    Private Sub WriteReference(ByVal summary As InvoiceBuilder.TaxSummary,
                               ByVal skip As Boolean)

        If Not skip Then

            Dim row As RecordBuilder

            row = New RecordBuilder

            row.AddField(StringResources.GetCachedString(1275720279))
            Dim number As String
            Dim ufCode As String
            Dim model As Integer
            Dim document As String = Trim(summary.Document)
            model = summary.Model
            number = summary.Number
            ufCode = String.Empty
            ' When there is a number but no usable document or model, a BoletoBarcode reads the
            ' number with ParseSlip. The integer from GetBarcodeType is then used as the UF-code
            ' field.
            If number.Length > 0 Then
                If document.Length <= 0 OrElse model <= 0 Then
                    Dim barcode As New BoletoBarcode
                    barcode.ParseSlip(number, document, model)
                    ufCode = CStr(CInt(barcode.GetBarcodeType(number)))
                End If
            End If
            ' Otherwise the summary's UF is used, unless Val gives 0. That happens for an empty,
            ' zero or letter-initial value, which then gets a cached default. For example, "35" is
            ' kept and "" gets the default.
            If ufCode.Length <= 0 Then
                ufCode = If(Val(summary.Uf) = 0.0#, StringResources.GetCachedString(1277098514), summary.Uf)
            End If

            ' 0 when the summary is not own-issue or is cancelled, otherwise 1.
            row.AddField(CStr(If(Not summary.IsOwnIssue OrElse summary.IsCancelled, 0, 1)))
            row.AddField(CStr(If(summary.IsOwnIssue, 0, 1)))
            ' Participant key only for positive codes. Zero or a negative code writes a blank
            ' 60-wide field.
            row.AddField(LogFileWriter.FormatPaddedText(If(summary.ParticipantCode > 0, StringResources.GetCachedString(1276648305) & CStr(summary.ParticipantCode), String.Empty), 60, False, False))
            row.AddField(LogFileWriter.FormatPaddedText(ufCode, 2, False, False))
            ' The untrimmed summary.Document is padded here; the trimmed copy is used only for the
            ' barcode decision above.
            row.AddField(LogFileWriter.FormatPaddedText(summary.Document, 4, False, False))
            row.AddField(StringResources.GetCachedString(1276378671))
            row.AddField(CStr(model))           ' modelo do documento fiscal
            row.AddField(LogFileWriter.FormatBrazilianDate(CStr(summary.IssueDate), False))
            ' The number is written as given, with no padding.
            row.AddField(number)                                               ' número do documento

            writer.WriteLine(row.ToString)

            row = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Writes sender and receiver identity for output documents whose upper-cased model code is one
    ''' of three cached values. Inputs and other models write nothing.
    ''' </summary>
    Private Sub WriteThirdParty(ByVal document As FiscalTextWriter.Document,
                                ByVal isOutput As Boolean,
                                ByVal modelCode As String)

        If isOutput Then

            Select Case UCase(modelCode)

                Case StringResources.GetCachedString(1277098514), StringResources.GetCachedString(1275720060), StringResources.GetCachedString(1275688796)

                    Dim row As RecordBuilder

                    row = New RecordBuilder

                    row.AddField(StringResources.GetCachedString(1275720610))
                    row.AddField(StringResources.GetCachedString(1276648305))
                    ' A person's document goes into the 11-wide CPF slot and leaves the 14-wide
                    ' CNPJ slot empty. A company's goes the other way. The same rule applies to
                    ' the receiver below.
                    row.AddField(LogFileWriter.FormatPaddedText(If(document.Sender.IsPerson, String.Empty, NORRARA.Formatacao.So_Numeros(document.Sender.Document, False)), 14, False, False)) ' CNPJ
                    row.AddField(LogFileWriter.FormatPaddedText(document.Sender.StateRegistration, 14, False, False))
                    row.AddField(LogFileWriter.FormatPaddedText(If(document.Sender.IsPerson, NORRARA.Formatacao.So_Numeros(document.Sender.Document, False), String.Empty), 11, False, False))   ' CPF
                    row.AddField(CStr(document.Sender.Address.CityCode))
                    row.AddField(LogFileWriter.FormatPaddedText(If(document.Receiver.IsPerson, String.Empty, NORRARA.Formatacao.So_Numeros(document.Receiver.Document, False)), 14, False, False)) ' CNPJ
                    row.AddField(LogFileWriter.FormatPaddedText(document.Receiver.StateRegistration, 14, False, False))
                    row.AddField(LogFileWriter.FormatPaddedText(If(document.Receiver.IsPerson, NORRARA.Formatacao.So_Numeros(document.Receiver.Document, False), String.Empty), 11, False, False))   ' CPF
                    row.AddField(CStr(document.Receiver.Address.CityCode))

                    writer.WriteLine(row.ToString)

                    row = Nothing

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Writes the withholding record only when the header flags withholding. WriteDocumentBlock
    ''' passes the first entry's additional data and calls this only when entries exist.
    ''' </summary>
    Private Sub WriteWithholding(ByVal hasWithholding As Boolean,
                                 ByVal totals As FiscalTextWriter.Totals,
                                 ByVal extra As FiscalTextWriter.ExtraData)

        If hasWithholding Then

            Dim row As RecordBuilder

            row = New RecordBuilder

            row.AddField(StringResources.GetCachedString(1275720617))
            row.AddField(StringResources.GetCachedString(1276648305))
            ' The code from the first entry's additional data is padded to 10.
            row.AddField(LogFileWriter.FormatPaddedText(extra.Code, 10, False, False))
            row.AddField(LogFileWriter.FormatNumber(totals.ProductTotal, 15, 2, True))
            row.AddField(LogFileWriter.FormatNumber(totals.ServiceTotal, 15, 2, True))
            ' Trailing empty field.
            row.AddField(String.Empty)

            writer.WriteLine(row.ToString)

            row = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Writes service totals only for outputs not issued by the company itself with a positive
    ''' service value. The last four amounts come from the line's tax totals rather than the
    ''' document totals.
    ''' </summary>
    Private Sub WriteServiceTotals(ByVal isOutput As Boolean,
                                   ByVal isOwnIssue As Boolean,
                                   ByVal totals As FiscalTextWriter.Totals,
                                   ByVal taxTotals As InvoiceBuilder.TaxTotals)

        If isOutput AndAlso Not isOwnIssue AndAlso totals.Services.ServiceValue > 0.0# Then

            Dim row As RecordBuilder

            row = New RecordBuilder

            row.AddField(StringResources.GetCachedString(1275720628))
            row.AddField(LogFileWriter.FormatNumber(totals.Services.ServiceValue, 15, 2, True))
            row.AddField(LogFileWriter.FormatNumber(totals.Services.IssBase, 15, 2, True))
            row.AddField(LogFileWriter.FormatNumber(totals.Services.IssValue, 15, 2, True))
            row.AddField(LogFileWriter.FormatNumber(taxTotals.Additions, 15, 2, True))             ' VALOR DE ACRESCIMOS
            row.AddField(LogFileWriter.FormatNumber(taxTotals.Discounts, 15, 2, True))          ' VALOR DOS DESCONTOS
            row.AddField(LogFileWriter.FormatNumber(taxTotals.Penalty, 15, 2, True))             ' VALOR DA MULTA
            row.AddField(LogFileWriter.FormatNumber(taxTotals.Interest, 15, 2, True))         ' VALOR DOS JUROS
            writer.WriteLine(row.ToString)

            row = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Writes a payment record and its installment records for one model code only. The outer test
    ''' passes when the change number is numerically positive or there is at least one installment.
    ''' For example, a blank change number with zero installments writes nothing.
    ''' </summary>
    Private Sub WritePayments(ByVal documentNumber As Integer,
                              ByVal paidTotal As Double,
                              ByVal paymentSummary As FiscalTextWriter.PaymentSummary,
                              ByVal modelCode As String)

        If Not (Val(paymentSummary.Change.Number) <= 0.0# And paymentSummary.InstallmentCount <= 0) Then

            If UCase(modelCode) = StringResources.GetCachedString(1277098514) Then
                Dim total As Double

                ' ValEx converts the change total text. A zero or negative result is replaced by
                ' the sum of the installment amounts, for example 50.10 + 49.90 giving 100.00.
                total = NORRARA.Numeros.ValEx(paymentSummary.Change.Total)

                If total <= 0.0# Then

                    For installmentIndex As Integer = 0 To paymentSummary.InstallmentCount - 1

                        total += paymentSummary.Installments(installmentIndex).Amount

                    Next installmentIndex

                End If

                ' Rounding happens once, after the sum, so each installment amount is added
                ' unrounded.
                total = System.Math.Round(total, 2)
                Dim row As RecordBuilder

                row = New RecordBuilder

                row.AddField(StringResources.GetCachedString(1275720579))
                row.AddField(StringResources.GetCachedString(1276648305))
                row.AddField(StringResources.GetCachedString(1276676991))
                row.AddField(Space(255))
                ' A blank change number is replaced by the document number, cut or padded to 20.
                row.AddField(LogFileWriter.FormatPaddedText(CStr(If(Trim(paymentSummary.Change.Number) = String.Empty, CObj(documentNumber), paymentSummary.Change.Number)), 20, False, False))
                row.AddField(CStr(paymentSummary.InstallmentCount))
                row.AddField(LogFileWriter.FormatNumber(total, 15, 2, True))

                writer.WriteLine(row.ToString)

                row = Nothing

                If paymentSummary.InstallmentCount > 0 Then

                    ' A fresh RecordBuilder is made before each installment, because each
                    ' installment record is written separately.
                    row = New RecordBuilder

                    For installmentIndex As Integer = 0 To paymentSummary.InstallmentCount - 1
                        row.AddField(StringResources.GetCachedString(1275720590))
                        ' Installments are numbered from 1 through ImpZeros with width 2. Amounts
                        ' and due dates come from the same index of Installments.
                        row.AddField(NORRARA.Formatacao.ImpZeros(CStr(installmentIndex + 1), 2, False, True, False))
                        row.AddField(LogFileWriter.FormatBrazilianDate(CStr(paymentSummary.Installments(installmentIndex).DueDate), False))
                        row.AddField(LogFileWriter.FormatNumber(paymentSummary.Installments(installmentIndex).Amount, 15, 2, True))
                        writer.WriteLine(row.ToString)

                        row = Nothing

                        row = New RecordBuilder

                    Next installmentIndex

                    row = Nothing

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Writes a transport-volume record for two cached model codes. It is skipped unless at least
    ''' one of count, UF, volumes, net weight or gross weight is non-zero or non-blank.
    ''' </summary>
    Private Sub WriteTransport(ByVal transport As FiscalTextWriter.TransportInfo,
                               ByVal modelCode As String)

        Dim row As RecordBuilder

        Select Case UCase(modelCode)

            Case StringResources.GetCachedString(1277098514), StringResources.GetCachedString(1275688796)

                If transport.Count > 0I OrElse Trim(transport.Uf) <> String.Empty OrElse transport.Volumes <> 0I OrElse
                    transport.NetWeight <> 0.0# OrElse transport.GrossWeight <> 0.0# Then

                    row = New RecordBuilder

                    row.AddField(StringResources.GetCachedString(1275720597))
                    ' A positive count is written as a cached prefix plus the count. Zero leaves
                    ' the 60-wide field blank.
                    row.AddField(LogFileWriter.FormatPaddedText(If(transport.Count > 0I, StringResources.GetCachedString(1276651315) & CStr(transport.Count), String.Empty), 60, False, False))
                    row.AddField(LogFileWriter.FormatPaddedText(transport.Uf, 7, False, False))
                    row.AddField(CStr(transport.Volumes))
                    row.AddField(LogFileWriter.FormatNumber(transport.GrossWeight, 15, 2, True))
                    row.AddField(LogFileWriter.FormatNumber(transport.NetWeight, 15, 2, True))
                    row.AddField(LogFileWriter.FormatPaddedText(transport.PostalCode, 2, False, False))
                    writer.WriteLine(row.ToString)

                    row = Nothing

                End If

        End Select

    End Sub

    ''' <summary>
    ''' Writes one item line of an ordinary document. The product identifier is rebuilt by
    ''' FormatCfopLabel from the product code, document number, series, item number and participant
    ''' code, so the same product on different documents gets different identifiers.
    ''' </summary>
    Private Sub WriteDocumentItem(ByVal itemNumber As Integer,
                                  ByVal item As FiscalTextWriter.ItemEntry,
                                  ByVal isOwnIssue As Boolean,
                                  ByVal documentNumber As Integer,
                                  ByVal series As String,
                                  ByVal participantCode As Integer)

        Dim row As RecordBuilder

        row = New RecordBuilder

        row.AddField(StringResources.GetCachedString(1275720672))
        ' itemNumber starts at 1, because WriteDocumentBlock passes the zero-based index plus one,
        ' and it goes through ImpZeros with width 3.
        row.AddField(NORRARA.Formatacao.ImpZeros(CStr(itemNumber), 3, False, True, False))               ' NÚMERO DO ITEM (SEQUÊNCIA)
        row.AddField(LogFileWriter.FormatPaddedText(InvoiceBuilder.FormatCfopLabel(item.Product.Code, documentNumber, series, itemNumber, participantCode), 60, False, False))
        ' The description and complement are joined with a cached separator and then cut or padded
        ' to 100.
        row.AddField(LogFileWriter.FormatPaddedText(item.Product.Description & StringResources.GetCachedString(1276644595) & item.Product.Complement, 100, False, False))      ' DESCRIÇÃO (PRODUTO/SERVIÇO)
        row.AddField(LogFileWriter.FormatNumber(item.Product.Quantity, 15, 3, True))
        row.AddField(LogFileWriter.FormatPaddedText(item.Product.Unit, 6, False, False))                          ' UNIDADE
        ' AverageCost is text converted by ValEx before formatting.
        row.AddField(LogFileWriter.FormatNumber(NORRARA.Numeros.ValEx(item.Product.AverageCost), 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(item.Product.TotalValue, 15, 2, True))                       ' Valor total
        ' Services write one cached indicator and goods another.
        row.AddField(If(item.Product.IsService, StringResources.GetCachedString(1276648305), StringResources.GetCachedString(1276651315)))
        row.AddField(LogFileWriter.FormatPaddedText(item.Values.Cst, 3, True, False))
        ' The product's CFOP fills two consecutive 10-wide fields.
        row.AddField(LogFileWriter.FormatPaddedText(item.Product.CFOP, 10, False, False))
        row.AddField(LogFileWriter.FormatPaddedText(item.Product.CFOP, 10, False, False))
        row.AddField(LogFileWriter.FormatNumber(item.Values.IcmsBase, 15, 2, True))                             ' Base de cálculo do ICMS
        row.AddField(LogFileWriter.FormatNumber(item.Values.IcmsReduction, 6, 2, True))              ' Percentual da redução na base de cálculo do ICMS.
        row.AddField(LogFileWriter.FormatNumber(item.Values.IcmsValue, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(item.Values.IcmsDebit, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(item.Values.IcmsRate, 6, 2, True))              ' Aliquota
        row.AddField(LogFileWriter.FormatNumber(item.Values.OtherValue, 15, 2, True))                              ' outras

        row.AddField(StringResources.GetCachedString(1276644595))
        ' For own-issue documents, one cached ICMS situation is swapped for another before it is
        ' written. The swap is assigned to item.Values, not to a local copy.
        If isOwnIssue AndAlso item.Values.IcmsSituation = StringResources.GetCachedString(1276384635) Then
            item.Values.IcmsSituation = StringResources.GetCachedString(1275688769)
        End If
        row.AddField(LogFileWriter.FormatPaddedText(item.Values.IcmsSituation, 2, False, False))              ' situação tributária
        row.AddField(String.Empty)
        row.AddField(LogFileWriter.FormatNumber(item.Values.IssBase, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(item.Values.IssRate, 6, 2, True))             ' Aliquota do ISSQN
        row.AddField(LogFileWriter.FormatNumber(item.Values.IssValue, 15, 2, True))
        row.AddField(LogFileWriter.FormatPaddedText(item.Values.IssSituation, 2, False, False))                ' Situação tributária do ISS.
        row.AddField(LogFileWriter.FormatNumber(item.Values.PisValue, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(item.Values.PisRate, 6, 2, True))            ' Alíquota do PIS.
        ' Zero placeholders stand in the slots between the PIS rate and the PIS base. The same
        ' pattern repeats for COFINS below.
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 3, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 8, 2, True))
        row.AddField(LogFileWriter.FormatNumber(item.Values.PisBase, 15, 2, True))
        row.AddField(LogFileWriter.FormatPaddedText(item.Values.PisSituation, 2, False, False))            ' Situação tributária do PIS.
        row.AddField(LogFileWriter.FormatNumber(item.Values.PisDue, 15, 2, True))
        row.AddField(LogFileWriter.FormatNumber(item.Values.CofinsRate, 6, 2, True))                 ' Aliquota do COFINS.
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 3, True))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 8, 2, True))
        row.AddField(LogFileWriter.FormatNumber(item.Values.CofinsBase, 15, 2, True))

        Dim accountCode As String
        accountCode = String.Empty
        ' The handler may fill accountCode. A blank answer falls back only to defaultAccount, so
        ' the field can stay blank when no default was given.
        RaiseEvent ProductCodeResolver(item.Product.Code, accountCode)
        If Trim(accountCode) = String.Empty Then
            accountCode = defaultAccount
        End If

        row.AddField(LogFileWriter.FormatPaddedText(accountCode, 10, False, False))
        row.AddField(LogFileWriter.FormatNumber(0.0#, 15, 2, True))

        writer.WriteLine(row.ToString)

        row = Nothing

    End Sub

    ''' <summary>
    ''' Writes a presumed-credit record for output service items whose presumed base is positive.
    ''' Any other item writes nothing.
    ''' </summary>
    Private Sub WritePresumedCredit(ByVal isOutput As Boolean,
                                    ByVal item As FiscalTextWriter.ItemEntry)

        If isOutput AndAlso item.Product.IsService AndAlso item.Values.PresumedBase > 0.0# Then

            Dim row As RecordBuilder

            row = New RecordBuilder

            row.AddField(StringResources.GetCachedString(1275720687))
            row.AddField(LogFileWriter.FormatNumber(item.Values.CreditValue, 15, 2, True))
            row.AddField(LogFileWriter.FormatNumber(item.Values.IpiRate, 6, 2, True))             ' Aliquota do IPI
            row.AddField(LogFileWriter.FormatNumber(item.Values.PresumedBase, 15, 2, True))

            writer.WriteLine(row.ToString)

            row = Nothing

        End If

    End Sub


    ''' <summary>
    ''' Writes a record of empty fields for an output item whose receiver UF differs from the issuer
    ''' UF. It also needs the installment to have a label, a positive other value, or a CST among
    ''' ten cached codes. The caller pairs installments with items by position.
    ''' </summary>
    Private Sub WriteInstallment(ByVal installment As InvoiceBuilder.PaymentInstallment,
                                 ByVal isOutput As Boolean,
                                 ByVal otherValue As Double,
                                 ByVal cst As String,
                                 ByVal receiverUf As String,
                                 ByVal issuerUf As String)

        If isOutput AndAlso receiverUf <> issuerUf Then

            If installment.HasLabel() OrElse otherValue > 0.0# OrElse
                New String() {StringResources.GetCachedString(1276962854),
                              StringResources.GetCachedString(1276382202),
                              StringResources.GetCachedString(1276380296),
                              StringResources.GetCachedString(1276382174),
                              StringResources.GetCachedString(1276381991),
                              StringResources.GetCachedString(1276382105),
                              StringResources.GetCachedString(1276408603),
                              StringResources.GetCachedString(1276408673),
                              StringResources.GetCachedString(1276380290),
                              StringResources.GetCachedString(1276382183)}.Contains(cst) Then

                Dim row As RecordBuilder

                row = New RecordBuilder

                row.AddField(StringResources.GetCachedString(1275720005))

                Const currentFieldCount As Integer = 26
                Const legacyFieldCount As Integer = 25
                Dim document As FiscalTextWriter.Document = Nothing

                document.Header.Model = CShort(installment.CfopCode)

                ' The number of empty fields depends on the current year: 25 before the threshold
                ' and 26 from it. The field count therefore follows the run date, not the document
                ' date.
                For fieldIndex As Integer = 1 To If(Now.Year < 2019, legacyFieldCount, currentFieldCount)
                    row.AddField(String.Empty)
                Next fieldIndex
                writer.WriteLine(row.ToString)

                row = Nothing

            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes one CFOP/CST/rate total of an ordinary document. series, number, participantCode,
    ''' isOutput and isFirst are not written into the record.
    ''' </summary>
    Private Sub WriteCfopTotal(ByVal series As String,
                               ByVal number As Integer,
                               ByVal participantCode As Integer,
                               ByVal isOutput As Boolean,
                               ByVal isFirst As Boolean,
                               ByVal cst As String,
                               ByVal cfop As String,
                               ByVal percent As Double,
                               ByVal total As Double,
                               ByVal icmsBase As Double,
                               ByVal icmsValue As Double,
                               ByVal stBase As Double,
                               ByVal stValue As Double,
                               ByVal ipiValue As Double,
                               ByVal note As String)

        Dim row As RecordBuilder

        row = New RecordBuilder

        row.AddField(StringResources.GetCachedString(1275720698))
        row.AddField(LogFileWriter.FormatPaddedText(cst, 3, True, False))        ' CST
        row.AddField(LogFileWriter.FormatPaddedText(cfop, 10, False, False))       ' CFOP
        row.AddField(LogFileWriter.FormatNumber(percent, 6, 2, True))               ' Alíquota

        row.AddField(LogFileWriter.FormatNumber(total, 15, 2, True))

        row.AddField(LogFileWriter.FormatNumber(icmsBase, 15, 2, True))

        row.AddField(LogFileWriter.FormatNumber(icmsValue, 15, 2, True))

        row.AddField(LogFileWriter.FormatNumber(stBase, 15, 2, True))

        row.AddField(LogFileWriter.FormatNumber(stValue, 15, 2, True))

        Dim otherValues As Double

        ' Other values are total minus ICMS base, clamped at zero. For example, total 100 with
        ' base 120 writes 0, while a base of 80 writes 20.
        otherValues = total - icmsBase

        If otherValues < 0.0# Then otherValues = 0.0#

        row.AddField(LogFileWriter.FormatNumber(otherValues, 15, 2, True))

        row.AddField(LogFileWriter.FormatNumber(ipiValue, 15, 2, True))

        row.AddField(LogFileWriter.FormatPaddedText(note, 6, False, False))

        writer.WriteLine(row.ToString)

        row = Nothing

    End Sub

    ''' <summary>
    ''' Writes the full block of one ordinary document. After the main record come references,
    ''' third-party identity, withholding, service totals, payments, transport, items, CFOP totals
    ''' and an observation link. Special-status documents stop after the main record.
    ''' </summary>
    Private Sub WriteDocumentBlock(ByRef line As InvoiceBuilder.InvoiceLine,
                                   ByVal isOutput As Boolean,
                                   ByVal modelCode As String,
                                   ByRef observations() As String,
                                   ByRef complements() As String)

        ' Documents with the cached series, and documents that are model 57 by either test, are
        ' left out. Model 7 is not excluded here, and GenerateDocument only diverts model 7 on the
        ' input side.
        If UCase(Trim(line.Record.Header.Series)) <> StringResources.GetCachedString(1276842564) AndAlso Not (line.Record.IsModel57() Or line.Record.Header.Model = 57) Then

            ' Must start False, because WriteDocument only ever sets it to True.
            Dim isSpecial As Boolean = False

            WriteDocument(isOutput, line.Record.Header.IsOwnIssue, modelCode, line, observations, complements, isSpecial)

            If Not isSpecial Then

                Dim itemIndex As Integer
                If Not (line.Summaries Is Nothing) Then
                    For Each summary As InvoiceBuilder.TaxSummary In line.Summaries
                        WriteReference(summary, False)
                    Next
                End If

                WriteThirdParty(line.Record, isOutput, modelCode)

                If Not (line.Summaries Is Nothing) Then
                    For Each summary As InvoiceBuilder.TaxSummary In line.Summaries
                        WriteReference(summary, True)
                    Next
                End If

                ' Withholding needs at least one entry, because its extra data is taken from entry
                ' 0.
                If Not (line.Record.Entries Is Nothing) AndAlso line.Record.Entries.Count > 0 Then

                    WriteWithholding(line.Record.Header.HasWithholding, line.Record.Totals, line.Record.Entries(0).Additional)

                End If

                WriteServiceTotals(isOutput, line.Record.Header.IsOwnIssue, line.Record.Totals, line.TaxTotals)

                WritePayments(line.Record.Header.Number, line.Record.Totals.PaidTotal, line.Record.PaymentSummary, modelCode)

                WriteTransport(line.Record.TransportInfo, modelCode)

                ' Items are written for every input, for every output that is not an NF-e, and for
                ' an unfiltered output NF-e. A filtered output NF-e gets its items only with
                ' includeAll. Entries must not be Nothing.
                If (Not isOutput OrElse line.Record.GetModelKind() <> DocumentKind2.Nfe OrElse Not line.IsFiltered OrElse includeAll) AndAlso Not (line.Record.Entries Is Nothing) Then
                    For itemIndex = 0 To line.Record.Entries.Count - 1
                        ' The participant passed is the receiver for outputs and the sender for
                        ' inputs.
                        WriteDocumentItem(itemIndex + 1I, line.Record.Entries(itemIndex), line.Record.Header.IsOwnIssue, line.Record.Header.Number, line.Record.Header.Series, If(isOutput, line.Record.Receiver.Code, line.Record.Sender.Code))
                        WritePresumedCredit(isOutput, line.Record.Entries(itemIndex))
                        ' Installments are matched to items by position. Items beyond the
                        ' installment count get no installment record.
                        If line.Installments.Count > 0 AndAlso itemIndex < line.Installments.Count Then
                            WriteInstallment(line.Installments(itemIndex), isOutput, line.Record.Entries(itemIndex).Values.OtherValue, line.Record.Entries(itemIndex).Values.Cst, line.Record.Receiver.Address.Uf, NfceUtilities.FormatUfSigla(CInt(line.Record.Header.UfCode)))
                        End If
                    Next itemIndex
                End If

                Dim isFirst As Boolean
                isFirst = True
                For Each cfopTotal As InvoiceBuilder.CfopTotal In line.BuildCfopTotals(False)
                    Dim lineTotal As InvoiceBuilder.CfopTotal
                    lineTotal = line.BuildLineTotal(cfopTotal.CFOP, cfopTotal.Cst, cfopTotal.Percent, False)
                    ' Outputs pass 0 as the participant code and inputs the sender code.
                    ' WriteCfopTotal does not write it.
                    WriteCfopTotal(line.Record.Header.Series, line.Record.Header.Number, If(isOutput, 0, line.Record.Sender.Code), isOutput, isFirst, lineTotal.Cst, lineTotal.CFOP, lineTotal.Percent, lineTotal.Totals.PaidTotal,
                        lineTotal.Totals.Summary.IcmsBase, lineTotal.Totals.Summary.IcmsValue, lineTotal.Totals.Summary.StBase, lineTotal.Totals.Summary.StValue, lineTotal.Totals.Reform.IpiValue, String.Empty)
                    isFirst = False
                    lineTotal = Nothing
                Next cfopTotal

                If Trim(line.Record.Header.Protocol.Observation) <> String.Empty Then

                    Dim observationIndex As Integer

                    ' The observation record is written only when the text is non-blank and
                    ' FindIndex returns a positive index. A result of 0 or -1 writes nothing.
                    observationIndex = LogFileWriter.FindIndex(line.Record.Header.Protocol.Observation, observations)
                    If observationIndex > 0I Then
                        Dim row As RecordBuilder

                        row = New RecordBuilder

                        row.AddField(StringResources.GetCachedString(1275720641))
                        row.AddField(LogFileWriter.FormatPaddedText(CStr(observationIndex), 6, False, False))
                        row.AddField(LogFileWriter.FormatPaddedText(String.Empty, 255, False, False))           ' Observação.
                        writer.WriteLine(row.ToString)

                        row = Nothing

                    End If

                End If

            End If

        End If

    End Sub

#End Region

    ''' <summary>
    ''' Runs a whole export and returns True only when the closed file was archived. message carries
    ''' OpenFile's error, a success text with the archive name, or a generic failure text. A
    ''' non-service item without a classification aborts the run with a message box, unless
    ''' ignoreMissingAccounts is set.
    ''' </summary>
    Public Function GenerateDocument(ByRef data As InvoiceBuilder.InvoiceData,
                                     ByVal layout As ExportLayout,
                                     ByVal includeInventory As Boolean,
                                     ByVal accountCode As String,
                                     ByVal archiveName As String,
                                     ByVal ignoreMissingAccounts As Boolean,
                                     ByVal summaryOnly As Boolean,
                                     ByVal positiveOnly As Boolean,
                                     ByRef message As String,
                                     ByVal includeAllRecords As Boolean) As Boolean

        Dim result As Boolean

        ' Options are stored before any record is written, because the private Write methods read
        ' them from the fields, not from parameters.
        layoutKind = layout
        inventoryFlag = includeInventory
        summaryMode = summaryOnly
        skipAccountCheck = ignoreMissingAccounts
        defaultAccount = accountCode
        includeAll = includeAllRecords

        ' When the file cannot be opened, the method returns False with OpenFile's message and
        ' keeps the writer. Only runs that got past this point release it.
        If Not writer.OpenFile(message) Then

            result = False

        Else

            ' A person's document goes to the CPF argument and a company's to the CNPJ argument.
            ' tradeName is always passed empty, so the header's name field uses the company name.
            WriteHeader(data.PeriodStart, data.PeriodEnd, data.Header.Name, If(data.Header.IsPerson, String.Empty, data.Header.Document),
                If(data.Header.IsPerson, data.Header.Document, String.Empty), data.Header.Address.Uf, data.Header.StateRegistration,
                data.Header.Address.CityCode, data.Header.MunicipalRegistration, data.Header.RegistryNumber, String.Empty, data.Header.Address.PostalCode,
                data.Header.Address.Street, data.Header.Address.Number, data.Header.Address.Complement, data.Header.Address.District,
                data.Header.Phone, data.Header.Fax, data.Header.Email, data.Header.Contact.Name, data.Header.Contact.Document)

            ' Summary runs leave out participant records.
            If Not summaryOnly Then

                For Each participant As InvoiceBuilder.ItemEntry In data.GetParticipants()
                    WriteParticipant(participant.IsSupplier, participant.Code, participant.Participant.Name, participant.Participant.Address.CountryCode, If(participant.Participant.IsPerson, String.Empty, participant.Participant.Document),
                        If(participant.Participant.IsPerson, participant.Participant.Document, String.Empty), participant.Participant.StateRegistration, participant.Participant.Address.CityCode, participant.Participant.MunicipalRegistration,
                        participant.Participant.Address.Street, participant.Participant.Address.Number, participant.Participant.Address.Complement, participant.Participant.Address.District, participant.IsActive)
                Next participant
            End If

            For Each productGroup As InvoiceBuilder.ProductGroup In data.ProductGroups

                ' A group is written when includeAllRecords is set, or when the output or input
                ' documents contain its code, or when any item record belongs to it.
                If includeAllRecords OrElse data.ItemSet.ContainsProduct(productGroup.Code, Not includeAllRecords) OrElse
                    data.ProductSetData.ContainsProduct(productGroup.Code) OrElse data.GetItemRecords(Not includeAllRecords, productGroup.Code, False).Length > 0 Then

                    WriteProductGroup(productGroup.Code, productGroup.Description)

                End If

            Next productGroup

            For Each record As InvoiceBuilder.InvoiceItemRecord In data.GetItemRecords(Not includeAllRecords, String.Empty, False)

                ' Unless ignoreMissingAccounts is set, the first non-service item without a
                ' classification closes the file, shows a message naming the entry and product,
                ' and returns False. The partial file is neither archived nor released.
                If Not ignoreMissingAccounts AndAlso record.Item.Product.Classification = String.Empty AndAlso
                    Not record.Item.Product.IsService Then

                    writer.CloseFile()

                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275720016) & record.EntryNumber & StringResources.GetCachedString(1276641789) &
                        record.Item.Product.Description & StringResources.GetCachedString(1275723428), MsgBoxStyle.Exclamation, String.Empty)

                    Return False

                End If

                ' Outside summary mode every record is written. In summary mode, positiveOnly
                ' keeps only positive values, and without positiveOnly all values are kept.
                If Not summaryOnly OrElse record.Value > 0.0# OrElse Not positiveOnly Then

                    WriteItem(record.EntryNumber, record.Item.Product.Description, Trim(record.Item.Product.Ncm), record.Unit, record.Purpose,
                        record.Item.Product.Classification, record.Origin, record.GroupCode, record.Rate, Trim(record.ExportCode), Trim(record.ExtraInfo))

                    If Not summaryOnly Then

                        ' Conversion factors come from the first product group whose trimmed,
                        ' upper-cased code equals the product's unit. Later matching groups are
                        ' ignored.
                        For Each productGroup As InvoiceBuilder.ProductGroup In data.ProductGroups
                            If UCase(Trim(productGroup.Code)) = UCase(Trim(record.Item.Product.Unit)) Then
                                For Each rate As InvoiceBuilder.ProductRate In productGroup.Rates
                                    WriteConversionFactor(rate.Unit, rate.Factor)
                                Next rate
                                Exit For
                            End If
                        Next productGroup

                    End If

                End If

            Next record

            If Not summaryOnly Then

                Dim observations() As String
                Dim complements() As String

                ' These two arrays are shared by every document block, which looks texts up in
                ' them with FindIndex. The order here fixes the numbers written below.
                observations = data.GetObservations(Not includeAllRecords)
                complements = data.GetComplements(Not includeAllRecords)

                Dim writtenCfops As New Hashtable
                For Each cfopEntry As InvoiceBuilder.CfopEntry In data.CfopEntries
                    If includeAllRecords OrElse data.ItemSet.ContainsCfop(cfopEntry.CFOP, Not includeAllRecords) OrElse data.ProductSetData.ContainsCfop(cfopEntry.CFOP) Then
                        If Not writtenCfops.ContainsKey(cfopEntry.CFOP) Then
                            WriteCfopDescription(cfopEntry.CFOP, cfopEntry.Description)
                            writtenCfops(cfopEntry.CFOP) = cfopEntry.CFOP
                        End If
                    End If
                Next cfopEntry
                ' The forced entry 0 is the complement that documents without a found complement
                ' point to.
                WriteComplement(0, StringResources.GetCachedString(1276641373), True)

                For complementIndex As Integer = 0 To complements.Count - 1

                    WriteComplement(complementIndex + 1, Trim(complements(complementIndex)), False)

                Next complementIndex

                For observationIndex As Integer = 0 To observations.Count - 1

                    WriteObservation(observationIndex + 1, Trim(observations(observationIndex)))

                Next observationIndex

                ' Each block-closing line first adds one to the writer's count under a cached key
                ' and then writes that count after a cached prefix.
                writer.GetKeyCounts()(StringResources.GetCachedString(1276648305)) = Val(writer.GetKeyCounts()(StringResources.GetCachedString(1276648305))) + 1
                writer.WriteLine(StringResources.GetCachedString(1275723460) & Val(writer.GetKeyCounts()(StringResources.GetCachedString(1276648305))))
                writer.WriteLine(StringResources.GetCachedString(1275723472))
                writer.WriteLine(StringResources.GetCachedString(1275723485))

                writer.WriteLine(StringResources.GetCachedString(1275723310))
                ' Saídas
                For Each outputLine As InvoiceBuilder.InvoiceLine In data.ItemSet.Lines
                    Dim outputModel As String
                    outputModel = DescribeSituation(outputLine.Record, True, False)
                    WriteDocumentBlock(outputLine, True, outputModel, observations, complements)
                Next outputLine

                ' Entradas
                Dim hasSpecial As Boolean = False
                For Each inputLine As InvoiceBuilder.InvoiceLine In data.ProductSetData.Lines
                    ' Input documents of model 57, model 7, or where IsModel57() is true are held
                    ' back for the special pass. hasSpecial records that at least one exists.
                    If inputLine.Record.IsModel57() OrElse inputLine.Record.Header.Model = 57 OrElse inputLine.Record.Header.Model = 7 Then
                        hasSpecial = True
                    Else
                        Dim inputModel As String
                        inputModel = DescribeSituation(inputLine.Record, False, False)

                        WriteDocumentBlock(inputLine, False, inputModel, observations, complements)
                    End If
                Next inputLine

                writer.GetKeyCounts()(StringResources.GetCachedString(1276871452)) = Val(writer.GetKeyCounts()(StringResources.GetCachedString(1276871452))) + 1
                writer.WriteLine(StringResources.GetCachedString(1275723323) & Val(writer.GetKeyCounts()(StringResources.GetCachedString(1276871452))))
                writer.GetKeyCounts()(StringResources.GetCachedString(1276679358)) = Val(writer.GetKeyCounts()(StringResources.GetCachedString(1276679358))) + 1
                ' One of two cached values tells whether special records follow.
                writer.WriteLine(StringResources.GetCachedString(1275723271) & If(hasSpecial, StringResources.GetCachedString(1276648305), StringResources.GetCachedString(1276651315)))
                If hasSpecial Then
                    For Each specialLine As InvoiceBuilder.InvoiceLine In data.ProductSetData.Lines
                        ' The second pass applies the same test as the first, so each input
                        ' document is written by exactly one of the two passes.
                        If specialLine.Record.IsModel57() OrElse specialLine.Record.Header.Model = 57 OrElse specialLine.Record.Header.Model = 7 Then
                            Dim specialModel As String
                            specialModel = DescribeSituation(specialLine.Record, False, True)
                            WriteSpecialDocumentBlock(specialLine, specialModel, observations, complements)
                        End If
                    Next specialLine
                End If
                writer.WriteLine(StringResources.GetCachedString(1275723283) & Val(writer.GetKeyCounts()(StringResources.GetCachedString(1276679358))))

                Dim withInventory As Boolean
                withInventory = includeInventory
                ' The inventory indicator line is written whatever includeInventory is. The
                ' opening and closing records follow only when it is True.
                writer.WriteLine(StringResources.GetCachedString(1275723295) & If(withInventory, StringResources.GetCachedString(1276648305), StringResources.GetCachedString(1276651315)))
                If withInventory Then

                    ' inventário inicial
                    WriteInventoryOpening(data)
                    WriteInventoryClosing(data)

                End If

                writer.GetKeyCounts()(StringResources.GetCachedString(1276210926)) = Val(writer.GetKeyCounts()(StringResources.GetCachedString(1276210926))) + 1
                writer.WriteLine(StringResources.GetCachedString(1275723371) & Val(writer.GetKeyCounts()(StringResources.GetCachedString(1276210926))))
                writer.WriteLine(StringResources.GetCachedString(1275723383))
                writer.WriteLine(StringResources.GetCachedString(1275723328))

            End If

            ' Balance and account entries are written in every run, including summary runs.
            writer.WriteLine(StringResources.GetCachedString(1275723341))

            WriteBalance(data.PeriodEnd, data.ItemRecords, positiveOnly)

            For Each itemRecord As InvoiceBuilder.InvoiceItemRecord In data.ItemRecords

                WriteAccountEntry(itemRecord, positiveOnly)

            Next

            writer.GetKeyCounts()(StringResources.GetCachedString(1276679318)) = Val(writer.GetKeyCounts()(StringResources.GetCachedString(1276679318))) + 1
            writer.WriteLine(StringResources.GetCachedString(1275723358) & Val(writer.GetKeyCounts()(StringResources.GetCachedString(1276679318))))

            ' The dated period block with entries is written only with includeInventory and only
            ' while FiscalItemRules.IsFeatureEnabled() returns False.
            If includeInventory AndAlso Not FiscalItemRules.IsFeatureEnabled() Then
                writer.WriteLine(StringResources.GetCachedString(1275723690))

                Dim periodRow As New RecordBuilder
                periodRow.AddField(StringResources.GetCachedString(1275723703))
                periodRow.AddField(LogFileWriter.FormatBrazilianDate(CStr(data.PeriodStart), False))
                periodRow.AddField(LogFileWriter.FormatBrazilianDate(CStr(data.PeriodEnd), False))
                writer.WriteLine(periodRow.ToString)
                periodRow = Nothing

                WriteEntries(data.PeriodEnd, data.ItemRecords, positiveOnly)
                ' Batches and statements additionally need the session's export flag and a
                ' non-summary run.
                If AppSession.CurrentState.FeatureFlags.IsExportEnabled() AndAlso Not summaryOnly Then
                    WriteOwnerBatches(data.Export.Batches)
                    WriteOtherBatches(data.Export.Batches)
                    WriteStatements(data.Export.Statements)
                End If

                writer.GetKeyCounts()(StringResources.GetCachedString(1275723650)) = Val(writer.GetKeyCounts()(StringResources.GetCachedString(1275723650))) + 1
                writer.WriteLine(StringResources.GetCachedString(1275723658) & Val(writer.GetKeyCounts()(StringResources.GetCachedString(1275723650))))
            End If

            ' Summary runs leave out the flags record and its surrounding lines.
            If Not summaryOnly Then
                writer.WriteLine(StringResources.GetCachedString(1275723670))
                WriteFlags(False, False, False, False, False, False, False, False, False, False, False, False)
                writer.WriteLine(StringResources.GetCachedString(1275723747))
            End If

            writer.WriteLine(StringResources.GetCachedString(1275723756))

            Dim blockCount As Integer

            blockCount = 1I

            ' One count line is written per unique key longer than one character. blockCount
            ' starts at 1, grows by one per line, and then gets 2 more. For example, five such
            ' keys give 1 + 5 + 2 = 8.
            For Each key As String In writer.GetUniqueKeys()
                If Len(key) > 1 Then
                    writer.WriteLine(StringResources.GetCachedString(1275723769) & key & StringResources.GetCachedString(1276851965) & Val(writer.GetKeyCounts()(key)))
                    blockCount += 1I
                End If
            Next key

            blockCount += 2

            writer.WriteLine(StringResources.GetCachedString(1275723722) & blockCount)
            writer.WriteLine(StringResources.GetCachedString(1275723739))
            writer.WriteLine(StringResources.GetCachedString(1275723561))
            ' This key gets 2 added before its count line is written.
            writer.GetKeyCounts()(StringResources.GetCachedString(1276963011)) = Val(writer.GetKeyCounts()(StringResources.GetCachedString(1276963011))) + 2
            writer.WriteLine(StringResources.GetCachedString(1275723583) & Val(writer.GetKeyCounts()(StringResources.GetCachedString(1276963011))))
            ' One is added to the line count so the total includes the line that carries it. For
            ' example, after 300 lines the value written is 301.
            writer.WriteLine(StringResources.GetCachedString(1275723528) & (writer.GetLineCount() + 1))
            writer.CloseFile()

            ' Archiving runs only when the closed file exists. result stays False otherwise, which
            ' leads to the generic failure message below.
            If NORRARA.Arquivos.ArquivoExiste(writer.GetFilePath(), False) Then

                Dim archivePath As String

                archivePath = String.Empty

                ' ArchivePeriodZip receives the archive name and the period bounds and returns the
                ' archive path through archivePath, whose file name goes into the success message.
                result = writer.ArchivePeriodZip(archiveName, data.PeriodStart, data.PeriodEnd, archivePath)
                If result Then
                    message = StringResources.GetCachedString(1275720981) & NORRARA.Arquivos.RetornaNomeArquivo(archivePath, True) & StringResources.GetCachedString(1276641638)
                End If

            End If

            ' A failure that set no message of its own gets a cached generic text, so the caller
            ' always receives a non-empty message on failure.
            If Not result AndAlso message = String.Empty Then message = StringResources.GetCachedString(1275715809)
            ' After a run that opened the file, the instance has no writer. A new instance is
            ' needed for another export, or before calling ResetWriter; GetOutputPath still works.
            writer = Nothing

        End If

        Return result

    End Function

    ''' <summary>
    ''' Gives the model-code text a document block uses. The cached series wins first, then a
    ''' positive header model as its number (model 4 gives "4"), then a cached value for special
    ''' documents, then a default cached value. WritePayments, WriteTransport and WriteThirdParty
    ''' compare this text, upper-cased, against cached codes.
    ''' </summary>
    Public Shared Function DescribeSituation(ByVal document As FiscalTextWriter.Document,
                                             ByVal isOutput As Boolean,
                                             ByVal isSpecial As Boolean) As String

        If UCase(document.Header.Series) = StringResources.GetCachedString(1276842564) Then
            Return StringResources.GetCachedString(1275713407)
        ElseIf document.Header.Model > 0 Then
            Return CStr(CInt(document.Header.Model))
        ElseIf isSpecial Then
            Return StringResources.GetCachedString(1275688791)
        Else
            Return StringResources.GetCachedString(1277098514)
        End If

    End Function

End Class
