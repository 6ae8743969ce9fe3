' Shared kinds that group 2 (fiscal, invoices, NF-e) names and that no file declares. Members are
' the ones the code names; values sequential from 0 (the code shows none).

''' <summary>Kind of a bar code / document model (BoletoBarcode returns the model numbers it reads).</summary>
Public Enum BarcodeKind
    [None] = 0
    [Custom] = 1
    [ServiceInvoice] = 2
End Enum

''' <summary>Which limit of a product part an item record carries.</summary>
Public Enum LimitKind
    [None] = 0
    [Minimum] = 1
    [Maximum] = 2
End Enum

''' <summary>Role of an invoice batch (InvoiceBatch.Responsible, read as a number from the database).</summary>
Public Enum ItemKind
    [None] = 0
    [Principal] = 1
End Enum
