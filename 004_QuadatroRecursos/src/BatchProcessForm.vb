' Runs a timer-driven batch that finds pending records in the database, lists them and passes each
' one through a hidden SearchForm4 instance for signing or printing. The auto-refresh checkbox
' controls both the timer and the lifetime of that hidden form, which is kept in the searchForm
' field. Each tick calls ProcessPendingRecords, which fills ItemList from a query and then takes
' items off the list one at a time as it handles them. The isProcessing flag is shared by the tick
' and the closing handler, so a running batch cannot be re-entered and the window cannot close
' during one.
Partial Public NotInheritable Class BatchProcessForm

    ''' <summary>
    ''' Activating builds a hidden, disabled search form that ProcessPendingRecords uses only as a
    ''' worker. Deactivating closes it and clears the field.
    ''' </summary>
    Private Sub SetSearchFormActive(ByVal active As Boolean)

        If active Then
            searchForm = New SearchForm4
            searchForm.Initialize(False)
            searchForm.Visible = False
            searchForm.Enabled = False
        ElseIf searchForm IsNot Nothing Then
            searchForm.Close()
            searchForm = Nothing
        End If

    End Sub
    Private Sub AutoRefreshCheck_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoRefreshCheck.CheckedChanged

        ' The timer and the hidden search form are switched on and off together, so the search
        ' form exists while ticks can fire.
        If AutoRefreshCheck.Checked Then
            RefreshTimer.Enabled = True
            Me.SetSearchFormActive(True)
        Else
            RefreshTimer.Enabled = False
            Me.SetSearchFormActive(False)
        End If

    End Sub
    Private Sub BatchProcessForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = ResourceLoader.LoadIcon("_emendaMatLoad026", 0)
        ' The main window is told about this form both when it loads and when it closes.
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)

        Me.Initialize()

    End Sub
    Private Sub BatchProcessForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
        ' The form disposes itself after closing.
        MyBase.Dispose()
    End Sub
    Private isProcessing As Boolean

    Public Sub Initialize(Optional ByVal force As Boolean = False)

        ' Static locals in an instance method keep one value per form, so this setup runs once per
        ' instance unless force is passed.
        Static initialized As Boolean
        Dim featureEnabled As Boolean

        If force OrElse Not initialized Then

            ' Both category checkboxes follow this same flag. When it is off, they end up
            ' unchecked, hidden and disabled.
            featureEnabled = AppSession.Session.FeatureFlags.vvy()
            If featureEnabled Then
                CategoryThreeCheck.Checked = True
                CategoryThreeCheck.Visible = True
                CategoryThreeCheck.Enabled = True
            Else
                CategoryThreeCheck.Checked = False
                CategoryThreeCheck.Visible = False
                CategoryThreeCheck.Enabled = False
            End If

            ' Paciente
            If featureEnabled Then
                CategoryOneCheck.Checked = True
                CategoryOneCheck.Visible = True
                CategoryOneCheck.Enabled = True
            Else
                CategoryOneCheck.Checked = False
                CategoryOneCheck.Visible = False
                CategoryOneCheck.Enabled = False
            End If

            ' The handler is called directly so the timer and search form match the checkbox's
            ' current state, even if no CheckedChanged event has fired.
            Me.AutoRefreshCheck_CheckedChanged(AutoRefreshCheck, New EventArgs)

            initialized = True

        End If
    End Sub
    Private searchForm As SearchForm4
    Private Sub BatchProcessForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' The timer is stopped before pending messages are pumped, so no new batch can start while
        ' the close is being decided.
        RefreshTimer.Enabled = False
        Application.DoEvents()

        If isProcessing Then
            ' Closing is refused while a batch is running, because the batch still uses the hidden
            ' search form.
            e.Cancel = True
        Else
            SetSearchFormActive(False)
        End If

    End Sub
    Private Sub RefreshTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshTimer.Tick

        StatusLabel.Text = "Verificando novos prontuários..."
        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()
        ' The form is disabled so the user cannot act while the batch pumps messages with
        ' DoEvents.
        Me.Enabled = False
        Application.DoEvents()

        ' This is checked again because the DoEvents calls above may have run a close or an
        ' unchecked auto-refresh, which disable the timer.
        If RefreshTimer.Enabled Then
            ProcessPendingRecords()
        End If

        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        Me.Cursor = Cursors.Default
        Me.Enabled = True
        Application.DoEvents()
        StatusLabel.Text = "Verificando novos prontuários..."

    End Sub
    Private Sub ProcessPendingRecords()

        On Error GoTo ErrorHandler

        Dim criteria As String
        Dim rs As NORRARA.Dados.Recordset = Nothing
        Dim form As SearchForm4
        Dim itemIndex As Short
        Dim parts As Object
        Dim personKey As String
        Dim safeKey As String
        Dim recordId As Integer
        Dim db As NORRARA.Dados.BaseDadosX = Nothing
        Dim sql As String
        Dim errorText As String = String.Empty

        ' Protecao
        If isProcessing Then Exit Sub
        ' The DoEvents calls inside the batch let timer ticks run, and this flag stops a second
        ' batch from starting meanwhile.
        isProcessing = True

        ' Possui item selecionado
        If Not CategoryThreeCheck.Checked AndAlso Not CategoryOneCheck.Checked AndAlso Not AutoRefreshCheck.Checked Then Exit Sub

        ' Limpa lista
        ItemList.Items.Clear()
        StatusLabel.Text = "Procurando históricos pendentes de documentação..."
        Application.DoEvents()

        ' Itens selecionados
        criteria = ""
        ' With both categories checked, the text becomes "situacao=3 or situacao=1". It is then
        ' wrapped as " and (situacao=3 or situacao=1) ".
        If CategoryThreeCheck.Checked Then criteria = criteria & If(criteria = "", "", " or ") & "situacao=" & 3
        If CategoryOneCheck.Checked Then criteria = criteria & If(criteria = "", "", " or ") & "situacao=" & 1

        ' Anula
        If Trim(criteria) = "" Then
            isProcessing = False
            Exit Sub
        End If

        ' Fecha parenteses
        criteria = " and (" & criteria & ") "

        ' Busca os pendentes
        db = AppSession.GetDatabase()
        ' The status filter is combined with fixed conditions (controle=1 and enf=2), and results
        ' are ordered by horaInicio.
        sql = "select idPessoa, nomePessoa, idRegrasAcessoPront, func ,idhistorico from ViewHISTADMMATsEmendaClim where " &
              AppSession.GetDatabase().MontaCriteriosSql(criteria & " and (controle=" & 1 & ") and (enf=" & 2 & ") ", True) &
              "  order by horaInicio"

        If db.TBExecutaSql(sql, rs, errorText, True, String.Empty, False) > 0 Then
            Do While Not rs.EOF
                ' Each entry holds the name and the numeric id, separated by a tab. It is split
                ' back apart further down.
                ItemList.Items.Add(rs.Value("nomePessoa") & vbTab & Val(rs.Value("idPessoa")))
                ItemList.SetItemChecked(ItemList.Items.Count - 1, True)
                Application.DoEvents()
                rs.MoveNext()
            Loop
        End If
        rs = Nothing

        ' Processa todos
        StatusLabel.Text = "Buscando funcionario(s)..."
        Application.DoEvents()

        ' The loop walks backwards so that RemoveAt below does not shift the indices of items not
        ' yet handled.
        For itemIndex = (ItemList.Items.Count - 1) To 0 Step -1

            ItemList.SelectedIndex = itemIndex

            ' Confere se esta marcado
            If ItemList.GetItemChecked(itemIndex) Then

                form = searchForm
                parts = Split(ItemList.Items(itemIndex), vbTab)
                ' This guarantees a second element, so parts(1) exists even when the entry has no
                ' tab. Val then turns an empty value into 0.
                ReDim Preserve parts(1)

                ' Desmembra
                personKey = Trim(parts(0))
                recordId = Val(parts(1))
                ' Single quotes are doubled so the key can sit inside the quoted SQL literals used
                ' below.
                safeKey = personKey.Replace("'", "''")

                ' Seta os dados da busca
                form.SearchKeyTextBox.Text = personKey
                form.ValueTextBox.Text = recordId

                ' The hidden form loads the record for the key and value set just above.
                form.LoadRecord()

                Application.DoEvents()

                If form.OwnerForm() = OutputKind.Electronic _
                    OrElse form.OwnerForm() = OutputKind.Digital Then

                    ' Necessita verificar a resposta
                    Dim info As FiscalTextWriter.CompanyInfo = Nothing

                    ' The returned info is passed to RunCommand below.
                    info = New AccessChecker2().irt(criteria, recordId)

                    ' Atualiza
                    AppSession.GetDatabase().TBAlteraRegistro("csReports",
                                        "reportceanumeric=" & 5 & ",dataimpresso=getdate()",
                                        "pessoa='" & safeKey & "' and historico=" & recordId,
                                        True, String.Empty)

                    ' The row is marked 5 before this command runs. Afterwards the stored value is
                    ' read back to see what the command recorded.
                    form.RunCommand("AssinaturaEletronica", "EmendaHistorico", info)

                    ' Confere a situacao gravada
                    If CInt(Val(AppSession.GetDatabase().TBLerCampoTabela("reportceanumeric",
                                                "csReports",
                                                "pessoa='" & safeKey & "' and historico=" & recordId, False))) <> 3 Then

                        ' Se tiver algo pendente tenta atualizar, se nao o registro continua presente
                        AppSession.GetDatabase().TBAlteraRegistro("csReports",
                                            "reportceanumeric=" & 4,
                                            "pessoa='" & safeKey & "' and historico=" & recordId,
                                            True, String.Empty)

                    End If

                Else

                    ' Records whose OwnerForm is neither Electronic nor Digital are printed
                    ' instead of signed.
                    form.PrintRecords(True)

                End If

                ' Remove da lista
                ItemList.Items.RemoveAt(itemIndex)
                Application.DoEvents()

                ' Limpa
                form = Nothing

            End If

            Application.DoEvents()

        Next

        Application.DoEvents()

        ' Nao esta sendo executado
        isProcessing = False

        Exit Sub
ErrorHandler:
        ' Any runtime error in the batch jumps here. The error is shown and the flag is cleared so
        ' a later tick can run again.
        Dim ex As Exception = Err.GetException()

        ' Exibe Erro
        NORRARA.Geral.ExibeErros(ex, String.Empty)

        Application.DoEvents()

        ' Nao esta sendo executado
        isProcessing = False

    End Sub
End Class
