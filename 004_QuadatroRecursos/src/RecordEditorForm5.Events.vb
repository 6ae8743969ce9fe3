' Handles the events of a record editor form and holds its helpers. It switches between two tab
' layouts along with their label wording, and maps F2/F4 to link handlers. It sets tab icons from
' whether fields are filled, refreshes captions by database lookups keyed on numeric ids, and runs
' checks that return a warning listing matching records. It also manages attachments (visibility,
' opening, deleting, importing) and grid cell lookups. Most methods read RecordIdBox through Val
' as the key shared by database and attachment calls, so it must hold the current record's id
' first. Every attachment change ends with UpdateAttachmentState so the attachment control matches
' the store.
Partial Public NotInheritable Class RecordEditorForm5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When FilterRadioOff is checked, the labels get payable wording, TabPageSlot41 is shown and
    ''' TabPageSlot34 is hidden; otherwise the reverse happens. The selected tab is read before
    ''' hiding, so a user on the tab being hidden is moved to its counterpart.
    ''' </summary>
    Private Sub ToggleLanguageTabs(ByVal sender As Object, ByVal e As System.EventArgs)

        If FilterRadioOff.Checked = True Then

            GetDescriptionLabel.Text = "Contas a Pagar"
            GetStatusLabel.Text = "Informações da Solicitação"
            GetFileTypeLabel.Text = "<Conta a Pagar>"
            HelpTips.SetToolTip(GetFileTypeLabel, "Acessa a Conta a Pagar")

            ' Tab switching is skipped entirely when the control holds no tabs.
            If MainTabControl.TabCount > 0 Then

                Dim blExibeSolicitacao As Boolean

                ' Must be read before OcultaTab runs, because a hidden tab can no longer be the
                ' selected one.
                blExibeSolicitacao = MainTabControl.SelectedTab IsNot Nothing AndAlso MainTabControl.SelectedTab.Equals(TabPageSlot34)

                NORRARA.Visual.Forms.ExibeTab(MainTabControl, TabPageSlot41, 2)

                NORRARA.Visual.Forms.OcultaTab(MainTabControl, TabPageSlot34)

                If blExibeSolicitacao = True Then MainTabControl.SelectedTab = TabPageSlot41

            End If
        Else

            GetDescriptionLabel.Text = StringResources.GetCachedString(1276645214)
            GetStatusLabel.Text = "Informações da Ordem de Serviço"
            GetFileTypeLabel.Text = "<Conta a Receber>"
            HelpTips.SetToolTip(GetFileTypeLabel, "Acessa a Conta a Receber")

            If MainTabControl.TabCount > 0 Then

                Dim blExibeContaReceber As Boolean

                blExibeContaReceber = MainTabControl.SelectedTab IsNot Nothing AndAlso MainTabControl.SelectedTab.Equals(TabPageSlot41)

                NORRARA.Visual.Forms.ExibeTab(MainTabControl, TabPageSlot34, 2)

                NORRARA.Visual.Forms.OcultaTab(MainTabControl, TabPageSlot41)

                If blExibeContaReceber = True Then MainTabControl.SelectedTab = TabPageSlot34

            End If
        End If
    End Sub

    Public Sub RunCommandLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        If Trim(DocIssuerBox.Text) <> String.Empty Then
            If InStr(1, DocIssuerBox.Text, "@", CompareMethod.Text) <= 0 Then
                DocIssuerBox.Text = "@" & DocIssuerBox.Text
                NORRARA.Geral.ExecutarCMD(DocIssuerBox.Text, String.Empty, False, True)
            End If
        End If

    End Sub

    ''' <summary>
    ''' F2 and F4 both behave as a click on LinkLabelSlot06, passing that label as sender and no
    ''' link arguments; the next two handlers do the same for their own links.
    ''' </summary>
    Private Sub OpenLookupOnKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.F4 OrElse e.KeyCode = Keys.F2 Then
            OnEditAddressLinkClicked(LinkLabelSlot06, Nothing)
        End If

    End Sub

    Private Sub OpenSecondLookupOnKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.F4 OrElse e.KeyCode = Keys.F2 Then
            EditPrimaryAddress(GetReportLinkLabel, Nothing)
        End If

    End Sub

    Private Sub OpenThirdLookupOnKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.F4 OrElse e.KeyCode = Keys.F2 Then
            EditSecondaryAddress(GetImportLinkLabel, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Loads data automatically only when the session parameter evaluates numerically to 1; Val
    ''' turns a missing or non-numeric value into 0, so nothing loads then.
    ''' </summary>
    Private Sub CheckAutoLoadOnShow(ByVal sender As Object, ByVal e As System.EventArgs)

        If Val(AppSession.Session.FieldValues.PegarParametro("SETOR EMT", "CAD_GERAL")) = 1 Then
            AutoLoadData()
        End If

    End Sub

    ''' <summary>
    ''' DocumentsTab shows the phone icon while ExtraBox holds any non-whitespace text and none
    ''' otherwise; the next two handlers apply the same rule to other box/tab pairs.
    ''' </summary>
    Private Sub UpdateFirstImageKey(ByVal sender As Object, ByVal e As System.EventArgs)

        If Trim(ExtraBox.Text) = String.Empty Then
            DocumentsTab.ImageKey = String.Empty
        Else
            DocumentsTab.ImageKey = "icon_telefone.ico"
        End If

    End Sub

    Private Sub UpdateSecondImageKey(ByVal sender As Object, ByVal e As System.EventArgs)

        If Trim(BirthPlaceBox.Text) = String.Empty Then
            SecondContactTab.ImageKey = String.Empty
        Else
            SecondContactTab.ImageKey = "icon_telefone.ico"
        End If

    End Sub

    Private Sub UpdateThirdImageKey(ByVal sender As Object, ByVal e As System.EventArgs)

        If Trim(MotherNameBox.Text) = String.Empty Then
            AddressTab.ImageKey = String.Empty
        Else
            AddressTab.ImageKey = "icon_telefone.ico"
        End If

    End Sub

    Private Sub RefreshFieldCaption(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The condition ends with Val of GetNameTextBox, so blank or non-numeric input becomes 0,
        ' and "12abc" looks up 12.
        TextBoxSlot60.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214),
                                                              "IDCliente",
                                                                StringResources.GetCachedString(1276644309) & Val(GetNameTextBox.Text), False)

    End Sub

    ''' <summary>
    ''' Returns an empty string when NameBox is blank or the query finds no rows. Otherwise it
    ''' returns a warning naming each matching row's PourchOrder and a second column, and also shows
    ''' it when showMessage is True. Callers can treat any non-empty result as a conflict.
    ''' </summary>
    Private Function ValidateAndBuildMessage(ByRef showMessage As Boolean) As String

        Dim recPurchOrder As NORRARA.Dados.Recordset = Nothing
        Dim strListaPO As String = String.Empty

        If Trim(NameBox.Text) = String.Empty Then Return String.Empty

        ' NameBox text passes through ProcessaApostrofe before it is joined into the SQL, and the
        ' numeric value of RecordIdBox is appended. The list is built only when TBExecutaSql
        ' reports more than zero.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275622748) & NORRARA.Dados.SqlConverte.ProcessaApostrofe(NameBox.Text) & StringResources.GetCachedString(1276171222) & Val(RecordIdBox.Text),
                                                 recPurchOrder, String.Empty, True, String.Empty, False) > 0 Then

            ' Each row appends a separator fragment plus "PO - value", so three rows give three
            ' entries in query order.
            Do While Not recPurchOrder.EOF
                strListaPO = strListaPO & StringResources.GetCachedString(1276171051) & recPurchOrder.Value("PourchOrder") & " - " & recPurchOrder.Value(StringResources.GetCachedString(1276645214))
                recPurchOrder.MoveNext()
            Loop

        End If

        ' Tabs and line breaks are stripped from the status label so it fits on one line inside
        ' the brackets; vbCrLf is removed before a lone vbCr, and a lone line feed stays.
        Dim strMsg As String = Replace(GetStatusLabel.Text, Chr(9), String.Empty)
        strMsg = Replace(strMsg, vbCrLf, String.Empty)
        strMsg = Replace(strMsg, Chr(9), String.Empty)
        strMsg = Replace(strMsg, vbCr, String.Empty)
        strMsg = "Cliente incorreto [" & strMsg & "]" & vbCrLf & "Verificar uma das Purchase Orders:" & strListaPO

        ' The message is built even with an empty list, but it is only shown and returned when at
        ' least one row was found.
        If strListaPO <> String.Empty Then

            If showMessage = True Then
                NORRARA.Geral.MsgBox(strMsg, MsgBoxStyle.Exclamation, String.Empty)
            End If

            Return strMsg

        End If

        Return String.Empty

    End Function

    ''' <summary>
    ''' Same flow as ValidateAndBuildMessage, but it checks NoteBox with a different query fragment
    ''' and the message omits the status label text.
    ''' </summary>
    Private Function ValidateSecondAndBuildMessage(ByRef showMessage As Boolean) As String

        Dim recPurchOrder As NORRARA.Dados.Recordset = Nothing
        Dim strListaPO As String = String.Empty

        If Trim(NoteBox.Text) = String.Empty Then Return String.Empty

        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275622107) & NORRARA.Dados.SqlConverte.ProcessaApostrofe(NoteBox.Text) & StringResources.GetCachedString(1276171222) & Val(RecordIdBox.Text),
                                                 recPurchOrder, String.Empty, True, String.Empty, False) > 0 Then

            Do While Not recPurchOrder.EOF
                strListaPO = strListaPO & StringResources.GetCachedString(1276171051) & recPurchOrder.Value("PourchOrder") & " - " & recPurchOrder.Value(StringResources.GetCachedString(1276645214))
                recPurchOrder.MoveNext()
            Loop

        End If

        Dim strMsg As String = "Cliente incorreto" & vbCrLf & "Verificar uma das Purchase Orders:" & strListaPO

        If strListaPO <> String.Empty Then

            If showMessage = True Then
                NORRARA.Geral.MsgBox(strMsg, MsgBoxStyle.Exclamation, String.Empty)
            End If

            Return strMsg

        End If

        Return String.Empty

    End Function

    Private Sub RefreshDescriptionField(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Same lookup pattern, keyed on the numeric value of GetEmailTextBox; an unmatched or
        ' blank id gives whatever TBLerCampoTabela returns for no match.
        TextBoxSlot56.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(GetEmailTextBox.Text), False)

    End Sub

    Private Sub RefreshCodeField(ByVal sender As Object, ByVal e As System.EventArgs)

        ProjectClientBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276685597), StringResources.GetCachedString(1276644309) & Val(GetFilterTextBox.Text), False)

    End Sub

    Public Sub OpenChildFormLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        ' Opens a fresh instance of this same form rather than the default one, so several editors
        ' can be open at once.
        Dim frm As New RecordEditorForm5
        If FormStateHelpers.ShowOrActivateForm(frm, False, False, True, True, StringResources.GetCachedString(1276646232), 0, System.Windows.Forms.DialogResult.None) = True Then
            ' Offsets the child by 60 pixels right and down so it does not exactly cover this
            ' form, then gives it TextBoxSlot20's text as its record id.
            frm.Left += 60
            frm.Top += 60
            frm.RecordIdBox.Text = TextBoxSlot20.Text
        End If

    End Sub

    ''' <summary>
    ''' With the lock checked, the attachment control is hidden and nothing else runs. Otherwise it
    ''' is visible only when a record exists for the current id, and TemAnexo reflects whether the
    ''' store holds an ImagensTerceiros entry at index 0 for that id.
    ''' </summary>
    Private Sub UpdateAttachmentState()

        If GetLockButton.Checked = True Then
            GetAttachments.Visible = False
            Exit Sub
        End If

        GetAttachments.Visible = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(RecordIdBox.Text), True, "PourchOrder")
        ' CStr(Val(...)) normalises the id, e.g. " 0042" becomes "42", so every attachment call
        ' uses the same key.
        GetAttachments.TemAnexo = AppSession.Session.FieldValues.GetAttachmentStore().RecordExists(AttachmentStore.AttachmentCategory.ImagensTerceiros, CStr(Val(RecordIdBox.Text)), 0)

    End Sub

    Private Sub PrintRecordReport()

        ' Extracts the stored image to a file and hands the returned path to ExecutarCMD for
        ' opening.
        NORRARA.Geral.ExecutarCMD(AppSession.Session.FieldValues.GetAttachmentStore().ExtractImageToFile(AttachmentStore.AttachmentCategory.ImagensTerceiros, CStr(Val(RecordIdBox.Text)), 0, Nothing, True, True, String.Empty), String.Empty, False, True)

    End Sub

    Private Sub DeleteRecordImage()

        ' Deletion happens only after the access check passes; the control is then refreshed so it
        ' stops showing the removed attachment.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646232), StringResources.GetCachedString(1276644140), 1, True, String.Empty, False) = True Then

            AppSession.Session.FieldValues.GetAttachmentStore().DeleteRecord(AttachmentStore.AttachmentCategory.ImagensTerceiros, CStr(Val(RecordIdBox.Text)), 0, String.Empty)

            UpdateAttachmentState()

        End If

    End Sub

    Private Sub RefreshIfImageExists()

        ' The control is refreshed only when the import returns non-blank text; an empty result
        ' leaves it as it was.
        If Trim(AppSession.Session.FieldValues.GetAttachmentStore().ImportImage(CStr(Val(RecordIdBox.Text)), AttachmentStore.AttachmentCategory.ImagensTerceiros, 0, StringResources.GetCachedString(1275621983))) <> String.Empty Then
            UpdateAttachmentState()
        End If

    End Sub

    Public Sub OpenPickerLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        ' Works on the shared default instance of RecordMaintenanceForm4, so an already-open copy
        ' is reused and its fields are overwritten with the city and state boxes.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm4, False, False, True, True, StringResources.GetCachedString(1276646599), 0, System.Windows.Forms.DialogResult.None) = True Then
            My.Forms.RecordMaintenanceForm4.txtnumhcl.Text = GetCityTextBox.Text
            My.Forms.RecordMaintenanceForm4.lblNome.Text = GetStateTextBox.Text
        End If

    End Sub

    Private Sub ClearPickerFields(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Runs the lookup dialog with the two boxes as its targets.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646599), New NORRARA.Visual.TextBox() {GetCityTextBox, GetStateTextBox}, String.Empty, String.Empty, 0, String.Empty)

    End Sub

    Public Sub OpenSecondPickerLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        ' Same as OpenPickerLinkClicked, but copies the name and alias boxes into the shared form.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm4, False, False, True, True, StringResources.GetCachedString(1276646599), 0, System.Windows.Forms.DialogResult.None) = True Then

            My.Forms.RecordMaintenanceForm4.txtnumhcl.Text = GetTextName.Text
            My.Forms.RecordMaintenanceForm4.lblNome.Text = GetTextAlias.Text

        End If

    End Sub

    Private Sub ClearSecondPickerFields(ByVal sender As Object, ByVal e As System.EventArgs)

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646599), New NORRARA.Visual.TextBox() {GetTextName, GetTextAlias}, String.Empty, String.Empty, 0, String.Empty)

    End Sub

    Private Sub ReloadRecordView()

        ' Runs only when AlertButton.Tag is numerically 1; a missing or non-numeric tag gives 0
        ' and skips it.
        If Val(AlertButton.Tag) = 1 Then

            If FormStateHelpers.ShowOrActivateForm(My.Forms.ReportForm3,
                                       False, False, True,
                                       True,
                                       "Deseja incluir novo Equipamento ?",
                                       3, System.Windows.Forms.DialogResult.None) = True Then

                ' DoEvents lets the newly shown form process pending messages before its controls
                ' are set, and again before RefreshLayout so the new filter values are in place.
                Application.DoEvents()
                My.Forms.ReportForm3.GetCategoryComboBox.SelectedIndex = 0
                My.Forms.ReportForm3.ResetFilters(True, True)
                My.Forms.ReportForm3.GetMinValueTextBox.Text = RecordIdBox.Text
                Application.DoEvents()
                My.Forms.ReportForm3.RefreshLayout()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Negative rows are ignored. For column 1, a lookup dialog fills an ItemText and its text goes
    ''' into column 0 of that row; if the dialog returns False, cancel is set so the caller rejects
    ''' the edit.
    ''' </summary>
    Private Sub ValidateGridCell(ByVal row As Integer, ByVal col As Integer, ByRef cancel As Boolean)

        If row < 0 Then Exit Sub

        Select Case col

            Case 1
                Dim RecordX As NORRARA.Visual.ItemText

                RecordX = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)

                If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646251), RecordX, String.Empty, String.Empty, 0, String.Empty) = True Then

                    MSH.TextMatrix(row, 0) = RecordX.Text
                Else
                    cancel = True
                End If

                RecordX = Nothing
        End Select

    End Sub

    ''' <summary>
    ''' Only column 0 triggers work. The cell is read as a number and queried, and column 2 receives
    ''' the matching field, or is blanked when no row comes back.
    ''' </summary>
    Private Sub LoadGridCellValue(ByVal row As Integer,
                     ByVal col As Integer,
                     ByVal refresh As Boolean)

        If row < 0 Then Exit Sub

        Dim Horas As Integer
        Dim recClientes As NORRARA.Dados.Recordset = Nothing

        Select Case col

            Case 0
                ' Val then CInt: "15abc" becomes 15 and a blank cell becomes 0, so the query
                ' always gets an integer.
                Horas = CInt(Val(MSH.TextMatrix(row, 0)))
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275622323) & CStr(Horas),
                                    recClientes, String.Empty, True, String.Empty, False) > 0 Then
                    MSH.SetValue(row, 2, recClientes.Value(StringResources.GetCachedString(1276650351)))
                Else
                    MSH.SetValue(row, 2, String.Empty)
                End If
                recClientes = Nothing

        End Select

    End Sub

    Private Sub FillLookupFromGrid(ByVal row As Integer,
                     ByVal col As Integer,
                     ByVal action As String)


        ' The action is trimmed and lowercased before matching, so " ABC " and "abc" select the
        ' same case.
        Select Case LCase(Trim(action))

            Case StringResources.GetCachedString(1276645968)

                If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm11,
                                           False, False, True, True, StringResources.GetCachedString(1276646251), 0, System.Windows.Forms.DialogResult.None) = True Then

                    ' Copies the code only when both indices are non-negative; with a negative
                    ' index the form still opens, but its code box is left as it was.
                    If row >= 0 And col >= 0 Then My.Forms.RecordEditForm11.GetCodeTextBox.Text = MSH.TextMatrix(row, 0)

                End If

        End Select

    End Sub

    ''' <summary>
    ''' Checking the box shows three controls. Unchecking hides them and also clears GetCheckActive
    ''' and pnRelatorioEletrica's text, so hidden values do not linger.
    ''' </summary>
    Private Sub ToggleOptionalPanels(ByVal sender As Object, ByVal e As System.EventArgs)

        If chkelêtrica.Checked = True Then

            GetLabelValue.Visible = True
            pnRelatorioEletrica.Visible = True
            GetCheckActive.Visible = True

        Else

            GetCheckActive.Visible = False
            GetCheckActive.Checked = False
            GetLabelValue.Visible = False
            pnRelatorioEletrica.Visible = False
            pnRelatorioEletrica.Text = String.Empty

        End If

    End Sub

    Private Sub ClearSelectedField(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim RecordX As NORRARA.Visual.TextBox

        ' The box goes through a local variable and is assigned back after the dialog, keeping the
        ' field in step with what the dialog holds.
        RecordX = GetTextSearch
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646435), RecordX, String.Empty, String.Empty, 0, String.Empty)
        GetTextSearch = RecordX

    End Sub

    Public Sub PickCodeLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm, False, False, True, True, StringResources.GetCachedString(1276646435), 0, System.Windows.Forms.DialogResult.None) = True Then

            ' Val strips the text to a number, so "007" is written as 7 and a blank box as 0.
            My.Forms.RecordEditForm.codeTextBox.Text = Val(GetTextSearch.Text)

        End If

    End Sub


    Private Sub RefreshNameField(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Reads the RepRel field for the numeric value of GetTextSearch into GetTextFilter.
        GetTextFilter.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), "RepRel", StringResources.GetCachedString(1276644309) & Val(GetTextSearch.Text), False)

    End Sub

End Class
