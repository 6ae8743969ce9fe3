' Builds printable text for an hours-entry record identified by Numero, reading rows through
' AppSession.GetDatabase() and laying them out with ReportHelper. BuildDetailedReport writes a
' header into one builder and three item grids (tasks with hours, products, documents) into
' another. It then adds a period grid whose summary row repeats the totals those grids gathered,
' so the grids must run before that row is built. BuildPrintText produces a single-record layout
' as one string, with optional printer escape codes and framing text. Option Strict Off is needed
' because quantities and hours come back through late-bound calls and are summed as Object.
Option Strict Off
Option Explicit On

Imports System.Text
Imports Microsoft.VisualBasic.CompilerServices

Partial Public NotInheritable Class ReportBuilder2

#Region "Funções de Impressão de Recepcao"

    ''' <summary>
    ''' Returns an empty string when the header query yields no rows or when any step throws. After
    ''' ExibeErros shows the error, a caller cannot tell these two cases apart from the returned
    ''' value alone.
    ''' </summary>
    Public Function BuildDetailedReport(ByVal Numero As Integer) As String

        ' The three totals start at the Double default of zero, so a grid whose recordset never
        ' arrives adds 0 to the summary row at the end.
        Dim TotDocumentos As Double
        Dim TotHoras As Double
        Dim TotProdutos As Double
        Dim RsItens As NORRARA.Dados.Recordset
        Dim Impr As StringBuilder
        Dim Arr1Cab() As String
        Dim Arr2Cab() As String
        Dim Arr3Cab() As String
        Dim Tran As StringBuilder
        Dim RsTemp As NORRARA.Dados.Recordset
        Dim ValorItem As Double

        Try

            RsTemp = Nothing
            RsItens = Nothing

            ' TBExecutaSql returns a count; zero or less stops the method before any text is
            ' built. RsTemp then stays the header record read by every Tran line below.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276854697) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276858048) & Numero, RsTemp, "", True, "", False) <= 0 Then
                Return String.Empty
            End If

            ' Tran collects the header and Impr collects the grids. The two are joined only in the
            ' final Return, header first.
            Tran = New StringBuilder
            Impr = New StringBuilder

            'CABEÇALHO DA TRANSAÇÃO
            Tran.Append(ReportHelper.BuildAddressBlock("CÓPIA DO RELATÓRIO DE LANÇAMENTO DE HORAS", False, True, True, True, False, True, False, ""))
            Tran.Append(vbLf)

            Tran.Append(StringResources.GetCachedString(1276860190) & NORRARA.Formatacao.FormatEx(CStr(Numero), StringResources.GetCachedString(1276847916), False, True, False, False) & StringResources.GetCachedString(1276860252))

            ' Two date fields from the header record are formatted with the same date format, one
            ' per line.
            Tran.Append(StringResources.GetCachedString(1276859539) & NORRARA.Formatacao.FormatEx(RsTemp.Value(StringResources.GetCachedString(1276822729)), NORRARA.Formatacao.FormatoDatas.Data) & StringResources.GetCachedString(1276859627))
            Tran.Append(StringResources.GetCachedString(1276859607) & NORRARA.Formatacao.FormatEx(RsTemp.Value(StringResources.GetCachedString(1276848150)), NORRARA.Formatacao.FormatoDatas.Data) & StringResources.GetCachedString(1276859423))

            Tran.Append(StringResources.GetCachedString(1276859502))
            ' Val turns a non-numeric field into 0 before CInt, so a missing customer id reaches
            ' BuildCustomerBlock as 0 rather than throwing.
            Tran.Append(ReportHelper.BuildCustomerBlock(CInt(Val(RsTemp.Value(StringResources.GetCachedString(1276685264)))), StringResources.GetCachedString(1276829666), False, True, True, False, False, False))
            Tran.Append(StringResources.GetCachedString(1276859502))

            ' Val keeps only the leading numeric part of the first field, while the second field
            ' is appended as read.
            Tran.Append(StringResources.GetCachedString(1276855283) & Val(RsTemp.Value(StringResources.GetCachedString(1276682548))) & StringResources.GetCachedString(1276681075) & RsTemp.Value(StringResources.GetCachedString(1276847271)) & StringResources.GetCachedString(1276859480))

            Dim NumTrans As Integer = Numero
            Dim IdRaiz As Integer
            ' The root id line is written only for a positive result; zero or a negative value
            ' leaves it out of the header.
            IdRaiz = AccountingRules.FindRootId(NumTrans, False)
            If IdRaiz > 0 Then
                Tran.Append(StringResources.GetCachedString(1276859807) & IdRaiz & StringResources.GetCachedString(1276681075))
            End If

            Tran.Append(StringResources.GetCachedString(1276859893))

            'Imprime as Tarefas
            AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276862052) & Numero & StringResources.GetCachedString(1276862277), RsItens, "", True, "", False)

            ' The return count of the task query is not checked. The grid is skipped only when no
            ' recordset comes back, and an empty recordset still prints the title, column row and
            ' a zero total.
            If Not RsItens Is Nothing Then
                Arr1Cab = New String() {StringResources.GetCachedString(1276861684), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276861632)}
                Arr2Cab = New String() {StringResources.GetCachedString(1276858993), New String("@"c, 40) & "#", StringResources.GetCachedString(1276861654)}
                Arr3Cab = New String() {StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276861483), StringResources.GetCachedString(1276849760)}

                'Título imprime Grid
                Impr.Append(StringResources.GetCachedString(1276861489))
                ' UBound plus one gives the column count passed in the grid title, here 3 for the
                ' three task columns.
                Impr.Append(StringResources.GetCachedString(1276859051) & (UBound(Arr2Cab) + 1) & StringResources.GetCachedString(1276679189))
                Impr.Append(StringResources.GetCachedString(1276861534))

                'Coluna
                Impr.Append(ReportHelper.BuildRowsText(Arr1Cab, Arr2Cab, Nothing, True, True, True, 8, Arr3Cab, False, True))

                ' TotHoras is reset here and kept after the loop, because the period summary
                ' reuses it.
                TotHoras = 0

                Do Until RsItens.EOF
                    ' Each task row shows the numeric code, a description looked up by that code
                    ' through TBLerCampoTabela, and the hours field formatted by ConvDecimalHora.
                    ' The hours value first passes through the late-bound NORRARA.Numeros call.
                    Impr.Append(ReportHelper.BuildRowsText(Arr1Cab, Arr2Cab,
                        New String() {
                    CStr(Val(RsItens.Value(StringResources.GetCachedString(1276861684)))),
                    AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276652809), StringResources.GetCachedString(1276644309) & Val(RsItens.Value(StringResources.GetCachedString(1276861684))), False),
                    NORRARA.DataHora.ConvDecimalHora(CDbl(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {RsItens.Value(StringResources.GetCachedString(1276861828))}, Nothing, Nothing, Nothing)), True, "", False)},
                        False, True, True, 8, Arr3Cab, False, True))

                    ' The same late-bound conversion is called a second time for the sum, and
                    ' Option Strict Off lets Double plus Object compile. For example, tasks of 1.5
                    ' and 2.25 leave TotHoras at 3.75 before it is formatted for the total row.
                    TotHoras = TotHoras + NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {RsItens.Value(StringResources.GetCachedString(1276861828))}, Nothing, Nothing, Nothing)

                    RsItens.MoveNext()
                Loop

                'Totais do Grid
                Impr.Append(ReportHelper.BuildRowsText(Arr1Cab, Arr2Cab,
                        New String() {"", "TOTAL: ", NORRARA.DataHora.ConvDecimalHora(CStr(TotHoras), True, "", False)}, False, True, True, 8, Arr3Cab, False, True))

                ' Three line feeds separate this grid from the next block.
                Impr.Append(vbLf & vbLf & vbLf)
            End If

            ' Clearing RsItens means the next Is Nothing check only passes when the product query
            ' supplies its own recordset. Otherwise task rows could be read again.
            RsItens = Nothing

            Impr.Append(StringResources.GetCachedString(1276679749))

            'GRID DE PRODUTOS
            AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276861934) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276644595) & Numero & StringResources.GetCachedString(1276644595) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276861046), RsItens, "", False, "", False)

            ' The product query is built with the database's CarLike text around Numero, and its
            ' return count is ignored the same way as the task query.
            If Not RsItens Is Nothing Then
                Arr1Cab = New String() {StringResources.GetCachedString(1276856732), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276848519), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276849884), StringResources.GetCachedString(1276846175)}
                ' The six masks set the column layouts: a 14-character and a 41-character pattern,
                ' unit-padded and delimiter-suffixed numeric patterns, and a 51-character pattern
                ' for the last column.
                Arr2Cab = New String() {New String("@"c, 13) & "#", New String("@"c, 40) & "#", StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), New String("@"c, 50) & "#"}
                Arr3Cab = New String() {StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849774), StringResources.GetCachedString(1276849780), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276853148)}

                'Titulo imprime Grid
                Impr.Append(StringResources.GetCachedString(1276861267))
                ' Gives a column count of 6 here, matching the six entries in each Arr array.
                Impr.Append(StringResources.GetCachedString(1276859051) & (UBound(Arr2Cab) + 1) & StringResources.GetCachedString(1276679189))
                Impr.Append(StringResources.GetCachedString(1276860666))

                'Coluna
                Impr.Append(ReportHelper.BuildRowsText(Arr1Cab, Arr2Cab, Nothing, True, True, True, 8, Arr3Cab, False, True))

                TotProdutos = 0

                Do Until RsItens.EOF
                    ' The row value is the product of two fields, each converted through the same
                    ' NORRARA.Numeros call. For example, 3 and 12.5 give 37.5, which is also added to
                    ' TotProdutos.
                    ValorItem = NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {RsItens.Value(StringResources.GetCachedString(1276860440))}, Nothing, Nothing, Nothing) * NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {RsItens.Value(StringResources.GetCachedString(1276860522))}, Nothing, Nothing, Nothing)
                    TotProdutos += ValorItem

                    Impr.Append(ReportHelper.BuildRowsText(Arr1Cab, Arr2Cab,
                        New String() {
                    CStr(RsItens.Value(StringResources.GetCachedString(1276843739))),
                    CStr(RsItens.Value(StringResources.GetCachedString(1276650351))),
                    CStr(RsItens.Value(StringResources.GetCachedString(1276843879))),
                    CStr(RsItens.Value(StringResources.GetCachedString(1276860440))),
                    CStr(ValorItem),
                    CStr(Val(RsItens.Value(StringResources.GetCachedString(1276685264))) & StringResources.GetCachedString(1276641789) & RsItens.Value(StringResources.GetCachedString(1276853852)))},
                        False, True, True, 8, Arr3Cab, False, True))

                    RsItens.MoveNext()
                Loop

                'Totais do Grid
                Impr.Append(ReportHelper.BuildRowsText(Arr1Cab, Arr2Cab,
                        New String() {"", StringResources.GetCachedString(1276860542), StringResources.GetCachedString(1276860492), "", CStr(TotProdutos), ""}, False, True, True, 8, Arr3Cab, False, True))

                ' The product total row leaves the unit column blank and puts TotProdutos under
                ' the value column, which keeps the total aligned with the per-row ValorItem.
                Impr.Append(vbLf & vbLf & vbLf)
            End If

            ' Reset for the same reason as after the task grid, so the document grid never reuses
            ' product rows.
            RsItens = Nothing

            Impr.Append(StringResources.GetCachedString(1276679749))

            'GRID DE DOCUMENTOS
            AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276860507) & Numero & StringResources.GetCachedString(1276860794), RsItens, "", False, "", False)

            ' The document grid uses five columns, the product layout without its last column.
            If Not RsItens Is Nothing Then
                Arr1Cab = New String() {StringResources.GetCachedString(1276856732), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276848519), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276824130)}
                Arr2Cab = New String() {New String("@"c, 13) & "#", New String("@"c, 40) & "#", StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True)}
                Arr3Cab = New String() {StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276859707), StringResources.GetCachedString(1276849780), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789)}

                'Titulo imprime Grid
                Impr.Append(StringResources.GetCachedString(1276861267))
                Impr.Append(StringResources.GetCachedString(1276859051) & (UBound(Arr2Cab) + 1) & StringResources.GetCachedString(1276679189))
                Impr.Append(StringResources.GetCachedString(1276864248))

                'Coluna
                Impr.Append(ReportHelper.BuildRowsText(Arr1Cab, Arr2Cab, Nothing, True, True, True, 8, Arr3Cab, False, True))

                TotDocumentos = 0

                Do Until RsItens.EOF
                    ' Each document value is the converted quantity times
                    ' AccountingRules.GetUnitPrice for the row's code, with 0 as the second
                    ' argument. For example, a quantity of 4 and a unit price of 10 give 40, which
                    ' also goes into TotDocumentos.
                    ValorItem = NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {RsItens.Value(StringResources.GetCachedString(1276860440))}, Nothing, Nothing, Nothing) * AccountingRules.GetUnitPrice(CStr(RsItens.Value(StringResources.GetCachedString(1276843739))), 0)
                    TotDocumentos += ValorItem

                    Impr.Append(ReportHelper.BuildRowsText(Arr1Cab, Arr2Cab,
                        New String() {
                    CStr(RsItens.Value(StringResources.GetCachedString(1276843739))),
                    CStr(RsItens.Value(StringResources.GetCachedString(1276650351))),
                    CStr(RsItens.Value(StringResources.GetCachedString(1276843879))),
                    CStr(RsItens.Value(StringResources.GetCachedString(1276860440))),
                    CStr(ValorItem)},
                        False, True, True, 8, Arr3Cab, False, True))

                    RsItens.MoveNext()
                Loop

                'Totais do Grid
                Impr.Append(ReportHelper.BuildRowsText(Arr1Cab, Arr2Cab,
                        New String() {"", StringResources.GetCachedString(1276864024), StringResources.GetCachedString(1276860492), "", CStr(TotDocumentos)}, False, True, True, 8, Arr3Cab, False, True))

                Impr.Append(vbLf & vbLf & vbLf)
            End If

            ' Cleared before the period queries, which assign RsItens again.
            RsItens = Nothing

            Impr.Append(StringResources.GetCachedString(1276679749))

            'PERÍODO DO LANÇAMENTO
            Dim DtInicialStr As String = ""
            ' The start date is read only when the query returns rows. The query appends the
            ' database's CDataDB text after Numero.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276864109) & Numero & StringResources.GetCachedString(1276864386) & AppSession.GetDatabase().CDataDB(), RsItens, "", True, "", False) > 0 Then

                DtInicialStr = CStr(NORRARA.Formatacao.FormatEx(RsItens.Value(StringResources.GetCachedString(1276864405)), NORRARA.Formatacao.FormatoDatas.Data))
            End If

            ' An empty start date, from no rows or an empty formatted value, is replaced by a
            ' fixed text so the summary cell is never blank. The end date below uses the same
            ' fallback text.
            If DtInicialStr = String.Empty Then DtInicialStr = StringResources.GetCachedString(1276864486)

            Dim DtFinalStr As String = ""
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276864492) & Numero & StringResources.GetCachedString(1276864258) & AppSession.GetDatabase().CDataDB(), RsItens, "", True, "", False) > 0 Then

                DtFinalStr = CStr(NORRARA.Formatacao.FormatEx(RsItens.Value(StringResources.GetCachedString(1276864277)), NORRARA.Formatacao.FormatoDatas.Data))
            End If

            If DtFinalStr = String.Empty Then DtFinalStr = StringResources.GetCachedString(1276864486)

            ' The period grid has one row of data: start and end dates, then the hours, products
            ' and documents totals built by the three grids above. It must therefore stay after
            ' them.
            Arr1Cab = New String() {StringResources.GetCachedString(1276824151), StringResources.GetCachedString(1276824485), StringResources.GetCachedString(1276861632), StringResources.GetCachedString(1276864359), StringResources.GetCachedString(1276864381)}
            ' The third column has an empty mask, and the hours total is formatted beforehand by
            ' ConvDecimalHora instead.
            Arr2Cab = New String() {StringResources.GetCachedString(1276643175), StringResources.GetCachedString(1276643175), "", StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True)}
            Arr3Cab = New String() {StringResources.GetCachedString(1276849760), StringResources.GetCachedString(1276849760), StringResources.GetCachedString(1276849760), StringResources.GetCachedString(1276849760), StringResources.GetCachedString(1276849760)}

            Impr.Append(StringResources.GetCachedString(1276864345))
            Impr.Append(StringResources.GetCachedString(1276859051) & (UBound(Arr2Cab) + 1) & StringResources.GetCachedString(1276679189))
            Impr.Append(StringResources.GetCachedString(1276863686))

            'Colunas
            Impr.Append(ReportHelper.BuildRowsText(Arr1Cab, Arr2Cab, Nothing, True, True, True, 8, Arr3Cab, False, True))

            'TOTAL
            Impr.Append(ReportHelper.BuildRowsText(Arr1Cab, Arr2Cab,
                    New String() {DtInicialStr, DtFinalStr, NORRARA.DataHora.ConvDecimalHora(CStr(TotHoras), True, "", False), CStr(TotProdutos), CStr(TotDocumentos)}, False, True, True, 8, Arr3Cab, False, True))

            'Libera RecordSet para evitar erro de memória
            RsTemp = Nothing
            RsItens = Nothing

            ' The result wraps the header and grid text between two fixed strings, header first.
            Return StringResources.GetCachedString(1276863705) & Tran.ToString & Impr.ToString & StringResources.GetCachedString(1276862198)

        Catch ex As Exception
            NORRARA.Geral.ExibeErros(ex, "")
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Returns the layout for one record, or an empty string when no row matches or an exception
    ''' occurs. The two Boolean flags only add text around the body.
    ''' </summary>
    Public Function BuildPrintText(ByVal Numero As Integer, ByVal ComCodigosEsc As Boolean, ByVal ComLinhas As Boolean) As String

        Dim Tran As String
        Dim RsTemp As NORRARA.Dados.Recordset
        Dim Cont As Integer
        Dim Obs As String()

        Try

            RsTemp = Nothing

            ' Numero is concatenated into the query as a plain number, and a result of zero or
            ' less ends the method with an empty string.
            If AppSession.GetDatabase().TBExecutaSql("SELECT * FROM LANCAMENTOHORAS WHERE LEHNUM=" & _
                    Numero, RsTemp, "", True, "", False) <= 0 Then
                Return String.Empty
            End If

            ' With ComLinhas the text opens with a fixed prefix, and a matching suffix is appended
            ' near the end.
            If ComLinhas = True Then
                Tran = StringResources.GetCachedString(1276863102)
            Else
                Tran = String.Empty
            End If

            Tran = Tran & ReportHelper.BuildAddressBlock("LANÇAMENTO DE HORAS", False, True, True, False, False, True, False, "")

            ' Space(10) separates fields that share one header line; only the date line below ends
            ' with vbCrLf.
            Tran = Tran & StringResources.GetCachedString(1276863479) & NORRARA.Formatacao.FormatEx(CStr(Numero), StringResources.GetCachedString(1276847916), False, True, False, False) & StringResources.GetCachedString(1276644207) & Space(10)

            ' StrDup with a String repeats its first character 20 times, and together with the
            ' trailing "#" this forms the mask for the field.
            Tran = Tran & StringResources.GetCachedString(1276863435) & NORRARA.Formatacao.FormatEx(CStr(RsTemp.Value(StringResources.GetCachedString(1276645010))), StrDup(20, StringResources.GetCachedString(1276676439)) & "#", False, True, False, False) & StringResources.GetCachedString(1276681075) & Space(10)

            Tran = Tran & StringResources.GetCachedString(1276863455) & NORRARA.Formatacao.FormatEx(CStr(RsTemp.Value(StringResources.GetCachedString(1276826705))), StringResources.GetCachedString(1276848256), False, True, False, False) & StringResources.GetCachedString(1276644207) & Space(10)

            Tran = Tran & (StringResources.GetCachedString(1276863280) & NORRARA.Formatacao.FormatEx(RsTemp.Value(StringResources.GetCachedString(1276824611)), NORRARA.Formatacao.FormatoDatas.Data) & StringResources.GetCachedString(1276644207) & vbCrLf)

            ' Both text fields use a 48-character pattern so their lines line up.
            Tran = Tran & StringResources.GetCachedString(1276863242) & NORRARA.Formatacao.FormatEx(CStr(RsTemp.Value(StringResources.GetCachedString(1276650351))), New String("@"c, 47) & "#", False, True, False, False) & StringResources.GetCachedString(1276837057)
            Tran = Tran & StringResources.GetCachedString(1276863262) & NORRARA.Formatacao.FormatEx(CStr(RsTemp.Value(StringResources.GetCachedString(1276826693))), New String("@"c, 47) & "#", False, True, False, False) & StringResources.GetCachedString(1276837057)

            ' Each of these lines shows a numeric code from Val, a dash, and a description padded
            ' to a 44-character pattern.
            Tran = Tran & StringResources.GetCachedString(1276863346) & Val(RsTemp.Value(StringResources.GetCachedString(1276826747))) & " - " & NORRARA.Formatacao.FormatEx(CStr(RsTemp.Value(StringResources.GetCachedString(1276863303))), New String("@"c, 43) & "#", False, True, False, False) & StringResources.GetCachedString(1276837057)
            Tran = Tran & StringResources.GetCachedString(1276863317) & Val(RsTemp.Value(StringResources.GetCachedString(1276827047))) & " - " & NORRARA.Formatacao.FormatEx(CStr(RsTemp.Value(StringResources.GetCachedString(1276862638))), New String("@"c, 43) & "#", False, True, False, False) & StringResources.GetCachedString(1276837057)

            Tran = Tran & ReportHelper.BuildCustomerBlock(CInt(Val(RsTemp.Value(StringResources.GetCachedString(1276826734)))), StringResources.GetCachedString(1276826734), False, True, False, False, False, False)

            ' Split on a string returns at least one element, so the heading and column row are
            ' written whenever the field converts to a string. Only blank pieces are dropped in
            ' the loop.
            Obs = Split(CStr(RsTemp.Value(StringResources.GetCachedString(1276827057))), StringResources.GetCachedString(1276644857))
            If Not Obs Is Nothing AndAlso Obs.Count > 0 Then
                Tran &= "OBSERVAÇÕES GERAIS DAS ATIVIDADES" & vbCrLf
                Tran = Tran & New String("-"c, 134) & vbCrLf
                Dim Arr1Aux() As String = New String() {StringResources.GetCachedString(1276862692)}
                ' The 131-character column fits inside the 134-dash rules drawn around the
                ' observations.
                Dim Arr2Aux() As String = New String() {New String("@"c, 130) & "#"}

                Tran = Tran & ReportHelper.BuildRowsText(Arr1Aux, Arr2Aux, Nothing, True, True, False, 8, Nothing, False, True)
                Tran = Tran & New String("-"c, 134) & vbCrLf

                ' Each non-blank piece becomes its own trimmed row under the single observation
                ' column.
                For Cont = 0 To UBound(Obs)
                    If Trim(Obs(Cont)) = String.Empty Then Continue For
                    Tran = Tran & ReportHelper.BuildRowsText(Arr1Aux, Arr2Aux, New String() {Trim(Obs(Cont))}, False, True, False, 8, Nothing, False, True)
                Next
            End If

            Tran = Tran & New String("-"c, 134) & vbCrLf

            ' The closing line appends one more field of the record as read, followed by vbCrLf.
            Tran = Tran & (StringResources.GetCachedString(1276835880) & RsTemp.Value(StringResources.GetCachedString(1276644303)) & vbCrLf)

            ' The escape codes go in front of everything, including the ComLinhas prefix. The
            ' closing ComLinhas text is appended whenever ComLinhas is True.
            If ComCodigosEsc = True Then
                Tran = _printer.LinhaNormal & _printer.Compactado & Tran
            End If
            If ComLinhas = True Then
                Tran = Tran & StringResources.GetCachedString(1276835901)
            End If

            ' The recordset is released before the text is returned. Errors are routed to
            ' ExibeErros and give an empty string, the same result as a missing record.
            RsTemp = Nothing

            Return Tran

        Catch ex As Exception
            NORRARA.Geral.ExibeErros(ex, "")
            Return String.Empty
        End Try

    End Function

#End Region

End Class
