''' <summary>
''' A payment plan: a total spread over installments, each with its due date, days from the start,
''' percentage and amount (ContractForm, RecordEditForm3, RecordForm6, SearchForm4,
''' ItemSelectionForm and RecordEditorForm2 use it; no file declared it, so it is written from
''' those callers). BuildSchedule makes the installments (percentages split by DistributeRounding,
''' due dates every 30 days from the start, or monthly on a due day); Recalculate spreads the total
''' over them by percentage, the last one taking the rounding rest. The payment-term table that
''' RecordEditorForm2 edits is named only through its missing gbTables/gbCampos constants, so
''' SetCode keeps the term's code and loads no stored term: a plan has installments once
''' BuildSchedule has run.
''' </summary>
Public NotInheritable Class InstallmentPlan

    ''' <summary>One installment of the plan.</summary>
    Public NotInheritable Class Installment
        Private _dueDate As Date
        Private _days As Integer
        Private _percent As Double
        Private _amount As Double

        Public Function GetDueDate() As Date
            Return _dueDate
        End Function
        Public Sub SetDueDate(ByVal value As Date)
            _dueDate = value
        End Sub
        Public Function GetDays() As Integer
            Return _days
        End Function
        Public Sub SetDays(ByVal value As Integer)
            _days = value
        End Sub
        Public Function GetPercent() As Double
            Return _percent
        End Function
        Public Sub SetPercent(ByVal value As Double)
            _percent = value
        End Sub
        Public Function GetAmount() As Double
            Return _amount
        End Function
        Public Sub SetAmount(ByVal value As Double)
            _amount = value
        End Sub
    End Class

    Private ReadOnly _items As New List(Of Installment)
    Private _code As Integer
    Private _label As String = String.Empty
    Private _startDate As Date = Today
    Private _total As Double
    Private _suspended As Boolean
    Private _downPayment As Double
    Private _dueDay As Integer
    Private _useMonthlyDates As Boolean

    Public Sub SetCode(ByVal code As Integer)
        _code = code
    End Sub

    Public Function GetCode() As Integer
        Return _code
    End Function

    Public Function GetLabel() As String
        Return _label
    End Function

    Public Sub SetStartDate(ByVal value As Date)
        _startDate = value
        Recalculate(False)
    End Sub

    Public Function GetStartDate() As Date
        Return _startDate
    End Function

    Public Sub SetTotal(ByVal value As Double)
        _total = value
        Recalculate(False)
    End Sub

    ''' <summary>While suspended, setting the start or the total does not recalculate.</summary>
    Public Sub SetSuspended(ByVal value As Boolean)
        _suspended = value
    End Sub

    Public Sub Reset()
        _items.Clear()
        _total = 0
        _downPayment = 0
    End Sub

    Public Function GetDownPayment() As Double
        Return _downPayment
    End Function

    Public Function GetDueDay() As Integer
        Return _dueDay
    End Function

    Public Function GetUseMonthlyDates() As Boolean
        Return _useMonthlyDates
    End Function

    ''' <summary>Whether the plan has installments (built by BuildSchedule).</summary>
    Public Function ExistsInRegistry() As Boolean
        Return _items.Count > 0
    End Function

    Public Function InstallmentCount() As Integer
        Return _items.Count
    End Function

    Public Function CountItems() As Integer
        Return _items.Count
    End Function

    Public Function GetInstallment(ByVal index As Integer) As Installment
        Return _items(index)
    End Function

    ''' <summary>
    ''' Makes count installments: equal percentages (DistributeRounding), due every 30 days from
    ''' the start, or, with monthly dates, one month apart (on dueDay when it is above 0).
    ''' </summary>
    Public Sub BuildSchedule(ByVal count As Integer, ByVal monthlyDates As Boolean, ByVal dueDay As Integer)
        _items.Clear()
        _useMonthlyDates = monthlyDates AndAlso dueDay > 0
        _dueDay = dueDay
        If count <= 0 Then Return
        Dim percents As List(Of Decimal) = DistributeRounding(count, 100, Nothing, 0)
        For i As Integer = 0 To count - 1
            Dim item As New Installment()
            Dim due As Date
            If _useMonthlyDates Then
                due = DateAdd(DateInterval.Month, i + 1, _startDate)
                due = New Date(due.Year, due.Month, Math.Min(dueDay, Date.DaysInMonth(due.Year, due.Month)))
            Else
                due = _startDate.AddDays(30 * (i + 1))
            End If
            item.SetDueDate(due)
            item.SetDays(CInt((due - _startDate).TotalDays))
            item.SetPercent(CDbl(percents(i)))
            _items.Add(item)
        Next
        Recalculate(True)
    End Sub

    ''' <summary>
    ''' Spreads the total over the installments by percentage, rounded to 2 places; the last
    ''' installment takes what rounding left. Skipped while suspended unless forced.
    ''' </summary>
    Public Sub Recalculate(ByVal force As Boolean)
        If (_suspended AndAlso Not force) OrElse _items.Count = 0 Then Return
        Dim remaining As Double = Math.Round(_total - _downPayment, 2)
        Dim given As Double = 0
        For i As Integer = 0 To _items.Count - 1
            Dim amount As Double
            If i = _items.Count - 1 Then
                amount = Math.Round(remaining - given, 2)
            Else
                amount = Math.Round(remaining * _items(i).GetPercent() / 100, 2)
            End If
            _items(i).SetAmount(amount)
            given += amount
        Next
    End Sub

    ''' <summary>
    ''' Splits total into count parts of 2 decimals, the last part taking the rounding rest (100 in 3
    ''' gives 33.33, 33.33, 33.34). Parts before start are kept as given in values; only the rest is
    ''' recalculated from what they leave.
    ''' </summary>
    Public Shared Function DistributeRounding(ByVal count As Integer, ByVal total As Decimal, ByVal values As List(Of Decimal), ByVal start As Integer) As List(Of Decimal)
        Dim result As New List(Of Decimal)
        If count <= 0 Then Return result
        Dim kept As Decimal = 0
        For i As Integer = 0 To Math.Min(start, count) - 1
            Dim v As Decimal = If(values IsNot Nothing AndAlso i < values.Count, values(i), 0D)
            result.Add(v)
            kept += v
        Next
        Dim rest As Integer = count - result.Count
        If rest <= 0 Then Return result
        Dim part As Decimal = Math.Round((total - kept) / rest, 2)
        For i As Integer = 1 To rest - 1
            result.Add(part)
        Next
        result.Add(total - kept - part * (rest - 1))
        Return result
    End Function

End Class
