Partial Public NotInheritable Class InvoiceBuilder

    ' Members BuildInvoiceData and the fiscal exports call on InvoiceData that no file declares,
    ' written from their callers. skipFiltered works as in InvoiceItemSet.ContainsCfop: a filtered
    ' NFC-e line is left out. Outgoing lines (ItemSet) come before inbound ones (ProductSetData).
    Partial Public Structure InvoiceData

        Private Function AllLines(ByVal skipFiltered As Boolean) As List(Of InvoiceLine)
            Dim lines As New List(Of InvoiceLine)
            For Each group As InvoiceLine() In New InvoiceLine()() {ItemSet.Lines, ProductSetData.Lines}
                If group IsNot Nothing Then
                    lines.AddRange(group.Where(Function(line) Not skipFiltered OrElse line.Record.GetModelKind() <> DocumentKind2.Nfce OrElse Not line.IsFiltered))
                End If
            Next
            Return lines
        End Function

        Private Function AllEntries(ByVal skipFiltered As Boolean) As IEnumerable(Of FiscalTextWriter.ItemEntry)
            Return AllLines(skipFiltered).Where(Function(line) line.Record.Entries IsNot Nothing).SelectMany(Function(line) line.Record.Entries)
        End Function

        ''' <summary>The parties of the documents (sender and receiver with a code), once each.</summary>
        Public Function GetParties(ByVal skipFiltered As Boolean) As FiscalTextWriter.Party()
            Return AllLines(skipFiltered).SelectMany(Function(line) New FiscalTextWriter.Party() {line.Record.Sender, line.Record.Receiver}) _
                .Where(Function(party) party.AddressNumber > 0).GroupBy(Function(party) party.AddressNumber).Select(Function(g) g.First()).ToArray()
        End Function

        ''' <summary>The carriers of the documents (TransportInfo.Count is the carrier's code), once each.</summary>
        Public Function GetCarriers(ByVal skipFiltered As Boolean) As FiscalTextWriter.TransportInfo()
            Return AllLines(skipFiltered).Select(Function(line) line.Record.TransportInfo) _
                .Where(Function(carrier) carrier.Count > 0).GroupBy(Function(carrier) carrier.Count).Select(Function(g) g.First()).ToArray()
        End Function

        ''' <summary>The products of the documents' items (code: Product.Number), once each.</summary>
        Public Function GetItemReferences() As ItemReference()
            Return AllEntries(False).Where(Function(item) Not String.IsNullOrWhiteSpace(item.Product.Number)) _
                .GroupBy(Function(item) item.Product.Number).Select(Function(g) New ItemReference With {.Entry = g.First(), .Code = g.Key}).ToArray()
        End Function

        ''' <summary>The CFOPs of the documents' items, once each; the caller fills blank descriptions.</summary>
        Public Function GetCfopEntries(ByVal skipFiltered As Boolean) As CfopEntry()
            Return AllEntries(skipFiltered).Select(Function(item) Trim(item.Product.CFOP)).Where(Function(cfop) cfop <> String.Empty) _
                .Distinct().Select(Function(cfop) New CfopEntry With {.CFOP = cfop, .Description = String.Empty}).ToArray()
        End Function

        ''' <summary>The units of the item records (BuildInvoiceData looks up each one's name and the conversion factors between them).</summary>
        Public Function GetProductCodes() As String()
            If ItemRecords Is Nothing Then Return New String() {}
            Return ItemRecords.Select(Function(record) Trim(record.Unit)).Where(Function(unit) unit <> String.Empty).Distinct().ToArray()
        End Function

        ''' <summary>The product's price: the program's own lookup (stock price, else the last value).</summary>
        Public Function GetUnitValue(ByVal productCode As String, ByVal useAlternatePrice As Boolean) As Double
            Return AccountingRules.GetUnitPrice(productCode, 0)
        End Function

    End Structure

End Class
