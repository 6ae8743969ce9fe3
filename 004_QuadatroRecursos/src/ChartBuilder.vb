''' <summary>
''' The chart window the report screens fill and show (My.Forms.ChartBuilder: QueryForm23,
''' ReportFilterForm4, ReportFilterForm7). No file of the program holds it; written from its callers
''' with the members they call, on 001's chart control: a chart is begun with its type, title and
''' a text under it (BeginChart, also SetupChart), then one series per call (AddSeries) from the
''' (caption, value) pairs the screen has read, in the colour the screen picked; ShowDialog shows it.
''' </summary>
Public Class ChartBuilder
    Inherits System.Windows.Forms.Form

    Private WithEvents ChartView As NORRARA.Visual.WinForms.Chart.Chart

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.ChartView = New NORRARA.Visual.WinForms.Chart.Chart()
        Me.SuspendLayout()
        Me.ChartView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartView.Name = "ChartView"
        Me.ClientSize = New System.Drawing.Size(800, 500)
        Me.Controls.Add(Me.ChartView)
        Me.Name = "ChartBuilder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>Empties the chart; the screens call it (with True) before they build a new one.</summary>
    Public Sub Initialize(Optional ByVal force As Boolean = False)
        Me.ChartView.Series.Clear()
        Me.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Begins a chart: its type, title and the text shown with it (the period and totals the screen
    ''' wrote). The flag every caller passes True lets the user switch the chart type (guess: no
    ''' caller shows what it decides).
    ''' </summary>
    Public Sub BeginChart(ByVal chartType As NORRARA.Visual.Chart.enChartType, ByVal title As String, ByVal allowTypeChange As Boolean, ByVal notes As String)
        Me.ChartView.Series.Clear()
        Me.ChartView.ChartType = CType(chartType, NORRARA.Visual.WinForms.Chart.enChartType)
        Me.ChartView.AllowUserChangeChartType = allowTypeChange
        Me.ChartView.Series.ChartTitle = title
        Me.ChartView.Series.ChartObs = notes
        Me.Text = title
    End Sub

    Public Sub SetupChart(ByVal chartType As NORRARA.Visual.Chart.enChartType, ByVal title As String, ByVal allowTypeChange As Boolean, ByVal notes As String)
        BeginChart(chartType, title, allowTypeChange, notes)
    End Sub

    ''' <summary>
    ''' Adds a series: its points are the (caption, value) pairs, in order. The last argument (2 in
    ''' every call) is the number of decimals of the values; the chart draws the values as given.
    ''' </summary>
    Public Sub AddSeries(ByVal points As List(Of KeyValuePair(Of String, Double)), ByVal color As System.Drawing.KnownColor, ByVal caption As String, ByVal decimals As Integer)
        Dim list As New List(Of NORRARA.Visual.Chart.ChartPoint)
        If points IsNot Nothing Then
            For Each p As KeyValuePair(Of String, Double) In points
                list.Add(New NORRARA.Visual.Chart.ChartPoint() With {.Caption = p.Key, .Value = p.Value})
            Next
        End If
        Me.ChartView.Series.Add("S" & CStr(Me.ChartView.Series.Count), caption, String.Empty, color, list)
        Me.ChartView.DoDrawChart()
    End Sub

End Class
