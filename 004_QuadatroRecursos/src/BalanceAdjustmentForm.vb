' Lists items for a chosen reference date and an optional code typed in DaysBox, and records an
' adjustment that brings one item's balance to a counted quantity. Load calls Initialize, which
' sets up the boxes, grid and menus and then hides the grid; any later change to the date or to
' DaysBox hides it again until RunSearch refills it and shows it. SaveAdjustment checks access,
' the date window, the DaysBox code, the item and the quantity, then saves the signed difference
' through AccountingRules and searches again. A popup menu offers two bulk operations by role,
' ZeroAllBalances and DeleteDateAdjustments, and Preview and Print share one routine that builds
' an HTML table report. flg_Abertura_Form is the only form-level state and makes Initialize do its
' setup once.
Imports NORRARA.Geral
Imports NORRARA.Numeros
Imports NORRARA.Dados
Imports NORRARA.Visual

Public NotInheritable Class BalanceAdjustmentForm

    ''' <summary>
    ''' Set to True at the end of Initialize so that later calls skip the setup; without it
    ''' SummaryLabel's appended text and the grid menu entries would be added again.
    ''' </summary>
    Private flg_Abertura_Form As Boolean

    ''' <summary>
    ''' The chosen value lands in DaysBox, which fires DaysBox_TextChanged to refresh
    ''' OperationNameBox and hide the results.
    ''' </summary>
    Private Sub DateLookupButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DateLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646155), DaysBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Val reads the leading number of the text, so "12abc" filters by 12, and empty or non-numeric
    ''' text gives 0. The grid is hidden because the listing no longer matches the DaysBox filter
    ''' that RunSearch would use.
    ''' </summary>
    Private Sub DaysBox_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DaysBox.TextChanged
        OperationNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276644309) & CStr(Val(DaysBox.Text)), False)
        SetWaitingState(True)
    End Sub

    ''' <summary>
    ''' DaysBox's value is copied into RecordEditForm7 only when ShowOrActivateForm returns True.
    ''' </summary>
    Public Sub OnItemSearchClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles DaysLookupLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm7, False, False, True, True, StringResources.GetCachedString(1276646155), DialogMode.View, DialogResult.None) Then
            My.Forms.RecordEditForm7.CodeBox.Text = DaysBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Closing runs BalanceAdjustmentForm_FormClosed, which updates the main window list and
    ''' disposes the form.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' The lookup writes into ItemCodeBox, and its TextChanged handler then fills the item name and
    ''' unit boxes.
    ''' </summary>
    Private Sub ItemLookupButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ItemLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), ItemCodeBox, StringResources.GetCachedString(1275675229), String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' The icon and the window-list entry come before Initialize. Initialize(False) does the setup
    ''' only on the form's first load.
    ''' </summary>
    Private Sub BalanceAdjustmentForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276945963), 0)
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        Initialize(False)
    End Sub

    ''' <summary>
    ''' Disposing here means a later use of the My.Forms default instance gets a new form, whose
    ''' flg_Abertura_Form starts False, so that form runs the full setup again.
    ''' </summary>
    Private Sub BalanceAdjustmentForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' The setup runs when the caller forces it with flg_chamada_recursivo, or when
    ''' flg_Abertura_Form is still False. Any other call returns without doing anything.
    ''' </summary>
    Public Sub Initialize(Optional ByVal flg_chamada_recursivo As Boolean = False)
        If flg_chamada_recursivo OrElse Not flg_Abertura_Form Then
            PrintButton.PermiteImprimir(True)
            PreviewButton.PermiteImprimir(True)
            ' With this feature off, the DaysBox controls are hidden. RunSearch then adds no code
            ' filter, ValidateDaysCode passes without a lookup, and both bulk operations use code
            ' 0.
            If Not AccountingRules.IsFeatureEnabled2() Then
                DaysLookupLink.Visible = False
                DaysBox.Visible = False
                DateLookupButton.Visible = False
                OperationNameBox.Visible = False
                FooterLabel.Visible = False
            End If
            ' The text is appended with &=, so this line relies on the once-only guard above.
            If AppSession.ActiveHandle IsNot Nothing AndAlso AppSession.ActiveHandle.IsActive() Then
                SummaryLabel.Text &= StringResources.GetCachedString(1275675530)
            End If
            ' Configura ties each box to its lookup button and link. The grid's column 0 uses the
            ' same data type as ItemCodeBox and column 2 the same as QuantityBox.
            DaysBox.Configura(TiposDados.Alfanumerico, DateLookupButton, DaysLookupLink, 0, False)
            ItemCodeBox.Configura(CType(3, TiposDados), ItemLookupButton, ItemSearchLink, 0, False)
            QuantityBox.Configura(CType(2, TiposDados), Nothing, Nothing, 0, False)
            ItemGrid.AllowMenus = True
            ' The second argument of each AddMenu is the key that ItemGrid_MenuClick compares
            ' against. The match is made on the lowercased, trimmed selection, so these keys only
            ' match if they are lowercase.
            ItemGrid.AddMenuSep()
            ItemGrid.AddMenu(StringResources.GetCachedString(1277080472), StringResources.GetCachedString(1276646325), String.Empty)
            ItemGrid.AddMenuSep()
            ItemGrid.AddMenu(StringResources.GetCachedString(1276450503), StringResources.GetCachedString(1276992767), String.Empty)
            ItemGrid.AddMenu(StringResources.GetCachedString(1276450336), StringResources.GetCachedString(1276450310), String.Empty)
            ' Column order matters elsewhere. Column 0 holds the item code and is read by the
            ' menu, by double-click and by FindRow after a save. Columns 1 to 3 are filled by
            ' RunSearch from the record fields it reads.
            ItemGrid.SetCol(StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276834912), CType(3, TiposDados), True, 0, False, Nothing, False)
            ItemGrid.SetCol(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276844944), CType(0, TiposDados), True, 0, False, Nothing, False)
            ItemGrid.SetCol(StringResources.GetCachedString(1276375638), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(False, True), CType(2, TiposDados), False, 0, False, Nothing, False)
            ItemGrid.SetCol(StringResources.GetCachedString(1276819533), String.Empty, CType(0, TiposDados), True, 0, False, Nothing, False)
            ' Rows therefore come only from RunSearch and cannot be inserted or removed by the
            ' user.
            ItemGrid.AllowInsertRemoveRows = False
            ' The grid starts hidden; the user has to run a search before any results show.
            SetWaitingState(True)
            flg_Abertura_Form = True
        End If
    End Sub

    ''' <summary>
    ''' Needs view access. An already-open ProductForm is hidden and reinitialized, then receives
    ''' the current item code in PhoneBox before it is shown or activated.
    ''' </summary>
    Public Sub OnItemLinkClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ItemSearchLink.LinkClicked
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646325), StringResources.GetCachedString(1276644140), DialogMode.View, True, String.Empty, False) Then
            If FormStateHelpers.IsFormOpen(StringResources.GetCachedString(1276956065)) Then
                My.Forms.ProductForm.Hide()
            End If
            My.Forms.ProductForm.Initialize(False)
            My.Forms.ProductForm.PhoneBox.Text = ItemCodeBox.Text
            FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, True, False, True, True, String.Empty, DialogMode.View, DialogResult.None)
        End If
    End Sub

    ''' <summary>
    ''' Single quotes are doubled before the code is concatenated into the filter, so O'B is sent as
    ''' O''B. Both reads use the same filter and the same table, and differ only in the field they
    ''' return.
    ''' </summary>
    Private Sub ItemCodeBox_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ItemCodeBox.TextChanged
        ItemNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & ItemCodeBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)
        UnitBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & ItemCodeBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)
    End Sub

    ''' <summary>
    ''' The first entry opens ProductForm and passes the code from column 0 only when the click hit
    ''' a real cell (row and column both at least 0). The other two entries call FindText, with
    ''' False and True respectively.
    ''' </summary>
    Private Sub ItemGrid_MenuClick(ByVal lRow As Integer, ByVal lCol As Integer, ByVal ItemSelecionado As String) Handles ItemGrid.MenuClick
        Select Case LCase(Trim(ItemSelecionado))
            Case StringResources.GetCachedString(1276646325)
                If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.View, DialogResult.None) AndAlso (lRow >= 0 And lCol >= 0) Then
                    My.Forms.ProductForm.PhoneBox.Text = ItemGrid.TextMatrix(lRow, 0)
                End If
            Case StringResources.GetCachedString(1276992767)
                ItemGrid.FindText(False, String.Empty)
            Case StringResources.GetCachedString(1276450310)
                ItemGrid.FindText(True, String.Empty)
        End Select
    End Sub

    ''' <summary>
    ''' Copying the code into ItemCodeBox fires its TextChanged handler, which fills name and unit.
    ''' A negative row is ignored.
    ''' </summary>
    Private Sub ItemGrid_DblClick(ByVal lRow As Integer, ByVal lCol As Integer) Handles ItemGrid.DblClick
        If lRow >= 0 Then
            ItemCodeBox.Text = ItemGrid.TextMatrix(lRow, 0)
        End If
    End Sub

    Private Sub SearchButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SearchButton.Click
        RunSearch()
    End Sub

    ''' <summary>
    ''' A new date makes the current listing stale, so it is hidden until the next search.
    ''' </summary>
    Private Sub ReferenceDatePicker_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ReferenceDatePicker.ValueChanged
        SetWaitingState(True)
    End Sub

    ''' <summary>
    ''' DateLabel turns red whenever the picker's value is before today, whatever the argument. With
    ''' True, only BusyLabel is shown. With False, the grid, its hint and DetailsGroup are shown. In
    ''' this form only RunSearch passes False, so results appear only after a search.
    ''' </summary>
    Private Sub SetWaitingState(ByVal aguardando As Boolean)
        If ReferenceDatePicker.Value < Now.Date Then
            DateLabel.ForeColor = System.Drawing.Color.Red
        Else
            DateLabel.ForeColor = System.Drawing.SystemColors.ControlText
        End If
        If aguardando Then
            BusyLabel.Visible = True
            GridHintLabel.Visible = False
            ItemGrid.Visible = False
            DetailsGroup.Visible = False
        Else
            BusyLabel.Visible = False
            GridHintLabel.Visible = True
            ItemGrid.Visible = True
            DetailsGroup.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The check runs only when the feature is on. The code is Val of DaysBox, so empty text is
    ''' looked up as 0. On a miss the user gets a warning, focus returns to DaysBox, and the method
    ''' returns False.
    ''' </summary>
    Private Function ValidateDaysCode() As Boolean
        If AccountingRules.IsFeatureEnabled2() AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1277005263) & CStr(Val(DaysBox.Text)), True, StringResources.GetCachedString(1276682617)) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275675590), MsgBoxStyle.Exclamation, String.Empty)
            NORRARA.Visual.Forms.Foco(DaysBox, True, True)
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' The allowed window is the argument in days. Users in the Coordenador role always get 180,
    ''' whatever is passed, and for other users an argument of 0 or less becomes 60. For example,
    ''' SaveAdjustment passes 0, so a date 61 days back fails while one 60 days back passes, because
    ''' the comparison is strict. DeleteDateAdjustments passes 15. Dates after today always fail.
    ''' </summary>
    Private Function ValidateReferenceDate(ByVal dias As Integer) As Boolean
        If AppSession.Session.Logger.GetUserRole() = UserRole.Coordenador Then
            dias = 180
        ElseIf dias <= 0 Then
            dias = 60
        End If
        If ReferenceDatePicker.Value < Now.Date.AddDays(-dias) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275675396) & CStr(dias) & StringResources.GetCachedString(1275675458), MsgBoxStyle.Exclamation, String.Empty)
            NORRARA.Visual.Forms.Foco(ReferenceDatePicker, True, True)
            Return False
        ElseIf ReferenceDatePicker.Value > Now.Date Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275675479), MsgBoxStyle.Exclamation, String.Empty)
            NORRARA.Visual.Forms.Foco(ReferenceDatePicker, True, True)
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the grid for the picked date and, when enabled, the DaysBox code. A record becomes
    ''' a row only if its quantity field is nonzero and AccountingRules.IsActiveRecord accepts its
    ''' code. The progress popup advances once for every record, shown or skipped.
    ''' </summary>
    Public Sub RunSearch()
        Dim rs As Recordset
        Dim progresso As PopUpProgress
        Dim linha As Integer
        Dim filtroDias As String = String.Empty
        ' Only a positive code adds a filter; 0, empty or negative text lists all codes.
        If AccountingRules.IsFeatureEnabled2() AndAlso Val(DaysBox.Text) > 0 Then
            filtroDias = StringResources.GetCachedString(1275674769) & CStr(Val(DaysBox.Text))
        End If
        ' The same filter text goes into two places in the query, so both parts of it use the same
        ' date and code.
        Dim filtro As String = StringResources.GetCachedString(1275674866) & AppSession.GetDatabase().CDataDB(CStr(ReferenceDatePicker.Value), True) & filtroDias & StringResources.GetCachedString(1276644587)
        Dim sql As String = StringResources.GetCachedString(1275675050) & filtro & StringResources.GetCachedString(1275675029) & filtro & StringResources.GetCachedString(1275675094)
        rs = Nothing
        ItemGrid.ClearRows()
        ' Redraw stays off while rows are added and is turned back on after the loop, whether or
        ' not the query returned rows.
        ItemGrid.AutoRedraw = False
        ' rs is used only when TBExecutaSql returns more than 0. Otherwise the grid stays empty
        ' but is still made visible by SetWaitingState(False) at the end.
        If AppSession.GetDatabase().TBExecutaSql(sql, rs, String.Empty, True, String.Empty, False) > 0 Then
            progresso = New PopUpProgress(Me)
            progresso.Show(rs.RecordCount, StringResources.GetCachedString(1275674933), String.Empty, True, True)
            Do While Not rs.EOF
                If rs.ValueDouble(StringResources.GetCachedString(1277075477), 9) <> 0 AndAlso AccountingRules.IsActiveRecord(rs.ValueStr(StringResources.GetCachedString(1276964611))) Then
                    linha = ItemGrid.AddRow()
                    ItemGrid.TextMatrix(linha, 0) = rs.ValueStr(StringResources.GetCachedString(1276964611))
                    ItemGrid.TextMatrix(linha, 1) = rs.ValueStr(StringResources.GetCachedString(1277014561))
                    ItemGrid.TextMatrix(linha, 2) = CStr(rs.ValueDouble(StringResources.GetCachedString(1277075477), 9))
                    ItemGrid.TextMatrix(linha, 3) = rs.ValueStr(StringResources.GetCachedString(1276650195))
                End If
                progresso.Update(-1, String.Empty, False)
                rs.MoveNext()
            Loop
            progresso.Hide(True)
            progresso = Nothing
        End If
        rs = Nothing
        ItemGrid.AutoRedraw = True
        SetWaitingState(False)
    End Sub

    ''' <summary>
    ''' Setting Handled stops the default Enter processing and moves focus to the quantity. Together
    ''' with QuantityBox_KeyDown, this lets a user go code, Enter, quantity, Enter to save.
    ''' </summary>
    Private Sub ItemCodeBox_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ItemCodeBox.KeyDown
        If eventArgs.KeyCode = Keys.Return OrElse eventArgs.KeyCode = Keys.Enter Then
            eventArgs.Handled = True
            NORRARA.Visual.Forms.Foco(QuantityBox, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Enter here saves directly, following the same path as SaveButton.
    ''' </summary>
    Private Sub QuantityBox_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles QuantityBox.KeyDown
        If eventArgs.KeyCode = Keys.Return OrElse eventArgs.KeyCode = Keys.Enter Then
            eventArgs.Handled = True
            SaveAdjustment()
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SaveButton.Click
        SaveAdjustment()
    End Sub

    ''' <summary>
    ''' The checks run in order and stop at the first failure: edit access, the date window (60
    ''' days, or 180 for Coordenador), the DaysBox code, that the item exists, that it is active,
    ''' and a positive quantity unless ExemptCheckBox is checked. Each failing check warns the user
    ''' and puts focus on the box at fault.
    ''' </summary>
    Private Sub SaveAdjustment()
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646202), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) AndAlso ValidateReferenceDate(0) AndAlso ValidateDaysCode() Then
            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646325), StringResources.GetCachedString(1276688218) & ItemCodeBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275674896), MsgBoxStyle.Exclamation, String.Empty)
                NORRARA.Visual.Forms.Foco(ItemCodeBox, True, True)
                Exit Sub
            End If
            If Not AccountingRules.IsActiveRecord(ItemCodeBox.Text) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275674996), MsgBoxStyle.Exclamation, String.Empty)
                NORRARA.Visual.Forms.Foco(ItemCodeBox, True, True)
                Exit Sub
            End If
            ' Checking ExemptCheckBox skips the positive-quantity rule. Its handler also empties
            ' QuantityBox and makes it read-only.
            If Not ExemptCheckBox.Checked AndAlso NORRARA.Numeros.ValEx(QuantityBox.Text, CType(0, NORRARA.Numeros.TiposNumerosValEx)) <= 0 Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275678388), MsgBoxStyle.Exclamation, String.Empty)
                NORRARA.Visual.Forms.Foco(QuantityBox, True, True)
                Exit Sub
            End If
            Dim diferenca As Double
            ' The balance is taken at the picked date for the DaysBox code. If it already equals
            ' the counted quantity there is nothing to record, and the user is told so.
            Dim saldoAtual As Double = AccountingRules.GetBalance(ItemCodeBox.Text, False, True, ReferenceDatePicker.Value, True, CInt(Val(DaysBox.Text)))
            Dim qtdeContada As Double = NORRARA.Numeros.ValEx(QuantityBox.Text, CType(0, NORRARA.Numeros.TiposNumerosValEx))
            If saldoAtual = qtdeContada Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275678461), MsgBoxStyle.Exclamation, String.Empty)
                Exit Sub
            End If
            ' The difference is rounded to 4 decimals; its sign picks the direction and its size
            ' is the amount saved. For example, a balance of 12.5 with 10 counted gives -2.5:
            ' entrada is False and 2.5 is saved. With 15 counted it gives +2.5 and entrada is
            ' True.
            diferenca = Math.Round(qtdeContada - saldoAtual, 4)
            Dim entrada As Boolean = diferenca > 0
            diferenca = Math.Abs(diferenca)
            ' The description is a prefix plus today's date, while ReferenceDatePicker.Value is
            ' passed as the record's date. On success the grid is rebuilt, the row for the
            ' adjusted code is located in column 0, and both boxes are cleared so the next item
            ' can be entered.
            If AccountingRules.ValidateAndSaveRecord(StringResources.GetCachedString(1275678227) & NORRARA.Formatacao.CDataBrasil(DateTime.Today, False, StringResources.GetCachedString(1276649005)), diferenca, ItemCodeBox.Text, String.Empty, String.Empty, entrada, RecordKind.None, String.Empty, 0, 0, ReferenceDatePicker.Value, True, True, True, CInt(Val(DaysBox.Text)), 0) Then
                RunSearch()
                ItemGrid.FindRow(0, ItemCodeBox.Text, Nothing, True)
                ItemCodeBox.Text = String.Empty
                QuantityBox.Text = String.Empty
                NORRARA.Visual.Forms.Foco(ItemCodeBox, True, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Managers see the zero-all entry. Only managers who are also administrators see the delete
    ''' entry. Any other result from ShowPopupMenu, including no choice, matches no case and does
    ''' nothing. Both target methods check the role again themselves.
    ''' </summary>
    Private Sub MenuButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuButton.Click
        Dim menuOpcoes As PopUpMenu = New PopUpMenu()
        menuOpcoes.Title = StringResources.GetCachedString(1275598278)
        Dim opcao As String
        If AppSession.Session.Logger.IsManager() Then
            menuOpcoes.AddMenu(StringResources.GetCachedString(1275678323), StringResources.GetCachedString(1275678303), False, False, True, True, Nothing)
            If AppSession.Session.Logger.IsAdministrator() Then
                menuOpcoes.AddSep()
                menuOpcoes.AddMenu(StringResources.GetCachedString(1275678643), StringResources.GetCachedString(1275678708), False, False, True, True, Nothing)
            End If
        End If
        opcao = menuOpcoes.ShowPopupMenu(MenuButton)
        menuOpcoes = Nothing
        Select Case opcao
            Case StringResources.GetCachedString(1275678303)
                ZeroAllBalances()
            Case StringResources.GetCachedString(1275678708)
                DeleteDateAdjustments()
        End Select
    End Sub

    ''' <summary>
    ''' Administrators only. The code comes from DaysBox and is checked by ValidateDaysCode when the
    ''' feature is on; otherwise it is forced to 0. The date must fall within 15 days, or 180 for
    ''' Coordenador.
    ''' </summary>
    Private Sub DeleteDateAdjustments()
        If AppSession.Session.Logger.IsAdministrator() Then
            Dim codigoDias As Integer = CInt(Val(DaysBox.Text))
            If AccountingRules.IsFeatureEnabled2() Then
                If Not ValidateDaysCode() Then
                    Exit Sub
                End If
            Else
                codigoDias = 0
            End If
            Dim dataRef As Date = ReferenceDatePicker.Value
            If ValidateReferenceDate(15) Then
                ' DefaultButton2 makes the second button the default. The prompt includes the code
                ' only when it is positive, and shows the date twice.
                If NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1275678664) & If(codigoDias > 0, StringResources.GetCachedString(1275678563) & CStr(codigoDias), String.Empty) & StringResources.GetCachedString(1275678579) & NORRARA.Formatacao.CDataBrasil(dataRef, False, StringResources.GetCachedString(1276649005)) & StringResources.GetCachedString(1275678534) & NORRARA.Formatacao.CDataBrasil(dataRef, False, StringResources.GetCachedString(1276649005)) & StringResources.GetCachedString(1276641373), MsgBoxStyle.DefaultButton2, String.Empty) Then
                    ' The key passed to DeleteRecordByKey combines the database-formatted date
                    ' with the code. On success the user is told and the method exits; any other
                    ' result falls through to ExibeErros.
                    If AccountingRules.DeleteRecordByKey(StringResources.GetCachedString(1275677915) & AppSession.GetDatabase().CDataDB(CStr(dataRef), True) & StringResources.GetCachedString(1275677741) & CStr(codigoDias), False) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275677724), MsgBoxStyle.Information, String.Empty)
                        Exit Sub
                    End If
                    NORRARA.Geral.ExibeErros(StringResources.GetCachedString(1275677789))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Managers only. This method sets its own date window rather than calling
    ''' ValidateReferenceDate: 180 days back for every user, and no future dates. For each record
    ''' from the fixed query it reads the balance at the picked date and, when that balance is not
    ''' zero, saves an adjustment back to zero.
    ''' </summary>
    Private Sub ZeroAllBalances()
        If AppSession.Session.Logger.IsManager() Then
            Dim codigoDias As Integer = CInt(Val(DaysBox.Text))
            If AccountingRules.IsFeatureEnabled2() Then
                If Not ValidateDaysCode() Then
                    Exit Sub
                End If
            Else
                codigoDias = 0
            End If
            Dim rs As Recordset
            Dim dataRef As Date = ReferenceDatePicker.Value
            Dim diferenca As Double
            Dim qtdeAjustes As Integer
            If dataRef < Now.Date.AddDays(-180) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275678176), MsgBoxStyle.Exclamation, String.Empty)
                NORRARA.Visual.Forms.Foco(ReferenceDatePicker, True, True)
                Exit Sub
            End If
            If dataRef > Now.Date Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275675479), MsgBoxStyle.Exclamation, String.Empty)
                NORRARA.Visual.Forms.Foco(ReferenceDatePicker, True, True)
                Exit Sub
            End If
            If NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1275677999) & If(codigoDias > 0, StringResources.GetCachedString(1275678563) & CStr(codigoDias), String.Empty) & StringResources.GetCachedString(1275678579) & NORRARA.Formatacao.CDataBrasil(dataRef, False, StringResources.GetCachedString(1276649005)) & StringResources.GetCachedString(1275678057), MsgBoxStyle.DefaultButton2, String.Empty) Then
                ' The form is disabled and the wait cursor shown for the whole loop. Both are
                ' restored after the loop, before the summary message.
                Me.Enabled = False
                NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
                Dim saldoAtual, saldoNovo As Double
                Dim entrada As Boolean
                qtdeAjustes = 0
                rs = Nothing
                ' This path uses the shared AppSession.ProgressPopup rather than a new
                ' PopUpProgress as RunSearch does.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275678041), rs, String.Empty, True, String.Empty, False) > 0 Then
                    AppSession.ProgressPopup.Show(rs.RecordCount, String.Empty, String.Empty, True, True)
                    Do While Not rs.EOF
                        saldoAtual = AccountingRules.GetBalance(rs.ValueStr(StringResources.GetCachedString(1276964611)), False, True, dataRef, False, codigoDias)
                        saldoNovo = 0
                        If saldoAtual <> saldoNovo Then
                            ' The target is always 0, so the sign flips the balance. A balance of
                            ' 7 gives -7 (entrada False, 7 saved), and a balance of -3 gives +3
                            ' (entrada True, 3 saved).
                            diferenca = Math.Round(saldoNovo - saldoAtual, 4)
                            entrada = diferenca > 0
                            diferenca = Math.Abs(diferenca)
                            If AccountingRules.ValidateAndSaveRecord(StringResources.GetCachedString(1275677221) & NORRARA.Formatacao.CDataBrasil(DateTime.Today, False, StringResources.GetCachedString(1276649005)), diferenca, rs.ValueStr(StringResources.GetCachedString(1276964611)), String.Empty, String.Empty, entrada, RecordKind.None, String.Empty, 0, 0, dataRef, True, False, True, codigoDias, 0) Then
                                ' Only saves that return True are counted, so the figure in the
                                ' final message can be lower than the number of nonzero balances.
                                qtdeAjustes += 1
                            End If
                        End If
                        AppSession.ProgressPopup.Update(-1, String.Empty, False)
                        rs.MoveNext()
                    Loop
                End If
                rs = Nothing
                AppSession.ProgressPopup.Hide(True)
                NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                Me.Enabled = True
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275677185) & If(codigoDias > 0, StringResources.GetCachedString(1275678563) & CStr(codigoDias), String.Empty) & StringResources.GetCachedString(1275677210) & CStr(qtdeAjustes), MsgBoxStyle.Information, String.Empty)
                RunSearch()
                Me.BringToFront()
                NORRARA.Visual.Forms.Foco(Me, True, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' SelectPrintMode returns -1 when the user cancels; otherwise it can change opcoes(0), and a
    ''' value of 1 limits the report to records with a nonzero quantity. Only mode 1 builds a page.
    ''' Any other mode still initializes the preview and runs FinishPrintOutput.
    ''' </summary>
    Private Sub PreviewButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PreviewButton.Click
        Dim cabecalhoColunas, linhas As System.Text.StringBuilder
        Dim rs As Recordset
        Dim modoImpressao As Integer
        Dim opcoesSaldo() As NumberedLabel
        Dim progresso As PopUpProgress
        Dim numLinha As Integer
        Dim somenteComSaldo, usaDias, semDias As Boolean
        Dim filtro As String
        Dim opcoes As Array = New String() {StringResources.GetCachedString(1275677294)}
        modoImpressao = ReportHelper.SelectPrintMode(False, True, opcoes, Me.Name, False, False)
        If modoImpressao <> -1 Then
            somenteComSaldo = Val(opcoes(0)) = 1
            usaDias = AccountingRules.IsFeatureEnabled2()
            semDias = usaDias AndAlso Val(DaysBox.Text) = 0
            NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
            Me.Enabled = False
            My.Forms.PrintPreviewForm.Initialize(modoImpressao, True)
            Dim cabecalho, sql As String
            Dim saldo As Double
            If modoImpressao = 1 Then
                cabecalho = ReportHelper.BuildReportHeader(StringResources.GetCachedString(1275677276), If(somenteComSaldo, StringResources.GetCachedString(1275677674), StringResources.GetCachedString(1275677584)) & StringResources.GetCachedString(1276644595) & If(semDias, StringResources.GetCachedString(1275677657), String.Empty), True, -1, True, True, True, False, False, Nothing)
                ' The report filters on today's date, not on the picker's date.
                filtro = StringResources.GetCachedString(1275674866) & AppSession.GetDatabase().CDataDB(CStr(Now.Date), True) & StringResources.GetCachedString(1276644587)
                sql = StringResources.GetCachedString(1275675050) & filtro & StringResources.GetCachedString(1275675029) & filtro & StringResources.GetCachedString(1275677502)
                ' When the feature is on and DaysBox is nonzero, options are loaded for that code;
                ' otherwise -1 is passed.
                opcoesSaldo = AccountingRules.LoadOptions(CInt(If(usaDias AndAlso Not semDias, Val(DaysBox.Text), -1)))
                ' The header has a first row of four fixed cells plus one cell per option, and a
                ' second row of two cells per option. This matches the column count passed to
                ' GeraHtmlPaginadoTabela below, 4 + 2 per option: three options give 10 columns.
                cabecalhoColunas = New System.Text.StringBuilder(StringResources.GetCachedString(1276680178))
                cabecalhoColunas.Append(StringResources.GetCachedString(1275677552))
                cabecalhoColunas.Append(StringResources.GetCachedString(1275676853))
                cabecalhoColunas.Append(StringResources.GetCachedString(1275676925))
                cabecalhoColunas.Append(StringResources.GetCachedString(1275676724))
                For Each opcao As NumberedLabel In opcoesSaldo
                    cabecalhoColunas.Append(StringResources.GetCachedString(1275676796) & opcao.FormatLabel() & StringResources.GetCachedString(1276680132))
                Next
                cabecalhoColunas.Append(StringResources.GetCachedString(1276680144))
                cabecalhoColunas.Append(StringResources.GetCachedString(1276680178))
                For Each opcao As NumberedLabel In opcoesSaldo
                    cabecalhoColunas.Append(StringResources.GetCachedString(1275677092))
                    cabecalhoColunas.Append(StringResources.GetCachedString(1275677153))
                Next
                cabecalhoColunas.Append(StringResources.GetCachedString(1276680144))
                linhas = New System.Text.StringBuilder()
                rs = Nothing
                If AppSession.GetDatabase().TBExecutaSql(sql, rs, String.Empty, True, String.Empty, False) > 0 Then
                    progresso = New PopUpProgress(Me)
                    progresso.Show(rs.RecordCount, StringResources.GetCachedString(1275674933), String.Empty, True, True)
                    ' numLinha counts only the rows actually written, starting at 1, so skipped
                    ' records leave no gaps in the numbering.
                    numLinha = 1
                    Do While Not rs.EOF
                        If Not somenteComSaldo OrElse rs.ValueDouble(StringResources.GetCachedString(1277075477), 9) <> 0 Then
                            If AccountingRules.IsActiveRecord(rs.ValueStr(StringResources.GetCachedString(1276964611))) Then
                                linhas.Append(StringResources.GetCachedString(1276680178))
                                linhas.Append(StringResources.GetCachedString(1276885811) & CStr(numLinha) & StringResources.GetCachedString(1276679197))
                                linhas.Append(StringResources.GetCachedString(1276885811) & rs.ValueStr(StringResources.GetCachedString(1276964611)) & StringResources.GetCachedString(1276679197))
                                linhas.Append(StringResources.GetCachedString(1276885811) & rs.ValueStr(StringResources.GetCachedString(1276650195)) & StringResources.GetCachedString(1276679197))
                                linhas.Append(StringResources.GetCachedString(1276885811) & rs.ValueStr(StringResources.GetCachedString(1277014561)) & StringResources.GetCachedString(1276679197))
                                For Each opcao As NumberedLabel In opcoesSaldo
                                    ' An option with number 0 or below shows the record's own
                                    ' quantity field. A positive number shows GetBalance as of
                                    ' today for that number. Each option writes two cells, which
                                    ' keeps every row as wide as the header.
                                    If opcao.Number <= 0 Then
                                        linhas.Append(StringResources.GetCachedString(1275677176) & ReportHelper.FormatUnitCell(CStr(rs.ValueDouble(StringResources.GetCachedString(1277075477), 9)), String.Empty, False) & StringResources.GetCachedString(1276679197))
                                        linhas.Append(StringResources.GetCachedString(1275676976))
                                    Else
                                        saldo = AccountingRules.GetBalance(rs.ValueStr(StringResources.GetCachedString(1276964611)), False, False, Now.Date, False, opcao.Number)
                                        linhas.Append(StringResources.GetCachedString(1275677176) & ReportHelper.FormatUnitCell(CStr(saldo), String.Empty, False) & StringResources.GetCachedString(1276679197))
                                        linhas.Append(StringResources.GetCachedString(1275676976))
                                    End If
                                Next
                                linhas.Append(StringResources.GetCachedString(1276680144))
                                numLinha += 1
                            End If
                        End If
                        progresso.Update(-1, String.Empty, False)
                        rs.MoveNext()
                    Loop
                    progresso.Hide(True)
                    progresso = Nothing
                End If
                rs = Nothing
                My.Forms.PrintPreviewForm.AddPage(NORRARA.XHtml.GeraHtmlPaginadoTabela(StringResources.GetCachedString(1275677276), String.Empty, cabecalhoColunas.ToString(), linhas.ToString(), cabecalho, 4 + opcoesSaldo.Length * 2, True, False, String.Empty, 8, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), String.Empty), String.Empty, True, False)
                cabecalhoColunas = Nothing
                linhas = Nothing
            End If
            NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
            Me.Enabled = True
            ReportHelper.FinishPrintOutput(modoImpressao, True, False, False, String.Empty, False)
            Me.BringToFront()
            NORRARA.Visual.Forms.Foco(Me, True, True)
        End If
    End Sub

    ''' <summary>
    ''' The output mode lives on AppSession and is shared, so it is set to 1 only while the preview
    ''' routine runs and then set back to 0.
    ''' </summary>
    Private Sub PrintButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PrintButton.Click
        AppSession.OutputMode = CType(1, TiposSaida)
        PreviewButton_Click(PreviewButton, New System.EventArgs())
        AppSession.OutputMode = CType(0, TiposSaida)
    End Sub

    ''' <summary>
    ''' Checking the box makes QuantityBox read-only and clears it; unchecking makes it editable
    ''' again but leaves it empty.
    ''' </summary>
    Private Sub ExemptCheckBox_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ExemptCheckBox.CheckedChanged
        If ExemptCheckBox.Checked Then
            QuantityBox.ReadOnly = True
            QuantityBox.Text = String.Empty
        Else
            QuantityBox.ReadOnly = False
        End If
    End Sub

End Class
