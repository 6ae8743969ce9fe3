Imports System.Reflection
Imports Quadatro.Recursos

''' <summary>
''' SelectionForm (#1276647189) opened from the dispatcher, in the session a
''' licensed login (Basica) leaves, on a SQLite file made here.
''' </summary>
Public Class SelectionAndSearchResultsTests

    ''' <summary>
    ''' Runs the action while a timer answers Yes to the message boxes, closes other dialogs and the
    ''' pop-up menus (keeping their item texts in menus) or picks their item escolha; returns what
    ''' the action threw.
    ''' </summary>
    Private Shared Function ComSim(acao As Action, Optional escolha As String = Nothing, Optional menus As List(Of String) = Nothing) As List(Of Exception)
        Dim erros As New List(Of Exception)
        Using relogio As New Timer() With {.Interval = 50}
            AddHandler relogio.Tick,
                Sub()
                    For Each menu In CType(GetType(ToolStripManager).GetField("toolstrips", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing), IEnumerable).Cast(Of Object)().ToList()
                        Dim aberto As ContextMenuStrip = TryCast(If(TypeOf menu Is WeakReference, DirectCast(menu, WeakReference).Target, menu), ContextMenuStrip)
                        If aberto Is Nothing OrElse Not aberto.Visible Then Continue For
                        If menus IsNot Nothing Then menus.Add(String.Join("|", aberto.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text)))
                        Dim item As ToolStripItem = aberto.Items.Cast(Of ToolStripItem)().FirstOrDefault(Function(i) i.Text = escolha)
                        If item IsNot Nothing Then item.PerformClick()
                        aberto.Close()
                    Next
                    For Each janela As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                        janela.DialogResult = If(janela.GetType().Name.Contains("MessageBox"), DialogResult.Yes, DialogResult.Cancel)
                        janela.Close()
                    Next
                End Sub
            relogio.Start()
            Try : acao() : Catch ex As Exception : erros.Add(If(ex.InnerException, ex)) : End Try
            relogio.Stop()
        End Using
        Return erros
    End Function

    ''' <summary>
    ''' Returning an order's items (ImportRowsFromDatabase, answered Yes) when its product fills two
    ''' grid rows: both rows go and the product comes back once (removed in ascending order, the
    ''' second removal hit the grid's new row: InvalidOperationException).
    ''' </summary>
    <Fact>
    Public Sub SelectionForm_RetornoDeItens_ProdutoEmDuasLinhasVoltaUmaVez()
        Dim arquivo As String = AbrirSessaoLicenciada("selecao", NORRARA.Licencas.Lorrania.EdicoesQuadatro.Basica)
        AppSession.ProgressPopup = New NORRARA.Visual.PopUpProgress()
        Try
            ComSim(Sub() FormStateHelpers.OpenScreenByCode(False, StringResources.GetCachedString(1276647189)))
            Dim tela As SelectionForm = Quadatro.Recursos.My.MyProject.Forms.SelectionForm
            Dim rs As NORRARA.Dados.Recordset = Nothing
            AppSession.GetDatabase().TBExecutaSql("CREATE TABLE Fin_FichaMovimento (CodLancto INTEGER, Produto TEXT, TipoNota TEXT, CodBarra TEXT)", rs, "", False, "", False)
            AppSession.GetDatabase().TBExecutaSql("INSERT INTO Fin_FichaMovimento VALUES (" & Val(tela.GetReferenceTextBox().Text) & ", 'P1', '1', '789')", rs, "", False, "", False)
            tela.GetResultsGrid().Rows = 2
            tela.GetResultsGrid().SetValue(0, 0, "P1")
            tela.GetResultsGrid().SetValue(1, 0, "P1")
            Dim erros = ComSim(Sub() GetType(SelectionForm).GetMethod("ImportRowsFromDatabase", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(tela, Nothing))
            Dim linhas As Integer = Enumerable.Range(0, tela.GetResultsGrid().Rows).Count(Function(r) tela.GetResultsGrid().TextMatrix(r, 0) = "P1")
            ComSim(Sub() tela.Close())
            Assert.Empty(erros)
            Assert.Equal(1, linhas)
        Finally
            FecharJanelasESessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' SearchResultsForm (#1276643488, edition Plus): picking "Abrir o subitem deste item" on a row
    ''' opens the row's item (its Tag 1: RecordForm11; every item had the key "Ok", which opens the
    ''' table settings: NotSupportedException).
    ''' </summary>
    <Fact>
    Public Sub SearchResultsForm_AbrirOSubitem_AbreOItem()
        Dim arquivo As String = AbrirSessaoLicenciada("selecao", NORRARA.Licencas.Lorrania.EdicoesQuadatro.Plus)
        AppSession.ProgressPopup = New NORRARA.Visual.PopUpProgress()
        Try
            ComSim(Sub() FormStateHelpers.OpenScreenByCode(False, StringResources.GetCachedString(1276643488)))
            Dim busca As SearchResultsForm = Application.OpenForms.OfType(Of SearchResultsForm)().Single()
            Dim linha As ListViewItem = busca.ResultList.Items.Add("Item")
            linha.Tag = "1" : linha.SubItems.Add("Sub").Tag = "7"
            linha.Selected = True
            Dim erros = ComSim(Sub() GetType(SearchResultsForm).GetMethod("submenu", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(busca, New Object() {Nothing}), "Abrir o subitem deste item")
            Assert.Empty(erros)
            Assert.Contains(Application.OpenForms.Cast(Of Form)(), Function(f) TypeOf f Is RecordForm11 AndAlso f.Visible)
        Finally
            FecharJanelasESessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' SelectionForm's action menu (anchored on its fourth action button) opens when that button is
    ''' clicked, and closing the screen shows no menu (it was wired to FormClosing and FormClosed).
    ''' </summary>
    <Fact>
    Public Sub SelectionForm_MenuDeAcoes_NoBotaoENaoAoFechar()
        Dim arquivo As String = AbrirSessaoLicenciada("selecao", NORRARA.Licencas.Lorrania.EdicoesQuadatro.Basica)
        AppSession.ProgressPopup = New NORRARA.Visual.PopUpProgress()
        Try
            ComSim(Sub() FormStateHelpers.OpenScreenByCode(False, StringResources.GetCachedString(1276647189)))
            Dim tela As SelectionForm = Quadatro.Recursos.My.MyProject.Forms.SelectionForm
            Dim clique As New List(Of String), fechar As New List(Of String)
            Assert.Empty(ComSim(Sub() tela.FourthActionButton.PerformClick(), menus:=clique))
            Assert.Empty(ComSim(Sub() tela.Close(), menus:=fechar))
            Assert.Single(clique)
            Assert.StartsWith(StringResources.GetCachedString(1276136128), clique(0))
            Assert.Empty(fechar)
            Assert.True(tela.IsDisposed)
        Finally
            FecharJanelasESessao(arquivo)
        End Try
    End Sub

End Class
