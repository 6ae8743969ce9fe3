' Names the record screens use for BillingCalculator.RegisterScoreEvent: the same 23
' arguments in the same order (text, amount, notes, proportional, kind, ... adjust mode).
Partial Public Class BillingCalculator

    Public Shared Function RegisterEntry(scoreText As String, amount As Double, notes As String,
            proportional As Boolean, kind As EntryKind, triggeredBy As String, forecast As String,
            budgetId As Integer, personId As Integer, movementId As Integer,
            entryDate As Date, showMessages As Boolean, deviationCount As Integer, contractNumber As Integer,
            addendumType As Integer, requestDate As String, cumulativeEventId As Integer,
            addendumTerm As String, customerId As Integer, selected As Boolean, startCode As Integer,
            classification As String, adjustMode As ChoiceMode) As Boolean
        Return RegisterScoreEvent(scoreText, amount, notes, proportional, kind, triggeredBy, forecast, budgetId, personId, movementId,
                                  entryDate, showMessages, deviationCount, contractNumber, addendumType, requestDate, cumulativeEventId,
                                  addendumTerm, customerId, selected, startCode, classification, adjustMode)
    End Function

    Public Shared Function grj(scoreText As String, amount As Double, notes As String,
            proportional As Boolean, kind As EntryKind, triggeredBy As String, forecast As String,
            budgetId As Integer, personId As Integer, movementId As Integer,
            entryDate As Date, showMessages As Boolean, deviationCount As Integer, contractNumber As Integer,
            addendumType As Integer, requestDate As String, cumulativeEventId As Integer,
            addendumTerm As String, customerId As Integer, selected As Boolean, startCode As Integer,
            classification As String, adjustMode As ChoiceMode) As Boolean
        Return RegisterScoreEvent(scoreText, amount, notes, proportional, kind, triggeredBy, forecast, budgetId, personId, movementId,
                                  entryDate, showMessages, deviationCount, contractNumber, addendumType, requestDate, cumulativeEventId,
                                  addendumTerm, customerId, selected, startCode, classification, adjustMode)
    End Function

End Class
