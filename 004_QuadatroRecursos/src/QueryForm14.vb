''' <summary>
''' Query screen that turns the user's filter, period, type, list and sort choices into SQL text for
''' one of seven report modes, and for most modes sends the result to ResultGrid through a
''' GridBinder or to the print preview form. Load runs Initialize once to fill the controls, and
''' changing ModeCombo refills the sort list TableList. QueryButton and ViewButton both call
''' RunQuery, which sets showPreview and queryFailed and then dispatches on the mode number to one
''' RD_ method that reads those fields back. Code boxes link to lookup dialogs, editor forms and
''' description boxes, and double-clicking a grid row opens a record form filled from that row.
''' </summary>
Public NotInheritable Class QueryForm14

    ''' <summary>
    ''' Print mode picked in RunQuery before a preview run and handed to
    ''' ReportHelper.FinishPrintOutput after the RD_ method returns; grid runs leave it unchanged.
    ''' </summary>
    Private printMode As NORRARA.Visual.ModosImpressao
    ''' <summary>
    ''' Copy of RunQuery's argument, set before any RD_ method runs. Each RD_ method reads it to
    ''' send its SQL to the preview form when True and to resultBinder when False, and RD_Consignado
    ''' adds its page only when True.
    ''' </summary>
    Private showPreview As Boolean
    ''' <summary>
    ''' Cleared at the start of every RunQuery and set only by the error handlers of the RD_
    ''' methods; RunQuery reads it afterwards to skip the status style and the print output.
    ''' </summary>
    Private queryFailed As Boolean
    ''' <summary>
    ''' Created in Initialize on ResultGrid. Every RD_ method except RD_Consignado fills it on grid
    ''' runs, so Initialize must have run first, which the Load handler ensures.
    ''' </summary>
    Private resultBinder As GridBinder
    ''' <summary>
    ''' RunQuery applies status style 2 after a grid run only while this holds the value 1.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
    ''' <summary>
    ''' Set at the end of Initialize so later unforced calls do nothing; a forced call rebuilds
    ''' everything, including a new GridBinder.
    ''' </summary>
    Private isInitialized As Boolean

    'Eventos

    Private Sub QueryForm14_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The window icon comes from a resource named by a cached string. The main window is then
        ' asked to refresh its entry for this form, using the form's Text and Name.
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)

        ' Passing False means the controls are filled only on the first load; a caller that needs
        ' them rebuilt must call Initialize(True).
        Me.Initialize(False)
    End Sub

    Private Sub QueryForm14_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Repeats the refresh made on load, so the main window's entry is updated as this form
        ' closes.
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)

        ' Disposes the form once it has closed, so a new instance is needed to show it again.
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the combos, the four code boxes and the grid binder. The body runs on the first call
    ''' or when vaForca_Inicializar is True; otherwise the call returns without touching the
    ''' controls, so the user's current selections survive repeated calls.
    ''' </summary>
    Public Sub Initialize(Optional ByVal vaForca_Inicializar As Boolean = False)

        '------------------------------------------------------------------
        'Carrega os dados iniciais na tela
        '------------------------------------------------------------------
        If vaForca_Inicializar OrElse Not Me.isInitialized Then
            ' The mode items must keep their order and text. RunQuery,
            ' ModeCombo_SelectedIndexChanged and ResultGrid_DblClick all choose a case from Val of
            ' the selected item's text, which reads only its leading digits.
            With Me.ModeCombo
                .Items.Clear()
                .Items.Add(StringResources.GetCachedString(1276825726))
                .Items.Add(StringResources.GetCachedString(1276558112))
                .Items.Add(StringResources.GetCachedString(1276589935))
                .Items.Add(StringResources.GetCachedString(1276589918))
                .Items.Add(StringResources.GetCachedString(1276589207))
                .Items.Add(StringResources.GetCachedString(1276557539))
                .Items.Add(StringResources.GetCachedString(1276557519))
                ' Moving from the index -1 left by Clear to 0 raises
                ' ModeCombo_SelectedIndexChanged. That fills TableList for the first mode before
                ' the rest of Initialize runs.
                .SelectedIndex = 0
            End With
            '------------------------------------------------------------------
            'Tipo de periodo
            '------------------------------------------------------------------
            With Me.PeriodCombo
                ' Three period kinds whose index drives GetPeriodCriteria: 0 and 1 use both dates,
                ' while 2 uses only the end date and hides the start picker.
                .Items.Clear()
                .Items.Add(StringResources.GetCachedString(1276916953))
                .Items.Add(StringResources.GetCachedString(1276183949))
                .Items.Add(StringResources.GetCachedString(1276558285))
                .SelectedIndex = 0
            End With
            ' The handler is called directly so the picker layout matches index 0 even when
            ' setting the index raised no change event.
            PeriodCombo_SelectedIndexChanged(Me.PeriodCombo, New System.EventArgs)

            ' The last argument is the same resource string that GetListCriteria and
            ' OpenListSearch treat as "no list selected", so that entry adds no list criterion.
            NORRARA.Visual.Forms.MontaListaColecao(Me.ListCombo, AccountingRules.BuildNameListFromRecords(False, True, True, False, False), True, StringResources.GetCachedString(1276644933))

            ' With these two defaults a first query spans from this fixed early date to one month
            ' after today, under period kinds 0 and 1.
            Me.StartDatePicker.Value = #1/1/1753#
            ' DateAdd keeps the day inside the target month: run on 31 January, the end date
            ' becomes the last day of February.
            Me.EndDatePicker.Value = DateAdd(DateInterval.Month, 1, Today)

            ' The first item repeats the "no selection" string, which makes every RD_ method skip
            ' the type criterion. For any other item the RD_ methods use Val of its text: 3 and 4
            ' map to fixed clauses, and any other number is appended as is.
            With Me.TypeCombo
                .Items.Clear()
                .Items.Add(StringResources.GetCachedString(1276644933))
                .Items.Add(StringResources.GetCachedString(1276916828))
                .Items.Add(StringResources.GetCachedString(1276917168))
                .Items.Add(StringResources.GetCachedString(1276917120))
                .Items.Add(StringResources.GetCachedString(1276561312))
                .Items.Add(StringResources.GetCachedString(1276561184))
                ' Starting on the first item means a fresh form queries without a type criterion.
                .SelectedIndex = 0
            End With

            ' Each code box is paired with a lookup button and a link, and the pairings cross the
            ' names. ClientCodeBox goes with FourthLookupButton and ServiceLink, whose handler
            ' OpenClientSearch copies ClientCodeBox. ServiceCodeBox goes with SecondLookupButton
            ' and ClientLink, handled by OpenServiceSearch.
            Me.ClientCodeBox.Configura(CType(1, NORRARA.Visual.TiposDados), Me.FourthLookupButton, Me.ServiceLink, 0, _
                                    False)
            Me.ServiceCodeBox.Configura(CType(1, NORRARA.Visual.TiposDados), Me.SecondLookupButton, Me.ClientLink, 0, _
                                    False)
            ' CodeBox pairs with FirstLookupButton and ExtraLink (OpenCodeSearch), and
            ' ContractCodeBox pairs with ThirdLookupButton and ContractLink (OpenContractSearch).
            Me.CodeBox.Configura(CType(1, NORRARA.Visual.TiposDados), Me.FirstLookupButton, Me.ExtraLink, 0, _
                                    False)
            Me.ContractCodeBox.Configura(CType(1, NORRARA.Visual.TiposDados), Me.ThirdLookupButton, Me.ContractLink, 0, _
                                    False)

            '------------------------------------------------------------------
            'Inicia as variáveis do formulário.
            '------------------------------------------------------------------
            Me.resultBinder = New GridBinder
            ' The binder is tied to ResultGrid here; the RD_ methods later call its Fill with SQL
            ' text and a column format array.
            Me.resultBinder.Initialize(Me.ResultGrid, False)
            ' Runs on every pass through this block, including forced re-initialisations.
            FormStateHelpers.HookFormClosingSave(Me)
            '------------------------------------------------------------------
            'Evita que sejam carregadas novamente.
            '------------------------------------------------------------------
            Me.isInitialized = True
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the sort-column list for the newly chosen mode. It first restores the defaults that
    ''' modes 2 and 4 change (TypeCombo and PeriodLabel enabled, status style 1), then adds that
    ''' mode's entries and checks them all.
    ''' </summary>
    Private Sub ModeCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModeCombo.SelectedIndexChanged
        Me.TableList.Items.Clear()
        Me.TypeCombo.Enabled = True
        Me.PeriodLabel.Enabled = True
        FormStateHelpers.ApplyQueryStatusStyle(Me, CType(1, NORRARA.Visual.SituacaoConsultas))
        ' Val reads the leading number of the item text. Text starting with "5" selects case 5,
        ' and text with no leading digits gives 0, which lands in case 0. Case 0 belongs to
        ' RD_TodosString, 1 to RD_Retorno, 2 to RD_Pedagio, 3 to RD_Inclusao, 4 to RD_Consignado,
        ' 5 to RD_Premiacoes and 6 to RD_Salvamento.
        Select Case Val(Me.ModeCombo.Text)
            Case 0
                ' Each entry is added with two resource strings and an empty third value. The
                ' checked entries are later joined by FormStateHelpers.JoinCheckedItemNames into
                ' the text appended at the end of the mode's SQL, so the order here is the default
                ' order of that text.
                Me.TableList.Items.Add(StringResources.GetCachedString(1276590041), StringResources.GetCachedString(1276589870), String.Empty)
                Me.TableList.Items.Add(StringResources.GetCachedString(1276183906), StringResources.GetCachedString(1276823117), String.Empty)
                Me.TableList.Items.Add(StringResources.GetCachedString(1276589885), StringResources.GetCachedString(1276884133), String.Empty)
                Me.TableList.Items.Add(StringResources.GetCachedString(1276186255), StringResources.GetCachedString(1276821868), String.Empty)
                Me.TableList.Items.Add(StringResources.GetCachedString(1276558460), StringResources.GetCachedString(1276916672), String.Empty)
                Me.TableList.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276823479), String.Empty)
                Me.TableList.Items.Add(StringResources.GetCachedString(1276271132), StringResources.GetCachedString(1276819533), String.Empty)
            Case 1
                Me.TableList.Items.Add(StringResources.GetCachedString(1276183906), StringResources.GetCachedString(1276823117), String.Empty)
                Me.TableList.Items.Add(StringResources.GetCachedString(1276589885), StringResources.GetCachedString(1276884133), String.Empty)
                Me.TableList.Items.Add(StringResources.GetCachedString(1276589836), StringResources.GetCachedString(1276821868), String.Empty)
                Me.TableList.Items.Add(StringResources.GetCachedString(1276508664), StringResources.GetCachedString(1276870051), String.Empty)
                Me.TableList.Items.Add(StringResources.GetCachedString(1276558460), StringResources.GetCachedString(1276916672), String.Empty)
                Me.TableList.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276823479), String.Empty)
            Case 2
                Me.TableList.Items.Add(StringResources.GetCachedString(1276558817), StringResources.GetCachedString(1276558836), String.Empty)
                Me.TableList.Items.Add(StringResources.GetCachedString(1276558799), StringResources.GetCachedString(1276558813), String.Empty)
                Me.TableList.Items.Add(StringResources.GetCachedString(1276558649), StringResources.GetCachedString(1276558610), String.Empty)
                Me.TableList.Items.Add(StringResources.GetCachedString(1276558362), StringResources.GetCachedString(1276823117), String.Empty)
                Me.TableList.Items.Add(StringResources.GetCachedString(1276589848), StringResources.GetCachedString(1276884133), String.Empty)
                Me.TableList.Items.Add(StringResources.GetCachedString(1276558391), StringResources.GetCachedString(1276916672), String.Empty)
                Me.TableList.Items.Add(StringResources.GetCachedString(1276185704), StringResources.GetCachedString(1276823479), String.Empty)
                ' Selecting the first TypeCombo item, the "no selection" entry, makes RD_Pedagio
                ' skip the type criterion. Disabling the combo stops the user changing it while
                ' this mode is chosen.
                Me.TypeCombo.SelectedIndex = 0
                Me.TypeCombo.Enabled = False
                Me.PeriodLabel.Enabled = False
            ' Mode 3 adds no entries, so RD_Inclusao's sort text holds only its fixed prefix.
            Case 3
            Case 4
                ' Mode 4 also adds no entries, and it replaces the style 1 applied above with
                ' style 0.
                FormStateHelpers.ApplyQueryStatusStyle(Me, CType(0, NORRARA.Visual.SituacaoConsultas))
            ' Mode 5 lists the mode 0 entries without the third one.
            Case 5
                Me.TableList.Items.Add(StringResources.GetCachedString(1276590041), StringResources.GetCachedString(1276589870), String.Empty)
                Me.TableList.Items.Add(StringResources.GetCachedString(1276183906), StringResources.GetCachedString(1276823117), String.Empty)
                Me.TableList.Items.Add(StringResources.GetCachedString(1276186255), StringResources.GetCachedString(1276821868), String.Empty)
                Me.TableList.Items.Add(StringResources.GetCachedString(1276558460), StringResources.GetCachedString(1276916672), String.Empty)
                Me.TableList.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276823479), String.Empty)
                Me.TableList.Items.Add(StringResources.GetCachedString(1276271132), StringResources.GetCachedString(1276819533), String.Empty)
            ' Mode 6 lists the last five mode 2 entries.
            Case 6
                Me.TableList.Items.Add(StringResources.GetCachedString(1276558649), StringResources.GetCachedString(1276558610), String.Empty)
                Me.TableList.Items.Add(StringResources.GetCachedString(1276558362), StringResources.GetCachedString(1276823117), String.Empty)
                Me.TableList.Items.Add(StringResources.GetCachedString(1276589848), StringResources.GetCachedString(1276884133), String.Empty)
                Me.TableList.Items.Add(StringResources.GetCachedString(1276558391), StringResources.GetCachedString(1276916672), String.Empty)
                Me.TableList.Items.Add(StringResources.GetCachedString(1276185704), StringResources.GetCachedString(1276823479), String.Empty)
        End Select
        ' All entries start checked, so every listed column is part of the sort text until the
        ' user unchecks some.
        Me.TableList.CheckAll(True)
    End Sub

    Private Sub QueryButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles QueryButton.Click
        ' Grid run: the RD_ method fills ResultGrid.
        RunQuery(False)
    End Sub

    Private Sub ViewButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewButton.Click
        ' Preview run: RunQuery first asks for a print mode, and the RD_ method feeds the preview
        ' form.
        RunQuery(True)
    End Sub

    ''' <summary>
    ''' Runs the query for the selected mode. For a preview it first asks for a print mode, and a -1
    ''' result re-enables the form and returns before any SQL is built. After the RD_ method
    ''' returns, it re-enables the form, applies status style 2 to a grid run that succeeded,
    ''' finishes the print output for a preview that succeeded, and brings this form forward.
    ''' </summary>
    Private Sub RunQuery(ByVal vaFormGrade As Boolean)

        '---------------------------------------------------
        'Executa a consulta no Banco de Dados
        '---------------------------------------------------
        Me.showPreview = vaFormGrade
        ' Cleared before dispatch because only the RD_ error handlers set it; a True left by an
        ' earlier failed run would otherwise suppress this run's status and output.
        Me.queryFailed = False
        ' The whole form is disabled while the query runs so no second run can start; every early
        ' exit below must set Enabled back to True.
        Me.Enabled = False
        ' Same Val rule as in ModeCombo_SelectedIndexChanged. A value outside 0 to 6 runs no RD_
        ' method but still goes through the steps after the Select.
        Select Case Val(Me.ModeCombo.Text)
            Case 0
                If vaFormGrade Then
                    Me.printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, True, False)
                    ' A -1 print mode ends the run here, before the RD_ method, leaving
                    ' queryFailed False and skipping every step after the Select.
                    If Me.printMode = CType(-1, NORRARA.Visual.ModosImpressao) Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ' RD_TodosString reads showPreview, set at the top, to choose between preview and
                ' grid.
                RD_TodosString()
            Case 1
                If vaFormGrade Then
                    Me.printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, True, False)
                    If Me.printMode = CType(-1, NORRARA.Visual.ModosImpressao) Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                RD_Retorno()
            Case 2
                If vaFormGrade Then
                    Me.printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, True, False)
                    If Me.printMode = CType(-1, NORRARA.Visual.ModosImpressao) Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                RD_Pedagio()
            Case 3
                If vaFormGrade Then
                    Me.printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, True, False)
                    If Me.printMode = CType(-1, NORRARA.Visual.ModosImpressao) Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                RD_Inclusao()
            Case 4
                If vaFormGrade Then
                    ' Mode 4 passes False as the first and fifth arguments, where every other mode
                    ' passes True.
                    Me.printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                    If Me.printMode = CType(-1, NORRARA.Visual.ModosImpressao) Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                RD_Consignado()
            Case 5
                If vaFormGrade Then
                    Me.printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, True, False)
                    If Me.printMode = CType(-1, NORRARA.Visual.ModosImpressao) Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                RD_Premiacoes()
            Case 6
                If vaFormGrade Then
                    Me.printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, True, False)
                    If Me.printMode = CType(-1, NORRARA.Visual.ModosImpressao) Then
                        Me.Enabled = True
                        ' Only the mode 6 cancel path also calls Forms.Cursor, with two Nothing
                        ' arguments.
                        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                        Exit Sub
                    End If
                End If
                RD_Salvamento()
        End Select

        ' Re-enabled here for every run that reached the Select without cancelling, whether or not
        ' the RD_ method failed.
        Me.Enabled = True

        ' And evaluates all three operands, which has no side effect on these plain fields. A grid
        ' run without error gets style 2 only while vConsultaOk equals 1; a preview run never
        ' does.
        If Not vaFormGrade And Not Me.queryFailed And Me.vConsultaOk = CType(1, NORRARA.Visual.SituacaoConsultas) Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, CType(2, NORRARA.Visual.SituacaoConsultas))
        End If
        If vaFormGrade And Not Me.queryFailed Then
            ' Called for every preview run that did not fail, including a mode 4 run that found no
            ' rows and added no page.
            ReportHelper.FinishPrintOutput(Me.printMode, True, False, False, String.Empty, False)
        End If
        ' Runs after every run that was not cancelled, so this form regains focus once the grid
        ' fills or the preview is prepared.
        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)

    End Sub

    Private Sub FourthLookupButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FourthLookupButton.Click
        ' Each lookup button opens the lookup dialog with its own title string and its paired code
        ' box. Any text that lands in that box raises its TextChanged handler, which reloads the
        ' matching description.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), Me.ClientCodeBox, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)
    End Sub

    Private Sub FirstLookupButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643818), Me.CodeBox, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)
    End Sub

    Private Sub ThirdLookupButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ThirdLookupButton.Click
        ' ThirdLookupButton serves ContractCodeBox and SecondLookupButton serves ServiceCodeBox,
        ' matching the pairs set up in Initialize.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646083), Me.ContractCodeBox, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)
    End Sub

    Private Sub SecondLookupButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SecondLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643678), Me.ServiceCodeBox, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)
    End Sub

    ''' <summary>
    ''' Opens or activates the screen returned by RecordEditorForm5 and copies ClientCodeBox into it only if
    ''' ShowOrActivateForm reports it opened. The cast requires it to return a RecordEditorForm5;
    ''' any other type throws InvalidCastException here.
    ''' </summary>
    Public Sub OpenClientSearch(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ServiceLink.LinkClicked
        Dim host As AppHost.FormHost = AppHost.AppSession
        Dim frm As System.Windows.Forms.Form = host.RecordEditorForm5()
        Dim opened As Boolean = FormStateHelpers.ShowOrActivateForm(frm, False, False, True, True, StringResources.GetCachedString(1276646232), CType(0, DialogMode), System.Windows.Forms.DialogResult.None)
        ' host.klo receives the form whether or not ShowOrActivateForm reported it opened.
        host.klo(CType(frm, RecordEditorForm5))
        If opened Then
            AppHost.AppSession.RecordEditorForm5().RecordKeyBox.Text = Me.ClientCodeBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Follows the same steps as OpenClientSearch for the form from GetRecordEditForm8. It shows or
    ''' activates that form, passes it to host.klo, then copies CodeBox into its CodeTextBox only
    ''' when it reports opened. A returned form of another type makes the cast throw
    ''' InvalidCastException.
    ''' </summary>
    Public Sub OpenCodeSearch(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ExtraLink.LinkClicked
        Dim host As AppHost.FormHost = AppHost.AppSession
        Dim frm As System.Windows.Forms.Form = host.GetRecordEditForm8()
        Dim opened As Boolean = FormStateHelpers.ShowOrActivateForm(frm, False, False, True, True, StringResources.GetCachedString(1276643818), CType(0, DialogMode), System.Windows.Forms.DialogResult.None)
        host.klo(CType(frm, RecordEditForm8))
        If opened Then
            ' The target is fetched again from AppSession rather than through frm, so the text
            ' goes to whatever GetRecordEditForm8 returns at this point.
            AppHost.AppSession.GetRecordEditForm8().CodeTextBox.Text = Me.CodeBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Same steps with RecordEditor, reached through ContractLink, copying ContractCodeBox into its
    ''' PrimaryCodeBox.
    ''' </summary>
    Public Sub OpenContractSearch(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ContractLink.LinkClicked
        Dim host As AppHost.FormHost = AppHost.AppSession
        Dim frm As System.Windows.Forms.Form = host.RecordEditor()
        Dim opened As Boolean = FormStateHelpers.ShowOrActivateForm(frm, False, False, True, True, StringResources.GetCachedString(1276646083), CType(0, DialogMode), System.Windows.Forms.DialogResult.None)
        host.klo(CType(frm, RecordEditor))
        If opened Then
            AppHost.AppSession.RecordEditor().PrimaryCodeBox.Text = Me.ContractCodeBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Same steps with GetCategoryLookupForm, reached through ClientLink, copying ServiceCodeBox
    ''' into its CodeTextBox.
    ''' </summary>
    Public Sub OpenServiceSearch(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ClientLink.LinkClicked
        Dim host As AppHost.FormHost = AppHost.AppSession
        Dim frm As System.Windows.Forms.Form = host.GetCategoryLookupForm()
        Dim opened As Boolean = FormStateHelpers.ShowOrActivateForm(frm, False, False, True, True, StringResources.GetCachedString(1276643678), CType(0, DialogMode), System.Windows.Forms.DialogResult.None)
        host.klo(CType(frm, CategoryLookupForm))
        If opened Then
            AppHost.AppSession.GetCategoryLookupForm().CodeTextBox.Text = Me.ServiceCodeBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Same steps with RecordEditForm17, but the copy also needs ListCombo to show something other
    ''' than the "no list" entry.
    ''' </summary>
    Public Sub OpenListSearch(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CodeLink.LinkClicked
        Dim host As AppHost.FormHost = AppHost.AppSession
        Dim frm As System.Windows.Forms.Form = host.RecordEditForm17()
        Dim opened As Boolean = FormStateHelpers.ShowOrActivateForm(frm, False, False, True, True, StringResources.GetCachedString(1276646650), CType(0, DialogMode), System.Windows.Forms.DialogResult.None)
        host.klo(CType(frm, RecordEditForm17))
        If opened AndAlso Me.ListCombo.Text <> StringResources.GetCachedString(1276644933) Then
            ' Only the part of the list text that TrimAtDelimiter keeps is copied, the same part
            ' GetListCriteria uses as its filter value.
            AppHost.AppSession.RecordEditForm17().GetCodeBox().Text = FormStateHelpers.TrimAtDelimiter(Me.ListCombo.Text, True)
        End If
    End Sub

    Private Sub ClientCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClientCodeBox.TextChanged
        ' Every text change runs one database read through TBLerCampoTabela and shows the result
        ' in FourthDescriptionBox. The criteria end in Val of the box text, so "" or "abc" look up
        ' 0 and "12abc" looks up 12.
        Me.FourthDescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(Me.ClientCodeBox.Text), False)
    End Sub

    Private Sub CodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeBox.TextChanged
        ' Same read as ClientCodeBox's handler with the same first argument but a different second
        ' one, filling FirstDescriptionBox.
        Me.FirstDescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & Val(Me.CodeBox.Text), False)
    End Sub

    Private Sub ContractCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContractCodeBox.TextChanged
        ' ContractCodeBox and ServiceCodeBox share a first argument that differs from the one the
        ' other two handlers use.
        Me.ThirdDescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276676040), StringResources.GetCachedString(1276644309) & Val(Me.ContractCodeBox.Text), False)
    End Sub

    Private Sub ServiceCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ServiceCodeBox.TextChanged
        Me.DescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698272), StringResources.GetCachedString(1276644309) & Val(Me.ServiceCodeBox.Text), False)
    End Sub

    Private Sub PeriodCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PeriodCombo.SelectedIndexChanged
        ' Index 2 uses only the end date in GetPeriodCriteria, so the start picker is hidden and
        ' the end picker moves into its place. Otherwise the end picker sits 3 pixels right of the
        ' start picker: with Left 100 and Width 120 it lands at 223.
        If Me.PeriodCombo.SelectedIndex = 2 Then
            Me.StartDatePicker.Visible = False
            Me.EndDatePicker.Left = Me.StartDatePicker.Left
        Else
            Me.StartDatePicker.Visible = True
            Me.EndDatePicker.Left = Me.StartDatePicker.Left + Me.StartDatePicker.Width + 3
        End If
    End Sub

    ''' <summary>
    ''' Opens RecordForm6 from the result grid. Under On Error Resume Next any failing statement,
    ''' such as reading a cell that does not exist, is skipped and the rest still runs, so a row can
    ''' leave the form partly filled without any message.
    ''' </summary>
    Private Sub ResultGrid_DblClick(ByVal row As Integer, ByVal col As Integer) Handles ResultGrid.DblClick
        On Error Resume Next
        Dim frm As System.Windows.Forms.Form
        Dim host As AppHost.FormHost
        Dim opened As Boolean
        ' A negative row opens the form without copying anything into it.
        If row < 0 Then
            host = AppHost.AppSession
            frm = host.RecordForm6()
            FormStateHelpers.ShowOrActivateForm(frm, False, False, True, True, StringResources.GetCachedString(1276643702), CType(0, DialogMode), System.Windows.Forms.DialogResult.None)
            host.klo(CType(frm, RecordForm6))
        Else
            ' The mode decides which grid column holds the value for the search box. Mode 0 uses
            ' column 7, mode 3 the last column, modes 2 and 6 column 5, and mode 1 column 3. Modes
            ' 4 and 5 only open the form.
            Select Case Val(Me.ModeCombo.Text)
                Case 0, 3
                    host = AppHost.AppSession
                    frm = host.RecordForm6()
                    opened = FormStateHelpers.ShowOrActivateForm(frm, False, False, True, True, StringResources.GetCachedString(1276643702), CType(0, DialogMode), System.Windows.Forms.DialogResult.None)
                    host.klo(CType(frm, RecordForm6))
                    If opened Then
                        ' Cells are read from ResultGrid.Row, the grid's current row, not from the
                        ' row parameter.
                        AppHost.AppSession.RecordForm6().GetNotesTextBox().Text = Me.ResultGrid.TextMatrix(Me.ResultGrid.Row, 0)
                        AppHost.AppSession.RecordForm6().GetDescriptionTextBox().Text = Me.ResultGrid.TextMatrix(Me.ResultGrid.Row, 1)
                        If Val(Me.ModeCombo.Text) = 0 Then
                            ' CStr(Val(...)) keeps only the leading number: "0042 x" becomes "42",
                            ' and a cell with no leading digits becomes "0".
                            AppHost.AppSession.RecordForm6().GetSearchTextBox().Text = CStr(Val(Me.ResultGrid.TextMatrix(Me.ResultGrid.Row, 7)))
                        Else
                            ' For mode 3 one resource string is removed from the last column and a
                            ' second is replaced by a third before Val reads the number.
                            AppHost.AppSession.RecordForm6().GetSearchTextBox().Text = CStr(Val(Replace(Replace(Me.ResultGrid.TextMatrix(Me.ResultGrid.Row, Me.ResultGrid.Cols - 1), StringResources.GetCachedString(1276645193), String.Empty), StringResources.GetCachedString(1276644587), StringResources.GetCachedString(1276644595))))
                        End If
                        ' LoadRecord runs after the three boxes are set, so it sees the values
                        ' copied from the row.
                        AppHost.AppSession.RecordForm6().LoadRecord()
                    End If
                Case 6
                    host = AppHost.AppSession
                    frm = host.RecordForm6()
                    opened = FormStateHelpers.ShowOrActivateForm(frm, False, False, True, True, StringResources.GetCachedString(1276643702), CType(0, DialogMode), System.Windows.Forms.DialogResult.None)
                    host.klo(CType(frm, RecordForm6))
                    If opened Then
                        AppHost.AppSession.RecordForm6().GetNotesTextBox().Text = Me.ResultGrid.TextMatrix(Me.ResultGrid.Row, 0)
                        AppHost.AppSession.RecordForm6().GetDescriptionTextBox().Text = Me.ResultGrid.TextMatrix(Me.ResultGrid.Row, 1)
                        AppHost.AppSession.RecordForm6().GetSearchTextBox().Text = CStr(Val(Me.ResultGrid.TextMatrix(Me.ResultGrid.Row, 5)))
                        AppHost.AppSession.RecordForm6().LoadRecord()
                    End If
                Case 1
                    host = AppHost.AppSession
                    frm = host.RecordForm6()
                    opened = FormStateHelpers.ShowOrActivateForm(frm, False, False, True, True, StringResources.GetCachedString(1276643702), CType(0, DialogMode), System.Windows.Forms.DialogResult.None)
                    host.klo(CType(frm, RecordForm6))
                    If opened Then
                        AppHost.AppSession.RecordForm6().GetNotesTextBox().Text = Me.ResultGrid.TextMatrix(Me.ResultGrid.Row, 0)
                        AppHost.AppSession.RecordForm6().GetDescriptionTextBox().Text = Me.ResultGrid.TextMatrix(Me.ResultGrid.Row, 1)
                        AppHost.AppSession.RecordForm6().GetSearchTextBox().Text = CStr(Val(Me.ResultGrid.TextMatrix(Me.ResultGrid.Row, 3)))
                        AppHost.AppSession.RecordForm6().LoadRecord()
                    End If
                Case 2
                    host = AppHost.AppSession
                    frm = host.RecordForm6()
                    opened = FormStateHelpers.ShowOrActivateForm(frm, False, False, True, True, StringResources.GetCachedString(1276643702), CType(0, DialogMode), System.Windows.Forms.DialogResult.None)
                    host.klo(CType(frm, RecordForm6))
                    If opened Then
                        AppHost.AppSession.RecordForm6().GetNotesTextBox().Text = Me.ResultGrid.TextMatrix(Me.ResultGrid.Row, 0)
                        AppHost.AppSession.RecordForm6().GetDescriptionTextBox().Text = Me.ResultGrid.TextMatrix(Me.ResultGrid.Row, 1)
                        AppHost.AppSession.RecordForm6().GetSearchTextBox().Text = CStr(Val(Me.ResultGrid.TextMatrix(Me.ResultGrid.Row, 5)))
                        AppHost.AppSession.RecordForm6().LoadRecord()
                    End If
                Case Else
                    host = AppHost.AppSession
                    frm = host.RecordForm6()
                    opened = FormStateHelpers.ShowOrActivateForm(frm, False, False, True, True, StringResources.GetCachedString(1276643702), CType(0, DialogMode), System.Windows.Forms.DialogResult.None)
                    host.klo(CType(frm, RecordForm6))
            End Select
        End If
        ' Restores normal error handling before the handler returns.
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Mode 0 report. It builds the shared criteria string and turns it into SQL criteria with
    ''' MontaCriteriosSql. It then joins three query parts with a separator string and appends the
    ''' sort text. The second and third parts reuse the processed criteria with two substrings
    ''' swapped in opposite directions and different suffixes added, each passed through
    ''' MontaCriteriosSql again.
    ''' </summary>
    Private Sub RD_TodosString()
        On Error GoTo L0
        Dim ssSql As String
        Dim ssCriterios As String

        ' Each fragment is added only when its control is set. A code box adds its fragment only
        ' when Val of its text is non-zero, so empty, "0" or non-numeric text adds nothing. The
        ' filter text has each single quote doubled and sits between the database's CarLike
        ' strings on both sides: "O'Neil" is inserted as "O''Neil".
        ssCriterios = If(Me.FilterBox.Text <> String.Empty, StringResources.GetCachedString(1276589260) & AppSession.GetDatabase().CarLike & Replace(Me.FilterBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                      If(Val(Me.ClientCodeBox.Text) <> 0, StringResources.GetCachedString(1276589116) & Val(Me.ClientCodeBox.Text), String.Empty) & _
                      If(Val(Me.CodeBox.Text) <> 0, StringResources.GetCachedString(1276589157) & Val(Me.CodeBox.Text), String.Empty) & _
                      If(Val(Me.ServiceCodeBox.Text) <> 0, StringResources.GetCachedString(1276589135) & Val(Me.ServiceCodeBox.Text), String.Empty) & _
                      If(Val(Me.ContractCodeBox.Text) <> 0, StringResources.GetCachedString(1276589492) & Val(Me.ContractCodeBox.Text), String.Empty) & _
                      If(Me.ActiveCheck.Checked, StringResources.GetCachedString(1276589468), String.Empty) & _
                      If(Me.PendingCheck.Checked, StringResources.GetCachedString(1276589513), String.Empty) & _
                      Me.GetPeriodCriteria() & _
                      Me.GetListCriteria(StringResources.GetCachedString(1276710652))
        ' Retorno
        If Me.TypeCombo.Text <> StringResources.GetCachedString(1276644933) Then
            ' TypeCombo values 3 and 4 add fixed fragments. Any other number is appended after a
            ' common prefix, so value 2 appends that prefix followed by 2.
            If Val(Me.TypeCombo.Text) = 3 Then
                ssCriterios &= StringResources.GetCachedString(1276589373)
            ElseIf Val(Me.TypeCombo.Text) = 4 Then
                ssCriterios &= StringResources.GetCachedString(1276588707)
            Else
                ssCriterios = ssCriterios & StringResources.GetCachedString(1276588695) & Val(Me.TypeCombo.Text)
            End If
        End If

        ' The fragment string is raw until this call; the later Replace calls work on its output,
        ' not on the raw fragments.
        ssCriterios = AppSession.GetDatabase().MontaCriteriosSql(ssCriterios, True)
        Dim ssordem As String = FormStateHelpers.JoinCheckedItemNames(Me.TableList, False, String.Empty)
        ' The separator string is added only when at least one TableList entry is checked, so with
        ' none checked the sort text is just the fixed prefix.
        ssordem = StringResources.GetCachedString(1276551532) & If(ssordem <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & ssordem

        'Monta o Select do relatório
        ssSql = StringResources.GetCachedString(1276588741) & ssCriterios
        ssSql &= StringResources.GetCachedString(1276776033)
        ' The two swaps must stay mirror images of each other. This part replaces the first string
        ' with the second and appends one suffix, and the next part replaces the second with the
        ' first and appends another.
        ssSql = ssSql & StringResources.GetCachedString(1276588918) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276588171) & AppSession.GetDatabase().MontaCriteriosSql(Replace(ssCriterios, StringResources.GetCachedString(1276588103), StringResources.GetCachedString(1276588116)) & StringResources.GetCachedString(1276588453), True)
        ssSql &= StringResources.GetCachedString(1276776033)
        ssSql = ssSql & StringResources.GetCachedString(1276588479) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276588502) & AppSession.GetDatabase().MontaCriteriosSql(Replace(ssCriterios, StringResources.GetCachedString(1276588116), StringResources.GetCachedString(1276588103)) & StringResources.GetCachedString(1276591761), True)
        ssSql = ssSql & StringResources.GetCachedString(1276644595) & ssordem

        If Me.showPreview Then
            ' The same ten-entry column format array is passed here and to resultBinder.Fill
            ' below, two entries of it prefixed with 28 and 31 '@' characters. Both copies must be
            ' changed together to keep preview and grid alike.
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1276591851), ssSql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1277048789), New String("@"c, 28) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1277051744), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(True, True), New String("@"c, 31) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276181513)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Me.resultBinder.Fill(StringResources.GetCachedString(1276591851), ssSql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1277048789), New String("@"c, 28) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1277051744), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(True, True), New String("@"c, 31) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276181513)}, True, True, Nothing)
        End If
        ' Exit Sub keeps a successful run from falling into the L0 handler.
        Exit Sub
L0:
        ' The error is shown and flagged, so RunQuery re-enables the form but skips the status
        ' and the preview output.
        Me.queryFailed = True
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' Mode 1 report with the same criteria and sort handling as RD_TodosString, but with five
    ''' query parts. After the main part come two parts that apply the mirrored swaps and end with a
    ''' closing string. The last two apply the swaps after a CDataDB call and have no closing
    ''' string.
    ''' </summary>
    Private Sub RD_Retorno()
        On Error GoTo L0
        Dim ssSql As String
        Dim ssCriterios As String

        ssCriterios = If(Me.FilterBox.Text <> String.Empty, StringResources.GetCachedString(1276589260) & AppSession.GetDatabase().CarLike & Replace(Me.FilterBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                      If(Val(Me.ClientCodeBox.Text) <> 0, StringResources.GetCachedString(1276589116) & Val(Me.ClientCodeBox.Text), String.Empty) & _
                      If(Val(Me.CodeBox.Text) <> 0, StringResources.GetCachedString(1276589157) & Val(Me.CodeBox.Text), String.Empty) & _
                      If(Val(Me.ServiceCodeBox.Text) <> 0, StringResources.GetCachedString(1276589135) & Val(Me.ServiceCodeBox.Text), String.Empty) & _
                      If(Val(Me.ContractCodeBox.Text) <> 0, StringResources.GetCachedString(1276589492) & Val(Me.ContractCodeBox.Text), String.Empty) & _
                      If(Me.ActiveCheck.Checked, StringResources.GetCachedString(1276589468), String.Empty) & _
                      If(Me.PendingCheck.Checked, StringResources.GetCachedString(1276589513), String.Empty) & _
                      Me.GetPeriodCriteria() & _
                      Me.GetListCriteria(StringResources.GetCachedString(1276710652))
        ' Retorno
        If Me.TypeCombo.Text <> StringResources.GetCachedString(1276644933) Then
            If Val(Me.TypeCombo.Text) = 3 Then
                ssCriterios &= StringResources.GetCachedString(1276589373)
            ElseIf Val(Me.TypeCombo.Text) = 4 Then
                ssCriterios &= StringResources.GetCachedString(1276588707)
            Else
                ssCriterios = ssCriterios & StringResources.GetCachedString(1276588695) & Val(Me.TypeCombo.Text)
            End If
        End If

        ssCriterios = AppSession.GetDatabase().MontaCriteriosSql(ssCriterios, True)
        Dim ssordem As String = FormStateHelpers.JoinCheckedItemNames(Me.TableList, False, String.Empty)
        ' Mode 1 has its own fixed sort prefix, while modes 0, 2 and 6 share another.
        ssordem = StringResources.GetCachedString(1276591648) & If(ssordem <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & ssordem

        ssSql = StringResources.GetCachedString(1276591625) & ssCriterios
        ssSql &= StringResources.GetCachedString(1276776033)
        ssSql = ssSql & StringResources.GetCachedString(1276591289) & AppSession.GetDatabase().MontaCriteriosSql(Replace(ssCriterios, StringResources.GetCachedString(1276588103), StringResources.GetCachedString(1276588116)) & StringResources.GetCachedString(1276588453), True) & StringResources.GetCachedString(1276591544)
        ssSql &= StringResources.GetCachedString(1276776033)
        ssSql = ssSql & StringResources.GetCachedString(1276591589) & AppSession.GetDatabase().MontaCriteriosSql(Replace(ssCriterios, StringResources.GetCachedString(1276588116), StringResources.GetCachedString(1276588103)) & StringResources.GetCachedString(1276591761), True) & StringResources.GetCachedString(1276591544)
        ssSql &= StringResources.GetCachedString(1276776033)
        ssSql = ssSql & StringResources.GetCachedString(1276590827) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276590792) & AppSession.GetDatabase().MontaCriteriosSql(Replace(ssCriterios, StringResources.GetCachedString(1276588103), StringResources.GetCachedString(1276588116)) & StringResources.GetCachedString(1276588453), True)
        ssSql &= StringResources.GetCachedString(1276776033)
        ssSql = ssSql & StringResources.GetCachedString(1276590997) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276591098) & AppSession.GetDatabase().MontaCriteriosSql(Replace(ssCriterios, StringResources.GetCachedString(1276588116), StringResources.GetCachedString(1276588103)) & StringResources.GetCachedString(1276591761), True)
        ssSql = ssSql & StringResources.GetCachedString(1276644595) & ssordem

        If Me.showPreview Then
            ' Nine column formats, repeated in the resultBinder.Fill call below; both copies must
            ' change together.
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1276590218), ssSql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276590293), StringResources.GetCachedString(1276829242), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), New String("@"c, 26) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1277035333)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Me.resultBinder.Fill(StringResources.GetCachedString(1276590218), ssSql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276590293), StringResources.GetCachedString(1276829242), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), New String("@"c, 26) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1277035333)}, True, True, Nothing)
        End If
        Exit Sub
L0:
        Me.queryFailed = True
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' Mode 2 report built in two passes, with one extra fixed fragment added to the criteria
    ''' before the type block. Because mode 2 sets TypeCombo to the "no selection" item and disables
    ''' it, the type block adds nothing here. The first part is run alone to total two columns of
    ''' its rows, and those totals are written as literals into the second part.
    ''' </summary>
    Private Sub RD_Pedagio()
        On Error GoTo L0
        Dim ssSql As String
        Dim ssCriterios As String
        Dim rec As NORRARA.Dados.Recordset = Nothing

        ssCriterios = If(Me.FilterBox.Text <> String.Empty, StringResources.GetCachedString(1276589260) & AppSession.GetDatabase().CarLike & Replace(Me.FilterBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                      If(Val(Me.ClientCodeBox.Text) <> 0, StringResources.GetCachedString(1276589116) & Val(Me.ClientCodeBox.Text), String.Empty) & _
                      If(Val(Me.CodeBox.Text) <> 0, StringResources.GetCachedString(1276589157) & Val(Me.CodeBox.Text), String.Empty) & _
                      If(Val(Me.ServiceCodeBox.Text) <> 0, StringResources.GetCachedString(1276589135) & Val(Me.ServiceCodeBox.Text), String.Empty) & _
                      If(Val(Me.ContractCodeBox.Text) <> 0, StringResources.GetCachedString(1276589492) & Val(Me.ContractCodeBox.Text), String.Empty) & _
                      If(Me.ActiveCheck.Checked, StringResources.GetCachedString(1276589468), String.Empty) & _
                      If(Me.PendingCheck.Checked, StringResources.GetCachedString(1276589513), String.Empty) & _
                      Me.GetPeriodCriteria() & _
                      Me.GetListCriteria(StringResources.GetCachedString(1276710652)) & _
                      StringResources.GetCachedString(1276590128)
        ' Retorno
        If Me.TypeCombo.Text <> StringResources.GetCachedString(1276644933) Then
            If Val(Me.TypeCombo.Text) = 3 Then
                ssCriterios &= StringResources.GetCachedString(1276589373)
            ElseIf Val(Me.TypeCombo.Text) = 4 Then
                ssCriterios &= StringResources.GetCachedString(1276588707)
            Else
                ssCriterios = ssCriterios & StringResources.GetCachedString(1276588695) & Val(Me.TypeCombo.Text)
            End If
        End If

        ssCriterios = AppSession.GetDatabase().MontaCriteriosSql(ssCriterios, True)
        Dim ssordem As String
        Dim lcdTotalArrecadado As Double
        Dim lcdTotalArrecadado_Val As Double
        ssordem = FormStateHelpers.JoinCheckedItemNames(Me.TableList, False, String.Empty)
        ssordem = StringResources.GetCachedString(1276551532) & If(ssordem <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & ssordem

        ssSql = StringResources.GetCachedString(1276590183) & ssCriterios
        lcdTotalArrecadado = 0
        lcdTotalArrecadado_Val = 0
        ' TBExecutaSql returns a count and only a positive count enters the loop, so with no rows
        ' both totals stay 0 and 0 is written into the second part.
        If AppSession.GetDatabase().TBExecutaSql(ssSql, rec, String.Empty, True, String.Empty, False) > 0 Then
            Do While Not rec.EOF
                ' Each value goes through a NORRARA.Numeros member called by name at run time, so
                ' renaming that member fails only at run time. For example, values 10.5, 4 and 0.5
                ' give a total of 15.
                lcdTotalArrecadado += Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rec.Value(StringResources.GetCachedString(1276568780))}, Nothing, Nothing, Nothing)
                ' The second total reads another column through the same late-bound member.
                lcdTotalArrecadado_Val += Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rec.Value(StringResources.GetCachedString(1276287986))}, Nothing, Nothing, Nothing)
                rec.MoveNext()
            Loop
        End If
        ' The recordset reference is dropped before the second part is built; the error handler
        ' drops it as well.
        rec = Nothing

        ssSql &= StringResources.GetCachedString(1276776033)
        ' Both totals pass through CStr and then ValExStr before being inserted as text, and the
        ' same processed ssCriterios closes this part.
        ssSql = ssSql & StringResources.GetCachedString(1276593810) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276644857) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276593917) & NORRARA.Numeros.ValExStr(CStr(lcdTotalArrecadado), True) & StringResources.GetCachedString(1276644857) & NORRARA.Numeros.ValExStr(CStr(lcdTotalArrecadado_Val), True) & StringResources.GetCachedString(1276593787) & ssCriterios
        ssSql = ssSql & StringResources.GetCachedString(1276644595) & ssordem

        If Me.showPreview Then
            ' Ten column formats, the last three each joining a resource string with
            ' BuildDelimiterText(True); the resultBinder.Fill call below repeats the array.
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1276593969), ssSql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1277038934), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Me.resultBinder.Fill(StringResources.GetCachedString(1276593969), ssSql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1277038934), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}, True, True, Nothing)
        End If
        Exit Sub
L0:
        Me.queryFailed = True
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
        ' Also runs when the error happens inside the totals loop, so the reference is dropped on
        ' both paths.
        rec = Nothing
    End Sub

    ''' <summary>
    ''' Mode 3 report in four parts. The first embeds today's date through CDataDB, and the second
    ''' reuses the processed criteria unchanged. The third and fourth apply the mirrored swaps, each
    ''' after two CDataDB calls.
    ''' </summary>
    Private Sub RD_Inclusao()
        On Error GoTo L0
        Dim ssSql As String
        Dim ssCriterios As String

        ssCriterios = If(Me.FilterBox.Text <> String.Empty, StringResources.GetCachedString(1276589260) & AppSession.GetDatabase().CarLike & Replace(Me.FilterBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                      If(Val(Me.ClientCodeBox.Text) <> 0, StringResources.GetCachedString(1276589116) & Val(Me.ClientCodeBox.Text), String.Empty) & _
                      If(Val(Me.CodeBox.Text) <> 0, StringResources.GetCachedString(1276589157) & Val(Me.CodeBox.Text), String.Empty) & _
                      If(Val(Me.ServiceCodeBox.Text) <> 0, StringResources.GetCachedString(1276589135) & Val(Me.ServiceCodeBox.Text), String.Empty) & _
                      If(Val(Me.ContractCodeBox.Text) <> 0, StringResources.GetCachedString(1276589492) & Val(Me.ContractCodeBox.Text), String.Empty) & _
                      If(Me.ActiveCheck.Checked, StringResources.GetCachedString(1276589468), String.Empty) & _
                      If(Me.PendingCheck.Checked, StringResources.GetCachedString(1276589513), String.Empty) & _
                      Me.GetPeriodCriteria() & _
                      Me.GetListCriteria(StringResources.GetCachedString(1276710652))

        ' Retorno
        If Me.TypeCombo.Text <> StringResources.GetCachedString(1276644933) Then
            If Val(Me.TypeCombo.Text) = 3 Then
                ssCriterios &= StringResources.GetCachedString(1276589373)
            ElseIf Val(Me.TypeCombo.Text) = 4 Then
                ssCriterios &= StringResources.GetCachedString(1276588707)
            Else
                ssCriterios = ssCriterios & StringResources.GetCachedString(1276588695) & Val(Me.TypeCombo.Text)
            End If
        End If

        ssCriterios = AppSession.GetDatabase().MontaCriteriosSql(ssCriterios, True)
        Dim ssordem As String = FormStateHelpers.JoinCheckedItemNames(Me.TableList, False, String.Empty)
        ' Mode 3 has its own sort prefix, and since its TableList is empty that prefix is all of
        ' the sort text.
        ssordem = StringResources.GetCachedString(1276594043) & If(ssordem <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & ssordem

        ' The date comes from Today at run time, so the same filters give a different first part
        ' on a different day.
        ssSql = StringResources.GetCachedString(1276594008) & AppSession.GetDatabase().CDataDB(Today.ToString(), True) & StringResources.GetCachedString(1276593229) & ssCriterios
        ssSql &= StringResources.GetCachedString(1276776033)
        ssSql = ssSql & StringResources.GetCachedString(1276592828) & ssCriterios
        ssSql &= StringResources.GetCachedString(1276776033)
        ssSql = ssSql & StringResources.GetCachedString(1276592954) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276644857) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276592291) & AppSession.GetDatabase().MontaCriteriosSql(Replace(ssCriterios, StringResources.GetCachedString(1276588103), StringResources.GetCachedString(1276588116)) & StringResources.GetCachedString(1276588453), True)
        ssSql &= StringResources.GetCachedString(1276776033)
        ssSql = ssSql & StringResources.GetCachedString(1276592158) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276644857) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276592517) & AppSession.GetDatabase().MontaCriteriosSql(Replace(ssCriterios, StringResources.GetCachedString(1276588116), StringResources.GetCachedString(1276588103)) & StringResources.GetCachedString(1276591761), True)
        ssSql = ssSql & StringResources.GetCachedString(1276644595) & ssordem

        If Me.showPreview Then
            ' Thirteen column formats whose first three entries are identical; the grid call below
            ' repeats the array.
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1276592455), ssSql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1277038934), New String("@"c, 21) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276149530), New String("@"c, 15) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277051744), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), New String("@"c, 22) & StringResources.GetCachedString(1276641638)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Me.resultBinder.Fill(StringResources.GetCachedString(1276592455), ssSql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1277038934), New String("@"c, 21) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276149530), New String("@"c, 15) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277051744), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), New String("@"c, 22) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)
        End If
        Exit Sub
L0:
        Me.queryFailed = True
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' Mode 4 builds a text page from rows instead of a grid. It runs one query and appends one
    ''' BuildSummaryReport block per row to a StringBuilder between fixed opening and closing
    ''' strings, calling TBAlteraRegistro for each row. The page goes to the preview only on preview
    ''' runs, but the per-row TBAlteraRegistro calls happen on grid runs too, and nothing is put in
    ''' the grid.
    ''' </summary>
    Private Sub RD_Consignado()
        On Error GoTo L0
        Dim rec As NORRARA.Dados.Recordset = Nothing
        Dim ssCriterios As String

        ssCriterios = If(Me.FilterBox.Text <> String.Empty, StringResources.GetCachedString(1276589260) & AppSession.GetDatabase().CarLike & Replace(Me.FilterBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                      If(Val(Me.ClientCodeBox.Text) <> 0, StringResources.GetCachedString(1276589116) & Val(Me.ClientCodeBox.Text), String.Empty) & _
                      If(Val(Me.CodeBox.Text) <> 0, StringResources.GetCachedString(1276589157) & Val(Me.CodeBox.Text), String.Empty) & _
                      If(Val(Me.ServiceCodeBox.Text) <> 0, StringResources.GetCachedString(1276589135) & Val(Me.ServiceCodeBox.Text), String.Empty) & _
                      If(Val(Me.ContractCodeBox.Text) <> 0, StringResources.GetCachedString(1276589492) & Val(Me.ContractCodeBox.Text), String.Empty) & _
                      If(Me.ActiveCheck.Checked, StringResources.GetCachedString(1276589468), String.Empty) & _
                      If(Me.PendingCheck.Checked, StringResources.GetCachedString(1276589513), String.Empty) & _
                      Me.GetPeriodCriteria() & _
                      Me.GetListCriteria(StringResources.GetCachedString(1276710652))
        ' Retorno
        If Me.TypeCombo.Text <> StringResources.GetCachedString(1276644933) Then
            If Val(Me.TypeCombo.Text) = 3 Then
                ssCriterios &= StringResources.GetCachedString(1276589373)
            ElseIf Val(Me.TypeCombo.Text) = 4 Then
                ssCriterios &= StringResources.GetCachedString(1276588707)
            Else
                ssCriterios = ssCriterios & StringResources.GetCachedString(1276588695) & Val(Me.TypeCombo.Text)
            End If
        End If

        ssCriterios = AppSession.GetDatabase().MontaCriteriosSql(ssCriterios, True)
        Dim sbs As System.Text.StringBuilder
        Dim ctr As Integer
        Dim ssordem As String
        Dim ssSql As String
        Dim registro As ReportBuilder2
        ' Unlike the other modes, JoinCheckedItemNames gets True here and no fixed sort prefix is
        ' added; mode 4's TableList is empty.
        ssordem = FormStateHelpers.JoinCheckedItemNames(Me.TableList, True, String.Empty)
        ssSql = StringResources.GetCachedString(1276595867) & ssCriterios & StringResources.GetCachedString(1276644595) & ssordem

        ' A count of zero or less leaves before the StringBuilder is created, with no error
        ' flagged.
        If AppSession.GetDatabase().TBExecutaSql(ssSql, rec, String.Empty, True, String.Empty, False) <= 0 Then
            Exit Sub
        End If

        sbs = New System.Text.StringBuilder(StringResources.GetCachedString(1276889840))
        sbs.Append(StringResources.GetCachedString(1276889600))
        ' One ReportBuilder2 instance serves every row.
        registro = New ReportBuilder2
        ctr = 1
        Do While Not rec.EOF
            ' The third field goes through Val and then CInt, so a non-numeric value passes 0 and
            ' a fraction is rounded to even: 2.5 becomes 2.
            sbs.Append(registro.BuildSummaryReport(CStr(rec.Value(StringResources.GetCachedString(1276846295))), CStr(rec.Value(StringResources.GetCachedString(1276647699))), _
                                    CInt(Val(rec.Value(StringResources.GetCachedString(1276685264)))), False))

            ' The criteria here are built from the same three row values, the third again through
            ' Val. The first argument is the same field string every RD_ method passes to
            ' GetListCriteria.
            AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276710652), StringResources.GetCachedString(1276871111), StringResources.GetCachedString(1276870961) & rec.Value(StringResources.GetCachedString(1276846295)) & StringResources.GetCachedString(1276645316) & StringResources.GetCachedString(1276456434) & rec.Value(StringResources.GetCachedString(1276647699)) & StringResources.GetCachedString(1276645067) & Val(rec.Value(StringResources.GetCachedString(1276685264))), True, String.Empty)
            ' MoveNext comes before the separator test so that rec.EOF tells whether another row
            ' follows.
            rec.MoveNext()
            ' A separator goes after every third block except after the last row: with seven rows,
            ' separators follow rows 3 and 6 only. And is not short-circuit, so both tests always
            ' run.
            If ctr Mod 3 = 0 And Not rec.EOF Then
                sbs.Append(StringResources.GetCachedString(1276872929))
                ctr = 1
            Else
                ctr += 1
            End If
        Loop
        rec = Nothing

        ' The closing string is appended once, after the final row.
        sbs.Append(StringResources.GetCachedString(1276830352))

        If Me.showPreview Then
            ' Only preview runs use the built text; on grid runs it is discarded.
            AppHost.AppSession.PrintPreviewForm().AddPage(sbs.ToString(), String.Empty, True, False)
        End If
        sbs = Nothing
        Exit Sub
L0:
        Me.queryFailed = True
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
        sbs = Nothing
        rec = Nothing
    End Sub

    ''' <summary>
    ''' Mode 5 report in four parts. The second part wraps the processed criteria between CDataDB
    ''' and a closing string without another MontaCriteriosSql call. The third and fourth apply the
    ''' mirrored swaps, each followed by the same closing string.
    ''' </summary>
    Private Sub RD_Premiacoes()
        On Error GoTo L0
        Dim ssSql As String
        Dim ssCriterios As String

        ssCriterios = If(Me.FilterBox.Text <> String.Empty, StringResources.GetCachedString(1276589260) & AppSession.GetDatabase().CarLike & Replace(Me.FilterBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                      If(Val(Me.ClientCodeBox.Text) <> 0, StringResources.GetCachedString(1276589116) & Val(Me.ClientCodeBox.Text), String.Empty) & _
                      If(Val(Me.CodeBox.Text) <> 0, StringResources.GetCachedString(1276589157) & Val(Me.CodeBox.Text), String.Empty) & _
                      If(Val(Me.ServiceCodeBox.Text) <> 0, StringResources.GetCachedString(1276589135) & Val(Me.ServiceCodeBox.Text), String.Empty) & _
                      If(Val(Me.ContractCodeBox.Text) <> 0, StringResources.GetCachedString(1276589492) & Val(Me.ContractCodeBox.Text), String.Empty) & _
                      If(Me.ActiveCheck.Checked, StringResources.GetCachedString(1276589468), String.Empty) & _
                      If(Me.PendingCheck.Checked, StringResources.GetCachedString(1276589513), String.Empty) & _
                      Me.GetPeriodCriteria() & _
                      Me.GetListCriteria(StringResources.GetCachedString(1276710652))

        ' Retorno
        If Me.TypeCombo.Text <> StringResources.GetCachedString(1276644933) Then
            If Val(Me.TypeCombo.Text) = 3 Then
                ssCriterios &= StringResources.GetCachedString(1276589373)
            ElseIf Val(Me.TypeCombo.Text) = 4 Then
                ssCriterios &= StringResources.GetCachedString(1276588707)
            Else
                ssCriterios = ssCriterios & StringResources.GetCachedString(1276588695) & Val(Me.TypeCombo.Text)
            End If
        End If

        ssCriterios = AppSession.GetDatabase().MontaCriteriosSql(ssCriterios, True)
        Dim ssordem As String = FormStateHelpers.JoinCheckedItemNames(Me.TableList, False, String.Empty)
        ' Mode 5 has its own sort prefix.
        ssordem = StringResources.GetCachedString(1276545818) & If(ssordem <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & ssordem

        ssSql = StringResources.GetCachedString(1276595836) & ssCriterios
        ssSql &= StringResources.GetCachedString(1276776033)
        ssSql = ssSql & StringResources.GetCachedString(1276595437) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276595312) & ssCriterios & StringResources.GetCachedString(1276595554)
        ssSql &= StringResources.GetCachedString(1276776033)
        ssSql = ssSql & StringResources.GetCachedString(1276594820) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276588171) & AppSession.GetDatabase().MontaCriteriosSql(Replace(ssCriterios, StringResources.GetCachedString(1276588103), StringResources.GetCachedString(1276588116)) & StringResources.GetCachedString(1276588453), True) & StringResources.GetCachedString(1276594694)
        ssSql &= StringResources.GetCachedString(1276776033)
        ssSql = ssSql & StringResources.GetCachedString(1276594800) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276588502) & AppSession.GetDatabase().MontaCriteriosSql(Replace(ssCriterios, StringResources.GetCachedString(1276588116), StringResources.GetCachedString(1276588103)) & StringResources.GetCachedString(1276591761), True) & StringResources.GetCachedString(1276594694)
        ssSql = ssSql & StringResources.GetCachedString(1276644595) & ssordem

        If Me.showPreview Then
            ' Eleven column formats: RD_TodosString's ten with the first entry repeated at the
            ' front. The grid call below carries the same array.
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1276595184), ssSql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1277048789), New String("@"c, 28) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1277051744), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(True, True), New String("@"c, 31) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276181513)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Me.resultBinder.Fill(StringResources.GetCachedString(1276595184), ssSql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1277048789), New String("@"c, 28) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1277051744), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(True, True), New String("@"c, 31) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276181513)}, True, True, Nothing)
        End If
        Exit Sub
L0:
        Me.queryFailed = True
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' Builds the period fragment from PeriodCombo's index. Indexes 0 and 1 put the start and end
    ''' dates, converted by CDataDB, between different fixed strings. Index 2 uses only the end
    ''' date, six times across three fragments. Any other index, such as -1 with nothing selected,
    ''' returns an empty string and adds no period filter.
    ''' </summary>
    Private Function GetPeriodCriteria() As String
        Dim ssCriterio As String = String.Empty
        Select Case Me.PeriodCombo.SelectedIndex
            Case 0
                ' Dates reach CDataDB as the CStr text of the picker values.
                ssCriterio = StringResources.GetCachedString(1276594996) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDatePicker.Value), True) & StringResources.GetCachedString(1276595042) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True)
            Case 1
                ssCriterio = StringResources.GetCachedString(1276595016) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDatePicker.Value), True) & StringResources.GetCachedString(1276594353) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True)
            Case 2
                ssCriterio = StringResources.GetCachedString(1276594334) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True) & StringResources.GetCachedString(1276594373)
                ' Each line of index 2 appends to the text of the one before, so the three
                ' fragments end up in this order.
                ssCriterio = ssCriterio & StringResources.GetCachedString(1276594280) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True) & StringResources.GetCachedString(1276594373)
                ssCriterio = ssCriterio & StringResources.GetCachedString(1276594262) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True) & StringResources.GetCachedString(1276594620) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True) & StringResources.GetCachedString(1276594655) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True) & StringResources.GetCachedString(1276594620) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True) & StringResources.GetCachedString(1276580539)
        End Select
        Return ssCriterio
    End Function

    ''' <summary>
    ''' Mode 6 report in two parts: the processed criteria after a prefix, then a second part that
    ''' follows a CDataDB call.
    ''' </summary>
    Private Sub RD_Salvamento()
        On Error GoTo L0
        Dim ssCriterios As String

        ssCriterios = If(Me.FilterBox.Text <> String.Empty, StringResources.GetCachedString(1276589260) & AppSession.GetDatabase().CarLike & Replace(Me.FilterBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                      If(Val(Me.ClientCodeBox.Text) <> 0, StringResources.GetCachedString(1276589116) & Val(Me.ClientCodeBox.Text), String.Empty) & _
                      If(Val(Me.CodeBox.Text) <> 0, StringResources.GetCachedString(1276589157) & Val(Me.CodeBox.Text), String.Empty) & _
                      If(Val(Me.ServiceCodeBox.Text) <> 0, StringResources.GetCachedString(1276589135) & Val(Me.ServiceCodeBox.Text), String.Empty) & _
                      If(Val(Me.ContractCodeBox.Text) <> 0, StringResources.GetCachedString(1276589492) & Val(Me.ContractCodeBox.Text), String.Empty) & _
                      If(Me.ActiveCheck.Checked, StringResources.GetCachedString(1276589468), String.Empty) & _
                      If(Me.PendingCheck.Checked, StringResources.GetCachedString(1276589513), String.Empty) & _
                      Me.GetPeriodCriteria() & _
                      Me.GetListCriteria(StringResources.GetCachedString(1276710652))

        ' Retorno
        If Me.TypeCombo.Text <> StringResources.GetCachedString(1276644933) Then
            If Val(Me.TypeCombo.Text) = 3 Then
                ssCriterios &= StringResources.GetCachedString(1276589373)
            ElseIf Val(Me.TypeCombo.Text) = 4 Then
                ssCriterios &= StringResources.GetCachedString(1276588707)
            Else
                ssCriterios = ssCriterios & StringResources.GetCachedString(1276588695) & Val(Me.TypeCombo.Text)
            End If
        End If

        ssCriterios = AppSession.GetDatabase().MontaCriteriosSql(ssCriterios, True)
        Dim ssSql, ssordem As String
        ssordem = FormStateHelpers.JoinCheckedItemNames(Me.TableList, False, String.Empty)
        ssordem = StringResources.GetCachedString(1276551532) & If(ssordem <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & ssordem

        ssSql = StringResources.GetCachedString(1276594443) & ssCriterios
        ssSql &= StringResources.GetCachedString(1276776033)
        ' ssCriterios was already processed at the top, so this part sends it through
        ' MontaCriteriosSql a second time while the first part uses it as is.
        ssSql = ssSql & StringResources.GetCachedString(1276597880) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276597849) & AppSession.GetDatabase().MontaCriteriosSql(ssCriterios, True)
        ssSql = ssSql & StringResources.GetCachedString(1276644595) & ssordem

        If Me.showPreview Then
            ' Seven column formats, repeated in the resultBinder.Fill call below.
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1276598045), ssSql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1277048789), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(True, True), New String("@"c, 40) & StringResources.GetCachedString(1276641638)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Me.resultBinder.Fill(StringResources.GetCachedString(1276598045), ssSql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1277048789), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(True, True), New String("@"c, 40) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)
        End If
        Exit Sub
L0:
        Me.queryFailed = True
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' Returns the list filter fragment for the field named by vaCampo. It is empty when ListCombo
    ''' shows the "no list" entry or when the kept text is blank after Trim. Otherwise the text that
    ''' TrimAtDelimiter keeps goes between fixed strings after vaCampo. Every RD_ method passes the
    ''' same field string.
    ''' </summary>
    Private Function GetListCriteria(ByVal vaCampo As String) As String

        ' Assigning to the function name sets the return value, so the function returns whatever
        ' was last assigned here.
        GetListCriteria = String.Empty

        If Me.ListCombo.Text <> StringResources.GetCachedString(1276644933) Then
            ' The same TrimAtDelimiter(…, True) call in OpenListSearch copies this part into the
            ' list editor.
            GetListCriteria = FormStateHelpers.TrimAtDelimiter(Me.ListCombo.Text, True)
        End If

        ' This also drops an entry that TrimAtDelimiter reduces to spaces or nothing.
        If Trim(GetListCriteria) <> String.Empty Then
            GetListCriteria = StringResources.GetCachedString(1276685770) & vaCampo & StringResources.GetCachedString(1276207006) & GetListCriteria & StringResources.GetCachedString(1276885380)
        End If

    End Function
End Class
