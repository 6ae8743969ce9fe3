' Builds and runs the record edit form's action popup menu, three lookup-dialog handlers, tab
' saving on close and record deletion. BuildAndShowMenu adds menu items according to read-only
' mode, the alias box's visibility, a help-editing feature flag and the numeric value of the name
' field. It shows the menu under the action button and sends the chosen key to a form method. The
' lookup and closing handlers each read a control through a getter, pass it to a helper, then
' store it back through a setter. DeleteRecord first passes an access check, then deletes the
' record keyed by the quick search field's numeric value, and runs the dependent cleanup only if
' that delete succeeds.
Partial Public NotInheritable Class RecordEditForm2
    Inherits Form

    ''' <summary>
    ''' In each AddMenu call the first string is the label and the second is the key matched by the
    ''' Select Case below. The Case compares the returned choice, after it is trimmed and
    ''' lowercased, with that same second-argument resource, so a label/key pair and its Case must
    ''' be changed together.
    ''' </summary>
    Private Sub BuildAndShowMenu(ByVal sender As Object, ByVal e As EventArgs)

        Dim menu As New NORRARA.Visual.PopUpMenu

        menu.Title = StringResources.GetCachedString(1277013586)

        menu.AddMenu(StringResources.GetCachedString(1277013947), StringResources.GetCachedString(1277013999), False, False, True, True)

        ' This item appears only when the form is editable and the alias box is visible. Otherwise
        ' its key can never be returned, so FillFromLookup cannot be reached from this menu.
        If Not IsReadOnlyMode() AndAlso CType(GetAliasTextBox(), Control).Visible Then
            menu.AddSep()
            menu.AddMenu(StringResources.GetCachedString(1277014012), StringResources.GetCachedString(1277013793), False, False, True, True)
        End If

        menu.AddSep()
        menu.AddMenu(StringResources.GetCachedString(1277013823), StringResources.GetCachedString(1277013789), False, False, True, True)
        menu.AddMenu(StringResources.GetCachedString(1277013878), StringResources.GetCachedString(1277013155), False, False, True, True)
        menu.AddMenu(StringResources.GetCachedString(1277013182), StringResources.GetCachedString(1277013226), False, False, True, True)
        ' The three submenus exist only when help editing is allowed. Each group gets a new
        ' PopUpMenu instance and is attached as the last AddMenu argument with an empty key, so
        ' its title row carries no dispatch key.
        If AppSession.Session.FeatureFlags.IsHelpEditingAllowed() Then
            menu.AddSep()
            Dim subMenu As New NORRARA.Visual.PopUpMenu
            subMenu.Title = StringResources.GetCachedString(1277013185)
            subMenu.AddMenu(StringResources.GetCachedString(1277013054), StringResources.GetCachedString(1277013117), False, False, True, True)
            subMenu.AddMenu(StringResources.GetCachedString(1277013413), StringResources.GetCachedString(1277013494), False, False, True, True)
            subMenu.AddMenu(StringResources.GetCachedString(1277013281), StringResources.GetCachedString(1277013362), False, False, True, True)
            menu.AddMenu(subMenu.Title, String.Empty, False, False, True, True, subMenu)
            subMenu = New NORRARA.Visual.PopUpMenu
            subMenu.Title = StringResources.GetCachedString(1277013341)
            subMenu.AddMenu(StringResources.GetCachedString(1277012705), StringResources.GetCachedString(1277012531), False, False, True, True)
            subMenu.AddMenu(StringResources.GetCachedString(1277012506), StringResources.GetCachedString(1277012914), False, False, True, True)
            subMenu.AddMenu(StringResources.GetCachedString(1277012892), StringResources.GetCachedString(1277012788), False, False, True, True)
            menu.AddMenu(subMenu.Title, String.Empty, False, False, True, True, subMenu)
            subMenu = New NORRARA.Visual.PopUpMenu
            subMenu.Title = StringResources.GetCachedString(1277012838)
            subMenu.AddMenu(StringResources.GetCachedString(1277012133), StringResources.GetCachedString(1277012214), False, False, True, True)
            subMenu.AddMenu(StringResources.GetCachedString(1277012191), StringResources.GetCachedString(1277012086), False, False, True, True)
            subMenu.AddMenu(StringResources.GetCachedString(1277012390), StringResources.GetCachedString(1277012473), False, False, True, True)
            menu.AddMenu(subMenu.Title, String.Empty, False, False, True, True, subMenu)
        End If

        menu.AddSep()
        menu.AddMenu(StringResources.GetCachedString(1277012265), StringResources.GetCachedString(1277012239), False, False, True, True)

        ' Val reads the leading number of the text, so "12" or "12abc" gives 12 and shows the
        ' item, while "", "abc" or "0" gives 0 and hides it.
        If Val(GetNameTextBox().Text) > 0 Then
            menu.AddMenu(StringResources.GetCachedString(1277012323), StringResources.GetCachedString(1277012296), False, False, True, True)
        End If

        menu.AddSep()
        menu.AddMenu(StringResources.GetCachedString(1277015713), StringResources.GetCachedString(1277015691), False, False, True, True)
        Dim anchor As Control = GetActionButton()
        ' The anchor button is taken through its getter, used to place the popup, and then handed
        ' back through SetActionButton. The choice is normalised before the Select Case, and a key
        ' matching no Case does nothing.
        Dim choice As String = menu.ShowPopupMenu(anchor)
        SetActionButton(CType(anchor, Button))
        Dim Selecionou As String = LCase(Trim(choice))

        Select Case Selecionou

            Case StringResources.GetCachedString(1277013999)

                Call LoadRegistrationByCode()

            Case StringResources.GetCachedString(1277013793)

                Call FillFromLookup()

            Case StringResources.GetCachedString(1277013789)

                Call SaveRegistration()

            Case StringResources.GetCachedString(1277013155)

                ' Val followed by CInt rounds to the nearest whole number, so "7.6" becomes 8. An
                ' empty or non-numeric field passes 0.
                Call GenerateEntries(CInt(Val(GetQuickSearchTextBox().Text)))

            Case StringResources.GetCachedString(1277013226)

                Call PrintLabels()

            ' The nine submenu keys map onto LoadRecords as follows: the first submenu passes
            ' (False, n, False), the second (True, n, False) and the third (False, n, True), where
            ' n is 0, 1, 2 by item position.
            Case StringResources.GetCachedString(1277013117)

                Call LoadRecords(False, 0, False)

            Case StringResources.GetCachedString(1277013494)

                Call LoadRecords(False, 1, False)

            Case StringResources.GetCachedString(1277013362)

                Call LoadRecords(False, 2, False)

            Case StringResources.GetCachedString(1277012531)

                Call LoadRecords(True, 0, False)

            Case StringResources.GetCachedString(1277012914)

                Call LoadRecords(True, 1, False)

            Case StringResources.GetCachedString(1277012788)

                Call LoadRecords(True, 2, False)

            Case StringResources.GetCachedString(1277012214)

                Call LoadRecords(False, 0, True)

            Case StringResources.GetCachedString(1277012086)

                Call LoadRecords(False, 1, True)

            Case StringResources.GetCachedString(1277012473)

                Call LoadRecords(False, 2, True)

            Case StringResources.GetCachedString(1277012239)

                Call PromptForCode()

            Case StringResources.GetCachedString(1277012296)

                Call PromptForNumber()

            Case StringResources.GetCachedString(1277015691)

                ' These steps run only if the helper reports the other form shown or activated.
                ' The name and complement values are copied while LockButton is checked, the
                ' button is cleared, and only then is LoadRecord called, so this order must be
                ' kept.
                If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm18, False, False, True, True, StringResources.GetCachedString(1276647189), DialogMode.None, DialogResult.None) Then
                    CType(My.Forms.RecordEditForm18.LockButton, CheckBox).Checked = True
                    My.Forms.RecordEditForm18.CodeBox.Text = GetNameTextBox().Text
                    My.Forms.RecordEditForm18.QuantityBox.Text = GetComplementTextBox().Text
                    CType(My.Forms.RecordEditForm18.LockButton, CheckBox).Checked = False
                    My.Forms.RecordEditForm18.LoadRecord()
                End If

        End Select

        menu = Nothing

    End Sub

    ''' <summary>
    ''' Each Edit handler passes the target as Object to the lookup dialog and then stores whatever
    ''' the variable holds afterwards through a setter. The second handler reads from
    ''' GetSecondFilterTextBox but stores through SetCodeTextBox2.
    ''' </summary>
    Private Sub EditFirstValue(ByVal sender As Object, ByVal e As EventArgs)
        Dim title As String = StringResources.GetCachedString(1276646811)
        Dim target As Object = GetFirstLookupTextBox()
        FormStateHelpers.ShowLookupDialog(title, target, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
        SetFirstLookupTextBox(CType(target, NORRARA.Visual.TextBox))
    End Sub

    Private Sub EditSecondValue(ByVal sender As Object, ByVal e As EventArgs)
        Dim title As String = StringResources.GetCachedString(1276646850)
        Dim target As Object = GetSecondFilterTextBox()
        FormStateHelpers.ShowLookupDialog(title, target, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
        SetCodeTextBox2(CType(target, NORRARA.Visual.TextBox))
    End Sub

    Private Sub EditThirdValue(ByVal sender As Object, ByVal e As EventArgs)
        Dim title As String = StringResources.GetCachedString(1276646888)
        Dim target As Object = GetFilterTextBox()
        FormStateHelpers.ShowLookupDialog(title, target, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
        SetFilterTextBox(CType(target, NORRARA.Visual.TextBox))
    End Sub

    ''' <summary>
    ''' The tab control is read, its selected tab saved by the helper, and the control then set
    ''' back, so no cancel decision is made here.
    ''' </summary>
    Private Sub OnFormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Dim tabs As TabControl = GetMainTabControl()
        FormStateHelpers.SaveSelectedTab(tabs)
        SetMainTabControl(tabs)
    End Sub

    Private Sub DeleteRecord(ByVal sender As Object, ByVal e As EventArgs)
        ' If the access check fails, nothing below runs, including the info flag signal.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646869), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            ' The form stays disabled during all the database calls below and is enabled again
            ' whatever the delete result.
            Me.Enabled = False
            Dim deleted As Boolean
            ' The key is built from CStr(Val(...)), so " 15 " or "15a" becomes "15" and a
            ' non-numeric field becomes "0".
            deleted = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276823411) & CStr(Val(GetQuickSearchTextBox().Text)), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            If deleted Then
                ' The log, accounting delete, SQL call and second-table delete run only after the
                ' main delete succeeds, and their own results are not checked.
                AppSession.Session.Logger.Write(StringResources.GetCachedString(1277015707), StringResources.GetCachedString(1277015798) & CStr(Val(GetQuickSearchTextBox().Text)) & StringResources.GetCachedString(1277015750) & GetComplementTextBox().Text & StringResources.GetCachedString(1276685616) & GetStreetTextBox().Text & StringResources.GetCachedString(1277015760) & GetNumberTextBox().Text & StringResources.GetCachedString(1277015772) & GetPhoneTextBox().Text, CType(1, NORRARA.Dados.TiposLog), String.Empty)
                ' The key string joins resource text, the constant 16 and the numeric record key.
                AccountingRules.DeleteRecordByKey(StringResources.GetCachedString(1277015593) & CStr(16) & StringResources.GetCachedString(1277015612) & CStr(Val(GetQuickSearchTextBox().Text)) & StringResources.GetCachedString(1277015578), False)
                AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277015665) & CStr(Val(GetQuickSearchTextBox().Text)) & StringResources.GetCachedString(1277015938), True, 0, False, String.Empty, String.Empty)
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276769662), StringResources.GetCachedString(1276823411) & CStr(Val(GetQuickSearchTextBox().Text)), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            End If
            Me.Enabled = True
            ' The flag gets 1 after a successful delete. After a failed one it gets 2 if the flag
            ' is currently gray and 0 otherwise.
            GetInfoFlag().Signal(If(deleted, CType(1, NORRARA.Visual.InfoFlag.Flags), If(GetInfoFlag().IsGray, CType(2, NORRARA.Visual.InfoFlag.Flags), CType(0, NORRARA.Visual.InfoFlag.Flags))))
        End If
    End Sub

End Class
