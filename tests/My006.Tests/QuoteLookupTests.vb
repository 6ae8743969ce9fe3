Imports System.Data.SQLite

''' <summary>
''' The state's rate that a quote's prices rest on, on the test's SQLite database. Its statement
''' is a hidden string, so the test listens to the SQLite provider's command events and sees the
''' statement as the code built it.
''' </summary>
<Collection("UI")>
Public Class QuoteLookupTests

    Public Sub New()
        Session.Enter()
    End Sub

    <Fact>
    Public Sub StateRateLookupKeepsTheApostropheOfACountry()
        Dim sqls As New List(Of String)
        Dim ouvinte As SQLiteConnectionEventHandler =
            Sub(sender As Object, e As ConnectionEventArgs)
                If e.Command IsNot Nothing AndAlso e.Command.CommandText IsNot Nothing Then SyncLock sqls : sqls.Add(e.Command.CommandText) : End SyncLock
            End Sub
        AddHandler SQLiteConnection.Changed, ouvinte
        Try
            Ui.Run(Sub() Call New DataLookup().QueryAmount("SP", "Côte d'Ivoire", String.Empty))
        Finally
            RemoveHandler SQLiteConnection.Changed, ouvinte
        End Try
        ' Inside the statement's quotes the apostrophe of a name stays a character of the value.
        Assert.True(sqls.Any(Function(s) s.Contains("SP#735114258Côte d''Ivoire#735076448")), "statements: " & String.Join(" | ", sqls))
    End Sub
End Class
