' Whenever a looked-up separator occurs in the text a positive multiple of interval times, appends
' a dotted rule, a header built from groupNumber and the incremented page count, and a dashed
' rule.
Partial Public NotInheritable Class ReportBuilder2


    Private Sub FormatEveryNthMarker(ByRef text As String, groupNumber As Integer, ByRef pageCount As Integer, interval As Integer)
        Dim lineCount As Integer = NORRARA.Texto.CountStr(text, StringResources.Lookup(1276644135), StringComparison.CurrentCultureIgnoreCase, False)
        ' With interval 50, a count of 50 or 100 adds a break, but 0 or 49 does not.
        If lineCount > 0 AndAlso lineCount Mod interval = 0 Then
            ' Passed ByRef, so the caller keeps the new page number.
            pageCount += 1
            text = text & New String("."c, 134) & StringResources.Lookup(1276644135)
            Dim header As ReportHelper.ReportHeader = Nothing
            text = text & ReportHelper.BuildReportHeader(StringResources.Lookup(1276852208) & CStr(groupNumber), String.Empty, False, CShort(pageCount), True, False, True, False, False, header) & New String("-"c, 134) & StringResources.Lookup(1276644135)
        End If
    End Sub


End Class
