''' <summary>
''' Collects a date range, an export mode and mode-specific options, then runs one of five
''' ReportExporter exports and reports the message it returns. Load calls Initialize, which fills
''' the combos, defaults the dates to the previous month and restores saved fields. Choosing a mode
''' runs ModeSelector_SelectedIndexChanged, which decides which controls are shown.
''' GenerateButton_Click reads the numeric prefix of the mode text again to pick the export, wiring
''' six progress callbacks first; only mode 3 first opens a multi-select list through SelectItems,
''' whose checked keys are remembered in a per-form setting and pre-checked the next time.
''' </summary>
Public NotInheritable Class ReportFilterForm6
    ''' <summary>
    ''' Set at the end of Initialize, so later calls without forceReload return at once; Load always
    ''' passes False.
    ''' </summary>
    Private initialized As Boolean

    ''' <summary>
    ''' Val reads the leading number of the mode text, so an entry built as "3" plus a caption
    ''' yields 3. Mode 3 shows the code, confirm, notify and sub-option controls; 2 shows code and
    ''' notify; 5 hides notify and the filter check; 1 and 4 only enable ItemCombo. Any other value
    ''' keeps the defaults: code hidden, item disabled, filter shown.
    ''' </summary>
    Private Sub ModeSelector_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ModeSelector.SelectedIndexChanged
        Dim showCode As Boolean = False
        Dim enableItem As Boolean = False
        Dim mode As Double
        ' Not initialised, so it holds False for every mode except 2 and 3.
        Dim showNotify As Boolean
        Dim showConfirm As Boolean = False
        Dim showFilter As Boolean = True
        Dim showSubOption As Boolean = False

        mode = Val(ModeSelector.Text)

        If mode = 3 Then
            showCode = True
            enableItem = False
            showConfirm = True
            showNotify = True
            showSubOption = True
        ElseIf mode = 2 Then
            showCode = True
            enableItem = False
            showNotify = True
        ElseIf mode = 5 Then
            showCode = False
            enableItem = False
            showNotify = False
            showFilter = False
        ElseIf mode = 1 Then
            showCode = False
            enableItem = True
        ElseIf mode = 4 Then
            showCode = False
            enableItem = True
        End If

        ItemCombo.Enabled = enableItem
        ' Each mode that disables ItemCombo resets it to its first entry, so a stale item choice
        ' is never left behind a disabled box. An empty ItemCombo is left as it is.
        If enableItem = False AndAlso ItemCombo.Items.Count > 0 Then ItemCombo.SelectedIndex = 0

        SubOptionLabel.Visible = showSubOption
        SubOptionCombo.Visible = showSubOption
        DetailCheck.Visible = showSubOption

        CodeLabel.Visible = showCode
        CodeTextBox.Visible = showCode
        CodeHintLabel.Visible = showCode

        ConfirmCheck.Visible = showConfirm
        NotifyCheck.Visible = showNotify
        FilterCheck.Visible = showFilter
        ' Text whose Val is zero or less, such as text starting with a letter, disables Generate.
        If Val(ModeSelector.Text) <= 0 Then
            GenerateButton.Enabled = False
        Else
            GenerateButton.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Shows a check-list of the rows returned by sql and returns whether the user confirmed. On an
    ''' empty result it returns True without showing anything, and selected stays Nothing. On cancel
    ''' it returns False and selected also stays Nothing. Only on confirm does selected receive the
    ''' second-column values of the checked rows, which may be none.
    ''' </summary>
    Private Function SelectItems(ByVal caption As String, ByVal sql As String, ByRef selected() As String) As Boolean
        Dim markedIndex As Integer
        Dim rowIndex As Integer
        Dim savedKeys() As String
        Dim result As Boolean

        selected = Nothing

        Dim selector As New NORRARA.Visual.Telas.frmSelecionar
        selector.ConfiguraForm(StringResources.GetCachedString(1275721877), caption, False, False)

        With selector
            ' The session's database object is fetched, handed to the selector's query, then
            ' stored back on the session.
            Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            .PassarSQL(database, sql, True)
            AppSession.SetDatabase(database)
        End With

        selector.ObrigarSelecionarUmItem = False

        If selector.GridSelecao.Rows <= 0 Then
            selector.Dispose()
            selector = Nothing
            Return True
        End If

        ' Remembered keys are read from this form's setting, uppercased and split on a cached
        ' separator; an empty setting gives an empty array. Row values are uppercased too before
        ' matching, so case is ignored even though keys are saved as returned.
        savedKeys = If(AppSession.Session.Logger.GetSetting(Me.Name, StringResources.GetCachedString(1275721965), False) = String.Empty, New String() {}, Split(AppSession.Session.Logger.GetSetting(Me.Name, StringResources.GetCachedString(1275721965), False).ToUpper, StringResources.GetCachedString(1276644857)))
        If savedKeys IsNot Nothing OrElse savedKeys.Length > 0 Then
            For rowIndex = 0 To selector.TotalLinhas - 1
                If savedKeys.Contains(selector.DadosSelecao(rowIndex, 1).ToUpper) Then
                    selector.GridSelecao.CellChecked(rowIndex, 0) = True
                End If
            Next
        End If

        selector.ShowDialog(Me)

        Dim checkedItems As List(Of String)
        checkedItems = New List(Of String)

        Dim confirmed As Boolean
        confirmed = selector.Ok

        If confirmed Then
            For markedIndex = 0 To selector.TotalLinhas - 1
                If selector.LinhaMarcada(markedIndex) Then
                    checkedItems.Add(selector.DadosSelecao(markedIndex, 1))
                End If
            Next

            selected = checkedItems.ToArray
        End If

        selector.Dispose()
        selector = Nothing
        result = confirmed
        Return result
    End Function

    ''' <summary>
    ''' These six helpers are registered as reporter callbacks in GenerateButton_Click: the first
    ''' three drive the popup's main bar, the last three its secondary bar.
    ''' </summary>
    Private Sub ShowProgress(ByVal maximum As Integer, ByVal message As String)
        AppSession.ProgressPopup.Show(maximum, message, String.Empty, True, True)
    End Sub

    Private Sub UpdateProgress(ByVal message As String)
        AppSession.ProgressPopup.Update(-1, message, False)
    End Sub

    Private Sub HideProgress()
        AppSession.ProgressPopup.Hide(True)
    End Sub

    Private Sub ShowSecondaryProgress(ByVal maximum As Integer)
        AppSession.ProgressPopup.Show2(maximum, String.Empty)
    End Sub

    Private Sub UpdateSecondaryProgress()
        AppSession.ProgressPopup.Update2(-1, False, String.Empty)
    End Sub

    Private Sub HideSecondaryProgress()
        AppSession.ProgressPopup.Hide2()
    End Sub

    ''' <summary>
    ''' Locks the form behind a wait cursor while one export runs, then shows that export's message.
    ''' result starts as True, so if no branch runs, or the mode 3 selection is cancelled, message
    ''' stays empty and nothing is shown.
    ''' </summary>
    Private Sub GenerateButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GenerateButton.Click
        Dim reporter As ReportExporter
        Dim result As TriState = TriState.UseDefault

        Me.Enabled = False
        Dim waitCursor As Cursor = Cursors.WaitCursor
        NORRARA.Visual.Forms.Cursor(waitCursor, Nothing)

        result = TriState.True

        Dim message As String
        message = String.Empty

        reporter = New ReportExporter
        With reporter
            .AddProgressChanged(AddressOf ShowProgress)
            .AddMessage(AddressOf UpdateProgress)
            .AddCompleted(AddressOf HideProgress)
            .AddCountChanged(AddressOf ShowSecondaryProgress)
            .AddStarted(AddressOf UpdateSecondaryProgress)
            .AddStopped(AddressOf HideSecondaryProgress)
        End With

        Dim itemCode As String
        ' The item code is blank when the box is empty or its lowercased text equals a cached
        ' string. Otherwise it is the trimmed text before the first cached separator, or its first
        ' three characters when there is no separator, so "ABCDEF" becomes "ABC".
        If LCase(ItemCombo.Text) = StringResources.GetCachedString(1275721926) OrElse Trim(ItemCombo.Text) = String.Empty Then
            itemCode = String.Empty
        Else
            itemCode = Trim(ItemCombo.Text)
            If InStr(1, itemCode, StringResources.GetCachedString(1276641573)) > 0 Then
                itemCode = Trim(Strings.Left(itemCode, InStr(1, itemCode, StringResources.GetCachedString(1276641573)) - 1))
            Else
                itemCode = Strings.Left(itemCode, 3)
            End If
        End If

        Dim optionFlag As Boolean

        ' Always False here and passed to ExportXml as is.
        optionFlag = False


        Dim mode As Double

        mode = Val(ModeSelector.Text)


        If mode = 1 Then
            result = reporter.ExportCsv(StartDatePicker.Value, EndDatePicker.Value, FilterCheck.Checked, AppSession.Session.FeatureFlags.myd(), message, itemCode)
        ElseIf mode = 2 Then
            result = reporter.ExportWorkbook(StartDatePicker.Value, EndDatePicker.Value, message, StringResources.GetCachedString(1275721936), False, StringResources.GetCachedString(1277018721), Trim(CodeTextBox.Text), True, FilterCheck.Checked, AppSession.Session.FeatureFlags.myd(), NotifyCheck.Checked, SecondRadio.Checked)
        ElseIf mode = 5 Then
            result = reporter.ExportTextFile(StartDatePicker.Value, EndDatePicker.Value, message, AppSession.Session.FeatureFlags.myd(), SecondRadio.Checked)
        ElseIf mode = 4 Then
            result = reporter.ExportXml(StartDatePicker.Value, EndDatePicker.Value, AppSession.Session.FeatureFlags.myd(), itemCode, optionFlag, message, FilterCheck.Checked, True, SecondRadio.Checked)
        ElseIf mode = 3 Then
            Dim subOption As String

            subOption = SubOptionCombo.Text.ToUpper

            Dim exportLayout As FiscalTextExporter.ExportLayout
            ' Compared after uppercasing against the cached strings that Initialize adds as the
            ' third and fourth entries; any text matching neither uses Standard.
            Select Case subOption
                Case StringResources.GetCachedString(1276679631) : exportLayout = FiscalTextExporter.ExportLayout.Grouped
                Case StringResources.GetCachedString(1276871452) : exportLayout = FiscalTextExporter.ExportLayout.Detailed
                Case Else : exportLayout = FiscalTextExporter.ExportLayout.Standard
            End Select

            Dim companyCode As String

            companyCode = AccountingRules.GetCompanyCode()

            ' The company clause is added only for a non-empty code, with single quotes doubled so
            ' the code stays inside its SQL literal: A'B becomes A''B.
            Dim filterSql As String = StringResources.GetCachedString(1275721950) & If(companyCode.Length = 0, String.Empty, StringResources.GetCachedString(1276775857) & companyCode.Replace("'", "''") & StringResources.GetCachedString(1276645316)) & StringResources.GetCachedString(1276644587)

            Dim selectedItems() As String

            selectedItems = Nothing

            ' A cancelled selection skips both saving and the export, leaving result True. An
            ' empty list, or a confirm with nothing checked, still exports with an empty array and
            ' overwrites the remembered keys with an empty string.
            If SelectItems(StringResources.GetCachedString(1275721730), StringResources.GetCachedString(1275722132) & filterSql, selectedItems) Then
                If selectedItems Is Nothing Then selectedItems = {}
                AppSession.Session.Logger.SetSetting(Me.Name, StringResources.GetCachedString(1275721965), Join(selectedItems, StringResources.GetCachedString(1276644857)), True, False)
                result = reporter.ExportDocument(StartDatePicker.Value, EndDatePicker.Value, exportLayout, DetailCheck.Checked, Trim(CodeTextBox.Text), AppSession.Session.FeatureFlags.myd(), True, FilterCheck.Checked, ConfirmCheck.Checked, NotifyCheck.Checked, message, SecondRadio.Checked, selectedItems)
            End If
        End If

        reporter = Nothing

        ' A True result shows the message as information and False shows it as errors. UseDefault
        ' shows nothing, and a blank message is never shown.
        If Trim(message) <> String.Empty Then
            If result = TriState.True Then
                NORRARA.Geral.MsgBox(message, MsgBoxStyle.Information, String.Empty)
            ElseIf result = TriState.False Then
                NORRARA.Geral.ExibeErros(message)
            End If
        End If

        Me.Enabled = True
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
    End Sub

    Private Sub ReportFilterForm6_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Persists the form's fields on close, paired with the LoadFormFields call in Initialize.
        FormStateHelpers.SaveFormFields(Me, String.Empty)
    End Sub

    Private Sub ReportFilterForm6_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276961002), 0)
        Me.LogoPicture.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276674329), 0)

        ' Refreshes the main window's entry for this form on open; FormClosed repeats the same
        ' call on close.
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)

        Me.Initialize(False)
    End Sub

    Private Sub ReportFilterForm6_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)

        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Builds every list and default once per form unless forceReload is True. ItemCombo is filled
    ''' before ModeSelector's index is set, because setting that index runs the mode handler, which
    ''' may reset ItemCombo to its first entry.
    ''' </summary>
    Public Sub Initialize(Optional ByVal forceReload As Boolean = False)
        If forceReload = False AndAlso initialized Then Exit Sub

        SubOptionCombo.Items.Clear()
        SubOptionCombo.Items.Add(StringResources.GetCachedString(1276949062))
        SubOptionCombo.Items.Add(StringResources.GetCachedString(1277018721))
        SubOptionCombo.Items.Add(StringResources.GetCachedString(1276679631))
        SubOptionCombo.Items.Add(StringResources.GetCachedString(1276871452))

        SubOptionCombo.SelectedIndex = 0

        Dim names As List(Of String)
        Dim itemName As String

        names = AccountingRules.BuildNameListFromRecords(True, True, True, True, False)

        ItemCombo.Items.Clear()

        For Each itemName In names
            ItemCombo.Items.Add(itemName)
        Next

        If ItemCombo.Items.Count > 0 Then ItemCombo.SelectedIndex = 0


        ModeSelector.Items.Clear()
        ' The five numbered modes are offered only when this feature flag is on; otherwise a
        ' single cached fallback entry is added.
        If AppSession.Session.FeatureFlags.myg() Then
            ModeSelector.Items.Add(CStr(1) & StringResources.GetCachedString(1275722201))
            ModeSelector.Items.Add(CStr(2) & StringResources.GetCachedString(1275722031))
            ModeSelector.Items.Add(CStr(3) & StringResources.GetCachedString(1275722045))
            ModeSelector.Items.Add(CStr(4) & StringResources.GetCachedString(1275722010))
            ModeSelector.Items.Add(CStr(5) & StringResources.GetCachedString(1275722060))
        End If

        If ModeSelector.Items.Count <= 0 Then ModeSelector.Items.Add(StringResources.GetCachedString(1276152005))

        ModeSelector.SelectedIndex = 0

        Dim previousMonth As Date

        ' DateAdd clamps the day, so from 31 March the previous month is still February; only its
        ' month and year are used.
        previousMonth = DateAdd(DateInterval.Month, -1, Today)
        StartDatePicker.Value = StringResources.GetCachedString(1276828391) & CStr(previousMonth.Month) & StringResources.GetCachedString(1276685616) & CStr(previousMonth.Year)

        previousMonth = DateAdd(DateInterval.Month, -1, Today)
        ' The end date starts with the day given by RetornaUltimoDiaMes for that month, then month
        ' and year joined by the same cached separator.
        EndDatePicker.Value = NORRARA.DataHora.RetornaUltimoDiaMes(previousMonth.Date, Date.MinValue) & StringResources.GetCachedString(1276685616) & CStr(previousMonth.Month) & StringResources.GetCachedString(1276685616) & CStr(previousMonth.Year)

        ' Runs after all defaults are set, so any field it restores replaces them.
        FormStateHelpers.LoadFormFields(Me, String.Empty)

        ' Applied after fields are restored, so this flag keeps DetailCheck checked and locked
        ' whatever was saved.
        If AppSession.Session.FeatureFlags.mym() Then
            DetailCheck.Checked = True
            DetailCheck.Enabled = False
        End If
        ' Set last, so a failure above leaves the next call to rebuild everything.
        initialized = True
    End Sub
End Class
