Option Explicit On
Imports NORRARA

Partial Public NotInheritable Class AccountingRules

    ''' <summary>
    ''' Runs one query filtered by requester and modality, and also by situation unless it is -1 and
    ''' by service code unless it is empty. For each row it appends one number to a
    ''' separator-delimited string, and optionally fills a ParsedRecord list with one entry per row.
    ''' Returns an empty string when TBExecutaSql reports no rows.
    ''' </summary>
    Public Shared Function BuildItemCodes(ByVal requesterCode As Integer, ByVal modality As String, ByVal serviceCode As String, ByVal situation As Integer, ByRef items As List(Of ParsedRecord)) As String
        Dim records As NORRARA.Dados.Recordset = Nothing
        Dim codes As String = String.Empty
        Dim item As ParsedRecord
        'verificando se é para carregar a estrutura
        Dim loadItems As Boolean = (Not items Is Nothing)
        If loadItems Then
            ' The list is cleared so that afterwards it holds only the rows of this query, in
            ' query order, and nothing from an earlier call.
            items.Clear()
        End If

        Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        ' The filters are optional. A situation of -1 means no situation filter, and an empty
        ' service code means no service filter. Each value is joined straight into the SQL text,
        ' so the caller's strings appear in the query as given.
        Dim sql As String = StringResources.GetCachedString(1276347700) & requesterCode & _
                              StringResources.GetCachedString(1276347717) & modality & StringResources.GetCachedString(1276645316) & _
                              If(situation = -1, String.Empty, StringResources.GetCachedString(1276347740) & situation & StringResources.GetCachedString(1276644587)) & _
                              If(serviceCode = String.Empty, String.Empty, StringResources.GetCachedString(1276857679) & serviceCode & StringResources.GetCachedString(1276645316))
        Dim message As String = String.Empty
        ' A positive result from TBExecutaSql is taken as having rows. Otherwise codes stays empty
        ' and no trailing separator is added.
        If database.TBExecutaSql(sql, records, message) > 0 Then
            Do While records.EOF = False
                codes = codes & If(codes = String.Empty, String.Empty, StringResources.GetCachedString(1276644595)) & Numeros.Val(CStr(records.Value(StringResources.GetCachedString(1277147857)))) & _
                       If(Numeros.Val(CStr(records.Value(StringResources.GetCachedString(1276989734)))) <= 0, String.Empty, StringResources.GetCachedString(1276649005) & Numeros.Val(CStr(records.Value(StringResources.GetCachedString(1276989734)))))
                'carregando a estrutura
                If loadItems Then
                    ' Resetting item clears the fields left from the previous row before they are
                    ' filled again.
                    item = Nothing
                    item.Code = records.ValueInteger(StringResources.GetCachedString(1276347070))
                    item.Level = records.ValueInteger(StringResources.GetCachedString(1277025947))
                    ' Name is read using the item code alone. Description, Value and Unit are each
                    ' read with a key that joins the code and the row's level. Each field costs
                    ' one extra database read per row.
                    item.Name = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276347019), StringResources.GetCachedString(1276647189), StringResources.GetCachedString(1277011569) & item.Code, False)
                    item.Description = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276146558), StringResources.GetCachedString(1276145460), StringResources.GetCachedString(1277011569) & item.Code & StringResources.GetCachedString(1277122220) & records.ValueInteger(StringResources.GetCachedString(1277025947)), False)
                    item.Value = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276146500), StringResources.GetCachedString(1276145460), StringResources.GetCachedString(1277011569) & item.Code & StringResources.GetCachedString(1277122220) & records.ValueInteger(StringResources.GetCachedString(1277025947)), False)
                    item.Unit = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276146519), StringResources.GetCachedString(1276145460), StringResources.GetCachedString(1277011569) & item.Code & StringResources.GetCachedString(1277122220) & records.ValueInteger(StringResources.GetCachedString(1277025947)), False)
                    items.Add(item)
                End If
                records.MoveNext()
            Loop
            ' Every non-empty result ends with the separator, so each entry, including the last,
            ' is followed by one.
            codes = codes & StringResources.GetCachedString(1276644595)
        End If
        BuildItemCodes = codes
        records = Nothing
    End Function

    ''' <summary>
    ''' Works like BuildItemCodes with an extra item-code filter, but collects only one number per
    ''' row and never builds records. It uses the same situation rule (-1 means no filter), the same
    ''' service-code rule (empty means no filter) and the same trailing separator.
    ''' </summary>
    Public Shared Function BuildValueList(ByVal requesterCode As Integer, ByVal modality As String, ByVal itemCode As Integer, ByVal serviceCode As String, ByVal situation As Integer) As String
        Dim records As NORRARA.Dados.Recordset = Nothing
        Dim values As String = String.Empty
        Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim sql As String = StringResources.GetCachedString(1276347037) & requesterCode & _
                              StringResources.GetCachedString(1277071588) & itemCode & _
                              StringResources.GetCachedString(1276347717) & modality & StringResources.GetCachedString(1276645316) & _
                              If(situation = -1, String.Empty, StringResources.GetCachedString(1276347740) & situation & StringResources.GetCachedString(1276644587)) & _
                              If(serviceCode = String.Empty, String.Empty, StringResources.GetCachedString(1276857679) & serviceCode & StringResources.GetCachedString(1276645316))
        Dim message As String = String.Empty
        If database.TBExecutaSql(sql, records, message) > 0 Then
            Do While records.EOF = False
                values = values & If(values = String.Empty, String.Empty, StringResources.GetCachedString(1276644595)) & Numeros.Val(CStr(records.Value(StringResources.GetCachedString(1277147857))))
                'próximo ítem
                records.MoveNext()
            Loop
            values = values & StringResources.GetCachedString(1276644595)
        End If
        BuildValueList = values
        records = Nothing
    End Function

    ''' <summary>
    ''' Adds a base amount from a query to three more fields read from a table keyed by the item
    ''' code, then rounds the sum to two decimals through FormatTwoDecimals. For example, a base of
    ''' 100.50 and fields 10, 0 and 2.25 return 112.75.
    ''' </summary>
    Public Shared Function GetTotalAmount(ByVal itemCode As Integer) As Double
        Dim records As NORRARA.Dados.Recordset = Nothing
        Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim sql As String = StringResources.GetCachedString(1276346931) & itemCode
        Dim total As Double
        Dim message As String = String.Empty
        If database.TBExecutaSql(sql, records, message) > 0 Then
            ' The query value is passed to a Numeros member chosen by name at run time through
            ' late binding. Its result is formatted to two decimals and parsed back. When the
            ' query returns nothing, total stays 0.
            total = Numeros.ValEx(ReportHelper.FormatTwoDecimals(CStr(CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {records.Value(StringResources.GetCachedString(1276347292))}, Nothing, Nothing, Nothing)), String.Empty))
        End If
        records = Nothing
        ' These three reads run even when the base query found nothing, so the result can be
        ' non-zero without a base amount.
        total += Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276852153), StringResources.GetCachedString(1276936124), StringResources.GetCachedString(1276823411) & itemCode, False))
        total += Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276852194), StringResources.GetCachedString(1276936124), StringResources.GetCachedString(1276823411) & itemCode, False))
        total += Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276852110), StringResources.GetCachedString(1276936124), StringResources.GetCachedString(1276823411) & itemCode, False))
        GetTotalAmount = CDbl(ReportHelper.FormatTwoDecimals(CStr(total), String.Empty))
    End Function

    ''' <summary>
    ''' First confirms that a record exists for the code. If it does not, the method optionally
    ''' shows a notice and returns 0 without touching valueDate. Otherwise one query supplies a
    ''' value rounded to two decimals and a date. When that query has no rows, the value is 0 and
    ''' valueDate is set to the same date used as the parameter default.
    ''' </summary>
    Public Shared Function GetRecordValue(ByVal code As String, ByVal showMessage As Boolean, Optional ByRef valueDate As Date = #1/1/1753#) As Double
        ' Any run-time error in the body jumps to pros_erro, which shows the error and returns 0.
        On Error GoTo pros_erro
        Dim records As NORRARA.Dados.Recordset = Nothing
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & code & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) = False Then
            'se for para apresentar a mensagem de aviso
            If showMessage Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276347373), MsgBoxStyle.Information)
            End If
            ' This early exit leaves valueDate as the caller passed it, unlike the no-rows branch
            ' below, which resets it.
            Return 0
        End If
        Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim sql As String = StringResources.GetCachedString(1276347150) & code & StringResources.GetCachedString(1276346422)
        Dim value As Double
        Dim message As String = String.Empty
        If database.TBExecutaSql(sql, records, message) > 0 Then
            value = CDbl(ReportHelper.FormatTwoDecimals(CStr(records.Value(StringResources.GetCachedString(1277095145))), String.Empty))
            valueDate = records.ValueDate(StringResources.GetCachedString(1276822729))
        Else
            value = 0
            valueDate = #1/1/1753#
        End If
        records = Nothing
        Return value
pros_erro:
        records = Nothing
        GetRecordValue = 0
        Dim ex As Exception = Err.GetException
        NORRARA.Geral.ExibeErros(ex)
        Exit Function
    End Function

    ''' <summary>
    ''' Works like GetRecordValue but adds optional filters and also returns a quantity. The
    ''' existence check runs only when no filter is given and the code is neither of two special
    ''' codes. With a unit, a store or a definite state, the method goes straight to the query.
    ''' </summary>
    Public Shared Function LoadValueWithDate(ByVal code As String, ByVal showMessage As Boolean, ByRef valueDate As Date, ByVal situation As Integer, ByVal unit As String, ByRef quantity As Double, ByVal storeCode As String, ByVal state As TriState) As Double
        On Error GoTo pros_erro
        Dim records As NORRARA.Dados.Recordset = Nothing
        ' All operands are free of side effects, so mixing And with AndAlso does not change the
        ' outcome. The condition holds only when unit and storeCode are blank after trimming and
        ' state is UseDefault.
        If code <> StringResources.GetCachedString(1277117186) And _
            code <> StringResources.GetCachedString(1277117206) AndAlso _
            Trim(unit) = String.Empty AndAlso _
            (Trim(storeCode) = String.Empty And _
            state = TriState.UseDefault) Then
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & code & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) = False Then
                'se for para apresentar a mensagem de aviso
                If showMessage Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276347373), MsgBoxStyle.Information)
                End If
                Return 0
            End If
        End If
        Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        ' Here a situation of 0 means no filter, not -1 as in the list builders above. UseDefault
        ' adds no state filter, while True and False each add one of two fixed fragments. Unit and
        ' store are added only when they are not blank after trimming.
        Dim sql As String = StringResources.GetCachedString(1276346471) & code & StringResources.GetCachedString(1276885380) & _
            If(situation = 0, String.Empty, StringResources.GetCachedString(1276190291) & situation) & _
            If(state = TriState.UseDefault, String.Empty, StringResources.GetCachedString(1276346643) & If(state = TriState.True, StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276648305))) & _
            If(Trim(unit) = String.Empty, String.Empty, StringResources.GetCachedString(1276346710) & unit & StringResources.GetCachedString(1276645316)) & _
            If(Trim(storeCode) = String.Empty, String.Empty, StringResources.GetCachedString(1276350101) & storeCode & StringResources.GetCachedString(1276645316)) & _
            StringResources.GetCachedString(1276350168)
        Dim value As Double
        Dim message As String = String.Empty
        If database.TBExecutaSql(sql, records, message) > 0 Then
            value = CDbl(ReportHelper.FormatTwoDecimals(CStr(records.Value(StringResources.GetCachedString(1277095145))), String.Empty))
            valueDate = records.ValueDate(StringResources.GetCachedString(1276822729))
            ' The quantity field goes through a late-bound Numeros member, then FormatUnitCell,
            ' then ValEx. This mirrors the chain used for the amount in GetTotalAmount.
            quantity = Numeros.ValEx(ReportHelper.FormatUnitCell(CStr(CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {records.Value(StringResources.GetCachedString(1276847112))}, Nothing, Nothing, Nothing)), String.Empty, True))
        Else
            value = 0
            valueDate = #1/1/1753#
            quantity = 0
        End If
        records = Nothing
        Return value
' On error the method shows the exception and returns 0. valueDate and quantity keep whatever they
' held when the error was raised.
pros_erro:
        Dim ex As Exception = Err.GetException
        NORRARA.Geral.ExibeErros(ex)
        records = Nothing
        Return 0
    End Function

    ''' <summary>
    ''' Returns the product's stored code if it has one. Otherwise it looks for an existing match
    ''' built from a base code and the last issued code. Failing that, it generates a new code with
    ''' CriarCodigoDUN14 from the base code, trying variant numbers until it finds one not already
    ''' recorded for the product. Every outcome may show a message box, so callers must allow user
    ''' interaction.
    ''' </summary>
    Public Shared Function GetOrCreateCode(ByVal productCode As String) As String
        Dim aux As Integer
        Dim baseCode As String
        Dim result As String
        Dim lista As String
        Dim codigo As String
        Dim records As NORRARA.Dados.Recordset = Nothing
        baseCode = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276842785), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & productCode & StringResources.GetCachedString(1276645316), False)
        ' An existing stored code is reported to the user and returned unchanged. Nothing is
        ' generated.
        If baseCode <> String.Empty Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276350063) & productCode & StringResources.GetCachedString(1276350022) & baseCode & StringResources.GetCachedString(1276641638), MsgBoxStyle.Information)
            result = baseCode
        Else
            ' Unlike the first read, the base code and the last issued code are read with the flag
            ' set to True.
            baseCode = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276842962), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & productCode & StringResources.GetCachedString(1276645316), True)
            'carregando o último código cedido
            Dim lastCode As Double = Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277148570), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & productCode & StringResources.GetCachedString(1276645316), True))
            If baseCode = String.Empty Then 'não existe um código padrão
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276350063) & productCode & StringResources.GetCachedString(1276350386), MsgBoxStyle.Information)
                result = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276842785), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & productCode & StringResources.GetCachedString(1276645316), False)
            Else
                Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
                ' The last issued code is formatted through ValExStr and joined into the query
                ' together with the product and base code.
                Dim sql As String = StringResources.GetCachedString(1276350409) & productCode & StringResources.GetCachedString(1276350226) & baseCode & StringResources.GetCachedString(1276350316) & Numeros.ValExStr(CStr(lastCode), True)
                Dim message As String = String.Empty
                ' A row whose field is blank after trimming counts as no match and falls through
                ' to generation.
                If database.TBExecutaSql(sql, records, message) > 0 AndAlso Trim(CStr(records.Value(StringResources.GetCachedString(1276842785)))) <> String.Empty Then
                    result = CStr(records.Value(StringResources.GetCachedString(1276842785)))
                Else
                    records = Nothing
                    aux = 1
                    lista = String.Empty
                    ' Any text CriarCodigoDUN14 places in lista is shown to the user before the
                    ' candidate is checked.
                    codigo = NORRARA.Digitos.CriarCodigoDUN14(baseCode, aux, False, False, lista)
                    If lista.Length > 0 Then
                        NORRARA.Geral.MsgBox(lista, MsgBoxStyle.Information)
                    End If
                    ' The loop moves aux through 1, 3, 4, 5 and 6; the value 2 is never tried. If
                    ' 1 and 3 are already taken and 4 is free, the code built with 4 is returned.
                    ' After 6 is also taken, the user is told and the method returns an empty
                    ' string, so at most five candidates are checked.
                    Do While AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276349634) & productCode & StringResources.GetCachedString(1276349655) & codigo & StringResources.GetCachedString(1276885380), True, StringResources.GetCachedString(1276682617))
                        If aux = 1 Then
                            aux = 3
                        ElseIf aux = 3 Then
                            aux = 4
                        ElseIf aux = 4 Then
                            aux = 5
                        ElseIf aux = 5 Then
                            aux = 6
                        ElseIf aux = 6 Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276350294) & baseCode & StringResources.GetCachedString(1276641638), MsgBoxStyle.Information)
                            Return String.Empty
                        End If
                        lista = String.Empty
                        codigo = NORRARA.Digitos.CriarCodigoDUN14(baseCode, aux, False, False, lista)
                        If lista.Length > 0 Then
                            NORRARA.Geral.MsgBox(lista, MsgBoxStyle.Information)
                        End If
                    Loop
                    result = codigo
                End If
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Checks whether adding quantity keeps a product's running total below its limit. The check
    ''' applies only when a stored setting equals 1 and the product has a row in the limit table;
    ''' otherwise the answer is True. When the limit is reached, the outcome depends on
    ''' AppSession.IsInitialized: the message is written to a file and the addition is allowed, or
    ''' the user is asked.
    ''' </summary>
    Public Shared Function CanAddQuantity(ByVal productCode As Integer, ByVal quantity As Double) As Boolean
        Dim allowed As Boolean
        'retorna se é possível continuar
        If Numeros.Val(AppSession.Session.FieldValues.GetStoredValue(StringResources.GetCachedString(1276990724), StringResources.GetCachedString(1276990742))) <> 1 Then
            allowed = True
        ElseIf Not (AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & productCode, True, StringResources.GetCachedString(1276682617))) Then
            allowed = True
        Else
            Dim records As NORRARA.Dados.Recordset = Nothing
            Dim limit As Double = Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276349492), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & productCode, False))
            If limit <= 0 Then
                limit = Numeros.ValEx(AppSession.Session.FieldValues.GetStoredValue(StringResources.GetCachedString(1276990724), StringResources.GetCachedString(1276990829)))
            End If
            Dim query As String = StringResources.GetCachedString(1276349448) & productCode & StringResources.GetCachedString(1276349855)
            Dim current As Double = 0
            Dim text As String
            Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            Dim sql As String = query
            Dim message As String = String.Empty
            If database.TBExecutaSql(sql, records, message) > 0 Then
                ' When the query returns no rows, current stays 0, so only quantity is compared
                ' with the limit.
                current = records.ValueDouble(StringResources.GetCachedString(1276349945), 9)
            End If

            ' The comparison is strict. With a limit of 100 and a current total of 80, a quantity
            ' of 19 passes (99), but 20 reaches 100 and fails.
            If current + quantity < limit Then
                allowed = True
            Else
                ' The message shows the limit and the new total, both to two decimals. When
                ' quantity is positive, it also shows the current total and the quantity.
                text = StringResources.GetCachedString(1276349901) & ReportHelper.FormatTwoDecimals(CStr(limit), String.Empty) & StringResources.GetCachedString(1276349741) & ReportHelper.FormatTwoDecimals(CStr(current + quantity), String.Empty) & _
                    If(quantity <= 0, String.Empty, StringResources.GetCachedString(1276641359) & current & StringResources.GetCachedString(1276919283) & quantity & StringResources.GetCachedString(1276644587))
                If AppSession.IsInitialized Then
                    ' The message is written with PrintLine to the file number held in
                    ' AppSession.RetryCount, so that file must already be open. StrDup repeats the
                    ' first character of its string 50 times to form a divider line. The addition
                    ' is then allowed without asking.
                    PrintLine(AppSession.RetryCount, StringResources.GetCachedString(1276349709) & If(quantity <= 0, String.Empty, StringResources.GetCachedString(1276349823)) & StringResources.GetCachedString(1276349093) & StrDup(50, StringResources.GetCachedString(1276641573)) & StringResources.GetCachedString(1276644990) & text)
                    allowed = True
                Else
                    ' When AppSession is not initialized, the user's answer to the question
                    ' decides the result.
                    allowed = NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276349709) & If(quantity <= 0, String.Empty, StringResources.GetCachedString(1276349823)) & StringResources.GetCachedString(1276349093) & StrDup(50, StringResources.GetCachedString(1276641573)) & StringResources.GetCachedString(1276644990) & text & StringResources.GetCachedString(1276349107))
                End If
            End If
        End If
        Return allowed
    End Function

    ''' <summary>
    ''' Tries three lookups in turn and takes the id field from the first one that returns rows.
    ''' Returns 0 when none of them match.
    ''' </summary>
    Public Shared Function GetIdByCode(ByVal code As String) As Integer
        Dim records As NORRARA.Dados.Recordset = Nothing
        Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim sql As String = StringResources.GetCachedString(1276349071) & code & StringResources.GetCachedString(1276349044)
        Dim message As String = String.Empty
        If database.TBExecutaSql(sql, records, message) > 0 Then
            GetIdByCode = CInt(Numeros.Val(CStr(records.Value(StringResources.GetCachedString(1276685264)))))
        Else
            ' A new handle is fetched from AppSession for each fallback. The shared records
            ' variable is reused, and message is reset before each call.
            Dim secondDatabase As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            Dim secondSql As String = StringResources.GetCachedString(1276349018) & code & StringResources.GetCachedString(1276349044)
            message = String.Empty
            If secondDatabase.TBExecutaSql(secondSql, records, message) > 0 Then
                GetIdByCode = CInt(Numeros.Val(CStr(records.Value(StringResources.GetCachedString(1276685264)))))
            Else
                Dim thirdDatabase As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
                Dim thirdSql As String = StringResources.GetCachedString(1276349191) & code & StringResources.GetCachedString(1276348641)
                message = String.Empty
                If thirdDatabase.TBExecutaSql(thirdSql, records, message) > 0 Then
                    GetIdByCode = CInt(Numeros.Val(CStr(records.Value(StringResources.GetCachedString(1276685264)))))
                Else
                    GetIdByCode = 0
                End If
            End If
        End If
        records = Nothing
    End Function

    ''' <summary>
    ''' The same pattern is used by all five setting checks: a stored value is read under one shared
    ''' section key with its own entry key. A setting counts as on only when the value parses to
    ''' exactly 1, so 0, 2 or an empty value all give False.
    ''' </summary>
    Public Shared Function IsSettingOneEnabled() As Boolean
        Return (Numeros.Val(AppSession.Session.FieldValues.GetStoredValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276348452))) = 1)
    End Function

    Public Shared Function IsSettingTwoEnabled() As Boolean
        Return (Numeros.Val(AppSession.Session.FieldValues.GetStoredValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276348417))) = 1)
    End Function

    Public Shared Function IsSettingThreeEnabled() As Boolean
        Return (Numeros.Val(AppSession.Session.FieldValues.GetStoredValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276348522))) = 1)
    End Function

    Public Shared Function IsSettingFourEnabled() As Boolean
        Return (Numeros.Val(AppSession.Session.FieldValues.GetStoredValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276348493))) = 1)
    End Function

    Public Shared Function IsSettingFiveEnabled() As Boolean
        Return (Numeros.Val(AppSession.Session.FieldValues.GetStoredValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276348844))) = 1)
    End Function

    ''' <summary>
    ''' Returns 0 when the query has no rows. When a flag field equals 1, it returns 1 whatever the
    ''' level field holds; otherwise it returns the level field as an integer.
    ''' </summary>
    Public Shared Function GetProductLevel(ByVal productCode As Integer) As Integer
        Dim ds As NORRARA.Dados.Recordset = Nothing
        Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim sql As String = StringResources.GetCachedString(1276348827) & productCode
        Dim msg As String = String.Empty
        If database.TBExecutaSql(sql, ds, msg) <= 0 Then
            ds = Nothing
            Return 0 'erro
        End If

        If Numeros.Val(CStr(ds.Value(StringResources.GetCachedString(1276348870)))) = 1 Then
            GetProductLevel = 1
        Else
            GetProductLevel = CInt(Numeros.Val(CStr(ds.Value(StringResources.GetCachedString(1277112627)))))
        End If
        ds = Nothing
    End Function

    ''' <summary>
    ''' A quantity of zero, a negative quantity or text that parses to 0 is replaced by 1, so the
    ''' result is always at least 1.
    ''' </summary>
    Public Shared Function GetMinimumQuantity(ByVal productCode As String) As Integer
        Dim value As Integer = CInt(Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276348885), StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1276645115) & productCode & StringResources.GetCachedString(1276348715), False)))
        If value <= 0 Then
            value = 1
        End If
        Return value
    End Function

    ''' <summary>
    ''' The result is a Double returned as Object. A non-zero stock price for the product and store
    ''' is used first, but only when fromStock is set. If no positive price results, a non-zero term
    ''' reads a price keyed by product and term; otherwise the caller-named field is read from the
    ''' product table. The price is finally formatted through FormatQuantityCell and parsed back.
    ''' </summary>
    Public Shared Function GetPriceValue(ByVal productCode As String, ByVal storeCode As Integer, ByVal fromStock As Boolean, ByVal term As Integer, ByVal fieldName As String) As Object
        'rotina que carrega o preço, se tiver em estoque,
        'senão carrega o último valor
        Dim price As Double = 0
        Dim stockPrice As Double
        Dim useTerm As Boolean = (term <> 0)
        If fromStock Then 'verificando se deve carregar do estoque
            stockPrice = Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277140681), StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1276645115) & productCode & StringResources.GetCachedString(1276645067) & CStr(storeCode), False))
            If stockPrice <> 0 Then
                price = stockPrice
            End If
        End If
        If price <= 0 Then 'vai carregar o último valor
            If useTerm Then
                price = Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277095145), StringResources.GetCachedString(1276684451), StringResources.GetCachedString(1276645115) & productCode & StringResources.GetCachedString(1276870915) & term, False))
            Else
                price = Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(fieldName, StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & productCode & StringResources.GetCachedString(1276645316), False))
            End If
        End If

        GetPriceValue = Numeros.ValEx(ReportHelper.FormatQuantityCell(CStr(price), String.Empty, True))
    End Function

    ''' <summary>
    ''' The two special codes checked in LoadValueWithDate always give 0 here. A store code of 0 is
    ''' replaced by a store id read from the store table. If that also gives 0, the stock read is
    ''' skipped and only the product field is used. Unlike GetPriceValue, the price is returned
    ''' without formatting.
    ''' </summary>
    Public Shared Function GetUnitPrice(ByVal productCode As String, ByVal storeCode As Integer) As Double
        'rotina que carrega o preço, se tiver em estoque, senão carrega o último valor
        If productCode = StringResources.GetCachedString(1277117186) Or productCode = StringResources.GetCachedString(1277117206) Then
            Return 0
        End If
        Dim price As Double = 0.0
        If storeCode = 0 Then
            storeCode = CInt(Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1276348682), False)))
        End If
        If storeCode <> 0 Then
            ' This reads the same stock field, keyed by product and store, that GetPriceValue
            ' reads.
            Dim qatual As Double = Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277140681), StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1276645115) & productCode & StringResources.GetCachedString(1276645067) & CStr(storeCode), False))
            If qatual <> 0 Then
                price = qatual
            End If
        End If
        ' A stock price of zero or less falls back to a fixed price field in the product table.
        If price <= 0 Then
            price = Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277095414), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & productCode & StringResources.GetCachedString(1276645316), False))
        End If

        Return price
    End Function

    Public Shared Function IsRecordActive(ByVal productCode As String) As Boolean
        Dim value As Double = Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & _
                                         productCode & StringResources.GetCachedString(1276645316), False))
        ' A status of 0 or 2 means inactive. Any other number, such as 1 or 3, gives True.
        If value = 0 OrElse value = 2 Then
            Return False
        Else
            Return True
        End If
    End Function

End Class
