''' <summary>
''' Lets the user pick a source and a target for amounts on a filtered set of items, computes new
''' amounts from the source in one of several adjustment modes, and shows them in a checkable
''' selection dialog. A source or target can be a plain field, a group or a plan. After the user
''' confirms, the checked rows are written back to the database and each outcome is logged to a text
''' file on the desktop, which is then opened. Initialize fills the three combos and fixes the log
''' path once per instance, and the combo handlers keep the plan controls in step with the last
''' combo entry. GenerateButton_Click validates the input, builds a criteria string from the filter
''' boxes and passes it to ReajustarPrecos, which uses CampoNovoPreco and NovoPreco to turn combo
''' text into field names. The lookup TextChanged handlers and link handlers only fill name boxes or
''' open related forms.
''' </summary>
Public NotInheritable Class ExportReportForm
#Region "  Variaveis "
    ' ## Cadastro de Variaveis Locais
    ' ## Ao efetuar a declaração de variaveis nesta seção,
    ' ## acrescente o prefixo "mVar" antes do nome da variável
    '
    Private mVarArquivoLog As String

#End Region

    ''' <summary>
    ''' Only builds the designer controls; combo contents, lookup configuration and the log path are
    ''' set up later by Initialize, called from the Load handler.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

#Region "  Eventos Proprios "

#Region " Validar Campos na Saida do Componente "

    ''' <summary>
    ''' Shared visibility rule for both period combos; SecondPeriodCombo's handler delegates here so
    ''' either combo's change applies the same logic.
    ''' </summary>
    Private Sub FirstPeriodCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstPeriodCombo.SelectedIndexChanged
        ' The plan controls show when either combo sits on its closing entry, which Initialize
        ' always adds last. "Or" evaluates both sides. An empty combo has SelectedIndex -1 and
        ' Count - 1 also -1, so an empty combo counts as being on its last entry.
        If FirstPeriodCombo.SelectedIndex = FirstPeriodCombo.Items.Count - 1 Or SecondPeriodCombo.SelectedIndex = SecondPeriodCombo.Items.Count - 1 Then
            AmountLink.Visible = True
            AmountCodeBox.Visible = True
            SearchAmountButton.Visible = True
            TotalAmountBox.Visible = True
            ExcludeCheckBox.Visible = True
        Else
            AmountLink.Visible = False
            AmountCodeBox.Visible = False
            SearchAmountButton.Visible = False
            TotalAmountBox.Visible = False
            ExcludeCheckBox.Visible = False
        End If

        ' Steps either combo off the two marker entries that Initialize places before and after
        ' the database-loaded group items. For example, choosing the leading marker moves to the
        ' first group item. The index bound keeps the step inside the list, and the assignment
        ' raises SelectedIndexChanged again, so this routine re-runs with the new selection.
        If (SecondPeriodCombo.Text = StringResources.GetCachedString(1277127105) Or SecondPeriodCombo.Text = StringResources.GetCachedString(1276442629)) _
                    AndAlso SecondPeriodCombo.SelectedIndex < SecondPeriodCombo.Items.Count - 1 Then
            SecondPeriodCombo.SelectedIndex = SecondPeriodCombo.SelectedIndex + 1
        End If

        If (FirstPeriodCombo.Text = StringResources.GetCachedString(1277127105) Or FirstPeriodCombo.Text = StringResources.GetCachedString(1276442629)) _
                    AndAlso FirstPeriodCombo.SelectedIndex < FirstPeriodCombo.Items.Count - 1 Then
            FirstPeriodCombo.SelectedIndex = FirstPeriodCombo.SelectedIndex + 1
        End If
    End Sub

    Private Sub SecondPeriodCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SecondPeriodCombo.SelectedIndexChanged
        ' Passes FirstPeriodCombo as sender; the routine reads both combos directly, so the sender
        ' does not matter.
        FirstPeriodCombo_SelectedIndexChanged(FirstPeriodCombo, New System.EventArgs)
    End Sub

    Private Sub ExcludeCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExcludeCheckBox.CheckedChanged
        ' Checking the box hides and disables the four plan controls so that no plan code is
        ' entered; unchecking restores them. The period rule above sets their visibility again on
        ' its next run without reading this box.
        Dim mVarEditaPlano As Boolean = Not ExcludeCheckBox.Checked

        Me.AmountLink.Enabled = mVarEditaPlano
        Me.AmountCodeBox.Enabled = mVarEditaPlano
        Me.TotalAmountBox.Enabled = mVarEditaPlano
        Me.SearchAmountButton.Enabled = mVarEditaPlano

        Me.AmountLink.Visible = mVarEditaPlano
        Me.AmountCodeBox.Visible = mVarEditaPlano
        Me.TotalAmountBox.Visible = mVarEditaPlano
        Me.SearchAmountButton.Visible = mVarEditaPlano
    End Sub

#End Region

#Region " Botoes "

    ''' <summary>
    ''' Validation depends on the adjustment type. For any PeriodTypeCombo entry other than the
    ''' first, the typed amount must be above zero. For the first entry the amount is not checked,
    ''' but neither period combo may rest on a group marker. Each failure shows a message, focuses
    ''' the offending control and returns before the form is disabled.
    ''' </summary>
    Private Sub GenerateButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GenerateButton.Click
        Dim mStrCriterios As String

        If PeriodTypeCombo.Text <> StringResources.GetCachedString(1276442742) Then
            If NORRARA.Numeros.ValEx(PendingTextBox.Text) <= 0 Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276442711), MsgBoxStyle.Exclamation, "")
                NORRARA.Visual.Forms.Foco(PendingTextBox, True, True)
                Exit Sub
            End If
        Else
            If SecondPeriodCombo.Text = StringResources.GetCachedString(1277127105) Or SecondPeriodCombo.Text = StringResources.GetCachedString(1276442629) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276443031), MsgBoxStyle.Exclamation, "")
                NORRARA.Visual.Forms.Foco(SecondPeriodCombo, True, True)
                Exit Sub
            End If
            If FirstPeriodCombo.Text = StringResources.GetCachedString(1277127105) Or FirstPeriodCombo.Text = StringResources.GetCachedString(1276442629) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276443132), MsgBoxStyle.Exclamation, "")
                NORRARA.Visual.Forms.Foco(FirstPeriodCombo, True, True)
                Exit Sub
            End If
        End If

        ' The form stays disabled with a wait cursor while ReajustarPrecos runs. ReajustarPrecos
        ' re-enables it around its own messages and its dialog, then disables it again, so the
        ' restore after the call is what finally leaves the form usable.
        NORRARA.Visual.Forms.Cursor(System.Windows.Forms.Cursors.WaitCursor)
        Me.Enabled = False

        ' Criteria are built as a text fragment that ReajustarPrecos passes to MontaCriteriosSql.
        ' Val returns 0 for empty or non-numeric text, so such numeric filters are skipped: "abc"
        ' in CarCodeBox adds nothing, while "15" appends the cached fragment followed by 15.
        mStrCriterios = ""
        If Val(CarCodeBox.Text) <> 0 Then
            mStrCriterios = mStrCriterios & StringResources.GetCachedString(1276442917) & Val(CarCodeBox.Text)
        End If
        If Val(NumberFilterBox.Text) <> 0 Then
            mStrCriterios = mStrCriterios & StringResources.GetCachedString(1276442880) & Val(NumberFilterBox.Text)
        End If
        If Trim(DocumentBox.Text) <> "" Then
            ' Single quotes are doubled, the standard SQL escape for a quote inside a string
            ' literal, before the text is placed between the two cached fragments.
            mStrCriterios = mStrCriterios & StringResources.GetCachedString(1276180112) & Replace(DocumentBox.Text, "'", "''") & StringResources.GetCachedString(1276645316)
        End If
        If Trim(FilterTextBox.Text) <> "" Then
            ' The free-text filter is wrapped on both sides with the database object's CarLike
            ' value and has its quotes doubled in the same way.
            mStrCriterios = mStrCriterios & StringResources.GetCachedString(1276442978) & AppSession.GetDatabase().CarLike & Replace(FilterTextBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)
        End If

        ' Returns True only when the user confirmed the selection dialog and the apply loop
        ' finished. A validation failure, an empty query result or a cancelled dialog returns
        ' False.
        Dim mBlnOk As Boolean = ReajustarPrecos(mStrCriterios)

        NORRARA.Visual.Forms.Cursor()
        Me.Enabled = True

        ' On success the log file written by ReajustarPrecos is opened through ExecutarCMD, using
        ' the path computed in Initialize.
        If mBlnOk Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276442951), MsgBoxStyle.Information, "")
            NORRARA.Geral.ExecutarCMD(mVarArquivoLog, "", False, True)
        End If
    End Sub

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Close()
    End Sub

#End Region

#Region " Pesquisas Rapidas "

    ''' <summary>
    ''' Each lookup button opens a search dialog keyed by a cached string and passes its paired text
    ''' box as the target. When that box's text changes, its TextChanged handler refreshes the
    ''' matching name field.
    ''' </summary>
    Private Sub CarSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CarSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645968), CarCodeBox, "", "", AddressSearchForm.FieldSlot.None, "")
    End Sub

    Private Sub DocumentSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DocumentSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), DocumentBox, "", "", AddressSearchForm.FieldSlot.None, "")
    End Sub

    Private Sub SearchCategoryButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchCategoryButton.Click
        ' The category lookup is narrowed by the car code when one is positive, as a cached prefix
        ' followed by the code (code 7 gives the prefix then 7); otherwise the filter is empty.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276902586), NumberFilterBox, If(Val(CarCodeBox.Text) > 0, StringResources.GetCachedString(1276446447) & Val(CarCodeBox.Text), ""), "", AddressSearchForm.FieldSlot.None, "")
    End Sub

    Private Sub SearchAmountButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchAmountButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), AmountCodeBox, "", "", AddressSearchForm.FieldSlot.None, "")
    End Sub

#End Region

#Region " Valida Saida do Campo "

    Private Sub CarCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CarCodeBox.TextChanged
        ' Every keystroke re-reads one field for the row matching Val of the code and overwrites
        ' CarNameBox; partial or non-numeric input looks up code 0.
        CarNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276684513), StringResources.GetCachedString(1276644309) & Val(CarCodeBox.Text), False)
    End Sub

    Private Sub DocumentBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DocumentBox.TextChanged
        ' Document codes are text, so they are quote-doubled and closed with the same fragment the
        ' criteria builder uses.
        DocumentNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(DocumentBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)
    End Sub

    Private Sub NumberFilterBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumberFilterBox.TextChanged
        ' The category name depends on both the car code and the number filter, but this handler
        ' runs only when NumberFilterBox changes.
        CategoryNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276689759), StringResources.GetCachedString(1276445844) & Val(CarCodeBox.Text) & StringResources.GetCachedString(1276682602) & Val(NumberFilterBox.Text), False)
    End Sub

    Private Sub AmountCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AmountCodeBox.TextChanged
        ' Uses the same lookup call, apart from the code, that ReajustarPrecos uses to name the
        ' plan in the dialog caption and the log.
        TotalAmountBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(AmountCodeBox.Text), False)
    End Sub

#End Region

#End Region

#Region "  Eventos Padroes "

    Private Sub ExportReportForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Sets the icon, registers the window in MainForm's window list, runs Initialize without
        ' forcing a reload, and focuses DocumentBox.
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276945963), 0)

        My.Forms.MainForm.UpdateWindowList(Text, Me.Name, False)

        Initialize(False)

        NORRARA.Visual.Forms.Foco(DocumentBox, True, True)
    End Sub

    Private Sub ExportReportForm_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Calls UpdateWindowList with the same arguments as on load, then disposes the form.
        My.Forms.MainForm.UpdateWindowList(Text, Me.Name, False)
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' A Static local in an instance method is kept per form instance, so without flgReinit the
    ''' body runs only the first time. Passing True runs it again and appends the period combo
    ''' entries again, while PeriodTypeCombo is cleared first.
    ''' </summary>
    Public Sub Initialize(Optional ByVal flgReinit As Boolean = False)
        Static tbInitializado As Boolean

        If Not flgReinit Then
            If tbInitializado Then
                Exit Sub
            End If
        End If

        ' One recordset variable is reused for both combo queries and released after each.
        Dim mrsTemp As NORRARA.Dados.Recordset = Nothing

        'Carrega Combo Planos
        FirstPeriodCombo.Enabled = False

        ' The first nine entries are fixed, and those at index 3 to 8 end with values from
        ' AccountingRules. NovoPreco reads the leading number of the selected text, so reordering
        ' or renumbering these entries changes which field is targeted.
        FirstPeriodCombo.Items.Add(StringResources.GetCachedString(1277126759))
        FirstPeriodCombo.Items.Add(StringResources.GetCachedString(1277126724))
        FirstPeriodCombo.Items.Add(StringResources.GetCachedString(1277127082))
        FirstPeriodCombo.Items.Add(StringResources.GetCachedString(1276993002) & AccountingRules.ReadConfiguredLabelD())
        FirstPeriodCombo.Items.Add(StringResources.GetCachedString(1276993009) & AccountingRules.GetDefaultUnitCode())
        FirstPeriodCombo.Items.Add(StringResources.GetCachedString(1276993020) & AccountingRules.GetDefaultUnitName())
        FirstPeriodCombo.Items.Add(StringResources.GetCachedString(1276992971) & AccountingRules.ReadConfiguredLabelA())
        FirstPeriodCombo.Items.Add(StringResources.GetCachedString(1276992982) & AccountingRules.ReadConfiguredLabelB())
        FirstPeriodCombo.Items.Add(StringResources.GetCachedString(1276992989) & AccountingRules.ReadConfiguredLabelC())

        ' Group entries are added only when the query returns rows, and they are bracketed by the
        ' two marker strings that the selection handler skips. Each group item carries its numeric
        ' code as ItemData, and ReajustarPrecos reads that code to switch into group mode.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277127043), mrsTemp, , True, "", False) > 0 Then
            FirstPeriodCombo.Items.Add(StringResources.GetCachedString(1277127105))
            While Not mrsTemp.EOF
                Dim ItemCombo As New NORRARA.Visual.ItemText("", "", "")
                ' The text starts with Val of the code, so a row with code 12 gives text beginning
                ' with 12 and ItemData "12".
                ItemCombo.Text = Val(mrsTemp.Value(StringResources.GetCachedString(1276647699))) & StringResources.GetCachedString(1276641789) & mrsTemp.Value(StringResources.GetCachedString(1276650351)) & StringResources.GetCachedString(1276446457)
                ItemCombo.ItemData = CStr(Val(mrsTemp.Value(StringResources.GetCachedString(1276647699))))
                FirstPeriodCombo.Items.Add(ItemCombo)
                mrsTemp.MoveNext()
            End While
            FirstPeriodCombo.Items.Add(StringResources.GetCachedString(1276442629))
        End If
        mrsTemp = Nothing
        ' The closing plan entry's text starts with the entry count before it is added, which
        ' equals its own index. With 9 fixed entries and no groups it starts with 9 at index 9;
        ' with two groups plus two markers it starts with 13. ReajustarPrecos treats SelectedIndex
        ' = Count - 1 as choosing this entry.
        FirstPeriodCombo.Items.Add(CStr(FirstPeriodCombo.Items.Count) & StringResources.GetCachedString(1276446422))
        ' Setting SelectedIndex raises the period handler while SecondPeriodCombo is still empty,
        ' so the visibility computed now is provisional.
        FirstPeriodCombo.SelectedIndex = 3
        FirstPeriodCombo.Enabled = True

        'Carrega Combo Planos de Módulos
        SecondPeriodCombo.Enabled = False
        ' This combo has one extra fixed entry at the start, ten in all, which shifts the labelled
        ' entries by one. CampoNovoPreco's cases are shifted by one against NovoPreco's, so value
        ' 4 here selects the same field as value 3 in FirstPeriodCombo.
        SecondPeriodCombo.Items.Add(StringResources.GetCachedString(1276446271))
        SecondPeriodCombo.Items.Add(StringResources.GetCachedString(1276446305))
        SecondPeriodCombo.Items.Add(StringResources.GetCachedString(1276446278))
        SecondPeriodCombo.Items.Add(StringResources.GetCachedString(1276446628))

        SecondPeriodCombo.Items.Add(StringResources.GetCachedString(1276993009) & AccountingRules.ReadConfiguredLabelD())
        SecondPeriodCombo.Items.Add(StringResources.GetCachedString(1276993020) & AccountingRules.GetDefaultUnitCode())
        SecondPeriodCombo.Items.Add(StringResources.GetCachedString(1276992971) & AccountingRules.GetDefaultUnitName())
        SecondPeriodCombo.Items.Add(StringResources.GetCachedString(1276992982) & AccountingRules.ReadConfiguredLabelA())
        SecondPeriodCombo.Items.Add(StringResources.GetCachedString(1276992989) & AccountingRules.ReadConfiguredLabelB())
        SecondPeriodCombo.Items.Add(StringResources.GetCachedString(1276446653) & AccountingRules.ReadConfiguredLabelC())

        ' Runs the same query again, because the first recordset was released, and builds the same
        ' group block with markers.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277127043), mrsTemp, , True, "", False) > 0 Then
            SecondPeriodCombo.Items.Add(StringResources.GetCachedString(1277127105))
            While Not mrsTemp.EOF
                Dim ItemCombo As New NORRARA.Visual.ItemText("", "", "")
                ItemCombo.Text = Val(mrsTemp.Value(StringResources.GetCachedString(1276647699))) & StringResources.GetCachedString(1276641789) & mrsTemp.Value(StringResources.GetCachedString(1276650351)) & StringResources.GetCachedString(1276446457)
                ItemCombo.ItemData = CStr(Val(mrsTemp.Value(StringResources.GetCachedString(1276647699))))
                SecondPeriodCombo.Items.Add(ItemCombo)
                mrsTemp.MoveNext()
            End While
            SecondPeriodCombo.Items.Add(StringResources.GetCachedString(1276442629))
        End If
        mrsTemp = Nothing
        ' Same closing-entry rule: ten fixed entries and no groups give an entry starting with 10
        ' at index 10. The default selection is the first entry.
        SecondPeriodCombo.Items.Add(CStr(SecondPeriodCombo.Items.Count) & StringResources.GetCachedString(1276446422))
        SecondPeriodCombo.SelectedIndex = 0
        SecondPeriodCombo.Enabled = True

        'Nome de Arquivo de Log
        mVarArquivoLog = NORRARA.Arquivos.RetornaPastaDesktop() & StringResources.GetCachedString(1276446600) & Now.ToString(StringResources.GetCachedString(1276446702)) & StringResources.GetCachedString(1276446660)

        'Configura Pesquisas Rapidas
        DocumentBox.Configura(NORRARA.Visual.TiposDados.Codigo, DocumentSearchButton, DocumentCodeLink, 0, False)
        ' Each Configura call ties an input box to a data type and, where given, to its search
        ' button and link label. PendingTextBox gets the Dinheiro type with no button or link.
        CarCodeBox.Configura(NORRARA.Visual.TiposDados.Numerico, CarSearchButton, CarLink, 0, False)
        NumberFilterBox.Configura(NORRARA.Visual.TiposDados.Numerico, SearchCategoryButton, DocumentLink, 0, False)
        PendingTextBox.Configura(NORRARA.Visual.TiposDados.Dinheiro, Nothing, Nothing, 0, False)
        AmountCodeBox.Configura(NORRARA.Visual.TiposDados.Numerico, SearchAmountButton, AmountLink, 0, False)

        'Carrega combo de novo preco
        PeriodTypeCombo.Items.Clear()
        ' ReajustarPrecos takes the leading number of the selected text as the adjustment mode.
        ' GenerateButton_Click treats this first entry specially by skipping the amount check.
        PeriodTypeCombo.Items.Add(StringResources.GetCachedString(1276442742))
        PeriodTypeCombo.Items.Add(StringResources.GetCachedString(1276446675))
        PeriodTypeCombo.Items.Add(StringResources.GetCachedString(1276446513))
        PeriodTypeCombo.Items.Add(StringResources.GetCachedString(1276446486))
        PeriodTypeCombo.Items.Add(StringResources.GetCachedString(1276446587))
        PeriodTypeCombo.Items.Add(StringResources.GetCachedString(1276446555))
        PeriodTypeCombo.SelectedIndex = 0

        ' Re-runs the visibility rule now that both period combos are complete, replacing the
        ' provisional result from when FirstPeriodCombo was filled.
        FirstPeriodCombo_SelectedIndexChanged(FirstPeriodCombo, New System.EventArgs)

        ' Set last, so an exception part-way through leaves the flag unset and the next call
        ' without flgReinit runs the body again.
        tbInitializado = True
    End Sub

#End Region

    ''' <summary>
    ''' Each link handler follows the same order: check access with a cached key pair, hide the
    ''' target form if it is already open, initialize it, copy the current code into it, then show
    ''' or activate it.
    ''' </summary>
    Public Sub OnFirstLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CarLink.LinkClicked
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276645968), StringResources.GetCachedString(1276644140), DialogMode.None, True, "", False) Then
            If FormStateHelpers.IsFormOpen(StringResources.GetCachedString(1276955727)) Then My.Forms.PageEntryForm.Hide()
            My.Forms.PageEntryForm.Initialize(False)
            My.Forms.PageEntryForm.CodeBox.Text = CarCodeBox.Text
            FormStateHelpers.ShowOrActivateForm(My.Forms.PageEntryForm, True, False, True, True, "", DialogMode.None, System.Windows.Forms.DialogResult.None)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the document code, which is copied into ProductForm's PhoneBox.
    ''' </summary>
    Public Sub OnSecondLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles DocumentCodeLink.LinkClicked
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646325), StringResources.GetCachedString(1276644140), DialogMode.None, True, "", False) Then
            If FormStateHelpers.IsFormOpen(StringResources.GetCachedString(1276956065)) Then My.Forms.ProductForm.Hide()
            My.Forms.ProductForm.Initialize(False)
            My.Forms.ProductForm.PhoneBox.Text = DocumentBox.Text
            FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, True, False, True, True, "", DialogMode.None, System.Windows.Forms.DialogResult.None)
        End If
    End Sub

    ''' <summary>
    ''' Opens the same form as the car link. When both the car code and the number filter are
    ''' positive it also loads that form's tree for the filter value. And evaluates both
    ''' comparisons.
    ''' </summary>
    Public Sub OnThirdLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles DocumentLink.LinkClicked
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276645968), StringResources.GetCachedString(1276644140), DialogMode.None, True, "", False) Then
            If FormStateHelpers.IsFormOpen(StringResources.GetCachedString(1276955727)) Then My.Forms.PageEntryForm.Hide()
            My.Forms.PageEntryForm.Initialize(False)
            My.Forms.PageEntryForm.CodeBox.Text = CarCodeBox.Text
            If Val(CarCodeBox.Text) > 0 And Val(NumberFilterBox.Text) > 0 Then
                My.Forms.PageEntryForm.LoadTree(CInt(Val(NumberFilterBox.Text)))
            End If
            FormStateHelpers.ShowOrActivateForm(My.Forms.PageEntryForm, True, False, True, True, "", DialogMode.None, System.Windows.Forms.DialogResult.None)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the plan code, which opens RecordEditorForm5.
    ''' </summary>
    Public Sub OnFourthLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles AmountLink.LinkClicked
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646232), StringResources.GetCachedString(1276644140), DialogMode.None, True, "", False) Then
            If FormStateHelpers.IsFormOpen(StringResources.GetCachedString(1276445887)) Then My.Forms.RecordEditorForm5.Hide()
            My.Forms.RecordEditorForm5.Initialize(False)
            My.Forms.RecordEditorForm5.CodeBox.Text = AmountCodeBox.Text
            FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, True, False, True, True, "", DialogMode.None, System.Windows.Forms.DialogResult.None)
        End If
    End Sub

    ''' <summary>
    ''' Works in four stages: resolve source and target (field, group or plan), run one query for
    ''' candidate rows, fill the selection dialog with current and computed amounts, and, after
    ''' confirmation, write the checked rows and log each outcome. The caller has already disabled
    ''' the form and set a wait cursor.
    ''' </summary>
    Private Function ReajustarPrecos(ByVal Criterios As String) As Boolean
        Dim mIntArquivoLog As Short
        Dim mIntGrupoValor As Integer
        Dim mIntFormaReajuste As Integer
        Dim mIntLinha As Integer
        Dim mIntGrupoNovo As Integer
        Dim mIntPlano As Integer
        Dim mStrExpressao As String
        Dim mlng_Ctrl As String
        Dim mStrGrupoCampo As String
        Dim mStrNovoGrupoCampo As String
        Dim mStrNomeItem As String
        Dim mStrExpressaoNovoPreco As String
        Dim TipoPlanos As Boolean
        Dim temGrupoValor As Boolean
        Dim mBlnRetorno As Boolean
        Dim temGrupoNovo As Boolean
        Dim Planos As Boolean
        Dim mDblPrecoNovo As Double
        Dim mDblPrecoAtual As Double
        Dim mDblValor As Double
        Dim mDblBase As Double
        Dim mRtsTemp As NORRARA.Dados.Recordset = Nothing

        mIntGrupoValor = 0
        Dim frmX As NORRARA.Visual.Telas.frmSelecionar

        ' Group items from Initialize carry their code as ItemData. When Val of the selected
        ' ItemData is 0, the field is chosen from the entry text instead.
        If Val(NORRARA.Visual.Forms.ItemData(SecondPeriodCombo, -1)) <> 0 Then
            mIntGrupoValor = CInt(Val(NORRARA.Visual.Forms.ItemData(SecondPeriodCombo, -1)))
        End If
        temGrupoValor = mIntGrupoValor <> 0

        mIntGrupoNovo = 0
        If Val(NORRARA.Visual.Forms.ItemData(FirstPeriodCombo, -1)) <> 0 Then
            mIntGrupoNovo = CInt(Val(NORRARA.Visual.Forms.ItemData(FirstPeriodCombo, -1)))
        End If
        temGrupoNovo = mIntGrupoNovo <> 0

        ' In group mode a fixed field name is used for the target. Otherwise NovoPreco maps
        ' FirstPeriodCombo's text to the target field, and CampoNovoPreco maps SecondPeriodCombo's
        ' text to the source field.
        If temGrupoNovo Then
            mStrNovoGrupoCampo = StringResources.GetCachedString(1276445921)
        Else
            mStrNovoGrupoCampo = NovoPreco()
        End If
        If temGrupoValor Then
            mStrGrupoCampo = StringResources.GetCachedString(1276445940)
        Else
            mStrGrupoCampo = CampoNovoPreco()
        End If

        ' Planos means the source combo is on its closing plan entry; TipoPlanos means the target
        ' combo is.
        Planos = (SecondPeriodCombo.SelectedIndex = SecondPeriodCombo.Items.Count - 1)
        TipoPlanos = (FirstPeriodCombo.SelectedIndex = FirstPeriodCombo.Items.Count - 1)

        ' In exclude mode the plan code is not used (0), and a plan source is refused unless the
        ' target is also a plan. Otherwise AmountCodeBox must hold a nonzero code that exists. The
        ' form and cursor are restored before each message because the caller disabled them.
        If Planos Or TipoPlanos Then
            If ExcludeCheckBox.Checked Then
                If Planos And Not TipoPlanos Then
                    Me.Enabled = True
                    NORRARA.Visual.Forms.Cursor()
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276445898), MsgBoxStyle.Exclamation, "")
                    NORRARA.Visual.Forms.Foco(AmountCodeBox, True, True)
                    Return False
                End If
                mIntPlano = 0
            Else
                mIntPlano = CInt(Val(AmountCodeBox.Text))
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & mIntPlano, True, StringResources.GetCachedString(1276682617)) Or mIntPlano = 0 Then
                    Me.Enabled = True
                    NORRARA.Visual.Forms.Cursor()
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276445785), MsgBoxStyle.Exclamation, "")
                    NORRARA.Visual.Forms.Foco(AmountCodeBox, True, True)
                    Return False
                End If
            End If
        Else
            mIntPlano = 0
        End If

        ' A plan selection overrides the field names chosen above with the fixed plan field.
        If Planos Then
            mStrGrupoCampo = StringResources.GetCachedString(1276445940)
        End If

        If TipoPlanos Then
            mStrNovoGrupoCampo = StringResources.GetCachedString(1276445921)
        End If

        ' CampoNovoPreco returns an empty name for an unmatched number, such as 0. The source then
        ' falls back to the target field, so new amounts are computed from the target's own
        ' current amount.
        If mStrGrupoCampo = "" Then
            mStrGrupoCampo = mStrNovoGrupoCampo
        End If

        ' The adjustment mode is Val of PeriodTypeCombo's text, which is 0 when the text has no
        ' leading number.
        mDblValor = NORRARA.Numeros.ValEx(PendingTextBox.Text)
        mIntFormaReajuste = CInt(Val(PeriodTypeCombo.Text))

        ' With a plan entry chosen, the criteria gain either a fixed fragment when no plan code is
        ' used or a fragment containing the plan code.
        If TipoPlanos Or Planos Then
            If mIntPlano = 0 Then
                Criterios &= StringResources.GetCachedString(1276446011)
            Else
                Criterios = Criterios & StringResources.GetCachedString(1276445357) & mIntPlano & StringResources.GetCachedString(1276644587)
            End If
        End If

        'Montando a expressão
        mStrExpressao = If(temGrupoValor, StringResources.GetCachedString(1276445684) & mIntGrupoValor & StringResources.GetCachedString(1276445599), If(Planos, StringResources.GetCachedString(1276445201) & mIntPlano & StringResources.GetCachedString(1276445599), StringResources.GetCachedString(1276180287) & mStrGrupoCampo))
        ' Both expressions choose, in order, a group code, the plan code or a plain field name;
        ' the source expression above is built the same way with a different suffix. Target group
        ' 12 gives the cached prefix, 12, then the cached suffix.
        mStrExpressaoNovoPreco = If(temGrupoNovo, StringResources.GetCachedString(1276445684) & mIntGrupoNovo & StringResources.GetCachedString(1276445547), If(TipoPlanos, StringResources.GetCachedString(1276445201) & mIntPlano & StringResources.GetCachedString(1276445547), StringResources.GetCachedString(1276180287) & mStrNovoGrupoCampo))

        ' Exclude mode swaps in fixed expressions and field names and uses its own query template
        ' without a plan code. Each row's own plan is then read from the result into grid column 7
        ' and used when writing.
        If (TipoPlanos Or Planos) And ExcludeCheckBox.Checked Then
            If TipoPlanos Then
                mStrExpressaoNovoPreco = StringResources.GetCachedString(1276445505)
                mStrNovoGrupoCampo = StringResources.GetCachedString(1276445921)
            End If
            If Planos Then
                mStrExpressao = StringResources.GetCachedString(1276444863)
                mStrGrupoCampo = StringResources.GetCachedString(1276445940)
            End If

            ' TBExecutaSql returns the row count; zero or less ends with a message, and the caller
            ' re-enables the form.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276444916) & mStrExpressaoNovoPreco & StringResources.GetCachedString(1276644857) & mStrExpressao & StringResources.GetCachedString(1276444730) & AppSession.GetDatabase().MontaCriteriosSql(Criterios, True) & StringResources.GetCachedString(1276445062), mRtsTemp, , False, "", False) <= 0 Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276445137), MsgBoxStyle.Exclamation, "")
                Return False
            End If
        Else
            ' When a plan entry is chosen and source and target resolve to the same field, the
            ' source expression is made by replacing one cached field name with another in the
            ' target expression. Every occurrence is replaced, with case-sensitive matching.
            If (TipoPlanos Or Planos) AndAlso mStrGrupoCampo = mStrNovoGrupoCampo Then
                mStrExpressao = Replace(mStrExpressaoNovoPreco, StringResources.GetCachedString(1276445921), StringResources.GetCachedString(1276445940), 1, -1, CompareMethod.Binary)
            End If

            ' The target expression is extended with the plan code, which is 0 when no plan is
            ' used, before the query is built.
            mStrExpressaoNovoPreco = mStrExpressaoNovoPreco & StringResources.GetCachedString(1276644857) & mIntPlano & StringResources.GetCachedString(1276444932)

            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276444916) & mStrExpressaoNovoPreco & StringResources.GetCachedString(1276644857) & mStrExpressao & StringResources.GetCachedString(1276179375) & AppSession.GetDatabase().MontaCriteriosSql(Criterios, True) & StringResources.GetCachedString(1276444953), mRtsTemp, , False, "", False) <= 0 Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276445137), MsgBoxStyle.Exclamation, "")
                Return False
            End If
        End If

        'tela de seleção
        frmX = New NORRARA.Visual.Telas.frmSelecionar
        ' The dialog is built hidden and cleared. Its caption joins both combo texts and, for a
        ' nonzero plan, the plan code and name.
        frmX.Hide()
        frmX.GridSelecao.ClearRows()
        frmX.GridSelecao.ClearCols()

        frmX.ConfiguraForm(StringResources.GetCachedString(1276442836), StringResources.GetCachedString(1276445005) & FirstPeriodCombo.Text & StringResources.GetCachedString(1276448316) & SecondPeriodCombo.Text & StringResources.GetCachedString(1276681075) & _
                    If(mIntPlano = 0, "", StringResources.GetCachedString(1276448282) & mIntPlano & StringResources.GetCachedString(1276645201) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & mIntPlano, False) & StringResources.GetCachedString(1276644207)), False, True)

        ' Rows are later written to columns 1 to 7 in the order defined here. The check state is
        ' read from column 0. The third and seventh definitions use the same keys as the recordset
        ' fields read into columns 3 and 7.
        frmX.GridSelecao.SetCol(StringResources.GetCachedString(1276448360), "", NORRARA.Visual.TiposDados.Codigo, True, 0, False, Nothing, False)
        frmX.GridSelecao.SetCol(StringResources.GetCachedString(1276819533), "", NORRARA.Visual.TiposDados.Characters, True, 0, False, Nothing, False)
        frmX.GridSelecao.SetCol(StringResources.GetCachedString(1276843879), "", NORRARA.Visual.TiposDados.Codigo, True, 0, False, Nothing, False)
        frmX.GridSelecao.SetCol(StringResources.GetCachedString(1276448383), ReportHelper.BuildDelimiterText(True), NORRARA.Visual.TiposDados.Dinheiro, True, 0, False, Nothing, False)
        frmX.GridSelecao.SetCol(StringResources.GetCachedString(1276448337), ReportHelper.BuildDelimiterText(True), NORRARA.Visual.TiposDados.Dinheiro, True, 0, False, Nothing, False)
        frmX.GridSelecao.SetCol(StringResources.GetCachedString(1276448683), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedQuantityText(True, True), NORRARA.Visual.TiposDados.Dinheiro, False, 0, False, Nothing, False)
        frmX.GridSelecao.SetCol(StringResources.GetCachedString(1276685264), "", NORRARA.Visual.TiposDados.Characters, True, 0, False, Nothing, False)

        ' Column 7 shows each row's plan and is visible only in exclude mode with a plan entry
        ' chosen.
        If Not ((TipoPlanos Or Planos) And ExcludeCheckBox.Checked) Then
            frmX.GridSelecao.ColVisible(7) = False
        End If

        frmX.GridSelecao.AutoRedraw = True
        frmX.GridSelecao.ClearRows()
        frmX.GridSelecao.AllowInsertRemoveRows = False

        ' The progress overlay is sized to the record count and advanced once per row.
        AppSession.ProgressOverlay.Show(mRtsTemp.RecordCount, "", "", True, True)

        While Not mRtsTemp.EOF
            With frmX.GridSelecao
                mIntLinha = .AddRow()
                .TextMatrix(mIntLinha, 1) = CStr(mRtsTemp.Value(StringResources.GetCachedString(1276644844)))
                .TextMatrix(mIntLinha, 2) = CStr(mRtsTemp.Value(StringResources.GetCachedString(1276650351)))
                .TextMatrix(mIntLinha, 3) = CStr(mRtsTemp.Value(StringResources.GetCachedString(1276843879)))
                ' Each amount passes through FormatTwoDecimals and ValEx, so the grid shows two
                ' decimals. Column 4 keeps the target's current amount for the later comparison,
                ' while mDblPrecoAtual ends up holding the source amount, which is the base for
                ' the adjustment.
                mDblPrecoAtual = NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimals(CStr(mRtsTemp.Value(mStrNovoGrupoCampo)), ""))
                .TextMatrix(mIntLinha, 4) = ReportHelper.FormatTwoDecimals(CStr(mDblPrecoAtual), "")
                mDblPrecoAtual = NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimals(CStr(mRtsTemp.Value(mStrGrupoCampo)), ""))
                .TextMatrix(mIntLinha, 5) = ReportHelper.FormatTwoDecimals(CStr(mDblPrecoAtual), "")

                mDblPrecoNovo = mDblPrecoAtual
                ' With source 100 and amount 10, mode 0 gives 10, mode 1 gives 110, mode 2 gives
                ' 110, mode 3 gives 90 and mode 4 gives 90. An amount of 0, or any other mode,
                ' leaves the source amount unchanged, which copies source to target.
                If mDblValor <> 0 Then
                    Select Case mIntFormaReajuste
                        Case 0
                            mDblPrecoNovo = mDblValor
                        Case 1
                            'Coloca Acrescimo no Valor Atual
                            mDblPrecoNovo = mDblPrecoAtual + mDblValor
                        Case 2
                            'Coloca Acrescimo no Valor Atual
                            mDblPrecoNovo = mDblPrecoAtual + mDblPrecoAtual * mDblValor / 100
                        Case 3
                            'Subtrai o valor digitado
                            mDblPrecoNovo = mDblPrecoAtual - mDblValor
                        Case 4
                            'Coloca Desconto no Valor Atual
                            mDblPrecoNovo = mDblPrecoAtual - mDblPrecoAtual * mDblValor / 100
                    End Select
                End If
                ' Formatting to two decimals and converting back stores the rounded value: 33.33
                ' plus 10 percent is 36.663, which becomes 36.66.
                mDblPrecoNovo = CDbl(ReportHelper.FormatTwoDecimals(CStr(mDblPrecoNovo), "")) 'arredonda

                .TextMatrix(mIntLinha, 6) = ReportHelper.FormatTwoDecimals(CStr(mDblPrecoNovo), "")
                If (TipoPlanos Or Planos) And ExcludeCheckBox.Checked Then
                    ' The cell holds the plan code, a separator, then the plan name, so Val on the
                    ' cell in the apply loop recovers the code.
                    .TextMatrix(mIntLinha, 7) = CStr(mRtsTemp.Value(StringResources.GetCachedString(1276685264)) & StringResources.GetCachedString(1276641789) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(mRtsTemp.Value(StringResources.GetCachedString(1276685264))), False))
                End If
            End With
            AppSession.ProgressOverlay.Update(-1, "", False)
            mRtsTemp.MoveNext()
        End While

        AppSession.ProgressOverlay.Hide(True)

        'Seleciona os itens para alterar
        frmX.GridSelecao.AutoRedraw = True
        NORRARA.Visual.Forms.Cursor()

        frmX.ItensAlterados = False
        ' ItensAlterados is reset before the modal dialog, so the footer line written at the end
        ' reflects only what the dialog sets during this run.
        frmX.ShowDialog()

        ' Disabled again for the write phase; the caller re-enables the form after this function
        ' returns.
        Me.Enabled = False
        NORRARA.Visual.Forms.Cursor(System.Windows.Forms.Cursors.WaitCursor)

        ' On cancel no log is opened and mIntArquivoLog stays 0, so the footer block below is
        ' skipped.
        If Not frmX.Ok Then
            mBlnRetorno = False
        Else
            'gera log
            mIntArquivoLog = CShort(FreeFile())
            ' OpenMode.Output creates or overwrites the file, so each confirmed run in the same
            ' form instance replaces the file at the path fixed in Initialize.
            FileOpen(mIntArquivoLog, mVarArquivoLog, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)

            PrintLine(mIntArquivoLog, StringResources.GetCachedString(1276448696))
            ' The header records the criteria described by DescreveWhere, the time and user, the
            ' plan, both combo texts, the adjustment type and the row count.
            PrintLine(mIntArquivoLog, StringResources.GetCachedString(1276448755) & NORRARA.Dados.SqlAnalisa.DescreveWhere(Criterios, False) & StringResources.GetCachedString(1276644207))
            PrintLine(mIntArquivoLog, StringResources.GetCachedString(1276448705) & Now & StringResources.GetCachedString(1276126690) & AppSession.Session.Logger.GetUserName())
            If mIntPlano = 0 Then
                PrintLine(mIntArquivoLog, StringResources.GetCachedString(1276448546))
            Else
                PrintLine(mIntArquivoLog, StringResources.GetCachedString(1276448565) & mIntPlano & StringResources.GetCachedString(1276641789) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & mIntPlano, False) & StringResources.GetCachedString(1276644207))
            End If
            PrintLine(mIntArquivoLog, StringResources.GetCachedString(1276448522) & FirstPeriodCombo.Text & StringResources.GetCachedString(1276644207))
            PrintLine(mIntArquivoLog, StringResources.GetCachedString(1276448610) & SecondPeriodCombo.Text & StringResources.GetCachedString(1276644207))
            PrintLine(mIntArquivoLog, PeriodTypeCombo.Text)
            PrintLine(mIntArquivoLog, StringResources.GetCachedString(1276448634))
            PrintLine(mIntArquivoLog, StringResources.GetCachedString(1276448592) & mRtsTemp.RecordCount & StringResources.GetCachedString(1276644207))

            PrintLine(mIntArquivoLog, New String("-"c, 200))
            PrintLine(mIntArquivoLog, StringResources.GetCachedString(1276447927) & Space(40) & StringResources.GetCachedString(1276447883))
            PrintLine(mIntArquivoLog, New String("-"c, 200))

            'Varre itens da tela, loga o que vai fazer e grava os itens marcados
            AppSession.ProgressOverlay.Show(frmX.GridSelecao.Rows, "", "", True, True)
            ' Only checked rows are processed, but progress advances for every row.
            For mIntCtrl As Integer = 0 To frmX.GridSelecao.Rows - 1
                If frmX.GridSelecao.CellChecked(mIntCtrl, 0) Then
                    mlng_Ctrl = frmX.GridSelecao.TextMatrix(mIntCtrl, 1)
                    mStrNomeItem = frmX.GridSelecao.TextMatrix(mIntCtrl, 2)
                    If (TipoPlanos Or Planos) And ExcludeCheckBox.Checked Then
                        ' In exclude mode each row's own plan code replaces mIntPlano, so the plan
                        ' update below targets that row's plan.
                        mIntPlano = CInt(Val(frmX.GridSelecao.TextMatrix(mIntCtrl, 7)))
                    End If
                    ' Column 4, the target's current amount, is compared with column 6, the new
                    ' amount.
                    mDblPrecoAtual = NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimals(frmX.GridSelecao.TextMatrix(mIntCtrl, 4), ""))
                    mDblPrecoNovo = NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimals(frmX.GridSelecao.TextMatrix(mIntCtrl, 6), ""))

                    ' There are three outcomes. A changed amount above zero is logged and written.
                    ' A changed amount of zero or less, such as -5, is only logged. An unchanged
                    ' amount, such as 50.00 to 50.00, is logged with a different marker.
                    If mDblPrecoAtual <> mDblPrecoNovo Then
                        If mDblPrecoNovo > 0 Then
                            PrintLine(mIntArquivoLog, NORRARA.Formatacao.FormatEx(StringResources.GetCachedString(1276645193) & mlng_Ctrl & StringResources.GetCachedString(1276644587) & mStrNomeItem, New String("@"c, 53) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276447960) & mDblPrecoAtual & StringResources.GetCachedString(1276447754) & mDblPrecoNovo & StringResources.GetCachedString(1276681075))
                            ' Group mode writes a record holding the new amount, the group code
                            ' and the item code. A plan target updates the row for this item and
                            ' plan. Otherwise the target field of the item row is updated.
                            If temGrupoNovo Then
                                AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276684451), New String() {StringResources.GetCachedString(1277095145), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276684478)}, New Object() {mDblPrecoNovo, mIntGrupoNovo, mlng_Ctrl}, StringResources.GetCachedString(1276645115) & mlng_Ctrl & StringResources.GetCachedString(1276870915) & mIntGrupoNovo, False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False, "")
                            ElseIf TipoPlanos Then
                                AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1276447774) & NORRARA.Numeros.ValExStr(CStr(mDblPrecoNovo), True), StringResources.GetCachedString(1276645115) & mlng_Ctrl & StringResources.GetCachedString(1276645067) & mIntPlano, True, "")
                            Else
                                AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276685106), mStrNovoGrupoCampo & StringResources.GetCachedString(1276683989) & NORRARA.Numeros.ValExStr(CStr(mDblPrecoNovo), True), StringResources.GetCachedString(1276648071) & mlng_Ctrl & StringResources.GetCachedString(1276645316), True, "")

                                ' This extra step runs only when the lower-cased source field
                                ' matches a cached name and a session setting reads 1. The base
                                ' comes from another session value and is replaced by the item's
                                ' own value when that is positive. With a positive base,
                                ' CalculaPercentual of the new amount over the base is stored in a
                                ' further item field: a session base of 80 and an item value of 0
                                ' leave the base at 80.
                                If LCase(mStrGrupoCampo) = StringResources.GetCachedString(1276345168) AndAlso Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276343909))) = 1 Then
                                    mDblBase = NORRARA.Numeros.ValEx(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276673707), StringResources.GetCachedString(1276989561)))
                                    If NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276343470), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & mlng_Ctrl & StringResources.GetCachedString(1276645316), False)) > 0 Then
                                        mDblBase = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276343470), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & mlng_Ctrl & StringResources.GetCachedString(1276645316), False))
                                    End If
                                    If mDblBase > 0 Then
                                        AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276685106), New String() {StringResources.GetCachedString(1276843849)}, New String() {ReportHelper.FormatQuantityCell(CStr(NORRARA.Numeros.CalculaPercentual(mDblPrecoNovo, mDblBase, True, True)), "", True)}, StringResources.GetCachedString(1276648071) & mlng_Ctrl & StringResources.GetCachedString(1276645316), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, "")
                                    End If
                                End If
                            End If
                        Else
                            PrintLine(mIntArquivoLog, NORRARA.Formatacao.FormatEx(StringResources.GetCachedString(1276645193) & mlng_Ctrl & StringResources.GetCachedString(1276644587) & mStrNomeItem, New String("@"c, 53) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276447856) & mDblPrecoAtual & StringResources.GetCachedString(1276447754) & mDblPrecoNovo & StringResources.GetCachedString(1276644207))
                        End If
                    Else
                        PrintLine(mIntArquivoLog, NORRARA.Formatacao.FormatEx(StringResources.GetCachedString(1276645193) & mlng_Ctrl & StringResources.GetCachedString(1276644587) & mStrNomeItem, New String("@"c, 53) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276448139) & mDblPrecoAtual & StringResources.GetCachedString(1276447754) & mDblPrecoNovo & StringResources.GetCachedString(1276644207))
                    End If
                End If
                AppSession.ProgressOverlay.Update(-1, "", False)
            Next
            mBlnRetorno = True
        End If

        ' Writes the footer, adds an extra line when the dialog reported changes, and closes the
        ' file. This runs only if the log was opened.
        If mIntArquivoLog > 0 Then
            PrintLine(mIntArquivoLog, New String("-"c, 200))
            PrintLine(mIntArquivoLog, StringResources.GetCachedString(1276448032))
            If frmX.ItensAlterados Then
                PrintLine(mIntArquivoLog, StringResources.GetCachedString(1276448057))
            End If
            FileClose(mIntArquivoLog)
        End If

        ' Disposes the dialog and hides the overlay on the confirmed path as well as after cancel.
        frmX.Dispose()
        frmX = Nothing

        AppSession.ProgressOverlay.Hide(True)

        mRtsTemp = Nothing

        Return mBlnRetorno
    End Function

    ''' <summary>
    ''' Maps the leading number of SecondPeriodCombo's text, 1 to 9, to a source field name. Any
    ''' other value returns an empty name, which ReajustarPrecos replaces with the target field.
    ''' Each n from 2 up returns NovoPreco's field for n - 1, and 1 returns NovoPreco's default
    ''' field.
    ''' </summary>
    Private Function CampoNovoPreco() As String
        Select Case Val(SecondPeriodCombo.Text)
            Case 2
                CampoNovoPreco = StringResources.GetCachedString(1277140707)
            Case 3
                CampoNovoPreco = StringResources.GetCachedString(1277140728)
            Case 4
                CampoNovoPreco = StringResources.GetCachedString(1276843849)
            Case 5
                CampoNovoPreco = StringResources.GetCachedString(1276989496)
            Case 6
                CampoNovoPreco = StringResources.GetCachedString(1276989445)
            Case 7
                CampoNovoPreco = StringResources.GetCachedString(1276989462)
            Case 8
                CampoNovoPreco = StringResources.GetCachedString(1276989539)
            Case 9
                CampoNovoPreco = StringResources.GetCachedString(1276989548)
            Case 1
                CampoNovoPreco = StringResources.GetCachedString(1277095414)
            Case Else
                CampoNovoPreco = ""
        End Select
    End Function

    ''' <summary>
    ''' Maps the leading number of FirstPeriodCombo's text, 1 to 8, to a target field name. Any
    ''' other value, including 0 and the plan entry's count, falls to the default field.
    ''' </summary>
    Private Function NovoPreco() As String
        Select Case Val(FirstPeriodCombo.Text)
            Case 1
                NovoPreco = StringResources.GetCachedString(1277140707)
            Case 2
                NovoPreco = StringResources.GetCachedString(1277140728)
            Case 3
                NovoPreco = StringResources.GetCachedString(1276843849)
            Case 4
                NovoPreco = StringResources.GetCachedString(1276989496)
            Case 5
                NovoPreco = StringResources.GetCachedString(1276989445)
            Case 6
                NovoPreco = StringResources.GetCachedString(1276989462)
            Case 7
                NovoPreco = StringResources.GetCachedString(1276989539)
            Case 8
                NovoPreco = StringResources.GetCachedString(1276989548)
            Case Else
                NovoPreco = StringResources.GetCachedString(1277095414)
        End Select
    End Function
End Class
