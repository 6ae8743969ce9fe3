Imports NORRARA.Mensagem.Verbos
Imports NORRARA.Numeros
Imports NORRARA.Registro.FuncoesBasicas
Imports NORRARA.Registro.Tabela
Imports NORRARA.Registro.Tipos
Imports NORRARA.Visual
Imports NORRARA.Visual.Forms
Imports NORRARA.Visual.Tipos
Imports System.ComponentModel

Partial Public NotInheritable Class SearchForm4
    Inherits System.Windows.Forms.Form

#Region "Atributos"
#End Region 'Atributos

#Region "Métodos Públicos"

    Public Sub AddOrUpdateEntry(
     ByVal pDescricao As String,
     ByVal pComplemento As String,
     ByVal pTamanho As String,
     ByVal pValor As Double,
     ByVal pQuantidade As Double,
     ByVal pFator As Double,
     ByVal pTipoProduto As String,
     ByVal pFamilia As String,
     ByVal pUnidade As String,
     ByVal pPercentual As Double,
     ByVal pUnidadeCompra As String,
     ByVal pVerificarExistente As Boolean,
     ByVal pSomenteDescricao As Boolean)

        Dim pPode As Boolean
        Dim I As Integer

        AllowEdit = True
        pPode = False

        If pVerificarExistente Then
            For I = 0 To GridColumns.Rows - 1
                If Val(GridColumns.TextMatrix(I, 1)) = 0 AndAlso LCase(Trim(GridColumns.TextMatrix(I, 2))) = LCase(Trim(pDescricao)) Then
                    If pSomenteDescricao Then
                        pPode = True
                        Exit For
                    End If

                    If LCase(Trim(GridColumns.TextMatrix(I, 6))) = LCase(Trim(pTamanho)) AndAlso
                       (ValEx(GridColumns.TextMatrix(I, 8)) = ValEx(CStr(pValor)) Or pValor = 0) AndAlso
                       ValEx(GridColumns.TextMatrix(I, 11)) = ValEx(CStr(pFator)) AndAlso
                       LCase(Trim(GridColumns.TextMatrix(I, 12))) = LCase(Trim(pUnidadeCompra)) AndAlso
                       (LCase(Trim(GridColumns.TextMatrix(I, 14))) = LCase(Trim(pFamilia)) Or Trim(pFamilia) = String.Empty) AndAlso
                       (LCase(Trim(GridColumns.TextMatrix(I, 5))) = LCase(Trim(pUnidade)) Or (Trim(pUnidade) = String.Empty And Trim(GridColumns.TextMatrix(I, 5)) = String.Empty)) AndAlso
                       (ValEx(GridColumns.TextMatrix(I, 13)) = ValEx(CStr(pPercentual)) Or pPercentual = -1) Then
                        pPode = True
                        Exit For
                    End If
                End If
            Next

        End If

        If pPercentual = -1 Then pPercentual = 0

        _recalcEnabled = False

        If pPode Then
            GridColumns.SetValue(I, 7, ValEx(GridColumns.TextMatrix(I, 7)) + pQuantidade)

            If Trim(pTipoProduto) <> String.Empty Then
                If Trim(GridColumns.TextMatrix(I, 17)) = String.Empty Then
                    GridColumns.SetValue(I, 17, pTipoProduto)
                ElseIf InStr(1, GridColumns.TextMatrix(I, 17), pTipoProduto, CompareMethod.Text) <= 0 Then
                    GridColumns.SetValue(I, 17, GridColumns.TextMatrix(I, 17) & StringResources.GetCachedString(1276644595) & pTipoProduto)
                End If
            End If
        Else
            I = GridColumns.AddRow

            GridColumns.SetValue(I, 1, CShort(0))
            GridColumns.SetValue(I, 2, pDescricao)

            If Trim(pComplemento) <> String.Empty Then
                GridColumns.SetValue(I, 4, pComplemento)
            End If

            If Trim(pTamanho) <> String.Empty Then
                GridColumns.SetValue(I, 6, pTamanho)
            End If

            GridColumns.SetValue(I, 7, pQuantidade)

            If pValor > 0 Then
                GridColumns.SetValue(I, 8, pValor)
            End If

            If Trim(pUnidadeCompra) <> String.Empty Then
                GridColumns.SetValue(I, 12, pUnidadeCompra)
            Else
                GridColumns.SetValue(I, 11, pFator)
            End If

            GridColumns.SetValue(I, 5, pUnidade)

            If Trim(pFamilia) <> String.Empty Then
                GridColumns.SetValue(I, 14, pFamilia)
            End If

            If Trim(pTipoProduto) <> String.Empty Then
                GridColumns.SetValue(I, 17, pTipoProduto)
            End If

            If Trim(pTipoProduto) = String.Empty And pPercentual = 0 Then
                RecalcRowValues(I)
            Else
                GridColumns.SetValue(I, 13, pPercentual)
            End If
        End If

        _recalcEnabled = True
        AllowEdit = False
    End Sub

    Public Sub AddGroupRow(
     ByVal pDescricao As String,
     ByVal pObservacao As String)

        Dim I As Integer

        I = GridColumns.AddRow

        GridColumns.SetValue(I, 1, CShort(1))
        GridColumns.SetValue(I, 2, pDescricao)

        If Trim(pObservacao) <> String.Empty Then
            GridColumns.SetValue(I, 4, pObservacao)
        End If
    End Sub

    Public Sub AddSubtotalRow(
     ByVal pObservacao As String)

        Dim I As Integer

        I = GridColumns.AddRow

        GridColumns.SetValue(I, 1, CShort(2))

        If Trim(pObservacao) <> String.Empty Then
            GridColumns.SetValue(I, 4, pObservacao)
        End If
    End Sub

    Private Function SumAmountsForDate(ByVal pSomarDia As Boolean) As Double
        SumAmountsForDate = 0

        For I As Integer = 0 To ResultGrid.Rows - 1
            If pSomarDia Then
                If IsDate(ResultGrid.TextMatrix(I, 0)) Then
                    If CDate(ResultGrid.TextMatrix(I, 0)) = DatePicker.Value Then
                        SumAmountsForDate += ValEx(ResultGrid.TextMatrix(I, 3))
                    End If
                End If
            Else
                SumAmountsForDate += ValEx(ResultGrid.TextMatrix(I, 3))
            End If
        Next
    End Function

#End Region 'Métodos Públicos

#Region "Métodos Privados"

    Private Sub OnSourceTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        RecalculateTotals(True)
        TargetCodeBox.Text = VisualTextBox20.Text

        UpdateBalanceLabel()
    End Sub

    Private Sub OnCountChanged()
        IncludeInactiveBox.Visible = ValEx(VisualTextBox13.Text) > 0
        RecalculateTotals(True)
    End Sub

    Private Sub RefreshTotals()
        RecalculateTotals(True)
    End Sub

    Private Sub OnLayoutChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        RecalculateTotals(True)
    End Sub

    Private Sub OnFormActivated()
        RecalculateTotals(True)
    End Sub

    Private Sub OnPickFirstItem(ByVal sender As Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645988), VisualTextBox3, String.Empty, String.Empty, 0, String.Empty)
    End Sub

    Private Sub OnPickSecondItem(ByVal sender As Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), TextBoxCityCode, String.Empty, String.Empty, 0, String.Empty)
    End Sub

    Public Sub OnEditFirstLink(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm19, False, False, True, True, StringResources.GetCachedString(1276645988), 0, DialogResult.None) Then
            My.Forms.RecordEditForm19.CodeTextBox.Text = VisualTextBox3.Text
        End If
    End Sub

    Public Sub OnEditSecondLink(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), 0, DialogResult.None) Then
            My.Forms.RecordEditorForm5.CodeTextBox.Text = TextBoxCityCode.Text
        End If
    End Sub

    Private Sub OnRefreshFirstLabel(sender As Object, e As System.EventArgs)
        PlanTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276644309) & Val(VisualTextBox3.Text), False)
        RecalcRowValues(-1)
    End Sub

    Private Sub OnRefreshSecondLabel(sender As Object, e As System.EventArgs)
        TextBoxCity.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(TextBoxCityCode.Text), False)
    End Sub

    Private Function ValidateRows(ByRef pMostrarAviso As Boolean) As Boolean
        If ScheduleCheckBox.Checked Then
            For I As Integer = 0 To ResultGrid.Rows - 1
                If Not IsDate(ResultGrid.TextMatrix(I, 0)) Then
                    If pMostrarAviso Then
                        AccountingRules.ShowMessage(StringResources.GetCachedString(1277138588) & I & StringResources.GetCachedString(1277138684), MsgBoxStyle.Exclamation)

                        ResultGrid.SelectCell(I, 0)
                        Foco(ResultGrid, True, True)
                    End If

                    Return False

                ElseIf ValEx(ResultGrid.TextMatrix(I, 3)) <= 0 Then
                    If pMostrarAviso Then
                        AccountingRules.ShowMessage(StringResources.GetCachedString(1277138637) & I & StringResources.GetCachedString(1277138469), MsgBoxStyle.Exclamation)

                        ResultGrid.SelectCell(I, 3)
                        Foco(ResultGrid, True, True)
                    End If

                    Return False

                ElseIf I > 0 Then
                    If CDate(ResultGrid.TextMatrix(I, 0)) <= CDate(ResultGrid.TextMatrix(I - 1, 0)) Then
                        If pMostrarAviso Then
                            AccountingRules.ShowMessage(StringResources.GetCachedString(1277138433), MsgBoxStyle.Exclamation)

                            ResultGrid.SelectCell(I, 0)
                            Foco(ResultGrid, True, True)
                        End If

                        Return False
                    End If
                End If
            Next
        End If

        Return True
    End Function

    Private Sub UpdateRowState(ByVal pLinha As Integer)
        If pLinha < 0 Then pLinha = GridColumns.Row
        If pLinha < 0 Then Exit Sub

        Dim pAutoRedraw As Boolean
        Dim pReady As Boolean
        Dim pAchar As Boolean
        Dim pPrimeiraMola As Boolean
        Dim pComplemento As String
        Dim pTipoProd As Short
        Dim pAplicaDescricao As Boolean

        pAutoRedraw = GridColumns.AutoRedraw
        GridColumns.AutoRedraw = False
        pReady = GridColumns.IsReady
        GridColumns.IsReady = False
        pPrimeiraMola = AllowEdit

        AllowEdit = True

        Select Case Val(GridColumns.TextMatrix(pLinha, 1))
            Case 1
                GridColumns.IsReady = False
                GridColumns.SetValue(pLinha, 1, String.Concat(CStr(1), StringResources.GetCachedString(1277138863)))
                GridColumns.IsReady = True

                GridColumns.RowDisable(pLinha, True, New Integer() {0, 1})
                GridColumns.CellReadOnly(pLinha, 2) = False
                GridColumns.CellReadOnly(pLinha, 3) = False
                GridColumns.CellReadOnly(pLinha, 4) = True

                GridColumns.ClearCells(pLinha, 5, -1)

            Case 2
                GridColumns.IsReady = False
                GridColumns.SetValue(pLinha, 1, String.Concat(CStr(2), StringResources.GetCachedString(1277138872)))
                GridColumns.IsReady = True

                GridColumns.RowDisable(pLinha, True, New Integer() {0, 1})
                GridColumns.CellReadOnly(pLinha, 4) = False

                GridColumns.SetValue(pLinha, 2, String.Empty)
                GridColumns.ClearCells(pLinha, 5, -1)

            Case Else
                pComplemento = GridColumns.TextMatrix(pLinha, 2)
                pAplicaDescricao = pComplemento = StringResources.GetCachedString(1277117186) Or pComplemento = StringResources.GetCachedString(1277117206)

                GridColumns.RowDisable(pLinha, False, New Integer() {0, 1})

                If pAplicaDescricao Then
                    GridColumns.CellReadOnly(pLinha, 4) = False
                Else
                    GridColumns.CellReadOnly(pLinha, 4) = True
                End If

                pAchar = False

                If pAplicaDescricao Or pComplemento = String.Empty Then
                    pAchar = pComplemento = StringResources.GetCachedString(1277117186)
                Else
                    pTipoProd = CShort(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(pComplemento) & StringResources.GetCachedString(1276645316), False)))
                    pAchar = pTipoProd = 1 Or pTipoProd = 3 Or pTipoProd = 4 Or pTipoProd = 5 Or pTipoProd = 6
                End If

                GridColumns.IsReady = False
                GridColumns.SetValue(pLinha, 1, String.Concat(CStr(0), StringResources.GetCachedString(1276978245), If(pAchar, StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276843576))))
                GridColumns.IsReady = True
        End Select

        GridColumns.IsReady = pReady
        AllowEdit = pPrimeiraMola
        RecalculateTotals(True)
        GridColumns.AutoRedraw = pAutoRedraw

    End Sub

    Private Sub RecalculateAll()
        Dim I As Integer
        Dim pGrupo As String
        Dim pNivel As Short
        Dim pItem As String
        Dim pCodigo As String
        Dim pAutoRedraw As Boolean
        Dim pCalculado As Boolean
        Dim pSaldoAnterior As Boolean

        If _recalcEnabled Then
            pGrupo = GroupCodeTextBox.Text
            pNivel = CShort(Val(AmountTextBox.Text))
            pAutoRedraw = GridColumns.AutoRedraw
            GridColumns.AutoRedraw = False
            NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
            _recalcEnabled = False

            For I = 0 To GridColumns.Rows - 1
                Select Case Val(GridColumns.TextMatrix(I, 1))
                    Case 1
                        pGrupo = GridColumns.TextMatrix(I, 2)
                        pNivel = 0

                    Case 0
                        pItem = GridColumns.TextMatrix(I, 2)
                        pCalculado = False

                        GridColumns.SetValue(I, 22, ReportHelper.FormatTwoDecimals(CStr(ComputeItemValue(pItem, pGrupo, pNivel, GridColumns.TextMatrix(I, 14), False, pCalculado, 0)), String.Empty))
                        GridColumns.CellChecked(I, 50) = pCalculado

                        pCodigo = ComputeValue(pItem, pGrupo, pNivel, True, GridColumns.TextMatrix(I, 14))
                        GridColumns.SetValue(I, 19, pCodigo)
                        GridColumns.SetValue(I, 20, FiscalItemRules.GetCodeDescription(FiscalItemRules.ParseCode(pCodigo, FiscalItemRules.IsFeatureEnabled() AndAlso Not FiscalItemRules.IsSubModeEnabled())))

                        UpdateRow(I, pItem, pGrupo, pNivel)

                        GridColumns.SetValue(I, 34, FiscalItemRules.GetPreviousBalance(GridColumns.TextMatrix(I, 14), pGrupo, pNivel, True, pSaldoAnterior))
                        GridColumns.CellChecked(I, 33) = pSaldoAnterior

                        GridColumns.SetValue(I, 31, FiscalItemRules.GetKindDescription(FiscalItemRules.ResolveRecordKind(pGrupo, pNivel, GridColumns.TextMatrix(I, 14))))
                        GridColumns.SetValue(I, 43, FiscalItemRules.GetStatusDescription(CType(ReadItemLevel(pItem, GridColumns.TextMatrix(I, 14), pGrupo, pNivel), FiscalItemRules.StatusCode)))
                        GridColumns.SetValue(I, 47, FiscalItemRules.GetSecondaryStatusDescription(CType(ReadItemFlag(pItem, GridColumns.TextMatrix(I, 14), pGrupo, pNivel), FiscalItemRules.SecondaryStatusCode)))
                End Select
            Next

            _recalcEnabled = True
            RecalculateTotals(True)
            GridColumns.AutoRedraw = pAutoRedraw
            NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        End If
    End Sub

    Private Function ComputeValue(ByVal pItem As String, ByVal pGrupo As String, ByVal pNivel As Integer, ByVal pCompleto As Boolean, ByVal pCodigo As String) As String
        Dim pParametros As FiscalItemRules.RecordRequest = BuildParams(pItem, pCodigo)

        Return FiscalItemRules.BuildDocumentNumber(pParametros, pItem, -1, pGrupo, pNivel, pCompleto, False, False)
    End Function

    Private Function BuildParams(ByVal pItem As String, ByVal pCodigo As String) As FiscalItemRules.RecordRequest
        Dim pParametros As FiscalItemRules.RecordRequest

        pParametros.IsNew = True
        pParametros.ItemCode = pCodigo
        pParametros.Category = CategoryTextBox.Text
        pParametros.HasFlagA = UCase(Trim(EmailTextBox.Text)) = StringResources.GetCachedString(1276974306)
        pParametros.HasFlagB = ActiveCheckBox.Checked
        pParametros.Kind = FiscalItemRules.LookupKind(CInt(Val(NotesTextBox.Text)))
        pParametros.IsValid = FiscalItemRules.IsCodeAvailable(GroupCodeTextBox.Text, CInt(Val(AmountTextBox.Text)))
        pParametros.FlagC = UCase(Trim(QuickSearchTextBox.Text)) <> StringResources.GetCachedString(1277138831)
        pParametros.Value = ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277138841), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(pItem) & StringResources.GetCachedString(1276645316), False))
        pParametros.Sequence = ValInt(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650324), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(pItem) & StringResources.GetCachedString(1276645316), False))

        If FiscalItemRules.IsFeatureEnabled() Then
            pParametros.Spare = 1
        ElseIf FiscalItemRules.IsSubModeEnabled() Then
            pParametros.Spare = 2
        Else
            pParametros.Spare = 3
        End If

        Return pParametros
    End Function

    Private Function CountByStatus(ByRef pPositivos As Short, ByRef pNegativos As Short) As Short
        pPositivos = 0
        pNegativos = 0

        Dim pPositivo As Boolean
        Dim pTipoProd As Integer
        Dim pUltimoNegativo As Boolean

        For I As Integer = 0 To GridColumns.Rows - 1
            pPositivo = False

            Select Case Val(GridColumns.TextMatrix(I, 1))
                Case 0
                    If GridColumns.TextMatrix(I, 2) = StringResources.GetCachedString(1277117186) Then
                        pPositivo = True
                    Else
                        pTipoProd = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(GridColumns.TextMatrix(I, 2)) & StringResources.GetCachedString(1276645316), False)))
                        pPositivo = pTipoProd = 1 Or pTipoProd = 3 Or pTipoProd = 4 Or pTipoProd = 5 Or pTipoProd = 6
                    End If

                    pUltimoNegativo = Not pPositivo

                Case 1
                    pPositivo = Not (Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276979188), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & SqlText(GridColumns.TextMatrix(I, 2)) & StringResources.GetCachedString(1277138925), False)) = 1)
                    pUltimoNegativo = Not pPositivo

                Case 2
                    If pUltimoNegativo Then
                        pPositivo = False
                    Else
                        pPositivo = True
                    End If
            End Select

            If pPositivo Then
                pPositivos += 1S
            Else
                pNegativos += 1S
            End If
        Next

        Return pPositivos + pNegativos
    End Function

    Private Sub UpdateCounters(ByRef pTitulo As String)
        Dim pPositivos As Short
        Dim pNegativos As Short

        CountByStatus(pPositivos, pNegativos)

        SubtitleLabel2.Text = StringResources.GetCachedString(1277138887) & pPositivos
        CaptionLabel.Text = StringResources.GetCachedString(1277138900) & pNegativos

        If pTitulo <> StringResources.GetCachedString(1276644140) Then
            TitleLabel.Text = pTitulo
        End If
    End Sub

#End Region 'Métodos Privados

End Class
