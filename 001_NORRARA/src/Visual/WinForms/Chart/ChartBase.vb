' A WinForms chart control base that draws the title, a note, the legend and a dotted plot frame
' itself, and leaves the chart body to subclasses through the protected DrawChart event. On paint,
' DoDrawChart lays out these parts and computes the plot area m_Rectangle. It then sizes a
' scrolling panel and the drawing surface inside it. Refreshing that surface raises DrawChart with
' the surface's size and the zoom factor. Zooming enlarges the surface past the panel so it
' scrolls; drags, the menu, double-clicks and resizes change the zoom. A context menu built in the
' constructor stores negative indexes as item names, and its click handler dispatches on them for
' option toggles, copying, printing and saving.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Namespace Visual.WinForms.Chart
    <System.Drawing.ToolboxBitmap(GetType(System.Diagnostics.PerformanceCounter)), System.Security.SecuritySafeCritical()> Partial Public MustInherit Class ChartBase

        ''' <summary>
        ''' Menu index of the item that toggles Series.DrawAbsNegativeNumbers. Like every menu index
        ''' here it is negative and stored as the item's Name, which is how key lookups and the
        ''' click handler find it.
        ''' </summary>
        Protected Const MF_MENU_ABSNEGATIVOS As Integer = (-19)

        ''' <summary>
        ''' Plot area inside the dotted frame, recomputed by every DoDrawChart call. It gives the
        ''' bounds of pnlContainer on screen, the base size that DoZoom scales, and the rectangle
        ''' passed to DrawChart when exporting or printing.
        ''' </summary>
        Private m_Rectangle As System.Drawing.Rectangle = New System.Drawing.Rectangle
        ''' <summary>
        ''' m_Rectangle scaled by m_Zoom. While m_ZoomON is set, picGrafico takes this size, so the
        ''' panel scrolls over the enlarged drawing.
        ''' </summary>
        Private m_RectZoom As System.Drawing.Rectangle
        Private m_ZoomON As Boolean
        ''' <summary>
        ''' Set once a left-button drag has moved the cursor on both axes. MouseUp zooms only while
        ''' this is set and the cursor is still the hand.
        ''' </summary>
        Private m_bCursor As Boolean = False
        ''' <summary>
        ''' m_ScrollX and m_ScrollY hold the point where the left button went down on picGrafico;
        ''' MouseMove compares against it.
        ''' </summary>
        Private m_ScrollX As Integer
        Private m_ScrollY As Integer
        ''' <summary>
        ''' Zoom factor: 0 (initial and after ResetZoom) and 1 mean no zoom, while 2 and up come
        ''' from menu or drag steps. Zoom reports it multiplied by 100.
        ''' </summary>
        Private m_Zoom As Double = 0

        ''' <summary>
        ''' Raised to draw the chart body. From picGrafico's paint it carries that control's client
        ''' rectangle and the zoom factor; from GetImage and printing it carries m_Rectangle and a
        ''' factor of 1. ZoomForDraw is an Integer, so the Double factor is converted when the event
        ''' is raised.
        ''' </summary>
        Protected Event DrawChart(ByRef e As System.Drawing.Graphics, ClientRect As System.Drawing.Rectangle, ZoomForDraw As Integer)

        ''' <summary>
        ''' Font family for the title, note and legend text created in DoDrawChart.
        ''' </summary>
        Protected sFontePadrao As String = "Verdana"
        ''' <summary>
        ''' When True, the ChartObs note is drawn at the bottom of the area instead of under the
        ''' title.
        ''' </summary>
        Private DrawObsDownVar As Boolean = False
        Private m_DrawLegend As Boolean = True
        Private m_DrawLegendLeft As Boolean = False
        Private m_DrawLegendBorder As Boolean = False
        Private m_DrawLegendTextColorPoints As Boolean = True
        Private m_DrawAlternateBackColor As Boolean = True
        Private m_DrawInSimpleMode As Boolean = False
        Private m_DrawInGradientMode As Boolean = True
        Private m_DrawLegendCircles As Boolean = False
        ''' <summary>
        ''' Declared WithEvents so AbsNumbers_Changed can follow the series' event for
        ''' negative-number drawing.
        ''' </summary>
        Private WithEvents m_ChartSeries As NORRARA.Visual.Chart.ChartSeries
        Private m_AllowZoom As Boolean = True

        Private _AllowContextMenu As Boolean = True

        Private _AlternateColor1 As System.Drawing.KnownColor = System.Drawing.KnownColor.LightSteelBlue
        Private _AlternateColor2 As System.Drawing.KnownColor = System.Drawing.KnownColor.LightSlateGray
        Public Sub New()
            MyBase.New()

            ' Owner drawing with double buffering, since DoPaint and the Paint handler clear and
            ' redraw the whole client area each time.
            MyBase.SetStyle(ControlStyles.AllPaintingInWmPaint Or _
                            ControlStyles.OptimizedDoubleBuffer Or _
                            ControlStyles.UserPaint, True)
            MyBase.DoubleBuffered = True


            ' The strip is assigned to MyBase.ContextMenuStrip before any item is added.
            ' Append_Separator adds through MyBase.ContextMenuStrip and Append_Menu through
            ' vContextMenuStrip, so both must refer to the same strip.
            vContextMenuStrip = New System.Windows.Forms.ContextMenuStrip
            MyBase.ContextMenuStrip = vContextMenuStrip
            MyBase.ContextMenuStrip.RenderMode = ToolStripRenderMode.Professional
            MyBase.ContextMenuStrip.ShowCheckMargin = True
            MyBase.ContextMenuStrip.ShowImageMargin = False
            MyBase.ContextMenuStrip.ShowItemToolTips = True

            ' Clears any items, then builds the menu in display order. Each Menu_Check right after
            ' an Append_Menu copies the matching field's default into the check mark; item -1 is
            ' added disabled.
            _MontaContexto()
            Append_Menu(-1, "Dialogo_Zoom", False)
            Append_Separator()

            Append_Menu(-18, "Dialogo_Milhar", True, "Dialogo_Milhar_Ajuda")
            Menu_Check(-18, m_DrawInSimpleMode)

            Append_Menu(-15, "Dialogo_marcadores", True, "Dialogo_marcadores_Ajuda")
            Menu_Check(-15, m_DrawLegendCircles)

            Append_Menu(-16, "Dialogo_Mesclar", True, "Dialogo_Mesclar_Ajuda")
            Menu_Check(-16, m_DrawInGradientMode)

            Append_Menu(-17, "Dialogo_Cor_Alternar", True, "Dialogo_Cor_Alternar_Ajuda")
            Menu_Check(-17, m_DrawAlternateBackColor)

            Append_Menu(MF_MENU_ABSNEGATIVOS, "Dialogo_Absolutos", True, "Dialogo_Absolutos_Ajuda")
            Menu_Check(MF_MENU_ABSNEGATIVOS, False)

            Append_Separator()
            Append_Menu(-2, "Dialogo_Copiar_Imagem", True, "Dialogo_Copiar_Imagem_Ajuda")
            Append_Menu(-3, "Dialogo_Copiar_Dados", True, "Dialogo_Copiar_Dados_Ajuda")
            Append_Separator()
            Append_Menu(-6, "Dialogo_Imprimir", True)
            Append_Menu(-5, "Dialogo_Salvar", True, "Dialogo_Salvar_Ajuda")
            ' This separator gets its own index -7 so AllowZoom can hide it together with the zoom
            ' items -8 to -12.
            Append_Separator(-7)
            Append_Menu(-8, "Dialogo_Original", True, "Dialogo_Original_Ajuda")
            Append_Menu(-9, "Dialogo_Zoom_2X", True)
            Append_Menu(-10, "Dialogo_Zoom_3X", True)
            Append_Menu(-11, "Dialogo_Zoom_4X", True)
            Append_Menu(-12, "Dialogo_Zoom_5X", True)

            ' pnlContainer is the scrolling viewport and picGrafico the surface inside it;
            ' DoDrawChart later sets their bounds and sizes from m_Rectangle and m_RectZoom.
            m_ChartSeries = New NORRARA.Visual.Chart.ChartSeries()
            pnlContainer = New System.Windows.Forms.UserControl()

            MyBase.Controls.Add(pnlContainer)

            picGrafico = New System.Windows.Forms.Control()

            pnlContainer.Controls.Add(picGrafico)
            pnlContainer.ScrollControlIntoView(picGrafico)
            pnlContainer.ContextMenuStrip = Nothing
            pnlContainer.ContextMenu = Nothing
            ' AutoScroll starts off; DoDrawChart switches it back on during each on-screen layout.
            pnlContainer.AutoScrollMinSize = New Size(1, 1)
            pnlContainer.AutoScroll = False

            ' Starts as the client area and is replaced on the first DoDrawChart.
            m_Rectangle = MyBase.ClientRectangle
            m_RectZoom = New System.Drawing.Rectangle
            m_ZoomON = False

            MyBase.BackColor = System.Drawing.Color.White
            MyBase.BorderStyle = BorderStyle.FixedSingle
        End Sub
        Property AllowContextMenu As Boolean
            Get
                Return _AllowContextMenu
            End Get
            Set(value As Boolean)
                _AllowContextMenu = value
            End Set
        End Property

        Private Sub vContextMenuStrip_Desbloqueia(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles vContextMenuStrip.Opening
            ' Cancelling Opening keeps the strip from showing while AllowContextMenu is False,
            ' without removing the strip or its items.
            e.Cancel = Not _AllowContextMenu
        End Sub
        Property AllowZoom As Boolean
            Get
                AllowZoom = m_AllowZoom
            End Get
            Set(value As Boolean)
                ' The mouse handlers read this flag before any drag zoom. The setter also hides or
                ' shows separator -7 and items -8 to -12 by name; the click handler for -8 to -12
                ' does not read the flag itself.
                m_AllowZoom = value
                MyBase.ContextMenuStrip.Items((-7).ToString).Visible = m_AllowZoom
                MyBase.ContextMenuStrip.Items((-8).ToString).Visible = m_AllowZoom
                MyBase.ContextMenuStrip.Items((-9).ToString).Visible = m_AllowZoom
                MyBase.ContextMenuStrip.Items((-10).ToString).Visible = m_AllowZoom
                MyBase.ContextMenuStrip.Items((-11).ToString).Visible = m_AllowZoom
                MyBase.ContextMenuStrip.Items((-12).ToString).Visible = m_AllowZoom
            End Set
        End Property

        ''' <summary>
        ''' Checks the zoom item matching m_Zoom: -8 for 0 and 1, -9 to -11 for 2 to 4, and -12 for
        ''' 5 and above. It is called after each change of the factor.
        ''' </summary>
        Private Sub VerificarSelectfatorZomm()
            Menu_Check(-8, m_Zoom <= 1)
            Menu_Check(-9, m_Zoom = 2)
            Menu_Check(-10, m_Zoom = 3)
            Menu_Check(-11, m_Zoom = 4)
            Menu_Check(-12, m_Zoom >= 5)
        End Sub
        '/// <summary><para>Cor Alternada 1
        '/// </para></summary>
        Property AlternateColor1 As System.Drawing.KnownColor
            Get
                Return Me._AlternateColor1
            End Get
            Set(ByVal value As System.Drawing.KnownColor)
                Me._AlternateColor1 = value
            End Set
        End Property

        '/// <summary><para>Cor Alternada 2
        '/// </para></summary>
        Property AlternateColor2 As System.Drawing.KnownColor
            Get
                Return Me._AlternateColor2
            End Get
            Set(ByVal value As System.Drawing.KnownColor)
                Me._AlternateColor2 = value
            End Set
        End Property
        '/// <summary><para>Alterna cores de fundo ( entre branco / slateblue ) em cada grupo 
        '/// </para></summary>
        Property DrawAlternateBackColor As Boolean
            Get
                Return Me.m_DrawAlternateBackColor
            End Get
            Set(ByVal value As Boolean)
                ' Like the other option setters, this stores the flag, refreshes the menu check
                ' where there is one, and repaints at once through DoPaint. The menu handler
                ' toggles options through these setters so the check mark and the drawing stay in
                ' step.
                Me.m_DrawAlternateBackColor = value
                Menu_Check(-17, Me.m_DrawAlternateBackColor)
                Me.DoPaint()
            End Set
        End Property

        '/// <summary><para>Modo Simples - Apresenta barras unicamente preta a as linhas preto
        '/// </para></summary>
        Property SimpleDrawMode As Boolean
            Get
                Return Me.m_DrawInSimpleMode
            End Get
            Set(ByVal value As Boolean)
                Me.m_DrawInSimpleMode = value
                Menu_Check(-18, Me.m_DrawInSimpleMode)
                Me.DoPaint()
            End Set
        End Property
        '/// <summary><para>Valor Padrão False
        '/// Efetua desenha de borda conforme a legenda
        '/// </para></summary>
        Property DrawLegendBorder As Boolean
            Get
                Return Me.m_DrawLegendBorder
            End Get
            Set(ByVal value As Boolean)
                Me.m_DrawLegendBorder = value
                Me.DoPaint()
            End Set
        End Property

        '/// <summary><para>Valor Padrão True
        '/// Efetua desenha o texto da legerda com a cor da barra 
        '/// </para></summary>
        Property DrawLegendTextColorPoints As Boolean
            Get
                Return Me.m_DrawLegendTextColorPoints
            End Get
            Set(ByVal value As Boolean)
                Me.m_DrawLegendTextColorPoints = value
                Me.DoPaint()
            End Set
        End Property


        '/// <summary><para>Valor Padrão True
        '/// Efetua desenha com modo de fundo 
        '/// </para></summary>
        Property DrawInGradientMode As Boolean
            Get
                Return Me.m_DrawInGradientMode
            End Get
            Set(ByVal value As Boolean)
                Me.m_DrawInGradientMode = value
                Menu_Check(-16, Me.m_DrawInGradientMode)
                Me.DoPaint()
            End Set
        End Property
        '/// <summary><para>Valor Padrão False
        '/// Desenhar circulos na legenda, retangulos na falso
        '/// </para></summary>
        Property DrawLegendCircles As Boolean
            Get
                Return Me.m_DrawLegendCircles
            End Get
            Set(ByVal value As Boolean)
                Me.m_DrawLegendCircles = value
                Menu_Check(-15, Me.m_DrawLegendCircles)
                Me.DoPaint()
            End Set
        End Property
        ''' <summary>
        ''' The series object is created in the constructor and this property has no setter, so the
        ''' WithEvents handler stays attached to the same object.
        ''' </summary>
        ReadOnly Property Series As NORRARA.Visual.Chart.ChartSeries
            Get
                Return Me.m_ChartSeries
            End Get
        End Property
        Property DrawObsDown As Boolean
            Get
                DrawObsDown = Me.DrawObsDownVar
            End Get
            Set(ByVal value As Boolean)
                Me.DrawObsDownVar = value
                Me.DoPaint()
            End Set
        End Property
        Property DrawLegend As Boolean
            Get
                Return Me.m_DrawLegend
            End Get
            Set(ByVal value As Boolean)
                Me.m_DrawLegend = value
                DoPaint()
            End Set
        End Property
        '/// <summary><para>Determina se a legenda ficara a esquerda (true) ou a direita (false)
        '/// </para></summary>
        Property DrawLegendLeft As Boolean
            Get
                Return Me.m_DrawLegendLeft
            End Get
            Set(ByVal value As Boolean)
                Me.m_DrawLegendLeft = value
                Me.DoPaint()
            End Set
        End Property

        '/// <summary><para>Força o processo de desenho do gráfico
        '/// </para></summary>
        Public Sub DoPaint()
            ' Draws immediately instead of invalidating. Calling OnPaint with a Graphics on the
            ' control raises Paint, so BaseChart_Paint runs synchronously, and picGrafico paints
            ' through the Refresh in DoDrawChart.
            Using gTela As System.Drawing.Graphics = Me.CreateGraphics
                Me.OnPaint(New System.Windows.Forms.PaintEventArgs(gTela, Me.ClientRectangle))
            End Using
        End Sub

        ''' <summary>
        ''' Lays out the parts around the plot: the title on top, the ChartObs note under it or at
        ''' the bottom, a legend column one fifth of the width on the left or right, then a dotted
        ''' frame whose inset becomes m_Rectangle. YTemp is the running top edge, Larg2 the bottom
        ''' edge, and lX0 and left2 the left and right edges; each block moves one of them inward.
        ''' With Impressao False it also positions pnlContainer and picGrafico and writes the zoom
        ''' label.
        ''' </summary>
        Overloads Private Sub DoDrawChart(ByRef gGraph As System.Drawing.Graphics, ClientRect As System.Drawing.Rectangle, Impressao As Boolean)

            Dim lObs As Integer = 0
            Dim fDrawText As System.Drawing.Font = Nothing

            Dim pathGradientMostruario As System.Drawing.Drawing2D.PathGradientBrush = Nothing
            Dim YTemp As Single
            Dim GradCorCenter(0) As System.Drawing.Color
            Dim pathMostruario As System.Drawing.Drawing2D.GraphicsPath = Nothing
            Dim lX0 As Single
            Dim left2 As Single
            Dim Larg2 As Single
            Dim lLarguraColuna As Integer = 0

            ' Overwritten with Transparent before each gradient fill; it is a one-element array
            ' because SurroundColors takes an array.
            GradCorCenter(0) = BackColor
            YTemp = ClientRect.Top
            lX0 = ClientRect.Left + 1
            ' Larg2 serves as the bottom edge, 6 pixels above the bottom. For example, a 500×300
            ' client area at (0, 0) gives YTemp 0, lX0 1, Larg2 294 and left2 499.
            Larg2 = ClientRect.Height - YTemp - 6
            left2 = ClientRect.Right - 1

            gGraph.Clear(BackColor)

            'Define modo de desenho de fundo
            If m_DrawInGradientMode = True Then
                pathMostruario = New System.Drawing.Drawing2D.GraphicsPath(System.Drawing.Drawing2D.FillMode.Winding)
            End If


            Dim total As Integer

            If Me.Series.ChartTitle <> String.Empty Then
                fDrawText = New System.Drawing.Font(Me.sFontePadrao, 14, System.Drawing.FontStyle.Regular)
                ' Centred at half the area width minus half the measured text width; YTemp then
                ' moves down by the font height.
                gGraph.DrawString(Me.Series.ChartTitle, _
                              fDrawText, System.Drawing.Brushes.Black, (ClientRect.Right - ClientRect.Left) / 2 - gGraph.MeasureString(Me.Series.ChartTitle, fDrawText).Width / 2, YTemp)
                YTemp = YTemp + fDrawText.Height
                fDrawText.Dispose()
                fDrawText = Nothing
            ElseIf Me.Series.ChartObs <> String.Empty Then
                If Not Me.DrawObsDownVar Then
                    YTemp = YTemp + (5)
                End If
            End If
            If Me.Series.ChartObs <> String.Empty Then
                fDrawText = New System.Drawing.Font(Me.sFontePadrao, 8, System.Drawing.FontStyle.Regular)
                ' Height of the note wrapped to the width between lX0 and left2, stored in an
                ' Integer.
                lObs = gGraph.MeasureString(Me.Series.ChartObs, fDrawText _
                                            , New System.Drawing.SizeF(left2 - lX0, 0)).Height

                ' At the bottom, the note ends at Larg2 and the bottom edge rises by its height
                ' plus 5. At the top, YTemp moves down by the same amount.
                If Me.DrawObsDownVar Then
                    gGraph.DrawString(Me.Series.ChartObs, fDrawText, System.Drawing.Brushes.Black, New System.Drawing.RectangleF(lX0, Larg2 - lObs, ClientRect.Right - 1, Larg2))
                    Larg2 = Larg2 - lObs - (5)
                Else
                    gGraph.DrawString(Me.Series.ChartObs, fDrawText, System.Drawing.Brushes.Black, New System.Drawing.RectangleF(lX0, YTemp, ClientRect.Right - 1, YTemp + lObs))
                    YTemp = YTemp + lObs + (5)
                End If
                fDrawText.Dispose()
                fDrawText = Nothing
            End If
            ' The legend is skipped when disabled, with no series object, or with an empty series
            ' list.
            If Me.DrawLegend AndAlso Not Me.Series Is Nothing AndAlso Me.Series.Count > 0 Then
                Dim lPosColunaTotal As Integer = 0
                Dim iY As Integer = YTemp
                Dim lCaminhaAltura As Integer = YTemp
                Dim lPosLinhaAltura As Integer = 0
                fDrawText = New System.Drawing.Font(Me.sFontePadrao, 8, System.Drawing.FontStyle.Regular)
                ' The legend column is one fifth of the width. With lX0 1 and left2 499 that is
                ' 498 / 5 = 99.6, stored as 100. On the right it starts at 499 - 100 - 2 = 397 and
                ' left2 becomes 395; on the left, the plot starts after it instead.
                lLarguraColuna = (left2 - lX0) / 5
                Const lLarguraWidth As Integer = 13
                Const lEspacamentoWidth As Integer = 4
                If Me.m_DrawLegendLeft Then
                    lPosColunaTotal = lX0
                    lX0 = lX0 + lLarguraColuna
                Else
                    lPosColunaTotal = left2 - lLarguraColuna - 2
                    left2 = lPosColunaTotal - 2
                End If
                Dim lYAdd As Integer = 0
                ' The caption width leaves room for the 13-pixel marker slot, and captions wrap
                ' inside it.
                Dim lLarguraText As Integer = lLarguraColuna - lLarguraWidth - 1
                Dim rcMostruario As New System.Drawing.Rectangle
                lPosLinhaAltura = lPosColunaTotal + lLarguraWidth
                lCaminhaAltura = lCaminhaAltura + (5)
                ' lCaminhaAltura moves down one measured caption height per series, so a caption
                ' that wraps to two lines pushes the next entry down by two lines.
                For total = 0 To Me.Series.Count - 1
                    lObs = gGraph.MeasureString(Me.Series.Item(total).SerieCaption, fDrawText, _
                                            lLarguraText).Height
                    ' Vertical offset that centres the marker against its caption. For example, a
                    ' one-line caption 14 high with a font height of 14 gives (14 - 4) / 2 = 5,
                    ' and the marker is 14 - 11 = 3 high and 13 - 4 = 9 wide.
                    lYAdd = ((lObs - (fDrawText.Height - 10)) / 2)
                    rcMostruario = New System.Drawing.Rectangle(lPosColunaTotal + lEspacamentoWidth, lCaminhaAltura + lYAdd, lLarguraWidth - lEspacamentoWidth, fDrawText.Height - 11)
                    If Me.m_DrawLegendCircles Then
                        ' Gradient fill runs from the series colour at the centre to transparent
                        ' at the edge. The path is reset and the previous brush disposed for each
                        ' entry, because the brush is built from this entry's shape.
                        If Me.m_DrawInGradientMode Then
                            GradCorCenter(0) = System.Drawing.Color.Transparent
                            pathMostruario.Reset()
                            pathMostruario.AddEllipse(rcMostruario)
                            If Not pathGradientMostruario Is Nothing Then pathGradientMostruario.Dispose()
                            pathGradientMostruario = New System.Drawing.Drawing2D.PathGradientBrush(pathMostruario)
                            pathGradientMostruario.CenterColor = System.Drawing.Color.FromKnownColor(Me.Series.Item(total).SerieColor)
                            pathGradientMostruario.SurroundColors = GradCorCenter
                            gGraph.FillEllipse(pathGradientMostruario, rcMostruario)
                        Else
                            Using brMostruario As New System.Drawing.SolidBrush(System.Drawing.Color.FromKnownColor(Me.Series.Item(total).SerieColor))
                                gGraph.FillEllipse(brMostruario, rcMostruario)
                            End Using
                        End If
                    Else
                        If Me.m_DrawInGradientMode Then
                            GradCorCenter(0) = System.Drawing.Color.Transparent
                            pathMostruario.Reset()
                            pathMostruario.AddRectangle(rcMostruario)
                            If Not pathGradientMostruario Is Nothing Then pathGradientMostruario.Dispose()
                            pathGradientMostruario = New System.Drawing.Drawing2D.PathGradientBrush(pathMostruario)
                            pathGradientMostruario.CenterColor = System.Drawing.Color.FromKnownColor(Me.Series.Item(total).SerieColor)
                            pathGradientMostruario.SurroundColors = GradCorCenter
                            gGraph.FillRectangle(pathGradientMostruario, rcMostruario)
                        Else
                            Using brMostruario As New System.Drawing.SolidBrush(System.Drawing.Color.FromKnownColor(Me.Series.Item(total).SerieColor))
                                gGraph.FillRectangle(brMostruario, rcMostruario)
                            End Using
                        End If
                    End If
                    ' Caption text is drawn in the series colour or in black. The rectangle is
                    ' converted to RectangleF so the text wraps at lLarguraText.
                    If Me.m_DrawLegendTextColorPoints Then
                        Using brTexto As New System.Drawing.SolidBrush(System.Drawing.Color.FromKnownColor(Me.Series.Item(total).SerieColor))
                            gGraph.DrawString(Me.Series.Item(total).SerieCaption, _
                                             fDrawText, brTexto, CType(New System.Drawing.Rectangle(lPosLinhaAltura + 1, lCaminhaAltura, lLarguraText, lObs), RectangleF))
                        End Using
                    Else
                        gGraph.DrawString(Me.Series.Item(total).SerieCaption, _
                                         fDrawText, System.Drawing.Brushes.Black, CType(New System.Drawing.Rectangle(lPosLinhaAltura + 1, lCaminhaAltura, lLarguraText, lObs), RectangleF))
                    End If
                    rcMostruario = New System.Drawing.Rectangle()
                    lCaminhaAltura = lCaminhaAltura + lObs
                Next
                If Me.m_DrawLegendBorder Then
                    ' The border runs from 3 pixels below the legend's top down to the end of the
                    ' last caption.
                    gGraph.DrawRectangle(System.Drawing.Pens.Black, lPosColunaTotal, iY + 3, lLarguraColuna - 1, lCaminhaAltura - iY - 2)
                End If

                ' The zoom line sits under the legend on screen only, and only while m_Zoom is
                ' above 1; for example, factor 3 shows "Zoom: 300%".
                If Not Impressao Then
                    lCaminhaAltura = lCaminhaAltura + (2)

                    If m_Zoom > 1 Then
                        gGraph.DrawString("Zoom: " & Math.Round(Me.Zoom) & "%", Font, Brushes.Black, CType(New System.Drawing.Rectangle(lPosLinhaAltura, lCaminhaAltura, lLarguraText, lObs), RectangleF))
                    End If
                End If

                fDrawText.Dispose()
                fDrawText = Nothing
            End If

            Dim gr As System.Drawing.Pen
            gr = New System.Drawing.Pen(System.Drawing.Color.Black)
            gr.LineJoin = System.Drawing.Drawing2D.LineJoin.Round
            gr.Width = 1
            gr.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
            gr.DashCap = Drawing2D.DashCap.Flat

            ' Dotted frame around the plot area; m_Rectangle is then inset 6 pixels inside it.
            ' Continuing the 500×300 example with the legend on the right and no title or note,
            ' the frame starts at (2, 2) and m_Rectangle is (7, 7, 382, 284).
            gGraph.DrawRectangle(gr, lX0 + (1), YTemp + 2, left2 - lX0 - 2, Larg2 - YTemp)

            m_Rectangle = (New System.Drawing.Rectangle(lX0 + 6, YTemp + (1) + 6, left2 - lX0 - 12, Larg2 - YTemp + 2 - 12))


            If Not Impressao Then

                ' Turning AutoScroll off and on again resets the scroll position; the Paint
                ' handlers save the position before drawing and restore it afterwards. The scroll
                ' maxima follow m_RectZoom while zoomed.
                With Me.pnlContainer
                    .AutoScroll = False
                    .AutoScroll = True

                    .BackColor = MyBase.BackColor
                    .Visible = True
                    .BringToFront()

                    .Bounds = m_Rectangle
                    .HorizontalScroll.Maximum = If(Not m_ZoomON, m_Rectangle.Size.Width, m_RectZoom.Size.Width)
                    .HorizontalScroll.Minimum = 0
                    .VerticalScroll.Maximum = If(Not m_ZoomON, m_Rectangle.Size.Height, m_RectZoom.Size.Height)
                    .VerticalScroll.Minimum = 0
                End With

                ' picGrafico gets the zoomed size, larger than the panel, so the panel scrolls.
                ' Refresh paints it at once, which raises DrawChart through picGrafico_Paint.
                With picGrafico
                    .BackColor = MyBase.BackColor
                    .Visible = True
                    .BringToFront()
                    .Left = pnlContainer.ClientRectangle.Left
                    .Top = pnlContainer.ClientRectangle.Top
                    .Size = If(m_ZoomON, m_RectZoom.Size, m_Rectangle.Size)
                    .Refresh()
                End With

            End If

            ' Releases every GDI object made in this call, including the last gradient brush,
            ' which is kept across legend entries.
            gr.Dispose()
            gr = Nothing
            If Not pathMostruario Is Nothing Then
                pathMostruario.Dispose()
                pathMostruario = Nothing

            End If

            If Not fDrawText Is Nothing Then
                fDrawText.Dispose()
                fDrawText = Nothing
            End If
            If Not pathGradientMostruario Is Nothing Then
                pathGradientMostruario.Dispose()
                pathGradientMostruario = Nothing
            End If
            GradCorCenter = Nothing
        End Sub

        Private Sub picGrafico_DoubleClick(sender As Object, materialEventArgs As System.EventArgs) Handles picGrafico.DoubleClick
            ' A double-click returns to normal size, but only while zoomed.
            If m_ZoomON Then ResetZoom()
        End Sub
        Private Sub picGrafico_MouseDown(sender As Object, materialEventArgs As System.Windows.Forms.MouseEventArgs) Handles picGrafico.MouseDown
            ' A drag can start only with the left button, zoom allowed and a factor below 5; the
            ' press point becomes the reference for MouseMove.
            If materialEventArgs.Button = System.Windows.Forms.MouseButtons.Left And
                m_AllowZoom And
                m_Zoom < 5 Then
                m_ScrollX = materialEventArgs.X
                m_ScrollY = materialEventArgs.Y
            End If
        End Sub
        Private Sub picGrafico_MouseMove(sender As Object, materialEventArgs As System.Windows.Forms.MouseEventArgs) Handles picGrafico.MouseMove
            If materialEventArgs.Button = System.Windows.Forms.MouseButtons.Left And
                m_AllowZoom And
                m_Zoom < 5 Then
                ' Both coordinates must differ from the press point. For example, pressing at (10,
                ' 10) and moving to (10, 40) keeps the default cursor, so releasing there does not
                ' zoom.
                If materialEventArgs.X <> m_ScrollX And materialEventArgs.Y <> m_ScrollY Then
                    Me.picGrafico.Cursor = Cursors.Hand
                    m_bCursor = True
                Else
                    Me.picGrafico.Cursor = Cursors.Default
                End If
            End If
        End Sub
        Private Sub picGrafico_MouseUp(sender As Object, materialEventArgs As System.Windows.Forms.MouseEventArgs) Handles picGrafico.MouseUp
            ' Zooms one step only after a drag that left the hand cursor showing. DoZoom(0) takes
            ' the stepping path, since 0 is at most 1.
            If (materialEventArgs.Button = System.Windows.Forms.MouseButtons.Left And
                m_AllowZoom) AndAlso
                (m_bCursor And
                Me.picGrafico.Cursor = Cursors.Hand) Then
                Me.picGrafico.Cursor = Cursors.Default
                If m_Zoom < 5 Then DoZoom(0)
                m_bCursor = False
            End If
        End Sub

        Private Sub picGrafico_Paint(sender As Object, materialEventArgs As System.Windows.Forms.PaintEventArgs) Handles picGrafico.Paint
            ' The scroll position is read before drawing and restored after it, because drawing
            ' can rebuild the panel's scrolling. A position of (0, 0) is left alone.
            Dim lSetRolagem As System.Drawing.Point =
                New Point(pnlContainer.HorizontalScroll.Value,
                          pnlContainer.VerticalScroll.Value)
            materialEventArgs.Graphics.SmoothingMode = SmoothingMode.HighQuality
            materialEventArgs.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SystemDefault
            materialEventArgs.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality

            ' This client rectangle has the zoomed size, so handlers draw at the enlarged scale.
            RaiseEvent DrawChart(materialEventArgs.Graphics, Me.picGrafico.ClientRectangle, Me.m_Zoom)

            If Not lSetRolagem.IsEmpty Then
                pnlContainer.AutoScrollPosition = lSetRolagem
            End If
        End Sub

        '/// <summary><para>Efetua zoom x vezes com relação a imagem
        '/// </para></summary>
        Private Sub DoZoom(Porcentagem As Double)
            Dim lScroolPoint As System.Drawing.Point

            ' Values of 1 or less step the factor: 0 or 1 become 2, 2 to 5 go up by one, and any
            ' other value falls back to 1. Larger values are taken as the factor itself, as in the
            ' menu's DoZoom(3).
            If Porcentagem <= 1 Then
                Select Case m_Zoom
                    Case 0, 1
                        m_Zoom = 2
                    Case 2, 3, 4, 5
                        m_Zoom += 1
                    Case Else
                        m_Zoom = 1
                End Select

            Else
                m_Zoom = Porcentagem
            End If

            m_RectZoom = Nothing
            ' Scaled from the current plot area, so 382×284 at factor 2 becomes 764×568. The
            ' control counts as zoomed only above factor 1.
            m_RectZoom = New Rectangle(m_Rectangle.Left, m_Rectangle.Top, (m_Rectangle.Width * m_Zoom), (m_Rectangle.Height * m_Zoom))
            m_ZoomON = m_Zoom > 1

            ' The point under the mouse, in picGrafico coordinates before the resize, becomes the
            ' scroll offset. It is applied after the repaint because the repaint gives picGrafico
            ' the size that allows that scroll range.
            lScroolPoint = Me.picGrafico.PointToClient(MousePosition)

            Me.DoPaint()
            pnlContainer.AutoScrollPosition = lScroolPoint
            VerificarSelectfatorZomm()
        End Sub

        ''' <summary>
        ''' Returns to factor 0, clears the zoom rectangle, updates the checks and repaints. It runs
        ''' on every resize, so any resize drops the zoom and recomputes m_Rectangle at the new
        ''' size.
        ''' </summary>
        Private Sub ResetZoom()
            m_RectZoom = Nothing
            m_ZoomON = False
            m_Zoom = 0
            VerificarSelectfatorZomm()
            Me.DoPaint()
        End Sub
        Public Sub NotZoom()
            ResetZoom()
        End Sub
        ''' <summary>
        ''' Sets ErrosRetorno to an empty string and repaints at the current zoom factor.
        ''' </summary>
        Public Sub DoZoom(ByVal PercentZoom As Integer, ByVal CenterPoint As Point, Optional ByRef ErrosRetorno As String = "")
            ErrosRetorno = ""
            Me.DoPaint()
        End Sub

        ''' <summary>
        ''' Runs for system paints and for DoPaint. It draws with the print flag off, so the
        ''' viewport is laid out too.
        ''' </summary>
        Private Sub BaseChart_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
            Dim lSetRolagem As System.Drawing.Point =
                New Point(pnlContainer.HorizontalScroll.Value,
                          pnlContainer.VerticalScroll.Value)
            e.Graphics.SmoothingMode = SmoothingMode.HighQuality
            e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SystemDefault
            e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            DoDrawChart(e.Graphics, Me.ClientRectangle, False)

            If Not lSetRolagem.IsEmpty Then
                pnlContainer.AutoScrollPosition = lSetRolagem
            End If
        End Sub
        Private Sub BaseChart_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
            ResetZoom()
        End Sub

        ''' <summary>
        ''' True while the factor is above 1.
        ''' </summary>
        Public ReadOnly Property IsZooned As Boolean
            Get
                Return m_ZoomON
            End Get
        End Property
        ''' <summary>
        ''' The factor multiplied by 100: 2 reads as 200, and 0 after a reset reads as 0.
        ''' </summary>
        Public ReadOnly Property Zoom As Double
            Get
                Return m_Zoom * 100
            End Get
        End Property

        ''' <summary>
        ''' The Name carries the index so the item can be found by key. Separators left at the
        ''' default all share the name "0", and a key lookup returns the first of them.
        ''' </summary>
        Protected Sub Append_Separator(Optional Index As Integer = 0)
            Dim Linha As New ToolStripSeparator()

            Linha.Name = Index.ToString
            MyBase.ContextMenuStrip.Items.Add(Linha)
        End Sub

        ''' <summary>
        ''' Items are found later by Name, which is the index as text, so -19 becomes "-19". Passing
        ''' bActivate as False adds the item disabled.
        ''' </summary>
        Protected Sub Append_Menu(Index As Integer,
                                  sText As String,
                                  Optional bActivate As Boolean = True,
                                  Optional sToolTip As String = "")
            Dim itens As New ToolStripMenuItem(sText)
            itens.ToolTipText = sToolTip
            itens.Enabled = bActivate
            itens.Name = Index.ToString
            Me.vContextMenuStrip.Items.Add(itens)



        End Sub
        Protected Sub Menu_Activate(Index As Integer,
                                    Optional sText As String = "",
                                    Optional bActivate As Boolean = True)
            ' An empty sText keeps the current caption. Index must name an item already added.
            If sText <> String.Empty Then _
              MyBase.ContextMenuStrip.Items(Index.ToString).Text = sText
            MyBase.ContextMenuStrip.Items(Index.ToString).Enabled = bActivate
        End Sub

        Protected Sub Menu_Visible(Index As Integer, Optional bVisible As Boolean = True)
            MyBase.ContextMenuStrip.Items(Index.ToString).Visible = bVisible
        End Sub

        Protected Sub Menu_Check(Index As Integer,
                                 Optional bCheck As Boolean = True)
            ' Index must name a ToolStripMenuItem; the cast fails for a separator.
            CType(MyBase.ContextMenuStrip.Items(Index.ToString), ToolStripMenuItem).Checked = bCheck
        End Sub
        ''' <summary>
        ''' Renders the control off screen at its client size. DoDrawChart in print mode draws the
        ''' title, note, legend and frame and sets m_Rectangle without touching the viewport.
        ''' DrawChart then draws the body into m_Rectangle at factor 1, so the image ignores the
        ''' current zoom. The caller owns and disposes the bitmap.
        ''' </summary>
        Public Function GetImage() As Bitmap
            Dim iImagem As Bitmap = New Bitmap(MyBase.ClientRectangle.Width, MyBase.ClientRectangle.Height)
            Dim gGraphTela As Graphics = Graphics.FromImage(iImagem)

            gGraphTela.TranslateTransform(MyBase.ClientRectangle.Left, MyBase.ClientRectangle.Top)
            gGraphTela.SmoothingMode = SmoothingMode.HighQuality
            gGraphTela.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SystemDefault
            gGraphTela.CompositingQuality = CompositingQuality.HighQuality
            DoDrawChart(gGraphTela, MyBase.ClientRectangle, True)
            RaiseEvent DrawChart(gGraphTela, Me.m_Rectangle, 1)
            gGraphTela.Dispose()
            Return iImagem
        End Function

        Private Sub _MontaContexto()
            ' Empties the strip so the constructor builds the menu from scratch.
            If MyBase.ContextMenuStrip IsNot Nothing Then MyBase.ContextMenuStrip.Items.Clear()
        End Sub

        Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)

            ' Laying out on the whole page makes m_Rectangle take page dimensions for a moment. It
            ' is restored afterwards so DoZoom, which scales m_Rectangle, still works from the
            ' screen layout. Each Print call prints exactly one page.
            Dim old_mMySrollRect As Rectangle = m_Rectangle

            e.Graphics.SmoothingMode = SmoothingMode.HighQuality
            e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
            e.Graphics.CompositingMode = Drawing2D.CompositingMode.SourceOver
            e.Graphics.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality
            e.Graphics.TranslateTransform(
                            MyBase.ClientRectangle.Left,
                            MyBase.ClientRectangle.Top)
            DoDrawChart(e.Graphics, e.PageBounds, True)
            RaiseEvent DrawChart(e.Graphics, m_Rectangle, 1)

            e.HasMorePages = False
            m_Rectangle = old_mMySrollRect
        End Sub

        Private Sub ContextMenuStrip1_Click(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles vContextMenuStrip.ItemClicked


            ' Each item's Name holds its index as text, so the clicked name turned back into an
            ' integer selects the action. Option toggles go through the properties, whose setters
            ' update the check mark and repaint.
            Dim lItemIndice = Numeros.ValInt(e.ClickedItem.Name)
            vContextMenuStrip.Hide()

            If lItemIndice = -15 Then
                DrawLegendCircles = Not (Me.m_DrawLegendCircles)
            ElseIf lItemIndice = MF_MENU_ABSNEGATIVOS Then
                ' Only the series flag changes here. The check mark and the repaint follow in
                ' AbsNumbers_Changed, which handles the series' change event.
                Me.Series.DrawAbsNegativeNumbers = Not (Me.Series.DrawAbsNegativeNumbers)
            ElseIf lItemIndice = -18 Then
                SimpleDrawMode = Not (Me.m_DrawInSimpleMode)
            ElseIf lItemIndice = -16 Then
                DrawInGradientMode = Not (Me.m_DrawInGradientMode)
            ElseIf lItemIndice = -17 Then
                DrawAlternateBackColor = Not (Me.m_DrawAlternateBackColor)
            ElseIf lItemIndice = -2 Then
                ' Copies a fresh off-screen render, not a screen capture; the bitmap is disposed
                ' after it is placed on the clipboard.
                Clipboard.Clear()
                Using bmpCopia As Bitmap = Me.GetImage
                    Clipboard.SetImage(bmpCopia)
                End Using
            ElseIf lItemIndice = -3 Then
                ' Copies the data as tab-separated text.
                Dim sTexto As String = Me.GetDataTable("" & vbTab)
                Geral.CopiaTextoClipboard(sTexto, "")
            ElseIf lItemIndice = -6 Then
                Dim ImpressaoImagem As NORRARA.Impressao.Printer

                ImpressaoImagem = New NORRARA.Impressao.Printer
                Dim lPage As Integer = 1
                ' lPage starts at 1 and is passed to SelectPrinter. Print is then called lPage
                ' times, each printing one page through PrintDocument1_PrintPage.
                If ImpressaoImagem.SelectPrinter(lPage, True) = True Then
                    AddHandler ImpressaoImagem.GetDrawHandle.PrintPage, AddressOf PrintDocument1_PrintPage

                    For total = 1 To lPage
                        ImpressaoImagem.Print()
                    Next
                End If
                ImpressaoImagem.Dispose()
                ImpressaoImagem = Nothing
            ElseIf lItemIndice = -5 Then
                Dim strArquivoSalvar As String = "Figura"
                If Arquivos.DialogoSalvarArquivo(strArquivoSalvar, "Salvar imagem", "Bitmap (*.bmp)|*.bmp|Windows Metafile (*.wmf)|*.wmf|Gif (*.gif)|*.gif|Png (*.png)|*.png|Csv (*.csv)|*.csv|Texto com Tabulação (*.txt)|*.txt|Formatados (*.lst)|*.lst|JPG (*.jpg)|*.jpg", CurDir(), "bmp", True) = True Then
                    ' The format follows the chosen extension: csv and txt both write
                    ' tab-separated data, lst writes the data with no separator, and jpg or any
                    ' other extension saves a JPEG.
                    Select Case Arquivos.RetornaExtensaoArquivo(strArquivoSalvar, "").Trim.ToLower
                        Case "bmp"
                            Using bmpSalvar As Bitmap = Me.GetImage
                                Imagens.GravarImagem(strArquivoSalvar, bmpSalvar, ImageFormat.Bmp, True, "")
                            End Using
                        Case "wmf"
                            Using bmpSalvar As Bitmap = Me.GetImage
                                Imagens.GravarImagem(strArquivoSalvar, bmpSalvar, ImageFormat.Wmf, True, "")
                            End Using
                        Case "png"
                            Using bmpSalvar As Bitmap = Me.GetImage
                                Imagens.GravarImagem(strArquivoSalvar, bmpSalvar, ImageFormat.Png, True, "")
                            End Using
                        Case "gif"
                            Using bmpSalvar As Bitmap = Me.GetImage
                                Imagens.GravarImagem(strArquivoSalvar, bmpSalvar, ImageFormat.Gif, True, "")
                            End Using
                        Case "csv"
                            Arquivos.GravarArquivoTexto(strArquivoSalvar, Me.GetDataTable("" & vbTab), False, True, Nothing, "")
                        Case "txt"
                            Arquivos.GravarArquivoTexto(strArquivoSalvar, Me.GetDataTable("" & vbTab), False, True, Nothing, "")
                        Case "lst"
                            Arquivos.GravarArquivoTexto(strArquivoSalvar, Me.GetDataTable(""), False, True, Nothing, "")
                        Case Else
                            Using bmpSalvar As Bitmap = Me.GetImage
                                Imagens.GravarImagem(strArquivoSalvar, bmpSalvar, ImageFormat.Jpeg, True, "")
                            End Using
                    End Select

                End If

            ElseIf lItemIndice = -8 Then
                ResetZoom()
            ElseIf lItemIndice = -9 Then
                DoZoom(2)
            ElseIf lItemIndice = -10 Then
                DoZoom(3)
            ElseIf lItemIndice = -11 Then
                DoZoom(4)
            ElseIf lItemIndice = -12 Then
                DoZoom(5)
            End If

        End Sub

        ''' <summary>
        ''' Builds a text table: the chart title underlined with dashes, a header of distinct point
        ''' captions joined by Separator, then one line per series with its values joined by
        ''' Separator. For example, series A with Jan 1 and Feb 2 and series B with Jan 3 and Feb 4
        ''' give the header Jan, Feb and the rows 1, 2 and 3, 4. With Formated set, each value
        ''' passes through Formatacao.Formata_Numeros.
        ''' </summary>
        Public Function GetDataTable(Optional Separator As String = vbTab, Optional Formated As Boolean = False) As String
            Dim TextCelulas As String = ""
            Dim TextTitulos As String = ""

            Dim total1 As Integer
            Dim total As Integer
            Dim Text As String
            Dim CaptionsTitulo As New System.Collections.Generic.HashSet(Of String)(StringComparer.CurrentCultureIgnoreCase)

            ' StrDup repeats the dash once per title character, so a 6-character title gets 6
            ' dashes.
            TextTitulos = Series.ChartTitle & vbNewLine & StrDup(Len(Series.ChartTitle), "-") & vbNewLine

            For total1 = 0 To Series.Count - 1
                For total = 0 To Series.Item(total1).Count - 1
                    ' A caption is added only if no earlier caption equals it, compared
                    ' case-insensitively. Captions repeated across series are
                    ' listed once.
                    If CaptionsTitulo.Add(Series.Item(total1).Item(total).Caption) Then
                        ' CaptionsTitulo.Count is 1 right after the first caption is added, so
                        ' that caption gets no leading separator.
                        TextTitulos = TextTitulos & If(CaptionsTitulo.Count <= 1, String.Empty, Separator) & Series.Item(total1).Item(total).Caption
                    End If
                    If Formated Then
                        TextCelulas = TextCelulas & If(total <= 0, String.Empty, Separator) & Formatacao.Formata_Numeros(Series.Item(total1).Item(total).Value.ToString, 2, False, "")
                    Else
                        TextCelulas = TextCelulas & If(total <= 0, String.Empty, Separator) & CStr(Series.Item(total1).Item(total).Value)
                    End If
                Next
                ' Ends the current series' row, so the next series starts a new line.
                TextCelulas = TextCelulas & vbCrLf
            Next
            Text = TextTitulos & vbCrLf & TextCelulas
            Return Text

        End Function

        Private Sub AbsNumbers_Changed() Handles m_ChartSeries.DrawAbsNegativeNumbersChangeEvent
            ' Keeps the menu check in step with the series flag and repaints, whether the flag was
            ' changed from the menu or by code.
            Menu_Check(MF_MENU_ABSNEGATIVOS, Me.Series.DrawAbsNegativeNumbers)
            Me.DoPaint()
        End Sub

        Protected ReadOnly Property MenuIsCheched(Index As Integer) As Boolean
            Get
                Dim itens As ToolStripMenuItem

                ' Items(key) gives Nothing for an unknown name, so a missing item reads as False;
                ' like Menu_Check, the cast fails for a separator.
                itens = CType(MyBase.ContextMenuStrip.Items(Index.ToString), ToolStripMenuItem)
                If itens Is Nothing Then Return False

                Return itens.Checked
            End Get
        End Property
    End Class
End Namespace
