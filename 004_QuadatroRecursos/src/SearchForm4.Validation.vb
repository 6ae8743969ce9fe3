' Checks the key and numeric value typed into the form against stored records, then passes them to
' AccountingRules to carry out the save. The button handler calls TrySave. TrySave runs
' ValidateInput unless told to skip it, disables the form while the AccountingRules call runs, and
' shows the outcome in StatusFlag. ValidateInput reads several fields of one record selected by
' the value and key, and either rejects the save or only warns depending on the stored codes.
' Every non-coordinator path that is not rejected earlier ends with a missing-entry check.
Imports NORRARA

Partial Public NotInheritable Class SearchForm4
    Inherits Form

    ''' <summary>
    ''' When validation fails this returns False without touching the form or the status flag; a
    ''' True result can only come from the AccountingRules call.
    ''' </summary>
    Private Function TrySave(isInsert As Boolean, skipValidation As Boolean) As Boolean
        Dim result As Boolean = False

        If skipValidation OrElse ValidateInput(isInsert) Then
            ' Disabling the form blocks a second click while the call runs, and the Finally block
            ' re-enables it even when an exception escapes.
            Me.Enabled = False
            Try
                result = AccountingRules.RemoveEntryWithDependents(Trim(Me.SearchKeyTextBox.Text), CInt(Val(Me.ValueTextBox.Text)), IsReadOnly, isInsert, False)
            Catch ex As OverflowException
                result = False
            Finally
                Me.Enabled = True
            End Try
            ' On failure the flag becomes Warning if it was gray beforehand, otherwise Clear.
            Me.StatusFlag.Signal(If(result, NORRARA.Visual.InfoFlag.Flags.Complete, If(Me.StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Warning, NORRARA.Visual.InfoFlag.Flags.Clear)))

            ' IsReadOnly is cleared after every attempt that got past validation, whether or not
            ' it succeeded, so the next save passes False unless it is set again.
            IsReadOnly = False
        End If

        Return result
    End Function

    'Somente depois chamar worker, mas tem que ter Me.Enabled=False e depois Me.Enabled=True!
    Private Function ValidateInput(isInsert As Boolean) As Boolean
        'True: Inserir
        'False: Atualizar

        If AppSession.Session.Logger.GetUserRole() = UserRole.Coordenador Then Return True

        ' The block check uses the trimmed upper-case key, while the record lookups below use the
        ' text exactly as typed.
        Dim isNotBlocked As Boolean = Not AccessChecker.IsBlocked(UCase(Trim(Me.SearchKeyTextBox.Text)))
        ' Doubling single quotes keeps the key inside the quoted literal of the condition text
        ' concatenated below.
        Dim sqlKey As String = Replace(Me.SearchKeyTextBox.Text, "'", "''")
        ' Every lookup below repeats this same condition, built from the numeric value and the
        ' escaped key. Val reads the leading number, so "12abc" gives 12 and non-numeric text
        ' gives 0, which makes hasRecord False.
        Dim hasRecord As Boolean = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277111819), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276823411) & Val(Me.ValueTextBox.Text) & StringResources.GetCachedString(1276871736) + sqlKey & StringResources.GetCachedString(1276645316), False)) > 0

        ' When this condition fails, none of the field checks run and control falls straight to
        ' the missing-entry check.
        If AccessChecker.HasItemFlag(Me.SearchKeyTextBox.Text, CInt(Val(Me.ValueTextBox.Text))) AndAlso (hasRecord And isNotBlocked) Then
            If Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277111829), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276823411) & Val(Me.ValueTextBox.Text) & StringResources.GetCachedString(1276871736) + sqlKey & StringResources.GetCachedString(1276645316), False)) <> String.Empty Then
                ' A count above 2 and a count of 1 or 2 are both rejected, each with its own
                ' message.
                If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277111908), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276823411) & Val(Me.ValueTextBox.Text) & StringResources.GetCachedString(1276871736) + sqlKey & StringResources.GetCachedString(1276645316), False)) > 2 Then
                    Geral.MsgBox(StringResources.GetCachedString(1277111926), MsgBoxStyle.Critical, String.Empty) : Return False
                ElseIf Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277111908), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276823411) & Val(Me.ValueTextBox.Text) & StringResources.GetCachedString(1276871736) + sqlKey & StringResources.GetCachedString(1276645316), False)) > 0 Then
                    Geral.MsgBox(StringResources.GetCachedString(1277112204), MsgBoxStyle.Critical, String.Empty) : Return False
                Else
                    ' A zero count is accepted only for an insert, which jumps past the remaining
                    ' checks to the missing-entry check; an update is rejected.
                    If isInsert = True Then GoTo CheckEntry
                    Geral.MsgBox(StringResources.GetCachedString(1277112107), MsgBoxStyle.Critical, String.Empty) : Return False
                End If
            ElseIf Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277112146), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276823411) & Val(Me.ValueTextBox.Text) & StringResources.GetCachedString(1276871736) + sqlKey & StringResources.GetCachedString(1276645316), False)) = 5 Then
                Geral.MsgBox(StringResources.GetCachedString(1277111461), MsgBoxStyle.Exclamation, String.Empty)
            ElseIf Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277112146), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276823411) & Val(Me.ValueTextBox.Text) & StringResources.GetCachedString(1276871736) + sqlKey & StringResources.GetCachedString(1276645316), False)) = 9 Then
                Geral.MsgBox(StringResources.GetCachedString(1277111401), MsgBoxStyle.Exclamation, String.Empty)
            ElseIf Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277112146), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276823411) & Val(Me.ValueTextBox.Text) & StringResources.GetCachedString(1276871736) + sqlKey & StringResources.GetCachedString(1276645316), False)) = 4 Then
                ' For code 4, a non-empty field rejects the save, while an empty one only shows a
                ' warning.
                If Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277111601), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276823411) & Val(Me.ValueTextBox.Text) & StringResources.GetCachedString(1276871736) + sqlKey & StringResources.GetCachedString(1276645316), False)) <> String.Empty Then
                    Geral.MsgBox(StringResources.GetCachedString(1277111552), MsgBoxStyle.Exclamation, String.Empty) : Return False
                Else
                    Geral.MsgBox(StringResources.GetCachedString(1277111030), MsgBoxStyle.Exclamation, String.Empty)
                End If
            Else
                If isInsert Then
                    ' A positive count blocks an insert, but an update only gets a message and
                    ' continues.
                    If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277111255), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276823411) & Val(Me.ValueTextBox.Text) & StringResources.GetCachedString(1276871736) + sqlKey & StringResources.GetCachedString(1276645316), False)) > 0 Then
                        Geral.MsgBox(StringResources.GetCachedString(1277111086), MsgBoxStyle.Critical, String.Empty) : Return False
                    End If
                ElseIf Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277111255), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276823411) & Val(Me.ValueTextBox.Text) & StringResources.GetCachedString(1276871736) + sqlKey & StringResources.GetCachedString(1276645316), False)) > 0 Then
                    Geral.MsgBox(StringResources.GetCachedString(1277110284), MsgBoxStyle.Critical, String.Empty)
                End If
            End If
        End If

' Every caller except the coordinator role, which returned earlier, reaches this check unless an
' earlier branch already returned False.
CheckEntry: If AccountingRules.IsEntryMissing(Me.SearchKeyTextBox.Text, CInt(Val(Me.ValueTextBox.Text))) Then
            MsgBox(StringResources.GetCachedString(1277110722), MsgBoxStyle.Critical) : Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' The button always saves as an update with validation enabled, and the Boolean result is
    ''' discarded.
    ''' </summary>
    Public Sub SaveButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        TrySave(False, False)

    End Sub

End Class
