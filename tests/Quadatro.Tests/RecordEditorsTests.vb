Imports Quadatro.Recursos

''' <summary>
''' 004's record editors and registers, through the program's own classes. The tests begin
''' behind the licence check (its stand-in always refuses and the dispatcher then stops at the
''' edition message): they set up what the login would have set (the session's SQLite database made
''' here, the user's profile, the stored values, the licence manager) and open each editor the way
''' the dispatcher does (FormStateHelpers.ShowOrActivateForm). Table and field names are hidden
''' strings (StringResources placeholders), so a save or read reaches the database with a "#key"
''' name and fails there; each test shows how far the job got.
''' </summary>
Public Class RecordEditorsTests

    Private ReadOnly saida As Abstractions.ITestOutputHelper

    Public Sub New(saida As Abstractions.ITestOutputHelper)
        Me.saida = saida
    End Sub

    ''' <summary>The session as the login leaves it, on a new SQLite database.</summary>
    Private Shared Function AbrirSessao() As String
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        Dim arquivo As String = Path.Combine(Path.GetTempPath(), "g7-" & Guid.NewGuid().ToString("N") & ".db")
        Dim erro As String = String.Empty
        Assert.True(New NORRARA.Dados.BaseSqLite().DBCriaBaseDados(arquivo, erro), erro)
        Dim db As New NORRARA.Dados.BaseDadosX()
        Assert.True(db.DBAbrir(arquivo, String.Empty, String.Empty, False, String.Empty, String.Empty, NORRARA.Dados.TiposDB.SqLite, False, False, "Quadatro", False, String.Empty))
        AppSession.SetDatabase(db)
        AppSession.CurrentState.Logger = New AccessProfile(db, "teste", UserRole.Mestre)
        AppSession.CurrentState.FieldValues = New AddressProfile(db)
        AppSession.CurrentState.Issuer = New LicenseManager(db, AppSession.CurrentState.Status)
        Return arquivo
    End Function

    Private Shared Sub FecharSessao(arquivo As String)
        For Each f As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().ToArray()
            Try : f.Close() : f.Dispose() : Catch : End Try
        Next
        AppSession.GetDatabase.DBFechar()
        AppSession.SetDatabase(Nothing)
        Try : File.Delete(arquivo) : Catch : End Try
    End Sub

    ''' <summary>
    ''' Closes the message boxes the code opens while it runs (a timer of the same thread ticks in
    ''' the box's modal loop) and keeps their texts.
    ''' </summary>
    Private NotInheritable Class FechaCaixas
        Implements IDisposable
        Private ReadOnly _timer As New System.Windows.Forms.Timer With {.Interval = 50}
        Public ReadOnly Textos As New List(Of String)
        ''' <summary>Exceptions a handler of the screens let go (WinForms would show its error dialog).</summary>
        Public ReadOnly Erros As New List(Of Exception)
        Public Sub New()
            AddHandler _timer.Tick, AddressOf Fechar
            AddHandler System.Windows.Forms.Application.ThreadException, AddressOf Anotar
            _timer.Start()
        End Sub
        Private Sub Anotar(sender As Object, e As Threading.ThreadExceptionEventArgs)
            Erros.Add(e.Exception)
        End Sub
        Private Sub Fechar(sender As Object, e As EventArgs)
            For Each f As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().ToArray()
                If f.GetType().Name.Contains("MessageBox") Then
                    Textos.Add(String.Join(" ", Campos(f)))
                    f.Close()
                ElseIf f.Modal Then
                    ' A dialog the code opens on its own (a lookup, a report): noted and closed.
                    Textos.Add("[" & f.GetType().Name & "]")
                    f.Close()
                End If
            Next
        End Sub
        Private Shared Function Campos(f As System.Windows.Forms.Form) As IEnumerable(Of String)
            Dim l As New List(Of String)
            If Not String.IsNullOrEmpty(f.Text) Then l.Add(f.Text)
            For Each c In f.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                If c.FieldType Is GetType(String) Then
                    Dim t As String = CStr(c.GetValue(f))
                    If Not String.IsNullOrEmpty(t) Then l.Add(t)
                End If
            Next
            Return l
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
            RemoveHandler System.Windows.Forms.Application.ThreadException, AddressOf Anotar
            _timer.Stop()
            _timer.Dispose()
        End Sub
    End Class

    Public Shared ReadOnly Property Editores As IEnumerable(Of Object())
        Get
            Return {"AddressForm", "AddressSearchForm", "CadastroForm", "ClientRecord", "ClientRecordForm", "CodeRegistrationForm",
                    "CustomerForm", "CustomerForm2", "DateEntryForm", "DocumentEntryForm", "EntryEditForm", "EntryForm", "EntryForm2",
                    "GridEditForm", "PageEntryForm", "RecordEditForm", "RecordEditForm4", "RecordEditForm5", "RecordEditForm6", "RecordEditForm7",
                    "RecordEditForm8", "RecordEditForm9", "RecordEditForm10", "RecordEditForm11", "RecordEditForm12", "RecordEditForm13",
                    "RecordEditForm14", "RecordEditForm15", "RecordEditForm16", "RecordEditForm17", "RecordEditForm18", "RecordEditForm19",
                    "RecordEditor", "RecordEditorForm", "RecordEditorForm3", "RecordEditorForm4", "RecordEditorForm6", "RecordEditorForm7",
                    "RecordEditorForm8", "RecordEditorForm9", "RecordEditorForm10", "RecordEntryForm", "RecordEntryForm2", "RegistryForm",
                    "TimeEntryForm"}.Select(Function(n) New Object() {n})
        End Get
    End Property

    <Theory>
    <MemberData(NameOf(Editores))>
    Public Sub Editor_AbrePeloDespacho(nome As String)
        Using caixas As New FechaCaixas
            Dim sessao As String = AbrirSessao()
            Try
                Dim tipo As Type = GetType(AppSession).Assembly.GetType("Quadatro.Recursos." & nome, True)
                Dim tela As System.Windows.Forms.Form = Nothing
                Dim falha As Exception = Record.Exception(Sub() tela = CType(Activator.CreateInstance(tipo), System.Windows.Forms.Form))
                saida.WriteLine(nome & " criar: " & If(falha Is Nothing, "ok", falha.ToString()))
                Assert.Null(falha)
                Dim resultado As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
                Dim aberta As Boolean
                falha = Record.Exception(Sub() aberta = FormStateHelpers.ShowOrActivateForm(tela, False, False, False, False, String.Empty, DialogMode.None, resultado))
                saida.WriteLine(nome & " abrir: " & If(falha Is Nothing, "ok " & aberta, falha.ToString()) & " / caixas: " & String.Join(" | ", caixas.Textos) & " / erros: " & String.Join(" | ", caixas.Erros.Select(Function(x) x.GetType().Name & " " & x.Message)))
                ' The editor is shown. What its load handler then does stops at hidden strings (SQL
                ' with "#key" names, error boxes) or at classes of other groups not in the build
                ' (NotSupportedException from their placeholders); the output lists them.
                Assert.Null(falha)
                Assert.True(aberta)
                Assert.True(tela.Visible)
            Finally
                FecharSessao(sessao)
            End Try
        End Using
    End Sub




    Private Shared Function Executar(sql As String) As String
        Dim rs As NORRARA.Dados.Recordset = Nothing
        Dim erro As String = String.Empty
        AppSession.GetDatabase().TBExecutaSql(sql, rs, erro, False, String.Empty, False)
        Return erro
    End Function

    ''' <summary>The address table the address helpers read and write with their own (plain) SQL.</summary>
    Private Shared Sub CriarEndLocID()
        Executar("CREATE TABLE EndLocID (IdEstado REAL PRIMARY KEY, Logradouro TEXT, Bairro TEXT, Cidade TEXT, CEP TEXT, Estado TEXT, Pais TEXT, Obs TEXT, Numero TEXT, Complemento TEXT, CodIBGE INTEGER)")
    End Sub

    Private Sub Anotar(texto As String)
        saida.WriteLine(texto)
    End Sub

    <Fact>
    Public Sub Enderecos_GravarLerApagar_PeloServicoDoCadastro()
        Using caixas As New FechaCaixas
            Dim sessao As String = AbrirSessao()
            Try
                CriarEndLocID()
                Dim servico As EnderecoService = AppSession.Session.FieldValues.GetAddressService()
                ' The address of customer 7 as QUAVOTRA's address record (joined with NORRARA's).
                Dim endereco As New QUAVOTRA.Enderecos.DadosEndereco With {.Rua = "Rua das Flores", .Numero = "10", .Bairro = "Centro", .Cidade = "Campinas", .UF = "SP", .Pais = "BR", .CEP = "13010000", .CodigoIBGE = 3509502}
                Dim gravou As Boolean
                Dim falha As Exception = Record.Exception(Sub() gravou = servico.SaveEndereco(EnderecoService.TipoEntidade.Cliente, 7, endereco, EnderecoService.TipoRegistro.Principal))
                Anotar("gravar: " & If(falha Is Nothing, gravou.ToString(), falha.Message) & " / " & String.Join(" | ", caixas.Textos))
                ' SaveEndereco writes its key under a hidden field name (#1276644844): the row is refused.
                Assert.Null(falha)
                Assert.False(gravou)
                Dim chave As Double = EnderecoService.GetCodigoNumerico(7, EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal)
                Executar("INSERT INTO EndLocID (IdEstado, Logradouro, Bairro, Cidade, CEP, Estado, Pais, Obs, Numero, Complemento, CodIBGE) VALUES (" & chave & ", 'Rua das Flores', 'Centro', 'Campinas', '13010000', 'sp', 'br', 'x', '10', 'y', 3509502)")
                Dim lido As QUAVOTRA.Enderecos.DadosEndereco = servico.LoadEndereco(EnderecoService.TipoEntidade.Cliente, 7, EnderecoService.TipoRegistro.Principal)
                Anotar("ler: " & lido.Rua & "/" & lido.UF & "/" & lido.CodigoIBGE)
                ' LoadEndereco's SQL is plain: the row comes back (state and country upper-cased)
                ' into 003's address record through the join with 001's.
                Assert.Equal("Rua das Flores", lido.Rua)
                Assert.Equal("SP", lido.UF)
                Assert.Equal("BR", lido.Pais)
                Assert.Equal(3509502, lido.CodigoIBGE)
                Dim apagou As Boolean = servico.DeleteEndereco(EnderecoService.TipoEntidade.Cliente, 7, EnderecoService.TipoRegistro.Principal)
                Dim depois As NORRARA.Enderecos.DadosEndereco = servico.LoadEndereco(EnderecoService.TipoEntidade.Cliente, 7, EnderecoService.TipoRegistro.Principal)
                Anotar("apagar: " & apagou & " depois: [" & depois.Rua & "] / " & String.Join(" | ", caixas.Textos))
                ' DeleteEndereco hands a plain condition to 001's TBApagaRegistro, whose own SQL words
                ' are hidden strings (StringLookup.nw): it finds no row to delete and reports success,
                ' and the row stays.
                Assert.True(apagou)
                Assert.Equal("Rua das Flores", depois.Rua)
            Finally
                FecharSessao(sessao)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CadastroDeFuncionario_GravarLerApagar()
        Using caixas As New FechaCaixas
            Dim sessao As String = AbrirSessao()
            Try
                CriarEndLocID()
                Dim tela As CustomerForm2 = AppHost.AppSession.CustomerForm2
                Dim resultado As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
                FormStateHelpers.ShowOrActivateForm(tela, False, False, False, False, String.Empty, DialogMode.None, resultado)
                caixas.Textos.Clear() : caixas.Erros.Clear()
                tela.CodeTextBox.Text = "7"
                Anotar("cf2 ler: " & String.Join(" | ", caixas.Textos) & " / erros " & String.Join(" | ", caixas.Erros.Select(Function(x) x.Message)))
                ' Reading the record (CodeTextBox_TextChanged) sends SQL built from hidden strings.
                Assert.Contains(caixas.Textos, Function(t) t.Contains("#"))
                caixas.Textos.Clear() : caixas.Erros.Clear()
                tela.SaveButton.PerformClick()
                Anotar("cf2 gravar: " & String.Join(" | ", caixas.Textos) & " / erros " & String.Join(" | ", caixas.Erros.Select(Function(x) x.Message)))
                ' Saving asks AccessControl.CheckAccess, which with no licence restored (edition 0)
                ' refuses with the edition message.
                Assert.Contains(caixas.Textos, Function(t) t.Contains(StringResources.GetCachedString(1276683099)))
                caixas.Textos.Clear() : caixas.Erros.Clear()
                tela.DeleteButton.PerformClick()
                Anotar("cf2 apagar: " & String.Join(" | ", caixas.Textos) & " / erros " & String.Join(" | ", caixas.Erros.Select(Function(x) x.Message)))
                Assert.Contains(caixas.Textos, Function(t) t.Contains(StringResources.GetCachedString(1276683099)))
            Finally
                FecharSessao(sessao)
            End Try
        End Using
    End Sub


    ''' <summary>
    ''' RecordEditForm18 with a quantity and a code above the 32-bit maximum (the code box holds ten
    ''' digits): LoadRecord does not stop on the code (CInt overflow) and ends with the form enabled.
    ''' </summary>
    <Fact>
    Public Sub RecordEditForm18_CodigoAcimaDoInteiro_CarregaSemTravar()
        Using caixas As New FechaCaixas
            Dim sessao As String = AbrirSessao()
            Try
                Dim tela As New RecordEditForm18()
                Dim resultado As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
                FormStateHelpers.ShowOrActivateForm(tela, False, False, False, False, String.Empty, DialogMode.None, resultado)
                tela.LockButton.Checked = True
                tela.QuantityBox.Text = "1"
                tela.CodeBox.Text = "3000000000"
                tela.LockButton.Checked = False
                Dim falha As Exception = Record.Exception(Sub() tela.LoadRecord())
                Anotar("ref18 ler: " & If(falha Is Nothing, "ok", falha.GetType().Name) & " / " & String.Join(" | ", caixas.Textos))
                Assert.Null(falha)
                Assert.True(tela.Enabled)
            Finally
                FecharSessao(sessao)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub DialogoDeEndereco_CarregaEditaDevolve()
        Using caixas As New FechaCaixas
            Dim sessao As String = AbrirSessao()
            Try
                ' The editors open it as AppHost.AppSession.AddressEditor / My.Forms.ClientRecord.
                Dim dialogo As ClientRecord = AppHost.AppSession.AddressEditor()
                dialogo.Initialize(False)
                dialogo.CarregaEndereco("Rua A", "1", "ap 2", "Centro", "Campinas", "13010000", "SP", "", "", 3509502, "Endereço de cobrança")
                Assert.Equal("BR", dialogo.Pais)
                Assert.False(dialogo.IsConfirmed())
                dialogo.Show()
                dialogo.RuaBox.Text = "Rua B"
                dialogo.OkButton.PerformClick()
                Assert.True(dialogo.Confirmado)
                Assert.Equal("Rua B", dialogo.vub())
                Assert.Equal("Rua B", dialogo.Street)
                Assert.Equal(3509502, dialogo.CodigoIBGE)
                Assert.Equal("Endereço de cobrança", dialogo.Text)
            Finally
                FecharSessao(sessao)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub FichaDeCliente_GravarNovoApagar_ParamNaLicenca()
        Using caixas As New FechaCaixas
            Dim sessao As String = AbrirSessao()
            Try
                Dim tela As New ClientRecordForm()
                Dim resultado As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
                ' Mono's DataGridView may fail while it lays out the grid (ArgumentOutOfRange in
                ' AutoResizeColumns); the form is shown all the same.
                Dim falha As Exception = Record.Exception(Sub() FormStateHelpers.ShowOrActivateForm(tela, False, False, False, False, String.Empty, DialogMode.None, resultado))
                Anotar("crf abrir: " & If(falha Is Nothing, "ok", falha.GetType().Name))
                Assert.True(tela.Visible)
                ' The buttons are wired by the InitializeComponent written for this form.
                ' Delete asks AccessControl.CheckAccess, which refuses (no licence: edition 0) with a
                ' message box; NORRARA.Geral.MsgBox first refreshes the open grids, and Mono's
                ' DataGridView may fail laying out this form's grid (ArgumentOutOfRange in
                ' AutoResizeColumns): either way the job stops before the database.
                caixas.Textos.Clear() : caixas.Erros.Clear()
                Dim erro As Exception = Record.Exception(Sub() tela.DeleteButton.PerformClick())
                Anotar("crf apagar: " & String.Join(" | ", caixas.Textos) & " / " & If(erro Is Nothing, "-", erro.GetType().Name))
                Assert.True(caixas.Textos.Any(Function(t) t.Contains(StringResources.GetCachedString(1276683099))) OrElse
                            (TypeOf erro Is ArgumentOutOfRangeException AndAlso erro.StackTrace.Contains("NORRARA.Geral.MsgBox")))
                ' Save (SaveButton -> OnRefreshClick -> SaveRecord) asks the same check: refused, it
                ' returns before any field is read or written (the only box is the edition message).
                caixas.Textos.Clear() : caixas.Erros.Clear()
                erro = Record.Exception(Sub() tela.SaveButton.PerformClick())
                Anotar("crf gravar: " & String.Join(" | ", caixas.Textos) & " / " & If(erro Is Nothing, "-", erro.GetType().Name))
                Assert.Null(erro)
                Assert.All(caixas.Textos, Sub(t) Assert.Contains(StringResources.GetCachedString(1276683099), t))
            Finally
                FecharSessao(sessao)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' RecordEditForm5's legal-basis routine with a ten-digit start number (the box allows ten digits)
    ''' above the Integer range: the number is refused with the start-number message and the form is
    ''' enabled again, instead of an overflow that leaves it disabled.
    ''' </summary>
    <Fact>
    Public Sub Editor5_NumeroInicialDeDezDigitos()
        Using caixas As New FechaCaixas
            Dim sessao As String = AbrirSessao()
            Try
                Dim tela As New RecordEditForm5()
                Dim resultado As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
                FormStateHelpers.ShowOrActivateForm(tela, False, False, False, False, String.Empty, DialogMode.None, resultado)
                tela.DocumentBox.Text = "SP"
                tela.NameBox.Text = "3000000000"
                tela.Remarks.Text = "Guia emitida para o cliente"
                caixas.Textos.Clear()
                ' RunButton_Click disables the form and runs the routine.
                tela.Enabled = False
                Dim falha As Exception = Record.Exception(Sub() GetType(RecordEditForm5).GetMethod("GerenciaBaseLegalEXCO", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(tela, Nothing))
                Anotar("editor5 numero: " & If(falha Is Nothing, "ok", falha.GetBaseException().GetType().Name) & " / " & String.Join(" | ", caixas.Textos))
                Assert.Null(falha)
                Assert.True(tela.Enabled)
                Assert.Contains(caixas.Textos, Function(x) x.Contains("#1276440973"))
            Finally
                FecharSessao(sessao)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The lookup dialog (ShowLookupDialog) asks AddressSearchForm.SearchByCode whether it knows the
    ''' code: a code that neither the address search nor any of its actions sets up is not found.
    ''' </summary>
    <Fact>
    Public Sub AddressSearchForm_CodigoDesconhecidoNaoEncontrado()
        Using caixas As New FechaCaixas
            Dim sessao As String = AbrirSessao()
            Try
                Assert.False(New AddressSearchForm().SearchByCode("XYZ", False))
            Finally
                FecharSessao(sessao)
            End Try
        End Using
    End Sub

End Class
