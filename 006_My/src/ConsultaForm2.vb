' The form runs a filtered query against the application database and shows the rows either in an
' on-form grid or in a report preview. Initialize fills the filter controls once: the date-type
' combo, a checked list loaded from a query, a default date range and the two lookup text boxes;
' it also creates the grid loader. The consult and preview buttons both go through FCmdConsGerar,
' which stores the chosen mode in vVisualizar and then calls FChamaConsulta. FChamaConsulta joins
' the code, date and key criteria and the checked list rows into one SQL text, then sends it to
' the grid or the preview depending on that flag. Double-clicking a grid row opens another form
' loaded with the code in that row's first column.
Imports QUAVOTRA, QUAVOTRA.Visual, QUAVOTRA.ResLib
Imports NORRARA, NORRARA.Dados, NORRARA.Geral, NORRARA.Visual.WinForms, NORRARA.Visual.WinForms.Base

Partial Public NotInheritable Class ConsultaForm2
    ''' <summary>
    ''' vModoImpressao carries the print mode picked before a preview through to RunPrintJob.
    ''' vVisualizar passes the preview-or-grid choice from FCmdConsGerar into FChamaConsulta. vGrid
    ''' only exists after Initialize has run.
    ''' </summary>
    Dim vModoImpressao As ModosImpressao, vVisualizar As Boolean, vGrid As GridLoader
    ''' <summary>
    ''' FCmdConsGerar compares this with value 1 after a grid query to decide whether the form moves
    ''' to status style 2.
    ''' </summary>
    Public vConsultaOk As SituacaoConsultas

    ''' <summary>
    ''' Rebuilds lswCurso whenever the combo selection changes. It then checks every row, so a new
    ''' query includes all of them by default. Val gives 0 for non-numeric text as well, so any such
    ''' text also gets the seven fixed rows; other values leave the list empty.
    ''' </summary>
    Private Sub FComboCurso(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxCurso.SelectedIndexChanged
        '
        'Montagem do combo
        lswCurso.Items.Clear()
        ' Resetting to style 1 pairs with FCmdConsGerar, which moves to style 2 only after a grid
        ' query.
        FormHelpers.ApplyConsultaStatusStyle(Me, CType(1, SituacaoConsultas))
        cbxTipoData.Enabled = True
        If Val(cbxCurso.Text) = 0 Then
            ' Each row is built from two looked-up strings plus an empty string. FChamaConsulta
            ' joins the checked rows into the query.
            lswCurso.Items.Add(ResourceStrings.Lookup(735106379), ResourceStrings.Lookup(735106361), String.Empty)
            lswCurso.Items.Add(ResourceStrings.Lookup(735107129), ResourceStrings.Lookup(735102482), String.Empty)
            lswCurso.Items.Add(ResourceStrings.Lookup(735107106), ResourceStrings.Lookup(735107087), String.Empty)
            lswCurso.Items.Add(ResourceStrings.Lookup(735101416), ResourceStrings.Lookup(735106345), String.Empty)
            lswCurso.Items.Add(ResourceStrings.Lookup(735107558), ResourceStrings.Lookup(735061543), String.Empty)
            lswCurso.Items.Add(ResourceStrings.Lookup(735107542), ResourceStrings.Lookup(735107512), String.Empty)
            lswCurso.Items.Add(ResourceStrings.Lookup(735107490), ResourceStrings.Lookup(735102834), String.Empty)
        End If
        '
        MarcarTodos(lswCurso, True)
    End Sub

    Private Sub FBtnPesqChave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPesqChave.Click
        ' txtChave is passed as the target field. Any change to its text fires
        ' txtChave_TextChanged, which refreshes the description box.
        FormHelpers.ShowModalForm(ResourceStrings.Lookup(735083195), txtChave, String.Empty, String.Empty, CriteriaForm.FieldSlot.Nenhum, String.Empty)
    End Sub

    Private Sub FBtnPesqCodigo(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPesqCodigo.Click
        FormHelpers.ShowModalForm(ResourceStrings.Lookup(735082782), txtCodigo, String.Empty, String.Empty, CriteriaForm.FieldSlot.Nenhum, String.Empty)
    End Sub

    Private Sub FCmdConsultar(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConsultar.Click
        ' Both buttons share FCmdConsGerar, and the flag decides between grid and preview.
        FCmdConsGerar(False)
    End Sub

    Private Sub FCmdVisualizar(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVisualizar.Click
        FCmdConsGerar(True)
    End Sub

    ''' <summary>
    ''' vVisualizar must be set before FChamaConsulta runs, because that method reads it. The form
    ''' is disabled during the query and re-enabled on both exit paths.
    ''' </summary>
    Private Sub FCmdConsGerar(ByVal vVisual As Boolean)
        '
        vVisualizar = vVisual
        Me.Enabled = False
        '
        'Faz pesquisa
        If Val(cbxCurso.Text) = 0 Then
            If vVisual Then
                vModoImpressao = ReportFormatting.SelectPrintMode(False, True, Nothing, String.Empty)
                ' A value of -1 means no print mode was chosen, so the form is re-enabled and
                ' nothing is queried.
                If vModoImpressao = -1 Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            ' For other combo values no query runs, but the steps below still execute.
            FChamaConsulta()
        End If
        '
        Me.Enabled = True
        If vVisual = False And vConsultaOk = CType(1, SituacaoConsultas) Then
            FormHelpers.ApplyConsultaStatusStyle(Me, CType(2, SituacaoConsultas))
        End If
        If vVisual Then
            ' Uses the mode chosen above; FChamaConsulta has already loaded the preview content.
            ReportFormatting.RunPrintJob(vModoImpressao, True, False, False, String.Empty, False)
        End If
        Me.BringToFront()
        SelecionaObjeto(Me, True, True)
    End Sub

    Private Sub RepConsCliente_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = AppResLib.RecIcone(ResourceStrings.Lookup(735056216))
        ' Registers the form in the main form's list. FFormFechando makes the same call when the
        ' form closes.
        My.Forms.MainForm.RefreshFormList(Me.Text, Me.Name, False)
        Initialize(False)
    End Sub

    Private Sub FFormFechando(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.RefreshFormList(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    Public Sub Initialize(Optional ByVal vForcar As Boolean = False)
        ' In an instance method a Static local is kept per form instance. A second call on the
        ' same form returns at once unless vForcar is True, which rebuilds every control and
        ' creates a new GridLoader.
        Static vInicializado As Boolean

        Dim vRs As Recordset = Nothing, vBanco As BaseDadosX, vSql As String

        If vForcar = False Then
            If vInicializado = True Then Exit Sub
        End If

        '
        cbxTipoData.Items.Clear()
        cbxTipoData.Items.Add(ResourceStrings.Lookup(735107470))
        cbxTipoData.Items.Add(ResourceStrings.Lookup(735061598))
        cbxTipoData.SelectedIndex = 0
        '
        lsbCurso.Items.Clear()
        lsbCurso.Items.Add(ResourceStrings.Lookup(735056197))
        ' The fixed first entry is left unchecked, like each row loaded below.
        lsbCurso.SetItemChecked(lsbCurso.Items.Count - 1, False)
        vBanco = AppRuntime.GetDatabase()
        vSql = ResourceStrings.Lookup(735107450)
        ' Rows are added only when the call reports more than zero rows; vRs is filled through the
        ' argument.
        If vBanco.TBExecutaSql(vSql, vRs, String.Empty, True, String.Empty, False) > 0 Then
            Do While Not vRs.EOF
                ' Each entry starts with the numeric value of one field, so MontaCriteCurso can
                ' recover that number with Val on the item text.
                lsbCurso.Items.Add(CStr(Val(vRs.Value(ResourceStrings.Lookup(735078308)))) & ResourceStrings.Lookup(735080357) & vRs.Value(ResourceStrings.Lookup(735062213)))
                lsbCurso.SetItemChecked(lsbCurso.Items.Count - 1, False)
                vRs.MoveNext()
            Loop
        End If
        vRs = Nothing
        '
        lsbCurso.SelectedIndex = 0
        ' Default range: from 365 days before today to two months after today.
        dtpDtInclusa.Value = DateAdd(DateInterval.Day, -365, Today)
        dtpDtVencimento.Value = DateAdd(DateInterval.Month, 2, Today)

        cbxCurso.Items.Clear()
        cbxCurso.Items.Add(ResourceStrings.Lookup(735056595))
        ' Setting the index after Clear raises SelectedIndexChanged, which runs FComboCurso and
        ' fills lswCurso.
        cbxCurso.SelectedIndex = 0
        '
        txtCodigo.Configura(CType(1, TiposDadosForms), btnPesqCodigo, lnkCodigo, 0, False)
        txtChave.Configura(CType(3, TiposDadosForms), btnPesqChave, lnkChave, 0, False)
        '
        'Grid
        vGrid = New GridLoader()
        vGrid.Initialize(grdConsulta)
        '
        'Formulario inicializado
        FormHelpers.AttachFormClosingSave(Me)
        vInicializado = True
    End Sub

    Public Sub OnNameLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkChave.LinkClicked
        'Abertura de telas
        If FormHelpers.ShowFormWindow(My.Forms.DocumentView, False, False, True, True, ResourceStrings.Lookup(735083195), System.Windows.Forms.DialogResult.None) Then My.Forms.DocumentView.txtCodigo.Text = txtChave.Text
    End Sub

    Public Sub OnValueLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCodigo.LinkClicked
        'Abertura de telas
        If FormHelpers.ShowFormWindow(My.Forms.ChildForm, False, False, True, True, ResourceStrings.Lookup(735082782), System.Windows.Forms.DialogResult.None) Then My.Forms.ChildForm.txtCodigo.Text = txtCodigo.Text
    End Sub

    ''' <summary>
    ''' Any exception while building or loading goes to ExibeErros, so a failed query leaves the
    ''' form usable.
    ''' </summary>
    Private Sub FChamaConsulta()
        'Função principal de pesquisa
        Dim vCriterio As String, vCursos As String
        Dim vBanco As BaseDadosX, vSql As String
        '
        Try
            'Montagem da consulta
            vCriterio = If(Val(txtCodigo.Text) <> 0, ResourceStrings.Lookup(735107392) & CStr(Val(txtCodigo.Text)), String.Empty) & _
                  MontaCriteDtEmi() & _
                  If(txtChave.Text = String.Empty, String.Empty, ResourceStrings.Lookup(735106310) & txtChave.Text.Replace("'", "''") & ResourceStrings.Lookup(735107747))
            'Monta criterio
            vBanco = AppRuntime.GetDatabase()
            ' The joined fragments are passed through MontaCriteriosSql before use.
            vCriterio = vBanco.MontaCriteriosSql(vCriterio, True)
            '
            'Trata o criterios obtidos
            vCursos = FormHelpers.JoinCheckedItemNames(lswCurso, False, String.Empty)
            ' The joiner is inserted only when some rows are checked, so an empty selection leaves
            ' just the prefix.
            vCursos = ResourceStrings.Lookup(735109703) & If(vCursos <> String.Empty, ResourceStrings.Lookup(735078907), String.Empty) & vCursos
            vSql = ResourceStrings.Lookup(735106666) & vCriterio
            vSql &= ResourceStrings.Lookup(735107960)
            ' The same criteria text goes into two places in the statement, so both parts are
            ' filtered alike.
            vSql = vSql & ResourceStrings.Lookup(735105262) & vCriterio
            vSql = vSql & ResourceStrings.Lookup(735079340) & vCursos
            '
            If vVisualizar Then
                ' This column list must stay identical to the one given to vGrid.LoadData below.
                ' The 40 '@' characters belong to the seventh column's text.
                My.Forms.ReportPreviewForm.LoadContent(ResourceStrings.Lookup(735105024), _
                    vSql, _
                    New String() {ResourceStrings.Lookup(735082116), _
                                  ResourceStrings.Lookup(735105511), _
                                  ResourceStrings.Lookup(735069847), _
                                  ResourceStrings.Lookup(735074595), _
                                  ResourceStrings.Lookup(735074595), _
                                  ResourceStrings.Lookup(735110984), _
                                  New String("@"c, 40) & ResourceStrings.Lookup(735078529), _
                                  ResourceStrings.Lookup(735105453), _
                                  ResourceStrings.Lookup(735112756) & ReportFormatting.BuildSignPrefix(True)}, _
                    String.Empty, _
                    -1, _
                    False, _
                    False, _
                    True, _
                    0, _
                    -1, _
                    Nothing, _
                    String.Empty)
            Else
                vGrid.LoadData(ResourceStrings.Lookup(735105024), _
                    vSql, _
                    New String() {ResourceStrings.Lookup(735082116), _
                                  ResourceStrings.Lookup(735105511), _
                                  ResourceStrings.Lookup(735069847), _
                                  ResourceStrings.Lookup(735074595), _
                                  ResourceStrings.Lookup(735074595), _
                                  ResourceStrings.Lookup(735110984), _
                                  New String("@"c, 40) & ResourceStrings.Lookup(735078529), _
                                  ResourceStrings.Lookup(735105453), _
                                  ResourceStrings.Lookup(735112756) & ReportFormatting.BuildSignPrefix(True)}, _
                    True, _
                    True, _
                    Nothing)
            End If
        Catch ex As Exception
            ExibeErros(ex, String.Empty)
        End Try
    End Sub

    Private Sub txtChave_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChave.TextChanged
        'Alterações de  Dados
        txtChaveDescricao.Text = AppRuntime.GetDatabase().TBLerCampoTabela(ResourceStrings.Lookup(735062213), ResourceStrings.Lookup(735083059), ResourceStrings.Lookup(735052050) & txtChave.Text.Replace("'", "''") & ResourceStrings.Lookup(735076448), False)
    End Sub

    Private Sub txtCodigo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigo.TextChanged
        'Alterações de  Dados
        txtCodigoDescricao.Text = AppRuntime.GetDatabase().TBLerCampoTabela(ResourceStrings.Lookup(735083672), ResourceStrings.Lookup(735082766), ResourceStrings.Lookup(735075724) & CStr(Val(txtCodigo.Text)), False)
    End Sub

    Private Sub GridLinkLabel(ByVal vLinha As Integer, ByVal vColuna As Int16) Handles grdConsulta.DblClick
        ' With Resume Next, any error while opening or loading a form is skipped without a
        ' message.
        On Error Resume Next
        ' Entra como -1 quando for para fazer inclusão
        If vLinha < 0 Then
            FormHelpers.ShowFormWindow(My.Forms.SettingsForm, False, False, True, True, ResourceStrings.Lookup(735082618), System.Windows.Forms.DialogResult.None)
        Else
            Select Case Val(cbxCurso.Text)
                'Consulta
                Case 0
                    If FormHelpers.ShowFormWindow(My.Forms.SettingsForm, False, False, True, True, ResourceStrings.Lookup(735082618), System.Windows.Forms.DialogResult.None) Then
                        ' The code is read from column 0 of the grid's current row, not from
                        ' vLinha. A code of 0 leaves the opened form without a record loaded.
                        If Val(grdConsulta.TextMatrix(grdConsulta.Row, 0)) <> 0 Then
                            My.Forms.SettingsForm.txtCodigo.Text = CStr(Val(grdConsulta.TextMatrix(grdConsulta.Row, 0)))
                            My.Forms.SettingsForm.CarregaRegistro()
                        End If
                    End If
                Case Else
                    FormHelpers.ShowFormWindow(My.Forms.SettingsForm, False, False, True, True, ResourceStrings.Lookup(735082618), System.Windows.Forms.DialogResult.None)
            End Select
        End If
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Returns empty when nothing is checked. Otherwise each checked row's leading number is
    ''' wrapped in fragments, with the joiner before every entry except the first, and the whole is
    ''' enclosed in outer fragments. For example, rows 3 and 5 checked give outer + entry 3 + joiner
    ''' + entry 5 + outer.
    ''' </summary>
    Private Function MontaCriteCurso() As String
        Dim vRetorno As String
        If lsbCurso.CheckedIndices.Count <= 0 Then
            vRetorno = String.Empty
        Else
            Dim vCrit As String = String.Empty
            For i As Integer = 0 To lsbCurso.Items.Count - 1
                If lsbCurso.GetItemChecked(i) Then
                    vCrit = vCrit & If(vCrit = String.Empty, String.Empty, ResourceStrings.Lookup(735111707)) & ResourceStrings.Lookup(735111694) & CStr(Val(lsbCurso.Items(i))) & ResourceStrings.Lookup(735079340)
                End If
            Next
            vCrit = ResourceStrings.Lookup(735063986) & vCrit & ResourceStrings.Lookup(735068895)
            vRetorno = vCrit
        End If
        Return vRetorno
    End Function

    Private Function MontaCriteDtEmi() As String
        'Retorna datas emissões
        Dim vCrit As String = String.Empty
        ' Index 0 and index 1 pick different fragment pairs around the two dates; any other index
        ' returns an empty string, so no date filter is applied. CDataDB converts each picker
        ' value into the text the database expects.
        Select Case cbxTipoData.SelectedIndex
            Case 0
                vCrit = ResourceStrings.Lookup(735105425) & AppRuntime.GetDatabase().CDataDB(CStr(dtpDtInclusa.Value), True) & ResourceStrings.Lookup(735105394) & AppRuntime.GetDatabase().CDataDB(CStr(dtpDtVencimento.Value), True)
            Case 1
                vCrit = ResourceStrings.Lookup(735105367) & AppRuntime.GetDatabase().CDataDB(CStr(dtpDtInclusa.Value), True) & ResourceStrings.Lookup(735105332) & AppRuntime.GetDatabase().CDataDB(CStr(dtpDtVencimento.Value), True)
        End Select
        Return vCrit
    End Function

End Class
