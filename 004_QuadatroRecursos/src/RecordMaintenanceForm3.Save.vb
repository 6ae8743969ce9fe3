' Validates and saves the record shown on RecordMaintenanceForm3 when SaveButton is clicked.
' SaveRecord checks access first, then the header boxes, then each row of ResultGrid against
' database lookups. Any failed check ends the method before anything is written, in most cases
' after a message and a focus move to the offending control or grid cell. Once every check passes,
' it disables the form, writes the header record keyed by the BranchBox number, deletes and
' rewrites the detail rows from the grid, runs the AccountingRules follow-up steps in a fixed
' order and reloads the record. ConfirmRefresh stays False on every early exit and becomes True
' only after the header write succeeds.
Imports NORRARA.Geral
Imports NORRARA.Visual.Forms
Imports NORRARA.Numeros
Imports NORRARA.Dados
Imports NORRARA.Coordenadas
Imports NORRARA.Visual
Imports System.Math

Partial Public NotInheritable Class RecordMaintenanceForm3
    Inherits System.Windows.Forms.Form

#Region "Rotinas de botões e menu"

    ''' <summary>
    ''' Entry point for saving. The checks are nested If/ElseIf chains, so their order decides which
    ''' problem the user sees first when several fields are wrong at once.
    ''' </summary>
    Public Sub SaveRecord(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click
        ' Access gate for edit mode. When CheckAccess returns False, the whole body is skipped and
        ' nothing is validated or written.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646625), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
            ' Cleared before any validation so that every early return leaves it False. It is set
            ' back to True only after the header and detail writes have run.
            ConfirmRefresh = False
            ' BranchBox is the only field passed to ValidateRequiredFields, with one label string
            ' paired to it by position.
            If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276823421)}, New NORRARA.Visual.TextBox() {BranchBox}, True) Then
                ' Val reads the leading number of the text, so an empty box or text such as "abc"
                ' gives 0 and is rejected. "12abc" gives 12 and passes.
                If Val(BranchBox.Text) <= 0 Then
                    MsgBox(StringResources.GetCachedString(1276823372), MsgBoxStyle.Exclamation, String.Empty)
                    Foco(BranchBox, True, True)
                ElseIf ResultGrid.Rows <= 0 Then
                    MsgBox(StringResources.GetCachedString(1276129520), MsgBoxStyle.Exclamation, String.Empty)
                    Foco(ResultGrid, True, True)
                ElseIf Not ResultGrid.HasDuplicate(New Integer(0) {}, String.Empty, Nothing) Then
                    ' The product lookup runs only when ProductBox holds something other than
                    ' blank or the one cached string it is compared against. Both sides of And are
                    ' evaluated.
                    If (Trim(ProductBox.Text) <> String.Empty And Trim(ProductBox.Text) <> StringResources.GetCachedString(1276648305)) Then
                        ' Queries the same table that the header write further down targets. The
                        ' criterion combines the product text, the ResponsibleBox number and the
                        ' BranchBox number, with any apostrophe doubled so it stays inside the
                        ' quoted literal.
                        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276937882), StringResources.GetCachedString(1276119913) & Replace(ProductBox.Text, "'", "''") & StringResources.GetCachedString(1276645067) & Val(ResponsibleBox.Text) & StringResources.GetCachedString(1276119873) & Val(BranchBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                            ' A match is not an error by itself; the user is asked, and only a
                            ' False answer from MsgBox_Pergunta abandons the save.
                            If Not MsgBox_Pergunta(StringResources.GetCachedString(1276129335), MsgBoxStyle.OkOnly, String.Empty) Then
                                Exit Sub
                            End If
                        End If
                    End If
                    If StartDatePicker.Value < EndDatePicker.Value Then
                        MsgBox(StringResources.GetCachedString(1276119248), MsgBoxStyle.Exclamation, String.Empty)
                        Foco(StartDatePicker, True, True)
                    ElseIf Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(ResponsibleBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                        MsgBox(StringResources.GetCachedString(1277159134), MsgBoxStyle.Exclamation, String.Empty)
                        Foco(ResponsibleBox, True, True)
                    Else
                        ' ValidateRecordStatus is handed the QuantityBox number. This branch shows
                        ' no MsgBox of its own and only moves focus when the call returns False.
                        If Not AccountingRules.ValidateRecordStatus(Val(QuantityBox.Text), False, True, TriState.UseDefault, StringResources.GetCachedString(1276825204)) Then
                            Foco(QuantityBox, True, True)
                        ElseIf Val(SearchNameBox.Text) <> 0 _
                                   AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276644309) & Val(SearchNameBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                            ' SearchNameBox is optional. A value of 0, including empty text, skips
                            ' the existence lookup, and only a non-zero number that is not found
                            ' blocks the save.
                            MsgBox(StringResources.GetCachedString(1277112829), MsgBoxStyle.Exclamation, String.Empty)
                            Foco(SearchNameBox, True, True)
                        ElseIf Not AccountingRules.ValidateRecordWithKind(Val(RelatedCodeBox.Text), False, True, TriState.UseDefault, StringResources.GetCachedString(1277115851), FiscalTextWriter.ModalityKind.None, OutputKind.Silent) Then
                            Foco(RelatedCodeBox, True, True)
                        Else
                            ' The SearchTextBox checks apply only when IsFeatureEnabled2 is on and
                            ' at least one grid row is active.
                            If AccountingRules.IsFeatureEnabled2() Then
                                Dim Encontrou As Boolean = False
                                ' Scans the grid rows by their column 0 value and stops at the
                                ' first row IsActiveRecord accepts. One active row is enough to
                                ' require a valid SearchTextBox.
                                For m As Integer = 0 To ResultGrid.Rows - 1
                                    If AccountingRules.IsActiveRecord(ResultGrid.TextMatrix(m, 0)) Then
                                        Encontrou = True
                                        Exit For
                                    End If
                                Next
                                If Encontrou Then
                                    ' With an active row present, SearchTextBox must hold a
                                    ' positive number. Blank text gives 0 and is rejected here.
                                    If Val(SearchTextBox.Text) <= 0 Then
                                        MsgBox(StringResources.GetCachedString(1276129713), MsgBoxStyle.Exclamation, String.Empty)
                                        Foco(SearchTextBox, True, True)
                                        Exit Sub
                                    ElseIf Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1277005263) & Val(SearchTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                                        MsgBox(StringResources.GetCachedString(1277016820), MsgBoxStyle.Exclamation, String.Empty)
                                        Foco(SearchTextBox, True, True)
                                        Exit Sub
                                    ElseIf Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277016626), StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1277005263) & Val(SearchTextBox.Text), False)) = 1 Then
                                        MsgBox(StringResources.GetCachedString(1277016636), MsgBoxStyle.Exclamation, String.Empty)
                                        Foco(SearchTextBox, True, True)
                                        Exit Sub
                                    End If
                                End If
                            End If
                            ' Reads a stored session setting once, before the loop. JaExiste is
                            ' True only when the value parses to exactly 1, so an empty or missing
                            ' value counts as False.
                            Dim JaExiste As Boolean = (Val(AppSession.Session.FieldValues.GetStoredValue(StringResources.GetCachedString(1277155047), StringResources.GetCachedString(1276129753))) = 1)
                            ' Validates each grid row in order and stops at the first failing row.
                            ' Before focusing, it sets Row and Col so the offending cell is
                            ' selected; for example, a bad amount in the third row selects Row 2,
                            ' Col 5.
                            For i As Integer = 0 To ResultGrid.Rows - 1
                                ' This per-row lookup, on the row code plus the ResponsibleBox
                                ' number, is enforced only when the session setting read into
                                ' JaExiste is on.
                                If JaExiste AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1276645115) & Replace(ResultGrid.TextMatrix(i, 0), "'", "''") & StringResources.GetCachedString(1276645067) & Val(ResponsibleBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                                    MsgBox(StringResources.GetCachedString(1276129538), MsgBoxStyle.Exclamation, String.Empty)
                                    ResultGrid.Row = i
                                    ResultGrid.Col = 0
                                    Foco(ResultGrid, True, True)
                                    ' Switches MainTabs back to the first page so the selected
                                    ' grid cell is visible.
                                    MainTabs.SelectedIndex = 0
                                    Exit Sub
                                ElseIf Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(ResultGrid.TextMatrix(i, 0), "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                                    ' Messages show a one-based row number; + binds tighter than
                                    ' &, so for i = 2 the text contains 3.
                                    MsgBox(StringResources.GetCachedString(1277117290) & i + 1 & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                                    ResultGrid.Row = i
                                    ResultGrid.Col = 0
                                    Foco(ResultGrid, True, True)
                                    Exit Sub
                                ElseIf Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276950367), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(ResultGrid.TextMatrix(i, 0), "'", "''") & StringResources.GetCachedString(1276645316), False)) = 1 Then
                                    MsgBox(StringResources.GetCachedString(1277116578) & i + 1 & StringResources.GetCachedString(1276133027) & ResultGrid.TextMatrix(i, 0) & StringResources.GetCachedString(1276873227), MsgBoxStyle.Exclamation, String.Empty)
                                    ResultGrid.Row = i
                                    ResultGrid.Col = 0
                                    Foco(ResultGrid, True, True)
                                    Exit Sub
                                ElseIf Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276950367), StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1277005198) & Val(ResponsibleBox.Text) _
                                                                       & StringResources.GetCachedString(1276857679) & Replace(ResultGrid.TextMatrix(i, 0), "'", "''") & StringResources.GetCachedString(1276645316), False)) = 1 Then
                                    MsgBox(StringResources.GetCachedString(1277116578) & i + 1 & StringResources.GetCachedString(1276133003) & ResultGrid.TextMatrix(i, 0) & StringResources.GetCachedString(1276133057) & Val(ResponsibleBox.Text) & StringResources.GetCachedString(1276873227), MsgBoxStyle.Exclamation, String.Empty)
                                    ResultGrid.Row = i
                                    ResultGrid.Col = 0
                                    Foco(ResultGrid, True, True)
                                    Exit Sub
                                ElseIf ValEx(ResultGrid.TextMatrix(i, 5)) <= 0 Then
                                    MsgBox(StringResources.GetCachedString(1277120103) & i + 1 & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                                    ResultGrid.Row = i
                                    ResultGrid.Col = 5
                                    Foco(ResultGrid, True, True)
                                    Exit Sub
                                ElseIf Not AccountingRules.ValidateAmountRange(ResultGrid.TextMatrix(i, 0), Val(ResponsibleBox.Text), ValEx(ResultGrid.TextMatrix(i, 5)), ResultGrid.TextMatrix(i, 4)) Then
                                    ResultGrid.Row = i
                                    ResultGrid.Col = 5
                                    Foco(ResultGrid, True, True)
                                    Exit Sub
                                ElseIf ResultGrid.TextMatrix(i, 14) <> String.Empty _
                                           AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276692697), StringResources.GetCachedString(1276648071) & Replace(ResultGrid.TextMatrix(i, 14), "'", "''") _
                                                                    & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                                    MsgBox(StringResources.GetCachedString(1276119502) & i + 1 & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                                    ResultGrid.Row = i
                                    ResultGrid.Col = 14
                                    Foco(ResultGrid, True, True)
                                    MainTabs.SelectedIndex = 0
                                    Exit Sub
                                ElseIf Val(ResultGrid.TextMatrix(i, 16)) <> 0 Then
                                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276120001), StringResources.GetCachedString(1276823411) & Val(ResultGrid.TextMatrix(i, 16)) & _
                                                                   StringResources.GetCachedString(1276857679) & Replace(ResultGrid.TextMatrix(i, 0), "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                                        MsgBox(StringResources.GetCachedString(1276133072) & i + 1 & StringResources.GetCachedString(1276132927), MsgBoxStyle.Exclamation, String.Empty)
                                        ResultGrid.Row = i
                                        ResultGrid.Col = 16
                                        Foco(ResultGrid, True, True)
                                        Exit Sub
                                    ElseIf Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276122800), StringResources.GetCachedString(1276120001), StringResources.GetCachedString(1276823411) & Val(ResultGrid.TextMatrix(i, 16)) _
                                                                           & StringResources.GetCachedString(1276857679) & Replace(ResultGrid.TextMatrix(i, 0), "'", "''") & StringResources.GetCachedString(1276645316), False)) = 1 Then
                                        MsgBox(StringResources.GetCachedString(1276132979) & i + 1 & StringResources.GetCachedString(1276133286), MsgBoxStyle.Exclamation, String.Empty)
                                        ResultGrid.Row = i
                                        ResultGrid.Col = 16
                                        Foco(ResultGrid, True, True)
                                        Exit Sub
                                    ElseIf Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276924898), StringResources.GetCachedString(1276823411) _
                                                                           & Val(ResultGrid.TextMatrix(i, 16)), False)) <> Val(ResponsibleBox.Text) Then
                                        MsgBox(StringResources.GetCachedString(1276133072) & i + 1 & StringResources.GetCachedString(1276133305), MsgBoxStyle.Exclamation, String.Empty)
                                        ResultGrid.Row = i
                                        ResultGrid.Col = 16
                                        Foco(ResultGrid, True, True)
                                        Exit Sub
                                    End If
                                End If
                            Next 'Conferir alguns campos dentro do grid sempre

                            ' The result of IsFlagMissing is discarded, so it never blocks the
                            ' save.
                            AccountingRules.IsFlagMissing(Val(ResponsibleBox.Text), StringResources.GetCachedString(1276846175), StringResources.GetCachedString(1276133279), False, True)
                            ' The form stays disabled while the writes run. It is re-enabled on
                            ' the header failure path and at the end of the success path.
                            Enabled = False

                            ' When InfoFlag is gray and a header already exists for this branch
                            ' number, NewRecord is called with LockButton checked, and the box is
                            ' cleared again right after.
                            If InfoFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276937882), StringResources.GetCachedString(1276823411) & Val(BranchBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                                CType(LockButton, System.Windows.Forms.CheckBox).Checked = True
                                NewRecord(NewButton, New EventArgs)
                                CType(LockButton, System.Windows.Forms.CheckBox).Checked = False
                            End If
                            ' Writes the header record keyed by the BranchBox number. The 20 field
                            ' names and 20 values are paired by position, so adding a field means
                            ' adding to both arrays at the same index. Most monetary boxes pass
                            ' through ValEx and FormatTwoDecimals first.
                            If Not AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276937882), New String() {StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276848566), StringResources.GetCachedString(1276852153), StringResources.GetCachedString(1276848371), _
                                                                                      StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276893796), StringResources.GetCachedString(1276822729), _
                                                                                      StringResources.GetCachedString(1276133367), StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276682548), StringResources.GetCachedString(1276685597), _
                                                                                      StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276852110), StringResources.GetCachedString(1277124150), StringResources.GetCachedString(1276119412), _
                                                                                      StringResources.GetCachedString(1276119368), StringResources.GetCachedString(1276119388), StringResources.GetCachedString(1277124201), StringResources.GetCachedString(1276852194)}, _
                                    New String() {Val(SearchTextBox.Text), CInt(Val(SelectorCombo.Text)), ReportHelper.FormatTwoDecimals(ValEx(DocumentBox.Text), String.Empty), _
                                    ProductBox.Text, Val(BranchBox.Text), FileNameBox.Text, ReportHelper.FormatTwoDecimals(ReferenceBox.Text, String.Empty), EndDatePicker.Value, _
                                    StartDatePicker.Value, Val(ResponsibleBox.Text), Val(QuantityBox.Text), Val(RelatedCodeBox.Text), Val(SearchNameBox.Text), _
                                    ReportHelper.FormatTwoDecimals(ValEx(RegistrationBox.Text), String.Empty), ReportHelper.FormatTwoDecimals(ValEx(PhoneBox.Text), String.Empty), _
                                    ReportHelper.FormatTwoDecimals(ValEx(CityBox.Text), String.Empty), ReportHelper.FormatTwoDecimals(ValEx(ZipBox.Text), String.Empty), _
                                    ReportHelper.FormatTwoDecimals(ValEx(AddressBox.Text), String.Empty), ReportHelper.FormatTwoDecimals(ValEx(EmailBox.Text), String.Empty), _
                                    ReportHelper.FormatTwoDecimals(ValEx(ObservationBox.Text), String.Empty)}, _
                                    StringResources.GetCachedString(1276823411) & Val(BranchBox.Text), _
                                   Not IsLoading, True, StringResources.GetCachedString(1276648086), _
                                   StringResources.GetCachedString(1276648177), True, _
                                   False, False, String.Empty, String.Empty) Then
                                ' Header write failed: the form is usable again and no detail
                                ' rows, children or parents are touched.
                                Enabled = True
                            Else
                                ' Child records are processed before the detail rows are deleted
                                ' and rewritten.
                                AccountingRules.ApplyChangesForChildren(Val(BranchBox.Text), True)

                                ' Deletes the detail rows matching the branch criterion. Each
                                ' current grid row is then written back, so the stored detail
                                ' follows the grid as it now stands.
                                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1277158853), StringResources.GetCachedString(1276823411) & Val(BranchBox.Text), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                                ' SetStateTwo runs between the delete and the rewrite, when no
                                ' detail rows for the branch have been written yet.
                                AccountingRules.SetStateTwo(Val(BranchBox.Text), True)
                                ' Writes one detail row per grid row. The 15 field names pair with
                                ' the 15 values by position, and the key is the branch number plus
                                ' the row code from column 0.
                                For f As Integer = 0 To ResultGrid.Rows - 1
                                    AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1277158853), New String() {StringResources.GetCachedString(1276842564), StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276650351), _
                                                                                       StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276848496), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276849739), _
                                                                                       StringResources.GetCachedString(1276848453), StringResources.GetCachedString(1276848477), StringResources.GetCachedString(1276648922), StringResources.GetCachedString(1276122800), _
                                                                                       StringResources.GetCachedString(1277158681), StringResources.GetCachedString(1277130721), StringResources.GetCachedString(1276133322)}, _
                                            New Object() {ResultGrid.TextMatrix(f, 14), ResultGrid.TextMatrix(f, 0), Val(BranchBox.Text), ResultGrid.TextMatrix(f, 2), _
                                            UCase(ResultGrid.TextMatrix(f, 4)), ReportHelper.FormatQuantityCell(ResultGrid.TextMatrix(f, 6), String.Empty, False), ReportHelper.FormatUnitCell(ResultGrid.TextMatrix(f, 5), String.Empty, False), ReportHelper.FormatTwoDecimals(ResultGrid.TextMatrix(f, 7), String.Empty), _
                                            ReportHelper.FormatFourDecimals(ResultGrid.TextMatrix(f, 8), String.Empty), Val(ValEx(ResultGrid.TextMatrix(f, 16))), ResultGrid.TextMatrix(f, 3), If(Val(ResultGrid.TextMatrix(f, 9)) = 3, 1, 0), _
                                            If(InStr(1, ResultGrid.TextMatrix(f, 9), StringResources.GetCachedString(1276133333), CompareMethod.Text) > 0, 1, 0), _
                                            StringResources.GetCachedString(1276644595) & ResultGrid.TextMatrix(f, 18) & StringResources.GetCachedString(1276644595), StringResources.GetCachedString(1276644595) & ResultGrid.TextMatrix(f, 20) _
                                            & StringResources.GetCachedString(1276644595)},
                                           StringResources.GetCachedString(1276823411) & Val(BranchBox.Text) & StringResources.GetCachedString(1276857679) & Replace(ResultGrid.TextMatrix(f, 0), "'", "''") & StringResources.GetCachedString(1276645316), _
                                           False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False, String.Empty, String.Empty)
                                Next f

                                ' Follow-up steps run only after all detail rows are written:
                                ' parents first, then the dated items using the SearchTextBox
                                ' number, then pending changes for the branch.
                                AccountingRules.ApplyChangesForParents(Val(BranchBox.Text), False)
                                AccountingRules.ProcessDatedItemsSecondKind(Val(BranchBox.Text), False, Val(SearchTextBox.Text))
                                AccountingRules.ApplyPendingChanges(Val(BranchBox.Text), String.Empty, 0, 0)
                                ' Marks the save as completed. This is the only place the method
                                ' sets it to True.
                                ConfirmRefresh = True
                                Enabled = True
                                InfoFlag.Signal(If(ConfirmRefresh, NORRARA.Visual.InfoFlag.Flags.None, If(InfoFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Malformated, NORRARA.Visual.InfoFlag.Flags.Registered)))
                                ' Reloads the saved record into the form, then focus returns to
                                ' the form itself.
                                LoadRecord()
                                Foco(Me, True, True)
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
#End Region

End Class
