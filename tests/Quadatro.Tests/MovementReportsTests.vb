Imports System.Reflection
Imports Quadatro.Recursos

''' <summary>
''' 004: the report screens ReportForm3 and ReportGridForm2, opened as the program's
''' dispatch opens them (FormStateHelpers.OpenScreenByCode, behind the licence check: the session
''' as the login leaves it, the built-in administrator, the licence a restored activation holds),
''' their reports built from rows written here. Where a hidden string (StringResources placeholder)
''' stops the job, the test shows how far it got.
''' </summary>
Public Class MovementReportsTests

    Private ReadOnly saida As Abstractions.ITestOutputHelper

    Public Sub New(saida As Abstractions.ITestOutputHelper)
        Me.saida = saida
    End Sub

    ''' <summary>The session as the login leaves it, on a SQLite file holding the rows of the report.</summary>
    Private Shared Function AbrirSessao(ParamArray linhas As String()) As String
        Dim arquivo As String = AbrirSessaoLicenciada("g5grid", NORRARA.Licencas.Lorrania.EdicoesQuadatro.Pro)
        AppSession.ProgressPopup = New NORRARA.Visual.PopUpProgress()
        Dim db As NORRARA.Dados.BaseDadosX = CType(AppSession.GetDatabase(), NORRARA.Dados.BaseDadosX)
        Dim rs As NORRARA.Dados.Recordset = Nothing
        For Each comando In linhas
            db.TBExecutaSql(comando, rs, "", False, "", False)
        Next
        Return arquivo
    End Function

    Private Shared Sub FecharSessao(arquivo As String)
        FecharJanelasESessao(arquivo)
    End Sub

    ''' <summary>
    ''' Runs the action while a timer closes every window but the screens of the given types and
    ''' keeps their texts; exceptions raised in the screens' events are kept.
    ''' </summary>
    Private Shared Function CaixasMenos(acao As Action, erros As List(Of Exception), ParamArray manter As Type()) As List(Of String)
        Dim vistas As New List(Of String)
        Dim aoErro As System.Threading.ThreadExceptionEventHandler = Sub(o, e) erros.Add(e.Exception)
        AddHandler System.Windows.Forms.Application.ThreadException, aoErro
        Using relogio As New System.Windows.Forms.Timer() With {.Interval = 100}
            AddHandler relogio.Tick,
                Sub()
                    For Each janela As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().ToList()
                        If manter.Any(Function(t) t.IsInstanceOfType(janela)) OrElse Not janela.Visible Then Continue For
                        Dim texto As String = janela.GetType().Name & ": " & janela.Text
                        Dim pilha As New Stack(Of System.Windows.Forms.Control)(janela.Controls.Cast(Of System.Windows.Forms.Control)())
                        While pilha.Count > 0
                            Dim c As System.Windows.Forms.Control = pilha.Pop()
                            If c.Text <> "" Then texto &= " | " & c.Text
                            For Each f As System.Windows.Forms.Control In c.Controls : pilha.Push(f) : Next
                        End While
                        ' Mono's message box draws its text itself: it is kept in a private field.
                        Dim campo As FieldInfo = janela.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        If campo IsNot Nothing Then texto &= " | " & CStr(campo.GetValue(janela))
                        vistas.Add(texto)
                        janela.Close()
                    Next
                End Sub
            relogio.Start()
            Try
                acao()
            Catch ex As Exception
                erros.Add(ex)
            End Try
            System.Windows.Forms.Application.DoEvents()
            relogio.Stop()
        End Using
        RemoveHandler System.Windows.Forms.Application.ThreadException, aoErro
        Return vistas
    End Function

    Private Sub Mostra(vistas As List(Of String), erros As List(Of Exception))
        For Each v In vistas : saida.WriteLine("box: " & v) : Next
        For Each e In erros
            saida.WriteLine("exception: " & e.GetType().Name & ": " & e.Message)
            saida.WriteLine(String.Join(vbLf, (If(e.StackTrace, "")).Split(CChar(vbLf)).Where(Function(l) l.Contains("Quadatro.Recursos")).Take(4)))
        Next
    End Sub

    ''' <summary>
    ''' ReportForm3 (the movements report of the fiscal area) opens from the dispatch: OpenScreenByCode
    ''' in query mode with its code (#1276643613). Then the report is asked for as the program's
    ''' callers ask (RecordMaintenanceForm3, SearchForm4, RecordEditorForm5): first report type,
    ''' ResetFilters(True, True), a code in the first filter box, RefreshLayout (the grid query).
    ''' Its Load gets through (the names list's hidden SQL #1276363680 is refused on the way, the box
    ''' is shown and the load goes on); the report's query is built from the filters but begins with
    ''' a hidden string (#1276560289): the database refuses it, the error box shows it, the grid stays
    ''' empty and the screen is given back to the user. That is as far as the job gets here.
    ''' </summary>
    <Fact>
    Public Sub ReportForm3_AbrePeloDespachoEMontaOsMovimentos()
        Dim arquivo As String = AbrirSessao(
            "CREATE TABLE Movimentos (Codigo INTEGER, Historico VARCHAR(40), Valor DOUBLE)",
            "INSERT INTO Movimentos VALUES (1, 'Venda balcao', 150.0)",
            "INSERT INTO Movimentos VALUES (2, 'Compra material', 80.5)")
        Try
            Dim tela As ReportForm3 = Nothing
            Dim erros As New List(Of Exception)
            Dim vistas As List(Of String) = CaixasMenos(
                Sub()
                    FormStateHelpers.OpenScreenByCode(True, StringResources.GetCachedString(1276643613))
                    tela = System.Windows.Forms.Application.OpenForms.OfType(Of ReportForm3)().FirstOrDefault(Function(f) f.Visible)
                End Sub, erros, GetType(ReportForm3))
            Mostra(vistas, erros)
            saida.WriteLine("ReportForm3 shown: " & (tela IsNot Nothing))
            Assert.NotNull(tela)
            Assert.Empty(erros)
            Assert.Contains(vistas, Function(v) v.Contains("near ""#1276363680"""))
            ' Load filled the report types (Initialize ran to its end).
            Assert.Equal(18, tela.GetCategoryComboBox().Items.Count)
            erros.Clear()
            vistas = CaixasMenos(
                Sub()
                    tela.GetCategoryComboBox().SelectedIndex = 0
                    tela.ResetFilters(True, True)
                    tela.GetMinValueTextBox().Text = "1"
                    tela.RefreshLayout()
                End Sub, erros, GetType(ReportForm3))
            Mostra(vistas, erros)
            saida.WriteLine("grid rows: " & tela.GetResultGrid().Rows & " enabled: " & tela.Enabled)
            Assert.Empty(erros)
            Assert.Contains(vistas, Function(v) v.Contains("near ""#1276560289"": syntax error"))
            Assert.Equal(0, tela.GetResultGrid().Rows)
            Assert.True(tela.Enabled)
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' ReportGridForm2 (a product's movements, details and history in one screen) opens from the
    ''' dispatch: OpenScreenByCode with its code (#1276646573). Its Load runs Initialize to the end
    ''' (the twelve result columns, the period list). Then the search is asked for as QueryForm8
    ''' asks it (the product's code in the code box, RunSearch). The first check of RunSearch, that
    ''' the product is registered, reads a hidden table with a hidden criterion: the database
    ''' refuses it, so the product counts as not registered, the screen says so (#1277005273) and
    ''' the grids stay empty. That is as far as the job gets here.
    ''' </summary>
    <Fact>
    Public Sub ReportGridForm2_AbrePeloDespachoEProcuraOProduto()
        Dim arquivo As String = AbrirSessao(
            "CREATE TABLE Produtos (Codigo INTEGER, Descricao VARCHAR(40), Ativo INTEGER)",
            "INSERT INTO Produtos VALUES (7, 'Parafuso sextavado', 1)")
        Try
            Dim tela As ReportGridForm2 = Nothing
            Dim erros As New List(Of Exception)
            Dim vistas As List(Of String) = CaixasMenos(
                Sub()
                    FormStateHelpers.OpenScreenByCode(False, StringResources.GetCachedString(1276646573))
                    tela = System.Windows.Forms.Application.OpenForms.OfType(Of ReportGridForm2)().FirstOrDefault(Function(f) f.Visible)
                End Sub, erros, GetType(ReportGridForm2))
            Mostra(vistas, erros)
            saida.WriteLine("ReportGridForm2 shown: " & (tela IsNot Nothing) & " columns: " & If(tela Is Nothing, 0, tela.GridResults.Cols))
            Assert.NotNull(tela)
            Assert.Empty(erros)
            Assert.Empty(vistas)
            Assert.Equal(12, CInt(tela.GridResults.Cols))
            Assert.Equal(3, tela.ComboBoxPeriod.Items.Count)
            erros.Clear()
            vistas = CaixasMenos(
                Sub()
                    tela.GetTextBoxCode().Text = "7"
                    tela.RunSearch()
                End Sub, erros, GetType(ReportGridForm2))
            Mostra(vistas, erros)
            saida.WriteLine("rows: " & tela.GridResults.Rows & " enabled: " & tela.Enabled)
            Assert.Empty(erros)
            Assert.Equal(2, vistas.Count)
            Assert.Contains("unrecognized token: ""#""", vistas(0))
            Assert.Contains("#1277005273", vistas(1))
            Assert.Equal(0, tela.GridResults.Rows)
            Assert.True(tela.Enabled)
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

End Class
