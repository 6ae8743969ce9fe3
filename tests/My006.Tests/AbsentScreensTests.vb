Imports K = UserLicenceTable.LicenceKind

''' <summary>
''' The client and document cards' other versions (MainForm.SelectTreeNode with useAlternate) are
''' their query screens, AuxiliaryQueryForm and brSalesAnalysis: opened from the main window's list,
''' their Load sets the query state through FormHelpers.ApplyConsultaStatusStyle and their query
''' runs; its SQL is a hidden string, so SQLite refuses it with the program's error box.
''' </summary>
<Collection("UI")>
Public Class AbsentScreensTests

    Public Sub New()
        Session.Enter()
        Ui.ClearDialogs()
    End Sub

    <Fact>
    Public Sub ClientCardsAlternateIsTheClientQuery()
        Session.OpenFromMain(K.Cadastros, 0, True)
        Assert.True(Session.IsOpen(Of AuxiliaryQueryForm)(), String.Join(",", Ui.OpenWindows()) & " " & Ui.DialogsText())
        Dim f = Session.FormOf(Of AuxiliaryQueryForm)()
        Assert.DoesNotContain("MissingMember", Ui.DialogsText())
        Assert.True(Ui.Get(Function() f.PreviewButton.Enabled), Ui.DialogsText())
        Session.Click(f.QueryButton)
        Assert.Contains("#7", Ui.DialogsText())
        Ui.Run(Sub() f.Hide())
    End Sub

    <Fact>
    Public Sub DocumentCardsAlternateIsTheDocumentQuery()
        Session.OpenFromMain(K.Cadastros, 1, True)
        Assert.True(Session.IsOpen(Of brSalesAnalysis)(), String.Join(",", Ui.OpenWindows()) & " " & Ui.DialogsText())
        Dim f = Session.FormOf(Of brSalesAnalysis)()
        Assert.DoesNotContain("MissingMember", Ui.DialogsText())
        Assert.True(Ui.Get(Function() f.cmdVisualizar.Enabled))
        Ui.ClearDialogs()
        Session.Click(f.cmdConsultar)
        Assert.Contains("#7", Ui.DialogsText())
        Ui.Run(Sub() f.Hide())
    End Sub
End Class
