''' <summary>
''' The name under which ReportForm3 fills this screen's supplier box: KeyCodeBox, the box
''' this screen looks up with the supplier lookup (#1276643818, as ReportForm3's supplier box) and
''' whose code restricts the reference lookup of CodeEntryBox (as ReportForm3 restricts its own).
''' </summary>
Partial Public Class RecordEditForm15

    Public Function SupplierEntryBox() As NORRARA.Visual.TextBox
        Return KeyCodeBox
    End Function

End Class
