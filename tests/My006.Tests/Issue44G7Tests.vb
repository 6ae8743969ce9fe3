''' <summary>
''' Issue 44, group 7: the checked-name list of the queries, on the test's session.
''' </summary>
<Collection("UI")>
Public Class Issue44G7Tests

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
End Class
