' Fills a results grid with a four-level tree of records read from the database, and opens related
' record forms from the items grid. RefreshGrid turns the history combo text into a SQL filter,
' first checking it against column 0 of ItemsGrid for an exact match. It then runs a main query
' and, for each main record, nested child, detail and sub queries, adding one grid row per record
' so that each parent row sits directly above its descendants. The numeric value of
' NotesTimedTextBox goes into every query, so all four levels read the same scope. After filling,
' a second pass colours each row by the marker text written to its column 0, and OpenRecordDialog
' maps a form name to one of three session forms and seeds that form's key box from ItemsGrid.
Imports NORRARA

Partial Public NotInheritable Class ConfigForm
    Inherits Form

    ''' <summary>
    ''' The form is disabled and the wait cursor shown for the whole rebuild, and both are restored
    ''' only at the end. The grid is hidden with redraw off while rows are added and coloured.
    ''' </summary>
    Private Sub RefreshGrid()
        Dim row As Integer
        Dim detailRs, mainRs, childRs As NORRARA.Dados.Recordset
        detailRs = Nothing
        mainRs = Nothing
        childRs = Nothing

        Dim filter, cellText As String
        Dim subRs As NORRARA.Dados.Recordset
        subRs = Nothing
        ' An empty filter adds no condition, so the main query then runs with only the scope
        ' value.
        filter = String.Empty
        ' Cuts the combo text at the first of two cached separators, tested in this order. Left
        ' keeps everything up to and including the separator's first character: if the separator
        ' starts at position 5, five characters are kept. Trim and LCase then normalise the
        ' remainder.
        If InStr(1, HistoryComboBox.Text, StringResources.GetCachedString(1276644595)) > 0 Then
            filter = Strings.Left(HistoryComboBox.Text, InStr(1, HistoryComboBox.Text, StringResources.GetCachedString(1276644595)))
        ElseIf InStr(1, HistoryComboBox.Text, StringResources.GetCachedString(1276641573)) > 0 Then
            filter = Strings.Left(HistoryComboBox.Text, InStr(1, HistoryComboBox.Text, StringResources.GetCachedString(1276641573)))
        Else
            filter = HistoryComboBox.Text
        End If
        filter = LCase(Trim(filter))

        Dim dateValue As Date
        Dim amount As Double
        Dim found As Boolean
        If filter <> String.Empty Then
            found = False
            ' The comparison is case-insensitive and trimmed on both sides, and it checks column 0
            ' of every ItemsGrid row from 0 to Rows - 1.
            For row = 0 To ItemsGrid.Rows - 1
                If LCase(Trim(ItemsGrid.TextMatrix(row, 0))) = filter Then
                    ' On the first exact match, the filter becomes an equality condition with
                    ' single quotes doubled. Exit For stops the loop so that the rewritten filter
                    ' is never compared again.
                    filter = StringResources.GetCachedString(1275740277) & filter.Replace("'", "''") & StringResources.GetCachedString(1276885380)
                    found = True
                    Exit For
                End If
            Next

            If Not found Then
                ' With no exact match, a pattern condition joins two terms through cached text:
                ' the shortened lowercase filter and the full trimmed combo text. Each term is
                ' wrapped in the database's CarLike wildcard and has its quotes doubled.
                filter = StringResources.GetCachedString(1275740579) & AppSession.GetDatabase().CarLike & filter.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1275740563) & AppSession.GetDatabase().CarLike & Trim(HistoryComboBox.Text).Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276189780)
            End If
        End If

        ResultsGrid.Visible = False
        ResultsGrid.AutoRedraw = False
        ResultsGrid.ClearRows()

        Me.Enabled = False
        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
        ' The recordset is read only when TBExecutaSql returns a positive value; otherwise no rows
        ' are added and the grid stays empty. The filter is appended straight after the numeric
        ' scope value.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275740609) & Val(NotesTimedTextBox.Text) & filter & StringResources.GetCachedString(1275743818), mainRs, String.Empty, False, String.Empty, False) > 0 Then
            ' The popup is sized by the main record count and advanced once per main record, after
            ' that record's descendants have been added.
            AppSession.ProgressPopup.Show(mainRs.RecordCount, String.Empty, String.Empty, True, True)
            With mainRs
                While Not .EOF
                    row = ResultsGrid.AddRow()
                    ' Column 0 holds a fixed marker for each level. The colour pass at the end
                    ' matches these exact texts, so a changed marker must also be changed there.
                    ResultsGrid.SetValue(row, 0, StringResources.GetCachedString(1276847158))
                    ResultsGrid.SetValue(row, 1, .Value(StringResources.GetCachedString(1276684478)))
                    ResultsGrid.SetValue(row, 2, .Value(StringResources.GetCachedString(1276650351)))
                    ResultsGrid.SetValue(row, 3, Formatacao.Formata_Data(.Value(StringResources.GetCachedString(1275744039)), Formatacao.FormatoDatas.DDMMYYYY))
                    dateValue = .ValueDate(StringResources.GetCachedString(1275744049))
                    ' Any date on or before the cutoff literal is shown as a fixed cached text
                    ' instead of being formatted. At the detail level, the colour pass tests for
                    ' that same text.
                    If dateValue <= #1/1/1753# Then
                        ResultsGrid.SetValue(row, 4, StringResources.GetCachedString(1276888294))
                    Else
                        ResultsGrid.SetValue(row, 4, Formatacao.Formata_Data(dateValue, Formatacao.FormatoDatas.DDMMYYYY))
                    End If
                    ResultsGrid.SetValue(row, 5, DataHora.ConvDecimalHora(Numeros.ValorDecimal(.Value(StringResources.GetCachedString(1275742180))), False, String.Empty, False))
                    ResultsGrid.SetValue(row, 6, DataHora.ConvDecimalHora(Numeros.ValorDecimal(.Value(StringResources.GetCachedString(1275744003))), False, String.Empty, False))
                    ResultsGrid.SetValue(row, 7, Numeros.ValorDecimal(.Value(StringResources.GetCachedString(1276847112))))
                    ResultsGrid.SetValue(row, 8, Numeros.ValorDecimal(.Value(StringResources.GetCachedString(1276857722))))
                    ResultsGrid.SetValue(row, 9, UCase(.Value(StringResources.GetCachedString(1276843879))))
                    ' Column 10 is always blank on main rows; only child and detail rows can carry
                    ' a note there.
                    ResultsGrid.SetValue(row, 10, String.Empty)

                    ' The child query is keyed by the scope value and by this main record's key
                    ' field, placed between cached quoting texts. A positive return means its rows
                    ' are read and appended straight below the main row.
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275744017) & Val(NotesTimedTextBox.Text) & StringResources.GetCachedString(1275743671) & .Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276885380) & StringResources.GetCachedString(1275743712) & StringResources.GetCachedString(1275743537) & StringResources.GetCachedString(1275743610) & StringResources.GetCachedString(1275742958) & StringResources.GetCachedString(1275742773) & StringResources.GetCachedString(1275742827), childRs, String.Empty, True, String.Empty, False) > 0 Then
                        With childRs
                            While Not .EOF
                                row = ResultsGrid.AddRow()
                                ' The marker depends on whether the flag field equals exactly 1,
                                ' so a value of 2 gets the same marker as 0.
                                ResultsGrid.SetValue(row, 0, If(Val(.Value(StringResources.GetCachedString(1275730023))) = 1, StringResources.GetCachedString(1275740115), StringResources.GetCachedString(1275741610)))
                                ResultsGrid.SetValue(row, 1, .Value(StringResources.GetCachedString(1276857092)))
                                ResultsGrid.SetValue(row, 2, .Value(StringResources.GetCachedString(1276650351)))
                                ResultsGrid.SetValue(row, 3, Formatacao.Formata_Data(.Value(StringResources.GetCachedString(1275744039)), Formatacao.FormatoDatas.DDMMYYYY))
                                dateValue = .ValueDate(StringResources.GetCachedString(1275744049))
                                If dateValue <= #1/1/1753# Then
                                    ResultsGrid.SetValue(row, 4, StringResources.GetCachedString(1276888294))
                                Else
                                    ResultsGrid.SetValue(row, 4, Formatacao.Formata_Data(dateValue, Formatacao.FormatoDatas.DDMMYYYY))
                                End If
                                ResultsGrid.SetValue(row, 5, DataHora.ConvDecimalHora(Numeros.ValorDecimal(.Value(StringResources.GetCachedString(1275742180))), False, String.Empty, False))
                                ResultsGrid.SetValue(row, 6, DataHora.ConvDecimalHora(Numeros.ValorDecimal(.Value(StringResources.GetCachedString(1275744003))), False, String.Empty, False))
                                ' Below the main level, column 7 is left blank. In column 8, a
                                ' zero or negative amount shows as blank: 0 or -2 gives an empty
                                ' cell, while 3.5 is shown as 3.5.
                                ResultsGrid.SetValue(row, 7, String.Empty)
                                amount = Numeros.ValorDecimal(.Value(StringResources.GetCachedString(1276857722)))
                                ResultsGrid.SetValue(row, 8, If(amount <= 0, String.Empty, amount))
                                ' Column 9 is read from the enclosing main record, so every child
                                ' row repeats its parent's value in upper case.
                                ResultsGrid.SetValue(row, 9, UCase(mainRs.Value(StringResources.GetCachedString(1276843879))))
                                ResultsGrid.SetValue(row, 10, If(Val(.Value(StringResources.GetCachedString(1275728544))) = 1, StringResources.GetCachedString(1276843248), String.Empty))

                                ' The detail and sub levels are loaded only while this box is
                                ' checked; otherwise the tree stops at two levels.
                                If AutoSearchCheckBox.Checked Then
                                    ' The detail query is keyed by the scope value, the main
                                    ' record's key field and the child record's key field.
                                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275742804) & Val(NotesTimedTextBox.Text) & StringResources.GetCachedString(1275743671) & mainRs.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276885380) & StringResources.GetCachedString(1275742333) & childRs.Value(StringResources.GetCachedString(1276857092)) & StringResources.GetCachedString(1276885380) & StringResources.GetCachedString(1275742639) & StringResources.GetCachedString(1275742713), detailRs, String.Empty, True, String.Empty, False) > 0 Then
                                        With detailRs
                                            While Not .EOF
                                                row = ResultsGrid.AddRow()
                                                ' For a detail record, whether the flag field is
                                                ' above zero decides three things: the marker, which
                                                ' pair of fields forms column 2, and which text
                                                ' stands for an undated end in column 4.
                                                ResultsGrid.SetValue(row, 0, If(Val(.Value(StringResources.GetCachedString(1275730023))) > 0, StringResources.GetCachedString(1275741252), StringResources.GetCachedString(1275741280)))
                                                ResultsGrid.SetValue(row, 1, .Value(StringResources.GetCachedString(1276644844)))
                                                If Val(.Value(StringResources.GetCachedString(1275730023))) > 0 Then
                                                    ResultsGrid.SetValue(row, 2, .Value(StringResources.GetCachedString(1275730002)) & StringResources.GetCachedString(1276641789) & .Value(StringResources.GetCachedString(1275742561)))
                                                Else
                                                    ResultsGrid.SetValue(row, 2, .Value(StringResources.GetCachedString(1276645170)) & StringResources.GetCachedString(1276641789) & .Value(StringResources.GetCachedString(1276645214)))
                                                End If
                                                ' The start cell joins a formatted date and a time,
                                                ' separated by the same cached text that the combo
                                                ' parsing looks for. The time is converted from a
                                                ' decimal field by ConvDecimalHora.
                                                ResultsGrid.SetValue(row, 3, Formatacao.Formata_Data(.Value(StringResources.GetCachedString(1276824581)), Formatacao.FormatoDatas.DDMMYYYY) & StringResources.GetCachedString(1276644595) & DataHora.ConvDecimalHora(Numeros.ValorDecimal(.Value(StringResources.GetCachedString(1276824679))), False, String.Empty, False))
                                                ' Only the unflagged branch writes the text that the
                                                ' colour pass tests for. Undated detail rows with a
                                                ' flag of zero therefore turn yellow, while flagged
                                                ' undated ones get different text and stay green.
                                                If .ValueDate(StringResources.GetCachedString(1276824596)) <= #1/1/1753# Then
                                                    If Val(.Value(StringResources.GetCachedString(1275730023))) > 0 Then
                                                        ResultsGrid.SetValue(row, 4, StringResources.GetCachedString(1275742591))
                                                    Else
                                                        ResultsGrid.SetValue(row, 4, StringResources.GetCachedString(1276888294))
                                                    End If
                                                Else
                                                    ResultsGrid.SetValue(row, 4, Formatacao.Formata_Data(.Value(StringResources.GetCachedString(1276824596)), Formatacao.FormatoDatas.DDMMYYYY) & StringResources.GetCachedString(1276644595) & DataHora.ConvDecimalHora(Numeros.ValorDecimal(.Value(StringResources.GetCachedString(1276824694))), False, String.Empty, False))
                                                End If
                                                ResultsGrid.SetValue(row, 5, DataHora.ConvDecimalHora(Numeros.ValorDecimal(.Value(StringResources.GetCachedString(1275742180))), False, String.Empty, False))
                                                ResultsGrid.SetValue(row, 6, DataHora.ConvDecimalHora(Numeros.ValorDecimal(.Value(StringResources.GetCachedString(1275744003))), False, String.Empty, False))
                                                ResultsGrid.SetValue(row, 7, String.Empty)
                                                ResultsGrid.SetValue(row, 8, If(Numeros.ValorDecimal(.Value(StringResources.GetCachedString(1276857722))) <= 0, String.Empty, Numeros.ValorDecimal(.Value(StringResources.GetCachedString(1276857722)))))
                                                ResultsGrid.SetValue(row, 9, UCase(mainRs.Value(StringResources.GetCachedString(1276843879))))
                                                ' The first field equal to 2 takes priority.
                                                ' Otherwise the second field equal to 1 gives
                                                ' another text; anything else leaves the cell blank.
                                                ResultsGrid.SetValue(row, 10, If(Val(.Value(StringResources.GetCachedString(1276824784))) = 2, StringResources.GetCachedString(1275745954), If(Val(.Value(StringResources.GetCachedString(1275729933))) = 1, StringResources.GetCachedString(1275742537), String.Empty)))

                                                ' The sub query is keyed by the main key, the detail
                                                ' record's own copy of the child key field, and the
                                                ' numeric value of the detail field shown in column
                                                ' 1.
                                                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275745971) & Val(NotesTimedTextBox.Text) & StringResources.GetCachedString(1275745862) & mainRs.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276885380) & StringResources.GetCachedString(1275746221) & .Value(StringResources.GetCachedString(1276857092)) & StringResources.GetCachedString(1276885380) & StringResources.GetCachedString(1275746201) & Val(.Value(StringResources.GetCachedString(1276644844))) & StringResources.GetCachedString(1275746246) & StringResources.GetCachedString(1275746078), subRs, String.Empty, True, String.Empty, False) > 0 Then
                                                    With subRs
                                                        While Not .EOF
                                                            row = ResultsGrid.AddRow()
                                                            ' Sub rows fill only columns 1, 2, 8 and 9. Unlike
                                                            ' child and detail rows, their column 9 comes from
                                                            ' the sub record itself rather than from the main
                                                            ' record.
                                                            ResultsGrid.SetValue(row, 0, StringResources.GetCachedString(1275741630))
                                                            ResultsGrid.SetValue(row, 1, .Value(StringResources.GetCachedString(1276843739)))
                                                            ResultsGrid.SetValue(row, 2, .Value(StringResources.GetCachedString(1276650351)))
                                                            ResultsGrid.SetValue(row, 3, String.Empty)
                                                            ResultsGrid.SetValue(row, 4, String.Empty)
                                                            ResultsGrid.SetValue(row, 5, String.Empty)
                                                            ResultsGrid.SetValue(row, 6, String.Empty)
                                                            ResultsGrid.SetValue(row, 7, String.Empty)
                                                            ResultsGrid.SetValue(row, 8, If(Numeros.ValorDecimal(.Value(StringResources.GetCachedString(1276847112))) <= 0, String.Empty, Numeros.ValorDecimal(.Value(StringResources.GetCachedString(1276847112)))))
                                                            ResultsGrid.SetValue(row, 9, UCase(.Value(StringResources.GetCachedString(1276843879))))
                                                            ResultsGrid.SetValue(row, 10, String.Empty)
                                                            .MoveNext()
                                                        End While
                                                    End With
                                                End If
                                                ' Each recordset variable is reset to Nothing after
                                                ' its loop, so the query for the next sibling starts
                                                ' from an empty variable.
                                                subRs = Nothing

                                                .MoveNext()
                                            End While
                                        End With
                                    End If
                                    detailRs = Nothing
                                End If

                                .MoveNext()
                            End While
                        End With
                    End If
                    childRs = Nothing

                    ' This update runs once per main record, whether or not any child rows were
                    ' found.
                    AppSession.ProgressPopup.Update(-1, String.Empty, False)
                    .MoveNext()
                End While
            End With
        End If
        mainRs = Nothing

        AppSession.ProgressPopup.Hide(True)

        ' Runs only after every row exists and reads back the column 0 markers. Main rows turn
        ' light grey, both child markers white smoke, sub rows light cyan, and both detail markers
        ' yellow or green depending on column 4. Any other text keeps the default colour.
        For row = 0 To ResultsGrid.Rows - 1
            cellText = ResultsGrid.TextMatrix(row, 0)
            If cellText = StringResources.GetCachedString(1276847158) Then
                ResultsGrid.SetRowBackColor(row, Color.LightGray)
            ElseIf cellText = StringResources.GetCachedString(1275741610) OrElse cellText = StringResources.GetCachedString(1275740115) Then
                ResultsGrid.SetRowBackColor(row, Color.WhiteSmoke)
            ElseIf cellText = StringResources.GetCachedString(1275741630) Then
                ResultsGrid.SetRowBackColor(row, Color.LightCyan)
            ElseIf cellText = StringResources.GetCachedString(1275741280) OrElse cellText = StringResources.GetCachedString(1275741252) Then
                If ResultsGrid.TextMatrix(row, 4) = StringResources.GetCachedString(1276888294) Then
                    ResultsGrid.SetRowBackColor(row, Color.Yellow)
                Else
                    ResultsGrid.SetRowBackColor(row, Color.LightGreen)
                End If
            End If
        Next


        ' Redraw is switched back on only after colouring, so the grid is painted once with its
        ' final colours.
        ResultsGrid.AutoRedraw = True
        ResultsGrid.Visible = True

        ' Restores the enabled state and the default cursor, then brings the form forward and
        ' gives it focus, so the user can work with it again after the rebuild.
        Me.Enabled = True
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        Me.BringToFront()
        Me.Focus()
    End Sub

    ''' <summary>
    ''' formName is trimmed and lowercased before being compared with three cached keys, and an
    ''' unmatched name does nothing. The key box is filled only when ShowOrActivateForm returns True
    ''' and both row and col are zero or more, so passing -1 for either opens the form without a
    ''' key. Beyond that check, col is not used.
    ''' </summary>
    Private Sub OpenRecordDialog(ByVal row As Integer, ByVal col As Integer, ByVal formName As String)
        Dim formKey As String

        formKey = LCase(Trim(formName))

        If formKey = StringResources.GetCachedString(1276646325) Then
            If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, DialogResult.None) Then
                If row >= 0 And col >= 0 Then
                    AppHost.AppSession.ProductForm.PhoneBox.Text = ItemsGrid.TextMatrix(row, 0)
                End If
            End If
        ElseIf formKey = StringResources.GetCachedString(1276646727) Then
            If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RegistryForm, False, False, True, True, StringResources.GetCachedString(1276646727), DialogMode.Normal, DialogResult.None) Then
                If row >= 0 And col >= 0 Then
                    AppHost.AppSession.RegistryForm.GetKeyBox.Text = ItemsGrid.TextMatrix(row, 0)
                End If
            End If
        ElseIf formKey = StringResources.GetCachedString(1276638642) Then
            ' This branch matches one cached key but passes a different cached text to
            ' ShowOrActivateForm, unlike the other two branches, which pass the same key they
            ' matched.
            If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm4, False, False, True, True, StringResources.GetCachedString(1276646371), DialogMode.Normal, DialogResult.None) Then
                If row >= 0 And col >= 0 Then
                    AppHost.AppSession.RecordForm4.CodeBox.Text = ItemsGrid.TextMatrix(row, 0)
                End If
            End If
        End If
    End Sub

End Class
