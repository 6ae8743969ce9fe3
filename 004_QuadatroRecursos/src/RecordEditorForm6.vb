' Edits one master record keyed by the code in CodeBox, together with a grid of item rows whose
' source, headers and lookups depend on ModeCheckBox. Any change to CodeBox, whether typed,
' generated by NewButton_Click, picked in a lookup or set by navigation, runs CodeBox_TextChanged,
' which reads the record, fills the other fields, resets the grid and reloads its rows. Saving
' checks access, required fields, the related code and every grid row, then writes the master
' record and replaces its item rows. Deleting removes the master record and then the item rows in
' both item tables. LockButton is shared state: while it is checked, CodeBox_TextChanged does
' nothing, so the code can be replaced without reloading or clearing the entered fields.
Imports NORRARA.Dados
Imports NORRARA.Visual.Forms

Partial Public NotInheritable Class RecordEditorForm6

#Region "  "
    Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
#End Region
#Region "   "
    ''' <summary>Evento de carregamento do formulario</summary>
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
                                          Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)

        ' The window list entry is keyed by the form's Text and Name, and FormClosed repeats the
        ' same call with the same arguments.
        AppHost.AppSession.MainForm.UpdateWindowList(Me.Text, Me.Name, False)

        ' Passing False means the grid menus and columns are built only the first time the form
        ' loads; later loads of the same instance skip setup.
        Me.Initialize(False)
    End Sub

    ''' <summary>Evento de descarregamento do formulario</summary>
    Private Sub Me_FormClosed(ByVal sender As Object, _
                              ByVal e As System.Windows.Forms.FormClosedEventArgs) _
                                            Handles MyBase.FormClosed

        AppHost.AppSession.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        ' The form is disposed as soon as it closes, so a closed instance cannot be shown again.
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Set only at the end of Initialize, so AddMenu and SetCol run once per instance unless
    ''' Initialize is called with pForce True.
    ''' </summary>
    Private aStartOK As Boolean
    Public Sub Initialize(Optional ByVal pForce As Boolean = False)
        If pForce OrElse Not (aStartOK) Then
            Me.StatusFlag.Start(New System.Windows.Forms.Control() {Me.CodeBox})

            Me.ItemsGrid.AllowMenus = True
            ' The second argument of each menu is the same resource string that
            ' ItemsGrid_MenuClick compares with the trimmed, lowercased menu text, and also the
            ' lookup key used by ItemsGrid_ButtonClick for the matching mode.
            Me.ItemsGrid.AddMenu(StringResources.GetCachedString(1275737904), StringResources.GetCachedString(1276646052), String.Empty) : _
            Me.ItemsGrid.AddMenu(StringResources.GetCachedString(1275737882), StringResources.GetCachedString(1276645522), String.Empty)

            ' These headers are the ones ModeCheckBox_CheckedChanged restores when the box is
            ' cleared, where the rest of the form reads them as column 0 and column 2; column 1 is
            ' handled as the lookup button in ItemsGrid_ButtonClick.
            Me.ItemsGrid.SetCol(StringResources.GetCachedString(1276846250), String.Empty, NORRARA.Visual.TiposDados.tdInteiro, False, 0, True, Nothing, False) : _
            Me.ItemsGrid.SetCol(StringResources.GetCachedString(1276859145), String.Empty, NORRARA.Visual.TiposDados.tdTexto, True, 0, False, Nothing, False)

            Me.ItemsGrid.AllowInsertRemoveRows = True

            Me.CodeBox.Configura(NORRARA.Visual.TiposDados.tdOrdens, Me.NameSearchButton, Nothing, 0, False)
            Me.RelatedCodeBox.Configura(NORRARA.Visual.TiposDados.tdOrdens, Me.CodeSearchButton, Me.RelatedLink, 0, False)
            ' Proposes a fresh code; assigning it to CodeBox runs CodeBox_TextChanged, so the form
            ' opens with the fields loaded or cleared for that code.
            Me.NewButton_Click(Nothing, Nothing)
            aStartOK = True
        End If
    End Sub
#End Region
#Region "   "

    ''' <summary>
    ''' Doubles every apostrophe so a value can sit inside a single-quoted SQL literal built by
    ''' concatenation, e.g. O'Neil becomes O''Neil; numeric grid values are passed through Val
    ''' instead.
    ''' </summary>
    Private Function QuoteSql(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Rows are cleared first because grid rows belong to one mode only; CodeBox_TextChanged also
    ''' calls this directly so the reset happens even when Checked did not change.
    ''' </summary>
    Private Sub ModeCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModeCheckBox.CheckedChanged
        Me.ItemsGrid.ClearRows()
        If Me.ModeCheckBox.Checked Then
            Me.GridHintLabel.Text = StringResources.GetCachedString(1275734457)
            Me.ItemsGrid.ColHeader(0) = StringResources.GetCachedString(1276825204)
            Me.ItemsGrid.ColHeader(2) = StringResources.GetCachedString(1275734509)
        Else
            Me.GridHintLabel.Text = StringResources.GetCachedString(1275734024)
            Me.ItemsGrid.ColHeader(0) = StringResources.GetCachedString(1276846250)
            Me.ItemsGrid.ColHeader(2) = StringResources.GetCachedString(1276859145)
        End If
        ' Redraws the grid so the swapped headers show at once.
        Me.ItemsGrid.Refresh()
    End Sub
    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click

        ' If any row of the table checked here still matches this code, a warning is shown and
        ' nothing is deleted, before the access check runs.
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276758369),
                                 StringResources.GetCachedString(1275605983) & QuoteSql(Me.CodeBox.Text) & StringResources.GetCachedString(1275734475),
                                 True, StringResources.GetCachedString(1276682617)) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275734305), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646775), StringResources.GetCachedString(1276644140),
                                     DialogMode.Delete, True, String.Empty, False) Then

            '
            ' * Para apagar as ligacoes com suas cadeias
            '
            Me.Enabled = False
            ' The master record is deleted first; the item rows are removed only when that delete
            ' reports success, so a failed or refused delete leaves them untouched.
            Dim deleted As Boolean = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276758107),
                                     StringResources.GetCachedString(1276648071) & QuoteSql(Me.CodeBox.Text) & StringResources.GetCachedString(1276645316),
                                     True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            If deleted Then
                ' Both item tables are cleared whatever the mode, since the code's rows may have
                ' been saved under either mode.
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276759378),
                                      StringResources.GetCachedString(1275605983) & QuoteSql(Me.CodeBox.Text) & StringResources.GetCachedString(1276645316),
                                      False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276759426),
                                      StringResources.GetCachedString(1275605983) & QuoteSql(Me.CodeBox.Text) & StringResources.GetCachedString(1276645316),
                                      False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            End If
            Me.Enabled = True
            Me.StatusFlag.Signal(If(deleted,
                                   NORRARA.Visual.InfoFlag.Flags.flError, If(Me.StatusFlag.IsGray,
                                   NORRARA.Visual.InfoFlag.Flags.flBlock, NORRARA.Visual.InfoFlag.Flags.flOK)))
        End If
    End Sub
    ''' <summary>
    ''' Every failed check below exits before Me.Enabled is set to False, so the form is never left
    ''' disabled by a validation error.
    ''' </summary>
    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646775), StringResources.GetCachedString(1276644140),
                                     DialogMode.Edit, True, String.Empty, False) Then

            '
            ' * Valida se o registro e Ok
            ' -------------------------------:
            Dim aCpos As String() = {StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276819918)}

            If FormStateHelpers.ValidateRequiredFields(aCpos,
                    New TextBox() {Me.CodeBox, Me.NameBox}, True) = False Then Exit Sub

            ' The related code is optional; when it is blank, both checks on it are skipped.
            If Trim(Me.RelatedCodeBox.Text) <> String.Empty Then

                ' The related code must exist and its read field must equal 2; Val turns the text
                ' into a number, so "2" passes while a blank or missing value becomes 0 and is
                ' refused.
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106),
                                              StringResources.GetCachedString(1276648071) & QuoteSql(Me.RelatedCodeBox.Text) & StringResources.GetCachedString(1276645316),
                                              True, StringResources.GetCachedString(1276682617)) Then

                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275734345), MsgBoxStyle.Exclamation, String.Empty)

                    Foco(Me.RelatedCodeBox, True, True)
                    Exit Sub

                ElseIf Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106),
                                       StringResources.GetCachedString(1276648071) & QuoteSql(Me.RelatedCodeBox.Text) & StringResources.GetCachedString(1276645316),
                                       False)) <> 2 Then

                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275737785), MsgBoxStyle.Exclamation, String.Empty)
                    Foco(Me.RelatedCodeBox, True, True)
                    Exit Sub
                End If
            End If

            '
            ' * Ao gravar, validar sub-registros:
            '
            Dim percorrerErr As String = String.Empty
            ' An empty grid only produces an informational message; the save still goes on and
            ' ends with no item rows for this code.
            If Me.ItemsGrid.Rows <= 0 Then
                If Me.ModeCheckBox.Checked Then

                    percorrerErr += StringResources.GetCachedString(1275737796)

                Else
                    percorrerErr += StringResources.GetCachedString(1275737609)

                End If
            End If
            If percorrerErr <> String.Empty Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277116286) & percorrerErr, MsgBoxStyle.Information, String.Empty)
            End If
            ' Each row's column 0 goes through Val, so "12abc" becomes 12 and a blank cell becomes
            ' 0; the first row that does not exist stops the save.
            For ri As Integer = 0 To (Me.ItemsGrid.Rows - 1)
                If Me.ModeCheckBox.Checked Then
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276790512),
                            StringResources.GetCachedString(1276644309) & Val(Me.ItemsGrid.TextMatrix(ri, 0)),
                                                  True, StringResources.GetCachedString(1276682617)) Then

                        ' ri is zero-based, so the first grid row is reported as 0.
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275737679) & ri & StringResources.GetCachedString(1275738046), _
                               MsgBoxStyle.Exclamation, String.Empty)

                        ' Selects the failing cell so the user lands on it once focus moves to the
                        ' grid.
                        Me.ItemsGrid.Row = ri
                        Me.ItemsGrid.Col = 0

                        Foco(Me.ItemsGrid, True, True)
                        Exit Sub
                    End If
                Else
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276759792),
                           StringResources.GetCachedString(1276644309) & Val(Me.ItemsGrid.TextMatrix(ri, 0)),
                                                 True, StringResources.GetCachedString(1276682617)) Then

                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275738011) & ri & StringResources.GetCachedString(1276380442), _
                               MsgBoxStyle.Exclamation, String.Empty)

                        Me.ItemsGrid.Row = ri
                        Me.ItemsGrid.Col = 0

                        Foco(Me.ItemsGrid, True, True)
                        Exit Sub
                    End If
                End If
            Next ri

            ' Input is blocked while the master record and its item rows are written; the form is
            ' enabled again after the writes.
            Me.Enabled = False

            ' And evaluates both sides, so the existence query runs even when the indicator is not
            ' gray; when the indicator is gray and the code is already taken, a new code is
            ' generated.
            If Me.StatusFlag.IsGray And _
               AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276758107),
               StringResources.GetCachedString(1276648071) & QuoteSql(Me.CodeBox.Text) & StringResources.GetCachedString(1276645316),
               True, StringResources.GetCachedString(1276682617)) Then

                ' Checking LockButton stops CodeBox_TextChanged from reloading and wiping the
                ' entered fields while NewButton_Click replaces the code; unchecking it restores
                ' normal loading.
                Me.LockButton.Checked = True
                Me.NewButton_Click(Me.NewButton, New EventArgs())
                Me.LockButton.Checked = False

            End If

            ' The five field names are paired by position with the five values, the mode being
            ' stored as a Boolean; the filter uses the current code to find the record to write.
            Dim go As Boolean = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276758107), New String() {
            StringResources.GetCachedString(1275728325), StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351),
            StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1275731182)}, New Object() {
            Me.RelatedCodeBox.Text, Me.CodeBox.Text, Me.NameBox.Text,
            Me.NotesBox.Text, Me.ModeCheckBox.Checked},
                                      StringResources.GetCachedString(1276648071) & QuoteSql(Me.CodeBox.Text) & StringResources.GetCachedString(1276645316),
                                      True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177),
                                      True, False, False, String.Empty, String.Empty)
            '
            ' * Gravar sub-registros:
            '

            If go Then

                ' Item rows are replaced wholesale: both tables are cleared for this code, then
                ' only the table matching the current mode is refilled from the grid.
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276759378),
                                      StringResources.GetCachedString(1275605983) & QuoteSql(Me.CodeBox.Text) & StringResources.GetCachedString(1276645316),
                                      False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276759426),
                                      StringResources.GetCachedString(1275605983) & QuoteSql(Me.CodeBox.Text) & StringResources.GetCachedString(1276645316),
                                      False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)

                ' The filter for each row combines the code with the row's Val(column 0), e.g.
                ' code A and row value 12 locate the pair (A, 12).
                For ri As Integer = 0 To (Me.ItemsGrid.Rows - 1)
                    If Me.ModeCheckBox.Checked Then
                        AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276759426), _
                            New String() {StringResources.GetCachedString(1276682548), StringResources.GetCachedString(1276857092)}, _
                            New Object() {Val(Me.ItemsGrid.TextMatrix(ri, 0)), Me.CodeBox.Text}, _
                            StringResources.GetCachedString(1275605983) & QuoteSql(Me.CodeBox.Text) & StringResources.GetCachedString(1275738054) & Val(Me.ItemsGrid.TextMatrix(ri, 0)),
                            False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177),
                            False, False, False, String.Empty, String.Empty)
                    Else
                        AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276759378), _
                            New String() {StringResources.GetCachedString(1276685353), StringResources.GetCachedString(1276857092)}, _
                            New Object() {Val(Me.ItemsGrid.TextMatrix(ri, 0)), Me.CodeBox.Text}, _
                            StringResources.GetCachedString(1275605983) & QuoteSql(Me.CodeBox.Text) & StringResources.GetCachedString(1275738079) & Val(Me.ItemsGrid.TextMatrix(ri, 0)),
                            False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177),
                            False, False, False, String.Empty, String.Empty)
                    End If
                Next
            End If
            Me.Enabled = True
            ' A successful write shows OK; otherwise the indicator shows Block when it is gray, or
            ' Error when it is not.
            Me.StatusFlag.Signal(If(go, _
                              NORRARA.Visual.InfoFlag.Flags.flOK, _
                                  If(Me.StatusFlag.IsGray, _
                                     NORRARA.Visual.InfoFlag.Flags.flBlock, NORRARA.Visual.InfoFlag.Flags.flError)))
        End If
    End Sub

    Private Sub FirstButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        ' All four navigation buttons only pass their direction to _Move.
        Me._Move(NORRARA.Dados.TiposMov.tmFirst)
    End Sub

    Private Sub PreviousButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        Me._Move(NORRARA.Dados.TiposMov.tmPrevious)
    End Sub

    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Me._Move(NORRARA.Dados.TiposMov.tmNext)
    End Sub

    Private Sub LastButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LastButton.Click
        Me._Move(NORRARA.Dados.TiposMov.tmLast)
    End Sub

    ''' <summary>
    ''' Navigates from the current code's record; CodeBox is passed as the target control, and any
    ''' change of its text is loaded by CodeBox_TextChanged.
    ''' </summary>
    Private Sub _Move(ByVal pTpMov As NORRARA.Dados.TiposMov)
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276758107),
            StringResources.GetCachedString(1276648071) & QuoteSql(Me.CodeBox.Text) & StringResources.GetCachedString(1276645316),
            StringResources.GetCachedString(1276644844), Me.CodeBox, pTpMov, String.Empty, False, String.Empty)
    End Sub

    ''' <summary>
    ''' Setting CodeBox.Text runs CodeBox_TextChanged, which signals Error for an unused code; the
    ''' Block signal below then replaces it, and SaveButton_Click reads that state through IsGray.
    ''' </summary>
    Private Sub NewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton.Click
        Me.CodeBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276758107), StringResources.GetCachedString(1276644844),
                                                               String.Empty, False, True, False, String.Empty, String.Empty)
        Foco(Me.CodeBox, True, True)
        Me.StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.flBlock)
    End Sub

    ''' <summary>
    ''' Only the button column (1) reacts; the lookup kind follows the mode, and Cancel is set when
    ''' the dialog returns False, leaving the row unchanged.
    ''' </summary>
    Private Sub ItemsGrid_ButtonClick(ByVal lRow As Integer, ByVal lCol As Integer, ByRef Cancel As Boolean) Handles ItemsGrid.ButtonClick
        If lRow >= 0 Then
            Select Case lCol
                Case 1
                    Dim itemText As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    If Me.ModeCheckBox.Checked Then

                        If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), itemText, String.Empty, String.Empty,
                                                            AddressSearchForm.FieldSlot.None, String.Empty) Then

                            Me.ItemsGrid.TextMatrix(lRow, 0) = itemText.Text

                        Else
                            Cancel = True
                        End If
                    Else
                        If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646052), itemText, String.Empty, String.Empty,
                                                            AddressSearchForm.FieldSlot.None, String.Empty) Then

                            Me.ItemsGrid.TextMatrix(lRow, 0) = itemText.Text

                        Else
                            Cancel = True
                        End If

                    End If
                    itemText = Nothing
            End Select
        End If
    End Sub

    ''' <summary>
    ''' When column 0 changes, column 2 is filled with a field read from the table matching the
    ''' mode, using Val of the new value, so "7" and "07" read the same record.
    ''' </summary>
    Private Sub ItemsGrid_Change(ByVal lRow As Integer, ByVal lCol As Integer, ByVal oCancel As Boolean) Handles ItemsGrid.Change
        If lRow >= 0 Then
            Select Case lCol
                Case 0
                    If Me.ModeCheckBox.Checked Then

                        Me.ItemsGrid.SetValue(lRow, 2,
                            AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), _
                            StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(Me.ItemsGrid.TextMatrix(lRow, 0)), _
                            False))
                    Else
                        Me.ItemsGrid.SetValue(lRow, 2, AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), _
                            StringResources.GetCachedString(1276759792), StringResources.GetCachedString(1276644309) & Val(Me.ItemsGrid.TextMatrix(lRow, 0)), False))
                    End If
            End Select
        End If
    End Sub


    ''' <summary>
    ''' The menu text is trimmed and lowercased before it is matched, so the resource strings in the
    ''' Case lines must match it in that form.
    ''' </summary>
    Private Sub ItemsGrid_MenuClick(ByVal lRow As Integer, ByVal lCol As Integer, ByVal Text As String) Handles ItemsGrid.MenuClick
        Dim tText As String = LCase(Trim(Text))

        Select Case tText
            Case StringResources.GetCachedString(1276646052)
                ' AndAlso opens or activates the other form first; the row's code is copied into
                ' it only when a cell is selected, so with no selection the form still opens, just
                ' empty.
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm3, False, False, True, True,
                                                       StringResources.GetCachedString(1276646052), DialogMode.Normal, DialogResult.None) AndAlso
                   (lRow >= 0 And lCol >= 0) Then
                    AppHost.AppSession.RecordEditorForm3.CodeBox.Text = Me.ItemsGrid.TextMatrix(lRow, 0)
                End If
            Case StringResources.GetCachedString(1276645522)
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.CustomerForm2, False, False, True, True,
                                                       StringResources.GetCachedString(1276645522), DialogMode.Normal, DialogResult.None) AndAlso
                   (lRow >= 0 And lCol >= 0) Then
                    AppHost.AppSession.CustomerForm2.CodeBox.Text = Me.ItemsGrid.TextMatrix(lRow, 0)
                End If
        End Select
    End Sub
#End Region
#Region "  "
    ''' <summary>
    ''' Skipped entirely while LockButton is checked; otherwise it loads the record for the current
    ''' code and rebuilds the grid.
    ''' </summary>
    Private Sub CodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeBox.TextChanged
        Dim AdmTab As Recordset = Nothing

        If Me.LockButton.Checked = False Then

            Me.Enabled = False
            ' The indicator stays disabled for the whole load and is enabled again only after the
            ' grid is filled.
            Me.StatusFlag.Disabled = True

            ' AdmTab is filled through the ByRef argument, and a count above zero means the record
            ' was found.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275737973) & QuoteSql(Me.CodeBox.Text) & StringResources.GetCachedString(1276645316),
                                                     AdmTab, String.Empty, True, String.Empty, False) > 0 Then
                Me.NameBox.Text = CStr(AdmTab.Value(StringResources.GetCachedString(1276650351)))
                Me.NotesBox.Text = CStr(AdmTab.Value(StringResources.GetCachedString(1276644303)))
                Me.RelatedCodeBox.Text = CStr(AdmTab.Value(StringResources.GetCachedString(1275728325)))
                ' Any nonzero numeric value in the mode field checks the box, which also fires
                ' ModeCheckBox_CheckedChanged.
                Me.ModeCheckBox.Checked = Val(AdmTab.Value(StringResources.GetCachedString(1275731182))) <> 0

                Me.StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.flOK)
            Else
                ' An unknown code clears every field and signals Error, which NewButton_Click then
                ' replaces with Block.
                Me.NameBox.Text = String.Empty
                Me.NotesBox.Text = String.Empty
                Me.RelatedCodeBox.Text = String.Empty
                Me.ModeCheckBox.Checked = False

                Me.StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.flError)
            End If
            AdmTab = Nothing

            '
            ' * Flag das cadeias:
            ' -------------------------:
            Me.ModeCheckBox_CheckedChanged(Me.ModeCheckBox, New EventArgs)


            '
            ' * Carregar o sub-grid
            ' ----------------------------------:
            Dim db As BaseDadosX
            ' The explicit ModeCheckBox_CheckedChanged call above leaves the grid empty with the
            ' right headers, so AddSql loads rows only for the current code and mode.
            If Me.ModeCheckBox.Checked Then
                db = AppSession.GetDatabase()
                ' The database object is handed to AddSql and then stored back into AppSession
                ' with SetDatabase; the other branch does the same with a different query.
                Me.ItemsGrid.AddSql(db, StringResources.GetCachedString(1275737254) & QuoteSql(Me.CodeBox.Text) & StringResources.GetCachedString(1275737191), False, True, False)
                AppSession.SetDatabase(db)
            Else
                db = AppSession.GetDatabase()
                Me.ItemsGrid.AddSql(db, StringResources.GetCachedString(1275737518) & QuoteSql(Me.CodeBox.Text) & StringResources.GetCachedString(1275737459), False, True, False)
                AppSession.SetDatabase(db)
            End If

            Me.Enabled = True
            '
            ' * Focar o grid de itens:
            ' ----------------------------:
            If Me.ItemsGrid.Rows > 0 Then
                ' The first cell is selected only when rows were loaded, since an empty grid has
                ' no row 0.
                Me.ItemsGrid.Row = 0
                Me.ItemsGrid.Col = 0
            End If
            Me.StatusFlag.Disabled = False

        End If
    End Sub

    Private Sub NameSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameSearchButton.Click
        ' A value chosen in the lookup is written into CodeBox, which loads that record through
        ' CodeBox_TextChanged.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646775), Me.CodeBox, String.Empty, String.Empty,
                                          AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub CodeSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeSearchButton.Click
        ' Same lookup pattern for the related code, with an extra filter argument; the chosen
        ' value lands in RelatedCodeBox and refreshes LookupResultBox.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), Me.RelatedCodeBox, StringResources.GetCachedString(1275736755), String.Empty,
                                          AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Public Sub OnRelatedLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles RelatedLink.LinkClicked
        ' The related code is copied into the other form only when ShowOrActivateForm returns
        ' True.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ProductForm, False, False, True, True,
                                               StringResources.GetCachedString(1276646325), DialogMode.Normal, DialogResult.None) Then
            AppHost.AppSession.ProductForm.PhoneBox.Text = Me.RelatedCodeBox.Text

        End If
    End Sub

    Private Sub RelatedCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RelatedCodeBox.TextChanged
        ' Runs on every change of RelatedCodeBox, reading a field of the related record from the
        ' same table and filter as the existence check in SaveButton_Click.
        Me.LookupResultBox.Text = _
    AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351),
        StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & _
        QuoteSql(Me.RelatedCodeBox.Text) & StringResources.GetCachedString(1276645316),
        False)
    End Sub
#End Region

End Class
