''' <summary>
''' Persists and restores form state through the session's settings store, and gathers shared UI
''' plumbing. SaveFormFields and LoadFormFields write and read input control values under a section
''' built from the form name. SaveSelectedTab and RestoreSelectedTab do the same for a tab control.
''' HookFormClosingSave loads a form's values at once and attaches OnFormClosingSave so that they
''' are written back when the form closes. Other helpers fill combos from SQL queries, validate
''' required fields, style late-bound query-status controls and open forms by type name or screen
''' code; ShowOrActivateForm is the common path for showing most of them.
''' </summary>
Module FormStateHelpers
    ''' <summary>
    ''' Writes each qualifying input control's value to the settings store, one key per control
    ''' Name, inside a section derived from the form. LoadFormFields reads the same section and
    ''' keys, so the two must change together when a control type or key is added. Each control
    ''' takes the first TypeOf branch that fits, so branch order decides which handling a subclass
    ''' gets.
    ''' </summary>
    Public Sub SaveFormFields(ByRef targetForm As Form, ByVal sectionSuffix As String)
        Dim ctlList As Control()
        ' ListaControles gets an empty name array and the list of types to collect; the loop below
        ' only ever visits controls of these types.
        ctlList = NORRARA.Visual.Forms.ListaControles(targetForm, New String() {}, {GetType(TextBox), GetType(NORRARA.Visual.TextBox), GetType(NORRARA.Visual.CampoVariavel), GetType(DateTimePicker), GetType(CheckBox), GetType(NORRARA.Visual.CheckBox), GetType(RadioButton), GetType(ComboBox), GetType(NORRARA.Visual.ComboBox), GetType(NumericUpDown)})
        ' A Nothing or empty list means no section is built and nothing is written.
        If ctlList Is Nothing OrElse ctlList.Length = 0 Then
        Else
            Dim section As String
            ' The section is the bare form name when sectionSuffix is empty. Otherwise it is the
            ' form name, then resource string 1276641789, then the suffix: for suffix "A" on form
            ' "FrmA" it is "FrmA", that string and "A". LoadFormFields builds the identical
            ' expression, which is what lets saved values be found again.
            section = targetForm.Name & If(sectionSuffix = String.Empty, String.Empty, StringResources.GetCachedString(1276641789) & sectionSuffix)
            For Each ctl As Control In ctlList
                If TypeOf ctl Is TextBox Then
                    With CType(ctl, TextBox)
                        ' Disabled or read-only text boxes are skipped, so their last saved value
                        ' stays in the store untouched.
                        If .Enabled AndAlso Not .ReadOnly Then
                            AppSession.Session.Logger.SetSetting(section, .Name, ctl.Text, True, False)
                        End If
                    End With
                ElseIf TypeOf ctl Is NORRARA.Visual.TextBox Then
                    With CType(ctl, NORRARA.Visual.TextBox)
                        If .Enabled AndAlso Not .ReadOnly Then
                            AppSession.Session.Logger.SetSetting(section, .Name, ctl.Text, True, False)
                        End If
                    End With
                ElseIf TypeOf ctl Is NumericUpDown Then
                    With CType(ctl, NumericUpDown)
                        If .Enabled AndAlso Not .ReadOnly Then
                            ' The decimal Value is stored instead of Text, so that LoadFormFields
                            ' can parse it back with IsNumeric and CDec.
                            AppSession.Session.Logger.SetSetting(section, .Name, CType(ctl, NumericUpDown).Value, True, False)
                        End If
                    End With
                ElseIf TypeOf ctl Is NORRARA.Visual.CampoVariavel Then
                    With CType(ctl, NORRARA.Visual.CampoVariavel)
                        If .Enabled Then
                            ' Each CampoVariavel uses three keys. The control name holds its text,
                            ' and the name extended with resource strings 1276641739 and
                            ' 1276641754 holds DataIni and DataFim. LoadFormFields reads the same
                            ' three keys.
                            AppSession.Session.Logger.SetSetting(section, .Name, ctl.Text, True, False)
                            AppSession.Session.Logger.SetSetting(section, .Name & StringResources.GetCachedString(1276641739), .DataIni, True, False)
                            AppSession.Session.Logger.SetSetting(section, .Name & StringResources.GetCachedString(1276641754), .DataFim, True, False)
                        End If
                    End With
                ElseIf TypeOf ctl Is DateTimePicker Then
                    With CType(ctl, DateTimePicker)
                        If .Enabled Then
                            ' Dates earlier than 1/1/1753 are stored as 1/1/1753. LoadFormFields
                            ' treats that stored value as the empty marker for pickers that are
                            ' unchecked or show a check box.
                            AppSession.Session.Logger.SetSetting(section, .Name, If(.Value < #1/1/1753#, #1/1/1753#, .Value), True, False)
                        End If
                    End With
                ElseIf TypeOf ctl Is CheckBox Then
                    With CType(ctl, CheckBox)
                        If .Enabled Then
                            ' Check boxes and radio buttons are stored as 1 or 0, which
                            ' LoadFormFields turns back into Checked through Val(value) <> 0.
                            AppSession.Session.Logger.SetSetting(section, .Name, If(.Checked, 1, 0), True, False)
                        End If
                    End With
                ElseIf TypeOf ctl Is NORRARA.Visual.CheckBox Then
                    With CType(ctl, NORRARA.Visual.CheckBox)
                        If .Enabled Then
                            AppSession.Session.Logger.SetSetting(section, .Name, If(.Checked, 1, 0), True, False)
                        End If
                    End With
                ElseIf TypeOf ctl Is RadioButton Then
                    With CType(ctl, RadioButton)
                        If .Enabled Then
                            AppSession.Session.Logger.SetSetting(section, .Name, If(.Checked, 1, 0), True, False)
                        End If
                    End With
                ElseIf TypeOf ctl Is NORRARA.Visual.ComboBox Then 'tem que vir antes, pois é derivada de combo
                    With CType(ctl, NORRARA.Visual.ComboBox)
                        ' Unlike the other branches, combo boxes are saved regardless of Enabled,
                        ' and only their Text is kept, not the selected index.
                        AppSession.Session.Logger.SetSetting(section, .Name, ctl.Text, True, False)
                    End With
                ElseIf TypeOf ctl Is ComboBox Then
                    With CType(ctl, ComboBox)
                        AppSession.Session.Logger.SetSetting(section, .Name, ctl.Text, True, False)
                    End With
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Reads back what SaveFormFields wrote, using the same control list, section and key names. A
    ''' missing or unparsable stored value leaves numeric, check and radio controls unchanged, while
    ''' text controls are assigned whatever GetSetting returns.
    ''' </summary>
    Public Sub LoadFormFields(ByRef targetForm As Form, ByVal sectionSuffix As String)
        Dim ctlList As Control()
        ctlList = NORRARA.Visual.Forms.ListaControles(targetForm, New String() {}, {GetType(TextBox), GetType(NORRARA.Visual.TextBox), GetType(NORRARA.Visual.CampoVariavel), GetType(DateTimePicker), GetType(CheckBox), GetType(NORRARA.Visual.CheckBox), GetType(RadioButton), GetType(ComboBox), GetType(NORRARA.Visual.ComboBox), GetType(NumericUpDown)})
        If ctlList Is Nothing OrElse ctlList.Length = 0 Then
        Else
            Dim sSecao As String
            ' This is the same section expression as in SaveFormFields; the two must produce
            ' identical strings for values to round-trip.
            sSecao = targetForm.Name & If(sectionSuffix = String.Empty, String.Empty, StringResources.GetCachedString(1276641789) & sectionSuffix)
            For Each ctl As Control In ctlList
                If TypeOf ctl Is TextBox Then
                    With CType(ctl, TextBox)
                        If .Enabled AndAlso Not .ReadOnly Then
                            ' GetSetting's result is assigned directly, so an absent key sets the
                            ' text to whatever GetSetting returns for it.
                            .Text = AppSession.Session.Logger.GetSetting(sSecao, .Name, False)
                        End If
                    End With
                ElseIf TypeOf ctl Is NORRARA.Visual.TextBox Then
                    With CType(ctl, NORRARA.Visual.TextBox)
                        If .Enabled AndAlso Not .ReadOnly Then
                            .Text = AppSession.Session.Logger.GetSetting(sSecao, .Name, False)
                        End If
                    End With
                ElseIf TypeOf ctl Is NumericUpDown Then
                    With CType(ctl, NumericUpDown)
                        If .Enabled AndAlso Not .ReadOnly Then
                            Dim sNum As String
                            sNum = AppSession.Session.Logger.GetSetting(sSecao, .Name, False)
                            ' Only a value that passes IsNumeric is applied. NumericUpDown's Value
                            ' setter throws for a number outside Minimum..Maximum, and such a
                            ' throw propagates out of this method at this control.
                            If IsNumeric(sNum) Then .Value = CDec(sNum)
                        End If
                    End With
                ElseIf TypeOf ctl Is NORRARA.Visual.CampoVariavel Then
                    With CType(ctl, NORRARA.Visual.CampoVariavel)
                        If .Enabled Then
                            .Text = AppSession.Session.Logger.GetSetting(sSecao, .Name, False)
                            ' DataIni and DataFim come from the keys suffixed with resource
                            ' strings 1276641739 and 1276641754, the same keys SaveFormFields
                            ' writes.
                            .DataIni = AppSession.Session.Logger.GetSetting(sSecao, .Name & StringResources.GetCachedString(1276641739), False)
                            .DataFim = AppSession.Session.Logger.GetSetting(sSecao, .Name & StringResources.GetCachedString(1276641754), False)
                        End If
                    End With
                ElseIf TypeOf ctl Is DateTimePicker Then
                    Dim sData As String
                    With CType(ctl, DateTimePicker)
                        If .Enabled Then
                            sData = AppSession.Session.Logger.GetSetting(sSecao, .Name, False)
                            ' This applies to a picker that is unchecked or shows a check box. An
                            ' empty stored value or the 1/1/1753 marker from SaveFormFields then
                            ' means no date: the picker is set to the marker and unchecked, and
                            ' sData is cleared so the next line does not apply it. OrElse keeps
                            ' CDate from running on an empty string.
                            If (.Checked = False OrElse .ShowCheckBox = True) AndAlso (sData = String.Empty OrElse CDate(sData) = #1/1/1753#) Then
                                .Value = #1/1/1753#
                                .Checked = False
                                sData = String.Empty
                            End If
                            ' Any other stored value is applied only when it is non-blank and
                            ' IsDate accepts it. This is also the path taken by a checked picker
                            ' without a check box.
                            If Not String.IsNullOrWhiteSpace(sData) AndAlso IsDate(sData) Then .Value = CDate(sData)
                        End If
                    End With
                ElseIf TypeOf ctl Is CheckBox Then
                    With CType(ctl, CheckBox)
                        If .Enabled Then
                            Dim Verificar As String
                            Verificar = AppSession.Session.Logger.GetSetting(sSecao, .Name, False)
                            ' IsNumeric guards the conversion: "1" checks the box, "0" unchecks
                            ' it, and an empty or text value leaves Checked as it is.
                            If IsNumeric(Verificar) Then .Checked = Val(Verificar) <> 0
                        End If
                    End With
                ElseIf TypeOf ctl Is NORRARA.Visual.CheckBox Then
                    With CType(ctl, NORRARA.Visual.CheckBox)
                        If .Enabled Then
                            Dim sVal As String
                            sVal = AppSession.Session.Logger.GetSetting(sSecao, .Name, False)
                            If IsNumeric(sVal) Then .Checked = Val(sVal) <> 0
                        End If
                    End With
                ElseIf TypeOf ctl Is RadioButton Then
                    With CType(ctl, RadioButton)
                        If .Enabled Then
                            Dim sVal As String
                            sVal = AppSession.Session.Logger.GetSetting(sSecao, .Name, False)
                            If IsNumeric(sVal) Then .Checked = Val(sVal) <> 0
                        End If
                    End With
                ElseIf TypeOf ctl Is ComboBox Then
                    Dim sTxt As String
                    With CType(ctl, ComboBox)
                        sTxt = AppSession.Session.Logger.GetSetting(sSecao, .Name, False)
                        ' A Simple-style combo takes the stored text directly. Other styles select
                        ' the index that LocalizaItemCombo returns for that text, with -1 passed
                        ' as its last argument.
                        If .DropDownStyle = ComboBoxStyle.Simple Then
                            .Text = sTxt
                        Else
                            .SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(CType(ctl, ComboBox), sTxt, False, False, -1)
                        End If
                    End With
                ElseIf TypeOf ctl Is NORRARA.Visual.ComboBox Then
                    Dim sTxt As String
                    With CType(ctl, NORRARA.Visual.ComboBox)
                        sTxt = AppSession.Session.Logger.GetSetting(sSecao, .Name, False)
                        If .DropDownStyle = ComboBoxStyle.Simple Then
                            .Text = sTxt
                        Else
                            .SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(CType(ctl, NORRARA.Visual.ComboBox), sTxt, False, False, -1)
                        End If
                    End With
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Stores the selected tab page's name under a section made of the parent's name, resource
    ''' 1276641573 and the tab control's name, with the fixed key from resource 1276641581.
    ''' RestoreSelectedTab reads the same pair. Nothing is written when no tab is selected, and
    ''' tabs.Parent must be set.
    ''' </summary>
    Public Sub SaveSelectedTab(ByRef tabs As TabControl)
        If tabs.SelectedTab Is Nothing Then
        Else
            AppSession.Session.Logger.SetSetting(tabs.Parent.Name & StringResources.GetCachedString(1276641573) & tabs.Name, StringResources.GetCachedString(1276641581), tabs.SelectedTab.Name, True, False)
        End If
    End Sub
    Public Sub RestoreSelectedTab(ByRef tabs As TabControl)
        Try
            ' TabPages.Item with a string looks the page up by its Name and yields Nothing when no
            ' page has that name. The next check turns that case into the first page.
            tabs.SelectedTab = tabs.TabPages.Item(AppSession.Session.Logger.GetSetting(tabs.Parent.Name & StringResources.GetCachedString(1276641573) & tabs.Name, StringResources.GetCachedString(1276641581), False))
            If tabs.SelectedTab Is Nothing Then
                ' With no pages at all, Item(0) throws. The empty Catch below swallows that and
                ' any other failure in this method.
                tabs.SelectedTab = tabs.TabPages.Item(0)
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Checks that required controls are filled by reading the late-bound property named by
    ''' resource 1276641543 and comparing it with an empty string. It takes either one label and one
    ''' control, or two arrays paired by index. It returns True only when every checked value is
    ''' non-empty.
    ''' </summary>
    Public Function ValidateRequiredFields(ByVal labels As Object, ByRef fields As Object, ByVal showMessage As Boolean) As Boolean
        Try
            ' Single mode applies when neither argument is an array. On an empty value it
            ' optionally shows a message built from the label, moves focus to the control with
            ' Foco and returns False.
            If Not IsArray(labels) And Not IsArray(fields) Then
                If CallByName(fields, StringResources.GetCachedString(1276641543), CallType.Get) = String.Empty Then
                    If showMessage Then NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276641554) & labels & StringResources.GetCachedString(1276641638), MsgBoxStyle.Information, String.Empty)
                    Dim fieldControl As Control = fields
                    NORRARA.Visual.Forms.Foco(fieldControl, True, True)
                    ' fields is ByRef and typed Object, so the control goes through a Control
                    ' variable for Foco and is written back afterwards.
                    fields = fieldControl
                    Return False
                Else
                    Return True
                End If
            End If
            ' In array mode labels(ii) describes fields(ii), so labels needs at least as many
            ' elements as fields. The loop stops at the first empty field and returns False; when
            ' no field is empty it returns True.
            If IsArray(labels) And IsArray(fields) Then
                Dim ii As Short
                For ii = 0 To UBound(fields)
                    If CallByName(fields(ii), StringResources.GetCachedString(1276641543), CallType.Get) = String.Empty Then
                        ' When AppSession.IsInitialized is True, the message goes to file number
                        ' AppSession.RetryCount through PrintLine instead of a message box. No
                        ' focus change happens on that path, and showMessage is not consulted.
                        If AppSession.IsInitialized Then
                            PrintLine(AppSession.RetryCount, StringResources.GetCachedString(1276641554) & labels(ii) & StringResources.GetCachedString(1276641638))
                        Else
                            If showMessage Then NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276641554) & labels(ii) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Information, String.Empty)
                            Dim itemControl As Control = fields(ii)
                            NORRARA.Visual.Forms.Foco(itemControl, True, True)
                            fields(ii) = itemControl
                        End If
                        Return False
                    End If
                Next ii
                Return True
            End If
        Catch e As Exception
            NORRARA.Geral.ExibeErros(e, String.Empty)
        End Try
        ' Reached when only one of the two arguments is an array, or after an exception was
        ' displayed above. The result then comes from MsgBox_Pergunta on resource 1276641646 with
        ' an OK-only button.
        Return NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276641646), MsgBoxStyle.OkOnly, String.Empty)
    End Function
    ''' <summary>
    ''' Fills targetCol of every grid row with one field read from the database, keyed by the text
    ''' in keyCol of the same row plus filterValue. A column index past grid.Cols - 1 ends the
    ''' method before any row is touched; negative indexes are not checked here.
    ''' </summary>
    Public Sub FillGridColumnFromField(ByRef grid As NORRARA.Visual.FlexGrid, ByVal filterValue As Integer, ByVal targetCol As Integer, ByVal keyCol As Integer)
        Try
            If keyCol > grid.Cols - 1 Then Return
            If targetCol > grid.Cols - 1 Then Return
            Dim ji As Short
            For ji = 0 To grid.Rows - 1
                ' The criteria string joins, in order, resource 1276645115, the row's key text,
                ' resource 1276645067 and filterValue. For a key of "15" and a filterValue of 3
                ' that is the first resource, "15", the second resource and "3". Row 0 is
                ' included, and one query runs per row.
                grid.TextMatrix(ji, targetCol) = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645010), StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1276645115) & grid.TextMatrix(ji, keyCol) & StringResources.GetCachedString(1276645067) & filterValue, False)
            Next
        Catch e As Exception
            ' A failure on any row is displayed and ends the loop, so rows after it keep their old
            ' text.
            NORRARA.Geral.ExibeErros(e, String.Empty)
        End Try
    End Sub
    ''' <summary>
    ''' Sets an alert button's icon, tooltip, Tag and visibility from the debt status of a record.
    ''' Both texts start empty and are only passed to CheckDebtStatus when recordCode is positive.
    ''' For zero or negative codes the button is therefore hidden, Tag becomes 0 and Image keeps
    ''' whatever it had.
    ''' </summary>
    Public Sub SetAlertButtonIcon(ByRef alertButton As NORRARA.Visual.ButtonAlerta, ByVal recordCode As Integer)
        Dim infoText As String = String.Empty
        Dim alertText As String = String.Empty
        If recordCode > 0 Then
            ' CheckDebtStatus receives alertText and infoText along with the code. Its returned
            ' state alone picks one of four 32-pixel icons, and Case Else covers every state other
            ' than the three named ones.
            Select Case BillingCalculator.CheckDebtStatus(recordCode, alertText, infoText)
                Case DebtState.Atrasado
                    alertButton.Image = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276645085), 32).ToBitmap
                Case DebtState.Anormal
                    alertButton.Image = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276644913), 32).ToBitmap
                Case DebtState.Normal
                    alertButton.Image = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276644872), 32).ToBitmap
                Case Else
                    alertButton.Image = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276644960), 32).ToBitmap
            End Select
        End If
        Dim hasAlert As Boolean = Not String.IsNullOrWhiteSpace(alertText)
        ' hasInfo includes hasAlert, so an alert text on its own is enough to show the button.
        Dim hasInfo As Boolean = hasAlert OrElse Not String.IsNullOrWhiteSpace(infoText)
        alertButton.SetTitle(StringResources.GetCachedString(1276644975))
        ' The tip is infoText, then resource 1276644990, then alertText. The middle string is
        ' added only when both texts are non-blank after Trim, so with only one text present there
        ' is no joining string.
        alertButton.SetTipText(infoText & If(Trim(infoText) <> String.Empty And Trim(alertText) <> String.Empty, StringResources.GetCachedString(1276644990), String.Empty) & alertText)
        ' Tag carries 1 when an alert text exists and 0 otherwise, for any code that reads the
        ' button's Tag.
        alertButton.Tag = If(hasAlert, 1, 0)
        alertButton.Visible = hasInfo
    End Sub
    ''' <summary>
    ''' Fills an operator combo from an SQL query built from resource strings. Users at the Mestre,
    ''' Dba, Coordenador, Revenda or Suporte level get the unfiltered query; everyone else gets a
    ''' fragment containing their own user name. The combo is only changed further when TBExecutaSql
    ''' reports a positive count.
    ''' </summary>
    Public Sub LoadOperatorComboItems(ByRef combo As ComboBox, ByVal ownLoginOnly As Boolean, ByVal addAnyItem As Boolean)
        Dim rs As NORRARA.Dados.Recordset = Nothing
        combo.Items.Clear()
        ' The optional any-item is added first, so it sits at index 0. GetComboSelectedKey returns
        ' an empty key when this text is selected.
        If addAnyItem Then combo.Items.Add(StringResources.GetCachedString(1276644933))
        With AppSession.GetDatabase()
            Dim sql As String = StringResources.GetCachedString(1276644951) & If(AppSession.Session.Logger.GetAccessLevel() = UserRole.Mestre OrElse AppSession.Session.Logger.GetAccessLevel() = UserRole.Dba OrElse AppSession.Session.Logger.GetAccessLevel() = UserRole.Coordenador OrElse AppSession.Session.Logger.GetAccessLevel() = UserRole.Revenda OrElse AppSession.Session.Logger.GetAccessLevel() = UserRole.Suporte, String.Empty, StringResources.GetCachedString(1276645363) & AppSession.Session.Logger.GetUserName() & StringResources.GetCachedString(1276645316)) & StringResources.GetCachedString(1276645324)
            Dim errorText As String = String.Empty
            ' A zero or negative count leaves the combo holding only the optional any-item, with
            ' Enabled unchanged.
            If .TBExecutaSql(sql, rs, errorText, True, String.Empty, False) > 0 Then
                ' The combo stays disabled while items are added and a selection is set, and is
                ' enabled again at the end of this block.
                combo.Enabled = False
                ' roleSuffix starts as resource 1276645158 and is replaced according to the access
                ' level; a level outside the six listed keeps that default. It is used in the
                ' own-login item and in the text searched for at the end.
                Dim roleSuffix As String = StringResources.GetCachedString(1276645158)
                Select Case AppSession.Session.Logger.GetAccessLevel()
                    Case UserRole.Operador : roleSuffix = StringResources.GetCachedString(1276645170)
                    Case UserRole.Coordenador : roleSuffix = StringResources.GetCachedString(1276645181)
                    Case UserRole.Revenda : roleSuffix = StringResources.GetCachedString(1276645139)
                    Case UserRole.Suporte : roleSuffix = StringResources.GetCachedString(1276645149)
                    Case UserRole.Mestre : roleSuffix = StringResources.GetCachedString(1276645231)
                    Case UserRole.Dba : roleSuffix = StringResources.GetCachedString(1276645240)
                End Select
                ' When ownLoginOnly is set and the access level converts to 0, a single item is
                ' added for the logged-in user and the recordset rows are ignored. The item is
                ' built from the user name and a trimmed field read with TBLerCampoTabela.
                If ownLoginOnly AndAlso CInt(AppSession.Session.Logger.GetAccessLevel()) = 0 Then
                    combo.Items.Add(StringResources.GetCachedString(1276645193) & AppSession.Session.Logger.GetUserName() & StringResources.GetCachedString(1276645201) & Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276644517), StringResources.GetCachedString(1276644532) & AppSession.Session.Logger.GetUserName() & StringResources.GetCachedString(1276645316), False)) & StringResources.GetCachedString(1276644486) & roleSuffix)
                Else
                    Do Until rs.EOF
                        ' Each row yields the prefix, the login column, a joining string, the
                        ' trimmed name column, resource 1276644486, and the third column with its
                        ' first four characters removed. A value of "ABCDxyz" (length 7) becomes
                        ' Right(value, 3) = "xyz". That column needs at least four characters, or
                        ' the length argument goes negative.
                        combo.Items.Add(StringResources.GetCachedString(1276645193) & rs.Value(StringResources.GetCachedString(1276644496)) & StringResources.GetCachedString(1276645201) & Trim(rs.Value(StringResources.GetCachedString(1276645214))) & StringResources.GetCachedString(1276644486) & Trim(Right(rs.Value(StringResources.GetCachedString(1276644508)), Len(rs.Value(StringResources.GetCachedString(1276644508))) - 4)))
                        rs.MoveNext()
                    Loop
                End If
                ' Index 0 is selected first, so the combo has a selection before the search for
                ' the current user's own item replaces it.
                If combo.Items.Count > 0 Then combo.SelectedIndex = 0
                ' The searched text is built in the same shape as the items, with ReadValue
                ' supplying the name part and roleSuffix the tail. The final selection is whatever
                ' index LocalizaItemCombo returns for that text.
                combo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(combo, StringResources.GetCachedString(1276645193) & AppSession.Session.Logger.GetUserName() & StringResources.GetCachedString(1276645201) & Trim(AppSession.Session.Logger.ReadValue(StringResources.GetCachedString(1276645214))) & StringResources.GetCachedString(1276644486) & roleSuffix, False, False, -1)
                rs = Nothing
                combo.Enabled = True
            End If
        End With
    End Sub
    ''' <summary>
    ''' Extracts the lowercased login from the selected operator item. It takes the text before the
    ''' first occurrence of resource 1276644587, removes the item prefix resource 1276645193 and
    ''' trims spaces. An empty list, no selection or the any-item text all give an empty string.
    ''' </summary>
    Public Function GetComboSelectedKey(ByRef combo As ComboBox) As String
        If combo.Items.Count > 0 And combo.SelectedIndex <> -1 Then
            If combo.Text = StringResources.GetCachedString(1276644933) Then
                Return String.Empty
            Else
                ' For an item made of the prefix, "USER1", and then the rest starting with that
                ' delimiter, the result is "user1". Split always returns at least one element, so
                ' index 0 exists even without the delimiter.
                Return LCase(Trim(Replace(Split(combo.Text, StringResources.GetCachedString(1276644587))(0), StringResources.GetCachedString(1276645193), String.Empty)))
            End If
        Else
            Return String.Empty
        End If
    End Function
    ''' <summary>
    ''' Returns the part of text before the first occurrence of resource 1276644595, trimmed and
    ''' optionally upper-cased; without that character the whole text is trimmed. The scan compares
    ''' one character at a time, so only a single-character value of the resource can ever match.
    ''' </summary>
    Public Function TrimAtDelimiter(ByVal text As String, ByVal toUpper As Boolean) As String
        Dim result As String = String.Empty
        Dim pos As Integer
        For pos = 1 To Len(text)
            If Mid(text, pos, 1) = StringResources.GetCachedString(1276644595) Then
                If toUpper Then
                    result = UCase(Trim(result))
                Else
                    result = Trim(result)
                End If
                ' Returns at the first match, so everything after it is dropped: "ab", the
                ' delimiter, "cd" gives "ab".
                Return result
            Else
                result &= Mid(text, pos, 1)
            End If
        Next
        If toUpper Then
            result = UCase(Trim(result))
        Else
            result = Trim(result)
        End If
        ' An empty text skips the loop and comes back as an empty string.
        Return result
    End Function
    ''' <summary>
    ''' Fills a combo with one item per row of an SQL query built from resource strings, with
    ''' resource 1276644380 inserted in the middle when includeExtra is set. The any-item is added
    ''' only when addAnyItem is set and the user's level is Mestre, Dba, Coordenador, Revenda or
    ''' Suporte.
    ''' </summary>
    Public Sub LoadQueryComboItems(ByRef combo As ComboBox, ByVal includeExtra As Boolean, ByVal addAnyItem As Boolean)
        Dim rs As NORRARA.Dados.Recordset = Nothing
        combo.Items.Clear()
        If AppSession.Session.Logger.GetAccessLevel() = UserRole.Mestre OrElse AppSession.Session.Logger.GetAccessLevel() = UserRole.Dba OrElse AppSession.Session.Logger.GetAccessLevel() = UserRole.Coordenador OrElse AppSession.Session.Logger.GetAccessLevel() = UserRole.Revenda OrElse AppSession.Session.Logger.GetAccessLevel() = UserRole.Suporte Then
            If addAnyItem Then combo.Items.Add(StringResources.GetCachedString(1276644933))
        End If
        With AppSession.GetDatabase()
            Dim sql As String = StringResources.GetCachedString(1276644603) & If(includeExtra, StringResources.GetCachedString(1276644380), String.Empty) & StringResources.GetCachedString(1276644745)
            Dim errorText As String = String.Empty
            If .TBExecutaSql(sql, rs, errorText, True, String.Empty, False) > 0 Then
                Do Until rs.EOF
                    ' Each item is the numeric value of the code column, resource 1276641789 and
                    ' the name column; Val yields 0 for a code that does not start with a number.
                    ' Unlike LoadOperatorComboItems, this method selects nothing.
                    combo.Items.Add(Val(rs.Value(StringResources.GetCachedString(1276644844))) & StringResources.GetCachedString(1276641789) & rs.Value(StringResources.GetCachedString(1276645214)))
                    rs.MoveNext()
                Loop
            End If
        End With
    End Sub
    ''' <summary>
    ''' Joins the Name of each checked list item into one string, with resource 1276644857 between
    ''' names. Items with an empty Name are skipped, and so is any item whose Name equals
    ''' excludeName after both are trimmed and lowercased.
    ''' </summary>
    Public Function JoinCheckedItemNames(ByRef list As NORRARA.Visual.ListView, ByVal addPrefix As Boolean, ByVal excludeName As String) As String
        Dim joined As String = String.Empty
        For i As Integer = 0 To list.Items.Count - 1
            If list.Items.Item(i).Checked Then
                If list.Items.Item(i).Name <> String.Empty Then
                    If Trim(excludeName).ToLower <> Trim(list.Items.Item(i).Name).ToLower Then joined = joined & list.Items.Item(i).Name & StringResources.GetCachedString(1276644857) 'separador
                End If
            End If
        Next
        ' Left drops only one character, so this removes the trailing delimiter only when that
        ' resource is a single character. With checked names "a" and "b" the result is "a", the
        ' delimiter, "b".
        If Right(joined, 1) = StringResources.GetCachedString(1276644857) Then joined = Left(joined, Len(joined) - 1) 'separador
        ' The prefix from resource 1276644801 is added only when something was joined. No checked
        ' items therefore gives an empty string, even with addPrefix set.
        If Trim(joined) <> String.Empty And addPrefix Then joined = StringResources.GetCachedString(1276644801) & joined
        Return joined
    End Function
    ''' <summary>
    ''' Styles late-bound controls of owner for a query status, then stores the status on owner.
    ''' Each control is reached by reading a property of owner, calling member 1276644828 on it with
    ''' a name and True, and taking element 0 of the result. Every lookup must return at least one
    ''' element, or the call throws out of this method.
    ''' </summary>
    Public Sub ApplyQueryStatusStyle(ByRef owner As Object, ByVal status As NORRARA.Visual.SituacaoConsultas)
        Select Case status
            Case NORRARA.Visual.SituacaoConsultas.Desativada
                ' Desativada gives the first control property 1276644609 = True, property
                ' 1276641543 = a fixed text and property 1276644717 = gray. A second control has
                ' 1276644609 set to False.
                Dim disabledControl As Object = CallByName(CallByName(owner, StringResources.GetCachedString(1276644817), CallType.Get), StringResources.GetCachedString(1276644828), CallType.Get, StringResources.GetCachedString(1276644651), True)(0)
                CallByName(disabledControl, StringResources.GetCachedString(1276644609), CallType.Let, True)
                CallByName(disabledControl, StringResources.GetCachedString(1276641543), CallType.Let, StringResources.GetCachedString(1276644627))
                CallByName(disabledControl, StringResources.GetCachedString(1276644717), CallType.Let, Color.Gray)
                disabledControl = Nothing
                CallByName(CallByName(CallByName(owner, StringResources.GetCachedString(1276644733), CallType.Get), StringResources.GetCachedString(1276644828), CallType.Get, StringResources.GetCachedString(1276644680), True)(0), StringResources.GetCachedString(1276644609), CallType.Let, False)
            Case NORRARA.Visual.SituacaoConsultas.Suspensa
                ' Suspensa changes only property 1276644609 on three controls: False on the first,
                ' True on the other two. It sets no text or color.
                CallByName(CallByName(CallByName(owner, StringResources.GetCachedString(1276644703), CallType.Get), StringResources.GetCachedString(1276644828), CallType.Get, StringResources.GetCachedString(1276644651), True)(0), StringResources.GetCachedString(1276644609), CallType.Let, False)
                CallByName(CallByName(CallByName(owner, StringResources.GetCachedString(1276644010), CallType.Get), StringResources.GetCachedString(1276644828), CallType.Get, StringResources.GetCachedString(1276644680), True)(0), StringResources.GetCachedString(1276644609), CallType.Let, True)
                CallByName(CallByName(CallByName(owner, StringResources.GetCachedString(1276644017), CallType.Get), StringResources.GetCachedString(1276644828), CallType.Get, StringResources.GetCachedString(1276644028), True)(0), StringResources.GetCachedString(1276644609), CallType.Let, True)
            Case NORRARA.Visual.SituacaoConsultas.Ativa
                ' Ativa uses the same three property names as Desativada, but with red and its own
                ' text. It then sets 1276644609 to False on one further control and True on
                ' another.
                Dim activeControl As Object = CallByName(CallByName(owner, StringResources.GetCachedString(1276643985), CallType.Get), StringResources.GetCachedString(1276644828), CallType.Get, StringResources.GetCachedString(1276644651), True)(0)
                CallByName(activeControl, StringResources.GetCachedString(1276644609), CallType.Let, True)
                CallByName(activeControl, StringResources.GetCachedString(1276641543), CallType.Let, StringResources.GetCachedString(1276643996))
                CallByName(activeControl, StringResources.GetCachedString(1276644717), CallType.Let, Color.Red)
                activeControl = Nothing
                CallByName(CallByName(CallByName(owner, StringResources.GetCachedString(1276644049), CallType.Get), StringResources.GetCachedString(1276644828), CallType.Get, StringResources.GetCachedString(1276644680), True)(0), StringResources.GetCachedString(1276644609), CallType.Let, False)
                CallByName(CallByName(CallByName(owner, StringResources.GetCachedString(1276644060), CallType.Get), StringResources.GetCachedString(1276644828), CallType.Get, StringResources.GetCachedString(1276644028), True)(0), StringResources.GetCachedString(1276644609), CallType.Let, True)
            Case Else
                ' Any other status gets gray and a third text, and sets 1276644609 to False on the
                ' two remaining controls.
                Dim defaultControl As Object = CallByName(CallByName(owner, StringResources.GetCachedString(1276643883), CallType.Get), StringResources.GetCachedString(1276644828), CallType.Get, StringResources.GetCachedString(1276644651), True)(0)
                CallByName(defaultControl, StringResources.GetCachedString(1276644609), CallType.Let, True)
                CallByName(defaultControl, StringResources.GetCachedString(1276641543), CallType.Let, StringResources.GetCachedString(1276643894))
                CallByName(defaultControl, StringResources.GetCachedString(1276644717), CallType.Let, Color.Gray)
                defaultControl = Nothing
                CallByName(CallByName(CallByName(owner, StringResources.GetCachedString(1276643946), CallType.Get), StringResources.GetCachedString(1276644828), CallType.Get, StringResources.GetCachedString(1276644680), True)(0), StringResources.GetCachedString(1276644609), CallType.Let, False)
                CallByName(CallByName(CallByName(owner, StringResources.GetCachedString(1276643953), CallType.Get), StringResources.GetCachedString(1276644828), CallType.Get, StringResources.GetCachedString(1276644028), True)(0), StringResources.GetCachedString(1276644609), CallType.Let, False)
        End Select
        ' The status goes to the property named by resource 1276643964 after the styling in every
        ' branch, Case Else included.
        CallByName(owner, StringResources.GetCachedString(1276643964), CallType.Let, status)
    End Sub
    ''' <summary>
    ''' Prepares a form for automatic field persistence. It runs only when the form's lowercased
    ''' Name contains resource 1276643915 and the setting under resources 1276643931/1276644266 has
    ''' the numeric value 1. Fields are restored first and OnFormClosingSave is attached afterwards,
    ''' so values saved when one instance closes are loaded into the next.
    ''' </summary>
    Public Sub HookFormClosingSave(ByRef targetForm As Form)
        Try
            ' The resource string is compared as it is against the lowercased name, so only a
            ' lowercase value can match.
            If Not targetForm.Name.ToLower.Contains(StringResources.GetCachedString(1276643915)) Then Exit Sub
            If Val(AppSession.Session.Logger.GetSetting(StringResources.GetCachedString(1276643931), StringResources.GetCachedString(1276644266), False)) <> 1 Then Exit Sub
            ' An empty suffix makes the section the bare form name, the same section
            ' OnFormClosingSave writes to.
            LoadFormFields(targetForm, String.Empty)
            ' AddHandler adds a new handler on every successful call, so calling this twice on one
            ' form saves its fields twice on closing.
            AddHandler targetForm.FormClosing, AddressOf OnFormClosingSave
        Catch e As Exception
            NORRARA.Geral.ExibeErros(e, String.Empty)
        End Try
    End Sub
    ''' <summary>
    ''' FormClosing handler attached by HookFormClosingSave. It never sets e.Cancel, so saving
    ''' cannot stop the form from closing, and any exception is only displayed.
    ''' </summary>
    Public Sub OnFormClosingSave(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        Try
            If sender Is Nothing Then 'form já destruído
            ElseIf TypeOf sender Is Form Then
                Dim closingForm As Form = sender
                ' Saves under the bare form-name section, matching the LoadFormFields call in
                ' HookFormClosingSave.
                SaveFormFields(closingForm, String.Empty) 'string vazio pq não acredito q fazia sentido manter secao
                sender = closingForm
            End If
        Catch ex As Exception
            NORRARA.Geral.ExibeErros(ex, String.Empty)
        End Try
    End Sub
    ''' <summary>
    ''' Shows an AddressSearchForm over MainForm to pick from targets and returns whether the user
    ''' confirmed. A single non-array target is wrapped in a one-element array. An array is handed
    ''' over as the same array object, so the dialog works on the caller's elements. If SearchByCode
    ''' fails, a message is shown, the form is disposed and False is returned without showing it.
    ''' </summary>
    Public Function ShowLookupDialog(ByVal searchCode As String, ByRef targets As Object, ByVal extraCriteria As String, ByVal fieldText As String, ByVal slot As AddressSearchForm.FieldSlot, ByVal separator As String) As Boolean
        Dim choices As Array = Nothing
        If IsArray(targets) Then
            choices = targets
        Else
            choices = {targets}
        End If
        Dim frm As New AddressSearchForm
        frm.Choices = choices
        frm.ExtraCriteria = extraCriteria
        If Not frm.SearchByCode(searchCode, False) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276644229), MsgBoxStyle.Information, String.Empty)
            frm.Dispose()
            frm = Nothing
            Return False
        End If
        ' Field text, slot and separator are set and the fields reset before ShowDialog, so that
        ' they are in place while the dialog is open.
        frm.SetFieldText(fieldText, slot, separator)
        frm.ResetFields(Nothing, Nothing)
        frm.ShowDialog(My.Forms.MainForm)
        ' WasConfirmed is read before Dispose, while the form still holds its state.
        ShowLookupDialog = frm.WasConfirmed()
        frm.Dispose()
        frm = Nothing
    End Function
    ''' <summary>
    ''' Lets the user pick an entry through ShowLookupDialog with search code 1276644289 and appends
    ''' the matching database value to target. The ItemText handed in is the same object read
    ''' afterwards, so its Text carries the choice back. Val turns that text into the numeric code
    ''' used in the criteria, giving 0 for non-numeric text.
    ''' </summary>
    Public Sub AppendLookupValue(ByRef target As TextBox, ByVal toUpper As Boolean, ByVal addSeparator As Boolean)
        If Not target Is Nothing Then
            'Seleção (click duplo)
            Dim item As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
            Dim items As Object = New NORRARA.Visual.ItemText() {item}
            If ShowLookupDialog(StringResources.GetCachedString(1276644289), items, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                Dim sVal As String = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276644309) & Val(item.Text), False))
                If sVal <> String.Empty Then
                    ' Skips a value the text already contains. CompareMethod.Text makes this check
                    ' case-insensitive, so the upper-casing below cannot create a duplicate that
                    ' differs only by case.
                    If InStr(1, target.Text, sVal, CompareMethod.Text) = 0 Then
                        If toUpper Then sVal = UCase(sVal)
                        ' A blank target never gets a leading separator, whatever addSeparator
                        ' says.
                        If Trim(target.Text) = String.Empty Then addSeparator = False
                        ' Multiline boxes are joined with resource 1276644135 and single-line
                        ' boxes with resource 1276644595, the same character TrimAtDelimiter cuts
                        ' at. With target "A", value "B" and addSeparator set, the single-line
                        ' result is "A", that character, then "B".
                        If target.Multiline Then
                            target.Text &= If(addSeparator, StringResources.GetCachedString(1276644135), String.Empty) & sVal
                        Else
                            target.Text &= If(addSeparator, StringResources.GetCachedString(1276644595), String.Empty) & sVal
                        End If
                    End If
                End If
            End If
            item = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Edits text in the shared OutputTarget default form. The form is initialized, given options,
    ''' title and text, and shown modally with Ctrl+Enter enabled on its confirm button. text is
    ''' replaced only when IsConfirmed is True, which is also the return value.
    ''' </summary>
    Public Function ShowTextEditorDialog(ByVal title As String, ByRef text As String, ByVal options As OutputTarget.InputOptions) As Boolean
        Dim confirmed As Boolean = False
        My.Forms.OutputTarget.Initialize(False)
        My.Forms.OutputTarget.SetInputOptions(options)
        My.Forms.OutputTarget.Text = title
        My.Forms.OutputTarget.SetText(text)
        My.Forms.OutputTarget.ConfirmButton.UsarCtrlEnter = True
        My.Forms.OutputTarget.ShowDialog()
        If My.Forms.OutputTarget.IsConfirmed() Then
            text = My.Forms.OutputTarget.GetText()
            confirmed = True
        End If
        ' Assigning Nothing to a My.Forms default instance disposes it, so the next call starts
        ' with a fresh OutputTarget. GetText must therefore be read before this line.
        My.Forms.OutputTarget = Nothing
        Return confirmed
    End Function
    ''' <summary>
    ''' show ou showdialog, com alguns tratamentos. Deve vir depois do Initcom.
    ''' </summary>
    Public Function ShowOrActivateForm(ByRef targetForm As Form, ByVal modal As Boolean, ByVal refreshMain As Boolean, ByVal requireAccess As Boolean, ByVal showAccessMessage As Boolean, ByVal accessCode As String, ByVal mode As DialogMode, ByRef result As DialogResult) As Boolean
        ' A modal form never triggers the main-window refresh.
        If modal Then If refreshMain Then refreshMain = False
        Err.Clear()
        ' The access check runs only when requireAccess is set and accessCode is non-empty; a
        ' refused check returns False before the form is touched. OpenScreenByCode passes an empty
        ' accessCode and relies on its own check instead.
        If requireAccess AndAlso accessCode <> String.Empty AndAlso Not AccessControl.CheckAccess(accessCode, StringResources.GetCachedString(1276644140), mode, showAccessMessage, String.Empty, False) Then 'Sem autorização
            Return False
        Else
            targetForm.Hide() 'senão o grid fica fazendo varredura no form, deixando bastante lento o show
            Try
                ' Calls the parameterless method named by resource 1276644149 through late
                ' binding. On a form without that method the call throws, and the empty Catch lets
                ' showing continue.
                CallByName(targetForm, StringResources.GetCachedString(1276644149), CallType.Method)
                If AccessControl.CanUseDesktopMode() Then
                    Dim found As Control()
                    found = targetForm.Controls.Find(StringResources.GetCachedString(1276644096), True)
                    ' In desktop mode, the control named by resource 1276644096 is searched for
                    ' recursively and hidden only if it is a ButtonBloquear. An empty result or
                    ' another type leaves everything as it is.
                    If found IsNot Nothing AndAlso found.Length > 0 AndAlso TypeOf found(0) Is NORRARA.Visual.ButtonBloquear Then CType(found(0), NORRARA.Visual.ButtonBloquear).Visible = False
                End If
            Catch
            End Try

            If modal Then
                result = targetForm.ShowDialog()
                ' targetForm is ByRef. When the caller passed a My.Forms property, VB writes
                ' Nothing back to it, which disposes that default instance after the dialog
                ' closes, so the next open gets a new form.
                targetForm = Nothing
            Else
                targetForm.Show()
            End If
            If refreshMain Then My.Forms.MainForm.RefreshAndSelectWindow(String.Empty, String.Empty, False)
            If Not modal Then targetForm.BringToFront()
            ' Returns True only for a non-modal form that was shown. A modal form and a refused
            ' access both return False, so modal callers read the outcome from result.
            Return Not modal
        End If
    End Function
    Public Function GetOpenForms() As FormCollection
        Return Application.OpenForms
    End Function
    ''' <summary>
    ''' Opens a form by type name through reflection, or reuses one that is already open. A new
    ''' instance is created when none is open, or when allowNewInstance is set and the lowercased
    ''' name contains resource 1276644118 or 1276643915. Otherwise the open form of that type is
    ''' found and returned in openedForm. The result is Not modal, or False after any exception.
    ''' </summary>
    Public Function OpenFormByName(ByRef formTypeName As String, ByVal modal As Boolean, ByVal allowNewInstance As Boolean, ByVal refreshMain As Boolean, ByRef openedForm As Form, ByVal showErrors As Boolean, ByVal showForm As Boolean) As Boolean
        Dim sf As Form
        Try
            Dim b_existe As Boolean = IsFormOpen(formTypeName)
            If allowNewInstance Then
                Dim sC As String = formTypeName.ToLower
                ' allowNewInstance is cleared for names containing neither resource, so such forms
                ' are always reused when already open.
                If Not sC.Contains(StringResources.GetCachedString(1276644118)) AndAlso Not sC.Contains(StringResources.GetCachedString(1276643915)) Then allowNewInstance = False
                sC = Nothing
            End If
            If Not b_existe Or allowNewInstance Then
                ' Only an extra instance gets a title suffix. It is built from resources
                ' 1276644198 and 1276644207 around the count of all open forms, not just forms of
                ' this type.
                Dim sQtdTela As String = If(IsFormOpen(formTypeName), StringResources.GetCachedString(1276644198) & GetOpenForms().Count & StringResources.GetCachedString(1276644207), String.Empty)
                ' Type.GetType with throwOnError and ignoreCase both True throws for an unknown
                ' name, and the outer Catch turns that into a False return.
                openedForm = Activator.CreateInstance(Type.GetType(formTypeName, True, True)) 'Cria instância do formulário pois ele não está aberto
                openedForm.Hide()
                ' The late-bound method named by resource 1276644215 runs while the form is
                ' hidden; any failure, including a missing method, is ignored.
                Try : CallByName(openedForm, StringResources.GetCachedString(1276644215), CallType.Method) : Catch : End Try
                openedForm.Text &= sQtdTela
                If refreshMain Then
                    My.Forms.MainForm.RefreshAndSelectWindow(String.Empty, String.Empty, False)
                End If
                If showForm Then
                    If modal Then
                        openedForm.ShowDialog()
                    Else
                        openedForm.Show()
                        openedForm.BringToFront()
                    End If
                End If
            Else
                ' formTypeName is ByRef, so on this path the caller's variable comes back trimmed
                ' and lowercased.
                formTypeName = Trim(formTypeName).ToLower
                For Each sf In GetOpenForms()
                    ' The comparison uses the full type name. If IsFormOpen matched the form by
                    ' its Name instead, nothing may match here, and openedForm then keeps its
                    ' incoming value.
                    If Trim(sf.GetType.ToString).ToLower = formTypeName Then
                        openedForm = sf
                        If Not showForm Then
                            Try
                                ' With showForm False an existing form is hidden rather than
                                ' shown. Any failure while setting Visible is ignored.
                                openedForm.Visible = False
                            Catch
                            End Try
                        End If
                        Exit For
                    End If
                Next sf
            End If
            Return Not modal
        Catch e As Exception
            If showErrors Then NORRARA.Geral.ExibeErros(e.Message)
            Return False
        End Try
    End Function
    ''' <summary>Verifica se a form está aberta, se sim retorna true</summary>
    Public Function IsFormOpen(ByVal formName As String) As Boolean
        ' A name containing resource 1276641373 is compared with each open form's full type name;
        ' any other name is compared with the form's Name. Both sides are lowercased, so the match
        ' ignores case. The resource check runs on the text as given, before lowercasing.
        Dim sf As Form
        Dim byType As Boolean = formName.Contains(StringResources.GetCachedString(1276641373))
        formName = LCase(formName)
        ' Returns at the first match; no open forms or no match gives False.
        For Each sf In GetOpenForms()
            If byType Then
                If formName = LCase(sf.GetType.ToString) Then
                    Return True
                End If
            ElseIf formName = LCase(sf.Name) Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Checks access for the screen code in query or edit mode, showing the refusal message, and
    ''' then opens the form mapped to the code. Codes are trimmed and lowercased first. A code
    ''' matching no Case does nothing after the access check.
    ''' </summary>
    Public Sub OpenScreenByCode(ByVal queryMode As Boolean, ByVal screenCode As String)
        screenCode = Trim(screenCode).ToLower
        If queryMode Then
            If Not AccessControl.CheckAccess(screenCode, StringResources.GetCachedString(1276644140), DialogMode.Query, True, String.Empty, False) Then Exit Sub 'Sem autorização
        ElseIf Not AccessControl.CheckAccess(screenCode, StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
            Exit Sub 'Sem autorização
        End If
        ' Case expressions are evaluated in order until one equals the code, so every
        ' GetCachedString call before the matching case runs on each dispatch.
        Select Case screenCode
            ' Most codes map to a query form when queryMode is True and to an edit form otherwise.
            ' Each opens non-modally with requireAccess True but an empty accessCode, which skips
            ' the second access check inside ShowOrActivateForm. The literal passed for result is
            ' discarded.
            Case StringResources.GetCachedString(1276644162) : If queryMode Then ShowOrActivateForm(My.Forms.QueryForm24, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.MovementForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276644173) : ShowOrActivateForm(My.Forms.CalendarReportForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276643488) : ShowOrActivateForm(My.Forms.SearchResultsForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            ' This screen bypasses ShowOrActivateForm. Its default form is initialized, hnw is
            ' called with False, and the form is shown modally directly.
            Case StringResources.GetCachedString(1276643515) : My.Forms.ListViewerForm.Initialize(True) : My.Forms.ListViewerForm.hnw(False) : My.Forms.ListViewerForm.ShowDialog()
            Case StringResources.GetCachedString(1276643470) : If queryMode Then ShowOrActivateForm(My.Forms.QueryForm11, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.TaskForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276643559) : If queryMode Then ShowOrActivateForm(My.Forms.ReportSearchForm6, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditForm14, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276643575) : My.Forms.RecordPickerForm.Initialize(False)
                ' When LoadItems reports no items, the default picker instance is disposed by
                ' assigning Nothing, a message is shown, and the method returns without opening
                ' the form.
                If My.Forms.RecordPickerForm.LoadItems(ReportEngine.ReportKind.Standard, String.Empty, 1) <= 0 Then My.Forms.RecordPickerForm = Nothing : NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276645785), MsgBoxStyle.Exclamation, String.Empty) : Exit Sub
                ' The picker opens modally, so ShowOrActivateForm's ByRef write-back disposes this
                ' default instance when the dialog closes.
                ShowOrActivateForm(My.Forms.RecordPickerForm, True, False, True, True, String.Empty, 0, DialogResult.None)
            ' Printer setup goes through ReportHelper instead of a form.
            Case StringResources.GetCachedString(1276643535) : ReportHelper.ShowPrinterSetup()
            Case StringResources.GetCachedString(1276643547) : ShowOrActivateForm(My.Forms.HoraDecimalConverterForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276643378) : ShowOrActivateForm(My.Forms.SqlScriptForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            ' This code and the next open only in edit mode. In query mode the method exits
            ' without showing anything, even though access was already granted.
            Case StringResources.GetCachedString(1276643335) : If queryMode Then Exit Sub Else ShowOrActivateForm(My.Forms.ReportSearchForm, True, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276643352) : If queryMode Then Exit Sub Else ShowOrActivateForm(My.Forms.RecordImportForm, True, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276643437)
                ' This screen also needs the FeatureFlags.myg check. When it is False, a critical
                ' message is shown instead, in either mode.
                If AppSession.Session.FeatureFlags.myg() Then
                    If queryMode Then Exit Sub Else ShowOrActivateForm(My.Forms.ReportFilterForm6, True, False, True, True, String.Empty, 0, DialogResult.None)
                Else
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276645854), MsgBoxStyle.Critical, String.Empty)
                End If
            ' Screens that pass True as the second argument open modally and get the ByRef
            ' disposal in ShowOrActivateForm. The rest are non-modal, and ShowOrActivateForm
            ' brings them to the front.
            Case StringResources.GetCachedString(1276643403) : ShowOrActivateForm(My.Forms.RecordEditForm20, True, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276643416) : ShowOrActivateForm(My.Forms.DataImportForm, True, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276643751) : ShowOrActivateForm(My.Forms.RecordEditorForm8, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276643712) : If queryMode Then ShowOrActivateForm(My.Forms.QueryForm10, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.ContractForm2, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276643738) : If queryMode Then ShowOrActivateForm(My.Forms.ConsultaForm5, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.ContractForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276643818) : If queryMode Then ShowOrActivateForm(My.Forms.ConsultaForm9, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditForm8, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276643831) : If queryMode Then ShowOrActivateForm(My.Forms.LookupForm5, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditForm15, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276643783) : If queryMode Then ShowOrActivateForm(My.Forms.ItemSearchForm, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.ControlHandle, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276643792) : If queryMode Then ShowOrActivateForm(My.Forms.ReportForm8, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditForm10, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276643617) : ShowOrActivateForm(My.Forms.SearchReportForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276643633) : If queryMode Then ShowOrActivateForm(My.Forms.LookupForm2, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordForm15, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276643595) : ShowOrActivateForm(My.Forms.RecordForm16, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276643613) : If queryMode Then ShowOrActivateForm(My.Forms.ReportForm3, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditForm3, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276643702) : If queryMode Then ShowOrActivateForm(My.Forms.QueryForm14, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordForm6, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276643653) : If queryMode Then ShowOrActivateForm(My.Forms.QueryListForm3, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordMaintenanceForm8, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276643678) : If queryMode Then ShowOrActivateForm(My.Forms.ConsultaColecaoForm, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.CategoryLookupForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276647086) : If queryMode Then ShowOrActivateForm(My.Forms.ConsultaForm4, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.EntryForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276647040) : If queryMode Then ShowOrActivateForm(My.Forms.RecordSearchForm, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.DocumentEntryForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276647070) : If queryMode Then ShowOrActivateForm(My.Forms.ReportQueryForm, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditForm13, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276647155) : ShowOrActivateForm(My.Forms.ReportFilterForm2, True, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276647108) : ShowOrActivateForm(My.Forms.BatchProcessForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646946) : ShowOrActivateForm(My.Forms.ExportReportForm, True, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646965) : ShowOrActivateForm(My.Forms.ExportForm, True, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646930) : ShowOrActivateForm(My.Forms.DocumentSearchForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276647012) : ShowOrActivateForm(My.Forms.ReportForm4, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646983) : ShowOrActivateForm(My.Forms.ReportForm9, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276647335) : ShowOrActivateForm(My.Forms.RateCalculatorForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276647358) : ShowOrActivateForm(My.Forms.QueryForm15, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276647314) : ShowOrActivateForm(My.Forms.BatchGenerationForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276647397) : If queryMode Then ShowOrActivateForm(My.Forms.PageQueryForm, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.EntryForm2, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276647418) : ShowOrActivateForm(My.Forms.ReportForm5, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276647365) : If queryMode Then ShowOrActivateForm(My.Forms.ReportSearchForm4, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEntryForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276647384) : If queryMode Then ShowOrActivateForm(My.Forms.InquiryForm, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditForm4, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276647209) : ShowOrActivateForm(My.Forms.ReportFilterForm3, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276647170) : ShowOrActivateForm(My.Forms.GridForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276647189) : If queryMode Then ShowOrActivateForm(My.Forms.QueryForm23, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.SelectionForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276647273) : If queryMode Then ShowOrActivateForm(My.Forms.SearchForm, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordForm8, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276647242) : If queryMode Then ShowOrActivateForm(My.Forms.ReportQueryForm2, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordForm2, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276647262) : If queryMode Then ShowOrActivateForm(My.Forms.ConsultaForm6, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordForm7, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646573) : ShowOrActivateForm(My.Forms.ReportGridForm2, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646528) : If queryMode Then ShowOrActivateForm(My.Forms.QueryForm9, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditorForm2, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646547) : If queryMode Then ShowOrActivateForm(My.Forms.ReportSearchForm2, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.ImportForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646625) : If queryMode Then ShowOrActivateForm(My.Forms.ReportFilterForm4, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordMaintenanceForm3, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646650) : If queryMode Then ShowOrActivateForm(My.Forms.QueryPreviewForm, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditForm17, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646599) : If queryMode Then ShowOrActivateForm(My.Forms.ConsultationForm, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordMaintenanceForm4, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646610) : If queryMode Then ShowOrActivateForm(My.Forms.ReportForm, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.SearchForm4, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646435) : If queryMode Then ShowOrActivateForm(My.Forms.QueryForm18, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646449) : If queryMode Then ShowOrActivateForm(My.Forms.CarReportForm, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.ItemSelectionForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646400) : If queryMode Then ShowOrActivateForm(My.Forms.ReportFilterForm5, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordForm10, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646420) : ShowOrActivateForm(My.Forms.RecordEditForm5, True, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646501) : ShowOrActivateForm(My.Forms.CodeRegistrationForm, True, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646527) : ShowOrActivateForm(My.Forms.ItemRegistrationForm3, True, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646485) : If queryMode Then ShowOrActivateForm(My.Forms.ReportForm7, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditForm9, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646824) : If queryMode Then ShowOrActivateForm(My.Forms.ReportQueryForm5, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordMaintenanceForm7, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646789) : If queryMode Then ShowOrActivateForm(My.Forms.QueryForm13, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordMaintenanceForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646811) : If queryMode Then ShowOrActivateForm(My.Forms.ReportSearchForm3, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.ItemRegistrationForm2, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646888) : If queryMode Then ShowOrActivateForm(My.Forms.QueryForm25, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.AccountForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646850) : If queryMode Then ShowOrActivateForm(My.Forms.PrintQueryForm2, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditorForm7, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646869) : If queryMode Then ShowOrActivateForm(My.Forms.QueryForm8, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditForm2, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646698) : If queryMode Then ShowOrActivateForm(My.Forms.LookupForm, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditForm18, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646656) : ShowOrActivateForm(My.Forms.RecordSearchForm2, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646681) : ShowOrActivateForm(My.Forms.ReportGridForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646775) : If queryMode Then ShowOrActivateForm(My.Forms.QueryForm6, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditorForm6, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646727) : If queryMode Then ShowOrActivateForm(My.Forms.LookupForm3, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RegistryForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646742) : If queryMode Then ShowOrActivateForm(My.Forms.ReportSelectionForm, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditorForm9, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646052) : If queryMode Then ShowOrActivateForm(My.Forms.QueryForm2, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditorForm3, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646071) : If queryMode Then ShowOrActivateForm(My.Forms.ReportQueryForm4, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditForm6, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646021) : If queryMode Then ShowOrActivateForm(My.Forms.SearchForm2, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.ConfigForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646043) : If queryMode Then ShowOrActivateForm(My.Forms.ConsultaForm7, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.EntryEditForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646129) : If queryMode Then ShowOrActivateForm(My.Forms.QueryForm26, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.ClientRecordForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646083) : If queryMode Then ShowOrActivateForm(My.Forms.SearchForm5, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditor, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646098) : If queryMode Then ShowOrActivateForm(My.Forms.SearchDialog, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditForm16, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276645926) : If queryMode Then ShowOrActivateForm(My.Forms.ReportFilterForm, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.TimeEntryForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276645940) : If queryMode Then ShowOrActivateForm(My.Forms.LookupForm4, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.MovimentoForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276645901) : If queryMode Then ShowOrActivateForm(My.Forms.PrintQueryForm, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.CustomerForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276645918) : If queryMode Then ShowOrActivateForm(My.Forms.PrintSelectionForm, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.AddressForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            ' This code, 1276644289, is also the search code AppendLookupValue passes to
            ' ShowLookupDialog.
            Case StringResources.GetCachedString(1276644289) : If queryMode Then ShowOrActivateForm(My.Forms.QueryForm4, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordForm5, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276645988) : If queryMode Then ShowOrActivateForm(My.Forms.ConsultaForm11, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditForm19, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646001) : If queryMode Then ShowOrActivateForm(My.Forms.ReportForm6, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordForm9, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646015) : If queryMode Then ShowOrActivateForm(My.Forms.QueryForm, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordForm3, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276645968) : If queryMode Then ShowOrActivateForm(My.Forms.QueryForm7, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.PageEntryForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276645981) : If queryMode Then ShowOrActivateForm(My.Forms.QueryForm19, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditorForm4, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646312) : If queryMode Then ShowOrActivateForm(My.Forms.QueryListForm2, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordForm12, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646325) : If queryMode Then ShowOrActivateForm(My.Forms.ReportForm2, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646276) : If queryMode Then ShowOrActivateForm(My.Forms.QueryPrintForm, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordForm13, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646294) : If queryMode Then ShowOrActivateForm(My.Forms.ConsultaForm10, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.ItemRegistrationForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646371) : If queryMode Then ShowOrActivateForm(My.Forms.QueryForm3, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordForm4, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646392) : If queryMode Then ShowOrActivateForm(My.Forms.ConsultaForm2, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.ItemEntryForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646352) : If queryMode Then ShowOrActivateForm(My.Forms.ConsultaForm8, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditorForm10, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646179) : ShowOrActivateForm(My.Forms.GridEditForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646202) : If queryMode Then ShowOrActivateForm(My.Forms.ReportFilterForm7, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditorForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646155) : If queryMode Then ShowOrActivateForm(My.Forms.QueryListForm, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditForm7, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646167) : ShowOrActivateForm(My.Forms.DocumentLinkForm, True, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646251) : If queryMode Then ShowOrActivateForm(My.Forms.SearchForm3, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditForm11, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646269) : If queryMode Then ShowOrActivateForm(My.Forms.QueryForm12, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordMaintenanceForm6, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276646232) : If queryMode Then ShowOrActivateForm(My.Forms.QueryForm20, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276645544) : If queryMode Then ShowOrActivateForm(My.Forms.QueryForm16, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordForm11, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276645505) : If queryMode Then ShowOrActivateForm(My.Forms.QueryForm21, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEditForm12, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276645522) : If queryMode Then ShowOrActivateForm(My.Forms.ReportSearchForm5, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.CustomerForm2, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276645601) : If queryMode Then ShowOrActivateForm(My.Forms.ReportQueryForm3, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordEntryForm2, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276645617) : If queryMode Then ShowOrActivateForm(My.Forms.QueryForm5, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordMaintenanceForm2, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276645571) : If queryMode Then ShowOrActivateForm(My.Forms.DataQueryForm, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.MovementEditForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276645593) : If queryMode Then ShowOrActivateForm(My.Forms.ConsultaForm, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordForm14, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276645416) : ShowOrActivateForm(My.Forms.MainForm2, True, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276645433) : ShowOrActivateForm(My.Forms.LogQueryForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276645390) : ShowOrActivateForm(My.Forms.CadastroForm, True, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276645400) : ShowOrActivateForm(My.Forms.SettingsForm, True, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276645491) : ShowOrActivateForm(My.Forms.EanLabelForm, True, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276645447) : ShowOrActivateForm(My.Forms.PrinterSettingsForm, True, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276645463) : If queryMode Then ShowOrActivateForm(My.Forms.ConsultaForm3, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordMaintenanceForm5, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276645798) : If queryMode Then ShowOrActivateForm(My.Forms.QueryForm22, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.RecordForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            Case StringResources.GetCachedString(1276645809) : If queryMode Then ShowOrActivateForm(My.Forms.QueryForm17, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.FichaEditForm, False, False, True, True, String.Empty, 0, DialogResult.None)
            ' This is the last mapping. A new screen needs its own Case with its resource code
            ' and, where it has two modes, both forms in the queryMode test.
            Case StringResources.GetCachedString(1276645762) : If queryMode Then ShowOrActivateForm(My.Forms.PesquisaForm, False, False, True, True, String.Empty, 0, DialogResult.None) Else ShowOrActivateForm(My.Forms.CertificadoFundoForm, False, False, True, True, String.Empty, 0, DialogResult.None)
        End Select
    End Sub
End Module
