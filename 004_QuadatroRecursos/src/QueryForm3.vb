''' <summary>
''' A query window that builds SQL text from an optional code filter and the checked entries of a
''' result list. It then either fills the grid or hands the same query to the print preview form.
''' Changing the filter combo refills the checklist and marks the results outdated. The Query and
''' View buttons both go through RunQuery, which disables the form, asks for a print mode when
''' viewing, calls ExecuteQuery and reads the shared error flag afterwards. Initialize must have run
''' before ExecuteQuery, because it creates the grid binder; Load calls it.
''' </summary>
Public NotInheritable Class QueryForm3
    Inherits System.Windows.Forms.Form

#Region " Declaração de Variavéis "

    ''' <summary>
    ''' Chosen in RunQuery only when viewing, and read again after ExecuteQuery to finish the print
    ''' output.
    ''' </summary>
    Private vModoImpressao As NORRARA.Visual.ModosImpressao

    ''' <summary>
    ''' Set by RunQuery before ExecuteQuery runs; it decides whether ExecuteQuery sends the query to
    ''' the preview form or fills the grid.
    ''' </summary>
    Private vVisualizar As Boolean

    ''' <summary>
    ''' Cleared at the start of every RunQuery; only ExecuteQuery's error handler sets it.
    ''' </summary>
    Private vErroConsulta As Boolean

    ''' <summary>
    ''' Created in Initialize, so calling Fill in ExecuteQuery before Initialize has run would fail.
    ''' </summary>
    Private vBinder As GridBinder

    ''' <summary>
    ''' RunQuery applies the Atualizada style after a successful grid query only while this equals
    ''' Desatualizada.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas

#End Region

    Private Sub FilterCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FilterCombo.SelectedIndexChanged
        ' Any change of filter empties the list and marks the shown results as outdated before the
        ' list is refilled.
        ResultList.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Desatualizada)
        ' Val gives 0 for "0" and for text that does not start with a number; only then are the
        ' four fixed entries added, otherwise the list stays empty.
        If Val(FilterCombo.Text) = 0 Then
            ResultList.Items.Add(StringResources.GetCachedString(1275631336), StringResources.GetCachedString(1275631353), String.Empty)
            ResultList.Items.Add(StringResources.GetCachedString(1275631327), StringResources.GetCachedString(1275631161), String.Empty)
            ResultList.Items.Add(StringResources.GetCachedString(1277100940), StringResources.GetCachedString(1275631202), String.Empty)
            ResultList.Items.Add(StringResources.GetCachedString(1275631172), StringResources.GetCachedString(1275631199), String.Empty)
        End If
        ' Everything starts checked, so by default every entry goes into the list filter built in
        ' ExecuteQuery.
        ResultList.CheckAll(True)
    End Sub

    Private Sub QueryButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles QueryButton.Click
        RunQuery(False)
    End Sub

    Private Sub ViewButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewButton.Click
        RunQuery(True)
    End Sub

    Private Sub RunQuery(ByVal visualizar As Boolean)
        vVisualizar = visualizar
        vErroConsulta = False
        Me.Enabled = False
        ' A query runs only for filter value 0; for other values the form is just re-enabled
        ' below.
        If Val(FilterCombo.Text) = 0 Then
            If visualizar Then
                Me.vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                ' Cancelling the print dialog re-enables the form and returns at once, so no query
                ' runs and focus is left unchanged.
                If vModoImpressao = NORRARA.Visual.ModosImpressao.Cancelar Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            ExecuteQuery()
        End If
        Me.Enabled = True
        ' For example, a successful grid query (not viewing, no error) on outdated results
        ' switches the style to Atualizada.
        If Not vErroConsulta And Not visualizar And vConsultaOk = NORRARA.Visual.SituacaoConsultas.Desatualizada Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Atualizada)
        End If
        If visualizar And Not vErroConsulta Then
            ReportHelper.FinishPrintOutput(vModoImpressao, True, False, False, String.Empty, False)
        End If
        Me.BringToFront()
        ' Brings the window back to the front and gives it focus after any dialogs or the preview.
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

    Private Sub SearchButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), CodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub QueryForm3_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        AppHost.AppSession.MainForm.UpdateWindowList(Text, Me.Name, False)
        Initialize(False)
    End Sub

    Private Sub QueryForm3_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainForm.UpdateWindowList(Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    Public Sub Initialize(Optional ByVal forcar As Boolean = False)
        ' The Static flag keeps its value between calls, so the setup, including the closing hook,
        ' runs once unless forcar is True.
        Static inicializado As Boolean
        If forcar OrElse Not inicializado Then
            FilterCombo.Items.Clear()
            FilterCombo.Items.Add(StringResources.GetCachedString(1276825726))
            FilterCombo.SelectedIndex = 0
            CodeBox.Configura(NORRARA.Visual.TiposDados.Codigo, SearchButton, SelectLink, 0, False)
            vBinder = New GridBinder()
            vBinder.Initialize(DataGrid, False)
            FormStateHelpers.HookFormClosingSave(Me)
            inicializado = True
        End If
    End Sub

    Private Sub ExecuteQuery()
        On Error GoTo ErrorHandler
        Dim xFiltroLista, xSql As String
        ' Single quotes are doubled so the typed code stays inside the SQL literal; for example,
        ' O'X becomes O''X. An empty box adds no code filter.
        Dim xFiltroCodigo As String = If(CodeBox.Text <> String.Empty, StringResources.GetCachedString(1276685163) & CodeBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty)
        xFiltroLista = FormStateHelpers.JoinCheckedItemNames(ResultList, False, String.Empty)
        ' The separator is added only when at least one entry is checked; the leading fragment is
        ' always present.
        xFiltroLista = StringResources.GetCachedString(1276182296) & If(xFiltroLista = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & xFiltroLista
        xSql = StringResources.GetCachedString(1275631548) & xFiltroCodigo
        xSql &= StringResources.GetCachedString(1276776033)
        ' The code filter goes into two places in the query text, so both parts apply the same
        ' code.
        xSql = xSql & StringResources.GetCachedString(1275630827) & xFiltroCodigo & StringResources.GetCachedString(1275631041) & xFiltroLista
        If vVisualizar Then
            ' This column array must match the one passed to vBinder.Fill below. Exit Sub keeps
            ' the grid unfilled in view mode.
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275630849), xSql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If
        vBinder.Fill(StringResources.GetCachedString(1275630849), xSql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}, True, True, Nothing)
        Exit Sub
ErrorHandler:
        ' Errors are shown here and flagged, so RunQuery enables the form but neither marks the
        ' results as current nor finishes the print output.
        vErroConsulta = True
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

    Public Sub OnLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles SelectLink.LinkClicked
        ' The code is copied into the product form only when the form could be shown or activated.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, DialogResult.None) Then
            AppHost.AppSession.ProductForm.PhoneBox.Text = CodeBox.Text
        End If
    End Sub

    Private Sub CodeBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CodeBox.TextChanged
        ' The description is looked up again on every text change, with quotes doubled the same
        ' way as in ExecuteQuery.
        DescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & CodeBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)
    End Sub

    Private Sub DataGrid_DblClick(ByVal row As Integer, ByVal col As Integer) Handles DataGrid.DblClick
        ' Any error in this handler is ignored.
        On Error Resume Next
        ' A row below 0 opens the record form without passing a code.
        If row < 0 Then
            FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm4, False, False, True, True, StringResources.GetCachedString(1276646371), DialogMode.Normal, DialogResult.None)
        Else
            Select Case Val(FilterCombo.Text)
                Case 0
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm4, False, False, True, True, StringResources.GetCachedString(1276646371), DialogMode.Normal, DialogResult.None) Then
                        ' The first column of the current grid row becomes the record form's code,
                        ' but only if the form opened.
                        AppHost.AppSession.RecordForm4.CodeBox.Text = DataGrid.TextMatrix(DataGrid.Row, 0)
                    End If
                Case Else
                    FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm4, False, False, True, True, StringResources.GetCachedString(1276646371), DialogMode.Normal, DialogResult.None)
            End Select
        End If
        On Error GoTo 0
    End Sub

End Class
