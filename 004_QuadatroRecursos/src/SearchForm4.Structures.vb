' Declares two private value types for the form: a named quantity entry and a cart item with id,
' label and price.
Partial Public NotInheritable Class SearchForm4
    Inherits Form

    Private Structure EntryRecord
        Public EntryName As String
        Public EntryQuantity As Integer

    End Structure

    Private Structure CartItem
        Public ItemId As Integer
        Public ItemLabel As String
        Public ItemPrice As Double

    End Structure

End Class
