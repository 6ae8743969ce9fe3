' Turns a document identified by a code and a number into printable text, choosing a renderer from
' data held in the database. FormatPrintField looks the record up with one query, reads a document
' type and, when a matching configuration row exists, a layout type, then dispatches on the print
' mode and those two values to a ReceiptPrinter method. The dados parameter carries state across
' the calls of a multi-page job: each render gets it cast to the class matching the document, it
' is handed back to the caller, and it is cleared after the last page unless manterDados is set.
' Any exception is reported through NORRARA.Geral.ExibeErros and yields an empty string.
Imports NORRARA.Visual
Imports NORRARA.Dados
Imports NORRARA.Impressao

Partial Public NotInheritable Class ReportBuilder2

#Region "Dimensões"

#End Region

#Region "Métodos"

    ''' <summary>
    ''' Returns empty when the lookup query finds no row or anything throws. With the feature flag
    ''' on, it returns rendered text, a fixed marker after a successful TryRenderLayout, or a
    ''' fallback message naming codigo and numero. With the flag off, it returns a fixed cached
    ''' string. pagina and totalPaginas drive the page-position flags and when dados is released,
    ''' and mensagem is only handed to TryRenderLayout in mode 2.
    ''' </summary>
    Private Function FormatPrintField(ByVal codigo As String, ByVal numero As Double, ByVal compactar As Boolean, ByVal modo As ModosImpressao, ByVal pagina As Short, ByVal totalPaginas As Short, ByRef dados As DataAccessBase, ByVal manterDados As Boolean, ByRef mensagem As String) As String

        Try

            Dim impressora As ReceiptPrinter
            Dim resultado As String
            Dim fim As Boolean
            Dim alternativo As Boolean
            Dim ultima As Boolean
            Dim tipoDocumento As Integer

            Dim tipoLayout As Integer
            Dim tipoAuxiliar As Integer
            Dim novo As Boolean
            Dim meio As Boolean

            Dim rs As Recordset


            rs = Nothing
            resultado = String.Empty
            ' fim is true on the first page or for a single-page job: pagina 1 of 3 gives True,
            ' while pagina 2 of 3 gives False.
            fim = (pagina <= 1 Or totalPaginas <= 1)
            ' meio is true from the second-to-last page on: with 3 pages, pagina 1 tests 1 >= 2
            ' and gives False, while pagina 2 and 3 give True, and a one-page job is always True.
            meio = (pagina >= (totalPaginas - 1) Or totalPaginas <= 1)



            Dim banco As BaseDadosX = AppSession.GetDatabase()

            ' Single quotes in codigo are doubled so the value stays inside its SQL literal, and
            ' numero is formatted by ValExStr before being concatenated.
            Dim strSQL As String = StringResources.GetCachedString(1276873927) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), 1, 1) & StringResources.GetCachedString(1276874031) & NORRARA.Numeros.ValExStr(numero, True) & StringResources.GetCachedString(1276874068) & Replace(codigo, "'", "''") & StringResources.GetCachedString(1276645316)
            Dim strErro As String = String.Empty


            ' A row count of zero or less ends the call with an empty string before rs is read, so
            ' the rs.Value calls below can assume a row is present.
            If banco.TBExecutaSql(strSQL, rs, strErro, True, String.Empty, False) <= 0 Then Return String.Empty
            ' Both type lookups key on the same rs field passed through Val, so a non-numeric
            ' field value becomes 0 in the condition, and a missing result becomes type 0.
            tipoDocumento = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276873403), StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & Val(rs.Value(StringResources.GetCachedString(1276870051))), False))
            tipoAuxiliar = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276872109), StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & Val(rs.Value(StringResources.GetCachedString(1276870051))), False))
            ' -1 matches none of the layout values tested below, so without a configuration row no
            ' render branch runs and the flag-on path ends at the fallback message.
            tipoLayout = -1

            ' The configuration row is keyed on the same numeric field plus a second rs field, and
            ' the identical condition is rebuilt for the read on the next line.
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276702072), StringResources.GetCachedString(1276872088) & Val(rs.Value(StringResources.GetCachedString(1276870051))) & StringResources.GetCachedString(1276872175) & rs.Value(StringResources.GetCachedString(1276872098)) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                tipoLayout = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276872070), StringResources.GetCachedString(1276702072), StringResources.GetCachedString(1276872088) & Val(rs.Value(StringResources.GetCachedString(1276870051))) & StringResources.GetCachedString(1276872175) & rs.Value(StringResources.GetCachedString(1276872098)) & StringResources.GetCachedString(1276645316), False))
            End If

            resultado = String.Empty

            ' The feature flag gates every renderer; when it is off, the only result is the fixed
            ' string assigned in the Else branch.
            If AppSession.Session.FeatureFlags.vvx() Then

                If modo = 2 Then

                    ' Mode 2 only renders for layout types 3 and 4; any other layout leaves
                    ' resultado empty so the fallback message applies.
                    If tipoLayout = 3 Or tipoLayout = 4 Then

                        ' Layout 4 selects the alternate rendering. ultima is true on the last
                        ' page or whenever manterDados is set, and novo is the opposite of
                        ' manterDados. For example, with manterDados False, a 3-page job renders
                        ' pages 1 and 2 with ultima False and page 3 with ultima True.
                        alternativo = tipoLayout = 4
                        ultima = pagina >= totalPaginas OrElse manterDados
                        novo = Not manterDados

                        impressora = New ReceiptPrinter
                        ' Each case casts dados to the layout class for that DocumentKind. A
                        ' DocumentKind with no case renders nothing, and a dados of another class
                        ' makes CType throw, which ends in the Catch with an empty result.
                        Select Case CType(tipoDocumento, DocumentKind)

                            Case DocumentKind.BancoDoBrasil
                                Dim layout As BankSlip = CType(dados, BankSlip)
                                ' TryRenderLayout reports success as a Boolean and may fill
                                ' mensagem; on success resultado becomes a fixed cached marker
                                ' rather than rendered text.
                                Dim gerado As Boolean = impressora.TryRenderLayout(layout, codigo, numero, alternativo, ultima, novo, mensagem)
                                ' The layout is assigned back through the ByRef dados so the
                                ' caller holds it for the next page of the same job.
                                dados = layout
                                If gerado Then resultado = StringResources.GetCachedString(1276873354)

                            Case DocumentKind.Banrisul
                                Dim layout As AccessKeyGenerator = CType(dados, AccessKeyGenerator)
                                Dim gerado As Boolean = impressora.TryRenderLayout(layout, codigo, numero, alternativo, ultima, novo, mensagem)
                                dados = layout
                                If gerado Then resultado = StringResources.GetCachedString(1276873354)

                            Case DocumentKind.Itau
                                Dim layout As BankSlipLayout = CType(dados, BankSlipLayout)
                                Dim gerado As Boolean = impressora.TryRenderLayout(layout, codigo, numero, alternativo, ultima, novo, mensagem)
                                dados = layout
                                If gerado Then resultado = StringResources.GetCachedString(1276873354)

                            Case DocumentKind.Bradesco
                                Dim layout As BankSlipGenerator = CType(dados, BankSlipGenerator)
                                Dim gerado As Boolean = impressora.TryRenderLayout(layout, codigo, numero, alternativo, ultima, novo, mensagem)
                                dados = layout
                                If gerado Then resultado = StringResources.GetCachedString(1276873354)

                            Case DocumentKind.Santander
                                Dim layout As AccessKeyBuilder = CType(dados, AccessKeyBuilder)
                                Dim gerado As Boolean = impressora.TryRenderLayout(layout, codigo, numero, alternativo, ultima, novo, mensagem)
                                dados = layout
                                If gerado Then resultado = StringResources.GetCachedString(1276873354)

                            Case DocumentKind.Safra
                                Dim layout As PaymentSlip = CType(dados, PaymentSlip)
                                Dim gerado As Boolean = impressora.TryRenderLayout(layout, codigo, numero, alternativo, ultima, novo, mensagem)
                                dados = layout
                                If gerado Then resultado = StringResources.GetCachedString(1276873354)

                            Case DocumentKind.CaixaEconomica
                                Dim layout As BankSlip2 = CType(dados, BankSlip2)
                                Dim gerado As Boolean = impressora.TryRenderLayout(layout, codigo, numero, alternativo, ultima, novo, mensagem)
                                dados = layout
                                If gerado Then resultado = StringResources.GetCachedString(1276873354)

                            ' DocumentKind.Generico has a case only in mode 2; the mode 1 chain
                            ' below has no generic branch.
                            Case DocumentKind.Generico
                                Dim layout As ClientLayout = CType(dados, ClientLayout)
                                Dim gerado As Boolean = impressora.TryRenderLayout(layout, codigo, numero, alternativo, ultima, novo, mensagem)
                                dados = layout
                                If gerado Then resultado = StringResources.GetCachedString(1276873354)

                        End Select

                        impressora = Nothing

                        ' dados is released only when ultima came from reaching the last page and
                        ' manterDados is False. With manterDados True, ultima is always True, but
                        ' dados survives for the caller.
                        If ultima And Not manterDados Then
                            dados = Nothing
                        End If

                    End If

                ElseIf modo = 1 And CBool(tipoLayout = 1 Or tipoLayout = 2) Then

                    ' Mode 1 handles layout types 1 and 2, with 2 as the alternate. Unlike mode 2,
                    ' novo is fixed to False here.
                    alternativo = tipoLayout = 2
                    novo = False

                    ' Mode 1 dispatches on the numeric document type read from the database. Codes
                    ' 1, 41, 341, 237, 104, 33 and 422 each cast dados to their own layout class,
                    ' and any other code leaves resultado empty.
                    If tipoDocumento = 1 Then
                        impressora = New ReceiptPrinter
                        Dim layout As BankSlip = CType(dados, BankSlip)
                        ' RenderLayout returns the text itself and also receives the fim and meio
                        ' page-position flags computed at the top.
                        resultado = impressora.RenderLayout(layout, codigo, numero, alternativo, novo, fim, meio)
                        dados = layout
                        impressora = Nothing
                    Else
                        If tipoDocumento = 41 Then
                            impressora = New ReceiptPrinter
                            Dim layout As AccessKeyGenerator = CType(dados, AccessKeyGenerator)
                            resultado = impressora.RenderLayout(layout, codigo, numero, alternativo, novo, fim, meio)
                            dados = layout
                            impressora = Nothing
                        Else
                            If tipoDocumento = 341 Then
                                impressora = New ReceiptPrinter
                                Dim layout As BankSlipLayout = CType(dados, BankSlipLayout)
                                resultado = impressora.RenderLayout(layout, codigo, numero, alternativo, novo, fim, meio)
                                dados = layout
                                impressora = Nothing
                            Else
                                If tipoDocumento = 237 Then
                                    impressora = New ReceiptPrinter
                                    Dim layout As BankSlipGenerator = CType(dados, BankSlipGenerator)
                                    resultado = impressora.RenderLayout(layout, codigo, numero, alternativo, novo, fim, meio)
                                    dados = layout
                                    impressora = Nothing
                                Else
                                    If tipoDocumento = 104 Then
                                        impressora = New ReceiptPrinter
                                        Dim layout As BankSlip2 = CType(dados, BankSlip2)
                                        resultado = impressora.RenderLayout(layout, codigo, numero, alternativo, novo, fim, meio)
                                        dados = layout
                                        impressora = Nothing
                                    Else
                                        If tipoDocumento = 33 Then
                                            impressora = New ReceiptPrinter
                                            Dim layout As AccessKeyBuilder = CType(dados, AccessKeyBuilder)
                                            resultado = impressora.RenderLayout(layout, codigo, numero, alternativo, novo, fim, meio)
                                            dados = layout
                                            impressora = Nothing
                                        Else
                                            If tipoDocumento = 422 Then
                                                impressora = New ReceiptPrinter
                                                Dim layout As PaymentSlip = CType(dados, PaymentSlip)
                                                resultado = impressora.RenderLayout(layout, codigo, numero, alternativo, novo, fim, meio)
                                                dados = layout
                                                impressora = Nothing
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If

                    End If

                    impressora = Nothing

                    ' Same release rule as mode 2: dados is dropped after the last page unless
                    ' manterDados keeps it, and a pagina beyond totalPaginas also counts as last.
                    If pagina >= totalPaginas AndAlso Not manterDados Then dados = Nothing

                ElseIf modo = 0 And tipoLayout = 0 Then

                    ' Mode 0 with layout 0 does not touch dados. Codes 104, 237, 1, 41 and 748
                    ' each call a different ReceiptPrinter builder with compactar, and any other
                    ' code falls through to the fallback.
                    If tipoDocumento = 104 Then
                        impressora = New ReceiptPrinter
                        resultado = impressora.BuildReceipt(codigo, numero, compactar)
                        impressora = Nothing
                    Else
                        If tipoDocumento = 237 Then
                            impressora = New ReceiptPrinter
                            resultado = impressora.BuildReceiptCompact(codigo, numero, compactar)
                            impressora = Nothing
                        Else
                            If tipoDocumento = 1 Then
                                impressora = New ReceiptPrinter
                                resultado = impressora.BuildReceiptNarrow(codigo, numero, compactar)
                                impressora = Nothing
                            Else
                                If tipoDocumento = 41 Then
                                    impressora = New ReceiptPrinter
                                    resultado = impressora.BuildReceiptWide(codigo, numero, compactar)
                                    impressora = Nothing
                                Else
                                    If tipoDocumento = 748 Then
                                        impressora = New ReceiptPrinter
                                        resultado = impressora.BuildReceiptAlt(codigo, numero, compactar)
                                        impressora = Nothing
                                    End If
                                End If
                            End If
                        End If
                    End If

                End If

                ' Any flag-on path that produced an empty string gets a message built around
                ' codigo and numero. This covers an unmatched mode, layout or code, a failed
                ' TryRenderLayout, or a renderer returning empty text. Because numero always
                ' contributes text, this path does not return empty unless an exception occurs.
                If resultado = String.Empty Then resultado = StringResources.GetCachedString(1276873363) & codigo & StringResources.GetCachedString(1276873272) & numero & StringResources.GetCachedString(1276873227)

            Else

                ' With the flag off, no renderer runs and dados is left untouched, whatever the
                ' mode or layout.
                resultado = StringResources.GetCachedString(1276873232)

            End If

            ' In mode 0 with compactar, the normal-line and compact sequences from _printer are
            ' prepended. The non-empty test also lets the fallback message and the flag-off string
            ' receive the prefix.
            If modo = 0 And resultado <> String.Empty And compactar Then
                resultado = _printer.LinhaNormal & _printer.Compactado & resultado
            End If

            rs = Nothing
            Return resultado

        Catch ex As Exception

            ' Errors, including a failed cast of dados or a field missing from rs, are shown
            ' through ExibeErros. The call then returns the same empty string as a lookup that
            ' found no row.
            NORRARA.Geral.ExibeErros(ex, String.Empty)

            Return String.Empty

        End Try


    End Function

#End Region

End Class
