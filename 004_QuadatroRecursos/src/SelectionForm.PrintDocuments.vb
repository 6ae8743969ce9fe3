' Computes apportionment totals from the results grid and prints one document per number in a
' range. UpdateDivisionValues raises IsLoading so CalculateApportionment's guard skips it, fills
' two boxes from ComputeDivision, then clears the flag and runs CalculateApportionment once.
' ComputeDivision copies this form's inputs and its active grid rows into a hidden SearchForm4 and
' reads that form's computed totals back. CalculateApportionment sorts each included row's volume
' into fixed or variable, adds deductions, scales the sums by a percentage and writes the results
' to text boxes. PrintDocuments checks that the reference record exists, gathers flags either
' fixed or from a dialog, and fills the print preview page by page.
Partial Public NotInheritable Class SelectionForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Event-handler signature so it can be wired to control events; sender and e are not read.
    ''' </summary>
    Private Sub UpdateDivisionValues(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' While IsLoading is True, CalculateApportionment exits at its first line, so a call that
        ' happens while these boxes are being written does nothing.
        IsLoading = True

        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)

        ' Starts at 0 and is filled by ComputeDivision through its ByRef parameter.
        Dim dc_ImovelNumero As Decimal = 0
        ' ComputeDivision runs here as an argument and sets dc_ImovelNumero on the way, so this
        ' line must stay before the next one; swapped, the file box would receive 0.
        GetQuickSearchBox().Text = NORRARA.Formatacao.Formata_Numeros(ComputeDivision(dc_ImovelNumero), 2, False, String.Empty)
        GetFileTextBox().Text = NORRARA.Formatacao.Formata_Numeros(dc_ImovelNumero, 2, False, String.Empty)

        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)

        ' The flag must be cleared before the call below, or the guard in CalculateApportionment
        ' would skip the recalculation.
        IsLoading = False
        CalculateApportionment()

    End Sub

    ''' <summary>
    ''' Uses a SearchForm4 instance only as a calculator: it copies inputs in, adds entries, lets
    ''' that form total them, returns VisualTextBox19 and passes VisualTextBox17 back through
    ''' dc_ImovelNumero.
    ''' </summary>
    Private Function ComputeDivision(ByRef dc_ImovelNumero As Decimal) As Decimal
        Dim frm As New SearchForm4()
        ' Disabled and invisible, so the form is never shown to the user while it computes.
        frm.Enabled = False : frm.Visible = False
        ' Initialize and LoadNextCode run before any field is copied in, so the values set below
        ' are not replaced by that setup.
        frm.Initialize(False)
        frm.LoadNextCode(False)
        frm.AllowEdit = True
        frm.NotesTextBox.Text = GetComplementTextBox().Text
        ' Both indexes are copied by position, so the combo boxes here and in SearchForm4 need the
        ' same item order.
        frm.cbDivTipoImovel.SelectedIndex = GetFilterComboBox().SelectedIndex
        frm.ComboPeriod.SelectedIndex = GetEditionCombo().SelectedIndex
        frm.VisualTextBox13.Text = txtTotCotaGeral.Text
        frm.VisualTextBox12.Text = ThirdEditedTextBox.Text
        frm.txtDivTotCotaCaixaDagua.Text = txtTotTxCaixaDagua.Text
        ' With an empty grid no entry is added, and the totals read at the end come from the
        ' copied text fields alone.
        For i As Integer = 0 To GetResultsGrid().Rows - 1
            ' Rows whose column 12 reads 3 are left out; CalculateApportionment uses the same
            ' filter, so both calculations see the same rows. Val of empty text is 0, so such rows
            ' are kept.
            If Val(GetResultsGrid().TextMatrix(i, 12)) <> 3 Then
                Dim sg_Codigo As String = GetResultsGrid().TextMatrix(i, 0)
                ' Only codes that IsRecordActive accepts become entries; inactive codes are
                ' counted as fixed volume in CalculateApportionment instead.
                If AccountingRules.IsRecordActive(sg_Codigo) = True Then
                    ' Passes column 7 and then column 5 of the row, each parsed with ValEx and
                    ' converted with CDec.
                    frm.AddOrUpdateEntry(sg_Codigo, String.Empty, String.Empty, CDec(NORRARA.Numeros.ValEx(GetResultsGrid().TextMatrix(i, 7))), CDec(NORRARA.Numeros.ValEx(GetResultsGrid().TextMatrix(i, 5))), 0, String.Empty, String.Empty, String.Empty, 0, String.Empty, False, False)
                End If
            End If
        Next
        frm.AllowEdit = False
        frm.RefreshGridData(True)
        frm.RecalculateTotals(True)

        ' Assigning to the function name sets the return value; it is read only after
        ' RecalculateTotals has run on the hidden form.
        ComputeDivision = NORRARA.Numeros.ValEx(frm.VisualTextBox19.Text)
        dc_ImovelNumero = NORRARA.Numeros.ValEx(frm.VisualTextBox17.Text)
        ' Closed only after both results are read, since they come from its text boxes.
        frm.Close() : frm = Nothing
    End Function

    ''' <summary>
    ''' Public, so callers outside this file can run it; it depends on the grid, the total boxes,
    ''' GetQuickSearchBox and TwelfthEditedTextBox being filled first.
    ''' </summary>
    Public Sub CalculateApportionment()

        ' Skipped while UpdateDivisionValues is running; that routine calls it once when it
        ' finishes.
        If IsLoading = True Then Exit Sub

        ' Short index, so the loop can address row indexes up to 32767.
        Dim i As Short
        Dim vl_Fixo As Double = 0
        Dim vl_Variavel As Double = 0
        Dim vl_ConteudoVariavel As Double = 0
        Dim vl_Deducao As Double
        Dim vl_TxFiscalizacao As Double = 0
        Dim vl_VolumeGeral As Double
        Dim sg_CodigoTipoRateio As String
        Dim vl_ConteudoVariavelPercentual As Double
        Dim vl_ConteudoVariavelHidrometro As Double = 0
        Dim vl_Fator As Double
        Dim vl_Deducao_Fator As Double
        ' Set through GetPreviousBalance's ByRef argument and read just after it.
        Dim bo_PVIOk As Boolean

        For i = 0 To GetResultsGrid().Rows - 1
            If Val(GetResultsGrid().TextMatrix(i, 12)) <> 3 Then
                ' Column 8 holds the row volume that feeds every accumulator below.
                vl_VolumeGeral = NORRARA.Numeros.ValEx(GetResultsGrid().TextMatrix(i, 8))
                ' Passes 100 minus column 9 with the volume; for example, 20 in column 9 gives 80
                ' as the first argument.
                vl_ConteudoVariavelPercentual = NORRARA.Numeros.CalculaBasePercentual(100 - NORRARA.Numeros.ValEx(GetResultsGrid().TextMatrix(i, 9)), vl_VolumeGeral)

                ' The code is trimmed here, unlike in ComputeDivision, before the active check.
                sg_CodigoTipoRateio = Trim(GetResultsGrid().TextMatrix(i, 0))
                ' Each included row adds its volume to exactly one of vl_Fixo or vl_Variavel, so
                ' their sum equals vl_TxFiscalizacao before scaling.
                If AccountingRules.IsRecordActive(sg_CodigoTipoRateio) = False Then
                    vl_Fixo += vl_VolumeGeral
                Else
                    vl_Variavel += vl_VolumeGeral
                    ' Deductions are only worked out for active rows that have a value in column
                    ' 17.
                    If GetResultsGrid().TextMatrix(i, 17) <> String.Empty Then

                        ' Reset for every row so a previous row's deduction is never carried into
                        ' this one.
                        vl_Deducao = 0
                        vl_Deducao_Fator = 0

                        ' When the feature is enabled, the deduction for the row stays zero.
                        If FiscalItemRules.IsFeatureEnabled() = True Then

                            vl_Deducao = 0
                            vl_Deducao_Fator = 0

                        Else
                            ' bo_PVIOk comes back through the last argument and chooses between
                            ' the two ways of working out the factor below.
                            vl_Deducao = FiscalItemRules.GetPreviousBalance(GetResultsGrid().TextMatrix(i, 17), String.Empty, 0, True, bo_PVIOk) 'Valor do PVI para dedução...

                            If bo_PVIOk = True Then 'Se os valores do PVI estiver OK...
                                ' Column 5 times the deduction, rounded to 2 places by Math.Round,
                                ' which rounds midpoints to even; for example, 0.5 × 120.40 gives
                                ' 60.20.
                                vl_Deducao_Fator = Math.Round(NORRARA.Numeros.ValEx(GetResultsGrid().TextMatrix(i, 5)) * vl_Deducao, 2)
                            Else
                                ' When the balance is not OK, a factor is resolved from the row
                                ' code, with 100 passed as the second argument; it is then applied
                                ' first to the volume and then to the deduction.
                                vl_Fator = FiscalItemRules.ResolveDefaultValue(sg_CodigoTipoRateio, 100)
                                vl_Fator = NORRARA.Numeros.CalculaPercentual(vl_VolumeGeral, vl_Fator, False, False)
                                vl_Deducao_Fator = NORRARA.Numeros.CalculaPercentual(vl_Fator, vl_Deducao, False, False)
                            End If
                        End If
                        ' Only rows that reached the deduction block add to this sum; the others
                        ' add nothing.
                        vl_ConteudoVariavelHidrometro += vl_Deducao_Fator
                    End If
                End If

                ' Counts every included row's volume, active or not.
                vl_TxFiscalizacao += vl_VolumeGeral

                ' Adds the percentage base scaled by column 9 as a fraction; 20 in column 9
                ' multiplies the base by 0.2. This sum is never scaled by the total percentage.
                vl_ConteudoVariavel += vl_ConteudoVariavelPercentual * (NORRARA.Numeros.ValEx(GetResultsGrid().TextMatrix(i, 9)) / 100)
            End If
        Next

        TenthTextBox.Text = ReportHelper.FormatTwoDecimals(vl_TxFiscalizacao + NORRARA.Numeros.ValEx(txtTotTxCaixaDagua.Text) + NORRARA.Numeros.ValEx(txtTotCotaGeral.Text) + NORRARA.Numeros.ValEx(ThirdEditedTextBox.Text) + vl_ConteudoVariavelHidrometro + NORRARA.Numeros.ValEx(txtTotPercentual.Text), String.Empty)

        'Calcula dos Percentuais
        Dim sg_Percentual As String = TwelfthEditedTextBox.Text
        Dim in_Casas As Integer = 2
        Dim bo_Opcao As Boolean = False
        Dim sg_Retorno As String = String.Empty
        ' The percentage text goes through Formata_Numeros with 2 places and is read back, so the
        ' value used is the formatted number.
        Dim vl_Total_Percentual As Double = NORRARA.Numeros.ValEx(NORRARA.Formatacao.Formata_Numeros(sg_Percentual, in_Casas, bo_Opcao, sg_Retorno))

        ' The same percentage scales all four accumulators, overwriting their unscaled values;
        ' vl_ConteudoVariavel is left as it was.
        vl_ConteudoVariavelHidrometro = NORRARA.Numeros.CalculaPercentual(vl_ConteudoVariavelHidrometro, vl_Total_Percentual, True, False)
        vl_Variavel = NORRARA.Numeros.CalculaPercentual(vl_Variavel, vl_Total_Percentual, True, False)
        vl_Fixo = NORRARA.Numeros.CalculaPercentual(vl_Fixo, vl_Total_Percentual, True, False)
        vl_TxFiscalizacao = NORRARA.Numeros.CalculaPercentual(vl_TxFiscalizacao, vl_Total_Percentual, True, False)

        ' Shows the scaled variable and fixed volumes added together.
        FifthTextBox.Text = ReportHelper.FormatTwoDecimals(vl_Variavel + vl_Fixo, String.Empty)
        SixthTextBox.Text = ReportHelper.FormatTwoDecimals(vl_Variavel, String.Empty)
        SeventhTextBox.Text = ReportHelper.FormatTwoDecimals(vl_Fixo, String.Empty)
        ' Shows the unscaled vl_ConteudoVariavel.
        EighthTextBox.Text = ReportHelper.FormatTwoDecimals(vl_ConteudoVariavel, String.Empty)
        PerVariavel.Text = ReportHelper.FormatTwoDecimals(vl_ConteudoVariavelHidrometro, String.Empty)

        ' Adds GetQuickSearchBox, which UpdateDivisionValues fills from ComputeDivision; when this
        ' method is run on its own, whatever that box already holds is used.
        EleventhTextBox.Text = ReportHelper.FormatTwoDecimals(vl_TxFiscalizacao + NORRARA.Numeros.ValEx(txtTotTxCaixaDagua.Text) + NORRARA.Numeros.ValEx(txtTotCotaGeral.Text) + NORRARA.Numeros.ValEx(ThirdEditedTextBox.Text) + vl_ConteudoVariavelHidrometro + NORRARA.Numeros.ValEx(txtTotPercentual.Text) + NORRARA.Numeros.ValEx(GetQuickSearchBox().Text), String.Empty)

        ' Mirrors the formatted final total into the code text box.
        GetCodeTextBox2().Text = EleventhTextBox.Text

        '19/02/2019 - Chamando a sub-rotina que reúne as atualizações da instância do objeto/classe responsável pela criação/instanciação das variáveis
        RecalculateTotals()

    End Sub


    ''' <summary>
    ''' Runs the printing path with the options dialog shown.
    ''' </summary>
    Private Sub PrintButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PrintDocuments(False)
    End Sub

    ''' <summary>
    ''' With bo_SemOpcoes True it skips the dialog and uses option 80 with fixed flags; otherwise
    ''' the dialog picks the option, the range and the flags.
    ''' </summary>
    Public Sub PrintDocuments(ByVal bo_SemOpcoes As Boolean)

        ' The reference text goes through Val, so non-numeric text looks up record 0. When no
        ' record exists, a message is shown and the method leaves before disabling the form.
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276936124), StringResources.GetCachedString(1276823411) & Val(GetReferenceTextBox().Text), True, StringResources.GetCachedString(1276682617)) = False Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276150726), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        ' The range starts as a single number; both ends are given to ShowPrintOptions on the
        ' dialog path, and on the option-80 path the range stays one number.
        Dim in_Inicial As Integer = Val(GetReferenceTextBox().Text)
        Dim in_Final As Integer = in_Inicial
        Enabled = False
        Dim sg_DocumentoPDF As String
        ' Stays at its default False unless the dialog path sets it.
        Dim bo_ForcarAtualizacao As Boolean

        Dim bo_RelAtrasoNaoRecebidoAnterior As Boolean
        Dim bo_RelAtrasoNaoRecebidoAvencer As Boolean
        Dim bo_RelHistoricoConsumo As Boolean
        Dim bo_RelTabelaValores As Boolean
        Dim bo_RelCodigoBarra As Boolean
        Dim bo_RelNotaDebito As Boolean
        Dim bo_RelDescriminarAguaEsgoto As Boolean

        Dim bo_TituloFigura As Boolean
        Dim bo_RelSubCategoria As Boolean
        Dim bo_RelGrupamento As Boolean
        Dim bo_AplicarCorNaoRecebido As Boolean
        Dim bo_TrazerZerosImpressao As Boolean
        Dim bo_TrazerTotalizadorImovel As Boolean
        Dim bo_TrazerTotalizadorAgrupamento As Boolean
        ' Only these two flags get initializers; the others start at the Boolean default False.
        Dim bo_TrazerDeducaoSubCategorias As Boolean = False
        Dim bo_ImprimirCodigoDebitoAutomatico As Boolean = False
        ' Not assigned in the no-options branch, so it is False there.
        Dim bo_ValoresUnicosDaSubcategoria As Boolean

        Dim vt_Opcoes As Object
        Dim in_Opcao As Integer
        Dim i As Integer

        ' Without options: option 80, every report flag False except
        ' ImprimirCodigoDebitoAutomatico, which is True.
        If bo_SemOpcoes = True Then
            in_Opcao = 80
            bo_RelAtrasoNaoRecebidoAnterior = False
            bo_RelHistoricoConsumo = False
            bo_RelTabelaValores = False
            bo_RelCodigoBarra = False
            bo_RelGrupamento = False
            bo_AplicarCorNaoRecebido = False
            bo_RelNotaDebito = False
            bo_RelAtrasoNaoRecebidoAvencer = False
            bo_RelDescriminarAguaEsgoto = False
            bo_RelSubCategoria = False
            bo_TituloFigura = False
            bo_TrazerZerosImpressao = False
            bo_TrazerTotalizadorAgrupamento = False
            bo_ImprimirCodigoDebitoAutomatico = True
        Else
            vt_Opcoes = New String() {StringResources.GetCachedString(1276150565), StringResources.GetCachedString(1276122218), StringResources.GetCachedString(1276132024), StringResources.GetCachedString(1276122185), StringResources.GetCachedString(1276150540), StringResources.GetCachedString(1276150643), StringResources.GetCachedString(1276149926), StringResources.GetCachedString(1276149910), StringResources.GetCachedString(1276150004), StringResources.GetCachedString(1276149803), StringResources.GetCachedString(1276149871), StringResources.GetCachedString(1276150182), StringResources.GetCachedString(1276150150), StringResources.GetCachedString(1276150245), StringResources.GetCachedString(1276150058), StringResources.GetCachedString(1276150112), StringResources.GetCachedString(1276150087)}
            ' Five choices, with a sixth appended for condominium clients.
            Dim vt_OpcaoBusca As Object = New String() {StringResources.GetCachedString(1276153518), StringResources.GetCachedString(1276153578), StringResources.GetCachedString(1276153377), StringResources.GetCachedString(1276153446), StringResources.GetCachedString(1276153765)}
            If AppSession.Session.FeatureFlags.IsCondominium() = True Then
                ' ReDim Preserve grows the array by one and keeps the existing entries.
                ReDim Preserve vt_OpcaoBusca(UBound(vt_OpcaoBusca) + 1)
                vt_OpcaoBusca(UBound(vt_OpcaoBusca)) = StringResources.GetCachedString(1276153741)
            End If

            ' Returns the chosen option, or -1 when nothing is chosen, which ends the method with
            ' the form re-enabled.
            in_Opcao = ReportHelper.ShowPrintOptions(vt_OpcaoBusca, vt_Opcoes, Name, in_Inicial, in_Final, String.Empty, False)
            If in_Opcao = -1 Then 'ou nenhuma impressão...
                Enabled = True
                Exit Sub
            End If

            ' Each flag set here is assigned again from vt_Opcoes below, so the final values come
            ' from the dialog answers.
            bo_RelAtrasoNaoRecebidoAnterior = True
            bo_RelHistoricoConsumo = True
            bo_RelTabelaValores = True
            bo_RelCodigoBarra = True
            bo_RelGrupamento = False
            bo_AplicarCorNaoRecebido = False
            bo_RelNotaDebito = False
            bo_RelAtrasoNaoRecebidoAvencer = False
            bo_RelDescriminarAguaEsgoto = False
            bo_RelSubCategoria = False
            bo_TituloFigura = False
            bo_TrazerZerosImpressao = False
            bo_TrazerTotalizadorAgrupamento = False

            ' Index 0 is inverted: the flag is True when the value is 0, and it is read without
            ' NaoNulo. Every later index is True only when its value is 1.
            bo_RelAtrasoNaoRecebidoAnterior = Val(vt_Opcoes(0)) = 0
            bo_RelHistoricoConsumo = Val(NORRARA.Validacoes.NaoNulo(vt_Opcoes(1), String.Empty, False)) = 1
            bo_RelTabelaValores = Val(NORRARA.Validacoes.NaoNulo(vt_Opcoes(2), String.Empty, False)) = 1
            bo_RelCodigoBarra = Val(NORRARA.Validacoes.NaoNulo(vt_Opcoes(3), String.Empty, False)) = 1
            bo_RelNotaDebito = Val(NORRARA.Validacoes.NaoNulo(vt_Opcoes(4), String.Empty, False)) = 1
            bo_RelAtrasoNaoRecebidoAvencer = Val(NORRARA.Validacoes.NaoNulo(vt_Opcoes(5), String.Empty, False)) = 1
            bo_RelDescriminarAguaEsgoto = Val(NORRARA.Validacoes.NaoNulo(vt_Opcoes(6), String.Empty, False)) = 1
            bo_RelSubCategoria = Val(NORRARA.Validacoes.NaoNulo(vt_Opcoes(7), String.Empty, False)) = 1
            bo_RelGrupamento = Val(NORRARA.Validacoes.NaoNulo(vt_Opcoes(8), String.Empty, False)) = 1
            bo_AplicarCorNaoRecebido = Val(NORRARA.Validacoes.NaoNulo(vt_Opcoes(9), String.Empty, False)) = 1
            bo_TituloFigura = Val(NORRARA.Validacoes.NaoNulo(vt_Opcoes(10), String.Empty, False)) = 1
            bo_ValoresUnicosDaSubcategoria = Val(NORRARA.Validacoes.NaoNulo(vt_Opcoes(11), String.Empty, False)) = 1
            bo_TrazerZerosImpressao = Val(NORRARA.Validacoes.NaoNulo(vt_Opcoes(12), String.Empty, False)) = 1
            bo_TrazerTotalizadorImovel = Val(NORRARA.Validacoes.NaoNulo(vt_Opcoes(13), String.Empty, False)) = 1
            bo_TrazerTotalizadorAgrupamento = Val(NORRARA.Validacoes.NaoNulo(vt_Opcoes(14), String.Empty, False)) = 1
            bo_TrazerDeducaoSubCategorias = Val(NORRARA.Validacoes.NaoNulo(vt_Opcoes(15), String.Empty, False)) = 1
            bo_ImprimirCodigoDebitoAutomatico = Val(NORRARA.Validacoes.NaoNulo(vt_Opcoes(16), String.Empty, False)) = 1

            ' Only the dialog path sets this flag, which is passed to the two option-80 builders.
            bo_ForcarAtualizacao = True
        End If

        ' One ReportBuilder serves the whole range; each branch sets it to Nothing when done.
        Dim tl As New ReportBuilder()

        ' Option values handled are 80, 5, 3, 4, 2 and 1; any other value builds nothing but still
        ' re-enables the form.
        Select Case in_Opcao

            Case 80
                ' Option 80 prints nothing unless the condominium flag is on; the client name then
                ' chooses BuildReportHtml or BuildHtmlReport, which take the same six arguments.
                If AppSession.Session.FeatureFlags.IsCondominium() = True Then
                    If AppSession.Session.FeatureFlags.GetClientName() = StringResources.GetCachedString(1276653393) Then

                        ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.enReceita)
                        ' The count given is in_Final − in_Inicial, while the loop runs one more
                        ' time than that; for a single number, 0 is passed and one page is built.
                        AppSession.ProgressPopup.Show(in_Final - in_Inicial, String.Empty, String.Empty, True, True)
                        For i = in_Inicial To in_Final

                            sg_DocumentoPDF = tl.BuildReportHtml(i, bo_RelDescriminarAguaEsgoto, bo_RelSubCategoria, bo_ForcarAtualizacao, bo_TrazerDeducaoSubCategorias, bo_ImprimirCodigoDebitoAutomatico)

                            ' Blank results add no page, but the progress still advances for that
                            ' number.
                            If Trim(sg_DocumentoPDF) <> String.Empty Then
                                ' Copy count is read from the complement box through Val on every
                                ' page, so empty text gives 0.
                                AppHost.AppSession.PrintPreviewForm().CopyCount = CInt(Val(GetComplementTextBox().Text))
                                AppHost.AppSession.PrintPreviewForm().AddPage(sg_DocumentoPDF, String.Empty, True, False)
                            End If '05/02/2016:: FIM
                            ' Called once per number, whether or not a page was added.
                            AppSession.ProgressPopup.Update(-1, String.Empty, False)
                        Next
                        AppSession.ProgressPopup.Hide(True)
                        tl = Nothing
                        ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.enReceita, True, False, False, String.Empty, False)
                    Else

                        ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.enReceita)
                        AppSession.ProgressPopup.Show(in_Final - in_Inicial, String.Empty, String.Empty, True, True)
                        For i = in_Inicial To in_Final

                            sg_DocumentoPDF = tl.BuildHtmlReport(i, bo_RelDescriminarAguaEsgoto, bo_RelSubCategoria, bo_ForcarAtualizacao, bo_TrazerDeducaoSubCategorias, bo_ImprimirCodigoDebitoAutomatico)

                            If Trim(sg_DocumentoPDF) <> String.Empty Then
                                AppHost.AppSession.PrintPreviewForm().CopyCount = CInt(Val(GetComplementTextBox().Text))
                                AppHost.AppSession.PrintPreviewForm().AddPage(sg_DocumentoPDF, String.Empty, True, False)
                            End If '05/02/2016:: FIM
                            AppSession.ProgressPopup.Update(-1, String.Empty, False)
                        Next
                        AppSession.ProgressPopup.Hide(True)
                        tl = Nothing
                        ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.enReceita, True, False, False, String.Empty, False)
                    End If
                End If

            ' Options 5, 3 and 4 share one pattern and pass the same fourteen flags in the same
            ' order, each to a different builder.
            Case 5
                ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.enReceita)
                AppSession.ProgressPopup.Show(in_Final - in_Inicial, String.Empty, String.Empty, True, True)
                For i = in_Inicial To in_Final

                    sg_DocumentoPDF = tl.BuildPagedHtmlReport(i,
                                             bo_RelTabelaValores, bo_RelCodigoBarra, bo_RelHistoricoConsumo, bo_RelAtrasoNaoRecebidoAnterior,
                                             bo_RelNotaDebito, bo_RelAtrasoNaoRecebidoAvencer, bo_RelDescriminarAguaEsgoto, bo_RelSubCategoria,
                                             bo_RelGrupamento, bo_AplicarCorNaoRecebido, bo_ValoresUnicosDaSubcategoria, bo_TrazerZerosImpressao,
                                             bo_TrazerDeducaoSubCategorias, bo_ImprimirCodigoDebitoAutomatico)

                    If Trim(sg_DocumentoPDF) <> String.Empty Then
                        AppHost.AppSession.PrintPreviewForm().CopyCount = CInt(Val(GetComplementTextBox().Text))
                        AppHost.AppSession.PrintPreviewForm().AddPage(sg_DocumentoPDF, String.Empty, True, False)
                    End If '05/02/2016:: FIM
                    AppSession.ProgressPopup.Update(-1, String.Empty, False)
                Next
                AppSession.ProgressPopup.Hide(True)
                tl = Nothing
                ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.enReceita, True, False, False, String.Empty, False)

            Case 3
                ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.enReceita)
                AppSession.ProgressPopup.Show(in_Final - in_Inicial, String.Empty, String.Empty, True, True)
                For i = in_Inicial To in_Final

                    sg_DocumentoPDF = tl.BuildDetailedReportHtml(i,
                                             bo_RelTabelaValores, bo_RelCodigoBarra, bo_RelHistoricoConsumo, bo_RelAtrasoNaoRecebidoAnterior,
                                             bo_RelNotaDebito, bo_RelAtrasoNaoRecebidoAvencer, bo_RelDescriminarAguaEsgoto, bo_RelSubCategoria,
                                             bo_RelGrupamento, bo_AplicarCorNaoRecebido, bo_ValoresUnicosDaSubcategoria, bo_TrazerZerosImpressao,
                                             bo_TrazerDeducaoSubCategorias, bo_ImprimirCodigoDebitoAutomatico)

                    If Trim(sg_DocumentoPDF) <> String.Empty Then
                        AppHost.AppSession.PrintPreviewForm().CopyCount = CInt(Val(GetComplementTextBox().Text))
                        AppHost.AppSession.PrintPreviewForm().AddPage(sg_DocumentoPDF, String.Empty, True, False)
                    End If '05/02/2016:: FIM
                    AppSession.ProgressPopup.Update(-1, String.Empty, False)
                Next
                AppSession.ProgressPopup.Hide(True)
                tl = Nothing
                ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.enReceita, True, False, False, String.Empty, False)

            Case 4
                ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.enReceita)
                AppSession.ProgressPopup.Show(in_Final - in_Inicial, String.Empty, String.Empty, True, True)
                For i = in_Inicial To in_Final

                    sg_DocumentoPDF = tl.BuildSummaryReportHtml(i,
                                             bo_RelTabelaValores, bo_RelCodigoBarra, bo_RelHistoricoConsumo, bo_RelAtrasoNaoRecebidoAnterior,
                                             bo_RelNotaDebito, bo_RelAtrasoNaoRecebidoAvencer, bo_RelDescriminarAguaEsgoto, bo_RelSubCategoria,
                                             bo_RelGrupamento, bo_AplicarCorNaoRecebido, bo_ValoresUnicosDaSubcategoria, bo_TrazerZerosImpressao,
                                             bo_TrazerDeducaoSubCategorias, bo_ImprimirCodigoDebitoAutomatico)

                    If Trim(sg_DocumentoPDF) <> String.Empty Then
                        AppHost.AppSession.PrintPreviewForm().CopyCount = CInt(Val(GetComplementTextBox().Text))
                        AppHost.AppSession.PrintPreviewForm().AddPage(sg_DocumentoPDF, String.Empty, True, False)
                    End If '05/02/2016:: FIM
                    AppSession.ProgressPopup.Update(-1, String.Empty, False)
                Next
                AppSession.ProgressPopup.Hide(True)
                tl = Nothing
                ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.enReceita, True, False, False, String.Empty, False)

            Case 2
                ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.enReceita)
                AppSession.ProgressPopup.Show(in_Final - in_Inicial, String.Empty, String.Empty, True, True)
                For i = in_Inicial To in_Final

                    ' Only option 2 passes bo_TrazerTotalizadorImovel and
                    ' bo_TrazerTotalizadorAgrupamento to its builder.
                    sg_DocumentoPDF = tl.BuildPaginatedReport(i, bo_RelTabelaValores, bo_RelCodigoBarra, bo_RelHistoricoConsumo, bo_RelAtrasoNaoRecebidoAnterior, bo_RelNotaDebito, bo_RelAtrasoNaoRecebidoAvencer, bo_RelDescriminarAguaEsgoto, bo_RelSubCategoria, bo_RelGrupamento, bo_AplicarCorNaoRecebido, bo_ValoresUnicosDaSubcategoria, bo_TrazerZerosImpressao, bo_TrazerTotalizadorImovel, bo_TrazerTotalizadorAgrupamento, bo_TrazerDeducaoSubCategorias, bo_ImprimirCodigoDebitoAutomatico)
                    If Trim(sg_DocumentoPDF) <> String.Empty Then
                        AppHost.AppSession.PrintPreviewForm().CopyCount = CInt(Val(GetComplementTextBox().Text))
                        AppHost.AppSession.PrintPreviewForm().AddPage(sg_DocumentoPDF, String.Empty, True, False)
                    End If '05/02/2016:: FIM
                    AppSession.ProgressPopup.Update(-1, String.Empty, False)
                Next
                AppSession.ProgressPopup.Hide(True)
                tl = Nothing
                ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.enReceita, True, False, False, String.Empty, False)

            Case 1
                ' Option 1 opens and closes the output in enNormal mode, unlike every other
                ' branch.
                ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.enNormal)
                AppSession.ProgressPopup.Show(in_Final - in_Inicial, String.Empty, String.Empty, True, True)
                For i = in_Inicial To in_Final

                    ' BuildReport is called with False here; a second call with True is made only
                    ' when this result is not blank.
                    sg_DocumentoPDF = tl.BuildReport(i, False, bo_RelTabelaValores, bo_RelCodigoBarra, bo_RelHistoricoConsumo, bo_RelAtrasoNaoRecebidoAnterior, bo_RelNotaDebito, bo_RelAtrasoNaoRecebidoAvencer, bo_RelDescriminarAguaEsgoto, bo_RelSubCategoria, bo_RelGrupamento, bo_AplicarCorNaoRecebido, bo_TituloFigura, bo_ValoresUnicosDaSubcategoria, bo_TrazerZerosImpressao, bo_TrazerDeducaoSubCategorias, bo_ImprimirCodigoDebitoAutomatico)
                    If Trim(sg_DocumentoPDF) <> String.Empty Then
                        AppHost.AppSession.PrintPreviewForm().CopyCount = CInt(Val(GetComplementTextBox().Text))
                        ' The result of the True call becomes AddPage's second argument, so each
                        ' number is built twice for this option.
                        AppHost.AppSession.PrintPreviewForm().AddPage(sg_DocumentoPDF, tl.BuildReport(i, True, bo_RelTabelaValores, bo_RelCodigoBarra, bo_RelHistoricoConsumo, bo_RelAtrasoNaoRecebidoAnterior, bo_RelNotaDebito, bo_RelAtrasoNaoRecebidoAvencer, bo_RelDescriminarAguaEsgoto, bo_RelSubCategoria, bo_RelGrupamento, bo_AplicarCorNaoRecebido, bo_TituloFigura, bo_ValoresUnicosDaSubcategoria, bo_TrazerZerosImpressao, bo_TrazerDeducaoSubCategorias, bo_ImprimirCodigoDebitoAutomatico), True, False)
                    End If '05/02/2016:: FIM
                    AppSession.ProgressPopup.Update(-1, String.Empty, False)
                Next
                AppSession.ProgressPopup.Hide(True)
                tl = Nothing
                ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.enNormal, True, False, False, String.Empty, False)

        End Select

        ' Reached after every branch, including option values that matched nothing.
        Enabled = True

        tl = Nothing
        ' Returns this form to the front and gives it focus after the preview work.
        BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)

    End Sub

    ''' <summary>
    ''' Sets printer output, runs the normal print click and then sets file output; that file mode
    ''' is set whatever the mode was before. The sender passed is not read by PrintButton_Click.
    ''' </summary>
    Private Sub PrintToPrinterButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.enParaImpressora
        PrintButton_Click(PrintPreviewButton, New System.EventArgs())
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.enParaArquivo
    End Sub

End Class
