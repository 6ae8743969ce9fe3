' Edits one task-plan item record in a Windows form: loading it, resetting to defaults, validating
' and saving it, deleting it, moving between records, printing it and managing its attachment.
' CodeBox drives the form, because each change of its text runs CodeBox_TextChanged, which either
' fills every field from the stored row or clears them, unless LockButton is checked. historyText
' holds the record's stored history; BuildHistory may append a "Criado em" or "Atualizado em" line
' to it, and SaveRecordButton_Click writes the result back. TaskTypeCombo_SelectedIndexChanged
' shows, hides and stacks the optional rows for the chosen type. RefreshAttachments keeps the
' attachments panel in step after loads, saves, deletes and lock changes.
Imports NORRARA
Imports NORRARA.Arquivos
Imports NORRARA.Dados
Imports NORRARA.DataHora
Imports NORRARA.Formatacao
Imports NORRARA.Visual
Imports Microsoft.VisualBasic.CompilerServices

Public NotInheritable Class TaskForm
    ''' <summary>
    ''' True only while SaveButton_Click runs SaveRecordButton_Click. The save passes Not
    ''' suppressPrompt to TBGravaRegistro, so that nested save sends False where a direct click
    ''' sends True.
    ''' </summary>
    Private suppressPrompt As Boolean
    ''' <summary>
    ''' Trimmed history of the loaded record. It is emptied when the code has no stored row and
    ''' replaced only after a successful save. CancelButton is shown and enabled only while this is
    ''' not empty.
    ''' </summary>
    Private historyText As String

    ''' <summary>
    ''' Sets the icon and registers the window with MainForm before Initialize(False), which does
    ''' the full setup only the first time it runs.
    ''' </summary>
    Private Sub TaskForm_Load(ByVal psender As System.Object, ByVal pe As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        My.Forms.MainForm.UpdateWindowList(Text, Name, False)

        Initialize(False)
    End Sub

    ''' <summary>
    ''' Updates MainForm's window list with the same arguments used on load, then disposes the
    ''' closed form.
    ''' </summary>
    Private Sub TaskForm_FormClosed(ByVal psender As Object, ByVal pe As FormClosedEventArgs) Handles MyBase.FormClosed
        My.Forms.MainForm.UpdateWindowList(Text, Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the combos, configures the code boxes and starts a new record. It runs on the first
    ''' call, or on any call that passes True; other calls return without changing anything.
    ''' </summary>
    Public Sub Initialize(Optional ByVal pinicializar_comboboxes As Boolean = False)
        ' A Static local keeps its value between calls, which is what makes later
        ' Initialize(False) calls do nothing.
        Static alreadyInitialized As Boolean

        If pinicializar_comboboxes = True OrElse alreadyInitialized = False Then
            StatusFlag.Start(New Control() {CodeBox})

            PrintButton.PermiteImprimir(True)
            PrintPreviewButton.PermiteImprimir(True)

            AttachmentsPanel.Text = "Anexos"
            AttachmentsPanel.TextoSelecionarAnexo = "Anexar"
            AttachmentsPanel.TextoExibirAnexo = "Exibir"
            AttachmentsPanel.TextoRemoverAnexo = "Remover"
            AttachmentsPanel.TemAnexo = False

            ' The combo is disabled while its items are rebuilt, so KindCombo_SelectedIndexChanged
            ' returns at once during the rebuild. It is enabled again before SelectedIndex = 0, so
            ' the handler does apply the index-0 state and shows the urgent box.
            KindCombo.Enabled = False
            KindCombo.Items.Clear()
            KindCombo.Items.Add("Manual")
            KindCombo.Items.Add("Automático")
            KindCombo.Items.Add("Ambos")
            KindCombo.Enabled = True
            KindCombo.SelectedIndex = 0

            ' Each item starts with its type number, and Val(TaskTypeCombo.Text) reads that number
            ' back (for example "10 - Financeira" gives 10). That number is what gets saved, what
            ' drives the layout, and what CodeBox_TextChanged searches for when it reloads a
            ' record.
            TaskTypeCombo.Enabled = False
            TaskTypeCombo.Items.Clear()
            TaskTypeCombo.Items.Add("1 - Cadastro")
            TaskTypeCombo.Items.Add("2 - Documentação")
            TaskTypeCombo.Items.Add("3 - Suporte")
            TaskTypeCombo.Items.Add("4 - Telefone")
            TaskTypeCombo.Items.Add("5 - E-mail")
            TaskTypeCombo.Items.Add("6 - Treinamento")
            TaskTypeCombo.Items.Add("7 - Visita")
            TaskTypeCombo.Items.Add("8 - Fiscal")
            TaskTypeCombo.Items.Add("9 - Contábil")
            TaskTypeCombo.Items.Add("10 - Financeira")
            TaskTypeCombo.Items.Add("11 - Diversos 1")
            TaskTypeCombo.Items.Add("12 - Diversos 2")
            TaskTypeCombo.Items.Add("13 - Diversos 3")
            TaskTypeCombo.Items.Add("14 - Diversos 4")
            TaskTypeCombo.Items.Add("15 - Diversos 5")
            TaskTypeCombo.Items.Add("16 - Diversos 6")
            TaskTypeCombo.Enabled = True
            TaskTypeCombo.SelectedIndex = 0

            ' Each code box is tied to its lookup button. The owner and secondary boxes are also
            ' tied to the link labels whose handlers open the related forms.
            CodeBox.Configura(TiposDados.Inteiro, CodeLookupButton, Nothing, 0, False)
            OwnerCodeBox.Configura(TiposDados.Inteiro, OwnerLookupButton, LookupLinkLabel, 0, False)
            SecondaryCodeBox.Configura(TiposDados.Inteiro, SecondaryLookupButton, ViewLinkLabel, 0, False)

            ' Puts a freshly generated code into CodeBox. With LockButton unchecked, that change
            ' runs CodeBox_TextChanged, which resets every field to its defaults.
            NewRecord(Nothing, Nothing)

            alreadyInitialized = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the lookup with SecondaryCodeBox as its target. Any code placed there runs
    ''' SecondaryCodeBox_TextChanged, which refreshes the name shown beside it.
    ''' </summary>
    Private Sub SecondaryLookupButton_Click(ByVal psender As System.Object, ByVal pe As System.EventArgs) Handles SecondaryLookupButton.Click
        FormStateHelpers.ShowLookupDialog("frmCAD_PlanoTarefas.tbObjetivo", SecondaryCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Opens or activates RecordEditorForm5 with a new-record presentation. Only when
    ''' ShowOrActivateForm returns True is the numeric value of SecondaryCodeBox copied into that
    ''' form's CodeBox; empty text arrives there as "0".
    ''' </summary>
    Public Sub ViewLinkLabel_LinkClicked(ByVal psender As Object, ByVal pe As LinkLabelLinkClickedEventArgs) Handles ViewLinkLabel.LinkClicked
        Const lcodigo_captado As Boolean = False
        Const lapresentar_pesquisa As Boolean = False
        Const lapresentar_novo_cadastro As Boolean = True
        Const lapresentar_novo_cadastro_aba_atual As Boolean = True
        Const lnome_campo_codigo_captado As String = "frmCAD_PlanoTarefas.tbObjetivo"
        Const lcodigo_digitado As Integer = 0
        Dim lretorno As DialogResult

        With My.Forms
            ' Val turns text such as "42abc" into 42, so the other form always receives a plain
            ' number.
            If FormStateHelpers.ShowOrActivateForm(.RecordEditorForm5, lcodigo_captado, lapresentar_pesquisa, lapresentar_novo_cadastro, lapresentar_novo_cadastro_aba_atual, lnome_campo_codigo_captado, lcodigo_digitado, lretorno) = True Then My.Forms.RecordEditorForm5.CodeBox.Text = Val(SecondaryCodeBox.Text)
        End With
    End Sub

    ''' <summary>
    ''' Runs on every keystroke and whenever CodeBox_TextChanged loads an owner code. It reads one
    ''' column for the owner code into OwnerNameBox. Val makes empty or non-numeric text query code
    ''' 0.
    ''' </summary>
    Private Sub OwnerCodeBox_TextChanged(ByVal psender As System.Object, ByVal pe As System.EventArgs) Handles OwnerCodeBox.TextChanged
        OwnerNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(OwnerCodeBox.Text), False)
    End Sub

    ''' <summary>
    ''' Same pattern as OwnerCodeBox_TextChanged, but it reads from the table used to validate the
    ''' secondary code in SaveRecordButton_Click.
    ''' </summary>
    Private Sub SecondaryCodeBox_TextChanged(ByVal psender As Object, ByVal pe As EventArgs) Handles SecondaryCodeBox.TextChanged
        SecondaryNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(SecondaryCodeBox.Text), False)
    End Sub

    ''' <summary>
    ''' Returns historyText, plus one new line when the owner code stored on the current record
    ''' differs from OwnerCodeBox. For example, stored 5 against a box value of 7 appends a line,
    ''' while 7 against 7 returns historyText unchanged. Where the read gives empty text, Val makes
    ''' it 0, so a nonzero owner then gets a line.
    ''' </summary>
    Private Function BuildHistory() As String
        BuildHistory = historyText
        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276682548), StringResources.GetCachedString(1276686893), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), False)) <> Val(OwnerCodeBox.Text) Then
            Dim lregistro_percentual_existe As String = String.Empty
            ' Builds the "by" part of the line. If the logged-in user's code has a row in the
            ' owner table, it uses that row's name with the code in parentheses. Otherwise it uses
            ' the logger's name field with the user name in parentheses, or the user name alone
            ' when that field is blank.
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(AppSession.Session.Logger.GetField(StringResources.GetCachedString(1276682548))), True, StringResources.GetCachedString(1276682617)) = True Then
                lregistro_percentual_existe = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(AppSession.Session.Logger.GetField(StringResources.GetCachedString(1276682548))), False)
                lregistro_percentual_existe &= " (Código do Registro de Percentual de Conclusão: " & Val(AppSession.Session.Logger.GetField(StringResources.GetCachedString(1276682548))) & ")"
            Else
                lregistro_percentual_existe = Trim(AppSession.Session.Logger.GetField(StringResources.GetCachedString(1276645214)))
                If lregistro_percentual_existe <> String.Empty Then
                    lregistro_percentual_existe &= " (Código do Registro de Percentual de Conclusão: " & AppSession.Session.Logger.GetUserName() & ")"
                Else
                    lregistro_percentual_existe &= AppSession.Session.Logger.GetUserName()
                End If
            End If
            ' The date and the time are joined with no separator added by this code.
            lregistro_percentual_existe = Trim(lregistro_percentual_existe)
            Dim ldata_hora As String = Formata_Data(Now, FormatoDatas.Completa) & Formata_Hora(Geral.CurrentTime().ToString(), False)
            ' "Criado em" is used only when the history so far is blank. Each entry ends with
            ' CRLF, so successive saves stack one line per entry.
            If Trim(BuildHistory) = String.Empty Then
                lregistro_percentual_existe = "Criado em " & ldata_hora & " por " & lregistro_percentual_existe & "." & vbCrLf
            Else
                lregistro_percentual_existe = "Atualizado em " & ldata_hora & " por " & lregistro_percentual_existe & "." & vbCrLf
            End If
            BuildHistory &= lregistro_percentual_existe
        End If
    End Function

    ''' <summary>
    ''' The checks run in this order: role and ownership, then attachments, then access control,
    ''' then the delete itself. Each check that fails exits before any row is removed.
    ''' </summary>
    Public Sub DeleteRecord(ByVal psender As System.Object, ByVal pe As System.EventArgs) Handles DeleteButton.Click
        ' The listed roles have an empty case and skip the ownership test. Any other role is
        ' blocked only when the owner code is nonzero and differs from the logged-in user's code
        ' field; an owner of 0 lets any role through.
        Select Case AppSession.Session.Logger.GetRole()
            Case UserRole.Mestre, _
                 UserRole.Revenda, _
                 UserRole.Suporte, _
                 UserRole.Coordenador, _
                 UserRole.Dba
            Case Else
                If Val(OwnerCodeBox.Text) <> 0 AndAlso Val(OwnerCodeBox.Text) <> Val(AppSession.Session.Logger.GetField(StringResources.GetCachedString(1276682548))) Then
                    Geral.MsgBox(StringResources.GetCachedString(1276941002), MsgBoxStyle.Exclamation, String.Empty)
                    Exit Sub
                End If
        End Select

        ' Attachments are checked at sequence 0 for this code, the same slot the attachment
        ' handlers below use.
        If AppSession.Session.FieldValues.GetAttachmentStore().RecordExists(AttachmentStore.AttachmentCategory.AnexosPlanoTarefas, CStr(Val(CodeBox.Text)), 0) = True Then
            Geral.MsgBox("O sistema não permitirá excluir o lançamento enquanto existirem anexos vinculados ao mesmo." & vbCrLf & "Para excluir o plano de trabalho, será necessário remover TODOS os arquivos de anexo.", MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643470), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) = True Then
            ' The form stays disabled for the whole delete, so the user cannot trigger a second
            ' action meanwhile.
            Enabled = False

            Dim lerros As String = String.Empty
            Dim lapagou As Boolean = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276686893), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, lerros)
            If lapagou = True Then
                ' After a delete, the existence check in RefreshAttachments decides whether the
                ' panel stays visible for the removed code. The history and owner-change buttons
                ' are hidden as well.
                RefreshAttachments()

                CancelButton.Visible = False
                SaveButton.Visible = False
            End If

            Enabled = True
            ' A successful delete signals AguardandoConfirmacao. A failed one signals Novo or
            ' Gravado, depending on whether the flag was gray.
            StatusFlag.Signal(If(lapagou = True, InfoFlag.Flags.AguardandoConfirmacao, If(StatusFlag.IsGray = True, InfoFlag.Flags.Novo, InfoFlag.Flags.Gravado)))
        End If
    End Sub

    ''' <summary>
    ''' Validates the form and writes the record. The order is: edit access, the same role and
    ''' ownership rule as DeleteRecord, required fields, code checks, and then the write. Each
    ''' failed check shows a message, focuses the relevant box where there is one, and exits without
    ''' writing.
    ''' </summary>
    Private Sub SaveRecordButton_Click(ByVal psender As System.Object, ByVal pe As System.EventArgs) Handles SaveRecordButton.Click
        Dim lgravou As Boolean = False

        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643470), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) = True Then
            Select Case AppSession.Session.Logger.GetRole()
                Case UserRole.Mestre, _
                     UserRole.Revenda, _
                     UserRole.Suporte, _
                     UserRole.Coordenador, _
                     UserRole.Dba
                Case Else
                    If Val(OwnerCodeBox.Text) <> 0 AndAlso Val(OwnerCodeBox.Text) <> Val(AppSession.Session.Logger.GetField(StringResources.GetCachedString(1276682548))) Then
                        Geral.MsgBox(StringResources.GetCachedString(1276941002), MsgBoxStyle.Exclamation, String.Empty)
                        Exit Sub
                    End If
            End Select

            ' The two column names and the two boxes are passed as parallel arrays of two entries
            ' each.
            Dim lcampos_obrigatorios() As String = {"pti_meta_complemento", "pti_assunto"}
            If FormStateHelpers.ValidateRequiredFields(lcampos_obrigatorios, New System.Windows.Forms.TextBox() {CodeBox, TitleBox}, True) = True Then
                ' Empty or non-numeric text gives 0 through Val, so it is rejected here.
                If Val(CodeBox.Text) <= 0 Then
                    Geral.MsgBox("Plano de trabalho inválido.", MsgBoxStyle.Exclamation, String.Empty)
                    Forms.Foco(CodeBox, True, True)
                    Exit Sub
                ElseIf AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(OwnerCodeBox.Text), True, StringResources.GetCachedString(1276682617)) = False Then
                    Geral.MsgBox("Não existe o plano de trabalho informado.", MsgBoxStyle.Exclamation, String.Empty)
                    Forms.Foco(OwnerCodeBox, True, True)
                    Exit Sub
                ElseIf AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276644517), StringResources.GetCachedString(1276682519) & Val(OwnerCodeBox.Text), True, StringResources.GetCachedString(1276682617)) = False Then
                    Geral.MsgBox("Não existe a fase informada.", MsgBoxStyle.Exclamation, String.Empty)
                    Forms.Foco(OwnerCodeBox, True, True)
                    Exit Sub
                ElseIf SecondaryCodeBox.Enabled = True AndAlso AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(SecondaryCodeBox.Text), True, StringResources.GetCachedString(1276682617)) = False Then
                    Geral.MsgBox("Cliente não informado ou inválido.", MsgBoxStyle.Exclamation, String.Empty)
                    Forms.Foco(SecondaryCodeBox, True, True)
                    Exit Sub
                Else
                    Enabled = False

                    ' And evaluates both operands, so the existence query runs even when the flag
                    ' is not gray. LockButton is checked around NewRecord so that putting a fresh
                    ' code into CodeBox does not run the loader and wipe the entered fields. Each
                    ' toggle of LockButton also runs RefreshAttachments.
                    If StatusFlag.IsGray = True And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276686893), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), True, StringResources.GetCachedString(1276682617)) = True Then
                        'registro está sendo adicionado, então deve apresentar o código gerado automaticamente...
                        LockButton.Checked = True
                        NewRecord(NewRecordButton, New EventArgs)
                        LockButton.Checked = False
                    End If

                    ' This must run before TBGravaRegistro, because BuildHistory compares the
                    ' owner code still stored on the record with the one in the box.
                    Dim lregistro_percentual_existe As String = BuildHistory()

                    ' campos and valores are parallel arrays of 19 entries each, and position i of
                    ' valores is written to column i of campos. A new field needs the same index
                    ' in both arrays and a matching read in CodeBox_TextChanged.
                    Dim campos() As String = {StringResources.GetCachedString(1276824641), StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276682548), StringResources.GetCachedString(1276824611), StringResources.GetCachedString(1276888097),
                                              StringResources.GetCachedString(1276685413), StringResources.GetCachedString(1276888171), StringResources.GetCachedString(1276888486), StringResources.GetCachedString(1276644508), StringResources.GetCachedString(1276824784),
                                              StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276940437), StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276684804), StringResources.GetCachedString(1276888499),
                                              StringResources.GetCachedString(1276888469), StringResources.GetCachedString(1276888514), StringResources.GetCachedString(1276888325), StringResources.GetCachedString(1276888355)}
                    ' The task type is saved as its leading number and the kind as its list index.
                    ' Times are saved as decimals through ConvHoraDecimal, and CodeBox_TextChanged
                    ' converts them back with ConvDecimalHora.
                    Dim valores() As String = {lregistro_percentual_existe,
                                               CStr(Val(CodeBox.Text)), CStr(Val(OwnerCodeBox.Text)),
                                               CStr(EndDatePicker.Value), CStr(StartDatePicker.Value),
                                               CStr(Numeros.ValEx(ConvHoraDecimal(StartTimePicker.GetTime(), False, True, String.Empty))),
                                               CStr(Numeros.ValEx(ConvHoraDecimal(EndTimePicker.GetTime(), False, True, String.Empty))),
                                               TitleBox.Text, CStr(Val(TaskTypeCombo.Text)), CStr(KindCombo.SelectedIndex),
                                               NotesBox.Text, CStr(UrgentCheck.Checked), CStr(Val(SecondaryCodeBox.Text)), DescriptionBox.Text,
                                               CStr(NewRecordCheck.Checked), CStr(ViewRecordCheck.Checked), CStr(DeferredCheck.Checked), CStr(DeleteRecordCheck.Checked), CStr(EmailCheck.Checked)}

                    Dim lerros As String = String.Empty
                    ' The row is keyed by the code expression, and Not suppressPrompt carries the
                    ' prompt choice made by the caller.
                    lgravou = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276686893), campos, valores, StringResources.GetCachedString(1276644309) & Val(CodeBox.Text),
                                                                      Not suppressPrompt, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, lerros)
                    If lgravou = True Then
                        ' historyText changes only on success, so a failed write leaves the
                        ' previous history in place.
                        historyText = Trim(lregistro_percentual_existe)
                    End If

                    CancelButton.Visible = (historyText <> String.Empty)
                    CancelButton.Enabled = (historyText <> String.Empty)
                    SaveButton.Visible = True
                    SaveButton.Enabled = True

                    RefreshAttachments()

                    Enabled = True
                    ' A successful write signals Gravado. A failed one signals Novo or
                    ' AguardandoConfirmacao, depending on whether the flag is gray.
                    StatusFlag.Signal(If(lgravou = True, InfoFlag.Flags.Gravado, If(StatusFlag.IsGray = True, InfoFlag.Flags.Novo, InfoFlag.Flags.AguardandoConfirmacao)))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fetches the next code from TBNovoCodigo and puts it in CodeBox. Whether the fields are then
    ''' reset depends on LockButton, as seen in Initialize versus SaveRecordButton_Click.
    ''' </summary>
    Public Sub NewRecord(ByVal psender As Object, ByVal pe As EventArgs) Handles NewRecordButton.Click
        Dim lerros As String = String.Empty
        CodeBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276686893), StringResources.GetCachedString(1276644844), String.Empty, False, True, False, String.Empty, lerros)
        Forms.Foco(CodeBox, True, True)

        StatusFlag.Signal(InfoFlag.Flags.Novo)
    End Sub

    ''' <summary>
    ''' Opens the owner lookup and saves at once, but only if a selection was made and the code
    ''' actually changed. For example, owner 3 changed to 8 saves, while picking 3 again does
    ''' nothing. For a loaded record the owner box is read-only and its lookup button disabled, so
    ''' this button is the form's way to change the owner.
    ''' </summary>
    Private Sub SaveButton_Click(ByVal psender As Object, ByVal pe As EventArgs) Handles SaveButton.Click
        Dim lcodigo_anterior As Integer = CInt(Val(OwnerCodeBox.Text))
        Dim lselecionou As Boolean = FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), OwnerCodeBox, StringResources.GetCachedString(1276941621), String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
        If lselecionou AndAlso lcodigo_anterior <> Val(OwnerCodeBox.Text) Then
            ' Set just before the nested save and cleared right after it, so only this path sends
            ' False to TBGravaRegistro.
            suppressPrompt = True
            SaveRecordButton_Click(SaveRecordButton, New EventArgs)
            suppressPrompt = False
        End If
    End Sub

    ''' <summary>
    ''' Same lookup as SaveButton_Click but without saving. The button is enabled only when the code
    ''' has no stored row.
    ''' </summary>
    Private Sub OwnerLookupButton_Click(ByVal psender As System.Object, ByVal pe As System.EventArgs) Handles OwnerLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), OwnerCodeBox, StringResources.GetCachedString(1276941621), String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub FirstButton_Click(ByVal psender As Object, ByVal pe As EventArgs) Handles FirstButton.Click
        bMovimentacao(TiposMov.Primeiro)
    End Sub

    Private Sub PreviousButton_Click(ByVal psender As Object, ByVal pe As EventArgs) Handles PreviousButton.Click
        bMovimentacao(TiposMov.Anterior)
    End Sub

    Private Sub NextButton_Click(ByVal psender As Object, ByVal pe As EventArgs) Handles NextButton.Click
        bMovimentacao(TiposMov.Proximo)
    End Sub

    Private Sub LastButton_Click(ByVal psender As Object, ByVal pe As EventArgs) Handles LastButton.Click
        bMovimentacao(TiposMov.Ultimo)
    End Sub

    ''' <summary>
    ''' Called by the four navigation buttons. It passes the current code, the code column and
    ''' CodeBox as the target to TBMovimenta, and any new code placed in CodeBox is then loaded by
    ''' CodeBox_TextChanged.
    ''' </summary>
    Private Sub bMovimentacao(ByVal ptipomov As TiposMov)
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276686893), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), StringResources.GetCachedString(1276644844), CodeBox, ptipomov, String.Empty, False, String.Empty)
    End Sub

    ''' <summary>
    ''' Mirrors ViewLinkLabel_LinkClicked for CustomerForm2, copying the numeric owner code when
    ''' ShowOrActivateForm returns True.
    ''' </summary>
    Public Sub LookupLinkLabel_LinkClicked(ByVal psender As Object, ByVal pe As LinkLabelLinkClickedEventArgs) Handles LookupLinkLabel.LinkClicked
        Const lcodigo_captado As Boolean = False
        Const lapresentar_pesquisa As Boolean = False
        Const lapresentar_novo_cadastro As Boolean = True
        Const lapresentar_novo_cadastro_aba_atual As Boolean = True
        Const lcodigo_digitado As Integer = 0
        Dim lretorno As DialogResult

        With My.Forms
            If FormStateHelpers.ShowOrActivateForm(.CustomerForm2, lcodigo_captado, lapresentar_pesquisa, lapresentar_novo_cadastro, lapresentar_novo_cadastro_aba_atual, StringResources.GetCachedString(1276645522), lcodigo_digitado, lretorno) = True Then My.Forms.CustomerForm2.CodeBox.Text = Val(OwnerCodeBox.Text)
        End With
    End Sub

    ''' <summary>
    ''' Loads the record for the current code, or resets the form when no row exists. It does
    ''' nothing while LockButton is checked. Val puts only a number into the SQL, so "12a" queries
    ''' 12 and empty text queries 0.
    ''' </summary>
    Private Sub CodeBox_TextChanged(ByVal psender As System.Object, ByVal pe As System.EventArgs) Handles CodeBox.TextChanged
        Dim lrs As Recordset = Nothing
        If LockButton.Checked = False Then
            Dim lerros As String = String.Empty
            If AppSession.GetDatabase().TBExecutaSql("SELECT * FROM plantrf_plano_tarefas_itens WHERE pti_plano_tarefas=" & Val(CodeBox.Text), lrs, lerros, True, String.Empty, False) > 0 Then
                ' The combo item is found by the stored type number. The layout handler is called
                ' directly so it runs even when the index does not change. That handler resets the
                ' five check boxes and clears hidden rows, so it must run before those fields are
                ' loaded below.
                TaskTypeCombo.SelectedIndex = Forms.LocalizaItemCombo(TaskTypeCombo, CStr(Val(lrs.Value(StringResources.GetCachedString(1276644508)))), True, True, -1)
                TaskTypeCombo_SelectedIndexChanged(TaskTypeCombo, New EventArgs)

                ' A stored owner is locked: the box becomes read-only, takes the name box's color,
                ' leaves the tab order, and its lookup button is disabled.
                OwnerCodeBox.Text = lrs.Value(StringResources.GetCachedString(1276682548))
                OwnerCodeBox.ReadOnly = True
                OwnerCodeBox.BackColor = OwnerNameBox.BackColor
                OwnerCodeBox.TabStop = False
                OwnerLookupButton.Enabled = False

                SaveButton.Visible = True
                SaveButton.Enabled = True

                historyText = Trim(lrs.Value(StringResources.GetCachedString(1276824641)))

                CancelButton.Visible = (historyText <> String.Empty)
                CancelButton.Enabled = (historyText <> String.Empty)

                EndDatePicker.Value = lrs.ValueDate(StringResources.GetCachedString(1276824611))
                StartDatePicker.Value = lrs.ValueDate(StringResources.GetCachedString(1276888097))
                ' The stored decimal passes through a Numeros member called by late binding, then
                ' ConvDecimalHora turns it back into a time for the picker.
                StartTimePicker.SetTime(ConvDecimalHora(CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {lrs.Value(StringResources.GetCachedString(1276685413))}, Nothing, Nothing, Nothing)), False, String.Empty, False))
                ' Setting the index runs KindCombo_SelectedIndexChanged, so the urgent box's
                ' visibility follows the stored kind before its checked state is loaded.
                KindCombo.SelectedIndex = CInt(Val(lrs.Value(StringResources.GetCachedString(1276824784))))
                EndTimePicker.SetTime(ConvDecimalHora(CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {lrs.Value(StringResources.GetCachedString(1276888171))}, Nothing, Nothing, Nothing)), False, String.Empty, False))
                TitleBox.Text = lrs.Value(StringResources.GetCachedString(1276888486))
                NotesBox.Text = lrs.Value(StringResources.GetCachedString(1276650351))
                UrgentCheck.Checked = (Val(lrs.Value(StringResources.GetCachedString(1276940437))) <> 0)
                SecondaryCodeBox.Text = lrs.Value(StringResources.GetCachedString(1276685264))
                DescriptionBox.Text = lrs.Value(StringResources.GetCachedString(1276684804))
                NewRecordCheck.Checked = (Val(lrs.Value(StringResources.GetCachedString(1276888499))) <> 0)
                ViewRecordCheck.Checked = (Val(lrs.Value(StringResources.GetCachedString(1276888469))) <> 0)
                DeferredCheck.Checked = (Val(lrs.Value(StringResources.GetCachedString(1276888514))) <> 0)
                EmailCheck.Checked = (Val(lrs.Value(StringResources.GetCachedString(1276888355))) <> 0)
                DeleteRecordCheck.Checked = (Val(lrs.Value(StringResources.GetCachedString(1276888325))) <> 0)
                StatusFlag.Signal(InfoFlag.Flags.Gravado)
            Else
                ' With no stored row, every field returns to its default. Dates become today, the
                ' start time becomes the current time, the end time becomes midnight, and the
                ' owner is unlocked. The owner-change and history buttons are hidden.
                TaskTypeCombo.SelectedIndex = 0
                TaskTypeCombo_SelectedIndexChanged(TaskTypeCombo, New EventArgs)

                OwnerCodeBox.Text = String.Empty
                OwnerCodeBox.ReadOnly = False
                OwnerCodeBox.BackColor = CodeBox.BackColor
                OwnerCodeBox.TabStop = True
                OwnerLookupButton.Enabled = True

                SaveButton.Visible = False
                SaveButton.Enabled = False

                historyText = String.Empty

                CancelButton.Visible = False
                CancelButton.Enabled = False

                EndDatePicker.Value = Today
                StartDatePicker.Value = Today
                StartTimePicker.SetTime(CStr(TimeOfDay))
                KindCombo.SelectedIndex = 0
                EndTimePicker.SetTime("00:00:00")
                TitleBox.Text = String.Empty
                NotesBox.Text = String.Empty
                UrgentCheck.Checked = False
                SecondaryCodeBox.Text = String.Empty
                DescriptionBox.Text = String.Empty
                NewRecordCheck.Checked = False
                ViewRecordCheck.Checked = False
                DeferredCheck.Checked = False
                EmailCheck.Checked = False
                DeleteRecordCheck.Checked = False
            End If
            ' Runs in both branches so the attachments panel matches the code now shown.
            RefreshAttachments()
            lrs = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Opens the lookup with CodeBox as its target; a chosen code is then loaded through
    ''' CodeBox_TextChanged.
    ''' </summary>
    Private Sub CodeLookupButton_Click(ByVal psender As Object, ByVal pe As EventArgs) Handles CodeLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643470), CodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Switches the output mode to PDF only for the preview flow, then sets it to Excel whatever it
    ''' was before.
    ''' </summary>
    Private Sub PrintButton_Click(ByVal psender As Object, ByVal pe As System.EventArgs) Handles PrintButton.Click
        AppSession.OutputMode = TiposSaida.PDF
        PrintPreviewButton_Click(PrintPreviewButton, New EventArgs)
        AppSession.OutputMode = TiposSaida.Excel
    End Sub

    ''' <summary>
    ''' Builds the report for a stored record only. The option list has a single entry; -1 skips
    ''' everything, and only a return of 1 builds the HTML report and sends it to PrintPreviewForm.
    ''' </summary>
    Private Sub PrintPreviewButton_Click(ByVal psender As Object, ByVal pe As System.EventArgs) Handles PrintPreviewButton.Click
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276686893), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), True, StringResources.GetCachedString(1276682617)) = False Then
            Geral.MsgBox("Não há conteúdo a ser impresso.", MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        Const lopcao_old As String = "Relatório"
        Dim lopcoes_impressao() As String = {lopcao_old}
        Dim lrelatorio As ReportBuilder2
        Dim lopcao As Integer
        lopcao = ReportHelper.ShowPrintOptions(lopcoes_impressao, Nothing, Name, 0, 0, String.Empty, False)
        If lopcao <> -1 Then
            lrelatorio = New ReportBuilder2
            If lopcao = 1 Then
                ReportHelper.ShowPrintPreview(ModosImpressao.PDF)
                With My.Forms.PrintPreviewForm
                    ' The report is built from the numeric code and added as one page, and
                    ' FinishPrintOutput completes the PDF output.
                    Dim lpdf As String = lrelatorio.BuildHtmlReport(CInt(Val(CodeBox.Text)))
                    Dim limpressora_selecionada As String = String.Empty
                    Dim limpressora_definida_sistema As Boolean = True
                    .AddPage(lpdf, limpressora_selecionada, limpressora_definida_sistema, False)
                End With
                lrelatorio = Nothing

                ReportHelper.FinishPrintOutput(ModosImpressao.PDF, True, False, False, String.Empty, False)
            End If
            lrelatorio = Nothing
            ' Brings the editor back to the front after any choice except -1.
            Me.BringToFront()
            Forms.Foco(Me, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Does nothing while the combo is disabled, as it is during the item rebuild in Initialize.
    ''' </summary>
    Private Sub KindCombo_SelectedIndexChanged(ByVal psender As Object, ByVal e As System.EventArgs) Handles KindCombo.SelectedIndexChanged
        If KindCombo.Enabled = True Then
            ' For the third kind, the urgent box is hidden and also unchecked, so no hidden True is
            ' saved.
            If KindCombo.SelectedIndex = 2 Then
                UrgentCheck.Visible = False
                UrgentCheck.Enabled = False
                UrgentCheck.Checked = False
            Else
                UrgentCheck.Visible = True
                UrgentCheck.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets three flags from the type number: one shows the secondary code row, one the description
    ''' row, and one RecordActionsGroup. Types 1, 3–8 and 10 show both rows, 2 and 9 only the
    ''' description, 11 and 12 neither, and 13–16 fall to Else and show only the secondary row. For
    ''' example, "2 - Documentação" hides and clears the secondary row and moves the description up
    ''' to its place.
    ''' </summary>
    Private Sub TaskTypeCombo_SelectedIndexChanged(ByVal psender As Object, ByVal e As System.EventArgs) Handles TaskTypeCombo.SelectedIndexChanged
        If TaskTypeCombo.Enabled = True Then
            Dim lbVerificaTelefone As Boolean = False
            Dim lbVerificaEmail As Boolean = False
            Dim lbVerificaItem As Boolean = True
            Dim lvl As Double = Val(TaskTypeCombo.Text)
            If lvl = 1 Then
                lbVerificaTelefone = True
                lbVerificaEmail = True
            ElseIf lvl = 2 Then
                lbVerificaEmail = True
            ElseIf lvl = 3 Then
                lbVerificaTelefone = True
                lbVerificaEmail = True
            ElseIf lvl = 4 Then
                lbVerificaTelefone = True
                lbVerificaEmail = True
            ElseIf lvl = 5 Then
                lbVerificaTelefone = True
                lbVerificaEmail = True
            ElseIf lvl = 6 Then
                lbVerificaTelefone = True
                lbVerificaEmail = True
            ElseIf lvl = 7 Then
                lbVerificaTelefone = True
                lbVerificaEmail = True
            ElseIf lvl = 8 Then
                lbVerificaTelefone = True
                lbVerificaEmail = True
            ElseIf lvl = 9 Then
                lbVerificaEmail = True
            ElseIf lvl = 10 Then
                lbVerificaTelefone = True
                lbVerificaEmail = True
            ElseIf lvl = 11 Then
            ElseIf lvl = 12 Then
                lbVerificaItem = True
            ElseIf lvl = 97 Then
            ElseIf lvl = 98 Then
                lbVerificaItem = False
            ElseIf lvl = 99 Then
                lbVerificaEmail = True
            Else
                lbVerificaTelefone = True
            End If
            If lbVerificaItem Then
                RecordActionsGroup.Visible = True
            Else
                RecordActionsGroup.Visible = False
            End If
            ' Every type change resets these boxes, with only DeleteRecordCheck checked. This is
            ' why CodeBox_TextChanged loads the stored values after calling this handler.
            DeferredCheck.Checked = False
            NewRecordCheck.Checked = False
            ViewRecordCheck.Checked = False
            DeleteRecordCheck.Checked = True
            EmailCheck.Checked = False
            ' l is a running top that starts at the secondary row, and each visible row adds its
            ' height plus 3. For example, with top 100 and all heights 20, the description goes to
            ' 123, the title to 146, and the notes label to 181 after the extra 12.
            Dim l As Integer = SecondaryCodeBox.Top
            If lbVerificaTelefone Then
                ViewLinkLabel.Visible = True
                SecondaryCodeBox.Visible = True
                SecondaryCodeBox.Enabled = True
                SecondaryLookupButton.Visible = True
                SecondaryNameBox.Visible = True
                l += SecondaryCodeBox.Height + 3
            Else
                ViewLinkLabel.Visible = False
                SecondaryCodeBox.Visible = False
                SecondaryCodeBox.Enabled = False
                ' Clearing a hidden field keeps a stale value from being saved. Disabling it makes
                ' SaveRecordButton_Click skip its existence check.
                SecondaryCodeBox.Text = String.Empty
                SecondaryLookupButton.Visible = False
                SecondaryNameBox.Visible = False
            End If
            If lbVerificaEmail Then
                DescriptionBox.Top = l
                DescriptionLabel.Top = l
                DescriptionBox.Visible = True
                DescriptionLabel.Visible = True
                l += DescriptionBox.Height + 3
            Else
                DescriptionBox.Visible = False
                DescriptionBox.Text = String.Empty
                DescriptionLabel.Visible = False
            End If
            TitleLabel.Top = l
            TitleBox.Top = l
            l += TitleBox.Height + 3
            l += 12
            NotesLabel.Top = l
            l = l + NotesLabel.Height
            NotesBox.Top = l
            ' The notes box stretches down to 12 pixels above ButtonBar, whatever rows are shown
            ' above it.
            NotesBox.Height = ButtonBar.Top - NotesBox.Top - 12
        End If
    End Sub

    ''' <summary>
    ''' Checking the lock hides the attachments panel, and unchecking it re-evaluates the panel for
    ''' the current code.
    ''' </summary>
    Private Sub LockButton_CheckedChanged(ByVal psender As Object, ByVal pe As EventArgs) Handles LockButton.CheckedChanged
        RefreshAttachments()
    End Sub

    ''' <summary>
    ''' Shows the stored history, which is never empty while this button is visible.
    ''' </summary>
    Private Sub CancelButton_Click(ByVal psender As Object, ByVal pe As EventArgs) Handles CancelButton.Click
        If Trim(historyText) <> String.Empty Then
            Geral.MsgBox(historyText, MsgBoxStyle.Information, String.Empty)
        Else
            Geral.MsgBox("Nenhum arquivo selecionado.", MsgBoxStyle.Exclamation, String.Empty)
        End If
    End Sub

    ''' <summary>
    ''' While locked, the panel is hidden. Otherwise it is visible only when the current code has a
    ''' stored row, and it is told whether an attachment exists at sequence 0.
    ''' </summary>
    Private Sub RefreshAttachments()
        If LockButton.Checked = True Then
            AttachmentsPanel.Visible = False
        Else
            AttachmentsPanel.Visible = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276686893), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), True, StringResources.GetCachedString(1276644844))
            AttachmentsPanel.TemAnexo = AppSession.Session.FieldValues.GetAttachmentStore().RecordExists(AttachmentStore.AttachmentCategory.AnexosPlanoTarefas, CStr(Val(CodeBox.Text)), 0)
        End If
    End Sub

    ''' <summary>
    ''' Extracts the attachment at sequence 0 to a temporary file and passes the returned path to
    ''' ExecutarCMD.
    ''' </summary>
    Private Sub AttachmentsPanel_ExibirAnexo() Handles AttachmentsPanel.ExibirAnexo
        Geral.ExecutarCMD(AppSession.Session.FieldValues.GetAttachmentStore().ExtractFileToTemp(AttachmentStore.AttachmentCategory.AnexosPlanoTarefas, CStr(Val(CodeBox.Text)), 0, True, String.Empty), String.Empty, False, True)
    End Sub

    Private Sub AttachmentsPanel_RemoverAnexo() Handles AttachmentsPanel.RemoverAnexo
        ' Requires edit access under a different first key than the form's other access checks,
        ' then deletes sequence 0 and refreshes the panel.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276644173), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) = True Then
            AppSession.Session.FieldValues.GetAttachmentStore().DeleteRecord(AttachmentStore.AttachmentCategory.AnexosPlanoTarefas, CStr(Val(CodeBox.Text)), 0, String.Empty)
            RefreshAttachments()
        End If
    End Sub

    Private Sub AttachmentsPanel_SelecionarAnexo() Handles AttachmentsPanel.SelecionarAnexo
        Dim lanexo As AttachmentStore.AttachmentRecord = Nothing
        Dim larquivo As String = String.Empty
        ' Proceeds only when the dialog returns True with a non-blank path to an existing file.
        If DialogoAbrirArquivo(larquivo, StringResources.GetCachedString(1276940377), String.Empty, StringResources.GetCachedString(1276826246)) AndAlso Trim(larquivo) <> String.Empty AndAlso ArquivoExiste(larquivo, False) Then
            lanexo.FilePath = larquivo
            lanexo.Code = CStr(Val(CodeBox.Text))
            ' The whole file is read into the record, so its full content is kept in the
            ' attachment store.
            lanexo.Content = LerArquivoBinario(larquivo, True, String.Empty, False)
            lanexo.Date = Today
            lanexo.Extension = RetornaExtensaoArquivo(larquivo, String.Empty)
            lanexo.FileName = RetornaNomeArquivo(larquivo, False)
            lanexo.Category = AttachmentStore.AttachmentCategory.AnexosPlanoTarefas
            lanexo.Sequencial = 0
            ' Saved at sequence 0 for this code, the same slot that the view, remove and delete
            ' checks use.
            AppSession.Session.FieldValues.GetAttachmentStore().SaveRecord(AttachmentStore.AttachmentCategory.AnexosPlanoTarefas, CStr(Val(CodeBox.Text)), 0, lanexo, String.Empty)
            RefreshAttachments()
        End If
    End Sub

End Class
