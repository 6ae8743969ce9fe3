' Edits contract template records keyed by a positive integer code, each with at most one attached
' file stored under that code with sequence 0. Most flows end by changing CodeTextBox, whose
' TextChanged runs LoadRecord to fill the description and notes and colour the status flag. Gray
' marks a freshly generated, unsaved code, green a found or saved record, and red a missing or
' deleted one. LockCheckBox suppresses LoadRecord and hides the attachment controls, which Save
' uses to swap in a new code without losing typed text. Save, Delete and attachment removal each
' check access first and then refresh the attachment state.
Partial Class ContractForm2
  Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
    Call AppHost.AppSession.MainWindow().Notify(Me.Text, Me.Name, False)
    Call Me.Initialize(False)
  End Sub
  Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    Call AppHost.AppSession.MainWindow().Notify(Me.Text, Me.Name, False)
    Call MyBase.Dispose()
  End Sub
  Public Sub Initialize(Optional ByVal force As Boolean = False)
    ' A Static local keeps its value between calls on this form instance, so setup runs once
    ' unless force is True.
    Static initialized As Boolean
    If force OrElse Not initialized Then
      Call Me.StatusFlag.Start(New Control() {Me.CodeTextBox})
      Me.Attachments.Text = StringResources.GetCachedString(1276535553)
      Me.Attachments.TextoSelecionarAnexo = StringResources.GetCachedString(1276535661)
      Me.Attachments.TextoExibirAnexo = StringResources.GetCachedString(1276822549)
      Me.Attachments.TextoRemoverAnexo = StringResources.GetCachedString(1276682316)
      Me.Attachments.TemAnexo = False
      Call Me.CodeTextBox.Configura(NORRARA.Visual.TiposDados.Inteiro, Me.QuickSearchButton, Nothing, 0, False)
      ' Starting with NewButton_Click gives the form a fresh code and a gray flag; setting the
      ' code also fires LoadRecord.
      Call Me.NewButton_Click(Nothing, Nothing)
      initialized = True
    End If
  End Sub
  Private Sub LockCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LockCheckBox.CheckedChanged
    Call Me.UpdateAttachmentState()
  End Sub
  ''' <summary>
  ''' Runs on every change to the code text. Val turns the text into a number, so "12abc" queries 12
  ''' and an empty box queries 0. While LockCheckBox is checked nothing is reloaded, and typed
  ''' description and notes survive a code change.
  ''' </summary>
  Private Sub LoadRecord() Handles CodeTextBox.TextChanged
    Dim rs As NORRARA.Dados.Recordset = Nothing
    If Not Me.LockCheckBox.Checked Then
      Me.StatusFlag.Disabled = True
      ' A result above zero means a row matched the code, and its fields are copied into the form.
      If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276535642) & Val(Me.CodeTextBox.Text), rs, String.Empty, True, String.Empty, False) > 0 Then   '  Modelo de Contrato filtrado pelo numero.
        Me.DescriptionTextBox.Text = rs.Value(StringResources.GetCachedString(1276650351))
        Me.NotesTextBox.Text = rs.Value(StringResources.GetCachedString(1276644303))
        Call Me.StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Green)
      Else
        Me.DescriptionTextBox.Text = String.Empty
        Me.NotesTextBox.Text = String.Empty
        Call Me.StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Red)
      End If
      ' Attachment controls are recomputed after each load because visibility depends on whether
      ' the current code exists.
      Call Me.UpdateAttachmentState()
      Me.StatusFlag.Disabled = False
    End If
  End Sub
  Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteButton.Click
    If AccessControl.CheckAccess(StringResources.GetCachedString(1276643712), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
      ' Deletion is refused while the code still has a stored attachment, so the attachment must
      ' be removed first.
      If AppSession.Session.FieldValues.GetAttachmentStore().RecordExists(AttachmentStore.AttachmentCategory.ModelosContratos, CStr(Val(Me.CodeTextBox.Text)), 0) Then
        Call NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276535680), MsgBoxStyle.Exclamation, String.Empty)
        Exit Sub
      End If
      Me.Enabled = False
      Dim deleted As Boolean = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276755593),
                                       StringResources.GetCachedString(1276644309) & Val(Me.CodeTextBox.Text),
                                       True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
      If deleted Then
        Call Me.UpdateAttachmentState()
      End If
      Me.Enabled = True
      ' After a delete attempt the flag turns red on success; on failure it stays gray for an
      ' unsaved code, otherwise green because the record is still there.
      Call Me.StatusFlag.Signal(If(deleted, NORRARA.Visual.InfoFlag.Flags.Red, If(Me.StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Gray, NORRARA.Visual.InfoFlag.Flags.Green)))
    End If
  End Sub
  Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click
    If AccessControl.CheckAccess(StringResources.GetCachedString(1276643712), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
      Dim saved As Boolean
      If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276819918)},
                                                 New System.Windows.Forms.TextBox() {Me.CodeTextBox, Me.DescriptionTextBox}, True) Then
        ' Val rejects zero, negatives and non-numeric text alike; for example "abc" gives 0 and
        ' shows the warning.
        If Val(Me.CodeTextBox.Text) <= 0 Then
          Call NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276819932), MsgBoxStyle.Exclamation, String.Empty)
          Call NORRARA.Visual.Forms.Foco(Me.CodeTextBox, True, True)
          Exit Sub
        End If
        Me.Enabled = False
        ' A gray flag means the code was generated for a new record. If another row already holds
        ' that code, locking stops NewButton_Click's code change from reloading and wiping the
        ' typed description and notes. Unlocking afterwards refreshes the attachment state through
        ' CheckedChanged.
        If Me.StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276755593),
                                         StringResources.GetCachedString(1276644309) & Val(Me.CodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
          Me.LockCheckBox.Checked = True
          Call Me.NewButton_Click(Me.NewButton, New System.EventArgs)
          Me.LockCheckBox.Checked = False
        End If
        ' Writes code, description and notes, with the numeric code as the row filter, so the
        ' record is always stored under the number Val reads from the box.
        saved = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276755593),
                                       New String() {StringResources.GetCachedString(1276644844),
                                        StringResources.GetCachedString(1276650351),
                                        StringResources.GetCachedString(1276644303)},
                                       New Object() {Val(Me.CodeTextBox.Text), Me.DescriptionTextBox.Text, Me.NotesTextBox.Text},
                                       StringResources.GetCachedString(1276644309) & Val(Me.CodeTextBox.Text), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
        Call Me.UpdateAttachmentState()
        Me.Enabled = True
        ' A failed save keeps gray for a new code and shows red for an existing one; success shows
        ' green.
        Call Me.StatusFlag.Signal(If(saved, NORRARA.Visual.InfoFlag.Flags.Green, If(Me.StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Gray, NORRARA.Visual.InfoFlag.Flags.Red)))
      End If
    End If
  End Sub
  Private Sub FirstButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstButton.Click
    Call Me.MoveRecord(NORRARA.Dados.TiposMov.mvPrimeiro)
  End Sub
  Private Sub PreviousButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PreviousButton.Click
    Call Me.MoveRecord(NORRARA.Dados.TiposMov.mvAnterior)
  End Sub
  Private Sub NextButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click
    Call Me.MoveRecord(NORRARA.Dados.TiposMov.mvProximo)
  End Sub
  Private Sub LastButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LastButton.Click
    Call Me.MoveRecord(NORRARA.Dados.TiposMov.mvUltimo)
  End Sub
  ''' <summary>
  ''' Each navigation button passes its movement here. The current code is the starting point, and
  ''' CodeTextBox is handed to the call, so any change it makes to the text reloads the form through
  ''' LoadRecord.
  ''' </summary>
  Private Sub MoveRecord(ByVal movement As NORRARA.Dados.TiposMov)
    Call AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276755593),
                            StringResources.GetCachedString(1276644309) & Val(Me.CodeTextBox.Text),
                            StringResources.GetCachedString(1276644844), Me.CodeTextBox, movement, String.Empty, False, String.Empty)
  End Sub
  Private Sub NewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton.Click
    ' Setting the new code fires LoadRecord, which may signal red; the gray signal that follows
    ' overrides it to mark the record as unsaved.
    Me.CodeTextBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276755593),
                                        StringResources.GetCachedString(1276644844),
                                        String.Empty, False, True, False, String.Empty, String.Empty)
    Call NORRARA.Visual.Forms.Foco(Me.CodeTextBox, True, True)
    Call Me.StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Gray)
  End Sub
  Private Sub QuickSearchButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles QuickSearchButton.Click
    ' The lookup dialog is given CodeTextBox; a code written there loads through TextChanged.
    Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643712), Me.CodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
  End Sub
  ''' <summary>
  ''' The form is disabled and the wait cursor shown while the attachment is extracted to a
  ''' temporary file. An empty path means nothing was extracted, so no message is shown and no file
  ''' is opened. Both are restored before the state refresh.
  ''' </summary>
  Private Sub ShowAttachment() Handles Attachments.ExibirAnexo
    Me.Enabled = False
    Dim path As String
    Call NORRARA.Visual.Forms.Cursor(System.Windows.Forms.Cursors.WaitCursor, Nothing)
    path = AppSession.Session.FieldValues.GetAttachmentStore().ExtractFileToTemp(AttachmentStore.AttachmentCategory.ModelosContratos, CStr(Val(Me.CodeTextBox.Text)), 0, True, String.Empty)
    If path <> String.Empty Then
      Call NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276534923), MsgBoxStyle.Information, String.Empty)
      Call NORRARA.Geral.ExecutarCMD(path, String.Empty, False, True)
    End If
    Me.Enabled = True
    Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
    Call Me.UpdateAttachmentState()
  End Sub
  Private Sub RemoveAttachment() Handles Attachments.RemoverAnexo
    ' Removal uses the same Edit access check as saving.
    If AccessControl.CheckAccess(StringResources.GetCachedString(1276643712), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
      Call AppSession.Session.FieldValues.GetAttachmentStore().DeleteRecord(AttachmentStore.AttachmentCategory.ModelosContratos, CStr(Val(Me.CodeTextBox.Text)), 0, String.Empty)
      Call Me.UpdateAttachmentState()
    End If
  End Sub
  Private Sub UpdateAttachmentState()
    ' While locked, the attachment controls stay hidden, so they cannot act on a code whose fields
    ' are not loaded.
    If Me.LockCheckBox.Checked Then
      Me.Attachments.Visible = False
      Me.AttachmentInfoLabel.Visible = False
      Exit Sub
    End If
    ' Attachments are offered only when a row with the current code exists in the table, so an
    ' unsaved gray code cannot receive a file.
    Dim exists As Boolean = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276755593),
                                     StringResources.GetCachedString(1276644309) & Val(Me.CodeTextBox.Text), True, StringResources.GetCachedString(1276644844))
    Me.Attachments.Visible = exists
    Me.AttachmentInfoLabel.Visible = exists
    ' TemAnexo reflects whether the store holds an attachment for this code at sequence 0, the
    ' same key used for show, remove and save.
    Me.Attachments.TemAnexo = AppSession.Session.FieldValues.GetAttachmentStore().RecordExists(AttachmentStore.AttachmentCategory.ModelosContratos, CStr(Val(Me.CodeTextBox.Text)), 0)
  End Sub
  Private Sub SelectAttachment() Handles Attachments.SelecionarAnexo
    Dim record As AttachmentStore.AttachmentRecord = Nothing
    Dim fileName As String = String.Empty
    ' A cancelled dialog, a blank name or a file that no longer exists leaves the store untouched.
    If NORRARA.Arquivos.DialogoAbrirArquivo(fileName, StringResources.GetCachedString(1276535200), String.Empty, StringResources.GetCachedString(1276535268)) AndAlso
       Trim(fileName) <> String.Empty AndAlso NORRARA.Arquivos.ArquivoExiste(fileName, False) Then
      record.FilePath = fileName
      record.Code = CStr(Val(Me.CodeTextBox.Text))
      ' The whole file is read into the record's content, together with its name, extension and
      ' today's date.
      record.Content = NORRARA.Arquivos.LerArquivoBinario(fileName, True, String.Empty, False)
      record.Date = Today
      record.Extension = NORRARA.Arquivos.RetornaExtensaoArquivo(fileName, String.Empty)
      record.FileName = NORRARA.Arquivos.RetornaNomeArquivo(fileName, False)
      record.Category = AttachmentStore.AttachmentCategory.ModelosContratos
      record.Sequencial = 0
      ' Saving under sequence 0 replaces or creates the single attachment for this code; the state
      ' refresh then updates TemAnexo.
      Call AppSession.Session.FieldValues.GetAttachmentStore().SaveRecord(AttachmentStore.AttachmentCategory.ModelosContratos, CStr(Val(Me.CodeTextBox.Text)), 0, record, String.Empty)
      Call Me.UpdateAttachmentState()
    End If
  End Sub
  Private Sub CopyButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CopyButton.Click
    ' A new ReportExporter2 is created for each click and shows its popup next to CopyButton.
    Call New ReportExporter2().ShowPopupAndCopy(Me.CopyButton)
  End Sub
End Class
