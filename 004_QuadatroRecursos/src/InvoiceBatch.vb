''' <summary>
''' Groups a numbered batch's date range, Responsible value and its ReportData items.
''' </summary>
Public Structure InvoiceBatch
    Dim BatchNumber As Integer
    Dim Responsible As ItemKind
    Dim StartDate, EndDate As Date

    Dim Items() As ReportData
End Structure
