' Edits installment-plan records of one database table. A numeric code selects the record; its
' description, notes, minimum days, template, month and extra checkboxes are bound to form
' controls, and a grid holds each installment's percentage and due days. Initialize fills the
' combos and grid columns and then requests a new code; unless LockButton is checked, any change
' to the code text loads the matching record or clears the form, and the installment-count combo
' and minimum-days box rebuild the grid. SaveRecord validates the form, then writes a field-name
' array and a parallel value array whose tail holds two entries per grid row.
#Region " IMPORTS "
Imports NORRARA.Geral
Imports NORRARA.Dados
Imports NORRARA.Visual
Imports NORRARA.Visual.Forms

#End Region
''' <summary>
''' Sealed editor form; the grid, combos, checkboxes and text boxes it uses are declared outside
''' this code and are only read and written here.
''' </summary>
Public NotInheritable Class RecordEditorForm2

#Region " DECLARAÇÃO DE VARIÁVEIS "
    ''' <summary>
    ''' Guard checked by RefreshInstallments and ItemsGrid_Change. It is set to False while code
    ''' changes InstallmentCountCombo, so SelectedIndexChanged does not rebuild the grid midway, and
    ''' back to True before the one explicit rebuild.
    ''' </summary>
    Dim sngFormLoaded As Boolean
    ''' <summary>
    ''' Not assigned in this code; SaveRecord passes its negation to TBGravaRegistro, so callers
    ''' must set it before saving.
    ''' </summary>
    Public IsNewRecord As Boolean
    ''' <summary>
    ''' Reset to False at the start of each SaveRecord and set only from the TBGravaRegistro result,
    ''' so callers can read it after a save attempt.
    ''' </summary>
    Public IsSaved As Boolean
#End Region

#Region " DECLARAÇÃO DE SUBS E FUNCTIONS "
    ''' <summary>
    ''' Runs Initialize with False, so if it already ran the static flag makes this a no-op.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Atribui o Ícone
        Me.Icon = ResourceLoader.LoadIcon("icone_form_pcm.ico", 0)
        ' Passes the form caption and name to the main window so its window list reflects this
        ' form.
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Me.Name, False)
        Initialize(False)

    End Sub

    ''' <summary>
    ''' Refreshes the main window list again on close and then disposes the form through the base
    ''' class.
    ''' </summary>
    Private Sub Form_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Populates the combos and grid columns and primes the form with a fresh code. The static flag
    ''' makes later calls return at once unless By_def is True, which forces a full rebuild that
    ''' clears and refills every list.
    ''' </summary>
    Public Sub Initialize(Optional By_def As Boolean = False)
        Static sngFoiInicializado As Boolean

        If Not By_def AndAlso
           sngFoiInicializado Then Exit Sub

        Dim Contador As Int32

        ' Starts the status indicator with CodeTextBox as its associated control.
        StatusFlag.Start(New System.Windows.Forms.Control() {CodeTextBox})
        TemplateCombo.Items.Clear()
        ' Index 0 is the generic entry; Val of its text is 0, which is what SaveRecord stores as
        ' the template code when it stays selected.
        TemplateCombo.Items.Add("< Genérico >")
        Dim itm As String
        For Each itm In
            AccountingRules.GetFieldNames()
            TemplateCombo.Items.Add(itm)
        Next

        TemplateCombo.SelectedIndex = 0

        ExtraCheck1.Text = AccountingRules.GetDefaultUnitCode()
        ExtraCheck2.Text = AccountingRules.GetDefaultUnitName()
        ExtraCheck3.Text = AccountingRules.ReadConfiguredLabelA()
        ExtraCheck4.Text = AccountingRules.ReadConfiguredLabelB()
        ExtraCheck5.Text = AccountingRules.ReadConfiguredLabelC()
        ExtraCheck6.Text = AccountingRules.ReadConfiguredLabelD()

        ' Each item begins with its own index (0, 1, 2), so Val(StatusCombo.Text) in SaveRecord
        ' yields that index and the loader can use the stored number directly as SelectedIndex;
        ' reordering these items would break that round trip.
        StatusCombo.Items.Clear()
        StatusCombo.Items.Add(0 & " cada 30 dias(cada mês)")
        StatusCombo.Items.Add(1 & " cada 360 dias(cada ano)")
        StatusCombo.Items.Add(2 & " última parcela")
        StatusCombo.SelectedIndex = 0

#Region " PARCELAS "
        ' Column 0 holds the percentage share and column 1 the due days; every later TextMatrix
        ' call relies on this column order.
        ItemsGrid.ClearCols()
        ItemsGrid.SetCol("% Parcela", "Qtde. percentual das parcelas a serem geradas neste modelo.",
                         NORRARA.Visual.TiposDados.Numeros2Decimal,
                         False, 0, False, Nothing, False)

        ItemsGrid.SetCol("Dias", "Dias a Receber", NORRARA.Visual.TiposDados.Numeros, False, 0, False, Nothing, False)
        ' Rows cannot be added or removed by hand, so the row count always comes from
        ' RefreshInstallments.
        ItemsGrid.AllowInsertRemoveRows = False
        ItemsGrid.AutoRedraw = True

#End Region

#Region " MESES PARA PARCELAMENTO "

        ' Suppress RefreshInstallments while the count combo is refilled, since Clear and
        ' SelectedIndex would otherwise fire SelectedIndexChanged against a half-built list.
        sngFormLoaded = False
        InstallmentCountCombo.Items.Clear()

        ' Adds counts 1 through 36; Val of the selected text is the installment count used
        ' everywhere else.
        For Contador = 0 To 35
            InstallmentCountCombo.Items.Add(CStr(Contador + 1))

        Next Contador
        InstallmentCountCombo.SelectedIndex = 0
        sngFormLoaded = True

#End Region

        ' When the session feature check returns False, the apply-to-all option is hidden.
        ' SaveRecord still writes its checked state.
        If Not AppSession.Session.FeatureFlags.myq() Then
            ApplyToAllCheck.Visible = False
        End If

        CodeTextBox.Configura(NORRARA.Visual.TiposDados.Numeros, QuickSearchButton, Nothing, 0, False)
        DueDaysTextBox.Configura(NORRARA.Visual.TiposDados.Numeros, Nothing, Nothing, 0, False)

        ' Builds the grid once explicitly for the default count of 1, because the combo event was
        ' suppressed above.
        RefreshInstallments(InstallmentCountCombo, New EventArgs)
        ' Requests a new code; writing it to CodeTextBox fires CodeTextBox_TextChanged, which
        ' loads or clears the remaining fields before the status is set to Disabled.
        NewButton_Click(Nothing, Nothing)

        sngFoiInicializado = True
    End Sub
#End Region

#Region " TRATAMENTO DE EVENTOS DE OBJETOS  "
    ''' <summary>
    ''' Rebuilds the grid for the selected installment count, discarding any edited shares. With a
    ''' count of 1 the single row is fixed at 100% and 30 days. Otherwise DistributeRounding
    ''' supplies one share per row, and row i gets 30*(i+1) days, e.g. a count of 3 gives 30, 60 and
    ''' 90.
    ''' </summary>
    Public Sub RefreshInstallments(sender As Object, e As EventArgs) Handles InstallmentCountCombo.SelectedIndexChanged

        Dim ContLinhas As Integer
        Dim ContC As Integer

        Dim mes As List(Of Decimal)
        Dim ini As Int32

        ' Skips rebuilds triggered while the count combo is being filled or set programmatically.
        If Not sngFormLoaded Then Exit Sub

        ' Redraw and readiness are switched off while rows are rebuilt and switched back on at the
        ' end.
        ItemsGrid.AutoRedraw = False
        ItemsGrid.IsReady = False
        ItemsGrid.ClearRows()

        If Val(InstallmentCountCombo.Text) = 1 Then
            ContC = ItemsGrid.AddRow
            ItemsGrid.TextMatrix(ContC, 0) = "100"
            ItemsGrid.TextMatrix(ContC, 1) = 30
            ' With one installment the 100% share is not editable; the other branch re-enables
            ' editing.
            ItemsGrid.ColReadOnly(0) = True
        Else

            ' No fixed prefix (Nothing) and start index 0 means every share is produced by
            ' DistributeRounding; the number of rows equals the number of values it returns.
            mes = InstallmentPlan.DistributeRounding(CInt(Val(InstallmentCountCombo.Text)), 100, Nothing, 0)
            For ContLinhas = 0 To mes.Count - 1
                ini = ItemsGrid.AddRow
                ItemsGrid.TextMatrix(ini, 0) = NORRARA.Formatacao.
                         Formata_Numeros(Convert.ToDouble(mes(ContLinhas)),
                         2, False, String.Empty)
                ItemsGrid.TextMatrix(ini, 1) = 30 * (ContLinhas + 1)
            Next ContLinhas
            ItemsGrid.ColReadOnly(0) = False
        End If

        ItemsGrid.AutoRedraw = True
        ItemsGrid.IsReady = True

    End Sub
    ''' <summary>
    ''' When a share in column 0 changes and there is more than one installment, rows 0 through the
    ''' edited row are kept as typed. Only rows below it are recomputed.
    ''' </summary>
    Private Sub ItemsGrid_Change(row As Int32, col As Int32, data As Boolean) Handles ItemsGrid.Change
        ' Negative indices or a form still loading mean the change did not come from a user edit
        ' of a real cell.
        If row < 0 OrElse col < 0 OrElse Not sngFormLoaded Then Exit Sub
        If col = 0 AndAlso Val(InstallmentCountCombo.Text) > 1 Then
            Dim mes As New List(Of Decimal)
            Dim ini As Integer
            ' Collects the shares up to and including the edited row, each rounded to 2 decimals,
            ' as the fixed prefix.
            For i As Integer = 0 To row
                mes.Add(CDec(Math.Round(NORRARA.Numeros.ValEx(ItemsGrid.TextMatrix(i, 0),
                                                           NORRARA.Numeros.TiposNumerosValEx.Padrao), 2)))
            Next
            ' Recalculation starts just below the edited row. Editing row 0 of a 3-row plan
            ' rewrites rows 1 and 2; editing the last row gives a start index equal to the row
            ' count, so the loop below writes nothing.
            ini = row + 1
            mes = InstallmentPlan.DistributeRounding(CInt(Val(InstallmentCountCombo.Text)), 100, mes, ini)
            For Contador As Integer = ini To mes.Count - 1
                ItemsGrid.TextMatrix(Contador, 0) = NORRARA.Formatacao.Formata_Numeros(
                    Convert.ToDouble(mes(Contador)), 2, False, String.Empty)
            Next Contador
        End If
    End Sub
    ''' <summary>
    ''' Deletes the record whose key is built from the current code, after the access check for the
    ''' delete mode passes. The form stays disabled during the database call.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Dim Apagou As Boolean

        If AccessControl.CheckAccess(TipoCadastro(pTipoCadastro.Seguranca),
               TabUsuarios, DialogMode.Excluir, True, String.Empty, False) Then
            Me.Enabled = False

            Apagou = AppSession.GetDatabase().TBApagaRegistro(gbTables.paTITab,
                                                              gbCampos.paTICod & Val(CodeTextBox.Text),
                                                              True, True, False,
                                                              StringResources.GetCachedString(1276647978),
                                                              String.Empty, String.Empty)

            Me.Enabled = True
            ' A True result from the delete call signals Warning; otherwise the signal is Disabled
            ' when the flag is gray and Success when it is not.
            StatusFlag.Signal(If(Apagou, NORRARA.Visual.InfoFlag.Flags.Warning,
                              If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Disabled,
                                 NORRARA.Visual.InfoFlag.Flags.Success)))
        End If

    End Sub

    ''' <summary>
    ''' Validates the form in a fixed order, stopping at the first failure with a message and focus
    ''' on the offending control. It then writes the record and optionally runs a second update when
    ''' the apply-to-all box is checked.
    ''' </summary>
    Public Sub SaveRecord(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        IsSaved = False

        If AccessControl.CheckAccess(TipoCadastro(pTipoCadastro.Seguranca),
               TabUsuarios, DialogMode.Gravar, True, String.Empty, False) Then

            Dim tmp As Object = New System.Windows.Forms.TextBox() {CodeTextBox, DescriptionTextBox}
            ' Code and description are the required fields; the labels array supplies their names
            ' for the validation message.
            If FormStateHelpers.ValidateRequiredFields(New String() {"Código", "Documento"}, tmp, True) Then
                ' Variáveis locais para uso com os objetos da tela

                Dim ColsCopy As Short
                Dim ColValue As Short
                Dim Contador As Short
                Dim SomaPercentual As Decimal

                If Val(CodeTextBox.Text) <= 0 Then
                    MsgBox("É Obrigatório preencher com um código válido !", MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(CodeTextBox, True, True)
                    Exit Sub
                End If
                ' A minimum-days value is accepted only from 1 to 30; zero or empty means per-row
                ' due days are used instead.
                If Val(DueDaysTextBox.Text) > 0 AndAlso
                   (Val(DueDaysTextBox.Text) < 1 Or
                   Val(DueDaysTextBox.Text) > 30) Then
                    MsgBox(("Dias Mínimo deve ser um número entre 1 e 30 !"), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(DueDaysTextBox, True, True)
                    Exit Sub
                End If

                SomaPercentual = 0

                ' Per-row checks. Without minimum days the due days must strictly increase, so 30,
                ' 60, 60 fails at row 2. Every share rounded to 2 decimals must be non-zero, and
                ' the rounded shares are summed for the total check below.
                For ColsCopy = 0 To ItemsGrid.Rows - 1
                    If Val(DueDaysTextBox.Text) <= 0 AndAlso
                       ColsCopy > 0 AndAlso
                       ColsCopy <= ItemsGrid.Rows - 1 AndAlso
                       Val(ItemsGrid.TextMatrix(ColsCopy - 1, 1)) >=
                       Val(ItemsGrid.TextMatrix(ColsCopy, 1)) Then
                        MsgBox(("Dias a receber não podem conter valores iguais ou sem ser consecutivos !"),
                               MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
                        Exit Sub
                    End If
                    If Math.Round(NORRARA.Numeros.ValEx(ItemsGrid.TextMatrix(ColsCopy, 0),
                                                     NORRARA.Numeros.TiposNumerosValEx.Padrao), 2) = 0 Then
                        MsgBox(("% Parcelas devem ser maiores que Zero !"), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
                        Exit Sub
                    End If

                    SomaPercentual += Math.Round(NORRARA.Numeros.ValEx(ItemsGrid.TextMatrix(ColsCopy, 0),
                                                                    NORRARA.Numeros.TiposNumerosValEx.Padrao), 2)

                Next ColsCopy
                ' The total must be exactly 100 after rounding each share, e.g. three shares of
                ' 33.33 sum to 99.99 and are rejected by the next check.
                If SomaPercentual > 100 Then
                    MsgBox(("O Percentual de Parcelas não pode ultrapassar de 100% ! OBS: Soma de todos os grids é " _
                            & SomaPercentual & "  %"), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
                    Exit Sub
                End If

                If SomaPercentual < 100 Then
                    MsgBox(("O Percentual de Parcelas não pode ser menor que 100% ! OBS: Soma de todos os grids é " _
                     & SomaPercentual & "  %"), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
                    Exit Sub
                End If

                ' At least one of the eight month checkboxes must be ticked.
                If Not OptionCheck8.Checked And
                    Not OptionCheck7.Checked And
                    Not OptionCheck6.Checked And
                    Not OptionCheck5.Checked And
                    Not OptionCheck4.Checked And
                    Not OptionCheck3.Checked And
                    Not OptionCheck2.Checked And
                    Not OptionCheck1.Checked Then
                    MsgBox(("Deve ser selecionado pelo menos um mês para Gerar o Parcelamento !"), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(OptionCheck8, True, True)
                    Exit Sub
                End If

                ' The form is disabled only after all validations, because each validation exit
                ' leaves without re-enabling it.
                Me.Enabled = False

                ' When the status flag is gray and a record with this code already exists, a new
                ' code is fetched. LockButton is held checked around NewButton_Click so
                ' CodeTextBox_TextChanged does not reload or clear the fields being saved.
                If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(gbTables.paTITab,
                                      gbCampos.paTICod & Val(CodeTextBox.Text),
                                      True, StringResources.GetCachedString(1276682617)) Then
                    LockButton.Checked = True

                    NewButton_Click(NewButton, New EventArgs)
                    LockButton.Checked = False
                End If
                ' rNomeL holds column names and rValor the values at the same indices; entries 0
                ' to 22 are fixed fields and the grid pairs follow.
                Dim rNomeL(), rValor() As String

                ' The mapping from each checkbox to its field is positional, so the two arrays
                ' must stay aligned.
                ReDim rNomeL(22)

                rNomeL(0) = gbCampos.paCodRepar
                rNomeL(1) = gbCampos.paPrefixo
                rNomeL(2) = gbCampos.ptDiasMinimos
                rNomeL(3) = gbCampos.paCod
                rNomeL(4) = gbCampos.paDesc
                rNomeL(5) = gbCampos.paObserv
                rNomeL(6) = gbCampos.paQtdePar
                rNomeL(7) = gbCampos.paJan
                rNomeL(8) = gbCampos.paFev
                rNomeL(9) = gbCampos.paMar
                rNomeL(10) = gbCampos.paAbr
                rNomeL(11) = gbCampos.paJun
                rNomeL(12) = gbCampos.paJul
                rNomeL(13) = gbCampos.paAgo
                rNomeL(14) = gbCampos.paSet
                rNomeL(15) = gbCampos.paCla
                rNomeL(16) = gbCampos.paCli
                rNomeL(17) = gbCampos.paPla
                rNomeL(18) = gbCampos.paPag
                rNomeL(19) = gbCampos.paRec
                rNomeL(20) = gbCampos.paApl
                rNomeL(21) = gbCampos.paSaldoMigrado
                rNomeL(22) = gbCampos.paTitu

                ReDim rValor(22)

                rValor(0) = Val(TemplateCombo.Text)
                rValor(1) = Val(DueDaysTextBox.Text)
                ' Flag derived from DueDaysTextBox: 1 when minimum days are set, otherwise 0.
                rValor(2) = If(Val(DueDaysTextBox.Text) > 0, 1, 0)
                rValor(3) = Val(CodeTextBox.Text)
                rValor(4) = DescriptionTextBox.Text
                rValor(5) = NotesTextBox.Text
                rValor(6) = Val(InstallmentCountCombo.Text)
                ' Booleans are stored in a String array, so they are converted to their string
                ' form by the language.
                rValor(7) = OptionCheck8.Checked
                rValor(8) = OptionCheck7.Checked
                rValor(9) = OptionCheck6.Checked
                rValor(10) = OptionCheck5.Checked
                rValor(11) = OptionCheck4.Checked
                rValor(12) = OptionCheck3.Checked
                rValor(13) = OptionCheck2.Checked
                rValor(14) = OptionCheck1.Checked
                rValor(15) = ExtraCheck1.Checked
                rValor(16) = ExtraCheck2.Checked
                rValor(17) = ExtraCheck3.Checked
                rValor(18) = ExtraCheck4.Checked
                rValor(19) = ExtraCheck5.Checked
                rValor(20) = ExtraCheck6.Checked
                rValor(21) = ApplyToAllCheck.Checked
                ' Val of the status text reads its leading index (0, 1 or 2).
                rValor(22) = Val(StatusCombo.Text)

                ' UBound is 22, so the arrays grow by two slots per grid row; with 3 rows they end
                ' at index 28 and the pairs occupy 23/24, 25/26 and 27/28.
                ColsCopy = UBound(rNomeL)
                ReDim Preserve rNomeL(ColsCopy + ItemsGrid.Rows * 2)
                ReDim Preserve rValor(ColsCopy + ItemsGrid.Rows * 2)

                ColValue = 1
                Contador = ColsCopy + 1
                For ColsCopy = 0 To ItemsGrid.Rows - 1

                    ' Row numbers in the column names start at 1, matching how
                    ' CodeTextBox_TextChanged reads them back.
                    rNomeL(Contador) = gbCampos.paParc & ColValue & gbCampos.paColDias
                    rNomeL(Contador + 1) = gbCampos.paParc & ColValue & gbCampos.paColPerc
                    ' Per-row days are saved only when no minimum days are set; otherwise
                    ' ptCampoVazio is stored for that column.
                    rValor(Contador) = If(Val(DueDaysTextBox.Text) <= 0,
                                          Val(ItemsGrid.TextMatrix(ColsCopy, 1)),
                                          gbCampos.ptCampoVazio)
                    rValor(Contador + 1) = NORRARA.Formatacao.Formata_Numeros(
                        NORRARA.Numeros.ValEx(ItemsGrid.TextMatrix(ColsCopy, 0), NORRARA.Numeros.TiposNumerosValEx.Padrao),
                        2, False, String.Empty)

                    ColValue = ColValue + 1
                    Contador = Contador + 2
                Next ColsCopy

                IsSaved = AppSession.GetDatabase().TBGravaRegistro _
                      (gbTables.paTITab, rNomeL, rValor, gbCampos.paTICod & Val(
                                           CodeTextBox.Text),
                                           Not IsNewRecord,
                                           True, gbString.NovoCadastro,
                                           gbString.AlteraCadastro, True, False, False,
                                           String.Empty, String.Empty)

                ' The second update runs only after a successful save with apply-to-all checked;
                ' its failure shows a message but leaves IsSaved True.
                If IsSaved AndAlso ApplyToAllCheck.Checked AndAlso
                   Not AppSession.GetDatabase().TBAlteraRegistro(gbTables.paTITab,
                                                                 StringResources.GetCachedString(1276509009),
                                                                 StringResources.GetCachedString(1276171891) & Val(CodeTextBox.Text),
                                                                 True, String.Empty) Then
                    MsgBox(StringResources.GetCachedString(1276508326), MsgBoxStyle.Exclamation, String.Empty)
                End If

                rNomeL = Nothing
                rValor = Nothing

                Me.Enabled = True
                ' Success when saved; otherwise Disabled if the flag is gray, else Warning.
                StatusFlag.Signal(If(
                          IsSaved, NORRARA.Visual.InfoFlag.Flags.Success, If(
                          StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Disabled,
                          NORRARA.Visual.InfoFlag.Flags.Warning)))
            End If
        End If

    End Sub

    Private Sub FirstButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles FirstButton.Click

        DeMovimentoMod(NORRARA.Dados.TiposMov.Primeiro)

    End Sub

    Private Sub PreviousButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles PreviousButton.Click

        DeMovimentoMod(NORRARA.Dados.TiposMov.Anterior)

    End Sub

    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles NextButton.Click

        DeMovimentoMod(NORRARA.Dados.TiposMov.Proximo)

    End Sub

    Private Sub LastButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles LastButton.Click

        DeMovimentoMod(NORRARA.Dados.TiposMov.Ultimo)

    End Sub

    ''' <summary>
    ''' Shared by the four navigation buttons. CodeTextBox is passed as the target control, and any
    ''' code written into it goes through CodeTextBox_TextChanged, which loads the matching record.
    ''' </summary>
    Private Sub DeMovimentoMod(ByVal TipoMov As NORRARA.Dados.TiposMov)
        'Transfere Movimentação de Registros para o Form.
        AppSession.GetDatabase().TBMovimenta(gbTables.paTITab,
                                             gbCampos.paTICod & Val(CodeTextBox.Text),
                                             gbCampos.paCod, CodeTextBox,
                                             TipoMov, String.Empty, False, String.Empty)

    End Sub

    ''' <summary>
    ''' Puts a newly generated code into CodeTextBox, which fires the load handler (clearing the
    ''' fields if no record matches). The status is set to Disabled afterwards, so it overrides the
    ''' Warning that handler signals.
    ''' </summary>
    Private Sub NewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles NewButton.Click

        CodeTextBox.Text = AppSession.GetDatabase().TBNovoCodigo(gbTables.paTITab,
                                           gbCampos.paCod,
                                           String.Empty, False, True, False, String.Empty, String.Empty)
        NORRARA.Visual.Forms.Foco(CodeTextBox, True, True)

        StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Disabled)

    End Sub

    ''' <summary>
    ''' Opens the lookup dialog bound to CodeTextBox, so a chosen code reaches the form through
    ''' CodeTextBox_TextChanged.
    ''' </summary>
    Private Sub QuickSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles QuickSearchButton.Click
        FormStateHelpers.ShowLookupDialog(TipoCadastro(pTipoCadastro.Seguranca), CodeTextBox,
                                          String.Empty, String.Empty,
                                          AddressSearchForm.FieldSlot.Nenhum, String.Empty)

    End Sub

    ''' <summary>
    ''' Loads the record for the typed code, or resets every control when none is found; skipped
    ''' entirely while LockButton is checked. Field order matters here: DueDaysTextBox is set before
    ''' the grid so its handler sets column visibility first, and grid values are written after the
    ''' rows are rebuilt.
    ''' </summary>
    Private Sub CodeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles CodeTextBox.TextChanged

        Dim _set As NORRARA.Dados.Recordset = Nothing
        If Not LockButton.Checked Then
            Me.Enabled = False

            StatusFlag.Disabled = True
            Dim co As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            ' The query text is built from the table configuration, the code column and Val of the
            ' code; the return value is the row count, and _set receives the rows.
            Dim LinhasNoSet As Integer = co.TBExecutaSql(gbTables.paTIConfig _
                                                           & gbCampos.paCod & Val(CodeTextBox.Text), _set,
                                                           String.Empty, True, String.Empty, False)

            If LinhasNoSet > 0 Then
                DescriptionTextBox.Text = _set.Value(gbCampos.paDesc)
                NotesTextBox.Text = _set.Value(gbCampos.paObserv)
                DueDaysTextBox.Text = _set.Value(gbCampos.paPrefixo)
                TemplateCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(TemplateCombo,
                                                    Val(_set.Value(gbCampos.paCodRepar)), True, True, -1)

                ExtraCheck1.Checked = If(Val(_set.Value(gbCampos.paCla)) = 0, False, True)
                ExtraCheck2.Checked = If(Val(_set.Value(gbCampos.paCli)) = 0, False, True)
                ExtraCheck3.Checked = If(Val(_set.Value(gbCampos.paPla)) = 0, False, True)
                ExtraCheck4.Checked = If(Val(_set.Value(gbCampos.paPag)) = 0, False, True)
                ExtraCheck5.Checked = If(Val(_set.Value(gbCampos.paRec)) = 0, False, True)
                ExtraCheck6.Checked = If(Val(_set.Value(gbCampos.paApl)) = 0, False, True)

                ' The guard is cleared while the count combo is positioned so its event does not
                ' rebuild the grid; the single explicit rebuild follows.
                sngFormLoaded = False
                ItemsGrid.ClearRows()

                InstallmentCountCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(InstallmentCountCombo,
                                                     Val(_set.Value(gbCampos.paQtdePar)), True, True, -1)
                sngFormLoaded = True

                ' Creates one row per stored installment with default values, which the loop below
                ' overwrites with stored days and shares.
                RefreshInstallments(InstallmentCountCombo, New EventArgs)

                ' Preencher grid 
                For ColsCopy As Integer = 0 To ItemsGrid.Rows - 1
                    ItemsGrid.
                        TextMatrix(ColsCopy, 1) = _set.Value(gbCampos.paParc & ColsCopy + 1 & gbCampos.paColDias)
                    ItemsGrid.TextMatrix(ColsCopy, 0) = NORRARA.Formatacao.
                            FormatEx(_set.Value(gbCampos.paParc & ColsCopy + 1 & gbCampos.paColPerc),
                                 gbString.ColNumInteger2Dec, False, True, False, False)
                Next ColsCopy

                OptionCheck8.Checked = If(Val(_set.Value(
                                          gbCampos.paJan)) = 0, False, True)

                OptionCheck7.Checked = If(Val(_set.Value(gbCampos.paFev)) = 0, False, True)
                OptionCheck6.Checked = If(Val(_set.Value(gbCampos.paMar)) = 0, False, True)
                OptionCheck5.Checked = If(Val(_set.Value(gbCampos.paAbr)) = 0, False, True)
                OptionCheck4.Checked = If(Val(_set.Value(gbCampos.paJun)) = 0, False, True)
                OptionCheck3.Checked = If(Val(_set.Value(gbCampos.paJul)) = 0, False, True)
                OptionCheck2.Checked = If(Val(_set.Value(gbCampos.paAgo)) = 0, False, True)
                OptionCheck1.Checked = If(Val(_set.Value(gbCampos.paSet)) = 0, False, True)
                ' The stored status number is used directly as the combo index, relying on the
                ' item order set in Initialize.
                StatusCombo.SelectedIndex = CInt(Val(_set.Value(gbCampos.paTitu)))

                ApplyToAllCheck.Checked = If(Val(_set.Value(
                                           gbCampos.paSaldoMigrado)) = 0, False, True)

                StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Success)

            Else

                DescriptionTextBox.Text = String.Empty
                NotesTextBox.Text = String.Empty
                DueDaysTextBox.Text = String.Empty
                TemplateCombo.SelectedIndex = 0
                ExtraCheck1.Checked = False
                ExtraCheck2.Checked = False
                ExtraCheck3.Checked = False
                ExtraCheck4.Checked = False
                ExtraCheck5.Checked = False
                ExtraCheck6.Checked = False
                ItemsGrid.ClearRows()
                InstallmentCountCombo.SelectedIndex = 0
                RefreshInstallments(InstallmentCountCombo, New EventArgs)
                OptionCheck8.Checked = False
                OptionCheck7.Checked = False
                OptionCheck6.Checked = False
                OptionCheck5.Checked = False
                OptionCheck4.Checked = False
                OptionCheck3.Checked = False
                OptionCheck2.Checked = False
                OptionCheck1.Checked = False
                StatusCombo.SelectedIndex = 0
                ApplyToAllCheck.Checked = False
                StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Warning)

            End If
            'Libera _set
            _set = Nothing
            'Tela habilitada.
            Me.Enabled = True
            ' The status flag and form are re-enabled on both branches.
            StatusFlag.Disabled = False

        End If

    End Sub

#End Region

#Region " DueDaysTextBox "
    ''' <summary>
    ''' A minimum-days value above 0 hides the per-row days column and shows the status combo and
    ''' its suffix label. Zero or empty does the reverse and rebuilds the grid, discarding edited
    ''' shares.
    ''' </summary>
    Private Sub DueDaysTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles DueDaysTextBox.TextChanged
        Dim blnSemDiasMinimos As Boolean

        blnSemDiasMinimos = Val(DueDaysTextBox.Text) > 0
        ItemsGrid.ColVisible(1) = Not blnSemDiasMinimos
        If Not blnSemDiasMinimos Then RefreshInstallments(InstallmentCountCombo,
                                                          New EventArgs)

        StatusCombo.Visible = blnSemDiasMinimos
        DueDaysSuffixLabel.Visible = blnSemDiasMinimos

    End Sub

#End Region

End Class
