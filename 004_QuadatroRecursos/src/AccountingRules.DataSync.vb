' Shared helpers on a partial class that read session settings, run SQL through the session
' database and reshape the results for callers. RunDataSync is a one-time batch pass, guarded by a
' setting it sets to 1 when it finishes. It walks two result sets, and for each row it looks at
' six suffixed column groups, fills a missing value or date from a lookup query and writes the
' group back. The other members parse a specification line, map order codes to flags and strings,
' load item details with price and ranges, and check quoted prices against a per-item floor before
' asking for a login and writing a log entry. All of them share state held on AppSession:
' settings, database, logger and progress popup.
Imports System.Text.RegularExpressions

Partial Public NotInheritable Class AccountingRules

    Public Shared Sub RunDataSync()

        ' The pass runs only while this setting is not 1. It is set to 1 at the end, so a finished
        ' pass is not repeated. An early return after a failed write skips that step, so the next
        ' call starts the pass again.
        If NORRARA.Numeros.Val(AppSession.Session.FieldValues.Setting(StringResources.GetCachedString(1276372749), StringResources.GetCachedString(1276372764))) <> 1 Then
            'Aguarde...efetuando recalculo
            Dim wcs As Cursor = Cursors.WaitCursor
            ' Shows the wait cursor, and DoEvents lets the UI repaint before the long loops block
            ' the thread.
            NORRARA.Visual.Forms.Cursor(wcs, Nothing)
            NORRARA.Visual.Forms.DoEvents()

            'compras
            Dim wrs As NORRARA.Dados.Recordset = Nothing
            ' TBExecutaSql returns a row count and fills wrs by reference, so a count above zero
            ' means there are rows to walk.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276372847), wrs, String.Empty, True, String.Empty, False) > 0 Then
                ' The block runs only if the result has this column (compared case-insensitively).
                ' If it is absent, this half is skipped without a log entry or a popup.
                If wrs.GetFields.Contains(StringResources.GetCachedString(1276372918), StringComparer.InvariantCultureIgnoreCase) Then
                    AppSession.Session.Logger.Write(StringResources.GetCachedString(1276372819), StringResources.GetCachedString(1276372135), NORRARA.Dados.TiposLog.Informacao, String.Empty)
                    ' The popup is sized by the record count. The extra caption is passed only
                    ' while a certain form is open.
                    AppSession.ProgressPopup.Show(wrs.RecordCount, String.Empty, If(FormStateHelpers.IsFormOpen(StringResources.GetCachedString(1276961387)), StringResources.GetCachedString(1276372206), String.Empty), True, True)
                    Do While wrs.EOF = False
                        'Progresso
                        AppSession.ProgressPopup.Update(-1, StringResources.GetCachedString(1276372190) & wrs.AbsolutePosition & StringResources.GetCachedString(1276685616) & wrs.RecordCount, False)
                        'Loop
                        Dim dw1 As Integer = 0
                        ' Six passes per row, with dw1 going from 0 to 5. Pass 0 reads the
                        ' unsuffixed column names, and later passes append a separator plus the
                        ' index, so dw1 = 3 reads each column name followed by the separator and
                        ' 3.
                        Do
                            'Sufixo
                            Dim sfx As String = String.Empty
                            If dw1 > 0 Then
                                sfx = StringResources.GetCachedString(1276648436) & dw1
                            End If
                            'Verificar preenchimento
                            Dim lta As Integer = wrs.ValueInteger(StringResources.GetCachedString(1277128133) & sfx)
                            ' A group whose key column is zero or less counts as empty and is
                            ' skipped; the loop still goes on to the later suffixes.
                            If lta > 0 Then
                                'Buscar dados
                                Dim qtt As String = wrs.Value(StringResources.GetCachedString(1276846295))
                                ' The quantity is read with 9 decimals and turned back into text
                                ' through ValExStr. That text is stored and is also used in the
                                ' write criteria below.
                                Dim qta As String = NORRARA.Numeros.ValExStr(wrs.ValueDouble(StringResources.GetCachedString(1276647699), 9), True)
                                ' When the suffixed unit column is empty, the row's unsuffixed
                                ' value qtt is used as the unit.
                                Dim unt As String = If(wrs.ValueStr(StringResources.GetCachedString(1277128186) & sfx) = String.Empty, qtt, wrs.ValueStr(StringResources.GetCachedString(1277128186) & sfx))
                                Dim vlr As Double = wrs.ValueDouble(StringResources.GetCachedString(1277128149) & sfx, 9)
                                Dim dta As Date = wrs.ValueDate(StringResources.GetCachedString(1277127972) & sfx)
                                'Recalcular valores
                                If unt = String.Empty Then unt = qtt
                                ' #1/1/1753# is the lower bound of the SQL Server datetime type.
                                ' Any date on or before it, like a value of zero or less, is
                                ' treated as not filled, and only then is the lookup query run.
                                If vlr <= 0 OrElse dta <= #1/1/1753# Then
                                    Dim lrs As NORRARA.Dados.Recordset = Nothing
                                    ' The lookup is keyed by unit and group key, with single
                                    ' quotes in the unit doubled for the SQL literal. If it
                                    ' returns no rows, vlr and dta keep the values read from the
                                    ' row.
                                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276371971) & Replace(unt, "'", "''") & StringResources.GetCachedString(1277079195) & lta, lrs, String.Empty, True, String.Empty, False) > 0 Then
                                        ' Each field is replaced only when it was the missing one,
                                        ' so a valid value already on the row is never overwritten
                                        ' by the lookup.
                                        If vlr <= 0 Then vlr = lrs.ValueDouble(StringResources.GetCachedString(1276366170), 9)
                                        If dta <= #1/1/1753# Then dta = lrs.ValueDate(StringResources.GetCachedString(1276340391))
                                    End If
                                    lrs = Nothing
                                End If
                                'Atualizar registro
                                If AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276707326), {StringResources.GetCachedString(1276846295), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1277128186), StringResources.GetCachedString(1277128133), StringResources.GetCachedString(1277128149), StringResources.GetCachedString(1277127972)}, New String() {qtt, qta, unt, lta, vlr, dta}, StringResources.GetCachedString(1276823411) & qta & StringResources.GetCachedString(1276871736) & Replace(qtt, "'", "''") & StringResources.GetCachedString(1277127990) & lta & StringResources.GetCachedString(1277127945) & Replace(unt, "'", "''") & StringResources.GetCachedString(1276645316), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty) = False Then
                                    wrs = Nothing
                                    Exit Sub
                                End If
                            End If
                            dw1 += 1
                        Loop While dw1 <= 5
                        ' The row advances only after all six groups have been handled.
                        wrs.MoveNext()
                    Loop
                    'Fechar
                    AppSession.ProgressPopup.Hide(True)
                    ' Writes a closing log entry after the popup is hidden, and only when the
                    ' purchase query had the checked column.
                    AppSession.Session.Logger.Write(StringResources.GetCachedString(1276372819), StringResources.GetCachedString(1276372041), NORRARA.Dados.TiposLog.Informacao, String.Empty)
                End If
            End If
            ' Clears the reference so the same variable can be filled again by the sales query.
            wrs = Nothing
            'vendas
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276372369), wrs, String.Empty, True, String.Empty, False) > 0 Then
                If wrs.GetFields.Contains(StringResources.GetCachedString(1276372918), StringComparer.InvariantCultureIgnoreCase) Then
                    AppSession.Session.Logger.Write(StringResources.GetCachedString(1276372819), StringResources.GetCachedString(1276372473), NORRARA.Dados.TiposLog.Informacao, String.Empty)
                    AppSession.ProgressPopup.Show(wrs.RecordCount, String.Empty, If(FormStateHelpers.IsFormOpen(StringResources.GetCachedString(1276961387)), StringResources.GetCachedString(1276372228), String.Empty), True, True)
                    Do While wrs.EOF = False
                        'Progresso
                        AppSession.ProgressPopup.Update(-1, StringResources.GetCachedString(1276372341) & wrs.AbsolutePosition & StringResources.GetCachedString(1276685616) & wrs.RecordCount, False)
                        'Loop
                        Dim dw2 As Integer = 0
                        Do
                            'Sufixo
                            Dim sfx As String = String.Empty
                            If dw2 > 0 Then
                                sfx = StringResources.GetCachedString(1276648436) & dw2
                            End If
                            'Verificar preenchimento
                            Dim lta As Integer = wrs.ValueInteger(StringResources.GetCachedString(1277128133) & sfx)
                            If lta > 0 Then
                                'Buscar dados
                                Dim lta_orc As Integer = wrs.ValueInteger(StringResources.GetCachedString(1276685264))
                                Dim qtt As String = wrs.Value(StringResources.GetCachedString(1276846295))
                                Dim qta As String = wrs.ValueStr(StringResources.GetCachedString(1276647699))
                                Dim unt As String = If(wrs.ValueStr(StringResources.GetCachedString(1277128186) & sfx) = String.Empty, qtt, wrs.ValueStr(StringResources.GetCachedString(1277128186) & sfx))
                                Dim vlr As Double = wrs.ValueDouble(StringResources.GetCachedString(1277128149) & sfx, 9)
                                Dim dta As Date = wrs.ValueDate(StringResources.GetCachedString(1277127972) & sfx)
                                'Recalcular valores
                                If unt = String.Empty Then unt = qtt
                                If vlr <= 0 OrElse dta <= #1/1/1753# Then
                                    Dim lrs As NORRARA.Dados.Recordset = Nothing
                                    ' The lookup adds lta_orc ahead of the unit and group key.
                                    ' Otherwise the fallback rules for value and date match the
                                    ' purchase half.
                                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276372319) & lta_orc & StringResources.GetCachedString(1277079172) & Replace(unt, "'", "''") & StringResources.GetCachedString(1277079195) & lta, lrs, String.Empty, True, String.Empty, False) > 0 Then
                                        If vlr <= 0 Then vlr = lrs.ValueDouble(StringResources.GetCachedString(1276366170), 9)
                                        If dta <= #1/1/1753# Then dta = lrs.ValueDate(StringResources.GetCachedString(1276340391))
                                    End If
                                    lrs = Nothing
                                End If
                                'Atualizar registro
                                If AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276371695), {StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276846295), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1277128186), StringResources.GetCachedString(1277128133), StringResources.GetCachedString(1277128149), StringResources.GetCachedString(1277127972)}, New String() {lta_orc, qtt, qta, unt, lta, vlr, dta}, StringResources.GetCachedString(1277005198) & lta_orc & StringResources.GetCachedString(1277162079) & Replace(qta, "'", "''") & StringResources.GetCachedString(1277094009) & Replace(qtt, "'", "''") & StringResources.GetCachedString(1277127990) & lta & StringResources.GetCachedString(1277127945) & Replace(unt, "'", "''") & StringResources.GetCachedString(1276645316), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty) = False Then
                                    wrs = Nothing
                                    Exit Sub
                                End If
                            End If
                            dw2 += 1
                        Loop While dw2 <= 5
                        wrs.MoveNext()
                    Loop
                    'Fechar
                    AppSession.ProgressPopup.Hide(True)
                    AppSession.Session.Logger.Write(StringResources.GetCachedString(1276372819), StringResources.GetCachedString(1276371657), NORRARA.Dados.TiposLog.Informacao, String.Empty)
                End If
            End If
            wrs = Nothing
            ' Stores 1 so later calls skip the pass. This is reached even when either query
            ' returned no rows or lacked the checked column.
            AppSession.Session.FieldValues.Setting(StringResources.GetCachedString(1276372749), StringResources.GetCachedString(1276372764), 1, True)
            'Definir cursor
            wcs = Cursors.Default
            ' Puts the default cursor back once both halves have finished.
            NORRARA.Visual.Forms.Cursor(wcs, Nothing)
            NORRARA.Visual.Forms.DoEvents()
        End If

    End Sub
    ''' <summary>
    ''' Returns False straight away when the setting equals 1. Otherwise it returns True when the
    ''' query for the given table name and number reports any nonzero count, and False when it
    ''' reports zero.
    ''' </summary>
    Public Shared Function IsEntryMissing(ByVal pTabela As String, ByVal pPositivacao As Integer) As Boolean

        'Permitir duplicidade?
        If NORRARA.Numeros.Val(AppSession.Session.FieldValues.Setting(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276997322))) = 1 Then Return False
        'Verificar duplicidade
        Dim qrs As NORRARA.Dados.Recordset = Nothing
        Dim qtd As Boolean = False
        ' The table name has its single quotes doubled before it goes into the SQL text. The
        ' number is concatenated as it is.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276371477) & Replace(pTabela, "'", "''") & StringResources.GetCachedString(1276371926) & pPositivacao & StringResources.GetCachedString(1276371773), qrs, String.Empty, True, String.Empty, False) <> 0 Then qtd = True
        qrs = Nothing
        Return qtd

    End Function
    ''' <summary>
    ''' Handles two line formats. If the regex matches, the matched text is split on a separator,
    ''' and elements 1 to 4 become Name, Description (numeric), Value and Unit, with element 0
    ''' ignored. If it does not match, the older format applies, where element 0 is the Name. On the
    ''' older path the record can be left untouched while True is still returned.
    ''' </summary>
    Public Shared Function ParseLine(ByVal pMontagemEspecificacao As String, ByRef pEspecificacao As ParsedRecord) As Boolean

        'Definir regex
        Dim rgxe As New Regex(StringResources.GetCachedString(1276371821), RegexOptions.IgnoreCase)
        'Verificar compatibilidade
        If rgxe.IsMatch(pMontagemEspecificacao) Then
            'Formatação nova. Recuperar forracao.
            Dim mts() As String = Split(Trim(rgxe.Match(pMontagemEspecificacao).Value), StringResources.GetCachedString(1276841046))
            ' Pads or cuts the array to exactly five entries. Parts past index 4 are dropped, and
            ' missing ones stay Nothing, which Trim turns into an empty string and Val into 0.
            ReDim Preserve mts(4)
            'Carregar espe
            pEspecificacao = New ParsedRecord
            ' Code and Level are always zero on this path. Only the four text-derived fields carry
            ' data.
            pEspecificacao.Code = 0
            pEspecificacao.Level = 0
            pEspecificacao.Name = Trim(mts(1))
            pEspecificacao.Description = NORRARA.Numeros.Val(mts(2))
            pEspecificacao.Value = Trim(mts(3))
            pEspecificacao.Unit = Trim(mts(4))
            'Retornar verdadeiro
            Return True
        End If
        'Formatação antiga
        'Remover refencia se presente
        pMontagemEspecificacao = Trim(pMontagemEspecificacao)
        ' A blank line (after trimming) is rejected without touching the record.
        If pMontagemEspecificacao.Length <= 0 Then Return False
        ' When the line starts with either prefix (case-insensitive), its first three characters
        ' are removed.
        If pMontagemEspecificacao.StartsWith(StringResources.GetCachedString(1276142564), StringComparison.InvariantCultureIgnoreCase) OrElse pMontagemEspecificacao.StartsWith(StringResources.GetCachedString(1276371079), StringComparison.InvariantCultureIgnoreCase) Then pMontagemEspecificacao = Right(pMontagemEspecificacao, pMontagemEspecificacao.Length - 3)
        If pMontagemEspecificacao.Length > 0 Then
            'Apenas mostrar uma das cores
            If pMontagemEspecificacao.Contains(StringResources.GetCachedString(1276644595)) Then pMontagemEspecificacao = Left(pMontagemEspecificacao, InStr(1, pMontagemEspecificacao, StringResources.GetCachedString(1276644595)))
            pMontagemEspecificacao = Trim(pMontagemEspecificacao)
            If pMontagemEspecificacao.Length > 0 Then
                ' The record is assigned only when the separator is present. Without it, the
                ' function still returns True, and pEspecificacao keeps whatever the caller passed
                ' in.
                If pMontagemEspecificacao.Contains(StringResources.GetCachedString(1276841046)) Then
                    'Quebrar a String
                    Dim sta() As String = Split(pMontagemEspecificacao, StringResources.GetCachedString(1276841046))
                    ' Pads or cuts to four entries, indexes 0 to 3. Extra parts are dropped, and
                    ' missing ones become empty text or 0.
                    ReDim Preserve sta(3)
                    'Carregar espe
                    pEspecificacao = New ParsedRecord
                    pEspecificacao.Code = 0
                    pEspecificacao.Level = 0
                    pEspecificacao.Name = Trim(sta(0))
                    pEspecificacao.Description = NORRARA.Numeros.Val(sta(1))
                    pEspecificacao.Value = Trim(sta(2))
                    pEspecificacao.Unit = Trim(sta(3))
                End If
            End If
            'Retornar verdadeiro por enquanto
            Return True
        Else
            ' Reached when the line was only the removed prefix, so nothing is left to parse.
            Return False
        End If

    End Function
    Public Shared Function ReadConfigCount() As Integer

        ' Returns the setting as a number via Val. Text that is not numeric gives whatever Val
        ' yields.
        Return NORRARA.Numeros.Val(AppSession.Session.FieldValues.Setting(StringResources.GetCachedString(1276653646), StringResources.GetCachedString(1276993438)))

    End Function
    Public Shared Function GetSourceTables() As List(Of String)

        ' Six table names, returned in a fixed order. A new list is built on every call, so
        ' callers may change it freely.
        Dim dt As New List(Of String)
        dt.Add(StringResources.GetCachedString(1276371085))
        dt.Add(StringResources.GetCachedString(1276371188))
        dt.Add(StringResources.GetCachedString(1276370978))
        dt.Add(StringResources.GetCachedString(1276370947))
        dt.Add(StringResources.GetCachedString(1276371050))
        dt.Add(StringResources.GetCachedString(1276371024))
        Return dt

    End Function
    ''' <summary>
    ''' Codes 0 and 3 return the given flag, codes 1 and 4 return its inverse, and every other code
    ''' returns False. For example, ordem = 4 with asc = True gives False.
    ''' </summary>
    Public Shared Function ResolveFlag(ByVal ordem As Integer, ByVal asc As Boolean) As Boolean

        Select Case ordem
            Case 0, 3 : Return asc
            Case 1, 4 : Return Not asc
            Case Else : Return False
        End Select

    End Function
    Public Shared Function BuildCodeLabel(ByVal ordem As Integer, ByVal asc As Boolean) As String

        ' Picks a string for each order code. For codes 2, 3 and 4, descending swaps in a
        ' different string. For code 9, ascending gives an empty string. For code 1 and all other
        ' codes, descending wraps the ascending string between a prefix and a suffix.
        Select Case ordem
            Case 9
                Dim qry As String = String.Empty
                If Not asc Then qry = StringResources.GetCachedString(1276371369)
                Return qry
            Case 4
                Dim qry As String = StringResources.GetCachedString(1276371385)
                If Not asc Then qry = StringResources.GetCachedString(1276371348)
                Return qry
            Case 3
                Dim qry As String = StringResources.GetCachedString(1276371443)
                If Not asc Then qry = StringResources.GetCachedString(1276371403)
                Return qry
            Case 2
                Dim qry As String = StringResources.GetCachedString(1277064252)
                If Not asc Then qry = StringResources.GetCachedString(1276371235)
                Return qry
            Case 1
                Dim qry As String = StringResources.GetCachedString(1276371260)
                If Not asc Then qry = StringResources.GetCachedString(1276371210) & qry & StringResources.GetCachedString(1276644587)
                Return qry
            Case Else
                Dim qry As String = StringResources.GetCachedString(1276371226)
                If Not asc Then qry = StringResources.GetCachedString(1276371296) & qry & StringResources.GetCachedString(1276644587)
                Return qry
        End Select

    End Function
    Public Shared Function GetFieldNames() As String()

        ' Sixteen field names in a fixed order. Callers that use positions depend on that order.
        Return {StringResources.GetCachedString(1276371309), StringResources.GetCachedString(1276371264), StringResources.GetCachedString(1276371281), StringResources.GetCachedString(1276374701), StringResources.GetCachedString(1276374664), StringResources.GetCachedString(1276374755), StringResources.GetCachedString(1276374783), StringResources.GetCachedString(1276374740), StringResources.GetCachedString(1276374573), StringResources.GetCachedString(1276374537), StringResources.GetCachedString(1276374628), StringResources.GetCachedString(1276374593), StringResources.GetCachedString(1276374952), StringResources.GetCachedString(1276374940), StringResources.GetCachedString(1276375001), StringResources.GetCachedString(1276889048)}

    End Function
    Public Shared Function ReadStatusCode(ByRef pTabela As String) As FiscalTextWriter.PaymentMethod

        ' pTabela is filled by reference from one setting. The return value comes from another
        ' setting, converted to a number.
        pTabela = AppSession.Session.FieldValues.Setting(StringResources.GetCachedString(1276652773), StringResources.GetCachedString(1276990369))
        ' CType does not check that the number is a defined PaymentMethod member, so any integer
        ' in the setting passes through.
        Return CType(NORRARA.Numeros.Val(AppSession.Session.FieldValues.Setting(StringResources.GetCachedString(1276652773), StringResources.GetCachedString(1276990025))), FiscalTextWriter.PaymentMethod)

    End Function
    Public Shared Function IsSyncAllowed() As Boolean

        ' True only when at least one of the two modules is present and the setting equals 1.
        Return ((AppSession.Session.FeatureFlags.HasPrimaryModule() OrElse AppSession.Session.FeatureFlags.HasSecondaryModule()) AndAlso NORRARA.Numeros.Val(AppSession.Session.FieldValues.Setting(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276374788))) = 1)

    End Function
    Public Shared Function GetPeriodLabels() As String()

        ' Five labels, each starting with its index (0 to 4) followed by a fixed text, so a
        ' label's leading digit matches its array position.
        Return (New List(Of String) From {(0 & StringResources.GetCachedString(1276374813)), (1 & StringResources.GetCachedString(1276374904)), (2 & StringResources.GetCachedString(1276374871)), (3 & StringResources.GetCachedString(1276374193)), (4 & StringResources.GetCachedString(1276374169))}).ToArray

    End Function
    Public Shared Function GetDefaultCode() As Integer

        ' When the feature check fails, the function returns 0 without reading the database.
        If IsFeatureEnabled2() Then
            ' Reads one field of the table. If that value is zero or less, a second field is
            ' tried, and its value is returned even if it is also zero.
            Dim ila As Integer = NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276964611), StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1276374264), False))
            If ila <= 0 Then ila = NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276964611), StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1276374219), False))
            Return ila
        Else
            Return 0
        End If

    End Function
    Public Shared Function GetFallbackCode() As Integer

        If IsFeatureEnabled2() Then
            ' The field name is built by appending 4. When that value is zero or less, it falls
            ' back to GetDefaultCode, so up to three reads happen in a row.
            Dim ila As Integer = NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276964611), StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1276374234) & 4, False))
            If ila <= 0 Then ila = GetDefaultCode()
            Return ila
        Else
            Return 0
        End If

    End Function
    Public Shared Function LoadItemsByGroup(ByVal datatabela As String, ByVal tabela As Integer, Optional ByVal dta As Date = #1/1/1753#) As NumberedLabel()

        ' Returns an empty array, not Nothing, when the feature is off.
        If Not IsFeatureEnabled2() Then Return {}
        'Declarar variaveis
        Dim ctis As New List(Of NumberedLabel)
        Dim rsi As NORRARA.Dados.Recordset = Nothing
        ' A tabela of zero or less leaves out the filter fragment, so all groups are returned.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276374057) & If(tabela <= 0, String.Empty, StringResources.GetCachedString(1276369400) & tabela) & StringResources.GetCachedString(1276353477), rsi, String.Empty, True, String.Empty, False) > 0 Then
            Do While rsi.EOF = False
                ' GetBalance is called once per row, with the row's code and the given date. This
                ' adds one more lookup for every group listed.
                ctis.Add(New NumberedLabel With {.Number = rsi.ValueInteger(StringResources.GetCachedString(1276964611)), .Text = rsi.ValueStr(StringResources.GetCachedString(1276650195)), .Sequence = GetBalance(datatabela, False, True, dta, True, rsi.ValueInteger(StringResources.GetCachedString(1276964611)))})
                rsi.MoveNext()
            Loop
        End If
        rsi = Nothing
        Return ctis.ToArray

    End Function
    Public Shared Function LoadTotalsByDate(Optional ByVal dta As Date = #1/1/1753#) As Dictionary(Of String, Double)

        ' Unlike LoadItemsByGroup, this returns Nothing when the feature is off, so callers must
        ' check for Nothing before use.
        If Not IsFeatureEnabled2() Then Return Nothing
        'Declarar variaveis
        Dim dhs As New Dictionary(Of String, Double)
        Dim rsi As NORRARA.Dados.Recordset = Nothing
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276374039) & AppSession.GetDatabase().CDataDB(dta, True) & StringResources.GetCachedString(1276374512), rsi, String.Empty, True, String.Empty, False) > 0 Then
            Do While rsi.EOF = False
                ' The key is one column's text, then the separator, then the other column
                ' lowercased. Dictionary.Add throws if two rows produce the same key.
                dhs.Add(rsi.ValueStr(StringResources.GetCachedString(1276646155)) & StringResources.GetCachedString(1276841046) & rsi.ValueStr(StringResources.GetCachedString(1276978317)).ToLower, rsi.ValueDouble(StringResources.GetCachedString(1277075477), 9))
                rsi.MoveNext()
            Loop
        End If
        rsi = Nothing
        Return dhs

    End Function
    ''' <summary>
    ''' Fills pItem in three steps: the header from the product query, the base value from a price
    ''' query bounded by a date, and, in higher stock modes, a list of ranges that can lower that
    ''' base value. pErro is passed only to the first query and can be set when validation fails.
    ''' </summary>
    Public Shared Function LoadProductDetails(ByRef pItem As BillingItem, ByVal pCodigo As String, Optional ByVal dta As Date = #1/1/1753#, Optional ByVal pValidar As Boolean = False, Optional ByRef pErro As String = "") As Boolean

        'Validar
        If (pCodigo = StringResources.GetCachedString(1277117186)) OrElse pCodigo = StringResources.GetCachedString(1277117206) Then Return False
        'Carregar cabecalho
        pItem = New BillingItem
        ' Parts starts as an empty array, so callers get a non-null array even when ranges are not
        ' loaded.
        pItem.Parts = New Range() {}
        pItem.Code = pCodigo
        Dim codSql As String = Replace(pCodigo, "'", "''")
        'Buscar produto
        Dim rsi As NORRARA.Dados.Recordset = Nothing
        ' pErro is passed by reference here and so can receive the query's error text. A count of
        ' zero or less returns False with pItem only partly filled.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276374482) & codSql & StringResources.GetCachedString(1276645316), rsi, pErro, False, String.Empty, False) > 0 Then
            pItem.Tax = CType(rsi.ValueInteger(StringResources.GetCachedString(1277022822)), StatusCode)
            If pValidar Then
                ' A status column of 0 means active. ApplyStatusFlag decides, from the tax code
                ' and that flag, whether the item is accepted.
                Dim ativo As Boolean = rsi.ValueInteger(StringResources.GetCachedString(1276352356)) = 0
                If Not ApplyStatusFlag(pItem.Tax, ativo) Then
                    rsi = Nothing
                    pErro = StringResources.GetCachedString(1276374372) & pCodigo & StringResources.GetCachedString(1276374399)
                    Return False
                End If
            End If
            pItem.Description = rsi.ValueStr(StringResources.GetCachedString(1276650195))
            pItem.Unit = rsi.ValueStr(StringResources.GetCachedString(1277014561)).ToUpper
            ' usar is True when the setting is 0, and it is passed on to ResolveItemPurpose
            ' together with the code.
            Dim usar As Boolean = NORRARA.Numeros.Val(AppSession.Session.FieldValues.Setting(StringResources.GetCachedString(1276644508))) = 0
            pItem.Purpose = FiscalItemRules.ResolveItemPurpose(usar, pCodigo)
        Else
            Return False
        End If
        rsi = Nothing
        'Carregar valor
        If dta <= #1/1/1753# Then dta = Today.AddYears(50)
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276373686) & codSql & StringResources.GetCachedString(1276373538) & AppSession.GetDatabase().CDataDB(dta, True), rsi, String.Empty, True, String.Empty, False) > 0 Then
            ' Rounded to the number of decimals given by GetUnitWidth. If the query finds no row,
            ' BaseValue keeps its default value.
            pItem.BaseValue = Math.Round(rsi.ValueDouble(StringResources.GetCachedString(1276373567), 9), ReportHelper.GetUnitWidth(False))
        End If
        rsi = Nothing
        ' Ranges are loaded only in stock mode 3 or higher. Otherwise Parts stays the empty array.
        If AppSession.Session.FeatureFlags.GetStockMode() >= 3 Then
            Dim csf As String = StringResources.GetCachedString(1276373519) & codSql & StringResources.GetCachedString(1276372993) & AppSession.GetDatabase().CDataDB(dta, True) & StringResources.GetCachedString(1276373402) & codSql & StringResources.GetCachedString(1276376963) & AppSession.GetDatabase().CDataDB(dta, True)
            Dim lst As New List(Of Range)
            If AppSession.GetDatabase().TBExecutaSql(csf, rsi, String.Empty, True, String.Empty, False) > 0 Then
                Do While rsi.EOF = False
                    Dim lss As New Range
                    lss.Count = rsi.ValueInteger(StringResources.GetCachedString(1276893498))
                    ' A flag of 1 stores the amount as Maximum and subtracts it from BaseValue.
                    ' For example, a base of 100 with a flagged amount of 15 ends at 85. Any other
                    ' flag stores the amount as Minimum, which leaves the base unchanged.
                    If rsi.ValueInteger(StringResources.GetCachedString(1276376842)) = 1 Then
                        lss.Maximum = rsi.ValueDouble(StringResources.GetCachedString(1276376856), 9)
                        If lss.Maximum > 0 Then pItem.BaseValue -= lss.Maximum
                    Else
                        lss.Minimum = rsi.ValueDouble(StringResources.GetCachedString(1276376856), 9)
                    End If
                    ' Rows where neither bound is positive are not added, although a flagged row
                    ' with a zero amount has already left BaseValue unchanged.
                    If (lss.Minimum > 0) OrElse (lss.Maximum > 0) Then
                        lst.Add(lss)
                    End If
                    lss = Nothing
                    rsi.MoveNext()
                Loop
            End If
            rsi = Nothing
            pItem.Parts = lst.ToArray
            lst = Nothing
        End If
        ' True once the product itself was found, even when no price or range rows exist.
        Return True

    End Function
    Public Shared Function GetCompanyCode() As String

        ' The field is uppercased before it is returned.
        Return AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276964611), StringResources.GetCachedString(1276646650), StringResources.GetCachedString(1276376932), False).ToUpper

    End Function

    ''' <summary>
    ''' Checks each quote against the item's stored floor value. Only when some quote falls below it
    ''' is the user asked to log in, and an audit entry is written. It returns False only when that
    ''' login fails.
    ''' </summary>
    Public Shared Function SendUnmatchedAlert(ByVal lpv_pvn As List(Of PriceQuote), ByVal prz_pgt_atl As String, ByVal clt_pgt As Integer, ByVal mde_pgt As String, ByRef pco As Boolean, ByRef pcs As String, ByVal VerificarCreditoPlus1 As Boolean) As Boolean

        ' When the logger is bypassed, the whole check is skipped and True is returned without
        ' touching pco.
        If AppSession.Session.Logger.IsBypassed() = True Then Return True

        Dim lfd As New List(Of String) 'fracoes devedoras
        For Each vpd As PriceQuote In lpv_pvn

            Dim rsi As NORRARA.Dados.Recordset = Nothing
            Dim esf As Double = 0
            ' The item code has its quotes doubled for the SQL literal. Items the query does not
            ' find are not checked.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276376905) & Replace(vpd.Code, "'", "''") & StringResources.GetCachedString(1276645316), rsi, String.Empty, True, String.Empty, False) > 0 Then
                esf = rsi.ValueDouble(StringResources.GetCachedString(1276376200), 9)
                ' When the stored unit differs from the quote's unit (case-insensitive) and the
                ' floor is positive, the floor is converted into the quote's unit before it is
                ' compared.
                If (esf > 0) AndAlso (rsi.ValueStr(StringResources.GetCachedString(1277014561)).ToUpper <> vpd.Name.ToUpper) Then esf = NORRARA.Numeros.ValEx(ConvertUnitValue(rsi.ValueStr(StringResources.GetCachedString(1277014561)), vpd.Name, esf, vpd.Code, False), NORRARA.Numeros.TiposNumerosValEx.Padrao)
                ' A code is flagged when the floor is positive, the price is below it, and either
                ' the discount is not positive or the price is below the discount. With a floor of
                ' 10 and a price of 8, a discount of 0 flags the code, while a discount of 7 does
                ' not.
                If Not (esf <= 0) AndAlso Not (vpd.Price >= esf) Then
                    If Not (vpd.Discount > 0) OrElse Not (vpd.Price >= vpd.Discount) Then
                        ' Codes are stored uppercased and only once, however many quotes share
                        ' them.
                        If lfd.Contains(vpd.Code.ToUpper) = False Then lfd.Add(vpd.Code.ToUpper)
                    End If
                End If
            End If
            rsi = Nothing

        Next

        ' With no flagged codes, True is returned and no login is asked for.
        If lfd.Count > 0 = False Then Return True

        Dim tcl As String = "", spz As String = StringResources.GetCachedString(1276645316) 'TabCliente, prazo
        ' The payment term picks two strings used to build the login prompt and the log text. Any
        ' term not listed takes the default pair.
        Select Case prz_pgt_atl
            Case StringResources.GetCachedString(1276647189)
                tcl = StringResources.GetCachedString(1276935757) : spz = StringResources.GetCachedString(1276376223)
            Case StringResources.GetCachedString(1276647384)
                tcl = StringResources.GetCachedString(1276854352) : spz = StringResources.GetCachedString(1276376223)
            Case StringResources.GetCachedString(1276646610)
                tcl = StringResources.GetCachedString(1276937240) : spz = StringResources.GetCachedString(1276954184)
            Case Else
                tcl = StringResources.GetCachedString(1276376295) : spz = StringResources.GetCachedString(1276954184)
        End Select
        Dim wew As String = String.Empty
        ' The prompt adds one part only when the term is not the third listed one, and another
        ' when VerificarCreditoPlus1 is True. wew is filled by the login call and later written
        ' into the log text.
        If AccessControl.TryLogin(StringResources.GetCachedString(1276127016), StringResources.GetCachedString(1276376307) & spz & StringResources.GetCachedString(1276644595) & tcl & StringResources.GetCachedString(1276376273) & If(prz_pgt_atl = StringResources.GetCachedString(1276646610), String.Empty, StringResources.GetCachedString(1276376126)) & StringResources.GetCachedString(1276376173) & If(VerificarCreditoPlus1, StringResources.GetCachedString(1276376458) & tcl & StringResources.GetCachedString(1276376559), String.Empty) & StringResources.GetCachedString(1276376520), wew) = False Then Return False
        'Definir ID
        Dim mnl As New LicenseCatalog
        ' The catalog is loaded for the client-credit module. The help text found for the payment
        ' term is then used as the log entry's identifier.
        mnl.Load(LicenseCatalog.ModuleKind.CreditoCliente01, False)
        Dim wid_inr As String = mnl.GetHelpText(prz_pgt_atl)
        'Inserir Log
        System.DateTime.Now.ToString()
        ' The extra fragment is added only when mde_pgt is not empty. mde_pgt must not be Nothing,
        ' or reading Length throws.
        AppSession.Session.Logger.Write(wid_inr, StringResources.GetCachedString(1276376423) & tcl & StringResources.GetCachedString(1276873272) & clt_pgt & If(mde_pgt.Length = 0, String.Empty, StringResources.GetCachedString(1276376439)) & StringResources.GetCachedString(1276126690) & wew & StringResources.GetCachedString(1276376390), NORRARA.Dados.TiposLog.Informacao, String.Empty)
        ' pco is set to True only on this path, after a successful login and the log write. Other
        ' True returns leave it as the caller passed it.
        pco = True
        lfd = Nothing
        Return True

    End Function

End Class
