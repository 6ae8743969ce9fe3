' Partial form class whose handlers rebuild the report criteria area from the numeric report
' choice in SortOrderCombo. UpdateCriteriaOptions first resets shared state: it clears
' ResultsList, hides every optional filter control and applies the yes/no query style. One If
' chain then adds that report's ResultsList entries and shows only the controls it needs. Because
' of this order, a branch only has to turn things on, and nothing stays visible from the previous
' report. HideCriteria and ShowCriteria are thin event handlers that call ApplySelection with
' False or True.
Partial Public NotInheritable Class ReportForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Event handler whose sender and e are unused. It can be called repeatedly, each time
    ''' rebuilding the list and control visibility from scratch, so the result depends only on the
    ''' current SortOrderCombo text.
    ''' </summary>
    Private Sub UpdateCriteriaOptions(sender As Object, e As EventArgs)
        ' No branch below disables StatusCombo, so it is enabled after every call.
        StatusCombo.Enabled = True

        ' Cleared before the branches add entries; without it, switching reports would pile the
        ' new entries onto the previous report's list.
        ResultsList.Items.Clear()

        ' Every optional control is hidden here so each branch below only sets Visible = True for
        ' what its report uses. A control a branch does not mention stays hidden.
        ReportCombo.Visible = False
        EndDateLabel.Visible = False
        CaseSensitiveCheckBox.Visible = False
        IncludeInactiveCheckBox.Visible = False
        IncludeArchivedCheckBox.Visible = False
        ActiveCheckBox.Visible = False

        ClearLinkLabel.Visible = False
        CustomerNameTextBox.Visible = False
        SelectCustomerButton.Visible = False

        CustomerCodeTextBox.Visible = False
        PeriodLinkLabel.Visible = False
        ProductNameTextBox.Visible = False
        SelectProductButton.Visible = False
        FilterTextBox.Visible = False

        OptionalFilterLabel.Visible = False
        OptionalFilterInput.Visible = False

        ' Default style for every report. Branches 3 and 99 apply SomaScalar afterwards,
        ' overriding it, so this call must stay before the If chain.
        FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.SimNao)

        ' Val reads the leading digits of the combo text and ignores the rest. For example, "11 -
        ' Lote" gives 11. Text with no leading number gives 0 and lands in the first branch. A
        ' number with no branch, such as 18, only gets the reset above, leaving an empty list.
        Dim iCombo As Double = Val(SortOrderCombo.Text)
        'Paramentros por Visita
        'Troquei o texto para o código para evitar problemas de acentuação

        If iCombo = 0 OrElse iCombo = 10 Then
            ' Each entry pairs a Portuguese caption with a short code string, and the third
            ' argument is always empty. Codes such as "AnApt" recur across branches, so the same
            ' code stands for the same item in different reports.
            ResultsList.Items.Add("Data da visita", "Data", String.Empty)
            ResultsList.Items.Add("Grupo", "Tabela", String.Empty)
            ResultsList.Items.Add("Lote", "Lote", String.Empty)
            ResultsList.Items.Add("Animais a Abater", "AnApt", String.Empty)
            ResultsList.Items.Add("Animais Abatidos", "AnApTl", String.Empty)
            ResultsList.Items.Add("Total de carcaças", "PrdPrc", String.Empty)
            ResultsList.Items.Add("Peso das carcaças", "PrdPrco", String.Empty)
            ResultsList.Items.Add("Conformação R", "ConfRQ", String.Empty)
        ElseIf iCombo = 11 Then
            ' Same codes as the 0/10 branch plus "TpMdr", in a different order with "Lote" first.
            ' Like branches 0/10 and 12, this branch leaves StatusCombo's selection as it was.
            ResultsList.Items.Add("Lote", "Lote", String.Empty)
            ResultsList.Items.Add("Data da visita", "Data", String.Empty)
            ResultsList.Items.Add("Tipo de manejo", "TpMdr", String.Empty)
            ResultsList.Items.Add("Animais a Abater", "AnApt", String.Empty)
            ResultsList.Items.Add("Animais Abatidos", "AnApTl", String.Empty)
            ResultsList.Items.Add("Grupo", "Tabela", String.Empty)
            ResultsList.Items.Add("Total de carcaças", "PrdPrc", String.Empty)
            ResultsList.Items.Add("Peso das carcaças", "PrdPrco", String.Empty)
            ResultsList.Items.Add("Conformação R", "ConfRQ", String.Empty)
        ElseIf iCombo = 1 Then
            ResultsList.Items.Add("Consultores", "Tabusr", String.Empty)
            ResultsList.Items.Add("Referência Usuário", "RefUsr", String.Empty)
            ResultsList.Items.Add("Animais a Abater", "AnApt", String.Empty)
            ResultsList.Items.Add("Animais Abatidos", "AnApTl", String.Empty)
            ResultsList.Items.Add("Contratante/destino", "Cntrt", String.Empty)
            ResultsList.Items.Add("Frigorífico", "Ent", String.Empty)
            ResultsList.Items.Add("Status das visitas", "SttVst", String.Empty)
            ResultsList.Items.Add("Lote", "Lote", String.Empty)
            ' The index LocalizaItemCombo returns for the caption "Data da visita" becomes
            ' StatusCombo's selection. The same call appears in every branch that sets a status
            ' selection.
            StatusCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(StatusCombo, "Data da visita", True, True, -1)
        ElseIf iCombo = 2 Then
            ResultsList.Items.Add("Relatorio", "Codpq", String.Empty)
            ResultsList.Items.Add("Parâmetro", "Codpq2", String.Empty)
            ResultsList.Items.Add("Referência Usuário", "RefUsr", String.Empty)
            ResultsList.Items.Add("Consultores", "Tabusr", String.Empty)

            StatusCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(StatusCombo, "Data da visita", True, True, -1)

            ' Items are cleared before adding so that choosing this report again does not
            ' duplicate the six options.
            ReportCombo.Items.Clear()
            ReportCombo.Items.Add("Todos")
            ReportCombo.Items.Add("Bom")
            ReportCombo.Items.Add("Medio")
            ReportCombo.Items.Add("Negativo")
            ReportCombo.Items.Add("Positivo")
            ReportCombo.Items.Add("Tabelas")
            ReportCombo.SelectedIndex = 0
            ReportCombo.Visible = True

            EndDateLabel.Visible = True
            ' Only branches 2, 4, 5 and 13 show EndDateLabel and CaseSensitiveCheckBox, always
            ' together with ReportCombo.
            CaseSensitiveCheckBox.Visible = True

        ElseIf iCombo = 3 Then
            ResultsList.Items.Add("Lote", "Lote", String.Empty)
            ResultsList.Items.Add("Data da visita", "Data", String.Empty)
            StatusCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(StatusCombo, "Data da visita", True, True, -1)
            ' Overrides the SimNao style applied during the reset; this works only because this
            ' call runs after that one.
            FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.SomaScalar)

        ElseIf iCombo = 4 Then 'Parãmertos totais
            ResultsList.Items.Add("Numero de Visitas", "TtlVst", String.Empty)
            ResultsList.Items.Add("Total de animais a abater", "ttlAnApt", String.Empty)
            ResultsList.Items.Add("Total de animais abatidos", "ttlAnAplt", String.Empty)
            ResultsList.Items.Add("Total de carcaças", "ttlPrdPrc", String.Empty)
            ResultsList.Items.Add("Peso das carcaças", "ttlPrdPrco", String.Empty)
            ' Two conformation codes, "PerRQ" and "PerRv", unlike the single "ConfRQ" of the
            ' per-visit reports.
            ResultsList.Items.Add("Conformação R", "PerRQ", String.Empty)
            ResultsList.Items.Add("Conformação Rue", "PerRv", String.Empty)
            ResultsList.Items.Add("Data da visita", "Data", String.Empty)
            StatusCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(StatusCombo, "Data da visita", True, True, -1)

            ReportCombo.Items.Clear()
            ReportCombo.Items.Add("Todos")
            ReportCombo.Items.Add("Medio")
            ReportCombo.Items.Add("Bom")
            ReportCombo.SelectedIndex = 2
            ReportCombo.Visible = True

            EndDateLabel.Visible = True
            CaseSensitiveCheckBox.Visible = True

        ElseIf iCombo = 5 Then 'Maiores resultados.... 
            ResultsList.Items.Add("Numero de Visitas", "TtlVst", String.Empty)
            ResultsList.Items.Add("Total de animais a abater", "ttlAnApt", String.Empty)
            ResultsList.Items.Add("Total de animais abatidos", "ttlAnAplt", String.Empty)
            ResultsList.Items.Add("Total de carcaças", "ttlPrdPrc", String.Empty)
            ResultsList.Items.Add("Peso das carcaças", "ttlPrdPrco", String.Empty)
            ResultsList.Items.Add("Data da visita", "Data", String.Empty)

            StatusCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(StatusCombo, "Data da visita", True, True, -1)
            ReportCombo.Items.Clear()
            ReportCombo.Items.Add("Todos")
            ' The captions here are added exactly as written, so any code comparing
            ' ReportCombo.Text must match this spelling.
            ReportCombo.Items.Add("Madias")
            ReportCombo.Items.Add("Positivo")
            ReportCombo.SelectedIndex = 2
            ReportCombo.Visible = True

            EndDateLabel.Visible = True
            CaseSensitiveCheckBox.Visible = True

        ElseIf iCombo = 6 Then 'Menores resultados
            ResultsList.Items.Add("Relatório", "Codpq", String.Empty)
            ResultsList.Items.Add("Propriedade", "Prp", String.Empty)
            ResultsList.Items.Add("criação", "TpMdr", String.Empty)
            ResultsList.Items.Add("Número de Visitas", "TtlVst", String.Empty)
            ResultsList.Items.Add("Tempo médio de Transporte", "AvgDstTrp", String.Empty)

            ' Branch 6 is the only one showing IncludeInactiveCheckBox and
            ' IncludeArchivedCheckBox, along with the customer, product, period and filter
            ' controls. It sets no StatusCombo selection and fills no ReportCombo.
            IncludeInactiveCheckBox.Visible = True
            IncludeArchivedCheckBox.Visible = True
            ActiveCheckBox.Visible = True

            ClearLinkLabel.Visible = True
            CustomerNameTextBox.Visible = True
            SelectCustomerButton.Visible = True

            CustomerCodeTextBox.Visible = True
            PeriodLinkLabel.Visible = True
            ProductNameTextBox.Visible = True
            SelectProductButton.Visible = True
            FilterTextBox.Visible = True

        ElseIf iCombo = 7 Then 'Parâmetros sócio econômicos
            ResultsList.Items.Add("Relatório", "Codpq", String.Empty)
            ResultsList.Items.Add("Propriedade", "Prp", String.Empty)
            ResultsList.Items.Add("criação", "TpMdr", String.Empty)
            ResultsList.Items.Add("Número de Visitas", "TtlVst", String.Empty)
            ResultsList.Items.Add("Remuneração Média", "avgRmn", String.Empty)

            ' These two were already hidden by the reset, so branch 7 differs from branch 6 only
            ' in keeping them hidden while still showing ActiveCheckBox.
            IncludeInactiveCheckBox.Visible = False
            IncludeArchivedCheckBox.Visible = False
            ActiveCheckBox.Visible = True

            ClearLinkLabel.Visible = True
            CustomerNameTextBox.Visible = True
            SelectCustomerButton.Visible = True

            CustomerCodeTextBox.Visible = True
            PeriodLinkLabel.Visible = True
            ProductNameTextBox.Visible = True
            SelectProductButton.Visible = True
            FilterTextBox.Visible = True

        ElseIf iCombo = 8 Then
            ResultsList.Items.Add("Lote", "Lote", String.Empty)
            ResultsList.Items.Add("Data da visita", "Data", String.Empty)
            ResultsList.Items.Add("Tipo de manejo", "TpMdr", String.Empty)
            ResultsList.Items.Add("Data da primeira visita", "DtPmVst", String.Empty)

            StatusCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(StatusCombo, "Data da visita", True, True, -1)

            ' Branches 8, 9, 15, 16 and 17 show OptionalFilterLabel and OptionalFilterInput; no
            ' other branch does.
            OptionalFilterLabel.Visible = True
            OptionalFilterInput.Visible = True

        ElseIf iCombo = 9 Then
            ResultsList.Items.Add("Lote", "Lote", String.Empty)
            ResultsList.Items.Add("Data da visita", "Data", String.Empty)
            ResultsList.Items.Add("Tipo de manejo", "TpMdr", String.Empty)
            ' The caption differs from "Data da visita" above only by a double space, and the code
            ' is "Dtvst" rather than "Data", so the list holds two separate date entries.
            ResultsList.Items.Add("Data da  visita", "Dtvst", String.Empty)

            StatusCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(StatusCombo, "Data da visita", True, True, -1)

            OptionalFilterLabel.Visible = True
            OptionalFilterInput.Visible = True

        ElseIf iCombo = 12 Then
            ResultsList.Items.Add("Data da visita", "Data", String.Empty)
            ResultsList.Items.Add("Lote", "Lote", String.Empty)
            ResultsList.Items.Add("Data da primeira visita", "DtPmVst", String.Empty)
        ElseIf iCombo = 13 Then
            ' Same entries, StatusCombo selection, ReportCombo options and visible controls as
            ' branch 2, so a change to one report type must be repeated here.
            ResultsList.Items.Add("Relatorio", "Codpq", String.Empty)
            ResultsList.Items.Add("Parâmetro", "Codpq2", String.Empty)
            ResultsList.Items.Add("Referência Usuário", "RefUsr", String.Empty)
            ResultsList.Items.Add("Consultores", "Tabusr", String.Empty)

            StatusCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(StatusCombo, "Data da visita", True, True, -1)

            ReportCombo.Items.Clear()
            ReportCombo.Items.Add("Todos")
            ReportCombo.Items.Add("Bom")
            ReportCombo.Items.Add("Medio")
            ReportCombo.Items.Add("Negativo")
            ReportCombo.Items.Add("Positivo")
            ReportCombo.Items.Add("Tabelas")
            ReportCombo.SelectedIndex = 0
            ReportCombo.Visible = True

            EndDateLabel.Visible = True
            CaseSensitiveCheckBox.Visible = True

        ElseIf iCombo = 14 Then
            ResultsList.Items.Add("Data da visita", "Data", String.Empty)
            ResultsList.Items.Add("Lote", "Lote", String.Empty)

            StatusCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(StatusCombo, "Data da visita", True, True, -1)

        ElseIf iCombo = 15 Then
            ResultsList.Items.Add("Data da visita", "Data", String.Empty)
            ResultsList.Items.Add("Lote", "Lote", String.Empty)
            ResultsList.Items.Add("Data da  visita", "Dtvst", String.Empty)

            StatusCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(StatusCombo, "Data da visita", True, True, -1)

            OptionalFilterLabel.Visible = True
            OptionalFilterInput.Visible = True
        ElseIf iCombo = 16 Then
            ResultsList.Items.Add("Data da visita", "Data", String.Empty)
            ResultsList.Items.Add("Lote", "Lote", String.Empty)
            ResultsList.Items.Add("Data da  visita", "Dtvst", String.Empty)
            ' "Oth" is the only addition over branch 15. Branch 17 below adds exactly the same
            ' entries and controls as this one.
            ResultsList.Items.Add("Outros", "Oth", String.Empty)

            StatusCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(StatusCombo, "Data da visita", True, True, -1)

            OptionalFilterLabel.Visible = True
            OptionalFilterInput.Visible = True

        ElseIf iCombo = 17 Then
            ResultsList.Items.Add("Data da visita", "Data", String.Empty)
            ResultsList.Items.Add("Lote", "Lote", String.Empty)
            ResultsList.Items.Add("Data da  visita", "Dtvst", String.Empty)
            ResultsList.Items.Add("Outros", "Oth", String.Empty)

            StatusCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(StatusCombo, "Data da visita", True, True, -1)

            OptionalFilterLabel.Visible = True
            OptionalFilterInput.Visible = True

        ElseIf iCombo = 99 Then
            ' Adds no entries, so the CheckAll below has an empty list. Only the SomaScalar style
            ' differs from an unknown number.
            FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.SomaScalar)
        End If

        ' Runs after every branch so all entries just added, whatever the report, start checked.
        ResultsList.CheckAll(True)
    End Sub

    Private Sub HideCriteria(sender As Object, e As EventArgs)
        ' Forwards to ApplySelection with False; it exists so ApplySelection can be attached where
        ' an event-handler signature is required.
        ApplySelection(False)
    End Sub

    Private Sub ShowCriteria(sender As Object, e As EventArgs)
        ' Counterpart of HideCriteria; it passes True to the same ApplySelection method.
        ApplySelection(True)
    End Sub

End Class
