''' <summary>
''' Holds one timestamped price for a symbol, with its currency and source.
''' </summary>
Public Structure PriceSnapshot
    Dim Timestamp As Date
    Dim Symbol As String
    Dim Currency As String
    Dim Source As String
    Dim Price As Double
End Structure
