' Keeps the report form's optional controls and field list in step with the chosen report, and
' routes its buttons and lookups to shared helpers. When the report combo's selection changes,
' ReportSelectionChanged reads a numeric code from _reportTypeTextBox. It first hides the optional
' labels, pickers and filters, empties _fieldsCheckList and applies the Bloqueada query-status
' style, then turns back on only what that code uses and fills and checks the field list. The
' lookup and choice handlers each write a picked value into one text box on this form, through
' FormStateHelpers or AccountingRules. The query and preview buttons both call GenerateReport and
' differ only in the Boolean they pass.
Imports NORRARA.Visual

Partial Public NotInheritable Class ReportForm
   Inherits System.Windows.Forms.Form

#Region "Declarações"

#End Region

#Region "Métodos"

''' <summary>
''' Public entry point that does what the customer link does, without a click. With Nothing for both
''' arguments the call binds to the link handler ChooseLinkedRecord (ReportForm.ExportReports), which
''' opens the customer form with the linked code and reads neither argument.
''' </summary>
Public Sub OpenLinkedCustomer()

   ' Both arguments are Nothing, so any code later added to the link handler that reads sender or
   ' e has to cope with Nothing when it is reached through this entry point.
   ChooseLinkedRecord(Nothing, Nothing)

End Sub

''' <summary>
''' Opens the lookup dialog with txtLinkedCode as the field to fill.
''' </summary>
Private Sub HandleFormClosed(ByVal sender As Object, ByVal e As System.EventArgs)

   ' Neither sender nor e is read, so this method can be attached to any event with the standard
   ' EventHandler signature, or called directly with Nothing. Apart from the target text box, it
   ' differs from EditFirstValue only in the cached string passed as the first argument
   ' (1276645988 here, 1276645901 there).
   FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645988), txtLinkedCode, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

End Sub

''' <summary>
''' Opens the lookup dialog with txtSecondaryLinkedCode as the field to fill. The other arguments are
''' the same empty values and FieldSlot.None as the first lookup.
''' </summary>
Private Sub EditFirstValue(ByVal sender As Object, ByVal e As System.EventArgs)

   ' Like HandleFormClosed, it ignores sender and e, so wiring it to a different control's event
   ' needs no change to its body.
   FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645901), txtSecondaryLinkedCode, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

End Sub

''' <summary>
''' Opens a choice menu anchored on _choiceButton and copies the returned text into _choiceTextBox.
''' If the result equals one particular cached string, the text box keeps its current text. The
''' method has no Handles clause, so it runs only when it is attached with AddHandler or called
''' directly.
''' </summary>
Private Sub EditSecondValue(ByVal sender As Object, ByVal e As System.EventArgs)

   Dim ba As String

   ' The menu result is captured once, so the Select Case below tests and then copies the same
   ' value instead of asking ShowChoiceMenu twice.
   ba = AccountingRules.ShowChoiceMenu(_choiceButton, False)

   Select Case ba

      ' This Case has an empty body. When the menu returns exactly this cached string, the handler
      ' falls out of the Select and the text box is not modified. The cached string is fetched
      ' each time the Case is evaluated.
      Case StringResources.GetCachedString(1276644140)

      ' Any other result, whatever its content, replaces the whole text of _choiceTextBox rather
      ' than appending to it.
      Case Else : _choiceTextBox.Text = ba

   End Select

End Sub

''' <summary>
''' Runs on every selection change of cboReport, but it reads the report code from
''' _reportTypeTextBox and not from the combo. That text box must therefore already hold the new
''' code when this event fires, or the controls are set up for the previous code.
''' </summary>
Private Sub ReportSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboReport.SelectedIndexChanged

   ' When _reportTypeTextBox is disabled, the whole method is skipped. Visibility, status style
   ' and the field list all stay as the last enabled run left them, including any items already in
   ' _fieldsCheckList.
   If _reportTypeTextBox.Enabled Then

      ' Reset phase: every optional control is returned to a known default before the Select Case,
      ' so each Case only has to turn on what its report needs. Dropping one of these lines would
      ' leave that control in whatever state the previously selected report put it.
      _modeLabel.Visible = True

      _modeComboBox.Visible = True

      ' Clearing first means the Adds below always rebuild the list from scratch. Without it,
      ' switching reports would append the new fields after the old report's fields.
      _fieldsCheckList.Items.Clear()

      _startDateLabel.Visible = False

      _startDatePicker.Visible = False

      ' Bloqueada is the default status. Only codes 1, 9, 10 and 99 switch it to Liberada, so
      ' every other code, and any value that matches no Case, ends with the Bloqueada style.
      FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Bloqueada)

      _secondaryLabel.Visible = False

      _filterLabel.Visible = False

      _filterComboBox.Visible = False

      _filterTextBox2.Visible = False

      _optionLabel.Visible = False

      _optionComboBox.Visible = False

      ' _groupCheckBox is made visible again only by code 33.
      _groupCheckBox.Visible = False

      ' Val parses the leading numeric part of the text and ignores the rest. For example, "12"
      ' and "12 abc" both give 12. An empty or non-numeric text gives 0 and so selects Case 0.
      ' "3.5" gives 3.5, which matches no Case and leaves only the reset state and an empty list.
      Dim ba As Double = Val(_reportTypeTextBox.Text)

      ' Select Case on a Double compares by value against the whole-number literals, so only the
      ' codes 0 to 38 and 99 reach a branch. Codes 22, 23, 25 and 38 have empty branches and end
      ' with an empty field list under the default visibility.
      Select Case ba

         Case 0

            ' Each Add passes a pair of cached strings and an empty third argument. Several pairs
            ' recur across reports; for example, 1276183906 with 1277052288 appears in codes 0, 5,
            ' 6, 7, 12, 16, 17, 19, 32, 33 and 34. Changing one pair therefore usually means
            ' checking every Case that repeats it.
            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183906), StringResources.GetCachedString(1277052288), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276823479), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276822472), StringResources.GetCachedString(1277033065), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183922), StringResources.GetCachedString(1277052392), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183879), StringResources.GetCachedString(1276183899), String.Empty)

            ' Code 0 shows the filter label, combo and text box but not the start date. Code 6
            ' produces exactly the same five items and the same visibility.
            _filterLabel.Visible = True

            _filterComboBox.Visible = True

            _filterTextBox2.Visible = True

         Case 1

            ' Code 1 adds no fields, so the final CheckAll runs on an empty list. It only shows
            ' the start date and the filter controls and switches the status to Liberada.
            _startDateLabel.Visible = True

            _startDatePicker.Visible = True

            FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Liberada)

            _filterLabel.Visible = True

            _filterComboBox.Visible = True

            _filterTextBox2.Visible = True

         Case 2

            ' Codes 2 and 3 add the same four field pairs. Code 2 also shows _secondaryLabel, the
            ' option label and combo and the filter controls, while code 3 shows only the start
            ' date.
            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183216), StringResources.GetCachedString(1276183176), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183265), StringResources.GetCachedString(1276183294), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276829037), StringResources.GetCachedString(1276183252), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183102), StringResources.GetCachedString(1276953661), String.Empty)

            _startDateLabel.Visible = True

            _startDatePicker.Visible = True

            ' _secondaryLabel is shown only by codes 2 and 20. In both, the option label and combo
            ' are shown with it.
            _secondaryLabel.Visible = True

            _optionLabel.Visible = True

            _optionComboBox.Visible = True

            _filterLabel.Visible = True

            _filterComboBox.Visible = True

            _filterTextBox2.Visible = True

         Case 3

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183216), StringResources.GetCachedString(1276183176), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183265), StringResources.GetCachedString(1276183294), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276829037), StringResources.GetCachedString(1276183252), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183102), StringResources.GetCachedString(1276953661), String.Empty)

            _startDateLabel.Visible = True

            _startDatePicker.Visible = True

         Case 4

            ' Code 4 reuses the last two of code 3's pairs, in the same order, and also shows the
            ' start date.
            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276829037), StringResources.GetCachedString(1276183252), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183102), StringResources.GetCachedString(1276953661), String.Empty)

            _startDateLabel.Visible = True

            _startDatePicker.Visible = True

         Case 5

            ' Code 5 is code 0's five pairs plus 1276183058 with 1276183069, with the same filter
            ' controls shown.
            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183906), StringResources.GetCachedString(1277052288), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276823479), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276822472), StringResources.GetCachedString(1277033065), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183922), StringResources.GetCachedString(1277052392), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183879), StringResources.GetCachedString(1276183899), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183058), StringResources.GetCachedString(1276183069), String.Empty)

            _filterLabel.Visible = True

            _filterComboBox.Visible = True

            _filterTextBox2.Visible = True

         Case 6

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183906), StringResources.GetCachedString(1277052288), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276823479), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276822472), StringResources.GetCachedString(1277033065), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183922), StringResources.GetCachedString(1277052392), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183879), StringResources.GetCachedString(1276183899), String.Empty)

            _filterLabel.Visible = True

            _filterComboBox.Visible = True

            _filterTextBox2.Visible = True

         Case 7

            ' Code 7 shares its first four pairs with code 0 but ends with two other pairs, and it
            ' shows no filter controls.
            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183906), StringResources.GetCachedString(1277052288), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276823479), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276822472), StringResources.GetCachedString(1277033065), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183922), StringResources.GetCachedString(1277052392), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183058), StringResources.GetCachedString(1276183069), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183164), StringResources.GetCachedString(1276183120), String.Empty)

         ' Codes 8 to 11 turn on no optional controls. Of these, only 9 and 10 also switch the
         ' status to Liberada.
         Case 8

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183265), StringResources.GetCachedString(1276183469), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183432), StringResources.GetCachedString(1276183451), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183534), StringResources.GetCachedString(1276647716), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183549), StringResources.GetCachedString(1276183330), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183301), StringResources.GetCachedString(1276825645), String.Empty)

         Case 9

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183326), StringResources.GetCachedString(1276182773), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276182749), StringResources.GetCachedString(1276182554), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276182653), StringResources.GetCachedString(1276182957), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276182917), StringResources.GetCachedString(1276183033), String.Empty)

            FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Liberada)

         Case 10

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276182996), StringResources.GetCachedString(1276182794), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276182899), StringResources.GetCachedString(1276825645), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276182875), StringResources.GetCachedString(1276183330), String.Empty)

            FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Liberada)

         Case 11

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276853852), StringResources.GetCachedString(1276186288), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276825645), String.Empty)

         Case 12

            ' Code 12 lists code 0's five pairs with the first two swapped, then adds one more.
            ' The list shows items in Add order, so 1276939309's entry comes first here.
            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276823479), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183906), StringResources.GetCachedString(1277052288), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276822472), StringResources.GetCachedString(1277033065), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183922), StringResources.GetCachedString(1277052392), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183879), StringResources.GetCachedString(1276183899), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276186255), StringResources.GetCachedString(1276821868), String.Empty)

         Case 13

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183265), StringResources.GetCachedString(1276186268), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276186364), StringResources.GetCachedString(1276186327), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183549), StringResources.GetCachedString(1276186164), String.Empty)

         Case 14

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183265), StringResources.GetCachedString(1276186268), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183216), StringResources.GetCachedString(1276186216), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276186364), StringResources.GetCachedString(1276186327), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276829037), StringResources.GetCachedString(1276186187), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276186555), StringResources.GetCachedString(1276186512), String.Empty)

         Case 15

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183265), StringResources.GetCachedString(1276186268), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276186364), StringResources.GetCachedString(1276186327), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276829037), StringResources.GetCachedString(1276186562), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276186555), StringResources.GetCachedString(1276186512), String.Empty)

         Case 16

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183906), StringResources.GetCachedString(1277052288), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276823479), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183058), StringResources.GetCachedString(1276183069), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183879), StringResources.GetCachedString(1276186425), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276186388), StringResources.GetCachedString(1276120595), String.Empty)

         Case 17

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183906), StringResources.GetCachedString(1277052288), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276823479), String.Empty)

            ' Here 1276822472 is paired with 1277052392 rather than with the 1277033065 used in
            ' code 0, so this case cannot be replaced by code 0's list plus a tweak without
            ' changing that item.
            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276822472), StringResources.GetCachedString(1277052392), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183879), StringResources.GetCachedString(1276183899), String.Empty)

            _filterLabel.Visible = True

            _filterComboBox.Visible = True

            _filterTextBox2.Visible = True

         Case 18

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276935108), StringResources.GetCachedString(1276823117), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276934955), StringResources.GetCachedString(1276916672), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276935053), StringResources.GetCachedString(1276823479), String.Empty)

            ' Codes 18 and 19 set _layoutComboBox to index 1. That needs at least two items in the
            ' combo, or the assignment throws ArgumentOutOfRangeException. The reset phase never
            ' touches this combo, so index 1 stays selected after switching to another report.
            _layoutComboBox.SelectedIndex = 1

         Case 19

            ' Code 19 builds the longest list, ten pairs. Its first five are code 12's first five
            ' in the same order.
            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276823479), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183906), StringResources.GetCachedString(1277052288), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276822472), StringResources.GetCachedString(1277033065), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183922), StringResources.GetCachedString(1277052392), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183879), StringResources.GetCachedString(1276183899), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276186472), StringResources.GetCachedString(1277129293), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276186495), StringResources.GetCachedString(1276117358), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276186445), StringResources.GetCachedString(1277128895), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276185763), StringResources.GetCachedString(1277131872), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276185780), StringResources.GetCachedString(1276185736), String.Empty)

            _layoutComboBox.SelectedIndex = 1

         Case 20

            ' Code 20 starts with code 2's first two pairs and adds a third of its own. It shows
            ' the start date, _secondaryLabel and the option controls but not the filter controls.
            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183216), StringResources.GetCachedString(1276183176), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183265), StringResources.GetCachedString(1276183294), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276185757), StringResources.GetCachedString(1276185844), String.Empty)

            _startDateLabel.Visible = True

            _startDatePicker.Visible = True

            _secondaryLabel.Visible = True

            _optionLabel.Visible = True

            _optionComboBox.Visible = True

         Case 21

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276185638), StringResources.GetCachedString(1276823117), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276185663), StringResources.GetCachedString(1276185613), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276185704), StringResources.GetCachedString(1276185727), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276185691), StringResources.GetCachedString(1276186024), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183301), StringResources.GetCachedString(1276685264), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183549), StringResources.GetCachedString(1276183330), String.Empty)

         ' Codes 22 and 23 share an empty branch, so after the reset they get no fields and the
         ' default visibility.
         Case 22, 23

         Case 24

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1277100668), StringResources.GetCachedString(1276916672), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276823479), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276186046), StringResources.GetCachedString(1277052288), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276824269), StringResources.GetCachedString(1276183330), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276186003), StringResources.GetCachedString(1276186090), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276186050), StringResources.GetCachedString(1276186425), String.Empty)

         Case 25

         Case 26

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276186067), StringResources.GetCachedString(1276185903), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276185870), StringResources.GetCachedString(1276185953), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276829037), StringResources.GetCachedString(1276185982), String.Empty)

         ' Code 27 is the only code that shows the option controls without the start date.
         Case 27

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276186067), StringResources.GetCachedString(1276185903), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183216), StringResources.GetCachedString(1276185275), String.Empty)

            _optionLabel.Visible = True

            _optionComboBox.Visible = True

         ' A comma list in a Case gives both codes one identical branch. Codes 28 and 29 get the
         ' same four pairs, and codes 30 and 31 below likewise share six.
         Case 28, 29

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276185237), StringResources.GetCachedString(1276185317), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276185338), StringResources.GetCachedString(1276185288), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1277100940), StringResources.GetCachedString(1276185311), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276185147), StringResources.GetCachedString(1276185093), String.Empty)

         Case 30, 31

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276185116), StringResources.GetCachedString(1276685264), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276185212), StringResources.GetCachedString(1276172389), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276935108), StringResources.GetCachedString(1276185317), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276185183), StringResources.GetCachedString(1276185288), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276185535), StringResources.GetCachedString(1276185311), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276185501), StringResources.GetCachedString(1276185093), String.Empty)

         Case 32

            ' Code 32 is code 34's seven pairs with 1276185598 and 1276185551 inserted second.
            ' Unlike code 34, it shows no filter controls.
            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183906), StringResources.GetCachedString(1277052288), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276185598), StringResources.GetCachedString(1276185551), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276823479), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276822472), StringResources.GetCachedString(1277033065), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183922), StringResources.GetCachedString(1277052392), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183879), StringResources.GetCachedString(1276183899), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183058), StringResources.GetCachedString(1276183069), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183164), StringResources.GetCachedString(1276183120), String.Empty)

         Case 33

            ' Code 33 is the only report that shows _groupCheckBox, along with the filter
            ' controls. Its last six pairs also appear in code 32, in a different order.
            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276185380), StringResources.GetCachedString(1276185401), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276819562), StringResources.GetCachedString(1276185375), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276823479), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276822472), StringResources.GetCachedString(1277033065), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183922), StringResources.GetCachedString(1277052392), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183879), StringResources.GetCachedString(1276183899), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183906), StringResources.GetCachedString(1277052288), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276185598), StringResources.GetCachedString(1276185551), String.Empty)

            _filterLabel.Visible = True

            _filterComboBox.Visible = True

            _filterTextBox2.Visible = True

            _groupCheckBox.Visible = True

         Case 34

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183906), StringResources.GetCachedString(1277052288), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276823479), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276822472), StringResources.GetCachedString(1277033065), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183922), StringResources.GetCachedString(1277052392), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183879), StringResources.GetCachedString(1276183899), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183058), StringResources.GetCachedString(1276183069), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183164), StringResources.GetCachedString(1276183120), String.Empty)

            _filterLabel.Visible = True

            _filterComboBox.Visible = True

            _filterTextBox2.Visible = True

         Case 35

            ' Code 35 overrides the reset, which had made the mode label and combo visible. It
            ' hides them again and forces index 0, so this report always uses the combo's first
            ' entry. The combo must hold at least one item for that assignment to succeed.
            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276185409), StringResources.GetCachedString(1276185429), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276184755), StringResources.GetCachedString(1276184714), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276822472), StringResources.GetCachedString(1277033065), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276184735), StringResources.GetCachedString(1276186288), String.Empty)

            _modeLabel.Visible = False

            _modeComboBox.Visible = False

            _modeComboBox.SelectedIndex = 0

         Case 36

            ' Code 36 adds the same three pairs as code 18 but leaves _layoutComboBox alone, so
            ' the combo keeps whatever index it held before.
            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276935108), StringResources.GetCachedString(1276823117), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276934955), StringResources.GetCachedString(1276916672), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276935053), StringResources.GetCachedString(1276823479), String.Empty)

         Case 37

            ' Code 37 adds four pairs and turns on no optional controls, so it runs with the reset
            ' visibility and the Bloqueada style.
            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276185691), StringResources.GetCachedString(1276712464), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276186555), StringResources.GetCachedString(1276184824), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276183265), StringResources.GetCachedString(1276186268), String.Empty)

            _fieldsCheckList.Items.Add(StringResources.GetCachedString(1276186364), StringResources.GetCachedString(1276186327), String.Empty)

         Case 38

         ' Code 99 adds no fields and only switches the status to Liberada. Code 38 above changes
         ' nothing beyond the reset.
         Case 99

            FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Liberada)

      End Select

      ' Called after the Select Case so it acts on the list this report just built. With codes 1,
      ' 22, 23, 25, 38 and 99, or a value that matches no Case, the list is empty at this point.
      _fieldsCheckList.CheckAll(True)

   End If

End Sub

#End Region

''' <summary>
''' Runs the report as a query (the query button). It differs from PreviewButton_Click only in the False
''' passed to GenerateReport.
''' </summary>
Private Sub QueryButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLimpar.Click

   ' Bound through Handles btnLimpar.Click, so that control field must keep its name and stay
   ' declared WithEvents for this handler to fire.
   GenerateReport(False)

End Sub

''' <summary>
''' Runs the report as a preview (the preview button) by passing True to GenerateReport. Everything else
''' matches QueryButton_Click.
''' </summary>
Private Sub PreviewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bvCurso.Click

   ' Bound through Handles bvCurso.Click. Sender and e are not passed on, so calling this directly
   ' with Nothing for both behaves the same as a click.
   GenerateReport(True)

End Sub

End Class
