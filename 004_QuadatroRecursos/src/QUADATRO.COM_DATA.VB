Imports NORRARA

Partial Public NotInheritable Class ReportBuilder

    Private Sub InsertNumberedMarker(ByRef reportText As String, linesPerPage As Integer, ByRef pageNumber As Integer, referenceNumber As Integer)
        Dim lineCount As Integer
        lineCount = Texto.CountStr(reportText, StringResources.GetCachedString(1276644135), StringComparison.CurrentCultureIgnoreCase, False)
        If lineCount > 0 AndAlso lineCount Mod linesPerPage = 0 Then
            pageNumber += 1
            reportText += New String("."c, 134) + StringResources.GetCachedString(1276644135)
            reportText += ReportHelper.BuildReportHeader(StringResources.GetCachedString(1276318785) & CStr(referenceNumber), String.Empty, False, CShort(pageNumber), True, False, True, False, False, Nothing) + New String("-"c, 134) + StringResources.GetCachedString(1276644135)
        End If
    End Sub

End Class
