''' <summary>
''' Holds a report's header values plus entry and group arrays. FlattenRows walks each group's Items
''' in order and emits one PriceSnapshot per item, copying the item's carrier, service, region and
''' cost, and stamping it with the group's Version passed through CDate.
''' </summary>
Public Structure ReportData
    Public Title As String
    Public Reference As String
    Public Notes As String
    Public Amount As Double
    Public Entries() As ShippingRate
    Public Groups() As ReleaseInfo

    Public Function FlattenRows() As PriceSnapshot()
        Dim rate As ShippingRate
        Dim result() As PriceSnapshot

        ' A missing or empty Groups array yields an empty array rather than Nothing; Entries is
        ' never read here.
        If Groups Is Nothing OrElse Groups.Length <= 0 Then
            result = New PriceSnapshot() {}
        Else
            Dim rows As New List(Of PriceSnapshot)
            For Each grupo As ReleaseInfo In Groups
                For Each rate In grupo.Items
                    Dim snap As PriceSnapshot = Nothing
                    snap.Timestamp = CDate(grupo.Version)
                    snap.Symbol = rate.Carrier
                    snap.Currency = rate.Service
                    snap.Source = rate.Region
                    snap.Price = rate.Cost
                    rows.Add(snap)
                Next
            Next
            result = rows.ToArray()
        End If

        Return result
    End Function
End Structure
