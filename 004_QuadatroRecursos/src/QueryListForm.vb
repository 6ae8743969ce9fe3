' Runs a filtered query and shows it either in the detail grid or in the print preview form.
' Changing the mode combo refills the checked list of result fields. The query and view buttons
' both go through Consulta, and Consulta calls Consultar. Initialize has to run before any query,
' because it fills both combos and creates the grid binder. Two flags carry state between the
' methods: mvarBooExportar tells Consultar whether to send the SQL to the preview form or to the
' grid, and mvarBooErroConsulta tells Consulta that the query failed.
Imports NORRARA
Imports NORRARA.Visual

Public NotInheritable Class QueryListForm

    Private ModosImpressao As NORRARA.Visual.ModosImpressao
    Private mvarBooExportar As Boolean
    Private mvarOlvFormatado As GridBinder
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
    Private mvarBooInicializado As Boolean
    Private mvarBooErroConsulta As Boolean

    ''' <summary>
    ''' The field list is cleared and the status style is reset to not run. Only mode 0 offers two
    ''' fields, and all items are then checked, so a default query selects both.
    ''' </summary>
    Private Sub ModeCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ModeCombo.SelectedIndexChanged

        ResultList.Items.Clear()
        Call FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.scNaoExecutada)
        If Val(ModeCombo.Text) = 0 Then
            ResultList.Items.Add(StringResources.GetCachedString(1275625071), StringResources.GetCachedString(1276778758), "")
            ResultList.Items.Add(StringResources.GetCachedString(1275625026), StringResources.GetCachedString(1276819533), "")
        End If
        ResultList.CheckAll(True)

    End Sub
    Private Sub QueryButton_Click(sender As Object, e As EventArgs) Handles QueryButton.Click
        Consulta(False)

    End Sub

    Private Sub ViewButton_Click(sender As Object, e As EventArgs) Handles ViewButton.Click
        Consulta(True)

    End Sub
    ''' <summary>
    ''' The form is disabled while this runs and re-enabled on every exit. A print mode of -1
    ''' cancels before any query. Any mode other than 0 runs no query at all.
    ''' </summary>
    Private Sub Consulta(bolImprimir As Boolean)

        mvarBooExportar = bolImprimir
        Me.Enabled = False
        If Val(ModeCombo.Text) = 0 Then
            If bolImprimir Then
                ModosImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, "", False, False)
                If ModosImpressao = -1 Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If

            Consultar()
            If mvarBooErroConsulta Then
                Me.Enabled = True
                Exit Sub
            End If

        End If

        Me.Enabled = True

        ' The status style is set to OK only for a grid query, and only while vConsultaOk is still
        ' not run.
        If bolImprimir = False And vConsultaOk = SituacaoConsultas.scNaoExecutada Then Call FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.scOK)

        ' Output is finished only after Consultar has configured the preview form with the SQL.
        If bolImprimir Then ReportHelper.FinishPrintOutput(ModosImpressao, True, False, False, "", False)

        BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        My.Forms.MainForm.UpdateWindowMenu(Me.Text, Me.Name, False)

        Me.Initialize(False)

    End Sub
    Private Sub Form_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed

        My.Forms.MainForm.UpdateWindowMenu(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' A repeated call without bolReiniciar does nothing, so the combos and binder are not rebuilt.
    ''' Setting SelectedIndex to 0 raises ModeCombo_SelectedIndexChanged, which fills ResultList.
    ''' </summary>
    Public Sub Initialize(Optional bolReiniciar As Boolean = False)
        If bolReiniciar = False AndAlso mvarBooInicializado Then Exit Sub

        Call NORRARA.Visual.Forms.MontaListaColecao(FilterCombo, AccountingRules.GetPeriodLabels(), True, StringResources.GetCachedString(1276644933))

        ModeCombo.Items.Clear()
        ModeCombo.Items.Add(StringResources.GetCachedString(1276825726))
        ModeCombo.SelectedIndex = 0

        mvarOlvFormatado = New GridBinder
        mvarOlvFormatado.Initialize(DetailGrid, False)

        Call FormStateHelpers.HookFormClosingSave(Me)

        mvarBooInicializado = True

    End Sub
    Private Sub Consultar()
        On Error GoTo trata_erro
        mvarBooErroConsulta = False
        Dim vstrCriterio As String = ""

        ' Single quotes are doubled so the search text stays inside its SQL literal. The period
        ' criterion is added only when the combo differs from the entry loaded at Initialize. Val
        ' takes the leading number, so "12abc" gives 12.
        vstrCriterio = If(SearchText.Text <> "", StringResources.GetCachedString(1275625044) & AppSession.GetDatabase().CarLike & SearchText.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), "") &
                       If(FilterCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275625402) & Val(FilterCombo.Text), "")

        vstrCriterio = AppSession.GetDatabase().MontaCriteriosSql(vstrCriterio, True)

        ' The checked item names are joined into the field list that follows the criteria in the
        ' SQL.
        Dim vstrCampos As String = FormStateHelpers.JoinCheckedItemNames(ResultList, True, "")

        Dim vstrSQL As String = StringResources.GetCachedString(1275625364) & vstrCriterio & StringResources.GetCachedString(1276644595) & vstrCampos
        ' In export mode the SQL goes to the preview form and the grid is left unchanged.
        If mvarBooExportar Then
            Dim vrstListar As PrintPreviewForm = My.Forms.PrintPreviewForm
            vrstListar.ConfigureSource(StringResources.GetCachedString(1275624585), vstrSQL,
                     New String() {StringResources.GetCachedString(1276551424), New String("@"c, 40) & StringResources.GetCachedString(1276641638), New String("@"c, 30) & StringResources.GetCachedString(1276641638)},
                     "", -1, False, False, True, 0, -1, Nothing, "", "")

            Exit Sub
        End If
        mvarOlvFormatado.Fill(StringResources.GetCachedString(1275624585), vstrSQL,
                     New String() {StringResources.GetCachedString(1276551424), New String("@"c, 40) & StringResources.GetCachedString(1276641638), New String("@"c, 30) & StringResources.GetCachedString(1276641638)},
                     True, True, Nothing)

        Exit Sub
' Errors are shown here and flagged, so Consulta re-enables the form and stops.
trata_erro:
        mvarBooErroConsulta = True
        NORRARA.Geral.ExibeErros(Err.GetException, "")

    End Sub

    ''' <summary>
    ''' Errors are ignored here. A negative row opens the edit form with no record. In mode 0 the
    ''' first column of the grid's current row is copied into RegistroATUAL, but only if the form
    ''' was shown.
    ''' </summary>
    Private Sub RotinaDuploClick(intLinha As Integer, intColuna As Integer) Handles DetailGrid.DblClick

        On Error Resume Next
        Dim boolResp As Boolean

        If intLinha < 0 Then
            Call FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm7, False, False, True, True, StringResources.GetCachedString(1276646155), 0, System.Windows.Forms.DialogResult.None)
        Else
            Select Case Val(ModeCombo.Text)
                Case 0
                    boolResp = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm7, False, False, True, True, StringResources.GetCachedString(1276646155), 0, System.Windows.Forms.DialogResult.None)
                    If boolResp Then
                        My.Forms.RecordEditForm7.RegistroATUAL.Text = DetailGrid.TextMatrix(DetailGrid.Row, 0)
                    End If
                Case Else
                    boolResp = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm7, False, False, True, True, StringResources.GetCachedString(1276646155), 0, System.Windows.Forms.DialogResult.None)
            End Select
        End If
        On Error GoTo 0

    End Sub

End Class
