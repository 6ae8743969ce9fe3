Imports K = UserLicenceTable.LicenceKind

''' <summary>
''' What the user sees of brSalesAnalysis.
''' </summary>
<Collection("UI")>
Public Class SalesAnalysisTests

    Public Sub New()
        Session.Enter()
        Ui.ClearDialogs()
    End Sub

    <Fact>
    Public Sub SalesAnalysisShowsTheColumnsOfTheChosenType()
        Session.OpenFromMain(K.Cadastros, 1, True)
        Dim f = Session.FormOf(Of brSalesAnalysis)()
        Assert.Equal(4, Ui.Get(Function() f.lstTperiodo.Items.Count))
        ' "Vencimentos" has three columns of its own.
        Ui.Run(Sub() f.cmbTipoData.SelectedIndex = 3)
        Assert.Equal(3, Ui.Get(Function() f.lstTperiodo.Items.Count))
        Ui.Run(Sub() f.Hide())
    End Sub
End Class
