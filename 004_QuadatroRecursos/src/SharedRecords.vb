' Records used across the program and declared in no file of it, with the fields the code uses.

''' <summary>A user of the program as UserManager loads and saves it.</summary>
Public Structure RecordData
    Public Login As String
    Public FullName As String
    Public Department As String
    Public PasswordHash As String
    Public CompanyId As Integer
    Public AccessLevel As Integer
    Public Role As UserRole
    Public Permission01 As Boolean
    Public Permission02 As Boolean
    Public Permission03 As Boolean
    Public Permission04 As Boolean
    Public Permission05 As Boolean
    Public Permission06 As Boolean
    Public Permission07 As Boolean
    Public Permission08 As Boolean
    Public Permission09 As Boolean
    Public Permission10 As Boolean
    Public Permission11 As Boolean
    Public Permission12 As Boolean
    Public Permission13 As Boolean
    Public Notes As String
    Public SmtpServer As String
    Public EmailAddress As String
    Public EmailSender As String
    Public EmailPassword As String
    Public SmtpPort As Integer
    Public UsesEmail As Boolean
    Public Items As ItemFlags()
    Public Counters As Counter()
End Structure

''' <summary>Rights of a user on one item (code in Count).</summary>
Public Structure ItemFlags
    Public Count As Integer
    Public IsVisible As Boolean
    Public IsActive As Boolean
    Public IsLocked As Boolean
    Public IsDeleted As Boolean
End Structure

''' <summary>A group code of a user.</summary>
Public Structure Counter
    Public Value As Integer
End Structure

' InvoiceBuilder fills the next two records and FiscalTextExporter writes them.
''' <summary>One statement of the fiscal text export: a title, its date and total, and its lines.</summary>
Public Structure MonthlyStatement
    Public Title As String
    Public [Date] As Date
    Public Total As Double
    Public Items() As StatementLine
End Structure

''' <summary>One line of a MonthlyStatement.</summary>
Public Structure StatementLine
    Public [Date] As Date
    Public Description As String
    Public Value As Double
End Structure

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
