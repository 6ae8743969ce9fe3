Partial Public NotInheritable Class DistributionService

    ' QueryForm15 writes the record's origin tag in the grid (the filter menu reads it back).
    Partial Public Structure DistributionRecord
        Public Function tagOrigem() As String
            Return CStr(Source)
        End Function
    End Structure

End Class
