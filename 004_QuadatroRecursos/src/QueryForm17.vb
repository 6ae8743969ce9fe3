' Filters records of NAFFPerdasOrig by date range, checked statuses, SKU words and several text
' and numeric fields, then shows the matching rows in ResultGrid or sends them to a print preview.
' The Search and View buttons both go through Consultar(Boolean), which stores the print choice in
' vbConsultada, asks for a print mode when printing, and calls the parameterless Consultar to
' build and run the SELECT. That method reads vbConsultada to choose the output and sets
' vbErroConsulta on failure, so the caller can skip its closing steps. Initialize must run before
' any search, because it creates the GridBinder and fills the status combo, which in turn fills
' the status checklist. The link labels and a grid double-click open related record forms and copy
' the current code into them.
Partial Public NotInheritable Class QueryForm17
    ''' <summary>
    ''' True while the current search is for printing; the parameterless Consultar reads it to send
    ''' the SELECT to the print preview instead of the grid.
    ''' </summary>
    Private vbConsultada As Boolean
    ''' <summary>
    ''' Reset at the start of each search and set only by the query's error handler; when True, the
    ''' caller skips both the status style and the print output.
    ''' </summary>
    Private vbErroConsulta As Boolean
    Private vgFinForm_Sort As GridBinder
    ''' <summary>
    ''' Compared with Normal after a grid search, and only then does the form switch to the
    ''' Consultar status style; nothing in this class assigns it.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
    ''' <summary>
    ''' Print mode chosen for the current print; Cancelar aborts the search, and any other value is
    ''' passed to FinishPrintOutput afterwards.
    ''' </summary>
    Private vModosImpressao_Ordenadas As NORRARA.Visual.ModosImpressao

    Private Sub StatusCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles StatusCombo.SelectedIndexChanged
        ' Any status change clears the earlier results and resets the status style, so an old
        ' result set is not shown as current.
        ResultList.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Normal)
        If Val(StatusCombo.Text) = 0 Then
            ResultList.Items.Add("Todos", "125", "")
            ResultList.Items.Add("APROVADO", "120", "")
            ResultList.Items.Add("AGUARDANDO APROVAÇÃO", "141", "")
            ResultList.Items.Add("CANCELADO", "183", "")
            ResultList.Items.Add("ENTREGUE", "47", "")
            ResultList.Items.Add("ORÇAMENTO EM ANDAMENTO", "60", "")
            ResultList.Items.Add("RECEBIDO", "142", "")
            ResultList.Items.Add("SUSPENSO", "573", "")
        End If
        ' Every item starts checked, so by default the query includes all listed statuses.
        ResultList.CheckAll(True)
    End Sub

    Private Sub Consultar(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchButton.Click
        Call Consultar(False)
    End Sub

    Private Sub Visualizar(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewButton.Click
        Call Consultar(True)
    End Sub

    Private Sub Consultar(ByVal Imprimir As Boolean)
        ' Stored before the query so the parameterless Consultar knows whether to fill the grid or
        ' the preview.
        vbConsultada = Imprimir
        vbErroConsulta = False
        ' The form stays disabled during the search to block re-entry; both exits below re-enable
        ' it.
        Me.Enabled = False

        Dim vStatCrit As Array

        If Val(StatusCombo.Text) = 0 Then
            If Imprimir Then
                vModosImpressao_Ordenadas = ReportHelper.SelectPrintMode(True, True, vStatCrit, String.Empty, False, False)
                ' Cancelling the print-mode choice ends the search without running the query.
                If vModosImpressao_Ordenadas = NORRARA.Visual.ModosImpressao.Cancelar Then
                    Me.Enabled = True : Exit Sub
                End If
            End If
            Call Consultar()
        End If

        Me.Enabled = True
        ' After a grid search the status style changes only when no error was flagged and
        ' vConsultaOk is Normal.
        If Not Imprimir And Not vbErroConsulta And vConsultaOk = NORRARA.Visual.SituacaoConsultas.Normal Then FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Consultar)
        ' The print output is finished with the chosen mode only when the query did not fail.
        If Imprimir And Not vbErroConsulta Then Call ReportHelper.FinishPrintOutput(vModosImpressao_Ordenadas, True, False, False, String.Empty, False)
        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

    Private Sub CodeFromLookupButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeFromLookupButton.Click
        ' The same button name is used by the link handler that opens the matching record form.
        Const vNomeBotao As String = "btndata2"
        FormStateHelpers.ShowLookupDialog(vNomeBotao, CodeFromBox, String.Empty, String.Empty, 0, String.Empty)
    End Sub

    Private Sub NumberFromLookupButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumberFromLookupButton.Click
        Const vNomeBotao As String = "btndata3"
        FormStateHelpers.ShowLookupDialog(vNomeBotao, NumberFromBox, String.Empty, String.Empty, 0, String.Empty)
    End Sub

    Private Sub NumberToLookupButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumberToLookupButton.Click
        Const vNomeBotao As String = "btndata1"
        FormStateHelpers.ShowLookupDialog(vNomeBotao, NumberToBox, String.Empty, String.Empty, 0, String.Empty)
    End Sub

    Private Sub vgForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = ResourceLoader.LoadIcon("GraficosVerdes.ico", 0)
        ' Called on load and again on close with the same arguments.
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Me.Name, False)
        Call Initialize(False)
    End Sub

    Private Sub vgForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Set once Initialize has run, so a later call without Memorizar leaves the fields as they
    ''' are.
    ''' </summary>
    Private vInitialized As Boolean

    Public Sub Initialize(Optional ByVal Memorizar As Boolean = False)
        ' Runs the first time, or again whenever Memorizar is True, which resets every filter
        ' field.
        If Memorizar Or Not vInitialized Then
            'Inicialização
            StartDatePicker.Value = #1/1/1753#
            EndDatePicker.Value = Today
            Me.StatusCombo.Items.Clear()
            StatusCombo.Items.Add("TODOS")
            ' Setting the index raises SelectedIndexChanged, which loads and checks the status
            ' list.
            StatusCombo.SelectedIndex = 0
            ' Each numeric box is tied to its lookup button and link label and accepts only
            ' numbers.
            Me.NumberToBox.Configura(NORRARA.Visual.TiposDados.Numeros, NumberToLookupButton, NumberToLink, 0, False)
            Me.CodeFromBox.Configura(NORRARA.Visual.TiposDados.Numeros, CodeFromLookupButton, CodeFromLink, 0, False)
            NumberFromBox.Configura(NORRARA.Visual.TiposDados.Numeros, NumberFromLookupButton, NumberFromLink, 0, False)
            ' The GridBinder must exist before the first grid search, because Consultar fills
            ' through it.
            vgFinForm_Sort = New GridBinder : vgFinForm_Sort.Initialize(ResultGrid, False)
            Call FormStateHelpers.HookFormClosingSave(Me)
            vInitialized = True
        End If
    End Sub

    Private Sub Consultar()
        ' Any error while building or running the query jumps to Trata_Erro.
        On Error GoTo Trata_Erro
        Dim vSku As String, vSelectaOr As String

        vSku = Replace(Trim(NameFilterBox.Text), Space(1), Space(1), 1, -1)
        If vSku <> "" Then
            Dim vSkus As Object, ix As Integer
            ' For input "ab  cd" the split gives "ab", "", "cd"; the empty word is skipped, and
            ' the two others become LIKE clauses on Sku joined by Or, each wrapped in CarLike with
            ' single quotes doubled.
            vSkus = Split(vSku, Space(1))
            vSku = ""
            For ix = 0 To UBound(vSkus)
                If vSkus(ix) <> String.Empty Then
                    vSku &= _
                        If(vSku = "", "", " Or ") & _
                        " ([P].[Sku] like '" & AppSession.GetDatabase().CarLike & _
                        Replace(CStr(vSkus(ix)), "'", "''") & AppSession.GetDatabase().CarLike & "')"
                End If
            Next
        End If

        ' Each optional filter starts with And and is added only when its box is non-empty or its
        ' Val is non-zero, so blank or 0 means no filter; the date range always applies, and the
        ' SKU clauses are grouped in parentheses so their Or does not mix with the And filters.
        vSelectaOr = _
                    If(DescriptionBox.Text <> "", " And ([P].[CD_Cliente] like '" & AppSession.GetDatabase().CarLike & Replace(DescriptionBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & "')", "") & _
                    If(CodeFilterBox.Text <> "", " And ([P].[CD_Fornec] like '" & AppSession.GetDatabase().CarLike & Replace(CodeFilterBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & "')", "") & _
                    If(Val(NumberToBox.Text) <> 0, " And ([P].[Num_Time]= " & Val(NumberToBox.Text) & ")", "") & _
                    If(Val(NumberFromBox.Text) <> 0, " And ([P].[Num_Serie]= " & Val(NumberFromBox.Text) & ")", "") & _
                    If(Val(CodeFromBox.Text) <> 0, " And ([P].[Sequencia]= " & Val(CodeFromBox.Text) & ")", "") & _
                    " and [P].[Data_Perda_Original] between " & AppSession.GetDatabase().CDataDB(StartDatePicker.Value, True) & " and " & _
                        AppSession.GetDatabase().CDataDB(EndDatePicker.Value, True) & _
                    If(vSku = "", "", " and (" & vSku & ")")

        ' The criteria text goes through MontaCriteriosSql before it is appended right after the
        ' table alias.
        vSelectaOr = AppSession.GetDatabase().MontaCriteriosSql(vSelectaOr, True)

        ' Only rows with Cod_Perda 146 and a status among the checked items are selected; the
        ' joined checked list is appended directly after in.
        Dim vSelectComb = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty), vSelect = _
        "Select [P].[CD_Posto] From [NAFFPerdasOrig] [P]" & vSelectaOr & _
        " and [P].[Cod_Perda]=146 and [P].[CD_Status] in" & vSelectComb

        ' A print search only hands the SELECT to the preview and skips the grid.
        If vbConsultada Then
            AppHost.AppSession.PrintPreviewForm().ConfigureSource("NAFFPerdasOrig", vSelect, _
                New String() {"Num_Ordem", "CD_Posto", New String("@"c, 40) & "|", New String("@"c, 20) & "|", "Num_Ordem", "Data_Perda", "Status", New String("@"c, 16) & "|"}, _
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If

        ' This column list must match the preview's list above, so the grid and the report show
        ' the same layout.
        vgFinForm_Sort.Fill("NAFFPerdasOrig", vSelect, _
            New String() {"Num_Ordem", "CD_Posto", New String("@"c, 40) & "|", New String("@"c, 20) & "|", "Num_Ordem", "Data_Perda", "Status", New String("@"c, 16) & "|"}, _
            True, True, Nothing)
        Exit Sub

' The error is shown and flagged, so the caller re-enables the form but skips the status and output.
Trata_Erro:
        vbErroConsulta = True
        Call NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' Opens the record form for btndata2, passes it to klo, and if it was shown copies CodeFromBox
    ''' into its code field.
    ''' </summary>
    Public Sub OnNumberFromLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CodeFromLink.LinkClicked
        Dim vHost As AppHost.FormHost = AppHost.AppSession
        Dim vTela As System.Windows.Forms.Form = vHost.RecordForm()
        Dim vResult As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
        Dim vOk As Boolean = FormStateHelpers.ShowOrActivateForm(vTela, False, False, True, True, "btndata2", 0, vResult)
        vHost.klo(CType(vTela, RecordForm))
        If vOk Then
            AppHost.AppSession.RecordForm().CodeTextBox.Text = CodeFromBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for btndata1, copying NumberToBox into the editor's key box.
    ''' </summary>
    Public Sub OnNumberToLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles NumberToLink.LinkClicked
        Dim vHost As AppHost.FormHost = AppHost.AppSession
        Dim vTela As System.Windows.Forms.Form = vHost.RecordEditorForm5()
        Dim vResult As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
        Dim vOk As Boolean = FormStateHelpers.ShowOrActivateForm(vTela, False, False, True, True, "btndata1", 0, vResult)
        vHost.klo(CType(vTela, RecordEditorForm5))
        If vOk Then
            AppHost.AppSession.RecordEditorForm5().RecordKeyBox.Text = NumberToBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for btndata3, copying NumberFromBox into the maintenance form's code box.
    ''' </summary>
    Public Sub OnCodeFromLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles NumberFromLink.LinkClicked
        Dim vHost As AppHost.FormHost = AppHost.AppSession
        Dim vTela As System.Windows.Forms.Form = vHost.RecordMaintenance()
        Dim vResult As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
        Dim vOk As Boolean = FormStateHelpers.ShowOrActivateForm(vTela, False, False, True, True, "btndata3", 0, vResult)
        vHost.klo(CType(vTela, RecordMaintenanceForm5))
        If vOk Then
            AppHost.AppSession.RecordMaintenance().CodeBox.Text = NumberFromBox.Text
        End If
    End Sub

    Private Sub CodeFromBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeFromBox.TextChanged
        ' Shows the client name for the typed code; a blank or non-numeric box is looked up as
        ' Codigo=0.
        CodeFromNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela("TbClientes", "Nome", "Codigo=" & Val(CodeFromBox.Text), False)
    End Sub

    Private Sub NumberToBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumberToBox.TextChanged
        ' Shows the agency name for the code in NumberToBox, looked up the same way.
        NumberToNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela("TbAgencias", "Nome_Agencia", "Codigo=" & Val(NumberToBox.Text), False)
    End Sub

    Private Sub NumberFromBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumberFromBox.TextChanged
        ' Shows the client's Fantasia for the code in NumberFromBox.
        NumberFromNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela("TbClientes", "Fantasia", "Codigo=" & Val(NumberFromBox.Text), False)
    End Sub

    Private Sub GridDblClick(ByVal Col As Integer, ByVal Lin As Integer) Handles ResultGrid.DblClick
        ' Errors from opening the form or reading the grid are ignored until On Error GoTo 0 at
        ' the end.
        On Error Resume Next
        Dim vTela As System.Windows.Forms.Form
        Dim vResult As System.Windows.Forms.DialogResult
        ' A negative column opens the record form without loading a code.
        If Col < 0 Then
            Dim vHost As AppHost.FormHost = AppHost.AppSession
            vTela = vHost.FichaEditForm()
            vResult = System.Windows.Forms.DialogResult.None
            FormStateHelpers.ShowOrActivateForm(vTela, False, False, True, True, "btnFicha", 0, vResult)
            vHost.klo(CType(vTela, FichaEditForm))
        Else
            Select Case Val(StatusCombo.Text)
                Case 0
                    Dim vHost As AppHost.FormHost = AppHost.AppSession
                    vTela = vHost.FichaEditForm()
                    vResult = System.Windows.Forms.DialogResult.None
                    Dim vOk As Boolean = FormStateHelpers.ShowOrActivateForm(vTela, False, False, True, True, "btnFicha", 0, vResult)
                    vHost.klo(CType(vTela, FichaEditForm))
                    If vOk Then
                        ' The code comes from column 0 of the grid's current row, not from Lin.
                        AppHost.AppSession.FichaEditForm().FichaCode.Text = ResultGrid.TextMatrix(ResultGrid.Row, 0)
                    End If
                ' Any other status opens the record form without passing a code.
                Case Else
                    Dim vHost As AppHost.FormHost = AppHost.AppSession
                    vTela = vHost.FichaEditForm()
                    vResult = System.Windows.Forms.DialogResult.None
                    Dim vOk As Boolean = FormStateHelpers.ShowOrActivateForm(vTela, False, False, True, True, "btnFicha", 0, vResult)
                    vHost.klo(CType(vTela, FichaEditForm))
            End Select
        End If
        On Error GoTo 0
    End Sub

End Class
