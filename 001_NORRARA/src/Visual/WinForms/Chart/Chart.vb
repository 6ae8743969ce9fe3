Namespace Visual.WinForms.Chart

    ''' <summary>
    ''' Tipos de gráfico do Chart; os valores são os de Visual.Chart.enChartType.
    ''' </summary>
    Public Enum enChartType As Short
        ChartLines = NORRARA.Visual.Chart.enChartType.ChartLines
        ChartBars = NORRARA.Visual.Chart.enChartType.ChartBars
        ChartPie = NORRARA.Visual.Chart.enChartType.ChartPie
        ChartBarsHorizontal = NORRARA.Visual.Chart.enChartType.ChartBarsHorizontal
        ChartCombinedBars = NORRARA.Visual.Chart.enChartType.ChartCombinedBars
        ChartCombinedBarsHorizontal = NORRARA.Visual.Chart.enChartType.ChartCombinedBarsHorizontal
        Linhas = ChartLines
        Colunas = ChartBars
        Pizza = ChartPie
        Barras = ChartBarsHorizontal
        ColunasEmpilhadas = ChartCombinedBars
        BarrasEmpilhadas = ChartCombinedBarsHorizontal
    End Enum

    ''' <summary>
    ''' A série de pontos de Visual.Chart.
    ''' </summary>
    Public Class ChartSerie
        Inherits NORRARA.Visual.Chart.ChartSerie
    End Class

    ''' <summary>
    ''' O ponto de Visual.Chart.
    ''' </summary>
    Public Class ChartPoint
        Inherits NORRARA.Visual.Chart.ChartPoint
    End Class

    ''' <summary>
    ''' Gráfico de linhas, colunas, barras, pizza ou colunas/barras empilhadas das séries em Series.
    ''' O quadro, o título, as notas e a legenda vêm do ChartBase; aqui se desenham os dados.
    ''' </summary>
    <System.Security.SecuritySafeCritical()> _
    Public Class Chart
        Inherits ChartBase

        ' Itens do menu de contexto para escolher o tipo: índices positivos (os do ChartBase são negativos).
        Private Const MF_MENU_TIPO As Integer = 100

        Private pChartType As enChartType = enChartType.ChartBars
        Private pAllowUserChangeChartType As Boolean = False
        Private pMenuTiposCriado As Boolean = False

        Private Shared ReadOnly Paleta() As Color = {Color.Blue, Color.Red, Color.Green, Color.Magenta, Color.Brown, Color.OrangeRed, Color.Aqua, Color.YellowGreen, Color.Turquoise, Color.LightBlue, Color.Khaki, Color.LightSalmon, Color.Cyan, Color.DarkBlue, Color.Olive, Color.SeaGreen, Color.Orange, Color.Yellow}

        Public Property ChartType() As enChartType
            Get
                Return pChartType
            End Get
            Set(ByVal value As enChartType)
                pChartType = value
                MarcaMenuTipos()
                Me.DoPaint()
            End Set
        End Property

        ''' <summary>
        ''' True põe no menu de contexto a escolha do tipo de gráfico.
        ''' </summary>
        Public Property AllowUserChangeChartType() As Boolean
            Get
                Return pAllowUserChangeChartType
            End Get
            Set(ByVal value As Boolean)
                pAllowUserChangeChartType = value
                If value AndAlso Not pMenuTiposCriado AndAlso Me.ContextMenuStrip IsNot Nothing Then
                    Me.Append_Separator(MF_MENU_TIPO)
                    Me.Append_Menu(MF_MENU_TIPO + 1 + enChartType.ChartLines, "Linhas")
                    Me.Append_Menu(MF_MENU_TIPO + 1 + enChartType.ChartBars, "Colunas")
                    Me.Append_Menu(MF_MENU_TIPO + 1 + enChartType.ChartBarsHorizontal, "Barras")
                    Me.Append_Menu(MF_MENU_TIPO + 1 + enChartType.ChartCombinedBars, "Colunas empilhadas")
                    Me.Append_Menu(MF_MENU_TIPO + 1 + enChartType.ChartCombinedBarsHorizontal, "Barras empilhadas")
                    Me.Append_Menu(MF_MENU_TIPO + 1 + enChartType.ChartPie, "Pizza")
                    AddHandler Me.ContextMenuStrip.ItemClicked, AddressOf MenuTipo_ItemClicked
                    pMenuTiposCriado = True
                    MarcaMenuTipos()
                End If
                If pMenuTiposCriado Then
                    Me.Menu_Visible(MF_MENU_TIPO, value)
                    For Each t As enChartType In New enChartType() {enChartType.ChartLines, enChartType.ChartBars, enChartType.ChartBarsHorizontal, enChartType.ChartCombinedBars, enChartType.ChartCombinedBarsHorizontal, enChartType.ChartPie}
                        Me.Menu_Visible(MF_MENU_TIPO + 1 + t, value)
                    Next
                End If
            End Set
        End Property

        ''' <summary>
        ''' Redesenha o gráfico.
        ''' </summary>
        Public Sub DoDrawChart()
            Me.DoPaint()
        End Sub

        Private Sub MarcaMenuTipos()
            If Not pMenuTiposCriado Then Exit Sub
            For Each t As enChartType In New enChartType() {enChartType.ChartLines, enChartType.ChartBars, enChartType.ChartBarsHorizontal, enChartType.ChartCombinedBars, enChartType.ChartCombinedBarsHorizontal, enChartType.ChartPie}
                Me.Menu_Check(MF_MENU_TIPO + 1 + t, t = pChartType)
            Next
        End Sub

        Private Sub MenuTipo_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs)
            Dim i As Integer = Numeros.ValInt(e.ClickedItem.Name) - MF_MENU_TIPO - 1
            If i >= 0 AndAlso [Enum].IsDefined(GetType(enChartType), CShort(i)) Then Me.ChartType = CType(i, enChartType)
        End Sub

        Private Function CorSerie(ByVal Indice As Integer) As Color
            Dim c As KnownColor = Me.Series(Indice).SerieColor
            If c = 0 OrElse c = KnownColor.Black Then Return Paleta(Indice Mod Paleta.Length)
            Return Color.FromKnownColor(c)
        End Function

        Private Function ValorPonto(ByVal Serie As Integer, ByVal Ponto As Integer) As Double
            If Ponto >= Me.Series(Serie).Count Then Return 0
            Dim v As Double = Me.Series(Serie)(Ponto).Value
            Return If(Me.Series.DrawAbsNegativeNumbers, Math.Abs(v), v)
        End Function

        Private Sub Chart_DrawChart(ByRef g As Graphics, ByVal Area As Rectangle, ByVal ZoomForDraw As Integer) Handles Me.DrawChart
            Dim nSeries As Integer = Me.Series.Count
            Dim nPontos As Integer = Me.Series.GetMaxPoints()
            If nSeries <= 0 OrElse nPontos <= 0 OrElse Area.Width <= 0 OrElse Area.Height <= 0 Then Exit Sub
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

            If pChartType = enChartType.ChartPie Then
                DesenhaPizza(g, Area)
                Exit Sub
            End If

            Dim empilhado As Boolean = (pChartType = enChartType.ChartCombinedBars OrElse pChartType = enChartType.ChartCombinedBarsHorizontal)
            Dim horizontal As Boolean = (pChartType = enChartType.ChartBarsHorizontal OrElse pChartType = enChartType.ChartCombinedBarsHorizontal)

            ' Escala: de Min (no máximo 0) a Max (no mínimo 0); empilhado soma as séries por ponto.
            Dim vMax As Double = 0, vMin As Double = 0
            For p As Integer = 0 To nPontos - 1
                Dim somaPos As Double = 0, somaNeg As Double = 0
                For s As Integer = 0 To nSeries - 1
                    Dim v As Double = ValorPonto(s, p)
                    If empilhado Then
                        If v >= 0 Then somaPos += v Else somaNeg += v
                    Else
                        vMax = Math.Max(vMax, v) : vMin = Math.Min(vMin, v)
                    End If
                Next
                If empilhado Then vMax = Math.Max(vMax, somaPos) : vMin = Math.Min(vMin, somaNeg)
            Next
            If vMax = vMin Then vMax = vMin + 1

            Dim comprimento As Single = If(horizontal, Area.Width, Area.Height)
            Dim largura As Single = If(horizontal, Area.Height, Area.Width)
            Dim escala As Single = CSng(comprimento / (vMax - vMin))
            ' Posição (pixels a partir da base do eixo de valores) de um valor.
            Dim posicao = Function(v As Double) CSng((v - vMin) * escala)
            Dim zero As Single = posicao(0)
            Dim grupo As Single = largura / nPontos

            Using eixo As New Pen(Color.Gray)
                If horizontal Then
                    g.DrawLine(eixo, Area.Left + zero, Area.Top, Area.Left + zero, Area.Bottom)
                Else
                    g.DrawLine(eixo, Area.Left, Area.Bottom - zero, Area.Right, Area.Bottom - zero)
                End If
            End Using

            If pChartType = enChartType.ChartLines Then
                For s As Integer = 0 To nSeries - 1
                    Dim pts As New List(Of PointF)
                    For p As Integer = 0 To Me.Series(s).Count - 1
                        pts.Add(New PointF(Area.Left + grupo * (p + 0.5F), Area.Bottom - posicao(ValorPonto(s, p))))
                    Next
                    Using caneta As New Pen(CorSerie(s), 2), pincel As New SolidBrush(CorSerie(s))
                        If pts.Count > 1 Then g.DrawLines(caneta, pts.ToArray)
                        For Each pt As PointF In pts
                            g.FillEllipse(pincel, pt.X - 3, pt.Y - 3, 6, 6)
                        Next
                    End Using
                Next
                Exit Sub
            End If

            Dim larguraBarra As Single = grupo * 0.8F / If(empilhado, 1, nSeries)
            For p As Integer = 0 To nPontos - 1
                Dim basePos As Single = zero, baseNeg As Single = zero
                For s As Integer = 0 To nSeries - 1
                    Dim v As Double = ValorPonto(s, p)
                    Dim ini As Single, fim As Single
                    If empilhado Then
                        Dim tam As Single = CSng(Math.Abs(v) * escala)
                        If v >= 0 Then
                            ini = basePos : fim = basePos + tam : basePos = fim
                        Else
                            fim = baseNeg : ini = baseNeg - tam : baseNeg = ini
                        End If
                    Else
                        ini = Math.Min(zero, posicao(v)) : fim = Math.Max(zero, posicao(v))
                    End If
                    Dim desloc As Single = grupo * p + grupo * 0.1F + If(empilhado, 0, s * larguraBarra)
                    Dim r As RectangleF
                    If horizontal Then
                        r = New RectangleF(Area.Left + ini, Area.Top + desloc, fim - ini, larguraBarra)
                    Else
                        r = New RectangleF(Area.Left + desloc, Area.Bottom - fim, larguraBarra, fim - ini)
                    End If
                    If r.Width > 0 AndAlso r.Height > 0 Then
                        Using pincel As New SolidBrush(CorSerie(s)), borda As New Pen(Color.DimGray)
                            g.FillRectangle(pincel, r)
                            g.DrawRectangle(borda, r.X, r.Y, r.Width, r.Height)
                        End Using
                    End If
                Next
            Next
        End Sub

        ''' <summary>
        ''' Pizza dos pontos da primeira série, uma fatia por ponto (valores absolutos).
        ''' </summary>
        Private Sub DesenhaPizza(ByVal g As Graphics, ByVal Area As Rectangle)
            Dim total As Double = 0
            For p As Integer = 0 To Me.Series(0).Count - 1
                total += Math.Abs(Me.Series(0)(p).Value)
            Next
            If total <= 0 Then Exit Sub
            Dim lado As Integer = Math.Min(Area.Width, Area.Height) - 4
            If lado <= 0 Then Exit Sub
            Dim r As New Rectangle(Area.Left + (Area.Width - lado) \ 2, Area.Top + (Area.Height - lado) \ 2, lado, lado)
            Dim inicio As Single = -90
            For p As Integer = 0 To Me.Series(0).Count - 1
                Dim varredura As Single = CSng(Math.Abs(Me.Series(0)(p).Value) * 360 / total)
                Using pincel As New SolidBrush(Paleta(p Mod Paleta.Length)), borda As New Pen(Color.White)
                    g.FillPie(pincel, r, inicio, varredura)
                    g.DrawPie(borda, r, inicio, varredura)
                End Using
                inicio += varredura
            Next
        End Sub

    End Class

End Namespace
