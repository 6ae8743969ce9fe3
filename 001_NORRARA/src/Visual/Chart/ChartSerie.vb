' Holds chart data in two levels: ChartSeries owns a list of ChartSerie objects, and each
' ChartSerie owns an ordered list of ChartPoint values. Series are found by position or by a
' lower-cased, trimmed key name, and points are found by position. The same point index in
' different series is treated as one category. ChartSeries scans every point to give the ranges,
' distinct values and longest texts and captions that drawing code needs. ComputeSweepAngles fills
' each point's percent and angle fields from the absolute values at its index, so those fields
' read zero until it runs.
Imports System
Imports System.Collections
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports System.Windows.Forms

Namespace Visual.Chart
''' <summary>
''' A single data value with caption and tag. The four private Single fields are reached only
''' through the Friend overloads below, and ChartSeries.ComputeSweepAngles writes them.
''' </summary>
<System.Security.SecuritySafeCritical()> _
Public Class ChartPoint

    ''' <summary>
    ''' This point's share of the absolute total of all series at the same index, in percent rounded
    ''' to two decimals.
    ''' </summary>
    Private xPercent As Single
    ''' <summary>
    ''' Sum of the percentages of the earlier series at the same index, which is where this point's
    ''' slice starts on a 0–100 scale.
    ''' </summary>
    Private xAccumPercent As Single
    ''' <summary>
    ''' Start angle in degrees, the sum of the sweep angles of the earlier series at the same index.
    ''' </summary>
    Private XStartAngle As Single
    ''' <summary>
    ''' Degrees covered by this point, computed as percent * 360 / 100; for example 25% gives 90.
    ''' </summary>
    Private XSweepAngle As Single

    ''' <summary>
    ''' Zeroes the computed fields through their setter overloads, so a point never passed through
    ''' ComputeSweepAngles reads as 0% and 0°.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Caption = String.Empty
        Me.Value = 0
        Me.Tag = String.Empty
        Me.PercentOfTotal(0)
        Me.PercentStart(0)
        Me.SweepStartAngle(0)
        Me.SweepAngle(0)
    End Sub

    Public Property Caption As String
    Public Property Value As Double
    Public Property Tag As String

    ''' <summary>
    ''' Each pair of overloads works as a getter (no argument) and a setter (one argument). Being
    ''' Friend, they can be called only from code in the same assembly.
    ''' </summary>
    Friend Function PercentOfTotal() As Single
        Return Me.xPercent
    End Function
    Friend Sub PercentOfTotal(ByVal b As Single)
        Me.xPercent = b
    End Sub
    Friend Function PercentStart() As Single
        Return Me.xAccumPercent
    End Function
    Friend Sub PercentStart(ByVal b As Single)
        Me.xAccumPercent = b
    End Sub
    Friend Function SweepStartAngle() As Single
        Return XStartAngle
    End Function
    Friend Sub SweepStartAngle(ByVal b As Single)
        XStartAngle = b
    End Sub
    Friend Function SweepAngle() As Single
        Return XSweepAngle
    End Function
    Friend Sub SweepAngle(ByVal b As Single)
        XSweepAngle = b
    End Sub

End Class

''' <summary>
''' One named series: an ordered list of points plus a name, a caption, an Obs string and a colour.
''' The name is its lookup key in ChartSeries.
''' </summary>
<System.Security.SecuritySafeCritical()> _
Public Class ChartSerie

    Private xSerieName As String = String.Empty
    Private xSerieCaption As String = String.Empty
    Private xSerieObs As String = String.Empty
    Private xSerieColor As System.Drawing.KnownColor = KnownColor.Black
    ''' <summary>
    ''' Created by Clear, which the constructor calls, and AddPointsCollection never assigns
    ''' Nothing, so the list is never Nothing after construction.
    ''' </summary>
    Private xChartPoints As List(Of ChartPoint)

    Public Sub New()
        MyBase.New()
        'Inicializamos los atributos 
        Me.Clear()
        Me.xSerieName = String.Empty
        Me.xSerieCaption = String.Empty
        Me.xSerieObs = String.Empty
        Me.xSerieColor = KnownColor.Black
    End Sub

    Public Property SerieName() As String
        Get
            SerieName = Me.xSerieName
        End Get
        Set(ByVal vSerieName As String)
            ' Stored lower-cased and trimmed, the same normalisation ItemSerie(String) applies to
            ' its key, so lookups ignore case and surrounding spaces; for example ' Sales ' is
            ' stored as 'sales'.
            Me.xSerieName = CStr(vSerieName.ToLower.Trim())
        End Set
    End Property
    Public Property SerieCaption() As String
        Get
            SerieCaption = Me.xSerieCaption
        End Get
        Set(ByVal vSerieCaption As String)
            Me.xSerieCaption = CStr(vSerieCaption.Trim())
        End Set
    End Property
    Public Property SerieObs() As String
        Get
            SerieObs = Me.xSerieObs
        End Get
        Set(ByVal vSerieObs As String)
            Me.xSerieObs = CStr(vSerieObs.Trim())
        End Set
    End Property
    ''' <summary>
    ''' Empties the old list before dropping it, then starts a new one. A list handed in through
    ''' AddPointsCollection is emptied too, because the series holds that same object.
    ''' </summary>
    Public Sub Clear()
        If (Not (Me.xChartPoints Is Nothing)) Then
            Me.xChartPoints.Clear() : Me.xChartPoints = Nothing
        End If
        Me.xChartPoints = New List(Of ChartPoint)       'creamos una nueva instancia 
    End Sub
    ''' <summary>
    ''' Default indexer, so serie(i) returns the i-th point; an index outside 0..Count-1 makes
    ''' List.Item throw.
    ''' </summary>
    Default Public ReadOnly Property ItemPoint(ByVal Index As Integer) As ChartPoint
        Get
            Return Me.xChartPoints.Item(Index)
        End Get
    End Property
    Public ReadOnly Property Item(ByVal Index As Integer) As ChartPoint
        Get
            Return Me.ItemPoint(Index)
        End Get
    End Property
    Public ReadOnly Property Count() As Integer
        Get
            Count = Me.xChartPoints.Count
        End Get
    End Property
    ''' <summary>
    ''' One PointF per value, with X set to the position (0, 1, 2…) and Y set to the value as
    ''' Single, optionally made absolute. An empty series gives an empty array, because ReDim to
    ''' upper bound -1 makes zero elements.
    ''' </summary>
    Public Function GetPoints(Optional ByVal AbsNegativeNumbers As Boolean = False) As PointF()
        Dim vPoints() As PointF
        ReDim vPoints(Me.Count - 1)
        For Ciclo As Integer = 0 To (Me.Count - 1)
            vPoints(Ciclo).X = Ciclo
            If AbsNegativeNumbers Then
                vPoints(Ciclo).Y = CSng(Math.Abs(Me.ItemPoint(Ciclo).Value))
            Else
                vPoints(Ciclo).Y = CSng(Me.ItemPoint(Ciclo).Value)
            End If
        Next
        Return vPoints
    End Function
    ''' <summary>
    ''' One rectangle per value. For vertical bars, X is the position, Y is the value, Height is its
    ''' magnitude and Width is WidthBars. Horizontal bars swap these roles: Y is the position, X is
    ''' the value, Width is the magnitude and Height is WidthBars. For example, value -3 as a
    ''' vertical bar without the abs option gives Y = -3 and Height = 3, so the sign survives only
    ''' in Y.
    ''' </summary>
    Public Function GetPoints(ByVal WidthBars As Integer, Optional ByVal AbsNegativeNumbers As Boolean = False, Optional ByVal HorizontalBars As Boolean = False) As RectangleF()
        Dim vPoints() As RectangleF
        ReDim vPoints(Me.Count - 1)
        For Ciclo As Integer = 0 To (Me.Count - 1)
            If HorizontalBars Then
                vPoints(Ciclo).Y = Ciclo
                If AbsNegativeNumbers Then
                    vPoints(Ciclo).X = CSng(Math.Abs(Me.ItemPoint(Ciclo).Value))
                Else
                    vPoints(Ciclo).X = CSng(Me.ItemPoint(Ciclo).Value)
                End If
                vPoints(Ciclo).Width = Math.Abs(vPoints(Ciclo).X)
                vPoints(Ciclo).Height = WidthBars
            Else
                vPoints(Ciclo).X = Ciclo
                If AbsNegativeNumbers Then
                    vPoints(Ciclo).Y = CSng(Math.Abs(Me.ItemPoint(Ciclo).Value))
                Else
                    vPoints(Ciclo).Y = CSng(Me.ItemPoint(Ciclo).Value)
                End If
                vPoints(Ciclo).Height = Math.Abs(vPoints(Ciclo).Y)
                vPoints(Ciclo).Width = WidthBars
            End If
        Next
        Return vPoints
    End Function

    Public Property SerieColor() As KnownColor
        Get
            SerieColor = Me.xSerieColor
        End Get
        Set(ByVal NewVal As KnownColor)
            Me.xSerieColor = NewVal
        End Set
    End Property
    ''' <summary>
    ''' Adds the given instance itself, so later edits made through the caller's reference show in
    ''' the series.
    ''' </summary>
    Public Sub Add(ByVal vPoint As ChartPoint)                          'agregamos un nuevo punto 
        Me.xChartPoints.Add(vPoint)
    End Sub
    ''' <summary>
    ''' Replaces the point list with the passed list object itself, so the series and the caller
    ''' share it. Points added earlier are dropped, and Nothing leaves the series unchanged.
    ''' </summary>
    Public Sub AddPointsCollection(ByVal vPointsCollection As List(Of ChartPoint))
        If Not (vPointsCollection Is Nothing) Then Me.xChartPoints = vPointsCollection
    End Sub
    Public Sub Add(ByVal Value As Double, Optional ByVal Caption As String = "", Optional ByVal Tag As String = "")               'agregamos un nuevo dato a la serie
        Dim vPoint As New ChartPoint
        vPoint.Tag = Tag
        ' A blank caption becomes the 1-based position the point is about to take; for example the
        ' third point added gets "3".
        vPoint.Caption = If(Caption = String.Empty, CStr(Me.xChartPoints.Count + 1), Caption)
        vPoint.Value = Value
        Me.xChartPoints.Add(vPoint)
    End Sub
    ''' <summary>
    ''' Lets For Each walk the points in insertion order.
    ''' </summary>
    Public Function GetEnumerator() As IEnumerator
        Return Me.xChartPoints.GetEnumerator()
    End Function
End Class


''' <summary>
''' Collection of series plus chart-wide titles. Its scans over every point feed axis ranges, labels
''' and pie angles.
''' </summary>
<System.Security.SecuritySafeCritical()> _
Public NotInheritable Class ChartSeries
    ''' <summary>
    ''' Raised on every assignment of DrawAbsNegativeNumbers, even when the value does not change.
    ''' </summary>
    Public Event DrawAbsNegativeNumbersChangeEvent()
    Private xDrawAbsNegativeNumbers As Boolean = False
    Private xChartTitle As String = String.Empty
    Private xChartObs As String = String.Empty
    Private xChartTitleX As String = String.Empty
    Private xChartTitleY As String = String.Empty
    ''' <summary>
    ''' Never Nothing after construction, because the constructor calls Clear and Clear always makes
    ''' a new list.
    ''' </summary>
    Private xChartSeries As List(Of ChartSerie)

    Public Sub New()
        MyBase.New()
        'Inicializamos los atributos 
        Me.Clear()
        Me.xChartTitle = String.Empty
        Me.xChartObs = String.Empty
        Me.xDrawAbsNegativeNumbers = False
    End Sub
    Public Property ChartTitleX() As String
        Get
            Return Me.xChartTitleX
        End Get
        Set(ByVal vChartTitleX As String)
            Me.xChartTitleX = CStr(vChartTitleX.Trim())
        End Set
    End Property
    Public Property ChartTitleY() As String
        Get
            Return Me.xChartTitleY
        End Get
        Set(ByVal vChartTitleY As String)
            Me.xChartTitleY = CStr(vChartTitleY.Trim())
        End Set
    End Property

    Public Property ChartTitle() As String
        Get
            Return Me.xChartTitle
        End Get
        Set(ByVal vChartTitle As String)
            Me.xChartTitle = CStr(vChartTitle.Trim())
        End Set
    End Property
    Public Property ChartObs() As String
        Get
            Return Me.xChartObs
        End Get
        Set(ByVal vChartObs As String)
            Me.xChartObs = CStr(vChartObs.Trim())
        End Set
    End Property
    Public Sub Clear()                      'colocamos los valores iniciales y demás.
        If (Not (Me.xChartSeries Is Nothing)) Then
            Me.xChartSeries.Clear() : Me.xChartSeries = Nothing
        End If
        Me.xChartSeries = New List(Of ChartSerie)
    End Sub
    Default Public ReadOnly Property ItemSerie(ByVal Index As Integer) As ChartSerie
        Get
            Return Me.xChartSeries.Item(Index)
        End Get
    End Property
    Public ReadOnly Property Item(ByVal Index As Integer) As ChartSerie
        Get
            Return Me.ItemSerie(Index)
        End Get
    End Property
    ''' <summary>
    ''' Looks up a series by name. The key is lower-cased and trimmed to match SerieName, and the
    ''' first match in list order wins. A missing name raises a run-time error numbered -999 instead
    ''' of returning Nothing.
    ''' </summary>
    Default Public ReadOnly Property ItemSerie(ByVal KeyName As String) As ChartSerie
        Get
            Dim vItem As ChartSerie = Nothing
            KeyName = KeyName.ToLower.Trim
            For Ciclo As Integer = 0 To (Me.xChartSeries.Count - 1)
                If Me.xChartSeries(Ciclo).SerieName = KeyName Then
                    vItem = Me.xChartSeries(Ciclo) : Exit For
                End If
            Next
            If vItem Is Nothing Then Err.Raise(-999, GetType(Object).ToString, "No existe el objeto con la clave " & KeyName)
            Return vItem
        End Get
    End Property
    Public ReadOnly Property Count() As Integer
        Get
            Count = Me.xChartSeries.Count
        End Get
    End Property
    ''' <summary>
    ''' Adds the instance as is. Nothing checks that its name is unique, and with duplicate names
    ''' the string indexer finds only the first.
    ''' </summary>
    Public Sub Add(ByVal vSerie As ChartSerie)                          'agregamos un nuevo punto 
        Me.xChartSeries.Add(vSerie)
    End Sub
    Public Sub Add(ByVal KeyName As String, Optional ByVal Caption As String = "", Optional ByVal Obs As String = "", Optional ByVal Color As KnownColor = KnownColor.Black, Optional ByVal vPointsCollection As List(Of ChartPoint) = Nothing)            'agregamos un nuevo dato a la serie
        Dim vSerie As New ChartSerie
        vSerie.SerieName = KeyName
        vSerie.SerieObs = Obs
        ' A blank caption becomes "Serie N", where N is the 1-based position; for example the
        ' second series added is captioned "Serie 2".
        vSerie.SerieCaption = If(Caption = String.Empty, "Serie " & CStr(Me.xChartSeries.Count + 1), Caption)
        vSerie.SerieColor = Color
        ' The new series takes the passed list itself, as described for AddPointsCollection.
        If (Not vPointsCollection Is Nothing) Then vSerie.AddPointsCollection(vPointsCollection)
        Me.xChartSeries.Add(vSerie)
    End Sub

    ''' <summary>
    ''' With bAllSeries True, every series is recoloured in list order from the table. With False,
    ''' only series still Black are recoloured, skipping colours any series already uses. Colours
    ''' just assigned count as used, so no two are alike until the table runs out.
    ''' </summary>
    Public Sub SetSeriesColorAuto(Optional bAllSeries As Boolean = True)
        Dim ArrayNewColors() As System.Drawing.Color = {Color.Blue, Color.Red, Color.Green, Color.Magenta, Color.Brown, Color.OrangeRed, Color.NavajoWhite, Color.Aqua, Color.Beige, Color.Azure, Color.Aquamarine, Color.YellowGreen, Color.Turquoise, Color.LightBlue, Color.Khaki, Color.LightSalmon, Color.Cyan, Color.DarkBlue, Color.Olive, Color.SeaGreen, Color.Orange, Color.Yellow}
        Dim I As Integer = 0
        Dim X As Integer = 0
        X = 0
        For Ciclo As Integer = 0 To Me.xChartSeries.Count - 1
            If (Me.xChartSeries(Ciclo).SerieColor = KnownColor.Black Or bAllSeries) Then
                ' Advances past White, Black and Transparent entries. When only Black series are
                ' recoloured, it also skips colours some series already has. The loop stops at the
                ' end of the table.
                While (X < ArrayNewColors.Length AndAlso (ArrayNewColors(X) = Color.White Or ArrayNewColors(X) = Color.Black Or ArrayNewColors(X) = Color.Transparent Or (IsExistsColor(ArrayNewColors(X).ToKnownColor()) And bAllSeries = False)))
                    X += 1
                End While
                ' Once X has passed the table, X Mod Length wraps it back to the start; with 22
                ' colours, X = 23 gives index 1, Red.
                Me.xChartSeries(Ciclo).SerieColor = ArrayNewColors(X Mod ArrayNewColors.Length).ToKnownColor()
                X += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Linear scan over current colours, so colours assigned earlier in the same SetSeriesColorAuto
    ''' pass are already seen as used.
    ''' </summary>
    Private Function IsExistsColor(ByVal NewColor As KnownColor) As Boolean
        For Ciclo As Integer = 0 To Me.xChartSeries.Count - 1
            If Me.xChartSeries(Ciclo).SerieColor = NewColor Then Return True
        Next
        Return False
    End Function
    Public Function GetEnumerator() As IEnumerator
        Return Me.xChartSeries.GetEnumerator()
    End Function
    ''' <summary>
    ''' Number of categories, which is the length of the longest series; with no series it is 0.
    ''' </summary>
    Public Function GetMaxPoints() As Integer
        Dim Ciclo As Integer = 0
        Dim Max As Integer = 0
        For Ciclo = 0 To (Me.xChartSeries.Count - 1)
            If Me.xChartSeries(Ciclo).Count > Max Then Max = Me.xChartSeries(Ciclo).Count
        Next
        Return Max
    End Function
    ''' <summary>
    ''' Label for category Index: the first non-blank trimmed caption at that position, checking
    ''' series in list order and skipping series too short to have it. Returns String.Empty if no
    ''' series has one.
    ''' </summary>
    Public Function GetPointName(ByVal Index As Integer) As String
        Dim Ciclo As Integer = 0
        For Ciclo = 0 To (Me.xChartSeries.Count - 1)
            If Me.xChartSeries(Ciclo).Count > Index Then
                If Not Me.xChartSeries(Ciclo).ItemPoint(Index).Caption.Trim() = String.Empty Then Return Me.xChartSeries(Ciclo).ItemPoint(Index).Caption.Trim()
            End If
        Next
        Return String.Empty
    End Function

    ''' <summary>
    ''' Sorted distinct PercentStart values over all points, rounded to two decimals, with 0 and 100
    ''' appended when no point starts exactly there. It reads values set by ComputeSweepAngles, so
    ''' before that call the result is just 0 and 100. For example, values 1 and 3 at one index
    ''' start at 0 and 25, which gives 0, 25, 100.
    ''' </summary>
    Public Function GetAllDistinctPercentValues() As List(Of Double)
        Dim ValuesDistincts As New List(Of Double)
        Dim Ciclo1 As Integer = 0
        Dim Ciclo2 As Integer = 0
        Dim Ciclo3 As Integer = 0
        Dim ValorRow As Boolean
        Dim Val_0_Ok As Boolean = False, Val_100_Ok As Boolean = False
        For Ciclo1 = 0 To (Me.xChartSeries.Count - 1)
            For Ciclo2 = 0 To (Me.xChartSeries(Ciclo1).Count - 1)
                ValorRow = False
                For Ciclo3 = 0 To (ValuesDistincts.Count - 1)
                    If Me.xDrawAbsNegativeNumbers Then
                        If (Math.Abs(ValuesDistincts(Ciclo3)) = Math.Round(CDbl(Math.Abs(Me.xChartSeries(Ciclo1).ItemPoint(Ciclo2).PercentStart())), 2)) Then ValorRow = True
                    Else
                        If (ValuesDistincts(Ciclo3) = Math.Round(CDbl(Me.xChartSeries(Ciclo1).ItemPoint(Ciclo2).PercentStart()), 2)) Then ValorRow = True
                    End If
                Next
                ' The 0 and 100 checks use the unrounded value, while duplicates are compared
                ' after rounding to two decimals.
                If Me.xChartSeries(Ciclo1).ItemPoint(Ciclo2).PercentStart() = 0 Then
                    Val_0_Ok = True
                ElseIf Me.xChartSeries(Ciclo1).ItemPoint(Ciclo2).PercentStart() = 100 Then
                    Val_100_Ok = True
                End If
                If (Not ValorRow) Then
                    If Me.xDrawAbsNegativeNumbers Then
                        ValuesDistincts.Add(Math.Round(CDbl(Math.Abs(Me.xChartSeries(Ciclo1).ItemPoint(Ciclo2).PercentStart())), 2))
                    Else
                        ValuesDistincts.Add(Math.Round(CDbl((Me.xChartSeries(Ciclo1).ItemPoint(Ciclo2).PercentStart())), 2))
                    End If
                End If
            Next
        Next
        If Not Val_0_Ok Then ValuesDistincts.Add(0)
        If Not Val_100_Ok Then ValuesDistincts.Add(100)
        ValuesDistincts.Sort()
        Return ValuesDistincts
    End Function

    ''' <summary>
    ''' Sorted distinct point values, or their magnitudes when DrawAbsNegativeNumbers is set, with 0
    ''' added when no point equals 0. Duplicates are found by exact Double equality. For example,
    ''' values 5, -2, 5 give -2, 0, 5, or 0, 2, 5 with the flag.
    ''' </summary>
    Public Function GetAllDistinctValues() As List(Of Double)
        Dim ValuesDistincts As New List(Of Double)
        Dim Ciclo1 As Integer = 0
        Dim Ciclo2 As Integer = 0
        Dim Ciclo3 As Integer = 0
        Dim ValorRow As Boolean
        Dim Val_0_Ok As Boolean = False
        For Ciclo1 = 0 To (Me.xChartSeries.Count - 1)
            For Ciclo2 = 0 To (Me.xChartSeries(Ciclo1).Count - 1)
                ValorRow = False
                For Ciclo3 = 0 To (ValuesDistincts.Count - 1)
                    If Me.xDrawAbsNegativeNumbers Then
                        If (Math.Abs(ValuesDistincts(Ciclo3)) = Math.Abs(Me.xChartSeries(Ciclo1).ItemPoint(Ciclo2).Value)) Then ValorRow = True
                    Else
                        If (ValuesDistincts(Ciclo3) = Me.xChartSeries(Ciclo1).ItemPoint(Ciclo2).Value) Then ValorRow = True
                    End If
                Next
                If Me.xChartSeries(Ciclo1).ItemPoint(Ciclo2).Value = 0 Then
                    Val_0_Ok = True
                End If
                If (Not ValorRow) Then
                    If Me.xDrawAbsNegativeNumbers Then
                        ValuesDistincts.Add(Math.Abs(CDbl(Me.xChartSeries(Ciclo1).ItemPoint(Ciclo2).Value)))
                    Else
                        ValuesDistincts.Add(CDbl(Me.xChartSeries(Ciclo1).ItemPoint(Ciclo2).Value))
                    End If
                End If
            Next
        Next
        If Not Val_0_Ok Then ValuesDistincts.Add(0)
        ValuesDistincts.Sort()
        Return ValuesDistincts
    End Function

    ''' <summary>
    ''' Largest raw value over all points, starting from the sentinel -1E+18; with no points the
    ''' result is 0. The flag is applied only after the search, so values -5 and -2 give -2, which
    ''' is returned as 2.
    ''' </summary>
    Public Function GetMaxValueY() As Double
        Dim Ciclo1 As Integer = 0
        Dim Ciclo2 As Integer = 0
        Dim Max As Double = -1.0E+18
        For Ciclo1 = 0 To (Me.xChartSeries.Count - 1)
            For Ciclo2 = 0 To (Me.xChartSeries(Ciclo1).Count - 1)
                If Max < Me.xChartSeries(Ciclo1).ItemPoint(Ciclo2).Value Then Max = Me.xChartSeries(Ciclo1).ItemPoint(Ciclo2).Value
            Next
        Next
        If Max = -1.0E+18 Then
            Return 0
        Else
            If Me.xDrawAbsNegativeNumbers Then
                Return Math.Abs(Max)
            Else
                Return Max
            End If
        End If
    End Function
    ''' <summary>
    ''' Mirror of GetMaxValueY with a +1E+18 sentinel. For example, values 3 and 7 give 3, and
    ''' values -5 and -2 with the flag give 5.
    ''' </summary>
    Public Function GetMinValueY() As Double
        Dim Ciclo1 As Integer = 0
        Dim Ciclo2 As Integer = 0
        Dim Min As Double = 1.0E+18
        For Ciclo1 = 0 To (Me.xChartSeries.Count - 1)
            For Ciclo2 = 0 To (Me.xChartSeries(Ciclo1).Count - 1)
                If Min > Me.xChartSeries(Ciclo1).ItemPoint(Ciclo2).Value Then Min = Me.xChartSeries(Ciclo1).ItemPoint(Ciclo2).Value
            Next
        Next
        If Min = 1.0E+18 Then
            Return 0
        Else
            If Me.xDrawAbsNegativeNumbers Then
                Return Math.Abs(Min)
            Else
                Return Min
            End If
        End If
    End Function
    ''' <summary>
    ''' Text of the value whose ToString is longest, keeping the first on ties; with no points it is
    ''' String.Empty. With the flag, that text goes through Numeros.ValEx and Math.Abs and is turned
    ''' back into a string.
    ''' </summary>
    Public Function GetMoreLengthValue() As String
        Dim ValuePosition As String = String.Empty
        Dim IndexSerie As Integer = 0
        Dim IndexPoint As Integer = 0
        For IndexSerie = 0 To Me.xChartSeries.Count - 1
            For IndexPoint = 0 To Me.xChartSeries(IndexSerie).Count - 1
                If Me.xChartSeries(IndexSerie).ItemPoint(IndexPoint).Value.ToString().Length > ValuePosition.Length Then
                    ValuePosition = Me.xChartSeries(IndexSerie).ItemPoint(IndexPoint).Value.ToString()
                End If
            Next
        Next
        If Me.xDrawAbsNegativeNumbers Then
            Return Math.Abs(Numeros.ValEx(ValuePosition, Numeros.TiposNumerosValEx.ValExNumero)).ToString()
        Else
            Return CStr(ValuePosition)
        End If
    End Function
    ''' <summary>
    ''' Longest point caption across all series, keeping the first on ties; with no points it is
    ''' String.Empty.
    ''' </summary>
    Public Function GetMoreLengthCaptionPoint() As String
        Dim ValuePosition As String = String.Empty
        Dim IndexSerie As Integer = 0
        Dim IndexPoint As Integer = 0
        For IndexSerie = 0 To Me.xChartSeries.Count - 1
            For IndexPoint = 0 To Me.xChartSeries(IndexSerie).Count - 1
                If Me.xChartSeries(IndexSerie).ItemPoint(IndexPoint).Caption.ToString().Length > ValuePosition.Length Then
                    ValuePosition = Me.xChartSeries(IndexSerie).ItemPoint(IndexPoint).Caption.ToString()
                End If
            Next
        Next
        Return CStr(ValuePosition)
    End Function
    Public Property DrawAbsNegativeNumbers() As Boolean
        Get
            DrawAbsNegativeNumbers = Me.xDrawAbsNegativeNumbers
        End Get
        Set(ByVal NewValue As Boolean)
            ' The scanning methods read the flag on each call and cache nothing, so the event
            ' fires after the new value is already in effect.
            Me.xDrawAbsNegativeNumbers = NewValue
            RaiseEvent DrawAbsNegativeNumbersChangeEvent()
        End Set
    End Property

    ''' <summary>
    ''' For each category index, splits the absolute total at that index among the series in list
    ''' order, skipping series too short for the index. For example, values 1 and 3 give a total of
    ''' 4. The first point gets 25%, starts at 0%, and sweeps 90° from 0°; the second gets 75%,
    ''' starts at 25%, and sweeps 270° from 90°. A zero total gives every point 0% and 0°.
    ''' </summary>
    Friend Sub ComputeSweepAngles()

        Dim Ciclo1 As Integer = 0
        Dim Ciclo2 As Integer = 0
        Dim SumPercent As Single = 0
        Dim SumPercent2 As Single = 0
        Dim SumValue As Double = 0.0#
        Dim SumValue2 As Double = 0.0#
        'CALCULO NORMAL
        Dim PercentNumber_INT As Single = 0.0!
        For Ciclo1 = 0 To (Me.GetMaxPoints() - 1)
            SumValue = Me.GetTotalValueSeriesFromPoint(Ciclo1)
            ' The running sums restart for each category, so each index forms its own 0–360°
            ' circle.
            SumPercent = 0 : SumPercent2 = 0
            For Ciclo2 = 0 To (Me.xChartSeries.Count - 1)
                SumValue2 = 0 : PercentNumber_INT = 0
                If Me.xChartSeries(Ciclo2).Count > Ciclo1 Then
                    SumValue2 = Me.xChartSeries(Ciclo2).ItemPoint(Ciclo1).Value
                    If SumValue = 0 Then
                        Me.xChartSeries(Ciclo2).ItemPoint(Ciclo1).PercentOfTotal(0)
                    Else
                        Me.xChartSeries(Ciclo2).ItemPoint(Ciclo1).PercentOfTotal(CSng(System.Math.Round((Math.Abs(SumValue2) * 100) / Math.Abs(SumValue), 2)))
                    End If
                    ' Recorded before this point's share is added, so it holds the sum of the
                    ' earlier series only.
                    Me.xChartSeries(Ciclo2).ItemPoint(Ciclo1).PercentStart(CSng(Math.Round(CDbl(SumPercent2), 2)))
                    ' The angle comes from the already rounded percent, so the angles of one
                    ' category can add up to slightly more or less than 360.
                    PercentNumber_INT = Me.xChartSeries(Ciclo2).ItemPoint(Ciclo1).PercentOfTotal() * 360 / 100
                    Me.xChartSeries(Ciclo2).ItemPoint(Ciclo1).SweepStartAngle(SumPercent)
                    Me.xChartSeries(Ciclo2).ItemPoint(Ciclo1).SweepAngle(PercentNumber_INT)
                    SumPercent += PercentNumber_INT
                    SumPercent2 += Me.xChartSeries(Ciclo2).ItemPoint(Ciclo1).PercentOfTotal()

                End If
            Next
        Next

    End Sub
    ''' <summary>
    ''' Sum of the absolute values of every series' point at XPoint, skipping series that are too
    ''' short; values 2 and -3 give 5. A negative XPoint or an empty collection gives 0.
    ''' </summary>
    Public Function GetTotalValueSeriesFromPoint(ByVal XPoint As Integer) As Double
        Dim TotalSerieFromPoint As Double = 0
        If (XPoint < 0 Or Me.xChartSeries.Count <= 0) Then Return 0
        For Ciclo As Integer = 0 To (Me.xChartSeries.Count - 1)
            If Me.xChartSeries(Ciclo).Count > XPoint Then
                TotalSerieFromPoint += Math.Abs(Me.xChartSeries(Ciclo).ItemPoint(XPoint).Value)
            End If
        Next
        Return TotalSerieFromPoint
    End Function

End Class
End Namespace
