' Names RecordForm8 (F_doc.ItensDocumento, RecordForm8.3) calls on the user's profile: the user's number (vil), as
' SelectionForm.9 compares it with field #1276682506 under HasFullAccess and SearchForm4.6 adds it to its filter.
Partial Public NotInheritable Class AccessProfile

    Public Function CurrentStockId() As Integer
        Return vil()
    End Function

    Public Function GetCurrentId() As Integer
        Return vil()
    End Function

End Class
