''' <summary>
''' Loads one document by its integer id into a header structure that carries two child lists:
''' schedule entries and item details. LoadDocument runs a header query first. Only when that query
''' reports OK does it run the schedule query and then the item query, each walked row by row into
''' its list. Otherwise the header is reset to neutral values with empty lists. One recordset
''' variable serves all three queries and is cleared between them.
''' </summary>
<Security.SecuritySafeCritical()> Public NotInheritable Class DocumentLoader
    Public Structure DocumentHeader
        Public DocumentId As Integer
        Public Status As Integer
        Public Kind As Integer
        Public Number As String
        Public IssueDate As Date
        Public DueDate As Date
        Public Total As Decimal
        Public Reference As String
        Public Description As String
        Public Remark As String
        Public Schedules As List(Of ScheduleEntry)
        Public Items As List(Of ItemDetail)
    End Structure

    Public Structure ScheduleEntry
        Public Sequence As Integer
        Public Label As String
        Public ScheduledDate As Date
    End Structure

    Public Structure ItemDetail
        Public Position As Integer
        Public LineNumber As Integer
        Public ProductCode As String
        Public Quantity As Decimal
        Public UnitPrice As Decimal
        Public Unit As String
        Public Discount As Decimal
        Public Warehouse As String
        Public Observation As String
    End Structure

    ''' <summary>
    ''' TCabec is ByRef, so the caller's structure is filled in place. ByReferror receives only the
    ''' header query's error text, and the returned code reflects only that query.
    ''' </summary>
    Public Function LoadDocument(ByVal idCtrcAmbiente As Integer, ByRef TCabec As DocumentHeader, ByRef ByReferror As String) As NORRARA.Geral.TiposRetornos
        Dim rsObj As NORRARA.Dados.Recordset = Nothing
        Dim resPesq As NORRARA.Geral.TiposRetornos

        ' The id is stored before the query runs, so it stays set even when the reset branch
        ' clears every other field.
        TCabec.DocumentId = idCtrcAmbiente

        ' Each query is built by appending the integer id directly to a looked-up SQL prefix. For
        ' example, id 57 gives the prefix followed by 57.
        resPesq = NORRARA.Geral.TestaRetorno(AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735095990) &
                    idCtrcAmbiente,
                    rsObj, ByReferror, False, String.Empty, False))
        If resPesq = NORRARA.Geral.TiposRetornos.OK Then
            TCabec.Status = rsObj.ValueInteger(ResourceStrings.Lookup(735116193))
            TCabec.Kind = rsObj.ValueInteger(ResourceStrings.Lookup(735083437))
            TCabec.Number = rsObj.ValueStr(ResourceStrings.Lookup(735103528))
            TCabec.IssueDate = rsObj.ValueDate(ResourceStrings.Lookup(735095938))
            TCabec.DueDate = rsObj.ValueDate(ResourceStrings.Lookup(735095924))
            ' The decimal fields are read as Double and then converted with CDec.
            TCabec.Total = CDec(rsObj.ValueDouble(ResourceStrings.Lookup(735095907), 9))
            TCabec.Reference = rsObj.ValueStr(ResourceStrings.Lookup(735095888))
            TCabec.Description = rsObj.ValueStr(ResourceStrings.Lookup(735095871))
            TCabec.Remark = rsObj.ValueStr(ResourceStrings.Lookup(735095846))

            ' The header row has been copied, so the variable is dropped before it is reused as
            ' the output of the schedule query.
            rsObj = Nothing

            ' Carrega Parcelas
            TCabec.Schedules = New List(Of ScheduleEntry)
            Dim BaseDadosParcCabec As NORRARA.Dados.BaseDadosX = AppRuntime.GetDatabase()
            Dim sqlParcCabec As String = ResourceStrings.Lookup(735095827) &
                                        idCtrcAmbiente
            ' Errors from the child queries go into this local string and are never passed back to
            ' the caller.
            Dim erroAux As String = String.Empty
            Dim regParcCabec As Integer = BaseDadosParcCabec.TBExecutaSql(sqlParcCabec, rsObj, erroAux, True, String.Empty, False)
            ' A row count of zero or less skips the loop, which leaves Schedules as an empty list
            ' rather than Nothing.
            If regParcCabec > 0 Then
                While Not rsObj.EOF
                    ' The structure is reset for each row, so no field carries over from the
                    ' previous entry.
                    Dim reqParcCabec As ScheduleEntry = Nothing
                    reqParcCabec.Sequence = rsObj.ValueInteger(ResourceStrings.Lookup(735096283))
                    reqParcCabec.Label = rsObj.ValueStr(ResourceStrings.Lookup(735096266))
                    reqParcCabec.ScheduledDate = rsObj.ValueDate(ResourceStrings.Lookup(735095938))

                    TCabec.Schedules.Add(reqParcCabec)
                    rsObj.MoveNext()
                End While
            End If

            rsObj = Nothing

            TCabec.Items = New List(Of ItemDetail)
            Dim BaseDadosProv As NORRARA.Dados.BaseDadosX = AppRuntime.GetDatabase()
            Dim sqlProv As String = ResourceStrings.Lookup(735096252) &
                                        idCtrcAmbiente
            ' The error text is cleared so that a message from the schedule query does not stay
            ' attached to the item query.
            erroAux = String.Empty
            Dim RegProv As Integer = BaseDadosProv.TBExecutaSql(sqlProv, rsObj, erroAux, True, String.Empty, False)

            ' As with schedules, a count of zero or less leaves Items empty but usable by callers
            ' that iterate it.
            If RegProv > 0 Then
                While Not rsObj.EOF
                    Dim reqProv As ItemDetail = Nothing
                    reqProv.LineNumber = rsObj.ValueInteger(ResourceStrings.Lookup(735096193))
                    reqProv.ProductCode = rsObj.ValueStr(ResourceStrings.Lookup(735096185))
                    reqProv.Quantity = CDec(rsObj.ValueDouble(ResourceStrings.Lookup(735115411), 9))
                    reqProv.UnitPrice = CDec(rsObj.ValueDouble(ResourceStrings.Lookup(735096171), 9))
                    reqProv.Unit = rsObj.ValueStr(ResourceStrings.Lookup(735115894))
                    reqProv.Discount = CDec(rsObj.ValueDouble(ResourceStrings.Lookup(735115392), 9))
                    reqProv.Warehouse = rsObj.ValueStr(ResourceStrings.Lookup(735056611))
                    reqProv.Observation = rsObj.ValueStr(ResourceStrings.Lookup(735095888))

                    TCabec.Items.Add(reqProv)
                    rsObj.MoveNext()
                End While
            End If
        Else
            ' Any result other than OK lands here, so callers get zero, empty strings and today's
            ' date instead of leftovers from earlier use of the structure.
            TCabec.Status = 0
            TCabec.Kind = 0
            TCabec.Number = String.Empty
            TCabec.IssueDate = Today
            TCabec.DueDate = Today
            TCabec.Total = 0
            TCabec.Reference = String.Empty
            TCabec.Description = String.Empty
            TCabec.Remark = String.Empty

            ' Carrega Parcelas
            TCabec.Schedules = New List(Of ScheduleEntry)

            ' Carrega Itens
            TCabec.Items = New List(Of ItemDetail)
        End If
        rsObj = Nothing
        Return resPesq
    End Function
End Class
