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
    Public Sub RecordPrintLooksUpTheRecord()
        Session.OpenFromMain(K.Relatorios, 1, False)
        Assert.True(Session.IsOpen(Of RecordPrintForm)(), String.Join(",", Ui.OpenWindows()))
        Dim f = Session.FormOf(Of RecordPrintForm)()
        Ui.Run(Sub() f.LookupBox.Text = "1")
        Session.Click(f.PreviewButton)
        ' The record check's SQL is built by the library from hidden strings; the message that
        ' follows is the program's own (a hidden text).
        Assert.Contains("#MsgBox_003_0215", Ui.DialogsText())
        Ui.Run(Sub() f.Hide())
    End Sub

    <Fact>
    Public Sub WebTableImportTriesTheWebDatabase()
        Dim seen As New List(Of String)
        Ui.Handlers.Add(Session.WhenShown(Of WebTableImportForm)(Sub(f) f.ImportButton.PerformClick(), seen))
        Session.OpenFromMain(K.Arquivos, 0, False)
        Assert.Contains("WebTableImportForm", seen)
        ' No web database can be reached here: the import stops with the program's message.
        Assert.NotEqual(String.Empty, Ui.DialogsText())
    End Sub

    <Fact>
    Public Sub TableExportTriesTheWebDatabase()
        Dim seen As New List(Of String)
        Ui.Handlers.Add(Session.WhenShown(Of TableExportForm)(Sub(f) f.ApplyButton.PerformClick(), seen))
        Session.OpenFromMain(K.Arquivos, 1, False)
        Assert.Contains("TableExportForm", seen)
    End Sub

    <Fact>
    Public Sub DatabaseToolsOpens()
        Dim seen As New List(Of String)
        Ui.Handlers.Add(Session.WhenShown(Of DatabaseToolsForm)(Nothing, seen))
        Session.OpenFromMain(K.Relatorios, 2, False)
        Assert.Contains("DatabaseToolsForm", seen)
    End Sub





    <Fact>
    Public Sub TrayHidesAndShowsTheMainWindow()
        Ui.Run(Sub() Session.Main.HideMainWindow(Nothing, EventArgs.Empty))
        Assert.True(AppRuntime.Paths.InTray)
        Assert.False(Ui.Get(Function() Session.Main.Visible))
        Ui.Run(Sub() Session.Main.HideMainWindow(Nothing, EventArgs.Empty))
        Assert.False(AppRuntime.Paths.InTray)
        Assert.True(Ui.Get(Function() Session.Main.Visible))
    End Sub

    <Fact>
    Public Sub DatabaseConfigurationWritesTheIni()
        Dim seen As New List(Of String)
        Ui.Handlers.Add(Session.WhenShown(Of DatabaseConfigForm)(Sub(f)
                                                                     f.ConfigSelector.Text = "2"
                                                                     f.DescriptionTextBox.Text = "SEGUNDA EMPRESA"
                                                                     f.PathTextBox.Text = "/tmp/segunda.db"
                                                                     f.SaveButton.PerformClick()
                                                                 End Sub, seen))
        Ui.Run(Sub()
                   Dim login As LoginForm = Global.My.MyProject.Forms.LoginForm
                   login.Show()
                   login.SettingsButton.PerformClick()
                   login.Hide()
               End Sub)
        Assert.Contains("DatabaseConfigForm", seen)
        ' The keys of the entry are hidden strings; the values the user typed are in the INI.
        Dim ini As String = IO.File.ReadAllText(World.IniPath)
        Assert.Contains("SEGUNDA EMPRESA", ini)
        Assert.Contains("/tmp/segunda.db", ini)
    End Sub

    <Fact>
    Public Sub UpdateCheckRuns()
        Ui.Run(Sub() Session.Main.ActivateLicense(True, False))
        Assert.True(Ui.Get(Function() Session.Main.Enabled))
    End Sub
    <Fact>
    Public Sub PrintDestinationIsAsked()
        Dim seen As New List(Of String)
        Ui.Handlers.Add(Session.WhenShown(Of PrintDestinationForm)(Nothing, seen))
        Dim modo = Ui.Get(Function() ReportFormatting.SelectPrintMode(True, True, Nothing, String.Empty))
        Assert.Contains("PrintDestinationForm", seen)
        ' Cancelled: no print mode.
        Assert.Equal(QUAVOTRA.Visual.ModosImpressao.Nenhum, modo)
    End Sub

    <Fact>
    Public Sub ReportPreviewShowsTheReport()
        Dim paginas As Integer = -1
        Ui.Handlers.Add(Function(f As Form) As Boolean
                            If Not (TypeOf f Is ReportPreviewForm) Then Return False
                            paginas = DirectCast(f, ReportPreviewForm).PageCount
                            f.BeginInvoke(CType(Sub()
                                                    f.DialogResult = DialogResult.Cancel
                                                    f.Close()
                                                End Sub, MethodInvoker))
                            Return True
                        End Function)
        Ui.Run(Sub()
                   ReportFormatting.ShowPrintPreview(QUAVOTRA.Visual.ModosImpressao.Texto)
                   AppHost.Instance().ReportPreview().AddContent("Relatório de teste", "Teste", True, False)
                   ReportFormatting.RunPrintJob(QUAVOTRA.Visual.ModosImpressao.Texto, True, False, False, String.Empty, False)
               End Sub)
        Assert.True(paginas > 0, "pages: " & paginas & " " & Ui.DialogsText())
    End Sub

    <Fact>
    Public Sub MailSenderOpensFromThePreview()
        Dim seen As New List(Of String)
        Ui.Handlers.Add(Session.WhenShown(Of MailSenderForm)(Nothing, seen))
        Ui.Run(Sub()
                   ReportFormatting.ShowPrintPreview(QUAVOTRA.Visual.ModosImpressao.Texto)
                   AppHost.Instance().ReportPreview().AddContent("Relatório de teste", "Teste", True, False)
                   ' Shown in a window with e-mail: the preview hands the report to the mail sender.
                   ReportFormatting.RunPrintJob(QUAVOTRA.Visual.ModosImpressao.Texto, True, False, True, String.Empty, True)
               End Sub)
        Assert.Contains("MailSenderForm", seen)
    End Sub
    <Fact>
    Public Sub QuoteQueryRunsItsQuery()
        Session.OpenFromMain(K.Dicionarios, 0, True)
        Assert.True(Session.IsOpen(Of ConsultaForm2)(), String.Join(",", Ui.OpenWindows()))
        Dim f = Session.FormOf(Of ConsultaForm2)()
        Session.Click(f.btnConsultar)
        AssertReachedDatabase()
        Ui.Run(Sub() f.Hide())
    End Sub

    <Fact>
    Public Sub DocumentQueryRunsItsQuery()
        Session.OpenFromMain(K.Dicionarios, 1, True)
        Assert.True(Session.IsOpen(Of ConsultaForm)(), String.Join(",", Ui.OpenWindows()))
        Dim f = Session.FormOf(Of ConsultaForm)()
        Session.Click(f.SearchButton)
        AssertReachedDatabase()
        Ui.Run(Sub() f.Hide())
    End Sub
End Class
