' Records group 2 (fiscal, invoices, NF-e) names and that no file declares; fields are the ones
' InvoiceBuilder fills and FiscalTextExporter writes.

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
