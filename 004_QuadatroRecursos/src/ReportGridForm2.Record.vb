Partial Public NotInheritable Class ReportGridForm2
    Inherits Form

    ''' <summary>
    ''' Runs one query keyed by the numeric value of TextBoxCode and, when it returns rows, fills
    ''' the notes box, detail labels and date picker from the first row. When it returns none, it
    ''' hides the date controls and clears the labels. Both branches then reset _dataChanged and
    ''' refresh the alert button icon for the same code, so the form always ends up showing a
    ''' freshly loaded, unmodified record.
    ''' </summary>
    Private Sub LoadRecord()
        Dim Rst As NORRARA.Dados.Recordset = Nothing

        Dim bd As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()

        ' Val reads only the leading number of the text, so "12ab" becomes 12 and non-numeric text
        ' becomes 0; raw box text never reaches the query.
        Dim Sql As String = StringResources.GetCachedString(1276161575) & Val(TextBoxCode.Text)

        Dim Cmp As String = String.Empty

        ' A positive return from TBExecutaSql is treated as rows found, with Rst filled by
        ' reference. Only the current row is read in this branch, because MoveNext is never
        ' called.
        If bd.TBExecutaSql(Sql, Rst, Cmp, True, String.Empty, False) > 0 Then

            DatePickerMain.Visible = True
            LabelDateCaption.Visible = True
            ButtonCheck.Visible = True

            TextBoxNotes.Text = Rst.Value(StringResources.GetCachedString(1276649654))

            ' The address comes from the address service rather than from Rst, keyed by the same
            ' code converted with CInt(Val(...)).
            Dim EndTelas As NORRARA.Enderecos.DadosEndereco = AppSession.Session.FieldValues.GetEnderecoService().LoadEndereco(EnderecoService.TipoEntidade.Paciente, CInt(Val(TextBoxCode.Text)), EnderecoService.TipoRegistro.Normal)


            LabelAddress.Text = NORRARA.Enderecos.MontaEnderecoTelas(EndTelas, String.Empty, String.Empty, False)

            ' The first field is always shown. The second is appended between two cached strings
            ' only when it is non-empty, so an empty second field leaves just the first value. The
            ' mother label on the next line follows the same pattern.
            LabelResponsible.Text = Rst.ValueStr(StringResources.GetCachedString(1276305963)) & If(Rst.ValueStr(StringResources.GetCachedString(1276479198)) = "", String.Empty, StringResources.GetCachedString(1276644198) & Rst.ValueStr(StringResources.GetCachedString(1276479198)) & StringResources.GetCachedString(1276644207))
            LabelMother.Text = Rst.ValueStr(StringResources.GetCachedString(1276479018)) & If(Rst.ValueStr(StringResources.GetCachedString(1276479036)) = "", String.Empty, StringResources.GetCachedString(1276644198) & Rst.ValueStr(StringResources.GetCachedString(1276479036)) & StringResources.GetCachedString(1276644207))


            ' A lookup happens only for a non-zero numeric code; zero or non-numeric text (Val
            ' gives 0) clears the label. The label shows the code, a cached separator, and the
            ' description that TBLerCampoTabela reads using a condition built from that code. The
            ' district block below works the same way.
            If Val(Rst.Value(StringResources.GetCachedString(1276646528))) <> 0 Then

                LabelRace.Text = Val(Rst.Value(StringResources.GetCachedString(1276646528))) & StringResources.GetCachedString(1276641789) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650195), StringResources.GetCachedString(1276646528), StringResources.GetCachedString(1277005263) & Val(Rst.Value(StringResources.GetCachedString(1276646528))), False)
            Else
                LabelRace.Text = String.Empty
            End If

            If Val(Rst.Value(StringResources.GetCachedString(1276645988))) <> 0 Then

                LabelDistrict.Text = Val(Rst.Value(StringResources.GetCachedString(1276645988))) & StringResources.GetCachedString(1276641789) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276649654), StringResources.GetCachedString(1276645988), StringResources.GetCachedString(1277005263) & Val(Rst.Value(StringResources.GetCachedString(1276645988))), False)
            Else
                LabelDistrict.Text = String.Empty
            End If

            ' Both labels become visible whatever the flag is. The branch only chooses the card
            ' caption, because the phone text comes from the same field either way.
            LabelCard.Visible = True
            LabelPhone.Visible = True
            If Rst.ValueInteger(StringResources.GetCachedString(1276682126)) = 1 Then
                LabelCard.Text = StringResources.GetCachedString(1276837341)
                LabelPhone.Text = Rst.ValueStr(StringResources.GetCachedString(1276679439))
            Else
                LabelCard.Text = StringResources.GetCachedString(1276896832)
                LabelPhone.Text = Rst.ValueStr(StringResources.GetCachedString(1276679439))
            End If

            LabelSex.Text = Rst.ValueStr(StringResources.GetCachedString(1276893327))
            LabelRegistrationDate.Text = Rst.ValueStr(StringResources.GetCachedString(1276479000))
            LabelBirthDate.Text = Rst.ValueStr(StringResources.GetCachedString(1276479076))
            LinkPhone1.Text = Rst.ValueStr(StringResources.GetCachedString(1276893357))
            LinkPhone2.Text = Rst.ValueStr(StringResources.GetCachedString(1276893445))
            LinkWebsite.Text = Rst.ValueStr(StringResources.GetCachedString(1276874740))
            ' Remarks and details keep their raw text here. PrintReport later swaps one cached
            ' token for another in both texts when it builds the HTML.
            LabelRemarks.Text = Rst.Value(StringResources.GetCachedString(1277136498))
            LabelDetails.Text = Rst.Value(StringResources.GetCachedString(1276470363))


            ' PrintReport compares this date with Today to decide whether to insert extra text
            ' into the report.
            DatePickerMain.Value = Rst.ValueDate(StringResources.GetCachedString(1276470696))

        Else

            ' No matching row: the date controls and the card and phone labels are hidden and
            ' every detail field is reset, so nothing from a previous record stays on screen.
            DatePickerMain.Visible = False
            LabelDateCaption.Visible = False
            ButtonCheck.Visible = False

            LabelCard.Visible = False
            LabelPhone.Visible = False

            ' The notes box gets a cached message instead of being emptied.
            TextBoxNotes.Text = StringResources.GetCachedString(1276479090)
            LabelAddress.Text = String.Empty
            LabelResponsible.Text = String.Empty
            LabelMother.Text = String.Empty

            LabelRace.Text = String.Empty
            LabelDistrict.Text = String.Empty

            LabelPhone.Text = String.Empty
            LabelSex.Text = String.Empty
            LabelRegistrationDate.Text = String.Empty
            LabelBirthDate.Text = String.Empty
            LinkPhone1.Text = String.Empty
            LinkPhone2.Text = String.Empty
            LinkWebsite.Text = String.Empty
            LabelRemarks.Text = String.Empty

            LabelDetails.Text = String.Empty
            ' This date literal stands for "no date". BuildVisitSummary uses the same literal as
            ' its "no previous date yet" marker.
            DatePickerMain.Value = #1/1/1753#
        End If

        Rst = Nothing

        ' Clearing the flag after the code-driven writes above means PrintReport will not ask to
        ' save a record that was only just loaded.
        _dataChanged = False

        Call FormStateHelpers.SetAlertButtonIcon(ButtonAlert, CInt(Val(TextBoxCode.Text)))
    End Sub

    ''' <summary>
    ''' When there are unsaved changes, a positive answer saves through SaveEntries(False) and
    ''' printing continues. A negative answer switches to tab index 3, shows a message and stops. A
    ''' print mode of -1 ends the method with nothing done. Only mode 1 builds a page; any other
    ''' accepted mode still initialises the preview and runs the finishing steps without adding a
    ''' page here.
    ''' </summary>
    Private Sub PrintReport(sender As Object, e As EventArgs)
        If _dataChanged Then
            If NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276479055), MsgBoxStyle.OkOnly, String.Empty) Then
                SaveEntries(False)
            Else
                TabControlMain.SelectedIndex = 3
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276479233), MsgBoxStyle.Information, String.Empty)
                Exit Sub
            End If
        End If

        Dim Sb As System.Text.StringBuilder
        Dim Opcoes As Object = Nothing
        Dim Modo As Integer
        Dim Unidade As String

        Modo = ReportHelper.SelectPrintMode(False, True, Opcoes, Me.Name, False, False)

        If Modo <> -1 Then
            ' The wait cursor and disabled form last until the finishing steps below, which run
            ' for every mode except -1.
            NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
            Me.Enabled = False
            ' The preview must be initialised before AddPage is called further down.
            My.Forms.PrintPreviewForm.Initialize(Modo, True)

            Sb = New System.Text.StringBuilder()
            Dim Cabecalho As String

            If Modo = 1 Then
                ' The address block is kept apart from Sb and placed in front of the body only
                ' when the page is generated.
                Cabecalho = ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276479260), True, True, True, True, False, True, False, String.Empty)

                ' The unit text first comes from a numeric logger field, used only when it is
                ' non-zero and TBRegistroExiste finds a matching record. It then combines a cached
                ' prefix, the code and a name read from the table.
                Unidade = String.Empty
                If Val(AppSession.Session.Logger.GetField(StringResources.GetCachedString(1276682548))) <> 0 AndAlso AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(AppSession.Session.Logger.GetField(StringResources.GetCachedString(1276682548))), True, StringResources.GetCachedString(1276682617)) Then
                    Unidade = StringResources.GetCachedString(1276479298) & Val(AppSession.Session.Logger.GetField(StringResources.GetCachedString(1276682548))) & StringResources.GetCachedString(1276681075) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(AppSession.Session.Logger.GetField(StringResources.GetCachedString(1276682548))), False)
                End If
                ' This fallback applies whenever the lookup above was skipped. It builds the unit
                ' text from the user code and another logger field.
                If Trim(Unidade) = String.Empty Then
                    Unidade = StringResources.GetCachedString(1276479321) & AppSession.Session.Logger.GetUserCode() & StringResources.GetCachedString(1276681075) & AppSession.Session.Logger.GetField(StringResources.GetCachedString(1276645214))
                End If

                ' The header line carries today's date formatted by CDataBrasil, the current time
                ' of day and the unit text.
                Sb.Append(StringResources.GetCachedString(1276478640) & NORRARA.Formatacao.CDataBrasil(CStr(Today), False, StringResources.GetCachedString(1276649005)) & StringResources.GetCachedString(1276644595) & CStr(TimeOfDay) & StringResources.GetCachedString(1276338643) & Unidade & StringResources.GetCachedString(1276679588))
                Sb.Append(ReportHelper.BuildCustomerBlock(CInt(Val(TextBoxCode.Text)), StringResources.GetCachedString(1276829666), True, True, True, False, False, False))
                Sb.Append(StringResources.GetCachedString(1276478613))
                ' The extra cached text is inserted only for a future date. A picker set to
                ' tomorrow gets it; one set to today does not. The date itself is formatted with
                ' format 3.
                Sb.Append(StringResources.GetCachedString(1276478719) & If(DatePickerMain.Value > Today, StringResources.GetCachedString(1276478675), String.Empty) & StringResources.GetCachedString(1276478496) & NORRARA.Formatacao.Formata_Data(DatePickerMain.Value, CType(3, NORRARA.Formatacao.FormatoDatas)) & StringResources.GetCachedString(1276478478))
                Sb.Append(StringResources.GetCachedString(1276478563) & Trim(LabelResponsible.Text) & StringResources.GetCachedString(1276679749))
                Sb.Append(StringResources.GetCachedString(1276478584) & Trim(LabelMother.Text) & StringResources.GetCachedString(1276679577))
                ' The same token replacement is applied to the remarks text further down.
                Sb.Append(Replace(LabelDetails.Text, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749)))
                Sb.Append(StringResources.GetCachedString(1276478545))
                ' Blank district and race labels, as left by a load that found no row or a zero
                ' code, are replaced by cached placeholder texts.
                Sb.Append(StringResources.GetCachedString(1276478902) & If(Trim(LabelDistrict.Text) = String.Empty, StringResources.GetCachedString(1276477405), LabelDistrict.Text) & StringResources.GetCachedString(1276679749))
                Sb.Append(StringResources.GetCachedString(1276478857) & If(Trim(LabelRace.Text) = String.Empty, StringResources.GetCachedString(1276478951), LabelRace.Text) & StringResources.GetCachedString(1276679749))
                ' Every grid export here uses the same arguments, except that GridHistory passes
                ' True as its eleventh argument.
                Sb.Append(GridDetails.ExportHtml(String.Empty, String.Empty, False, True, False, StringResources.GetCachedString(1276644140), 8, String.Empty, String.Empty, String.Empty, False, True, String.Empty))
                Sb.Append(StringResources.GetCachedString(1276478970))
                Sb.Append(Replace(LabelRemarks.Text, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749)))
                Sb.Append(StringResources.GetCachedString(1276478941))
                Sb.Append(GridResults.ExportHtml(String.Empty, String.Empty, False, True, False, StringResources.GetCachedString(1276644140), 8, String.Empty, String.Empty, String.Empty, False, True, String.Empty))
                Sb.Append(StringResources.GetCachedString(1276478720))
                Sb.Append(GridSummary.ExportHtml(String.Empty, String.Empty, False, True, False, StringResources.GetCachedString(1276644140), 8, String.Empty, String.Empty, String.Empty, False, True, String.Empty))

                ' The extra and history sections appear only when the module flag is enabled. The
                ' free comment is added only when CheckBoxInclude is checked, and its text is
                ' inserted exactly as typed.
                If AppSession.Session.FeatureFlags.IsModuleEnabled() Then
                    Sb.Append(StringResources.GetCachedString(1276478825))
                    Sb.Append(GridExtra.ExportHtml(String.Empty, String.Empty, False, True, False, StringResources.GetCachedString(1276644140), 8, String.Empty, String.Empty, String.Empty, False, True, String.Empty))
                    Sb.Append(StringResources.GetCachedString(1276478802))
                    If CheckBoxInclude.Checked Then
                        Sb.Append(StringResources.GetCachedString(1276478129) & TextBoxComment.Text & StringResources.GetCachedString(1276679588))
                    End If
                    Sb.Append(GridHistory.ExportHtml(String.Empty, String.Empty, False, True, False, StringResources.GetCachedString(1276644140), 8, String.Empty, String.Empty, String.Empty, True, True, String.Empty))
                End If

                Sb.Append(StringResources.GetCachedString(1276679749))

                ' The whole report becomes one page: the cached title, the address block followed
                ' by the body, and the cached footer strings go to GeraHtmlPaginadoDoc.
                My.Forms.PrintPreviewForm.AddPage(NORRARA.XHtml.GeraHtmlPaginadoDoc(StringResources.GetCachedString(1276479260), Cabecalho & Sb.ToString(), 8, 0, String.Empty, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), False, False, False, False, String.Empty), String.Empty, True, False)
            End If

            Sb = Nothing
            ' The cursor and the enabled state are restored before FinishPrintOutput. Afterwards
            ' the form is brought to the front and given focus again.
            NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
            Me.Enabled = True
            ReportHelper.FinishPrintOutput(Modo, True, False, False, String.Empty, False)
            Me.BringToFront()
            NORRARA.Visual.Forms.Foco(Me, True, True)
        End If
    End Sub

    ''' <summary>
    ''' The session output mode is set to 1 only for the length of this PrintReport call and is then
    ''' reset to 0. PrintReport called from anywhere else runs with whatever mode is current.
    ''' </summary>
    Private Sub OnPrintClicked(sender As Object, e As EventArgs)
        AppSession.OutputMode = CType(1, NORRARA.Visual.TiposSaida)
        PrintReport(ButtonPrint, New EventArgs())
        AppSession.OutputMode = CType(0, NORRARA.Visual.TiposSaida)
    End Sub

    ''' <summary>
    ''' Thin wrappers that forward to the session progress popup; the total and message are passed
    ''' through unchanged.
    ''' </summary>
    Private Sub ShowProgress(total As Integer)
        AppSession.ProgressPopup.Show(total, String.Empty, String.Empty, True, True)
    End Sub

    Private Sub HideProgress(total As Integer)
        AppSession.ProgressPopup.Hide(True)
    End Sub

    Private Sub UpdateProgressMessage(message As String)
        AppSession.ProgressPopup.Update(-1, message, False)
    End Sub

    ''' <summary>
    ''' Reads the rows for id from the history start date onward, narrowed by the caller's filter.
    ''' It keeps a running day interval and a running total. Each new gap between consecutive dates
    ''' is averaged with the previous interval, which starts at 0, so this is not a true mean. For
    ''' example, dates 1, 11 and 15 Jan give (0+10)/2=5, then (5+4)/2=4.5, and CInt rounds 4.5 to
    ''' the even value 4.
    ''' </summary>
    Private Function BuildVisitSummary(filter As String, id As Integer) As String
        Dim Rst As NORRARA.Dados.Recordset = Nothing
        Dim Intervalo As Integer = 0
        Dim Total As Integer = 0
        Dim bd As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim Sql As String = StringResources.GetCachedString(1276478184) & id & StringResources.GetCachedString(1276478342) & GetHistoryStartDate(True) & StringResources.GetCachedString(1276478450) & filter & StringResources.GetCachedString(1276478259)
        Dim UltimaData As Date
        Dim Resumo As String
        Dim Cmp As String = String.Empty

        If bd.TBExecutaSql(Sql, Rst, Cmp, True, String.Empty, False) > 0 Then
            ' The first row only records its date, because this marker is below any real date. No
            ' interval is computed until a second row arrives.
            UltimaData = #1/1/1753#
            Do While Not Rst.EOF
                If UltimaData <= #1/1/1753# Then
                    UltimaData = Rst.ValueDate(StringResources.GetCachedString(1276822729))
                Else
                    ' Math.Abs keeps the gap positive whatever order the rows come in. A single
                    ' gap of 10 days gives an interval of 5, because it is averaged with the
                    ' starting 0.
                    Intervalo = CInt((Intervalo + Math.Abs(DateDiff(DateInterval.Day, UltimaData, Rst.ValueDate(StringResources.GetCachedString(1276822729))))) / 2)
                    UltimaData = Rst.ValueDate(StringResources.GetCachedString(1276822729))
                End If
                ' Val turns a missing or non-numeric count into 0, so such rows add nothing to the
                ' total.
                Total += Val(Rst.Value(StringResources.GetCachedString(1276900229)))
                Rst.MoveNext()
            Loop
        End If

        Rst = Nothing

        ' An interval of zero or less, which includes the no-row case, uses a fixed cached text.
        ' An interval of 1 gets the singular suffix and anything larger gets the plural one. The
        ' total's extra suffix is added only when the total is greater than 1.
        Resumo = If(Intervalo <= 0, StringResources.GetCachedString(1276864486), If(Intervalo = 1, Intervalo & StringResources.GetCachedString(1276476917), Intervalo & StringResources.GetCachedString(1276477332))) & StringResources.GetCachedString(1276477428) & Total & StringResources.GetCachedString(1277138696) & If(Total > 1, StringResources.GetCachedString(1277138711), String.Empty) & StringResources.GetCachedString(1276644587)
        Return Resumo
    End Function

    ''' <summary>
    ''' None shows only the message panel. Cancel hides the panel, the tabs and all four buttons.
    ''' Any other action shows the tabs and all four buttons and hides the panel.
    ''' </summary>
    Private Sub SetViewState(state As FormStateHelpers.DialogAction)
        Select Case state
            Case FormStateHelpers.DialogAction.None
                TabControlMain.Visible = False
                PanelMessage.Visible = True
                ButtonSave.Visible = False
                ButtonPrint.Visible = False
                ButtonOptions.Visible = False
                ButtonClear.Visible = False
            Case FormStateHelpers.DialogAction.Cancel
                TabControlMain.Visible = False
                PanelMessage.Visible = False
                ButtonSave.Visible = False
                ButtonPrint.Visible = False
                ButtonOptions.Visible = False
                ButtonClear.Visible = False
            Case Else
                TabControlMain.Visible = True
                PanelMessage.Visible = False
                ButtonSave.Visible = True
                ButtonPrint.Visible = True
                ButtonOptions.Visible = True
                ButtonClear.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' The period is chosen by the Val of the combo text. A value of 2 goes back five years and 1
    ''' goes back twelve months. Anything else, including 0 from empty or non-numeric text, goes
    ''' back two years. forDatabase picks the database date format for SQL; otherwise the display
    ''' format from CDataBrasil is used.
    ''' </summary>
    Private Function GetHistoryStartDate(forDatabase As Boolean) As String
        Dim Resultado As String
        Dim DataInicial As Date

        Select Case Val(ComboPeriod.Text)
            Case 2
                DataInicial = DateAdd(DateInterval.Year, -5, Today)
            Case 1
                DataInicial = DateAdd(DateInterval.Month, -12, Today)
            Case Else
                DataInicial = DateAdd(DateInterval.Year, -2, Today)
        End Select

        If forDatabase Then
            Resultado = AppSession.GetDatabase().CDataDB(CStr(DataInicial), True)
        Else
            Resultado = NORRARA.Formatacao.CDataBrasil(CStr(DataInicial), False, StringResources.GetCachedString(1276649005))
        End If

        Return Resultado
    End Function

    ''' <summary>
    ''' Adds a yellow marker row to GridResults, then one row per record returned for the current
    ''' code since the history start date. The text filter is optional. The second LIKE condition is
    ''' included only when CheckBoxActive is checked. Each row then gets a per-row lookup that fills
    ''' columns 9 and 11.
    ''' </summary>
    Private Sub FillResultsGrid()
        Dim Rst As NORRARA.Dados.Recordset = Nothing
        Dim RstItem As NORRARA.Dados.Recordset = Nothing
        Dim bd As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        ' Each single quote in the filter is doubled so the text stays inside its quoted literal.
        ' CarLike wraps both ends so the filter can match anywhere in the field.
        Dim Sql As String = StringResources.GetCachedString(1276478280) & Val(TextBoxCode.Text) & StringResources.GetCachedString(1276645201) & If(Trim(TextBoxFilter.Text) = String.Empty, String.Empty, StringResources.GetCachedString(1276477560) & AppSession.GetDatabase().CarLike & Replace(TextBoxFilter.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276957167) & If(CheckBoxActive.Checked, StringResources.GetCachedString(1276477859) & AppSession.GetDatabase().CarLike & Replace(TextBoxFilter.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276957167), String.Empty) & StringResources.GetCachedString(1276645201)) & StringResources.GetCachedString(1276477834) & Val(TextBoxCode.Text) & StringResources.GetCachedString(1276481176) & GetHistoryStartDate(True) & StringResources.GetCachedString(1276644587)
        Dim Observacao As String
        Dim Linha As Integer
        Dim Cmp As String = String.Empty

        If bd.TBExecutaSql(Sql, Rst, Cmp, False, String.Empty, False) > 0 Then
            ' The marker row holds cached text in column 1. Resetting Linha to 0 has no effect on
            ' the grid, because the loop assigns it again before use.
            Linha = GridResults.AddRow()
            GridResults.SetRowBackColor(Linha, Color.Yellow)
            GridResults.SetValue(Linha, 1, StringResources.GetCachedString(1276481149))
            Linha = 0

            ' The popup is sized to the record count, advanced once per record, and hidden at the
            ' end even when the query returned no rows.
            AppSession.ProgressPopup.Show2(Rst.RecordCount, String.Empty)

            ' Column 2 is shown only when CheckBoxActive is checked. When it is unchecked, the
            ' column is still written with an empty value for every row.
            If CheckBoxActive.Checked Then
                GridResults.ColVisible(2) = True
            Else
                GridResults.ColVisible(2) = False
            End If

            Do While Not Rst.EOF
                Linha = GridResults.AddRow()
                GridResults.SetValue(Linha, 0, Rst.Value(StringResources.GetCachedString(1276644844)))
                GridResults.SetValue(Linha, 1, Rst.Value(StringResources.GetCachedString(1276650351)))

                If CheckBoxActive.Checked Then
                    Observacao = Rst.Value(StringResources.GetCachedString(1276648922))
                    GridResults.SetValue(Linha, 2, Observacao)
                Else
                    GridResults.SetValue(Linha, 2, String.Empty)
                    Observacao = String.Empty
                End If

                GridResults.SetValue(Linha, 3, Rst.Value(StringResources.GetCachedString(1276843879)))

                ' When the status field is numeric it is cast to StatusCode directly. Otherwise
                ' another field equal to 1 selects the first of two cached strings, and any other
                ' value selects the second, before conversion.
                If IsNumeric(Rst.Value(StringResources.GetCachedString(1276843665))) Then
                    GridResults.SetValue(Linha, 10, StatusCatalog.StatusLabel(CType(Val(Rst.Value(StringResources.GetCachedString(1276843665))), StatusCode)))
                Else
                    GridResults.SetValue(Linha, 10, StatusCatalog.StatusLabel(CType(If(Val(Rst.Value(StringResources.GetCachedString(1277124824))) = 1, StringResources.GetCachedString(1276648305), StringResources.GetCachedString(1276651315)), StatusCode)))
                End If

                ' Columns 4 to 8 are always written empty for each row.
                GridResults.SetValue(Linha, 4, String.Empty)
                GridResults.SetValue(Linha, 5, String.Empty)
                GridResults.SetValue(Linha, 6, String.Empty)
                GridResults.SetValue(Linha, 7, String.Empty)

                Dim bdItem As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
                ' This second query runs once for every main row. It is keyed by that row's field
                ' and the current code.
                Dim SqlItem As String = StringResources.GetCachedString(1276473127) & Rst.Value(StringResources.GetCachedString(1276644844)) & StringResources.GetCachedString(1276645316) & StringResources.GetCachedString(1277071588) & Val(TextBoxCode.Text)
                ' Cmp is reset before it is reused for the item query.
                Cmp = String.Empty

                If bdItem.TBExecutaSql(SqlItem, RstItem, Cmp, True, String.Empty, False) > 0 Then
                    ' When the item query finds a row, column 9 comes from that row and column 11
                    ' gets a cached marker only if the item field is not blank. Otherwise column 9
                    ' falls back to the main row and column 11 stays empty.
                    GridResults.SetValue(Linha, 9, RstItem.Value(StringResources.GetCachedString(1276645010)))
                    GridResults.SetValue(Linha, 11, If(Trim(RstItem.Value(StringResources.GetCachedString(1276151905))) = String.Empty, String.Empty, StringResources.GetCachedString(1276473152)))
                Else
                    GridResults.SetValue(Linha, 9, Rst.Value(StringResources.GetCachedString(1276645010)))
                    GridResults.SetValue(Linha, 11, String.Empty)
                End If

                GridResults.SetValue(Linha, 8, String.Empty)

                AppSession.ProgressPopup.Update2(-1, False, String.Empty)
                Rst.MoveNext()
            Loop
        End If

        AppSession.ProgressPopup.Hide2()
        Rst = Nothing
    End Sub

    ''' <summary>
    ''' Acts only when the Val of ButtonAlert's Tag is 1. If ReportForm3 is opened or activated as
    ''' an MDI child, the method selects the first category, resets its filters, copies the current
    ''' code into its minimum-value box and refreshes its layout.
    ''' </summary>
    Private Sub SyncParentForm()
        If Val(ButtonAlert.Tag) = 1 Then
            If FormStateHelpers.ShowOrActivateForm(My.Forms.ReportForm3, False, False, True, True, StringResources.GetCachedString(1276643613), DialogMode.MdiChild, DialogResult.None) Then
                ' DoEvents lets pending window messages run before the form's controls are changed
                ' and again before its layout is refreshed.
                Application.DoEvents()
                My.Forms.ReportForm3.CategoryComboBox.SelectedIndex = 0
                My.Forms.ReportForm3.ResetFilters(True, True)
                My.Forms.ReportForm3.MinValueTextBox.Text = TextBoxCode.Text
                Application.DoEvents()
                My.Forms.ReportForm3.RefreshLayout()
            End If
        End If
    End Sub

    Private Sub OnRefreshClicked(sender As Object, e As EventArgs)
        ' Refresh saves with True, whereas PrintReport saves with False before printing.
        SaveEntries(True)
    End Sub

    Private Sub RunFirstLinkCommand(sender As Object, e As LinkLabelLinkClickedEventArgs)
        ' The command is a cached prefix followed by the link's text. The second link handler
        ' builds its command the same way from LinkPhone2.
        NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1276957884) & LinkPhone1.Text, String.Empty, False, True)
    End Sub

    Private Sub RunSecondLinkCommand(sender As Object, e As LinkLabelLinkClickedEventArgs)
        NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1276957884) & LinkPhone2.Text, String.Empty, False, True)
    End Sub

    Private Sub OpenWebsiteLink(sender As Object, e As LinkLabelLinkClickedEventArgs)
        ' A blank website link is ignored. The cached prefix is added only when it is missing,
        ' compared case-insensitively, and it is written back into the link text so later clicks
        ' do not add it again.
        If Trim(LinkWebsite.Text) <> String.Empty Then
            If Not LinkWebsite.Text.StartsWith(StringResources.GetCachedString(1276957874), StringComparison.OrdinalIgnoreCase) Then LinkWebsite.Text = StringResources.GetCachedString(1276957874) & LinkWebsite.Text
            NORRARA.Geral.ExecutarCMD(LinkWebsite.Text, String.Empty, False, True)
        End If
    End Sub

End Class
