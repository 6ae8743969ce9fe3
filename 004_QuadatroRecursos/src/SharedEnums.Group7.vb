' Shared kinds that group 7 (record editors) names and that no file declares. Members are the ones
' the whole program names; values sequential from 0 (the code shows none).

''' <summary>How an entry is posted (BillingCalculator.RegisterEntry, RecordEditForm3's payments).</summary>
Public Enum ChoiceMode
    [None] = 0
    [Active] = 1
    [Blocked] = 2
    [Exempt] = 3
    [Insert] = 4
End Enum
