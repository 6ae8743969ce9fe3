Imports System.Data.SqlClient
Imports System.Math
Imports NORRARA.IO
Imports NORRARA.Visual
Partial Public NotInheritable Class SearchForm4
    Inherits Form
    Private Sub RefreshCountDisplay()
        Application.DoEvents()
        Dim count As Integer
        If FormMode > 0 Then
            count = CInt(Val(AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1277111255), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276870961) & Replace(Trim(SearchKeyTextBox.Text), "'", "''") & StringResources.GetCachedString(1276870915) & Val(ValueTextBox.Text), False)))
            Select Case FormMode
                Case 1
                    If count > 0 Then
                        CountLabel.Text = StringResources.GetCachedString(1277138725) & CStr(count) & StringResources.GetCachedString(1277138696) & If(count > 1, StringResources.GetCachedString(1277138711), String.Empty)
                        HelpTips.SetToolTip(CountLabel, StringResources.GetCachedString(1277138716) & CStr(count) & StringResources.GetCachedString(1277138696) & If(count > 1, StringResources.GetCachedString(1277138711), String.Empty) & StringResources.GetCachedString(1277138759))
                    Else
                        CountLabel.Text = StringResources.GetCachedString(1277138095)
                        HelpTips.SetToolTip(CountLabel, StringResources.GetCachedString(1277138054))
                    End If
                Case 3
                    If count > 0 Then
                        CountLabel.Text = StringResources.GetCachedString(1277138128) & CStr(count) & StringResources.GetCachedString(1277138696) & If(count > 1, StringResources.GetCachedString(1277138711), String.Empty)
                        HelpTips.SetToolTip(CountLabel, StringResources.GetCachedString(1277138716) & CStr(count) & StringResources.GetCachedString(1277138696) & If(count > 1, StringResources.GetCachedString(1277138711), String.Empty) & StringResources.GetCachedString(1277137972))
                    Else
                        CountLabel.Text = StringResources.GetCachedString(1277137949)
                        HelpTips.SetToolTip(CountLabel, StringResources.GetCachedString(1277138037))
                    End If
                Case 2
                    If count > 0 Then
                        CountLabel.Text = StringResources.GetCachedString(1277138308) & CStr(count) & StringResources.GetCachedString(1277138696) & If(count > 1, StringResources.GetCachedString(1277138711), String.Empty)
                        HelpTips.SetToolTip(CountLabel, StringResources.GetCachedString(1277138716) & CStr(count) & StringResources.GetCachedString(1277138696) & If(count > 1, StringResources.GetCachedString(1277138711), String.Empty) & StringResources.GetCachedString(1277138408))
                    Else
                        CountLabel.Text = StringResources.GetCachedString(1277138385)
                        HelpTips.SetToolTip(CountLabel, StringResources.GetCachedString(1277138217))
                    End If
            End Select
        Else
            count = CInt(Val(AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1277138296), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276870961) & Replace(Trim(SearchKeyTextBox.Text), "'", "''") & StringResources.GetCachedString(1276870915) & Val(ValueTextBox.Text), False)))
            If count > 0 Then
                CountLabel.Text = StringResources.GetCachedString(1277138256) & CStr(count) & StringResources.GetCachedString(1277138696) & If(count > 1, StringResources.GetCachedString(1277138711), String.Empty)
                HelpTips.SetToolTip(CountLabel, StringResources.GetCachedString(1277137568) & CStr(count) & StringResources.GetCachedString(1277138696) & If(count > 1, StringResources.GetCachedString(1277138711), String.Empty))
            Else
                CountLabel.Text = StringResources.GetCachedString(1277137544)
                HelpTips.SetToolTip(CountLabel, StringResources.GetCachedString(1277137567))
            End If
        End If
    End Sub
    Private Sub ProcessRow(ByVal row As Integer, ByVal col As Integer, ByRef cancel As Boolean)
        If row >= 0 Then
            Dim item As ItemText = New ItemText(String.Empty, String.Empty, String.Empty)
            item.Text = String.Empty
            Select Case col
                Case 3
                    Select Case Val(GridColumns.TextMatrix(row, 1))
                        Case 0
                            If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), item, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                                GridColumns.TextMatrix(row, 2) = item.Text
                            Else
                                cancel = True
                            End If
                        Case 1
                            If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646599), item, StringResources.GetCachedString(1277137607), String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                                GridColumns.TextMatrix(row, 2) = item.Text
                            Else
                                cancel = True
                            End If
                    End Select
                Case 0
                    Dim cellValue As String = GridColumns.TextMatrix(row, 1)
                    If cellValue = String.Empty Then
                        GridColumns.TextMatrix(row, 1) = 0
                    Else
                        Select Case Val(cellValue)
                            Case 1 : GridColumns.TextMatrix(row, 1) = 2 'JOGA O CHECK PARA FALSE
                            Case 2 : GridColumns.TextMatrix(row, 1) = 0 : GridColumns.SetValue(row, 4, String.Empty) 'LIMPA O CAMPO DE INCONFORMIDADE
                            Case Else : GridColumns.TextMatrix(row, 1) = 1 : GridColumns.SetValue(row, 4, String.Empty)
                        End Select
                    End If
                Case 18
                    AppHost.AppSession.Transaction.Initialize(False)
                    AppHost.AppSession.Transaction.ohu(CInt(Val(NotesTextBox.Text)))
                    AppHost.AppSession.Transaction.ohu(DatePicker.Value)
                    AppHost.AppSession.Transaction.ohu(GridColumns.TextMatrix(row, 2))
                    AppHost.AppSession.Transaction.ohu(True)
                    AppHost.AppSession.Transaction.ohv(GridColumns.TextMatrix(row, 17))
                    If AppHost.AppSession.Transaction.vxn Then
                        GridColumns.TextMatrix(row, 17) = AppHost.AppSession.Transaction.ohv
                        GridColumns.SetValue(row, 7, AppHost.AppSession.Transaction.vxk)
                    Else
                        cancel = True
                    End If
                    AppHost.AppSession.klo(Nothing)
                Case 15
                    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646001), item, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                        GridColumns.TextMatrix(row, 14) = item.Text
                    Else
                        cancel = True
                    End If
            End Select
            item = Nothing
        End If
    End Sub
End Class
