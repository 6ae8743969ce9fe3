' Reacts to edits in the selection form's results grid, one column at a time, and fills dependent
' cells from database reads. ApplyRowRules is the dispatcher. When it changes a derived value it
' calls itself again for columns 24, 5, 29 and 33, so an edit to the code column flows on to the
' edit state, the quantity-based lot cost, the unit columns and the totals. ReloadRows prices
' column 6 from the first source that yields a positive value: a customer special price, a price
' table picked in the filter combo, or the table named by GetPeriodDescription. OpenLookupDialog
' turns an action key into opening another form, seeded from the current row. All of these share
' the grid, the filter combo, and the complement and reference text boxes.
Imports NORRARA

Partial Public NotInheritable Class SelectionForm
    Inherits Form

    ''' <summary>
    ''' Dispatches on the edited column. A call with row -1 and col -1 refreshes the totals and
    ''' summary only. Columns 1, 2, 3, 26, 28, 30 and 31 and any unlisted column return without
    ''' changes.
    ''' </summary>
    Private Sub ApplyRowRules(ByVal row As Integer, ByVal col As Integer, _
                    Optional ByVal flag As Boolean = False)

        Dim SQL As String
        Dim code As String
        Dim description As String
        Dim unitCode As String
        Dim rs3 As Dados.Recordset
        Dim rs4 As Dados.Recordset
        Dim priceType As Double

        ' Both recordsets start as Nothing; TBExecutaSql fills them through its second argument,
        ' and they are read only after it reports a hit.
        rs3 = Nothing
        rs4 = Nothing

        ' This is the "refresh totals" call. It then falls into the negative-row exit below, so no
        ' column rule runs for it.
        If row = -1 And col = -1 Then
            Me.UpdateTotals()
            Me.RecalculateSummary()
        End If

        ' A negative row index cannot address a grid row, so every column rule below assumes row
        ' is zero or more.
        If row >= 0 Then
        Else
            Exit Sub
        End If

        Select Case col
            Case 1, 2, 3, 26, 28, 30, 31
                Exit Sub

            Case 25, 27
                Me.UpdateRowNote(row)

            Case 24
                Me.ApplyRowEditState(row)

            Case 19
                Me.LookupRowPrice(row, 0, String.Empty)

            Case 0
                ' Code column edited: the row's description, status, price type, price, customer
                ' data, note text, quantity rules and unit are all rebuilt from this code.
                code = Me.GetResultsGrid().TextMatrix(row, 0)
                ' Single quotes are doubled so the code can sit inside a quoted SQL literal;
                ' sqlCode is reused by each query built from the code in this case.
                Dim sqlCode As String = Replace(code, "'", "''")

                ' The table queried comes from GetPeriodDescription, so the same code can read
                ' different data depending on the filter combo's value.
                SQL = StringResources.GetCachedString(1276151970) & Me.GetPeriodDescription() & _
                      StringResources.GetCachedString(1276129160) & sqlCode & _
                      StringResources.GetCachedString(1276645316)

                ' A result above zero is treated as a found record and rs3 is read; zero or less
                ' goes to the clearing branch.
                If Not AppSession.GetDatabase().TBExecutaSql(SQL, rs3) <= 0 Then
                    Me.GetResultsGrid().SetValue(row, 2, rs3.Value(StringResources.GetCachedString(1276650351)))
                    Me.GetResultsGrid().SetValue(row, 3, rs3.Value(StringResources.GetCachedString(1276648922)))
                    Me.GetResultsGrid().SetValue(row, 4, rs3.Value(StringResources.GetCachedString(1276843879)))
                    Me.GetResultsGrid().SetValue(row, 17, rs3.Value(StringResources.GetCachedString(1276842564)))
                    ' The numeric status field goes through Val, so a missing or non-numeric value
                    ' becomes status 0 before it is turned into a label.
                    Me.GetResultsGrid().SetValue(row, 16, StatusCatalog.StatusLabel(CType(Val(rs3.Value(StringResources.GetCachedString(1276843665))), StatusCode)))

                    ' priceType is read from a second table keyed by a field of rs3. If nothing
                    ' comes back, Val yields 0.
                    priceType = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277076386), StringResources.GetCachedString(1276684513), StringResources.GetCachedString(1276644309) & CType(Val(rs3.Value(StringResources.GetCachedString(1276685207))), String)))
                    ' Only 80, 81 and 82 get their own column 24 label. Any other value, including
                    ' 0 from an empty read, gets the same default label the not-found branch
                    ' writes.
                    If priceType = 80 Then
                        Me.GetResultsGrid().SetValue(row, 24, StringResources.GetCachedString(1276151952))
                    ElseIf priceType = 81 Then
                        Me.GetResultsGrid().SetValue(row, 24, StringResources.GetCachedString(1276152039))
                    ElseIf priceType = 82 Then
                        Me.GetResultsGrid().SetValue(row, 24, StringResources.GetCachedString(1276152049))
                    Else
                        Me.GetResultsGrid().SetValue(row, 24, StringResources.GetCachedString(1276152005))
                    End If

                    ' Reprices only this row (ReloadRows with a single start row) so column 6
                    ' matches the newly loaded code.
                    Me.ReloadRows(CShort(row))

                    ' Keyed by code and the customer number in the complement box; a blank box
                    ' gives Val 0.
                    SQL = StringResources.GetCachedString(1276152026) & sqlCode & _
                          StringResources.GetCachedString(1276645067) & Val(Me.GetComplementTextBox().Text)
                    If Not AppSession.GetDatabase().TBExecutaSql(SQL, rs4) <= 0 Then
                        Me.GetResultsGrid().SetValue(row, 15, rs4.Value(StringResources.GetCachedString(1276645010)))
                        Me.GetResultsGrid().SetValue(row, 22, rs4.Value(StringResources.GetCachedString(1276151905)))
                    Else
                        ' Clearing 15 and 22 on a miss keeps values from a previously entered code
                        ' from staying in the row.
                        Me.GetResultsGrid().SetValue(row, 15, String.Empty)
                        Me.GetResultsGrid().SetValue(row, 22, String.Empty)
                    End If
                Else
                    ' No record for the code: clear the descriptive and price columns and reset
                    ' column 24 to the default label.
                    Me.GetResultsGrid().SetValue(row, 2, String.Empty)
                    Me.GetResultsGrid().SetValue(row, 3, String.Empty)
                    Me.GetResultsGrid().SetValue(row, 6, String.Empty)
                    Me.GetResultsGrid().SetValue(row, 7, String.Empty)
                    Me.GetResultsGrid().SetValue(row, 15, String.Empty)
                    Me.GetResultsGrid().SetValue(row, 17, String.Empty)
                    Me.GetResultsGrid().SetValue(row, 24, StringResources.GetCachedString(1276152005))

                    ' Two special code values get a fixed status in column 16 and a fixed value in
                    ' column 4. Case 7 treats the same two codes specially when copying a price
                    ' into column 6.
                    If code = StringResources.GetCachedString(1277117186) Then
                        Me.GetResultsGrid().SetValue(row, 16, StringResources.GetCachedString(1276684478))
                        Me.GetResultsGrid().SetValue(row, 4, StringResources.GetCachedString(1276894417))
                    ElseIf code = StringResources.GetCachedString(1277117206) Then
                        Me.GetResultsGrid().SetValue(row, 16, StringResources.GetCachedString(1276843576))
                        Me.GetResultsGrid().SetValue(row, 4, StringResources.GetCachedString(1276894417))
                    Else
                        Me.GetResultsGrid().SetValue(row, 16, String.Empty)
                        Me.GetResultsGrid().SetValue(row, 4, String.Empty)
                    End If

                    Me.GetResultsGrid().SetValue(row, 22, String.Empty)
                End If

                rs3 = Nothing
                rs4 = Nothing

                ' Re-entering with column 24 applies the edit state that matches the column 24
                ' label just written.
                Me.ApplyRowRules(row, 24)

                ' The note is keyed by the reference number, the code and a 1-based position: grid
                ' row 0 is looked up as position 1, row 3 as position 4.
                description = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276879526), StringResources.GetCachedString(1277014104), _
                                                  StringResources.GetCachedString(1276823411) & CType(Val(Me.GetReferenceTextBox().Text), String) & _
                                                  StringResources.GetCachedString(1276857679) & sqlCode & StringResources.GetCachedString(1277074578) & CType(row + 1, String)))
                ' An empty read falls back to a fixed text, so column 12 is never left blank after
                ' a code change.
                If description = String.Empty Then description = StringResources.GetCachedString(1276824889)
                Me.GetResultsGrid().SetValue(row, 12, description)

                ' Re-entering with column 5 recomputes the lot cost and the row and summary
                ' values, which depend on the code just loaded.
                Me.ApplyRowRules(row, 5)

                ' ComputeLotCost is called with quantity 0 here. Only unitCode is used afterward;
                ' its cost outputs and return value are not read.
                unitCode = String.Empty
                Dim lotCost As Double = 0
                Dim lotExtra As Double = 0
                Dim lotFound As Boolean = False
                AccountingRules.ComputeLotCost(code, 0, Me.GetResultsGrid().TextMatrix(row, 4), unitCode, lotCost, lotExtra, lotFound)

                ' Only a non-empty unit overwrites column 29, and the column 29 rule then fills 31
                ' and 32. An empty result leaves the previous unit and its columns as they were.
                If unitCode <> String.Empty Then
                    Me.GetResultsGrid().SetValue(row, 29, unitCode)
                    Me.ApplyRowRules(row, 29)
                End If

                ' The edit state and multi-row recalculation run last, after every derived column
                ' of the row has been filled.
                Me.UpdateRowEditState(row)
                Me.RecalculateRows(row)

            Case 6
                ' Price column edited: validate it, then recompute the row and the summary.
                Me.ValidateRowPrice(row, False, True, True)
                Me.RecalculateRow(CShort(row))
                Me.RecalculateSummary()

            Case 4
                ' Column 4 only refreshes the lot cost; column 5 also recomputes the row and the
                ' summary.
                Me.ApplyDiscountRow(row)

            Case 5
                Me.ApplyDiscountRow(row)
                Me.RecalculateRow(CShort(row))
                Me.RecalculateSummary()

            Case 7
                ' When price editing is allowed and the row holds one of the two special codes,
                ' the value typed in column 7 becomes the base price in column 6. Column 9 is
                ' cleared so it is rebuilt below.
                If Me.CanEditPrice AndAlso (Me.GetResultsGrid().TextMatrix( _
                     row, 0) = StringResources.GetCachedString(1277117186) Or _
                     Me.GetResultsGrid().TextMatrix( _
                     row, 0) = StringResources.GetCachedString(1277117206)) Then

                    Me.GetResultsGrid().SetValue(row, 6, Me.GetResultsGrid().TextMatrix(row, 7))
                    Me.GetResultsGrid().SetValue(row, 9, String.Empty)
                End If

                ' Column 9 becomes 100 minus the percentage CalculaBasePercentual derives from
                ' column 6 (base) and column 7 (price). A zero or negative base forces 0 instead
                ' of computing against it.
                Dim Equiv As Double
                If Numeros.ValEx(Me.GetResultsGrid().TextMatrix(row, 6)) <= 0 Then
                    Equiv = 0
                Else
                    Equiv = Numeros.CalculaBasePercentual( _
                            Numeros.ValEx(Me.GetResultsGrid().TextMatrix( _
                                  row, 6)), _
                            Numeros.ValEx(Me.GetResultsGrid().TextMatrix( _
                                  row, 7)))
                    Equiv = 100 - Equiv
                End If
                ' Column 9 is written only when the computed value differs from what it already
                ' holds.
                If Equiv <> Numeros.ValEx(Me.GetResultsGrid().TextMatrix( _
                                  row, 9)) Then
                    Me.GetResultsGrid().SetValue(row, 9, Equiv)
                End If
                ' Order matters: validate the price, recompute this row, then the summary, then
                ' the multi-row pass that may depend on this row.
                Me.ValidateRowPrice(row, True, True, True)
                Me.RecalculateRow(CShort(row))

                Me.RecalculateSummary()
                Me.RecalculateRows(row)
            Case 8
                Me.RecalculateSummary()
            Case 9
                ' Column 9 was typed directly, so the alternative input in column 10 is cleared;
                ' Case 10 derives column 9 from column 10.
                Me.GetResultsGrid().SetValue(row, 10, String.Empty)
                Me.ValidateRowPrice(row, True, True, True)
                Me.RecalculateRow(CShort(row))
                Me.RecalculateSummary()
                Me.RecalculateRows(row)

            Case 10
                ' A blank column 10 clears column 9. Otherwise column 9 is the equivalent
                ' percentage computed from the text in column 10 and the base price in column 6.
                If Trim(Me.GetResultsGrid().TextMatrix(row, 10)) = String.Empty Then
                    Me.GetResultsGrid().SetValue(row, 9, String.Empty)
                Else
                    Me.GetResultsGrid().SetValue(row, 9, Numeros.CalculaPercDescEquivalente( _
                                  Me.GetResultsGrid().TextMatrix( _
                                  row, 10), _
                                  Numeros.ValEx(Me.GetResultsGrid().TextMatrix( _
                                        row, 6))))
                End If
                Me.RecalculateRow(CShort(row))
                Me.RecalculateSummary()
                Me.RecalculateRows(row)

            Case 29
                ' Unit column edited: look up the unit and fill columns 31 and 32, or blank them
                ' when nothing is found.
                Dim rs2 As Dados.Recordset
                rs2 = Nothing

                SQL = StringResources.GetCachedString(1276151927) & Replace(Me.GetResultsGrid().TextMatrix(row, 29), "'", "''") & StringResources.GetCachedString(1276645316)
                If Not AppSession.GetDatabase().TBExecutaSql(SQL, rs2) <= 0 Then
                    Me.GetResultsGrid().SetValue(row, 31, rs2.Value(StringResources.GetCachedString(1276650351)))
                    Me.GetResultsGrid().SetValue(row, 32, rs2.Value(StringResources.GetCachedString(1276843879)))
                Else
                    Me.GetResultsGrid().SetValue(row, 31, String.Empty)
                    Me.GetResultsGrid().SetValue(row, 32, String.Empty)
                End If

                rs2 = Nothing

            Case 32, 33
                ' Columns 32 and 33 feed only the totals; ApplyDiscountRow reaches this case after
                ' writing a lot cost.
                Me.UpdateTotals()

            Case Else
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' Recomputes the lot cost in column 33 from the code (0), quantity (5), lot text (4) and unit
    ''' (29). On success it may fill an empty unit and then writes the cost. On failure with a unit
    ''' present it writes 0. On failure with no unit nothing changes. Each write to column 33
    ''' re-enters ApplyRowRules so the totals follow.
    ''' </summary>
    Private Sub ApplyDiscountRow(ByVal row As Integer)
        Dim unitCode As String

        Dim lotCost As Double
        lotCost = 0

        ' unitCode goes in as the row's current unit, and ComputeLotCost may hand back a different
        ' one through the same variable.
        unitCode = Me.GetResultsGrid().TextMatrix(row, 29)

        Dim code As String = Me.GetResultsGrid().TextMatrix(row, 0)
        Dim quantity As Double = Numeros.ValEx(Me.GetResultsGrid().TextMatrix(row, 5))
        Dim lotText As String = Me.GetResultsGrid().TextMatrix(row, 4)
        Dim extraValue As Double = 0
        Dim found As Boolean = False

        If AccountingRules.ComputeLotCost(code, quantity, lotText, unitCode, lotCost, extraValue, found) Then

            ' A unit is written only into an empty column 29. The Equals test then skips an empty
            ' returned unit, so an existing unit is never overwritten here.
            If Me.GetResultsGrid().TextMatrix(row, 29) = String.Empty AndAlso Not unitCode.Equals(Me.GetResultsGrid().TextMatrix(row, 29), StringComparison.InvariantCultureIgnoreCase) Then
                Me.GetResultsGrid().SetValue(row, 29, unitCode)
                Me.ApplyRowRules(row, 29)
            End If

            Me.GetResultsGrid().SetValue(row, 33, lotCost)
            Me.ApplyRowRules(row, 33)

            ' Returning here keeps the failure branch's reset to 0 from running after a successful
            ' calculation.
            Exit Sub
        ElseIf Me.GetResultsGrid().TextMatrix(row, 29) <> String.Empty Then
            lotCost = 0
            Me.GetResultsGrid().SetValue(row, 33, lotCost)
            Me.ApplyRowRules(row, 33)
        End If

    End Sub

    ''' <summary>
    ''' Routes a trimmed, lowercased action key to one action. Most branches open a form with
    ''' ShowOrActivateForm, register it with SetForm, and, when the form opened and both row and col
    ''' are zero or more, seed it from the row. With the default col of -1 no seeding happens. An
    ''' unmatched key does nothing.
    ''' </summary>
    Private Sub OpenLookupDialog(ByVal row As Integer, _
                    Optional ByVal col As Integer = -1, _
                    Optional ByVal action As String = "")

        Dim SQL As String
        Dim rs As Dados.Recordset
        Dim actionKey As String
        Dim targetForm As System.Windows.Forms.Form
        Dim formHost As AppHost.FormHost
        Dim formResult As System.Windows.Forms.DialogResult
        Dim opened As Boolean

        rs = Nothing
        actionKey = LCase(Trim(action))

        Select Case actionKey
            Case StringResources.GetCachedString(1276646325)

                formHost = AppHost.AppSession
                targetForm = formHost.ProductForm()
                ' SetForm is called whether or not the form opened; only the seeding depends on
                ' the result.
                opened = FormStateHelpers.ShowOrActivateForm(targetForm, False, False, True, True, StringResources.GetCachedString(1276646325), 0, formResult)
                formHost.SetForm(CType(targetForm, ProductForm))
                If opened Then
                    If (row >= 0) And (col >= 0) Then
                        AppHost.AppSession.ProductForm().PhoneBox().Text = Me.GetResultsGrid().TextMatrix(row, 0)
                    End If
                End If

            Case StringResources.GetCachedString(1276646001)

                formHost = AppHost.AppSession
                targetForm = formHost.GetRecordForm9()
                opened = FormStateHelpers.ShowOrActivateForm(targetForm, False, False, True, True, StringResources.GetCachedString(1276646001), 0, formResult)
                formHost.SetForm(CType(targetForm, RecordForm9))
                If opened Then
                    If (row >= 0) And (col >= 0) Then
                        AppHost.AppSession.GetRecordForm9().CodeBox().Text = Me.GetResultsGrid().TextMatrix(row, 17)
                    End If
                End If

            Case StringResources.GetCachedString(1276653831)

                formHost = AppHost.AppSession
                targetForm = formHost.GetRecordEditForm4()
                opened = FormStateHelpers.ShowOrActivateForm(targetForm, False, False, True, True, StringResources.GetCachedString(1276647384), 0, formResult)
                formHost.SetForm(CType(targetForm, RecordEditForm4))
                If opened Then
                    If (row >= 0) And (col >= 0) Then
                        AppHost.AppSession.GetRecordEditForm4().CodeBox().Text = Me.GetResultsGrid().TextMatrix(row, 19)
                        ' LoadRecord runs after the code box is set from column 19, so the form
                        ' loads that row's record.
                        AppHost.AppSession.GetRecordEditForm4().LoadRecord()
                    End If
                End If


            Case StringResources.GetCachedString(1276673354)

                formHost = AppHost.AppSession
                targetForm = formHost.ItemEntryForm()
                opened = FormStateHelpers.ShowOrActivateForm(targetForm, False, False, True, True, StringResources.GetCachedString(1276646392), 0, formResult)
                formHost.SetForm(CType(targetForm, ItemEntryForm))
                If opened Then
                    ' The customer number from the complement box is always passed; the row's code
                    ' only when a row and column were given.
                    AppHost.AppSession.ItemEntryForm().ItemCodeBox().Text = Me.GetComplementTextBox().Text
                    If (row >= 0) And (col >= 0) Then
                        AppHost.AppSession.ItemEntryForm().CodeBox().Text = Me.GetResultsGrid().TextMatrix(row, 0)
                    End If
                End If

            Case StringResources.GetCachedString(1276149444)

                ' copiesText is prefilled with 1 as the prompt's starting value. Digitar returns
                ' True only when the entry is confirmed.
                Dim copiesText As String = 1
                Dim copies As Integer
                If NORRARA.Visual.Forms.Digitar(StringResources.GetCachedString(1276152240), _
                             StringResources.GetCachedString(1276152204), _
                             copiesText, 3, _
                             NORRARA.Visual.TiposDados.Numerico) Then
                    copies = Val(copiesText)
                    Me.CopyCurrentRowMultiple(copies)
                    ' CopyCurrentRowMultiple is called even for 0 copies; the message appears only
                    ' for a positive count. The extra piece is added only above one, so 3 copies
                    ' gets it and 1 does not.
                    If copies > 0 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276152269) & _
                             CType(copies, String) & _
                             StringResources.GetCachedString(1277138696) & _
                             If(copies > 1, StringResources.GetCachedString(1277138711), String.Empty) & _
                             StringResources.GetCachedString(1276641638), MsgBoxStyle.Information, String.Empty)
                    End If
                End If

            Case StringResources.GetCachedString(1276149306)

                Me.ImportSelectedRows()

            Case StringResources.GetCachedString(1276646869)

                ' Runs only with the feature flag active. A column 24 value of 1 seeds this form,
                ' and Case 363 uses value 2 for the maintenance form. Column 27 is preferred over
                ' 25 when it is positive.
                If AppSession.Session.FeatureFlags.IsActive() = True Then
                    formHost = AppHost.AppSession
                    targetForm = formHost.GetRecordEditForm2()
                    opened = FormStateHelpers.ShowOrActivateForm(targetForm, False, False, True, True, StringResources.GetCachedString(1276646869), 0, formResult)
                    formHost.SetForm(CType(targetForm, RecordEditForm2))
                    If opened Then
                        If (row >= 0) And (col >= 0) Then
                            If Val(Me.GetResultsGrid().TextMatrix(row, 24)) = 1 Then
                                If Val(Me.GetResultsGrid().TextMatrix(row, 27)) > 0 Then
                                    AppHost.AppSession.GetRecordEditForm2().GetQuickSearchTextBox().Text = Me.GetResultsGrid().TextMatrix(row, 27)
                                ElseIf Val(Me.GetResultsGrid().TextMatrix(row, 25)) > 0 Then
                                    AppHost.AppSession.GetRecordEditForm2().GetQuickSearchTextBox().Text = Me.GetResultsGrid().TextMatrix(row, 25)
                                End If
                            End If
                        End If
                    End If
                End If

            Case StringResources.GetCachedString(1276149329)

                formHost = AppHost.AppSession
                targetForm = formHost.GetRecordMaintenanceForm()
                opened = FormStateHelpers.ShowOrActivateForm(targetForm, False, False, True, True, StringResources.GetCachedString(1276646789), 0, formResult)
                formHost.SetForm(CType(targetForm, RecordMaintenanceForm))
                If opened Then
                    If (row >= 0) And (col >= 0) Then
                        If Val(Me.GetResultsGrid().TextMatrix(row, 24)) = 2 Then
                            If Val(Me.GetResultsGrid().TextMatrix(row, 27)) > 0 Then
                                AppHost.AppSession.GetRecordMaintenanceForm().GetQuickSearchTextBox().Text = Me.GetResultsGrid().TextMatrix(row, 27)
                            ElseIf Val(Me.GetResultsGrid().TextMatrix(row, 25)) > 0 Then
                                AppHost.AppSession.GetRecordMaintenanceForm().GetQuickSearchTextBox().Text = Me.GetResultsGrid().TextMatrix(row, 25)
                            End If
                        End If
                    End If
                End If


            Case StringResources.GetCachedString(1276149662)

                ' Coordinator-only pass over every row: for each row, compare the value read for
                ' the column 25 id with the one read for the column 27 id. Where they differ, look
                ' up a new id and store it in column 27. The rows are then saved through the save
                ' button's handler and the customer data is reloaded.
                If AppSession.Session.FeatureFlags.IsActive() = True Then
                    If AppSession.Session.Logger.CurrentRole() = UserRole.Coordenador Then
                        Dim i As Integer
                        For i = 0 To Me.GetResultsGrid().Rows - 1
                            Dim currentTable, pendingTable As String
                            currentTable = LCase(Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277004799), StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276823411) & CType(Val(Me.GetResultsGrid().TextMatrix(i, 25)), String))))
                            pendingTable = LCase(Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277004799), StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276823411) & CType(Val(Me.GetResultsGrid().TextMatrix(i, 27)), String))))
                            If currentTable <> pendingTable Then
                                SQL = StringResources.GetCachedString(1276152103) & CType(Val(Me.GetComplementTextBox().Text), String) & _
                                StringResources.GetCachedString(1277071723) & Replace(currentTable, "'", "''") & StringResources.GetCachedString(1276152091) & CType(Val(Me.GetReferenceTextBox().Text), String) & _
                                StringResources.GetCachedString(1276155530) & CType(Val(Me.GetResultsGrid().TextMatrix(i, 25)), String) & StringResources.GetCachedString(1277071615)
                                If Not AppSession.GetDatabase().TBExecutaSql(SQL, rs) <= 0 Then
                                    ' Val turns a missing or non-numeric field into 0, which is
                                    ' written into column 27 as is.
                                    Me.GetResultsGrid().SetValue(i, 27, Val(rs.Value(StringResources.GetCachedString(1276647699))))
                                End If
                                ' Reset each row so the next TBExecutaSql starts from Nothing.
                                rs = Nothing
                            End If
                        Next
                        Me.OnAddClick(Me.SaveButton(), New System.EventArgs)
                        Me.LoadCustomerData()
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276155425), MsgBoxStyle.Information, String.Empty)
                    End If
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Maps the leading number of the filter combo text to a table name. Val reads only leading
    ''' digits, so "3 ..." maps to 3. Values 1 to 8 get their own table; anything else, including
    ''' text with no number (Val 0), gets the default table.
    ''' </summary>
    Private Function GetPeriodDescription() As String

        Dim period As Double
        Dim tableName As String

        period = Val(Me.GetFilterComboBox().Text)

        If period = 1 Then
            tableName = StringResources.GetCachedString(1277140707)
        ElseIf period = 2 Then
            tableName = StringResources.GetCachedString(1277140728)
        ElseIf period = 3 Then
            tableName = StringResources.GetCachedString(1276843849)
        ElseIf period = 4 Then
            tableName = StringResources.GetCachedString(1276989496)
        ElseIf period = 5 Then
            tableName = StringResources.GetCachedString(1276989445)
        ElseIf period = 6 Then
            tableName = StringResources.GetCachedString(1276989462)
        ElseIf period = 7 Then
            tableName = StringResources.GetCachedString(1276989539)
        ElseIf period = 8 Then
            tableName = StringResources.GetCachedString(1276989548)
        Else
            tableName = StringResources.GetCachedString(1277095414)
        End If

        Return tableName

    End Function

    Private Sub OnPeriodComboChanged(ByVal sender As Object, _
                    ByVal e As System.EventArgs)

        ' One specific combo text is replaced by the entry at index 3, the fourth in the list.
        If (Me.GetFilterComboBox().Text) = StringResources.GetCachedString(1277127105) Then
            Me.GetFilterComboBox().SelectedIndex = 3
        End If

        ' Repricing runs only while the combo is enabled; a change made while it is disabled
        ' leaves the prices as they are.
        If Me.GetFilterComboBox().Enabled Then
            Me.ReloadRows(-1)
        End If

    End Sub

    Private Sub OnRecalcCheckChanged(ByVal sender As Object, _
                    ByVal e As System.EventArgs)

        ' The same rule as the period combo: the special-price checkbox reprices every row only
        ' while it is enabled.
        If Me.GetActiveCheckBox().Enabled Then
            Me.ReloadRows(-1)
        End If

    End Sub

    ''' <summary>
    ''' Reprices column 6. A startRow of -1 covers every row (10 rows loop 0 to 9); any other value
    ''' covers only that row (4 loops 4 to 4).
    ''' </summary>
    Public Sub ReloadRows(ByVal startRow As Short)

        Dim rowIndex As Short
        Dim price As Double
        Dim priceTableId As Integer
        Dim specialPrice As Double
        Dim useSpecial As Boolean

        priceTableId = 0
        Dim filterCombo As System.Windows.Forms.ComboBox = Me.GetFilterComboBox()
        ' A nonzero item data value on the filter combo is taken as a price table id. Zero or
        ' non-numeric data leaves priceTableId at 0, so the period table is used.
        Dim itemKey As String = NORRARA.Visual.Forms.ItemData(filterCombo, -1)
        Me.SetFilterComboBox(filterCombo)
        If Val(itemKey) <> 0 Then
            filterCombo = Me.GetFilterComboBox()
            itemKey = NORRARA.Visual.Forms.ItemData(filterCombo, -1)
            Me.SetFilterComboBox(filterCombo)
            priceTableId = Val(itemKey)
        End If

        Dim hasPriceTable As Boolean = (priceTableId <> 0)
        Dim customerId As Integer = Val(Me.GetComplementTextBox().Text)
        Dim tableName As String = Me.GetPeriodDescription()
        useSpecial = Me.GetActiveCheckBox().Checked
        ' IsLoading stays True for the grid writes and is dropped only around RecalculateRow, so
        ' each row is recalculated with the flag False.
        Me.IsLoading = True

        For rowIndex = If(startRow <> -1, startRow, 0) To _
                 If(startRow = -1, Me.GetResultsGrid().Rows - 1, startRow)

            price = 0
            Dim rowCode As String = Replace(Me.GetResultsGrid().TextMatrix(rowIndex, 0), "'", "''")

            If useSpecial Then
                specialPrice = Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277140681), _
                                                   StringResources.GetCachedString(1276645091), _
                                                   StringResources.GetCachedString(1276121254) & _
                                                   rowCode & _
                                                   StringResources.GetCachedString(1276645067) & _
                                                   CType(customerId, String)))
                ' A zero special price falls through to the other sources. A negative one is
                ' assigned, but the price <= 0 test below still replaces it; for example -5 leads
                ' to the table lookup.
                If specialPrice <> 0 Then
                    price = specialPrice
                End If
            End If

            ' The price table takes precedence over the period table only when the combo supplied
            ' an id.
            If price <= 0 Then
                If hasPriceTable Then
                    price = Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277095145), _
                                                       StringResources.GetCachedString(1276684451), _
                                                       StringResources.GetCachedString(1276121254) & _
                                                       rowCode & _
                                                       StringResources.GetCachedString(1276870915) & _
                                                       CType(priceTableId, String)))
                Else

                    price = Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(tableName, _
                                                       StringResources.GetCachedString(1276685106), _
                                                       StringResources.GetCachedString(1276648071) & _
                                                       rowCode & _
                                                       StringResources.GetCachedString(1276645316)))
                End If
            End If

            ' Written even when every source gave 0, so a row with no price shows 0 rather than
            ' its old value.
            Me.GetResultsGrid().SetValue(rowIndex, 6, price)

            Me.IsLoading = False
            Me.RecalculateRow(rowIndex)
            Me.IsLoading = True
        Next rowIndex

        ' The summary is recomputed once, after all the requested rows are repriced.
        Me.IsLoading = False
        Me.RecalculateSummary()

    End Sub

    ''' <summary>
    ''' Opens the record entry form and, when the filter combo carries a nonzero item data value,
    ''' puts that number into the form's code box.
    ''' </summary>
    Public Sub OnSelectorLinkClicked(ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        Dim targetForm As System.Windows.Forms.Form
        Dim formHost As AppHost.FormHost
        Dim formResult As System.Windows.Forms.DialogResult
        Dim opened As Boolean

        formHost = AppHost.AppSession
        targetForm = formHost.RecordEntryForm()
        opened = FormStateHelpers.ShowOrActivateForm(targetForm, False, False, True, True, StringResources.GetCachedString(1276647365), 0, formResult)
        formHost.SetForm(CType(targetForm, RecordEntryForm))
        If opened Then
            Dim filterCombo As System.Windows.Forms.ComboBox = Me.GetFilterComboBox()
            Dim itemKey As String = NORRARA.Visual.Forms.ItemData(filterCombo, -1)
            Me.SetFilterComboBox(filterCombo)
            If Val(itemKey) <> 0 Then
                Dim entryCodeBox As NORRARA.Visual.TextBox = AppHost.AppSession.RecordEntryForm().CodeBox()
                filterCombo = Me.GetFilterComboBox()
                itemKey = NORRARA.Visual.Forms.ItemData(filterCombo, -1)
                Me.SetFilterComboBox(filterCombo)
                entryCodeBox.Text = Val(itemKey)
            End If
        End If

    End Sub

End Class
