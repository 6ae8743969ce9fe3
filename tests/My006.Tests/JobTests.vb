Imports K = UserLicenceTable.LicenceKind

''' <summary>
''' Each job is opened from the main window's list through MainForm.SelectTreeNode, on the test's
''' SQLite database, and its main action runs once. Where the action's SQL is a hidden string
''' (placeholder "#key"), the test shows that the statement the code built reached the database:
''' SQLite refuses it and the program shows that error.
''' </summary>
<Collection("UI")>
Public Class JobTests

    Public Sub New()
        Session.Enter()
        Ui.ClearDialogs()
    End Sub

    Private Shared Sub AssertReachedDatabase()
        Dim d = Ui.DialogsText()
        Assert.True(d.Contains("#7"), "no statement of the program reached the database: " & d)
    End Sub

    <Fact>
    Public Sub RecordSearchFindsActiveSellers()
        Session.OpenFromMain(K.Modulos, 0, False)
        Assert.True(Session.IsOpen(Of RecordSearchForm)(), String.Join(",", Ui.OpenWindows()))
        Dim f = Session.FormOf(Of RecordSearchForm)()
        Ui.Run(Sub() f.SearchTextBox.Text = "AN")
        Session.Click(f.SearchButton)
        Dim nomes = Ui.Get(Function() f.ResultList.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToList())
        Assert.True(nomes.Count = 2, "rows: " & String.Join(",", nomes) & " dialogs: " & Ui.DialogsText())
        Assert.Equal({"ANA PEREIRA", "ANTONIO SOUZA"}, nomes.OrderBy(Function(n) n).ToArray())
        Ui.Run(Sub() f.Hide())
    End Sub

    <Fact>
    Public Sub RecordSearch2RunsItsSearch()
        Session.OpenFromMain(K.Relatorios, 0, False)
        Assert.True(Session.IsOpen(Of RecordSearchForm2)(), String.Join(",", Ui.OpenWindows()))
        Dim f = Session.FormOf(Of RecordSearchForm2)()
        Session.Click(f.SearchButton)
        AssertReachedDatabase()
        Ui.Run(Sub() f.Hide())
    End Sub
End Class
