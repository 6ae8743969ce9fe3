Imports System.Data.SQLite
Imports K = UserLicenceTable.LicenceKind

''' <summary>
''' The document query's phase checklist, on the test's SQLite database. The test listens to the
''' SQLite provider's command events, so it sees the statement as the code built it.
''' </summary>
<Collection("UI")>
Public Class DocumentQueryTests

    Public Sub New()
        Session.Enter()
        Ui.ClearDialogs()
    End Sub

    <Fact>
    Public Sub DocumentQueryFiltersTheCheckedPhase()
        Session.OpenFromMain(K.Dicionarios, 1, True)
        Dim f = Session.FormOf(Of ConsultaForm)()
        ' The phase list comes from a hidden statement that SQLite refuses, so one phase is put in
        ' as the list shows it ("degrau - nome") and checked.
        Ui.Run(Sub() f.FieldChecklist.SetItemChecked(f.FieldChecklist.Items.Add("3 - Proposta"), True))
        Dim sqls As New List(Of String)
        Dim ouvinte As SQLiteConnectionEventHandler =
            Sub(sender As Object, e As ConnectionEventArgs)
                If e.EventType = SQLiteConnectionEventType.NewDataReader AndAlso e.Command IsNot Nothing Then SyncLock sqls : sqls.Add(e.Command.CommandText) : End SyncLock
            End Sub
        AddHandler SQLiteConnection.Changed, ouvinte
        Try
            Session.Click(f.SearchButton)
        Finally
            RemoveHandler SQLiteConnection.Changed, ouvinte
        End Try
        ' The query's statement carries the filter of phase 3 (hidden texts around the number).
        Assert.True(sqls.Any(Function(s) s.Contains("#735063986#7351116943#735079340#735068895")), "statements: " & String.Join(" | ", sqls))
        Ui.Run(Sub() f.Hide())
    End Sub
End Class
