Imports System.Data.SQLite
Imports K = UserLicenceTable.LicenceKind

''' <summary>
''' MainForm's favourites: the table, its columns and the filter of the write are hidden strings, and
''' 001's BaseDadosX shows nothing when the write fails. The test listens to the SQLite provider's
''' command events, so it sees each statement reaching the database as the code built it.
''' </summary>
<Collection("UI")>
Public Class FavouriteTests

    Public Sub New()
        Session.Enter()
        Ui.ClearDialogs()
    End Sub

    ''' <summary>Runs the action and returns the statements handed to SQLite meanwhile.</summary>
    Private Shared Function Statements(ByVal action As Action) As List(Of String)
        Dim vistos As New List(Of String)
        Dim ouvinte As SQLiteConnectionEventHandler =
            Sub(sender As Object, e As ConnectionEventArgs)
                If e.EventType = SQLiteConnectionEventType.NewDataReader AndAlso e.Command IsNot Nothing Then
                    SyncLock vistos
                        vistos.Add(e.Command.CommandText)
                    End SyncLock
                End If
            End Sub
        AddHandler SQLiteConnection.Changed, ouvinte
        Try
            Ui.Run(action)
            Ui.Pump()
        Finally
            RemoveHandler SQLiteConnection.Changed, ouvinte
        End Try
        SyncLock vistos
            Return New List(Of String)(vistos)
        End SyncLock
    End Function

    <Fact>
    Public Sub AddingAFavouriteSendsItsHiddenStatement()
        ' A screen entry of the list selected, as the user would (the entry UserLicenceTable gives).
        Session.OpenFromMain(K.Relatorios, 0, False)
        Dim tela = Session.FormOf(Of RecordSearchForm2)()
        Ui.Run(Sub() tela.Hide())
        Dim nome = Ui.Get(Function() Session.Main.lvTelas.SelectedItems(0).Name)
        Dim codigo = Ui.Get(Function() AppRuntime.Paths.CurrentUser.Code)
        Ui.ClearDialogs()
        Dim sqls = Statements(Sub() Session.Main.SaveSelectedItem(Session.Main.SaveButton, EventArgs.Empty))
        ' The write first looks for the favourite: table and filter as SaveSelectedItem built them.
        Dim esperado = "SELECT * FROM #735084390 WHERE #735087153" & codigo & "#735087137" & nome & "#735076448"
        Assert.True(sqls.Any(Function(s) s.Contains(esperado)), "statements: " & String.Join(" | ", sqls))
        ' SQLite refuses it; the write stops there, and nothing is shown.
        Assert.Equal(String.Empty, Ui.DialogsText())
    End Sub

    <Fact>
    Public Sub ClearingTheFavouritesAsksThenSendsItsHiddenStatement()
        Dim perguntas As New List(Of String)
        Ui.Handlers.Add(Function(f As Form) As Boolean
                            If f Is Session.Main OrElse TypeOf f Is MainForm Then Return False
                            perguntas.Add(Ui.TextOf(f))
                            f.DialogResult = DialogResult.Yes
                            f.Close()
                            Return True
                        End Function)
        Dim codigo = Ui.Get(Function() AppRuntime.Paths.CurrentUser.Code)
        Dim sqls = Statements(Sub() Session.Main.DeleteUserRecord(Nothing, EventArgs.Empty))
        ' The user is asked first (hidden question) and answers yes.
        Assert.Contains(perguntas, Function(p) p.Contains("#735089286"))
        ' The delete first counts the user's favourites: table and filter as DeleteUserRecord built them.
        Dim filtro = "#735087153" & codigo & "#735076448"
        Assert.True(sqls.Any(Function(s) s.Contains("#735084390") AndAlso s.Contains(filtro)), "statements: " & String.Join(" | ", sqls))
    End Sub
End Class
