' Shows one month as a grid of SoftCalendarDay controls, one per day, under a title label and
' seven weekday header labels, with an optional observation box at the bottom. Initialize runs
' once, from Load or from the caller: it builds the header labels, selects the current month and
' calls ResizeTimer_elapsed. That method creates or reuses the day controls in CDays, gives them
' their dates, counts week rows into nWeekOfMonth and trims surplus controls through
' InitializeInternalvariables. SoftCalendarView_Resize then lays everything out from nWeekOfMonth
' and the client size, or gives the whole area to the one zoomed day. Events from each day are
' re-raised by the control with the same arguments, and HTML renders the same month as a table.
Option Strict On
Option Explicit On
Option Infer On

Namespace Visual
''' <summary>
''' Calendário(escolhido para Ponto)
''' </summary>
<System.Drawing.ToolboxBitmap(GetType(MonthCalendar))>
<System.Security.SecuritySafeCritical>
Public NotInheritable Class SoftCalendarView
    Inherits System.Windows.Forms.UserControl

    'Editar no menu
    Public Delegate Sub MenuEventClickEventHandler(ByVal sStart As String, ByVal sEnd As String, ByVal sText As String, ByVal sTag As String)
    Public Delegate Sub CreateNewEventEventHandler(ByVal vCalendarDate As DateTime)
    ''' <summary>
    ''' bConfirmed is ByRef and DeleteEventHandler passes its own ByRef parameter straight on, so a
    ''' value set by a handler of this control's DeleteEvent reaches the day control that raised it.
    ''' </summary>
    Public Delegate Sub DeleteEventEventHandler(ByVal vCalendarDate As DateTime, ByVal sStart As String, ByVal sEnd As String, ByVal sText As String, ByVal sTag As String, ByRef bConfirmed As Boolean)
    Public Delegate Sub DragDropEventEventHandler(ByVal sStart As String, ByVal sEnd As String, ByVal sText As String, ByVal sTag As String)
    ''' <summary>
    ''' bIsHolliday works the same way as bConfirmed: the answer set by a handler of IsHolliday
    ''' travels back through IsHollidayHandler to the asking day control.
    ''' </summary>
    Public Delegate Sub IsHollidayEventHandler(ByVal vTestDate As DateTime, ByRef bIsHolliday As Boolean)

    Public Event MenuEventClick As MenuEventClickEventHandler
    Public Event CreateNewEvent As CreateNewEventEventHandler
    Public Event DeleteEvent As DeleteEventEventHandler
    Public Event DragDropEvent As DragDropEventEventHandler
    Public Event IsHolliday As IsHollidayEventHandler

    Dim bInitialized As Boolean = False
    ''' <summary>
    ''' Passed to every day through ForceNormalView during layout; its setter triggers a full
    ''' Refresh.
    ''' </summary>
    Dim bForceNormalView As Boolean = False
    ''' <summary>
    ''' Set only by SoftCalendarView_Resize from the client size and read only by the ViewNormal,
    ''' ViewReduced and ViewCompact properties.
    ''' </summary>
    Dim nCalView As enCalendarView
    Dim nYear As Integer
    Dim nMonth As Integer
    ''' <summary>
    ''' Number of week changes after day 1, so the grid has nWeekOfMonth + 1 rows. It stays 0 until
    ''' ResizeTimer_elapsed first runs, and layout is skipped while it is 0.
    ''' </summary>
    Dim nWeekOfMonth As Integer
    Dim bShadeColumn As Boolean
    ''' <summary>
    ''' When False, setting CalendarMonth or CalendarYear does not rebuild anything; the rebuild
    ''' happens on Refresh or when AutoRedraw is set back to True.
    ''' </summary>
    Dim bAutoRedraw As Boolean
    Dim gg As System.Drawing.Graphics
    ''' <summary>
    ''' One-based Collection of SoftCalendarDay controls in date order, so item n holds day n of the
    ''' month. It is created lazily by ResizeTimer_elapsed.
    ''' </summary>
    Dim CDays As Collection
    ''' <summary>
    ''' The seven weekday header labels. They are sized down through the grid as column stripes
    ''' behind the day controls.
    ''' </summary>
    Dim aLabelsDays As Collection

#Region "Codigo Inicializacao"
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Cleanup on Disposed. Calling InitializeInternalvariables with bInitialize True makes its day
    ''' count 0, so every day control is unhooked, removed and disposed before the collections are
    ''' dropped. Any exception here is swallowed.
    ''' </summary>
    Private Sub InternalVariables(sender As Object, e As System.EventArgs) Handles MyBase.Disposed
        Try
            Call Me.InitializeInternalvariables(True, False, False)
            If CDays IsNot Nothing Then CDays.Clear() : CDays = Nothing
            If aLabelsDays IsNot Nothing Then
                ' Walks backwards so that removing controls from the form does not disturb the
                ' indexes still to be read.
                For i As Integer = aLabelsDays.Count To 1 Step -1
                    Me.Controls.Remove(CType(aLabelsDays.Item(i), Label))
                Next
                aLabelsDays.Clear() : aLabelsDays = Nothing
            End If
            If gg IsNot Nothing Then gg.Dispose() : gg = Nothing
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' bInitialized makes repeat calls, including the one from Load, do nothing after the first.
    ''' </summary>
    Public Sub Initialize()
        If Not bInitialized Then
            gg = Me.CreateGraphics()
            bShadeColumn = True
            aLabelsDays = Nothing
            aLabelsDays = New Collection
            For dia As Integer = 1 To 7
                Dim aDayLabel As New Label
                ' Abbreviated, lower-cased weekday name for header position dia.
                aDayLabel.Text = LCase(WeekdayName(dia, True))
                aDayLabel.TextAlign = ContentAlignment.TopCenter
                aDayLabel.Visible = True
                Select Case dia
                    Case 1
                        ' Positions 1 and 7 get the darker colour; Resize repeats the same rule
                        ' when ShowBackGroundColumns is on.
                        aDayLabel.BackColor = Imagens.ColorFromHTML("#8080c0")
                    Case 7
                        aDayLabel.BackColor = Imagens.ColorFromHTML("#8080c0")
                    Case Else
                        aDayLabel.BackColor = Imagens.ColorFromHTML("#D5D5F6")
                End Select
                aDayLabel.Font = New Drawing.Font("Segoe UI", 7, FontStyle.Regular)
                Call aLabelsDays.Add(aDayLabel)
                Me.Controls.Add(aDayLabel)
                aDayLabel = Nothing
            Next
            nMonth = Now.Month
            nYear = Now.Year
            nCalView = enCalendarView.CalView_Normal
            bAutoRedraw = True
            bInitialized = True
            ' Passes True, so the first build honours AutoRedraw, which was just set to True.
            Call ResizeTimer_elapsed(True)
        End If
    End Sub

    Private Sub SoftCalendarView_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Call Initialize()
    End Sub

    ''' <summary>
    ''' Rebuilds and lays out the current month even when AutoRedraw is False, because
    ''' ResizeTimer_elapsed gets False for bCheckAutoRedraw. Before Initialize it does nothing.
    ''' </summary>
    Public Overrides Sub Refresh()
        If bInitialized Then Call ResizeTimer_elapsed(False)
    End Sub

#End Region

#Region "Properties(Get)"
    Public ReadOnly Property ViewNormal As Boolean
        Get
            Return (nCalView = enCalendarView.CalView_Normal)
        End Get
    End Property

    Public ReadOnly Property ViewReduced As Boolean
        Get
            Return (nCalView = enCalendarView.CalView_Reduced)
        End Get
    End Property

    Public ReadOnly Property ViewCompact As Boolean
        Get
            Return (nCalView = enCalendarView.CalView_Compact)
        End Get
    End Property

    ''' <summary>
    ''' Any change of the text re-runs layout, because a non-blank observation takes space from the
    ''' week rows.
    ''' </summary>
    Public Shadows Property Obs As String
        Get
            Return Me.ObservationBox.Text
        End Get
        Set(value As String)
            Me.ObservationBox.Text = value
            'REFRESH
            Call SoftCalendarView_Resize(Nothing, Nothing)
        End Set
    End Property

    Public Sub AdjustSizeWidth()
        ' Uses the client height to set the outer width, for example a client height of 300 gives
        ' a width of 390.
        Me.Width = CInt(Me.ClientRectangle.Height * 1.3)
    End Sub

    Public Sub AdjustSizeHeight()
        ' Uses the client width to set the outer height, for example a client width of 400 gives a
        ' height of 280.
        Me.Height = CInt(Me.ClientRectangle.Width * 0.7)
    End Sub

    Public Function LastDay() As Integer
        Dim ldaynumber As Integer
        Dim dDateOfMonth As DateTime
        Dim dNewDate As DateTime
        ' The date is built from the month and year fields, independent of the culture's date
        ' settings.
        dDateOfMonth = New DateTime(nYear, nMonth, 1)
        ' The day count comes from DataHora.RetornaUltimoDiaMes for the first day of the selected
        ' month.
        ldaynumber = DataHora.RetornaUltimoDiaMes(dDateOfMonth, dNewDate)
        Return ldaynumber
    End Function

    ''' <summary>
    ''' Because CDays is one-based and kept in date order, calendar(15) returns the control for the
    ''' 15th. An index past the month's day count makes the Collection throw, and so does any access
    ''' before CDays exists.
    ''' </summary>
    Default Public ReadOnly Property DayInfo(ByVal iDay As Integer) As SoftCalendarDay
        Get
            Return (CType(CDays.Item(iDay), SoftCalendarDay))
        End Get
    End Property

    Public ReadOnly Property HTML(Optional ByVal sTitle As String = "RESUMO DE HORAS", Optional ByVal sHeader As String = "", Optional ByVal vViewMode As enCalendarView = enCalendarView.CalView_Normal) As String
        Get
            ' The table is built from four header rows (title, month/year, sHeader, TitleLabel
            ' text), then the day cells row by row, then an optional observation row.
            Dim aRet As String = "<table align=""center"" border=""1"" cellpadding=""3"" cellspacing=""0"" width=""100%"" nowrap> "
            aRet &= "<tr bgcolor=""" & Imagens.ColorToHTML(Color.FromArgb(&HFF, 128, 128, 192)) & """>" & "<td align=""center"" colspan=""7"">" & "<b>" & sTitle & "</b>" & "</td>" & "</tr>"
            aRet &= "<tr bgcolor=""" & Imagens.ColorToHTML(Color.FromArgb(&HFF, 128, 128, 192)) & """>" & "<td align=""left"" colspan=""7"">" & "<b>" & Microsoft.VisualBasic.StrConv(MonthName(nMonth), VbStrConv.ProperCase) & "/" & nYear & "</b>" & "</td>" & "</tr>"
            aRet &= "<tr bgcolor=""" & Imagens.ColorToHTML(Color.FromArgb(&HFF, 128, 128, 192)) & """>" & "<td align=""left"" colspan=""7"">" & "<b>" & sHeader & "</b>" & "</td>" & "</tr>"

            aRet &= "<tr bgcolor=""" & Imagens.ColorToHTML(Color.FromArgb(&HFF, 128, 128, 192)) & """>"
            Dim style As String = "background-color: "
            ' A transparent TitleLabel leaves the style as "background-color: ;".
            style &= If(TitleLabel.BackColor = Color.Transparent, ";", Imagens.ColorToHTML(TitleLabel.BackColor))
            aRet &= "<td align=""center"" colspan=""7"" style=""" & style & """>"
            aRet &= TitleLabel.Text & "</td>"
            aRet &= "</tr>"
            aRet &= "<tr>"
            ' Emits one blank cell for each weekday before day 1. For example, day 1 on weekday 4
            ' gives ii = 3, 2, 1, so three blank cells.
            For ii As Integer = CType(CDays.Item(1), SoftCalendarDay).CalendarWeekDay - 1 To 1 Step -1
                aRet &= "<td bgcolor=""" & If((ii = 1 Or ii = 7), "#C0C0C0", "#D3D3D3") & """>&nbsp;</td>"
            Next
            For i As Integer = 1 To CDays.Count
                ' A new row opens on each weekday-1 day except day 1, whose row was opened above.
                If CType(CDays.Item(i), SoftCalendarDay).CalendarWeekDay = 1 AndAlso i > 1 Then aRet &= "<tr>"
                ' Only the column equal to the day's CalendarWeekDay produces output, so each day
                ' yields exactly one cell.
                For ii As Integer = 1 To 7
                    With CType(CDays.Item(i), SoftCalendarDay)
                        If .CalendarWeekDay = ii Then
                            aRet &= "<td bgcolor=""" & If((ii = 1 Or ii = 7), "#C0C0C0", "#D3D3D3") & """>"
                            aRet &= .HTML(vViewMode, False) & "</td>"
                        End If
                    End With
                Next
                ' Rows close after weekday 7, so a month whose last day falls earlier leaves its
                ' final row open at this point.
                If CType(CDays.Item(i), SoftCalendarDay).CalendarWeekDay = 7 Then aRet &= "</tr>"
            Next
            'addObs?
            If Trim(ObservationBox.Text) <> String.Empty Then
                aRet &= "<tr>"
                aRet &= "<td valign=""top"" align=""center"" colspan = ""7"" bgcolor=""" & Imagens.ColorToHTML(TitleLabel.BackColor) & """>" & ObservationBox.Text & "</td>"
                aRet &= "</tr>"
            End If
            ' Closes that open last week row when nothing after it ended with a row close.
            If LCase(Microsoft.VisualBasic.Right(aRet, 5)) <> "</tr>" Then aRet &= "</tr>"
            aRet &= "</table>"
            Return aRet
        End Get
    End Property

#End Region

#Region "Properties(Set)"
    ''' <summary>
    ''' Exibir colunas alternativas no calendario
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ShowBackGroundColumns As Boolean
        Get
            Return bShadeColumn
        End Get
        Set(value As Boolean)
            ' Re-runs layout, which repaints the header labels either as shaded stripes or in the
            ' control's own BackColor.
            bShadeColumn = value
            'REFRESH
            Call SoftCalendarView_Resize(Nothing, Nothing)
        End Set
    End Property

    Public Property AutoRedraw As Boolean
        Get
            Return bAutoRedraw
        End Get
        Set(value As Boolean)
            bAutoRedraw = value
            ' Turning AutoRedraw back on rebuilds at once, picking up any month or year change
            ' made while it was off.
            If bAutoRedraw Then Call ResizeTimer_elapsed(True)
        End Set
    End Property

    Public Property CalendarYear As Integer
        Get
            Return nYear
        End Get
        Set(value As Integer)
            ' Only stores the year. The day controls change on the next Refresh or AutoRedraw
            ' rebuild.
            nYear = value
        End Set
    End Property

    Public Property CalendarMonth As Integer
        Get
            Return nMonth
        End Get
        Set(value As Integer)
            ' Clamps the month instead of rejecting it, for example 13 becomes 12 and 0 becomes 1.
            ' Like the year, it takes effect only on the next rebuild.
            If value > 12 Then
                value = 12
            ElseIf value < 1 Then
                value = 1
            End If
            nMonth = value
        End Set
    End Property

    ''' <summary>
    ''' Trims CDays down to the selected month's length. With bInitialize True the target is 0, so
    ''' every day control goes. With False the kept days are shown, brought in front of the header
    ''' stripes, and un-zoomed, with a relayout only when bNoZoomReset is True.
    ''' </summary>
    Private Sub InitializeInternalvariables(ByVal bInitialize As Boolean, ByVal bNoZoomReset As Boolean, ByVal bShowError As Boolean)
        Try
            If CDays Is Nothing Then Exit Sub
            Dim i As Integer
            Dim daysmonth As Integer = 0
            Dim dDateOfMonth As DateTime
            Dim dNewDate As DateTime
            If Not bInitialize Then
                dDateOfMonth = New DateTime(nYear, nMonth, 1)
                daysmonth = DataHora.RetornaUltimoDiaMes(dDateOfMonth, dNewDate)
            End If
            ' Runs from the end down to daysmonth + 1, so a 31-day collection trimmed for a 30-day
            ' month removes only item 31. When nothing is surplus the loop body never runs.
            For i = CDays.Count To daysmonth + 1 Step -1
                Dim aTmp As SoftCalendarDay
                aTmp = CType(CDays.Item(i), SoftCalendarDay)
                ' Handlers are detached before Dispose so a disposed day can no longer raise into
                ' this control.
                RemoveHandler aTmp.CreateNewEvent, AddressOf CreateNewEventHandler
                RemoveHandler aTmp.DeleteEvent, AddressOf DeleteEventHandler
                RemoveHandler aTmp.DragDropEvent, AddressOf DragDropEventHandler
                RemoveHandler aTmp.IsHolliday, AddressOf IsHollidayHandler
                RemoveHandler aTmp.MenuEventClick, AddressOf MenuEventClickHandler
                RemoveHandler aTmp.ChangedZoom, AddressOf ChangedZoomHandler
                Me.Controls.Remove(CType(CDays.Item(i), Control))
                aTmp.Dispose()
                CDays.Remove(i)
            Next
            If Not bInitialize Then
                For i = 1 To CDays.Count
                    With CType(CDays.Item(i), SoftCalendarDay)
                        .Visible = True
                        .BringToFront()
                    End With
                Next
                Call ZoomOff(bNoZoomReset)
            End If
        Catch ex As Exception
            If bShowError Then Call Geral.ExibeErros(ex, "SoftCalendarView.InitializeInternalVariables")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the day set for nMonth/nYear and lays it out. It runs only after Initialize, and it
    ''' skips the work when bCheckAutoRedraw is True while AutoRedraw is off.
    ''' </summary>
    Private Sub ResizeTimer_elapsed(ByVal bCheckAutoRedraw As Boolean)
        Dim i As Integer
        Dim weeknumber As Integer = 0, cal_Day As SoftCalendarDay = Nothing, newDate As DateTime
        If bInitialized AndAlso Not (Not bAutoRedraw And bCheckAutoRedraw) Then
            If CDays Is Nothing Then CDays = New Collection
            For i = 1 To CDays.Count
                With CType(CDays.Item(i), SoftCalendarDay)
                    ' All existing days are hidden first; InitializeInternalvariables makes the
                    ' kept ones visible again.
                    .Visible = False
                    .AutoRedraw = False
                End With
            Next
        Else : Exit Sub
        End If
        i = 1 : nWeekOfMonth = 0
        newDate = New DateTime(nYear, nMonth, 1)
        ' Week numbers use Sunday as first day and Jan 1 as week 1, so a change of number between
        ' consecutive days marks a new grid row.
        weeknumber = DatePart(DateInterval.WeekOfYear, newDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
        Do While Month(newDate) = nMonth And Year(newDate) = nYear
            ' Reuses a control already at index i and creates one only when the collection is
            ' shorter. A switch from 30 to 31 days therefore adds just one control.
            If CDays.Count < i Then
                cal_Day = New SoftCalendarDay
                AddHandler cal_Day.CreateNewEvent, AddressOf CreateNewEventHandler
                AddHandler cal_Day.DeleteEvent, AddressOf DeleteEventHandler
                AddHandler cal_Day.DragDropEvent, AddressOf DragDropEventHandler
                AddHandler cal_Day.IsHolliday, AddressOf IsHollidayHandler
                AddHandler cal_Day.MenuEventClick, AddressOf MenuEventClickHandler
                AddHandler cal_Day.ChangedZoom, AddressOf ChangedZoomHandler
                cal_Day.RedrawCalendar()
                Me.Controls.Add(cal_Day)
                CDays.Add(cal_Day)
                cal_Day = Nothing
            End If
            With CType(CDays.Item(i), SoftCalendarDay)
                .CalendarDate = newDate
                .AllowZoom = True
            End With
            newDate = DateAdd("d", 1, newDate)
            ' Leaves before i is incremented, so i ends equal to the number of days in the month.
            If Month(newDate) <> nMonth Or Year(newDate) <> nYear Then Exit Do
            ' Example: a 31-day month starting on Saturday changes week on days 2, 9, 16, 23 and
            ' 30, giving nWeekOfMonth = 5 and six rows.
            If weeknumber <> DatePart(DateInterval.WeekOfYear, newDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) Then
                nWeekOfMonth += 1
                weeknumber = DatePart(DateInterval.WeekOfYear, newDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
            End If
            i += 1
        Loop
        Call InitializeInternalvariables(False, False, True)
        'REFRESH
        If Not bAutoRedraw Then
            bAutoRedraw = True
            Call SoftCalendarView_Resize(Nothing, Nothing)
            bAutoRedraw = False
        Else : Call SoftCalendarView_Resize(Nothing, Nothing)
        End If
    End Sub

#End Region

#Region "Eventos a Capturar"
    ''' <summary>
    ''' The five handlers below forward a day control's event as this control's event with the same
    ''' arguments.
    ''' </summary>
    Private Sub CreateNewEventHandler(ByVal vCalendarDate As DateTime)
        RaiseEvent CreateNewEvent(vCalendarDate)
    End Sub
    Private Sub DeleteEventHandler(ByVal vCalendarDate As DateTime, ByVal sStart As String, ByVal sEnd As String, ByVal sText As String, ByVal sTag As String, ByRef bConfirmed As Boolean)
        RaiseEvent DeleteEvent(vCalendarDate, sStart, sEnd, sText, sTag, bConfirmed)
    End Sub
    Private Sub DragDropEventHandler(ByVal sStart As String, ByVal sEnd As String, ByVal sText As String, ByVal sTag As String)
        RaiseEvent DragDropEvent(sStart, sEnd, sText, sTag)
    End Sub
    Private Sub IsHollidayHandler(ByVal vTestDate As DateTime, ByRef bIsHolliday As Boolean)
        RaiseEvent IsHolliday(vTestDate, bIsHolliday)
    End Sub
    Private Sub MenuEventClickHandler(ByVal sStart As String, ByVal sEnd As String, ByVal sText As String, ByVal sTag As String)
        RaiseEvent MenuEventClick(sStart, sEnd, sText, sTag)
    End Sub
#End Region

    ''' <summary>
    ''' When a day reports zoom on, every other day that is zoomed has its zoom cleared. In either
    ''' direction the layout is redone, which shows the zoomed day alone or restores the grid.
    ''' </summary>
    Private Sub ChangedZoomHandler(ByVal vCalendarDate As DateTime, ByVal bZoom As Boolean)
        Dim iCD As Integer = 0
        If bZoom Then
            For iCD = 1 To CDays.Count
                With CType(CDays.Item(iCD), SoftCalendarDay)
                    ' Days are matched by CalendarDate, not by index.
                    If .CalendarDate <> vCalendarDate AndAlso .Zoom Then .ZoomOnly(False) 'Retira o zoom de tds mas o que foi selecionado...
                End With
            Next
        End If
        Call SoftCalendarView_Resize(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Dá um zoom Off em todos da coleção CDays
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ZoomOff(Optional ByVal bResize As Boolean = True)
        Dim iCD As Integer = 0
        For iCD = 1 To CDays.Count
            With CType(CDays.Item(iCD), SoftCalendarDay)
                If .Zoom Then .ZoomOnly(False) 'Retira o zoom de tds mas o que foi selecionado...
            End With
        Next
        ' InitializeInternalvariables passes False here because ResizeTimer_elapsed lays out right
        ' after it.
        If bResize Then Call SoftCalendarView_Resize(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Verifica se há um zoom nos Dias e já informa qual é
    ''' </summary>
    ''' <param name="ZoomIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsZoom(Optional ByRef ZoomIndex As Integer = 0) As Boolean
        ' ZoomIndex is the one-based index, and so the day of month, of the first zoomed day, or
        ' -1 if none is zoomed. For example, a zoom on day 12 returns True with ZoomIndex 12.
        IsZoom = False
        ZoomIndex = -1
        Dim j As Integer = 0
        For j = 1 To CDays.Count
            If CType(CDays.Item(j), SoftCalendarDay).Zoom Then
                ZoomIndex = j : IsZoom = True : Exit For
            End If
        Next
    End Function

    Private Sub SoftCalendarView_Resize(sender As Object, e As System.EventArgs) Handles MyBase.Resize
        Dim i As Integer
        Dim aDayRectangle As System.Drawing.Rectangle
        Dim calDay As SoftCalendarDay
        Dim iSpacing As Double
        Dim curCalDay As SoftCalendarDay
        Dim curLabel As Label
        Dim starty As Integer
        Dim iColumns As Integer
        Dim iWeekNumber As Integer
        Dim bHasZoom As Boolean
        Dim bLastVisible As Boolean = Me.Visible
        ' Does nothing before the first rebuild, while AutoRedraw is off, or while nWeekOfMonth is
        ' still 0. The control is hidden while children move and its earlier visibility is
        ' restored at the end.
        If bInitialized AndAlso bAutoRedraw AndAlso nWeekOfMonth > 0 Then
            Me.Visible = False
            Forms.DoEvents()
            ' Normal view needs both sides above 9000. For example, 5000 by 12000 is not compact,
            ' since neither side is at most 4000, but is reduced, since 5000 is at most 9000.
            If Me.ClientRectangle.Width <= 4000 Or Me.ClientRectangle.Height <= 4000 Then
                nCalView = enCalendarView.CalView_Compact
            ElseIf Me.ClientRectangle.Width <= 9000 Or Me.ClientRectangle.Height <= 9000 Then
                nCalView = enCalendarView.CalView_Reduced
            Else
                nCalView = enCalendarView.CalView_Normal
            End If
            TitleLabel.Left = Me.ClientRectangle.Left + 1
            TitleLabel.Top = Me.ClientRectangle.Top + 1
            iSpacing = Me.ClientRectangle.Width - 2
            TitleLabel.Width = CInt(If(iSpacing <= 0, 1, iSpacing))
            ' Column pitch: for a client width of 708, (708 - 8) / 7 gives 100.
            Dim iSpacingX As Integer = CInt(Math.Round((Me.ClientRectangle.Width - 8) / 7, 0)), iSpacingY As Integer = 0, iSpacingYnow As Integer = 14
            If Trim(ObservationBox.Text) = String.Empty Then
                ' Row height is what is left after the 14-pixel header strip, the title and one
                ' pixel per week gap, split over nWeekOfMonth + 1 rows. For example, height 400,
                ' title 20 and nWeekOfMonth 4 give (400 - 14 - 20 - 4) / 5 = 72.4, rounded to 72.
                iSpacingY = CInt(Math.Round((Me.ClientRectangle.Height - iSpacingYnow - TitleLabel.Height - (1 * nWeekOfMonth)) / (nWeekOfMonth + 1), 0))
                ObservationBox.Visible = False
            Else : iSpacingY = CInt(Math.Round((Me.ClientRectangle.Height - iSpacingYnow - TitleLabel.Height - 2 - ObservationBox.Height - (1 * nWeekOfMonth)) / (nWeekOfMonth + 1), 0))
                ObservationBox.Visible = True
                ObservationBox.Left = Me.ClientRectangle.Left + 1
                iSpacing = Me.ClientRectangle.Width - 2
                ObservationBox.Width = CInt(If(iSpacing <= 0, 1, iSpacing))
                iSpacing = Me.ClientRectangle.Height - 1 - ObservationBox.Height
                ObservationBox.Top = CInt(If(iSpacing <= 0, 1, iSpacing))
            End If
            bHasZoom = False
            ' The loop stops at the first zoomed day, so ForceNormalView is passed only to the
            ' days up to and including that one.
            For i = 1 To CDays.Count
                With CType(CDays.Item(i), SoftCalendarDay)
                    Call .ForceNormalView(bForceNormalView)
                    If .Zoom Then bHasZoom = True : Exit For '//para otimização
                End With
            Next
            'We check if one of our days are zoomed
            iColumns = Me.ClientRectangle.Left + 1 + 2
            ' Zoom mode hides the header stripes and every other day, and stretches the zoomed day
            ' over the whole area below the title.
            If bHasZoom Then
                TitleLabel.Text = Microsoft.VisualBasic.StrConv(MonthName(nMonth), VbStrConv.ProperCase) & "/" & Formatacao.ImpZeros(nYear.ToString, 4, False, True, False) & ":"
                For i = 1 To 7
                    curLabel = CType(aLabelsDays.Item(i), Label)
                    curLabel.Visible = False
                    If i = 0 Then curLabel.Top = TitleLabel.Top + TitleLabel.Height + 1
                    curLabel = Nothing
                Next
                For i = 1 To CDays.Count
                    curCalDay = CType(CDays.Item(i), SoftCalendarDay)
                    With curCalDay
                        If .Zoom Then
                            .Left = iColumns
                            .Top = TitleLabel.Top + TitleLabel.Height + 1
                            .Width = Me.ClientRectangle.Width - iColumns - 2
                            .Height = Me.ClientRectangle.Height - .Top - 2
                            ' bForcarResize is held True only around this Refresh call and cleared
                            ' right after.
                            .bForcarResize = True
                            .Visible = True : .BringToFront() : .Refresh()
                            .bForcarResize = False
                        Else
                            .Visible = False
                        End If
                    End With
                    curCalDay = Nothing
                Next
            Else
                ' make headings visible and rescale******************************************************************************
                TitleLabel.Text = Microsoft.VisualBasic.StrConv(MonthName(nMonth), VbStrConv.ProperCase) & "/" & Formatacao.ImpZeros(nYear.ToString, 4, False, True, False)
                For i = 1 To 7
                    curLabel = CType(aLabelsDays.Item(i), Label)
                    curLabel.Left = iColumns
                    curLabel.Top = TitleLabel.Top + TitleLabel.Height + 1
                    ' Widths and heights are clamped to at least 1 so a very small control never
                    ' gets a zero or negative size.
                    curLabel.Width = CInt(If(iSpacingX - 1 <= 0, 1, iSpacingX - 1))
                    ' Each header label reaches from the header strip down through every week row,
                    ' so it forms the background stripe of its column behind the day controls.
                    curLabel.Height = CInt(If((iSpacingY * (nWeekOfMonth + 1)) + iSpacingYnow - 1 <= 0, 1, (iSpacingY * (nWeekOfMonth + 1)) + iSpacingYnow - 1))
                    If bShadeColumn Then
                        Select Case i
                            Case 1
                                curLabel.BackColor = Imagens.ColorFromHTML("#8080c0")
                            Case 7
                                curLabel.BackColor = Imagens.ColorFromHTML("#8080c0")
                            Case Else
                                curLabel.BackColor = Imagens.ColorFromHTML("#D5D5F6")
                        End Select
                    Else
                        'HERDA A MESMA cor do BackColor
                        curLabel.BackColor = Me.BackColor
                    End If
                    If Not curLabel.Visible Then curLabel.Visible = True
                    curLabel = Nothing
                    ' Moves to the next column. With a pitch of 100, label 2 goes at 103, label 3
                    ' at 203, and so on.
                    iColumns = (1 + (i * iSpacingX) + 2)
                Next
                ' The first week row starts just under the 14-pixel header strip.
                starty = CInt(CType(aLabelsDays.Item(1), Label).Top + iSpacingYnow + 1)
                iWeekNumber = CType(CDays.Item(1), SoftCalendarDay).CalendarWeekYear
                'add the days to the form
                For i = 1 To CDays.Count
                    calDay = CType(CDays.Item(i), SoftCalendarDay)
                    If Not calDay.Visible Then calDay.Visible = True
                    calDay.BringToFront()
                    ' A change of CalendarWeekYear moves down one row of height iSpacingY.
                    If iWeekNumber <> calDay.CalendarWeekYear Then
                        starty += iSpacingY
                        aDayRectangle = Me.ClientRectangle
                        iColumns = aDayRectangle.Left + 1 + 2
                        iWeekNumber = calDay.CalendarWeekYear
                    End If
                    If calDay.Width <> (iSpacingX - 1) Then calDay.Width = CInt(If((iSpacingX - 1) <= 0, 1, (iSpacingX - 1)))
                    If calDay.Height <> (iSpacingY - 1) Then calDay.Height = CInt(If(iSpacingY - 1 <= 0, 1, iSpacingY - 1))
                    ' The column comes from the day's weekday, for example weekday 1 gives 3 and
                    ' weekday 3 gives 203 with a pitch of 100.
                    iColumns = CInt(1 + ((calDay.CalendarWeekDay - 1) * iSpacingX) + 2)
                    calDay.bForcarResize = True
                    calDay.Refresh()
                    calDay.Left = iColumns
                    calDay.Top = starty
                    calDay.bForcarResize = False
                    calDay = Nothing
                Next
            End If
            Me.Visible = bLastVisible
            Forms.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Applies only to the day controls existing now; days created by a later rebuild are not
    ''' touched here. Before the first rebuild, CDays is Nothing and nothing happens.
    ''' </summary>
    Public Sub AllowDragDropAll(Optional ByVal bAllow As Boolean = True)
        If CDays IsNot Nothing Then
            For iCD = 1 To CDays.Count
                With CType(CDays.Item(iCD), SoftCalendarDay)
                    .AllowDragDrop = bAllow
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' ReadOnly -> IMPEDE O ACESSO AO DETALHE DO DIA AO CLICAR NO DIA REDUZIDO/COMPACTO
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ForceNormalView As Boolean
        Get
            Return bForceNormalView
        End Get
        Set(value As Boolean)
            ' Refresh rebuilds and re-runs layout, which passes the new value to the days.
            bForceNormalView = value
            Refresh()
        End Set
    End Property
End Class
End Namespace
