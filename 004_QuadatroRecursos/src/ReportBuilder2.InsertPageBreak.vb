' Appends a page break when NORRARA.Texto.CountStr finds cached string 1276644135 in text a
' nonzero multiple of linesPerPage times, such as 50 or 100 for 50. It increments pageNumber, then
' appends a 134-dot rule, a ReportHelper header carrying reportNumber and pageNumber, and a
' 134-dash rule.
Partial Public NotInheritable Class ReportBuilder2


    Private Sub InsertPageBreak(ByRef text As String, ByVal linesPerPage As Integer, ByVal reportNumber As Integer, ByRef pageNumber As Integer)
        Dim lineCount As Integer = NORRARA.Texto.CountStr(text, StringResources.GetCachedString(1276644135), StringComparison.CurrentCultureIgnoreCase, False)
        If lineCount > 0 AndAlso lineCount Mod linesPerPage = 0 Then
            pageNumber += 1
            text &= New String("."c, &H86&) & StringResources.GetCachedString(1276644135)

            text &= ReportHelper.BuildReportHeader(StringResources.GetCachedString(1276850923) & reportNumber, String.Empty, False, CShort(pageNumber), True, False, True, False, False, New ReportHelper.ReportHeader) & New String("-"c, &H86&) & StringResources.GetCachedString(1276644135)
        End If
    End Sub

End Class
