''' <summary>
''' A form that queries TB_SAC rows and either shows them in DetailGrid or hands the SQL to a print
''' preview. Changing the mode rebuilds the ResultList checklist, and Query and View both go through
''' RunQuery. RunQuery stores the print choice in printRequested so that LoadQuery can send the SQL
''' to either the preview form or listBinder. Initialize creates listBinder, so it must run before
''' any query; the Load handler does this. Double-clicking a grid row opens the record maintenance
''' form and, in mode 0, passes it the row's code.
''' </summary>
Public NotInheritable Class ConsultaForm3

  Private printMode As NORRARA.Visual.ModosImpressao
  Private printRequested As Boolean
  Private listBinder As GridBinder
  Public vConsultaOk As NORRARA.Visual.SituacaoConsultas

  Private Sub ModeSelector_SelectedIndexChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles ModeSelector.SelectedIndexChanged
    ResultList.Items.Clear()
    Call FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Inicializada)
    ' Val of the blank item added by Initialize is 0, so that selection takes this branch.
    If Val(ModeSelector.Text) = 0 Then
      Call ResultList.Items.Add("Ativas", "tha", String.Empty)
      Call ResultList.Items.Add("Aditivas/Rerratificadas", "Descrição:", String.Empty)
    End If
    ' Checking every entry means LoadQuery's IN list covers all of them unless the user unchecks
    ' some.
    Call ResultList.CheckAll(True)
  End Sub

#Region " Eventos "

  Private Sub QueryButton_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles QueryButton.Click
    Call RunQuery(False)
  End Sub

  Private Sub ViewButton_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles ViewButton.Click
    Call RunQuery(True)
  End Sub

  Private Sub RunQuery(ByVal PreferirFiltroP As Boolean)
    ' LoadQuery reads this field, not a parameter, to choose between preview and grid.
    printRequested = PreferirFiltroP
    Me.Enabled = False
    If Val(ModeSelector.Text) = 0 Then
      If PreferirFiltroP Then
        printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
        ' A result of -1 ends the run; the form is re-enabled first so it is not left disabled.
        If printMode = -1 Then
          Me.Enabled = True
          Exit Sub
        End If
      End If
      LoadQuery()
    End If
    Me.Enabled = True
    ' The status moves to Carregada only after a grid load and only from Inicializada.
    If PreferirFiltroP = False And Me.vConsultaOk = NORRARA.Visual.SituacaoConsultas.Inicializada Then Call FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Carregada)
    If PreferirFiltroP Then Call ReportHelper.FinishPrintOutput(printMode, True, False, False, String.Empty, False)
    Me.BringToFront()
    Call NORRARA.Visual.Forms.Foco(Me, True, True)
  End Sub

#End Region

  Private Sub Inicializar(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.Icon = ResourceLoader.LoadIcon("gv25c00.gif", 0)
    Call AppHost.AppSession.MainWindow.setWindowText(Me.Text, Me.Name, False)
    Call Me.Initialize()
  End Sub

  Private Sub Finalizar(ByVal Sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    Call AppHost.AppSession.MainWindow.setWindowText(Me.Text, Me.Name, False)
    MyBase.Dispose()
  End Sub

#Region " Métodos "

  Public Sub Initialize(Optional ByVal InitializeP As Boolean = False)
    ' The static flag makes the setup run once across Load calls; passing True repeats it and
    ' builds a new listBinder.
    Static inicializado As Boolean
    If InitializeP OrElse inicializado = False Then
      Call ModeSelector.Items.Clear()
      Call ModeSelector.Items.Add("")
      ModeSelector.SelectedIndex = 0
      listBinder = New GridBinder
      Call listBinder.Initialize(DetailGrid, False)
      Call FormStateHelpers.HookFormClosingSave(Me)
      inicializado = True
    End If
  End Sub

  Private Sub LoadQuery()
    On Error GoTo TrataErro
    Dim tot As String
    Dim sql As String
    ' Doubling quotes keeps the filter text inside the SQL literal, so O'Neil becomes O''Neil,
    ' wrapped in CarLike on both sides.
    Dim ins As String = If(FilterTextBox.Text <> String.Empty, "AND OBJETO LIKE '" & AppSession.GetDatabase().CarLike & FilterTextBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & "'", String.Empty)
    tot = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty)
    sql = "SELECT * FROM TB_SAC" & vbNewLine & _
          "WHERE (1=1)" & vbNewLine & _
          " " & ins & vbNewLine & _
          "AND (NUMERO_GERAL IN(" & tot & "))"
    ' The preview is only configured here; RunQuery finishes the output afterwards through
    ' FinishPrintOutput.
    If printRequested Then
      Call AppHost.AppSession.PrintPreviewForm.ConfigureSource("", sql, New String() {"", New String("@"c, 40) & ""}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
      Exit Sub
    End If
    Call listBinder.Fill("", sql, New String() {"", New String("@"c, 40) & ""}, True, True, Nothing)
    Exit Sub
' Any failing step lands here and is reported, not rethrown.
TrataErro:
    Call NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
  End Sub

  Private Sub DetailGrid_DblClick(ByVal xLinha As Integer, ByVal xColuna As Integer) Handles DetailGrid.DblClick
    On Error Resume Next
    ' A negative row opens the maintenance form without passing a code.
    If xLinha < 0 Then
      Call FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordMaintenance, False, False, True, True, "", 0, System.Windows.Forms.DialogResult.None)
    Else
      Select Case Val(ModeSelector.Text)
        Case 0
          If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordMaintenance, False, False, True, True, "", 0, System.Windows.Forms.DialogResult.None) Then
            ' Val then CStr turns the first column into a plain number, so " 0042" becomes "42"
            ' and "abc" becomes "0".
            AppHost.AppSession.RecordMaintenance.CodeBox.Text = CStr(Val(DetailGrid.TextMatrix(DetailGrid.Row, 0)))
          End If
        Case Else
          Call FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordMaintenance, False, False, True, True, "", 0, System.Windows.Forms.DialogResult.None)
      End Select
    End If
    On Error GoTo 0
  End Sub

#End Region

End Class
