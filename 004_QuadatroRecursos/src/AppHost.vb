' Builds the main window's alert list: each alert block checks a license flag and a per-user
' setting, runs a database query, and adds one row to the details list when the query returns
' data, with QueueAlertQuery running the query and AddAlertItem drawing the row.
' RefreshAndSelectWindow fills the pages list with the currently open forms, reselects either a
' named window or the previous row, and then fits the columns through OnListResize. The two
' Boolean fields stop these refresh and resize routines from running again while they are still in
' progress, and most event handlers just pass the call on to another member. The file also sets up
' the application object: it runs as a single instance, registers third-party licenses at startup,
' opens a login form as the main form and shows a splash screen.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Re-entry guard for OnListResize: it is true only while the columns are being adjusted, so a
    ''' call that arrives during an adjustment returns without doing anything.
    ''' </summary>
    Private _resizingColumns As Boolean
    ''' <summary>
    ''' Re-entry guard for RefreshAndSelectWindow: it is true while the pages list is being rebuilt,
    ''' so a nested call returns at once. It is cleared after the rebuild loop and also in the
    ''' Catch, so a failed rebuild does not block later refreshes.
    ''' </summary>
    Private _refreshingWindowList As Boolean

    ''' <summary>
    ''' Rebuilds the alert list from scratch, but only when the alert image list has images and the
    ''' user's role is not Operador. Every enabling test uses Val, which returns 0 for empty or
    ''' non-numeric text, so only a setting that reads as 1 turns an alert on.
    ''' </summary>
    Public Sub LoadAlerts()
        'Exibe os alertas internos do programa, comunicados, avisos e pendências
        If GetAlertImageList().Images.Count > 0 AndAlso AppSession.Session.Logger.GetUserRole() <> UserRole.Operador Then
            ' Holds the cutoff date 180 days before today in database format; the reseller alert
            ' queries use it as the lower bound of their date window.
            Dim oldDateDb As String
            Dim query As String
            Dim textOne As String
            Dim textTwo As String
            Dim clearList As Boolean
            Dim countRecords As Boolean
            Dim oldDateText As String
            Dim oldDateBr As String
            Dim selectedIndex As Integer
            ' query starts out holding the cutoff date, converted to text with the current
            ' culture, and is then overwritten by each alert block.
            query = Today.AddDays(-180)
            oldDateDb = AppSession.GetDatabase().CDataDB(query, True)
            ' The same 180-day cutoff, formatted for display so it can be inserted into the alert
            ' message text.
            oldDateText = Today.AddDays(-180)
            oldDateBr = NORRARA.Formatacao.CDataBrasil(oldDateText, False, StringResources.GetCachedString(1276649005))
            'Alerta 0
            Dim todayDb As String = AppSession.GetDatabase().CDataDB(Today.ToString, True)
            'Selecionando chamado aberto
            selectedIndex = GetDetailsList().SelectedIndex
            ' The selected row is saved before the list is cleared; no selection (-1) becomes 0,
            ' so the first row is selected again after the rebuild.
            If selectedIndex < 0 Then selectedIndex = 0
            ' The list is cleared before any query runs, so the rows come out in the order of the
            ' alert blocks below.
            GetDetailsList().Items.Clear()

            ' The image list must be assigned before rows are added so that the image keys passed
            ' to AddAlertItem can be resolved.
            GetDetailsList().ImageList = GetAlertImageList()
            ' Every query needs an open connection. Without one, the list stays empty and the
            ' column widths and status labels are left unchanged.
            If AppSession.GetDatabase() IsNot Nothing AndAlso AppSession.GetDatabase().DBConectado() Then
                'Alerta 1
                'Senha de Administrador igual a nulo
                Dim queryTable As String

                Dim maxSequence As Long

                Dim queryFilter As String
                Dim configuredMonths As Integer
                Dim itemCount As Integer

                ' Each block pairs a license check with a control field read for the current user;
                ' the meaning of the Boolean arguments to HasBackupLicense is not shown here.
                If AppSession.Session.FeatureFlags.HasBackupLicense(True, False) Then
                    If Val(AppSession.Session.Logger.ReadControlField(StringResources.GetCachedString(1276951375))) = 1 Then
                        query = StringResources.GetCachedString(1275826079)
                        textOne = StringResources.GetCachedString(1277135306)
                        textTwo = StringResources.GetCachedString(1275825943)
                        clearList = False
                        ' With countRecords True, the first column shows how many rows the query
                        ' returned instead of the fixed text used for a zero count.
                        countRecords = True
                        QueueAlertQuery(query, textOne, textTwo, clearList, countRecords, StringResources.GetCachedString(1276677359), Nothing)
                    End If
                End If

                If AppSession.Session.FeatureFlags.HasBackupLicense(True, True) Then
                    'Número de dias em que uma senha está ativa, mas não foi usada desde uma data
                    If Val(AppSession.Session.Logger.ReadControlField(StringResources.GetCachedString(1276951401))) = 1 Then
                        ' The query is completed by appending the date three days from today, in
                        ' database format.
                        query = StringResources.GetCachedString(1275825998) & AppSession.GetDatabase().CDataDB(Now.Date.AddDays(3), True)
                        textTwo = StringResources.GetCachedString(1277130721)
                        textOne = StringResources.GetCachedString(1275825188)

                        ' The two texts are passed in swapped order, so textTwo ends up in the
                        ' first text column and textOne in the second.
                        QueueAlertQuery(query, textTwo, textOne, False, True, StringResources.GetCachedString(1276657190), Nothing)
                    End If
                End If

                'Alerta 2
                QueueAlertQuery(StringResources.GetCachedString(1275825216) & todayDb & StringResources.GetCachedString(1275825546) & Val(AppSession.Session.Logger.ReadControlField(StringResources.GetCachedString(1276682548))), StringResources.GetCachedString(1276651784), StringResources.GetCachedString(1275825650), False, True, StringResources.GetCachedString(1276644173), Nothing)
                ' This second query shares its image key and first text with the query just above
                ' it. Both append the numeric value of the same control field, and an empty field
                ' gives 0.
                QueueAlertQuery(StringResources.GetCachedString(1275825616) & Val(AppSession.Session.Logger.ReadControlField(StringResources.GetCachedString(1276682548))), StringResources.GetCachedString(1276651784), StringResources.GetCachedString(1275824800), False, True, StringResources.GetCachedString(1276644173), Nothing)
                'Alerta 3
                If AppSession.Session.FeatureFlags.HasFullLicense() AndAlso Val(AppSession.Session.Logger.ReadControlField(StringResources.GetCachedString(1276951134))) = 1 Then
                    'Licença total executável do módulo
                    queryFilter = StringResources.GetCachedString(1275824791)
                    ' The query is assembled from a prefix, a table name, a fixed separator, a
                    ' filter and a closing piece, all taken from cached strings.
                    queryTable = StringResources.GetCachedString(1275768479)
                    query = StringResources.GetCachedString(1275825087) & queryTable & StringResources.GetCachedString(1276641573) & queryFilter & StringResources.GetCachedString(1275767927)
                    textTwo = StringResources.GetCachedString(1276756038)
                    textOne = StringResources.GetCachedString(1275825015)
                    clearList = False
                    countRecords = True
                    QueueAlertQuery(query, textTwo, textOne, clearList, countRecords, StringResources.GetCachedString(1276646071), Nothing)
                End If

                ' queryTable is cleared here; the next block does not use it and takes its table
                ' text directly from a cached string.
                queryTable = String.Empty
                If AppSession.Session.FeatureFlags.HasFullLicense() AndAlso Val(AppSession.Session.Logger.ReadControlField(StringResources.GetCachedString(1276951134))) = 1 Then
                    'Licença total executável do módulo
                    queryFilter = StringResources.GetCachedString(1275824267)
                    ' Same shape as the previous block, but with a different table and filter, and
                    ' a different second text for the same image key.
                    query = StringResources.GetCachedString(1275824563) & StringResources.GetCachedString(1275824488) & StringResources.GetCachedString(1276641573) & queryFilter & StringResources.GetCachedString(1275767927)
                    textTwo = StringResources.GetCachedString(1276756038)
                    textOne = StringResources.GetCachedString(1275827921)
                    clearList = False
                    countRecords = True
                    QueueAlertQuery(query, textTwo, textOne, clearList, countRecords, StringResources.GetCachedString(1276646071), Nothing)
                End If


                'Alerta 4
                If AppSession.Session.FeatureFlags.HasBackupLicense(False, False) Then
                    If Val(AppSession.Session.Logger.ReadControlField(StringResources.GetCachedString(1276951138))) = 1 Then
                        query = StringResources.GetCachedString(1275827817)
                        textOne = StringResources.GetCachedString(1275828087)
                        textTwo = StringResources.GetCachedString(1275828057)
                        clearList = False
                        ' With countRecords False, only whether any rows exist matters, so the
                        ' count cell shows the fixed zero-count text.
                        countRecords = False
                        QueueAlertQuery(query, textOne, textTwo, clearList, countRecords, StringResources.GetCachedString(1276646325), Nothing)
                    End If
                    'Recuperando Backup Incremental
                    If Val(AppSession.Session.Logger.ReadControlField(StringResources.GetCachedString(1276951164))) = 1 Then
                        query = StringResources.GetCachedString(1275827345)
                        textTwo = StringResources.GetCachedString(1275827239)
                        textOne = StringResources.GetCachedString(1275827263)
                        clearList = False
                        countRecords = False
                        QueueAlertQuery(query, textTwo, textOne, clearList, countRecords, StringResources.GetCachedString(1276646325), Nothing)
                    End If
                End If

                'Alerta 7
                If AppSession.Session.FeatureFlags.HasInstallmentLicense() Then
                    If Val(AppSession.Session.Logger.ReadControlField(StringResources.GetCachedString(1276950699))) = 1 Then
                        ' Installment alert: it fires only when the configured number of months is
                        ' positive and the highest sequence number is below it. For example, with
                        ' 12 months configured and a highest sequence of 9, a row is added whose
                        ' query and text both end in "9". With a highest sequence of 12, no row is
                        ' added.
                        configuredMonths = InstallmentData.GetConfiguredMonths()
                        If configuredMonths > 0 Then
                            maxSequence = InstallmentData.GetMaxSequenceNumber()
                            If maxSequence < configuredMonths Then
                                query = StringResources.GetCachedString(1275827300) & CStr(maxSequence)
                                textOne = StringResources.GetCachedString(1276664616)
                                textTwo = StringResources.GetCachedString(1275827319) & CStr(maxSequence)
                                clearList = False
                                countRecords = False
                                QueueAlertQuery(query, textOne, textTwo, clearList, countRecords, StringResources.GetCachedString(1276664645), Nothing)
                            End If
                        End If
                    End If
                End If

                ' This block uses the full license together with its own control field, and it
                ' counts the returned rows.
                If AppSession.Session.FeatureFlags.HasFullLicense() AndAlso Val(AppSession.Session.Logger.ReadControlField(StringResources.GetCachedString(1276951446))) = 1 Then
                    query = StringResources.GetCachedString(1275827636)
                    textTwo = StringResources.GetCachedString(1276669876)
                    textOne = StringResources.GetCachedString(1275827523)
                    clearList = False
                    countRecords = True
                    QueueAlertQuery(query, textTwo, textOne, clearList, countRecords, StringResources.GetCachedString(1276646021), Nothing)
                End If

                'Alerta 10
                If AppSession.Session.FeatureFlags.IsResellerLicensed(False, True) AndAlso Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276951482), StringResources.GetCachedString(1276644517), StringResources.GetCachedString(1276644532) & AppSession.Session.Logger.GetUserId() & StringResources.GetCachedString(1276645316), False)) = 1 Then
                    'Alerta 12
                    query = StringResources.GetCachedString(1275826871)
                    ' Unlike the other blocks, this alert is enabled by a table field looked up
                    ' with a filter on the current user id, not by a control field.
                    textOne = StringResources.GetCachedString(1275826721)
                    textTwo = StringResources.GetCachedString(1275826690)
                    clearList = False
                    countRecords = True
                    QueueAlertQuery(query, textOne, textTwo, clearList, countRecords, StringResources.GetCachedString(1276643613), Nothing)
                End If
                'Alerta 13
                If AppSession.Session.FeatureFlags.IsResellerLicensed(False, False) Then
                    If Val(AppSession.Session.Logger.ReadControlField(StringResources.GetCachedString(1276951502))) = 1 Then
                        ' Each reseller block runs two queries: the first uses today, the 180-day
                        ' cutoff and a closing clause, and the second joins today and the cutoff
                        ' with a different clause. Both messages show the cutoff date in display
                        ' format.
                        query = StringResources.GetCachedString(1275826786) & todayDb & StringResources.GetCachedString(1276603130) & oldDateDb & StringResources.GetCachedString(1275827105)
                        textTwo = StringResources.GetCachedString(1276663487)
                        textOne = StringResources.GetCachedString(1275827075) & oldDateBr & StringResources.GetCachedString(1275827182)
                        clearList = False
                        countRecords = True
                        QueueAlertQuery(query, textTwo, textOne, clearList, countRecords, StringResources.GetCachedString(1276643613), Nothing)
                        ' This second query reuses the same texts in swapped order and uses its
                        ' own image key, so it appears as a separate row.
                        query = StringResources.GetCachedString(1275827140) & todayDb & StringResources.GetCachedString(1275827041) & oldDateDb
                        textOne = StringResources.GetCachedString(1276663487)
                        textTwo = StringResources.GetCachedString(1275827067) & oldDateBr & StringResources.GetCachedString(1275826347)
                        clearList = False
                        countRecords = True
                        QueueAlertQuery(query, textOne, textTwo, clearList, countRecords, StringResources.GetCachedString(1276661979), Nothing)
                    End If
                    'Alerta 16
                    If Val(AppSession.Session.Logger.ReadControlField(StringResources.GetCachedString(1276951336))) = 1 Then
                        ' Same two-query pattern as the block above, with its own texts and image
                        ' keys.
                        query = StringResources.GetCachedString(1275826322) & todayDb & StringResources.GetCachedString(1276603130) & oldDateDb & StringResources.GetCachedString(1275826389)
                        textTwo = StringResources.GetCachedString(1276663634)
                        textOne = StringResources.GetCachedString(1275826236) & oldDateBr & StringResources.GetCachedString(1275827182)
                        clearList = False
                        countRecords = True
                        QueueAlertQuery(query, textTwo, textOne, clearList, countRecords, StringResources.GetCachedString(1276663217), Nothing)
                        query = StringResources.GetCachedString(1275826277) & todayDb & StringResources.GetCachedString(1275827041) & oldDateDb
                        textOne = StringResources.GetCachedString(1276663634)
                        textTwo = StringResources.GetCachedString(1275826562) & oldDateBr & StringResources.GetCachedString(1275826347)
                        clearList = False
                        countRecords = True
                        QueueAlertQuery(query, textOne, textTwo, clearList, countRecords, StringResources.GetCachedString(1276662722), Nothing)
                    End If
                End If
                'Alerta 17
                If AppSession.Session.FeatureFlags.IsResellerLicensed(False, True) AndAlso Val(AppSession.Session.Logger.ReadControlField(StringResources.GetCachedString(1276951300))) = 1 Then
                    'Alerta para fazer o backup Online
                    query = StringResources.GetCachedString(1275826670)
                    ' Today's date in database format is inserted several times, and CDataDB is
                    ' also called with no arguments for one position in the query.
                    query = query & StringResources.GetCachedString(1275826648) & todayDb & StringResources.GetCachedString(1275826499) & todayDb & StringResources.GetCachedString(1275829930) & todayDb & StringResources.GetCachedString(1275829914) & todayDb & StringResources.GetCachedString(1276457917) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1275830013) & todayDb & StringResources.GetCachedString(1275829841)
                    textTwo = StringResources.GetCachedString(1275830164)
                    textOne = StringResources.GetCachedString(1275830265)
                    clearList = False
                    countRecords = True


                    ' Only this alert passes Color.Red. The others pass Nothing, which gives an
                    ' empty Color that AddAlertItem turns into black.
                    QueueAlertQuery(query, textTwo, textOne, clearList, countRecords, StringResources.GetCachedString(1276643738), Color.Red)
                End If

                ' The columns take 15%, 30% and 50% of the list width. For example, a width of 800
                ' gives 120, 240 and 400, with the Double result converted to Integer.
                GetDetailsList().Columns(0).Width = GetDetailsList().Width * 0.15
                GetDetailsList().Columns(1).Width = GetDetailsList().Width * 0.3
                GetDetailsList().Columns(2).Width = GetDetailsList().Width * 0.5
                ' The saved row is selected again only if it still exists; if row 5 was selected
                ' but only 3 rows remain, nothing is selected.
                If GetDetailsList().Items.Count > selectedIndex Then
                    'Selecionar o último cadastro feito
                    GetDetailsList().Items(selectedIndex).Selected = True
                End If

                itemCount = GetDetailsList().Items.Count
                ' The status text is the row count followed by a singular or plural suffix, chosen
                ' by whether the count equals 1.
                GetDetailsStatusLabelTwo().Text = itemCount & StringResources.GetCachedString(1275830068) & If(itemCount = 1, StringResources.GetCachedString(1275830035), StringResources.GetCachedString(1275830021))

                ' This label is enabled only while the list has at least one alert.
                GetInfoStatusLabelOne().Enabled = GetDetailsList().Items.Count > 0
            End If

        End If

    End Sub

    ''' <summary>
    ''' Runs the query immediately and adds a row only when TBExecutaSql returns a value above 0.
    ''' The row count is read only when countRecords is set; otherwise 0 is passed on. Every caller
    ''' in this file passes clearList as False, so rows accumulate.
    ''' </summary>
    Private Sub QueueAlertQuery(ByRef query As String, ByRef firstText As String, ByRef secondText As String, ByRef clearList As Boolean, ByRef countRecords As Boolean, ByVal imageKey As String, ByRef itemColor As Color)
        If clearList Then
            GetDetailsList().Items.Clear()
        End If
        Dim recordCount As Integer = 0
        Dim records As NORRARA.Dados.Recordset = Nothing
        ' A return value of 0 or less adds no row and leaves the list unchanged.
        If AppSession.GetDatabase().TBExecutaSql(query, records, String.Empty, False, String.Empty, False) > 0 Then
            If countRecords Then
                recordCount = records.RecordCount
            End If
            ' The recordset reference is dropped before the row is added, because only its count
            ' is needed.
            records = Nothing
            AddAlertItem(firstText, secondText, recordCount, imageKey, itemColor)
        End If
    End Sub

    ''' <summary>
    ''' Adds one row: the count or zero-count text goes in the first column, and the two texts go in
    ''' the next two columns, all in the same color.
    ''' </summary>
    Private Sub AddAlertItem(ByVal firstText As String, ByVal secondText As String, ByVal count As Integer, ByVal imageKey As String, ByVal itemColor As Color)
        ' An empty color, as produced by passing Nothing, falls back to black.
        If itemColor.IsEmpty Then
            itemColor = Color.Black
        End If
        If String.IsNullOrWhiteSpace(imageKey) Then
            ' A blank or whitespace image key is replaced by a default key from the string cache.
            imageKey = StringResources.GetCachedString(1275820118)
        End If
        ' A count of 0 shows a fixed resource text instead of the digit. Any other count is boxed
        ' and converted to text, so 7 is shown as "7".
        Dim index As Integer = GetDetailsList().Items.Add(CStr(If(count = 0, StringResources.GetCachedString(1276641573), CObj(count))), imageKey).Index
        GetDetailsList().Items(index).ForeColor = itemColor
        GetDetailsList().Items(index).SubItems.Add(firstText).ForeColor = itemColor
        GetDetailsList().Items(index).SubItems.Add(secondText).ForeColor = itemColor
    End Sub

    ''' <summary>
    ''' Builds the window title from the application title, the formatted version, the licensee name
    ''' and the license edition, separated by cached strings, and loads the logo that matches the
    ''' reseller.
    ''' </summary>
    Public Sub RefreshAboutInfo()
        'Exibe o nome da empresa pertencente
        Me.Text = My.Application.Info.Title & StringResources.GetCachedString(1276644595) & NORRARA.Geral.VersaoSistema(My.Application.Info.Version, True) & StringResources.GetCachedString(1276641789) & AppSession.Session.FeatureFlags.GetLicenseeName() & StringResources.GetCachedString(1276641359) & AppSession.Session.FeatureFlags.GetLicenseEdition() & StringResources.GetCachedString(1276644587)
        GetLogoPictureBox().Image = ResourceLoader.LoadBrandLogo(NORRARA.Licencas.Lorrania.Sistemas.Quadatro, AppSession.Session.FeatureFlags.GetReseller())
    End Sub

    Private Sub UpdateStatusInfo(ByVal info As String, ByVal text As String)
        'Adiciona um comunicado a área
        GetInfoPanel().Text = text
        GetInfoPanel().Info = info
        GetInfoPanel().Refresh()
    End Sub

#Region "Botões"

    ''' <summary>
    ''' Collapse and expand events both select the matching node, passing False for collapse and
    ''' True for expand.
    ''' </summary>
    Private Sub OnPanelCollapsed(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectMatchingNode(False)
    End Sub

    Private Sub OnPanelExpanded(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectMatchingNode(True)
    End Sub

    Private Sub OnSettingsClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Forwards the call with the close-form button as the sender, so the target handler
        ' receives the same sender as a click on that button.
        CloseSelectedForm(GetCloseFormButton(), New EventArgs)
    End Sub

    Private Sub OnRefreshClick(ByVal sender As Object, ByVal e As System.EventArgs)
        RunSelectedItemAction()
    End Sub

    Private Sub OnFilterOffClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Turns host mode off, the same effect as OnItemHoverEnd.
        ToggleHostMode(False)
    End Sub

    Private Sub OnOpenDetailsClick(ByVal sender As Object, ByVal e As System.EventArgs)
        OpenSupportSite(GetSupportButton(), New EventArgs)
    End Sub

    Private Sub OnOpenRecordClick(ByVal sender As Object, ByVal e As System.EventArgs)
        CloseWindow(GetCloseWindowButton(), New EventArgs)
    End Sub
#End Region
    ''' <summary>
    ''' Fits the pages list columns with AutoResize(-1) and then narrows column 1 by 3 pixels. It
    ''' only acts when there are at least two columns, because it touches column 1.
    ''' </summary>
    Private Sub OnListResize(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not _resizingColumns Then
            _resizingColumns = True
            ' Any exception while resizing is ignored, and the guard is reset after the Try, so a
            ' failure does not block later resizes.
            Try
                If GetPagesList().Columns.Count > 1 Then
                    GetPagesList().SuspendLayout()
                    GetPagesList().AutoResize(-1)
                    GetPagesList().Columns(1).Width -= 3
                    GetPagesList().Invalidate()
                    GetPagesList().ResumeLayout()
                End If
            Catch
            End Try
            _resizingColumns = False
        End If
    End Sub

    Private Sub OnPrimaryButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' PerformClick raises the button's own Click event, so the button's handlers run exactly
        ' as they would for a real click.
        GetPrimaryButton().PerformClick()
    End Sub

    Private Sub OnSecondaryButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        GetSecondaryButton().PerformClick()
    End Sub

    Private Sub OnGroupCollapsed(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectMatchingNode(False)
    End Sub

    Private Sub OnGroupExpanded(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectMatchingNode(True)
    End Sub

    Private Sub OnItemMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        'Executar uma Ação ao selecionar um item
        OnItemHoverEnd(GetTrayIcon(), New EventArgs)
    End Sub

    Private Sub OnItemHoverEnd(ByVal sender As Object, ByVal e As System.EventArgs)
        ToggleHostMode(False)
    End Sub

    Private Sub OnItemDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        CloseWindow(GetListDeleteItem(), New EventArgs)
    End Sub

    ''' <summary>
    ''' Optionally rebuilds the list of open windows, then selects the row whose type and caption
    ''' match the arguments. When caption is empty, it selects the previously selected row instead.
    ''' </summary>
    Public Sub RefreshAndSelectWindow(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        'Monta o Startup
        If _refreshingWindowList Then Return
        Dim previousIndex As Integer = 0
        Try
            ' With skipRefresh True, the list is kept as it is and previousIndex stays 0, so an
            ' empty caption selects the first row.
            If Not skipRefresh Then
                _refreshingWindowList = True
                previousIndex = GetPagesList().SelectedIndex
                If previousIndex < 0 Then previousIndex = 0
                GetPagesList().Items.Clear()
                Dim formName As String
                Dim openForm As Form
                ' Each row's text is the form's index in Application.OpenForms at the time of the
                ' rebuild.
                For formIndex As Integer = 0 To Application.OpenForms.Count - 1
                    openForm = Application.OpenForms(formIndex)
                    ' A form is listed if it is enabled or visible. Three form names, compared in
                    ' lowercase, are always excluded.
                    If openForm.Enabled OrElse openForm.Visible Then
                        formName = LCase(openForm.Name)
                        If formName <> StringResources.GetCachedString(1275830040) AndAlso formName <> StringResources.GetCachedString(1275830122) AndAlso formName <> StringResources.GetCachedString(1275830133) Then

                            Dim formText As String = openForm.Text
                            Dim formType As String = openForm.GetType.ToString
                            Dim item As ListViewItem = GetPagesList().Items.Add(CStr(formIndex))
                            ' The Tag holds the form's full type name, which the matching loop
                            ' below compares against typeName.
                            item.Tag = formType
                            item.SubItems.Add(formText)

                        End If

                    End If
                    openForm = Nothing
                Next
                _refreshingWindowList = False
            End If

            If caption <> String.Empty Then
                ' Matching ignores case and surrounding spaces. The type must match first, and
                ' then the caption.
                caption = LCase(Trim(caption))
                typeName = LCase(Trim(typeName))
                Dim lastIndex As Integer = GetPagesList().Items.Count - 1
                For itemIndex As Integer = 0 To lastIndex
                    Dim listItem As ListViewItem = GetPagesList().Items.Item(itemIndex)
                    If LCase(Trim(listItem.Tag)) = typeName Then
                        If LCase(Trim(listItem.SubItems(1).Text)) = caption Then
                            listItem.Selected = True
                            ' The first row that matches is selected, and the Return also skips
                            ' the column fit at the end of the method.
                            Return
                        End If
                    End If
                    listItem = Nothing
                Next
            Else
                ' The bounds check keeps a saved index from pointing past the end of a list that
                ' has become shorter.
                If GetPagesList().Items.Count > previousIndex AndAlso previousIndex >= 0 Then
                    'Selecionar o último cadastro feito
                    GetPagesList().Items.Item(previousIndex).Selected = True
                End If
            End If
        Catch ex As Exception
            ' The guard is cleared here as well, so an exception during the rebuild does not leave
            ' later refreshes blocked.
            _refreshingWindowList = False
            NORRARA.Geral.ExibeErros(ex, String.Empty)
        End Try

        ' The columns are fitted after every path through the method except an early Return.
        OnListResize(Nothing, Nothing)
    End Sub
    Private Sub OnOpenSupportSite(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Opens the company website of the current reseller for this product through ExecutarCMD.
        NORRARA.Geral.ExecutarCMD(New NORRARA.Licencas.Suporte(AppSession.Session.FeatureFlags.GetReseller(), NORRARA.Licencas.Lorrania.Sistemas.Quadatro).SiteEmpresa(True), String.Empty, False, True)
    End Sub
End Class
#If _MyType = "WindowsForms" Then
Namespace My
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            ' Uses Windows authentication, runs as a single instance, enables visual styles and
            ' saves settings on exit. Because shutdown waits until all forms are closed, closing
            ' the login form does not end the program while other forms are open.
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = True
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterAllFormsClose
        End Sub

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            'Registrar as Licenças para Terceiro
            NORRARA.Licencas.Outros.Registrar()
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            ' The login form is the application's main form, and the other windows are opened
            ' after it.
            Me.MainForm = Global.Quadatro.Recursos.DatabaseLoginForm
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateSplashScreen()
            ' The splash screen is shown while the main form loads.
            Me.SplashScreen = Global.Quadatro.Recursos.SplashForm
        End Sub
    End Class
End Namespace
#End If
