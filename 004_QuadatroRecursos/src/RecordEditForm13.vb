' Edits one database record identified by a numeric code and bulk-creates records from a text
' file. Each change to CodeBox's text makes CodeBox_TextChanged load the matching row into the
' controls, or reset them to defaults when no row matches. SaveRecord validates the controls and
' writes them back in one TBGravaRegistro call. Checkbox handlers show or hide dependent inputs,
' and some also clear the text. StatusIndicator holds the shared state: 0 for a loaded or saved
' row, 1 for an unknown code and 2 (gray) for a freshly allocated code. LockButton, when checked,
' stops the load on code change so that SaveRecord can take a new code without losing what was
' typed.
Imports NORRARA.Dados
Imports NORRARA.Numeros
Imports NORRARA.Geral
Imports NORRARA.Formatacao
Imports NORRARA.Arquivos
Imports Microsoft.VisualBasic.CompilerServices

''' <summary>
''' The only state kept by the class itself is the Static flag in Initialize. Every handler reads
''' and writes the form's controls directly, so the order in which handlers set controls decides
''' which dependent handlers fire and which values survive.
''' </summary>
Public NotInheritable Class RecordEditForm13

    ''' <summary>
    ''' Every selection change calls ExibeTab with MainTabs, SearchTab and position 0.
    ''' DocumentBox_TextChanged uses the same helper with position 2 for DetailsTab.
    ''' </summary>
    Private Sub FilterCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FilterCombo.SelectedIndexChanged

        Val(FilterCombo.Text)

        NORRARA.Visual.Forms.ExibeTab(MainTabs, SearchTab, 0)

    End Sub

    ''' <summary>
    ''' NoteBox needs both NoteFlag and DetailFlag. When either is cleared the box is hidden and
    ''' emptied, so SaveRecord then formats an empty NoteBox. DetailFlag_CheckedChanged calls this
    ''' handler directly so that the DetailFlag half of the test is re-evaluated.
    ''' </summary>
    Private Sub NoteFlag_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NoteFlag.CheckedChanged

        If NoteFlag.Checked And DetailFlag.Checked Then
            NoteBox.Visible = True
        Else
            NoteBox.Visible = False
            NoteBox.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Same rule as NoteFlag_CheckedChanged, applied to SecondaryNoteBox: visible only when both
    ''' flags are checked, otherwise hidden and emptied.
    ''' </summary>
    Private Sub SecondaryNoteFlag_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SecondaryNoteFlag.CheckedChanged

        If SecondaryNoteFlag.Checked AndAlso DetailFlag.Checked Then
            SecondaryNoteBox.Visible = True
        Else
            SecondaryNoteBox.Visible = False
            SecondaryNoteBox.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' The label and the amount box appear and disappear together. Unchecking also empties the box,
    ''' so SaveRecord rounds an empty HiddenAmountBox value unless CodeBox_TextChanged refills it
    ''' afterwards.
    ''' </summary>
    Private Sub HiddenAmountFlag_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles HiddenAmountFlag.CheckedChanged

        If HiddenAmountFlag.Checked Then
            DetailsLabel.Visible = True
            HiddenAmountBox.Visible = True
        Else
            DetailsLabel.Visible = False
            HiddenAmountBox.Visible = False
            HiddenAmountBox.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Only the visibility of the three child checkboxes changes here; their Checked state is left
    ''' alone. A child can therefore stay checked while hidden, and SaveRecord still saves it as
    ''' checked.
    ''' </summary>
    Private Sub DetailFlag_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DetailFlag.CheckedChanged

        If DetailFlag.Checked Then
            NoteFlag.Visible = True
            SecondaryNoteFlag.Visible = True
            SecondaryFlag.Visible = True
        Else
            NoteFlag.Visible = False
            SecondaryNoteFlag.Visible = False
            SecondaryFlag.Visible = False
        End If

        ' The child handlers each test DetailFlag as well, so they are run again explicitly;
        ' Checked did not change, so their own CheckedChanged events would not fire. They ignore
        ' the sender, so passing NoteFlag to all three has no effect on the result.
        NoteFlag_CheckedChanged(NoteFlag, New EventArgs)
        SecondaryNoteFlag_CheckedChanged(NoteFlag, New EventArgs)
        SecondaryFlag_CheckedChanged(NoteFlag, New EventArgs)

    End Sub

    ''' <summary>
    ''' Unlike the note boxes, ExemptionBox keeps its text when hidden, so SaveRecord still writes
    ''' its formatted value.
    ''' </summary>
    Private Sub ExemptFlag_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ExemptFlag.CheckedChanged

        If ExemptFlag.Checked Then
            ExemptionBox.Visible = True
        Else
            ExemptionBox.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' The extra amount depends on both GroupFlag and the GroupCombo selection, so a change to
    ''' either one goes through UpdateExtraAmount.
    ''' </summary>
    Private Sub GroupFlag_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GroupFlag.CheckedChanged

        If GroupFlag.Checked Then
            GroupCombo.Visible = True
        Else
            GroupCombo.Visible = False
        End If

        UpdateExtraAmount()

    End Sub

    ''' <summary>
    ''' ReferenceBox is only shown or hidden. Its text stays, and SaveRecord formats and saves it
    ''' even while the box is hidden.
    ''' </summary>
    Private Sub ReferenceFlag_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ReferenceFlag.CheckedChanged

        If ReferenceFlag.Checked Then
            ReferenceBox.Visible = True
        Else
            ReferenceBox.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' SecondaryAmountBox needs both SecondaryFlag and DetailFlag. It is not emptied when hidden,
    ''' so its rounded value is still saved.
    ''' </summary>
    Private Sub SecondaryFlag_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SecondaryFlag.CheckedChanged

        If SecondaryFlag.Checked AndAlso DetailFlag.Checked Then
            SecondaryAmountBox.Visible = True
        Else
            SecondaryAmountBox.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Stores the active tab of MainTabs. Initialize restores it through RestoreSelectedTab the
    ''' next time setup runs.
    ''' </summary>
    Private Sub RecordEditForm13_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing

        FormStateHelpers.SaveSelectedTab(MainTabs)

    End Sub

    ''' <summary>
    ''' Runs only when the access check for delete mode passes. The form is disabled for the
    ''' duration of the database call and re-enabled before the result is signalled.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteButton.Click

        If AccessControl.CheckAccess(StringResources.GetCachedString(1276647070), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then

            Me.Enabled = False

            Dim Deleted As Boolean
            ' The row is chosen by a cached criterion prefix followed by Val of the code text. The
            ' criterion therefore always ends in a number; for example, text "12a" gives 12, and
            ' an empty box gives 0.
            Deleted = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276695762), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)

            Me.Enabled = True

            ' A successful delete signals 1, the same state CodeBox_TextChanged shows for an
            ' unknown code. On failure the indicator keeps 2 if it was gray, otherwise it shows 0,
            ' the loaded-row state.
            StatusIndicator.Signal(If(Deleted, CType(1, NORRARA.Visual.InfoFlag.Flags), If(StatusIndicator.IsGray, CType(2, NORRARA.Visual.InfoFlag.Flags), CType(0, NORRARA.Visual.InfoFlag.Flags))))

        End If

    End Sub

    ''' <summary>
    ''' Checks run in a fixed order, and each failure shows a message, focuses the offending control
    ''' and returns before the form is disabled: required boxes, a positive code, an existing
    ''' document, the three flag pairs, the four-flag combination, then the description tokens. Only
    ''' after all checks pass are the list values gathered and the row written.
    ''' </summary>
    Public Sub SaveRecord(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click

        If AccessControl.CheckAccess(StringResources.GetCachedString(1276647070), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then

            ' Required names and boxes pair by position: the first name goes with CodeBox and the
            ' second with NameBox.
            Dim RequiredNames As String() = New String() {StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276819918)}
            Dim Index As Short
            Dim FieldNames, Part, TagCodes As String
            Dim Description As String
            Dim Parts As String()
            Dim Saved As Boolean
            Dim RequiredFields As Object = New System.Windows.Forms.TextBox() {CodeBox, NameBox}

            If FormStateHelpers.ValidateRequiredFields(RequiredNames, RequiredFields, True) Then

                ' Val of an empty, zero or negative code (for example "", "0" or "-3") is at most
                ' 0 and is rejected, so no row is ever saved under code 0 or below.
                If Val(CodeBox.Text) <= 0 Then
                    MsgBox(StringResources.GetCachedString(1276819932), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(CodeBox, True, True)
                    Exit Sub
                End If

                ' A non-empty document must match an existing row. Single quotes are doubled, the
                ' usual way of embedding a quote inside an SQL string literal, so O'Neil becomes
                ' O''Neil. UpdateStatusText builds the same quoted criterion.
                If Trim(DocumentBox.Text) <> "" AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276692697), StringResources.GetCachedString(1276648071) & DocumentBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                    MsgBox(StringResources.GetCachedString(1276163077), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(DocumentBox, True, True)
                    Exit Sub
                End If

                ' This check and the two below each need at least one box of a pair checked:
                ' Receipt/Locked, Paid/Shipped and Confirmed/Cancelled. Only the case where both
                ' boxes of a pair are unchecked is refused. The defaults set for an unknown code
                ' in CodeBox_TextChanged satisfy all three pairs.
                If Not ReceiptFlag.Checked And Not LockedFlag.Checked Then
                    MsgBox(StringResources.GetCachedString(1276163194), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(ReceiptFlag, True, True)
                    Exit Sub
                End If

                If Not PaidFlag.Checked And Not ShippedFlag.Checked Then
                    MsgBox(StringResources.GetCachedString(1276163501), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(PaidFlag, True, True)
                    Exit Sub
                End If

                If Not ConfirmedFlag.Checked And Not CancelledFlag.Checked Then
                    MsgBox(StringResources.GetCachedString(1276163574), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(ConfirmedFlag, True, True)
                    Exit Sub
                End If

                ' Refused only when all four boxes are checked; any three of them together are
                ' accepted.
                If PrintFlag.Checked And ArchivedFlag.Checked And PendingFlag.Checked And ActiveFlag.Checked Then
                    MsgBox(StringResources.GetCachedString(1276163332), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(ArchivedFlag, True, True)
                    Exit Sub
                End If

                ' The description rules apply only when there is no document. With a document the
                ' description is emptied instead, so a saved row never holds both.
                If Trim(DocumentBox.Text) = "" Then

                    Description = Trim(DescriptionBox.Text)

                    If Description <> "" Then

                        ' The description is cut on the same cached separator that joins
                        ' FieldNames and TagCodes. Empty pieces, such as those produced by two
                        ' separators in a row, are skipped below.
                        Parts = Split(Description, StringResources.GetCachedString(1276644595))

                        For Each Part In Parts

                            If Part <> "" Then

                                ' A piece whose first character equals the marker string must be
                                ' at least 9 characters long in total. A piece of 8 characters
                                ' stops the save, while one of 9 passes.
                                If Strings.Left(Part, 1) = StringResources.GetCachedString(1276641573) Then

                                    If Len(Part) < 9 Then
                                        MsgBox(StringResources.GetCachedString(1276162742) & Part & StringResources.GetCachedString(1276162693), MsgBoxStyle.Exclamation, String.Empty)
                                        ' Switches to tab index 2, the position at which
                                        ' DocumentBox_TextChanged shows DetailsTab, before
                                        ' focusing DescriptionBox.
                                        MainTabs.SelectedIndex = 2
                                        NORRARA.Visual.Forms.Foco(DescriptionBox, True, True)
                                        Exit Sub
                                    End If

                                ElseIf InStr(1, Part, StringResources.GetCachedString(1276641573)) > 1 Then
                                    ' Reached when the marker occurs in the piece but not at its
                                    ' start. InStr is 1-based, so a result above 1 means the
                                    ' marker begins later, for example at position 3. Pieces
                                    ' without the marker pass unchecked.
                                    MsgBox(StringResources.GetCachedString(1276162742) & Part & StringResources.GetCachedString(1276162772), MsgBoxStyle.Exclamation, String.Empty)
                                    MainTabs.SelectedIndex = 2
                                    NORRARA.Visual.Forms.Foco(DescriptionBox, True, True)
                                    Exit Sub
                                End If

                            End If

                        Next

                    End If

                Else

                    ' A document takes precedence: the description is emptied so that only the
                    ' document value is written.
                    DescriptionBox.Text = ""

                End If

                FieldNames = ""

                ' Every checked item's text is followed by the separator, so two checked items X
                ' and Y give X, separator, Y, separator. Index is a Short, so the loop bound must
                ' stay within Short range.
                For Index = 0 To FieldList.Items.Count - 1
                    If FieldList.GetItemChecked(Index) Then
                        FieldNames &= FieldList.Items(Index) & StringResources.GetCachedString(1276644595)
                    End If
                Next

                ' Trim removes only leading and trailing spaces.
                FieldNames = Trim(FieldNames)

                If FieldNames.Length = 0 Then
                    ' This message only warns. The save goes on and writes an empty FieldNames.
                    MsgBox(StringResources.GetCachedString(1276162684), MsgBoxStyle.Exclamation, String.Empty)
                End If

                TagCodes = ""

                ' Codes are gathered only when the selected count is neither zero nor the full
                ' item count, so with all 9 items selected an empty string is stored. The
                ' condition counts selected items, while the loop collects checked items.
                If TagList.SelectedItems IsNot Nothing AndAlso TagList.SelectedItems.Count <> 0 AndAlso TagList.SelectedItems.Count <> TagList.Items.Count Then

                    For Index = 0 To TagList.Items.Count - 1
                        If TagList.GetItemChecked(Index) Then
                            ' Each checked item contributes the number ValInt reads from its text.
                            ' CodeBox_TextChanged re-checks items by searching the stored string
                            ' for that same number.
                            TagCodes = TagCodes & ValInt(CStr(TagList.Items(Index))) & StringResources.GetCachedString(1276644595)
                        End If
                    Next

                    TagCodes = Trim(TagCodes)

                End If

                ' Disabled only after every early exit, so a failed validation never leaves the
                ' form disabled. It is re-enabled once the write returns.
                Me.Enabled = False

                ' A gray indicator means the code came from CreateNewRecord. If a row with that
                ' code now exists, a fresh code is taken first, so the save cannot overwrite the
                ' existing row.
                If StatusIndicator.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276695762), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    ' LockButton is checked around CreateNewRecord so that the new code in CodeBox
                    ' does not run the loader, which would replace the values the user entered
                    ' with defaults.
                    LockButton.Checked = True
                    CreateNewRecord(NewButton, New EventArgs)
                    LockButton.Checked = False
                End If

                ' Column names and values pair by position, 37 of each, and must stay in step.
                ' CodeBox_TextChanged reads the same column names back into the same controls, so
                ' adding a column here needs a matching read there. Amounts are rounded before
                ' writing: Math.Round(1.23456, 4) gives 1.2346 for the four-decimal amounts, and
                ' two decimals apply to ExtraAmountBox. ShowAllFlag is stored as 1 or 0. The last
                ' arguments reuse the code criterion from DeleteButton_Click.
                Saved = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276695762), _
                        New String() {StringResources.GetCachedString(1276644844), _
                                      StringResources.GetCachedString(1276162968), _
                                      StringResources.GetCachedString(1276650351), _
                                      StringResources.GetCachedString(1276644303), _
                                      StringResources.GetCachedString(1276163046), _
                                      StringResources.GetCachedString(1276163058), _
                                      StringResources.GetCachedString(1276163068), _
                                      StringResources.GetCachedString(1276842564), _
                                      StringResources.GetCachedString(1276692697), _
                                      StringResources.GetCachedString(1276647743), _
                                      StringResources.GetCachedString(1276650324), _
                                      StringResources.GetCachedString(1276163018), _
                                      StringResources.GetCachedString(1276163035), _
                                      StringResources.GetCachedString(1276162857), _
                                      StringResources.GetCachedString(1276162879), _
                                      StringResources.GetCachedString(1276162828), _
                                      StringResources.GetCachedString(1276162840), _
                                      StringResources.GetCachedString(1276162917), _
                                      StringResources.GetCachedString(1276842868), _
                                      StringResources.GetCachedString(1276162934), _
                                      StringResources.GetCachedString(1276162889), _
                                      StringResources.GetCachedString(1276162211), _
                                      StringResources.GetCachedString(1276162229), _
                                      StringResources.GetCachedString(1276162181), _
                                      StringResources.GetCachedString(1276979173), _
                                      StringResources.GetCachedString(1276162200), _
                                      StringResources.GetCachedString(1276842649), _
                                      StringResources.GetCachedString(1276162283), _
                                      StringResources.GetCachedString(1277124671), _
                                      StringResources.GetCachedString(1276162302), _
                                      StringResources.GetCachedString(1277086191), _
                                      StringResources.GetCachedString(1276162267), _
                                      StringResources.GetCachedString(1276162089), _
                                      StringResources.GetCachedString(1276162107), _
                                      StringResources.GetCachedString(1277086546), _
                                      StringResources.GetCachedString(1277128357), _
                                      StringResources.GetCachedString(1277085990)}, _
                        New Object() {Val(CodeBox.Text), _
                                      Val(TypeCombo.Text), _
                                      NameBox.Text, _
                                      ObservationBox.Text, _
                                      ForceFlag.Checked, _
                                      NoteFlag.Checked, _
                                      FormatEx(CStr(ValEx(NoteBox.Text, CType(0, TiposNumerosValEx))), StringResources.GetCachedString(1276676965), False, True, False, False), _
                                      Trim(DocumentBox.Text), _
                                      Trim(DescriptionBox.Text), _
                                      FieldNames, _
                                      TagCodes, _
                                      PaidFlag.Checked, _
                                      ShippedFlag.Checked, _
                                      ConfirmedFlag.Checked, _
                                      CancelledFlag.Checked, _
                                      DetailFlag.Checked, _
                                      ReceiptFlag.Checked, _
                                      LockedFlag.Checked, _
                                      Math.Round(ValEx(HiddenAmountBox.Text, CType(0, TiposNumerosValEx)), 4), _
                                      ArchivedFlag.Checked, _
                                      PrintFlag.Checked, _
                                      PendingFlag.Checked, _
                                      Val(FilterCombo.Text), _
                                      ReferenceFlag.Checked, _
                                      FormatEx(CStr(ValEx(ReferenceBox.Text, CType(0, TiposNumerosValEx))), StringResources.GetCachedString(1276676965), False, True, False, False), _
                                      ExemptFlag.Checked, _
                                      ReportHelper.FormatTwoDecimalsMasked(CStr(ValEx(ExemptionBox.Text, CType(0, TiposNumerosValEx))), String.Empty), _
                                      GroupFlag.Checked, _
                                      Val(GroupCombo.Text), _
                                      ActiveFlag.Checked, _
                                      Math.Round(ValEx(ExtraAmountBox.Text, CType(0, TiposNumerosValEx)), 2), _
                                      SecondaryNoteFlag.Checked, _
                                      ReportHelper.FormatTwoDecimalsMasked(CStr(ValEx(SecondaryNoteBox.Text, CType(0, TiposNumerosValEx))), String.Empty), _
                                      SecondaryFlag.Checked, _
                                      Math.Round(ValEx(SecondaryAmountBox.Text, CType(0, TiposNumerosValEx)), 4), _
                                      If(ShowAllFlag.Checked, 1, 0), _
                                      SecondaryCodeBox.Text}, _
                        StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)

                Me.Enabled = True

                ' The mapping is the reverse of the delete case. Success signals 0, the loaded-row
                ' state. Failure keeps 2 when the indicator was gray and otherwise signals 1.
                StatusIndicator.Signal(If(Saved, CType(0, NORRARA.Visual.InfoFlag.Flags), If(StatusIndicator.IsGray, CType(2, NORRARA.Visual.InfoFlag.Flags), CType(1, NORRARA.Visual.InfoFlag.Flags))))

            End If

        End If

    End Sub

    ''' <summary>
    ''' The four navigation buttons pass TiposMov values 0 to 3 to Movimenta, in the order first,
    ''' previous, next, last.
    ''' </summary>
    Private Sub FirstButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FirstButton.Click
        Movimenta(CType(0, TiposMov))
    End Sub

    Private Sub PreviousButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PreviousButton.Click
        Movimenta(CType(1, TiposMov))
    End Sub

    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NextButton.Click
        Movimenta(CType(2, TiposMov))
    End Sub

    Private Sub LastButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LastButton.Click
        Movimenta(CType(3, TiposMov))
    End Sub

#Region " Movimenta() "
    ''' <summary>
    ''' Passes the table, the criterion for the current code, the code column and CodeBox itself to
    ''' TBMovimenta. Any change it makes to CodeBox's text reaches CodeBox_TextChanged, which does
    ''' the actual loading.
    ''' </summary>
    Private Sub Movimenta(ByVal LocMov As TiposMov)
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276695762), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), StringResources.GetCachedString(1276644844), CodeBox, LocMov, String.Empty, False, String.Empty)
    End Sub
#End Region

    ''' <summary>
    ''' Putting the new code into CodeBox normally runs CodeBox_TextChanged. That handler usually
    ''' finds no row, resets the controls and signals 1. The Signal(2) afterwards overrides this
    ''' with the gray state that SaveRecord and DeleteButton_Click test. When LockButton is checked,
    ''' as during SaveRecord, only the code changes and the typed values stay.
    ''' </summary>
    Public Sub CreateNewRecord(ByVal sender As Object, ByVal e As EventArgs) Handles NewButton.Click

        With CodeBox
            .Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276695762), StringResources.GetCachedString(1276644844), String.Empty, False, True, False, String.Empty, String.Empty)
            NORRARA.Visual.Forms.Foco(CodeBox, True, True)
        End With

        StatusIndicator.Signal(CType(2, NORRARA.Visual.InfoFlag.Flags))

    End Sub

    ''' <summary>
    ''' Opens the lookup dialog with CodeBox as its target, so a chosen value arrives through
    ''' CodeBox's text and triggers the usual load.
    ''' </summary>
    Private Sub PartnerLookupButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PartnerLookupButton.Click

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276647070), CodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

    End Sub

    ''' <summary>
    ''' Sets the icon and refreshes the main window's entry for this form before setup.
    ''' Initialize(False) does nothing if setup already ran on this instance.
    ''' </summary>
    Private Sub PopulateFields(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        AppHost.AppSession.MainWindow.Refresh(Text, Name, False)

        Initialize(False)

    End Sub

    ''' <summary>
    ''' Refreshes the main window's entry again after closing, then disposes the form.
    ''' </summary>
    Private Sub FormClose(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainWindow.Refresh(Text, Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Initialized is a Static local and lives for the whole form instance. Setup therefore runs
    ''' once unless Force is True. The flag is set only at the end, so setup that fails partway runs
    ''' again on the next call.
    ''' </summary>
    Public Sub Initialize(Optional ByVal Force As Boolean = False)

        Static Initialized As Boolean

        If Force OrElse Not Initialized Then

            ' Registers CodeBox with the indicator before any code is assigned, so the first
            ' CreateNewRecord below can signal through it.
            StatusIndicator.Start(New Control() {CodeBox})

            ' Fills 21 fixed entries and selects the first. UpdateExtraAmount tests Val of the
            ' selected entry's text against 51, so the leading number of each entry drives that
            ' check.
            GroupCombo.Enabled = False
            GroupCombo.Items.Clear()
            GroupCombo.Items.Add(StringResources.GetCachedString(1277130745))
            GroupCombo.Items.Add(StringResources.GetCachedString(1277130716))
            GroupCombo.Items.Add(StringResources.GetCachedString(1277130515))
            GroupCombo.Items.Add(StringResources.GetCachedString(1277130617))
            GroupCombo.Items.Add(StringResources.GetCachedString(1277129918))
            GroupCombo.Items.Add(StringResources.GetCachedString(1277129868))
            GroupCombo.Items.Add(StringResources.GetCachedString(1277129957))
            GroupCombo.Items.Add(StringResources.GetCachedString(1277129922))
            GroupCombo.Items.Add(StringResources.GetCachedString(1276843467))
            GroupCombo.Items.Add(StringResources.GetCachedString(1277129945))
            GroupCombo.Items.Add(StringResources.GetCachedString(1277129757))
            GroupCombo.Items.Add(StringResources.GetCachedString(1277129843))
            GroupCombo.Items.Add(StringResources.GetCachedString(1277130148))
            GroupCombo.Items.Add(StringResources.GetCachedString(1277130137))
            GroupCombo.Items.Add(StringResources.GetCachedString(1277130202))
            GroupCombo.Items.Add(StringResources.GetCachedString(1277130004))
            GroupCombo.Items.Add(StringResources.GetCachedString(1277130070))
            GroupCombo.Items.Add(StringResources.GetCachedString(1277129365))
            GroupCombo.Items.Add(StringResources.GetCachedString(1277129450))
            GroupCombo.Items.Add(StringResources.GetCachedString(1277129429))
            GroupCombo.Items.Add(StringResources.GetCachedString(1277129237))
            GroupCombo.SelectedIndex = 0
            GroupCombo.Enabled = True

            ' SaveRecord stores Val of the selected entry, and CodeBox_TextChanged finds the entry
            ' again from that number with LocalizaItemCombo. The leading numbers of these four
            ' entries act as the stored values.
            TypeCombo.Items.Clear()
            TypeCombo.Items.Add(StringResources.GetCachedString(1276992734))
            TypeCombo.Items.Add(StringResources.GetCachedString(1276162061))
            TypeCombo.Items.Add(StringResources.GetCachedString(1276162152))
            TypeCombo.Items.Add(StringResources.GetCachedString(1276162131))
            TypeCombo.SelectedIndex = 0

            ' A single entry, selected at once. Its Val is what SaveRecord writes for the filter
            ' column.
            FilterCombo.Items.Clear()
            FilterCombo.Items.Add(StringResources.GetCachedString(1276162479))
            FilterCombo.SelectedIndex = 0

            FieldList.Items.Clear()

            ' Each name loaded here becomes an item whose text is a token in the stored FieldNames
            ' string. Matching in CodeBox_TextChanged ignores case.
            Dim Names As List(Of String) = AccountingRules.LoadUpperCaseNames(False, True)
            Dim Index As Short

            For Index = 0 To Names.Count - 1
                FieldList.Items.Add(Names(Index))
            Next

            Names = Nothing

            ' Nine fixed entries. Each one is stored by the number ValInt reads from its text, not
            ' by the text itself.
            TagList.Items.Clear()
            TagList.Items.Add(StringResources.GetCachedString(1276162438))
            TagList.Items.Add(StringResources.GetCachedString(1276162453))
            TagList.Items.Add(StringResources.GetCachedString(1276162537))
            TagList.Items.Add(StringResources.GetCachedString(1276162521))
            TagList.Items.Add(StringResources.GetCachedString(1276162318))
            TagList.Items.Add(StringResources.GetCachedString(1276162419))
            TagList.Items.Add(StringResources.GetCachedString(1276162392))
            TagList.Items.Add(StringResources.GetCachedString(1276165820))
            TagList.Items.Add(StringResources.GetCachedString(1276165876))
            TagList.SelectedIndex = 0

            ' CodeBox is linked to PartnerLookupButton, and DocumentBox to CodeLookupButton and
            ' ReferenceLink; their handlers below open lookups for those boxes. The amount boxes
            ' all receive the same data type, 2.
            CodeBox.Configura(CType(1, NORRARA.Visual.TiposDados), PartnerLookupButton, Nothing, 0, False)
            NoteBox.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            DocumentBox.Configura(CType(8, NORRARA.Visual.TiposDados), CodeLookupButton, ReferenceLink, 0, False)
            DescriptionBox.Configura(CType(7, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            DescriptionBox.CaracterEspecialPermitir = StringResources.GetCachedString(1276165670)
            ' Limits the description to 1024 characters; the token rules in SaveRecord apply
            ' within that text.
            DescriptionBox.MaxLength = 1024
            HiddenAmountBox.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            ReferenceBox.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            ExemptionBox.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            ExtraAmountBox.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            SecondaryAmountBox.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            SecondaryNoteBox.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            SecondaryCodeBox.Configura(CType(0, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)

            ' Restores the tab stored by the FormClosing handler.
            FormStateHelpers.RestoreSelectedTab(MainTabs)

            ' Must come after the lists are filled. The load it triggers sets
            ' FieldList.SelectedIndex to 0, which needs at least one item, and then looks up combo
            ' entries.
            CreateNewRecord(Nothing, Nothing)

            Initialized = True

        End If

    End Sub

    ''' <summary>
    ''' Opens or activates the other record form and passes the current document text into its
    ''' CodeBox. Only the text is copied; nothing is read back.
    ''' </summary>
    Public Sub PickRecordCode(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles ReferenceLink.LinkClicked

        Dim Result As DialogResult = DialogResult.None

        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm9, False, False, True, True, StringResources.GetCachedString(1276646001), DialogMode.Normal, Result) Then
            AppHost.AppSession.RecordForm9.CodeBox.Text = DocumentBox.Text
        End If

    End Sub

    ''' <summary>
    ''' Runs on every change of the code text, including changes made by code in CreateNewRecord,
    ''' lookups and navigation. A checked LockButton skips it entirely. The indicator is disabled
    ''' while controls are filled and is enabled again at the end of both branches.
    ''' </summary>
    Private Sub CodeBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CodeBox.TextChanged

        Dim Rst As Recordset = Nothing

        If Not LockButton.Checked Then

            StatusIndicator.Disabled = True

            Dim Index, TagIndex As Short
            Dim ItemIndex As Integer

            ' The query is a cached SQL prefix followed by Val of the code. The row branch runs
            ' only when the returned count is above zero.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276165679) & Val(CodeBox.Text), Rst, String.Empty, True, String.Empty, False) > 0 Then

                NameBox.Text = CStr(Rst.Value(StringResources.GetCachedString(1276650351)))
                ObservationBox.Text = CStr(Rst.Value(StringResources.GetCachedString(1276644303)))
                ' Stored flags count as checked for any nonzero value, for example 1 or -1.
                ' ShowAllFlag and NoteFlag below require exactly 1.
                ForceFlag.Checked = Val(Rst.Value(StringResources.GetCachedString(1276163046))) <> 0
                ' LocalizaItemCombo searches for the stored number as text, with -1 as the
                ' fallback index.
                FilterCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(FilterCombo, CStr(Val(Rst.Value(StringResources.GetCachedString(1276162229)))), True, True, -1)
                DocumentBox.Text = CStr(Rst.Value(StringResources.GetCachedString(1276842564)))
                DescriptionBox.Text = CStr(Rst.Value(StringResources.GetCachedString(1276692697)))
                ' Called directly because the handler would not fire if the text were unchanged,
                ' and the status line also depends on the document set just above.
                DescriptionBox_TextChanged(Nothing, Nothing)
                TypeCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(TypeCombo, CStr(Rst.ValueInteger(StringResources.GetCachedString(1276162968))), True, True, -1)
                PaidFlag.Checked = Val(Rst.Value(StringResources.GetCachedString(1276163018))) <> 0
                ShippedFlag.Checked = Val(Rst.Value(StringResources.GetCachedString(1276163035))) <> 0
                ConfirmedFlag.Checked = Val(Rst.Value(StringResources.GetCachedString(1276162857))) <> 0
                CancelledFlag.Checked = Val(Rst.Value(StringResources.GetCachedString(1276162879))) <> 0
                ReceiptFlag.Checked = Val(Rst.Value(StringResources.GetCachedString(1276162840))) <> 0
                LockedFlag.Checked = Val(Rst.Value(StringResources.GetCachedString(1276162917))) <> 0
                ShowAllFlag.Checked = Rst.ValueInteger(StringResources.GetCachedString(1277128357)) = 1
                ' Checked when the stored amount, passed through the late-bound Numeros method
                ' also used for the other amounts below, compares above 0.00001. Tiny residues
                ' therefore leave the flag unchecked.
                HiddenAmountFlag.Checked = NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {Rst.Value(StringResources.GetCachedString(1276842868))}, Nothing, Nothing, Nothing) > CStr(0.00001)
                ' Set after the flag, so its handler cannot empty the value. When the flag ends up
                ' unchecked, the box is hidden but still holds the stored amount, which SaveRecord
                ' writes back unchanged.
                HiddenAmountBox.Text = CStr(Rst.Value(StringResources.GetCachedString(1276842868)))
                ArchivedFlag.Checked = Val(Rst.Value(StringResources.GetCachedString(1276162934))) <> 0
                PrintFlag.Checked = Val(Rst.Value(StringResources.GetCachedString(1276162889))) <> 0
                PendingFlag.Checked = Val(Rst.Value(StringResources.GetCachedString(1276162211))) <> 0
                ActiveFlag.Checked = Val(Rst.Value(StringResources.GetCachedString(1276162302))) <> 0
                ' DetailFlag is set before its children so that its handler refreshes their
                ' visibility first. The note text set after NoteFlag then survives whatever
                ' NoteFlag's handler does.
                DetailFlag.Checked = Val(Rst.Value(StringResources.GetCachedString(1276162828))) <> 0
                NoteFlag.Checked = Val(Rst.Value(StringResources.GetCachedString(1276163058))) = 1
                NoteBox.Text = FormatEx(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {Rst.Value(StringResources.GetCachedString(1276163068))}, Nothing, Nothing, Nothing)), StringResources.GetCachedString(1276676965), False, True, False, False)
                ReferenceFlag.Checked = Val(Rst.Value(StringResources.GetCachedString(1276162181))) <> 0
                ReferenceBox.Text = FormatEx(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {Rst.Value(StringResources.GetCachedString(1276979173))}, Nothing, Nothing, Nothing)), StringResources.GetCachedString(1276676965), False, True, False, False)
                ExemptFlag.Checked = Val(Rst.Value(StringResources.GetCachedString(1276162200))) <> 0
                ExemptionBox.Text = ReportHelper.FormatTwoDecimalsMasked(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {Rst.Value(StringResources.GetCachedString(1276842649))}, Nothing, Nothing, Nothing)), String.Empty)
                GroupFlag.Checked = Val(Rst.Value(StringResources.GetCachedString(1276162283))) <> 0
                GroupCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(GroupCombo, CStr(Val(Rst.Value(StringResources.GetCachedString(1277124671)))), True, True, -1)

                For Index = 0 To FieldList.Items.Count - 1
                    ' Both the stored list and the item are wrapped in the separator, so only
                    ' whole tokens match and case is ignored. With stored tokens AB and C, item B
                    ' is not found but C is.
                    If InStr(1, StringResources.GetCachedString(1276644595) & Rst.Value(StringResources.GetCachedString(1276647743)) & StringResources.GetCachedString(1276644595), StringResources.GetCachedString(1276644595) & FieldList.Items(Index) & StringResources.GetCachedString(1276644595), CompareMethod.Text) > 0 Then
                        FieldList.SetItemChecked(Index, True)
                    Else
                        FieldList.SetItemChecked(Index, False)
                    End If
                Next

                ' Needs at least one item. Initialize fills the list before the first load.
                FieldList.SelectedIndex = 0

                For TagIndex = 0 To TagList.Items.Count - 1
                    ' Matches on the number ValInt reads from each item's text, mirroring how
                    ' SaveRecord built the string.
                    If InStr(1, StringResources.GetCachedString(1276644595) & Rst.Value(StringResources.GetCachedString(1276650324)) & StringResources.GetCachedString(1276644595), StringResources.GetCachedString(1276644595) & ValInt(CStr(TagList.Items(TagIndex))) & StringResources.GetCachedString(1276644595), CompareMethod.Text) > 0 Then
                        TagList.SetItemChecked(TagIndex, True)
                    Else
                        TagList.SetItemChecked(TagIndex, False)
                    End If
                Next

                TagList.SelectedIndex = 0

                ' Set after GroupFlag and GroupCombo have run UpdateExtraAmount, so the loaded
                ' amount is kept even when the box is hidden. It is shown with 2 decimals.
                ExtraAmountBox.Text = Formata_Numeros(Rst.ValueDouble(StringResources.GetCachedString(1277086191), 9), 2, False, String.Empty)
                SecondaryFlag.Checked = Val(Rst.Value(StringResources.GetCachedString(1276162107))) <> 0
                SecondaryAmountBox.Text = FormatEx(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {Rst.Value(StringResources.GetCachedString(1277086546))}, Nothing, Nothing, Nothing)), StringResources.GetCachedString(1276676965), False, True, False, False)
                SecondaryNoteFlag.Checked = Val(Rst.Value(StringResources.GetCachedString(1276162267))) <> 0
                SecondaryNoteBox.Text = ReportHelper.FormatTwoDecimalsMasked(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {Rst.Value(StringResources.GetCachedString(1276162089))}, Nothing, Nothing, Nothing)), String.Empty)
                SecondaryCodeBox.Text = Rst.ValueStr(StringResources.GetCachedString(1277085990))

                ' State 0 marks a row loaded from the table.
                StatusIndicator.Signal(CType(0, NORRARA.Visual.InfoFlag.Flags))

            Else

                ' Defaults for a code with no row. Receipt, Paid and Confirmed are checked, so
                ' each flag pair that SaveRecord requires is already satisfied, and the four-flag
                ' combination check passes because all four boxes are unchecked.
                NameBox.Text = ""
                ObservationBox.Text = ""
                ForceFlag.Checked = True
                FilterCombo.SelectedIndex = 0
                TypeCombo.SelectedIndex = 0
                DocumentBox.Text = ""
                DescriptionBox.Text = ""
                ' Refreshes the status line, which follows from the now empty document and
                ' description.
                DescriptionBox_TextChanged(Nothing, Nothing)
                PaidFlag.Checked = True
                ShippedFlag.Checked = False
                ConfirmedFlag.Checked = True
                CancelledFlag.Checked = True
                ReceiptFlag.Checked = True
                LockedFlag.Checked = True
                ShowAllFlag.Checked = False
                HiddenAmountFlag.Checked = False
                HiddenAmountBox.Text = ""
                ArchivedFlag.Checked = False
                PrintFlag.Checked = False
                PendingFlag.Checked = False
                ActiveFlag.Checked = False
                DetailFlag.Checked = False
                NoteFlag.Checked = False
                NoteBox.Text = ""
                ReferenceFlag.Checked = False
                ReferenceBox.Text = ""
                ExemptFlag.Checked = False
                ExemptionBox.Text = ""
                GroupFlag.Checked = False
                GroupCombo.SelectedIndex = 0

                For ItemIndex = 0 To FieldList.Items.Count - 1
                    FieldList.SetItemChecked(ItemIndex, False)
                Next

                FieldList.SelectedIndex = 0
                ' Only the selection is cleared here. Unlike the loaded branch, the tag check
                ' marks are left as they were.
                TagList.ClearSelected()
                ExtraAmountBox.Text = ""
                SecondaryFlag.Checked = False
                SecondaryAmountBox.Text = ""
                SecondaryNoteFlag.Checked = False
                SecondaryNoteBox.Text = ""
                SecondaryCodeBox.Text = ""

                ' State 1 marks a code that has no row. CreateNewRecord overrides it with 2 right
                ' after assigning a new code.
                StatusIndicator.Signal(CType(1, NORRARA.Visual.InfoFlag.Flags))

            End If

            Rst = Nothing

            StatusIndicator.Disabled = False

        End If

    End Sub

    ''' <summary>
    ''' A document hides DetailsTab, and an empty document shows it again at position 2. This
    ''' matches SaveRecord emptying the description whenever a document is given.
    ''' </summary>
    Private Sub DocumentBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DocumentBox.TextChanged

        If Trim(DocumentBox.Text) <> "" Then
            NORRARA.Visual.Forms.OcultaTab(MainTabs, DetailsTab)
        Else
            NORRARA.Visual.Forms.ExibeTab(MainTabs, DetailsTab, 2)
        End If

        UpdateStatusText()

    End Sub

    ''' <summary>
    ''' Without a document the status is one of two cached texts, chosen by whether a description
    ''' exists. With a document it reads one field using the same quoted criterion as SaveRecord's
    ''' document existence check.
    ''' </summary>
    Private Sub UpdateStatusText()

        If Trim(DocumentBox.Text) = "" Then

            If Trim(DescriptionBox.Text) <> "" Then
                StatusBox.Text = StringResources.GetCachedString(1276165660)
            Else
                StatusBox.Text = StringResources.GetCachedString(1276165743)
            End If

        Else

            StatusBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276692697), StringResources.GetCachedString(1276648071) & DocumentBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)

        End If

    End Sub

    ''' <summary>
    ''' Opens the lookup dialog with DocumentBox as its target. A chosen value arrives through
    ''' DocumentBox's text, which updates the tab and the status line.
    ''' </summary>
    Private Sub CodeLookupButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CodeLookupButton.Click

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646001), DocumentBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

    End Sub

    ''' <summary>
    ''' Opens or activates the address form and fills its key field. Tag receives the cached key and
    ''' Text the label registered for that key. NameBox receives the text of FieldList's current
    ''' item.
    ''' </summary>
    Public Sub OpenReferenceEditor(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles DetailsLink.LinkClicked

        Dim Result As DialogResult = DialogResult.None

        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.AddressForm, False, False, True, True, StringResources.GetCachedString(1276645918), DialogMode.Normal, Result) Then
            AppHost.AppSession.AddressForm.FieldBox.Tag = StringResources.GetCachedString(1276939086)
            AppHost.AppSession.AddressForm.FieldBox.Text = AppSession.Session.FieldValues.Labels.GetText(StringResources.GetCachedString(1276939086))
            AppHost.AppSession.AddressForm.NameBox.Text = FieldList.Text
        End If

    End Sub

    Private Sub MenuButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuButton.Click

        With New NORRARA.Visual.PopUpMenu
            .Title = StringResources.GetCachedString(1276165753)
        End With

    End Sub

    ''' <summary>
    ''' Only the Coordenador role may import; any other role gets an information message. Each data
    ''' line needs six fields and can create up to two records, numbered with fresh codes. The form
    ''' is disabled and shows a wait cursor until the loop ends, then a count is reported and a new
    ''' code is assigned.
    ''' </summary>
    Public Sub ImportRecordsFromFile()

        If AppSession.Session.Logger.CurrentRole() <> UserRole.Coordenador Then

            AccessControl.ShowInfo(String.Empty)

            Exit Sub

        End If

        ' Fields and Lines hold late-bound arrays from Split. Line, Pass and Count are Shorts, so
        ' the file must stay within Short range in line count.
        Dim Fields, Lines As Object
        Dim Pass, Line, Count As Short
        Dim Amount As Double
        Dim Names As String
        ' CShort converts each new code, so a code above 32767 makes the conversion fail.
        Dim NewCode As Short
        Dim Exempt, Active, Printed, Locked, Detail, Confirmed, Paid, Shipped, Cancelled, Receipt, Archived, Pending, Reference, Group As Boolean
        Dim FilterCode, GroupCode As Short
        Dim ReferenceAmount, HiddenAmount, ExemptionAmount As Double
        Dim FileName As String = String.Empty

        Names = String.Empty

        ' The confirmation defaults to its second button. The file dialog opens only after the
        ' user confirms.
        If MsgBox_Pergunta(StringResources.GetCachedString(1276166050), MsgBoxStyle.DefaultButton2, String.Empty) AndAlso DialogoAbrirArquivo(FileName, StringResources.GetCachedString(1276165147), String.Empty, StringResources.GetCachedString(1276165237)) Then

            ' The whole file is read as one text and cut into lines on a cached separator, so
            ' Lines(0) is the header.
            Lines = Split(LerArquivoTexto(FileName, True, Nothing, String.Empty, False), StringResources.GetCachedString(1276644135))

            If Not IsArray(Lines) Or IsNothing(Lines) Then

                MsgBox(StringResources.GetCachedString(1276165552), MsgBoxStyle.Exclamation, String.Empty)
                Exit Sub

            End If

            ' Needs at least two entries after the split. A header and one row with no trailing
            ' line separator give UBound 1; with the trailing separator, UBound is 2.
            If UBound(Lines) < 1 Then

                MsgBox(StringResources.GetCachedString(1276165535), MsgBoxStyle.Exclamation, String.Empty)
                Exit Sub

            End If

            ' Only the first data line is checked for six fields, indices 0 to 5. Every later line
            ' is indexed up to 5 as well, so a later line with fewer fields is skipped.
            Fields = Split(CStr(Lines(1)), StringResources.GetCachedString(1276165629))

            ' UBound must equal 5 exactly, so a first data line with seven fields is also refused,
            ' while later lines with six or more fields pass the test further down.
            If UBound(Fields) <> 5 Then

                MsgBox(StringResources.GetCachedString(1276165552), MsgBoxStyle.Exclamation, String.Empty)
                Exit Sub

            End If

            Me.Enabled = False

            NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)

            ' Runs one cached SQL statement before any line is imported; its result is not
            ' checked.
            AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276165573), True, 0, False, String.Empty, String.Empty)

            Count = 0

            ' Starts at 1 to skip the header and ignores blank lines. A trailing line separator
            ' leaves a final empty entry, which is skipped.
            For Line = 1 To UBound(Lines)

                If Trim(CStr(Lines(Line))) <> "" Then

                    Fields = Split(CStr(Lines(Line)), StringResources.GetCachedString(1276165629))

                    If UBound(Fields) < 5 Then Continue For

                    ' These defaults are reset for every line and never read from the file, so all
                    ' imported records share them. They bypass SaveRecord's checks, but with
                    ' Receipt, Paid and Confirmed set, and Archived, Printed and Pending clear,
                    ' each of those rules would hold.
                    Paid = True
                    Shipped = False
                    Confirmed = True
                    Cancelled = True
                    Receipt = True
                    Locked = False
                    HiddenAmount = 0
                    Archived = False
                    Printed = False
                    Pending = False
                    Active = True
                    FilterCode = 0
                    Reference = False
                    ReferenceAmount = 0
                    Exempt = False
                    ExemptionAmount = 0

                    ' Pass 1 takes its amount from field 1 and pass 2 from field 2. If pass 1's
                    ' amount is zero or less, pass 2 is skipped. Amounts 3 and 5 give two records,
                    ' 3 and 0 give one, and 0 and 5 give none.
                    For Pass = 1 To 2

                        ' A code is requested on every pass, even one that writes nothing.
                        NewCode = CShort(AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276695762), StringResources.GetCachedString(1276644844), String.Empty, False, True, False, String.Empty, String.Empty))

                        If Pass = 1 Then

                            ' Every occurrence of a cached substring is removed from field 1
                            ' before ValEx parses it.
                            Amount = ValEx(Replace(CStr(Fields(CByte(1))), StringResources.GetCachedString(1277002101), ""), CType(0, TiposNumerosValEx))
                            ' Pass 1 uses the session's stored names in upper case rather than any
                            ' text from the file.
                            Names = UCase(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647743)))

                        Else

                            Amount = ValEx(Replace(CStr(Fields(CByte(2))), StringResources.GetCachedString(1277002101), ""), CType(0, TiposNumerosValEx))
                            ' Pass 2 turns one cached string in field 4 into the list separator
                            ' used for FieldNames, then trims the result.
                            Names = Trim(Replace(CStr(Fields(CByte(4))), StringResources.GetCachedString(1276644857), StringResources.GetCachedString(1276644595)))

                        End If

                        ' A record is written only when Amount is above 0, so every imported
                        ' record has Detail set.
                        Detail = Amount > 0
                        Group = True
                        ' Field 3 is read with Val and converted with CShort, so it must fit in
                        ' Short range.
                        GroupCode = CShort(Val(Fields(CByte(3))))

                        If Amount > 0 Then

                            ' Writes 26 column/value pairs, a subset of SaveRecord's 37 in the
                            ' same relative order. The amount goes to the NoteBox column, field 0
                            ' to the DocumentBox column and Names to the FieldList column. Field
                            ' 5, or a cached default when it is blank, fills the NameBox column,
                            ' and the ForceFlag column is fixed at 1.
                            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276695762), _
                                New String() {StringResources.GetCachedString(1276644844), _
                                              StringResources.GetCachedString(1276650351), _
                                              StringResources.GetCachedString(1276644303), _
                                              StringResources.GetCachedString(1276163046), _
                                              StringResources.GetCachedString(1276163068), _
                                              StringResources.GetCachedString(1276842564), _
                                              StringResources.GetCachedString(1276647743), _
                                              StringResources.GetCachedString(1276163018), _
                                              StringResources.GetCachedString(1276163035), _
                                              StringResources.GetCachedString(1276162857), _
                                              StringResources.GetCachedString(1276162879), _
                                              StringResources.GetCachedString(1276162828), _
                                              StringResources.GetCachedString(1276162840), _
                                              StringResources.GetCachedString(1276162917), _
                                              StringResources.GetCachedString(1276842868), _
                                              StringResources.GetCachedString(1276162934), _
                                              StringResources.GetCachedString(1276162889), _
                                              StringResources.GetCachedString(1276162211), _
                                              StringResources.GetCachedString(1276162229), _
                                              StringResources.GetCachedString(1276162181), _
                                              StringResources.GetCachedString(1276979173), _
                                              StringResources.GetCachedString(1276162200), _
                                              StringResources.GetCachedString(1276842649), _
                                              StringResources.GetCachedString(1276162283), _
                                              StringResources.GetCachedString(1277124671), _
                                              StringResources.GetCachedString(1276162302)}, _
                                New Object() {NewCode, _
                                              If(Trim(CStr(Fields(CByte(5)))) = "", StringResources.GetCachedString(1276641373), Fields(CByte(5))), _
                                              String.Empty, _
                                              1, _
                                              ReportHelper.FormatTwoDecimalsMasked(CStr(Amount), String.Empty), _
                                              Trim(CStr(Fields(CByte(0)))), _
                                              Names, _
                                              If(Paid, 1, 0), _
                                              If(Shipped, 1, 0), _
                                              If(Confirmed, 1, 0), _
                                              If(Cancelled, 1, 0), _
                                              If(Detail, 1, 0), _
                                              If(Receipt, 1, 0), _
                                              If(Locked, 1, 0), _
                                              Math.Round(HiddenAmount, 4), _
                                              If(Archived, 1, 0), _
                                              If(Printed, 1, 0), _
                                              If(Pending, 1, 0), _
                                              FilterCode, _
                                              If(Reference, 1, 0), _
                                              ReportHelper.FormatTwoDecimalsMasked(CStr(ReferenceAmount), String.Empty), _
                                              If(Exempt, 1, 0), _
                                              ReportHelper.FormatTwoDecimalsMasked(CStr(ExemptionAmount), String.Empty), _
                                              If(Group, 1, 0), _
                                              GroupCode, _
                                              If(Active, 1, 0)}, _
                                StringResources.GetCachedString(1276644309) & NewCode, False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)

                            ' Count grows after each write call; the call's result is not read.
                            Count += 1

                        End If

                        If Pass = 1 And Amount <= 0 Then Exit For

                    Next

                End If

            Next

            Me.Enabled = True

            NORRARA.Visual.Forms.Cursor(Nothing, Nothing)

            ' Exactly 1 uses one cached message and every other count, including 0, uses the
            ' other.
            If Count = 1 Then
                MsgBox(Count & StringResources.GetCachedString(1276165418), MsgBoxStyle.Exclamation, String.Empty)
            Else
                MsgBox(Count & StringResources.GetCachedString(1276165400), MsgBoxStyle.Exclamation, String.Empty)
            End If

            ' Resets the form to a fresh gray record after the import.
            CreateNewRecord(NewButton, New EventArgs)

        End If

    End Sub

    ''' <summary>
    ''' A different entry can switch the extra amount on or off, so it is recomputed here as well as
    ''' in GroupFlag's handler.
    ''' </summary>
    Private Sub GroupCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GroupCombo.SelectedIndexChanged

        UpdateExtraAmount()

    End Sub

    ''' <summary>
    ''' Shown only when GroupFlag is checked and Val of the selected entry is 51; for example, an
    ''' entry beginning with "51" qualifies. Otherwise the box is hidden and emptied, so SaveRecord
    ''' rounds an empty ExtraAmountBox value.
    ''' </summary>
    Private Sub UpdateExtraAmount()

        If GroupFlag.Checked And Val(GroupCombo.Text) = 51 Then
            ExtraAmountLabel.Visible = True
            ExtraAmountBox.Visible = True
        Else
            ExtraAmountLabel.Visible = False
            ExtraAmountBox.Visible = False
            ExtraAmountBox.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Keeps the status line in step with the description whenever no document is set.
    ''' </summary>
    Private Sub DescriptionBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DescriptionBox.TextChanged

        UpdateStatusText()

    End Sub

    ''' <summary>
    ''' Shows one fixed cached text as an information message.
    ''' </summary>
    Private Sub HelpButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HelpButton.Click

        MsgBox(StringResources.GetCachedString(1276165452), MsgBoxStyle.Information, String.Empty)

    End Sub

End Class
