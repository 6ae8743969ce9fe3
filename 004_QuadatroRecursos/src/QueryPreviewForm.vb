' A document search window that lists matches either in its own grid or in a print preview.
' Changing the mode selector rebuilds the checklist of filter options. Both buttons go through
' ControlClick, which disables the form, asks for a print mode when previewing, then runs the
' plain or phonetic search. Each search joins the selected fields, the search text, a tab and the
' checked option names into one string. It sends that string, with a column mask array, to the
' grid binder or the preview form, chosen by vModoBuscaRapida.
#Region " [ Bibliotecas }"
Imports NORRARA
#End Region

Partial Public NotInheritable Class QueryPreviewForm
    Inherits System.Windows.Forms.Form

#Region " [ Constantes ] "
    ''' <summary>
    ''' Read after a grid search: the status style switches to Consultada only while this still
    ''' holds NaoRealizada.
    ''' </summary>
    Public vConsultaOk As Visual.SituacaoConsultas
#End Region

#Region " [ Variáveis ] "
    ''' <summary>
    ''' True when the preview button started the search; the search methods then send results to
    ''' PrintPreviewForm instead of the grid.
    ''' </summary>
    Private vModoBuscaRapida As Boolean
    ''' <summary>
    ''' Created in Initialize, so any search before Initialize has run has no binder to fill.
    ''' </summary>
    Private vBasicMethods As GridBinder
    Private vInitialized As Boolean
    ''' <summary>
    ''' Print mode picked in ControlClick and kept until FinishPrintOutput runs after the search.
    ''' </summary>
    Private cbModoImpressao As Visual.ModosImpressao
#End Region

#Region " [ Métodos Visuais ] "
#Region " [ Método:Opções de Busca ] "
    ''' <summary>
    ''' Each mode change clears the options and resets the query status to NaoRealizada, so results
    ''' from the previous mode no longer count as done.
    ''' </summary>
    Private Sub Consultas(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModeSelector.SelectedIndexChanged
        ReportList.Items.Clear()
        Call FormStateHelpers.ApplyQueryStatusStyle(Me, Visual.SituacaoConsultas.NaoRealizada)
        SearchLabel.Text = "Documento:"

        ' SelectedIndex is -1 when nothing is selected; neither branch matches, and the option
        ' list stays empty.
        Dim vSelectedIndex As Double = ModeSelector.SelectedIndex
        If vSelectedIndex = 0 Then
            ReportList.Items.Add("Todos", "Todos os vínculos localizados", String.Empty)
            ReportList.Items.Add("Exatamente", "Documento:", String.Empty)

        ElseIf vSelectedIndex = 1 Then
            ReportList.Items.Add("Parecido", "Documentos parecidos com o informado", String.Empty)
            ReportList.Items.Add("Fonético", "Documentos fonéticos", String.Empty)
            SearchLabel.Text = "Telefone mais utilizado:"
        End If
        ' Every option starts checked, so JoinCheckedItemNames returns all option names until the
        ' user unchecks some.
        ReportList.CheckAll(True)
    End Sub
#End Region

    Private Sub Consultar(ByVal sender As Object, ByVal e As System.EventArgs) Handles QueryButton.Click
        ControlClick(False)
    End Sub
    Private Sub ConsultarEspecifico(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviewButton.Click
        ControlClick(True)
    End Sub

    Private Sub ControlClick(ByVal vImprimir As Boolean)
        vModoBuscaRapida = vImprimir

        ' Disabled while the query runs to block repeated clicks; both the cancel exits and the
        ' normal end re-enable it.
        Me.Enabled = False

        Dim vSelectedIndex As Double = ModeSelector.SelectedIndex
        If vSelectedIndex = 0 Then
            If (vImprimir = True) Then
                Me.cbModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                ' Cancelling the print dialog returns before any query runs, so nothing is sent to
                ' the preview.
                If Me.cbModoImpressao = Visual.ModosImpressao.Cancelar Then
                    Me.Enabled = True
                    Exit Sub
                End If

            End If
            ConsultarBuscaTotal()
        ElseIf (vSelectedIndex = 1) Then
            If (vImprimir = True) Then
                Me.cbModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If Me.cbModoImpressao = Visual.ModosImpressao.Cancelar Then
                    Me.Enabled = True
                    Exit Sub
                End If

            End If
            ConsultarBuscaFonetica()
        End If

        Me.Enabled = True
        ' Only grid searches mark the form as Consultada; preview runs leave the status unchanged.
        If (vImprimir = False And Me.vConsultaOk = Visual.SituacaoConsultas.NaoRealizada) Then
            Call FormStateHelpers.ApplyQueryStatusStyle(Me, Visual.SituacaoConsultas.Consultada)
        End If

        If (vImprimir = True) Then
            ' Finishes the preview with the mode chosen before the search.
            Call ReportHelper.FinishPrintOutput(Me.cbModoImpressao, True, False, False, String.Empty, False)
        End If

        ' { Traz a janela inicial para a frente }
        Me.BringToFront()

        ' { Dá o foco no primeiro campo }
        Call Visual.Forms.Foco(Me, True, True)
    End Sub
#End Region

#Region " [ Métodos Private ] "
    ''' <summary>
    ''' Sets the icon, updates the Acesso list with this form's title and name, then builds the mode
    ''' list and grid binder.
    ''' </summary>
    Private Sub LoadClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon("ImageList16", 0)

        My.Forms.Acesso.AtualizaItensLista(Me.Text, Me.Name, False)
        Call Me.Initialize()
    End Sub
#End Region

#Region " [ Métodos Public ] "
    ''' <summary>
    ''' Updates the Acesso list again on close before disposing the form.
    ''' </summary>
    Private Sub CloseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.Acesso.AtualizaItensLista(Me.Text, Me.Name, False)
        Call MyBase.Dispose()
    End Sub
    ''' <summary>
    ''' Runs once unless Force is True. Setting SelectedIndex to 0 after Clear raises
    ''' SelectedIndexChanged, which fills the option list through Consultas.
    ''' </summary>
    Public Sub Initialize(Optional ByVal Force As Boolean = False)
        If (Force = True) Or (vInitialized = False) Then
            Me.ModeSelector.Items.Clear()
            Me.ModeSelector.Items.Add("Descrição")

            ' The phonetic mode exists only when this flag is on, so index 1 can only be chosen
            ' then.
            If (AppSession.Session.FeatureFlags.FonetizarConsultas) Then
                Me.ModeSelector.Items.Add("Descrição (Fonético)")
            End If
            Me.ModeSelector.SelectedIndex = 0

            vBasicMethods = New GridBinder()
            Call vBasicMethods.Initialize(Me.DataGrid, False)
            Call FormStateHelpers.HookFormClosingSave(Me)
            vInitialized = True
        End If
    End Sub
#End Region

#Region " [ Métodos Protected ] "
#End Region

#Region " [ Métodos Friend ] "
#End Region

#Region " [ Métodos Static ] "
#End Region

#Region " [ Métodos ] "
    Private Sub ConsultarBuscaTotal()
        On Error GoTo Erro

        Dim vComparacaoNome As String
        Dim vCampos As String
        ' Single quotes are doubled and the text is wrapped in CarLike on both sides, so "O'Neil"
        ' becomes O''Neil between two CarLike strings. An empty box adds no pattern.
        Dim vId As String = If(SearchBox.Text <> String.Empty, "" & AppSession.GetDatabase().CarLike & SearchBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & "", String.Empty)

        ' Define Campos para o Filtro
        vComparacaoNome = FormStateHelpers.JoinCheckedItemNames(ReportList, True, String.Empty)
        vCampos = "c0.Documento AS Codigo, c0.Descricao AS Descricao, tp.Descricao AS TiposDoc"

        ' Order is fields, pattern, a tab, then the checked option names.
        Dim vSql As String = vCampos & vId & vbTab & vComparacaoNome

        If (vModoBuscaRapida = False) Then
            ' Both destinations get the same five-entry mask array, in which only the second entry
            ' is non-empty: 40 "@" characters.
            Call vBasicMethods.Fill("", vSql, New String() {"", New String("@"c, 40) & "", "", "", ""}, True, True, Nothing)
        Else
            Call My.Forms.PrintPreviewForm.ConfigureSource("", vSql, New String() {"", New String("@"c, 40) & "", "", "", ""}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        End If
        Exit Sub
' Errors are shown and the method returns, so ControlClick still re-enables the form.
Erro: : Call Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

    ''' <summary>
    ''' Opens the record form on double-click. A negative row only opens it with the hint message.
    ''' In mode 0 the code box gets column 0 of the grid's current row (DataGrid.Row, not
    ''' vLinhaRow). Other modes open it without a code.
    ''' </summary>
    Private Sub MontaGrid(ByVal vLinhaRow As Integer, ByVal vColunaCol As Integer) Handles DataGrid.DblClick
        ' Any error here is ignored silently until the handler is reset at the end.
        On Error Resume Next
        If vLinhaRow < 0 Then
            Call FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm17, False, False, True, True, "Para exibir o documento destacado é necessário pesquisar e clicar sobre uma das colunas", DialogMode.Normal, DialogResult.None)
        Else    ' { Ao efetuar um clique em uma área do FlexGrid para esse Documento }
            Select Case ModeSelector.SelectedIndex
                Case Is = 0
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm17, False, False, True, True, "Para exibir o documento destacado é necessário pesquisar e clicar sobre uma das colunas", DialogMode.Normal, DialogResult.None) Then
                        My.Forms.RecordEditForm17.GetCodeBox.Text = Me.DataGrid.TextMatrix(Me.DataGrid.Row, 0)
                    End If
                Case Else
                    Call FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm17, False, False, True, True, "Para exibir o documento destacado é necessário pesquisar e clicar sobre uma das colunas", DialogMode.Normal, DialogResult.None)
            End Select
        End If
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Same as ConsultarBuscaTotal except for the mask array, where the third and fifth entries
    ''' hold 50 "@" characters.
    ''' </summary>
    Private Sub ConsultarBuscaFonetica()
        On Error GoTo Erro

        Dim vComparacaoNome As String
        Dim vCampos As String
        Dim vId As String = If(SearchBox.Text <> String.Empty, "" & AppSession.GetDatabase().CarLike & SearchBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & "", String.Empty)

        ' Define Campos para o Filtro
        vComparacaoNome = FormStateHelpers.JoinCheckedItemNames(ReportList, True, String.Empty)
        vCampos = "c0.Documento AS Codigo, c0.Descricao AS Descricao, tp.Descricao AS TiposDoc"

        Dim vSql As String = vCampos & vId & vbTab & vComparacaoNome

        If (vModoBuscaRapida = False) Then
            Call vBasicMethods.Fill("", vSql, New String() {"", "", New String("@"c, 50) & "", "", New String("@"c, 50) & ""}, True, True, Nothing)
        Else
            Call My.Forms.PrintPreviewForm.ConfigureSource("", vSql, New String() {"", "", New String("@"c, 50) & "", "", New String("@"c, 50) & ""}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        End If
        Exit Sub
Erro: : Call Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub
#End Region

End Class
