' Shows a query screen that reads filters from a code box, a document box, three status radios and
' a checklist of result columns, then runs one of up to five reports chosen in SourceCombo.
' RunReport is the single entry point for both buttons and for Search. It stores preview versus
' grid mode in mi_TBPlano, asks for a print mode when previewing, and calls the matching Show
' method. Each Show method except ShowComparisonReport builds an SQL string from the shared filter
' fragments, then hands it either to PrintPreviewForm or to the GridBinder bound to DetailGrid.
' ShowComparisonReport instead builds an HTML table row by row from a recordset. Initialize must
' run before any report because it creates the GridBinder and fills SourceCombo, which in turn
' fills ResultList.
Imports NORRARA.Visual

Partial Public NotInheritable Class ConsultaForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by RunReport on every run: True for the View button (preview output) and False for the
    ''' Query button (grid output). Each Show method reads it to choose between PrintPreviewForm and
    ''' DetailGrid, and ShowDetailReport also reads it to pick SQL fragments.
    ''' </summary>
    Private mi_TBPlano As Boolean
    ''' <summary>
    ''' Created and bound to DetailGrid in Initialize. Every non-preview report fills the grid
    ''' through its Fill method, so a report run before Initialize would fail on Nothing.
    ''' </summary>
    Private mI_IdentClass As GridBinder

    ''' <summary>
    ''' RunReport compares this against SituacaoConsultas.Pendente to decide whether to switch the
    ''' status style to Realizada after a grid query.
    ''' </summary>
    Public vConsultaOk As SituacaoConsultas

    ''' <summary>
    ''' Only refreshed by RunReport in preview mode. In grid mode the PrintCheck tests still pass,
    ''' because they accept Not mi_TBPlano first, so a stale value from an earlier preview has no
    ''' effect there.
    ''' </summary>
    Private mi_ModoImpressao As ModosImpressao
    ''' <summary>
    ''' Guard for Initialize, so that the Load event does not rebuild the combo, the grid binder and
    ''' the closing hook a second time unless a reload is requested.
    ''' </summary>
    Private mi_Inicializado As Boolean

#Region "Eventos dos objetos"

#Region "Eventos dos objetos - Botões de chamada das pesquisas rápidas"

    ''' <summary>
    ''' Both search buttons open the shared lookup dialog with a cached title and pass their own
    ''' text box (DocumentBox here, CodeBox below) as the target control. Everything else in the
    ''' call is left empty or at FieldSlot.None.
    ''' </summary>
    Private Sub DocumentSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DocumentSearch.Click

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), DocumentBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

    End Sub

    Private Sub CodeSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeSearch.Click

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), CodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

    End Sub

#End Region

#Region "Eventos dos objetos - Descrição dos campos texto"

    ''' <summary>
    ''' Runs on every text change, including each keystroke, so the name label always reflects the
    ''' current document text. The text goes through SqlText so a quote inside it cannot end the SQL
    ''' literal early.
    ''' </summary>
    Private Sub DocumentBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DocumentBox.TextChanged

        DocumentNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(DocumentBox.Text) & StringResources.GetCachedString(1276645316), False)

    End Sub

    ''' <summary>
    ''' Looks up the code's name and then presets the status radios from two other fields of the
    ''' same record. Val turns an empty or non-numeric box into 0, so the lookups still run, using
    ''' code 0.
    ''' </summary>
    Private Sub CodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeBox.TextChanged

        CodeNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), False)

        ' Checked in order: a nonzero first field selects RadioOpen, otherwise a nonzero second
        ' field selects RadioAll, otherwise RadioClosed. For example, values 0 and 3 give
        ' RadioAll. When no record matches, Val of the empty result is 0 in both tests and
        ' RadioClosed wins.
        If Not Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276838451), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), False)) = 0 Then
            RadioOpen.Checked = True
        ElseIf Not Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276838424), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), False)) = 0 Then
            RadioAll.Checked = True
        Else
            RadioClosed.Checked = True
        End If

    End Sub

#End Region

#Region "Eventos dos objetos - Outros"

    ''' <summary>
    ''' Rebuilds the result-column checklist for the chosen report and resets the screen to a
    ''' pending state. Because this runs whenever the selection changes, Initialize relies on it
    ''' when it sets SelectedIndex to 0.
    ''' </summary>
    Private Sub SourceCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SourceCombo.SelectedIndexChanged

        ' Resets everything first: radios enabled, PrintCheck hidden. Each case then only has to
        ' turn on what it needs, and no state from the previous report type survives a switch.
        ' PrintCheck.Checked itself is not cleared.
        ResultList.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Pendente)

        RadioClosed.Enabled = True
        RadioOpen.Enabled = True
        RadioAll.Enabled = True

        PrintCheck.Visible = False
        PrintCheck.Enabled = False

        ' The branch comes from the leading number Val reads from the combo text, not from
        ' SelectedIndex. RunReport and DetailGrid_DblClick use the same Val test, so the item
        ' texts decide which report runs.
        Select Case Val(SourceCombo.Text)
            Case 0
                ResultList.Items.Add(StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276271844), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276825645), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1277052311), StringResources.GetCachedString(1276183330), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276922757), StringResources.GetCachedString(1276832220), String.Empty)

                PrintCheck.Visible = True
                PrintCheck.Enabled = True

            Case 1
                ResultList.Items.Add(StringResources.GetCachedString(1276629035), StringResources.GetCachedString(1276271844), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1275647621), StringResources.GetCachedString(1276183252), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276827293), StringResources.GetCachedString(1276832220), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276537402), StringResources.GetCachedString(1277094909), String.Empty)

            Case 2
                ResultList.Items.Add(StringResources.GetCachedString(1276824269), StringResources.GetCachedString(1276825645), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276184735), StringResources.GetCachedString(1276183330), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276827293), StringResources.GetCachedString(1276832220), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276537402), StringResources.GetCachedString(1277094909), String.Empty)

            ' The comparison report applies the Nenhuma status style instead of Pendente. Since
            ' RunReport upgrades the style only from Pendente, running this report never switches
            ' the style to Realizada.
            Case 3
                FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Nenhuma)

                ResultList.Items.Add(StringResources.GetCachedString(1275632476), StringResources.GetCachedString(1276271844), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276928515), StringResources.GetCachedString(1276183252), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1275647715), StringResources.GetCachedString(1275647702), String.Empty)

                RadioClosed.Enabled = False
                RadioOpen.Enabled = False
                RadioAll.Enabled = False
                RadioAll.Checked = True

            ' Like case 3, this report locks the radios to RadioAll and disables them, so the
            ' status filter always takes the RadioAll branch. Unlike case 3, it exposes
            ' PrintCheck, as case 0 does.
            Case 4
                ResultList.Items.Add(StringResources.GetCachedString(1275647538), StringResources.GetCachedString(1276271844), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276182875), StringResources.GetCachedString(1276256772), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1275647510), StringResources.GetCachedString(1276178731), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1275647611), StringResources.GetCachedString(1277094909), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1275647911), StringResources.GetCachedString(1275647894), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1275647986), StringResources.GetCachedString(1276832220), String.Empty)

                PrintCheck.Visible = True
                PrintCheck.Enabled = True

                RadioClosed.Enabled = False
                RadioOpen.Enabled = False
                RadioAll.Enabled = False
                RadioAll.Checked = True
        End Select

        ' All freshly added columns start checked, so a report run right after switching type
        ' includes every column the type offers.
        ResultList.CheckAll(True)

    End Sub

    ''' <summary>
    ''' Opens ItemEntryForm from the grid. Rows below zero open it blank. Otherwise, for the list
    ''' report (0) and the totals report (1), the form is prefilled from the current row. The code
    ''' reads DetailGrid.Row, not the row argument.
    ''' </summary>
    Private Sub DetailGrid_DblClick(ByVal row As Integer, ByVal col As Integer) Handles DetailGrid.DblClick

        ' Every failing statement below is skipped and execution continues with the next one, so a
        ' bad cell or an unopened form results in a partly filled ItemEntryForm rather than an
        ' error message.
        On Error Resume Next

        Dim rowIndex As Integer

        ' A negative row comes from a click outside the data rows, and the form opens with no
        ' prefilled values.
        If row < 0 Then

            FormStateHelpers.ShowOrActivateForm(My.Forms.ItemEntryForm, False, False, True, True, StringResources.GetCachedString(1276646392), DialogMode.Normal, System.Windows.Forms.DialogResult.None)

        Else

            Select Case Val(SourceCombo.Text)
                ' For the totals report, the item code is not on the clicked row. The loop walks
                ' upward to the nearest row whose column 0 is empty, treating it as the group
                ' heading, strips two cached fragments from its column 1 and keeps the number Val
                ' reads from what remains.
                Case 1
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.ItemEntryForm, False, False, True, True, StringResources.GetCachedString(1276646392), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then

                        My.Forms.ItemEntryForm.CodeBox.Text = DetailGrid.TextMatrix(DetailGrid.Row, 0)
                        My.Forms.ItemEntryForm.ItemCodeBox.Text = String.Empty

                        ' Stops at row 1, so row 0 is never scanned. If no empty-column row is
                        ' found, ItemCodeBox stays empty as set just above.
                        For rowIndex = DetailGrid.Row To 1 Step -1
                            If DetailGrid.TextMatrix(rowIndex, 0) = String.Empty Then
                                My.Forms.ItemEntryForm.ItemCodeBox.Text = CStr(Val(Replace(Replace(DetailGrid.TextMatrix(rowIndex, 1), StringResources.GetCachedString(1276644587), String.Empty), StringResources.GetCachedString(1276645193), String.Empty)))
                                Exit For
                            End If
                        Next

                    End If

                ' For the list report, both values sit on the clicked row: column 0 for the code
                ' and column 3 for the item code.
                Case 0
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.ItemEntryForm, False, False, True, True, StringResources.GetCachedString(1276646392), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then

                        My.Forms.ItemEntryForm.CodeBox.Text = DetailGrid.TextMatrix(DetailGrid.Row, 0)
                        My.Forms.ItemEntryForm.ItemCodeBox.Text = DetailGrid.TextMatrix(DetailGrid.Row, 3)

                    End If

                Case Else
                    FormStateHelpers.ShowOrActivateForm(My.Forms.ItemEntryForm, False, False, True, True, StringResources.GetCachedString(1276646392), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
            End Select

        End If

        On Error GoTo 0

    End Sub

#End Region

#End Region

#Region "Eventos do form"

    ''' <summary>
    ''' Sets the icon, logs the opening in MainForm, then calls Initialize without reload, so a form
    ''' that is already initialized keeps its state.
    ''' </summary>
    Private Sub ConsultaForm2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        My.Forms.MainForm.LogUsage(Me.Text, Me.Name, False)
        Initialize(False)

    End Sub

    ''' <summary>
    ''' Logs again on close and disposes the form. Any later use of this instance must create a new
    ''' one through My.Forms.
    ''' </summary>
    Private Sub ConsultaForm2_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        My.Forms.MainForm.LogUsage(Me.Text, Me.Name, False)
        Dispose()

    End Sub

#End Region

#Region "Initialize"

    ''' <summary>
    ''' Fills SourceCombo, binds the search buttons and links to the text boxes, and creates the
    ''' grid binder. Passing True rebuilds everything, including a new GridBinder, even when the
    ''' form is already initialized.
    ''' </summary>
    Public Sub Initialize(Optional ByVal mb_Reload As Boolean = False)

        ' Without reload, a second call returns at once. This keeps the event hookups in Configura
        ' and HookFormClosingSave from being applied twice.
        If mb_Reload = False And mi_Inicializado = True Then Exit Sub

        SourceCombo.Items.Clear()
        SourceCombo.Items.Add(StringResources.GetCachedString(1276825726))
        SourceCombo.Items.Add(StringResources.GetCachedString(1275647957))
        SourceCombo.Items.Add(StringResources.GetCachedString(1275647744))

        ' The last two report types, which become cases 3 and 4 in the Select Case blocks, are
        ' offered only when the area-calculation feature is on. Without it, SourceCombo holds
        ' three items.
        If AppSession.CurrentState.FeatureFlags.UsesAreaCalculation() Then

            SourceCombo.Items.Add(StringResources.GetCachedString(1275647862))
            SourceCombo.Items.Add(StringResources.GetCachedString(1275647825))

        End If

        ' Setting the index fires SourceCombo_SelectedIndexChanged, which fills ResultList for the
        ' first report. The combo items therefore have to be added before this line.
        SourceCombo.SelectedIndex = 0

        ' Binds each text box to its search button and link label. CodeBox is set to numeric data
        ' and DocumentBox to text data.
        CodeBox.Configura(TiposDados.Numerico, CodeSearch, CodeLink, 0, False)

        DocumentBox.Configura(TiposDados.Texto, DocumentSearch, DocumentLink, 0, False)

        ' A reload replaces the previous binder with a fresh one bound to the same grid.
        mI_IdentClass = New GridBinder()
        mI_IdentClass.Initialize(DetailGrid, False)

        FormStateHelpers.HookFormClosingSave(Me)

        ' Set only after every step has succeeded. An exception earlier in the method leaves the
        ' flag False, so the next call runs the whole setup again.
        mi_Inicializado = True

    End Sub

#End Region

#Region "Mostra(s) tela(s)"

    ''' <summary>
    ''' Runs when DocumentLink is clicked. It opens ProductForm and, only if the form opened, copies
    ''' the document text into its PhoneBox.
    ''' </summary>
    Public Sub OnCodeLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles DocumentLink.LinkClicked

        If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            My.Forms.ProductForm.PhoneBox.Text = DocumentBox.Text
        End If

    End Sub

    ''' <summary>
    ''' Runs when CodeLink is clicked. It opens RecordEditorForm5 and copies the code into its
    ''' CodeBox when the form opens.
    ''' </summary>
    Public Sub OnDocumentLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CodeLink.LinkClicked

        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            My.Forms.RecordEditorForm5.CodeBox.Text = CodeBox.Text
        End If

    End Sub

#End Region

#Region "Botões"

    ''' <summary>
    ''' Public way to run a query from outside the form. It behaves exactly like the Query button,
    ''' so the output always goes to the grid.
    ''' </summary>
    Public Sub Search()
        QueryButton_Click(Nothing, Nothing)
    End Sub

    Private Sub QueryButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QueryButton.Click
        RunReport(False)
    End Sub

    Private Sub ViewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewButton.Click
        RunReport(True)
    End Sub

    ''' <summary>
    ''' Shared driver for both buttons. It disables the form while a report runs, asks for a print
    ''' mode when previewing, calls the Show method chosen by the combo, then re-enables the form
    ''' and refocuses it. The Show methods catch their own errors, so the re-enable step is reached
    ''' even when a report fails.
    ''' </summary>
    Private Sub RunReport(ByVal mb_Visualizar As Boolean)

        ' Must be stored before the Show method is called, because those methods read mi_TBPlano,
        ' not the parameter.
        mi_TBPlano = mb_Visualizar
        ' Each early exit below re-enables the form before returning. Leaving any of them out
        ' would leave the screen locked.
        Me.Enabled = False

        Select Case Val(SourceCombo.Text)
            Case 0
                If mb_Visualizar Then
                    Me.mi_ModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    ' A mode of -1 means the print-mode dialog was cancelled: nothing is run and
                    ' no output is finished.
                    If mi_ModoImpressao = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ShowListReport()

            Case 1
                If mb_Visualizar Then
                    Me.mi_ModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If mi_ModoImpressao = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ShowTotalsReport()

            Case 2
                If mb_Visualizar Then
                    Me.mi_ModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If mi_ModoImpressao = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ShowTotalsByGroupReport()

            Case 3
                If mb_Visualizar Then
                    ' The comparison and detail reports pass False as the first argument to
                    ' SelectPrintMode, while cases 0 to 2 pass True.
                    Me.mi_ModoImpressao = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                    If mi_ModoImpressao = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ShowComparisonReport()

            Case 4
                If mb_Visualizar Then
                    Me.mi_ModoImpressao = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                    If mi_ModoImpressao = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ShowDetailReport()
        End Select

        ' Re-enabled before the status update and before output finishing, so a dialog raised by
        ' FinishPrintOutput is not blocked by a disabled owner.
        Me.Enabled = True

        ' Only a grid query moves the status from Pendente to Realizada. Previews and any other
        ' starting status leave the style unchanged.
        If Not mb_Visualizar And vConsultaOk = SituacaoConsultas.Pendente Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Realizada)
        End If

        ' The preview mode chosen above is handed to FinishPrintOutput after the Show method has
        ' configured or added its page.
        If mb_Visualizar Then
            ReportHelper.FinishPrintOutput(mi_ModoImpressao, True, False, False, String.Empty, False)
        End If

        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)

    End Sub

#End Region

#Region "Funções"

    ''' <summary>
    ''' List report: combines the shared filter with the checked columns into one SQL statement and
    ''' sends it either to the preview or to the grid, with a column format array that can grow by
    ''' one.
    ''' </summary>
    Private Sub ShowListReport()

        On Error GoTo ErrorHandler

        Dim columns As String()
        Dim sql As String

        ' The filter is concatenated from cached fragments: the code only when Val of it is
        ' nonzero, the document only when non-empty (quoted through SqlText), and a status
        ' fragment for RadioOpen or RadioAll. RadioClosed adds nothing. With code 0, an empty
        ' document and RadioClosed, the string is empty before MontaCriteriosSql processes it.
        Dim criteria As String = If(Val(CodeBox.Text) <> 0, StringResources.GetCachedString(1277052218) & Val(CodeBox.Text), String.Empty) _
            & If(DocumentBox.Text <> String.Empty, StringResources.GetCachedString(1276857679) & SqlText(DocumentBox.Text) & StringResources.GetCachedString(1276645316), String.Empty) _
            & If(RadioClosed.Checked, String.Empty, If(RadioOpen.Checked, StringResources.GetCachedString(1275647131), String.Empty) & If(RadioAll.Checked, StringResources.GetCachedString(1275647227), String.Empty))

        ' The same four-part filter is built and passed through MontaCriteriosSql in
        ' ShowListReport, ShowTotalsReport, ShowTotalsByGroupReport and ShowDetailReport, so a
        ' change to the filter rules must be repeated in all four.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim checkedNames As String
        ' Passing True here, and in the comparison and detail reports, differs from the False used
        ' by the two totals reports when they build their group list.
        checkedNames = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty)

        sql = StringResources.GetCachedString(1275647195)

        ' Nine column formats. Several are a run of '@' characters of a given length followed by a
        ' cached suffix; the same 32, 20 and 25 widths appear in this order in the grid and in the
        ' preview.
        columns = New String() {StringResources.GetCachedString(1276834912),
                                New String("@"c, 32) & StringResources.GetCachedString(1276641638),
                                StrDup(20, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638),
                                StringResources.GetCachedString(1276192769),
                                New String("@"c, 25) & StringResources.GetCachedString(1276641638),
                                StringResources.GetCachedString(1276844944),
                                StringResources.GetCachedString(1276844944),
                                StringResources.GetCachedString(1275647451),
                                StringResources.GetCachedString(1276680204)}

        ' The extra column is added for a grid query, or for a preview printed in text mode, and
        ' only when PrintCheck is ticked. The SQL fragment and the column format are appended
        ' together so the array length keeps matching the selected fields.
        If PrintCheck.Checked AndAlso (Not mi_TBPlano Or mi_ModoImpressao = ModosImpressao.Texto) Then
            sql &= StringResources.GetCachedString(1275647278)
            ReDim Preserve columns(UBound(columns) + 1)
            columns(UBound(columns)) = New String("@"c, 40) & StringResources.GetCachedString(1276641638)
        End If

        ' The filter and the checked names are attached last, after any optional extra fragment.
        sql = sql & StringResources.GetCachedString(1275647331) & criteria & StringResources.GetCachedString(1276644595) & checkedNames

        ' In preview mode the statement is only registered with PrintPreviewForm and the grid is
        ' left untouched. RunReport then finishes the output.
        If mi_TBPlano Then
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275646709), sql, columns, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If

        ' Grid mode: the binder runs the SQL and fills DetailGrid with the same column formats.
        mI_IdentClass.Fill(StringResources.GetCachedString(1275646709), sql, columns, True, True, Nothing)

        Exit Sub

' Any runtime error in building or running the query is shown through the shared error display.
' RunReport then continues normally.
ErrorHandler:
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)

    End Sub

    ''' <summary>
    ''' Totals report: the SQL inserts the filter at two places and groups by a fixed prefix plus
    ''' the checked columns.
    ''' </summary>
    Private Sub ShowTotalsReport()

        On Error GoTo ErrorHandler

        Dim sql As String
        Dim groupBy As String

        Dim criteria As String = If(Val(CodeBox.Text) <> 0, StringResources.GetCachedString(1277052218) & Val(CodeBox.Text), String.Empty) _
            & If(DocumentBox.Text <> String.Empty, StringResources.GetCachedString(1276857679) & SqlText(DocumentBox.Text) & StringResources.GetCachedString(1276645316), String.Empty) _
            & If(RadioClosed.Checked, String.Empty, If(RadioOpen.Checked, StringResources.GetCachedString(1275647131), String.Empty) & If(RadioAll.Checked, StringResources.GetCachedString(1275647227), String.Empty))

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        groupBy = FormStateHelpers.JoinCheckedItemNames(ResultList, False, String.Empty)
        ' The separator is added only when at least one column is checked. With none checked the
        ' grouping is the fixed prefix alone, and with two checked it is prefix, separator, then
        ' both names.
        groupBy = StringResources.GetCachedString(1275646498) & If(groupBy = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & groupBy

        ' The same criteria string is inserted twice so both parts of the statement apply the
        ' identical filter.
        sql = StringResources.GetCachedString(1275646465) & criteria
        sql = sql & StringResources.GetCachedString(1275646831) & criteria & StringResources.GetCachedString(1275646077)
        sql = sql & StringResources.GetCachedString(1276644595) & groupBy

        If mi_TBPlano Then
            ' The preview and grid branches each carry their own copy of this seven-entry format
            ' array, so a column change must be made in both copies.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275646392), sql,
                                                      New String() {StringResources.GetCachedString(1276644140),
                                                                    StringResources.GetCachedString(1276644140),
                                                                    StringResources.GetCachedString(1276834912),
                                                                    New String("@"c, 36) & StringResources.GetCachedString(1276641638),
                                                                    StrDup(20, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638),
                                                                    StringResources.GetCachedString(1276844944),
                                                                    StringResources.GetCachedString(1275647451)},
                                                      String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If

        mI_IdentClass.Fill(StringResources.GetCachedString(1275646392), sql,
                           New String() {StringResources.GetCachedString(1276644140),
                                         StringResources.GetCachedString(1276644140),
                                         StringResources.GetCachedString(1276834912),
                                         New String("@"c, 36) & StringResources.GetCachedString(1276641638),
                                         StrDup(20, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638),
                                         StringResources.GetCachedString(1276844944),
                                         StringResources.GetCachedString(1275647451)},
                           True, True, Nothing)

        Exit Sub

ErrorHandler:
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)

    End Sub

    ''' <summary>
    ''' Same structure as ShowTotalsReport, with its own cached SQL parts, grouping prefix and
    ''' report title. The filter and the seven column formats are shared with it.
    ''' </summary>
    Private Sub ShowTotalsByGroupReport()

        On Error GoTo ErrorHandler

        Dim sql As String
        Dim groupBy As String

        Dim criteria As String = If(Val(CodeBox.Text) <> 0, StringResources.GetCachedString(1277052218) & Val(CodeBox.Text), String.Empty) _
            & If(DocumentBox.Text <> String.Empty, StringResources.GetCachedString(1276857679) & SqlText(DocumentBox.Text) & StringResources.GetCachedString(1276645316), String.Empty) _
            & If(RadioClosed.Checked, String.Empty, If(RadioOpen.Checked, StringResources.GetCachedString(1275647131), String.Empty) & If(RadioAll.Checked, StringResources.GetCachedString(1275647227), String.Empty))

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        groupBy = FormStateHelpers.JoinCheckedItemNames(ResultList, False, String.Empty)
        groupBy = StringResources.GetCachedString(1275646435) & If(groupBy = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & groupBy

        sql = StringResources.GetCachedString(1275646401) & criteria
        sql = sql & StringResources.GetCachedString(1275649734) & criteria & StringResources.GetCachedString(1275650035)
        sql = sql & StringResources.GetCachedString(1276644595) & groupBy

        If mi_TBPlano Then
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275649837), sql,
                                                      New String() {StringResources.GetCachedString(1276644140),
                                                                    StringResources.GetCachedString(1276644140),
                                                                    StringResources.GetCachedString(1276834912),
                                                                    New String("@"c, 36) & StringResources.GetCachedString(1276641638),
                                                                    StrDup(20, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638),
                                                                    StringResources.GetCachedString(1276844944),
                                                                    StringResources.GetCachedString(1275647451)},
                                                      String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If

        mI_IdentClass.Fill(StringResources.GetCachedString(1275649837), sql,
                           New String() {StringResources.GetCachedString(1276644140),
                                         StringResources.GetCachedString(1276644140),
                                         StringResources.GetCachedString(1276834912),
                                         New String("@"c, 36) & StringResources.GetCachedString(1276641638),
                                         StrDup(20, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638),
                                         StringResources.GetCachedString(1276844944),
                                         StringResources.GetCachedString(1275647451)},
                           True, True, Nothing)

        Exit Sub

ErrorHandler:
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)

    End Sub

    ''' <summary>
    ''' Comparison report: picks one or more columns, either the code in CodeBox or rows chosen in a
    ''' selection dialog. For each recordset row it reads one value per column, marks the lowest
    ''' non-zero value, totals the marked products per column, and sums the spread between highest
    ''' and lowest. The result is an HTML table that is shown only in preview mode.
    ''' </summary>
    Private Sub ShowComparisonReport()

        Dim grandTotal As Double

        On Error GoTo ErrorHandler

        Dim html As New System.Text.StringBuilder
        Dim value As Double
        Dim rs As NORRARA.Dados.Recordset = Nothing
        Dim selected As List(Of String)
        Dim selector As NORRARA.Visual.Telas.frmSelecionar
        Dim columnTotals As Object
        Dim column As Integer
        Dim lowest As Double
        Dim index As Integer
        Dim highest As Double
        Dim totalIndex As Integer
        Dim isLowest As Boolean
        Dim filled As Short
        Dim difference As Double
        Dim isMarked As Boolean
        Dim checkedNames As String

        checkedNames = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty)

        selected = New List(Of String)

        ' A nonzero code skips the dialog, so the report has exactly one column. Every entry
        ' starts with its numeric code, which later Val(columnName) calls read back.
        If Val(CodeBox.Text) <> 0 Then

            selected.Add(Val(CodeBox.Text) & StringResources.GetCachedString(1276641789) & CodeNameBox.Text)

        Else

            ' The dialog is created hidden and initialized before its SQL is loaded. It requires
            ' at least one item to be ticked before it can be confirmed.
            selector = New NORRARA.Visual.Telas.frmSelecionar
            selector.Hide()
            selector.Initialize()

            Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            Dim sqlLoaded As Boolean = selector.PassarSQL(database, StringResources.GetCachedString(1275649823), False)
            ' The database object passed to PassarSQL is stored back into the session after the
            ' call.
            AppSession.SetDatabase(database)

            ' When the dialog's SQL fails to load, a warning is shown and the method returns
            ' without building any table.
            If Not sqlLoaded Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275649165), MsgBoxStyle.Exclamation, String.Empty)
                selector.Dispose()
                selector = Nothing
                selected = Nothing
                columnTotals = Nothing
                html = Nothing
                Exit Sub
            End If

            selector.ConfiguraForm(StringResources.GetCachedString(1275649275), StringResources.GetCachedString(1275649244), False, True)
            selector.ObrigarSelecionarUmItem = True
            selector.ShowDialog()

            ' Cancelling the dialog ends the report with no output.
            If Not selector.Ok Then
                selector.Dispose()
                selector = Nothing
                selected = Nothing
                columnTotals = Nothing
                html = Nothing
                Exit Sub
            End If

            ' Only ticked rows are kept, each as the number from column 2 joined by a cached
            ' separator to the text of column 1.
            For index = 0 To selector.TotalLinhas - 1
                If selector.LinhaMarcada(index) Then
                    selected.Add(Val(selector.DadosSelecao(index, 2)) & StringResources.GetCachedString(1276641789) & selector.DadosSelecao(index, 1))
                End If
            Next

            selector.Dispose()
            selector = Nothing

        End If

        ' One total slot per selected column, in the same order as selected, so column index n
        ' always refers to selected(n).
        columnTotals = New Object(selected.Count - 1) {}

        ' The header row gets one cell per selected column. Each column then gets two sub-header
        ' cells, matching the two values written per cell below.
        html.Append(StringResources.GetCachedString(1275649036))
        html.Append(StringResources.GetCachedString(1275649110))
        html.Append(StringResources.GetCachedString(1275649516))

        For Each columnName As String In selected
            html.Append(StringResources.GetCachedString(1275649333) & columnName & StringResources.GetCachedString(1276679197))
        Next

        html.Append(StringResources.GetCachedString(1275649311))
        html.Append(StringResources.GetCachedString(1276680144))
        html.Append(StringResources.GetCachedString(1275649372))

        For Each item As String In selected
            html.Append(StringResources.GetCachedString(1275648645))
            html.Append(StringResources.GetCachedString(1275648756))
        Next

        html.Append(StringResources.GetCachedString(1276680144))

        ' Reads rows dated from one year before today, filtered by the document when one is given
        ' and limited to the checked columns. The loop runs only when the call returns a positive
        ' count.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275648554) _
                                                 & AppSession.GetDatabase().CDataDB(CStr(DateAdd(DateInterval.Year, -1, Today)), True) _
                                                 & StringResources.GetCachedString(1275648838) _
                                                 & If(DocumentBox.Text <> String.Empty, StringResources.GetCachedString(1276180112) & SqlText(DocumentBox.Text) & StringResources.GetCachedString(1276645316), String.Empty) _
                                                 & StringResources.GetCachedString(1275648186) _
                                                 & checkedNames, rs, String.Empty, True, String.Empty, False) > 0 Then

            AppSession.ProgressPopup.Show(rs.RecordCount, String.Empty, String.Empty, True, True)

            While Not rs.EOF

                ' Zero acts as "no value" throughout: lowest and highest restart at 0 for each row
                ' and only nonzero values can replace them.
                lowest = 0
                highest = 0
                value = 0

                html.Append(StringResources.GetCachedString(1275648255) & rs.Value(StringResources.GetCachedString(1276644844)) _
                            & StringResources.GetCachedString(1276641789) & rs.Value(StringResources.GetCachedString(1276650351)) _
                            & StringResources.GetCachedString(1276641359) & rs.Value(StringResources.GetCachedString(1276843879)) _
                            & StringResources.GetCachedString(1275648039))

                html.Append(StringResources.GetCachedString(1275648048) & ReportHelper.FormatUnitCell(CStr(rs.Value(StringResources.GetCachedString(1276900229))), String.Empty, True) & StringResources.GetCachedString(1276679197))

                filled = 0

                ' First pass: finds the lowest and highest nonzero values and counts how many
                ' columns have a value. For values 5, 0 and 3, lowest is 3, highest is 5 and
                ' filled is 2.
                For Each columnName As String In selected

                    value = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277140681), StringResources.GetCachedString(1276645091),
                                                                                          CStr(StringResources.GetCachedString(1276645115) & rs.Value(StringResources.GetCachedString(1276644844)) & StringResources.GetCachedString(1276645067) & Val(columnName)), False),
                                               NORRARA.Numeros.TiposNumerosValEx.Padrao)

                    ' The lowest = 0 test lets the first nonzero value seed the minimum, because 0
                    ' also stands for "not yet set".
                    If (lowest = 0 Or value < lowest) And Not value = 0 Then
                        lowest = value
                    End If

                    If (highest = 0 Or value > highest) And Not value = 0 Then
                        highest = value
                    End If

                    If value <> 0 Then
                        filled += 1
                    End If

                Next

                ' Second pass re-reads each value and writes the cells. The lowest mark needs the
                ' minimum found by the first pass.
                For column = 0 To selected.Count - 1

                    value = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277140681), StringResources.GetCachedString(1276645091),
                                                                                          CStr(StringResources.GetCachedString(1276645115) & rs.Value(StringResources.GetCachedString(1276644844)) & StringResources.GetCachedString(1276645067) & Val(selected(column))), False),
                                               NORRARA.Numeros.TiposNumerosValEx.Padrao)

                    ' A record field equal to 1 adds a cached marking fragment to the cell.
                    isMarked = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1275599382), StringResources.GetCachedString(1276645091),
                                                                             CStr(StringResources.GetCachedString(1276645115) & rs.Value(StringResources.GetCachedString(1276644844)) & StringResources.GetCachedString(1276645067) & Val(selected(column))), False)) = 1

                    ' The lowest mark is given only when at least two columns have values.
                    ' Formatted texts are compared, so values that display the same tie, and every
                    ' tied column is marked. With values 4, 0 and 0, filled is 1 and no cell is
                    ' marked.
                    If filled > 1 Then
                        isLowest = ReportHelper.FormatQuantityCell(CStr(value), String.Empty, False) = ReportHelper.FormatQuantityCell(CStr(lowest), String.Empty, False) And Not value = 0
                    Else
                        isLowest = False
                    End If

                    html.Append(StringResources.GetCachedString(1276885771) _
                                & If(isMarked, StringResources.GetCachedString(1275648019), String.Empty) _
                                & If(isLowest, StringResources.GetCachedString(1275648030), String.Empty) _
                                & ReportHelper.FormatQuantityCell(CStr(value), String.Empty, False) _
                                & StringResources.GetCachedString(1275648126) _
                                & ReportHelper.FormatTwoDecimals(CStr(value * NumberValue(rs.Value(StringResources.GetCachedString(1276900229)))), String.Empty) _
                                & StringResources.GetCachedString(1276679197))

                    ' Only marked cells add to their column total, using the two-decimal product
                    ' parsed back to a number, so the footer sums match the displayed figures.
                    If isLowest Then
                        columnTotals(column) = NumberValue(columnTotals(column)) + NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimals(CStr(value * NumberValue(rs.Value(StringResources.GetCachedString(1276900229)))), String.Empty), NORRARA.Numeros.TiposNumerosValEx.Padrao)
                    End If

                Next

                ' Spread times the row's factor field. Values 5 and 3 with a factor of 10 give (5
                ' - 3) × 10 = 20.
                difference = (highest - lowest) * NumberValue(rs.Value(StringResources.GetCachedString(1276900229)))

                ' Rows where only one side is set, such as a single nonzero value, still show
                ' their difference cell but add nothing to the grand total.
                If highest > 0 And lowest > 0 Then
                    grandTotal += difference
                End If

                html.Append(StringResources.GetCachedString(1275648429) & ReportHelper.FormatTwoDecimals(CStr(difference), String.Empty) & StringResources.GetCachedString(1276679197))
                html.Append(StringResources.GetCachedString(1276680144))

                rs.MoveNext()
                AppSession.ProgressPopup.Update(-1, String.Empty, False)

            End While

            AppSession.ProgressPopup.Hide(True)

        End If

        ' The footer is written even when the query returned no rows, with empty column totals and
        ' a grand total of 0.
        rs = Nothing

        html.Append(StringResources.GetCachedString(1275648411))

        ' One total cell per column, in selection order.
        For totalIndex = 0 To selected.Count - 1
            html.Append(StringResources.GetCachedString(1275648472) & ReportHelper.FormatTwoDecimals(CStr(columnTotals(totalIndex)), String.Empty) & StringResources.GetCachedString(1276679197))
        Next

        html.Append(StringResources.GetCachedString(1275648429) & ReportHelper.FormatTwoDecimals(CStr(grandTotal), String.Empty) & StringResources.GetCachedString(1275648365))
        html.Append(StringResources.GetCachedString(1276680144))
        html.Append(StringResources.GetCachedString(1276681624))
        html.Append(StringResources.GetCachedString(1275648380))
        html.Append(StringResources.GetCachedString(1275651735))
        html.Append(StringResources.GetCachedString(1275651656))

        ' In grid mode the built table is not shown and the method returns here. Only a preview
        ' adds the page.
        If Not mi_TBPlano Then
            Exit Sub
        End If

        ' The HTML is wrapped into a paginated page with the cached title and a standard report
        ' header, then added to PrintPreviewForm.
        My.Forms.PrintPreviewForm.AddPage(NORRARA.XHtml.GeraHtmlPaginadoTabela(StringResources.GetCachedString(1275652015),
                                                                           String.Empty,
                                                                           String.Empty,
                                                                           html.ToString(),
                                                                           ReportHelper.BuildReportHeader(StringResources.GetCachedString(1275652015), String.Empty, True, -1, True, True, True, False, False, Nothing),
                                                                           1, True, False, String.Empty, 8, String.Empty, String.Empty,
                                                                           StringResources.GetCachedString(1276679601),
                                                                           StringResources.GetCachedString(1276679558),
                                                                           String.Empty),
                                          String.Empty, True, False)

        selected = Nothing
        html = Nothing
        columnTotals = Nothing

        Exit Sub

' Hides the progress popup in case the error occurred inside the row loop, then shows the error.
ErrorHandler:
        AppSession.ProgressPopup.Hide(True)
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)

        selected = Nothing
        html = Nothing
        columnTotals = Nothing

    End Sub

    ''' <summary>
    ''' Detail report: follows ShowListReport, but some SQL fragments depend on preview mode, and
    ''' the optional column is wider.
    ''' </summary>
    Private Sub ShowDetailReport()

        On Error GoTo ErrorHandler

        Dim columns As String()
        Dim sql As String

        Dim criteria As String = If(Val(CodeBox.Text) <> 0, StringResources.GetCachedString(1277052218) & Val(CodeBox.Text), String.Empty) _
            & If(DocumentBox.Text <> String.Empty, StringResources.GetCachedString(1276857679) & SqlText(DocumentBox.Text) & StringResources.GetCachedString(1276645316), String.Empty) _
            & If(RadioClosed.Checked, String.Empty, If(RadioOpen.Checked, StringResources.GetCachedString(1275647131), String.Empty) & If(RadioAll.Checked, StringResources.GetCachedString(1275647227), String.Empty))

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim checkedNames As String
        checkedNames = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty)

        ' Two optional fragments are included only in preview mode, so the grid and the preview
        ' run different statements.
        sql = StringResources.GetCachedString(1275651978) _
            & If(mi_TBPlano, StringResources.GetCachedString(1275651233), String.Empty) _
            & StringResources.GetCachedString(1275651249) _
            & If(mi_TBPlano, StringResources.GetCachedString(1275651213), String.Empty) _
            & StringResources.GetCachedString(1275651298)

        columns = New String() {StringResources.GetCachedString(1276834912),
                                New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                                StrDup(20, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638),
                                StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedQuantityText(False, True),
                                New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                                New String("@"c, 15) & StringResources.GetCachedString(1276641638),
                                StringResources.GetCachedString(1276833962),
                                StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(False, True),
                                StringResources.GetCachedString(1276680204)}

        ' The PrintCheck rule matches ShowListReport, but the fragment differs between preview and
        ' grid. The added column is 80 '@' characters wide.
        If PrintCheck.Checked AndAlso (Not mi_TBPlano Or mi_ModoImpressao = ModosImpressao.Texto) Then
            If mi_TBPlano Then
                sql &= StringResources.GetCachedString(1275651143)
            Else
                sql &= StringResources.GetCachedString(1275651485)
            End If
            ReDim Preserve columns(UBound(columns) + 1)
            columns(UBound(columns)) = New String("@"c, 80) & StringResources.GetCachedString(1276641638)
        End If

        sql = sql & StringResources.GetCachedString(1275651551) & criteria & StringResources.GetCachedString(1276644595) & checkedNames

        If mi_TBPlano Then
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275650731), sql, columns, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If

        mI_IdentClass.Fill(StringResources.GetCachedString(1275650731), sql, columns, True, True, Nothing)

        Exit Sub

ErrorHandler:
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)

    End Sub

    ''' <summary>
    ''' Makes a late-bound call to a member of NORRARA.Numeros whose name comes from a cached
    ''' string, passing value and returning the result as Object. The comparison report relies on it
    ''' to turn recordset values and column totals into numbers.
    ''' </summary>
    Private Shared Function NumberValue(ByVal value As Object) As Object
        Return Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {value}, Nothing, Nothing, Nothing)
    End Function

    ''' <summary>
    ''' Doubles each single quote so text can sit inside a quoted SQL literal. For example, a'b
    ''' becomes a''b.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

#End Region

End Class
