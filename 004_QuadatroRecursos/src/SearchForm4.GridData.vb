Imports NORRARA

Partial Public NotInheritable Class SearchForm4
    Inherits Form

    Private _lastDescription As String = String.Empty
    Private _lastAmount As String = String.Empty

    Private Sub OnRowChanged(row As Integer, col As Integer)

        If GridColumns.IsReady Then

            UpdateRowState(row)

        End If

    End Sub

    Public Sub OnAddressLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)

        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm4, False, False, True, True, StringResources.GetCachedString(1276646599), DialogMode.Normal, DialogResult.None) Then

            My.Forms.RecordMaintenanceForm4.DescriptionTextBox.Text = DescriptionTextBox.Text
            My.Forms.RecordMaintenanceForm4.CodeTextBox.Text = AmountTextBox.Text

        End If



    End Sub

    Public Sub OnCityLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)

        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm2, False, False, True, True, StringResources.GetCachedString(1276646528), DialogMode.Normal, DialogResult.None) Then

            My.Forms.RecordEditorForm2.CodeTextBox.Text = SearchTextBox.Text

        End If


    End Sub


    Public Sub OnDistrictLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)

        FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm5, False, False, True, True, StringResources.GetCachedString(1276644289), DialogMode.Normal, DialogResult.None)


    End Sub


    Public Sub OnRegionLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)

        FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm5, False, False, True, True, StringResources.GetCachedString(1276644289), DialogMode.Normal, DialogResult.None)


    End Sub


    Public Sub OnStreetLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)

        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm17, False, False, True, True, StringResources.GetCachedString(1276646650), DialogMode.Normal, DialogResult.None) Then

            My.Forms.RecordEditForm17.GetCodeBox.Text = SearchKeyTextBox.Text

        End If


    End Sub

    Public Sub OnNeighborhoodLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)

        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, DialogResult.None) Then

            My.Forms.RecordEditorForm5.CodeTextBox.Text = NotesTextBox.Text

        End If

    End Sub


    Public Sub OnZipLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)

        If FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm, False, False, True, True, StringResources.GetCachedString(1276645901), DialogMode.Normal, DialogResult.None) Then

            My.Forms.CustomerForm.CodeBox.Text = VisualTextBox1.Text

        End If

    End Sub

    Public Sub OnCountryLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)

        If FormStateHelpers.ShowOrActivateForm(My.Forms.AddressForm, False, False, True, True, StringResources.GetCachedString(1276645918), DialogMode.Normal, DialogResult.None) Then

            My.Forms.AddressForm.CountryCodeTextBox.Tag = Enderecos.ProcessaSiglaPais(PhoneTextBox.Tag)
            My.Forms.AddressForm.CountryCodeTextBox.Text = PhoneTextBox.Text
            My.Forms.AddressForm.CountryNameTextBox.Text = CountryNameTextBox.Text

        End If


    End Sub


    Public Sub OnCountryCodeLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)

        If FormStateHelpers.ShowOrActivateForm(My.Forms.AddressForm, False, False, True, True, StringResources.GetCachedString(1276645918), DialogMode.Normal, DialogResult.None) Then

            My.Forms.AddressForm.CountryCodeTextBox.Tag = Enderecos.ProcessaSiglaPais(StandardTextBox3.Tag)
            My.Forms.AddressForm.CountryCodeTextBox.Text = StandardTextBox3.Text
            My.Forms.AddressForm.CountryNameTextBox.Text = StandardTextBox4.Text

        End If


    End Sub

    Private Sub ShowGridReport()

        Dim rowIndex As Short
        Dim lines As String()


        Me.Enabled = False

        Dim report As ReportBuilder2 = New ReportBuilder2

        ReDim lines(ResultGrid.Rows - 1)

        For rowIndex = 0 To ResultGrid.Rows - 1

            lines(rowIndex) = SearchKeyTextBox.Text & StringResources.GetCachedString(1276851965) & Numeros.ValEx(ResultGrid.TextMatrix(rowIndex, 4), Numeros.TiposNumerosValEx.Padrao)

        Next


        report.PrintDocuments(lines, Me.Name, False, True, False)

        report = Nothing


        Me.Enabled = True
        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)

    End Sub

    Public Sub RefreshGridData(silent As Boolean)

        Const BlockedStatus = 9

        Dim resultSet As Dados.Recordset = Nothing
        Dim countryText As String = String.Empty
        Dim keyText As String = String.Empty
        Dim primaryName As String = String.Empty, secondaryName As String = String.Empty
        Dim rowIndex As Short
        Dim isForeign As Boolean
        Dim savedCol As Short
        Dim savedRow As Short
        Dim previousValue As Integer
        Dim primaryCode As Integer = 0
        Dim secondaryCode As Integer = 0

        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086658), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(DescriptionTextBox.Text, "'", "''") & StringResources.GetCachedString(1277086302) & Val(AmountTextBox.Text), False)) = BlockedStatus Then

            If Not silent Then _
                Geral.MsgBox(StringResources.GetCachedString(1277131506), MsgBoxStyle.Information, "")

            Exit Sub

        End If

        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277131287) & Val(NotesTextBox.Text), resultSet, "", True, "", False) > 0 Then

            primaryName = resultSet.ValueStr(StringResources.GetCachedString(1276646599))
            primaryCode = resultSet.ValueInteger(StringResources.GetCachedString(1277131359))
            secondaryName = resultSet.ValueStr(StringResources.GetCachedString(1277131688))
            secondaryCode = resultSet.ValueInteger(StringResources.GetCachedString(1277131706))

        End If
        resultSet = Nothing

        previousValue = Val(SearchTextBox.Text)

        _lastDescription = DescriptionTextBox.Text
        _lastAmount = AmountTextBox.Text
        DescriptionTextBox.Text = String.Empty
        AmountTextBox.Text = String.Empty
        VisualCheckBox2.Checked = False
        isForeign = False

        countryText = UCase(Trim(CountryNameTextBox.Text))
        If countryText <> UCase(Trim(AppSession.CurrentState.FieldValues.GetValue(StringResources.GetCachedString(1276647743)))) AndAlso countryText <> String.Empty _
        Then

            isForeign = True

        End If

        If secondaryName = String.Empty Then

            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277131658) & If(isForeign, StringResources.GetCachedString(1277131725), StringResources.GetCachedString(1277131712)) & StringResources.GetCachedString(1277131736), resultSet, "", True, "", False) > 0 Then

                secondaryName = resultSet.ValueStr(StringResources.GetCachedString(1276964611))
                secondaryCode = resultSet.ValueInteger(StringResources.GetCachedString(1277131359))

            End If
            resultSet = Nothing

            If secondaryName = String.Empty Then

                keyText = Trim(DescriptionTextBox.Text)
                Select Case keyText

                    Case StringResources.GetCachedString(1277131531), StringResources.GetCachedString(1277131542), StringResources.GetCachedString(1277131562), StringResources.GetCachedString(1277131569), StringResources.GetCachedString(1277131580), StringResources.GetCachedString(1277131549), StringResources.GetCachedString(1277131639), StringResources.GetCachedString(1277131624), StringResources.GetCachedString(1277131586), StringResources.GetCachedString(1277131593)

                    Case Else

                        If isForeign Then

                            If Val(AppSession.CurrentState.FieldValues.GetValue(StringResources.GetCachedString(1276644508))) = 0 Then

                                secondaryName = StringResources.GetCachedString(1277131549)

                            Else

                                secondaryName = StringResources.GetCachedString(1277131586)

                            End If

                        Else

                            If Val(AppSession.CurrentState.FieldValues.GetValue(StringResources.GetCachedString(1276644508))) = 0 Then

                                secondaryName = StringResources.GetCachedString(1277131562)

                            Else

                                secondaryName = StringResources.GetCachedString(1277131542)

                            End If

                        End If

                End Select

            End If

        End If

        If primaryName = String.Empty Then

            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277131658) & If(isForeign, StringResources.GetCachedString(1277131725), StringResources.GetCachedString(1277131712)) & StringResources.GetCachedString(1277131604), resultSet, "", True, "", False) > 0 Then

                primaryName = resultSet.ValueStr(StringResources.GetCachedString(1276964611))
                primaryCode = resultSet.ValueInteger(StringResources.GetCachedString(1277131359))

            End If
            resultSet = Nothing

            If primaryName = String.Empty Then

                If isForeign Then

                    If Val(AppSession.CurrentState.FieldValues.GetValue(StringResources.GetCachedString(1276644508))) = 0 Then

                        primaryName = StringResources.GetCachedString(1277130915)

                    Else

                        primaryName = StringResources.GetCachedString(1277130926)

                    End If

                Else

                    If Val(AppSession.CurrentState.FieldValues.GetValue(StringResources.GetCachedString(1276644508))) = 0 Then

                        primaryName = StringResources.GetCachedString(1277130933)

                    Else

                        primaryName = StringResources.GetCachedString(1277130880)

                    End If

                End If

            End If

        End If

        GridColumns.AutoRedraw = False

        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
        NORRARA.Visual.Forms.DoEvents()

        Me.Enabled = False
        _recalcEnabled = False

        savedCol = GridColumns.Col
        savedRow = GridColumns.Row

        For rowIndex = GridColumns.Rows - 1 To 0 Step -1

            If Val(GridColumns.TextMatrix(rowIndex, 1)) = 1 Then

                GridColumns.RemoveRow(rowIndex)

            End If

        Next

        SortGroupRows()

        Dim hasComplete As Boolean = False, hasEmpty As Boolean = False, hasKnown As Boolean = False, firstEmptyRow As Short
        Dim hasUnknown As Boolean = False
        firstEmptyRow = 0

        If FindEmptyRows(hasComplete, hasEmpty, firstEmptyRow) Then

            If Not ValidateRowCodes(hasKnown, hasUnknown) Then

                If Not hasUnknown AndAlso firstEmptyRow > 0 Then

                    GridColumns.InsertRow(firstEmptyRow)
                    GridColumns.Refresh()

                    GridColumns.Col = 1
                    GridColumns.Row = firstEmptyRow

                    GridColumns.SetValue(firstEmptyRow, 1, CShort(1))

                    UpdateRowState(firstEmptyRow)

                    GridColumns.SetValue(firstEmptyRow, 2, primaryName)

                    AfterCellEdit(firstEmptyRow, 2, False)

                End If
            End If

        End If

        If hasComplete Then

            DescriptionTextBox.Text = secondaryName
            AmountTextBox.Text = secondaryCode

        Else

            DescriptionTextBox.Text = primaryName
            AmountTextBox.Text = primaryCode

        End If

        Application.DoEvents()

        If previousValue > 0 And Val(SearchTextBox.Text) <= 0 Then

            If KeepValueCheckBox.Checked Then

                SearchTextBox.Text = previousValue

            End If

        End If

        _recalcEnabled = True

        RecalculateAll()

        Application.DoEvents()
        GridColumns.Refresh()
        Application.DoEvents()

        If savedRow <= GridColumns.Rows - 1 And savedRow >= 0 Then

            GridColumns.Row = savedRow

        End If

        If savedCol <= GridColumns.Cols - 1 And savedCol >= 0 Then

            GridColumns.Col = savedCol

        End If

        VisualCheckBox2.Checked = True

        GridColumns.AutoRedraw = True
        GridColumns.ClearCells(GridColumns.Rows, 1, -1)
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)

        Me.Enabled = True

        NORRARA.Visual.Forms.Foco(Me, True, True)

        NORRARA.Visual.Forms.Foco(GridColumns, True, True)

        If Not silent Then _
            Geral.MsgBox(StringResources.GetCachedString(1277130895), MsgBoxStyle.Information, "")


    End Sub

    Private Function FindEmptyRows(ByRef hasComplete As Boolean, ByRef hasEmpty As Boolean, ByRef firstEmptyRow As Short) As Boolean

        Dim rowIndex As Short

        hasComplete = False
        hasEmpty = False
        firstEmptyRow = 0

        For rowIndex = 0 To GridColumns.Rows - 1

            If Val(GridColumns.TextMatrix(rowIndex, 1)) = 0 Then

                If (Numeros.ValEx(GridColumns.TextMatrix(rowIndex, 25), Numeros.TiposNumerosValEx.Padrao) > 0 AndAlso Numeros.ValEx(GridColumns.TextMatrix(rowIndex, 26), Numeros.TiposNumerosValEx.Padrao) > 0) OrElse GridColumns.CellChecked(rowIndex, 24) Then

                    hasComplete = True

                Else

                    hasEmpty = True

                    If firstEmptyRow <= 0 Then

                        firstEmptyRow = rowIndex

                    End If

                End If

            End If

        Next

        FindEmptyRows = hasEmpty And hasComplete

    End Function

    Private Function ValidateRowCodes(ByRef hasKnown As Boolean, ByRef hasUnknown As Boolean) As Boolean

        Dim itemName As String = Trim(_lastDescription)
        Dim rowIndex As Short
        Dim itemCode As Short = Val(_lastAmount)
        Dim result As Boolean

        hasKnown = False
        hasUnknown = False
        result = False

        If itemName <> String.Empty Then

            For rowIndex = 0 To GridColumns.Rows - 1

                If rowIndex = 0 Or Val(GridColumns.TextMatrix(rowIndex, 1)) = 1 Then

                    If rowIndex > 0 Then

                        itemName = GridColumns.TextMatrix(rowIndex, 2)
                        itemCode = 0

                    End If

                    Select Case itemName

                        Case StringResources.GetCachedString(1277131531), StringResources.GetCachedString(1277131542), StringResources.GetCachedString(1277131562), StringResources.GetCachedString(1277131569), StringResources.GetCachedString(1277131580), StringResources.GetCachedString(1277131549), StringResources.GetCachedString(1277131639), StringResources.GetCachedString(1277131624), StringResources.GetCachedString(1277131586), StringResources.GetCachedString(1277131593)

                            hasKnown = True

                        Case Else

                            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843262), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(itemName, "'", "''") & StringResources.GetCachedString(1277086302) & itemCode & StringResources.GetCachedString(1277130786), False)) = 10 Then

                                hasKnown = True

                            Else

                                hasUnknown = True

                            End If

                    End Select

                End If

            Next

            result = hasUnknown And hasKnown

        End If

        ValidateRowCodes = result

    End Function


    Private Sub OnPanelShown(sender As Object, e As EventArgs)

        If SortCombo.Visible Then

            RecalculateTotals(True)

        End If

    End Sub


End Class
