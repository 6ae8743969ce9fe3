' Builds one text value from the rows of a given table that match two integer codes, starting from
' the caller's trimmed initial text.
Partial Public NotInheritable Class FiscalNoteService

    Public Shared Function ConcatMatchingValues(tableName As String, firstCode As Integer, secondCode As Integer, initialText As String) As String

        ' This trimmed text is the result when the query does not report more than zero rows.
        ConcatMatchingValues = Trim(initialText)
        Dim records As NORRARA.Dados.Recordset = Nothing

        Dim database = AppSession.GetDatabase()

        Dim sql As String = StringResources.GetCachedString(1276385293) & tableName & StringResources.GetCachedString(1276385715) & firstCode & StringResources.GetCachedString(1276385674) & secondCode & StringResources.GetCachedString(1276385690)

        Dim err As String = String.Empty

        If database.TBExecutaSql(sql, records, err, True, String.Empty, False) > 0 Then

            Do While Not records.EOF

                If NORRARA.Numeros.Val(CStr(records.Value(StringResources.GetCachedString(1277086658)))) = 2 Then

                    ' The separator is added only when the result is already non-empty, so an
                    ' empty start gives no leading separator.
                    ConcatMatchingValues = ConcatMatchingValues & If(ConcatMatchingValues = String.Empty, String.Empty, StringResources.GetCachedString(1277152209)) & Trim(records.Value(StringResources.GetCachedString(1276857142)) & StringResources.GetCachedString(1276644595) & records.Value(StringResources.GetCachedString(1276648922)))

                Else
                    ' The first row whose value is not 2 ends the scan and returns what has been
                    ' gathered so far, and any later rows are skipped.
                    records = Nothing
                    Exit Function
                End If

                records.MoveNext()
            Loop

        End If

        records = Nothing

    End Function

End Class
