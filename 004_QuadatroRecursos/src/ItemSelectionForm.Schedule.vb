Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Visual

Partial Public NotInheritable Class ItemSelectionForm
    Inherits System.Windows.Forms.Form

    Private Function ComputePercentages(ByRef mg_Liberados As Integer, ByRef ax_VlrLib As Double) As Boolean

        Dim rs As NORRARA.Dados.Recordset = Nothing

        mg_Liberados = 0
        ax_VlrLib = 0#

        Dim iFor As Integer
        Dim bLiberado As Boolean
        Dim dVlrLibItem As Double

        bLiberado = False
        Select Case Val(Strings.Left(VisualTextBox03.Text, 1))

            Case 1, 2, 3
                With AppSession.GetDatabase()
                    If .TBExecutaSql(StringResources.GetCachedString(1277091938) & EscapeSqlText(VisualTextBox03.Text) & StringResources.GetCachedString(1277086302) & Val(VisualTextBox02.Text), rs, "", True, "", False) > 0 Then
                        bLiberado = (Val(rs.Value(StringResources.GetCachedString(1277086658))) = 4) And (Val(rs.Value(StringResources.GetCachedString(1277086669))) <> 1)
                    End If
                    rs = Nothing
                End With
        End Select

        If bLiberado Then
            With AppSession.GetDatabase()
                If .TBExecutaSql(StringResources.GetCachedString(1277159687) & Val(VisualTextBox01.Text) & StringResources.GetCachedString(1277051571) & AppSession.GetDatabase().CDataDB(DatePicker01.Value, True) & StringResources.GetCachedString(1277159752), rs, "", True, "", False) > 0 Then
                    mg_Liberados = Val(rs.Value(StringResources.GetCachedString(1276682506)))
                    If mg_Liberados <= 0 Then bLiberado = False
                End If
                rs = Nothing
            End With
        End If

        If bLiberado Then
            For iFor = 0 To Grid01.Rows - 1

                dVlrLibItem = 0#
                With AppSession.GetDatabase()
                    If .TBExecutaSql(StringResources.GetCachedString(1277163154) & Val(VisualTextBox01.Text) & StringResources.GetCachedString(1277163131) & Grid01.TextMatrix(iFor, 2) & StringResources.GetCachedString(1277163438) & mg_Liberados & StringResources.GetCachedString(1277163412) & AppSession.GetDatabase().CDataDB(DatePicker01.Value, True) & StringResources.GetCachedString(1277163458), rs, "", True, "", False) > 0 Then
                        dVlrLibItem = Numeros.Val(rs.Value(StringResources.GetCachedString(1277124808)))
                    End If
                    rs = Nothing
                End With

                ax_VlrLib += Numeros.ValEx(ReportHelper.FormatTwoDecimals(Numeros.CalculaPercentual((Numeros.ValEx(Grid01.TextMatrix(iFor, 7), CType(0, Numeros.TiposNumerosValEx)) * ComputePercent(iFor)), dVlrLibItem, False, False), ""), CType(0, Numeros.TiposNumerosValEx))

            Next iFor
        End If

        Return bLiberado

    End Function

    Private Sub SaveSchedule(ByVal bQuests As Boolean)

        Dim iFor As Integer
        Dim bLiberado As Boolean
        Dim bIncluiItem As Boolean
        Dim sItem As String
        Dim sNumParc As String
        Dim mg_Libera As Integer = Nothing
        Dim ax_VlrLib As Double

        If Trim(NameInput.Text) = "" Then
            Geral.MsgBox(StringResources.GetCachedString(1277163271), MsgBoxStyle.Exclamation, "")
            Forms.Foco(NameInput, True, True)
            Exit Sub
        End If

        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1277162658) & Val(VisualTextBox05.Text) & StringResources.GetCachedString(1276871736) & EscapeSqlText(VisualTextBox04.Text) & StringResources.GetCachedString(1276645067) & Val(VisualTextBox01.Text), True, StringResources.GetCachedString(1276682617)) Then
            Geral.MsgBox(StringResources.GetCachedString(1277108472), MsgBoxStyle.Exclamation, "")
            Forms.Foco(VisualTextBox05, True, True)
            Exit Sub
        End If

        If Not (Not bQuests OrElse Geral.MsgBox_Pergunta(StringResources.GetCachedString(1277162673), MsgBoxStyle.OkOnly, "")) Then Exit Sub

        bLiberado = ComputePercentages(mg_Libera, ax_VlrLib)
        If ax_VlrLib <= 0 Then bLiberado = False

        If bLiberado AndAlso ResultGrid.Rows > 1 Then
            ax_VlrLib = Numeros.ValEx(ReportHelper.FormatTwoDecimals(ax_VlrLib / ResultGrid.Rows, ""), CType(0, Numeros.TiposNumerosValEx))
        End If

        sItem = ""

        Enabled = False

        Dim iDiaDia As Integer = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276870051), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(VisualTextBox01.Text), False))
        Dim iLibLib As Integer = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276868179), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(VisualTextBox01.Text), False))

        For iFor = 0 To ResultGrid.Rows - 1

            sNumParc = Trim(NameInput.Text) & StringResources.GetCachedString(1276644857) & Formatacao.ImpZeros(iFor + 1, 2, False, True, False)
            bIncluiItem = True
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276710652), StringResources.GetCachedString(1277026663) & EscapeSqlText(sNumParc) & StringResources.GetCachedString(1277094009) & EscapeSqlText(VisualTextBox04.Text) & StringResources.GetCachedString(1276645067) & Val(VisualTextBox01.Text), True, StringResources.GetCachedString(1276682617)) Then
                If Not Geral.MsgBox_Pergunta(StringResources.GetCachedString(1277162808) & sNumParc & StringResources.GetCachedString(1277162860) & VisualTextBox04.Text & StringResources.GetCachedString(1277162877) & Val(VisualTextBox01.Text) & StringResources.GetCachedString(1277162838), MsgBoxStyle.OkOnly, "") Then
                    bIncluiItem = False
                    If Not Geral.MsgBox_Pergunta(StringResources.GetCachedString(1277162207), MsgBoxStyle.OkOnly, "") Then
                        Enabled = True
                        Exit Sub
                    End If
                End If
            End If

            If bIncluiItem Then
                If AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276710652), {StringResources.GetCachedString(1276868179), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276846295), StringResources.GetCachedString(1276822729), StringResources.GetCachedString(1276867942), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276870051), StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276651479), StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276878762), StringResources.GetCachedString(1277162003), StringResources.GetCachedString(1277162090)},
                                      New String() {iLibLib, sNumParc, VisualTextBox04.Text, DatePicker01.Value, ResultGrid.TextMatrix(iFor, 0), If(bLiberado, StringResources.GetCachedString(1277162109), StringResources.GetCachedString(1277127710)),
                                      CodeInput.Text, iDiaDia, Val(VisualTextBox01.Text), Numeros.ValEx(ReportHelper.FormatTwoDecimals(ResultGrid.TextMatrix(iFor, 3), ""), CType(0, Numeros.TiposNumerosValEx)),
                                      mg_Libera, ax_VlrLib, 0, New Date(1753, 1, 1)}, StringResources.GetCachedString(1277026663) & EscapeSqlText(sNumParc) & StringResources.GetCachedString(1277094009) & EscapeSqlText(VisualTextBox04.Text) & StringResources.GetCachedString(1276645067) & Val(VisualTextBox01.Text), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False, "", "") Then

                    With AppSession.GetDatabase()
                        If Not .TBGravaRegistro(StringResources.GetCachedString(1276710138), {StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276846295), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1277128186), StringResources.GetCachedString(1277128133), StringResources.GetCachedString(1277128149), StringResources.GetCachedString(1277127972)},
                                      New String() {Val(VisualTextBox01.Text), VisualTextBox04.Text, sNumParc, VisualTextBox04.Text, Val(VisualTextBox05.Text), Numeros.ValEx(ReportHelper.FormatTwoDecimals(ExtraInputSix.Text, ""), CType(0, Numeros.TiposNumerosValEx)),
                                       DatePicker01.Value}, StringResources.GetCachedString(1277005198) & Val(VisualTextBox01.Text) & StringResources.GetCachedString(1277162079) & EscapeSqlText(sNumParc) & StringResources.GetCachedString(1277094009) & EscapeSqlText(VisualTextBox04.Text) & StringResources.GetCachedString(1277127990) & Val(VisualTextBox05.Text) & StringResources.GetCachedString(1277127945) & EscapeSqlText(VisualTextBox04.Text) & StringResources.GetCachedString(1276645316), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, "", "") Then
                            Geral.MsgBox(StringResources.GetCachedString(1277128035) & sNumParc & StringResources.GetCachedString(1277162419), MsgBoxStyle.Exclamation, "")
                        End If
                    End With

                    sItem = sItem & sNumParc & StringResources.GetCachedString(1276679867)

                Else
                    Geral.MsgBox(StringResources.GetCachedString(1277127747) & sNumParc & StringResources.GetCachedString(1277128114), MsgBoxStyle.Exclamation, "")
                End If
            End If

        Next iFor

        Geral.MsgBox(StringResources.GetCachedString(1277162485) & Trim(sItem) & StringResources.GetCachedString(1276644587), MsgBoxStyle.Information, "")

        Enabled = True

    End Sub

    Private Function ValidateGridRows(ByRef bQuests As Boolean) As Boolean

        Dim iFor As Integer

        For iFor = 0 To ResultGrid.Rows - 1

            If Not IsDate(ResultGrid.TextMatrix(iFor, 0)) Then
                If bQuests Then
                    Geral.MsgBox(StringResources.GetCachedString(1277138588) & iFor & StringResources.GetCachedString(1277138684), MsgBoxStyle.Exclamation, "")
                    ResultGrid.SelectCell(iFor, 0)
                    Forms.Foco(ResultGrid, True, True)
                End If
                Return False
            End If

            If Numeros.ValEx(ResultGrid.TextMatrix(iFor, 3), CType(0, Numeros.TiposNumerosValEx)) <= 0 Then
                If bQuests Then
                    Geral.MsgBox(StringResources.GetCachedString(1277138637) & iFor & StringResources.GetCachedString(1277138469), MsgBoxStyle.Exclamation, "")
                    ResultGrid.SelectCell(iFor, 3)
                    Forms.Foco(ResultGrid, True, True)
                End If
                Return False
            End If

            If iFor > 0 Then
                If CDate(ResultGrid.TextMatrix(iFor, 0)) <= CDate(ResultGrid.TextMatrix(iFor - 1, 0)) Then
                    If bQuests Then
                        Geral.MsgBox(StringResources.GetCachedString(1277138433), MsgBoxStyle.Exclamation, "")
                        ResultGrid.SelectCell(iFor, 0)
                        Forms.Foco(ResultGrid, True, True)
                    End If
                    Return False
                End If
            End If

        Next iFor

        Return True

    End Function

    Private Sub OnCodeChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If ((RecordCodeInput.Text <> "") Or (SearchCodeInput.Text <> "")) And _isLoading Then
            LoadGridFromSchedule(Val(RecordCodeInput.Text))
        End If

    End Sub

    Private Sub UpdateControlStates(ByVal sender As Object, ByVal e As System.EventArgs)

        SearchCodeInput.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276644309) & Val(RecordCodeInput.Text), False)

        Dim bExiste As Boolean = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276644309) & Val(RecordCodeInput.Text), True, StringResources.GetCachedString(1276682617))

        ClearButton.Enabled = bExiste
        GetCancelButton().Enabled = bExiste Or (Val(RecordCodeInput.Text) = 0)
        TypeCombo.Enabled = (Not bExiste) And (Val(RecordCodeInput.Text) = 0)
        WarningLabel.Enabled = (Not bExiste) And (Val(RecordCodeInput.Text) = 0)

        If _isLoading Then
            If Val(RecordCodeInput.Text) = 0 Then
                ButtonsGroup.Visible = True
                DetailsGroup.Visible = False
            Else
                ButtonsGroup.Visible = False
                DetailsGroup.Visible = True
            End If
        End If

        Dim bSomenteLeitura As Boolean = (Val(RecordCodeInput.Text) = 0)

        For iFor As Integer = 1 To 3
            ResultGrid.ColReadOnly(iFor) = Not bSomenteLeitura
        Next iFor

        '|*| Atencao! <-------------------------------------------
        'A cada alteracao no objeto FLEXGRID eh necessario dar um refresh no mesmo para
        'que as propriedades aparecam visiveis na interface ao usuario:
        ResultGrid.Refresh()
        '|*| Atencao! ------------------------------------------->

    End Sub

    Public Sub LoadGridFromSchedule(ByRef mg_LibRcb As Integer)

        Dim bSuspendeMudaRepresentante As Boolean = _isLoading

        Dim oPrg As New InstallmentPlan()

        With oPrg
            .SetStartDate(DatePicker01.Value)
            .SetTotal(Numeros.ValEx(ExtraTextSeven.Text, CType(0, Numeros.TiposNumerosValEx)))
            .SetCode(mg_LibRcb)
            If Not .ExistsInRegistry() Then
                oPrg = Nothing
                Exit Sub
            End If

            Dim iFor As Int16

            If TypeCombo.Items.Count < .InstallmentCount() Then
                Geral.MsgBox(StringResources.GetCachedString(1277104406), MsgBoxStyle.Exclamation, "")
                Forms.Foco(TypeCombo, True, True)
                Exit Sub
            End If

            iFor = Forms.LocalizaItemCombo(TypeCombo, .InstallmentCount(), True, True, -1)
            If TypeCombo.SelectedIndex <> iFor Then
                TypeCombo.SelectedIndex = iFor
                GenerateRows(TypeCombo, New System.EventArgs)
            End If

            Enabled = False

            Forms.Cursor(Cursors.WaitCursor, Nothing)
            _isLoading = False

            'Colunas se sHist e Assinatura: manter as informacoes em tela
            If Val(TypeCombo.Text) > 0 Then

                For iFor = 0 To .CountItems() - 1
                    ResultGrid.SetValue(iFor, 0, Formatacao.Formata_Data(.GetInstallment(iFor).GetDueDate(), CType(3, Formatacao.FormatoDatas)))
                    ResultGrid.SetValue(iFor, 3, .GetInstallment(iFor).GetAmount())
                Next iFor
            End If

            oPrg = Nothing
            Enabled = True
            Forms.Cursor(Nothing, Nothing)
            _isLoading = bSuspendeMudaRepresentante

        End With
        ButtonsGroup.Visible = True
        DetailsGroup.Visible = False

    End Sub

    Private Sub RecalculateRows()

        If _isLoading Then

            Dim iFor As Integer
            Dim sHistorico As String
            Dim iDebCre As Int16
            Dim iDebito As Double

            sHistorico = VisualTextBox03.Text
            iDebCre = Val(VisualTextBox02.Text)

            For iFor = 0 To Grid01.Rows - 1
                iDebito = Val(Grid01.TextMatrix(iFor, 1))
                If iDebito = 1 Then
                    sHistorico = Grid01.TextMatrix(iFor, 2)
                    iDebCre = 0
                ElseIf iDebito = 0 Then
                    Grid01.SetValue(iFor, 16, FiscalItemRules.BuildDocumentNumber(BuildItemRecord(Grid01.TextMatrix(iFor, 2), Grid01.TextMatrix(iFor, 11)), Grid01.TextMatrix(iFor, 2), -1, sHistorico, iDebCre, True, True, ActiveCheckBox2.Checked)) 'atualiza historico dos itens
                End If
            Next iFor

        End If

    End Sub

    Private Sub SelectItem()

        Dim oItem As New ItemText("", "", "")
        'Item vazio para inicio o list no inicio
        oItem.Text = ""

        Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646435), oItem, "", "", AddressSearchForm.FieldSlot.None, "")

        If Trim(oItem.Text) <> "" Then
            LoadRecord(Val(oItem.Text))
            oItem = Nothing
        End If

    End Sub

End Class
