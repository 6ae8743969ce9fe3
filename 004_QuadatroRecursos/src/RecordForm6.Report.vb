Imports System.Text
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Visual
Imports NORRARA.Visual.Telas
Imports Microsoft.VisualBasic.CompilerServices

Partial Public NotInheritable Class RecordForm6
    Inherits System.Windows.Forms.Form

#Region " Eventos do Form "

    Private Sub ActionButtonClick(ByVal sender As Object, ByVal e As EventArgs)

        Dim PopMenu As New PopUpMenu
        PopMenu.Title = StringResources.Lookup(1276518704)
        Dim CodLido, Escolha As String

        Dim Existe As Boolean
        Existe = AppSession.GetDatabase().TBRegistroExiste(StringResources.Lookup(1276710652), StringResources.Lookup(1277026663) & SqlText(Me.GetDescriptionTextBox().Text) & StringResources.Lookup(1277094009) & SqlText(Me.GetNotesTextBox().Text) & StringResources.Lookup(1276645067) & Val(Me.GetSearchTextBox().Text), True, StringResources.Lookup(1276682617))

        If Val(Me.GetSearchTextBox().Text) > 0 Then
            If AccessControl.CheckAccess(StringResources.Lookup(1276643702), StringResources.Lookup(1276644140), DialogMode.Edit, False, String.Empty, False) Then
                If AccessControl.CheckAccess(StringResources.Lookup(1276643702), StringResources.Lookup(1276644140), DialogMode.Insert, False, String.Empty, False) Then
                    If Existe = True Then
                        CodLido = UCase(Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1276644844), StringResources.Lookup(1276730715), StringResources.Lookup(1276518666), False)))
                        If CodLido <> String.Empty And CodLido <> UCase(Trim(Me.GetNotesTextBox().Text)) Then
                            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1276682506), StringResources.Lookup(1276710652), StringResources.Lookup(1276870961) & SqlText(Me.GetNotesTextBox().Text) & StringResources.Lookup(1276881382) & SqlText(Me.GetDescriptionTextBox().Text) & StringResources.Lookup(1276645067) & Val(Me.GetSearchTextBox().Text), False)) <= 0 Then
                                If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1276824784), StringResources.Lookup(1276709989), StringResources.Lookup(1276870961) & SqlText(Me.GetNotesTextBox().Text) & StringResources.Lookup(1276881382) & SqlText(Me.GetDescriptionTextBox().Text) & StringResources.Lookup(1276645067) & Val(Me.GetSearchTextBox().Text), False)) = 0 Then
                                    Call PopMenu.AddMenu(StringResources.Lookup(1276531010), StringResources.Lookup(1276522135), False, False, True, True, Nothing)
                                    Call PopMenu.AddMenu(StringResources.Lookup(1276522224), StringResources.Lookup(1276521994), False, False, True, True, Nothing)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        Escolha = LCase(Trim(PopMenu.ShowPopupMenu(Me.DeleteButton)))
        If Escolha = StringResources.Lookup(1276522135) Then
            Call Me.GenerateReport(False)
        ElseIf Escolha = StringResources.Lookup(1276521994) Then
            Call Me.GenerateReport(True)
        End If

        PopMenu = Nothing

    End Sub

    Private Sub GenerateReport(ByVal NovaRemessa As Boolean)

        Dim rsTit As Recordset = Nothing

        Dim DSsqlsel As New StringBuilder

        Dim SCritX As String = String.Empty
        Dim gf As InstallmentPlan = Nothing

        Dim iI, iint As Integer
        Dim Agnc As ItemText

        Dim msi As String
        Dim TotRegsCorr As Integer

        Dim ALinhas As Integer
        Dim CodRemessa As Integer

        Dim DS As String

        Dim Vt As Double

        Dim Agencia As String
        Dim Dia As String

        Dim DataDoDia As Date = Today
        Agencia = Me.GetNotesTextBox().Text
        Dia = Me.GetDescriptionTextBox().Text
        TotRegsCorr = 0

        Dim frm As frmSelecionar
        Dim vc As Boolean = False

        frm = New frmSelecionar
        frm.Hide()
        Dim Db As BaseDadosX = AppSession.GetDatabase()
        frm.PassarSQL(Db, StringResources.Lookup(1276534401) & Val(Me.GetSearchTextBox().Text) & StringResources.Lookup(1276534662) & SqlText(Me.GetNotesTextBox().Text) & StringResources.Lookup(1276534770) _
                      & SqlText(Me.GetDescriptionTextBox().Text) & StringResources.Lookup(1276534747) & Val(Me.GetSearchTextBox().Text) & StringResources.Lookup(1276534529) _
                      & UCase(Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1276644844), StringResources.Lookup(1276730715), StringResources.Lookup(1276518666), False))) & StringResources.Lookup(1276645316), False)
        AppSession.SetDatabase(Db)

        frm.ConfiguraForm(StringResources.Lookup(1276533889), StringResources.Lookup(1276533987) & Val(Me.GetSearchTextBox().Text) & StringResources.Lookup(1276645201) & Me.GetAddressTextBox().Text & StringResources.Lookup(1276533799), False, True)

        frm.ObrigarSelecionarUmItem = True
        frm.GridSelecao.AutoRedraw = False

        'Formata as colunas que não são string
        Dim IndCol As Integer
        For Each IndCol In New Integer() {5, 6}
            frm.GridSelecao.ColType(IndCol) = TiposDados.Moeda
            frm.GridSelecao.ColDecimals(IndCol) = 2
        Next IndCol

        For IndLinha As Integer = 0 To frm.GridSelecao.Rows - 1
            For Each IndCol In New Integer() {5, 6}
                frm.GridSelecao.TextMatrix(IndLinha, IndCol) = ReportHelper.FormatTwoDecimals(frm.GridSelecao.TextMatrix(IndLinha, IndCol), String.Empty)
            Next
        Next
        frm.GridSelecao.AutoRedraw = True

        TotRegsCorr = frm.TotalLinhas
        If TotRegsCorr <= 0 Then
            Call Geral.MsgBox(StringResources.Lookup(1276534183), MsgBoxStyle.Exclamation, String.Empty)
        Else
            frm.ShowDialog()
            vc = frm.Ok
        End If

        TotRegsCorr = TotRegsCorr + 1

        If vc Then

            If NovaRemessa Then
                Agnc = New ItemText(String.Empty, String.Empty, String.Empty)
                Agnc.Text = String.Empty
                If FormStateHelpers.ShowLookupDialog(StringResources.Lookup(1276646528), Agnc, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                    If Val(Agnc.Text) > 0 Then
                        gf = New InstallmentPlan
                        'Diz a remessa que está iniciando uma nova remessa e que todas as mudanças que serão feitas,
                        'são relacionadas a mexer do zero a remessa, ela não fará cálculos para conferir se bate o valor
                        Call gf.SetSuspended(True)
                        Call gf.SetStartDate(DataDoDia)
                        Call gf.SetCode(CInt(Val(Agnc.Text)))
                    End If
                End If

                If gf Is Nothing Then
                    Me.Enabled = True
                    Forms.Cursor(Nothing, Nothing)
                    frm.Dispose()
                    frm = Nothing
                    Exit Sub
                End If
            End If

            Me.Enabled = False
            Forms.Cursor(Cursors.WaitCursor, Nothing)

            msi = String.Empty

            'Criar o array com todos os insc,alin como chave
            Dim oHash As New Collections.Hashtable
            Dim Chave As String
            Dim LinhaNova As Boolean
            Dim indHash As Integer
            Dim IndGrid As Integer

            For iI = 0 To TotRegsCorr - 1
                LinhaNova = False
                iint = iI - 1
                If iI = 0 Then
                    LinhaNova = True
                Else
                    LinhaNova = frm.LinhaMarcada(iint)
                End If
                If LinhaNova Then
                    If iI = 0 Then
                        Chave = StringResources.Lookup(1276870961) & SqlText(Me.GetNotesTextBox().Text) & StringResources.Lookup(1276534079) & SqlText(Me.GetDescriptionTextBox().Text) & StringResources.Lookup(1276645067) & Val(Me.GetSearchTextBox().Text)
                    Else
                        Chave = StringResources.Lookup(1276870961) & SqlText(frm.DadosSelecao(iint, 1)) & StringResources.Lookup(1276534079) & SqlText(frm.DadosSelecao(iint, 2)) & StringResources.Lookup(1276645067) & Val(Me.GetSearchTextBox().Text)
                    End If
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.Lookup(1276534038) & Chave, rsTit, String.Empty, True, String.Empty, False) > 0 Then
                        Do While rsTit.EOF = False
                            Chave = If(rsTit.Value(StringResources.Lookup(1277128186)) = String.Empty, rsTit.Value(StringResources.Lookup(1276846295)), rsTit.Value(StringResources.Lookup(1277128186))) & StringResources.Lookup(1276649005) & Val(rsTit.Value(StringResources.Lookup(1277128133)))
                            If oHash.ContainsKey(Chave) = False Then oHash(Chave) = Chave

                            rsTit.MoveNext()
                        Loop
                    End If
                    rsTit = Nothing
                End If
            Next

            Vt = 0

            ' Para as linhas selecionadas do frmSelecionar
            DS = StringResources.Lookup(1276524010) & SqlText(Me.GetNotesTextBox().Text) & StringResources.Lookup(1276881382) & SqlText(Me.GetDescriptionTextBox().Text) & StringResources.Lookup(1276645067) & Val(Me.GetSearchTextBox().Text) & StringResources.Lookup(1276644587)
            For iI = 0 To frm.TotalLinhas - 1
                If frm.LinhaMarcada(iI) Then
                    DS = DS & StringResources.Lookup(1276524021) & SqlText(frm.DadosSelecao(iI, 1)) & StringResources.Lookup(1276881382) & SqlText(frm.DadosSelecao(iI, 2)) & StringResources.Lookup(1276645067) & Val(Me.GetSearchTextBox().Text) & StringResources.Lookup(1276645201)
                End If
            Next
            DS = StringResources.Lookup(1276835723) & DS & StringResources.Lookup(1276645201)

            indHash = 0
            If AppSession.GetDatabase().TBExecutaSql(StringResources.Lookup(1276534085) & AppSession.GetDatabase().MontaCriteriosSql(DS, True), rsTit, String.Empty, True, String.Empty, False) > 0 Then
                Do While rsTit.EOF = False
                    Vt = Vt + BillingCalculator.LookupNumericValue(rsTit.Value(StringResources.Lookup(1276647699)), Trim(rsTit.Value(StringResources.Lookup(1276846295))), CInt(Val(rsTit.Value(StringResources.Lookup(1276685264)))), False)

                    msi = msi & StringResources.Lookup(1276523821) & rsTit.Value(StringResources.Lookup(1276846295)) _
                           & StringResources.Lookup(1276873272) & rsTit.Value(StringResources.Lookup(1276647699)) & StringResources.Lookup(1276523836) _
                           & NewLateBinding.LateGet(Nothing, GetType(Formatacao), StringResources.Lookup(1276888911), New Object() {rsTit.Value(StringResources.Lookup(1276867942))}, Nothing, Nothing, Nothing) _
                           & StringResources.Lookup(1276523785) & ReportHelper.FormatTwoDecimals(rsTit.ValueDouble(StringResources.Lookup(1276651479), 9), String.Empty) _
                           & StringResources.Lookup(1276644135)

                    Dim codacao As String
                    codacao = XHtml.GravarTag(StringResources.Lookup(1276644303), rsTit.Value(StringResources.Lookup(1276644303)), False, String.Empty) & _
                      XHtml.GravarTag(StringResources.Lookup(1276647699), rsTit.Value(StringResources.Lookup(1276647699)), False, String.Empty) & _
                      XHtml.GravarTag(StringResources.Lookup(1276846295), rsTit.Value(StringResources.Lookup(1276846295)), False, String.Empty)

                    Call DSsqlsel.Append(XHtml.GravarTag(indHash, codacao, False, String.Empty))
                    indHash = indHash + 1

                    rsTit.MoveNext()
                Loop
            End If
            rsTit = Nothing

            Call DSsqlsel.Append(XHtml.GravarTag(StringResources.Lookup(1276523894), indHash, False, String.Empty))

            Me.GetLockButton().Checked = True
            Me.GetNotesTextBox().Text = UCase(Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1276644844), StringResources.Lookup(1276730715), StringResources.Lookup(1276518666), False)))
            Application.DoEvents()

            Me.SupplierSearchClick(Me.GetNewButton(), New EventArgs)

            Application.DoEvents()

            Me.GetLogTextBox().Text = Me.GetLogTextBox().Text & If(Trim(Me.GetLogTextBox().Text) = String.Empty, String.Empty, StringResources.Lookup(1276644990)) & New String("-"c, 120) & StringResources.Lookup(1276523845) & New String("-"c, 120) & StringResources.Lookup(1276644135) & msi & New String("-"c, 120) & StringResources.Lookup(1276644135)

            ALinhas = CInt(Val(Me.GetDescriptionTextBox().Text))

            If gf Is Nothing Then
                CodRemessa = 1
            Else
                gf.SetSuspended(True)
                gf.SetTotal(Vt)
                gf.SetSuspended(False)

                If gf.ExistsInRegistry() Then
                    gf.Recalculate(True)
                Else
                    gf.BuildSchedule(gf.InstallmentCount() - If(gf.GetDownPayment() > 0, 1, 0), True, If(gf.GetUseMonthlyDates(), gf.GetDueDay(), 0))
                End If
                CodRemessa = gf.CountItems()
                Me.GetLogTextBox().Text = Me.GetLogTextBox().Text & StringResources.Lookup(1276523163) & gf.GetCode() & StringResources.Lookup(1276645201) & gf.GetLabel() & StringResources.Lookup(1276644135)
            End If

            Dim FornsCheque As String

            FornsCheque = String.Empty
            For iI = 0 To CodRemessa - 1

                Me.GetLockButton().Checked = True

                Me.GetDescriptionTextBox().Text = ALinhas & StringResources.Lookup(1276644857) & Formatacao.ImpZeros(CStr(iI + 1), 2, False, True, False)
                Call Me.ApplyCodeChange()

                Application.DoEvents()

                Me.GetLockButton().Checked = False

                If gf Is Nothing Then
                    Me.GetEmailTextBox().Text = ReportHelper.FormatTwoDecimals(CStr(Vt), String.Empty)
                Else
                    Me.GetEmailTextBox().Text = ReportHelper.FormatTwoDecimals(CStr(gf.GetInstallment(iI).GetAmount()), String.Empty)
                    Me.GetChequeDatePicker().Value = DataDoDia
                    Me.GetEndDatePicker().Value = gf.GetInstallment(iI).GetDueDate()
                End If

                Me.GetItemsGrid().ClearRows()
                IndGrid = 0

                For Each Chave In oHash.Keys
                    Dim SObs() As String
                    SObs = Split(Chave, StringResources.Lookup(1276649005))
                    ReDim Preserve SObs(1)
                    Me.GetItemsGrid().AddRow()
                    Me.GetItemsGrid().TextMatrix(IndGrid, 0) = SObs(0)
                    Me.GetItemsGrid().TextMatrix(IndGrid, 1) = CStr(Val(SObs(1)))
                    IndGrid = IndGrid + 1
                Next

                Me.GetCodeTextBox2().Text = StringResources.Lookup(1276522715)
                Me.IsProcessing = True
                Me.Saved = False

                Call Me.SaveClick(Nothing, Nothing)

                If Me.Saved = False Then
                    Call Geral.MsgBox(StringResources.Lookup(1276522556), MsgBoxStyle.Exclamation, String.Empty)
                    Exit For
                End If

                FornsCheque = FornsCheque & StringResources.Lookup(1276644595) & Me.GetDescriptionTextBox().Text

            Next

            Me.IsProcessing = False

            If Me.Saved Then
                DS = DSsqlsel.ToString
                Dim idr As Short
                Dim SidrOri As String

                For idr = 0 To CShort(CInt(Val(XHtml.LerTag(StringResources.Lookup(1276523894), DS, False, String.Empty, False))) - 1)
                    SidrOri = XHtml.LerTag(CStr(idr), DS, False, String.Empty, False)
                    SCritX = StringResources.Lookup(1276533426) & Me.GetNotesTextBox().Text & StringResources.Lookup(1276873272)

                    If gf Is Nothing Then
                        SCritX = SCritX & Me.GetDescriptionTextBox().Text
                    Else
                        SCritX = SCritX & StringResources.Lookup(1276522967) & ALinhas
                    End If

                    msi = XHtml.LerTag(StringResources.Lookup(1276644303), SidrOri, False, String.Empty, False)

                    If InStr(1, msi, SCritX, CompareMethod.Text) <= 0 Then
                        If msi = String.Empty Then
                            msi = SCritX
                        Else
                            msi = SCritX & StringResources.Lookup(1276644990) & msi
                        End If
                    End If

                    If AppSession.GetDatabase().TBGravaRegistro(StringResources.Lookup(1276533495), New String() {StringResources.Lookup(1276644303), StringResources.Lookup(1276122800)}, New Object() {msi, 1}, StringResources.Lookup(1276870961) & XHtml.LerTag(StringResources.Lookup(1276846295), SidrOri, False, String.Empty, False) & StringResources.Lookup(1276533453) & XHtml.LerTag(StringResources.Lookup(1276647699), SidrOri, False, String.Empty, False) & StringResources.Lookup(1277157150) & Val(Me.GetSearchTextBox().Text), False, True, StringResources.Lookup(1276648086), StringResources.Lookup(1276648177), True, False, False, String.Empty, String.Empty) = False Then
                        Call Geral.MsgBox(StringResources.Lookup(1276522785) & XHtml.LerTag(StringResources.Lookup(1276846295), SidrOri, False, String.Empty, False) & StringResources.Lookup(1276871793) & XHtml.LerTag(StringResources.Lookup(1276647699), SidrOri, False, String.Empty, False) & StringResources.Lookup(1276533287) & Val(Me.GetSearchTextBox().Text) & StringResources.Lookup(1276522859), MsgBoxStyle.Exclamation, String.Empty)

                    End If
                Next
            End If

            DSsqlsel = Nothing
            gf = Nothing

            oHash = Nothing

            Me.Enabled = True
            Forms.Cursor(Nothing, Nothing)
            Me.GetLockButton().Checked = False
            Call Geral.MsgBox(StringResources.Lookup(1276526234) & If(Trim(FornsCheque) = String.Empty, String.Empty, StringResources.Lookup(1276641359) & Trim(FornsCheque) & StringResources.Lookup(1276644587)) & StringResources.Lookup(1276641638), MsgBoxStyle.Information, String.Empty)

            Call Me.ApplyCodeChange()
        End If

        frm.Dispose()
        frm = Nothing
    End Sub

#End Region

End Class
