' Adds a page break to report text each time its count of one cached separator string reaches a
' multiple of the lines argument.
Imports NORRARA.Texto

Partial Public NotInheritable Class ReportBuilder2

    Private Sub InsertNumberedBlock(ByRef text As String, lines As Integer, ByRef pageNumber As Integer, ByVal pageLabel As Integer)
        Dim count As Integer = CountStr(text, StringResources.GetCachedString(1276644135), StringComparison.CurrentCultureIgnoreCase, False)
        ' A zero lines value makes Mod throw DivideByZeroException once count is positive.
        If count > 0 AndAlso count Mod lines = 0 Then
            pageNumber += 1
            text &= New String("."c, 134) & StringResources.GetCachedString(1276644135)
            Dim header As ReportHelper.ReportHeader
            ' The header's page number is the already-incremented pageNumber.
            text = text & ReportHelper.BuildReportHeader(StringResources.GetCachedString(1276853498) & CStr(pageLabel), "", False, CShort(pageNumber), True, False, True, False, False, header) & New String("-"c, 134) & StringResources.GetCachedString(1276644135)
        End If
    End Sub

End Class
