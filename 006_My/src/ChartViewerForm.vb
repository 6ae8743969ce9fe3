' Shows a chart and the data grid behind it on two tabs, and lets the user print, save, open or
' mail whichever tab is selected. A caller first runs ApplyChartSettings, which clears the series
' and grid, then runs AddSeries once per series, so each series adds one chart series and one grid
' row. Every output path checks the selected tab: the chart tab produces a JPEG from
' ChartView.GetImage, and the other tab produces tab-separated text from the grid. The
' mInicializado flag keeps the form setup from running again when the form loads a second time,
' unless Force is passed.
Imports QUAVOTRA.ResLib
Imports NORRARA

Public NotInheritable Class ChartViewerForm
    Private mInicializado As Boolean

    ''' <summary>
    ''' Writes the current tab's output to a fixed file name in the application's temp folder,
    ''' deleting any earlier copy, then passes the path to ExecutarCMD. Each click overwrites the
    ''' same grafico.jpg or grafico.csv.
    ''' </summary>
    Private Sub mnuCopiarImagemAreaTransferencia_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenButton.Click
        Dim arquivoGravacao As String = String.Empty
        If Me.TabHost.SelectedTab.Equals(Me.ChartTab) Then
            arquivoGravacao = String.Concat(Arquivos.RetornaPastaTemp(My.Application.Info.AssemblyName), "\grafico.jpg")
            Arquivos.ApagarArquivo(arquivoGravacao, False, True, String.Empty)
            Imagens.GravarImagemJpeg(arquivoGravacao, Me.ImagemGrafico, True, String.Empty)
        Else
            arquivoGravacao = String.Concat(Arquivos.RetornaPastaTemp(My.Application.Info.AssemblyName), "\grafico.csv")
            Arquivos.ApagarArquivo(arquivoGravacao, False, True, String.Empty)
            Dim Retorno As String = Me.DataGrid.Copy(True, False, vbTab)
            ' Grid text is copied with tab separators, and the marker string is also turned into
            ' tabs before the file is written.
            Arquivos.GravarArquivoTexto(arquivoGravacao, Replace(Retorno, "​", vbTab), False, True, Nothing, String.Empty)
        End If
        Geral.ExecutarCMD(arquivoGravacao, String.Empty, False, True)
    End Sub

    ''' <summary>
    ''' The data item passes True to the mail form's authentication setting and the image item
    ''' passes False. Both export whichever tab is selected, not a fixed type.
    ''' </summary>
    Private Sub ExportDataItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExportDataItem.Click
        ShowExportDialog(True, String.Empty)
    End Sub

    Private Sub ExportImageItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExportImageItem.Click
        ShowExportDialog(False, String.Empty)
    End Sub

    ''' <summary>
    ''' Builds the same temp file as the open handler, then fills the shared mail form and shows it
    ''' modally. The form is hidden and re-initialized with Force first, so values left from an
    ''' earlier export are reset before the new ones are set.
    ''' </summary>
    Public Sub ShowExportDialog(ByVal autenticar As Boolean, ByVal textoEntrada As String)
        Dim arquivoGravacao As String = String.Empty
        If Me.TabHost.SelectedTab.Equals(Me.ChartTab) Then
            arquivoGravacao = String.Concat(Arquivos.RetornaPastaTemp(My.Application.Info.AssemblyName), "\grafico.jpg")
            Arquivos.ApagarArquivo(arquivoGravacao, False, True, String.Empty)
            Imagens.GravarImagemJpeg(arquivoGravacao, Me.ImagemGrafico, True, String.Empty)
        Else
            arquivoGravacao = String.Concat(Arquivos.RetornaPastaTemp(My.Application.Info.AssemblyName), "\grafico.csv")
            Arquivos.ApagarArquivo(arquivoGravacao, False, True, String.Empty)
            Dim Retorno As String = Me.DataGrid.Copy(True, False, vbTab)
            Arquivos.GravarArquivoTexto(arquivoGravacao, Replace(Retorno, "​", vbTab), False, False, Nothing, String.Empty)
        End If

        My.Forms.MailSenderForm.Hide()
        My.Forms.MailSenderForm.Initialize(True)
        With My.Forms.MailSenderForm
            ' Entry text is only added when it is not blank after trimming.
            If Trim(textoEntrada) <> String.Empty Then .AddEntryValue(textoEntrada)
            ' Recipient and copy addresses are fixed here, and the temp file is attached.
            .SetToAddress("destinatario@empresa.example")
            .SetCcAddress("copia@empresa.example")
            .SetAttachmentPaths(arquivoGravacao)
            .SetAuthenticated(autenticar)
            .ShowDialog()
        End With

    End Sub

    Private Sub frmGraficos_KeyDown(ByVal keyCode As System.Windows.Forms.Keys, ByVal bControlKey As Boolean)
        Select Case keyCode
            Case Keys.Escape
                Me.Close()
            Case Keys.I
                If bControlKey Then Me.PrintButton_Click(Me, New EventArgs)
        End Select
    End Sub

    ''' <summary>
    ''' Imprime documento
    ''' </summary>
    ''' <param name="e">Evento do PrintPageEventArgs</param>
    ''' <remarks></remarks>
    Private Sub doc_PrintPage(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' The aspect ratio is taken as height over width and then applied back to the width. For
        ' an 800x600 image, the ratio is 0.75 and the height comes out as 600, so the image is
        ' drawn at its own size from the page origin.
        Dim img As Image = Me.ImagemGrafico
        Dim largura As Integer = img.Width
        Dim altura As Integer = img.Height
        Dim RLarguraAltura As Double = altura / largura

        altura = CInt(largura * RLarguraAltura)
        e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        e.Graphics.DrawImage(img, 0, 0, largura, altura)

    End Sub

    ''' <summary>
    ''' A new printer object is created on every click, and the page handler is attached only when
    ''' SelectPrinter returns True. Any exception from choosing a printer or printing goes to
    ''' ExibeErros instead of escaping the click.
    ''' </summary>
    Private Sub PrintButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintButton.Click

        Try
            ' CHAMA BANDEJA COMUM DE IMPRESSÃO DO SO
            Dim objPrintDoc As New NORRARA.Impressao.Printer
            With objPrintDoc
                If .SelectPrinter(1, True) Then

                    '---CRIA EVENTO PARA OBTENÇÃO DO CONTEUDO
                    AddHandler objPrintDoc.DrawPage, AddressOf doc_PrintPage
                    objPrintDoc.Print()
                End If


            End With

        Catch ex As Exception
            Geral.ExibeErros(ex, String.Empty)
        End Try

    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        Dim arquivoGravacao As String = String.Empty

        If Me.TabHost.SelectedTab.Equals(Me.ChartTab) Then

            ' Cancelling the save dialog exits before the existence check, so no warning is shown
            ' for a cancelled save.
            If Arquivos.DialogoSalvarArquivo(arquivoGravacao, "*.jpeg", String.Empty, String.Empty, "Gravar Gráfico em Arquivo", True) Then
                Arquivos.ApagarArquivo(arquivoGravacao, False, True, String.Empty)
                ' Pending window messages are processed after the delete and before the JPEG is
                ' written.
                Application.DoEvents()
                Imagens.GravarImagemJpeg(arquivoGravacao, Me.ImagemGrafico, True, String.Empty)
            Else
                Exit Sub
            End If

        Else


            If Arquivos.DialogoSalvarArquivo(arquivoGravacao, "*.csv", String.Empty, String.Empty, "Gravar Dados Gráfico", True) Then
                Arquivos.ApagarArquivo(arquivoGravacao, False, True, String.Empty)
                Dim Retorno As String = Me.DataGrid.Copy(True, False, vbTab)
                ' Unlike the temp-file paths, the grid text is written as copied, with no marker
                ' replacement.
                Arquivos.GravarArquivoTexto(arquivoGravacao, Retorno, False, False, Nothing, String.Empty)
            Else
                Exit Sub
            End If


        End If
        ' Runs after either branch writes, and warns when the chosen path still has no file.
        If Not Arquivos.ArquivoExiste(arquivoGravacao, False) Then
            Geral.MsgBox("Arquivo não gerado.", MsgBoxStyle.Exclamation, String.Empty)

        End If

    End Sub

    Private Sub frmGraficos_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Me.frmGraficos_KeyDown(e.KeyCode, e.Control)
    End Sub

    ''' <summary>
    ''' Despite its name, this runs on Load. It sets the icon and performs first-time setup without
    ''' Force.
    ''' </summary>
    Private Sub frmGraficos_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = AppResLib.RecIcone("favicon.ico")
        Initialize()
    End Sub

    Public Sub Initialize(Optional ByVal Force As Boolean = False)
        ' Clears the grid and chart series, then refills the chart-type list. Each item starts
        ' with its type number, so the number can later be read back from the item text.
        If Force OrElse mInicializado = False Then
            Me.DataGrid.ActivateContextMenu()
            Me.DataGrid.ClearRows()
            Me.DataGrid.ClearCols()

            Me.ChartView.DrawAlternateBackColor = False
            Me.ChartView.DrawInGradientMode = False
            Me.ChartView.Series.Clear()


            ' The combo is disabled while it is refilled, so the change handler skips redrawing
            ' until the list is complete.
            Me.ChartTypeCombo.Enabled = False
            Me.ChartTypeCombo.Items.Clear()
            Me.ChartTypeCombo.Items.Add(CStr(0) & "-Colunas")
            Me.ChartTypeCombo.Items.Add(CStr(1) & "-Barras")
            Me.ChartTypeCombo.Items.Add(CStr(2) & "-Linha")
            Me.ChartTypeCombo.Items.Add(CStr(3) & "-Pizza")
            Me.ChartTypeCombo.Items.Add(CStr(4) & "-Linha com Marcadores")
            Me.ChartTypeCombo.Items.Add(CStr(5) & "-Área")
            Me.ChartTypeCombo.SelectedIndex = 0
            Me.ChartTypeCombo.Enabled = True

            Me.ChartTypeCombo.SelectedIndex = 0
            Me.mInicializado = True

        End If
    End Sub

    ''' <summary>
    ''' Adds one chart series and one grid row per call, and does nothing for a null or empty list.
    ''' A grid column is created only when a value's index is beyond the existing columns. If the
    ''' first series has 3 values and a later one has 5, only columns 3 and 4 are added, using the
    ''' later series' keys as headers.
    ''' </summary>
    Public Sub AddSeries(ByRef valores As List(Of KeyValuePair(Of String, Double)), ByRef cor As KnownColor, ByRef nome As String, ByVal decimais As Short)

        If Not valores Is Nothing AndAlso valores.Count > 0 Then
            Dim serie As New NORRARA.Visual.WinForms.Chart.ChartSerie
            Me.ChartView.Series.Add(serie)
            serie.SerieCaption = nome

            ' The loop counter is a Short, so a list longer than 32767 entries overflows it.
            For I As Short = 0 To valores.Count - 1
                If I > Me.DataGrid.Columns.Count - 1 Then
                    'CriaColunas
                    Me.DataGrid.AddColumnText(valores(I).Key, False, 0, True, String.Empty, 2, True, KnownColor.Transparent, KnownColor.Transparent, True, DataGridViewContentAlignment.NotSet)
                    Me.DataGrid.Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
            Dim Lin As Integer = Me.DataGrid.AddRow()
            Me.DataGrid.Rows(Lin).HeaderCell.Value = nome
            Me.DataGrid.Rows(Lin).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' The row text colour is set from the colour argument even when it is Transparent. The
            ' series colour is changed only for a non-transparent colour.
            Me.DataGrid.Rows(Lin).DefaultCellStyle.ForeColor = System.Drawing.Color.FromKnownColor(cor)
            For J As Integer = 0 To valores.Count - 1
                Dim newPoint As New NORRARA.Visual.WinForms.Chart.ChartPoint
                ' The chart gets the raw value, while the grid cell gets the value formatted to
                ' the requested number of decimals.
                Dim valorFormatado As String = Formatacao.Formata_Numeros(valores(J).Value, decimais, False, String.Empty)
                newPoint.Value = valores(J).Value
                newPoint.Tag = String.Empty
                newPoint.Caption = valores(J).Key
                serie.Add(newPoint)
                Me.DataGrid.SetTextMatrix(Lin, J, valorFormatado)
            Next
            If cor <> KnownColor.Transparent Then
                serie.SerieColor = cor
            End If
        End If

    End Sub

    ''' <summary>
    ''' Selects the combo item whose text matches the numeric value of the chart type. It then sets
    ''' the legend, title and notes, where each [DS] in the template becomes a line break. Series,
    ''' rows and columns are cleared, so any AddSeries calls must come after this method.
    ''' </summary>
    Public Sub ApplyChartSettings(ByVal chartType As NORRARA.Visual.WinForms.Chart.enChartType, ByVal tituloGrafico As String, ByVal drawLegend As Boolean, ByVal template As String)

        Me.ChartTypeCombo.SelectedIndex = NORRARA.Visual.WinForms.Base.LocalizaItemCombo(Me.ChartTypeCombo, CStr(chartType), True, True, -1)
        Me.ChartView.DrawLegend = drawLegend
        Me.ChartView.Series.ChartTitle = tituloGrafico
        Me.ChartView.Series.Clear()
        Me.ChartView.Series.ChartObs = Trim(Replace(template, "[DS]", vbCrLf))
        Me.DataGrid.Rows.Clear()
        Me.DataGrid.Columns.Clear()


    End Sub

    Private ReadOnly Property ImagemGrafico() As System.Drawing.Image
        Get
            Return Me.ChartView.GetImage()
        End Get

    End Property


    Private Sub ChartTypeCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChartTypeCombo.SelectedIndexChanged
        If Me.ChartTypeCombo.Enabled Then
            Me.ChartView.Visible = False
            ' Val reads the leading digits of the item text, so "2-Linha" gives type 2. The chart
            ' is hidden while it redraws and shown again afterwards.
            Me.ChartView.ChartType = CShort(Val(Me.ChartTypeCombo.Text))
            Me.ChartView.DoDrawChart()
            Me.ChartView.Visible = True
        End If
    End Sub
End Class
