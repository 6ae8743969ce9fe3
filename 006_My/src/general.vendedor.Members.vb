Partial Public NotInheritable Class RecordLoader

    Partial Public Structure LoadedRecord
        ''' <summary>The record's name (the first text FillRecord reads).</summary>
        Public ReadOnly Property Descricao As String
            Get
                Return FirstText
            End Get
        End Property
    End Structure
End Class
