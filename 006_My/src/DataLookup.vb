''' <summary>
''' Looks up one record by key and filter and exposes its columns through the RecordData structure.
''' QueryRecord builds a SQL statement from resource-string fragments plus the quoted inputs, runs
''' it on the application database, and copies the row's columns into the caller's record or clears
''' them on failure. QueryAmount wraps QueryRecord to return just the Amount column.
''' </summary>
<System.Security.SecuritySafeCritical()> _
Public NotInheritable Class DataLookup

    Public Function QueryRecord(key As String, filter As String, ByRef record As DataLookup.RecordData, ByRef message As String) As NORRARA.Geral.TiposRetornos
        Dim rs As NORRARA.Dados.Recordset = Nothing
        Dim result As NORRARA.Geral.TiposRetornos
        ' Key is set before the query, so it keeps the requested key even when the lookup fails.
        record.Key = key
        ' Doubling single quotes keeps inputs inside their SQL literals, e.g. key O'Neil becomes
        ' O''Neil.
        result = NORRARA.Geral.TestaRetorno(AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735114299) & Replace(key, "'", "''") & ResourceStrings.Lookup(735114258) & Replace(filter, "'", "''") & ResourceStrings.Lookup(735076448), rs, message, False, String.Empty, False))
        If result = NORRARA.Geral.TiposRetornos.Ok Then
            record.Description = rs.ValueStr(ResourceStrings.Lookup(735077373))
            record.Status = rs.ValueStr(ResourceStrings.Lookup(735075898))
            ' Numeric columns are read as Double and converted to Decimal.
            record.Balance = CDec(rs.ValueDouble(ResourceStrings.Lookup(735114241), 9))
            record.Amount = CDec(rs.ValueDouble(ResourceStrings.Lookup(735114740), 9))
            record.Total = CDec(rs.ValueDouble(ResourceStrings.Lookup(735114726), 9))
            record.Count = rs.ValueInteger(ResourceStrings.Lookup(735114713))
            record.Code = rs.ValueStr(ResourceStrings.Lookup(735114694))
        Else
            ' Clearing every field except Key keeps a reused record from showing stale values
            ' after a failed lookup.
            record.Description = String.Empty
            record.Status = String.Empty
            record.Balance = Nothing
            record.Amount = Nothing
            record.Total = Nothing
            record.Count = Nothing
            record.Code = String.Empty
        End If
        rs = Nothing
        Return result
    End Function

    Public Function QueryAmount(key As String, filter As String, ByRef message As String) As Double
        Dim record As DataLookup.RecordData
        Dim amount As Double
        record = Nothing
        If QueryRecord(key, filter, record, message) = NORRARA.Geral.TiposRetornos.Ok Then
            amount = Convert.ToDouble(record.Amount)
        Else
            ' A failed lookup and a stored zero both return 0.0; only message tells them apart.
            amount = 0.0
        End If
        Return amount
    End Function

    ''' <summary>
    ''' QueryRecord fills every field except Label.
    ''' </summary>
    Public Structure RecordData
        Public Key As String
        Public Label As String
        Public Description As String
        Public Balance As Decimal
        Public Amount As Decimal
        Public Total As Decimal
        Public Count As Integer
        Public Code As String
        Public Status As String
    End Structure
End Class
