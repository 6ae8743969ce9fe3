' Lays out one month as a grid of SoftCalendarDay child controls under a title label (Label1),
' with seven weekday header labels that also serve as coloured column bands and an optional notes
' box at the bottom. Initialize, run on Load, builds the headers and triggers the first redraw;
' RedrawCalendar reuses or creates one day control per date, ClearDays trims the surplus and
' UC_Resize positions everything. vDaysInfo is the shared 1-based list in which item n holds day n
' of the month. iMaxRows is counted during the redraw, and UC_Resize does nothing until it is set.
' Events raised by each day are forwarded through same-named events of the view, and zooming one
' day hides the grid and gives that day the whole client area.
Imports System.ComponentModel
Imports NORRARA.Visual.WinForms

Namespace Visual.WinForms
<ToolboxBitmap(GetType(MonthCalendar))> _
<System.Security.SecuritySafeCritical> _
Public NotInheritable Class SoftCalendarView

    ''' <summary>
    ''' Guards Initialize against running twice, and gates RedrawCalendar, Refresh and UC_Resize
    ''' until the headers exist.
    ''' </summary>
    Private bInited As Boolean = False
    ''' <summary>
    ''' Pushed into every day control by UC_Resize; changing it through the ForceNormalView property
    ''' triggers a full redraw.
    ''' </summary>
    Private bForceNormalView As Boolean = False

    ''' <summary>
    ''' Shadows hides any inherited member of the same name, so handlers attach to this forwarded
    ''' event and not to a base one.
    ''' </summary>
    Public Shadows Event MenuEventClick(ByVal sStart As String, ByVal sEnd As String, ByVal sText As String, sTag As String)
    Public Event CreateNewEvent(ByVal vCalendarDate As DateTime)
    ''' <summary>
    '''     Gancho para apagar um evento
    ''' </summary>
    ''' <param name="vCalendarDate">Dia do evento</param>
    ''' <param name="sStart">Hora inicial do evento</param>
    ''' <param name="sEnd">Hora final do evento</param>
    ''' <param name="sText">Texto do evento</param>
    ''' <param name="sTag">Tag do evento</param>
    ''' <param name="bConfirmed">Para ser setada verdadeira se o evento foi realmente apago</param>
    ''' <remarks>Use essa propriedade para decidir se deve apagar o evento ou não, e se deve, coloque o valor TRUE na propriedade ByRef bConfirmed para que o evento seja removido do objeto e redesenhado</remarks>
    Public Event DeleteEvent(ByVal vCalendarDate As DateTime, ByVal sStart As String, ByVal sEnd As String, ByVal sText As String, sTag As String, ByRef bConfirmed As Boolean)
    ''' <summary>
    '''     Gancho para recolocar data de um evento
    ''' </summary>
    ''' <param name="sStart">Hora inicial do evento</param>
    ''' <param name="sEnd">Hora final do evento</param>
    ''' <param name="sText">Texto do evento</param>
    Public Shadows Event DragDropEvent(ByVal sStart As String, ByVal sEnd As String, ByVal sText As String, sTag As String)
    ''' <summary>
    ''' The ByRef flag lets the host mark a date as a holiday; the value set by its handler is
    ''' copied back to the day control that asked.
    ''' </summary>
    Public Event IsHolliday(ByVal vTestDate As DateTime, ByRef bIsHolliday As Boolean)
    ''' <summary>
    ''' Set by UC_Resize from the client size and read through ViewNormal, ViewReduced and
    ''' ViewCompact.
    ''' </summary>
    Private eViewMode As enCalendarView
    ''' <summary>
    ''' iMaxRows is the number of week changes seen while building the month, so the grid has
    ''' iMaxRows + 1 rows.
    ''' </summary>
    Private iMonth, iYear, iMaxRows As Integer
    ''' <summary>
    ''' When bAutoRedraw is False, UC_Resize exits at once and setter-triggered redraws are skipped.
    ''' </summary>
    Private bDrawBackColor, bAutoRedraw As Boolean
    Private pCanvas As Graphics
    ''' <summary>
    ''' 1-based Collection of SoftCalendarDay controls; after a redraw its count equals the number
    ''' of days in the month.
    ''' </summary>
    Private vDaysInfo As Collection
    ''' <summary>
    ''' Seven header Labels, one per weekday column, in the order WeekdayName(1..7) produced them.
    ''' </summary>
    Private vHeaders As Collection

    Public Sub New()

        'Inicializando Componente
        InitializeComponent()

    End Sub


    ''' <summary>
    ''' Releases children in order: days first (with their handlers), then headers, then the
    ''' Graphics object. Any exception is swallowed so disposal never fails.
    ''' </summary>
    Private Sub UC_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed

        Try

            'Limpando dias
            ClearDays(True, False, False)

            'Destruindo FilDay
            If vDaysInfo IsNot Nothing Then
                vDaysInfo.Clear()
                vDaysInfo = Nothing
            End If

            'Destruindo Cabeçalhos
            If vHeaders IsNot Nothing Then
                Dim i As Integer
                ' Walks the headers from last to first before clearing the collection.
                For i = vHeaders.Count To 1 Step -1
                    Controls.Remove(vHeaders(i))
                Next
                vHeaders.Clear()
                vHeaders = Nothing
            End If

            'Destruindo canvas
            If pCanvas IsNot Nothing Then
                pCanvas.Dispose()
                pCanvas = Nothing
            End If

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' One-time setup, safe to call again because of the bInited check. It shows the current month
    ''' in Normal mode with AutoRedraw on, and ends by building the days through RedrawCalendar.
    ''' </summary>
    Public Sub Initialize()
        Dim i As Integer, vDayLabel As Label

        'Se já foi inicializado, sai
        If bInited Then Exit Sub

        'Copiando
        pCanvas = CreateGraphics()

        'Cores de fundo nas colunas
        bDrawBackColor = True

        'Removendo cabeçalhos
        vHeaders = Nothing

        'Iniciando coleção
        vHeaders = New Collection
        ' Builds seven header labels with lower-case abbreviated weekday names; columns 1 and 7
        ' get their own background colours and the rest share one.
        For i = 1 To 7
            'Criando itens de dias
            vDayLabel = New Label
            With vDayLabel
                'Texto
                .Text = LCase(WeekdayName(i, True))

                'Alinhamento
                .TextAlign = ContentAlignment.TopCenter

                'Visível
                .Visible = True

                'Cor de plano de fundo
                Select Case i
                    Case 1
                        .BackColor = Imagens.ColorFromHTML("#FFE0E0")
                    Case 7
                        .BackColor = Imagens.ColorFromHTML("#C0E0C0")
                    Case Else
                        .BackColor = Imagens.ColorFromHTML("#EEEEF2")
                End Select

                'Fonte
                .Font = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
            End With

            'Adicionando a coleção de cabeçalhos
            vHeaders.Add(vDayLabel)

            'Exisitir no componente
            Me.Controls.Add(vDayLabel)
            vDayLabel = Nothing

        Next

        'Iniciando propriedades do componente
        iMonth = Now.Month
        iYear = Now.Year
        eViewMode = enCalendarView.CalView_Normal
        bAutoRedraw = True

        'Define componente como inicializado
        bInited = True

        'Redesenhando calendário
        RedrawCalendar(True)

    End Sub

    Private Sub UC_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'Inicializando componente
        Call Initialize()

    End Sub

    ''' <summary>
    ''' Redraws even when AutoRedraw is off, since RedrawCalendar(False) skips the AutoRedraw check;
    ''' this is the way to apply CalendarMonth and CalendarYear changes.
    ''' </summary>
    Public Overrides Sub Refresh()
        If bInited Then
            RedrawCalendar(False)
        End If
    End Sub

#Region "Properties"

    Public ReadOnly Property ViewNormal As Boolean
        Get
            Return eViewMode = enCalendarView.CalView_Normal
        End Get
    End Property

    Public ReadOnly Property ViewReduced As Boolean
        Get
            Return eViewMode = enCalendarView.CalView_Reduced
        End Get
    End Property

    Public ReadOnly Property ViewCompact As Boolean
        Get
            Return eViewMode = enCalendarView.CalView_Compact
        End Get
    End Property

    ''' <summary>
    ''' Text of the footer box; setting it re-runs the layout because a non-blank footer takes
    ''' height away from the day rows.
    ''' </summary>
    Public Property Obs As String
        Get
            Return TextBox1.Text
        End Get
        Set(value As String)
            TextBox1.Text = value
            UC_Resize(Nothing, Nothing)
        End Set
    End Property

    ''' <summary>
    ''' Keeps a 1.3 width-to-height ratio, e.g. a 400-pixel-high client area gives a width of 520.
    ''' </summary>
    Public Sub AdjustSizeWidth()
        Width = ClientRectangle.Height * 1.3
    End Sub
    ''' <summary>
    ''' Height becomes 0.7 of the client width, e.g. 600 gives 420.
    ''' </summary>
    Public Sub AdjustSizeHeight()
        Height = ClientRectangle.Width * 0.7
    End Sub


    ''' <summary>
    ''' Asks DataHora.RetornaUltimoDiaMes about the 1st of the displayed month and year.
    ''' </summary>
    Public Function LastDay() As Integer
        Return DataHora.RetornaUltimoDiaMes(New Date(iYear, iMonth, 1), Date.MinValue)
    End Function

    ''' <summary>
    ''' Works as a day-of-month index because RedrawCalendar gives item n the date n of the month;
    ''' e.g. view(15) is the control for the 15th.
    ''' </summary>
    Default Public ReadOnly Property DayInfo(ByVal iDay As Integer) As SoftCalendarDay
        Get
            Return vDaysInfo(iDay)
        End Get
    End Property

#End Region
#Region "Exportação Hierarquica"
    ''' <summary>
    ''' Builds an HTML table: title row, month-and-year row, caller header row, then a nested table
    ''' with the Label1 cell, seven weekday titles, one cell per day filled by that day's own
    ''' HTML(vViewMode, False), and the notes row when TextBox1 is not blank. Text arguments are
    ''' inserted as given.
    ''' </summary>
    Public ReadOnly Property HTML(Optional ByVal sTitle As String = "RESUMO DE HORAS", Optional ByVal sHeader As String = "", Optional ByVal vViewMode As enCalendarView = enCalendarView.CalView_Normal) As String
        Get
            Dim i, iWeek As Integer, sTable, sBgColor As String, vDayInfo As SoftCalendarDay

            'Inicializando tabela
            sTable = "<table cellpadding=""1"" cellspacing=""1"" width=""100%"" border=""0"">"

            'Titulo
            sTable = sTable & "<tr><td style='background-color:#B4D2E2; text-align:center' align=center valign=middle height=""25""><font face=""Tahoma"" size=4 color=#000000><b>" & sTitle & "</b></font></td></tr>"

            'Mes referencia
            sTable = sTable & "<tr><td style='background-color:white; text-align:left' align=left bgcolor=white><font face=""Tahoma"" size=2>" & StrConv(MonthName(iMonth, False), VbStrConv.ProperCase) & " de " & CStr(iYear) & "</font></td></tr>"

            'Inforamcoes adicionais
            sTable = sTable & "<tr><td style='background-color:white; text-align:left;' align=left bgcolor=white>" & sHeader & "</td></tr>"

            'Abrindo linha do calendário
            sTable = sTable & "<tr><td>"

            'Abrindo tabela
            sTable = sTable & "<table cellpadding=""1"" cellspacing=""1"" width=""100%"" border=""0"">"

            'Inicializando linha de cabeçalho
            sTable = sTable & "<tbody>"
            sTable = sTable & "<tr>"
            ' A transparent Label1 background is written as white.
            sBgColor = If(Me.Label1.BackColor = Color.Transparent, "#ffffff", Imagens.ColorToHTML(Me.Label1.BackColor))
            sTable = sTable & "<td style='background-color:" & sBgColor & "'>"
            sTable = sTable & "<font face=""Tahoma"" size=1>" & Me.Label1.Text & "</font></div></td>"

            'Adicionando titulos
            For i = 1 To 7
                sTable = sTable & "<td style='background-color:#D9E5FF' width=""100""><div align=""center""><font face=""Tahoma"" size=1><b>" & WeekdayName(i) & "</b></font></div></td>"
            Next

            'Fechando linha de cabeçalho
            sTable = sTable & "</tr>"

            'Pegando corpo do calendario
            For iWeek = 1 To vDaysInfo.Count()

                'Verificando se mudou ade linha
                If CType(vDaysInfo(iWeek), SoftCalendarDay).CalendarWeekDay = 1 Then
                    'Se mudou, fecha a linha anterior
                    sTable = sTable & "</tr>"
                End If

                'Para todos os dias deste semana
                For i = 1 To 7

                    'Definindo dia
                    vDayInfo = vDaysInfo(iWeek)

                    'Verificando se a data corresponde ao valor do loop
                    If vDayInfo.CalendarWeekDay = i Then
                        'Exportando, Iniciando Linha, definindo fundo
                        sTable = sTable & "<tr><td><div align=""left""><font face=""Tahoma"" size=1>"

                        'Exportando Label Contendtp
                        sTable = sTable + vDayInfo.HTML(vViewMode, False) + "</font></div></td>"
                    End If

                    'Apagando ponteiro de linha
                    vDayInfo = Nothing

                Next
                'Finalizando linha
                If CType(vDaysInfo(iWeek), SoftCalendarDay).CalendarWeekDay = 7 Then
                    sTable = sTable & "</tr>"
                End If
            Next

            'Inicializando linha final
            If Trim(TextBox1.Text) <> String.Empty Then
                sTable = sTable & "</tr>"
                sTable = sTable & "<tr>"
                sTable = sTable & "<td style='background-color:" & Imagens.ColorToHTML(Me.Label1.BackColor) & "' colspan=""7""><div align=""left""><font face=""Tahoma"" size=1>" & TextBox1.Text & "</font></div></td>"
                sTable = sTable & "</tr>"
            End If

            'Fechado tabela
            If LCase(Strings.Right(sTable, 5)) <> "</tr>" Then
                sTable = sTable & "</tr>"
            End If

            sTable = sTable & "</tbody></table>"
            sTable = sTable & "</td></tr></tbody></table>"

            Return sTable

        End Get
    End Property
#End Region

#Region "Calendar Sources"

    ''' <summary>
    ''' Toggling this re-runs the layout, which either paints the header columns in their weekday
    ''' colours or sets them to the control's own BackColor.
    ''' </summary>
    Public Property ShowBackGroundColumns As Boolean
        Get
            Return bDrawBackColor
        End Get
        Set(ByVal bValue As Boolean)
            bDrawBackColor = bValue
            UC_Resize(Nothing, Nothing)
        End Set
    End Property

    ''' <summary>
    ''' Turning this on redraws the month at once; turning it off only stops later automatic
    ''' layouts.
    ''' </summary>
    Public Property AutoRedraw As Boolean
        Get
            Return bAutoRedraw
        End Get
        Set(ByVal bValue As Boolean)
            bAutoRedraw = bValue
            If bAutoRedraw Then RedrawCalendar(True)
        End Set
    End Property

    ''' <summary>
    ''' No range check and no redraw; the new year shows after Refresh or after AutoRedraw is
    ''' switched on.
    ''' </summary>
    Public Property CalendarYear As Integer
        Get
            Return iYear
        End Get
        Set(ByVal iValue As Integer)
            iYear = iValue
        End Set
    End Property

    ''' <summary>
    ''' Out-of-range values are clamped rather than rejected, e.g. 13 becomes 12 and 0 becomes 1.
    ''' Like CalendarYear, it needs a Refresh to take effect.
    ''' </summary>
    Public Property CalendarMonth As Integer
        Get
            Return iMonth
        End Get
        Set(ByVal iValue As Integer)
            If iValue > 12 Then
                iValue = 12
            ElseIf iValue < 1 Then
                iValue = 1
            End If
            iMonth = iValue
        End Set
    End Property

#End Region

#Region "Calendar Manager"

    ''' <summary>
    ''' Removes day controls from the end of vDaysInfo down to the one after the count to keep: zero
    ''' when bForce is True, otherwise the DataHora.RetornaUltimoDiaMes value for the current month.
    ''' Failures are reported only when bShowError is True.
    ''' </summary>
    Private Sub ClearDays(ByVal bForce As Boolean, Optional ByVal bRemoveZoom As Boolean = True, Optional ByVal bShowError As Boolean = False)
        Dim i As Integer

        Try

            'Verifica se há dias carregados
            If vDaysInfo Is Nothing Then Exit Sub

            'Limpando todos os dias
            Dim nUltimoDia As Integer = 0

            If Not bForce Then
                'Obtendo ultimo dia
                nUltimoDia = DataHora.RetornaUltimoDiaMes(New Date(iYear, iMonth, 1), Date.MinValue)
            End If

            Dim nTotal As Integer = vDaysInfo.Count
            ' Walking backwards keeps the lower indices valid while items are removed from the
            ' 1-based Collection. E.g. 31 controls and a 30-day month remove only item 31.
            For i = nTotal To nUltimoDia + 1 Step -1
                'Removendo manipuladores
                Dim vDay As SoftCalendarDay = vDaysInfo(i)
                ' Handlers are removed before Dispose so the view keeps no subscriptions to
                ' discarded days.
                RemoveHandler vDay.CreateNewEvent, AddressOf OnDayCreateNewEvent
                RemoveHandler vDay.DeleteEvent, AddressOf OnDayDeleteEvent
                RemoveHandler vDay.DragDropEvent, AddressOf OnDayDragDropEvent
                RemoveHandler vDay.IsHolliday, AddressOf OnDayIsHolliday
                RemoveHandler vDay.MenuEventClick, AddressOf OnDayMenuEventClick
                RemoveHandler vDay.ChangedZoom, AddressOf ChangedZoom

                'Removendo controle picture
                Controls.Remove(vDaysInfo(i))
                vDay.Dispose()

                'Removendo da coleção
                vDaysInfo.Remove(i)
            Next

            ' RedrawCalendar hid every day before refilling; the kept days are shown again here,
            ' and ZoomOff(bRemoveZoom) clears any zoom, resizing only if asked.
            If Not bForce Then
                'Deixando apenas os dias disponíveis em visibilidades
                Dim nTotalControles As Integer = vDaysInfo.Count
                For i = 1 To nTotalControles
                    Dim vDayInfo As SoftCalendarDay = vDaysInfo(i)
                    With vDayInfo
                        .Visible = True
                        .BringToFront()
                    End With
                Next
                Me.ZoomOff(bRemoveZoom)
            End If

        Catch err As Exception
            If bShowError Then Call Geral.ExibeErros(err, "Nao Foi Possivel Limpar os Dias")
        End Try

    End Sub


    ''' <summary>
    ''' Runs only when initialized and either AutoRedraw is on or bCheckAutoRedraw is False.
    ''' Existing day controls are hidden and reused by position, and new ones are created only when
    ''' the collection is shorter than the month.
    ''' </summary>
    Private Sub RedrawCalendar(ByVal bCheckAutoRedraw As Boolean)
        Dim iDay As Integer, iDaysInWeeks As Integer
        Dim vNew As SoftCalendarDay = Nothing
        Dim dtShow As Date

        'Definindo coleção de dias
        If bInited AndAlso Not (Not bAutoRedraw And bCheckAutoRedraw) Then
            If vDaysInfo Is Nothing Then vDaysInfo = New Collection

            'Desativando possivel zoom
            With vDaysInfo
                ' Days are hidden and their own AutoRedraw is turned off while their dates are
                ' reassigned; ClearDays makes the kept ones visible again.
                For iDay = 1 To .Count
                    Dim vDay As SoftCalendarDay = vDaysInfo(iDay)
                    vDay.Visible = False
                    vDay.AutoRedraw = False
                Next
            End With

            'Criando caixas vazios
            iDay = 1
            iMaxRows = 0
            ' The 1st of iMonth in iYear, built from the numbers and not from culture-dependent text.
            dtShow = New Date(iYear, iMonth, 1)
            ' WeekOfYear numbers are compared, not weekdays, to detect when the next date starts a
            ' new grid row.
            iDaysInWeeks = DatePart(DateInterval.WeekOfYear, dtShow)
            Do While (Month(dtShow) = iMonth) And (Year(dtShow) = iYear)

                'Adicionando normalmente
                If vDaysInfo.Count < iDay Then
                    ' A new day gets its handlers, its Calendar_Load call and a place in Controls
                    ' and vDaysInfo before it is configured below as item iDay.
                    vNew = New SoftCalendarDay
                    AddHandler vNew.CreateNewEvent, AddressOf OnDayCreateNewEvent
                    AddHandler vNew.DeleteEvent, AddressOf OnDayDeleteEvent
                    AddHandler vNew.DragDropEvent, AddressOf OnDayDragDropEvent
                    AddHandler vNew.IsHolliday, AddressOf OnDayIsHolliday
                    AddHandler vNew.MenuEventClick, AddressOf OnDayMenuEventClick
                    AddHandler vNew.ChangedZoom, AddressOf ChangedZoom
                    With vNew
                        .Calendar_Load()
                        Controls.Add(vNew)
                        vDaysInfo.Add(vNew)
                    End With
                    vNew = Nothing
                End If

                'Configuranto dia
                With CType(vDaysInfo(iDay), SoftCalendarDay)
                    .CalendarDate = dtShow
                    .AllowZoom = True
                End With
                dtShow = DateAdd(DateInterval.Day, 1, dtShow)

                'Fim?
                If Not ((Month(dtShow) = iMonth) And (Year(dtShow) = iYear)) Then Exit Do

                'Vendo nova semana
                If iDaysInWeeks <> DatePart(DateInterval.WeekOfYear, dtShow) Then
                    iMaxRows += 1
                    iDaysInWeeks = DatePart(DateInterval.WeekOfYear, dtShow)
                End If

                'Mais um dia
                iDay += 1
            Loop

            'Eliminando caixas vazios
            ClearDays(False, False, True)

            'Redimencionando
            If Not bAutoRedraw Then
                bAutoRedraw = True
                UC_Resize(Nothing, Nothing)
                bAutoRedraw = False
            Else
                UC_Resize(Nothing, Nothing)
            End If

        End If
    End Sub

    ''' <summary>
    ''' The On* handlers forward each day's events unchanged under the view's own events.
    ''' </summary>
    Private Sub OnDayCreateNewEvent(ByVal vCalendarDate As DateTime)
        RaiseEvent CreateNewEvent(vCalendarDate)
    End Sub
    ''' <summary>
    ''' Passing bConfirmed along ByRef carries the host handler's answer back to the day that asked
    ''' to delete.
    ''' </summary>
    Private Sub OnDayDeleteEvent(ByVal vCalendarDate As DateTime, ByVal sStart As String, ByVal sEnd As String, ByVal sText As String, sTag As String, ByRef bConfirmed As Boolean)
        RaiseEvent DeleteEvent(vCalendarDate, sStart, sEnd, sText, sTag, bConfirmed)
    End Sub
    Private Sub OnDayDragDropEvent(ByVal sStart As String, ByVal sEnd As String, ByVal sText As String, sTag As String)
        RaiseEvent DragDropEvent(sStart, sEnd, sText, sTag)
    End Sub
    Private Sub OnDayIsHolliday(ByVal vTestDate As DateTime, ByRef bIsHolliday As Boolean)
        RaiseEvent IsHolliday(vTestDate, bIsHolliday)
    End Sub
    Private Sub OnDayMenuEventClick(ByVal sStart As String, ByVal sEnd As String, ByVal sText As String, sTag As String)
        RaiseEvent MenuEventClick(sStart, sEnd, sText, sTag)
    End Sub

    ''' <summary>
    ''' Keeps at most one day zoomed: when a day reports zoom on, every other day that is still
    ''' zoomed is switched off, then the layout is redone.
    ''' </summary>
    Private Sub ChangedZoom(ByVal vCalendarDate As Date, ByVal bValue As Boolean)

        'Definindo status
        Dim i As Integer
        Dim vDay As SoftCalendarDay

        'Zoomando
        If bValue Then
            'Se é um zoom, fecha todos os demais zooms
            With vDaysInfo
                For i = 1 To .Count
                    vDay = CType(vDaysInfo(i), SoftCalendarDay)
                    If vDay.CalendarDate <> vCalendarDate Then
                        If vDay.Zoom Then vDay.ZoomOnly(False)
                    End If
                    vDay = Nothing
                Next

            End With
        End If

        'Redimencionando
        UC_Resize(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Switches off zoom on every day; ClearDays passes False so that RedrawCalendar can do the
    ''' single resize itself.
    ''' </summary>
    Public Sub ZoomOff(Optional ByVal bResize As Boolean = True)
        'Desativando todos os zooms e redimencionando se necessário
        Dim iDay As Integer
        With vDaysInfo
            For iDay = 1 To .Count
                Dim vDay As SoftCalendarDay = vDaysInfo(iDay)
                If vDay.Zoom Then vDay.ZoomOnly(False)
                vDay = Nothing
            Next

        End With
        If bResize Then UC_Resize(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Clears only the first zoomed day that IsZoom finds.
    ''' </summary>
    Private Sub RemoveZoomAll()
        Dim iZoom As Integer
        If IsZoom(iZoom) Then
            CType(vDaysInfo(iZoom), SoftCalendarDay).Zoom = False
        End If
    End Sub

    ''' <summary>
    ''' Returns True with the 1-based index of the first zoomed day, or False with ZoomIndex = -1
    ''' when none is zoomed.
    ''' </summary>
    Public Function IsZoom(Optional ByRef ZoomIndex As Integer = 0) As Boolean

        'Inicializando saída
        IsZoom = False
        ZoomIndex = -1

        'Vendo se existe ZoomOn
        Dim iDay As Integer
        With vDaysInfo
            For iDay = 1 To .Count
                'Se for um zoom
                If CType(vDaysInfo(iDay), SoftCalendarDay).Zoom Then
                    ZoomIndex = iDay
                    IsZoom = True
                    Exit For
                End If
            Next

        End With

    End Function

    ''' <summary>
    ''' Lays out all children; it runs on every Resize and after most property changes. The control
    ''' is hidden while controls move, and its visibility before the call is restored at the end.
    ''' </summary>
    Private Sub UC_Resize(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize

        Dim vHoraTemp As SoftCalendarDay, vDayInfo As SoftCalendarDay
        Dim dSize As Double
        Dim lRowSizeMin, lColSize, lLeft, lFooterHeight, lTop As Integer, vLblControl As Label
        Dim bZoom As Boolean
        Dim bVisibleBackup As Boolean = Me.Visible

        'Verificando se o componente está pronto
        If (Not bInited) OrElse (Not bAutoRedraw) OrElse (iMaxRows <= 0) Then Exit Sub

        'Invisibilizando componente
        Me.Visible = False
        Base.DoEvents()

        'Definindo modo de exibição
        If Me.ClientRectangle.Width <= 4000 Or Me.ClientRectangle.Height <= 4000 Then
            eViewMode = enCalendarView.CalView_Compact
        ElseIf Me.ClientRectangle.Width <= 9000 Or Me.ClientRectangle.Height <= 9000 Then
            eViewMode = enCalendarView.CalView_Reduced
        Else
            eViewMode = enCalendarView.CalView_Normal
        End If

        'Definindo cabeçalho menu
        Me.Label1.Left = Me.ClientRectangle.Left + 1
        Me.Label1.Top = Me.ClientRectangle.Top + 1
        dSize = Me.ClientRectangle.Width - 2
        Me.Label1.Width = If(dSize <= 0, 1, dSize)

        'Definindo tamanho minimo e tamanho de colunas
        lColSize = Math.Round((Me.ClientRectangle.Width - 8) / 7, 0)

        'Obtendo tamanho minimo de linha / tamanho fixo de rodapé
        lFooterHeight = 14
        If Trim(Me.TextBox1.Text) = String.Empty Then
            ' The height left after the 14-pixel weekday strip, Label1 and a 1-pixel gap per row
            ' is split over iMaxRows + 1 rows. E.g. height 400, Label1 20 and iMaxRows 4 give (400
            ' - 14 - 20 - 4) / 5 = 72.4, rounded to 72.
            lRowSizeMin = Math.Round((Me.ClientRectangle.Height - lFooterHeight - Me.Label1.Height - (1 * iMaxRows)) / (iMaxRows + 1), 0)
            Me.TextBox1.Visible = False
        Else
            ' The same split, with the footer box height and 2 more pixels taken off first; the
            ' box is then pinned to the bottom edge.
            lRowSizeMin = Math.Round((Me.ClientRectangle.Height - lFooterHeight - Me.Label1.Height - 2 - Me.TextBox1.Height - (1 * iMaxRows)) / (iMaxRows + 1), 0)
            Me.TextBox1.Visible = True
            Me.TextBox1.Left = Me.ClientRectangle.Left + 1
            dSize = Me.ClientRectangle.Width - 2
            Me.TextBox1.Width = If(dSize <= 0, 1, dSize)
            dSize = Me.ClientRectangle.Height - 1 - Me.TextBox1.Height
            Me.TextBox1.Top = If(dSize <= 0, 1, dSize)
        End If

        'Obtendo status Zoom
        bZoom = False
        Dim iDay As Integer
        With vDaysInfo
            ' Copies the ForceNormalView flag into each day while looking for a zoomed one, and
            ' stops at the first zoomed day.
            For iDay = 1 To .Count
                Dim vDay As SoftCalendarDay = vDaysInfo(iDay)
                vDay.ForceNormalView(bForceNormalView)
                If vDay.Zoom Then bZoom = True : Exit For
            Next

        End With

        'Obtendo Posição Esquerda
        lLeft = Me.ClientRectangle.Left + 1 + 2

        'Redimencionando
        If bZoom Then
            'Redimencionando componente
            Me.Label1.Text = StrConv(MonthName(iMonth, False), VbStrConv.ProperCase) & " de " & Formatacao.ImpZeros(iYear.ToString(), 4, False, True, False) & " - Clique para Fechar Todas as Horas"

            'Ocultando cabeçalhos
            For iDay = 1 To 7
                vLblControl = vHeaders(iDay)
                vLblControl.Visible = False
                If iDay = 0 Then vLblControl.Top = Me.Label1.Top + Me.Label1.Height + 1
                vLblControl = Nothing
            Next

            'Percorrendo dias
            With vDaysInfo
                For iDay = 1 To .Count
                    vHoraTemp = vDaysInfo(iDay)

                    'Se for um zoom
                    If vHoraTemp.Zoom Then
                        'Definido posição left, top
                        vHoraTemp.Left = lLeft
                        vHoraTemp.Top = Me.Label1.Top + Me.Label1.Height + 1

                        'Definindo estrutura largura, altura
                        vHoraTemp.Width = Me.ClientRectangle.Width - lLeft - 2
                        vHoraTemp.Height = Me.ClientRectangle.Height - vHoraTemp.Top - 2

                        'Forçando atualização
                        vHoraTemp.bForcarResize = True

                        'Adicionando e definindo o mesmo como visível
                        vHoraTemp.Visible = True

                        'Redesenhando para trazer todos os controles para frente
                        vHoraTemp.BringToFront()
                        vHoraTemp.Refresh()

                        'Desativando resize forçado
                        vHoraTemp.bForcarResize = False

                    Else

                        'Ocultando todos os demais dias
                        vHoraTemp.Visible = False

                    End If

                    vHoraTemp = Nothing
                Next

            End With

        Else

            'Ocultando todas as pictures e headears
            Me.Label1.Text = StrConv(MonthName(iMonth, False), VbStrConv.ProperCase) & " de " & Formatacao.ImpZeros(iYear.ToString(), 4, False, True, False)

            'Redimencionando componentes da tela
            For iDay = 1 To 7

                'Definindo estruturas do cabeçalho
                With CType(vHeaders(iDay), Label)

                    'Definindo coordenadas e estrutura
                    .Left = lLeft
                    .Top = Me.Label1.Top + Me.Label1.Height + 1
                    dSize = lColSize - 1
                    .Width = If(dSize <= 0, 1, dSize)
                    dSize = (lRowSizeMin * (iMaxRows + 1)) + lFooterHeight - 1
                    .Height = If(dSize <= 0, 1, dSize)

                    'Definindo cor de plano de fundo
                    If bDrawBackColor Then
                        Select Case iDay
                            Case 1
                                .BackColor = Imagens.ColorFromHTML("#FFE0E0")
                            Case 7
                                .BackColor = Imagens.ColorFromHTML("#C0E0C0")
                            Case Else
                                .BackColor = Imagens.ColorFromHTML("#EEEEF2")
                        End Select
                    Else
                        .BackColor = Me.BackColor
                    End If

                    'Visível
                    If Not .Visible Then .Visible = True

                End With

                'Atualizando left
                lLeft = 1 + iDay * lColSize + 2

            Next

            'Posição Top para o dia 1 / Numero de semana
            lTop = CType(vHeaders(1), Label).Top + lFooterHeight + 1
            Dim iLastWeek As Integer = CType(vDaysInfo(1), SoftCalendarDay).CalendarWeekYear

            'Percorrendo lista de dias
            With vDaysInfo
                For iDay = 1 To .Count
                    vDayInfo = CType(vDaysInfo(iDay), SoftCalendarDay)

                    'Tornando Visível
                    If Not vDayInfo.Visible Then vDayInfo.Visible = True

                    'Levando para frente
                    vDayInfo.BringToFront()

                    'Verificando semana - Novo Top
                    If iLastWeek <> vDayInfo.CalendarWeekYear Then
                        lTop += lRowSizeMin
                        lLeft = Me.ClientRectangle.Left + 1 + 2
                        iLastWeek = vDayInfo.CalendarWeekYear
                    End If

                    'Definindo estruturas
                    If vDayInfo.Width <> lColSize - 1 Then vDayInfo.Width = If(lColSize - 1 <= 0, 1, lColSize - 1)
                    If vDayInfo.Height <> lRowSizeMin - 1 Then vDayInfo.Height = If(lRowSizeMin - 1 <= 0, 1, lRowSizeMin - 1)

                    'Posição esquerda
                    lLeft = 1 + ((vDayInfo.CalendarWeekDay - 1) * lColSize) + 2

                    'Forçando atualização
                    vDayInfo.bForcarResize = True
                    vDayInfo.Refresh()

                    'Definindo coordendas Top e Left evitando mudanças automaticas
                    vDayInfo.Left = lLeft
                    vDayInfo.Top = lTop

                    'Desativando resize forçado de dias
                    vDayInfo.bForcarResize = False

                    vDayInfo = Nothing
                Next

            End With

        End If

        'Visibilizando componente ao terminar
        Me.Visible = bVisibleBackup
        Base.DoEvents()

    End Sub

#End Region
#Region "Drag And Drop"
    ''' <summary>
    ''' Applies only to the day controls that exist now; call it again after a redraw that creates
    ''' new days. Does nothing before the first redraw.
    ''' </summary>
    Public Sub AllowDragDropAll(Optional ByVal bAllow As Boolean = True)
        Dim i As Integer

        'Permitindo movimentos
        If vDaysInfo IsNot Nothing Then
            With vDaysInfo
                For i = 1 To .Count
                    Dim vDay As SoftCalendarDay = vDaysInfo(i)
                    vDay.AllowDragDrop = bAllow
                Next
            End With
        End If

    End Sub
#End Region

#Region "ForceNormalView"
    ''' <summary>
    ''' Setting it calls Refresh, which redraws and re-runs the layout that pushes the flag into
    ''' every day.
    ''' </summary>
    Public Property ForceNormalView As Boolean
        Get
            Return bForceNormalView
        End Get
        Set(bValue As Boolean)
            bForceNormalView = bValue
            Me.Refresh()
        End Set
    End Property
#End Region

End Class
End Namespace
