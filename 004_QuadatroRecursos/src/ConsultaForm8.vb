' Runs a lookup of person records by code and shows the result either in a grid or in a print
' preview. Changing the filter combo resets the checklist and the status style, and the query and
' view buttons both go through sBuscar. sBuscar calls consultar, which builds a filter from the
' search box and the checked items. Load calls Initialize once to fill the combo and bind the
' grid. Double-clicking a grid row opens the record editor, with the row's code filled in when the
' combo's value is 0.
Imports NORRARA.Geral
Imports NORRARA.Visual
Imports NORRARA.Visual.Forms

Partial Public NotInheritable Class ConsultaForm8
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Print mode chosen for the preview; it is read again after the query to finish the output.
    ''' </summary>
    Private mrvImprimir As ModosImpressao
    Private mbVisualizacao As Boolean
    ''' <summary>
    ''' Grid binder created in Initialize; consultar fills it when not previewing.
    ''' </summary>
    Private mcModelosCodigos As GridBinder
    Public vConsultaOk As SituacaoConsultas
    Private mbVariaveisLoad As Boolean

    ''' <summary>
    ''' Any filter change throws away old results, so the status style goes back to not queried
    ''' before the list is rebuilt.
    ''' </summary>
    Private Sub objLista_Click(sender As Object, e As EventArgs) Handles GetFilterCombo.SelectedIndexChanged

        GetResultList.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.nao_consultada)

        ' Val reads only a leading number, so text without one also gives 0; the two items are
        ' added only in that case.
        If Val(GetFilterCombo.Text) = 0 Then
            GetResultList.Items.Add(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276778758), String.Empty)
            GetResultList.Items.Add(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276819533), String.Empty)
        End If

        GetResultList.CheckAll(True)

    End Sub

    Private Sub bco_Click(sender As Object, e As EventArgs) Handles GetQueryButton.Click
        sBuscar(False)
    End Sub

    Private Sub bvo_Click(sender As Object, e As EventArgs) Handles GetViewButton.Click
        sBuscar(True)
    End Sub

    Private Sub sBuscar(visualizar As Boolean)

        ' consultar reads this field to choose between the preview and the grid.
        mbVisualizacao = visualizar

        ' The form stays disabled while the query runs, and every exit path turns it back on.
        Me.Enabled = False

        If Val(GetFilterCombo.Text) = 0 Then
            If visualizar Then
                mrvImprimir = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                ' Cancelling the print mode dialog skips the query.
                If mrvImprimir = ModosImpressao.Cancelado Then Me.Enabled = True : Return
            End If
            consultar()

        End If

        Me.Enabled = True

        ' After a grid query, a status that still reads not queried is shown as expired.
        If Not visualizar And vConsultaOk = SituacaoConsultas.nao_consultada Then FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.expirada)
        If visualizar Then ReportHelper.FinishPrintOutput(mrvImprimir, True, False, False, String.Empty, False)

        Me.BringToFront()
        Foco(Me, True, True)

    End Sub

    Private Sub ConsultaForm8_Load(sender As Object, e As EventArgs) Handles Me.Load

        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Name, False)
        Initialize()

    End Sub

    Private Sub ConsultaForm8_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Name, False)
        MyBase.Dispose()

    End Sub

    Public Sub Initialize(Optional force As Boolean = False)

        ' A second call does nothing unless force is True, so the combo and binder are not
        ' rebuilt.
        If force = False AndAlso mbVariaveisLoad = True Then Exit Sub

        GetFilterCombo.Items.Clear()
        GetFilterCombo.Items.Add(StringResources.GetCachedString(1276825726))
        GetFilterCombo.SelectedIndex = 0

        mcModelosCodigos = New GridBinder
        mcModelosCodigos.Initialize(ResultGrid, False)

        FormStateHelpers.HookFormClosingSave(Me)

        mbVariaveisLoad = True

    End Sub

    Private Sub consultar()
        On Error GoTo TrataErro
        ' Single quotes in the search text are doubled so they stay inside the SQL literal; the
        ' database's wildcard goes on both sides.
        Dim ce As String = If(GetSearchBox.Text <> String.Empty,
                              " AND PAC_PES.PES_CODI LIKE '" & AppSession.GetDatabase().CarLike & Replace(GetSearchBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & "'",
                              String.Empty)
        Dim cm As String = FormStateHelpers.JoinCheckedItemNames(GetResultList, True, String.Empty)
        ' The filter is made of a fixed prefix, the optional code condition, a fixed middle part
        ' and the checked item names.
        Dim cf As String = StringResources.GetCachedString(1275675892) & ce & StringResources.GetCachedString(1276644595) & cm

        If mbVisualizacao Then
            AppHost.AppSession.PrintPreviewForm().ConfigureSource("pessoas",
                                                     cf,
                                                     New String() {"PAC_PES.PES_CODI", New String("@"c, 40) & " WHERE PES_CODI = ''"},
                                                     String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            ' Same source name, filter and column pair as the preview path, so both show the same
            ' rows.
            mcModelosCodigos.Fill("pessoas",
                                  cf,
                                  New String() {"PAC_PES.PES_CODI", New String("@"c, 40) & " WHERE PES_CODI = ''"},
                                  True, True, Nothing)
        End If
        Exit Sub
TrataErro:
        ' Any error from building or running the query goes to the shared error display instead of
        ' leaving the method.
        ExibeErros(Err.GetException(), String.Empty)
    End Sub

    Private Sub grid(iCol As Integer, iRow As Integer) Handles ResultGrid.DblClick
        ' Errors while opening the editor or copying the code are ignored.
        On Error Resume Next
        ' A negative column opens the editor without passing a code.
        If iCol < 0 Then
            FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm10, False, False, True, True,
                                                StringResources.GetCachedString(1276646352), DialogMode.Normal, DialogResult.None)
        Else
            Select Case Val(Me.GetFilterCombo.Text)
                Case 0
                    ' The code in column 0 of the current row is copied only when the editor was
                    ' shown or activated.
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm10, False, False, True, True,
                                                           StringResources.GetCachedString(1276646352), DialogMode.Normal, DialogResult.None) Then AppHost.AppSession.RecordEditorForm10.GetCodeBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 0)
                Case Else
                    FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm10, False, False, True, True,
                                                        StringResources.GetCachedString(1276646352), DialogMode.Normal, DialogResult.None)
            End Select
        End If
        On Error GoTo 0
    End Sub

End Class
