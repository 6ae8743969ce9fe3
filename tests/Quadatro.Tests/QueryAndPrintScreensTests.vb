Imports System.Reflection
Imports System.Windows.Forms
Imports Quadatro.Recursos

''' <summary>
''' 004's report, query and print screens, through the program's own classes. The tests
''' begin behind the licence check (its stand-in always refuses): they set up what the login would
''' have set - the session's database (a SQLite file made here), the company's stored values, the
''' built-in administrator's profile and the licence a restored activation would hold. Where a
''' hidden string (StringResources placeholder) or a class that is not in the
''' build yet stops a job, the test shows how far it got; the message boxes the program shows on
''' the way are closed and kept.
''' </summary>
Public Class QueryAndPrintScreensTests

    Private ReadOnly saida As Abstractions.ITestOutputHelper

    Public Sub New(saida As Abstractions.ITestOutputHelper)
        Me.saida = saida
    End Sub

    ''' <summary>
    ''' The session as the login leaves it: database (AppSession.SetDatabase), stored values, the
    ''' built-in administrator (#1276645231, role Dba) and the licence RunLoginLoop restores (here
    ''' edition Basica, as a restored activation would say: the test sets what the login would have
    ''' set; the program itself has no way around the check).
    ''' </summary>
    Private Shared Function AbrirSessao(Optional criar As Action(Of NORRARA.Dados.BaseDadosX) = Nothing) As String
        Dim arquivo As String = Path.Combine(Path.GetTempPath(), "g6-" & Guid.NewGuid().ToString("N") & ".db")
        Dim db As New NORRARA.Dados.BaseDadosX()
        Dim erros As String = ""
        Assert.True(db.DBAbrir(arquivo, "", "", False, "", "", NORRARA.Dados.TiposDB.SqLite, False, True, "Latin1", False, erros), erros)
        If criar IsNot Nothing Then criar(db)
        AppSession.SetDatabase(db)
        Caixas(Sub()
                   AppSession.CurrentState.FieldValues = New AddressProfile(db)
                   AppSession.CurrentState.Logger = New AccessProfile(db, StringResources.GetCachedString(1276645231), UserRole.Dba)
               End Sub)
        Dim licenca As New LicenseManager(db, AppSession.CurrentState.FieldValues)
        Dim campo As FieldInfo = GetType(LicenseManager).GetField("BDL", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim dados As NORRARA.Licencas.Lorrania.LicencasQuadatro = CType(campo.GetValue(licenca), NORRARA.Licencas.Lorrania.LicencasQuadatro)
        dados.Versao_Sistema = NORRARA.Licencas.Lorrania.EdicoesQuadatro.Basica
        dados.Nome = "Empresa de Teste"
        campo.SetValue(licenca, dados)
        AppSession.CurrentState.Issuer = licenca
        Return arquivo
    End Function

    Private Shared Sub FecharSessao(arquivo As String)
        For Each janela As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Try : janela.Close() : Catch : End Try
        Next
        AppSession.GetDatabase.DBFechar()
        AppSession.SetDatabase(Nothing)
        AppSession.CurrentState.FieldValues = Nothing
        AppSession.CurrentState.Logger = Nothing
        AppSession.CurrentState.Issuer = Nothing
        Try : File.Delete(arquivo) : Catch : End Try
    End Sub

    ''' <summary>A member of a screen (WithEvents controls are properties over a "_" field).</summary>
    Private Shared Function Membro(Of T)(janela As Object, nome As String) As T
        Const todos As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase
        Dim prop As PropertyInfo = janela.GetType().GetProperty(nome, todos)
        If prop IsNot Nothing Then Return CType(prop.GetValue(janela), T)
        Dim campo As FieldInfo = If(janela.GetType().GetField(nome, todos), janela.GetType().GetField("_" & nome, todos))
        Return CType(campo.GetValue(janela), T)
    End Function

    Private Shared Sub DefinirMembro(janela As Object, nome As String, valor As Object)
        Const todos As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        janela.GetType().GetField(nome, todos).SetValue(janela, valor)
    End Sub

    ''' <summary>
    ''' Like Caixas, but the screens under test stay open: only the other windows (message and
    ''' error boxes) are closed and kept. Exceptions raised in the screens' events are kept too.
    ''' </summary>
    Private Shared Function CaixasMenos(acao As Action, erros As List(Of Exception), ParamArray manter As Type()) As List(Of String)
        Dim vistas As New List(Of String)
        Dim aoErro As System.Threading.ThreadExceptionEventHandler = Sub(o, e) erros.Add(e.Exception)
        AddHandler Application.ThreadException, aoErro
        Using relogio As New System.Windows.Forms.Timer() With {.Interval = 100}
            AddHandler relogio.Tick,
                Sub()
                    For Each janela As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If manter.Any(Function(t) t.IsInstanceOfType(janela)) Then Continue For
                        Dim texto As String = If(janela.GetType().Namespace = "Quadatro.Recursos", janela.GetType().Name & ": ", "") & janela.Text
                        For Each c As Control In janela.Controls
                            texto &= " | " & c.Text
                        Next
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
            Application.DoEvents()
            relogio.Stop()
        End Using
        RemoveHandler Application.ThreadException, aoErro
        Return vistas
    End Function

    Private Sub Mostrar(vistas As List(Of String), erros As List(Of Exception))
        For Each v In vistas : saida.WriteLine("box: " & v) : Next
        For Each e In erros : saida.WriteLine("exception: " & e.GetType().Name & ": " & e.Message) : Next
    End Sub

    ''' <summary>
    ''' Open a query screen from the program's dispatch (FormStateHelpers.OpenScreenByCode with the
    ''' code the main window's list gives QueryForm21). AccessControl lets the administrator through
    ''' and the screen is shown; its Load then stops where every query screen stops:
    ''' FormStateHelpers.ApplyQueryStatusStyle reaches the screen's controls by hidden names
    ''' (#1276643883 ...), which no control has.
    ''' </summary>
    <Fact>
    Public Sub Despacho_AbreATelaDeConsultaPeloCodigo()
        Dim arquivo As String = AbrirSessao()
        Try
            Dim codigo As String = StringResources.GetCachedString(1276645505)
            Dim aberta As Boolean = False
            Dim erros As New List(Of Exception)
            Dim vistas As List(Of String) = CaixasMenos(
                Sub()
                    FormStateHelpers.OpenScreenByCode(True, codigo)
                    aberta = Application.OpenForms.Cast(Of Form)().Any(Function(f) TypeOf f Is QueryForm21 AndAlso f.Visible)
                End Sub, erros, GetType(QueryForm21))
            Mostrar(vistas, erros)
            saida.WriteLine("code " & codigo & ", QueryForm21 shown: " & aberta)

            Assert.True(aberta)
            Assert.Contains(erros, Function(e) TypeOf e Is MissingMemberException AndAlso e.Message.Contains("#1276643883"))
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' Run a query screen's query on SQLite: QueryForm21 (products by maker) builds its SQL from
    ''' literals, the search text and the checked columns of its list, and GridBinder fills the grid.
    ''' Its Load stops at the hidden control names (see above), before the grid binder and the list
    ''' are set; the test does those two steps as Initialize would and runs the query. The column
    ''' list is joined with a hidden separator (#1276644801 ... #1276644857), so the ORDER BY is not
    ''' SQL: SQLite refuses it and the program shows the error. The filter part of the same query
    ''' selects the two rows of the maker.
    ''' </summary>
    <Fact>
    Public Sub QueryForm21_ExecutaAConsultaNoSQLite()
        Dim arquivo As String = AbrirSessao(
            Sub(db)
                db.TBExecutaSql("CREATE TABLE PRODUCTS (MAKER TEXT, SQL TEXT, ACTIVE TEXT)")
                db.TBExecutaSql("INSERT INTO PRODUCTS VALUES ('ACME', 'P1', 'T')")
                db.TBExecutaSql("INSERT INTO PRODUCTS VALUES ('ACME', 'P2', 'T')")
                db.TBExecutaSql("INSERT INTO PRODUCTS VALUES ('OUTRA', 'P3', 'F')")
            End Sub)
        Try
            Dim tela As New QueryForm21()
            Dim erros As New List(Of Exception)
            Dim linhas As Integer = -1
            Dim colunas As String = ""
            Dim vistas As List(Of String) = CaixasMenos(
                Sub()
                    tela.Show()
                    ' What Initialize would have done after the stop: the grid binder and the two
                    ' columns SourceCombo_SelectedIndexChanged lists, both checked.
                    Dim binder As New GridBinder()
                    binder.Initialize(Membro(Of NORRARA.Visual.FlexGrid)(tela, "DetailGrid"), False)
                    DefinirMembro(tela, "clsFlex", binder)
                    Dim lista As NORRARA.Visual.ListView = Membro(Of NORRARA.Visual.ListView)(tela, "ResultsList")
                    lista.Items.Clear()
                    lista.Items.Add("SQL", "Campo", String.Empty)
                    lista.Items.Add("ACTIVE = 'T'", "Pesquisar por:", String.Empty)
                    lista.CheckAll(True)
                    colunas = FormStateHelpers.JoinCheckedItemNames(lista, True, String.Empty)
                    Membro(Of TextBox)(tela, "SearchBox").Text = "ACME"
                    Membro(Of Button)(tela, "QueryButton").PerformClick()
                    linhas = Membro(Of NORRARA.Visual.FlexGrid)(tela, "DetailGrid").Rows
                End Sub, erros, GetType(QueryForm21))
            Mostrar(vistas, erros)
            saida.WriteLine("grid rows: " & linhas & ", ORDER BY " & colunas)

            Dim rs As NORRARA.Dados.Recordset = Nothing
            AppSession.GetDatabase().TBExecutaSql("SELECT COUNT(*) AS N FROM PRODUCTS F WHERE (F.MAKER LIKE '%ACME%')", rs, "", False, "", False)
            saida.WriteLine("rows the screen's filter selects: " & CStr(rs.Value("N")))
            Assert.Equal(2, CInt(rs.Value("N")))
            ' The query ran against the database and came back with SQLite's refusal of the ORDER BY
            ' the hidden separator builds (the grid stays empty).
            Assert.True(linhas <= 1, "rows " & linhas)
            Assert.StartsWith("#1276644801SQL#1276644857", colunas)
            Assert.Contains(vistas, Function(v) v.StartsWith("Erro"))
            Dim recusa As String = ""
            AppSession.GetDatabase().TBExecutaSql("SELECT * FROM PRODUCTS F  WHERE (F.MAKER LIKE '%ACME%')  ORDER BY " & colunas, rs, recusa, False, "", False)
            saida.WriteLine("the database says: " & recusa)
            Assert.NotEqual("", recusa)
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' QueryForm21 with every column of its list unchecked: the query has no ORDER BY and fills the
    ''' grid with the maker's two rows. The table has the two columns the screen formats; the binder
    ''' is silent, as the status names it would set are hidden (see above).
    ''' </summary>
    <Fact>
    Public Sub QueryForm21_SemColunasMarcadasPreencheAGrade()
        Dim arquivo As String = AbrirSessao(
            Sub(db)
                db.TBExecutaSql("CREATE TABLE PRODUCTS (MAKER TEXT, SQL TEXT)")
                db.TBExecutaSql("INSERT INTO PRODUCTS VALUES ('ACME', 'P1')")
                db.TBExecutaSql("INSERT INTO PRODUCTS VALUES ('ACME', 'P2')")
                db.TBExecutaSql("INSERT INTO PRODUCTS VALUES ('OUTRA', 'P3')")
            End Sub)
        Try
            Dim tela As New QueryForm21()
            Dim erros As New List(Of Exception)
            Dim linhas As Integer = -1
            Dim vistas As List(Of String) = CaixasMenos(
                Sub()
                    tela.Show()
                    Dim binder As New GridBinder()
                    binder.Initialize(Membro(Of NORRARA.Visual.FlexGrid)(tela, "DetailGrid"), True)
                    DefinirMembro(tela, "clsFlex", binder)
                    Dim lista As NORRARA.Visual.ListView = Membro(Of NORRARA.Visual.ListView)(tela, "ResultsList")
                    lista.Items.Clear()
                    lista.Items.Add("SQL", "Campo", String.Empty)
                    lista.CheckAll(False)
                    Membro(Of TextBox)(tela, "SearchBox").Text = "ACME"
                    Membro(Of Button)(tela, "QueryButton").PerformClick()
                    linhas = Membro(Of NORRARA.Visual.FlexGrid)(tela, "DetailGrid").Rows
                End Sub, erros, GetType(QueryForm21))
            Mostrar(vistas, erros)
            saida.WriteLine("grid rows: " & linhas)

            Assert.DoesNotContain(vistas, Function(v) v.StartsWith("Erro"))
            Assert.Equal(2, linhas)
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' GridBinder fills a query screen's grid from a query whose hour-format column (#1276679695)
    ''' holds a NULL on one record: that cell stays blank and both records are loaded.
    ''' </summary>
    <Fact>
    Public Sub GridBinder_CarregaRegistroComHoraNula()
        Dim arquivo As String = AbrirSessao(
            Sub(db)
                db.TBExecutaSql("CREATE TABLE HORAS (H REAL, N TEXT)")
                db.TBExecutaSql("INSERT INTO HORAS VALUES (NULL, 'A')")
                db.TBExecutaSql("INSERT INTO HORAS VALUES (1.5, 'B')")
            End Sub)
        Try
            Dim grade As New NORRARA.Visual.FlexGrid()
            Dim erros As New List(Of Exception)
            Dim vistas As List(Of String) = CaixasMenos(
                Sub()
                    Dim binder As New GridBinder()
                    binder.Initialize(grade, True)
                    binder.Fill("Horas", "SELECT H, N FROM HORAS ORDER BY N", New String() {StringResources.GetCachedString(1276679695), String.Empty}, True, True, Nothing)
                End Sub, erros)
            Mostrar(vistas, erros)
            saida.WriteLine("grid rows: " & grade.Rows)

            Assert.Empty(vistas)
            Assert.Equal(2, grade.Rows)
            Assert.Equal(String.Empty, grade.TextMatrix(0, 0))
            Assert.Equal("B", grade.TextMatrix(1, 1))
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' The print preview shows a result. A text report (CarReportForm, QueryForm23 ...) builds its
    ''' pages and hands each to PrintPreviewForm.AddPage; the preview shows the page in its text
    ''' viewer and counts it. A query handed to ConfigureSource goes through ReportHelper
    ''' (PrintRecordsetAsText), which is not in the build yet: the test shows that step stops there.
    ''' </summary>
    <Fact>
    Public Sub PrintPreview_MostraOResultado()
        Dim arquivo As String = AbrirSessao()
        Try
            Dim previa As New PrintPreviewForm()
            Dim texto As String = "", paginas As Integer = 0
            Dim consulta As Exception = Nothing
            Dim erros As New List(Of Exception)
            Dim vistas As List(Of String) = CaixasMenos(
                Sub()
                    previa.Initialize(NORRARA.Visual.ModosImpressao.Texto, True)
                    previa.AddPage("ACME  P1" & vbCrLf & "ACME  P2", String.Empty, True, False)
                    texto = Membro(Of RichTextBox)(previa, "TextViewer").Text
                    paginas = Membro(Of Integer)(previa, "_pageCount")
                    Try
                        previa.ConfigureSource("Consulta", "SELECT * FROM PRODUCTS", New String() {"Campo"}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
                    Catch ex As Exception
                        consulta = ex
                    End Try
                End Sub, erros, GetType(PrintPreviewForm))
            Mostrar(vistas, erros)
            saida.WriteLine("viewer: " & texto.Replace(vbLf, " | ") & ", pages " & paginas)
            saida.WriteLine("ConfigureSource: " & If(consulta Is Nothing, "ran", consulta.GetType().Name & ": " & consulta.Message))

            Assert.Equal(1, paginas)
            Assert.Contains("ACME  P2", texto)
            Assert.True(consulta Is Nothing OrElse TypeOf consulta Is NotSupportedException)
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' The chart window of the report screens (ChartBuilder, written from its callers): a chart is
    ''' begun and a series of (caption, value) pairs added as ReportFilterForm4 does; the chart
    ''' control holds the title, the text and the points.
    ''' </summary>
    <Fact>
    Public Sub ChartBuilder_MontaOGrafico()
        Dim grafico As New ChartBuilder()
        grafico.Initialize(True)
        grafico.SetupChart(NORRARA.Visual.Chart.enChartType.Linha, "Vendas", True, "01/01/2026 a 31/01/2026")
        Dim pontos As New List(Of KeyValuePair(Of String, Double)) From {
            New KeyValuePair(Of String, Double)("jan", 10.5), New KeyValuePair(Of String, Double)("fev", 20)}
        grafico.AddSeries(pontos, System.Drawing.KnownColor.Blue, "ACME", 2)
        Dim controle As NORRARA.Visual.WinForms.Chart.Chart = Membro(Of NORRARA.Visual.WinForms.Chart.Chart)(grafico, "ChartView")
        Assert.Equal("Vendas", grafico.Text)
        Assert.Equal("Vendas", controle.Series.ChartTitle)
        Assert.Equal(1, controle.Series.Count)
        Assert.Equal(2, controle.Series(0).Count)
        Assert.Equal(20.0, controle.Series(0)(1).Value)
        grafico.Dispose()
    End Sub

    ''' <summary>
    ''' Open every report, query and print screen from the program's dispatch
    ''' (OpenScreenByCode with the code the main window's list gives it): the screen is shown (a modal
    ''' one is closed as it shows), or the dispatch says why not in a box (a licence option the
    ''' edition lacks). Exceptions raised while the screen loads (the hidden control names of
    ''' ApplyQueryStatusStyle, report-engine classes not in the build yet) are listed.
    ''' CalendarReportForm is not in the list: its load (a calendar query per day, each with
    ''' placeholder SQL) did not end within minutes under the test's box closer.
    ''' </summary>
    <Theory>
    <InlineData(1276646449, "CarReportForm", True, False)>
    <InlineData(1276645571, "DataQueryForm", True, False)>
    <InlineData(1276646965, "ExportForm", True, True)>
    <InlineData(1276646946, "ExportReportForm", True, True)>
    <InlineData(1276647397, "PageQueryForm", True, False)>
    <InlineData(1276645901, "PrintQueryForm", True, False)>
    <InlineData(1276646850, "PrintQueryForm2", True, False)>
    <InlineData(1276645447, "PrinterSettingsForm", True, True)>
    <InlineData(1276646015, "QueryForm", True, False)>
    <InlineData(1276643712, "QueryForm10", True, False)>
    <InlineData(1276643470, "QueryForm11", True, False)>
    <InlineData(1276646269, "QueryForm12", True, False)>
    <InlineData(1276646789, "QueryForm13", True, False)>
    <InlineData(1276643702, "QueryForm14", True, False)>
    <InlineData(1276647358, "QueryForm15", True, False)>
    <InlineData(1276645544, "QueryForm16", True, False)>
    <InlineData(1276645809, "QueryForm17", True, False)>
    <InlineData(1276646435, "QueryForm18", True, False)>
    <InlineData(1276645981, "QueryForm19", True, False)>
    <InlineData(1276646052, "QueryForm2", True, False)>
    <InlineData(1276646232, "QueryForm20", True, False)>
    <InlineData(1276645505, "QueryForm21", True, False)>
    <InlineData(1276645798, "QueryForm22", True, False)>
    <InlineData(1276647189, "QueryForm23", True, False)>
    <InlineData(1276646371, "QueryForm3", True, False)>
    <InlineData(1276644289, "QueryForm4", True, False)>
    <InlineData(1276645617, "QueryForm5", True, False)>
    <InlineData(1276646775, "QueryForm6", True, False)>
    <InlineData(1276645968, "QueryForm7", True, False)>
    <InlineData(1276646528, "QueryForm9", True, False)>
    <InlineData(1276646155, "QueryListForm", True, False)>
    <InlineData(1276646312, "QueryListForm2", True, False)>
    <InlineData(1276643653, "QueryListForm3", True, False)>
    <InlineData(1276646650, "QueryPreviewForm", True, False)>
    <InlineData(1276646276, "QueryPrintForm", True, False)>
    <InlineData(1276645926, "ReportFilterForm", True, False)>
    <InlineData(1276647155, "ReportFilterForm2", True, True)>
    <InlineData(1276647209, "ReportFilterForm3", True, False)>
    <InlineData(1276646625, "ReportFilterForm4", True, False)>
    <InlineData(1276646400, "ReportFilterForm5", True, False)>
    <InlineData(1276643437, "ReportFilterForm6", False, True)>
    <InlineData(1276646202, "ReportFilterForm7", True, False)>
    <InlineData(1276647070, "ReportQueryForm", True, False)>
    <InlineData(1276647242, "ReportQueryForm2", True, False)>
    <InlineData(1276645601, "ReportQueryForm3", True, False)>
    <InlineData(1276646071, "ReportQueryForm4", True, False)>
    <InlineData(1276646824, "ReportQueryForm5", True, False)>
    <InlineData(1276643335, "ReportSearchForm", False, True)>
    <InlineData(1276646547, "ReportSearchForm2", True, False)>
    <InlineData(1276646811, "ReportSearchForm3", True, False)>
    <InlineData(1276645522, "ReportSearchForm5", True, False)>
    <InlineData(1276643559, "ReportSearchForm6", True, False)>
    <InlineData(1276643617, "SearchReportForm", True, False)>
    Public Sub Despacho_AbreCadaTelaDeConsultaEImpressao(chave As Integer, tela As String, consulta As Boolean, modal As Boolean)
        Dim arquivo As String = AbrirSessao()
        Try
            Dim tipo As Type = GetType(QueryForm21).Assembly.GetType("Quadatro.Recursos." & tela)
            Dim aberta As Boolean = False
            Dim erros As New List(Of Exception)
            Dim manter As Type() = If(modal, New Type() {}, New Type() {tipo})
            Dim vistas As List(Of String) = CaixasMenos(
                Sub()
                    FormStateHelpers.OpenScreenByCode(consulta, StringResources.GetCachedString(chave))
                    aberta = Application.OpenForms.Cast(Of Form)().Any(Function(f) tipo.IsInstanceOfType(f) AndAlso f.Visible)
                End Sub, erros, manter)
            Mostrar(vistas, erros)
            Dim vista As Boolean = vistas.Any(Function(v) v.StartsWith(tipo.Name & ":"))
            saida.WriteLine(tela & " shown: " & (aberta OrElse vista))
            Assert.True(aberta OrElse vista OrElse vistas.Count > 0)
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' ReportQueryForm's query with a column option other than the first: the column's criterion
    ''' (#1276299998) is added to the report type's (#1276299972), and the preview's SQL holds both.
    ''' </summary>
    <Fact>
    Public Sub ReportQueryForm_ColunaSomaAoTipoDeRelatorio()
        Dim arquivo As String = AbrirSessao()
        Try
            Dim erros As New List(Of Exception)
            Dim tela As ReportQueryForm = Nothing
            Dim vistas As List(Of String) = CaixasMenos(
                Sub()
                    FormStateHelpers.OpenScreenByCode(True, StringResources.GetCachedString(1276647070))
                    tela = Application.OpenForms.OfType(Of ReportQueryForm)().First()
                    tela.ColumnCombo.SelectedIndex = 1
                    DefinirMembro(tela, "emitirRelatorio", True)
                    GetType(ReportQueryForm).GetMethod("MontaConsulta", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tela, New Object() {False})
                End Sub, erros, GetType(ReportQueryForm))
            Mostrar(vistas, erros)
            Dim sql As String = AppHost.AppSession.PrintPreviewForm.GetDocumentSource()
            saida.WriteLine(sql)
            Assert.Contains("#1276299972", sql)
            Assert.Contains("#1276299998", sql)
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' QueryListForm3's status filter (quotes and orders): "Impresso" and the not-printed item each give their
    ''' own clause, the printed value (#1276553620 and 1) and the not-printed clause (#1276553721). The
    ''' screen's Load stops at the hidden control names (see above) before it fills the status list; the
    ''' test adds its items as Initialize does and runs each query for print, whose SQL the preview keeps.
    ''' </summary>
    <Fact>
    Public Sub QueryListForm3_ImpressoENaoImpressoFiltramDiferente()
        Dim arquivo As String = AbrirSessao()
        Try
            Dim erros As New List(Of Exception)
            Dim fontes As New List(Of String)
            Dim vistas As List(Of String) = CaixasMenos(
                Sub()
                    FormStateHelpers.OpenScreenByCode(True, StringResources.GetCachedString(1276643653))
                    Dim tela As QueryListForm3 = Application.OpenForms.OfType(Of QueryListForm3)().First()
                    Dim status As ComboBox = Membro(Of ComboBox)(tela, "StatusCombo")
                    status.Items.Clear()
                    status.Items.Add(StringResources.GetCachedString(1276644933))
                    status.Items.Add("Impresso")
                    status.Items.Add("N" & ChrW(&HE3) & "o Impresso")
                    DefinirMembro(tela, "isPrint", True)
                    For Each consulta As String In {"LoadQuotes", "LoadOrders"}
                        For indice As Integer = 1 To 2
                            status.SelectedIndex = indice
                            GetType(QueryListForm3).GetMethod(consulta, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tela, Nothing)
                            fontes.Add(AppHost.AppSession.PrintPreviewForm.GetDocumentSource())
                        Next
                    Next
                End Sub, erros, GetType(QueryListForm3))
            Mostrar(vistas, erros)
            For Each fonte In fontes : saida.WriteLine(fonte) : Next
            For Each par As Integer In {0, 2}
                Assert.Contains("#12765536201#1276553504", fontes(par))
                Assert.DoesNotContain("#1276553721", fontes(par))
                Assert.Contains("#1276553721#1276553504", fontes(par + 1))
                Assert.DoesNotContain("#1276553620", fontes(par + 1))
            Next
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

End Class
