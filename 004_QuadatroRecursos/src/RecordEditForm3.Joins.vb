' Name RecordEditForm10 (case 1) fills second, after GetProductCodeBox and before LoadRecord, having opened this
' screen with #1276643613: the record number box MainCodeBox, as ReportForm4 (case 1) fills RecordCodeBox there
' (GetProductCodeBox "Doc.", then RecordCodeBox "Lancto", LoadRecord); RecordEditForm10's case 12 hands the same
' tag #1276514313 where ReportForm4's case 12 hands "Lancto".
Partial Class RecordEditForm3

    Public Function ReferenceBox() As NORRARA.Visual.TextBox
        Return MainCodeBox
    End Function

End Class
