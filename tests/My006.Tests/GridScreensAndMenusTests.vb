Imports K = UserLicenceTable.LicenceKind

''' <summary>
''' The screens that use the library's FlexGrid column set-up (quote editor, movements, second
''' record search), About, and MainForm's own menus, on the test's SQLite database.
''' </summary>
<Collection("UI")>
Public Class GridScreensAndMenusTests

    Public Sub New()
        Session.Enter()
        Ui.ClearDialogs()
    End Sub

    <Fact>
    Public Sub QuoteEditorSaveStopsAtTheMissingRepresentative()
        Session.OpenFromMain(K.Dicionarios, 0, False)
        Assert.True(Session.IsOpen(Of SettingsForm)(), String.Join(",", Ui.OpenWindows()))
        Dim f = Session.FormOf(Of SettingsForm)()
        ' The item grid got its columns (FlexGrid.ConfigCol).
        Assert.True(Ui.Get(Function() CType(f.grdItens, DataGridView).Columns.Count) >= 16)
        ' At load, the model list's statement (hidden SQL) reached the database.
        Assert.Contains("SQL logic error", Ui.DialogsText())
        ' Then the empty new record is loaded and the screen is ready for Gravar.
        Assert.True(Ui.Get(Function() f.Enabled))
        Ui.ClearDialogs()
        Ui.Run(Sub() f.txtClienteCodigo.Text = "1")
        ' The save handler run as the button would run it.
        Session.Click(f.btnGravar)
        ' No licence: the representative's number is 0, so SaveQuote refuses before any statement
        ' (its hidden message).
        Assert.Contains("#735096621", Ui.DialogsText())
        Ui.Run(Sub() f.Hide())
    End Sub

    <Fact>
    Public Sub MovementsLoadsTheDocument()
        Session.OpenFromMain(K.Dicionarios, 1, False)
        Assert.True(Session.IsOpen(Of MovementsForm)(), String.Join(",", Ui.OpenWindows()))
        Dim f = Session.FormOf(Of MovementsForm)()
        Assert.True(Ui.Get(Function() CType(f.MainGrid, DataGridView).Columns.Count) > 0)
        Ui.ClearDialogs()
        Ui.Run(Sub() f.FilterBox.Text = "7")
        Ui.Pump()
        ' The document's statement (hidden SQL) reached SQLite, which refused it.
        Assert.Contains("SQL logic error", Ui.DialogsText())
        Ui.Run(Sub() f.Hide())
    End Sub

    <Fact>
    Public Sub RecordLoadGivesTheReadResult()
        ' The record's statement (hidden SQL) is refused, as in the document's load above.
        Dim ret As NORRARA.Geral.TiposRetornos = NORRARA.Geral.TiposRetornos.Ok
        Ui.Run(Sub() RecordLoader.Load(7, ret, String.Empty))
        Assert.Equal(NORRARA.Geral.TiposRetornos.Erro, ret)
    End Sub

    <Fact>
    Public Sub RecordSearch2RunsItsSearch()
        Session.OpenFromMain(K.Relatorios, 0, False)
        Assert.True(Session.IsOpen(Of RecordSearchForm2)(), String.Join(",", Ui.OpenWindows()))
        Dim f = Session.FormOf(Of RecordSearchForm2)()
        Assert.Equal(8, Ui.Get(Function() CType(f.ResultGrid, DataGridView).Columns.Count))
        Ui.ClearDialogs()
        Session.Click(f.SearchButton)
        Assert.Contains("SQL logic error", Ui.DialogsText())
        Ui.Run(Sub() f.Hide())
    End Sub

    <Fact>
    Public Sub RecordSearch2DeleteKeepsTheSearchBaseCriterion()
        Session.OpenFromMain(K.Relatorios, 0, False)
        Dim f = Session.FormOf(Of RecordSearchForm2)()
        Dim usuario = AppRuntime.Paths.CurrentUser
        Dim tabelas = AppRuntime.Tables
        ' The search after the delete stops at its date check, and the log entry is not written,
        ' so the database keeps the delete statement as its last one.
        World.Exec("ALTER TABLE logeventos RENAME TO logeventos_fora")
        Try
            ' A SuperMaster sees the delete button; the search gives him the base criterion. The
            ' table list is the one LicenseManager.RunLoginLoop leaves.
            Ui.Run(Sub()
                       Dim db = AppRuntime.GetDatabase()
                       AppRuntime.Tables = New QUAVOTRA.Core.TabelasRepVendas(db.Info.Tipo, db.CarLike, db.CarData, True)
                       usuario.UserType = NORRARA.Licencas.Lorrania.TiposUsuarios.SuperMaster
                       f.Initialize(True)
                       f.EndDatePicker.Value = Today
                       f.ToDatePicker.Value = Today.AddDays(-1)
                   End Sub)
            Ui.ClearDialogs()
            Ui.Handlers.Add(Function(m As Form) As Boolean
                                If Not Ui.TextOf(m).Contains("EXCLUIR") Then Return False
                                m.DialogResult = DialogResult.Yes
                                m.Close()
                                Return True
                            End Function)
            Session.Click(f.DeleteButton)
            Dim sql As String = Ui.Get(Function() AppRuntime.GetDatabase().UltimaInstrucaoSQL(False))
            Assert.Contains("#735065204", sql)
            Assert.Contains("#735065414", sql)
        Finally
            World.Exec("ALTER TABLE logeventos_fora RENAME TO logeventos")
            Ui.Run(Sub()
                       usuario.UserType = NORRARA.Licencas.Lorrania.TiposUsuarios.Administrador
                       AppRuntime.Tables = tabelas
                       f.Initialize(True)
                       f.Hide()
                   End Sub)
            Ui.ClearDialogs()
        End Try
    End Sub

    <Fact>
    Public Sub AboutOpensAndFailsOnClose()
        Dim titulo As String = Nothing
        Dim seen As New List(Of String)
        Ui.Handlers.Add(Session.WhenShown(Of AboutBox)(Sub(f) titulo = f.Text, seen))
        ' AboutBox is shown modal and disposes itself when closed; Mono's modal loop then reads the
        ' disposed window's handle.
        Dim ex = Assert.ThrowsAny(Of Exception)(Sub() Session.OpenFromMain(K.Relatorios, 3, False))
        Assert.Contains("ObjectDisposedException", ex.Message)
        Assert.Contains("AboutBox", seen)
        Assert.False(String.IsNullOrEmpty(titulo))
    End Sub

    <Fact>
    Public Sub ViewModeIsNotKeptWithoutTheSettingsTable()
        Assert.Equal(View.LargeIcon, Ui.Get(Function() Session.Main.lvTelas.View))
        Ui.Run(Sub() Session.Main.SetDetailsView(Nothing, EventArgs.Empty))
        ' The mode is written to the settings store, whose table and keys are hidden strings, and
        ' read back from it: the list keeps its mode. The list reload that follows stops where the
        ' tree node's hidden key is read as a number (overflow).
        Assert.Equal(View.LargeIcon, Ui.Get(Function() Session.Main.lvTelas.View))
        Assert.False(Ui.Get(Function() Session.Main.DetailsModeItem.Checked))
        Assert.Contains("Arithmetic", Ui.DialogsText())
    End Sub

    <Fact>
    Public Sub WindowListClosesTheChosenScreen()
        Session.OpenFromMain(K.Relatorios, 0, False)
        Dim f = Session.FormOf(Of RecordSearchForm2)()
        ' The list is rebuilt as a screen's load asks (a screen opened before only shows again);
        ' the user picks the screen and closes it.
        Dim achou = Ui.Get(Function()
                               Session.Main.RefreshFormList(String.Empty, String.Empty, False)
                               For Each item As ListViewItem In Session.Main.SetContentList.Items
                                   If CStr(item.Tag) = "RecordSearchForm2" AndAlso Application.OpenForms(CInt(item.Text)) Is f Then
                                       item.Selected = True
                                       Return True
                                   End If
                               Next
                               Return False
                           End Function)
        Assert.True(achou, "not in the window list: " & String.Join(",", Ui.Get(Function() Session.Main.SetContentList.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & ":" & CStr(i.Tag)).ToList())))
        Ui.Run(Sub() Session.Main.CloseSelectedForm(Nothing, EventArgs.Empty))
        Assert.True(Ui.Get(Function() f.IsDisposed))
    End Sub
End Class
