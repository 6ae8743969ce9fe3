' Loads every row of the Ativos table into the flexClientes grid, rewrites column 5 as an hour
' value and colors columns 2 and 3 as status cues. Load registers the form in the main window list
' and calls Initialize, which builds the grid menu and runs Pesquisar behind the loading label
' toggled by Mostra_Msg. The menu and double-click open the chosen row in ConfigForm or
' ClientRecordForm using columns 0 and 1. cmdImprimir reuses cmdPrint_Click with
' AppSession.OutputMode switched to printed output, and the grid's process events drive
' AppSession.ProgressPopup.
Imports NORRARA.Dados
Imports NORRARA.Visual

Partial Public NotInheritable Class ReportGridForm

    ''' <summary>
    ''' Set after the first Initialize, so later calls without bForce skip adding the menu items
    ''' again and skip reloading the grid.
    ''' </summary>
    Private mbInit As Boolean

    Private Sub cmdPesquisar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPesquisar.Click

        Pesquisar()

    End Sub

    Private Sub ReportGridForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.Icon = ResourceLoader.LoadIcon("ativos", 0)
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        ' With False this does work only on the first call for this form instance.
        Initialize(False)

    End Sub

    Private Sub ReportGridForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        ' Disposing on close means a later My.Forms.ReportGridForm access creates a new instance,
        ' which runs Load and Initialize again.
        MyBase.Dispose()

    End Sub

    Public Sub Initialize(Optional ByVal bForce As Boolean = False)

        If bForce OrElse Not mbInit Then

            cmdImprimir.PermiteImprimir(True)
            cmdPrint.PermiteImprimir(True)

            flexClientes.AllowMenus = True
            flexClientes.AddMenu("ABRIR", "abrir", String.Empty)
            flexClientes.AddMenu("LOG", "log", String.Empty)
            flexClientes.AddMenuSep()
            flexClientes.AddMenu("PESQUISAR", "pesquisar", String.Empty)
            flexClientes.AddMenu("LOCALIZAR", "localizar", String.Empty)
            flexClientes.AllowInsertRemoveRows = False

            ' Hides the grid and both print buttons behind lblCargando while the query runs;
            ' Pesquisar shows them again on both its success and error paths.
            Mostra_Msg(True)

            Pesquisar()

            mbInit = True

        End If

    End Sub

    Private Sub flexMenuClick(ByVal nRow As Integer, ByVal nCol As Integer, ByVal sCMnu As String) Handles flexClientes.MenuClick

        ' Trimming and lowercasing lets flexDblClick pass "abrir" and still match the same branch
        ' as the menu key.
        Select Case LCase(Trim(sCMnu))
            Case "abrir"
                '
                If FormStateHelpers.ShowOrActivateForm(My.Forms.ConfigForm, False, False, True, True, "ativo", DialogMode.Normal, DialogResult.None) Then
                    My.Forms.ConfigForm.NotesTimedTextBox.Text = flexClientes.TextMatrix(nRow, 0)
                    My.Forms.ConfigForm.LoadRecord()
                End If
                '
            Case "log"
                '
                If FormStateHelpers.ShowOrActivateForm(My.Forms.ClientRecordForm, False, False, True, True, "log", DialogMode.Normal, DialogResult.None) Then
                    ' Column 0 goes to the filter box and column 1 to the search box of the log
                    ' form.
                    My.Forms.ClientRecordForm.FilterTimerBox.Text = flexClientes.TextMatrix(nRow, 0)
                    My.Forms.ClientRecordForm.GetAutoSearchTextBox.Text = flexClientes.TextMatrix(nRow, 1)
                End If
                '
            Case "pesquisar"
                '
                flexClientes.FindText(False, String.Empty)
                '
            Case "localizar"
                '
                flexClientes.FindText(True, String.Empty)
                '
        End Select

    End Sub

    Private Sub flexDblClick(ByVal nRow As Integer, ByVal nCol As Integer) Handles flexClientes.DblClick

        If flexClientes.Row >= 0 Then
            ' Uses the grid's current Row rather than nRow, and column 0, so the double-clicked
            ' cell's column has no effect.
            flexMenuClick(flexClientes.Row, 0, "abrir")
        End If

    End Sub

    Private Sub Pesquisar()

        On Error GoTo Trata_Erro

        ' Acts as a re-entry guard: while a search or print has the form disabled, a new call
        ' returns at once.
        If Not Me.Enabled Then
            Exit Sub
        End If

        Me.Enabled = False

        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
        Dim i As Integer

        ' The session database is passed to AddSql, which fills the grid from the query, and is
        ' then stored back in AppSession.
        Dim BancoDados As BaseDadosX = AppSession.GetDatabase()
        flexClientes.AddSql(BancoDados, "SELECT * FROM Ativos", True, True, False)
        AppSession.SetDatabase(BancoDados)

        Dim sData As String

        For i = 0 To flexClientes.Rows - 1

            ' ValEx turns the cell text into a number and ConvDecimalHora writes it back as an
            ' hour string, replacing the raw value in place.
            sData = CStr(NORRARA.Numeros.ValEx(flexClientes.TextMatrix(i, 5)))
            flexClientes.SetValue(i, 5, NORRARA.DataHora.ConvDecimalHora(sData, False, String.Empty, False))

            ' Only text equal to "pt" after trimming, in any case, gets the normal background, so
            ' " PT " stays normal while "br" or an empty cell turns yellow.
            If LCase(Trim(flexClientes.TextMatrix(i, 2))) = "pt" Then
                flexClientes.CellBackColor(i, 2) = System.Drawing.SystemColors.Window
            Else
                flexClientes.CellBackColor(i, 2) = System.Drawing.Color.Yellow
            End If

            ' An empty or non-date cell keeps the normal background. Due dates on or before today
            ' are red. Otherwise, up to 5 days ahead is yellow: with today the 10th, the 15th
            ' gives 5 (yellow) and the 16th gives 6 (normal).
            If IsDate(flexClientes.TextMatrix(i, 3)) AndAlso CDate(flexClientes.TextMatrix(i, 3)) <= Today Then
                flexClientes.CellBackColor(i, 3) = System.Drawing.Color.LightCoral
            Else
                ' Only future dates or non-dates reach this test, so the day difference here is at
                ' least 1.
                If IsDate(flexClientes.TextMatrix(i, 3)) AndAlso DateDiff(DateInterval.Day, Today, CDate(flexClientes.TextMatrix(i, 3))) <= 5 Then
                    flexClientes.CellBackColor(i, 3) = System.Drawing.Color.Yellow
                Else
                    flexClientes.CellBackColor(i, 3) = System.Drawing.SystemColors.Window
                End If
            End If

        Next

        ' An empty result leaves the selection as it was.
        If flexClientes.Rows > 0 Then
            flexClientes.Row = 0
            flexClientes.Col = 0
        End If

        Mostra_Msg(False)

        ' Re-enabling is what lets the next call get past the guard at the top.
        Me.Enabled = True

        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        Exit Sub

' Restores the label, enabled state and cursor the same way as the success path, but does not
' select the first cell.
Trata_Erro:

        Call NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

        Mostra_Msg(False)

        Me.Enabled = True

        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)

        flexClientes.AutoRedraw = True

    End Sub

    Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrint.Click

        ' An empty grid shows a message and never opens the print-mode prompt.
        If flexClientes.Rows <= 0 Then
            NORRARA.Geral.MsgBox("NENHUM REGISTRO VÁLIDO PARA IMPRESSÃO.", MsgBoxStyle.Information, String.Empty)
        Else

            Dim NomeRelatorio As Object = Nothing

            ' SelectPrintMode picks the output mode; Cancelar ends the handler without touching
            ' the preview form.
            Dim Modo As NORRARA.Visual.ModosImpressao = _
                ReportHelper.SelectPrintMode(False, True, NomeRelatorio, Me.Name, False, False)

            If Modo <> NORRARA.Visual.ModosImpressao.Cancelar Then

                NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)

                Me.Enabled = False

                My.Forms.PrintPreviewForm.Initialize(Modo, True)
                ' Desenha os Ativos
                Dim sTextoGeral As String
                sTextoGeral = String.Empty
                ' Only HTML mode builds and adds a page here; every other mode goes from
                ' Initialize straight to FinishPrintOutput.
                If Modo = ModosImpressao.HTML Then
                    sTextoGeral = _
                        flexClientes.ExportHtml( _
                            "Ativos", _
                            String.Empty, _
                            False, _
                            True, _
                            False, _
                            ReportHelper.BuildReportHeader( _
                                "Ativos", _
                                "Emitido em " & NORRARA.Formatacao.Formata_Data(Now, CType(3, NORRARA.Formatacao.FormatoDatas)) & " - " & NORRARA.Formatacao.Formata_Hora(Now, True) & " h", _
                                True, _
                                -1, _
                                True, _
                                True, _
                                True, _
                                False, _
                                False, _
                                Nothing), _
                            8, _
                            String.Empty, _
                            String.Empty, _
                            String.Empty, _
                            False, _
                            False, _
                            String.Empty)
                    My.Forms.PrintPreviewForm.AddPage(sTextoGeral, String.Empty, True, False)
                    sTextoGeral = String.Empty
                End If

                NORRARA.Visual.Forms.Cursor(Nothing, Nothing)

                Me.Enabled = True

                ' Runs after the form is re-enabled and the cursor restored, so the output step
                ' starts with the form usable again.
                ReportHelper.FinishPrintOutput(Modo, True, False, False, String.Empty, False)

                Me.BringToFront()

                NORRARA.Visual.Forms.Foco(Me, True, True)

            End If
        End If

    End Sub

    Private Sub flexAbrir(ByVal FilhoID As Integer) Handles flexClientes.ProcessStarting

        ' ProcessStarting shows the popup, IsProcessing updates its text and ProcessFinished hides
        ' it.
        AppSession.ProgressPopup.Show(FilhoID, String.Empty, String.Empty, True, True)

    End Sub

    Private Sub flexFechar(ByVal FilhoID As Integer) Handles flexClientes.ProcessFinished

        AppSession.ProgressPopup.Hide(True)

    End Sub

    Private Sub flexProcess(ByVal Msg As String) Handles flexClientes.IsProcessing

        AppSession.ProgressPopup.Update(-1, Msg, False)

    End Sub

    Private Sub cmdImprimir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdImprimir.Click

        ' Printed mode lasts only for the duration of the cmdPrint_Click call; afterwards the mode
        ' is set to Tela, not to whatever value it held before.
        AppSession.OutputMode = TiposSaida.Impresso

        cmdPrint_Click(cmdPrint, New System.EventArgs)

        AppSession.OutputMode = TiposSaida.Tela

    End Sub

    Private Sub Mostra_Msg(ByVal bShow As Boolean)

        If bShow Then
            lblCargando.Visible = True
            flexClientes.Visible = False
            cmdImprimir.Visible = False
            cmdPrint.Visible = False
        Else
            lblCargando.Visible = False
            flexClientes.Visible = True
            flexClientes.AutoRedraw = True
            cmdImprimir.Visible = True
            cmdPrint.Visible = True
        End If

        ' Lets the label changes paint before the caller continues into the query, which keeps the
        ' UI thread busy.
        Application.DoEvents()

    End Sub

End Class
