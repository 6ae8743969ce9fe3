' Drives a query form that collects filter values, validates them, and either shows the results in
' a grid or sends them to a print preview, depending on a numeric report option. PrintReport is
' the entry point: it reads the option, checks for a required code, optionally asks for a print
' mode, and then hands off to one of several report builders. RunQueryReport is the builder shown
' here, and it assembles its SQL text from the filter controls. The _printRequested and _printMode
' fields carry the caller's choice from PrintReport into the builders. Initialize fills the combos
' and configures the inputs once, guarded by _isBusy. The Lookup handlers read single database
' fields into display boxes.
Partial Public NotInheritable Class QueryForm8
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Reconfig True marks a print run. It is copied to _printRequested so the builder sends output
   ''' to preview, and it makes this method ask for a print mode before the report and finish the
   ''' output after it. False shows results on screen and keeps whatever _printMode was chosen last.
   ''' The form stays disabled during the run, and every exit path re-enables it.
   ''' </summary>
   Private Sub PrintReport(ByVal Reconfig As Boolean)
      _printRequested = Reconfig
      Me.Enabled = False
      Dim ctl As Control
      ' Val reads the leading number of the selected text, so the entry's text, not its index,
      ' picks the branch. Text with no leading number yields 0.
      Select Case Val(GetStatusComboBox().Text)
         Case 0
            ' Options 0, 1, 3, 6, 7 and 8 need a positive end code. If it is missing, the method
            ' warns, moves focus to the code box and returns early, which skips the status update
            ' and BringToFront at the end.
            If Val(GetEndCodeTextBox().Text) <= 0 Then
               NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277033342), MsgBoxStyle.Exclamation, String.Empty)
               Me.Enabled = True
               ' The box is focused through the Control variable, and whatever that variable holds
               ' afterwards is stored back through SetEndCodeTextBox.
               ctl = GetEndCodeTextBox()
               NORRARA.Visual.Forms.Foco(ctl, True, True)
               SetEndCodeTextBox(DirectCast(ctl, NORRARA.Visual.TextBox))
               Exit Sub
            End If

            If Reconfig Then
               ' SelectPrintMode returns -1 when the user cancels, and the run stops there. The
               ' flags differ per option; only option 0 passes True as the last one.
               _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, True, True)
               If _printMode = -1 Then
                  Me.Enabled = True
                  Exit Sub
               End If
            End If

            Me.ShowDetailReport()

         Case 1
            If Val(GetEndCodeTextBox().Text) <= 0 Then
               NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277033342), MsgBoxStyle.Exclamation, String.Empty)
               Me.Enabled = True
               ctl = GetEndCodeTextBox()
               NORRARA.Visual.Forms.Foco(ctl, True, True)
               SetEndCodeTextBox(DirectCast(ctl, NORRARA.Visual.TextBox))
               Exit Sub
            End If

            If Reconfig Then
               _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, True, False)
               If _printMode = -1 Then
                  Me.Enabled = True
                  Exit Sub
               End If
            End If

            ' RunQueryReport reads _printRequested and the _printMode just chosen to decide
            ' between preview and grid.
            Me.RunQueryReport()

         ' Options 2, 4, 5 and 9 run without an end code. UpdateOptionalFields shows the extra
         ' amount field for exactly these options when the code is empty.
         Case 2
            If Reconfig Then
               ' Options 2, 4 and 5 pass True as the first flag, unlike the options that require a
               ' code.
               _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, True, False)
               If _printMode = -1 Then
                  Me.Enabled = True
                  Exit Sub
               End If
            End If

            Me.ShowSummaryReport()

         Case 3
            If Val(GetEndCodeTextBox().Text) <= 0 Then
               NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277033342), MsgBoxStyle.Exclamation, String.Empty)
               Me.Enabled = True
               ctl = GetEndCodeTextBox()
               NORRARA.Visual.Forms.Foco(ctl, True, True)
               SetEndCodeTextBox(DirectCast(ctl, NORRARA.Visual.TextBox))
               Exit Sub
            End If

            If Reconfig Then
               ' Option 3 is the only one passing False as the fifth flag.
               _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
               If _printMode = -1 Then
                  Me.Enabled = True
                  Exit Sub
               End If
            End If

            Me.BuildPagedHtmlReport()

         Case 4
            If Reconfig Then
               _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, True, False)
               If _printMode = -1 Then
                  Me.Enabled = True
                  Exit Sub
               End If
            End If

            ' Calls PrintReport with no argument. This cannot resolve to this method, because
            ' Reconfig has no default value.
            Me.PrintReport()

         Case 5
            If Reconfig Then
               _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, True, False)
               If _printMode = -1 Then
                  Me.Enabled = True
                  Exit Sub
               End If
            End If

            Me.PrintCarSummary()

         Case 6
            If Val(GetEndCodeTextBox().Text) <= 0 Then
               NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277033342), MsgBoxStyle.Exclamation, String.Empty)
               Me.Enabled = True
               ctl = GetEndCodeTextBox()
               NORRARA.Visual.Forms.Foco(ctl, True, True)
               SetEndCodeTextBox(DirectCast(ctl, NORRARA.Visual.TextBox))
               Exit Sub
            End If
            If Reconfig Then
               _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, True, False)
               If _printMode = -1 Then
                  Me.Enabled = True
                  Exit Sub
               End If
            End If

            Me.PrintDetailReport()

         ' Options 7 and 8 share validation and mode selection and differ only in the argument
         ' passed below.
         Case 7, 8
            If Val(GetEndCodeTextBox().Text) <= 0 Then
               NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277033342), MsgBoxStyle.Exclamation, String.Empty)
               Me.Enabled = True
               ctl = GetEndCodeTextBox()
               NORRARA.Visual.Forms.Foco(ctl, True, True)
               SetEndCodeTextBox(DirectCast(ctl, NORRARA.Visual.TextBox))
               Exit Sub
            End If
            If Reconfig Then
               _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, True, False)
               If _printMode = -1 Then
                  Me.Enabled = True
                  Exit Sub
               End If
            End If

            ' Re-reads the option so that 7 passes 1 and 8 passes 3.
            PrintReport(If(Val(GetStatusComboBox().Text) = 7, 1, 3))

         Case 9
            If Reconfig Then
               _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, True, False)
               If _printMode = -1 Then
                  Me.Enabled = True
                  Exit Sub
               End If
            End If

            PrintPeriodReport()

      End Select

      Me.Enabled = True

      ' Only on a screen run: if the query status is 1, the form is restyled with status 2.
      If Reconfig = False And Me.vConsultaOk = CType(1, NORRARA.Visual.SituacaoConsultas) Then
         FormStateHelpers.ApplyQueryStatusStyle(Me, CType(2, NORRARA.Visual.SituacaoConsultas))
      End If

      ' Print runs close the output using the mode chosen above; screen runs skip this step.
      If Reconfig Then ReportHelper.FinishPrintOutput(_printMode, True, False, False, String.Empty, False)
      ' Brings the form back to the front and refocuses it after the report or preview has been
      ' shown.
      Me.BringToFront()
      NORRARA.Visual.Forms.Foco(Me, True, True)
   End Sub

   ''' <summary>
   ''' Sets the icon and registers the form with the main form's list before filling the controls.
   ''' Initialize(False) does nothing if the form was already initialized.
   ''' </summary>
   Private Sub HandleLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
      Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
      My.Forms.MainForm.GerenciaLista(Me.Text, Me.Name, False)
      Me.Initialize(False)
   End Sub

   ''' <summary>
   ''' Repeats the Load registration call with the same arguments, then disposes the form itself.
   ''' </summary>
   Private Sub HandleFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
      My.Forms.MainForm.GerenciaLista(Me.Text, Me.Name, False)
      MyBase.Dispose()
   End Sub

   ''' <summary>
   ''' The body runs on the first call or when forca is True. _isBusy is set only at the end, so a
   ''' later call without forca leaves the user's selections intact.
   ''' </summary>
   Public Sub Initialize(Optional ByVal forca As Boolean = False)
      If forca = True OrElse _isBusy = False Then
         ' The ten status entries feed the Select Case in PrintReport and UpdateOptionalFields
         ' through the number Val reads from their text.
         GetStatusComboBox().Items.Clear()
         GetStatusComboBox().Items.Add(StringResources.GetCachedString(1277032617))
         GetStatusComboBox().Items.Add(StringResources.GetCachedString(1277032678))
         GetStatusComboBox().Items.Add(StringResources.GetCachedString(1277032645))
         GetStatusComboBox().Items.Add(StringResources.GetCachedString(1277032510))
         GetStatusComboBox().Items.Add(StringResources.GetCachedString(1277032561))
         GetStatusComboBox().Items.Add(StringResources.GetCachedString(1277032874))
         GetStatusComboBox().Items.Add(StringResources.GetCachedString(1277032940))
         GetStatusComboBox().Items.Add(StringResources.GetCachedString(1277032917))
         GetStatusComboBox().Items.Add(StringResources.GetCachedString(1277032704))
         GetStatusComboBox().Items.Add(StringResources.GetCachedString(1277032815))
         GetStatusComboBox().SelectedIndex = 0

         GetTypeComboBox().Items.Clear()
         GetTypeComboBox().Items.Add(StringResources.GetCachedString(1276644933))
         GetTypeComboBox().Items.Add(StringResources.GetCachedString(1277032783))
         GetTypeComboBox().Items.Add(StringResources.GetCachedString(1276950367))
         GetTypeComboBox().SelectedIndex = 0

         ' One leading entry plus 2 × 3 generated entries, seven in all. Index 0 means no field
         ' filter in BuildFilterText.
         GetFieldComboBox().Items.Clear()
         GetFieldComboBox().Items.Add(StringResources.GetCachedString(1276644933))
         Dim tpo As String
         For Each tpo In New String() {StringResources.GetCachedString(1277032792), StringResources.GetCachedString(1277036203)}
            For Each i As Integer In New Integer() {1, 3, 5}
               ' ItemData keeps i as text ("1", "3" or "5"), and BuildFilterText reads it back.
               ' The last suffix is added only when i is 3 or 5.
               GetFieldComboBox().Items.Add(New NORRARA.Visual.ItemText(tpo & i & StringResources.GetCachedString(1277036219) & If(i = 1, String.Empty, StringResources.GetCachedString(1276900323)), String.Empty, String.Empty) With {.ItemData = CStr(i)})
            Next
         Next
         GetFieldComboBox().SelectedIndex = 0

         GetMonthComboBox().Items.Clear()
         GetMonthComboBox().Items.Add(StringResources.GetCachedString(1277036166))
         ' Entry n (1 to 36) sits at index n behind the leading entry. Its suffix for n = 1
         ' differs from the one used for n > 1.
         For i As Integer = 1 To 36
            GetMonthComboBox().Items.Add(i & StringResources.GetCachedString(1276644595) & If(i > 1, StringResources.GetCachedString(1277011054), StringResources.GetCachedString(1277036187)))
         Next
         GetMonthComboBox().SelectedIndex = 0

         ' DateAdd rolls the year over. If Today is in month 1 of year Y, lastMonth is month 12 of
         ' Y−1; in month 5 it is month 4 of Y.
         Dim lastMonth As Date = DateAdd(DateInterval.Month, -1, Today)

         ' The start date is parsed by CDate from a prefix string, the previous month's number, a
         ' separator and that month's year. For a Today in month 5 of Y, the text is prefix & "4"
         ' & separator & Y. The end date is Today.
         GetStartDatePicker().Value = CDate(StringResources.GetCachedString(1276828391) & lastMonth.Month & StringResources.GetCachedString(1276685616) & lastMonth.Year)
         GetEndDatePicker().Value = Today
         ' Called directly so that any state derived from the date range matches the defaults just
         ' set, as if the check box had raised its event.
         UpdateDateRange(GetShowDetailsCheck(), New EventArgs)

         ' The four code boxes are bound to their lookup button and link label. The free-text
         ' boxes below use a different data type and have no helpers.
         GetEndCodeTextBox().Configura(CType(1, NORRARA.Visual.TiposDados), GetEndLookupButton(), GetHelpLinkLabel(), 0, False)
         GetNameTextBox2().Configura(CType(1, NORRARA.Visual.TiposDados), GetQuickSearchButton(), GetHelpLinkLabel2(), 0, False)
         GetStateTextBox().Configura(CType(1, NORRARA.Visual.TiposDados), GetStateLookupButton(), GetClearLinkLabel(), 0, False)
         GetStartCodeTextBox().Configura(CType(3, NORRARA.Visual.TiposDados), GetDescriptionLookupButton(), GetStartCodeLinkLabel(), 0, False)

         GetNameTextBox().Configura(CType(3, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
         GetCityTextBox().Configura(CType(3, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
         GetNotesTextBox().Configura(CType(3, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
         GetObservationTextBox().Configura(CType(3, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)

         ' A new GridBinder is attached to the results grid on each initialization. RunQueryReport
         ' fills it on screen runs.
         _reportViewer = New GridBinder
         _reportViewer.Initialize(GetResultsGrid(), False)

         FormStateHelpers.HookFormClosingSave(Me)

         _isBusy = True
      End If
   End Sub

   ''' <summary>
   ''' Joins a fragment for the type combo (index 1 or 2; index 0 adds none) and a fragment for the
   ''' field combo. A separator string is always placed between the two, even when both are empty.
   ''' </summary>
   Private Function BuildFilterText() As String
      Dim WoProf As String = String.Empty
      Select Case GetTypeComboBox().SelectedIndex
         Case 1
            WoProf = StringResources.GetCachedString(1277036234)
         Case 2
            WoProf = StringResources.GetCachedString(1277036257)
      End Select
      Dim NumProf As String = String.Empty
      ' Index 0 adds nothing. Otherwise the fragment picks one of two strings depending on whether
      ' the lowercased item text contains a marker, then appends the item's ItemData number (1, 3
      ' or 5).
      If GetFieldComboBox().SelectedIndex > 0 Then NumProf = StringResources.GetCachedString(1277036076) & If(GetFieldComboBox().Text.ToLower.Contains(StringResources.GetCachedString(1277036460)), StringResources.GetCachedString(1276902979), StringResources.GetCachedString(1276902984)) & CInt(Val(DirectCast(GetFieldComboBox().SelectedItem, NORRARA.Visual.ItemText).ItemData)) & StringResources.GetCachedString(1276644595)
      Return WoProf & StringResources.GetCachedString(1276644595) & NumProf
   End Function

   ''' <summary>
   ''' Empty when the amount box is blank, non-numeric or ≤ 0. Otherwise the number is written in
   ''' invariant culture, so "12.5" stays "12.5" with a period on any locale.
   ''' </summary>
   Private Function BuildAmountClause() As String
      Return If(Val(GetNameTextBox2().Text) <= 0, String.Empty, StringResources.GetCachedString(1277036475) & Val(GetNameTextBox2().Text).ToString(System.Globalization.CultureInfo.InvariantCulture) & StringResources.GetCachedString(1276644587))
   End Function

   ''' <summary>
   ''' Builds one SQL text from the form's filters and sends it either to the print preview (when
   ''' _printRequested) or to the grid. Both targets get the same 13-entry column format array, so a
   ''' change to one array must be matched in the other.
   ''' </summary>
   Private Sub RunQueryReport()
      Dim WoOrd, WoSQL As String
      ' Each filter adds its fragment only when set: numeric codes must be non-zero after Val, and
      ' texts must be non-blank after Trim. Name and city are wrapped in the database's wildcard
      ' on both sides and have quotes doubled. An unchecked active-only box adds a fragment rather
      ' than removing one.
      Dim WoTexto As String = If(Val(GetEndCodeTextBox().Text) <> 0, StringResources.GetCachedString(1277036390) & Val(GetEndCodeTextBox().Text), String.Empty) &
                              If(Trim(GetStartCodeTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277036358) & EscapeSqlText(GetStartCodeTextBox().Text) & StringResources.GetCachedString(1276645316), String.Empty) &
                              If(Val(GetStateTextBox().Text) <> 0, StringResources.GetCachedString(1277035683) & Val(GetStateTextBox().Text), String.Empty) &
                              If(Trim(GetNameTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277035708) & AppSession.GetDatabase().CarLike & EscapeSqlText(GetNameTextBox().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) &
                              If(Trim(GetCityTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277035749) & AppSession.GetDatabase().CarLike & EscapeSqlText(GetCityTextBox().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) &
                              If(GetActiveOnlyCheck().Checked, String.Empty, StringResources.GetCachedString(1277035723)) &
                              GetFilteredPeriodSummary(True, True, True, True, False, False, False, 3) & BuildAmountClause()
      ' The concatenated fragments are handed to MontaCriteriosSql to become the final criteria
      ' text.
      WoTexto = AppSession.GetDatabase().MontaCriteriosSql(WoTexto, True)

      Dim lvResultados As NORRARA.Visual.ListView = GetResultsList()
      ' Ordering comes from the checked items in the results list. The list is then written back
      ' through SetResultsList.
      WoOrd = FormStateHelpers.JoinCheckedItemNames(lvResultados, True, String.Empty)
      SetResultsList(lvResultados)

      Dim WoLista As String = StringResources.GetCachedString(1277035578) & GetFilteredPeriodSummary(False, True, True, True, False, False, False, 3) & StringResources.GetCachedString(1277035520)
      ' Select-all replaces the built column list entirely, so the period summary columns are
      ' dropped in that case.
      If GetSelectAllCheckBox().Checked Then
         WoLista = StringResources.GetCachedString(1277035628)
      End If

      ' The same fixed early date is converted twice by CDataDB, followed by the header HTML,
      ' column list, criteria and ordering, in that order.
      WoSQL = StringResources.GetCachedString(1277036019) &
              AppSession.GetDatabase().CDataDB(CStr(#1/1/1753#), True) &
              StringResources.GetCachedString(1276644857) &
              AppSession.GetDatabase().CDataDB(CStr(#1/1/1753#), True) &
              StringResources.GetCachedString(1276644857) &
              BuildHeaderHtml(False) &
              StringResources.GetCachedString(1277035067) &
              WoLista &
              StringResources.GetCachedString(1277035072) &
              WoTexto &
              StringResources.GetCachedString(1276644595) &
              WoOrd

      ' The preview header is built only when _printMode is not 0. Mode 1 uses one line separator
      ' and other modes use another. The user name is appended outside that If, so it is always
      ' present.
      If _printRequested Then
         My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1277035294),
            WoSQL,
            New String() {StringResources.GetCachedString(1276848256),
                          StringResources.GetCachedString(1277035333),
                          StringResources.GetCachedString(1277035345),
                          New String("@"c, 10) & StringResources.GetCachedString(1276641638),
                          New String("@"c, 15) & StringResources.GetCachedString(1276641638),
                          New String("@"c, 10) & StringResources.GetCachedString(1276641638),
                          StringResources.GetCachedString(1277035333),
                          StringResources.GetCachedString(1277034657),
                          StringResources.GetCachedString(1277034657),
                          StringResources.GetCachedString(1277034657),
                          New String("@"c, 15) & StringResources.GetCachedString(1276641638),
                          New String("@"c, 12) & StringResources.GetCachedString(1276641638),
                          New String("@"c, 18) & StringResources.GetCachedString(1276641638)},
            If(_printMode = 0, String.Empty,
               StringResources.GetCachedString(1277034675) & GetEndCodeTextBox().Text &
               StringResources.GetCachedString(1276645201) & GetFilterTextBox().Text &
               If(_printMode = 1, StringResources.GetCachedString(1276679749), StringResources.GetCachedString(1276644135)) &
               GetPeriodSummary(-1) &
               If(_printMode = 1, StringResources.GetCachedString(1276679749), StringResources.GetCachedString(1276644135)) &
               StringResources.GetCachedString(1276680402) &
               AppSession.Session.FieldValues.GetEnderecoService().GetAddressMemo(CInt(Val(GetEndCodeTextBox().Text)), CType(1, EnderecoService.TipoEntidade), CType(1, EnderecoService.TipoRegistro), False, True) &
               If(_printMode = 1, StringResources.GetCachedString(1276679749), StringResources.GetCachedString(1276644135)) &
               StringResources.GetCachedString(1277034630) &
               FormatPeriodLabel(StringResources.GetCachedString(1276643175), StringResources.GetCachedString(1277034644)) &
               If(Trim(GetRelatedNameTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277034720) & GetRelatedNameTextBox().Text, String.Empty)) & InstallmentData.GetCurrentUserName(),
            -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
         ' Returns here so a print run never fills the on-screen grid.
         Exit Sub
      End If

      _reportViewer.Fill(StringResources.GetCachedString(1277035294),
                         WoSQL,
                         New String() {StringResources.GetCachedString(1276848256),
                                       StringResources.GetCachedString(1277035333),
                                       StringResources.GetCachedString(1277035345),
                                       New String("@"c, 10) & StringResources.GetCachedString(1276641638),
                                       New String("@"c, 15) & StringResources.GetCachedString(1276641638),
                                       New String("@"c, 10) & StringResources.GetCachedString(1276641638),
                                       StringResources.GetCachedString(1277035333),
                                       StringResources.GetCachedString(1277034657),
                                       StringResources.GetCachedString(1277034657),
                                       StringResources.GetCachedString(1277034657),
                                       New String("@"c, 15) & StringResources.GetCachedString(1276641638),
                                       New String("@"c, 12) & StringResources.GetCachedString(1276641638),
                                       New String("@"c, 18) & StringResources.GetCachedString(1276641638)},
                         True, True, Nothing)
   End Sub

   ''' <summary>
   ''' Opens or activates the edit form. When the call returns True, the state code is copied into
   ''' that form's code box.
   ''' </summary>
   Public Sub OpenCustomerLookup(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
      Dim WoResultado As DialogResult = DialogResult.None
      If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm19, False, False, True, True, StringResources.GetCachedString(1276645988), CType(0, DialogMode), WoResultado) Then
         My.Forms.RecordEditForm19.CodeTextBox.Text = GetStateTextBox().Text
      End If
   End Sub

   ''' <summary>
   ''' Same pattern as above, passing the end code.
   ''' </summary>
   Public Sub OpenVehicleLookup(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
      Dim WoResultado As DialogResult = DialogResult.None
      If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), CType(0, DialogMode), WoResultado) Then
         My.Forms.RecordEditorForm5.CodeTextBox.Text = GetEndCodeTextBox().Text
      End If
   End Sub

   ''' <summary>
   ''' Same pattern, copying the start code text into that form's box.
   ''' </summary>
   Public Sub OpenProductLookup(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
      Dim WoResultado As DialogResult = DialogResult.None
      If FormStateHelpers.ShowOrActivateForm(My.Forms.AccountForm, False, False, True, True, StringResources.GetCachedString(1276646888), CType(0, DialogMode), WoResultado) Then
         My.Forms.AccountForm.tbClientesEnderecosDoc.Text = GetStartCodeTextBox().Text
      End If
   End Sub

   ''' <summary>
   ''' Reads one field from a table keyed on the numeric state code. Non-numeric input is keyed as 0
   ''' through Val.
   ''' </summary>
   Private Sub LookupSecondaryName(ByVal sender As System.Object, ByVal e As System.EventArgs)
      GetCodeTextBox().Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276644309) & Val(GetStateTextBox().Text), False)
   End Sub

   ''' <summary>
   ''' Reads a different field from the same table, keyed on the end code. It then refreshes the
   ''' optional fields, because their visibility depends on whether the end code is set.
   ''' </summary>
   Private Sub LookupPrimaryName(ByVal sender As System.Object, ByVal e As System.EventArgs)
      GetFilterTextBox().Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(GetEndCodeTextBox().Text), False)
      UpdateOptionalFields()
   End Sub

   Private Sub UpdateOptionalFields()
      Dim ValorBotao As Boolean = False

      Select Case Val(GetStatusComboBox().Text)
         Case 2, 4, 5, 9
            ' The extra fields are shown only for options 2, 4, 5 and 9, and only when no positive
            ' end code is entered.
            ValorBotao = Val(GetEndCodeTextBox().Text) <= 0
      End Select

      If ValorBotao Then
         GetNameTextBox2().Visible = True
         GetHelpLinkLabel2().Visible = True
         GetQuickSearchButton().Visible = True
         GetCodeTextBox2().Visible = True
      Else
         GetNameTextBox2().Visible = False
         ' Clearing the hidden amount box matters because BuildAmountClause still reads its text;
         ' a hidden value would otherwise keep filtering.
         GetNameTextBox2().Text = String.Empty
         GetHelpLinkLabel2().Visible = False
         GetQuickSearchButton().Visible = False
         GetCodeTextBox2().Visible = False
      End If
   End Sub

   Private Sub LookupRelatedName(ByVal sender As Object, ByVal e As System.EventArgs)
      ' Looks up a field in another table using the start code as a quoted text key, escaped
      ' first.
      GetRelatedNameTextBox().Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276765666), StringResources.GetCachedString(1276648071) & EscapeSqlText(GetStartCodeTextBox().Text) & StringResources.GetCachedString(1276645316), False)
   End Sub

   ''' <summary>
   ''' Returns an empty string for Nothing. Otherwise it doubles each single quote so the value can
   ''' sit inside a quoted SQL literal; for example, it's becomes it''s.
   ''' </summary>
   Private Shared Function EscapeSqlText(ByVal value As String) As String
      If value Is Nothing Then Return String.Empty
      Return value.Replace("'", "''")
   End Function

End Class
