Partial Public NotInheritable Class ItemSelectionForm

    Inherits System.Windows.Forms.Form

    Private Sub ImportSelectedItems()

        ' ATUALIZA DE ACORDO COM O PEDIDO

        If Not AppSession.GetDatabase().TBRegistroExiste("PEDIDOCOMPRA", "CODIGO = " & Val(Me.GetVisualTextBox01().Text), True, "Erro ao importar do pedido.") Then
            NORRARA.Geral.MsgBox("Pedido não encontrado !", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' PEGA ITENS

        Dim GridItens As NORRARA.Visual.Telas.frmSelecionar
        GridItens = New NORRARA.Visual.Telas.frmSelecionar
        GridItens.Hide()

        With GridItens
            Dim Banco As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            ' Sorting by order code descending lists rows linked to the order before rows with an
            ' empty order code.
            Dim SqlOk As Boolean = .PassarSQL(Banco, "SELECT * FROM [ESTOQUE] INNER JOIN [ESTOQUECOMPRA] ON [ESTOQUE].[CODIGO] = [ESTOQUECOMPRA].[CODIGOESTOQUE] WHERE ([ESTOQUECOMPRA].[CODIGOPEDIDO] = " & Val(Me.GetVisualTextBox01().Text) & " OR [ESTOQUECOMPRA].[CODIGOPEDIDO] = '') AND [ESTOQUECOMPRA].[DATA] = " & AppSession.GetDatabase().CDataDB(CStr(Me.GetDatePicker01().Value), True) & " ORDER BY [ESTOQUECOMPRA].[CODIGOPEDIDO] DESC", False)
            AppSession.SetDatabase(Banco)
            If Not SqlOk Then
                NORRARA.Geral.MsgBox("Não há itens para " & CStr(Me.GetDatePicker01().Value) & " !", MsgBoxStyle.Exclamation)
                GridItens = Nothing
                Exit Sub
            End If

            .ConfiguraForm("Selecionar itens", "Selecione os itens e quantidades que deseja lançar no seu documento !", False, True)
            ' Column 6 becomes editable with four decimals, so it can be adjusted before
            ' confirming.
            .GridSelecao.ColDecimals(6) = 4
            .GridSelecao.ColReadOnly(6) = False
            ' Every line starts marked.
            .cmdMarcarTodos_Click(Nothing, Nothing)
            .ShowDialog()
            If Not .Ok Then
                GridItens = Nothing
                Exit Sub
            End If
        End With

        Dim LinhaGrid As Integer

        _isLoading = False

        Me.Enabled = False
        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor)

        AppSession.ProgressPopup.Show(GridItens.TotalLinhas, String.Empty, String.Empty, True, True)
        ' Redraw stays off while rows are added and is restored after the totals are recalculated.
        Me.GetGrid01().AutoRedraw = False
        IsDirty = True

        ' The import replaces the grid contents instead of appending to them.
        Me.GetGrid01().ClearRows()

        ' Two passes over the same selection. Pass 1 takes lines whose column 7 equals column 6
        ' and merges them into a row with the same description and price. Pass 0 takes the rest,
        ' and each of those always gets a new row.
        For TentativasSoma As Short = 1 To 0 Step -1
            Dim LinhaBusca As Integer

            For LinhaItem As Integer = 0 To GridItens.TotalLinhas - 1

                ' Only marked lines with a quantity above zero are imported.
                If GridItens.LinhaMarcada(LinhaItem) AndAlso NORRARA.Numeros.ValEx(ReportHelper.FormatUnitCell(GridItens.DadosSelecao(LinhaItem, 7), String.Empty, True)) > 0 Then

                    Dim Igual As Boolean = True

                    If NORRARA.Numeros.ValEx(ReportHelper.FormatUnitCell(GridItens.DadosSelecao(LinhaItem, 7), String.Empty, True)) <> NORRARA.Numeros.ValEx(ReportHelper.FormatUnitCell(GridItens.DadosSelecao(LinhaItem, 6), String.Empty, True)) Then
                        Igual = False
                    End If

                    If (Igual = True And TentativasSoma = 1) Or (Igual = False And TentativasSoma = 0) Then

                        ' BUSCA ITEM NO GRID DE PRODUTOS SELECIONADOS

                        LinhaGrid = -1
                        If Igual = True Then
                            LinhaBusca = 0
                            While LinhaBusca <= Me.GetGrid01().Rows - 1
                                ' Rows match on the trimmed, case-insensitive description and on
                                ' the price rounded to four decimals.
                                If LCase(Trim(Me.GetGrid01().TextMatrix(LinhaBusca, 2))) = LCase(Trim(GridItens.DadosSelecao(LinhaItem, 4))) AndAlso Math.Round(NORRARA.Numeros.ValEx(Me.GetGrid01().TextMatrix(LinhaBusca, 8)), 4) = Math.Round(NORRARA.Numeros.ValEx(GridItens.DadosSelecao(LinhaItem, 9)), 4) Then
                                    LinhaGrid = LinhaBusca
                                    Exit While
                                End If
                                LinhaBusca += 1
                            End While
                        End If

                        If LinhaGrid = -1 Then
                            Me.AddGridRow(GridItens.DadosSelecao(LinhaItem, 4), String.Empty, String.Empty, 0, 0, 0, String.Empty, StringResources.GetCachedString(1276644140), String.Empty)
                            LinhaGrid = Me.GetGrid01().Rows - 1
                        End If

                        ' Codes are wrapped in pipes so "|12|" cannot match inside "|112|". For
                        ' example, a stored "|5||12|" is searched as "||5||12||".
                        Dim lctodositens As String = "|" & Val(GridItens.DadosSelecao(LinhaItem, 1)) & "|"

                        If InStr(1, "|" & Me.GetGrid01().TextMatrix(LinhaGrid, 14) & "|", lctodositens, CompareMethod.Text) = 0 Then
                            ' ELIMINA DUPLICIDADE
                            Me.GetGrid01().SetValue(LinhaGrid, 14, Me.GetGrid01().TextMatrix(LinhaGrid, 14) & lctodositens)
                        End If

                        ' An empty value leaves column 11 as it is.
                        If GridItens.DadosSelecao(LinhaItem, 10) <> String.Empty Then
                            Me.GetGrid01().SetValue(LinhaGrid, 11, GridItens.DadosSelecao(LinhaItem, 10))
                        End If

                        ' Quantities add up across merged lines. For example, an existing 2 plus
                        ' an imported 3 gives 5.
                        Me.GetGrid01().SetValue(LinhaGrid, 7, NORRARA.Numeros.ValEx(Me.GetGrid01().TextMatrix(LinhaGrid, 7)) + NORRARA.Numeros.ValEx(ReportHelper.FormatUnitCell(GridItens.DadosSelecao(LinhaItem, 7), String.Empty, True)))
                        ' Only the first line that reaches this row sets the price. Later merged
                        ' lines already carry the same price, rounded to four decimals.
                        If NORRARA.Numeros.ValEx(Me.GetGrid01().TextMatrix(LinhaGrid, 8)) <= 0 Then
                            Me.GetGrid01().SetValue(LinhaGrid, 8, NORRARA.Numeros.ValEx(ReportHelper.FormatUnitCell(GridItens.DadosSelecao(LinhaItem, 9), String.Empty, True)))
                        End If

                    End If

                End If

                AppSession.ProgressPopup.Update(-1, String.Empty, False)
            Next

        Next

        ' This is cleared before RecalculateTotals runs.
        IsDirty = False

        ' EFETUA SOMA e ATUALIZAÇÃO DO FORM

        RecalculateTotals()

        Me.GetGrid01().AutoRedraw = True

        GridItens = Nothing

        AppSession.ProgressPopup.Hide(True)

        NORRARA.Visual.Forms.Cursor(Nothing)
        Me.Enabled = True

        _isLoading = True

        NORRARA.Geral.MsgBox("Itens importados do pedido !", MsgBoxStyle.Information)

        NORRARA.Visual.Forms.Cursor(Nothing)
        Me.Enabled = True

    End Sub

    ' Altera / Inclui
    Private Sub SaveRecord()

        ' The block, allocation and entry must already exist before asking for confirmation.
        If Not AppSession.GetDatabase().TBRegistroExiste("CONTABLOCO", "CODIGO = """ & Val(Me.GetVisualTextBox05().Text) & """ AND CODIGORATEIO = """ & Replace(Me.GetVisualTextBox04().Text, """", """""") & """ AND CODIGOENTRADAESTOQUE = " & Val(Me.GetVisualTextBox01().Text), True, "Erro ao importar do pedido.") Then
            NORRARA.Geral.MsgBox("Código do bem acabado inválido !", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If Not NORRARA.Geral.MsgBox_Pergunta("Confirma o Lançamento no Sistema?", MsgBoxStyle.OkOnly) Then
            Exit Sub
        End If

        If Not AppSession.GetDatabase().TBAlteraRegistro("CONTABLOCO", "ENTRADAESTOQUE", "CODIGO = """ & Val(Me.GetVisualTextBox05().Text) & """ AND CODIGORATEIO = """ & Replace(Me.GetVisualTextBox04().Text, """", """""") & """ AND CODIGOENTRADAESTOQUE = " & Val(Me.GetVisualTextBox01().Text), True) Then
            NORRARA.Geral.MsgBox("Erro ao remover referência anterior !", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' In "Incluir" mode nothing is saved here, and the record is only reloaded.
        If Me.GetTextBox01().Text <> "Incluir" Then
            If Me.SaveBaseRecords(True) Then
                Me.LoadRecord()
                NORRARA.Geral.MsgBox("Lançamento efetuado com sucesso !", MsgBoxStyle.Information)
            End If
        Else
            Me.LoadRecord()
        End If

    End Sub

    Private Sub HandleRefreshClick(ByVal sender As Object, ByVal e As System.EventArgs)

        RecalculateTotals() ' SOMA/CALCULA AS LINHAS

    End Sub

End Class
