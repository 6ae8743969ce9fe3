' Product form routines for the current product code held in PhoneBox, covering field visibility,
' product images, lookups, printing and an action menu. The code in PhoneBox keys the
' record-existence checks, the image attachments at index GetZoomTrack.Value - 1, the report text
' and most menu actions. RefreshImageControls derives a single hide flag from the lock check, the
' image attachment and the record's existence, then applies it to the image controls; DeleteImage
' and ReloadImageIfPresent call it afterwards so the controls follow the stored state.
' ShowActionMenu builds a popup whose items depend on record existence and feature flags, then
' acts on the trimmed, lower-cased key it returns. PrintWithTemplate sets AppSession.OutputMode
' only for the length of a PrintRecord call.
Partial Public NotInheritable Class ProductForm
    Inherits System.Windows.Forms.Form

#Region "Declarações Diversas"
#End Region

#Region "Rotinas Diversas"

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a quoted SQL literal, so O'Neil becomes
    ''' O''Neil. Each filter here that embeds PhoneBox.Text or a typed code prefix is built through
    ''' it.
    ''' </summary>
    Private Shared Function EscapeSqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Both branches touch the same set of controls, so the two states stay symmetric. Hiding also
    ''' blanks MunicipalityBox, and showing recomputes it, so the balance is never left over from an
    ''' earlier code.
    ''' </summary>
    Private Sub UpdateFieldVisibility()
        If CreditCheck.Checked Then
            EmailLabel.Visible = False
            CountryBox.Visible = False
            PhoneLabel.Visible = False
            PostalBox.Visible = False

            CityLabel.Visible = False
            MunicipalityBox.Visible = False
            MunicipalityBox.Text = String.Empty

            ExtraInfoBox.Visible = False
        Else
            EmailLabel.Visible = True
            CountryBox.Visible = True
            PhoneLabel.Visible = True
            PostalBox.Visible = True

            CityLabel.Visible = True
            MunicipalityBox.Visible = True
            ' The balance for the code currently in PhoneBox is turned into text with CStr and
            ' formatted by ReportHelper.FormatUnitCell before display; it is recalculated on every
            ' call.
            MunicipalityBox.Text = ReportHelper.FormatUnitCell(CStr(AccountingRules.GetBalance(PhoneBox.Text, False, True, #1/1/1753#, True, 0)), String.Empty, False)

            ExtraInfoBox.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' bOculta starts False and ends True when the lock is checked, when there is no image at the
    ''' selected index, or when the product record does not exist. For example, an existing record
    ''' with no image at the selected index keeps the attachments panel and tab visible but hides
    ''' the image buttons and boxes.
    ''' </summary>
    Private Sub RefreshImageControls()
        Dim bOculta, bExiste As Boolean

        If GetLockCheck.Checked Then
            GetAttachmentsPanel.Visible = False
            ' With the lock checked, the attachment lookup and record check are skipped entirely,
            ' and the tab is hidden instead of shown.
            NORRARA.Visual.Forms.OcultaTab(GetMainTabs, GetGeneralTab)
            bOculta = True
        Else
            ' The control's value minus one is the attachment index, so a value of 1 reads index
            ' 0; the same offset is used by every image routine here.
            GetAttachmentsPanel.TemAnexo = AppSession.Session.FieldValues.Attachments().RecordExists(AttachmentStore.AttachmentCategory.ImagensProdutos, PhoneBox.Text, GetZoomTrack.Value - 1)
            bOculta = Not GetAttachmentsPanel.TemAnexo

            bExiste = AppSession.GetDatabase.TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & EscapeSqlText(PhoneBox.Text) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276644844))
            bOculta = bOculta Or Not bExiste

            ' Panel and tab visibility depend only on whether the record exists, while the image
            ' controls below also need an image at the selected index.
            GetAttachmentsPanel.Visible = bExiste
            NORRARA.Visual.Forms.ExibeTab(GetMainTabs, GetGeneralTab, bExiste, GetMainTabs.TabCount)
        End If

        ImageViewButton.Visible = Not bOculta
        GetTitleLabel2.Visible = Not bOculta
        GetSearchBox.Visible = Not bOculta
        GetNoteBox.Visible = Not bOculta
        GetButton71.Visible = Not bOculta
        ' Index -1 is passed instead of the selected index, and this runs whether or not the lock
        ' is checked, so the label does not follow bOculta.
        AllImagesLabel.Visible = AppSession.Session.FieldValues.Attachments().RecordExists(AttachmentStore.AttachmentCategory.ImagensProdutos, PhoneBox.Text, -1)

        ' Hidden search and note boxes are emptied so no text remains in them while they cannot be
        ' seen.
        If bOculta Then
            GetSearchBox.Text = String.Empty
            GetNoteBox.Text = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Extracts the image at the selected index and hands the result of that call to ExecutarCMD.
    ''' </summary>
    Private Sub ExecuteImageCommand()
        Dim oImagem As Image = Nothing
        Dim sMensagem As String = String.Empty

        NORRARA.Geral.ExecutarCMD(AppSession.Session.FieldValues.Attachments().ExtractImageToFile(AttachmentStore.AttachmentCategory.ImagensProdutos, PhoneBox.Text, GetZoomTrack.Value - 1, oImagem, True, True, sMensagem), String.Empty, False, True)
    End Sub

    Private Sub DeleteImage()
        ' Deletion happens only when CheckAccess, shown in confirm mode, returns True; otherwise
        ' nothing changes.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646325), StringResources.GetCachedString(1276644140), DialogMode.Confirm, True, String.Empty, False) Then
            Dim sMensagem As String = String.Empty

            AppSession.Session.FieldValues.Attachments().DeleteRecord(AttachmentStore.AttachmentCategory.ImagensProdutos, PhoneBox.Text, GetZoomTrack.Value - 1, sMensagem)

            ' Refreshing after the delete makes the image controls reflect the attachment that is
            ' now gone.
            RefreshImageControls()
        End If
    End Sub

    Private Sub ReloadImageIfPresent()
        ' ImportImage returns text; only a non-blank result triggers a refresh, so a blank result
        ' leaves the controls as they were.
        If Trim(AppSession.Session.FieldValues.Attachments().ImportImage(PhoneBox.Text, AttachmentStore.AttachmentCategory.ImagensProdutos, GetZoomTrack.Value - 1, StringResources.GetCachedString(1275612810))) <> String.Empty Then
            RefreshImageControls()
        End If
    End Sub
#End Region

#Region "Eventos dos Controles"

    Private Sub CheckForbiddenText(ByVal sender As Object, ByVal e As System.EventArgs)
        ' InStr returns the 1-based position of the substring, or 0 when absent, so any occurrence
        ' in the code clears the box and returns focus to it.
        If InStr(1, PhoneBox.Text, StringResources.GetCachedString(1276649005)) > 0 Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275608984), MsgBoxStyle.Exclamation, String.Empty)

            PhoneBox.Text = String.Empty

            NORRARA.Visual.Forms.Foco(PhoneBox, True, True)
        End If
    End Sub

    Private Sub LookupCodeName(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Val turns the box text into a number before it is appended to the filter, so "12abc"
        ' becomes 12 and text with no leading digits becomes 0. The dependent GetDescriptionBox2
        ' is cleared after every lookup.
        CityBox.Text = AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276684513), StringResources.GetCachedString(1276644309) & Val(AddressBox.Text), False)

        GetDescriptionBox2.Text = String.Empty
    End Sub

    Private Sub LookupDescription(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Uses the same table and filter prefix as LookupCodeName but reads a different field,
        ' keyed by the number in GetCodeBox2.
        DescriptionBox.Text = AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276684491), StringResources.GetCachedString(1276644309) & Val(GetCodeBox2.Text), False)
    End Sub

    Public Sub SelectFirstLink(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim r As DialogResult = DialogResult.None

        ' The value is copied into the editor's code box only when ShowOrActivateForm returns
        ' True.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm10, False, False, True, True, StringResources.GetCachedString(1276646352), DialogMode.Normal, r) Then
            My.Forms.RecordEditorForm10.GetCodeBox.Text = NoteBox.Text
        End If
    End Sub

    Public Sub SelectSecondLink(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim r As DialogResult = DialogResult.None

        ' Same as SelectFirstLink except that the value copied comes from GetPeriodEndBox.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm10, False, False, True, True, StringResources.GetCachedString(1276646352), DialogMode.Normal, r) Then
            My.Forms.RecordEditorForm10.GetCodeBox.Text = GetPeriodEndBox.Text
        End If
    End Sub

#End Region

#Region "Botões"

    Private Sub PrintRecord(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim bDetalhado As Boolean
        Dim oRelatorio As ReportBuilder2
        Dim aOpcoes As Array = Nothing

        ' Printing requires the product record to exist; otherwise a warning is shown and nothing
        ' else runs.
        If Not AppSession.GetDatabase.TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & EscapeSqlText(PhoneBox.Text) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276631641), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        If AppSession.Session.FeatureFlags.IsEditAllowed(True, True) Then
            ' The detail option array exists only when editing is allowed; when it stays Nothing,
            ' the detailed flag below is always False.
            aOpcoes = New String() {StringResources.GetCachedString(1275609363)}
        End If

        Dim aModos() As String = New String() {StringResources.GetCachedString(1275609467), StringResources.GetCachedString(1275612835)}
        Dim iModo As Integer
        Dim iPrimeiro As Integer = 0
        Dim iSegundo As Integer = 0

        ' ShowPrintOptions returns the chosen mode, with -1 meaning no output; it receives
        ' aOpcoes, whose first element is then read as the detail choice.
        iModo = ReportHelper.ShowPrintOptions(aModos, aOpcoes, Me.Name, iPrimeiro, iSegundo, String.Empty, False)

        If iModo <> -1 Then
            oRelatorio = New ReportBuilder2

            If IsNothing(aOpcoes) Then
                bDetalhado = False
            Else
                ' Only an option value of exactly 1 selects the detailed report; any other text,
                ' including one Val reads as 0, selects the normal one.
                bDetalhado = Val(aOpcoes(0)) = 1
            End If

            Select Case iModo
                Case 1
                    ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.Visualizar)
                    ' Preview gets two versions of the document text that differ only in the
                    ' second argument to BuildDocumentText.
                    My.Forms.PrintPreviewForm.AddPage(oRelatorio.BuildDocumentText(PhoneBox.Text, False, False, bDetalhado), oRelatorio.BuildDocumentText(PhoneBox.Text, True, False, bDetalhado), True, False)
                    oRelatorio = Nothing
                    ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Visualizar, True, False, False, String.Empty, False)

                Case 2
                    ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.Imprimir)
                    ' Direct printing builds one text with the third argument True and passes an
                    ' empty second page.
                    My.Forms.PrintPreviewForm.AddPage(oRelatorio.BuildDocumentText(PhoneBox.Text, False, True, bDetalhado), String.Empty, True, False)
                    oRelatorio = Nothing
                    ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Imprimir, True, False, False, String.Empty, False)
            End Select

            oRelatorio = Nothing

            ' After either output path the form is brought back to the front and refocused.
            Me.BringToFront()
            NORRARA.Visual.Forms.Foco(Me, True, True)
        End If
    End Sub

    Private Sub PrintWithTemplate(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The output mode is in effect only while PrintRecord runs and is reset to Indefinido when
        ' it returns.
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Imprimir
        PrintRecord(GetPrintPreviewButton, New System.EventArgs())
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Indefinido
    End Sub

    Private Sub ShowActionMenu(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim sOS, sOpcao, sTexto, sCodigo, sAnterior As String
        Dim iVal, iPos As Integer
        Dim bZerar As Boolean
        Dim oD As CodeEntryDialog
        Dim aPV() As NumberedLabel
        Dim dSituacao As Double

        ' Record existence is checked once here and decides which items the menu offers; the
        ' chosen action does not check it again.
        Dim bExiste As Boolean = AppSession.GetDatabase.TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & EscapeSqlText(PhoneBox.Text) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617))

        Dim oPPSub As New NORRARA.Visual.PopUpMenu
        Dim oPP As New NORRARA.Visual.PopUpMenu

        oPP.Title = StringResources.GetCachedString(1275612825)
        oPP.AddMenu(StringResources.GetCachedString(1276629797), StringResources.GetCachedString(1276629769), False, False, True, True, Nothing)

        ' These entries appear only for an existing record when AccountingRules.IsFeatureEnabled2
        ' returns True.
        If bExiste AndAlso AccountingRules.IsFeatureEnabled2() Then
            oPP.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276938884), False, False, True, True, Nothing)
            oPP.AddMenu(StringResources.GetCachedString(1275612909), StringResources.GetCachedString(1275612877), False, False, True, True, Nothing)
        End If

        If AppSession.Session.FeatureFlags.IsEditAllowed(True, True) Then
            oPP.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276938790), False, False, True, True, Nothing)

            If bExiste Then
                oPP.AddMenu(StringResources.GetCachedString(1275612712), StringResources.GetCachedString(1275612733), False, False, True, True, Nothing)

                ' The status is read with Val, so an empty field counts as 0; the extra entry is
                ' added only when the status is neither 0 nor 2.
                dSituacao = Val(AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & EscapeSqlText(PhoneBox.Text) & StringResources.GetCachedString(1276645316), False))

                If dSituacao <> 0 AndAlso dSituacao <> 2 Then
                    oPP.AddMenu(StringResources.GetCachedString(1275612688), StringResources.GetCachedString(1275612790), False, False, True, True, Nothing)
                End If
            End If

            oPP.AddMenu(StringResources.GetCachedString(1275612746), StringResources.GetCachedString(1275612766), False, False, True, True, Nothing)

            If AppSession.Session.FeatureFlags.IsAdvancedEnabled() Then
                oPP.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276938857), False, False, True, True, Nothing)
                oPP.AddMenu(StringResources.GetCachedString(1275613101), StringResources.GetCachedString(1275613064), False, False, True, True, Nothing)
            End If

            oPPSub.Title = StringResources.GetCachedString(1275613154)
            oPPSub.AddMenu(StringResources.GetCachedString(1275613176), StringResources.GetCachedString(1275613142), False, False, True, True, Nothing)
            oPPSub.AddMenu(StringResources.GetCachedString(1275612965), StringResources.GetCachedString(1275613027), False, False, True, True, Nothing)
            oPPSub.AddMenu(StringResources.GetCachedString(1275613048), StringResources.GetCachedString(1275612328), False, False, True, True, Nothing)

            oPP.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276939252), False, False, True, True, Nothing)
            ' The submenu holding the three code-generation entries is attached to this item, so
            ' those entries exist only when editing is allowed.
            oPP.AddMenu(StringResources.GetCachedString(1275612345), StringResources.GetCachedString(1275612308), False, False, True, True, oPPSub)
        End If

        sOS = oPP.ShowPopupMenu(GetHelpButton)
        ' The returned key is trimmed and lower-cased before the Select Case, so each Case key
        ' must match in that form.
        sOpcao = LCase(Trim(sOS))

        Select Case sOpcao
            Case StringResources.GetCachedString(1275612877)
                sTexto = String.Empty

                ' Each item of the group becomes a line containing its number, text, formatted
                ' sequence and the NoteBox text.
                aPV = AccountingRules.LoadItemsByGroup(PhoneBox.Text, 0, #1/1/1753#)

                If aPV IsNot Nothing AndAlso aPV.Length > 0 Then
                    For Each oPV As NumberedLabel In aPV
                        sTexto = sTexto & oPV.Number & StringResources.GetCachedString(1276641789) & oPV.Text & StringResources.GetCachedString(1276685624) & ReportHelper.FormatUnitCell(CStr(oPV.Sequence), String.Empty, False) & StringResources.GetCachedString(1276644595) & NoteBox.Text & StringResources.GetCachedString(1276644135)
                    Next
                End If

                ' With no items there is nothing to copy, so an information message is shown and
                ' the branch ends.
                If String.IsNullOrWhiteSpace(sTexto) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275612387), MsgBoxStyle.Information, String.Empty)
                    Exit Select
                End If

                ' The list is prefixed with the product code and today's date as a short date
                ' string.
                sTexto = StringResources.GetCachedString(1275612370) & PhoneBox.Text & StringResources.GetCachedString(1275612208) & Date.Now.Date.ToShortDateString() & StringResources.GetCachedString(1275612220) & sTexto

                If Not NORRARA.Geral.MsgBox_Pergunta(sTexto & StringResources.GetCachedString(1275612168), MsgBoxStyle.OkOnly, StringResources.GetCachedString(1275612264)) Then Exit Select

                ' Reached only when the confirmation returns True; otherwise nothing reaches the
                ' clipboard.
                NORRARA.Geral.CopiaTextoClipboard(sTexto, String.Empty)

            ' Two menu entries share this branch; bZerar is True only for the second, which starts
            ' numbering at 1 instead of after the highest code already stored.
            Case StringResources.GetCachedString(1275613142), StringResources.GetCachedString(1275613027)
                bZerar = sOpcao = StringResources.GetCachedString(1275613027)

                oD = New CodeEntryDialog

                Dim iRet As DialogResult = oD.ShowDialog(Me)

                If iRet = DialogResult.OK OrElse iRet = DialogResult.Yes Then
                    iPos = oD.SelectedLength()

                    sTexto = oD.GetCode()

                    iVal = 1

                    If Not bZerar Then
                        Dim oRs As NORRARA.Dados.Recordset = Nothing

                        ' The query matches the typed prefix followed by iPos copies of the
                        ' database's CarLike1 character. The prefix is then cut from the returned
                        ' value and only its digits kept, so with prefix AB and AB0042 returned,
                        ' iVal becomes 42.
                        If AppSession.GetDatabase.TBExecutaSql(StringResources.GetCachedString(1275612224) & EscapeSqlText(sTexto) & Strings.StrDup(iPos, AppSession.GetDatabase.CarLike1) & StringResources.GetCachedString(1275612604), oRs, String.Empty, True, String.Empty, False) > 0 Then
                            Dim sMaximo As String = oRs.ValueStr(StringResources.GetCachedString(1276964611))

                            iVal = Val(NORRARA.Formatacao.So_Numeros(Strings.Right(sMaximo, sMaximo.Length - sTexto.Length), False))
                        End If

                        oRs = Nothing
                    End If

                    ' The candidate is the prefix joined to iVal formatted to iPos positions by
                    ' ImpZeros.
                    sCodigo = sTexto & NORRARA.Formatacao.ImpZeros(iVal, iPos, False, True, False)

                    sAnterior = sCodigo

                    ' iVal is raised until the candidate code is not already stored. If an
                    ' increment produces the same code as the previous one, the loop cannot
                    ' advance, so iVal is set to -1 to stop it and signal failure.
                    While AppSession.GetDatabase.TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & EscapeSqlText(sCodigo) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617))
                        iVal += 1

                        sCodigo = sTexto & NORRARA.Formatacao.ImpZeros(iVal, iPos, False, True, False)

                        If sAnterior = sCodigo Then
                            iVal = -1
                            Exit While
                        End If

                        sAnterior = sCodigo
                    End While

                    If iVal = -1 Then
                        ' The failure message includes an extra part only when numbering did not
                        ' start from 1.
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275612641) & If(bZerar, String.Empty, StringResources.GetCachedString(1275612479)) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                    Else
                        PhoneBox.Text = sCodigo
                    End If

                    ' TypeCombo is reset to the same entry whether or not a free code was found.
                    TypeCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(TypeCombo, StringResources.GetCachedString(1276651315), True, True, -1)

                    NORRARA.Visual.Forms.Foco(PhoneBox, True, True)
                End If

                ' The dialog is closed and disposed whatever it returned.
                oD.Close()
                oD.Dispose()
                oD = Nothing

            Case StringResources.GetCachedString(1275612328)
                ' The new code comes from TBNovoCodigo for the same table and field used by the
                ' prefix query; the combo reset and focus match the branch above.
                PhoneBox.Text = AppSession.GetDatabase.TBNovoCodigo(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276964611), String.Empty, True, True, False, String.Empty, String.Empty)

                TypeCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(TypeCombo, StringResources.GetCachedString(1276651315), True, True, -1)

                NORRARA.Visual.Forms.Foco(PhoneBox, True, True)

            Case StringResources.GetCachedString(1276135820)
                SubmitReport()

            Case StringResources.GetCachedString(1276629769)
                ValidateFilters(True, String.Empty)

            Case StringResources.GetCachedString(1275613064)
                Dim r As DialogResult = DialogResult.None

                If FormStateHelpers.ShowOrActivateForm(My.Forms.RegistryForm, False, False, True, True, StringResources.GetCachedString(1276646727), DialogMode.Normal, r) Then
                    My.Forms.RegistryForm.GetKeyBox.Text = PhoneBox.Text
                End If

            Case StringResources.GetCachedString(1275612733)
                FormStateHelpers.ShowTextEditorDialog(StringResources.GetCachedString(1275612526), _cachedKey, OutputTarget.InputOptions.None)

            Case StringResources.GetCachedString(1275612790)
                ' FormHolder is initialized before use and set to Nothing after the branch whether
                ' or not an address was selected.
                My.Forms.FormHolder.Initialize(False)

                ' The code and ZipBox text are joined as the address key; only a True result
                ' copies street, city and postal code into _cachedContext and raises the status
                ' flag.
                If My.Forms.FormHolder.SelectAddress(PhoneBox.Text & StringResources.GetCachedString(1276641789) & ZipBox.Text, _cachedContext) Then
                    _cachedContext.Street = My.Forms.FormHolder.SelectedStreet()
                    _cachedContext.City = My.Forms.FormHolder.SelectedCity()
                    _cachedContext.ZipCode = My.Forms.FormHolder.SelectedZipCode()
                    GetStatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.ParteFile)
                End If

                My.Forms.FormHolder = Nothing

            Case StringResources.GetCachedString(1275612766)
                ShowSummaryMessage()

        End Select

        oPP = Nothing
    End Sub

#End Region

End Class
