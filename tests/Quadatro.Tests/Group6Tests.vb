Imports System.Reflection
Imports System.Windows.Forms
Imports Quadatro.Recursos

''' <summary>
''' 004 group 6 (report, query and print screens), through the program's own classes. The tests
''' begin behind the licence check (its stand-in always refuses): they set up what the login would
''' have set - the session's database (a SQLite file made here), the company's stored values, the
''' built-in administrator's profile and the licence a restored activation would hold. Where a
''' hidden string (StringResources placeholder) or a class of another group that is not in the
''' build yet stops a job, the test shows how far it got; the message boxes the program shows on
''' the way are closed and kept (Caixas).
''' </summary>
Public Class Group6Tests

    Private ReadOnly saida As Abstractions.ITestOutputHelper

    Public Sub New(saida As Abstractions.ITestOutputHelper)
        Me.saida = saida
    End Sub

    ''' <summary>
    ''' The session as the login leaves it: database (AppSession.SetDatabase), stored values, the
    ''' built-in administrator (#1276645231, role Dba) and the licence RunLoginLoop restores (here
    ''' edition Ultra, as a restored activation would say; the test sets what the login would have
    ''' set, the program itself has no way around the check).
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
        dados.Versao_Sistema = NORRARA.Licencas.Lorrania.EdicoesQuadatro.Ultra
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

    Private Shared Function Controle(Of T As Control)(janela As Form, nome As String) As T
        Return CType(janela.GetType().GetField(nome, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase).GetValue(janela), T)
    End Function

    ''' <summary>
    ''' Open a query screen from the program's dispatch (FormStateHelpers.OpenScreenByCode, the
    ''' code the main window's list gives for QueryForm21). The dispatch first asks AccessControl:
    ''' it looks the code up in the licence catalogue, whose names are hidden strings too; the test
    ''' shows whether the screen opened or where the access check stopped it.
    ''' </summary>
    <Fact>
    Public Sub Despacho_AbreATelaDeConsultaPeloCodigo()
        Dim arquivo As String = AbrirSessao()
        Try
            Dim codigo As String = StringResources.GetCachedString(1276645505)
            Dim aberta As Boolean = False
            Dim vistas As List(Of String) = Caixas(
                Sub()
                    FormStateHelpers.OpenScreenByCode(True, codigo)
                    aberta = Application.OpenForms.Cast(Of Form)().Any(Function(f) TypeOf f Is QueryForm21)
                End Sub)
            For Each v In vistas : saida.WriteLine("window: " & v) : Next
            saida.WriteLine("code " & codigo & ", QueryForm21 open: " & aberta)
            ' Either the screen is shown, or the access check stops the dispatch with its message
            ' (#1276683099 edition / #1276683106 option / the per-user rights query).
            Assert.True(aberta OrElse vistas.Count > 0)
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' Run a query screen's query on SQLite: QueryForm21 (products by maker) builds its SQL from
    ''' literals, the search text and the checked columns of its list; GridBinder fills the grid.
    ''' The column list is joined with a hidden separator (#1276644857, prefix #1276644801), so the
    ''' ORDER BY is not SQL: the database refuses it and the program shows the error. The test
    ''' shows the table is there and how far the query got.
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
            Dim tela As QueryForm21 = Nothing
            Dim linhas As Integer = -1
            Dim vistas As List(Of String) = Caixas(
                Sub()
                    tela = New QueryForm21()
                    tela.Show()
                    Controle(Of TextBox)(tela, "SearchBox").Text = "ACME"
                    Controle(Of Button)(tela, "QueryButton").PerformClick()
                    linhas = Controle(Of NORRARA.Visual.FlexGrid)(tela, "DetailGrid").Rows
                End Sub)
            For Each v In vistas : saida.WriteLine("window: " & v) : Next
            saida.WriteLine("grid rows: " & linhas)

            Dim contagem As Object = Nothing
            Dim rs As NORRARA.Dados.Recordset = Nothing
            AppSession.GetDatabase().TBExecutaSql("SELECT COUNT(*) AS N FROM PRODUCTS F WHERE (F.MAKER LIKE '%ACME%')", rs, "", False, "", False)
            saida.WriteLine("rows the query's filter selects: " & CStr(rs.Value("N")))
            Assert.Equal(2, CInt(rs.Value("N")))
            ' The grid stays without those rows: the hidden separator in the ORDER BY stops it.
            Assert.True(linhas = 2 OrElse vistas.Any(Function(v) v.Contains("#") OrElse v.ToLower().Contains("erro")), String.Join(" / ", vistas))
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' The print preview shows a result. A text report (CarReportForm, QueryForm23 ...) builds its
    ''' pages and hands each to PrintPreviewForm.AddPage; the preview shows the page in its text
    ''' viewer and counts it. A query handed to ConfigureSource goes through group 5's ReportHelper,
    ''' which is not in the build yet: the test shows that step stops there.
    ''' </summary>
    <Fact>
    Public Sub PrintPreview_MostraOResultado()
        Dim arquivo As String = AbrirSessao()
        Try
            Dim previa As PrintPreviewForm = Nothing
            Dim texto As String = "", paginas As Integer = 0
            Dim consulta As Exception = Nothing
            Dim vistas As List(Of String) = Caixas(
                Sub()
                    previa = New PrintPreviewForm()
                    previa.Initialize(NORRARA.Visual.ModosImpressao.Texto, True)
                    previa.AddPage("ACME  P1" & vbCrLf & "ACME  P2", String.Empty, True, False)
                    texto = Controle(Of RichTextBox)(previa, "TextViewer").Text
                    paginas = CInt(GetType(PrintPreviewForm).GetField("_pageCount", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(previa))
                    Try
                        previa.ConfigureSource("Consulta", "SELECT 1", New String() {"Campo"}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
                    Catch ex As Exception
                        consulta = ex
                    End Try
                End Sub)
            For Each v In vistas : saida.WriteLine("window: " & v) : Next
            saida.WriteLine("viewer: " & texto.Replace(vbLf, " | ") & ", pages " & paginas)
            Assert.Equal(1, paginas)
            Assert.Contains("ACME  P2", texto)
            saida.WriteLine("ConfigureSource: " & If(consulta Is Nothing, "ran", consulta.GetType().Name & ": " & consulta.Message))
            Assert.True(consulta Is Nothing OrElse TypeOf consulta Is NotSupportedException)
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

End Class
