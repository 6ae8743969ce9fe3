' Drives an editing screen for records keyed by an integer code. Typing or navigating to a code in
' RecordCodeBox reloads the name, notes, fund code and date from the database, and the save,
' delete, move and print paths all build their row condition from that same box. A fund code in
' FundCodeBox is looked up for its description, and it must exist before a save is accepted. When
' LockButton is checked, code changes no longer reload the fields and the attachment panel is
' hidden. StatusFlag is signalled after each load, save, delete and new code, and its gray state
' decides the outcome shown after a failed save or delete.
Imports NORRARA
Imports NORRARA.Visual

Partial Public NotInheritable Class CertificadoFundoForm

#Region " CÓDIGO PADRÃO GERENCIADO PELO ASSISTENTE "
    '.....DECLARAÇÕES
    Dim xInicializado As Boolean

    '.....INICIALIZAÇÕES
    Private Sub CertificadoFundoForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        ' Registers this window in the main form's window list by its text and name; FormClosed
        ' makes the same call when the form closes.
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        Me.Initialize(False)
    End Sub


    '.....TRATAMENTO DA DESCARGA
    Private Sub CertificadoFundoForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        ' Disposing after close means a later use of the default instance through My.Forms gets a
        ' fresh form.
        MyBase.Dispose()
    End Sub


    '.....INICIALIZAÇÕES ESPECIAIS
    '.....Inicializar
    Public Overloads Sub Initialize(Optional ByVal ForcaInicializar As Boolean = False)
        ' With ForcaInicializar True the guard is skipped, and everything below runs again even
        ' after a first run.
        If Not ForcaInicializar Then
            If Me.xInicializado Then Exit Sub
        End If

        ' StatusFlag is started against RecordCodeBox before anything below sets that box's text.
        Me.StatusFlag.Start(Me.RecordCodeBox)

        Me.PrintButton.PermiteImprimir(True)
        Me.PrintPreviewButton.PermiteImprimir(True)

        Me.AttachmentPanel.Text = StringResources.GetCachedString(1276822747)
        Me.AttachmentPanel.TextoSelecionarAnexo = StringResources.GetCachedString(1276822573)
        Me.AttachmentPanel.TextoExibirAnexo = StringResources.GetCachedString(1276822549)
        Me.AttachmentPanel.TextoRemoverAnexo = StringResources.GetCachedString(1276682316)
        Me.AttachmentPanel.TemAnexo = False

        ' Both code boxes take integers; FundCodeBox is paired with AttachmentLink, the link whose
        ' click runs SelectCodeFromList.
        Me.RecordCodeBox.Configura(TiposDados.NumInteiro, Me.SearchDescriptionButton, Nothing, 0, False)
        Me.FundCodeBox.Configura(TiposDados.NumInteiro, Me.SearchCodeButton, Me.AttachmentLink, 0, False)

        ' Called last, so the new code it writes into RecordCodeBox triggers the TextChanged load
        ' only after every box is configured.
        Me.NewButton_Click(Nothing, Nothing)

        Me.xInicializado = True
    End Sub

    Private Sub SearchCodeButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchCodeButton.Click
        ' Opens the lookup dialog with FundCodeBox as its target box.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), Me.FundCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub SearchDescriptionButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchDescriptionButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645762), Me.RecordCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub RecordCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RecordCodeBox.TextChanged
        Dim dsEx As Dados.Recordset = Nothing

        ' While LockButton is checked the code can change without a reload; SaveButton_Click
        ' relies on this to swap in a new code while keeping the typed fields.
        If Not Me.LockButton.Checked Then
            Me.StatusFlag.Disabled = True
            ' The typed code goes through Val before being appended to the query, so "12a" queries
            ' 12 and blank text queries 0; a positive row count fills the fields from the
            ' recordset.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276822629) & CStr(Val(Me.RecordCodeBox.Text)), dsEx, String.Empty, True, String.Empty, False) > 0 Then
                Me.NameBox.Text = CStr(dsEx.Value(StringResources.GetCachedString(1276650351)))
                Me.NotesBox.Text = CStr(dsEx.Value(StringResources.GetCachedString(1276644303)))
                Me.FundCodeBox.Text = CStr(dsEx.Value(StringResources.GetCachedString(1276685264)))
                Me.DatePicker.Value = dsEx.ValueDate(StringResources.GetCachedString(1276822729))
                Me.StatusFlag.Signal(InfoFlag.Flags.Normal)
            Else
                ' With no row for this code, the fields are cleared, the date is reset to today
                ' and the flag shows Attention.
                Me.NameBox.Text = String.Empty
                Me.NotesBox.Text = String.Empty
                Me.FundCodeBox.Text = String.Empty
                Me.DatePicker.Value = Today
                Me.StatusFlag.Signal(InfoFlag.Flags.Attention)
            End If

            ' Attachment panel visibility is refreshed after either branch, since whether the code
            ' exists may have changed.
            DesabilitaAnexo()
            dsEx = Nothing
            Me.StatusFlag.Disabled = False
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276645762), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
            Dim gravou As Boolean

            If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276823421), StringResources.GetCachedString(1276819918)}, New System.Windows.Forms.TextBox() {Me.RecordCodeBox, Me.NameBox}, True) Then

                ' The checks run in order and stop at the first failure, with focus moved to the
                ' offending control: the code must be above zero, the date must be later than 1
                ' Jan 1753, and the fund code must match a row in the table
                ' FundCodeBox_TextChanged reads.
                If Val(Me.RecordCodeBox.Text) <= 0 Then
                    Geral.MsgBox(StringResources.GetCachedString(1276823372), MsgBoxStyle.Exclamation, String.Empty)
                    Forms.Foco(Me.RecordCodeBox, True, True)
                    Exit Sub
                ElseIf Me.DatePicker.Value <= #1/1/1753# Then
                    Geral.MsgBox(StringResources.GetCachedString(1276822717), MsgBoxStyle.Exclamation, String.Empty)
                    Forms.Foco(Me.DatePicker, True, True)
                    Exit Sub
                ElseIf Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Val(Me.FundCodeBox.Text)), True, StringResources.GetCachedString(1276682617)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1276822756), MsgBoxStyle.Exclamation, String.Empty)
                    Forms.Foco(Me.FundCodeBox, True, True)
                    Exit Sub
                End If

                ' The form stays disabled until the write and the panel refresh are done.
                Me.Enabled = False

                ' If the flag is gray and a row with this code already exists, the code counts as
                ' taken; with LockButton checked, NewButton_Click swaps in a fresh code without
                ' TextChanged wiping the entered name, notes, fund and date.
                If Me.StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276749872), StringResources.GetCachedString(1276823411) & CStr(Val(Me.RecordCodeBox.Text)), True, StringResources.GetCachedString(1276682617)) Then
                    Me.LockButton.Checked = True
                    Me.NewButton_Click(Me.NewButton, New System.EventArgs)
                    Me.LockButton.Checked = False
                End If

                ' Writes the five fields under the condition for the current code; both codes go
                ' through Val, so "007" is stored as 7.
                gravou = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276749872), _
                                              New String() {StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276822729), StringResources.GetCachedString(1276685264)}, _
                                              New String() {CStr(Val(Me.RecordCodeBox.Text)), Me.NameBox.Text, Me.NotesBox.Text, CStr(Me.DatePicker.Value), CStr(Val(Me.FundCodeBox.Text))}, _
                                              StringResources.GetCachedString(1276823411) & CStr(Val(Me.RecordCodeBox.Text)), _
                                              True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)

                DesabilitaAnexo()
                Me.Enabled = True
                ' A successful save gives Normal; a failed one gives Read_Only if the flag was
                ' gray and Attention otherwise.
                Me.StatusFlag.Signal(If(gravou, InfoFlag.Flags.Normal, If(Me.StatusFlag.IsGray, InfoFlag.Flags.Read_Only, InfoFlag.Flags.Attention)))
            End If
        End If
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276645762), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            ' A record that still has an attachment in this category cannot be deleted until the
            ' attachment is removed through the panel.
            If AppSession.Session.FieldValues.GetAttachmentStore().RecordExists(AttachmentStore.AttachmentCategory.FundosCertificados, CStr(Val(Me.RecordCodeBox.Text)), 0) Then
                Geral.MsgBox(StringResources.GetCachedString(1276823498), MsgBoxStyle.Exclamation, String.Empty)
                Exit Sub
            End If

            Me.Enabled = False
            Dim apagou As Boolean = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276749872), StringResources.GetCachedString(1276823411) & CStr(Val(Me.RecordCodeBox.Text)), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            If apagou Then
                DesabilitaAnexo()
            End If
            Me.Enabled = True
            ' After a delete the code has no row, so Attention matches what
            ' RecordCodeBox_TextChanged shows for a missing code; a failed delete restores the
            ' gray or normal state.
            Me.StatusFlag.Signal(If(apagou, InfoFlag.Flags.Attention, If(Me.StatusFlag.IsGray, InfoFlag.Flags.Read_Only, InfoFlag.Flags.Normal)))
        End If
    End Sub

    Private Sub FirstButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        MoveRecord(Dados.TiposMov.First)
    End Sub

    Private Sub PreviousButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        MoveRecord(Dados.TiposMov.Previous)
    End Sub

    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click
        MoveRecord(Dados.TiposMov.Next)
    End Sub

    Private Sub LastButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LastButton.Click
        MoveRecord(Dados.TiposMov.Last)
    End Sub

    Private Sub MoveRecord(ByVal TipoMov As Dados.TiposMov)
        ' The current code and RecordCodeBox are both handed over, so the move starts from the
        ' displayed record; any text written into that box goes through RecordCodeBox_TextChanged.
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276749872), StringResources.GetCachedString(1276823411) & CStr(Val(Me.RecordCodeBox.Text)), StringResources.GetCachedString(1276647699), Me.RecordCodeBox, TipoMov, String.Empty, False, String.Empty)
    End Sub

    Private Sub NewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewButton.Click
        ' Assigning the new code fires RecordCodeBox_TextChanged unless LockButton is checked.
        Me.RecordCodeBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276749872), StringResources.GetCachedString(1276647699), String.Empty, False, True, False, String.Empty, String.Empty)
        Forms.Foco(Me.RecordCodeBox, True, True)
        ' Signalled after the text assignment, so it overrides the Normal or Attention state that
        ' the load just set.
        Me.StatusFlag.Signal(InfoFlag.Flags.Read_Only)
    End Sub

    Public Sub SelectCodeFromList(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles AttachmentLink.LinkClicked
        ' Continues only when RecordEditorForm5 was shown or activated; a zero fund code (blank or
        ' non-numeric) starts a new record there, otherwise the code goes into its search box, and
        ' in both cases the sort mode is reset to the first entry.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.None, System.Windows.Forms.DialogResult.None) Then
            If Val(Me.FundCodeBox.Text) = 0 Then
                My.Forms.RecordEditorForm5.NewRecord(Nothing, Nothing)
            Else
                My.Forms.RecordEditorForm5.SearchBox.Text = Me.FundCodeBox.Text
            End If
            My.Forms.RecordEditorForm5.SortModeCombo.SelectedIndex = 0
        End If
    End Sub

    Private Sub DesabilitaAnexo()
        ' When locked, the panel is hidden outright; otherwise it shows only if a row exists for
        ' the current code, so a fresh unsaved code has no attachment controls.
        If Me.LockButton.Checked = True Then
            Me.AttachmentPanel.Visible = False
        Else
            Me.AttachmentPanel.Visible = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276749872), StringResources.GetCachedString(1276823411) & CStr(Val(Me.RecordCodeBox.Text)), True, StringResources.GetCachedString(1276647699))
            ' TemAnexo tracks whether slot 0 of this code's attachments holds a stored file.
            Me.AttachmentPanel.TemAnexo = AppSession.Session.FieldValues.GetAttachmentStore().RecordExists(AttachmentStore.AttachmentCategory.FundosCertificados, CStr(Val(Me.RecordCodeBox.Text)), 0)
        End If
    End Sub

    Private Sub ShowAttachment() Handles AttachmentPanel.ExibirAnexo
        ' Extracts the attachment to a temporary file and hands the returned path to ExecutarCMD.
        Geral.ExecutarCMD(AppSession.Session.FieldValues.GetAttachmentStore().ExtractFileToTemp(AttachmentStore.AttachmentCategory.FundosCertificados, CStr(Val(Me.RecordCodeBox.Text)), 0, True, String.Empty), String.Empty, False, True)
    End Sub

    Private Sub RemoveAttachment() Handles AttachmentPanel.RemoverAnexo
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276645762), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
            ' Removal needs the same edit permission as saving, and the panel is refreshed so
            ' TemAnexo reflects the deletion.
            AppSession.Session.FieldValues.GetAttachmentStore().DeleteRecord(AttachmentStore.AttachmentCategory.FundosCertificados, CStr(Val(Me.RecordCodeBox.Text)), 0, String.Empty)
            DesabilitaAnexo()
        End If
    End Sub

    Private Sub SelectAttachment() Handles AttachmentPanel.SelecionarAnexo
        ' Because of AndAlso, the import runs only after access is granted, and the panel is
        ' refreshed only when the import returns non-blank text.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276645762), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) AndAlso Trim(AppSession.Session.FieldValues.GetAttachmentStore().ImportImage(CStr(Val(Me.RecordCodeBox.Text)), AttachmentStore.AttachmentCategory.FundosCertificados, 0, StringResources.GetCachedString(1276822618))) <> String.Empty Then
            DesabilitaAnexo()
        End If
    End Sub

    Private Sub LockButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LockButton.CheckedChanged
        ' Also runs when SaveButton_Click checks and then unchecks the lock, which leaves the
        ' panel recomputed for the final code.
        DesabilitaAnexo()
    End Sub

    Private Sub FundCodeBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FundCodeBox.TextChanged
        ' Runs on every change, including when a record load sets FundCodeBox, so DescriptionBox
        ' follows the current fund code; non-numeric text looks up code 0.
        Me.DescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Val(Me.FundCodeBox.Text)), False)
    End Sub

    Private Sub PrintButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintButton.Click
        ' The printer mode is set only for the length of the preview call, which reuses its checks
        ' and options dialog, and is then set back to Nenhuma.
        AppSession.OutputMode = TiposSaida.Impressora
        PrintPreviewButton_Click(Me.PrintPreviewButton, New System.EventArgs)
        AppSession.OutputMode = TiposSaida.Nenhuma
    End Sub

    Private Sub PrintPreviewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintPreviewButton.Click
        Dim xOpc As Integer
        Dim relatorio As ReportBuilder2

        ' Only a stored record can be printed; an unsaved code gets a warning instead.
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276749872), StringResources.GetCachedString(1276823411) & CStr(Val(Me.RecordCodeBox.Text)), True, StringResources.GetCachedString(1276682617)) Then

            xOpc = ReportHelper.ShowPrintOptions(New String() {StringResources.GetCachedString(1276823010)}, Nothing, Me.Name, 0, 0, String.Empty, False)

            ' A result of -1 does nothing; of the other choices only 1 builds a PDF report, with
            ' the code passed as an integer, so text "15" becomes 15.
            If xOpc <> -1 Then
                relatorio = New ReportBuilder2
                If xOpc = 1 Then
                    relatorio.CreatePdfReport(CInt(Val(Me.RecordCodeBox.Text)))
                End If
                relatorio = Nothing

                ' Brings this form back to the front and gives it focus once the options dialog
                ' and the report are done.
                Me.BringToFront()
                Forms.Foco(Me, True, True)
            End If
        Else
            Geral.MsgBox(StringResources.GetCachedString(1276822962), MsgBoxStyle.Exclamation, String.Empty)
        End If
    End Sub
#End Region

End Class
