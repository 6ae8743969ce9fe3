' Lists records filtered by an optional text criterion and by the checked entries of a check list,
' either into a detail grid or into a print preview. Loading sets the icon, registers the form in
' the main form's screen list and runs Initialize once. Both buttons go through Consultar, which
' stores the chosen mode in EvtConsultou for LoadListagem to read. LoadListagem reports failure
' back through _erroConsulta. Double-clicking the grid opens a maintenance form.
Partial Public NotInheritable Class QueryForm5
    Dim tModosImpressao As NORRARA.Visual.ModosImpressao
    ''' <summary>
    ''' True when the query came from the View button, so LoadListagem configures the print preview
    ''' instead of filling the grid.
    ''' </summary>
    Dim EvtConsultou As Boolean
    Dim dao As GridBinder
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
    Dim _inicializado As Boolean
    ''' <summary>
    ''' Reset at the start of each Consultar and set only by LoadListagem's error handler; it
    ''' suppresses both the concluded status and the print output.
    ''' </summary>
    Dim _erroConsulta As Boolean

#Region "Controles de Formulário"

    Private Sub ComboUnidades_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboUnidades.SelectedIndexChanged
        GetResultsList.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.EventosIniciais)
        ' Val gives 0 for non-numeric text too, so any such selection adds the two fixed entries;
        ' any other value leaves the list empty before everything is checked.
        If Val(ComboUnidades.Text) = 0 Then
            GetResultsList.Items.Add(StringResources.GetCachedString(1275810816), StringResources.GetCachedString(1276778758), String.Empty)
            GetResultsList.Items.Add(StringResources.GetCachedString(1275810837), StringResources.GetCachedString(1276819533), String.Empty)
        End If
        GetResultsList.CheckAll(True)
    End Sub

    Private Sub GetSearchButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GetSearchButton.Click
        Consultar(False)
    End Sub

    Private Sub GetViewButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GetViewButton.Click
        Consultar(True)
    End Sub

    Private Sub Consultar(ByVal _ret As Boolean)
        EvtConsultou = _ret
        _erroConsulta = False
        ' The form stays disabled during the query; both the print-mode cancel exit and the normal
        ' path re-enable it.
        Me.Enabled = False
        ' For a nonzero unit nothing is loaded, yet the status and print steps below still run.
        If Val(ComboUnidades.Text) = 0 Then
            If _ret Then
                tModosImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If tModosImpressao = NORRARA.Visual.ModosImpressao.Cancelado Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            LoadListagem()
        End If
        Me.Enabled = True
        ' The concluded style is applied only for a grid search that did not fail, and only while
        ' the status is still at initial events.
        If Not _erroConsulta And Not _ret And vConsultaOk = NORRARA.Visual.SituacaoConsultas.EventosIniciais Then FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Concluiu)
        ' Printing is finished with the mode chosen earlier, only after a preview query without
        ' error.
        If _ret And Not _erroConsulta Then ReportHelper.FinishPrintOutput(tModosImpressao, True, False, False, String.Empty, False)
        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

    Private Sub QueryForm5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        My.Forms.MainForm.UpdateScreenList(Text, Me.Name, False)
        Initialize(False)
    End Sub

    Private Sub QueryForm5_FormClosed(ByVal sender As Object, ByVal e As Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        My.Forms.MainForm.UpdateScreenList(Text, Me.Name, False)
        ' Disposed only after the form is removed from the screen list.
        MyBase.Dispose()
    End Sub
#End Region

    Public Sub Initialize(Optional _qy As Boolean = False)
        ' Passing _qy forces a rebuild; otherwise a repeat call does not recreate the binder or
        ' hook the closing save again.
        If _qy OrElse Not _inicializado Then
            ComboUnidades.Items.Clear()
            ComboUnidades.Items.Add(StringResources.GetCachedString(1276825726))
            ComboUnidades.SelectedIndex = 0
            dao = New GridBinder
            dao.Initialize(GetDetailGrid, False)
            FormStateHelpers.HookFormClosingSave(Me)
            _inicializado = True
        End If
    End Sub

    Private Sub LoadListagem()
        On Error GoTo L0
        ' The text is wrapped in the database's wildcard character on both sides, and single
        ' quotes are doubled so it fits in a SQL literal, e.g. O'Neil becomes O''Neil.
        Dim _fil As String = (If(txCID.Text <> String.Empty,
                                 StringResources.GetCachedString(1275810925) & AppSession.GetDatabase().CarLike & txCID.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316),
                                 String.Empty))
        _fil = AppSession.GetDatabase().MontaCriteriosSql(_fil, True)
        ' The criteria join a fixed prefix, the filter, a separator and the names of the checked
        ' list items.
        Dim _Cri As String = StringResources.GetCachedString(1275810903) & _fil & StringResources.GetCachedString(1276644595) & FormStateHelpers.JoinCheckedItemNames(GetResultsList, True, String.Empty)

        If EvtConsultou Then
            ' The preview and the grid fill get the same source and column specification; the
            ' second column text is prefixed with 40 "@" characters.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275811310), _Cri, New String() {StringResources.GetCachedString(1276858993), StrDup(40, "@"c) & StringResources.GetCachedString(1276641638)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            dao.Fill(StringResources.GetCachedString(1275811310), _Cri, New String() {StringResources.GetCachedString(1276858993), StrDup(40, "@"c) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)
        End If
        Exit Sub
L0:
        _erroConsulta = True
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

    Private Sub GetDetailGrid_DblClick(ByVal row As Integer, ByVal col As Integer) Handles GetDetailGrid.DblClick
        ' Any failure while opening or filling the maintenance form is ignored.
        On Error Resume Next
        ' A negative row opens the maintenance form without passing a code.
        If row < 0 Then
            FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm2, False, False, True, True, StringResources.GetCachedString(1276645617), 0, Nothing)
        Else
            Select Case Val(ComboUnidades.Text)
                Case 0
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm2, False, False, True, True, StringResources.GetCachedString(1276645617), 0, Nothing) Then
                        ' Copies column 0 of the grid's current row, not of the row argument, and
                        ' only when the form was shown or activated.
                        My.Forms.RecordMaintenanceForm2.GetCodeTextBox.Text = GetDetailGrid.TextMatrix(GetDetailGrid.Row, 0)
                    End If
                Case Else
                    FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm2, False, False, True, True, StringResources.GetCachedString(1276645617), 0, Nothing)
            End Select
        End If
        On Error GoTo 0
    End Sub
End Class
