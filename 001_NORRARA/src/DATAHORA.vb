''' <summary>
''' Provides shared date and time helpers: parsing free-form date text, month and week arithmetic,
''' Gregorian Easter and a Brazilian holiday list, and conversions between clock text, decimal hours
''' and seconds. It also formats dates as database literals, reads the clock in a named time zone,
''' and maps between the two day-of-week enums. The class holds no mutable state, and most methods
''' stand alone. RetornaSemanasMes relies on RetornaUltimoDiaMes, and RetornaListaFeriados relies on
''' CalculaPascoa. Parsing and conversion methods report failure by returning 1/1/1753, zero or a
''' zero clock string, sometimes with a message in a ByRef ErrosRetorno, rather than by throwing.
''' </summary>
Public NotInheritable Class DataHora

    ''' <summary>
    ''' The parsing methods below return this same date as their "no date" result, so callers can
    ''' compare against it to detect a failed parse.
    ''' </summary>
    Public Const vDataMinima As Date = #1/1/1753#

    ''' <summary>
    ''' Counts whole years by stepping the birth date forward one year at a time until the next step
    ''' would pass the current date. A birth of 2000-03-10 checked on 2024-03-09 gives 23. A future
    ''' birth date gives 0. A 29 February birth moves to 28 February on the first step and stays
    ''' there, so that birthday counts on the 28th.
    ''' </summary>
    Public Shared Function CalculaIdade(Nascimento As Date) As Integer
        Dim DataPer = Nascimento
        Dim nInt As Integer = 0
        Do While DataPer.AddYears(1) <= Geral.CurrentDate
            DataPer = DataPer.AddYears(1)
            nInt += 1
        Loop
        Return nInt
    End Function

    ''' <summary>
    ''' Parses with the current culture and clamps the result to DataPadrao as a floor. For example,
    ''' "01/01/1900" with a default of 1950-01-01 returns 1950-01-01. Unparseable text also returns
    ''' DataPadrao.
    ''' </summary>
    Public Shared Function CDateEx(DataTexto As String, DataPadrao As Date) As Date

        Dim vData As Date = #1/1/1753#

        If Date.TryParse(DataTexto, vData) Then
            If vData < DataPadrao Then vData = DataPadrao
            Return vData
        Else
            Return DataPadrao
        End If

    End Function

    ''' <summary>
    ''' Blank or Nothing text returns the minimum date at once. Without the priority flag, a plain
    ''' culture parse is tried first. Only if that fails does the manual field-by-field fallback
    ''' run.
    ''' </summary>
    Public Shared Function CDateEx(DataTexto As String, Optional ByRef ErrosRetorno As String = "", Optional PriorizaAmericanoJapones As Boolean = False) As Date

        If DataTexto Is Nothing OrElse DataTexto.Trim.Length = 0 Then Return #1/1/1753#

        Dim vData As Date

        If PriorizaAmericanoJapones = False Then
            vData = #1/1/1753#
            If Date.TryParse(DataTexto, vData) Then Return vData
        End If

        Try

            ' Dashes become slashes and " de " is removed before the slash check, so
            ' dash-separated text still reaches the split.
            DataTexto = DataTexto.Replace("-"c, "/"c).Replace(" de ", String.Empty)

            ' The text is cut to 10 characters, so any time part after a dd/mm/yyyy date is
            ' discarded.
            If DataTexto.Length > 10 Then DataTexto = DataTexto.Substring(0, 10)

            If DataTexto.Contains("/") = False Then Return #1/1/1753#

            Dim aDatas = DataTexto.Split("/"c)

            ' Forces exactly three fields: extra fields are dropped and missing ones become
            ' Nothing.
            ReDim Preserve aDatas(2)

            ' Each field is clipped to 4 characters, so a year field still carrying trailing text
            ' keeps only its first four characters.
            For i = 0 To 2
                If aDatas(i).Length > 4 Then aDatas(i) = aDatas(i).Substring(0, 4)
            Next

            Dim iDia As Integer = Numeros.ValInt(aDatas(0))
            Dim iMes As Integer = Numeros.ValInt(aDatas(1))
            Dim iAno As Integer = Numeros.ValInt(aDatas(2))

            Dim DataTemp As Date = #1/1/1753#

            ' The flag decides which field order wins. With the flag, the order is month/day/year,
            ' then year/month/day, then day/month/year. Without it, day/month/year comes first.
            ' Each rebuilt string still goes through the current culture's parser, and the first
            ' one it accepts is returned.
            If PriorizaAmericanoJapones Then

                If Date.TryParse(iMes & "/" & iDia & "/" & iAno, DataTemp) Then Return DataTemp
                If Date.TryParse(iAno & "/" & iMes & "/" & iDia, DataTemp) Then Return DataTemp
                If Date.TryParse(iDia & "/" & iMes & "/" & iAno, DataTemp) Then Return DataTemp

                Return #1/1/1753#

            Else

                If Date.TryParse(iDia & "/" & iMes & "/" & iAno, DataTemp) Then Return DataTemp
                If Date.TryParse(iMes & "/" & iDia & "/" & iAno, DataTemp) Then Return DataTemp
                If Date.TryParse(iAno & "/" & iMes & "/" & iDia, DataTemp) Then Return DataTemp

                Return #1/1/1753#

            End If

        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return #1/1/1753#
        End Try

    End Function

    ''' <summary>
    ''' An invalid month or year makes the Date constructor throw ArgumentOutOfRangeException before
    ''' the other overload runs.
    ''' </summary>
    Public Shared Function RetornaUltimoDiaMes(Mes As Integer, Ano As Integer, Optional ByRef ComoData As Date = Nothing) As Integer
        Return RetornaUltimoDiaMes(New Date(Ano, Mes, 1), ComoData)
    End Function

    ''' <summary>
    ''' Moves one month ahead, snaps to day 1, then steps back one day. For example, 2024-02-10
    ''' becomes 2024-03-10, then 2024-03-01, then 2024-02-29, so the result is 29. The full last
    ''' date is also returned through ComoData.
    ''' </summary>
    Public Shared Function RetornaUltimoDiaMes(data As Date, Optional ByRef ComoData As Date = Nothing) As Integer
        data = data.AddMonths(1)
        data = New Date(data.Year, data.Month, 1)
        data = data.AddDays(-1)
        ComoData = data
        Return data.Day
    End Function

    Public Shared Function RetornaPrimeiroDiaMes(vData As Date) As Date
        Return New Date(vData.Year, vData.Month, 1)
    End Function

    ''' <summary>
    ''' Counts the Sunday-started calendar rows the month touches, as the difference of the
    ''' week-of-year numbers of its first and last days, plus one. In March 2024, the 1st falls in
    ''' week 9 and the 31st in week 14, giving 6 rows.
    ''' </summary>
    Public Shared Function RetornaSemanasMes(Mes As Integer, Ano As Integer) As Integer

        Dim primeiroDia As New Date(Ano, Mes, 1)

        Dim semanasDoMes As Integer = Globalization.CultureInfo.CurrentUICulture.Calendar.GetWeekOfYear(primeiroDia, Globalization.CalendarWeekRule.FirstDay, DayOfWeek.Sunday)

        Dim semanasNoMes As Integer = Globalization.CultureInfo.CurrentUICulture.Calendar.GetWeekOfYear(New Date(Ano, Mes, RetornaUltimoDiaMes(primeiroDia)), Globalization.CalendarWeekRule.FirstDay, DayOfWeek.Sunday)
        Return semanasNoMes - semanasDoMes + 1

    End Function

    ''' <summary>
    ''' The week number comes from the current UI culture's calendar, with weeks starting on Sunday
    ''' and week 1 being the week that contains 1 January.
    ''' </summary>
    Public Shared Function RetornaNumeroSemana(Data As Date) As Integer

        Return Globalization.CultureInfo.CurrentUICulture.Calendar.GetWeekOfYear(Data, Globalization.CalendarWeekRule.FirstDay, DayOfWeek.Sunday)

    End Function

    ''' <summary>
    ''' Treats weeks as Monday to Sunday by mapping Sunday to 7 instead of 0. For Wednesday
    ''' 2024-03-13, the value is 3, so the first day is Monday the 11th and the last day is Sunday
    ''' the 17th. For a Sunday input, the week is the one that ends on that day.
    ''' </summary>
    Public Shared Function RetornaUltimoDiaSemana(data As Date, Optional ByRef dataPrimeiroDia As Date = #1/1/1753#) As Date

        Dim nDiaSemana As Integer = If(data.DayOfWeek = DayOfWeek.Sunday, 7, CInt(data.DayOfWeek))
        dataPrimeiroDia = data.AddDays(1 - nDiaSemana)
        Dim dataUltimoDia As Date = data.AddDays(7 - nDiaSemana)

        Return dataUltimoDia

    End Function

    ''' <summary>
    ''' Computes Gregorian Easter Sunday with integer arithmetic only. Years before 1583 are
    ''' rejected because the Gregorian calendar did not yet apply. Tracing 2024 gives month 123 \ 31
    ''' = 3 and day 1 + 123 Mod 31 = 31, so the result is 31 March 2024.
    ''' </summary>
    Public Shared Function CalculaPascoa(Ano4Digitos As Integer) As Date
        If Ano4Digitos < 1583 Then Throw New ArgumentOutOfRangeException
        Dim vAno As Integer = Ano4Digitos Mod 19
        Dim vSec As Integer = (Ano4Digitos \ 100)
        Dim vDecad As Integer = Ano4Digitos Mod 100
        Dim vAci1 As Integer = (vSec \ 4)
        Dim vAci2 As Integer = vSec Mod 4
        Dim vAci3 As Integer = (vSec + 8) \ 25
        Dim vAci5 As Integer = (vSec - vAci3 + 1) \ 3
        Dim vAuxSem As Integer = (19 * vAno + vSec - vAci1 - vAci5 + 15) Mod 30
        Dim vAci11 As Integer = vDecad \ 4
        Dim vAci12 As Integer = vDecad Mod 4
        Dim vAuxDSem As Integer = (32 + 2 * vAci2 + 2 * vAci11 - vAuxSem - vAci12) Mod 7
        Dim vAuxLua As Integer = (vAno + 11 * vAuxSem + 22 * vAuxDSem) \ 451
        Dim vAuxMes As Integer = (vAuxSem + vAuxDSem - 7 * vAuxLua + 114) \ 31
        Dim vAuxDia As Integer = (1 + (vAuxSem + vAuxDSem - 7 * vAuxLua + 114) Mod 31)
        Dim vData As New Date(Ano4Digitos, vAuxMes, vAuxDia)
        Return vData
    End Function

    ''' <summary>
    ''' An empty string gives 0. When validation is on, the text must also pass Date.TryParse, so
    ''' clock values of 24 hours or more are rejected unless VerificarValidade is False.
    ''' </summary>
    Public Shared Function ConvHoraDecimal(Hora As String, Optional ComSegundos As Boolean = False, Optional VerificarValidade As Boolean = True, Optional ByRef ErrosRetorno As String = "") As Double

        Try

            Hora = Hora.Trim

            If Hora.Length = 0 Then Return 0

            If VerificarValidade = True AndAlso Date.TryParse(Hora, New Date) = False Then
                ErrosRetorno = "A hora informada não é válida."
                Return 0
            End If

            Dim nTS As New TimeSpan
            Dim nHora() = Hora.Split(":"c)
            Dim nDias As Integer = Numeros.ValInt(nHora(0))

            ' TimeSpan.TryParse rejects an hour field above 23, so the hours are rewritten as
            ' days.hours. For example, "30:15" becomes "1.6:15", which parses as 30.25 total
            ' hours.
            If nDias > 23 Then
                Dim nQtdDias As Integer = Numeros.ParteInteira(nDias / 24)
                nDias -= (nQtdDias * 24)
                nHora(0) = nQtdDias & "." & nDias
                Hora = String.Join(":", nHora)
            End If

            If TimeSpan.TryParse(Hora, nTS) Then
                Return nTS.TotalHours
            Else
                ErrosRetorno = "A hora informada não é válida."
                Return 0
            End If

        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Non-positive input returns the zero string. Any exception also returns the zero string, in
    ''' the same format chosen by ComSegundos.
    ''' </summary>
    Public Shared Function ConvDecimalHora(Hora As Double, Optional ComSegundos As Boolean = True, Optional ErrosRetorno As String = "", Optional UsarNotacaoDia As Boolean = False) As String

        Try

            If Hora <= 0 Then Return If(ComSegundos = True, "00:00:00", "00:00")

            Dim nTS As TimeSpan = TimeSpan.FromHours(Hora)

            ' Day notation applies only from 24 hours upward and pads the days to three digits.
            ' For example, 26.5 becomes "001 . 02:30:00".
            If UsarNotacaoDia AndAlso nTS.Days > 0 Then
                Return If(ComSegundos = True, nTS.ToString("ddd\ \.\ hh\:mm\:ss"), nTS.ToString("ddd\ \.\ hh\:mm"))
            Else
                ' Without day notation, total hours are printed as one number, so 26.5 becomes
                ' "26:30:00" and 1.75 becomes "01:45:00".
                Dim nHora As String = Numeros.ParteInteira(nTS.TotalHours)
                If nHora.Length < 2 Then nHora = Formatacao.ImpZeros(nHora, 2, False, True, False)
                Return If(ComSegundos = True, nHora & ":" & nTS.ToString("mm\:ss"), nHora & ":" & nTS.ToString("mm"))
            End If

        Catch ex As Exception
            Dim erroTxt As String = ex.Message
            Return If(ComSegundos = True, "00:00:00", "00:00")
        End Try

    End Function

    Public Shared Function ConvSegundosHora(SegundosHora As Integer, Optional ComSegundos As Boolean = False, Optional ByRef ErrosRetorno As String = "") As String

        Try

            ' The sign is dropped, so negative durations print the same as positive ones.
            SegundosHora = Math.Abs(SegundosHora)

            ' Splits hours, minutes and seconds by repeatedly taking the fractional part and
            ' multiplying by 60. For 3725 seconds: 1.034722222 h gives 1 hour, then 2.0833 min
            ' gives 2 minutes, then about 5 seconds, producing "01:02:05".
            Dim vHora As Double = Math.Round(SegundosHora / 3600, 9)

            Dim nHoras As Integer = Numeros.ParteInteira(vHora)

            vHora = Numeros.ParteDecimalNumero(vHora) * 60

            Dim nMinutos As Integer = 0
            Dim nSegundos As Integer = 0

            If ComSegundos Then

                nMinutos = Numeros.ParteInteira(vHora)

                vHora = Numeros.ParteDecimalNumero(vHora)

                vHora *= 60

                nSegundos = CInt(vHora)

            Else

                ' Without seconds, the minutes are rounded by CInt rather than truncated, so 3725
                ' seconds gives "01:02".
                nMinutos = CInt(vHora)

            End If

            Dim vHoraTxt As String = String.Empty
            ' Hour counts longer than two digits are printed in full, and shorter ones are
            ' left-padded to two digits.
            If nHoras.ToString.Length > 2 Then
                vHoraTxt = nHoras.ToString
            Else
                vHoraTxt = Formatacao.ImpZeros(nHoras.ToString, 2, False, True, False)
            End If

            Return vHoraTxt & ":" & Formatacao.ImpZeros(nMinutos.ToString, 2, False, True, False) & If(ComSegundos, ":" & Formatacao.ImpZeros(nSegundos.ToString, 2, False, True, False), String.Empty)

        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return "00:00" & If(ComSegundos, ":00", String.Empty)
        End Try

    End Function

    ''' <summary>
    ''' Validation works as in ConvHoraDecimal. The seconds field is counted only when ComSegundos
    ''' is True, so "01:30:15" gives 5415 with it and 5400 without it.
    ''' </summary>
    Public Shared Function ConvHoraSegundos(Hora As String, Optional ComSegundos As Boolean = False, Optional VerificarValidade As Boolean = True, Optional ByRef ErrosRetorno As String = "") As Integer

        Hora = Hora.Trim

        If Hora.Length = 0 Then Return 0

        If VerificarValidade = True AndAlso Date.TryParse(Hora, New Date) = False Then
            ErrosRetorno = "A hora informada não é válida."
            Return 0
        End If

        Dim vHora = Hora.Split(":"c)

        ' Ensures minute and second fields exist, so text such as "08" does not index past the end
        ' of the array.
        ReDim Preserve vHora(2)

        Dim vSegundos As Integer = ((Numeros.ValInt(vHora(0)) * 3600) + (Numeros.ValInt(vHora(1)) * 60))

        If ComSegundos Then vSegundos += Numeros.ValInt(vHora(2))

        Return vSegundos

    End Function

    ''' <summary>
    ''' Describes one holiday. Empty UF and Cidade mean a national holiday. Variavel marks dates
    ''' derived from Easter, which change from year to year.
    ''' </summary>
    Public Structure DadosFeriado
        Public Dia As Byte
        Public Mes As Byte
        Public Descricao As String
        Public UF As String
        Public Cidade As String
        Public Variavel As Boolean

        ''' <summary>
        ''' CByte throws OverflowException for values outside 0 to 255, so day and month must
        ''' already be in range.
        ''' </summary>
        Friend Shared Function CriaFeriado(vDia As Integer, vMes As Integer, vDescricao As String, vUF As String, vCidade As String, vVariavel As Boolean) As DadosFeriado
            Return New DadosFeriado With {.Dia = CByte(vDia), .Mes = CByte(vMes), .Descricao = vDescricao, .UF = vUF, .Cidade = vCidade, .Variavel = vVariavel}
        End Function
    End Structure

    ''' <summary>
    ''' The Easter-based holidays (Carnaval, Good Friday and Corpus Christi) are added only for
    ''' years 2000 and later. CalculaPascoa still runs for every year, so years before 1583 throw.
    ''' </summary>
    Public Shared Function RetornaListaFeriados(Ano4Digitos As Integer) As List(Of DadosFeriado)
        Dim nLista As New List(Of DadosFeriado)

        Dim VarFeriados As Boolean = Ano4Digitos >= 2000

        Dim vOutroDia As Date = #1/1/1753#

        Dim vDiaPascoa As Date = CalculaPascoa(Ano4Digitos)

        nLista.Add(DadosFeriado.CriaFeriado(1, 1, "Dia da Confraternização Universal", String.Empty, String.Empty, False))

        If VarFeriados Then
            ' Carnaval is Easter minus 47 days. For 2024, that is 13 February.
            vOutroDia = vDiaPascoa.AddDays(-47)
            nLista.Add(DadosFeriado.CriaFeriado(vOutroDia.Day, vOutroDia.Month, "Carnaval", String.Empty, String.Empty, True))
        End If

        If VarFeriados Then
            ' Good Friday is two days before Easter. For 2024, that is 29 March.
            vOutroDia = vDiaPascoa.AddDays(-2)
            nLista.Add(DadosFeriado.CriaFeriado(vOutroDia.Day, vOutroDia.Month, "Sexta-Feira Santa", String.Empty, String.Empty, True))
        End If

        nLista.Add(DadosFeriado.CriaFeriado(21, 4, "Tiradentes", String.Empty, String.Empty, False))

        nLista.Add(DadosFeriado.CriaFeriado(1, 5, "Dia do Trabalho", String.Empty, String.Empty, False))

        If VarFeriados Then
            ' Corpus Christi is Easter plus 60 days, giving 30 May in 2024. It is listed twice,
            ' once for each of the two named cities.
            vOutroDia = vDiaPascoa.AddDays(60)
            nLista.Add(DadosFeriado.CriaFeriado(vOutroDia.Day, vOutroDia.Month, "Corpus Christi", "PR", "Curitiba", True))

            nLista.Add(DadosFeriado.CriaFeriado(vOutroDia.Day, vOutroDia.Month, "Corpus Christi", "PR", "São José dos Pinhais", True))
        End If

        nLista.Add(DadosFeriado.CriaFeriado(7, 9, "Independência do Brasil", String.Empty, String.Empty, False))

        nLista.Add(DadosFeriado.CriaFeriado(20, 9, "Revolução Farroupilha", "RS", String.Empty, False))

        nLista.Add(DadosFeriado.CriaFeriado(12, 10, "Nossa Senhora Aparecida", String.Empty, String.Empty, False))

        nLista.Add(DadosFeriado.CriaFeriado(2, 11, "Finados", String.Empty, String.Empty, False))

        nLista.Add(DadosFeriado.CriaFeriado(15, 11, "Proclamação da República", String.Empty, String.Empty, False))

        nLista.Add(DadosFeriado.CriaFeriado(25, 12, "Natal", String.Empty, String.Empty, False))

        Return nLista
    End Function

    ''' <summary>
    ''' Wraps the formatted date in a separator for use in query text. Only the SqLite case changes
    ''' the format, to year-first. Every database type keeps "#" as the default separator unless
    ''' SeparadorData is supplied. When AdicionarSeparador is False, any supplied separator is
    ''' discarded.
    ''' </summary>
    Public Shared Function CDataDB(ValorData As Date, Optional TipoBanco As NORRARA.Dados.TiposDB = NORRARA.Dados.TiposDB.Access, Optional AdicionarSeparador As Boolean = True, Optional SeparadorData As String = "") As String

        Dim TipoData = Formatacao.FormatoDatas.American
        Dim SepData As String = "#"
        Select Case TipoBanco
            Case Dados.TiposDB.Access
                SepData = "#"
            Case Dados.TiposDB.SqLite
                TipoData = Formatacao.FormatoDatas.Japones
        End Select

        If AdicionarSeparador Then
            If SeparadorData.Length = 0 Then SeparadorData = SepData
        Else
            If SeparadorData.Length > 0 Then SeparadorData = String.Empty
        End If

        Return SeparadorData & Formatacao.Formata_Data(ValorData, TipoData) & SeparadorData

    End Function

    ''' <summary>
    ''' This overload removes any separator already in the text before formatting, so an input such
    ''' as "#15/03/2024#" does not end up with doubled separators.
    ''' </summary>
    Public Shared Function CDataDB(TextoData As String, Optional TipoBanco As NORRARA.Dados.TiposDB = NORRARA.Dados.TiposDB.Access, Optional AdicionarSeparador As Boolean = True, Optional SeparadorData As String = "") As String

        Dim TipoData = Formatacao.FormatoDatas.American
        Dim SepData As String = "#"

        Select Case TipoBanco
            Case Dados.TiposDB.Access
                SepData = "#"
            Case Dados.TiposDB.SqLite
                TipoData = Formatacao.FormatoDatas.Japones
        End Select

        If AdicionarSeparador Then
            If SeparadorData.Length = 0 Then SeparadorData = SepData
            If TextoData.Contains(SeparadorData) Then TextoData = TextoData.Replace(SeparadorData, String.Empty)
        Else
            If SeparadorData.Length > 0 Then SeparadorData = String.Empty
        End If

        Return SeparadorData & Formatacao.Formata_Data(TextoData, TipoData, False) & SeparadorData

    End Function

    ''' <summary>
    ''' Both ends are inclusive. If AnoInicial is greater than AnoFinal, the loop does not run and
    ''' the list is empty.
    ''' </summary>
    Public Shared Function MontaListaAnos(AnoInicial As Integer, AnoFinal As Integer) As List(Of Integer)
        Dim nLista As New List(Of Integer)
        For i = AnoInicial To AnoFinal
            nLista.Add(i)
        Next
        Return nLista
    End Function

    ''' <summary>
    ''' MonthNames has a thirteenth entry that is empty in twelve-month calendars. Skipping empty
    ''' entries keeps the numbering at 1 to 12, producing items such as "1-janeiro" under a
    ''' Portuguese culture.
    ''' </summary>
    Public Shared Function MontaListaMeses() As List(Of String)
        Dim meses = Geral.CurrentCulture.DateTimeFormat.MonthNames
        Dim nLista As New List(Of String)
        Dim nC As Integer = 1
        For Each Mes In meses
            If String.IsNullOrEmpty(Mes) Then Continue For
            nLista.Add(nC.ToString & "-" & Mes)
            nC += 1
        Next
        Return nLista
    End Function

    ''' <summary>
    ''' The check uses the current culture's date rules.
    ''' </summary>
    Public Shared Function IsDate(Value As String) As Boolean
        Return Date.TryParse(Value, New Date())
    End Function

    ''' <summary>
    ''' The DateTime taken from a DateTimeOffset carries an unspecified Kind, even though its value
    ''' is UTC.
    ''' </summary>
    Public Shared Function DataHoraUtc0() As DateTime
        Return DateTimeOffset.UtcNow.DateTime
    End Function

    ''' <summary>
    ''' The name is a Windows time zone identifier. FindSystemTimeZoneById throws
    ''' TimeZoneNotFoundException when the machine's time zone data lacks it.
    ''' </summary>
    Public Shared Function DataHoraBrasilia() As DateTime
        Return DataHoraLocalUtc("E. South America Standard Time")
    End Function

    Public Shared Function DataHoraLocalUtc(TimeZoneId As String) As DateTime

        'Em caso de erro, verifique se os arquivos de TimeZone estão instalados:
        '--> Adicional Time zone data updates (TZ999.msu) (KB4497935)
        '		For Windows 8.1 x64
        '		For Windows 7 x86
        '		For Windows 8.1
        '		For Windows 7 x64
        'https://support.microsoft.com/en-us/help/4497935/timezone-update-available
        'https://www.microsoft.com/pt-br/download/details.aspx?id=102351

        'HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows NT\CurrentVersion\Time Zones
        Dim TimeZoneRegistros = TimeZoneInfo.FindSystemTimeZoneById(TimeZoneId)

        ' Converts the local machine clock into the target zone, so the result depends on the
        ' local zone being set correctly.
        Return TimeZoneInfo.ConvertTime(Date.Now, TimeZoneInfo.Local, TimeZoneRegistros)

    End Function

    ''' <summary>
    ''' Only exact, case-insensitive Portuguese names and three-letter abbreviations are recognized.
    ''' Everything else, including "domingo", "segunda-feira" and empty text, returns Sunday.
    ''' </summary>
    Public Shared Function NumeroDiaSemana(Dia As String) As FirstDayOfWeek

        Dim vDia As String = LCase(Trim(Dia))

        Select Case vDia
            Case "segunda", "seg"
                Return FirstDayOfWeek.Monday
            Case "terça", "terca", "ter"
                Return FirstDayOfWeek.Tuesday
            Case "quarta", "qua"
                Return FirstDayOfWeek.Wednesday
            Case "quinta", "qui"
                Return FirstDayOfWeek.Thursday
            Case "sexta", "sex"
                Return FirstDayOfWeek.Friday
            Case "sábado", "sabado", "sab"
                Return FirstDayOfWeek.Saturday
            Case Else
                Return FirstDayOfWeek.Sunday
        End Select

    End Function

    ''' <summary>
    ''' The two enums number their days differently: DayOfWeek starts Sunday at 0, while
    ''' FirstDayOfWeek uses 0 for System and starts Sunday at 1. That is why each value is mapped
    ''' explicitly rather than cast. Values outside the defined days map to System.
    ''' </summary>
    Public Shared Function ToFirstDayOfWeek(Day As DayOfWeek) As FirstDayOfWeek
        Select Case Day
            Case DayOfWeek.Sunday : Return FirstDayOfWeek.Sunday
            Case DayOfWeek.Monday : Return FirstDayOfWeek.Monday
            Case DayOfWeek.Tuesday : Return FirstDayOfWeek.Tuesday
            Case DayOfWeek.Wednesday : Return FirstDayOfWeek.Wednesday
            Case DayOfWeek.Thursday : Return FirstDayOfWeek.Thursday
            Case DayOfWeek.Friday : Return FirstDayOfWeek.Friday
            Case DayOfWeek.Saturday : Return FirstDayOfWeek.Saturday
            Case Else : Return FirstDayOfWeek.System
        End Select
    End Function

    ''' <summary>
    ''' System and any undefined value fall back to Sunday.
    ''' </summary>
    Public Shared Function ToDayOfWeek(Day As FirstDayOfWeek) As DayOfWeek
        Select Case Day
            Case FirstDayOfWeek.Sunday : Return DayOfWeek.Sunday
            Case FirstDayOfWeek.Monday : Return DayOfWeek.Monday
            Case FirstDayOfWeek.Tuesday : Return DayOfWeek.Tuesday
            Case FirstDayOfWeek.Wednesday : Return DayOfWeek.Wednesday
            Case FirstDayOfWeek.Thursday : Return DayOfWeek.Thursday
            Case FirstDayOfWeek.Friday : Return DayOfWeek.Friday
            Case FirstDayOfWeek.Saturday : Return DayOfWeek.Saturday
            Case Else : Return DayOfWeek.Sunday
        End Select
    End Function

End Class
