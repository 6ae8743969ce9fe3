' Handles the events and helper routines of a product record form. Check boxes show or hide
' dependent controls, and attached images are saved or deleted through the session's attachment
' store and database. Text warnings are built about other records that match the typed zip or
' name. Tab pages are shown or hidden from the numeric value of TypeCombo, the edition and a
' permission check. Database calls join SQL fragments from StringResources around control text
' passed through SqlConverte.ProcessaApostrofe, with PhoneBox text used as the record's code. Tab
' pages and combos are changed by reading them through a getter, modifying them and writing them
' back through the paired setter or property.
Imports NORRARA
Imports NORRARA.Dados

Partial Public NotInheritable Class ProductForm
    Inherits System.Windows.Forms.Form

#Region "Eventos para alterar/atualizar informações no formulário"

    ''' <summary>
    ''' When CheckBox58 is checked, shows the operation box and sets the plain caption. When it is
    ''' unchecked, hides and clears the box and picks the caption from a numeric setting. For
    ''' example, a setting that ValEx reads as 2.5 is above 0, so the caption becomes prefix, the
    ''' value formatted with two decimals, then suffix. A setting read as 0 or less keeps the plain
    ''' caption.
    ''' </summary>
    Private Sub RefreshAttachmentButton(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If GetCheckBox58().Checked = True Then
            GetOperationBox().Visible = True
            GetCheckBox58().Text = StringResources.GetCachedString(1275598909)
        Else
            GetOperationBox().Visible = False
            ' Clearing the text stops a hidden box from keeping a value typed before it was
            ' hidden.
            GetOperationBox().Text = String.Empty
            If Numeros.ValEx(AppSession.Session.FieldValues.ReadSetting(StringResources.GetCachedString(1276673707), StringResources.GetCachedString(1276989561))) > 0 Then
                ' The setting is read and converted a second time here for the caption, after the
                ' read used for the test above.
                GetCheckBox58().Text = StringResources.GetCachedString(1275606229) & ReportHelper.FormatTwoDecimalsMasked(CStr(Numeros.ValEx(AppSession.Session.FieldValues.ReadSetting(StringResources.GetCachedString(1276673707), StringResources.GetCachedString(1276989561)))), String.Empty) & StringResources.GetCachedString(1277002101)
            Else
                GetCheckBox58().Text = StringResources.GetCachedString(1275598909)
            End If
        End If
    End Sub

    Private Sub UncheckConflictingOption2(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only SurchargeCheck is ever cleared, so when both boxes end up checked, CheckBox36 keeps
        ' its state and the surcharge option gives way.
        If GetSurchargeCheck().Checked And GetCheckBox36().Checked Then
            GetSurchargeCheck().Checked = False
        End If
    End Sub

    Private Sub ToggleDetailFields(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The two range text boxes and their labels are shown or hidden together with CheckBox15.
        If GetCheckBox15().Checked Then
            GetRangeLabel().Visible = True
            GetLabel26().Visible = True
            GetTextBox13().Visible = True
            GetTextBox14().Visible = True
        Else
            GetRangeLabel().Visible = False
            GetLabel26().Visible = False
            GetTextBox13().Visible = False
            ' Hidden range boxes are emptied so their old values are not carried along once the
            ' option is off.
            GetTextBox13().Text = String.Empty
            GetTextBox14().Visible = False
            GetTextBox14().Text = String.Empty
        End If
    End Sub

#End Region

    Private Sub SaveAttachmentRecord(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Without an attachment in the panel, the save stops and the message includes the current
        ' ZoomTrack value.
        If GetAttachmentsPanel().TemAnexo = False Then
            Geral.MsgBox(StringResources.GetCachedString(1275606065) & CStr(GetZoomTrack().Value) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        ' Writes SearchBox and NoteBox text to a record located by a key from BuildKey. The key
        ' uses the ImagensProdutos category, the PhoneBox code and ZoomTrack minus one, so a track
        ' value of 3 addresses index 2. The key passes through ProcessaApostrofe before it is
        ' joined into the SQL text.
        AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276648100), New String() {StringResources.GetCachedString(1276645010), StringResources.GetCachedString(1276648922)}, New String() {GetSearchBox().Text, GetNoteBox().Text}, _
                                 StringResources.GetCachedString(1276648071) & SqlConverte.ProcessaApostrofe(AppSession.Session.FieldValues.GetAttachmentStore().BuildKey(AttachmentStore.AttachmentCategory.ImagensProdutos, PhoneBox().Text, GetZoomTrack().Value - 1)) & StringResources.GetCachedString(1276645316), _
                                 False, True, _
                                 StringResources.GetCachedString(1276648086), _
                                 StringResources.GetCachedString(1276648177), _
                                 True, False, False, String.Empty, String.Empty)

        ' Resyncs the image display with the record just written.
        RefreshImageControls()

    End Sub

    Private Sub SelectFileForFirstField(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The control is passed through an Object variable and cast back afterwards. Whatever the
        ' dialog leaves in that variable becomes the form's NoteBox, and CType throws if it is not
        ' a NORRARA.Visual.TextBox.
        Dim lookupTarget As Object = NoteBox()

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646352), lookupTarget, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

        NoteBox = CType(lookupTarget, NORRARA.Visual.TextBox)
    End Sub

    Private Sub SelectFileForSecondField(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Same pattern as the first field, written back through SetPeriodEndBox instead of a
        ' property.
        Dim lookupTarget As Object = GetPeriodEndBox()

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646352), lookupTarget, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

        SetPeriodEndBox(CType(lookupTarget, NORRARA.Visual.TextBox))
    End Sub

    Private Sub DeleteImageRecord(sender As Object, e As EventArgs)
        If Geral.MsgBox_Pergunta(StringResources.GetCachedString(1275606138), MsgBoxStyle.OkOnly, String.Empty) Then
            ' Deletes from the store under category 7 for the current PhoneBox code, passing -1 as
            ' the index, then refreshes the sequence and the image controls.
            AppSession.Session.FieldValues.GetAttachmentStore().DeleteRecord(CType(7, AttachmentStore.AttachmentCategory), PhoneBox().Text, -1, String.Empty)

            RefreshSequence(Nothing, Nothing)

            RefreshImageControls()
        End If
    End Sub

    Private Sub ShowSummaryMessage()
        ' Twelve pieces are joined by String.Concat with no separator, so any line breaks between
        ' label and value must come from the resource strings themselves.
        Dim vetData(11) As String
        Dim resp As Date

        ' Rows 0 and 2 are 100-dash rules framing the header at row 1.
        vetData(0) = New String("-"c, 100)
        vetData(1) = StringResources.GetCachedString(1275606448)
        vetData(2) = New String("-"c, 100)
        vetData(3) = StringResources.GetCachedString(1275606499)
        ' The same resp variable goes to both value lookups and is read right after each one, so
        ' each date row shows resp as it stands after the call before it.
        vetData(4) = ReportHelper.FormatQuantityCell(CStr(AccountingRules.GetRecordValue(PhoneBox().Text, False, resp)), String.Empty, False)
        vetData(5) = StringResources.GetCachedString(1275606465)
        ' Dates on or before 1/1/1753, including an unset Date, show as blank instead of a
        ' formatted date.
        vetData(6) = If(resp <= #1/1/1753#, String.Empty, Formatacao.Formata_Data(resp, Formatacao.FormatoDatas.ddMMyyyy))
        vetData(7) = StringResources.GetCachedString(1275606310)
        vetData(8) = ReportHelper.FormatQuantityCell(CStr(AccountingRules.LoadValueWithDate(PhoneBox().Text, False, resp, 0, String.Empty, 0, String.Empty, TriState.UseDefault)), String.Empty, True)
        vetData(9) = StringResources.GetCachedString(1275606277)
        vetData(10) = If(resp <= #1/1/1753#, String.Empty, Formatacao.Formata_Data(resp, Formatacao.FormatoDatas.ddMMyyyy))
        vetData(11) = StringResources.GetCachedString(1276644135)

        Geral.MsgBox(String.Concat(vetData), MsgBoxStyle.Information, StringResources.GetCachedString(1275606373))
    End Sub

    ''' <summary>
    ''' Adds the duplicate warning and the error messages onto whatever text the caller passed in,
    ''' with a separator only when that text was non-empty. Returns True when the result is not
    ''' blank, so text the caller passed in also makes it True. For example, an empty input with no
    ''' warnings stays empty and returns False. The message box appears only when exibirMsg is True.
    ''' </summary>
    Private Function ValidateFilters(ByVal exibirMsg As Boolean, ByRef dadosLogados As String) As Boolean
        Dim retorno As Boolean

        ' Both builders are called with False so neither shows its own message box; this method
        ' decides whether to show the combined text.
        dadosLogados = If(dadosLogados = String.Empty, String.Empty, dadosLogados & StringResources.GetCachedString(1276644135)) & _
                        BuildDuplicateWarning(False) & _
                        CollectErrorMessages(False)

        retorno = (Trim(dadosLogados) <> String.Empty)

        If retorno AndAlso exibirMsg Then
            Geral.MsgBox(StringResources.GetCachedString(1276170761) & dadosLogados, MsgBoxStyle.Information, String.Empty)
        End If

        Return retorno
    End Function

    ''' <summary>
    ''' Returns an empty string at once when both zip and name are blank. Otherwise it runs one
    ''' query per non-blank field, with that text and the PhoneBox code embedded. Each matching row
    ''' is listed as a column pair wrapped in resource strings, zip matches before name matches. A
    ''' message box appears only when exibirMsg is True and there is something to report.
    ''' </summary>
    Private Function BuildDuplicateWarning(ByRef exibirMsg As Boolean) As String
        Dim rs As Recordset
        Dim nomes As String = String.Empty
        Dim ceps As String = String.Empty
        Dim aviso As String = String.Empty

        rs = Nothing
        nomes = String.Empty
        ceps = String.Empty

        If Trim(ZipBox().Text) = String.Empty And Trim(NameBox().Text) = String.Empty Then
            Return String.Empty
        End If

        If Trim(ZipBox().Text) <> String.Empty Then
            ' The loop runs only when TBExecutaSql reports more than zero rows. rs is then reused
            ' by the name query below.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275606350) & SqlConverte.ProcessaApostrofe(ZipBox().Text) & StringResources.GetCachedString(1275605655) & SqlConverte.ProcessaApostrofe(PhoneBox().Text) & StringResources.GetCachedString(1276645316), rs, String.Empty, True, String.Empty, False) > 0 Then
                Do While Not rs.EOF
                    ceps = ceps & StringResources.GetCachedString(1276171051) & rs.ValueStr(StringResources.GetCachedString(1276644844)) & StringResources.GetCachedString(1276645201) & rs.ValueStr(StringResources.GetCachedString(1276648922)) & StringResources.GetCachedString(1276644990)

                    ' Once the recordset position reaches 4, a trailing resource string is added
                    ' and the loop stops, so the zip list is capped no matter how many rows match.
                    If rs.AbsolutePosition >= 4 Then
                        ceps = ceps & StringResources.GetCachedString(1275605740)
                        Exit Do
                    End If

                    rs.MoveNext()
                Loop
            End If
        End If

        If Trim(NameBox().Text) <> String.Empty Then
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275605706) & SqlConverte.ProcessaApostrofe(NameBox().Text) & StringResources.GetCachedString(1275605655) & SqlConverte.ProcessaApostrofe(PhoneBox().Text) & StringResources.GetCachedString(1276645316), rs, String.Empty, True, String.Empty, False) > 0 Then
                Do While Not rs.EOF
                    ' Name matches show a different second column from zip matches, then use the
                    ' same cap at position 4.
                    nomes = nomes & StringResources.GetCachedString(1276171051) & rs.ValueStr(StringResources.GetCachedString(1276644844)) & StringResources.GetCachedString(1276645201) & rs.ValueStr(StringResources.GetCachedString(1276650351)) & StringResources.GetCachedString(1276644990)

                    If rs.AbsolutePosition >= 4 Then
                        nomes = nomes & StringResources.GetCachedString(1275605740)
                        Exit Do
                    End If

                    rs.MoveNext()
                Loop
            End If
        End If

        ' Each non-empty section gets its own heading string and a closing separator; the name
        ' section is appended after any zip section.
        If ceps <> String.Empty Then
            aviso = String.Concat(StringResources.GetCachedString(1275605523), ceps, StringResources.GetCachedString(1276644135))
        End If

        If nomes <> String.Empty Then
            aviso = String.Concat(aviso, StringResources.GetCachedString(1275605577), nomes, StringResources.GetCachedString(1276644135))
        End If

        If aviso <> String.Empty Then
            If exibirMsg Then
                Geral.MsgBox(aviso, MsgBoxStyle.Exclamation, String.Empty)
            End If

            Return aviso
        Else
            Return String.Empty
        End If
    End Function

    Private Sub OnFormClosingReleaseTab(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim tc As TabControl = GetMainTabs()

        ' Saves the selected tab before the form closes, then writes the control back through
        ' SetMainTabs.
        FormStateHelpers.SaveSelectedTab(tc)

        SetMainTabs(tc)
    End Sub

    Private Sub OpenRecordEditor(ByVal linha As Integer, ByVal coluna As Integer, ByVal comando As String)
        ' Acts only when the trimmed, lower-cased command equals the resource string. A negative
        ' row still opens the form but leaves CodeBox untouched.
        If LCase(Trim(comando)) = StringResources.GetCachedString(1276653688) Then
            If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEntryForm, False, False, True, True, StringResources.GetCachedString(1276647365), DialogMode.None, System.Windows.Forms.DialogResult.None) AndAlso linha >= 0 Then
                ' Column 0 of the clicked grid row is copied into the entry form's CodeBox.
                My.Forms.RecordEntryForm.CodeBox().Text = GetFlexGrid44().TextMatrix(linha, 0)
            End If
        End If
    End Sub

    Public Sub OpenLinkedRecord(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' Opens or activates RecordForm4 and, if that succeeds, loads it with the current PhoneBox
        ' code.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm4, False, False, True, True, StringResources.GetCachedString(1276646371), DialogMode.None, System.Windows.Forms.DialogResult.None) Then
            My.Forms.RecordForm4.CodeBox().Text = PhoneBox().Text
        End If
    End Sub

    Private Sub RefreshTabsWhenEnabled(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Tab layout is rebuilt only while TypeCombo is enabled, so changes made while it is
        ' disabled leave the tabs as they are.
        If TypeCombo().Enabled Then ConfigureTabVisibility()
    End Sub

#Region "Subrotinas de controle de abas de tabcontrol"

    ''' <summary>
    ''' Val reads the leading number of TypeCombo text, so "4 - x" gives 4. Types 1, 3, 4 and 5
    ''' enable the third link and StatusCombo, show DetailsTab at position 1 and raise the insert
    ''' index from 3 to 4. They also mark TabPage35 to show and TabPage42 to hide. Any other type
    ''' hides DetailsTab, keeps index 3 and reverses the two flags.
    ''' </summary>
    Private Sub ConfigureTabVisibility()
        Dim tc As TabControl, tp As TabPage
        ' The selected tab is captured before any tab is added or removed so the selection can be
        ' restored afterwards.
        Dim tpTab As TabPage = GetMainTabs().SelectedTab
        Dim cmbIndiceTipo As Short = 3
        Dim exibePrimeira As Boolean, exibeSegunda As Boolean
        Dim combo As ComboBox, indice As Integer

        Select Case Val(TypeCombo().Text)
            Case 1, 3, 4, 5
                GetThirdLink().Enabled = True
                StatusCombo().Enabled = True

                tc = GetMainTabs()
                tp = DetailsTab()
                Visual.Forms.ExibeTab(tc, tp, 1)
                DetailsTab = tp
                SetMainTabs(tc)

                cmbIndiceTipo += 1S

                exibePrimeira = True
                exibeSegunda = False

            Case Else
                tc = GetMainTabs()
                tp = DetailsTab()
                Visual.Forms.OcultaTab(tc, tp)
                DetailsTab = tp
                SetMainTabs(tc)

                exibePrimeira = False
                exibeSegunda = True
        End Select

        ' Both tabs are placed only when the edition is at least Pecas and restriction 6 is not
        ' set. Otherwise both are hidden whatever the type is.
        If AppSession.Session.FeatureFlags.GetEdition() >= EstruturaCarrocas.Pecas And Not AppSession.Session.Logger.IsRestricted(6) Then
            tc = GetMainTabs()
            tp = GetTabPage35()
            Visual.Forms.ExibeTab(tc, tp, exibePrimeira, cmbIndiceTipo)
            SetTabPage35(tp)
            SetMainTabs(tc)

            tc = GetMainTabs()
            tp = GetTabPage42()
            Visual.Forms.ExibeTab(tc, tp, exibeSegunda, cmbIndiceTipo)
            SetTabPage42(tp)
            SetMainTabs(tc)
        Else
            tc = GetMainTabs()
            tp = GetTabPage35()
            Visual.Forms.OcultaTab(tc, tp)
            SetTabPage35(tp)
            SetMainTabs(tc)

            tc = GetMainTabs()
            tp = GetTabPage42()
            Visual.Forms.OcultaTab(tc, tp)
            SetTabPage42(tp)
            SetMainTabs(tc)
        End If

        ' Reselects the previous tab if it survived. If it was one of the two alternating tabs and
        ' was removed, the other one is selected when present. In any other case the TabControl's
        ' own selection stands.
        If GetMainTabs().TabPages.Contains(tpTab) Then
            GetMainTabs().SelectedTab = tpTab
        ElseIf tpTab.Equals(GetTabPage35()) And GetMainTabs().TabPages.Contains(GetTabPage42()) Then
            GetMainTabs().SelectedTab = GetTabPage42()
        ElseIf tpTab.Equals(GetTabPage42()) And GetMainTabs().TabPages.Contains(GetTabPage35()) Then
            GetMainTabs().SelectedTab = GetTabPage35()
        End If

        ' Open and Closed types force the status combo to the item found for "9", and Cancelled
        ' forces the item for "8". Both lock the combo. Other types unlock it, first resetting it
        ' to index 0 when the current status is Prestacao_de_Servico or Mao_de_Obra.
        Select Case CType(Val(TypeCombo().Text), StatusCode)
            Case StatusCode.Open, StatusCode.Closed
                combo = GetStatusCombo()
                indice = Visual.Forms.LocalizaItemCombo(combo, CStr(9), True, True, -1)
                SetStatusCombo(combo)
                GetStatusCombo().SelectedIndex = indice
                GetStatusCombo().Enabled = False
            Case StatusCode.Cancelled
                combo = GetStatusCombo()
                indice = Visual.Forms.LocalizaItemCombo(combo, CStr(8), True, True, -1)
                SetStatusCombo(combo)
                GetStatusCombo().SelectedIndex = indice
                GetStatusCombo().Enabled = False
            Case Else
                Select Case CType(Val(GetStatusCombo().Text), Quadatro.Recursos.Faturamento.TipoItemFinalidade)
                    Case Quadatro.Recursos.Faturamento.TipoItemFinalidade.Prestacao_de_Servico, Quadatro.Recursos.Faturamento.TipoItemFinalidade.Mao_de_Obra
                        GetStatusCombo().SelectedIndex = 0
                End Select

                GetStatusCombo().Enabled = True
        End Select
    End Sub

#End Region

#Region "Rotinas do formulário"

    Private Sub ConfirmAndDeleteAttachment(sender As Object, e As EventArgs)
        Dim retorno As Boolean, msgs As String

        ' Nothing happens unless CheckAccess passes. Users other than Coordenador are stopped with
        ' a message if attached images exist or if related records are found. The related-record
        ' lookups run only for the modules enabled in FeatureFlags. Coordinators skip all of these
        ' checks.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646325), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            If AppSession.Session.Logger.GetUserRole() <> UserRole.Coordenador Then
                If AppSession.Session.FieldValues.GetAttachmentStore().RecordExists(AttachmentStore.AttachmentCategory.ImagensProdutos, PhoneBox().Text, -1) Then
                    Geral.MsgBox(StringResources.GetCachedString(1275605893), MsgBoxStyle.Exclamation, String.Empty)
                    Exit Sub
                End If

                If AppSession.Session.FeatureFlags.IsFirstModuleEnabled() AndAlso AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276758369), StringResources.GetCachedString(1275605983) & SqlConverte.ProcessaApostrofe(PhoneBox().Text) & StringResources.GetCachedString(1275605804), True, StringResources.GetCachedString(1276682617)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1275605770), MsgBoxStyle.Exclamation, String.Empty)
                    Exit Sub
                End If

                If AppSession.Session.FeatureFlags.IsSecondModuleEnabled() Then
                    If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1277158853), StringResources.GetCachedString(1276645115) & SqlConverte.ProcessaApostrofe(PhoneBox().Text) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                        Geral.MsgBox(StringResources.GetCachedString(1275605166), MsgBoxStyle.Exclamation, String.Empty)
                        Exit Sub
                    End If

                    If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1277014104), StringResources.GetCachedString(1276645115) & SqlConverte.ProcessaApostrofe(PhoneBox().Text) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                        Geral.MsgBox(StringResources.GetCachedString(1275605000), MsgBoxStyle.Exclamation, String.Empty)
                        Exit Sub
                    End If
                End If
            End If

            ' The form is disabled while the delete runs and enabled again afterwards whether or
            ' not the delete succeeded.
            Me.Enabled = False

            ' Deletes the main record for the current code. Only on success are the dependent
            ' tables cleaned up.
            retorno = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlConverte.ProcessaApostrofe(PhoneBox().Text) & StringResources.GetCachedString(1276645316), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)

            If retorno Then
                msgs = String.Empty

                ' Each dependent table is deleted only if a record exists. A resource string is
                ' added to msgs for each successful delete, and the combined text is shown after
                ' both.
                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1276645115) & SqlConverte.ProcessaApostrofe(PhoneBox().Text) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                    If AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1276645115) & SqlConverte.ProcessaApostrofe(PhoneBox().Text) & StringResources.GetCachedString(1276645316), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty) Then
                        msgs = msgs & StringResources.GetCachedString(1275605405)
                    End If
                End If

                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276684451), StringResources.GetCachedString(1276645115) & SqlConverte.ProcessaApostrofe(PhoneBox().Text) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                    If AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276684451), StringResources.GetCachedString(1276645115) & SqlConverte.ProcessaApostrofe(PhoneBox().Text) & StringResources.GetCachedString(1276645316), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty) Then
                        msgs = msgs & StringResources.GetCachedString(1275605281)
                    End If
                End If

                If Trim(msgs) <> String.Empty Then
                    Geral.MsgBox(StringResources.GetCachedString(1275605267) & Trim(msgs), MsgBoxStyle.Exclamation, String.Empty)
                End If

                ' Reloads the active handle, if there is one, so other views drop the deleted
                ' record, then refreshes the image controls.
                If AppSession.ActiveHandle IsNot Nothing Then AppSession.ActiveHandle.Reload()

                RefreshImageControls()
            End If

            Me.Enabled = True

            ' Signals success when the delete went through. Otherwise it signals cancelled when
            ' the flag is gray and failure when it is not.
            GetStatusFlag().Signal(If(retorno, Visual.InfoFlag.Flags.sucesso, If(GetStatusFlag().IsGray, Visual.InfoFlag.Flags.cancelado, Visual.InfoFlag.Flags.Falha)))
        End If
    End Sub

#End Region

End Class
