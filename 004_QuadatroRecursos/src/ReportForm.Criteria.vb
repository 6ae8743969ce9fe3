Partial Public NotInheritable Class ReportForm
    Inherits System.Windows.Forms.Form

    Private Sub SelectRecord(ByVal rowIndex As Integer, ByVal columnIndex As Integer)
        On Error Resume Next
        If rowIndex < 0 Then
            Call FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.SearchForm4, False, False, True, True, StringResources.GetCachedString(1276646610), DialogMode.Normal, DialogResult.None)
            Exit Sub
        End If
        Select Case Val(ReportTypeComboBox.Text)
            Case 0, 5, 6, 7, 12, 16, 17, 19, 22, 32, 33, 34, 35
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.SearchForm4, False, False, True, True, StringResources.GetCachedString(1276646610), DialogMode.Normal, DialogResult.None) Then
                    AppHost.AppSession.SearchForm4.SearchKeyTextBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 0)
                    AppHost.AppSession.SearchForm4.ValueTextBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 1)
                    AppHost.AppSession.SearchForm4.LoadRecord()
                End If
            Case 3
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.SearchForm4, False, False, True, True, StringResources.GetCachedString(1276646610), DialogMode.Normal, DialogResult.None) Then
                    AppHost.AppSession.SearchForm4.SearchKeyTextBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, ResultGrid.Cols - 2)
                    AppHost.AppSession.SearchForm4.ValueTextBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, ResultGrid.Cols - 1)
                    AppHost.AppSession.SearchForm4.LoadRecord()
                End If
            Case 23
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.SearchForm4, False, False, True, True, StringResources.GetCachedString(1276646610), DialogMode.Normal, DialogResult.None) Then
                    AppHost.AppSession.SearchForm4.SearchKeyTextBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 1)
                    AppHost.AppSession.SearchForm4.ValueTextBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 0)
                    AppHost.AppSession.SearchForm4.LoadRecord()
                End If
            Case 18, 21
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.SearchForm4, False, False, True, True, StringResources.GetCachedString(1276646610), DialogMode.Normal, DialogResult.None) Then
                    AppHost.AppSession.SearchForm4.SearchKeyTextBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 1)
                    AppHost.AppSession.SearchForm4.ValueTextBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 2)
                    AppHost.AppSession.SearchForm4.LoadRecord()
                End If
            Case 1
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.SearchForm4, False, False, True, True, StringResources.GetCachedString(1276646610), DialogMode.Normal, DialogResult.None) Then
                    AppHost.AppSession.SearchForm4.SearchKeyTextBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 1)
                    AppHost.AppSession.SearchForm4.ValueTextBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 0)
                    AppHost.AppSession.SearchForm4.LoadRecord()
                End If
            Case 15
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm9, False, False, True, True, StringResources.GetCachedString(1276646001), DialogMode.Normal, DialogResult.None) Then
                    AppHost.AppSession.RecordForm9.CodeBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 0)
                End If
            Case 26
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm3, False, False, True, True, StringResources.GetCachedString(1276646015), DialogMode.Normal, DialogResult.None) Then
                    AppHost.AppSession.RecordForm3.CodeBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 1)
                End If
            Case 28, 29, 30, 31
                If UCase(Strings.Left(ResultGrid.TextMatrix(ResultGrid.Row, 0), 3)) = StringResources.GetCachedString(1276206992) Then
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.SearchForm4, False, False, True, True, StringResources.GetCachedString(1276646610), DialogMode.Normal, DialogResult.None) Then
                        AppHost.AppSession.SearchForm4.SearchKeyTextBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 4)
                        AppHost.AppSession.SearchForm4.ValueTextBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 5)
                        AppHost.AppSession.SearchForm4.LoadRecord()
                    End If
                Else
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ItemSelectionForm, False, False, True, True, StringResources.GetCachedString(1276646449), DialogMode.Normal, DialogResult.None) Then
                        AppHost.AppSession.ItemSelectionForm.GetVisualTextBox04().Text = ResultGrid.TextMatrix(ResultGrid.Row, 4)
                        AppHost.AppSession.ItemSelectionForm.GetVisualTextBox01().Text = Val(ResultGrid.TextMatrix(ResultGrid.Row, 1))
                        AppHost.AppSession.ItemSelectionForm.GetVisualTextBox05().Text = ResultGrid.TextMatrix(ResultGrid.Row, 5)
                        AppHost.AppSession.ItemSelectionForm.LoadRecord()
                    End If
                End If
            Case Else
                Call FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.SearchForm4, False, False, True, True, StringResources.GetCachedString(1276646610), DialogMode.Normal, DialogResult.None)
        End Select
        On Error GoTo 0
    End Sub

    Private Function BuildTextFilter(ByVal fieldName As String) As String
        Dim filter As String = String.Empty
        If PatternComboBox.Text <> StringResources.GetCachedString(1276644933) Then
            filter = FormStateHelpers.TrimAtDelimiter(PatternComboBox.Text, True)
        End If
        If Trim(filter) <> String.Empty Then
            filter = StringResources.GetCachedString(1276685770) & fieldName & StringResources.GetCachedString(1276207006) & filter & StringResources.GetCachedString(1276885380)
        End If
        Return filter
    End Function

    Private Function BuildItemList(ByVal useField As Boolean, ByVal fieldName As String) As String
        If Trim(ItemsTextBox.Text) = String.Empty Then Return String.Empty
        Dim result As String = String.Empty
        Dim otherResult As String
        Dim parts As Object = Split(StringResources.GetCachedString(1276644595) & Trim(ItemsTextBox.Text) & StringResources.GetCachedString(1276644595), StringResources.GetCachedString(1276644595))
        Dim index As Integer
        If Not parts Is Nothing Then
            For index = 0 To UBound(parts)
                If Trim(parts(index)) <> String.Empty And Val(parts(index)) <> 0 Then
                    parts(index) = CStr(Val(parts(index)))
                    If useField Then
                        If ExactMatchRadioButton.Checked Then
                            result = result & If(result = String.Empty, String.Empty, StringResources.GetCachedString(1276944465)) & StringResources.GetCachedString(1276644595) & fieldName & StringResources.GetCachedString(1276207081) & Trim(parts(index)) & StringResources.GetCachedString(1276645316)
                        Else
                            result = result & If(result = String.Empty, String.Empty, StringResources.GetCachedString(1276685770)) & StringResources.GetCachedString(1276644595) & fieldName & StringResources.GetCachedString(1276207099) & Trim(parts(index)) & StringResources.GetCachedString(1276645316)
                        End If
                    Else
                        If ExactMatchRadioButton.Checked Then
                            result = result & If(result = String.Empty, String.Empty, StringResources.GetCachedString(1276944465)) & StringResources.GetCachedString(1276207050) & Trim(parts(index)) & StringResources.GetCachedString(1276206209) & 1 & StringResources.GetCachedString(1276644587)
                        Else
                            result = result & If(result = String.Empty, String.Empty, StringResources.GetCachedString(1276685770)) & StringResources.GetCachedString(1276207050) & Trim(parts(index)) & StringResources.GetCachedString(1276206209) & 1 & StringResources.GetCachedString(1276644587)
                        End If
                    End If
                End If
            Next
        End If
        parts = Nothing

        If useField Then
            otherResult = BuildItemList(False, StringResources.GetCachedString(1276718919))
            If Trim(result) <> String.Empty Then
                If Trim(otherResult) = String.Empty Then
                    result = StringResources.GetCachedString(1276835723) & result & StringResources.GetCachedString(1276644587)
                Else
                    result = StringResources.GetCachedString(1276206275) & result & StringResources.GetCachedString(1276206285) & otherResult & StringResources.GetCachedString(1276647832)
                End If
            Else
                If Trim(otherResult) <> String.Empty Then
                    result = StringResources.GetCachedString(1276835723) & otherResult & StringResources.GetCachedString(1276644587)
                End If
            End If
        End If
        Return result
    End Function

    Private Function BuildPeriodCriteria() As String
        Dim criteria = StringResources.GetCachedString(1276206302) & AppSession.GetDatabase().CDataDB(dtp1.Value, True) & StringResources.GetCachedString(1277163412) & AppSession.GetDatabase().CDataDB(dtp2.Value, True)
        Return criteria
    End Function

    Private Function BuildDetailCriteria() As String
        Dim criteria = StringResources.GetCachedString(1276206084) & AppSession.GetDatabase().CDataDB(DetailStartPicker.Value, True) & StringResources.GetCachedString(1276206197) & AppSession.GetDatabase().CDataDB(DetailEndPicker.Value, True) &
        If(Val(DetailOptionComboBox.Text) = 0, String.Empty, StringResources.GetCachedString(1276206506) & AppSession.GetDatabase().CDataDB(EntryStartPicker.Value, True) & StringResources.GetCachedString(1276206493) & AppSession.GetDatabase().CDataDB(EntryEndPicker.Value, True))
        Return criteria
    End Function

    Public Sub OnLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.PageEntryForm, False, False, True, True, StringResources.GetCachedString(1276645968), DialogMode.Normal, DialogResult.None) Then
            AppHost.AppSession.PageEntryForm.CodeBox.Text = Val(lstCategories.Text)
        End If
    End Sub

    Private Function GetCheckedItemsText() As String
        If lstCategories.CheckedIndices.Count <= 0 Then Return String.Empty
        Dim text As String = String.Empty
        For index As Integer = 0 To lstCategories.Items.Count - 1
            If lstCategories.GetItemChecked(index) = True Then
                text = text & If(text = String.Empty, String.Empty, StringResources.GetCachedString(1276944465)) & StringResources.GetCachedString(1276178530) & Val(lstCategories.Items(index)) & StringResources.GetCachedString(1276644595)
            End If
        Next
        text = StringResources.GetCachedString(1276835723) & text & StringResources.GetCachedString(1276644587)
        Return text
    End Function

    Private Sub RunReport()
        On Error GoTo ErrorHandler
        Dim query As String
        Dim criteria As String = If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) & Val(txtCompanyCode.Text), String.Empty) &
            If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) & Val(txtLinkedCode.Text), String.Empty) &
            If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) & Val(txtSecondaryLinkedCode.Text), String.Empty) &
            If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190665) & Val(txtFirstValue.Text)) &
            If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190518) & Val(txtSecondValue.Text)) &
            BuildPeriodCriteria() &
            BuildItemList(True, StringResources.GetCachedString(1276718919)) &
            BuildTextFilter(StringResources.GetCachedString(1276718919)) &
            If(txtSearchText.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276189890) & txtSearchText.Text.Replace("'", "''") & StringResources.GetCachedString(1276189780))
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim columns, subQuery As String
        columns = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, String.Empty)
        columns = StringResources.GetCachedString(1276206548) & If(columns = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & columns

        subQuery = StringResources.GetCachedString(1276206350) & AppSession.GetDatabase().MontaCriteriosSql(Replace(criteria, StringResources.GetCachedString(1276206420), StringResources.GetCachedString(1276205744), 1, -1, CompareMethod.Text), True) & StringResources.GetCachedString(1276644587)

        query = StringResources.GetCachedString(1276205757) & subQuery & StringResources.GetCachedString(1276206011) & criteria & StringResources.GetCachedString(1276205862)
        query &= StringResources.GetCachedString(1276776033)
        query = query & StringResources.GetCachedString(1276205244) & subQuery & StringResources.GetCachedString(1276206011) & criteria & StringResources.GetCachedString(1276198705)
        query &= StringResources.GetCachedString(1276776033)
        query = query & StringResources.GetCachedString(1276205499) & criteria
        query = query & StringResources.GetCachedString(1276644595) & columns

        If _previewMode Then
            With AppHost.AppSession.PrintPreviewForm
                .ConfigureSource(StringResources.GetCachedString(1276208829),
                    query,
                    New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), New String("@"c, 20) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276192769), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1277054351), StringResources.GetCachedString(1276827914)},
                    String.Empty,
                    -1,
                    False,
                    False,
                    True,
                    0,
                    -1,
                    Nothing,
                    String.Empty,
                    String.Empty)
            End With
        Else
            _reportRunner.Fill(StringResources.GetCachedString(1276208829),
                    query,
                    New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), New String("@"c, 20) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276192769), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1277054351), StringResources.GetCachedString(1276827914)},
                    True, True, Nothing)
        End If

        Exit Sub
ErrorHandler:
        Call NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub
End Class
