' Runs the "Perguntas" query either into the on-form grid (Query button) or into a print preview
' (View button). Consultar stores the button choice in vPrimeiroAcesso, which EmitirResultadoLista
' reads to pick the target. EmitirResultadoLista's error handler sets vErroConsulta, and Consultar
' then checks it to decide whether to show success. Initialize must run before any query because
' it creates the grid binder, and double-clicking a grid row opens an editor with that row's first
' column.
Imports NORRARA.Geral
Imports NORRARA.Visual
Imports NORRARA.DMI
Imports QUAVOTRA.BCGeral

Public NotInheritable Class PrintQueryForm2

   ''' <summary>
   ''' Set only on the preview path; ReportHelper.SelectPrintMode returns -1 when no mode is chosen.
   ''' </summary>
   Private vModoImpressao As ModosImpressao
   ''' <summary>
   ''' Carries bVer from Consultar to EmitirResultadoLista: True configures the preview source,
   ''' False fills the grid.
   ''' </summary>
   Private vPrimeiroAcesso As Boolean
   Private aITSS As GridBinder
   ''' <summary>
   ''' Reset at the start of each query and set only by EmitirResultadoLista's error handler.
   ''' </summary>
   Private vErroConsulta As Boolean
   Public vConsultaOk As SituacaoConsultas

   Private Sub CategoryCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CategoryCombo.SelectedIndexChanged

      ResultList.Items.Clear()
      FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.NaoExecutada)

      If Val(CategoryCombo.Text) = 0 Then
         ResultList.Items.Add("Permuta", "Permuta", "")
         ResultList.Items.Add("Comentario", "Condição 1:", "")
      End If

      ResultList.CheckAll(True)

   End Sub

   Private Sub QueryButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles QueryButton.Click

      Call Consultar(False)

   End Sub

   Private Sub ViewButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewButton.Click
      Consultar(True)
   End Sub

   Private Sub Consultar(ByVal bVer As Boolean)

      vPrimeiroAcesso = bVer
      vErroConsulta = False

      Me.Enabled = False

      If Val(CategoryCombo.Text) = 0 Then
         If bVer Then
            vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, "", False, False)
            ' A return of -1 leaves before any query is built or any print output is finished.
            If vModoImpressao = -1 Then
               Me.Enabled = True
               Exit Sub
            End If
         End If

         EmitirResultadoLista()
      End If

      Me.Enabled = True

      ' Only a grid query that raised no error marks the status as successful, and only while
      ' vConsultaOk is still NaoExecutada.
      If Not bVer And Not vErroConsulta And vConsultaOk = SituacaoConsultas.NaoExecutada Then FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.ExecutadaComSucesso)
      If bVer Then ReportHelper.FinishPrintOutput(vModoImpressao, True, False, False, "", False)

      BringToFront()
      Forms.Foco(Me, True, True)

   End Sub

   Private Sub PrintQueryForm2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

      Me.Icon = ResourceLoader.LoadIcon("", 0)
      AppHost.AppSession.MainWindow.GerenciaPosicaoTamanhoForm(Me.Text, Me.Name, False)

      Call Initialize()

   End Sub

   Private Sub PrintQueryForm2_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
      AppHost.AppSession.MainWindow.GerenciaPosicaoTamanhoForm(Me.Text, Me.Name, False)
      MyBase.Dispose()
   End Sub

   Public Sub Initialize(Optional ByVal Reset As Boolean = False)

      ' A Static local in an instance method persists per form instance, so repeat calls skip
      ' setup unless Reset is True.
      Static vInicializado As Boolean

      If Reset = True OrElse Not vInicializado Then

         CategoryCombo.Items.Clear()
         CategoryCombo.Items.Add("PESQUISAS")
         CategoryCombo.SelectedIndex = 0

         ' A reset replaces the binder, and EmitirResultadoLista fills through whichever binder is
         ' current.
         aITSS = New GridBinder
         aITSS.Initialize(DetailGrid, False)

         FormStateHelpers.HookFormClosingSave(Me)

         vInicializado = True

      End If

   End Sub

   Private Sub ShowDetail(ByVal Row As Integer, ByVal iColuna As Integer) Handles DetailGrid.DblClick

      ' Any failure while opening the editor or copying the ID is silently skipped.
      On Error Resume Next
      If Row < 0 Then
         FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm7, False, False, True, True, "Perguntas", DialogMode.Normal, DialogResult.None)
      Else
         Select Case Val(CategoryCombo.Text)
            Case 0
               If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm7, False, False, True, True, "Perguntas", DialogMode.Normal, DialogResult.None) Then
                  ' Reads the grid's current row instead of the Row argument, and copies column 0
                  ' only if the editor was shown.
                  AppHost.AppSession.RecordEditorForm7.txtPermutaID.Text = DetailGrid.TextMatrix(DetailGrid.Row, 0)
               End If
            Case Else
               Call FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm7, False, False, True, True, "Perguntas", DialogMode.Normal, DialogResult.None)
         End Select
      End If
      On Error GoTo 0
   End Sub

   Private Sub EmitirResultadoLista()

      On Error GoTo DisplayError

      Dim vColunas, vSql As String
      ' Doubles quotes, so O'Neil becomes O''Neil, then wraps the text in CarLike on both sides;
      ' an empty search box gives no filter.
      Dim vFiltro As String = If(SearchTextBox.Text <> "", "" & AppSession.GetDatabase().CarLike & SearchTextBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & "", "")

      vColunas = FormStateHelpers.JoinCheckedItemNames(ResultList, True, "")
      vSql = "" & vFiltro & "" & vColunas

      ' The preview path only hands the SQL to PrintPreviewForm and never touches the grid.
      If vPrimeiroAcesso Then
         AppHost.AppSession.PrintPreviewForm.ConfigureSource("Perguntas", vSql, New String() {"", New String("@"c, 40) & ""}, "", -1, False, False, True, 0, -1, Nothing, "", "")
         Exit Sub
      End If

      aITSS.Fill("Perguntas", vSql, _
                New String() {"", New String("@"c, 40) & ""}, True, True, Nothing)

      Exit Sub

' Setting vErroConsulta keeps Consultar from marking the query successful.
DisplayError:
      Dim ex As Exception = Err.GetException()
      vErroConsulta = True
      ExibeErros(ex, "")
   End Sub

End Class
