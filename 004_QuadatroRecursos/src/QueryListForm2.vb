''' <summary>
''' Lets the user search documents by number and then either fill a grid with the results or send
''' the same SQL to a print preview. Choosing an item in the selector resets the column checklist,
''' and queries run only when Val of the selector text is 0. RunQuery records the preview mode and
''' clears the failure flag before calling ExecuteQuery. ExecuteQuery builds the SQL from the search
''' box and the checked columns, and sets queryFailed on any error. RunQuery then reads those flags
''' to decide whether to restyle the form or finish print output, and Initialize must run first
''' because it creates the binder.
''' </summary>
Public NotInheritable Class QueryListForm2
    Private printMode As NORRARA.Visual.ModosImpressao
    Private previewMode As Boolean
    ''' <summary>
    ''' Set only by ExecuteQuery's error handler and cleared at the start of each RunQuery, so it
    ''' reflects the latest run.
    ''' </summary>
    Private queryFailed As Boolean
    Private binder As GridBinder

#Region "Eventos dos Controls"
    ''' <summary>
    ''' RunQuery applies the executed style only while this equals OK.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
#End Region

#Region "Eventos do Form"
    Private Sub ComboSelector_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboSelector.SelectedIndexChanged
        ' Old columns are cleared and the style is reset to OK, so a previous run's status never
        ' carries over to a new selection.
        ResultList.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.OK)
        ' Val returns 0 for text that does not start with a number, so non-numeric item text also
        ' takes this branch.
        If Val(ComboSelector.Text) = 0 Then
            ResultList.Items.Add(Superior.Constantes.Numero_Documento, "DOCUMENTO", String.Empty)
            ResultList.Items.Add(Superior.Constantes.Data_Entrada, "*  Número OS:", String.Empty)
        End If
        ' Every listed column starts checked, so all of them become SELECT fields unless the user
        ' unchecks some.
        ResultList.CheckAll(True)
    End Sub
#End Region

#Region "Atalho Enter"
    Private Sub QueryButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles QueryButton.Click
        RunQuery(False)
    End Sub
    Private Sub ViewButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewButton.Click
        RunQuery(True)
    End Sub
    Private Sub RunQuery(ByVal preview As Boolean)
        previewMode = preview
        queryFailed = False
        ' Disabling the form blocks a second click during the query, and every exit path below
        ' re-enables it.
        Me.Enabled = False
        If Val(ComboSelector.Text) = 0 Then
            If preview Then
                printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                ' Closing the print-mode dialog cancels before any SQL is built.
                If printMode = NORRARA.Visual.ModosImpressao.Fechado Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            ExecuteQuery()
        End If
        Me.Enabled = True
        If Not queryFailed And Not preview And vConsultaOk = NORRARA.Visual.SituacaoConsultas.OK Then FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Executado)
        ' Print output is finished only when the preview source was configured without error.
        If preview And Not queryFailed Then ReportHelper.FinishPrintOutput(printMode, True, False, False, String.Empty, False)
        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub
#End Region

#Region "Eventos do Form"
    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon("iGerarSolRap", 0)
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Me.Name, False)
        Initialize(False)
    End Sub
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Me.Name, False)
        MyBase.Dispose()
    End Sub
#End Region


    Public Sub Initialize(Optional ByVal force As Boolean = False)
        ' A Static local keeps its value between calls on this instance, so without force the
        ' setup runs only once.
        Static initialized As Boolean
        If force OrElse Not initialized Then
            ComboSelector.Items.Clear()
            ComboSelector.Items.Add(Superior.Compra.Constantes.SolicitacaoRap)
            ComboSelector.SelectedIndex = 0
            binder = New GridBinder
            binder.Initialize(ResultGrid, False)
            FormStateHelpers.HookFormClosingSave(Me)
            initialized = True
        End If
    End Sub
    Private Sub ExecuteQuery()
        ' Any error below jumps to L0, which marks the run as failed.
        On Error GoTo L0

        ' Quotes are doubled and CarLike wraps both ends, so a search of 12'3 becomes LIKE
        ' '<CarLike>12''3<CarLike>'; an empty box gives no filter.
        Dim criteria As String = If(SearchBox.Text = String.Empty, String.Empty, "[TabelaOS].[NumeroDocumento] LIKE '" & AppSession.GetDatabase().CarLike & Replace(SearchBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & "'")

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        ' The SELECT list comes only from the checked column items.
        Dim fields As String = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty)
        Dim sql As String = "SELECT " & fields & vbCrLf & _
                        " FROM [QUADATRO].[dbo].[Documentos] [TabelaOS]" & vbCrLf & _
                        "LEFT JOIN [QUADATRO].[dbo].[SolicitacoesCompra] " & vbCrLf & _
                        "	ON [TabelaOS].RID = [QUADATRO].[dbo].[SolicitacoesCompra].[Num_Doc]" & vbCrLf & vbCrLf & _
                        criteria

        ' Both branches receive the same SQL and column specification; only the destination
        ' differs.
        If previewMode Then
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(Superior.Desktop.Constantes.Tabela_Ordens_Servico, sql, New String() {Superior.Constantes.Numero_Documento, New String("@"c, 40) + Superior.Constantes.Cliente}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            binder.Fill(Superior.Desktop.Constantes.Tabela_Ordens_Servico, sql, New String() {Superior.Constantes.Numero_Documento, New String("@"c, 40) + Superior.Constantes.Cliente}, True, True, Nothing)
        End If
        Exit Sub

L0:     queryFailed = True
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub
    Private Sub ResultGrid_DblClick(ByVal row As Integer, ByVal col As Integer) Handles ResultGrid.DblClick
        ' Errors here are ignored, so a failed value read leaves the code box unchanged.
        On Error Resume Next
        ' A negative row only opens or activates the target form, without filling its code.
        If row < 0 Then
            FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vmd, False, False, True, True, "Opção não permitida para esta conta", DialogMode.Normal, DialogResult.None)
        Else
            Select Case Val(ComboSelector.Text)
                Case 0
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vmd, False, False, True, True, "Opção não permitida para esta conta", DialogMode.Normal, DialogResult.None) Then
                        ' The code is read from column 0 of the grid's current row, not from the
                        ' row argument, and Val turns non-numeric text into "0".
                        AppHost.AppSession.vmd.CodeBox.Text = CStr(Val(ResultGrid.TextMatrix(ResultGrid.Row, 0)))
                    End If
                Case Else
                    FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vmd, False, False, True, True, "Opção não permitida para esta conta", DialogMode.Normal, DialogResult.None)
            End Select
        End If
        On Error GoTo 0
    End Sub

End Class
