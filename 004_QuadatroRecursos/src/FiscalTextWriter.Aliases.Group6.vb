Partial Public NotInheritable Class FiscalTextWriter

    ' Names QueryForm15 (group 6) uses for fields of these records when it hands a downloaded NF-e
    ' to the item import: the header's key is its access key; the sender's id is its document
    ' (guess: the record keeps no other identifier of the party).

    Partial Public Structure InvoiceHeader
        Public ReadOnly Property Key As String
            Get
                Return AccessKey
            End Get
        End Property
    End Structure

    Partial Public Structure Party
        Public ReadOnly Property Id As String
            Get
                Return Document
            End Get
        End Property
    End Structure

End Class

Partial Public NotInheritable Class DistributionService

    ' QueryForm15 writes the record's origin tag in the grid (the filter menu reads it back).
    Partial Public Structure DistributionRecord
        Public Function tagOrigem() As String
            Return CStr(Source)
        End Function
    End Structure

End Class
