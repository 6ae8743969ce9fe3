Imports K = UserLicenceTable.LicenceKind

''' <summary>
''' The checked-name list of the queries and the database tools' update, on the
''' test's session.
''' </summary>
<Collection("UI")>
Public Class CheckedNamesAndDatabaseToolsTests

    Public Sub New()
        Session.Enter()
        Ui.ClearDialogs()
    End Sub

    <Fact>
    Public Sub CheckedNamesMakeAClosedQuotedList()
        Dim lista = Ui.Get(Function()
                               Dim l As New ListView With {.CheckBoxes = True}
                               l.Items.Add("A", "A", 0).Checked = True
                               l.Items.Add("B", "B", 0).Checked = True
                               Return FormHelpers.JoinCheckedItemNames(l, True, String.Empty)
                           End Function)
        Assert.Equal("'A','B'", lista)
    End Sub

    <Fact>
    Public Sub RefusedUpdateReportsNoSuccess()
        ' The database is stamped with a newer table version than the program's, so the update is refused.
        World.Exec("CREATE TABLE IF NOT EXISTS BC_VERSAO_DB (VERSAOCORETABELAS INTEGER, TXT_899623 INTEGER)",
                   "INSERT INTO BC_VERSAO_DB (VERSAOCORETABELAS, TXT_899623) VALUES (999999999999, 1)")
        Try
            Dim seen As New List(Of String)
            Ui.Handlers.Add(Session.WhenShown(Of DatabaseToolsForm)(Sub(f) f.OnUpdateClick(f, EventArgs.Empty), seen))
            Session.OpenFromMain(K.Relatorios, 2, False)
            Assert.Contains("DatabaseToolsForm", seen)
        Finally
            World.Exec("DELETE FROM BC_VERSAO_DB WHERE VERSAOCORETABELAS = 999999999999")
        End Try
        Dim d = Ui.DialogsText()
        Assert.Contains("#735064958", d)
        Assert.DoesNotContain("#735054942", d)
        Assert.DoesNotContain("Operação realizada com sucesso", d)
    End Sub
End Class
