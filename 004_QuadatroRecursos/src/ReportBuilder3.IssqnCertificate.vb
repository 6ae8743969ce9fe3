' Builds the HTML certificate for one certificate id and revenue code, or returns an empty string
' when the note query finds no row. It reads the note row first and uses it for the header tables,
' the customer block, the totals and the closing notes. A second query supplies the item rows,
' which are grouped under headings with running subtotals; while the myq flag is on, each service
' item also runs its own rate query. Everything is appended to one html string, and the errorText,
' subtotal and noteType locals are reused between steps. The finished string goes to
' GeraHtmlPaginadoDoc, and HtmlText encodes the database text that is inserted.
Imports NORRARA.Formatacao
Imports NORRARA.Numeros
Imports NORRARA.XHtml
Imports System.Net

Partial Public NotInheritable Class ReportBuilder3

    ''' <summary>
    ''' revenueCode is placed inside quoted SQL literals with its single quotes doubled, and
    ''' certificateId is inserted as a number. compact removes four item columns and switches the
    ''' totals to one row. The result is the paginated document, or String.Empty when no note row
    ''' matches.
    ''' </summary>
    Public Function BuildHtmlReport(ByVal revenueCode As String, ByVal certificateId As Integer, ByVal compact As Boolean) As String
        Dim html As String
        Dim noteRs As NORRARA.Dados.Recordset = Nothing
        Dim itemsRs As NORRARA.Dados.Recordset = Nothing
        Dim notes As String
        Dim aliqRs As NORRARA.Dados.Recordset = Nothing
        Dim db As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim sql As String
        Dim subtotal As Double
        Dim errorText As String = String.Empty
        Dim amountInWords As String
        Dim itemCount As Integer
        Dim noteType As Double

        ' Doubling quotes keeps the literal closed: a code such as AB'C is sent as 'AB''C'.
        sql = "Select * From IssqnCerNota Where IdIssqnCer = " & certificateId & " And CodReceita = '" & Replace(revenueCode, "'", "''") & "'"

        ' TBExecutaSql fills noteRs through its ByRef argument. Any result of zero or less ends
        ' the method before any HTML is built, so every later noteRs read can assume a row exists.
        If db.TBExecutaSql(sql, noteRs, errorText, True, String.Empty, False) <= 0 Then
            BuildHtmlReport = String.Empty
            Exit Function
        End If

        ' When SN_NFSE_SESP is 1, the amount in words comes from ServicoValor plus totalDesconto
        ' (for example 900 + 100 = 1000) instead of totalLiquido. Either value is formatted with
        ' ImpEsp before Numero_Extenso spells it out.
        If Val(noteRs.Value("SN_NFSE_SESP")) = 1 Then
            amountInWords = Numero_Extenso(ImpEsp(Numero(noteRs.Value("ServicoValor")) + Numero(noteRs.Value("totalDesconto")), 10, 1, 2), 2, 80, True, String.Empty)
        Else
            amountInWords = Numero_Extenso(ImpEsp(Numero(noteRs.Value("totalLiquido")), 10, 1, 2), 2, 80, True, String.Empty)
        End If

        ' Strips every "M" that Replace matches from the spelled-out amount.
        amountInWords = Replace(amountInWords, "M", String.Empty)

        html = String.Empty
        html += "<section>"

        ' NFTIPORPS sets the heading level: 2 gives h5 and 1 gives h4. Any other value writes no
        ' heading, but the table that follows is still emitted.
        noteType = Val(noteRs.Value("NFTIPORPS"))

        Select Case noteType
            Case 2
                html &= "<h5>" & HtmlText(noteRs.Value("CodReceitaDescr")) & StringResources.GetCachedString(1276329473)
            Case 1
                html &= "<h4>" & HtmlText(noteRs.Value("CodReceitaDescr")) & StringResources.GetCachedString(1276329473)
        End Select

        html += "<table>"
        html += "<tbody>"
        ' certificateId is an Integer, so it is concatenated without HTML encoding. Text columns
        ' below go through HtmlText instead.
        html &= StringResources.GetCachedString(1276329940) & certificateId & StringResources.GetCachedString(1276679197)
        html += StringResources.GetCachedString(1276329737)
        ' The revenue code shown here is read from the note row, not from the parameter, and is
        ' padded by ImpEsp.
        html &= StringResources.GetCachedString(1276329940) & ImpEsp(noteRs.Value("CodReceita"), 10, 3, 2) & StringResources.GetCachedString(1276679197)
        html += StringResources.GetCachedString(1276335267)
        html &= StringResources.GetCachedString(1276335339) & ImpEsp(noteRs.Value("totalLiquido"), 15, 1, 2) & StringResources.GetCachedString(1276320389)
        html += StringResources.GetCachedString(1276680144)
        html += StringResources.GetCachedString(1276335140)
        ' The column names are also cached strings. Val keeps only the leading numeric part, so a
        ' non-numeric value prints as 0.
        html &= StringResources.GetCachedString(1276325850) & Val(noteRs.Value(StringResources.GetCachedString(1276685264))) & StringResources.GetCachedString(1276644587) & HtmlText(noteRs.Value(StringResources.GetCachedString(1276853852))) & StringResources.GetCachedString(1276335165)
        html += StringResources.GetCachedString(1276845554)
        html += StringResources.GetCachedString(1276679588)
        ' The shared address block for the "Servicos" report sits between the two header tables.
        html += ReportHelper.BuildAddressBlock("Servicos", True, False, True, True, True, False, False, String.Empty)

        ' The second header block repeats the same NFTIPORPS heading rule before the customer
        ' details.
        noteType = Val(noteRs.Value("NFTIPORPS"))

        Select Case noteType
            Case 2
                html &= "<h5>" & HtmlText(noteRs.Value("CodReceitaDescr")) & StringResources.GetCachedString(1276329473)
            Case 1
                html &= "<h4>" & HtmlText(noteRs.Value("CodReceitaDescr")) & StringResources.GetCachedString(1276329473)
        End Select

        html += "<table>"
        html += "<tbody>"
        html &= StringResources.GetCachedString(1276329940) & certificateId & StringResources.GetCachedString(1276679197)
        html += StringResources.GetCachedString(1276329737)
        html &= StringResources.GetCachedString(1276329940) & ImpEsp(noteRs.Value("CodReceita"), 10, 3, 2) & StringResources.GetCachedString(1276679197)
        html += StringResources.GetCachedString(1276680144)
        html += StringResources.GetCachedString(1276335595)

        ' NFTipoPessoa 1 formats NFCPFCNPJ with Formata_CPF and adds one extra encoded field. Any
        ' other value, for example 2, uses Formata_CNPJ and only the name.
        html &= StringResources.GetCachedString(1276325850) & Val(noteRs.Value(StringResources.GetCachedString(1276685264))) & StringResources.GetCachedString(1276644587) &
            HtmlText(noteRs.Value(StringResources.GetCachedString(1276853852))) & StringResources.GetCachedString(1276641789) &
            If(Val(noteRs.Value("NFTipoPessoa")) = 1,
               StringResources.GetCachedString(1276325701) & Formata_CPF(noteRs.Value("NFCPFCNPJ")) & StringResources.GetCachedString(1276325030) & HtmlText(noteRs.Value("NFTomadorNome")) & StringResources.GetCachedString(1276329058) & HtmlText(noteRs.Value(StringResources.GetCachedString(1276838542))),
               StringResources.GetCachedString(1276325689) & Formata_CNPJ(noteRs.Value("NFCPFCNPJ")) & StringResources.GetCachedString(1276325659) & HtmlText(noteRs.Value("NFTomadorNome"))) &
            StringResources.GetCachedString(1276679749) & StringResources.GetCachedString(1276324993) & HtmlText(noteRs.Value(StringResources.GetCachedString(1276679521))) & StringResources.GetCachedString(1276679749)

        ' The address fields are encoded one by one. The CEP is formatted by Formata_CEP with
        ' False rather than encoded.
        html &= StringResources.GetCachedString(1276325091) & HtmlText(noteRs.Value(StringResources.GetCachedString(1277120619))) & StringResources.GetCachedString(1276679749) &
            StringResources.GetCachedString(1276325057) & HtmlText(noteRs.Value(StringResources.GetCachedString(1276647899))) & StringResources.GetCachedString(1276679749) &
            StringResources.GetCachedString(1276324897) & HtmlText(noteRs.Value(StringResources.GetCachedString(1276647716))) & StringResources.GetCachedString(1276324864) &
            Formata_CEP(noteRs.Value("NFTomadorEnderecoCEP"), False) & StringResources.GetCachedString(1276324960) &
            HtmlText(noteRs.Value(StringResources.GetCachedString(1276647743))) & StringResources.GetCachedString(1276679749)

        html += StringResources.GetCachedString(1276845554)

        ' The item query gets its own database handle from the session, separate from the one used
        ' for the note.
        Dim itemsDb As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim itemsSql As String

        ' The item SQL is assembled from cached fragments around the certificate id and the
        ' quote-doubled revenue code, the same filter used for the note.
        itemsSql = StringResources.GetCachedString(1276329218) & certificateId & StringResources.GetCachedString(1277131255) & Replace(revenueCode, "'", "''") & StringResources.GetCachedString(1277132972)

        errorText = String.Empty
        ' The return value is not checked here. Both the column header and the loop below depend
        ' only on itemsRs.EOF.
        itemsDb.TBExecutaSql(itemsSql, itemsRs, errorText, True, String.Empty, False)

        ' The column header is written only when there is at least one item. In non-compact mode,
        ' the header cell at 112 and the three at 119–121 match the row cells at 157 and 167–169,
        ' so header and row widths stay aligned in both modes.
        If Not itemsRs.EOF Then
            html += StringResources.GetCachedString(1276329283)
            html += StringResources.GetCachedString(1276328684)
            html += StringResources.GetCachedString(1276324747)
            html += StringResources.GetCachedString(1276324844)
            html += StringResources.GetCachedString(1276324814)
            html += StringResources.GetCachedString(1276324655)
            If Not compact Then
                html += StringResources.GetCachedString(1276324627)
            End If
            html += StringResources.GetCachedString(1276324723)
            html += StringResources.GetCachedString(1276324690)
            html += StringResources.GetCachedString(1276324016)
            html += StringResources.GetCachedString(1276323994)
            If Not compact Then
                html += StringResources.GetCachedString(1276324089)
                html += StringResources.GetCachedString(1276324053)
                html += StringResources.GetCachedString(1276323888)
            End If
            html += StringResources.GetCachedString(1276323857)
            html += StringResources.GetCachedString(1276680144)
        End If

        ' subtotal collects the totalLiquidoItem values of service lines since the last group
        ' heading.
        itemCount = 0
        subtotal = 0
        While Not itemsRs.EOF
            itemCount += 1

            ' IdTipoItem 2 is a plain description line, padded to 40 by ImpEsp. It does not change
            ' the subtotal.
            If Val(itemsRs.Value("IdTipoItem")) = 2 Then
                html &= StringResources.GetCachedString(1276323949) & ImpEsp(HtmlText(itemsRs.Value("DescrItem")), 40, 0, 2) & StringResources.GetCachedString(1276681040)

            ElseIf Val(itemsRs.Value("IdTipoItem")) = 1 Then
                ' A type-1 heading first closes the previous group. For example, lines of 100 and
                ' 50 followed by a heading print a subtotal row of 150.00, and the subtotal then
                ' resets to 0. A zero subtotal prints no row.
                If subtotal > 0 Then
                    errorText = String.Empty
                    html &= StringResources.GetCachedString(1276323926) & Formata_Numeros(subtotal, 2, False, errorText) & StringResources.GetCachedString(1276681040)
                    subtotal = 0
                End If
                html &= StringResources.GetCachedString(1276324338) & ImpEsp(HtmlText(itemsRs.Value(StringResources.GetCachedString(1276684478))), 5, 0, 2) & StringResources.GetCachedString(1276641789) & ImpEsp(HtmlText(itemsRs.Value("DescrItem")), 39, 0, 2) & StringResources.GetCachedString(1276681040)
            Else
                If Trim(itemsRs.Value("ServDescricao")) <> String.Empty Then
                End If

                ' Any IdTipoItem other than 1 or 2 is treated as a service line, and its net total
                ' adds to the running subtotal.
                subtotal += Numero(itemsRs.Value("totalLiquidoItem"))

                html &= StringResources.GetCachedString(1276324144) & HtmlText(itemsRs.Value(StringResources.GetCachedString(1276684478))) & StringResources.GetCachedString(1276679197)

                html &= StringResources.GetCachedString(1276324121) & HtmlText(itemsRs.Value("DescrItem")) & StringResources.GetCachedString(1276644595) &
                    HtmlText(itemsRs.Value(StringResources.GetCachedString(1276648922))) & StringResources.GetCachedString(1276644595) &
                    HtmlText(itemsRs.Value(StringResources.GetCachedString(1277124920))) & StringResources.GetCachedString(1276679197)

                html &= StringResources.GetCachedString(1276324223) & HtmlText(itemsRs.Value(StringResources.GetCachedString(1276842564))) & StringResources.GetCachedString(1276679197)

                If Not compact Then
                    html &= StringResources.GetCachedString(1276324188) & HtmlText(itemsRs.Value(StringResources.GetCachedString(1276973522))) & StringResources.GetCachedString(1276679197)
                End If

                html &= StringResources.GetCachedString(1276324188) & HtmlText(itemsRs.Value(StringResources.GetCachedString(1276843879))) & StringResources.GetCachedString(1276679197)

                ' The item rate is shown with 2 decimals. The next value uses the session's
                ' RoundingDigits instead of a fixed precision.
                html &= StringResources.GetCachedString(1276327552) & ImpEsp(itemsRs.Value("ALIQ"), 10, 1, 2) & StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276327552) & ImpEsp(itemsRs.Value(StringResources.GetCachedString(1276854141)), 12, 1, AppSession.Session.RoundingDigits) & StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276327552) & ImpEsp(itemsRs.Value("totalLiquidoItem"), 15, 1, 2) & StringResources.GetCachedString(1276679197)

                If Not compact Then
                    html &= StringResources.GetCachedString(1276327654) & ImpEsp(Numero(itemsRs.Value(StringResources.GetCachedString(1276842649))), 15, 1, 2) & StringResources.GetCachedString(1276679197)
                    html &= StringResources.GetCachedString(1276327654) & ImpEsp(Numero(itemsRs.Value(StringResources.GetCachedString(1276842891))), 15, 1, 2) & StringResources.GetCachedString(1276679197)
                    html &= StringResources.GetCachedString(1276327552) & ImpEsp(Numero(itemsRs.Value(StringResources.GetCachedString(1277124201))), 15, 1, 2) & StringResources.GetCachedString(1276679197)
                End If

                ' A flag column equal to 1 selects one cached label. Any other value shows the
                ' item's own field instead.
                html &= StringResources.GetCachedString(1276327627) & If(Val(itemsRs.Value(StringResources.GetCachedString(1277124824))) = 1, StringResources.GetCachedString(1276843576), StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276679197)

                html += StringResources.GetCachedString(1276680144)

                ' Only while AppSession.Session.FeatureFlags.myq() returns true does each service
                ' item run an extra query. That query is keyed by revenue code, certificate id and
                ' the item's field, which is placed between single quotes.
                If AppSession.Session.FeatureFlags.myq() Then

                    Dim aliqDb As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
                    Dim aliqSql As String

                    aliqSql = StringResources.GetCachedString(1276328552) & Replace(revenueCode, "'", "''") & StringResources.GetCachedString(1276327545) & certificateId & StringResources.GetCachedString(1276857679) &
                        itemsRs.Value(StringResources.GetCachedString(1276684478)) & "'" & StringResources.GetCachedString(1276328881)

                    errorText = String.Empty
                    ' Rate rows are written only when the query reports more than zero rows. Each
                    ' row contributes a label cell, a rate cell and a detail cell.
                    If aliqDb.TBExecutaSql(aliqSql, aliqRs, errorText, True, String.Empty, False) > 0 Then
                        While Not aliqRs.EOF
                            html += StringResources.GetCachedString(1276327856)
                            html += StringResources.GetCachedString(1276327908)

                            ' VALOR_RET_ISS of zero or less selects the first label. The same test
                            ' at 200 leaves the detail cell empty, while a positive value shows
                            ' the number followed by the trimmed, upper-cased description.
                            If Val(aliqRs.Value("VALOR_RET_ISS")) <= 0 Then
                                html += StringResources.GetCachedString(1276328934)
                            Else
                                html += StringResources.GetCachedString(1276328918)
                            End If

                            html += StringResources.GetCachedString(1276679197)

                            ' The rate in these rows uses 4 decimals, compared with 2 in the item
                            ' row above.
                            html &= StringResources.GetCachedString(1276327552) & ImpEsp(aliqRs.Value("ALIQ"), 10, 1, 4) & StringResources.GetCachedString(1276679197)

                            html &= StringResources.GetCachedString(1276327751) &
                                If(Val(aliqRs.Value("VALOR_RET_ISS")) <= 0,
                                   String.Empty,
                                   StringResources.GetCachedString(1276328710) & Val(aliqRs.Value("VALOR_RET_ISS")) & StringResources.GetCachedString(1276877337) & HtmlText(UCase(Trim(aliqRs.Value("DESCR_COD_TRIBUT_SERV"))))) &
                                StringResources.GetCachedString(1276679197)

                            html += StringResources.GetCachedString(1276680144)

                            ' Advancing aliqRs keeps the inner loop finite. Without it, the loop
                            ' would repeat the first rate row forever.
                            aliqRs.MoveNext()
                        End While

                    End If
                    ' Clearing aliqRs means the next item's query starts from a fresh reference
                    ' instead of the previous item's recordset.
                    aliqRs = Nothing

                End If

            End If

            ' Advancing itemsRs ends the outer loop once EOF is reached.
            itemsRs.MoveNext()
        End While

        ' The last group has no following heading to close it, so its subtotal is printed here.
        ' For example, a final group of 40 and 60 prints 100.00.
        If subtotal > 0 Then
            errorText = String.Empty
            html &= StringResources.GetCachedString(1276323926) & Formata_Numeros(subtotal, 2, False, errorText) & StringResources.GetCachedString(1276681040)
            subtotal = 0
        End If

        html += StringResources.GetCachedString(1276681624)
        html += StringResources.GetCachedString(1276328812)
        html += StringResources.GetCachedString(1276331835)

        ' Compact mode writes one totals row. Its fourth value is computed as totalDesconto +
        ' ServicoValor (for example 100 + 900 = 1000), followed by totalLiquido.
        If compact Then
            html += StringResources.GetCachedString(1276335552)
            html &= StringResources.GetCachedString(1276328427) & ImpEsp(noteRs.Value(StringResources.GetCachedString(1276852153)), 15, 1, 2) &
                StringResources.GetCachedString(1276328229) & ImpEsp(noteRs.Value(StringResources.GetCachedString(1276852194)), 15, 1, 2) &
                StringResources.GetCachedString(1276328229) & ImpEsp(noteRs.Value(StringResources.GetCachedString(1277124216)), 15, 1, 2) &
                StringResources.GetCachedString(1276328229) & ImpEsp(Numero(noteRs.Value("totalDesconto")) + Numero(noteRs.Value("ServicoValor")), 15, 1, 2) &
                StringResources.GetCachedString(1276331364) & ImpEsp(noteRs.Value("totalLiquido"), 15, 1, 2) &
                StringResources.GetCachedString(1276855007)
        Else
            ' Non-compact mode writes three totals rows from note columns. The first ends with
            ' totalDesconto, the second with ServicoValor, and the third with totalLiquido.
            html += StringResources.GetCachedString(1276334771)
            html &= StringResources.GetCachedString(1276328427) & ImpEsp(noteRs.Value(StringResources.GetCachedString(1277121301)), 15, 1, 2) &
                StringResources.GetCachedString(1276328229) & ImpEsp(noteRs.Value(StringResources.GetCachedString(1277121391)), 15, 1, 2) &
                StringResources.GetCachedString(1276328229) & ImpEsp(noteRs.Value(StringResources.GetCachedString(1277121432)), 15, 1, 2) &
                StringResources.GetCachedString(1276328229) & ImpEsp(noteRs.Value(StringResources.GetCachedString(1277121515)), 15, 1, 2) &
                StringResources.GetCachedString(1276328229) & ImpEsp(noteRs.Value("totalDesconto"), 15, 1, 2) &
                StringResources.GetCachedString(1276681040)

            html += StringResources.GetCachedString(1276331040)
            html &= StringResources.GetCachedString(1276328427) & ImpEsp(noteRs.Value(StringResources.GetCachedString(1276979173)), 15, 1, 2) &
                StringResources.GetCachedString(1276328229) & ImpEsp(noteRs.Value(StringResources.GetCachedString(1277124106)), 15, 1, 2) &
                StringResources.GetCachedString(1276328229) & ImpEsp(noteRs.Value(StringResources.GetCachedString(1277086546)), 15, 1, 2) &
                StringResources.GetCachedString(1276328229) & ImpEsp(noteRs.Value(StringResources.GetCachedString(1277124122)), 15, 1, 2) &
                StringResources.GetCachedString(1276328229) & ImpEsp(noteRs.Value("ServicoValor"), 15, 1, 2) &
                StringResources.GetCachedString(1276681040)

            html += StringResources.GetCachedString(1276334648)
            html &= StringResources.GetCachedString(1276328427) & ImpEsp(noteRs.Value(StringResources.GetCachedString(1276852153)), 15, 1, 2) &
                StringResources.GetCachedString(1276328229) & ImpEsp(noteRs.Value(StringResources.GetCachedString(1276852194)), 15, 1, 2) &
                StringResources.GetCachedString(1276328229) & ImpEsp(noteRs.Value(StringResources.GetCachedString(1277124216)), 15, 1, 2) &
                StringResources.GetCachedString(1276328229) & ImpEsp(noteRs.Value(StringResources.GetCachedString(1277124201)), 15, 1, 2) &
                StringResources.GetCachedString(1276331364) & ImpEsp(noteRs.Value("totalLiquido"), 15, 1, 2) &
                StringResources.GetCachedString(1276855007)
        End If

        html += StringResources.GetCachedString(1276681624)

        ' The block for a second party appears only when AliquotaServicoRPS is positive. It uses
        ' the same CPF/CNPJ switch on a type value of 1.
        If Val(noteRs.Value("AliquotaServicoRPS")) > 0 Then
            html += StringResources.GetCachedString(1276328812)
            html += StringResources.GetCachedString(1276326491)

            html &= StringResources.GetCachedString(1276326832) & Val(noteRs.Value("AliquotaServicoRPS")) & StringResources.GetCachedString(1276644587) &
                HtmlText(noteRs.Value(StringResources.GetCachedString(1277120961))) & StringResources.GetCachedString(1276641789) &
                If(Val(noteRs.Value(StringResources.GetCachedString(1277120924))) = 1,
                   StringResources.GetCachedString(1276325701) & Formata_CPF(noteRs.Value(StringResources.GetCachedString(1277120782))) & StringResources.GetCachedString(1276325030) & HtmlText(noteRs.Value(StringResources.GetCachedString(1277124264))),
                   StringResources.GetCachedString(1276325689) & Formata_CNPJ(noteRs.Value(StringResources.GetCachedString(1277120782))) & StringResources.GetCachedString(1276325659) & HtmlText(noteRs.Value(StringResources.GetCachedString(1277124264)))) &
                StringResources.GetCachedString(1276679749) & StringResources.GetCachedString(1276324993) & HtmlText(noteRs.Value(StringResources.GetCachedString(1277121011))) & StringResources.GetCachedString(1276679749)

            html &= StringResources.GetCachedString(1276325091) & HtmlText(noteRs.Value(StringResources.GetCachedString(1277120796))) & StringResources.GetCachedString(1276679749) &
                StringResources.GetCachedString(1276324897) & HtmlText(noteRs.Value(StringResources.GetCachedString(1277120886))) & StringResources.GetCachedString(1276324960) &
                HtmlText(noteRs.Value(StringResources.GetCachedString(1277120842))) & StringResources.GetCachedString(1276679749) &
                StringResources.GetCachedString(1276326809) & AccountingRules.BuildCodeLabel(CInt(Val(noteRs.Value(StringResources.GetCachedString(1277120983)))), False) & StringResources.GetCachedString(1276679749) &
                StringResources.GetCachedString(1276326848) & HtmlText(noteRs.Value(StringResources.GetCachedString(1277120814))) & StringResources.GetCachedString(1276326693) &
                HtmlText(noteRs.Value(StringResources.GetCachedString(1277131095))) & StringResources.GetCachedString(1276679749)

            html &= StringResources.GetCachedString(1276326670) & HtmlText(noteRs.Value(StringResources.GetCachedString(1277124286))) & StringResources.GetCachedString(1276326770) &
                HtmlText(noteRs.Value(StringResources.GetCachedString(1277124129))) & StringResources.GetCachedString(1276326737) &
                HtmlText(noteRs.Value(StringResources.GetCachedString(1277124233))) & StringResources.GetCachedString(1276679749) &
                StringResources.GetCachedString(1276326071) & HtmlText(noteRs.Value(StringResources.GetCachedString(1277124248))) & StringResources.GetCachedString(1276326044) &
                HtmlText(noteRs.Value(StringResources.GetCachedString(1277124291))) & StringResources.GetCachedString(1276326085) &
                HtmlText(noteRs.Value(StringResources.GetCachedString(1277124307))) & StringResources.GetCachedString(1276679749)

            html += StringResources.GetCachedString(1276845554)
        End If

        ' The notes start with the taxation-type description and its closing fragment, but only
        ' when that text is not blank.
        If Trim(noteRs.Value("TipoTributacaoDescrNota")) <> String.Empty Then
            notes = StringResources.GetCachedString(1276325993) & HtmlText(noteRs.Value("TipoTributacaoDescrNota")) & StringResources.GetCachedString(1276679749)
            notes += StringResources.GetCachedString(1276325937)
        Else
            notes = String.Empty
        End If

        ' The exigibility and observation texts are each appended only when they are not blank
        ' after trimming.
        If Trim(noteRs.Value("TributacaoExigibilidade")) <> String.Empty Then
            notes = notes & StringResources.GetCachedString(1276326012) & HtmlText(noteRs.Value("TributacaoExigibilidade")) & StringResources.GetCachedString(1276679749)
        End If

        If Trim(noteRs.Value("xml_nfse_obs")) <> String.Empty Then
            notes = notes & StringResources.GetCachedString(1276325982) & HtmlText(noteRs.Value("xml_nfse_obs")) & StringResources.GetCachedString(1276679749)
        End If

        ' A positive deduction rate takes precedence and is shown with four decimals. The total
        ' deduction value, with two decimals, is used only when the rate is not positive.
        If noteRs.ValueDouble("ALIQUOTA_DEDUCAO", 9) > 0 Then
            notes = notes & StringResources.GetCachedString(1276334997) & ReportHelper.FormatFourDecimals(noteRs.ValueDouble("ALIQUOTA_DEDUCAO", 9), String.Empty) & StringResources.GetCachedString(1276679749)
        ElseIf noteRs.ValueDouble("VAL_TOTAL_DEDUCOES", 9) > 0 Then
            notes = notes & StringResources.GetCachedString(1276335040) & ReportHelper.FormatTwoDecimals(noteRs.ValueDouble("VAL_TOTAL_DEDUCOES", 9), String.Empty) & StringResources.GetCachedString(1276679749)
        End If

        ' The closing fragment is added only when at least one note part was written.
        If Trim(notes) <> String.Empty Then
            notes += StringResources.GetCachedString(1276325937)
        End If

        ' The separator fragment is appended even when notes is empty.
        html = html & StringResources.GetCachedString(1276679749) & notes

        ' The accumulated fragment is wrapped by GeraHtmlPaginadoDoc under the "Servicos" report
        ' name. Its result becomes the method's return value.
        BuildHtmlReport = GeraHtmlPaginadoDoc("Servicos", html, 8, 0, String.Empty, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), False, False, False, False, String.Empty)

        ' The recordset references are released only on this path. The early exit at 27 returns
        ' before these lines.
        itemsRs = Nothing
        noteRs = Nothing

    End Function

    ''' <summary>
    ''' Convert.ToString turns Nothing or DBNull into an empty string. HtmlEncode then escapes
    ''' markup characters, so "A &amp; B" becomes "A &amp;amp; B" and cannot break the surrounding
    ''' tags.
    ''' </summary>
    Private Shared Function HtmlText(ByVal value As Object) As String
        Return WebUtility.HtmlEncode(Convert.ToString(value))
    End Function

End Class
