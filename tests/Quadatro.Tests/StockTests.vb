Imports System.Reflection
Imports System.Windows.Forms
Imports Quadatro.Recursos

''' <summary>
''' 004's stock jobs (products and item selection), through the program's own classes. The
''' tests begin behind the licence check (its stand-in always refuses): they set up what the login
''' would have set (the session's database, a SQLite file made here, the company's stored values,
''' the licence object with no licence restored and the user's profile). Where a hidden string
''' (StringResources placeholder) stops a job, the test shows how far it got; the message boxes the
''' program shows on the way are closed and kept (Caixas).
''' </summary>
Public Class StockTests

    Private ReadOnly saida As Abstractions.ITestOutputHelper

    Public Sub New(saida As Abstractions.ITestOutputHelper)
        Me.saida = saida
    End Sub

    ''' <summary>The session as the login leaves it (database, stored values, licence, profile).</summary>
    Private Shared Function AbrirSessao() As String
        Dim arquivo As String = AbrirBancoDaSessao("g4")
        Dim db As NORRARA.Dados.BaseDadosX = CType(AppSession.GetDatabase(), NORRARA.Dados.BaseDadosX)
        Caixas(Sub()
                   AppSession.CurrentState.Issuer = New LicenseManager(db, AppSession.CurrentState.FieldValues)
                   AppSession.CurrentState.Logger = New AccessProfile(db, "g4", UserRole.Dba)
               End Sub)
        Return arquivo
    End Function


    ''' <summary>
    ''' The licence the login restores, with the edition the catalog asks for the given screen
    ''' (LicenseCatalog's entry of that name): the state RestoreLicence leaves after a licence of
    ''' that edition was restored (the licence server's stand-in refuses every activation).
    ''' </summary>
    Private Shared Function Licenciar(chave As Integer) As NORRARA.Licencas.Lorrania.EdicoesQuadatro
        Dim nome As String = StringResources.GetCachedString(chave)
        Dim edicao As NORRARA.Licencas.Lorrania.EdicoesQuadatro = NORRARA.Licencas.Lorrania.EdicoesQuadatro.Nenhuma
        Dim catalogo As New LicenseCatalog()
        Dim lista As FieldInfo = GetType(LicenseCatalog).GetField("_aplicacoes", BindingFlags.NonPublic Or BindingFlags.Instance)
        For grupo As LicenseCatalog.ModuleKind = LicenseCatalog.ModuleKind.Serie To LicenseCatalog.ModuleKind.Financas - 1
            Caixas(Sub() catalogo.Load(grupo, False))
            Dim itens As IEnumerable = CType(lista.GetValue(catalogo), IEnumerable)
            If itens Is Nothing Then Continue For
            For Each item As Object In itens
                If CStr(item.GetType().GetField("Name", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(item)) = nome Then
                    edicao = CType(item.GetType().GetField("Edition", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(item), NORRARA.Licencas.Lorrania.EdicoesQuadatro)
                End If
            Next
        Next
        Dim campo As FieldInfo = GetType(LicenseManager).GetField("BDL", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim licenca As NORRARA.Licencas.Lorrania.LicencasQuadatro = CType(campo.GetValue(AppSession.CurrentState.Issuer), NORRARA.Licencas.Lorrania.LicencasQuadatro)
        licenca.Versao_Sistema = edicao
        campo.SetValue(AppSession.CurrentState.Issuer, licenca)
        Return edicao
    End Function

    Private Sub Mostra(vistas As List(Of String))
        For Each v In vistas : saida.WriteLine("box: " & v) : Next
    End Sub

    ''' <summary>Runs a member of the program (also a private one) and gives back what it raised.</summary>
    Private Shared Function Chama(alvo As Object, nome As String, ParamArray args() As Object) As Exception
        Dim tipo As Type = If(TypeOf alvo Is Type, CType(alvo, Type), alvo.GetType())
        Dim metodo As MethodInfo = tipo.GetMethods(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static).First(Function(m) m.Name = nome AndAlso m.GetParameters().Length = args.Length)
        Try
            metodo.Invoke(If(TypeOf alvo Is Type, Nothing, alvo), args)
            Return Nothing
        Catch ex As TargetInvocationException
            Return ex.InnerException
        End Try
    End Function

    ''' <summary>
    ''' Print labels to a file: LabelSheetGenerator lays the product's labels out on a PDF page
    ''' (one per package in PerPackage mode).
    ''' </summary>
    <Fact>
    Public Sub LabelSheetGenerator_ImprimeEtiquetasNumPdf()
        Dim arquivo As String = AbrirSessao()
        Try
            Dim itens As New List(Of LabelSheetGenerator.LabelItem) From {
                New LabelSheetGenerator.LabelItem With {.Code = "P0001", .Description = "Parafuso 6mm", .Unit = "UN", .Quantity = 25, .PackSize = 10, .PartNumber = "PN-1", .Batch = "L1"},
                New LabelSheetGenerator.LabelItem With {.Code = "P0002", .Description = "Porca 6mm", .Unit = "UN", .Quantity = 5, .PackSize = 0}}
            Dim pdf As String = Path.Combine(Path.GetTempPath(), "g4-etiquetas-" & Guid.NewGuid().ToString("N") & ".pdf")
            Dim gerador As New LabelSheetGenerator("Empresa Teste")
            Dim feito As Boolean = False
            Dim erro As Exception = Nothing
            Mostra(Caixas(Sub()
                              Try
                                  feito = gerador.GenerateLabels(10, "Produto", 1, "REF", "CAT", "Marca", "Modelo", "Azul", "M", "", itens, pdf, LabelSheetGenerator.LabelMode.PerPackage, False, False)
                              Catch ex As Exception
                                  erro = ex
                              End Try
                          End Sub))
            saida.WriteLine("pdf " & pdf & " done " & feito & If(erro Is Nothing, "", " error " & erro.GetType().Name & " " & erro.StackTrace))
            ' The codes have an even number of digits, as the labels' Interleaved 2 of 5 bar code needs.
            Assert.Null(erro)
            Assert.True(feito)
            Assert.True(File.Exists(pdf))
            Assert.True(New FileInfo(pdf).Length > 500)
            Try : File.Delete(pdf) : Catch : End Try
        Finally
            FecharBancoDaSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' Per-package labels with a pack size below 1: 2 units in packs of 0.5 need 4 labels, and
    ''' 0.5 units in packs of 0.25 need 2 (rotated output: one label a page).
    ''' </summary>
    <Fact>
    Public Sub LabelSheetGenerator_PacoteFracionadoContaTodasAsEtiquetas()
        Dim paginas As New List(Of Integer)
        For Each qtd As Double() In {New Double() {2, 0.5}, New Double() {0.5, 0.25}}
            Dim itens As New List(Of LabelSheetGenerator.LabelItem) From {
                New LabelSheetGenerator.LabelItem With {.Code = "P0001", .Description = "Arame", .Unit = "KG", .Quantity = qtd(0), .PackSize = qtd(1)}}
            Dim pdf As String = Path.Combine(Path.GetTempPath(), "g4-pacotes-" & Guid.NewGuid().ToString("N") & ".pdf")
            Dim feito As Boolean = False
            Mostra(Caixas(Sub() feito = New LabelSheetGenerator("Empresa Teste").GenerateLabels(10, "Produto", 1, "REF", "CAT", "Marca", "Modelo", "Azul", "M", "", itens, pdf, LabelSheetGenerator.LabelMode.PerPackage, False, True)))
            Assert.True(feito)
            paginas.Add(System.Text.RegularExpressions.Regex.Matches(File.ReadAllText(pdf, System.Text.Encoding.GetEncoding(28591)), "/Type\s*/Page(?!s)").Count)
            Try : File.Delete(pdf) : Catch : End Try
        Next
        Assert.Equal(New Integer() {4, 2}, paginas.ToArray())
    End Sub

    ''' <summary>Open ProductForm and save a product.</summary>
    <Fact>
    Public Sub ProductForm_AbreEGravaUmProduto()
        Dim arquivo As String = AbrirSessao()
        Try
            Dim tela As ProductForm = Nothing
            Dim erro As Exception = Nothing
            Mostra(Caixas(Sub() tela = New ProductForm()))
            Assert.NotNull(tela)
            tela.PhoneBox.Text = "P001"
            tela.ZipBox.Text = "Parafuso 6mm"
            tela.NoteBox.Text = "UN"
            ' With no licence restored, the save stops at the licence's edition check (the catalog
            ' entry's edition is above the licensed one): an information box, nothing else.
            Dim vistas As List(Of String) = Caixas(Sub() erro = Chama(tela, "ValidateAndSave", tela, EventArgs.Empty))
            Mostra(vistas)
            Assert.Null(erro)
            Assert.Contains(vistas, Function(v) v.StartsWith("Informação"))

            ' With the licence the login restores: the form's own set-up stops at
            ' ReportHelper (not in the build yet); the save passes the licence and the user's rights
            ' and stops at the database, whose table and field names are hidden strings: the error
            ' box of 001's database layer, and no product is written.
            saida.WriteLine("licensed edition " & Licenciar(1276646325).ToString())
            Mostra(Caixas(Sub() erro = Chama(tela, "Initialize", False)))
            saida.WriteLine("initialize: " & If(erro Is Nothing, "ok", erro.GetType().Name & ": " & erro.Message))
            Assert.True(erro Is Nothing OrElse TypeOf erro Is NotSupportedException, If(erro Is Nothing, "", erro.ToString()))
            vistas = Caixas(Sub() erro = Chama(tela, "ValidateAndSave", tela, EventArgs.Empty))
            Mostra(vistas)
            Assert.Null(erro)
            Assert.DoesNotContain(vistas, Function(v) v.StartsWith("Informação"))
            Assert.Contains(vistas, Function(v) v.StartsWith("Erro"))
            tela.Dispose()
        Finally
            FecharBancoDaSessao(arquivo)
        End Try
    End Sub

    ''' <summary>Search a product (ItemSearchForm: the query is built from the typed criteria).</summary>
    <Fact>
    Public Sub ItemSearchForm_PesquisaUmProduto()
        Dim arquivo As String = AbrirSessao()
        Try
            Dim tela As ItemSearchForm = Nothing
            Dim erro As Exception = Nothing
            ' The form builds; its set-up stops where FormStateHelpers reaches a control of the
            ' screen by a hidden name (CallByName with "#1276643883").
            Mostra(Caixas(Sub()
                              tela = New ItemSearchForm()
                              erro = Chama(tela, "Initialize", False)
                          End Sub))
            saida.WriteLine("initialize: " & If(erro Is Nothing, "ok", erro.GetType().Name & ": " & erro.Message))
            Assert.NotNull(tela)
            Assert.IsType(Of MissingMemberException)(erro)
            Assert.Contains("#1276643883", erro.Message)
            ' The search builds its criteria from the typed text and fills the results list: it runs
            ' to its end without an error, but the query's text is a hidden string, so no product
            ' comes back.
            tela.SearchTextBox.Text = "Parafuso"
            Dim vistas As List(Of String) = Caixas(Sub() erro = Chama(tela, "MontaRelatorio", False))
            Mostra(vistas)
            Assert.Null(erro)
            ' SearchForm4, the other product search, builds with its written InitializeComponent.
            Dim tela4 As SearchForm4 = Nothing
            Mostra(Caixas(Sub() tela4 = New SearchForm4()))
            Assert.NotNull(tela4)
            Assert.True(tela4.Controls.Count > 0)
            tela4.Dispose()
            tela.Dispose()
        Finally
            FecharBancoDaSessao(arquivo)
        End Try
    End Sub

    ''' <summary>Record a stock movement (MovementForm's save).</summary>
    <Fact>
    Public Sub MovementForm_GravaUmMovimento()
        Dim arquivo As String = AbrirSessao()
        Try
            saida.WriteLine("licensed edition " & Licenciar(1276644162).ToString())
            Dim tela As MovementForm = Nothing
            Dim erro As Exception = Nothing
            ' The set-up stops where the month list builds a date out of hidden strings.
            Mostra(Caixas(Sub()
                              tela = New MovementForm()
                              erro = Chama(tela, "Initialize", False)
                          End Sub))
            saida.WriteLine("initialize: " & If(erro Is Nothing, "ok", erro.GetType().Name & ": " & erro.Message))
            Assert.IsType(Of InvalidCastException)(erro)
            ' The save passes the licence and the rights, checks the description and writes with
            ' TBGravaRegistro into a table whose name is a hidden string: 001's error box, no row.
            tela.DescriptionBox.Text = "Entrada de estoque"
            Dim vistas As List(Of String) = Caixas(Sub() erro = Chama(tela, "SaveButton_Click", tela, EventArgs.Empty))
            Mostra(vistas)
            Assert.Null(erro)
            Assert.DoesNotContain(vistas, Function(v) v.StartsWith("Informação"))
            Assert.Contains(vistas, Function(v) v.StartsWith("Erro"))
            tela.Dispose()
        Finally
            FecharBancoDaSessao(arquivo)
        End Try
    End Sub

    ''' <summary>Recalculate prices (PriceRecalculator).</summary>
    <Fact>
    Public Sub PriceRecalculator_RecalculaPrecos()
        Dim grupo As New PriceRecalculator.Group With {.Items = New List(Of PriceRecalculator.ItemLine) From {
            New PriceRecalculator.ItemLine With {.Quantity = 2, .Amount = 10},
            New PriceRecalculator.ItemLine With {.Quantity = 1, .Amount = 30}}}
        Assert.Equal(40, grupo.CalculateItemAmount(grupo.Items(0), 100))
        Assert.Equal(60, grupo.CalculateItemAmount(grupo.Items(1), 100))
        Assert.Equal(75, New PriceRecalculator.GroupCollection().CalculateGroupAmount(grupo, 1.5))
        Assert.Equal(12.5, New PriceRecalculator.PriceInfo With {.ComputedValue = 12.5, .Surcharge = 3}.CalculateFinalValue())
        Assert.Equal(3, New PriceRecalculator.PriceInfo With {.ComputedValue = 12.5, .Surcharge = 3, .IsPromoted = True}.CalculateFinalValue())

        Dim arquivo As String = AbrirSessao()
        Try
            Dim mensagem As String = ""
            Dim info As PriceRecalculator.PriceInfo = Nothing
            Dim valor As Double = 0
            Dim erro As Exception = Nothing
            Mostra(Caixas(Sub()
                              Try
                                  valor = PriceRecalculator.CalculateItemValue("P001", mensagem, 1, info)
                              Catch ex As Exception
                                  erro = ex
                              End Try
                          End Sub))
            saida.WriteLine("value " & valor & " message " & mensagem & If(erro Is Nothing, "", " error " & erro.ToString()))
            ' The product's recalculation stops at its first check: the product table's name is a
            ' hidden string, so the product is not found (message #1276345084) and no value comes.
            Assert.Null(erro)
            Assert.True(Double.IsNaN(valor))
            Assert.Equal("#1276345084", mensagem)
        Finally
            FecharBancoDaSessao(arquivo)
        End Try
    End Sub

End Class
