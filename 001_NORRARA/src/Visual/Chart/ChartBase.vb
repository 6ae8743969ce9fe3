' Abstract chart control that lays out a title, an observation text, a legend and a dotted plot
' frame, then leaves drawing the data to derived classes through the DrawChart event. On every
' paint, Redraw computes the plot rectangle rc and places a scrolling host (tabP) with an inner
' surface (picGrafico) over it. picGrafico's Paint raises DrawChart with the current
' magnification, so zoom works by enlarging picGrafico to rc scaled by vMagnification and letting
' tabP scroll it. A context menu whose items are keyed by negative integer names toggles the
' drawing options, steps the zoom, and exports the chart to the clipboard, a file or a printer.
' GetImage and printing call Redraw in its simple mode and then raise DrawChart on the same
' Graphics at zoom 1, without touching the scroll host.
#Region " Imports "

Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports NORRARA.Impressao

#End Region

Namespace Visual.Chart
''' <summary>
''' Base for chart controls: a derived class handles DrawChart to paint its data inside the
''' rectangle this class reserves. It can add its own context menu entries through the protected
''' Append_Menu, Menu_Check and related helpers.
''' </summary>
<ToolboxBitmap(GetType(PerformanceCounter)), System.Security.SecuritySafeCritical>
Public MustInherit Class ChartBase

#Region " Public and private variables "

    ''' <summary>
    ''' Menu key of the option that toggles Series.DrawAbsNegativeNumbers. Like the other built-in
    ''' items it is negative, and its string form is the item's Name used for every lookup.
    ''' </summary>
    Protected Const MF_MENU_ABSNEGATIVOS As Int16 = -19

    ''' <summary>
    ''' Declared WithEvents so the Opening and ItemClicked handlers attach; the constructor assigns
    ''' this same instance to ContextMenuStrip.
    ''' </summary>
    Protected WithEvents vContextMenuStrip As ContextMenuStrip

    ''' <summary>
    ''' Drawing surface inside tabP. Its size is rc, or rcDestino when zoomed, and its Paint handler
    ''' raises DrawChart.
    ''' </summary>
    Protected WithEvents picGrafico As Control

    ''' <summary>
    ''' Scrolling host that Redraw places over the plot area; it scrolls picGrafico when the zoomed
    ''' size exceeds rc.
    ''' </summary>
    Private WithEvents tabP As UserControl
    ''' <summary>
    ''' Plot area inside the dotted frame, inset 6 pixels on each side and recomputed by Redraw on
    ''' every paint. SetZoom scales it, and GetImage and printing pass it to DrawChart.
    ''' </summary>
    Private rc As Rectangle = New Rectangle
    ''' <summary>
    ''' rc scaled by vMagnification at the same origin; for example, a 400x300 rc at magnification 3
    ''' gives 1200x900. RemovePause resets it.
    ''' </summary>
    Private rcDestino As Rectangle
    Private vZoom As Boolean
    ''' <summary>
    ''' Set during a left-button drag over picGrafico; MouseUp checks it to decide whether to step
    ''' the zoom.
    ''' </summary>
    Private vModoGrande As Boolean = False
    Private mousePressedX As Integer
    Private mousePressedY As Integer
    ''' <summary>
    ''' Current zoom factor: 0 after RemovePause, 2 to 5 from the menu or from drag steps. The Zoom
    ''' property reports it multiplied by 100.
    ''' </summary>
    Private vMagnification As Double = 0
    ''' <summary>
    ''' Raised for the derived class to draw the data. picGrafico's Paint raises it with the
    ''' surface's client rectangle and the magnification as Integer; GetImage and printing raise it
    ''' with rc and 1.
    ''' </summary>
    Protected Event DrawChart(ByRef e As Graphics, ClientRect As Rectangle, ZoomForDraw As Integer)

    ''' <summary>
    ''' Font family used for the title (14 pt), the observation and the legend (8 pt).
    ''' </summary>
    Protected sFontePadrao As String = "Tahoma"

    ''' <summary>
    ''' When True, the observation text goes under the plot and shortens it; otherwise it sits below
    ''' the title.
    ''' </summary>
    Private vDrawObsDown As Boolean = False
    ''' <summary>
    ''' When True, the legend column takes the left fifth of the free width instead of the right
    ''' fifth.
    ''' </summary>
    Private vDrawLegendLeft As Boolean = False
    Private vDrawLegend As Boolean = True
    Private vDrawLegendCircles As Boolean = False
    ''' <summary>
    ''' Also decides whether Redraw creates the GraphicsPath that the gradient legend swatches
    ''' reuse.
    ''' </summary>
    Private vDrawInGradientMode As Boolean = True

    ''' <summary>
    ''' When True, each legend caption is written in its series color instead of black.
    ''' </summary>
    Private vDrawLegendTextColorPoints As Boolean = True
    Private vDrawLegendBorder As Boolean = False

    Private vSimpleDrawMode As Boolean = False

    Private vDrawAlternateBackColor As Boolean = True

    Private vAllowZoom As Boolean = True
    Private vAllowContextMenu As Boolean = True

    Private vAlternateColor1 As KnownColor = KnownColor.LightSteelBlue
    Private vAlternateColor2 As KnownColor = KnownColor.LightSlateGray

    ''' <summary>
    ''' WithEvents so SeriesChanged receives the series' DrawAbsNegativeNumbersChangeEvent.
    ''' </summary>
    Private WithEvents vSeries As ChartSeries

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Sets up custom double-buffered painting, builds the built-in menu, and creates the scroll
    ''' host and the drawing surface. Each Menu_Check must come after the Append_Menu with the same
    ''' key, because items are found by Name.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' All painting goes through the Paint event into an off-screen buffer, which avoids
        ' flicker when DoPaint repaints synchronously.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        DoubleBuffered = True

        vContextMenuStrip = New ContextMenuStrip
        ContextMenuStrip = vContextMenuStrip
        ContextMenuStrip.RenderMode = ToolStripRenderMode.Professional
        ContextMenuStrip.ShowCheckMargin = True
        ContextMenuStrip.ShowImageMargin = False
        ContextMenuStrip.ShowItemToolTips = True

        ClearMenu()

        Append_Menu(-1, "Aplicar zoom", False)
        Append_Separator()
        Append_Menu(-18, "Modo rápido", sToolTip:="Desativar o modo gráfico, utilizando processamento simples, disponível quando o zoom não está ativo")
        Menu_Check(-18, vSimpleDrawMode)
        Append_Menu(-15, "Legenda com círculos", sToolTip:="Círculos coloridos ao lado esquerdo da legenda")
        Menu_Check(-15, vDrawLegendCircles)
        Append_Menu(-16, "Legenda gradiente", sToolTip:="Legenda com efeito gradiente")
        Menu_Check(-16, vDrawInGradientMode)
        Append_Menu(-17, "Legenda alternando cores", sToolTip:="Legenda com alternância de cores nas linhas")
        Menu_Check(-17, vDrawAlternateBackColor)
        Append_Menu(MF_MENU_ABSNEGATIVOS, "Números absolutos negativos", sToolTip:="Permite exibir números absolutos negativos, desconsiderando o sinal negativo")
        Menu_Check(MF_MENU_ABSNEGATIVOS, False)
        Append_Separator()
        Append_Menu(-2, "Copiar para área de transferência", True, "Copiar imagem para a área de transferência do sistema")
        Append_Menu(-3, "Copiar tabela para área de transferência", True, "Copiar informações em texto padrão para a área de transferência do sistema. Obs: Utilize o CTRL+V para colar em diversos softwares.")
        Append_Separator()
        Append_Menu(-6, "Imprimir", True)
        Append_Menu(-5, "Salvar em arquivo", True, "(bmp, gif, jpg, png, txt, csv, wmf, emf)")
        ' This separator is keyed -7 so that AllowZoom can hide it together with the zoom items -8
        ' to -12.
        Append_Separator(-7)
        Append_Menu(-8, "Dezoom", sToolTip:="Desativa o zoom e volta para visualização normal do gráfico")
        ' Items -9 to -12 correspond to magnifications 2 to 5, both in the click handler and in
        ' vContextMenuStrip_Opened.
        Append_Menu(-9, EncodedStrings.nw(-1217734850), True)
        Append_Menu(-10, EncodedStrings.nw(-1217734847), True)
        Append_Menu(-11, EncodedStrings.nw(-1217734832), True)
        Append_Menu(-12, EncodedStrings.nw(-1217734813), True)

        vSeries = New ChartSeries
        tabP = New UserControl
        ' picGrafico lives inside tabP, which lives inside this control, so scrolling tabP moves
        ' the surface under the visible plot area.
        Controls.Add(tabP)
        picGrafico = New Control
        tabP.Controls.Add(picGrafico)
        tabP.ScrollControlIntoView(picGrafico)
        tabP.ContextMenuStrip = Nothing
        tabP.ContextMenu = Nothing
        ' Scrolling stays off until the first on-screen Redraw turns it on and sets real ranges.
        tabP.AutoScrollMinSize = New System.Drawing.Size(1, 1)
        tabP.AutoScroll = False
        ' rc covers the whole client area until the first Redraw narrows it to the plot frame.
        rc = ClientRectangle
        rcDestino = New Rectangle
        vZoom = False
        BackColor = Color.White
        BorderStyle = BorderStyle.FixedSingle

    End Sub

    Public Property AllowContextMenu As Boolean
        Get
            Return vAllowContextMenu
        End Get
        Set(value As Boolean)

            vAllowContextMenu = value

        End Set
    End Property

    ''' <summary>
    ''' Cancelling Opening leaves the menu attached but stops it from showing while AllowContextMenu
    ''' is False.
    ''' </summary>
    Private Sub vContextMenuStrip_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles vContextMenuStrip.Opening

        e.Cancel = Not vAllowContextMenu

    End Sub

    ''' <summary>
    ''' Hides or shows separator -7 and zoom items -8 to -12. It does not reset the current
    ''' magnification; the mouse handlers also test vAllowZoom before zooming.
    ''' </summary>
    Public Property AllowZoom As Boolean
        Get
            Return vAllowZoom
        End Get
        Set(value As Boolean)

            vAllowZoom = value

            Me.ContextMenuStrip.Items(-7 & String.Empty).Visible = vAllowZoom
            Me.ContextMenuStrip.Items(-8 & String.Empty).Visible = vAllowZoom
            Me.ContextMenuStrip.Items(-9 & String.Empty).Visible = vAllowZoom
            Me.ContextMenuStrip.Items(-10 & String.Empty).Visible = vAllowZoom
            Me.ContextMenuStrip.Items(-11 & String.Empty).Visible = vAllowZoom
            Me.ContextMenuStrip.Items(-12 & String.Empty).Visible = vAllowZoom

        End Set
    End Property

    ''' <summary>
    ''' Not bound with Handles; SetZoom and RemovePause call it to refresh the check marks. For
    ''' example, magnification 0 or 1 checks -8, and 3 checks -10.
    ''' </summary>
    Private Sub vContextMenuStrip_Opened()

        Menu_Check(-8, (vMagnification <= 1))
        Menu_Check(-9, (vMagnification = 2))
        Menu_Check(-10, (vMagnification = 3))
        Menu_Check(-11, (vMagnification = 4))
        Menu_Check(-12, (vMagnification >= 5))

    End Sub

    ''' <summary>
    ''' The alternate colors are only stored here; setting them does not repaint.
    ''' </summary>
    Public Property AlternateColor1 As KnownColor
        Get
            Return vAlternateColor1
        End Get
        Set(value As KnownColor)

            vAlternateColor1 = value

        End Set
    End Property

    Public Property AlternateColor2 As KnownColor
        Get
            Return vAlternateColor2
        End Get
        Set(value As KnownColor)

            vAlternateColor2 = value

        End Set
    End Property

    ''' <summary>
    ''' This setter and the other option setters keep the matching menu check mark in step and
    ''' repaint at once, so a change from code and one from the menu look the same.
    ''' </summary>
    Public Property DrawAlternateBackColor As Boolean
        Get
            Return vDrawAlternateBackColor
        End Get
        Set(value As Boolean)

            vDrawAlternateBackColor = value
            Menu_Check(-17, vDrawAlternateBackColor)
            DoPaint()

        End Set
    End Property

    Public Property SimpleDrawMode As Boolean
        Get
            Return vSimpleDrawMode
        End Get
        Set(value As Boolean)

            vSimpleDrawMode = value
            Menu_Check(-18, vSimpleDrawMode)
            DoPaint()

        End Set
    End Property

    ''' <summary>
    ''' This option has no menu item; the setter only stores the value and repaints.
    ''' </summary>
    Public Property DrawLegendBorder As Boolean
        Get
            Return vDrawLegendBorder
        End Get
        Set(value As Boolean)

            vDrawLegendBorder = value
            DoPaint()

        End Set
    End Property

    Public Property DrawLegendTextColorPoints As Boolean
        Get
            Return vDrawLegendTextColorPoints
        End Get
        Set(value As Boolean)

            vDrawLegendTextColorPoints = value
            DoPaint()

        End Set
    End Property

    Public Property DrawInGradientMode As Boolean
        Get
            Return vDrawInGradientMode
        End Get
        Set(value As Boolean)

            vDrawInGradientMode = value
            Menu_Check(-16, vDrawInGradientMode)
            DoPaint()

        End Set
    End Property

    Public Property DrawLegendCircles As Boolean
        Get
            Return vDrawLegendCircles
        End Get
        Set(value As Boolean)

            vDrawLegendCircles = value
            Menu_Check(-15, vDrawLegendCircles)
            DoPaint()

        End Set
    End Property

    ''' <summary>
    ''' Returns the same ChartSeries instance for the whole life of the control.
    ''' </summary>
    Public ReadOnly Property Series As ChartSeries
        Get
            Return vSeries
        End Get

    End Property

    ''' <summary>
    ''' Desenha o texto observação embaixo do gráfico
    ''' </summary>
    Public Property DrawObsDown As Boolean
        Get
            Return vDrawObsDown
        End Get
        Set(value As Boolean)
            vDrawObsDown = value
            DoPaint()
        End Set
    End Property

    ''' <summary>
    ''' The legend is drawn only when this is True and the series holds at least one entry.
    ''' </summary>
    Public Property DrawLegend As Boolean
        Get
            Return vDrawLegend
        End Get
        Set(value As Boolean)
            vDrawLegend = value
            DoPaint()
        End Set
    End Property

    Public Property DrawLegendLeft As Boolean
        Get
            Return vDrawLegendLeft
        End Get
        Set(value As Boolean)
            vDrawLegendLeft = value
            DoPaint()
        End Set
    End Property

    ''' <summary>
    ''' Paints synchronously rather than invalidating. OnPaint with a Graphics from CreateGraphics
    ''' raises Paint, so doPaintComp runs before this returns; every option setter and zoom change
    ''' goes through here.
    ''' </summary>
    Public Sub DoPaint()
        Using g As Graphics = CreateGraphics()
            OnPaint(New PaintEventArgs(g, ClientRectangle))
        End Using
    End Sub

#End Region

#Region " Private Method "

    ''' <summary>
    ''' Clears the surface and lays it out from the top down: title, observation, legend column,
    ''' then the dotted frame. Each part narrows the free area absT..absO horizontally and
    ''' absF..chartHeight vertically. The method ends by storing the inner plot rectangle in rc and,
    ''' unless updateSimpleMode is True, placing tabP and picGrafico over it. Images and printing
    ''' pass True to skip the scroll host and the zoom label.
    ''' </summary>
    Private Sub Redraw(ByRef g As Graphics, ClientRect As Rectangle, updateSimpleMode As Boolean)
        Dim myFont As Font = Nothing
        Dim textHeight As Integer
        Dim myPos As Integer
        Dim chartHeight As Single

        Dim absO As Single
        Dim absF As Single
        Dim absT As Single

        Dim incWidthBar As Int32

        Dim tamBar As Int32

        Dim myPathGradient As System.Drawing.Drawing2D.PathGradientBrush = Nothing
        Dim myGraphicsPath As Drawing2D.GraphicsPath
        Dim auxColorbkg As Color()

        Dim rx, ry As Int32  'Posição da Bullet em XY

        'Inicializa as coordenadas do gráfico
        absF = ClientRect.Top
        absT = ClientRect.Left + 1
        ' chartHeight is the bottom limit of the plot; with Top 0 and Height 300 it is 294.
        chartHeight = ClientRect.Height - absF - 6
        absO = ClientRect.Right - 1

        'Limpa a grade
        g.Clear(BackColor)

        'Inicializa o gradiente brush 
        myGraphicsPath = Nothing
        ' The path is created only in gradient mode; the legend loop uses it only in that mode.
        If vDrawInGradientMode Then
            myGraphicsPath = New Drawing2D.GraphicsPath(System.Drawing.Drawing2D.FillMode.Winding)
        End If

        'Array de cores para auxiliar na criação do gradiente
        auxColorbkg = New Color() {BackColor}

        'Desenha o título do gráfico
        If Series.ChartTitle <> String.Empty Then
            myFont = New Font(sFontePadrao, 14, FontStyle.Regular)
            ' Centred horizontally at half the width minus half the text width; a 400 wide area
            ' and a 120 wide title start at x=140. absF then moves below the title by the font
            ' height.
            g.DrawString(vSeries.ChartTitle, myFont, Brushes.Black, (ClientRect.Right - ClientRect.Left) / 2 - g.MeasureString(vSeries.ChartTitle, myFont).Width / 2, absF)
            absF += myFont.Height
            myFont.Dispose()
            myFont = Nothing
        ElseIf vSeries.ChartObs <> String.Empty AndAlso vDrawObsDown = False Then
            ' Without a title, an observation drawn at the top still gets a 5 pixel margin.
            absF += 5
        End If

        'Desenha a observação gráfico
        If vSeries.ChartObs <> String.Empty Then
            myFont = New Font(sFontePadrao, 8, FontStyle.Regular)

            ' Measured wrapped to the free width, so the height of a multi-line observation is
            ' known before placing it.
            textHeight = Math.Round(g.MeasureString(vSeries.ChartObs, myFont, New SizeF(absO - absT, 0)).Height)

            If vDrawObsDown Then
                ' At the bottom, the text ends at chartHeight, and chartHeight then rises by its
                ' height plus 5 so the frame stops above it.
                g.DrawString(vSeries.ChartObs, myFont, Brushes.Black, New RectangleF(absT, chartHeight - textHeight, ClientRect.Right - 1, chartHeight))
                chartHeight -= textHeight + 5
            Else
                g.DrawString(vSeries.ChartObs, myFont, Brushes.Black, New RectangleF(absT, absF, ClientRect.Right - 1, absF + textHeight))
                ' At the top, absF moves down by the text height plus 5.
                absF += textHeight + 5
            End If

            myFont.Dispose()
            myFont = Nothing
        End If

        'Desenha a legenda
        If vDrawLegend AndAlso Not vSeries Is Nothing AndAlso vSeries.Count > 0 Then

            myPos = 0

            Dim maxAbsF As Int32 = absF

            myFont = New Font(sFontePadrao, 8, FontStyle.Regular)

            ' The legend is one fifth of the free width: 498 pixels give 99.6, stored as 100.
            Dim maxLenght As Int32 = (absO - absT) / 5

            ' On the left, the legend starts at absT and the plot's left edge moves right by the
            ' legend width. On the right, the legend starts its width plus 2 before absO and the
            ' plot ends 2 pixels before it.
            If vDrawLegendLeft Then
                myPos = absT
                absT += maxLenght
            Else
                myPos = absO - maxLenght - 2
                Dim myMaxB As Int32 = absO
                absO = myPos - 2
            End If

            Dim textHeightBarS As Int32 = absF
            ' The swatch column is a fixed 13 pixels. Captions get a width of rx = maxLenght - 14
            ' and start at tamBar + 1, which is myPos + 14.
            Dim locAuxZoom As Int32 = 13

            rx = maxLenght - locAuxZoom - 1
            ry = locAuxZoom

            Dim locR As Rectangle = Nothing

            tamBar = myPos + locAuxZoom

            ' The first entry starts 5 pixels below the current top; maxAbsF then tracks the y of
            ' each following entry.
            maxAbsF += 5

            For r As Int32 = 0 To Series.Count - 1

                ' Each caption is measured wrapped to rx, so a long caption takes several lines
                ' and pushes the next entries down.
                textHeight = Math.Round(g.MeasureString(Series(r).SerieCaption, myFont, rx).Height)

                ' Centres the swatch in the caption height. The swatch is fontHeight - 11 tall,
                ' offset by (textHeight - (fontHeight - 10)) / 2; with font height 20 and a
                ' one-line caption of 20, it is 9 tall at offset 5.
                incWidthBar = (textHeight - (myFont.Height - 10)) / 2

                locR = New Rectangle(myPos + 4, maxAbsF + incWidthBar, locAuxZoom - 4, myFont.Height - 11)

                If vDrawLegendCircles Then

                    ' The shared path is reset and refilled with this swatch's shape, and the
                    ' previous brush is disposed. The new PathGradientBrush fades from the series
                    ' color at the centre to transparent at the outline, given by the
                    ' single-element auxColorbkg.
                    If vDrawInGradientMode Then
                        auxColorbkg(0) = Color.Transparent
                        myGraphicsPath.Reset()
                        myGraphicsPath.AddEllipse(locR)
                        If Not myPathGradient Is Nothing Then myPathGradient.Dispose()
                        myPathGradient = New Drawing2D.PathGradientBrush(myGraphicsPath)
                        myPathGradient.CenterColor = Color.FromKnownColor(Series(r).SerieColor)
                        myPathGradient.SurroundColors = auxColorbkg
                        g.FillEllipse(myPathGradient, locR)
                    Else
                        Using sb As New SolidBrush(Color.FromKnownColor(Series(r).SerieColor))
                            g.FillEllipse(sb, locR)
                        End Using
                    End If
                Else
                    If vDrawInGradientMode Then
                        auxColorbkg(0) = Color.Transparent
                        myGraphicsPath.Reset()
                        myGraphicsPath.AddRectangle(locR)
                        If Not myPathGradient Is Nothing Then myPathGradient.Dispose()
                        myPathGradient = New Drawing2D.PathGradientBrush(myGraphicsPath)
                        myPathGradient.CenterColor = Color.FromKnownColor(Series(r).SerieColor)
                        myPathGradient.SurroundColors = auxColorbkg
                        g.FillRectangle(myPathGradient, locR)
                    Else
                        Using sb As New SolidBrush(Color.FromKnownColor(Series(r).SerieColor))
                            g.FillRectangle(sb, locR)
                        End Using
                    End If
                End If

                If vDrawLegendTextColorPoints Then
                    Using sb As New SolidBrush(Color.FromKnownColor(vSeries(r).SerieColor))
                        g.DrawString(vSeries(r).SerieCaption, myFont, sb, New Rectangle(tamBar + 1, maxAbsF, rx, textHeight))
                    End Using
                Else
                    g.DrawString(vSeries(r).SerieCaption, myFont, Brushes.Black, New Rectangle(tamBar + 1, maxAbsF, rx, textHeight))
                End If

                locR = Nothing
                maxAbsF += textHeight

            Next

            If vDrawLegendBorder Then
                ' The border runs from just above the first entry down to the bottom of the last
                ' one, across the full legend width.
                g.DrawRectangle(Pens.Black, myPos, textHeightBarS + 3, maxLenght - 1, maxAbsF - textHeightBarS - 2)
            End If

            ' The zoom label appears only on screen, under the legend; magnification 3 shows
            ' "Zoom: 300%".
            If updateSimpleMode = False Then

                maxAbsF += 2

                If vMagnification > 1 Then
                    g.DrawString("Zoom: " & System.Math.Round(Zoom) & "%", Me.Font, Brushes.Black, New Rectangle(tamBar, maxAbsF, rx, textHeight))
                End If

            End If

            myFont.Dispose()
            myFont = Nothing

        End If

        'Desenha o retangulo base do gráfico
        Dim rctPen As New System.Drawing.Pen(Color.Black)
        rctPen.LineJoin = Drawing2D.LineJoin.Round
        rctPen.Width = 1
        rctPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        rctPen.DashCap = System.Drawing.Drawing2D.DashCap.Flat

        ' Dotted frame around the remaining free area, from absF + 2 down to chartHeight.
        g.DrawRectangle(rctPen, absT + 1, absF + 2, absO - absT - 2, chartHeight - absF)

        'Cria um retangulo de referencia para posicionamento da barra de rolagem
        Dim vClientRect As New Rectangle(absT + 6, absF + 1 + 6, absO - absT - 12, chartHeight - absF + 2 - 12)
        ' rc is the frame inset by 6 pixels on each side. It is the area the scroll host covers
        ' and the rectangle given to DrawChart for images and printing.
        rc = vClientRect

        ' Image and print passes leave tabP and picGrafico exactly as the last screen paint placed
        ' them.
        If updateSimpleMode = False Then

            'Desabilita o controle de rolagem
            tabP.AutoScroll = False
            ' Scrolling is switched off and back on before the new bounds and ranges are assigned.
            tabP.AutoScroll = True


            'Exibe a barra de rolagens de acordo com a medida da área a ser desenhada
            tabP.BackColor = BackColor
            tabP.Visible = True
            tabP.BringToFront()
            tabP.Bounds = rc

            'Atualiza as propriedades da barra de rolagens:
            tabP.HorizontalScroll.Maximum = IIf(Not vZoom, rc.Size.Width, rcDestino.Size.Width)
            tabP.HorizontalScroll.Minimum = 0

            tabP.VerticalScroll.Maximum = IIf(Not vZoom, rc.Size.Height, rcDestino.Size.Height)
            tabP.VerticalScroll.Minimum = 0

            'Exibe o controle que posiciona o bitMap a ser desenhado
            picGrafico.BackColor = BackColor
            picGrafico.Visible = True
            picGrafico.BringToFront()
            picGrafico.Left = tabP.ClientRectangle.Left
            picGrafico.Top = tabP.ClientRectangle.Top

            ' When zoomed, picGrafico becomes larger than tabP, which is what makes it scrollable.
            ' Refresh repaints it now, which raises DrawChart through picGrafico_Paint.
            picGrafico.Size = IIf(vZoom, rcDestino.Size, rc.Size)
            picGrafico.Refresh()

        End If

        vClientRect = Nothing
        rctPen.Dispose()
        rctPen = Nothing

        ' Final cleanup; the font is normally already released inside each block that created it.
        If Not myGraphicsPath Is Nothing Then
            myGraphicsPath.Dispose()
            myGraphicsPath = Nothing
        End If

        If Not myFont Is Nothing Then
            myFont.Dispose()
            myFont = Nothing
        End If

        If Not myPathGradient Is Nothing Then
            myPathGradient.Dispose()
            myPathGradient = Nothing
        End If

        auxColorbkg = Nothing

    End Sub

    ''' <summary>
    ''' Double-click returns to the normal view, but only while zoomed.
    ''' </summary>
    Private Sub picGrafico_DoubleClick(sender As Object, e As System.EventArgs) Handles picGrafico.DoubleClick
        If vZoom Then RemovePause()
    End Sub

    Private Sub picGrafico_Down(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picGrafico.MouseDown
        ' The press point is recorded only when zooming is allowed and the factor is still below
        ' 5.
        If e.Button = Windows.Forms.MouseButtons.Left And vAllowZoom And vMagnification < 5 Then
            mousePressedX = e.X
            mousePressedY = e.Y
        End If
    End Sub

    Private Sub picGrafico_Moved(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picGrafico.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left And vAllowZoom And vMagnification < 5 Then
            ' Both X and Y must differ from the press point. A move that stays on the press row or
            ' column sets the default cursor and does not arm vModoGrande.
            If e.X <> mousePressedX And e.Y <> mousePressedY Then
                picGrafico.Cursor = Cursors.Hand
                vModoGrande = True
            Else
                picGrafico.Cursor = Cursors.Default
            End If
        End If

    End Sub

    Private Sub picGrafico_Up(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picGrafico.MouseUp
        ' The zoom steps only when a drag armed vModoGrande and the cursor is still the hand.
        ' SetZoom(0) advances 0→2, 2→3, 3→4, 4→5.
        If e.Button = Windows.Forms.MouseButtons.Left And vAllowZoom AndAlso (vModoGrande And picGrafico.Cursor = Cursors.Hand) Then
            picGrafico.Cursor = Cursors.Default
            If vMagnification < 5 Then SetZoom(0)
            vModoGrande = False
        End If
    End Sub

    Private Sub picGrafico_Paint(sender As Object, e As PaintEventArgs) Handles picGrafico.Paint

        ' The scroll position is saved before drawing and restored afterwards; a (0,0) position is
        ' not restored.
        Dim p As Point = New Point(tabP.HorizontalScroll.Value, tabP.VerticalScroll.Value)
        e.Graphics.SmoothingMode = SmoothingMode.HighQuality
        e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SystemDefault
        e.Graphics.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality

        ' The magnification reaches DrawChart as an Integer: 0 when not zoomed, otherwise 2 to 5.
        RaiseEvent DrawChart(e.Graphics, picGrafico.ClientRectangle, CInt(vMagnification))

        If Not p.IsEmpty() Then
            tabP.AutoScrollPosition = p
        End If

    End Sub

    ''' <summary>
    ''' A value of 1 or less steps the factor: 0 or 1 become 2, 2 to 5 go up by one, anything else
    ''' goes back to 1. Larger values, such as the menu's 2 to 5, are used directly. rcDestino and
    ''' vZoom are then derived from the new factor.
    ''' </summary>
    Private Sub SetZoom(ByVal value As Double)

        If value <= 1D Then
            Select Case vMagnification
                Case 0, 1
                    vMagnification = 2
                Case 2, 3, 4, 5
                    vMagnification += 1
                Case Else
                    vMagnification = 1
            End Select
        Else
            vMagnification = value
        End If

        rcDestino = New Rectangle
        rcDestino = New Rectangle(rc.Left, rc.Top, CInt(rc.Width * vMagnification), CInt(rc.Height * vMagnification))
        vZoom = vMagnification > 1D

        ' The mouse position relative to picGrafico is read before repainting, then used as the
        ' scroll target so the view moves toward it.
        Dim p As Point = picGrafico.PointToClient(MousePosition)

        DoPaint()

        'Ajusta o scrolling para um ponto específico
        tabP.AutoScrollPosition = p

        vContextMenuStrip_Opened()

    End Sub

    ''' <summary>
    ''' Zoom state is cleared before the check marks and the repaint, so both see factor 0.
    ''' </summary>
    Private Sub RemovePause()

        rcDestino = Nothing
        vZoom = False
        vMagnification = 0

        vContextMenuStrip_Opened()

        DoPaint()

    End Sub

#End Region

#Region " Public Methods "

    Public Sub NotZoom()
        RemovePause()
    End Sub

    Public Sub DoZoom(ByVal PercentZoom As Int32, ByVal CenterPoint As System.Drawing.Point,
                      Optional ByRef ErrosRetorno As String = "")
        ErrosRetorno = "Not implemented"
        DoPaint()
    End Sub

    ''' <summary>
    ''' Handles this control's own Paint, which DoPaint also reaches. The scroll position is saved
    ''' and restored around Redraw, which toggles tabP.AutoScroll and resets its bounds.
    ''' </summary>
    Private Sub doPaintComp(sender As Object, e As PaintEventArgs) Handles Me.Paint

        ' Determina um cursor de rolagem virtual (para rolar um bitMap do control)
        Dim p As Point = New Point(tabP.HorizontalScroll.Value, tabP.VerticalScroll.Value)

        e.Graphics.SmoothingMode = SmoothingMode.HighQuality
        e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SystemDefault
        e.Graphics.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality

        Redraw(e.Graphics, ClientRectangle, False)

        ' Desloca o Scrolling para uma posicao específica (offset)
        If Not p.IsEmpty() Then
            tabP.AutoScrollPosition = p
        End If

    End Sub

    ''' <summary>
    ''' Any resize discards the zoom, because rc changes and rcDestino would no longer match it.
    ''' </summary>
    Private Sub Tela_Redimensionada(sender As Object, e As EventArgs) Handles Me.Resize

        RemovePause()

    End Sub

    ''' <summary>
    ''' Retorna true se o gráfico estiver com zoom ativado
    ''' </summary>
    Public ReadOnly Property IsZooned As Boolean
        Get
            Return vZoom
        End Get
    End Property

    ''' <summary>
    ''' Percentage form of the factor: 3 gives 300, and no zoom gives 0.
    ''' </summary>
    Public ReadOnly Property Zoom As Double
        Get
            Return vMagnification * 100D
        End Get
    End Property

    ''' <summary>
    ''' Separators are named after their index. Several created with the default 0 share the name
    ''' "0", so a key lookup finds only the first of them.
    ''' </summary>
    Protected Sub Append_Separator(Optional Index As Int32 = 0)
        Dim oSep As ToolStripSeparator = New ToolStripSeparator
        oSep.Name = Index & String.Empty
        ContextMenuStrip.Items.Add(oSep)
    End Sub

    ''' <summary>
    ''' The Name holds the index as text, which the click handler turns back into the integer. Keys
    ''' must be unique for lookups to reach the intended item.
    ''' </summary>
    Protected Sub Append_Menu(Index As Int32, sText As String, Optional bActivate As Boolean = True, Optional sToolTip As String = "")
        Dim oMenu As New ToolStripMenuItem(sText)
        oMenu.ToolTipText = sToolTip
        oMenu.Enabled = bActivate
        oMenu.Name = Index & String.Empty
        vContextMenuStrip.Items.Add(oMenu)
    End Sub

    ''' <summary>
    ''' An empty sText leaves the caption as it is and changes only Enabled.
    ''' </summary>
    Protected Sub Menu_Activate(Index As Int32, Optional sText As String = "", Optional bActivate As Boolean = True)

        If sText <> String.Empty Then
            ContextMenuStrip.Items(Index & String.Empty).Text = sText
        End If

        ContextMenuStrip.Items(Index & String.Empty).Enabled = bActivate
    End Sub

    Protected Sub Menu_Visible(Index As Int32, Optional bVisible As Boolean = True)
        ContextMenuStrip.Items(Index & String.Empty).Visible = bVisible
    End Sub

    ''' <summary>
    ''' The index must name a ToolStripMenuItem, because the item is cast with DirectCast.
    ''' </summary>
    Protected Sub Menu_Check(Index As Int32, Optional bCheck As Boolean = True)
        DirectCast(ContextMenuStrip.Items(Index & String.Empty), ToolStripMenuItem).Checked = bCheck
    End Sub

    ''' <summary>
    ''' Returns a new bitmap of the client size that the caller owns and must dispose, as the click
    ''' handler does with Using.
    ''' </summary>
    Public Function GetImage() As Bitmap

        Dim auxBmp As New Bitmap(ClientRectangle.Width, ClientRectangle.Height)

        Dim Grafico As Graphics = Graphics.FromImage(auxBmp)
        Grafico.TranslateTransform(ClientRectangle.Left, ClientRectangle.Top)
        Grafico.SmoothingMode = SmoothingMode.HighQuality
        Grafico.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SystemDefault
        Grafico.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality

        ' Layout runs first so that rc is fresh. DrawChart then draws into rc at zoom 1, so the
        ' image never shows the zoomed view or scroll bars.
        Redraw(Grafico, ClientRectangle, True)

        RaiseEvent DrawChart(Grafico, rc, 1)

        Grafico.Dispose()

        Return auxBmp

    End Function

    ''' <summary>
    ''' Limpa todos os menus do controle de menu de contexto local
    ''' </summary>
    Private Sub ClearMenu()
        If Not ContextMenuStrip Is Nothing Then
            ContextMenuStrip.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' rc is saved and restored because Redraw with PageBounds recomputes it for the page. After
    ''' printing, rc again describes the on-screen plot area that SetZoom scales.
    ''' </summary>
    Private Sub printDocument_PrintPage(sender As System.Object, e As System.Drawing.Printing.PrintPageEventArgs)

        Dim auxRect As Rectangle = rc

        e.Graphics.SmoothingMode = SmoothingMode.HighQuality
        e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
        e.Graphics.CompositingMode = System.Drawing.Drawing2D.CompositingMode.SourceOver
        e.Graphics.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality

        e.Graphics.TranslateTransform(ClientRectangle.Left, ClientRectangle.Top)

        Redraw(e.Graphics, e.PageBounds, True)

        RaiseEvent DrawChart(e.Graphics, rc, 1)

        ' The chart always prints on a single page.
        e.HasMorePages = False

        rc = auxRect

    End Sub

    Private Sub ContextMenuStrip_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles vContextMenuStrip.ItemClicked

        Dim snItem As Int32

        ' Turns the clicked item's Name back into its integer key.
        snItem = Numeros.ValInt(e.ClickedItem.Name)

        ' The menu is hidden first so that dialogs and clipboard actions run with it closed.
        vContextMenuStrip.Hide()

        Select Case snItem

            Case -15 'Legenda com circulos
                ' The toggles go through the property setters, which update the check mark and
                ' repaint.
                DrawLegendCircles = Not vDrawLegendCircles

            Case MF_MENU_ABSNEGATIVOS
                ' Only flips the series flag; SeriesChanged updates the check mark and repaints
                ' when the series raises its change event.
                Series.DrawAbsNegativeNumbers = Not Series.DrawAbsNegativeNumbers

            Case -18 'Modo Rápido
                SimpleDrawMode = Not vSimpleDrawMode

            Case -16 'Modo de desenho em gradiente
                DrawInGradientMode = Not vDrawInGradientMode

            Case -17 'Em formato de listras para melhor visualização
                DrawAlternateBackColor = Not vDrawAlternateBackColor

            Case -2 'Copiar imagem para a área de transferência
                Clipboard.Clear()
                Using img As Bitmap = GetImage()
                    Clipboard.SetImage(img)
                End Using

            Case -3 'Copiar dados

                ' The table text from GetDataTable, using the given separator, is placed on the
                ' clipboard.
                Dim auxSt As String = GetDataTable(EncodedStrings.nw(-1217734711))
                Geral.CopiaTextoClipboard(auxSt, String.Empty)

            Case -6 'Imprimir
                Dim printer As New Printer
                Dim i As Int32
                Dim numCopies As Int32 = 1

                ' Printing happens only when SelectPrinter returns True. Each Print call renders
                ' one page through printDocument_PrintPage, repeated numCopies times.
                If printer.SelectPrinter(numCopies, True) Then

                    AddHandler printer.GetDrawHandle.PrintPage, AddressOf printDocument_PrintPage

                    For i = 1 To numCopies
                        printer.Print()
                    Next

                End If

                ' The printer is disposed whether or not anything was printed.
                printer.Dispose()
                printer = Nothing

            Case -5 'Salva o grafico

                Dim arquivoSave As String = "C:\Arquivo"

                ' Nothing is saved unless the dialog call returns True; the extension of
                ' arquivoSave then chooses the format.
                If Arquivos.DialogoSalvarArquivo(arquivoSave, "Salvar arquivo", "Imagens", CurDir(), "Planilha Excel", True, True) = True Then

                    ' The extension is trimmed and lower-cased before matching. Extensions with no
                    ' case, such as jpg, fall through to JPEG.
                    Select Case Arquivos.RetornaExtensaoArquivo(arquivoSave, String.Empty).Trim.ToLower

                        Case "bmp"
                            Using img As Bitmap = GetImage()
                                Imagens.GravarImagem(arquivoSave, img, ImageFormat.Bmp, True, String.Empty)
                            End Using

                        Case "emf"
                            Using img As Bitmap = GetImage()
                                Imagens.GravarImagem(arquivoSave, img, ImageFormat.Wmf, True, String.Empty)
                            End Using

                        Case "wmf"
                            Using img As Bitmap = GetImage()
                                Imagens.GravarImagem(arquivoSave, img, ImageFormat.Png, True, String.Empty)
                            End Using

                        Case "gif"
                            Using img As Bitmap = GetImage()
                                Imagens.GravarImagem(arquivoSave, img, ImageFormat.Gif, True, String.Empty)
                            End Using

                        Case "png"
                            Using img As Bitmap = GetImage()
                                Imagens.GravarImagem(arquivoSave, img, ImageFormat.Png, True, String.Empty)
                            End Using

                        ' The csv and txt cases write the GetDataTable text, each with its own
                        ' separator, instead of an image.
                        Case "csv"
                            Arquivos.GravarArquivoTexto(arquivoSave, GetDataTable(EncodedStrings.nw(-1217734711)), False, True, Nothing, String.Empty)

                        Case "txt"
                            Arquivos.GravarArquivoTexto(arquivoSave, GetDataTable(EncodedStrings.nw(-1217741187)), False, True, Nothing, String.Empty)

                        Case Else
                            Using img As Bitmap = GetImage()
                                Imagens.GravarImagem(arquivoSave, img, ImageFormat.Jpeg, True, String.Empty)
                            End Using

                    End Select

                End If

            ' Item -8 leaves zoom, and items -9 to -12 set the factor to 2 through 5.
            Case -8 'DeZoom
                RemovePause()

            Case -9
                SetZoom(2)

            Case -10
                SetZoom(3)

            Case -11
                SetZoom(4)

            Case -12
                SetZoom(5)

        End Select

    End Sub

    ''' <summary>
    ''' Retorna um texto no padrão de tabela do grafico
    ''' </summary>
    Public Function GetDataTable(Optional ByVal Separator As String = ControlChars.Tab, Optional Formated As Boolean = False) As String

        ' Builds a title line underlined with '=' of the same length, a row of point captions, a
        ' blank line, then one line of values per series joined by Separator.
        Dim countX As Int32
        Dim countY As Int32
        Dim TextData As String = String.Empty
        Dim TextCaption As String = String.Empty
        ' The set is case-insensitive, so "Jan" and "JAN" make one caption. Captions appear in the
        ' order first seen across all series.
        Dim addedCaptions As New System.Collections.Generic.HashSet(Of String)(StringComparer.CurrentCultureIgnoreCase)

        TextCaption = Series.ChartTitle & Microsoft.VisualBasic.vbNewLine & StrDup(Len(Series.ChartTitle), "=") & Microsoft.VisualBasic.vbNewLine

        ' Example: two series with points Jan=10, Fev=20 and Jan=30, Fev=40, using a tab
        ' separator. The result has the row "Jan<tab>Fev", then a blank line, then "10<tab>20" and
        ' "30<tab>40".
        For countY = 0 To Series.Count - 1

            For countX = 0 To Series(countY).Count - 1

                'Adiciona o caption se não existe
                If addedCaptions.Add(Series(countY)(countX).Caption) Then
                    ' The separator is added only from the second caption on, so the row does not
                    ' start with one.
                    TextCaption &= IIf(addedCaptions.Count > 1, Separator, String.Empty) & Series(countY)(countX).Caption
                End If

                If Formated Then
                    ' With Formated True, each value goes through Formatacao.Formata_Numeros;
                    ' otherwise the raw value is appended.
                    TextData &= IIf(countX > 0, Separator, String.Empty) & Formatacao.Formata_Numeros(Series(countY)(countX).Value.ToString, 2, False, String.Empty)
                Else
                    TextData &= IIf(countX > 0, Separator, String.Empty) & Series(countY)(countX).Value
                End If

            Next

            TextData &= Microsoft.VisualBasic.vbNewLine

        Next

        Dim returnString As String

        returnString = TextCaption & Microsoft.VisualBasic.vbNewLine & TextData

        Return returnString

    End Function

    ''' <summary>
    ''' Keeps the check mark in step with the series flag whether it changed from the menu or from
    ''' code.
    ''' </summary>
    Private Sub SeriesChanged() Handles vSeries.DrawAbsNegativeNumbersChangeEvent

        Menu_Check(MF_MENU_ABSNEGATIVOS, Series.DrawAbsNegativeNumbers)
        DoPaint()

    End Sub

    ''' <summary>
    ''' Returns the item's check state, or False when no item has that key.
    ''' </summary>
    Protected Default ReadOnly Property MenuIsCheched(Index As Int32) As Boolean
        Get
            Dim oMenu As ToolStripMenuItem

            oMenu = DirectCast(Me.ContextMenuStrip.Items(Index & String.Empty), ToolStripMenuItem)

            If oMenu Is Nothing Then
                Return False
            Else
                Return oMenu.Checked
            End If

        End Get
    End Property

#End Region

End Class
End Namespace
