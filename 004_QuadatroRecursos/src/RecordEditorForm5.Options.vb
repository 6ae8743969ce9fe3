' Gives the record editor form its options popup and the lookup and multi-select handlers behind
' its text fields. VerOpcoes builds a main popup menu and, when a record exists for the operator
' code, a nested submenu gated by feature flags, two check boxes and access checks. The chosen key
' then either opens another form pre-filled with that code or runs a MainForm action or the
' validation summary. The Lookup handlers pass a target text box to
' FormStateHelpers.ShowLookupDialog, and the Select handlers fill a checkable grid from a query
' and join the marked rows into one box. Closing the form saves the selected tab of two tab
' controls.
Imports NORRARA.Dados
Imports NORRARA.Visual
Imports NORRARA.Visual.Telas

Partial Public NotInheritable Class RecordEditorForm5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its Val value is the code used in the existence query and copied into the forms opened from
    ''' the menu, so "42abc" becomes 42 and an empty box becomes 0.
    ''' </summary>
    Friend WithEvents TBCodigoOperador As NORRARA.Visual.TextBox
    ''' <summary>
    ''' The options popup is shown anchored to this button.
    ''' </summary>
    Friend WithEvents GetCloseButton2 As System.Windows.Forms.Button
    ''' <summary>
    ''' Lookup targets: each of these boxes is written directly by ShowLookupDialog, except the zip
    ''' box, which gets a value read from a table.
    ''' </summary>
    Friend WithEvents GetTotalTextBox As NORRARA.Visual.TextBox
    Friend WithEvents GetNotesTextBox As NORRARA.Visual.TextBox
    Friend WithEvents GetReferenceTextBox As NORRARA.Visual.TextBox
    Friend WithEvents GetAddressTextBox As NORRARA.Visual.TextBox
    Friend WithEvents TextBoxSlot20 As NORRARA.Visual.TextBox
    Friend WithEvents GetPhoneTextBox As NORRARA.Visual.TextBox
    Friend WithEvents GetZipTextBox As NORRARA.Visual.TextBox
    Friend WithEvents GetEmailTextBox As NORRARA.Visual.TextBox
    Friend WithEvents GetFilterTextBox As NORRARA.Visual.TextBox
    ''' <summary>
    ''' Filled by the Select handlers with the marked grid values joined by a separator, so each may
    ''' hold several values at once.
    ''' </summary>
    Friend WithEvents TextBoxSlot46 As NORRARA.Visual.TextBox
    Friend WithEvents TextBoxSlot44 As NORRARA.Visual.TextBox
    Friend WithEvents TextBoxSlot42 As NORRARA.Visual.TextBox
    ''' <summary>
    ''' Its selected tab is saved on closing together with MainTabs.
    ''' </summary>
    Friend WithEvents SetMainTabControl As System.Windows.Forms.TabControl

    ''' <summary>
    ''' Each Case below matches a resource string that was also passed as the second argument of an
    ''' AddMenu call, so that argument acts as the item key. Renaming a key means changing both
    ''' places.
    ''' </summary>
    Private Sub VerOpcoes(ByVal Sender As Object, ByVal e As System.EventArgs)
        Dim menu As New PopUpMenu
        Dim menu1 As New PopUpMenu
        Dim Opcao As String
        menu1.Title = StringResources.GetCachedString(1275615812)
        menu1.AddMenu(StringResources.GetCachedString(1276629797), StringResources.GetCachedString(1276629769), False, False, True, True, Nothing)
        menu1.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276938790), False, False, True, True, Nothing)
        menu1.AddMenu(StringResources.GetCachedString(1275615836), StringResources.GetCachedString(1275616180), False, False, True, True, Nothing)
        menu1.AddMenu(StringResources.GetCachedString(1275616139), StringResources.GetCachedString(1275616226), False, False, True, True, Nothing)
        menu1.AddMenu(StringResources.GetCachedString(1275616240), StringResources.GetCachedString(1275616215), False, False, True, True, Nothing)
        menu1.AddMenu(StringResources.GetCachedString(1275616043), StringResources.GetCachedString(1275616016), False, False, True, True, Nothing)

        ' The submenu exists only when this check passes; the condition is a resource prefix plus
        ' Val of the operator code, e.g. "0012" gives the prefix followed by 12.
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(TBCodigoOperador.Text), True, StringResources.GetCachedString(1276682617)) Then
            menu.Title = StringResources.GetCachedString(1275616102)
            ' Both optional groups sit behind this flag; when it fails the submenu still gets the
            ' separator and its last entry.
            If AppSession.Session.FeatureFlags.IsAllowed(True, False) Then
                If FlagCheckA.Checked Then
                    ' The access key checked here is the same resource later passed to
                    ' ShowOrActivateForm for this entry, so a user sees an item only if the form
                    ' it opens would pass that check.
                    If AccessControl.CheckAccess(StringResources.GetCachedString(1276647384), StringResources.GetCachedString(1276644140), CType(0, DialogMode), False, "", False) Then menu.AddMenu(StringResources.GetCachedString(1275616123), StringResources.GetCachedString(1275616094), False, False, True, True, Nothing)
                    If AccessControl.CheckAccess(StringResources.GetCachedString(1276647189), StringResources.GetCachedString(1276644140), CType(0, DialogMode), False, "", False) Then menu.AddMenu(StringResources.GetCachedString(1275615409), StringResources.GetCachedString(1275615377), False, False, True, True, Nothing)
                End If
                ' The second group needs the advanced flag and FlagCheckB as well as the outer
                ' flag.
                If AppSession.Session.FeatureFlags.IsAdvanced() AndAlso FlagCheckB.Checked Then
                    If AccessControl.CheckAccess(StringResources.GetCachedString(1276646547), StringResources.GetCachedString(1276644140), CType(0, DialogMode), False, "", False) Then menu.AddMenu(StringResources.GetCachedString(1275615464), StringResources.GetCachedString(1275615436), False, False, True, True, Nothing)
                    If AccessControl.CheckAccess(StringResources.GetCachedString(1276646625), StringResources.GetCachedString(1276644140), CType(0, DialogMode), False, "", False) Then menu.AddMenu(StringResources.GetCachedString(1275615268), StringResources.GetCachedString(1275615236), False, False, True, True, Nothing)
                End If
            End If
            ' The separator and final entry are added unconditionally, so the submenu is never
            ' empty when attached.
            menu.AddSep()
            menu.AddMenu(StringResources.GetCachedString(1275615260), StringResources.GetCachedString(1275615309), False, False, True, True, Nothing)
            menu1.AddSep()
            ' The submenu is attached by passing it as the last argument, under its own title and
            ' with an empty key.
            menu1.AddMenu(menu.Title, "", False, False, True, True, menu)
        End If

        ' The returned text is trimmed and lower-cased before matching, so a key must be stored
        ' lower-case and unpadded to hit its Case; a choice with no Case does nothing.
        Opcao = menu1.ShowPopupMenu(GetCloseButton2)
        Select Case LCase(Trim(Opcao))
            Case StringResources.GetCachedString(1275615309)
                ' Every form-opening branch acts only if ShowOrActivateForm returns True. Here the
                ' tab, code, cleared document box, focus and radio choice are all set before
                ' Search, so the search runs with them.
                If FormStateHelpers.ShowOrActivateForm(My.Forms.ConsultaForm2, False, False, True, False, StringResources.GetCachedString(1276646392), CType(0, DialogMode), System.Windows.Forms.DialogResult.None) Then
                    My.Forms.ConsultaForm2.TabControlMenu.SelectedIndex = 1
                    ' Assigning Val to Text drops leading zeros and text, so "007" is written as
                    ' "7".
                    My.Forms.ConsultaForm2.GetCodeBox.Text = Val(TBCodigoOperador.Text)
                    My.Forms.ConsultaForm2.GetDocumentBox.Text = ""
                    NORRARA.Visual.Forms.Foco(My.Forms.ConsultaForm2.GetCodeBox, True, True)
                    My.Forms.ConsultaForm2.GetRadioClosed.Checked = True
                    My.Forms.ConsultaForm2.Search()
                End If
            Case StringResources.GetCachedString(1275616094)
                If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm4, False, False, True, False, StringResources.GetCachedString(1276647384), CType(0, DialogMode), System.Windows.Forms.DialogResult.None) Then
                    ' The new-record button is clicked before the code is written, so the code
                    ' lands in the form after whatever that click does; the same order holds in
                    ' the next three branches.
                    My.Forms.RecordEditForm4.ButtonNovaLiberacao.PerformClick()
                    My.Forms.RecordEditForm4.TBCodigoCliente.Text = Val(TBCodigoOperador.Text)
                    NORRARA.Visual.Forms.Foco(My.Forms.RecordEditForm4.TBCodigoCliente, True, True)
                End If
            Case StringResources.GetCachedString(1275615377)
                If FormStateHelpers.ShowOrActivateForm(My.Forms.SelectionForm, False, False, True, False, StringResources.GetCachedString(1276647189), CType(0, DialogMode), System.Windows.Forms.DialogResult.None) Then
                    My.Forms.SelectionForm.NewButton.PerformClick()
                    My.Forms.SelectionForm.GetComplementTextBox.Text = Val(TBCodigoOperador.Text)
                    NORRARA.Visual.Forms.Foco(My.Forms.SelectionForm.GetComplementTextBox, True, True)
                End If
            Case StringResources.GetCachedString(1275615436)
                If FormStateHelpers.ShowOrActivateForm(My.Forms.ImportForm, False, False, True, False, StringResources.GetCachedString(1276646547), CType(0, DialogMode), System.Windows.Forms.DialogResult.None) Then
                    My.Forms.ImportForm.NewButton.PerformClick()
                    My.Forms.ImportForm.SearchBox.Text = Val(TBCodigoOperador.Text)
                    NORRARA.Visual.Forms.Foco(My.Forms.ImportForm.SearchBox, True, True)
                End If
            Case StringResources.GetCachedString(1275615236)
                If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm3, False, False, True, False, StringResources.GetCachedString(1276646625), CType(0, DialogMode), System.Windows.Forms.DialogResult.None) Then
                    My.Forms.RecordMaintenanceForm3.NewButton.PerformClick()
                    My.Forms.RecordMaintenanceForm3.ResponsibleBox.Text = Val(TBCodigoOperador.Text)
                    NORRARA.Visual.Forms.Foco(My.Forms.RecordMaintenanceForm3.ResponsibleBox, True, True)
                End If
            Case StringResources.GetCachedString(1276629769)
                ShowValidationSummary()
            Case StringResources.GetCachedString(1275616180)
                ' The MainForm handlers are called directly with no sender or event arguments.
                My.Forms.MainForm.RunFirstOption(Nothing, Nothing)
            Case StringResources.GetCachedString(1275616226)
                My.Forms.MainForm.RunSecondOption(Nothing, Nothing)
            Case StringResources.GetCachedString(1275616215)
                My.Forms.MainForm.RunThirdOption(Nothing, Nothing)
            Case StringResources.GetCachedString(1275616016)
                My.Forms.MainForm.RunFourthOption(Nothing, Nothing)
        End Select

        menu = Nothing
        menu1 = Nothing
    End Sub

    Private Sub LookupTotal(ByVal Sender As Object, ByVal e As System.EventArgs)
        ' Opens a lookup that writes its result straight into the total box; the email lookup uses
        ' the same resource with a different target.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), GetTotalTextBox, "", "", CType(0, AddressSearchForm.FieldSlot), "")
    End Sub

    Private Sub LookupNotes(ByVal Sender As Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643818), GetNotesTextBox, "", "", CType(0, AddressSearchForm.FieldSlot), "")
    End Sub

    Private Sub LookupReference(ByVal Sender As Object, ByVal e As System.EventArgs)
        ' The reference lookup is filtered by the notes box value: notes "15" gives the filter
        ' prefix followed by 15, and empty notes gives 0. The notes lookup should therefore be
        ' filled first.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643831), GetReferenceTextBox, StringResources.GetCachedString(1276526326) & Val(GetNotesTextBox.Text), "", CType(0, AddressSearchForm.FieldSlot), "")
    End Sub

    Private Sub LookupAddress(ByVal Sender As Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646528), GetAddressTextBox, "", "", CType(0, AddressSearchForm.FieldSlot), "")
    End Sub

    Private Sub LookupSlot20(ByVal Sender As Object, ByVal e As System.EventArgs)
        ' Same lookup resource as the total and email boxes, but with an extra filter argument.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), TextBoxSlot20, StringResources.GetCachedString(1275615660), "", CType(0, AddressSearchForm.FieldSlot), "")
    End Sub

    Private Sub LookupPhone(ByVal Sender As Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643678), GetPhoneTextBox, "", "", CType(0, AddressSearchForm.FieldSlot), "")
    End Sub

    Private Sub LookupZip(ByVal Sender As Object, ByVal e As System.EventArgs)
        ' Uses a temporary ItemText as the lookup target, so the raw choice never reaches the
        ' screen.
        Dim item As New ItemText("", "", "")
        item.Text = ""
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645901), item, "", "", CType(0, AddressSearchForm.FieldSlot), "")
        ' An empty or blank choice leaves the zip box unchanged. Otherwise the chosen value,
        ' passed through Val, keys a single-field table read whose result goes into the zip box.
        If Trim(item.Text) <> "" Then
            GetZipTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276685597), StringResources.GetCachedString(1276644309) & Val(item.Text), False)
            item = Nothing
        End If
    End Sub

    Private Sub LookupEmail(ByVal Sender As Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), GetEmailTextBox, "", "", CType(0, AddressSearchForm.FieldSlot), "")
    End Sub

    Private Sub LookupFilter(ByVal Sender As Object, ByVal e As System.EventArgs)
        ' Uses the same lookup resource as LookupZip but writes the choice itself instead of a
        ' field read from it.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645901), GetFilterTextBox, "", "", CType(0, AddressSearchForm.FieldSlot), "")
    End Sub

    ''' <summary>
    ''' A query result of zero or less exits before the dialog exists, leaving the slot box
    ''' untouched.
    ''' </summary>
    Private Sub SelectSlot46(ByVal Sender As Object, ByVal e As System.EventArgs)
        Dim frm As frmSelecionar
        Dim rs As Recordset = Nothing
        Dim i, linha As Integer
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275615627), rs, "", True, "", False) <= 0 Then
            rs = Nothing
            Exit Sub
        End If
        frm = New frmSelecionar
        ' The dialog is hidden while it is configured and filled, then shown modally over this
        ' form.
        DirectCast(frm, System.Windows.Forms.Control).Hide()
        frm.ConfiguraForm(StringResources.GetCachedString(1275615687), StringResources.GetCachedString(1275615534), False, True)
        ' Two text columns: the first gets the numeric field as text and the second the string
        ' field, which is the one joined into the box.
        frm.GridSelecao.AddColText(StringResources.GetCachedString(1276778758), CType(0, TiposDados), 0, True, "", 2, True, KnownColor.Transparent, KnownColor.Transparent, True, DataGridViewContentAlignment.NotSet)
        frm.GridSelecao.AddColText(StringResources.GetCachedString(1276645214), CType(0, TiposDados), 0, True, "", 2, True, KnownColor.Transparent, KnownColor.Transparent, True, DataGridViewContentAlignment.NotSet)
        Do While Not rs.EOF
            linha = frm.GridSelecao.AddRow()
            frm.GridSelecao.TextMatrix(linha, 1) = CStr(rs.ValueInteger(StringResources.GetCachedString(1276644844)))
            frm.GridSelecao.TextMatrix(linha, 2) = rs.ValueStr(StringResources.GetCachedString(1276645214))
            rs.MoveNext()
        Loop
        DirectCast(frm, System.Windows.Forms.Form).ShowDialog(DirectCast(Me, System.Windows.Forms.IWin32Window))
        ' Only an accepted dialog changes the box: it is cleared and the marked rows'
        ' second-column values are appended with the separator between them only. Marking "A" and
        ' "C" gives A, separator, C; marking nothing leaves the box empty.
        If frm.Ok Then
            TextBoxSlot46.Text = ""
            For i = 0 To frm.GridSelecao.Rows - 1
                If frm.LinhaMarcada(i) Then
                    TextBoxSlot46.Text = TextBoxSlot46.Text & If(TextBoxSlot46.Text = "", "", StringResources.GetCachedString(1276647805)) & frm.DadosSelecao(i, 2)
                End If
            Next
        End If
        rs = Nothing
        ' The dialog is disposed here once its selection has been read.
        frm.Dispose()
        frm = Nothing
    End Sub

    ''' <summary>
    ''' Same pattern as SelectSlot46 with its own query and title. Here both columns come from
    ''' rs.Value through CStr rather than the typed readers.
    ''' </summary>
    Private Sub SelectSlot44(ByVal Sender As Object, ByVal e As System.EventArgs)
        Dim frm As frmSelecionar
        Dim rs As Recordset = Nothing
        Dim i, linha As Integer
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275615615), rs, "", True, "", False) <= 0 Then
            rs = Nothing
            Exit Sub
        End If
        frm = New frmSelecionar
        DirectCast(frm, System.Windows.Forms.Control).Hide()
        frm.ConfiguraForm(StringResources.GetCachedString(1275619006), StringResources.GetCachedString(1275619046), False, True)
        frm.GridSelecao.AddColText(StringResources.GetCachedString(1276778758), CType(0, TiposDados), 0, True, "", 2, True, KnownColor.Transparent, KnownColor.Transparent, True, DataGridViewContentAlignment.NotSet)
        frm.GridSelecao.AddColText(StringResources.GetCachedString(1276645214), CType(0, TiposDados), 0, True, "", 2, True, KnownColor.Transparent, KnownColor.Transparent, True, DataGridViewContentAlignment.NotSet)
        Do While Not rs.EOF
            linha = frm.GridSelecao.AddRow()
            frm.GridSelecao.TextMatrix(linha, 1) = CStr(rs.Value(StringResources.GetCachedString(1276644844)))
            frm.GridSelecao.TextMatrix(linha, 2) = CStr(rs.Value(StringResources.GetCachedString(1276645214)))
            rs.MoveNext()
        Loop
        DirectCast(frm, System.Windows.Forms.Form).ShowDialog(DirectCast(Me, System.Windows.Forms.IWin32Window))
        If frm.Ok Then
            TextBoxSlot44.Text = ""
            For i = 0 To frm.GridSelecao.Rows - 1
                If frm.LinhaMarcada(i) Then
                    TextBoxSlot44.Text = TextBoxSlot44.Text & If(TextBoxSlot44.Text = "", "", StringResources.GetCachedString(1276647805)) & frm.DadosSelecao(i, 2)
                End If
            Next
        End If
        rs = Nothing
        frm = Nothing
    End Sub

    ''' <summary>
    ''' Runs the same query as SelectSlot44 with a different title, so both slots offer the same
    ''' list; the result goes to TextBoxSlot42.
    ''' </summary>
    Private Sub SelectSlot42(ByVal Sender As Object, ByVal e As System.EventArgs)
        Dim frm As frmSelecionar
        Dim rs As Recordset = Nothing
        Dim i, linha As Integer
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275615615), rs, "", True, "", False) <= 0 Then
            rs = Nothing
            Exit Sub
        End If
        frm = New frmSelecionar
        DirectCast(frm, System.Windows.Forms.Control).Hide()
        frm.ConfiguraForm(StringResources.GetCachedString(1275618868), StringResources.GetCachedString(1275618846), False, True)
        frm.GridSelecao.AddColText(StringResources.GetCachedString(1276778758), CType(0, TiposDados), 0, True, "", 2, True, KnownColor.Transparent, KnownColor.Transparent, True, DataGridViewContentAlignment.NotSet)
        frm.GridSelecao.AddColText(StringResources.GetCachedString(1276645214), CType(0, TiposDados), 0, True, "", 2, True, KnownColor.Transparent, KnownColor.Transparent, True, DataGridViewContentAlignment.NotSet)
        Do While Not rs.EOF
            linha = frm.GridSelecao.AddRow()
            frm.GridSelecao.TextMatrix(linha, 1) = CStr(rs.Value(StringResources.GetCachedString(1276644844)))
            frm.GridSelecao.TextMatrix(linha, 2) = CStr(rs.Value(StringResources.GetCachedString(1276645214)))
            rs.MoveNext()
        Loop
        DirectCast(frm, System.Windows.Forms.Form).ShowDialog(DirectCast(Me, System.Windows.Forms.IWin32Window))
        If frm.Ok Then
            TextBoxSlot42.Text = ""
            For i = 0 To frm.GridSelecao.Rows - 1
                If frm.LinhaMarcada(i) Then
                    TextBoxSlot42.Text = TextBoxSlot42.Text & If(TextBoxSlot42.Text = "", "", StringResources.GetCachedString(1276647805)) & frm.DadosSelecao(i, 2)
                End If
            Next
        End If
        rs = Nothing
        frm = Nothing
    End Sub

    ''' <summary>
    ''' Both validations run with False and their texts are concatenated; a message box, prefixed
    ''' with a header string, appears only if either returned text.
    ''' </summary>
    Private Sub ShowValidationSummary()
        Dim Mensagem As String
        Mensagem = ValidateAndBuildMessage(False)
        Mensagem = Mensagem & ValidateSecondAndBuildMessage(False)
        If Mensagem <> "" Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276170761) & Mensagem, MsgBoxStyle.Information, "")
        End If
    End Sub

    ''' <summary>
    ''' Handles the form's own FormClosing event, so the selected tabs are saved on every close.
    ''' </summary>
    Private Sub SaveTabsOnClosing(ByVal Sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FormStateHelpers.SaveSelectedTab(MainTabs)
        FormStateHelpers.SaveSelectedTab(SetMainTabControl)
    End Sub

End Class
