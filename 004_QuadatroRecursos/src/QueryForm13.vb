''' <summary>
''' Lets the user filter records by a numeric code, a bank entry, part of a product name and a date
''' range, then shows the result in a grid or sends it to print preview. Both buttons go through
''' LimparTela, which may ask for a print mode and then calls inicializar_tela to build the SQL from
''' the filters and the checked columns. mImprimirConsulta, mModoImpressao and mConsultaFalhou carry
''' state between those two methods. Initialize must run before any query, because it creates mGrid
''' and fills the combos; the Load handler makes that call. Double-clicking a grid row opens a
''' maintenance form with the row's first column.
''' </summary>
Public NotInheritable Class QueryForm13
    ''' <summary>
    ''' Set by LimparTela before inicializar_tela reads it to choose between print preview and the
    ''' grid.
    ''' </summary>
    Private mImprimirConsulta As Boolean
    ''' <summary>
    ''' Created in Initialize, so inicializar_tela needs Initialize to have run before it fills the
    ''' grid.
    ''' </summary>
    Private mGrid As GridBinder
    ''' <summary>
    ''' LimparTela switches the status style to ConsultaOk only while this still equals
    ''' AconsultarOuFiltrar.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
    ''' <summary>
    ''' Chosen in LimparTela before the query and passed to FinishPrintOutput after it.
    ''' </summary>
    Private mModoImpressao As NORRARA.Visual.ModosImpressao
    ''' <summary>
    ''' Stops later Initialize calls without pReInicializar from resetting the filters and
    ''' rebuilding the grid.
    ''' </summary>
    Private mFormInicializado As Boolean
    ''' <summary>
    ''' Cleared at the start of inicializar_tela and set by its error handler, so LimparTela can
    ''' stop before finishing output.
    ''' </summary>
    Private mConsultaFalhou As Boolean

    Private Sub cboTipo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTipo.SelectedIndexChanged

        ' The column list is rebuilt on every type change, and the status style is reset to show
        ' the results must be requested again.
        lstColunas.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.AconsultarOuFiltrar)

        ' Val reads only a leading number, so any selected text that does not start with a nonzero
        ' number yields 0 and adds these five column entries.
        If Val(cboTipo.Text) = 0.0 Then
            lstColunas.Items.Add(StringResources.GetCachedString(1277052331), StringResources.GetCachedString(1276823479), String.Empty)
            lstColunas.Items.Add(StringResources.GetCachedString(1276911884), StringResources.GetCachedString(1277052288), String.Empty)
            lstColunas.Items.Add(StringResources.GetCachedString(1276911921), StringResources.GetCachedString(1276829666), String.Empty)
            lstColunas.Items.Add(StringResources.GetCachedString(1277052311), StringResources.GetCachedString(1277052392), String.Empty)
            lstColunas.Items.Add(StringResources.GetCachedString(1277052354), StringResources.GetCachedString(1277052382), String.Empty)
        End If

        ' Checking every entry makes JoinCheckedItemNames return all columns until the user
        ' unchecks some.
        lstColunas.CheckAll(True)

    End Sub

    Private Sub ConsultaCarteira_Novo(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConsultar.Click

        ' False sends the result to the grid.
        LimparTela(False)

    End Sub

    Private Sub ConsultaCarteira_Visualizar(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVisualizar.Click

        ' True sends the result to print preview.
        LimparTela(True)

    End Sub

    Private Sub LimparTela(ByVal pImprimirConsulta As Boolean)

        mImprimirConsulta = pImprimirConsulta
        ' The form stays disabled while the query runs, and every exit path below turns it back
        ' on.
        Enabled = False

        If Val(cboTipo.Text) = 0.0 Then

            If pImprimirConsulta Then

                mModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)

                ' Nenhum ends the run before any query, with the form enabled again.
                If mModoImpressao = NORRARA.Visual.ModosImpressao.Nenhum Then
                    Enabled = True
                    Exit Sub
                End If

            End If

            Call inicializar_tela()

            ' After a failed query the status style and output steps are skipped.
            If mConsultaFalhou Then
                Enabled = True
                Exit Sub
            End If

        End If

        Enabled = True

        ' Only a grid query marks the status as done, and only when it was still waiting for a
        ' query.
        If Not pImprimirConsulta And vConsultaOk = NORRARA.Visual.SituacaoConsultas.AconsultarOuFiltrar Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.ConsultaOk)
        End If

        If pImprimirConsulta Then
            ReportHelper.FinishPrintOutput(mModoImpressao, True, False, False, String.Empty, False)
        End If

        BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)

    End Sub

    Private Sub btnPesqCarteira_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPesqCarteira.Click
        ' txtCodCarteira is passed as the control tied to the lookup.
        Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), txtCodCarteira, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

    End Sub

    Private Sub ConsultaCarteiraPorComissao_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)

        ' The Load and FormClosed handlers both make this call to keep the main form's window list
        ' current.
        AppHost.AppSession.MainForm.UpdateWindowList(Text, Name, False)

        Initialize()

    End Sub

    Private Sub ConsultaCarteiraPorComissao_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        AppHost.AppSession.MainForm.UpdateWindowList(Text, Name, False)

        ' The form is disposed once it has closed.
        MyBase.Dispose()

    End Sub

    Public Sub Initialize(Optional ByVal pReInicializar As Boolean = False)

        If pReInicializar OrElse Not mFormInicializado Then
            ' The default range covers the last 365 days up to today.
            txtDataInicio.Value = DateAdd(DateInterval.Day, -365, Today)
            txtDataFim.Value = Today
            cboTipo.Items.Clear()
            cboTipo.Items.Add(StringResources.GetCachedString(1276825726))
            cboTipo.SelectedIndex = 0

            ' The extra entry uses the same cached string that inicializar_tela checks to leave
            ' out the bank filter.
            NORRARA.Visual.Forms.MontaListaColecao(cboBanco, InstallmentData.GetExtendedFieldNames(), True, StringResources.GetCachedString(1276644933))

            ' Ties the code box to its search button and link, which btnPesqCarteira and
            ' lnkCarteira then use.
            txtCodCarteira.Configura(NORRARA.Visual.TiposDados.Inteiro, btnPesqCarteira, lnkCarteira, 0, False)
            txtNomeProduto.Configura(NORRARA.Visual.TiposDados.Caracteres, Nothing, Nothing, 0, False)

            mGrid = New GridBinder()
            mGrid.Initialize(fgConsulta, False)

            ' Registered once, inside the same initialization guard.
            FormStateHelpers.HookFormClosingSave(Me)

            mFormInicializado = True
        End If

    End Sub

    Private Sub inicializar_tela()

        ' Any runtime error jumps to ErroSQL, which marks the query as failed.
        On Error GoTo ErroSQL
        mConsultaFalhou = False

        'Monta a SQL de pesquisa
        Dim Sql As String

        ' Each optional filter adds a fragment only when set: a nonzero code, a bank other than
        ' the no-filter entry, a non-blank name. Both dates are always added. For example, code
        ' text "12x" becomes 12, and a name O'Neil becomes O''Neil so its quote stays inside the
        ' literal.
        Sql = (If(Val(txtCodCarteira.Text) <> 0.0, StringResources.GetCachedString(1277052218) & CStr(Val(txtCodCarteira.Text)), String.Empty)) & _
              (If(cboBanco.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1277052175) & CStr(Val(cboBanco.Text)), String.Empty)) & _
              (If(Trim(txtNomeProduto.Text) <> String.Empty, StringResources.GetCachedString(1277052269) & AppSession.GetDatabase().CarLike & Replace(txtNomeProduto.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty)) & _
              StringResources.GetCachedString(1277052254) & AppSession.GetDatabase().CDataDB(CStr(txtDataInicio.Value), True) & _
              StringResources.GetCachedString(1277051571) & AppSession.GetDatabase().CDataDB(CStr(txtDataFim.Value), True)

        Sql = AppSession.GetDatabase().MontaCriteriosSql(Sql, True)

        Dim ColunasSel As String = FormStateHelpers.JoinCheckedItemNames(lstColunas, True, String.Empty)

        ' The statement is a cached prefix, the processed criteria, a cached separator and then
        ' the checked column names.
        Dim SqlOrdSel As String = StringResources.GetCachedString(1277051524) & Sql & StringResources.GetCachedString(1276644595) & ColunasSel

        If mImprimirConsulta Then
            ' The source name, SQL and header array are the same as in the grid branch, so preview
            ' and grid share one layout.
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1277051687), SqlOrdSel, New String() _
            {StringResources.GetCachedString(1276676447), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1277035345), _
             New String("@"c, 20) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276845376), _
             StringResources.GetCachedString(1277051664), StringResources.GetCachedString(1277048789), StringResources.GetCachedString(1277048789), _
             StringResources.GetCachedString(1277051744)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Call mGrid.Fill(StringResources.GetCachedString(1277051687), SqlOrdSel, New String() _
            {StringResources.GetCachedString(1276676447), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1277035345), _
             New String("@"c, 20) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276845376), _
             StringResources.GetCachedString(1277051664), StringResources.GetCachedString(1277048789), StringResources.GetCachedString(1277048789), _
             StringResources.GetCachedString(1277051744)}, True, True, Nothing)
        End If

        Exit Sub

ErroSQL:
        ' LimparTela reads this flag to re-enable the form and skip the output steps.
        mConsultaFalhou = True
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    Public Sub TabControl1_Paineis_Link_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCarteira.LinkClicked

        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, DialogResult.None) Then

            AppHost.AppSession.RecordEditorForm5.txtCodigo.Text = txtCodCarteira.Text

        End If

    End Sub

    Private Sub txtCodCarteira_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodCarteira.TextChanged

        ' Runs on every edit. Val turns non-numeric text into 0, so the lookup still gets a
        ' number.
        txtNomeCarteira.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Val(txtCodCarteira.Text)), False)

    End Sub

    Private Sub listaPaisClick_Pesquisa(ByVal pLinha As Integer, ByVal pColuna As Integer) Handles fgConsulta.DblClick

        ' Errors are ignored, for example a TextMatrix read the grid does not allow.
        On Error Resume Next

        ' A negative row opens the maintenance form without loading any code.
        If pLinha < 0 Then

            FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordMaintenanceForm, False, False, True, True, StringResources.GetCachedString(1276646789), DialogMode.Normal, DialogResult.None)

        Else

            Select Case Val(cboTipo.Text)

                Case 0.0

                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordMaintenanceForm, False, False, True, True, StringResources.GetCachedString(1276646789), DialogMode.Normal, DialogResult.None) Then
                        ' The clicked row's first column goes into the code field, but only if the
                        ' form was shown.
                        AppHost.AppSession.RecordMaintenanceForm.txtCodigo.Text = fgConsulta.TextMatrix(pLinha, 0)
                    End If

                Case Else

                    FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordMaintenanceForm, False, False, True, True, StringResources.GetCachedString(1276646789), DialogMode.Normal, DialogResult.None)

            End Select

        End If

        ' Restores normal error handling before returning.
        On Error GoTo 0

    End Sub

End Class
