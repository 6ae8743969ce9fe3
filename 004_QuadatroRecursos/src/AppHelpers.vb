Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Visual

''' <summary>
''' Groups Shared helpers that read records through AppSession.GetDatabase() and session stored
''' values; query and filter text is built by joining cached strings with the caller's codes, so
''' each code value becomes part of that text exactly as passed.
''' </summary>
Public NotInheritable Class AppHelpers

  ''' <summary>
  ''' Shows a message and returns -1 when the sector is registered and a second record exists for
  ''' the contract, the equipment and the counter read first. Otherwise it returns the numeric field
  ''' for the contract and equipment. A value of 0 or below is still returned after its own message,
  ''' so callers must treat -1 as the blocked case and other non-positive values as warned ones.
  ''' </summary>
  Public Shared Function LoadNumericField(ByVal Contrato As Integer, ByVal Equipamento As String, ByVal Setor As String) As Double
    Dim RetLg As Double = 0

    ' The value read here only feeds the existence check below, where it is joined into the filter
    ' together with the contract and equipment.
    Dim ContadorLinhas As Integer = CInt(Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276989734), StringResources.GetCachedString(1276760150), StringResources.GetCachedString(1276823411) & Contrato & StringResources.GetCachedString(1276857679) & Equipamento & StringResources.GetCachedString(1275727908) & Setor & StringResources.GetCachedString(1276645316), False)))
    ' AndAlso means the second existence query runs only when IsNotRegistered is False, that is,
    ' when the record with this sector exists.
    If Not IsNotRegistered(Contrato, Equipamento, Setor) AndAlso AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276760150), StringResources.GetCachedString(1276823411) & Contrato & StringResources.GetCachedString(1276155457) & Equipamento & StringResources.GetCachedString(1275777622) & ContadorLinhas & StringResources.GetCachedString(1275777953), True, StringResources.GetCachedString(1276682617)) Then

      Geral.MsgBox(StringResources.GetCachedString(1275777814) & Setor & StringResources.GetCachedString(1275777903) & Equipamento & StringResources.GetCachedString(1275777917), MsgBoxStyle.Information, String.Empty)
      Return -1
    End If

    ' ValEx with default 0 turns an empty or non-numeric field into 0, which then triggers the
    ' warning below.
    RetLg = Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276133158), StringResources.GetCachedString(1276762874), StringResources.GetCachedString(1276823411) & Contrato & StringResources.GetCachedString(1276857679) & Equipamento & StringResources.GetCachedString(1276645316), False), 0)
    If RetLg <= 0 Then
      Geral.MsgBox(StringResources.GetCachedString(1277158767) & Equipamento & StringResources.GetCachedString(1275777173), MsgBoxStyle.Information, String.Empty)
    End If
    Return RetLg
  End Function

  ''' <summary>
  ''' Returns the time between two date and time pairs as a string formatted by
  ''' Formatacao.Formata_Hora. Dates at or before the sentinel, and identical pairs, give the
  ''' zero-style result. An end time earlier than the start on the same or following date is split
  ''' into two recursive same-date calls. ConsiderarMesmoDia switches to a day-by-day sum of
  ''' schedule rows from the database. Otherwise hours, minutes and seconds are subtracted part by
  ''' part, with borrowing.
  ''' </summary>
  Public Shared Function FormatTimeDifference(ByVal DataInicial As Date,
                                              ByVal HoraInicial As String,
                                              ByVal DataFinal As Date,
                                              ByVal HoraFinal As String,
                                              ByVal ConsiderarMesmoDia As Boolean,
                                              ByVal ConsiderarHoraDecimal As Boolean) As String
    Dim DiaLoc As Integer
    ' Any runtime error in the body, including a late-bound conversion of a time part, jumps to
    ' Trata_Erro; every normal path returns before reaching that label.
    On Error GoTo Trata_Erro
    Dim TotalHoraDecimal As Double
    Dim TotalHoraMinuto As Double
    Dim SqlAux As Recordset = Nothing

    ' #1/1/1753# is the same sentinel LoadLatestDate places in an unset date. Either date at or
    ' before it yields the zero-style result, with the decimal suffix when ConsiderarHoraDecimal
    ' is set.
    If DataFinal <= #1/1/1753# Or
      DataInicial <= #1/1/1753# Then
      Return StringResources.GetCachedString(1276940329) & If(ConsiderarHoraDecimal, StringResources.GetCachedString(1275777278), String.Empty)
    End If

    HoraInicial = Formatacao.Formata_Hora(HoraInicial, ConsiderarHoraDecimal)

    Dim TotalHora As Integer
    Dim TotalAcumulado As Double
    Dim VetorInicial
    Dim VetorFinal
    ' ReDim Preserve forces three parts, so a time with only two parts gets a third slot; an empty
    ' third part is replaced by a fixed default so the later subtraction has a value.
    VetorInicial = Split(HoraInicial, StringResources.GetCachedString(1276841046))
    ReDim Preserve VetorInicial(2)
    If VetorInicial(2) = String.Empty Then VetorInicial(2) = StringResources.GetCachedString(1276676991)

    HoraFinal = Formatacao.Formata_Hora(HoraFinal, ConsiderarHoraDecimal)
    VetorFinal = Split(HoraFinal, StringResources.GetCachedString(1276841046))
    ReDim Preserve VetorFinal(2)
    If VetorFinal(2) = String.Empty Then VetorFinal(2) = StringResources.GetCachedString(1276676991)

    ' Compared after both times went through Formata_Hora, so two spellings of the same time count
    ' as equal.
    If DataFinal = DataInicial And HoraFinal = HoraInicial Then
      Return StringResources.GetCachedString(1276940329) & If(ConsiderarHoraDecimal, StringResources.GetCachedString(1275777278), String.Empty)
    End If

    ' Applies when the end date equals the start date or is one DateAdd step after it; other spans
    ' fall through to the later paths.
    If DataInicial = DataFinal Or DataFinal = DateAdd(StringResources.GetCachedString(1276911820), 1, DataInicial) Then
      Dim HoraDec As Double = Numeros.Val(DataHora.ConvHoraDecimal(HoraInicial, False, True, String.Empty))

      ' An end time earlier than the start time is handled as two pieces: the recursive span from
      ' HoraInicial to a fixed closing time, plus 60 seconds, plus the recursive span from a fixed
      ' opening time to HoraFinal. Both pieces are computed on DataInicial, so each recursion
      ' stays on the same-date path.
      If HoraDec > Numeros.Val(DataHora.ConvHoraDecimal(HoraFinal, False, True, String.Empty)) Then
        DataFinal = DateAdd(StringResources.GetCachedString(1276911820), 1, DataInicial)

        TotalHora = DataHora.ConvHoraSegundos(FormatTimeDifference(DataInicial, HoraInicial, DataInicial, StringResources.GetCachedString(1275777220), ConsiderarMesmoDia, ConsiderarHoraDecimal), False, True, String.Empty) + 60
        TotalHora = TotalHora + DataHora.ConvHoraSegundos(FormatTimeDifference(DataInicial, StringResources.GetCachedString(1276400229), DataInicial, HoraFinal, ConsiderarMesmoDia, ConsiderarHoraDecimal), False, True, String.Empty)

        ' The seconds are converted back to a time string and formatted once more, so the result
        ' has the same shape as on the other paths.
        Return Formatacao.Formata_Hora(DataHora.ConvSegundosHora(TotalHora, ConsiderarHoraDecimal, String.Empty), ConsiderarHoraDecimal)
      End If

    End If

    Dim SemanaLoc As String
    Dim Continua As Boolean
    Dim DataLoc As Date
    Dim Semana As Integer
    Dim Sequencia As Integer
    Dim ContadorDia As Integer

    ' Walks each date from DataInicial through the number of DateDiff steps between the dates. For
    ' each date it queries the schedule row for that weekday that covers the current start value,
    ' adds its duration, and can run a second query for the rest of that date.
    If ConsiderarMesmoDia Then
      TotalHoraDecimal = 0
      ' Abs keeps the loop count non-negative even when DataFinal precedes DataInicial, but the
      ' loop still steps forward from DataInicial.
      ContadorDia = CInt(Math.Abs(DateDiff(StringResources.GetCachedString(1276679358), DataInicial, DataFinal, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)))
      For ContadorLinhas As Integer = 0 To ContadorDia
        DataLoc = DateAdd(StringResources.GetCachedString(1276911820), ContadorLinhas, DataInicial)
        ' DayOfWeek converts to 0 for Sunday through 6 for Saturday, and that number goes into the
        ' query text.
        Semana = DataLoc.DayOfWeek
        Continua = True

        ' The start value is HoraInicial on the first date and a fixed opening time on every later
        ' date, converted to decimal and formatted by ValExStr for use in SQL.
        SemanaLoc = Numeros.ValExStr(DataHora.ConvHoraDecimal(If(DataLoc = DataInicial, HoraInicial, StringResources.GetCachedString(1276400229)), ConsiderarHoraDecimal, True, String.Empty), True)
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275777239) & SemanaLoc & StringResources.GetCachedString(1275777082) & SemanaLoc &
                        StringResources.GetCachedString(1275777129) & Semana & StringResources.GetCachedString(1275777091), SqlAux, String.Empty, True, String.Empty, False) > 0 Then

          ' DiaLoc and Sequencia from the matched row are kept for the follow-up query and for the
          ' stop rule below.
          DiaLoc = CInt(Numeros.Val(SqlAux.Value(StringResources.GetCachedString(1276989914))))
          Sequencia = CInt(Numeros.Val(SqlAux.Value(StringResources.GetCachedString(1276989734))))

          ' On the last date, if the matched row ends after HoraFinal, only HoraFinal minus this
          ' date's start value is added and the follow-up query is skipped. Otherwise the row's
          ' full duration is added and SemanaLoc moves to the row's end, so the follow-up query
          ' starts there.
          If DataLoc = DataFinal AndAlso Numeros.ValEx(SqlAux.Value(StringResources.GetCachedString(1276989752))) > Numeros.ValEx(DataHora.ConvHoraDecimal(HoraFinal, ConsiderarHoraDecimal, True, String.Empty)) Then
            TotalHoraDecimal += (Numeros.ValEx(DataHora.ConvHoraDecimal(HoraFinal, ConsiderarHoraDecimal, True, String.Empty)) - Numeros.ValEx(DataHora.ConvHoraDecimal(If(DataLoc = DataInicial, HoraInicial, StringResources.GetCachedString(1276400229)), ConsiderarHoraDecimal, True, String.Empty)))
            Continua = False
          Else
            TotalHoraDecimal += Numeros.ValEx(SqlAux.Value(StringResources.GetCachedString(1276900229)))
            SemanaLoc = Numeros.ValExStr(SqlAux.Value(StringResources.GetCachedString(1276989752)), True)

          End If
          ' A matched row with Sequencia 2 also ends the count for this date without a follow-up
          ' query.
          If Continua And Sequencia = 2 Then
            Continua = False
          End If
        Else
          ' With no schedule row, only the first or last date contributes, and it adds HoraFinal
          ' minus HoraInicial directly.
          If DataFinal = DataLoc Or DataInicial = DataLoc Then
            TotalHoraDecimal += (DataHora.ConvHoraDecimal(HoraFinal, ConsiderarHoraDecimal, True, String.Empty) - DataHora.ConvHoraDecimal(HoraInicial, ConsiderarHoraDecimal, True, String.Empty))
            SemanaLoc = Numeros.ValExStr(DataHora.ConvHoraDecimal(HoraInicial, ConsiderarHoraDecimal, True, String.Empty), True)

          End If
        End If
        ' Cleared so the next TBExecutaSql call fills a fresh recordset.
        SqlAux = Nothing
        If Continua Then
          ' The follow-up query's upper bound is a column on dates before the last one and the
          ' literal HoraFinal on the last date. Its lower bound is SemanaLoc, it is filtered by
          ' the same weekday and DiaLoc, and its duration column is added to the total.
          If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276461122) &
                                     If(DataFinal <> DataLoc, StringResources.GetCachedString(1276989752), Numeros.ValExStr(DataHora.ConvHoraDecimal(HoraFinal, ConsiderarHoraDecimal, False, String.Empty), True)) &
                                     StringResources.GetCachedString(1275777109) & SemanaLoc & StringResources.GetCachedString(1275777129) & Semana &
                                     StringResources.GetCachedString(1275777422) & DiaLoc, SqlAux, String.Empty, True, String.Empty, False) > 0 Then
            TotalHoraDecimal += Numeros.ValEx(SqlAux.Value(StringResources.GetCachedString(1276900229)))

          End If

          SqlAux = Nothing

        End If

      Next
      ' The accumulated decimal hours are converted to a time string only once, after all dates.
      Return Formatacao.Formata_Hora(DataHora.ConvDecimalHora(TotalHoraDecimal, ConsiderarHoraDecimal, String.Empty, False), ConsiderarHoraDecimal)

    End If

    ' General path: each whole DateDiff step counts as 24 hours, then the hour, minute and second
    ' parts are subtracted as late-bound values. Example with parts 8, 30, 0 at the start and 7,
    ' 15, 20 two dates later: 48 + (7 - 8) = 47 hours, 15 - 30 = -15 minutes and 20 seconds; the
    ' borrow below turns this into 46 hours, 45 minutes, 20 seconds.
    TotalHoraDecimal = Math.Abs(DateDiff(StringResources.GetCachedString(1276679358), DataInicial, DataFinal, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) * 24

    TotalHoraDecimal += (VetorFinal(0) - VetorInicial(0))
    TotalHoraMinuto = VetorFinal(1) - VetorInicial(1)
    TotalAcumulado = VetorFinal(2) - VetorInicial(2)
    ' A negative minute difference borrows one hour; for example, -15 becomes 45 and the hours
    ' drop by one.
    If TotalHoraMinuto < 0 Then
      TotalHoraDecimal -= 1
      TotalHoraMinuto = 60 + TotalHoraMinuto
    End If

    ' A negative second difference borrows one minute. When the minutes are already 0, the borrow
    ' goes through the hour: 0 minutes and -10 seconds become one hour less, 59 minutes and 50
    ' seconds.
    If TotalAcumulado < 0 Then

      If TotalHoraMinuto = 0 Then
        TotalHoraMinuto = 60
        TotalHoraDecimal -= 1
        TotalHoraMinuto -= 1
        TotalAcumulado = 60 + TotalAcumulado

      Else
        TotalAcumulado = 60 + TotalAcumulado
        TotalHoraMinuto -= 1

      End If
      If TotalHoraMinuto < 0 Then
        TotalHoraMinuto = 60 + TotalHoraMinuto
      End If
    End If
    ' The parts are joined with the same separator used to split them and formatted again, so
    ' Formata_Hora decides the final layout.
    Return Formatacao.Formata_Hora(TotalHoraDecimal & StringResources.GetCachedString(1276841046) & TotalHoraMinuto & StringResources.GetCachedString(1276841046) & TotalAcumulado, ConsiderarHoraDecimal)
Trata_Erro:
    ' Errors are shown through Geral.ExibeErros, and the zero-style result is returned instead of
    ' the error being raised.
    Geral.ExibeErros(Err.GetException, String.Empty)
    Return StringResources.GetCachedString(1276940329) & If(ConsiderarHoraDecimal, StringResources.GetCachedString(1275777278), String.Empty)

  End Function

  ''' <summary>
  ''' Reads a text field for the contract and equipment from the same table LoadNumericField reads
  ''' its numeric field from, trims it, and substitutes a fixed default string when the result is
  ''' empty.
  ''' </summary>
  Public Shared Function GetFieldTextOrDefault(ByVal Contrato As Integer, ByVal CodigoEquipamento As String) As String
    Dim RetStr As String
    Dim DataConcLoc As String = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276879526), StringResources.GetCachedString(1276762874), StringResources.GetCachedString(1276823411) & Contrato & StringResources.GetCachedString(1276857679) & CodigoEquipamento &
                                StringResources.GetCachedString(1276645316), False))
    If DataConcLoc = String.Empty Then DataConcLoc = StringResources.GetCachedString(1276824889)
    RetStr = DataConcLoc
    Return RetStr
  End Function

  ''' <summary>
  ''' Loads three flags for Diretor from one query into the ByRef arguments, all False when no row
  ''' comes back, and maps them to one of three fixed strings.
  ''' </summary>
  Public Shared Function DescribeFlagState(ByVal Diretor As Integer, ByRef Almoco As Boolean,
                                           ByRef Expediente As Boolean,
                                           ByRef DiasSemana As Boolean) As String
    Dim Sql As Recordset = Nothing
    Dim SqlStr As String = StringResources.GetCachedString(1275777508) & Diretor
    Dim RetStr As String

    Dim Ok As Boolean = AppSession.GetDatabase().TBExecutaSql(SqlStr, Sql, String.Empty, True, String.Empty, False) > 0
    If Ok Then
      Almoco = Numeros.Val(Sql.Value(StringResources.GetCachedString(1276359804))) > 0
      Expediente = Numeros.Val(Sql.Value(StringResources.GetCachedString(1276359763))) > 0
      DiasSemana = Numeros.Val(Sql.Value(StringResources.GetCachedString(1276360102))) > 0
    Else
      Almoco = False
      Expediente = False
      DiasSemana = False
    End If
    Sql = Nothing

    ' The first string wins when DiasSemana is set or when both Almoco and Expediente are set.
    ' Almoco alone gives the second. Every other combination, including Expediente alone or no
    ' flags at all, gives the third.
    If DiasSemana Or (Almoco And Expediente) Then
      RetStr = StringResources.GetCachedString(1276360072)

    ElseIf (Almoco = True) And (Expediente = False) And (DiasSemana = False) Then
      RetStr = StringResources.GetCachedString(1276360164)

    Else
      RetStr = StringResources.GetCachedString(1276888294)

    End If
    Return RetStr
  End Function

  ''' <summary>
  ''' Across three queries for the contract, finds the source with the latest date and the higher
  ''' count, returns that count, and sets DataConc and Nivel to match. The outputs start at the
  ''' #1/1/1753# sentinel and -1, so a contract with no rows returns 0 with those values.
  ''' </summary>
  Public Shared Function LoadLatestDate(ByVal Contrato As Integer, ByRef DataConc As Date, ByRef Nivel As ScratchData) As Double
    Dim Ret As Double
    Dim Sql As Recordset = Nothing
    Dim Rows As Double = 0

    DataConc = #1/1/1753#
    Nivel = -1

    Dim LimiteSql As String = StringResources.GetCachedString(1275777283) & Contrato & StringResources.GetCachedString(1275777358)
    Dim Ok As Boolean = AppSession.GetDatabase().TBExecutaSql(LimiteSql, Sql, String.Empty, True, String.Empty, False) > 0

    If Ok Then
      ' When the first query returns a row, it sets the starting result unconditionally and marks
      ' RECNv0.
      Rows = Numeros.ValEx(Sql.Value(StringResources.GetCachedString(1276847301)))
      DataConc = Sql.ValueDate(StringResources.GetCachedString(1276824596))
      Nivel = ScratchData.RECNv0
    End If
    Sql = Nothing

    LimiteSql = StringResources.GetCachedString(1275780797) & Contrato & StringResources.GetCachedString(1275780818)
    Ok = AppSession.GetDatabase().TBExecutaSql(LimiteSql, Sql, String.Empty, True, String.Empty, False) > 0

    If Ok Then
      ' A later source replaces the current result only when its date is later and its count is
      ' also greater. For example, with a current count of 10, a second source with a later date
      ' but count 8 keeps RECNv0.
      If CDate(Sql.Value(StringResources.GetCachedString(1276824596))) > DataConc AndAlso Numeros.ValEx(Sql.Value(StringResources.GetCachedString(1275730627))) > Rows Then
        Rows = Numeros.ValEx(Sql.Value(StringResources.GetCachedString(1275730627)))
        DataConc = Sql.ValueDate(StringResources.GetCachedString(1276824596))
        Nivel = ScratchData.RECNv1
      End If
    End If

    Sql = Nothing

    LimiteSql = StringResources.GetCachedString(1275780611) & Contrato & StringResources.GetCachedString(1275780818)
    Ok = AppSession.GetDatabase().TBExecutaSql(LimiteSql, Sql, String.Empty, True, String.Empty, False) > 0

    ' The third query follows the same rule, compared against whichever of the first two results
    ' is current, and marks RECNv2.
    If Ok AndAlso
     CDate(Sql.Value(StringResources.GetCachedString(1276824596))) > DataConc AndAlso
     Numeros.ValEx(Sql.Value(StringResources.GetCachedString(1275730627))) > Rows Then
      Rows = Numeros.ValEx(Sql.Value(StringResources.GetCachedString(1275730627)))
      DataConc = Sql.ValueDate(StringResources.GetCachedString(1276824596))
      Nivel = ScratchData.RECNv2
    End If

    Sql = Nothing
    Ret = Rows
    Return Ret
  End Function

  ''' <summary>
  ''' True only when the stored session value parses to exactly 1.
  ''' </summary>
  Public Shared Function IsSystemEnabled() As Boolean
    Return Numeros.Val(AppSession.Session.FieldValues.GetStoredValue(StringResources.GetCachedString(1275780689), StringResources.GetCachedString(1275781024))) = 1
  End Function

  ''' <summary>
  ''' Negates TBRegistroExiste, so True means there is no matching row for the contract, equipment
  ''' and sector.
  ''' </summary>
  Public Shared Function IsNotRegistered(ByVal Contrato As Integer, ByVal Equipamento As String, ByVal Setor As String) As Boolean
    Return Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276760150), StringResources.GetCachedString(1276823411) & Contrato & StringResources.GetCachedString(1276857679) & Equipamento & StringResources.GetCachedString(1275727908) & Setor & StringResources.GetCachedString(1275780999), True, StringResources.GetCachedString(1276682617))
  End Function

  ''' <summary>
  ''' Sums a value over the child tree of an equipment code. When the code has child rows, each
  ''' child is summed recursively, with UnidadeFracao multiplied by that row's quantity. A code
  ''' without child rows returns its own field value times UnidadeFracao, and recursion ends there.
  ''' Example: two leaf children with quantities 2 and 3 and leaf values 5 and 1 give 2*5 + 3*1 =
  ''' 13.
  ''' </summary>
  Public Shared Function SumRecordValues(ByVal CodigoEquipamento As String,
                                         ByVal UnidadeFracao As Double) As Double
    Dim Ret As Double
    Dim Sql As Recordset = Nothing
    Dim UnidadeNome As String
    Dim LimiteSql As String = StringResources.GetCachedString(1275781020) & CodigoEquipamento & StringResources.GetCachedString(1275780966)

    If AppSession.GetDatabase().TBExecutaSql(LimiteSql, Sql, String.Empty, True, String.Empty, False) > 0 Then
      Ret = 0
      Do While Not Sql.EOF
        Ret += SumRecordValues(CStr(Sql.Value(StringResources.GetCachedString(1276843739))), UnidadeFracao * Numeros.ValEx(Sql.Value(StringResources.GetCachedString(1276847112))))
        Sql.MoveNext()

      Loop

    Else
      ' A leaf field of 0 or below falls back to the unit name: one fixed name gives 1, another
      ' gives 0.001, and any other name leaves the non-positive value.
      Ret = Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276842868), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & CodigoEquipamento &
                                            StringResources.GetCachedString(1276645316), False), 0)
      If Ret <= 0 Then
        UnidadeNome = UCase(Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & CodigoEquipamento & StringResources.GetCachedString(1276645316), False)))
        Select Case UnidadeNome
          Case StringResources.GetCachedString(1276964131)
            Ret = 1
          Case StringResources.GetCachedString(1276964303)
            Ret = 0.001
        End Select
      End If
      Ret *= UnidadeFracao
    End If
    Sql = Nothing
    ' Each level, leaves included, passes its result through ReportHelper.FormatUnitCell and back
    ' to Double, so this formatting is applied again at every level of the recursion.
    Return CDbl(ReportHelper.FormatUnitCell(CStr(Ret), String.Empty, False))

  End Function

  Public Shared Function ExistsInRegistry(ByVal CodigoEquipamento As String) As Boolean

    ' True when the table has a row for the equipment code.
    Return AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276751985), StringResources.GetCachedString(1276645115) & CodigoEquipamento & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617))
  End Function

  ''' <summary>
  ''' Returns a Boolean boxed as Object; AndAlso reads the stored setting only when
  ''' FeatureFlags.vvv() returns 3.
  ''' </summary>
  Public Shared Function CheckEditionAndLicense() As Object
    Return AppSession.Session.FeatureFlags.vvv() = 3 AndAlso
           Numeros.Val(AppSession.Session.FieldValues.GetStoredValue(StringResources.GetCachedString(1275780689), StringResources.GetCachedString(1275780940))) = 1
  End Function

  ''' <summary>
  ''' Reads the order setting into Ordem and returns the three field names in that order, leaving
  ''' out the ProPrecoUtilizacao field when OmitirOpcional is set. HierarquiasNomes and Hierarquias
  ''' are rebuilt as arrays parallel to the returned list. Order 1 is ProUnidade,
  ''' ProPrecoUtilizacao, ProUnidadeMedida; 2 is ProUnidadeMedida, ProUnidade, ProPrecoUtilizacao; 3
  ''' is ProUnidadeMedida, ProPrecoUtilizacao, ProUnidade; 4 is ProPrecoUtilizacao,
  ''' ProUnidadeMedida, ProUnidade; 5 is ProPrecoUtilizacao, ProUnidade, ProUnidadeMedida; anything
  ''' else is ProUnidade, ProUnidadeMedida, ProPrecoUtilizacao.
  ''' </summary>
  Public Shared Function BuildOrderedItems(ByRef HierarquiasNomes() As String,
                                           ByRef Hierarquias() As PriceRecalculator.CalcMethod,
                                           ByRef Ordem As Integer,
                                           ByVal OmitirOpcional As Boolean) As String()
    Ordem = CInt(Numeros.Val(AppSession.Session.FieldValues.GetStoredValue(StringResources.GetCachedString(1276993459), StringResources.GetCachedString(1276993416))))
    Dim Lista As New List(Of String)
    Dim Contador As Integer
    Dim Item As String

    Select Case Ordem
      Case 5
        If Not OmitirOpcional Then
          Lista.Add(StringResources.GetCachedString(1276896020))
        End If
        Lista.Add(StringResources.GetCachedString(1276345168))
        Lista.Add(StringResources.GetCachedString(1276640578))
      Case 4
        If Not OmitirOpcional Then
          Lista.Add(StringResources.GetCachedString(1276896020))
        End If
        Lista.Add(StringResources.GetCachedString(1276640578))
        Lista.Add(StringResources.GetCachedString(1276345168))
      Case 3
        Lista.Add(StringResources.GetCachedString(1276640578))
        If Not OmitirOpcional Then
          Lista.Add(StringResources.GetCachedString(1276896020))
        End If
        Lista.Add(StringResources.GetCachedString(1276345168))
      Case 2
        Lista.Add(StringResources.GetCachedString(1276640578))
        Lista.Add(StringResources.GetCachedString(1276345168))
        If Not OmitirOpcional Then
          Lista.Add(StringResources.GetCachedString(1276896020))
        End If
      Case 1
        Lista.Add(StringResources.GetCachedString(1276345168))
        If Not OmitirOpcional Then
          Lista.Add(StringResources.GetCachedString(1276896020))
        End If
        Lista.Add(StringResources.GetCachedString(1276640578))
      Case Else
        Lista.Add(StringResources.GetCachedString(1276345168))
        Lista.Add(StringResources.GetCachedString(1276640578))
        If Not OmitirOpcional Then
          Lista.Add(StringResources.GetCachedString(1276896020))
        End If
    End Select

    ' Sized from the list, so both arrays hold two entries when OmitirOpcional is set and three
    ' otherwise, with index i naming the same field in each.
    ReDim Hierarquias(Lista.Count - 1)
    ReDim HierarquiasNomes(Lista.Count - 1)
    For Contador = 0 To Lista.Count - 1
      Item = Lista(Contador)
      Select Case Item
        Case StringResources.GetCachedString(1276345168)
          HierarquiasNomes(Contador) = StringResources.GetCachedString(1277092175)
          Hierarquias(Contador) = PriceRecalculator.CalcMethod.ProUnidade
        Case StringResources.GetCachedString(1276896020)
          HierarquiasNomes(Contador) = StringResources.GetCachedString(1276352885)
          Hierarquias(Contador) = PriceRecalculator.CalcMethod.ProPrecoUtilizacao
        Case StringResources.GetCachedString(1276640578)
          HierarquiasNomes(Contador) = StringResources.GetCachedString(1276352795)
          Hierarquias(Contador) = PriceRecalculator.CalcMethod.ProUnidadeMedida
      End Select
    Next
    Return Lista.ToArray()
  End Function

  ''' <summary>
  ''' Returns 0, with Valor and ContadorHierarquia reset to 0, when the equipment row is missing or
  ''' FeatureFlags.myd(True, True) is False. Otherwise, over the equipment's rows, it totals a price
  ''' column times the quantity chosen by Hierarquia, and separately accumulates into Valor the same
  ''' price times another column. Each product is rounded to 4 decimals.
  ''' </summary>
  Public Shared Function SumByCategory(ByVal CodigoEquipamento As String,
                                       ByVal Hierarquia As PriceRecalculator.CalcMethod,
                                       ByRef ContadorHierarquia As Integer,
                                       ByRef Valor As Double,
                                       ByVal CodigoSetor As String) As Double
    Dim Ret As Double

    Valor = 0
    ContadorHierarquia = 0

    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646325), StringResources.GetCachedString(1276688218) & CodigoEquipamento & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
      Ret = 0
    ElseIf Not AppSession.Session.FeatureFlags.myd(True, True) Then
      Ret = 0
    Else
      Dim Total As Double = 0
      Dim Sql As Recordset = Nothing
      Dim Campos() As String
      Dim Rows As Double

      ' A specific hierarchy restricts the search to its one field; any other value uses the full
      ' configured order from BuildOrderedItems, whose ByRef outputs are discarded here.
      Select Case Hierarquia
        Case PriceRecalculator.CalcMethod.ProUnidade
          Campos = New String() {StringResources.GetCachedString(1276345168)}
        Case PriceRecalculator.CalcMethod.ProUnidadeMedida
          Campos = New String() {StringResources.GetCachedString(1276640578)}
        Case PriceRecalculator.CalcMethod.ProPrecoUtilizacao
          Campos = New String() {StringResources.GetCachedString(1276896020)}
        Case Else
          Campos = BuildOrderedItems(Nothing, Nothing, 0, False)
      End Select

      Dim LimiteSql As String = StringResources.GetCachedString(1275780265) & CodigoEquipamento & StringResources.GetCachedString(1275715472)
      If AppSession.GetDatabase().TBExecutaSql(LimiteSql, Sql, String.Empty, True, String.Empty, False) > 0 Then
        Do While Not Sql.EOF
          ' A blank CodigoSetor includes every row; otherwise, rows whose sector equals
          ' CodigoSetor are skipped.
          If String.IsNullOrWhiteSpace(CodigoSetor) OrElse
         Not CodigoSetor = Sql.ValueStr(StringResources.GetCachedString(1276139470)) Then

            Rows = 0
            ' The first field with a positive value becomes the row's quantity; if none is
            ' positive, Rows keeps the last field's value.
            For Each Campo As String In Campos
              Rows = Sql.ValueDouble(Campo, 9)
              If Rows > 0 Then Exit For
            Next

            ' Example: a price of 2.5 and a quantity of 3 add 7.5 to Total.
            Total += Math.Round(Sql.ValueDouble(StringResources.GetCachedString(1276680119), 9) * Rows, 4)
            Valor += Math.Round(Sql.ValueDouble(StringResources.GetCachedString(1276680119), 9) * Sql.ValueDouble(StringResources.GetCachedString(1277153251), 9), 4)

          End If
          Sql.MoveNext()
        Loop
        ' RecordCount counts all returned rows, including rows skipped for their sector.
        ContadorHierarquia = Sql.RecordCount
      End If

      Sql = Nothing
      Ret = Total
    End If
    Return Ret

  End Function

  ''' <summary>
  ''' Sums quantities over the child tree of an equipment code. A code with child rows reports
  ''' ProCodigoEquipamento and adds each child's total, with UnidadeFracao multiplied by the row's
  ''' quantity; it also adds its own field value when a stored setting equals 1. A leaf takes the
  ''' first positive field in the configured order and reports that field's hierarchy. Encontrado is
  ''' only ever set to True, never cleared, so the caller must initialise it.
  ''' </summary>
  Public Shared Function ComputeWeightedTotal(ByVal CodigoEquipamento As String, ByVal UnidadeFracao As Double, ByRef Hierarquia As PriceRecalculator.CalcMethod, ByRef Encontrado As Boolean) As Double
    Hierarquia = 0

    Dim Ret As Double = 0
    Dim Sql As Recordset = Nothing
    Dim LimiteSql As String = StringResources.GetCachedString(1275780164) & CodigoEquipamento & StringResources.GetCachedString(1275780966)

    Dim Ok As Boolean = AppSession.GetDatabase().TBExecutaSql(LimiteSql, Sql, String.Empty, True, String.Empty, False) > 0

    If Ok Then
      Hierarquia = PriceRecalculator.CalcMethod.ProCodigoEquipamento

      Do While Not Sql.EOF
        ' The literal 0 passed for the ByRef Hierarquia discards each child's hierarchy, while
        ' Encontrado is shared, so any child can set it.
        Ret = Ret + ComputeWeightedTotal(CStr(Sql.Value(StringResources.GetCachedString(1276843739))), Numeros.ValEx(Sql.Value(StringResources.GetCachedString(1276847112))) * UnidadeFracao, 0, Encontrado)

        Sql.MoveNext()
      Loop

      If Numeros.Val(AppSession.Session.FieldValues.GetStoredValue(StringResources.GetCachedString(1276993459), StringResources.GetCachedString(1275780558))) = 1 Then
        Ret += UnidadeFracao * Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277140728), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & CodigoEquipamento & StringResources.GetCachedString(1276645316), False), 0)
      End If

    Else

      LimiteSql = StringResources.GetCachedString(1275780397) & CodigoEquipamento & StringResources.GetCachedString(1276645316)
      Ok = AppSession.GetDatabase().TBExecutaSql(LimiteSql, Sql, String.Empty, True, String.Empty, False) > 0

      If Ok Then
        Dim QuantHora As Double
        Dim Hierarquias() As PriceRecalculator.CalcMethod = Nothing
        Dim HierarquiasNomes() As String = Nothing
        Dim Ordem As Integer = 0

        ' Hierarquias is filled in the same order as Campos, which lets the loop below take the
        ' hierarchy by the same index.
        Dim Campos() As String = BuildOrderedItems(HierarquiasNomes, Hierarquias, Ordem, False)

        QuantHora = 0
        For Multiplicador As Integer = 0 To Campos.Length - 1
          If Sql.ValueDouble(Campos(Multiplicador), 9) > 0 Then
            QuantHora = Sql.ValueDouble(Campos(Multiplicador), 9)
            Hierarquia = Hierarquias(Multiplicador)
            Exit For
          End If
        Next
        ' A leaf with no positive field adds 0 and sets Encontrado.
        If QuantHora <= 0 Then Encontrado = True
        Ret += UnidadeFracao * QuantHora
      End If
    End If

    Sql = Nothing
    Return Ret

  End Function

  Public Shared Function CanUseModule(ByVal CodigoEquipamento As String) As Boolean
    If (AppSession.Session.FeatureFlags.mym() AndAlso Numeros.Val(AppSession.Session.FieldValues.GetStoredValue(StringResources.GetCachedString(1275728523), StringResources.GetCachedString(1275735084))) = 1 AndAlso
         Not AccountingRules.IsActiveRecord(CodigoEquipamento) AndAlso
         AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276751985), StringResources.GetCachedString(1276645115) & CodigoEquipamento & StringResources.GetCachedString(1276885380), True, StringResources.GetCachedString(1276682617))) Then
      Return True
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' For each row of the equipment whose flag column equals 1, adds UnidadeFracao times the first
  ''' positive field in the configured order; Hierarquia ends as the hierarchy of the last row where
  ''' such a field was found. Rows with the flag at any other value add nothing and never touch
  ''' Encontrado, which is only set to True, as in ComputeWeightedTotal.
  ''' </summary>
  Public Shared Function ComputeTotalForItem(ByVal CodigoEquipamento As String, ByVal UnidadeFracao As Double, ByRef Hierarquia As PriceRecalculator.CalcMethod, ByRef Encontrado As Boolean) As Double
    Hierarquia = 0
    Dim SqlAux As Recordset
    Dim Contador As Integer
    Dim QuantidadeCT As Double
    Dim Ret As Double = 0
    SqlAux = Nothing
    Dim LimiteSql As String = StringResources.GetCachedString(1275780422) & CodigoEquipamento & StringResources.GetCachedString(1275779610)

    Dim Ok As Boolean = AppSession.GetDatabase().TBExecutaSql(LimiteSql, SqlAux, String.Empty, True, String.Empty, False) > 0

    If Ok Then
      Do While Not SqlAux.EOF
        QuantidadeCT = 0
        If SqlAux.ValueInteger(StringResources.GetCachedString(1275730023)) = 1 Then
          Dim Valores() As PriceRecalculator.CalcMethod = Nothing
          Dim HierarquiasNomes() As String = Nothing
          Dim Ordem As Integer = 0
          ' BuildOrderedItems runs once per flagged row and reads the order setting again each
          ' time.
          Dim Campos() As String = BuildOrderedItems(HierarquiasNomes, Valores, Ordem, False)

          For Contador = 0 To Campos.Length - 1
            If SqlAux.ValueDouble(Campos(Contador), 9) > 0 Then
              QuantidadeCT = SqlAux.ValueDouble(Campos(Contador), 9)
              Hierarquia = Valores(Contador)
              Exit For
            End If
          Next
          If QuantidadeCT <= 0 Then
            Encontrado = True
          End If
        End If
        If QuantidadeCT > 0 Then
          Ret += UnidadeFracao * QuantidadeCT
        End If

        SqlAux.MoveNext()
      Loop
    End If
    SqlAux = Nothing
    Return Ret
  End Function

  ''' <summary>
  ''' Searches depth-first for a link from Origem to Destino: a direct match first, otherwise each
  ''' child of Origem in turn, recursively. On success, Condicao is built from Destino, Origem and
  ''' Intermediario, which is Destino itself for a direct link or the child of Origem through which
  ''' the link was found. On failure, Condicao keeps whatever it held.
  ''' </summary>
  Public Shared Function TryResolveOwner(ByVal Destino As String, ByRef Origem As String, ByRef Condicao As String) As Boolean
    Dim Sql As Recordset = Nothing
    Dim Intermediario As String = String.Empty
    Dim Encontrado As Boolean
    Dim Filho As String

    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275779702) & Origem & StringResources.GetCachedString(1275779986) & Destino & StringResources.GetCachedString(1276645316), Sql, String.Empty, True, String.Empty, False) > 0 Then
      Encontrado = True
      Intermediario = Destino
    Else
      Sql = Nothing
      If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275780095) & Origem & StringResources.GetCachedString(1276645316), Sql, String.Empty, True, String.Empty, False) > 0 Then
        Do While Not Sql.EOF
          Filho = CStr(Sql.Value(StringResources.GetCachedString(1276843739)))
          ' A successful recursive call writes Condicao for its own level, but this level
          ' overwrites it below, so the caller receives the condition for the outermost Origem and
          ' its direct child.
          Encontrado = TryResolveOwner(Destino, Filho, Condicao)
          If Encontrado Then
            Intermediario = CStr(Sql.Value(StringResources.GetCachedString(1276843739)))
            ' The first child that leads to Destino wins; later children are not searched.
            Exit Do
          End If
          Sql.MoveNext()
        Loop
      End If
    End If
    Dim Ret As Boolean = Encontrado
    Sql = Nothing
    If Encontrado Then
      Condicao = StringResources.GetCachedString(1275779857) & Destino & StringResources.GetCachedString(1275779942) & Intermediario &
                 StringResources.GetCachedString(1275779923) & Origem & StringResources.GetCachedString(1275779201) & Destino &
                 StringResources.GetCachedString(1275779222) & Intermediario & StringResources.GetCachedString(1275779310) & Intermediario &
                 StringResources.GetCachedString(1275779324) & Origem & StringResources.GetCachedString(1276641373)
    End If
    Return Ret
  End Function

  ''' <summary>
  ''' Builds a Node tree under NoPai from the rows whose parent is CodigoPai. Each row is added as a
  ''' child with its code column, a text column, and a third argument that is a fixed tag when the
  ''' row's flag column is 1 and empty otherwise. The method then recurses with that code, stopping
  ''' at codes that return no rows.
  ''' </summary>
  Public Shared Sub LoadNodeTree(ByVal CodigoPai As String, ByRef NoPai As Node)
    Dim Sql As Recordset = Nothing
    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275779292) & CodigoPai & StringResources.GetCachedString(1276639381), Sql, String.Empty, True, String.Empty, False) > 0 Then
      Do While Not Sql.EOF
        Dim NoFilho As Node = NoPai.Nodes.AddNode(Sql.ValueStr(StringResources.GetCachedString(1276139470)), Sql.ValueStr(StringResources.GetCachedString(1276650195)), If(Sql.ValueInteger(StringResources.GetCachedString(1276845635)) = 1, StringResources.GetCachedString(1276845635), String.Empty))
        LoadNodeTree(CStr(Sql.Value(StringResources.GetCachedString(1276139470))), NoFilho)
        Sql.MoveNext()
      Loop
    End If
    Sql = Nothing
  End Sub

  ''' <summary>
  ''' Builds the same kind of tree as LoadNodeTree, but from a different query and with another code
  ''' column used both for the node and for the recursive lookup.
  ''' </summary>
  Public Shared Sub LoadNodeTreeByName(ByVal CodigoPai As String, ByRef NoPai As Node)
    Dim Sql As Recordset = Nothing
    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275779553) & CodigoPai & StringResources.GetCachedString(1275782817), Sql, String.Empty, True, String.Empty, False) > 0 Then
      Do While Not Sql.EOF
        Dim NoFilho As Node = NoPai.Nodes.AddNode(Sql.ValueStr(StringResources.GetCachedString(1276978317)), Sql.ValueStr(StringResources.GetCachedString(1276650195)), If(Sql.ValueInteger(StringResources.GetCachedString(1276845635)) = 1, StringResources.GetCachedString(1276845635), String.Empty))
        LoadNodeTreeByName(CStr(Sql.Value(StringResources.GetCachedString(1276978317))), NoFilho)
        Sql.MoveNext()
      Loop
    End If
    Sql = Nothing
  End Sub

End Class
