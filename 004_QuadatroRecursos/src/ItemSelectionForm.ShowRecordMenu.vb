' Builds a context popup menu for the record shown on this form, shows it under the extra button
' and runs the action the user picks. Which entries appear depends on CanEditRow, the header text
' boxes, several database lookups, the company info returned by AccessChecker2 and a query that
' lists related rows. Entries are matched by the key passed as the second argument of AddMenu; the
' Select Case labels reuse those same cached-string ids, so the two must be changed together. Rows
' from the related-rows query get keys made of a shared prefix plus XML tags. Those keys are
' handled after the Select Case by opening a second ItemSelectionForm instance.
Partial Public NotInheritable Class ItemSelectionForm
    Inherits Form

    ''' <summary>
    ''' Event-handler signature; sender and e are not read, so the method can also be called
    ''' directly with Nothing arguments.
    ''' </summary>
    Private Sub ShowRecordMenu(sender As System.Object, e As System.EventArgs)

        Dim menu As New NORRARA.Visual.PopUpMenu
        Dim campo As String
        Dim escolha As String
        ' Used only for the dynamic related-row entries at the end, where a fresh form instance is
        ' created per choice.
        Dim formulario As ItemSelectionForm = Nothing
        Dim i As Integer
        Dim modonovo As Boolean
        Dim licao As FiscalTextWriter.CompanyInfo

        ' True only when GetTextBox01 matches neither of the two cached strings; And is not
        ' short-circuited here, but both operands are plain comparisons.
        Dim lembrousuarioatual As Boolean = (Me.GetTextBox01.Text <> StringResources.GetCachedString(1277134828) And Me.GetTextBox01.Text <> StringResources.GetCachedString(1277112020))
        modonovo = Me.CanEditRow(String.Empty, -1)
        If modonovo Then
            menu.Title = StringResources.GetCachedString(1277153954)
        Else
            menu.Title = StringResources.GetCachedString(1277154030)
        End If

        ' The SaveRecord entry, with extra flags, appears only when the first text box passes the
        ' check above and the form is not in new mode.
        If lembrousuarioatual And Not modonovo Then
            menu.AddMenu(StringResources.GetCachedString(1277153835), StringResources.GetCachedString(1277140330), False, False, True, True)
            menu.AddSep()
        End If

        ' Unconditional entry; its key dispatches to SelectItem.
        menu.AddMenu(StringResources.GetCachedString(1277139709), StringResources.GetCachedString(1277139490))

        Dim exucao As Boolean = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276870961) & Replace(Me.GetVisualTextBox04.Text, "'", "''") & StringResources.GetCachedString(1276870915) & Val(Me.GetVisualTextBox05.Text) & StringResources.GetCachedString(1277052218) & Val(Me.GetVisualTextBox01.Text), True, StringResources.GetCachedString(1276682617))
        If lembrousuarioatual And LCase(Trim(Me.StatusTextBox.Text)) = StringResources.GetCachedString(1277118821) Then
            menu.AddMenu(StringResources.GetCachedString(1277153849), StringResources.GetCachedString(1277153822))
        End If

        menu.AddSep()
        ' Unconditional entry; its key calls SaveSchedule(True).
        menu.AddMenu(StringResources.GetCachedString(1277153901), StringResources.GetCachedString(1277153875))

        If exucao Then

            ' The session value goes through Val, so only a numeric 1 shows the CheckAndEdit
            ' entry; blank or non-numeric text gives 0.
            If Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1277140347))) = 1 Then
                menu.AddMenu(StringResources.GetCachedString(1277140319), StringResources.GetCachedString(1277139636))
            End If

            menu.AddMenu(StringResources.GetCachedString(1277139594), StringResources.GetCachedString(1277139684))

        End If


        menu.AddSep()
        ' Outside new mode only: ImportSelectedItems and ClearNotesColumn.
        If Not modonovo Then
            menu.AddMenu(StringResources.GetCachedString(1277154214), StringResources.GetCachedString(1277154181))
            menu.AddMenu(StringResources.GetCachedString(1277154200), StringResources.GetCachedString(1277154296))
        End If

        If exucao AndAlso AccountingRules.IsThirdFlagEnabled Then
            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277124605), StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276870961) & Replace(Me.GetVisualTextBox04.Text, "'", "''") & StringResources.GetCachedString(1277079195) & Val(Me.GetVisualTextBox05.Text) & StringResources.GetCachedString(1277136017) & Val(Me.GetVisualTextBox01.Text), False)) <> 1 AndAlso AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276689951), StringResources.GetCachedString(1277015593) & 4 & StringResources.GetCachedString(1277015612) & Val(Me.GetVisualTextBox05.Text) & StringResources.GetCachedString(1277127831) & Replace(Me.GetVisualTextBox04.Text, "'", "''") & StringResources.GetCachedString(1277004575) & Val(Me.GetVisualTextBox01.Text), True, StringResources.GetCachedString(1276682617)) Then
                menu.AddMenu(StringResources.GetCachedString(1277139377), StringResources.GetCachedString(1277139351))
            Else
                menu.AddMenu(StringResources.GetCachedString(1277139432), StringResources.GetCachedString(1277139404))
            End If
        End If


        ' Outside new mode the flag starts True, so the loop stops at the first group row unless
        ' that row's lookup returns 7 and resets it. In new mode it starts False and only a group
        ' row whose lookups give 7 and then 1 can set it.
        Dim eprimeira As Boolean = Not modonovo
        ' Walks the grid bottom to top so the last group row is examined first. An empty grid
        ' skips the loop.
        For i = Me.GetGrid01.Rows - 1 To 0 Step -1
            ' Column 1 value 1 marks a group row; other rows are ignored here.
            If Val(Me.GetGrid01.TextMatrix(i, 1)) = 1 Then
                ' Two reads with the same table and filter: the first field must equal 7 before
                ' the second field decides the flag by comparing with 1.
                If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086658), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(Me.GetGrid01.TextMatrix(i, 2), "'", "''") & StringResources.GetCachedString(1276979104), False)) = 7 Then
                    eprimeira = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276756998), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(Me.GetGrid01.TextMatrix(i, 2), "'", "''") & StringResources.GetCachedString(1276979104), False)) = 1
                End If
                If eprimeira = True Then
                    Exit For
                End If
            End If
        Next

        ' Fallback when no group row settled the flag: the same pair of lookups runs against the
        ' header values in boxes 03 and 02.
        If eprimeira = False Then
            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086658), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(Me.GetVisualTextBox03.Text, "'", "''") & StringResources.GetCachedString(1277086302) & Val(Me.GetVisualTextBox02.Text), False)) = 7 Then
                eprimeira = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276756998), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(Me.GetVisualTextBox03.Text, "'", "''") & StringResources.GetCachedString(1277086302) & Val(Me.GetVisualTextBox02.Text), False)) = 1
            End If
        End If

        ' Adds the ShowFirstEntry entry only when the flag ended True.
        If eprimeira = True Then
            menu.AddMenu(StringResources.GetCachedString(1277139239), StringResources.GetCachedString(1277139211))
        End If

        ' Outside new mode, an entry that opens RecordForm10 pre-filled with this record's key
        ' fields.
        If Not modonovo Then
            menu.AddMenu(StringResources.GetCachedString(1277154248), StringResources.GetCachedString(1277154094))
        End If

        ' AndAlso means exucao is tested only when the result grid has rows. The two print entries
        ' differ only in the output mode set before PrintRecords.
        If lembrousuarioatual AndAlso Me.GetResultGrid.Rows > 0 Then
            If exucao Then
                menu.AddSep()
                menu.AddMenu(StringResources.GetCachedString(1277141549), StringResources.GetCachedString(1277141515))
                menu.AddMenu(StringResources.GetCachedString(1277141603), StringResources.GetCachedString(1277141627))
            End If
        End If

        ' Arguments are passed as trimmed box 04, then Val of box 01, then Val of box 05, an order
        ' unlike the database filters above.
        licao = New AccessChecker2().GetCompanyInfo(Trim(Me.GetVisualTextBox04.Text), Val(Me.GetVisualTextBox01.Text), Val(Me.GetVisualTextBox05.Text))

        ' A separator is added only if at least one of the three fields below will produce an
        ' entry, so no empty section appears.
        If Not String.IsNullOrWhiteSpace(licao.Serial) OrElse Not String.IsNullOrWhiteSpace(licao.Document) OrElse Not String.IsNullOrWhiteSpace(licao.Complement) Then
            menu.AddSep()
        End If

        If Not String.IsNullOrWhiteSpace(licao.Serial) Then
            menu.AddMenu(StringResources.GetCachedString(1277154051) & licao.Serial & StringResources.GetCachedString(1276686126), StringResources.GetCachedString(1277141936))
        End If

        If Not String.IsNullOrWhiteSpace(licao.Document) Then
            menu.AddMenu(StringResources.GetCachedString(1277141960), StringResources.GetCachedString(1277142005))
        End If

        If Not String.IsNullOrWhiteSpace(licao.Complement) Then
            menu.AddMenu(StringResources.GetCachedString(1277141807), StringResources.GetCachedString(1277141779))
        End If

        ' Both Serial and Email must be non-blank. One entry shows the event record read from
        ' Email; the other writes Email to a file.
        If Not String.IsNullOrWhiteSpace(licao.Serial) AndAlso Not String.IsNullOrWhiteSpace(licao.Email) Then
            menu.AddMenu(StringResources.GetCachedString(1277154068), StringResources.GetCachedString(1277141470))
            menu.AddMenu(StringResources.GetCachedString(1277154141), StringResources.GetCachedString(1277153519))
        End If

        Dim xis As NORRARA.Dados.Recordset = Nothing
        Dim tais As String = String.Empty
        ' TBExecutaSql fills xis by reference; the rows are read only when it returns a value
        ' above 0. The filter uses boxes 05, 04 and InputTextBox10, with apostrophes doubled.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277153474) & Val(Me.GetVisualTextBox05.Text) & StringResources.GetCachedString(1277153692) & Replace(Me.GetVisualTextBox04.Text, "'", "''") & StringResources.GetCachedString(1277153744) & Replace(Me.GetInputTextBox10.Text, "'", "''") & StringResources.GetCachedString(1276645316), xis, tais) > 0 Then
            menu.AddSep()
            Do While Not xis.EOF()
                ' Visible caption tail built from three columns of the current row.
                campo = StringResources.GetCachedString(1277153540) & xis.ValueInteger(StringResources.GetCachedString(1276893498)) & StringResources.GetCachedString(1277153556) & xis.ValueStr(StringResources.GetCachedString(1276981206)) & StringResources.GetCachedString(1277153638) & xis.ValueInteger(StringResources.GetCachedString(1276650624))
                menu.AddMenu(If(xis.ValueInteger(StringResources.GetCachedString(1277153649)) = 1, StringResources.GetCachedString(1277153614), StringResources.GetCachedString(1277153602)) & StringResources.GetCachedString(1277153621) & If(modonovo = True, StringResources.GetCachedString(1277157054), StringResources.GetCachedString(1277157043)) & StringResources.GetCachedString(1276955847) & campo, StringResources.GetCachedString(1277157003) & NORRARA.XHtml.GravarTagXml(StringResources.GetCachedString(1276893498), xis.ValueInteger(StringResources.GetCachedString(1276893498))) & NORRARA.XHtml.GravarTagXml(StringResources.GetCachedString(1276981206), xis.ValueStr(StringResources.GetCachedString(1276981206))) & NORRARA.XHtml.GravarTagXml(StringResources.GetCachedString(1276650624), xis.ValueInteger(StringResources.GetCachedString(1276650624))))
                ' Without MoveNext the loop would never reach EOF.
                xis.MoveNext()
            Loop
        End If
        xis = Nothing

        menu.AddSep()
        ' The submenu is passed as the last AddMenu argument, so its entries' keys come back
        ' through the same ShowPopupMenu result.
        Dim menutarefa As New NORRARA.Visual.PopUpMenu
        If modonovo Then
            menutarefa.Title = StringResources.GetCachedString(1277157099)
            menutarefa.AddMenu(StringResources.GetCachedString(1277157116), StringResources.GetCachedString(1277156870))
            ' The same caption id is used in both modes, but the keys differ (1277156886 here,
            ' 1277144222 below), and they map to different ExecutarCMD strings.
            menutarefa.AddMenu(StringResources.GetCachedString(1277144927), StringResources.GetCachedString(1277156886))
            menu.AddMenu(menutarefa.Title, StringResources.GetCachedString(1277156968), False, False, True, True, menutarefa)
        Else
            menutarefa.Title = StringResources.GetCachedString(1277144835)
            menutarefa.AddMenu(StringResources.GetCachedString(1277144852), StringResources.GetCachedString(1277144911))
            menutarefa.AddMenu(StringResources.GetCachedString(1277144927), StringResources.GetCachedString(1277144222))
            menutarefa.AddMenu(StringResources.GetCachedString(1277156989), StringResources.GetCachedString(1277157287))

            menu.AddMenu(menutarefa.Title, StringResources.GetCachedString(1277144117), False, False, True, True, menutarefa)
            ' Export and open-document entries appear only outside new mode, with the feature flag
            ' on and the matching company field present.
            If AppSession.Session.FeatureFlags.IsEnabled() Then
                menu.AddSep()
                If Not String.IsNullOrWhiteSpace(licao.Serial) Then
                    menu.AddMenu(StringResources.GetCachedString(1277157254), StringResources.GetCachedString(1277141353))
                End If

                If Not String.IsNullOrWhiteSpace(licao.Document) Then
                    menu.AddMenu(StringResources.GetCachedString(1277157363), StringResources.GetCachedString(1277144745))
                End If
            End If

        End If

        menu.AddSep()
        ' Unconditional last entry; its key calls ImportInvoice with an empty argument.
        menu.AddMenu(StringResources.GetCachedString(1277157154), StringResources.GetCachedString(1277144103))

        ' The returned key is trimmed and lowercased before matching. Under binary comparison, a
        ' Case label containing capitals could never match.
        escolha = LCase(Trim(menu.ShowPopupMenu(Me.GetExtraButton)))
        Select Case escolha
            Case StringResources.GetCachedString(1277139351)
                If AccountingRules.DeleteRecordByKey(StringResources.GetCachedString(1277015593) & 4 & StringResources.GetCachedString(1277015612) & Val(Me.GetVisualTextBox05.Text) & StringResources.GetCachedString(1277127831) & Replace(Me.GetVisualTextBox04.Text, "'", "''") & StringResources.GetCachedString(1277157150) & Val(Me.GetVisualTextBox01.Text), False) Then
                    AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1277143590), StringResources.GetCachedString(1276870961) & Replace(Me.GetVisualTextBox04.Text, "'", "''") & StringResources.GetCachedString(1277079195) & Val(Me.GetVisualTextBox05.Text) & StringResources.GetCachedString(1277136017) & Val(Me.GetVisualTextBox01.Text), True, StringResources.GetCachedString(1277143552) & Now.ToString)
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277143666), vbInformation)
                    Call Me.LoadRecord()
                End If

            Case StringResources.GetCachedString(1277139404)
                ' The reverse action runs in a fixed order: the header update first, then the
                ' delete, then every data row is saved again below. Nothing checks whether the
                ' delete succeeded.
                AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1277143987), StringResources.GetCachedString(1276870961) & Replace(Me.GetVisualTextBox04.Text, "'", "''") & StringResources.GetCachedString(1277079195) & Val(Me.GetVisualTextBox05.Text) & StringResources.GetCachedString(1277136017) & Val(Me.GetVisualTextBox01.Text), True)
                AccountingRules.DeleteRecordByKey(StringResources.GetCachedString(1277015593) & 4 & StringResources.GetCachedString(1277015612) & Val(Me.GetVisualTextBox05.Text) & StringResources.GetCachedString(1277127831) & Replace(Me.GetVisualTextBox04.Text, "'", "''") & StringResources.GetCachedString(1277157150) & Val(Me.GetVisualTextBox01.Text), False)

                ' Starts from header box 03 and is replaced by each group row's column 2 during
                ' the top-down walk. Each data row therefore uses the nearest group above it, or
                ' the header value if no group precedes it.
                Dim disciplina As String = Me.GetVisualTextBox03.Text
                Dim ordemfato As Integer = Val(Me.GetVisualTextBox02.Text)

                ' When this flag is off, comdisciplina stays True for every row. When on, it is
                ' True only if the current group text starts with one of three prefixes.
                Dim entretexto As Boolean = AccountingRules.IsSecondFlagEnabled
                For i = 0 To Me.GetGrid01.Rows - 1

                    ' Column 1 value 1 is a group row and 0 a data row; rows with any other value,
                    ' such as 2, are skipped.
                    If Val(Me.GetGrid01.TextMatrix(i, 1)) = 1 Then
                        disciplina = Me.GetGrid01.TextMatrix(i, 2)
                    ElseIf Val(Me.GetGrid01.TextMatrix(i, 1)) = 0 Then
                        Dim comdisciplina As Boolean = True
                        If entretexto = True Then
                            comdisciplina = disciplina.StartsWith(StringResources.GetCachedString(1276651315)) OrElse disciplina.StartsWith(StringResources.GetCachedString(1276649934)) OrElse disciplina.StartsWith(StringResources.GetCachedString(1276963728))
                        End If
                        ' comdisciplina picks one of two string ids for the first argument and is
                        ' passed again as a parameter. The amount is read from column 7 through
                        ' ValEx, and columns 2 and 6 are passed as text.
                        AccountingRules.ValidateAndSaveRecord(StringResources.GetCachedString(If(comdisciplina, 1276989742, 1277092327)) & StringResources.GetCachedString(1277157232), NORRARA.Numeros.ValEx(Me.GetGrid01.TextMatrix(i, 7)), Me.GetGrid01.TextMatrix(i, 2), Me.GetGrid01.TextMatrix(i, 6), StringResources.GetCachedString(1277143949) & Now.ToString, comdisciplina, RecordKind.GLEctivum, Trim(Me.GetVisualTextBox04.Text), Val(Me.GetVisualTextBox05.Text), Val(Me.GetVisualTextBox01.Text), Me.GetDatePicker.Value, True, True, False, Val(Me.SequenceTextBox.Text), 0)
                    End If
                Next


                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277144009), vbInformation)
                ' Reloads after all rows are saved so the form reflects the new state.
                Call Me.LoadRecord()

            Case StringResources.GetCachedString(1277153822)
                ' The fields are filled only when ShowOrActivateForm returns True.
                If FormStateHelpers.ShowOrActivateForm(My.Forms.SearchForm4, False, False, True, True, StringResources.GetCachedString(1276646610), DialogMode.Normal, DialogResult.None) Then
                    ' OnNewRecordClick runs before the assignments below, so any value it puts in
                    ' those boxes is replaced by this record's values.
                    Call My.Forms.SearchForm4.OnNewRecordClick(Nothing, Nothing)

                    My.Forms.SearchForm4.NotesTextBox.Text = Me.GetVisualTextBox01.Text
                    My.Forms.SearchForm4.SubjectTextBox.Text = Me.GetVisualTextBox03.Text
                    My.Forms.SearchForm4.AmountTextBox.Text = Me.GetVisualTextBox02.Text
                    ' Clears the target grid before copying, so repeated use does not stack rows.
                    My.Forms.SearchForm4.GridColumns.ClearRows()
                    ' Appends to the existing name text and then trims, so an empty name gives no
                    ' leading space.
                    My.Forms.SearchForm4.NameTextBox.Text = Trim(My.Forms.SearchForm4.NameTextBox.Text & StringResources.GetCachedString(1277157198) & Val(Me.GetVisualTextBox05.Text) & StringResources.GetCachedString(1277069867) & NORRARA.Formatacao.Formata_Data(Me.GetDatePicker01.Value, CType(3, NORRARA.Formatacao.FormatoDatas)) & StringResources.GetCachedString(1276641373))
                    My.Forms.SearchForm4.VisualCheckBox2.Checked = False
                    My.Forms.SearchForm4.FilterTextBox.Text = Trim(licao.Serial)
                    For i = 0 To Me.GetGrid01.Rows - 1
                        ' Column 1 value 1 becomes a group row and 2 a subtotal row. Any other
                        ' value, including 0, becomes an entry using columns 6, 8 and 7.
                        Select Case Val(Me.GetGrid01.TextMatrix(i, 1))
                            Case 1
                                My.Forms.SearchForm4.AddGroupRow(Me.GetGrid01.TextMatrix(i, 2), String.Empty)
                            Case 2
                                My.Forms.SearchForm4.AddSubtotalRow(Me.GetGrid01.TextMatrix(i, 2))
                            Case Else
                                My.Forms.SearchForm4.AddOrUpdateEntry(Me.GetGrid01.TextMatrix(i, 2), String.Empty, Me.GetGrid01.TextMatrix(i, 6), NORRARA.Numeros.ValEx(Me.GetGrid01.TextMatrix(i, 8)), NORRARA.Numeros.ValEx(Me.GetGrid01.TextMatrix(i, 7)), 0, String.Empty, String.Empty, String.Empty, 0, String.Empty, False, False)
                        End Select
                    Next
                    My.Forms.SearchForm4.VisualCheckBox2.Checked = True

                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277156517), vbInformation)
                End If

            Case StringResources.GetCachedString(1277157287)
                ' Each of these keys runs a fixed command string through ExecutarCMD.
                NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1277156560))
            Case StringResources.GetCachedString(1277144911)
                NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1277145799))
            Case StringResources.GetCachedString(1277144222)
                NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1277145949))
            Case StringResources.GetCachedString(1277156870)
                NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1277156382))
            Case StringResources.GetCachedString(1277156886)
                NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1277156418))
            Case StringResources.GetCachedString(1277144103)
                Call Me.ImportInvoice(String.Empty)
            Case StringResources.GetCachedString(1277141353)
                Call New AccessChecker2().ExportDocument(licao.Serial, True, OutputKind.VersaoAuditor, String.Empty)
            Case StringResources.GetCachedString(1277144745)
                Call New AccessChecker2().OpenDocument(licao.Document, True, False)
            Case StringResources.GetCachedString(1277140330)
                Call Me.SaveRecord()
            Case StringResources.GetCachedString(1277141470)
                ' Reads the event record keyed by the Email value of the company info.
                Dim historico As FiscalTextWriter.EventRecord = New AccessChecker2().ReadEventRecord(licao.Email, String.Empty)

                ' A suffix is appended only when Sequencial is above 1, and a 100-character dash
                ' line separates the header from the Correcao text.
                Call NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277156743) & Val(Me.GetVisualTextBox05.Text) & StringResources.GetCachedString(1276877337) & Me.GetVisualTextBox04.Text & StringResources.GetCachedString(1277049619) & Val(Me.GetVisualTextBox01.Text) & StringResources.GetCachedString(1276645201) & Me.GetTextBox02.Text & StringResources.GetCachedString(1277146947) & historico.Sequencial & StringResources.GetCachedString(1276644135) & If(historico.Sequencial > 1, StringResources.GetCachedString(1277146285), String.Empty) & StringResources.GetCachedString(1277156800) & historico.DescricaoEvento & StringResources.GetCachedString(1277156824) & NORRARA.Formatacao.CDataBrasil(historico.Data, False, StringResources.GetCachedString(1276649005)) & StringResources.GetCachedString(1276644595) & historico.Hora & StringResources.GetCachedString(1277156666) & historico.Protocolo & StringResources.GetCachedString(1277156638) & New String("-"c, 100) & StringResources.GetCachedString(1276644135) & historico.Correcao, vbInformation, StringResources.GetCachedString(1277146611))
            Case StringResources.GetCachedString(1277153519)
                ' The file name comes from Phone via RetornaNomeArquivo plus a fixed suffix. If
                ' the write fails, the method returns without running the file.
                Dim arquivo As String = NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & NORRARA.Arquivos.RetornaNomeArquivo(licao.Phone) & StringResources.GetCachedString(1277156734)
                If Not NORRARA.Arquivos.GravarArquivoTexto(arquivo, licao.Email, False, True, Nothing, String.Empty) Then
                    Exit Sub
                End If
                NORRARA.Geral.ExecutarCMD(arquivo)

            Case StringResources.GetCachedString(1277142005)
                ' Here Phone is appended directly as the file name and the text is written as
                ' UTF-8. In the Email case above, Nothing is passed for the encoding.
                Dim arquivo As String = NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & licao.Phone
                If Not NORRARA.Arquivos.GravarArquivoTexto(arquivo, licao.Document, False, True, System.Text.Encoding.UTF8, String.Empty) Then
                    Exit Sub
                End If
                NORRARA.Geral.ExecutarCMD(arquivo)
            Case StringResources.GetCachedString(1277141779)
                ' City supplies the file name for the Complement text.
                Dim arquivo As String = NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & licao.City
                If Not NORRARA.Arquivos.GravarArquivoTexto(arquivo, licao.Complement, False, True, System.Text.Encoding.UTF8, String.Empty) Then
                    Exit Sub
                End If
                NORRARA.Geral.ExecutarCMD(arquivo)

            Case StringResources.GetCachedString(1277141936)
                NORRARA.Geral.CopiaTextoClipboard(licao.Serial)
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277156681), vbInformation)

            Case StringResources.GetCachedString(1277139490)
                Call Me.SelectItem()
            Case StringResources.GetCachedString(1277139636)
                Call Me.CheckAndEdit()
            Case StringResources.GetCachedString(1277139684)
                Call Me.PickItem()
            Case StringResources.GetCachedString(1277153875)
                Call Me.SaveSchedule(True)
            Case StringResources.GetCachedString(1277154181)
                Call Me.ImportSelectedItems()
            Case StringResources.GetCachedString(1277154296)
                Call Me.ClearNotesColumn()
            Case StringResources.GetCachedString(1277139211)
                Call Me.ShowFirstEntry()
            Case StringResources.GetCachedString(1277154094)
                If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm10, False, False, True, True, StringResources.GetCachedString(1276646400), DialogMode.Normal, DialogResult.None) Then
                    ' The three key boxes are copied in and the search box is cleared, so the
                    ' other form starts from this record.
                    My.Forms.RecordForm10.CodeTextBox.Text = Me.GetVisualTextBox04.Text
                    My.Forms.RecordForm10.NumberTextBox.Text = Me.GetVisualTextBox01.Text
                    My.Forms.RecordForm10.PeriodTextBox.Text = Me.GetVisualTextBox05.Text
                    My.Forms.RecordForm10.SearchTextBox.Text = String.Empty
                End If
            Case StringResources.GetCachedString(1277141515)
                ' Output mode is set before PrintRecords reads it.
                AppSession.OutputMode = NORRARA.Visual.TiposSaida.SaidaFormulario
                Call Me.PrintRecords()
            Case StringResources.GetCachedString(1277141627)
                AppSession.OutputMode = NORRARA.Visual.TiposSaida.SaidaTela
                Call Me.PrintRecords()
                ' The screen variant restores form mode afterwards, so the session ends in form
                ' mode on both print paths.
                AppSession.OutputMode = NORRARA.Visual.TiposSaida.SaidaFormulario
        End Select

        If escolha.StartsWith(StringResources.GetCachedString(1277157003)) Then
            ' A new instance per choice, rather than a shared default form, so several related
            ' records can be open at once.
            formulario = New ItemSelectionForm
            If FormStateHelpers.ShowOrActivateForm(formulario, False, False, True, True, StringResources.GetCachedString(1276646449), DialogMode.Normal, DialogResult.None) Then
                formulario.GetVisualTextBox01.Text = NORRARA.XHtml.LerTagXml(StringResources.GetCachedString(1276893498), escolha, StringComparison.CurrentCultureIgnoreCase)
                formulario.GetVisualTextBox04.Text = NORRARA.XHtml.LerTagXml(StringResources.GetCachedString(1276981206), escolha, StringComparison.CurrentCultureIgnoreCase)
                formulario.GetVisualTextBox05.Text = NORRARA.XHtml.LerTagXml(StringResources.GetCachedString(1276650624), escolha, StringComparison.CurrentCultureIgnoreCase)
                ' LoadRecord is called only after the three key boxes are filled from the tags.
                formulario.LoadRecord()
                Call NORRARA.Visual.Forms.Foco(formulario, True, True)
                formulario.BringToFront()
            Else
                ' An instance that was not shown is disposed so it does not linger.
                formulario.Dispose()
                formulario = Nothing
            End If
        End If

        menu = Nothing

    End Sub
End Class
