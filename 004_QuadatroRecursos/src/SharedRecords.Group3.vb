' Records that the finance files (group 3) and others fill and read and that no file declares.
' Members are the ones the callers use.

''' <summary>
''' A payment line read by AccountingRules.LoadItemsByCode/LoadItemsByFilter (ReceiptPrinter and
''' the report builders read it). Not FiscalTextWriter.PaymentEntry, which holds Method/Amount.
''' </summary>
Public Structure PaymentEntry
    Public Id As Integer
    Public Description As String
    Public Amount As Double
    Public [Date] As Date
End Structure

''' <summary>A quoted item checked by AccountingRules.SendUnmatchedAlert.</summary>
Public Structure PriceQuote
    Public Code As String
    Public Name As String
    Public Price As Double
    Public Discount As Double
End Structure

''' <summary>An id and its label (InstallmentData.BuildInstallmentSchedule).</summary>
Public Structure LookupKey
    Public Id As Integer
    Public Label As String
End Structure

''' <summary>
''' One tier of a billed item (BillingItem.Parts, AccountingRules.LoadProductDetails, InvoiceBuilder):
''' a code and the amounts kept as Minimum or Maximum.
''' </summary>
Public Structure Range
    Public Count As Integer
    Public Minimum As Double
    Public Maximum As Double
End Structure
