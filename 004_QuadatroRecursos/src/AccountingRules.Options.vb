' Shared helpers that answer permission and option questions from the database and from session
' state. HasElevatedAccess queries by entity, key and scope. It grants access when the returned
' row carries either of two marker values. Otherwise it falls back to an AccessChecker2 lookup and
' grants access when the returned document contains one of three text fragments. LoadOptions turns
' query rows into number and label pairs, or returns a placeholder when a feature check fails.
' Each flag check reads a stored session value and is on only when that value equals 1.
Partial Public NotInheritable Class AccountingRules

    Public Shared Function HasElevatedAccess(entityId As Integer, key As String, scopeId As Integer) As Boolean

        Dim result As Boolean = False

        Dim recordset As NORRARA.Dados.Recordset = Nothing
        Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase
        ' Single quotes in key are doubled so it stays inside its quoted SQL literal, for example
        ' O'Neil becomes O''Neil; entityId and scopeId are integers and are concatenated as they
        ' are.
        Dim sql As String = StringResources.GetCachedString(1276375716) & entityId & StringResources.GetCachedString(1276343702) & Replace(key, "'", "''") & StringResources.GetCachedString(1276343746) & scopeId
        Dim errorMessage As String = String.Empty
        Dim rowCount As Integer = database.TBExecutaSql(sql, recordset, errorMessage, True, String.Empty, False)

        ' With no rows, result stays False and the fallback lookup is never tried.
        If rowCount > 0 Then
            ' Either column matching its marker, 1 in the first or 5 in the second, grants access
            ' at once; any other values lead to the fallback.
            result = recordset.ValueInteger(StringResources.GetCachedString(1277153649)) = 1 OrElse recordset.ValueInteger(StringResources.GetCachedString(1276375583)) = 5

            'buscando as ocorrencias em JE
            If Not result Then

                Dim companyInfo As New FiscalTextWriter.CompanyInfo

                Dim checker As New AccessChecker2
                companyInfo = checker.irt(key, entityId, scopeId)
                ' A match on any one of the three fragments is enough.
                If companyInfo.Document.Contains(StringResources.GetCachedString(1276375662)) OrElse companyInfo.Document.Contains(StringResources.GetCachedString(1276375669)) OrElse companyInfo.Document.Contains(StringResources.GetCachedString(1276375623)) Then
                    result = True
                End If

                companyInfo = Nothing
            End If

        End If
        recordset = Nothing
        Return result

    End Function

    Public Shared Function LoadOptions(filterId As Integer) As NumberedLabel()

        ' When the feature is off, callers get one entry numbered 0 instead of an empty array.
        If Not IsFeatureEnabled2() Then
            Return New NumberedLabel() {New NumberedLabel With {.Number = 0, .Text = StringResources.GetCachedString(1276375638)}}
        End If

        Dim items As New List(Of NumberedLabel)
        Dim recordset As NORRARA.Dados.Recordset = Nothing
        ' A filterId of zero or below drops the filter clause entirely; 7 appends the filter
        ' fragment followed by 7.
        Dim sql As String = StringResources.GetCachedString(1276374057) & If(filterId <= 0, String.Empty, StringResources.GetCachedString(1276369400) & filterId) & StringResources.GetCachedString(1276353477)
        ' Zero rows leaves the list empty, so an empty array is returned.
        If AppSession.GetDatabase.TBExecutaSql(sql, recordset) > 0 Then
            Do Until recordset.EOF
                items.Add(New NumberedLabel With {
                       .Number = recordset.ValueInteger(StringResources.GetCachedString(1276964611)),
                       .Text = recordset.ValueStr(StringResources.GetCachedString(1276650195))
                           })
                recordset.MoveNext()
            Loop
        End If

        recordset = Nothing
        Return items.ToArray
    End Function

    Public Shared Function IsFirstFlagEnabled() As Boolean
        ' Only a stored value that converts to exactly 1 enables the flag; any other number leaves
        ' it off.
        Dim value As Double = NORRARA.Numeros.Val(AppSession.CurrentState.FieldValues.GetStoredValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276989635)))
        Return value = 1
    End Function

    Public Shared Function IsSecondFlagEnabled() As Boolean
        Dim value As Double = NORRARA.Numeros.Val(AppSession.CurrentState.FieldValues.GetStoredValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276375968)))
        Return value = 1
    End Function


    Public Shared Function IsThirdFlagEnabled() As Boolean
        Dim value As Double = NORRARA.Numeros.Val(AppSession.CurrentState.FieldValues.GetStoredValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276375941)))
        Return value = 1
    End Function


    Public Shared Function IsFourthFlagEnabled() As Boolean
        Dim value As Double = NORRARA.Numeros.Val(AppSession.CurrentState.FieldValues.GetStoredValue(StringResources.GetCachedString(1276993459), StringResources.GetCachedString(1276376041)))
        Return value = 1
    End Function

    Public Structure ParsedRecord
        Public Code As Integer
        Public Level As Integer
        Public Name As String
        Public Description As String
        Public Value As String
        Public Unit As String
    End Structure

End Class
