' Builds report queries from the form's filter controls and sends them to a print preview form, to
' the embedded report viewer, or to a record picker for per-document reports. RunQuery and
' PrintDirect both assemble the same criteria fragment and pass it through the database's
' MontaCriteriosSql. They add the ordering taken from the result list's checked items and build a
' two-part command around the key from EnderecoService.BuildKeyString, and _previewMode decides
' which output receives it. ShowPrintDialog reuses the fragment, adds an optional clause of typed
' document numbers, and hands it to the shared record picker. GetOwnerFilter, GetSituationFilter
' and TrataAspas supply pieces of the fragment, while failures in RunQuery and PrintDirect set
' _queryFailed before the error is shown.
Partial Public NotInheritable Class QueryForm20
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the form loads. A text filter adds its fragment only when its box is non-empty,
    ''' with the quote-escaped text wrapped in CarLike on both sides. A numeric filter goes through
    ''' Val and is added only when the result is non-zero, so an empty box, "0" or text starting
    ''' with letters drops that filter. The recordset is fetched only to count rows for the title;
    ''' the outputs receive the command text, not the recordset.
    ''' </summary>
    Private Sub RunQuery() Handles MyBase.Load
        ' Any runtime error jumps to ExibeErros, so no exception leaves the Load handler.
        On Error GoTo ExibeErros

        Dim SQL As String
        Dim oSQLCmd As String
        ' Filled by TBExecutaSql below. It starts as Nothing so the error path can clear it
        ' wherever the failure happened.
        Dim BancodeDados As NORRARA.Dados.Recordset = Nothing
        Dim Ordem As String

        'Monta SQL do Select
        SQL = GetOwnerFilter() & _
              If(GetToText().Text <> String.Empty, StringResources.GetCachedString(1276305223) & AppSession.GetDatabase().CarLike & TrataAspas(GetToText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
              If(Val(GetCityText().Text) <> 0, StringResources.GetCachedString(1277035683) & Val(GetCityText().Text), String.Empty) & _
              If(GetMaxAmountText().Text <> String.Empty, StringResources.GetCachedString(1276304551) & AppSession.GetDatabase().CarLike & TrataAspas(GetMaxAmountText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
              If(GetDescriptionText().Text <> String.Empty, StringResources.GetCachedString(1276295686) & AppSession.GetDatabase().CarLike & TrataAspas(GetDescriptionText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
              If(GetValueBox().Text <> String.Empty, StringResources.GetCachedString(1276227894) & TrataAspas(GetValueBox().Text) & StringResources.GetCachedString(1276645316), String.Empty) & _
              If(Val(GetNumberText().Text) <> 0, StringResources.GetCachedString(1275670504) & Val(GetNumberText().Text), String.Empty) & _
              If(Val(GetNameText().Text) <> 0, StringResources.GetCachedString(1275670474) & Val(GetNameText().Text), String.Empty) & _
              If(GetAmountText().Text <> String.Empty, StringResources.GetCachedString(1276304522) & AppSession.GetDatabase().CarLike & TrataAspas(GetAmountText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
              If(Val(GetEmailText().Text) <> 0, StringResources.GetCachedString(1275670308) & Val(GetEmailText().Text), String.Empty) & _
              If(Val(GetCodeText().Text) <> 0, StringResources.GetCachedString(1275669124) & Val(GetCodeText().Text) & StringResources.GetCachedString(1276644587), String.Empty) & _
              GetSituationFilter() & _
              BuildStatusFilter() & _
              BuildDataFilter()

        'Procura as Notas
        SQL = AppSession.GetDatabase().MontaCriteriosSql(SQL & StringResources.GetCachedString(1275674415), True)

        'Ordenação da listview
        Dim Lista As NORRARA.Visual.ListView = GetResultList()
        ' The ordering comes from the result list's checked items through
        ' FormStateHelpers.JoinCheckedItemNames.
        Ordem = FormStateHelpers.JoinCheckedItemNames(Lista, False, String.Empty)
        SetResultList(Lista)
        ' A fixed leading sort string always comes first. The separator is added only when the
        ' joined names are non-empty, so an empty result never leaves a dangling separator.
        Ordem = StringResources.GetCachedString(1276182296) & If(Ordem = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & Ordem

        'Monta SQL
        oSQLCmd = StringResources.GetCachedString(1275674448) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.Quadatro, EnderecoService.TipoRegistro.xfReal) & StringResources.GetCachedString(1275673684) & SQL & StringResources.GetCachedString(1275673894)
        ' Joins the first part to the second. Both parts embed the identical criteria and key
        ' string, so a change to the filters affects both.
        oSQLCmd &= StringResources.GetCachedString(1276776033)
        ' Only this second part is followed by the ordering text, after its own closing string.
        oSQLCmd &= StringResources.GetCachedString(1275673956) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.Quadatro, EnderecoService.TipoRegistro.xfReal) & StringResources.GetCachedString(1275673684) & SQL & StringResources.GetCachedString(1276644595) & Ordem

        'Executa SQL
        AppSession.GetDatabase().TBExecutaSql(oSQLCmd, BancodeDados, String.Empty, True, String.Empty, False)

        ' Both branches get the same title, command and column formats. The preview branch uses
        ' the shared PrintPreviewForm from AppHost.AppSession, and the other branch uses this
        ' form's _reportViewer.
        If Me._previewMode = True Then
            'Monta view
            Dim oRep As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm()
            Dim Assunto As String

            ' The title is a fixed prefix followed by one of three labels. The first label is used
            ' when the type combo text equals a fixed string, the second when Val of it is 0, and
            ' the third otherwise. Then come the recordset's RecordCount, a closing string, and
            ' the phone box text only when it is filled. For example, combo text "1" with 25 rows
            ' picks the third label and puts 25 in the title.
            Assunto = StringResources.GetCachedString(1275672554) & If(GetTypeCombo().Text = StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276671940), If(Val(GetTypeCombo().Text) = 0, StringResources.GetCachedString(1275669172), StringResources.GetCachedString(1275669152))) & StringResources.GetCachedString(1275673109) & BancodeDados.RecordCount & StringResources.GetCachedString(1276645201) & If(GetPhoneText().Text <> String.Empty, StringResources.GetCachedString(1275672318) & GetPhoneText().Text, String.Empty)
            'Formato dos campos
            Dim Formatos As String() = New String() {-1, -1, StringResources.GetCachedString(1276149530), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277035333), New String("@"c, 20) & StringResources.GetCachedString(1276641638), New String("@"c, 20) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638)}

            ' Formats are positional, one per result column. The first two are the integer -1,
            ' stored as the string "-1" through implicit conversion. The text columns use runs of
            ' '@' of lengths 40, 20, 20, 15 and 15, each followed by a common suffix.
            oRep.ConfigureSource(Assunto, oSQLCmd, Formatos, String.Empty, -1, False, False, True, CType(0, Short), -1, Nothing, String.Empty, String.Empty)
        Else
            ' Same title and formats as the preview branch, rebuilt inline, so an edit to one
            ' branch has to be repeated in the other to keep both outputs alike.
            _reportViewer.Fill(StringResources.GetCachedString(1275672554) & If(GetTypeCombo().Text = StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276671940), If(Val(GetTypeCombo().Text) = 0, StringResources.GetCachedString(1275669172), StringResources.GetCachedString(1275669152))) & StringResources.GetCachedString(1275673109) & BancodeDados.RecordCount & StringResources.GetCachedString(1276645201) & If(GetPhoneText().Text <> String.Empty, StringResources.GetCachedString(1275672318) & GetPhoneText().Text, String.Empty), oSQLCmd, New String() {-1, -1, StringResources.GetCachedString(1276149530), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277035333), New String("@"c, 20) & StringResources.GetCachedString(1276641638), New String("@"c, 20) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)
        End If

        ' Releases the recordset reference once its RecordCount has been used for the title.
        BancodeDados = Nothing
        Exit Sub

ExibeErros:
        ' Records the failure in _queryFailed, then shows the exception through ExibeErros and
        ' drops the recordset.
        _queryFailed = True
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
        BancodeDados = Nothing
    End Sub

    ''' <summary>
    ''' Opens the record picker for Nota reports over the current filters. Unlike RunQuery, this
    ''' fragment does not go through MontaCriteriosSql and gets no ordering. An optional
    ''' document-number clause is appended last, and LoadItems receives the raw fragment.
    ''' </summary>
    Private Sub ShowPrintDialog()
        ' Errors here are shown but, unlike in the other two query routines, do not set
        ' _queryFailed.
        On Error GoTo ExibeErros
        Dim Documento As String = String.Empty
        Dim Indice As Integer
        ' Holds the array returned by Split; it is typed Object and indexed late-bound.
        Dim vDocumentos As Object
        Dim SQL As String

        'Ordens de Serviços para Gerar Relatório de Nota
        If GetFilterCheck().Checked = True Then
            ' Prompts for a list of document numbers of at most 254 characters, and the typed text
            ' is read back from Documento. A False result leaves without building a query or
            ' opening the picker.
            If NORRARA.Visual.Forms.Digitar(StringResources.GetCachedString(1275673192), StringResources.GetCachedString(1275673170), Documento, 254, CType(0, NORRARA.Visual.TiposDados), False, String.Empty) = False Then
                Exit Sub
            End If

            If Documento <> String.Empty Then
                ' Splits on a fixed separator, then clears Documento so it can be rebuilt as a
                ' clause from the pieces.
                vDocumentos = Split(Documento, StringResources.GetCachedString(1276644595))
                Documento = String.Empty
                For Indice = 0 To UBound(vDocumentos)
                    ' Keeps only entries whose Val is positive: "12" and " 7" pass, while "abc",
                    ' "0" and "-3" are dropped.
                    If Val(vDocumentos(Indice)) > 0 Then
                        ' The first kept number gets an opening string and each later one a
                        ' joining string, and every number is preceded by the same field prefix.
                        ' For example, the entries "12", "abc" and "7" give opening+prefix+12
                        ' followed by joiner+prefix+7.
                        Documento &= If(Trim(Documento) = String.Empty, StringResources.GetCachedString(1276835723), StringResources.GetCachedString(1276944465)) & StringResources.GetCachedString(1275673581) & Val(vDocumentos(Indice))
                    End If
                Next
                ' The closing string is added only when at least one number survived. Input made
                ' only of invalid entries therefore yields an empty clause and no extra filter.
                If Trim(Documento) <> String.Empty Then
                    Documento &= StringResources.GetCachedString(1276645201)
                End If
            End If
        End If

        'Monta SQL do Select
        SQL = GetOwnerFilter() & _
              If(Val(GetCityText().Text) <> 0, StringResources.GetCachedString(1277035683) & Val(GetCityText().Text), String.Empty) & _
              If(GetToText().Text <> String.Empty, StringResources.GetCachedString(1276305223) & AppSession.GetDatabase().CarLike & TrataAspas(GetToText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
          If(GetMaxAmountText().Text <> String.Empty, StringResources.GetCachedString(1276304551) & AppSession.GetDatabase().CarLike & TrataAspas(GetMaxAmountText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
          If(Val(GetNumberText().Text) <> 0, StringResources.GetCachedString(1275670504) & Val(GetNumberText().Text), String.Empty) & _
          If(Val(GetNameText().Text) <> 0, StringResources.GetCachedString(1275670474) & Val(GetNameText().Text), String.Empty) & _
          If(GetDescriptionText().Text <> String.Empty, StringResources.GetCachedString(1276295686) & AppSession.GetDatabase().CarLike & TrataAspas(GetDescriptionText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
          If(GetValueBox().Text <> String.Empty, StringResources.GetCachedString(1276227894) & TrataAspas(GetValueBox().Text) & StringResources.GetCachedString(1276645316), String.Empty) & _
          If(GetAmountText().Text <> String.Empty, StringResources.GetCachedString(1276304522) & AppSession.GetDatabase().CarLike & TrataAspas(GetAmountText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
          If(Val(GetEmailText().Text) <> 0, StringResources.GetCachedString(1275670308) & Val(GetEmailText().Text), String.Empty) & _
          If(Val(GetCodeText().Text) <> 0, StringResources.GetCachedString(1275669124) & Val(GetCodeText().Text) & StringResources.GetCachedString(1276644587), String.Empty) & _
              GetSituationFilter() & _
              BuildStatusFilter() & _
              BuildDataFilter() & _
              Documento

        ' Asks for confirmation through AccessControl.CheckAccess in Question mode, and a False
        ' result stops before the picker is touched.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643575), StringResources.GetCachedString(1276644140), DialogMode.Question, True, String.Empty, False) = False Then
            Exit Sub
        End If

        ' Initializes the shared picker before loading. LoadItems then returns how many rows
        ' matched the fragment.
        AppHost.AppSession.GetRecordPickerForm().Initialize(False)
        If AppHost.AppSession.GetRecordPickerForm().LoadItems(ReportEngine.ReportKind.Nota, SQL, 1) <= 0 Then
            ' With no matches the picker is cleared from the session and the user gets an
            ' exclamation message instead of an empty dialog.
            AppHost.AppSession.SetRecordPickerForm(Nothing)
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275673541), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        ' Reached only when LoadItems found at least one row, and the picker is shown modally.
        AppHost.AppSession.GetRecordPickerForm().ShowDialog()
        Exit Sub
ExibeErros:
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

    ''' <summary>
    ''' Returns no condition when the type combo text equals a fixed string. Otherwise Val of the
    ''' text picks one of three fragments for 0, 1 or 2, and any other number returns empty. Val of
    ''' non-numeric text is 0, so such text selects the fragment for 0.
    ''' </summary>
    Private Function GetSituationFilter() As String
        Dim Retorno As String = String.Empty

        If GetTypeCombo().Text <> StringResources.GetCachedString(1276644933) Then
            Select Case Val(GetTypeCombo().Text)
                Case 0
                    Retorno = StringResources.GetCachedString(1275673348)
                Case 1
                    Retorno = StringResources.GetCachedString(1275673450)
                Case 2
                    Retorno = StringResources.GetCachedString(1275673416)
            End Select
        End If

        Return Retorno
    End Function

    ''' <summary>
    ''' Builds a condition over two columns from the note box, repeating the same escaped text for
    ''' each, and returns empty when the box is blank.
    ''' </summary>
    Private Function GetOwnerFilter() As String
        Dim Retorno As String = String.Empty

        If GetNoteText().Text <> String.Empty Then
            ' CarLike always follows the text but precedes it only when the search mode index is
            ' 0. For "ab", index 0 gives CarLike+ab+CarLike, while any other index gives
            ' ab+CarLike.
            Retorno = StringResources.GetCachedString(1275672754) & If(GetSearchModeCombo().SelectedIndex = 0, AppSession.GetDatabase().CarLike, String.Empty) & TrataAspas(GetNoteText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1275672720) & If(GetSearchModeCombo().SelectedIndex = 0, AppSession.GetDatabase().CarLike, String.Empty) & TrataAspas(GetNoteText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276957167)
        End If

        Return Retorno
    End Function

    ''' <summary>
    ''' Doubles every single quote so the text can sit inside a quoted SQL literal; "it's" becomes
    ''' "it''s". The callers wrap every free-text box value with it.
    ''' </summary>
    Private Function TrataAspas(ByVal Valor As String) As String
        Return Replace(Valor, "'", "''")
    End Function

    ''' <summary>
    ''' Builds the same criteria as RunQuery but executes nothing itself. No extra string is
    ''' appended before MontaCriteriosSql, the command parts use different prefixes, and the title
    ''' has no row count. Its format list differs from RunQuery's in the last columns, so each list
    ''' has to match the columns of its own command.
    ''' </summary>
    Private Sub PrintDirect()
        On Error GoTo ExibeErros
        Dim SQL As String
        Dim Comando As String
        Dim A_Ordem As String

        ' Same filter rules as RunQuery: text boxes are added when non-empty, numeric boxes when
        ' Val is non-zero.
        SQL = GetOwnerFilter() & _
              If(GetToText().Text <> String.Empty, StringResources.GetCachedString(1276305223) & AppSession.GetDatabase().CarLike & TrataAspas(GetToText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
              If(Val(GetCityText().Text) <> 0, StringResources.GetCachedString(1277035683) & Val(GetCityText().Text), String.Empty) & _
              If(GetMaxAmountText().Text <> String.Empty, StringResources.GetCachedString(1276304551) & AppSession.GetDatabase().CarLike & TrataAspas(GetMaxAmountText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
              If(GetDescriptionText().Text <> String.Empty, StringResources.GetCachedString(1276295686) & AppSession.GetDatabase().CarLike & TrataAspas(GetDescriptionText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
              If(GetValueBox().Text <> String.Empty, StringResources.GetCachedString(1276227894) & TrataAspas(GetValueBox().Text) & StringResources.GetCachedString(1276645316), String.Empty) & _
              If(Val(GetNumberText().Text) <> 0, StringResources.GetCachedString(1275670504) & Val(GetNumberText().Text), String.Empty) & _
              If(Val(GetNameText().Text) <> 0, StringResources.GetCachedString(1275670474) & Val(GetNameText().Text), String.Empty) & _
              If(GetAmountText().Text <> String.Empty, StringResources.GetCachedString(1276304522) & AppSession.GetDatabase().CarLike & TrataAspas(GetAmountText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
              If(Val(GetEmailText().Text) <> 0, StringResources.GetCachedString(1275670308) & Val(GetEmailText().Text), String.Empty) & _
              If(Val(GetCodeText().Text) <> 0, StringResources.GetCachedString(1275669124) & Val(GetCodeText().Text) & StringResources.GetCachedString(1276644587), String.Empty) & _
              GetSituationFilter() & _
              BuildStatusFilter() & _
              BuildDataFilter()

        SQL = AppSession.GetDatabase().MontaCriteriosSql(SQL, True)
        Dim Lista As NORRARA.Visual.ListView = GetResultList()
        A_Ordem = FormStateHelpers.JoinCheckedItemNames(Lista, False, String.Empty)
        SetResultList(Lista)
        ' As in RunQuery, the separator is added only when some items are checked.
        A_Ordem = StringResources.GetCachedString(1276182296) & If(A_Ordem = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & A_Ordem

        Comando = StringResources.GetCachedString(1275672831) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.Quadatro, EnderecoService.TipoRegistro.xfReal) & StringResources.GetCachedString(1275669818) & SQL
        Comando &= StringResources.GetCachedString(1276776033)
        ' Only this second part gets an extra string after the criteria, followed by the separator
        ' and the ordering.
        Comando &= StringResources.GetCachedString(1275673086) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.Quadatro, EnderecoService.TipoRegistro.xfReal) & StringResources.GetCachedString(1275669818) & SQL & StringResources.GetCachedString(1275676316) & StringResources.GetCachedString(1276644595) & A_Ordem

        ' The output choice works as in RunQuery, driven by _previewMode.
        If Me._previewMode = True Then
            Dim oRep As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm()
            Dim Assunto As String

            ' No RecordCount appears here because no recordset is fetched; a different fixed
            ' string takes its place.
            Assunto = StringResources.GetCachedString(1275672554) & If(GetTypeCombo().Text = StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276671940), If(Val(GetTypeCombo().Text) = 0, StringResources.GetCachedString(1275669172), StringResources.GetCachedString(1275669152))) & StringResources.GetCachedString(1275676363) & If(GetPhoneText().Text <> String.Empty, StringResources.GetCachedString(1275676382) & GetPhoneText().Text, String.Empty)
            'Formato dos campos
            Dim Formatos As String() = New String() {-1, -1, StringResources.GetCachedString(1276149530), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277035333), New String("@"c, 20) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276833962)}

            ' The formats are two "-1" entries, then '@' runs of 40, 20, 15 and 15 with the common
            ' suffix, and a separate fixed format last.
            oRep.ConfigureSource(Assunto, Comando, Formatos, String.Empty, -1, False, False, True, CType(0, Short), -1, Nothing, String.Empty, String.Empty)
        Else
            ' Mirrors the preview branch with the title and formats rebuilt inline, so edits have
            ' to be made in both places.
            _reportViewer.Fill(StringResources.GetCachedString(1275672554) & If(GetTypeCombo().Text = StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276671940), If(Val(GetTypeCombo().Text) = 0, StringResources.GetCachedString(1275669172), StringResources.GetCachedString(1275669152))) & StringResources.GetCachedString(1275676363) & If(GetPhoneText().Text <> String.Empty, StringResources.GetCachedString(1276649005) & GetPhoneText().Text, String.Empty), Comando, _
                       New String() {-1, -1, StringResources.GetCachedString(1276149530), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277035333), New String("@"c, 20) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276833962)}, True, True, Nothing)
        End If
        Exit Sub
ExibeErros:
        ' Marks the failure the same way RunQuery does before showing the error.
        _queryFailed = True
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

    ''' <summary>
    ''' Checking the box shows both pickers and preloads a range from 30 days before today to 30
    ''' days after. Unchecking hides them and resets both to a fixed literal, so hidden pickers
    ''' never keep a user-chosen range.
    ''' </summary>
    Private Sub OnDateFilterToggled(ByVal sender As Object, ByVal e As System.EventArgs)
        If GetDateFilterCheck().Checked = True Then
            GetEndDatePicker().Visible = True
            GetToDatePicker().Visible = True

            GetEndDatePicker().Value = Today.AddDays(-30)
            GetToDatePicker().Value = Today.AddDays(30)
        Else
            GetEndDatePicker().Visible = False
            GetToDatePicker().Visible = False

            GetEndDatePicker().Value = #1/1/1753#
            GetToDatePicker().Value = #1/1/1753#
        End If
    End Sub

End Class
