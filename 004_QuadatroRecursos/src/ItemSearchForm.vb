''' <summary>
''' Lets the user filter items by description text and two integer codes, pick output columns by
''' checking entries in a list, and then either fill the results grid or send the same query to a
''' print preview. Load restores the window position and calls Initialize, which fills the type
''' combo; that raises SelectedIndexChanged, which fills the column list. Both buttons go through
''' MontaRelatorio, which stores the preview flag in vVisualizar before calling MontaConsulta,
''' because MontaConsulta reads that field to pick its target. Each code box refreshes its
''' description box from the database whenever its text changes.
''' </summary>
Public NotInheritable Class ItemSearchForm

    ''' <summary>
    ''' Set by MontaRelatorio and read by MontaConsulta to choose between the print preview and the
    ''' grid.
    ''' </summary>
    Private vVisualizar As Boolean
    ''' <summary>
    ''' Bound to ResultsGrid in Initialize, so MontaConsulta's Fill depends on Initialize having run
    ''' first.
    ''' </summary>
    Private vCriterios As GridBinder
    ''' <summary>
    ''' MontaRelatorio compares this with status 1 to decide whether a finished grid query switches
    ''' the form to status style 2.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
    ''' <summary>
    ''' Kept as a field so that the mode chosen before MontaConsulta runs is the same one passed to
    ''' FinishPrintOutput afterwards; -1 means the user cancelled.
    ''' </summary>
    Private ModosImpressao1 As NORRARA.Visual.ModosImpressao

    Private Sub ItemSearchForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        ' Load and FormClosed both call SaveWindowPosition with the same arguments.
        My.Forms.MainForm.SaveWindowPosition(Me.Text, Me.Name, False)
        ' Passing False means this does work only the first time, because vInicilizado guards
        ' Initialize.
        Initialize(False)
    End Sub

    Private Sub ItemSearchForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.SaveWindowPosition(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    Private Sub TypeComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TypeComboBox.SelectedIndexChanged
        ' Clearing first keeps entries from piling up each time the selection changes, and the
        ' status style goes back to 1 for the new type.
        CriteriaListView.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, CType(1, NORRARA.Visual.SituacaoConsultas))

        ' Val reads a leading number and returns 0 when there is none, so any entry whose text
        ' does not start with a non-zero number is treated as type 0.
        If Val(TypeComboBox.Text) = 0 Then
            ' The checked entries added here are what JoinCheckedItemNames later turns into the
            ' column part of the query.
            CriteriaListView.Items.Add(StringResources.GetCachedString(1276930115), StringResources.GetCachedString(1276778758), String.Empty)
            CriteriaListView.Items.Add(StringResources.GetCachedString(1276930135), StringResources.GetCachedString(1276819533), String.Empty)
            CriteriaListView.Items.Add(StringResources.GetCachedString(1276930432), StringResources.GetCachedString(1276823479), String.Empty)
            CriteriaListView.Items.Add(StringResources.GetCachedString(1276930534), StringResources.GetCachedString(1276930452), String.Empty)
            CriteriaListView.Items.Add(StringResources.GetCachedString(1276930514), StringResources.GetCachedString(1276870051), String.Empty)
        End If

        ' Every entry starts checked, so a query run right after a type change includes all
        ' columns.
        CriteriaListView.CheckAll(True)
    End Sub

    ''' <summary>
    ''' Set at the end of Initialize, so later calls with reload False skip the rebuild.
    ''' </summary>
    Dim vInicilizado As Boolean

    ''' <summary>
    ''' Passing reload True rebuilds the combo, reconfigures both code boxes as integer fields tied
    ''' to their search button and link label, and replaces vCriterios with a new binder on
    ''' ResultsGrid.
    ''' </summary>
    Public Sub Initialize(Optional ByVal reload As Boolean = False)

        If reload = True OrElse vInicilizado = False Then

            TypeComboBox.Items.Clear()
            TypeComboBox.Items.Add(StringResources.GetCachedString(1276825726))
            ' After Clear the index is -1, so setting 0 raises SelectedIndexChanged, and that
            ' handler fills CriteriaListView.
            TypeComboBox.SelectedIndex = 0

            ItemCodeBox.Configura(NORRARA.Visual.TiposDados.Inteiro, ItemQuickSearchButton, ItemLinkLabel, 0, False)
            SecondaryCodeBox.Configura(NORRARA.Visual.TiposDados.Inteiro, SecondaryQuickSearchButton, SecondaryLinkLabel, 0, False)

            vCriterios = New GridBinder
            vCriterios.Initialize(ResultsGrid, False)

            FormStateHelpers.HookFormClosingSave(Me)

            vInicilizado = True
        End If
    End Sub

    ''' <summary>
    ''' A negative row only opens the ControlHandle form, while a real row on type 0 also passes
    ''' that row's code to it.
    ''' </summary>
    Private Sub ResultsGrid_DblClick(ByVal rowIndex As Integer, ByVal colIndex As Integer) Handles ResultsGrid.DblClick

        On Error Resume Next

        If rowIndex < 0 Then
            FormStateHelpers.ShowOrActivateForm(My.Forms.ControlHandle, False, False, True, True, StringResources.GetCachedString(1276643783), DialogMode.None, DialogResult.None)
        Else
            Select Case Val(TypeComboBox.Text)
                Case 0
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.ControlHandle, False, False, True, True, StringResources.GetCachedString(1276643783), DialogMode.None, DialogResult.None) Then
                        ' Reads column 0 of the grid's current Row, not rowIndex, and only if
                        ' ShowOrActivateForm returned True.
                        My.Forms.ControlHandle.LookupCodeTextBox.Text = ResultsGrid.TextMatrix(ResultsGrid.Row, 0)
                    End If
                Case Else
                    FormStateHelpers.ShowOrActivateForm(My.Forms.ControlHandle, False, False, True, True, StringResources.GetCachedString(1276643783), DialogMode.None, DialogResult.None)
            End Select
        End If

        On Error GoTo 0

    End Sub


    ''' <summary>
    ''' Each filter fragment is empty when its input is blank or zero, so only the filled fields
    ''' restrict the query. For example, ItemCodeBox "15" adds a fragment ending in 15, while a
    ''' SecondaryCodeBox of "0" adds nothing. The joined fragments go to MontaCriteriosSql.
    ''' </summary>
    Private Sub MontaConsulta()

        On Error GoTo Err_

        Dim vSqlCriterio As String
        Dim vCriterioCodItemIni, vCriterioCodItemFin, vCriterioDescItem As String

        ' Single quotes are doubled, so a'b becomes a''b inside the quoted text, and the search
        ' text is wrapped on both sides in the database's CarLike value.
        vCriterioDescItem = If(SearchTextBox.Text <> String.Empty,
                                 StringResources.GetCachedString(1276542593) & AppSession.GetDatabase().CarLike & SearchTextBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty)

        ' Val gives 0 for blank or non-numeric text, so such codes add no fragment, and "12abc"
        ' gives 12.
        vCriterioCodItemIni = If(Val(ItemCodeBox.Text) <> 0, StringResources.GetCachedString(1276542692) & Val(ItemCodeBox.Text), String.Empty)
        vCriterioCodItemFin = If(Val(SecondaryCodeBox.Text) <> 0, StringResources.GetCachedString(1276542717) & Val(SecondaryCodeBox.Text), String.Empty)

        vSqlCriterio = vCriterioDescItem & vCriterioCodItemIni & vCriterioCodItemFin

        'Cria a consulta dos critérios da consulta
        vSqlCriterio = AppSession.GetDatabase().MontaCriteriosSql(vSqlCriterio, True)

        ' Only the checked entries of CriteriaListView become the column list.
        Dim pConsulta As String = FormStateHelpers.JoinCheckedItemNames(CriteriaListView, True, String.Empty)

        ' The query text is a resource prefix, then the criteria, then a resource separator, then
        ' the checked columns.
        Dim vRelatorio As String = StringResources.GetCachedString(1276542680) & vSqlCriterio & StringResources.GetCachedString(1276644595) & pConsulta

        ' Both branches pass the same source name and format array: one resource string followed
        ' by five '@' runs of 40, 8, 8, 26 and 26, each with the same suffix. Only the target
        ' differs.
        If vVisualizar = True Then
            'Visualizar relatório
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276542745), vRelatorio, {StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638), New String("@"c, 8) & StringResources.GetCachedString(1276641638),
                                                  New String("@"c, 8) & StringResources.GetCachedString(1276641638),
                                                  New String("@"c, 26) & StringResources.GetCachedString(1276641638),
                                                  New String("@"c, 26) & StringResources.GetCachedString(1276641638)},
                                                  String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            vCriterios.Fill(StringResources.GetCachedString(1276542745), vRelatorio, {StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638), New String("@"c, 8) & StringResources.GetCachedString(1276641638),
                                                  New String("@"c, 8) & StringResources.GetCachedString(1276641638),
                                                  New String("@"c, 26) & StringResources.GetCachedString(1276641638),
                                                  New String("@"c, 26) & StringResources.GetCachedString(1276641638)},
                                                  True, True, Nothing)
        End If
        Exit Sub

' Errors are shown through ExibeErros and not rethrown, so MontaRelatorio goes on and enables the
' form again.
Err_:   Dim ex As Exception = Err.GetException
        NORRARA.Geral.ExibeErros(ex, String.Empty)
    End Sub

    Private Sub QueryButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QueryButton.Click
        Call MontaRelatorio(False)
    End Sub

    Private Sub ViewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewButton.Click
        Call MontaRelatorio(True)
    End Sub

    ''' <summary>
    ''' The form is disabled while the query runs. Only type 0 builds a query, and a preview first
    ''' asks for a print mode.
    ''' </summary>
    Private Sub MontaRelatorio(ByVal visualizar As Boolean)

        vVisualizar = visualizar
        Me.Enabled = False

        If Val(TypeComboBox.Text) = 0 Then
            If visualizar = True Then
                'Chama o modo de impressão
                ModosImpressao1 = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                ' On cancel the form is enabled again before the early exit, so it is not left
                ' disabled.
                If ModosImpressao1 = -1 Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            Call MontaConsulta()
        End If
        Me.Enabled = True

        ' Only a grid query changes the style, moving it from status 1 to status 2. A preview
        ' leaves the status as it is.
        If visualizar = False And vConsultaOk = CType(1, NORRARA.Visual.SituacaoConsultas) Then FormStateHelpers.ApplyQueryStatusStyle(Me, CType(2, NORRARA.Visual.SituacaoConsultas))


        ' Finishes the preview output with the print mode stored in ModosImpressao1.
        If visualizar = True Then ReportHelper.FinishPrintOutput(ModosImpressao1, True, False, False, String.Empty, False)

        Me.BringToFront()
        'Define o foco
        NORRARA.Visual.Forms.Foco(Me, True, True)


    End Sub

    Private Sub ItemQuickSearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemQuickSearchButton.Click
        ' The lookup writes into ItemCodeBox, so its TextChanged handler then refreshes the item
        ' description.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643818), ItemCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub SecondaryQuickSearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecondaryQuickSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), SecondaryCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Public Sub OnSecondaryLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles SecondaryLinkLabel.LinkClicked
        ' The code is copied into the editor's search box only when ShowOrActivateForm returns
        ' True.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.None, DialogResult.None) Then
            My.Forms.RecordEditorForm5.SearchCodeBox.Text = SecondaryCodeBox.Text
        End If
    End Sub

    Public Sub OnItemLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ItemLinkLabel.LinkClicked
        'Chama o consulta de Itens
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm8, False, False, True, True, StringResources.GetCachedString(1276643818), DialogMode.None, DialogResult.None) Then
            My.Forms.RecordEditForm8.SearchCodeBox.Text = ItemCodeBox.Text
        End If
    End Sub

    Private Sub SecondaryCodeBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecondaryCodeBox.TextChanged
        ' Reads a single field, with a condition made of a resource string plus Val of the code,
        ' so a blank box gives 0. This runs on every text change.
        SecondaryDescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(SecondaryCodeBox.Text), False)
    End Sub

    Private Sub ItemCodeBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemCodeBox.TextChanged
        ItemDescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & Val(ItemCodeBox.Text), False)
    End Sub
End Class
