' Edits one header record, found by the numeric value typed in PrimaryCodeTextBox, together with a
' grid of item lines, and keeps the screen in step with the database. A change to the code,
' whether typed, navigated to or handed out as new, runs RecuperarReg, which fills the header
' fields and reloads the grid. Each of the three other code boxes looks up a display name whenever
' its text changes. Saving runs every validation first, then writes the header, deletes and
' rewrites all item rows under that code, clears and rebuilds per-line records through
' AccountingRules, and finally reloads the form. Initialize must run before the form is used, and
' the mInicializado field turns repeat calls into no-ops unless they are forced.
Imports NORRARA
Imports NORRARA.Numeros
Imports NORRARA.Visual
Imports NORRARA.Dados

Public NotInheritable Class MovementEditForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set only on the last line of Initialize, so a setup that throws partway leaves it False and
    ''' the next call runs the whole setup again.
    ''' </summary>
    Private mInicializado As Boolean

    ''' <summary>
    ''' Forcar = True runs the grid, tab and code box setup again even after a completed run; Load_
    ''' passes False, so reopening the same instance skips it.
    ''' </summary>
    Public Sub Initialize(Optional ByVal Forcar As Boolean = False)

        If Forcar = False Then

            If mInicializado = True Then
                Exit Sub
            End If

        End If

        StatusFlag.Start(New System.Windows.Forms.Control() {PrimaryCodeTextBox})

        PrintButton.PermiteImprimir(True)
        PrintPreviewButton.PermiteImprimir(True)

        ' Cabeçalho
        ItemsGrid.AllowMenus = True
        ' The second text given to this menu is the same cached string that ItemsGrid_MenuClick
        ' compares the clicked menu against, so the two must change together.
        ItemsGrid.AddMenu(StringResources.GetCachedString(1277080472), StringResources.GetCachedString(1276646325), String.Empty)
        ' Code elsewhere reads grid columns by index: 0 holds the item code, 2 and 3 are filled by
        ' ItemsGrid_Change, 4 is the amount that must be above zero, and 5 holds a choice. Any
        ' change to these SetCol calls must keep those index uses in step.
        ItemsGrid.SetCol(StringResources.GetCachedString(1275797683), StringResources.GetCachedString(1276834912), TiposDados.Boolean, False, 0, True, Nothing, False)
        ItemsGrid.SetCol(StringResources.GetCachedString(1276819533), String.Empty, TiposDados.Caracter, True, 0, False, Nothing, False)
        ItemsGrid.SetCol(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276844944), TiposDados.Caracter, True, 0, False, Nothing, False)
        ItemsGrid.SetCol(StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(False, True), TiposDados.Decimal2E, False, 0, False, Nothing, False)
        ' ItemsGrid_Change fills an empty column 5 with the first entry of ColItems(5), so it
        ' relies on that column carrying a list of choices like the three given here.
        ItemsGrid.SetCol(StringResources.GetCachedString(1276821868), New String("@"c, 45) & StringResources.GetCachedString(1276641638), TiposDados.Automatico, False, 0, False, New String() {StringResources.GetCachedString(1275797642), StringResources.GetCachedString(1275797737), StringResources.GetCachedString(1275797715)}, False)

        ' Rows may be added and removed freely; saving walks 0 To ItemsGrid.Rows - 1 and rewrites
        ' exactly the rows present.
        ItemsGrid.AllowInsertRemoveRows = True

        ' Restores the tab that FormClosing stored through SaveSelectedTab.
        FormStateHelpers.RestoreSelectedTab(MainTabControl)

        ' Guia principal 
        PrimaryCodeTextBox.Configura(TiposDados.Codigo, PrimaryCodeSearchButton, Nothing, 0, False)
        ' Each code box is tied to its search button and link label; PrimaryCodeTextBox gets no
        ' link label (Nothing), and its link handler is wired to CodeLinkLabel instead.
        SecondaryCodeTextBox.Configura(TiposDados.Codigo, SecondaryNameSearchButton, SecondaryCodeLinkLabel, 0, False)
        CodeTextBox.Configura(TiposDados.Codigo, NameSearchButton, CodeLinkLabel, 0, False)
        ThirdCodeTextBox.Configura(TiposDados.Codigo, ThirdNameSearchButton, ThirdCodeLinkLabel, 0, False)
        ' Takes a fresh code as the last setup step; setting that code fires RecuperarReg, which
        ' resets the header and grid, so the form opens blank and flagged gray.
        BtnNovo_Click(Nothing, Nothing)
        mInicializado = True
    End Sub

    ''' <summary>
    ''' Registers the window with the main form, runs setup, and then shows or hides the third-code
    ''' controls by the same feature switch that BtnGravar_Click uses to decide whether to validate
    ''' that code.
    ''' </summary>
    Private Sub Load_(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        ' The same call, with the same arguments, is made again in FormClosed.
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        Call Initialize(False)
        If CBool(AccountingRules.IsFeatureEnabled2()) Then
            ThirdCodeLinkLabel.Visible = True
            ThirdCodeTextBox.Visible = True
            ThirdNameSearchButton.Visible = True
            ThirdNameTextBox.Visible = True
        Else
            ThirdCodeLinkLabel.Visible = False
            ThirdCodeTextBox.Visible = False
            ' Clearing the hidden box also clears its name via ThirdCodeTextBox_TextChanged, and a
            ' save then stores CStr(Val("")), which is "0".
            ThirdCodeTextBox.Text = String.Empty
            ThirdNameSearchButton.Visible = False
            ThirdNameTextBox.Visible = False
        End If
    End Sub

    Private Sub MovementEditForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Pairs with RestoreSelectedTab in Initialize, so the next opening starts on the same tab.
        FormStateHelpers.SaveSelectedTab(MainTabControl)
    End Sub

    Private Sub MovementEditForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        ' Disposes the form once it has closed and been taken off the window list.
        MyBase.Dispose()
    End Sub

    Private Sub NameSearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameSearchButton.Click
        ' Every search button opens the same lookup helper and passes its own code box as the
        ' target. CodeTextBox and SecondaryCodeTextBox share one cached title, while the primary
        ' and third boxes each use their own.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), CodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub PrimaryCodeSearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrimaryCodeSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645571), PrimaryCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub SecondaryNameSearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecondaryNameSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), SecondaryCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub ThirdNameSearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThirdNameSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646155), ThirdCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Despite its name this handles ThirdCodeLinkLabel: it opens RecordEditForm7 and, only when
    ''' ShowOrActivateForm returns True, copies the third code into that form's CodeTextBox.
    ''' </summary>
    Public Sub OpenCodeLookup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ThirdCodeLinkLabel.LinkClicked
        Dim mSelecao As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm7, False, False, True, True, StringResources.GetCachedString(1276646155), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        If mSelecao Then
            My.Forms.RecordEditForm7.CodeTextBox.Text = ThirdCodeTextBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Opens CustomerForm2 and hands it the secondary code; it follows the same pattern as the
    ''' handler below, differing only in the source box.
    ''' </summary>
    Public Sub OpenSecondaryCodeLookup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles SecondaryCodeLinkLabel.LinkClicked
        Dim mSelecao As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        If mSelecao Then
            My.Forms.CustomerForm2.CodeTextBox.Text = SecondaryCodeTextBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Despite its name this handles CodeLinkLabel and sends CodeTextBox, not PrimaryCodeTextBox,
    ''' to CustomerForm2.
    ''' </summary>
    Public Sub OpenPrimaryCodeLookup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CodeLinkLabel.LinkClicked
        Dim mSelecao As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        If mSelecao Then
            My.Forms.CustomerForm2.CodeTextBox.Text = CodeTextBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Loads the header and its item lines for the current code. While LockCheckBox is checked
    ''' nothing runs, which lets BtnGravar_Click change the code without overwriting the values it
    ''' is about to save. StatusFlag.Disabled is held True for the whole load and set back to False
    ''' at the end.
    ''' </summary>
    Private Sub RecuperarReg(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrimaryCodeTextBox.TextChanged
        Dim mRecordset As Recordset = Nothing
        If LockCheckBox.Checked = False Then
            StatusFlag.Disabled = True
            ' The query text is completed with Val of the code, so "12abc" becomes 12 and an empty
            ' box becomes 0.
            Dim Sql As String = StringResources.GetCachedString(1275797556) & Val(PrimaryCodeTextBox.Text)
            ' A result above zero is taken as a found record. Filling the three code boxes also
            ' fires their TextChanged handlers, which refresh the displayed names.
            If AppSession.GetDatabase().TBExecutaSql(Sql, mRecordset, String.Empty, True, String.Empty, False) > 0 Then
                ObservationsTextBox.Text = CStr(mRecordset.Value(StringResources.GetCachedString(1276644303)))
                DatePicker.Value = mRecordset.ValueDate(StringResources.GetCachedString(1276890585))
                CodeTextBox.Text = CStr(mRecordset.Value(StringResources.GetCachedString(1276682548)))
                SecondaryCodeTextBox.Text = CStr(mRecordset.Value(StringResources.GetCachedString(1276840611)))
                ThirdCodeTextBox.Text = mRecordset.ValueStr(StringResources.GetCachedString(1276694838))
                StatusFlag.Signal(InfoFlag.Flags.Green)
            Else
                ' No record: the fields are reset for a new entry. SecondaryCodeTextBox is seeded
                ' from the session logger, using the same cached key that names the column read
                ' into CodeTextBox above, and the third code takes AccountingRules.GetDefaultCode.
                CodeTextBox.Text = String.Empty
                SecondaryCodeTextBox.Text = AppSession.Session.Logger.ReadValue(StringResources.GetCachedString(1276682548))
                DatePicker.Value = Today
                ObservationsTextBox.Text = String.Empty
                ThirdCodeTextBox.Text = CStr(AccountingRules.GetDefaultCode())
                StatusFlag.Signal(InfoFlag.Flags.Red)
            End If
            mRecordset = Nothing

            ' The grid is reloaded whether or not a header was found, so an unknown code shows
            ' whatever the item query returns for that value. The same database object is handed
            ' back through SetDatabase afterwards.
            Dim mBase As BaseDadosX = AppSession.GetDatabase()
            ItemsGrid.AddSql(mBase, StringResources.GetCachedString(1275797606) & Val(PrimaryCodeTextBox.Text) & StringResources.GetCachedString(1276857618), False, True, False)
            AppSession.SetDatabase(mBase)

            StatusFlag.Disabled = False

        End If
    End Sub

    Private Sub ThirdCodeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThirdCodeTextBox.TextChanged
        ' Each name box is refreshed from a single-field read keyed by Val of its code, so an
        ' empty or non-numeric code is looked up as 0.
        ThirdNameTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276644309) & Val(ThirdCodeTextBox.Text), False)
    End Sub

    Private Sub SecondaryCodeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecondaryCodeTextBox.TextChanged
        ' SecondaryCodeTextBox and CodeTextBox read the same table and field, so both show names
        ' from the same source.
        SecondaryNameTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(SecondaryCodeTextBox.Text), False)
    End Sub

    Private Sub CodeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeTextBox.TextChanged
        NameTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(CodeTextBox.Text), False)
    End Sub

    ''' <summary>
    ''' Doubles every apostrophe so text can sit inside a quoted SQL literal; for example, O'K
    ''' becomes O''K. Every item code written into a filter here passes through it.
    ''' </summary>
    Private Function TextoSql(ByVal Valor As String) As String
        Return Replace(Valor, "'", "''")
    End Function

    ''' <summary>
    ''' Runs all checks before any write, and each failing check moves focus to the offending field
    ''' and stops. The writes then go in order: header, delete and rewrite of the item rows,
    ''' deletion and re-creation of the AccountingRules records, and finally a reload.
    ''' </summary>
    Private Sub BtnGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Dim mSucesso As Boolean = False

        ' Validacoes.....................................................
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276645571), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) = False Then
            Exit Sub
        End If

        ' The primary code is the one field checked by ValidateRequiredFields before the numeric
        ' checks below.
        Dim TbsObrigatorias() As String = {StringResources.GetCachedString(1276823421)}
        Dim mCampos As Object = New NORRARA.Visual.TextBox() {PrimaryCodeTextBox}
        If FormStateHelpers.ValidateRequiredFields(TbsObrigatorias, mCampos, True) = False Then Exit Sub

        ' Val returns 0 for an empty or non-numeric code, so such codes are rejected here along
        ' with negative ones.
        If Val(PrimaryCodeTextBox.Text) <= 0.0# Then
            Geral.MsgBox(StringResources.GetCachedString(1276823372), MsgBoxStyle.Exclamation, String.Empty)
            Forms.Foco(PrimaryCodeTextBox, True, True)
            Exit Sub
        End If

        If ItemsGrid.Rows <= 0 Then
            Geral.MsgBox(StringResources.GetCachedString(1275798122), MsgBoxStyle.Exclamation, String.Empty)
            Forms.Foco(ItemsGrid, True, True)
            Exit Sub
        End If

        ' Rejects repeated item codes in column 0; no message is raised in this method when this
        ' returns True.
        If ItemsGrid.HasDuplicate(New Integer() {0}, String.Empty, Nothing) Then
            Exit Sub
        End If

        ' Valida existe registro
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(SecondaryCodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) = False Then
            Geral.MsgBox(StringResources.GetCachedString(1275798437), MsgBoxStyle.Exclamation, String.Empty)
            Forms.Foco(SecondaryCodeTextBox, True, True)
            Exit Sub
        End If

        ' CodeTextBox and SecondaryCodeTextBox are checked against the same table with the same
        ' key prefix, so both must refer to existing records.
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(CodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) = False Then
            Geral.MsgBox(StringResources.GetCachedString(1276941237), MsgBoxStyle.Exclamation, String.Empty)
            Forms.Foco(CodeTextBox, True, True)
            Exit Sub
        End If

        ' Runs only when the third-code controls are shown (see Load_). The code must be above
        ' zero, must exist, and must not have a flag field read as 1.
        If CBool(AccountingRules.IsFeatureEnabled2()) Then

            If Val(ThirdCodeTextBox.Text) <= 0.0# Then
                Geral.MsgBox(StringResources.GetCachedString(1275731951), MsgBoxStyle.Exclamation, String.Empty)
                Forms.Foco(ThirdCodeTextBox, True, True)
                Exit Sub
            End If

            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1277005263) & Val(ThirdCodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) = False Then
                Geral.MsgBox(StringResources.GetCachedString(1277016820), MsgBoxStyle.Exclamation, String.Empty)
                Forms.Foco(ThirdCodeTextBox, True, True)
                Exit Sub
            End If

            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277016626), StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1277005263) & Val(ThirdCodeTextBox.Text), False)) = 1 Then
                Geral.MsgBox(StringResources.GetCachedString(1277016636), MsgBoxStyle.Exclamation, String.Empty)
                Forms.Foco(ThirdCodeTextBox, True, True)
                Exit Sub
            End If

        End If
        Dim mCont As Integer
        ' Per-row checks, in order: the item exists, its flag field is not 1, its type is allowed,
        ' column 4 is above zero, and AccountingRules confirms stock. Row messages show mCont + 1,
        ' because + binds tighter than &, so index 0 appears as row 1.
        For mCont = 0 To ItemsGrid.Rows - 1

            ' The type is read before the existence check, with the raw cell text. The checks
            ' below use the trimmed mProduto.
            Dim mTipoMov As Short = CShort(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & TextoSql(ItemsGrid.TextMatrix(mCont, 0)) & StringResources.GetCachedString(1276645316), False)))

            Dim mProduto As String = Trim(ItemsGrid.TextMatrix(mCont, 0))

            ' Valida existe registro
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & TextoSql(mProduto) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) = False Then
                Geral.MsgBox(StringResources.GetCachedString(1275798516) & mCont + 1 & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                ItemsGrid.Row = mCont
                ItemsGrid.Col = 0
                Forms.Foco(ItemsGrid, True, True)
                Exit Sub
            End If

            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276950367), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & TextoSql(mProduto) & StringResources.GetCachedString(1276645316), False)) = 1 Then
                Geral.MsgBox(StringResources.GetCachedString(1275798493) & mCont + 1 & StringResources.GetCachedString(1276119474), MsgBoxStyle.Exclamation, String.Empty)
                ItemsGrid.Row = mCont
                ItemsGrid.Col = 0
                Forms.Foco(ItemsGrid, True, True)
                Exit Sub
            End If

            ' Only types 1, 3, 4 and 5 pass; for example, a type of 2, or 0 from an empty read,
            ' stops the save on that row.
            If mTipoMov <> 1 And mTipoMov <> 3 And mTipoMov <> 4 And mTipoMov <> 5 Then
                Geral.MsgBox(StringResources.GetCachedString(1275798333) & mCont + 1 & StringResources.GetCachedString(1275798302), MsgBoxStyle.Exclamation, String.Empty)
                ItemsGrid.Row = mCont
                ItemsGrid.Col = 0
                Forms.Foco(ItemsGrid, True, True)
                Exit Sub
            End If

            If ValEx(ItemsGrid.TextMatrix(mCont, 4), TiposNumerosValEx.Valor) <= 0.0 Then
                Geral.MsgBox(StringResources.GetCachedString(1277120103) & mCont + 1 & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                ItemsGrid.Row = mCont
                ItemsGrid.Col = 4
                Forms.Foco(ItemsGrid, True, True)
                Exit Sub
            End If

            ' Passes the amount, column 3, the date and the third code; on False only focus moves
            ' here, with no message in this method.
            If AccountingRules.CheckStockAvailable(mProduto, ValEx(ItemsGrid.TextMatrix(mCont, 4), TiposNumerosValEx.Valor), ItemsGrid.TextMatrix(mCont, 3), DatePicker.Value, CInt(Val(ThirdCodeTextBox.Text))) = False Then
                ItemsGrid.Row = mCont
                ItemsGrid.Col = 0
                Forms.Foco(ItemsGrid, True, True)
                Exit Sub
            End If

        Next
        ' The form stays disabled for all writes; the only exit before the end re-enables it at
        ' the failed header write.
        Me.Enabled = False

        ' A gray flag means the code came from BtnNovo_Click. If a record with that code already
        ' exists, a new code is taken, with LockCheckBox checked so that RecuperarReg does not
        ' replace the fields and grid being saved. And does not short-circuit, so the existence
        ' query runs even when the flag is not gray.
        If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276747833), StringResources.GetCachedString(1276823411) & Val(PrimaryCodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
            LockCheckBox.Checked = True
            BtnNovo_Click(NewButton, New System.EventArgs)
            LockCheckBox.Checked = False
        End If

        ' Field names and values pair by position. Numeric fields go through CStr(Val(...)), so
        ' "007" is stored as "7" and an empty third code as "0".
        mSucesso = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276747833), _
                        New String() {StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276890585), StringResources.GetCachedString(1276682548), StringResources.GetCachedString(1276840611)}, _
                        New String() {CStr(Val(PrimaryCodeTextBox.Text)), CStr(Val(ThirdCodeTextBox.Text)), ObservationsTextBox.Text, CStr(DatePicker.Value), CStr(Val(CodeTextBox.Text)), CStr(Val(SecondaryCodeTextBox.Text))}, _
                        StringResources.GetCachedString(1276823411) & Val(PrimaryCodeTextBox.Text), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)

        ' __________Salva Itens
        If mSucesso = False Then
            ' A failed header write stops before any item row is touched.
            Me.Enabled = True
            Exit Sub
        End If

        ' All stored item rows for this code are deleted first, so rows removed from the grid
        ' disappear once the grid rows are written back below.
        AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1275798031), StringResources.GetCachedString(1276823411) & Val(PrimaryCodeTextBox.Text), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)

        For mCont = 0 To ItemsGrid.Rows - 1
            ' Each row is keyed by the header code plus its quoted item code. Column 4 is
            ' formatted by FormatUnitCell and column 5 is stored as its Val.
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1275798031), _
                 New String() {StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276824784)}, _
                 New Object() {ItemsGrid.TextMatrix(mCont, 0), Val(PrimaryCodeTextBox.Text), ItemsGrid.TextMatrix(mCont, 2), ItemsGrid.TextMatrix(mCont, 3), ReportHelper.FormatUnitCell(ItemsGrid.TextMatrix(mCont, 4), String.Empty, False), Val(ItemsGrid.TextMatrix(mCont, 5))}, _
                 StringResources.GetCachedString(1276823411) & Val(PrimaryCodeTextBox.Text) & StringResources.GetCachedString(1276857679) & TextoSql(ItemsGrid.TextMatrix(mCont, 0)) & StringResources.GetCachedString(1276645316), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False, String.Empty, String.Empty)

        Next

        ' Clears the records built from an earlier save of this code, so the loop below does not
        ' add to them; BtnExcluir_Click makes the same call with False as its second argument.
        AccountingRules.DeleteRecordByKey(StringResources.GetCachedString(1277015593) & 10 & StringResources.GetCachedString(1277015612) & Val(PrimaryCodeTextBox.Text) & StringResources.GetCachedString(1277015578), True)

        ' Cria movimento para as opCoes
        For mCont = 0 To ItemsGrid.Rows - 1
            ' Rows whose column 5 reads as 2 get no record; every other value, including 0 for an
            ' empty cell, creates one with the row's amount, item, column 3, date and third code.
            If Val(ItemsGrid.TextMatrix(mCont, 5)) <> 2 Then
                AccountingRules.ValidateAndSaveRecord(StringResources.GetCachedString(1275798344), ValEx(ItemsGrid.TextMatrix(mCont, 4), TiposNumerosValEx.Valor), ItemsGrid.TextMatrix(mCont, 0), ItemsGrid.TextMatrix(mCont, 3), String.Empty _
                            , False, RecordKind.Sharing, String.Empty, Val(PrimaryCodeTextBox.Text), 0, DatePicker.Value, True, True, False, CInt(Val(ThirdCodeTextBox.Text)), 0)
            End If
        Next
        Me.Enabled = True
        ' Reached only after a successful header write, so the flag turns green.
        StatusFlag.Signal(If(mSucesso, InfoFlag.Flags.Green, If(StatusFlag.IsGray, InfoFlag.Flags.Gray, InfoFlag.Flags.Red)))

        ' Reloads from the database so the form shows the values as stored, for example codes
        ' normalised by Val.
        RecuperarReg(PrimaryCodeTextBox, New System.EventArgs)

    End Sub

    Private Sub BtnExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        ' The header is deleted first; only when that succeeds are its item rows and
        ' AccountingRules records removed as well.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276645571), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            Me.Enabled = False
            Dim mSucesso As Boolean
            If AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276747833), StringResources.GetCachedString(1276823411) & Val(PrimaryCodeTextBox.Text), True, True, False, StringResources.GetCachedString(1275798229) & Val(PrimaryCodeTextBox.Text) & StringResources.GetCachedString(1276653428), String.Empty, String.Empty) Then
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1275798031), StringResources.GetCachedString(1276823411) & Val(PrimaryCodeTextBox.Text), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                AccountingRules.DeleteRecordByKey(StringResources.GetCachedString(1277015593) & 10 & StringResources.GetCachedString(1277015612) & Val(PrimaryCodeTextBox.Text) & StringResources.GetCachedString(1277015578), False)
                mSucesso = True
            Else
                mSucesso = False
            End If
            Me.Enabled = True
            StatusFlag.Signal(If(mSucesso, InfoFlag.Flags.Red, If(StatusFlag.IsGray, InfoFlag.Flags.Gray, InfoFlag.Flags.Green)))
        End If
    End Sub

    Private Sub BtnPrimeiro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        Movimentar(TiposMov.Primeiro)
    End Sub

    Private Sub BtnAnterior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        Movimentar(TiposMov.Anterior)
    End Sub

    Private Sub BtnProximo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Movimentar(TiposMov.Proximo)
    End Sub

    Private Sub BtnUltimo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LastButton.Click
        Movimentar(TiposMov.Ultimo)
    End Sub

    ''' <summary>
    ''' Each navigation button maps to one TiposMov value. TBMovimenta starts from the current key
    ''' and is given PrimaryCodeTextBox as its target, and a new value there triggers RecuperarReg.
    ''' </summary>
    Private Sub Movimentar(ByVal Mov As TiposMov)
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276747833), StringResources.GetCachedString(1276823411) & Val(PrimaryCodeTextBox.Text), StringResources.GetCachedString(1276647699), PrimaryCodeTextBox, Mov, String.Empty, False, String.Empty)
    End Sub

    Private Sub BtnNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewButton.Click
        ' Setting the code fires RecuperarReg, which finds no record, clears the fields and flags
        ' red; the gray signal afterwards overrides that and marks the code as newly issued, which
        ' BtnGravar_Click checks.
        PrimaryCodeTextBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276747833), StringResources.GetCachedString(1276647699), String.Empty, False, True, False, String.Empty, String.Empty)
        Forms.Foco(PrimaryCodeTextBox, True, True)
        StatusFlag.Signal(InfoFlag.Flags.Gray)
    End Sub

    ''' <summary>
    ''' Only the button in column 1 reacts: the chosen item code goes into column 0, and a dismissed
    ''' lookup sets Cancel = True.
    ''' </summary>
    Private Sub ItemsGrid_ButtonClick(ByVal Row As Integer, ByVal Col As Integer, ByRef Cancel As Boolean) Handles ItemsGrid.ButtonClick
        If Row >= 0 Then
            Dim mItem As ItemText
            Select Case Col
                Case 1
                    mItem = New ItemText(String.Empty, String.Empty, String.Empty)
                    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), mItem, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                        ItemsGrid.TextMatrix(Row, 0) = mItem.Text
                    Else
                        Cancel = True
                    End If
                    mItem = Nothing
            End Select
        End If
    End Sub

    Private Sub ItemsGrid_MenuClick(ByVal Row As Integer, ByVal Col As Integer, ByVal Menu As String) Handles ItemsGrid.MenuClick
        ' Matches the menu added in Initialize. The item code is copied into ProductForm.PhoneBox
        ' only when the form was opened and a real cell (Row and Col >= 0) was clicked.
        If LCase(Trim(Menu)) = StringResources.GetCachedString(1276646325) Then
            Dim mSelecao As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
            If mSelecao AndAlso (Row >= 0 And Col >= 0) Then
                My.Forms.ProductForm.PhoneBox.Text = ItemsGrid.TextMatrix(Row, 0)
            End If
        End If
    End Sub

    Private Sub ItemsGrid_Change(ByVal Row As Integer, ByVal Col As Integer, ByVal Alterado As Boolean) Handles ItemsGrid.Change
        Dim mRecordset As Recordset = Nothing
        If Row >= 0 Then
            Select Case Col
                ' Editing column 0 looks up the item by its quoted code and fills columns 2 and 3,
                ' or clears them when nothing is found. An empty column 5 also gets the first
                ' listed choice as its default.
                Case 0
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275797882) & TextoSql(ItemsGrid.TextMatrix(Row, 0)) & StringResources.GetCachedString(1276645316), mRecordset, String.Empty, True, String.Empty, False) > 0 Then
                        ItemsGrid.SetValue(Row, 2, mRecordset.Value(StringResources.GetCachedString(1276650351)))
                        ItemsGrid.SetValue(Row, 3, mRecordset.Value(StringResources.GetCachedString(1276843879)))
                    Else
                        ItemsGrid.SetValue(Row, 2, String.Empty)
                        ItemsGrid.SetValue(Row, 3, String.Empty)
                    End If
                    If ItemsGrid.TextMatrix(Row, 5) = String.Empty Then
                        ItemsGrid.SetValue(Row, 5, ItemsGrid.ColItems(5)(0))
                    End If
                    mRecordset = Nothing
            End Select
        End If
    End Sub

    Private Sub BtnVisImp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewButton.Click
        ' Prints only a record that is already stored. ShowPrintOptions returning -1 ends without
        ' output, and only a result of 1 builds the report for the current code as a preview page.
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276747833), StringResources.GetCachedString(1276823411) & Val(PrimaryCodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) = False Then
            Geral.MsgBox(StringResources.GetCachedString(1275801219), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If
        Dim mOpcoes() As String = {StringResources.GetCachedString(1275801334)}
        Dim mRel As ReportBuilder2
        Dim mOpcao As Integer
        mOpcao = ReportHelper.ShowPrintOptions(mOpcoes, Nothing, Me.Name, 0, 0, String.Empty, False)
        If mOpcao = -1 Then Exit Sub
        mRel = New ReportBuilder2()

        If mOpcao = 1 Then
            ReportHelper.ShowPrintPreview(ModosImpressao.Grafico)
            My.Forms.PrintPreviewForm.AddPage(mRel.BuildRecordReport(CInt(Val(PrimaryCodeTextBox.Text))), String.Empty, True, True)
            mRel = Nothing
            ReportHelper.FinishPrintOutput(ModosImpressao.Grafico, True, False, False, String.Empty, False)
        End If
        mRel = Nothing
    End Sub

    Private Sub BtnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintButton.Click
        ' Reuses the preview path with the output mode switched for the duration, then sets it
        ' back to Grade.
        AppSession.OutputMode = TiposSaida.Impres
        BtnVisImp_Click(PrintPreviewButton, New System.EventArgs)
        AppSession.OutputMode = TiposSaida.Grade
    End Sub
End Class
