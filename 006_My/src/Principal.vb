Imports NORRARA
Imports System.Data.SqlClient
Imports Microsoft.Win32

''' <summary>
''' Groups the login checks, the interactive login loop, the permission message and event logging.
''' These methods share no state of their own and work only through AppRuntime's configuration,
''' database and table metadata.
''' </summary>
Module LicenseManager

    ''' <summary>
    ''' Tries up to three checks in order: the remote license server for the listed logins, the
    ''' fixed administrator login "01", then an active row in the usuario table. It sets TipoUsuario
    ''' on success. Every failure sets MsgErro and returns False. For the listed logins, only the
    ''' server reply decides the result, and the database checks are never reached.
    ''' </summary>
    Friend Function ValidateLicense(ByVal Login As String, ByVal Senha As String, ByRef Info As NORRARA.Dados.InfoDB, ByRef TipoUsuario As NORRARA.Licencas.Lorrania.TiposUsuarios, ByRef MsgErro As String) As Boolean

        'Verifica se o login do representante é válido
        If Login = "RepPublicoVendas" OrElse Login.Contains("JCARVALHO") OrElse Login.Contains("MFPS") OrElse Login.Contains("SERGIO") Then

            ' The password is passed only as its SHA-1 hash. The pairs are turned into a
            ' dictionary for the request below.
            Dim ListaParan As New List(Of KeyValuePair(Of String, String))
            ListaParan.Add(New KeyValuePair(Of String, String)("uid", Login))
            ListaParan.Add(New KeyValuePair(Of String, String)("pwd", NORRARA.Seguranca.Hash.HashSHA1(Senha, True)))

            ' A missing or empty document id is replaced by "-", so the LOGIN query parameter is
            ' never empty.
            Dim strConexao As String = If((AppRuntime.Config.goInfo.GetDocumentId() Is Nothing OrElse AppRuntime.Config.goInfo.GetDocumentId().Length = 0), "-", AppRuntime.Config.goInfo.GetDocumentId())
            ' The query string carries the document id, machine name, a fixed system tag and the
            ' application version. The credentials travel separately, in ListaParan.
            Dim URL As String = My.Settings.ServidorLicenca & "?LOGIN=" & strConexao & "&MACHINE=" & NORRARA.Geral.RetornaNomeMaquina() & "&SISTEMA=REP_VENDAS_DOTNET&VERSAO=" & NORRARA.Geral.RetornaVersaoSistema(My.Application.Info.Version, True)
            Dim vErro As String = String.Empty
            ' The reply is trimmed, so a whitespace-only or empty reply skips the type check and
            ' ends with the incorrect-login message.
            Dim ResultadoLogin As String = Trim(NORRARA.Rede.HttpTCP.DownloadString(URL, vErro, -1, False, String.Empty, ListaParan.ToDictionary(Function(p) p.Key, Function(p) p.Value)))
            If ResultadoLogin <> String.Empty Then

                ' Val turns the tag text into a number, so text that is not numeric gives 0 and
                ' "3abc" gives 3 before the cast. TipoUsuario is assigned here even when the range
                ' check below rejects it.
                TipoUsuario = CType(Val(NORRARA.XHtml.LerTagXml("TIPO_USUARIO", ResultadoLogin, StringComparison.CurrentCultureIgnoreCase)), NORRARA.Licencas.Lorrania.TiposUsuarios)
                Select Case TipoUsuario
                    ' Only codes inside this inclusive enum range succeed. Any other value falls
                    ' through to the incorrect-login message.
                    Case NORRARA.Licencas.Lorrania.TiposUsuarios.UsuarioAdminNovoRep To NORRARA.Licencas.Lorrania.TiposUsuarios.UsuarioVendedor
                        Return True
                End Select

            End If

            MsgErro = "Login ou senha incorreta."
            ValidateLicense = False
            Exit Function
        End If

        ' The database name is compared trimmed and in lower case. When it matches either of the
        ' two listed names, the fixed administrator shortcut below is refused.
        Dim AutenticaCadastroCentral As Boolean = LCase(Trim(Info.BaseDados)) = "rep_publico" OrElse LCase(Trim(Info.BaseDados)) = "rep_publico_nextel"

        ' The administrator password is the configured database password, or a built-in default
        ' when that setting is empty.
        Dim pwdPadrao As String = If(AppRuntime.GetDatabase().Info.Senha <> String.Empty, AppRuntime.GetDatabase().Info.Senha, "<DEFAULT_ADMIN_PASSWORD>")
        ' The typed password is encrypted here, so a match in the usuario lookup needs the senha
        ' column to hold the same encrypted form.
        Dim pwdAtual As String = (New NORRARA.Seguranca.Cripto).CriptoRepVendas(Senha, String.Empty)

        'Caso esteja usando um login do repvendas para abrir a cental fixa senha do administrador
        If Login = "01" AndAlso Senha = pwdPadrao AndAlso Not AutenticaCadastroCentral Then
            TipoUsuario = NORRARA.Licencas.Lorrania.TiposUsuarios.UsuarioAdministrador
            ValidateLicense = True
            Exit Function
        End If

        ' Both gecop and usuario must exist. Without them, a distinct message is returned instead
        ' of the generic login error.
        If Not (AppRuntime.GetDatabase().Conexao.DBTabelaExiste("gecop") AndAlso AppRuntime.GetDatabase().Conexao.DBTabelaExiste("usuario")) Then
            MsgErro = "Não foram detectadas as tabelas [gecop] e [usuario] necessárias ao login de usuários."
            ValidateLicense = False
            Exit Function
        Else
            ' Val(Login) makes the user number numeric, so "0012" matches usuario 12 and text that
            ' is not numeric matches 0. Quotes in the encrypted password are doubled before
            ' embedding, and only rows with status 'A' count.
            If AppRuntime.GetDatabase().TBRegistroExiste("usuario", "usuario=" & Val(Login) & " and senha='" & pwdAtual.Replace("'", "''") & "' and status='A'", True, ResourceStrings.Lookup(735075676)) Then
                TipoUsuario = NORRARA.Licencas.Lorrania.TiposUsuarios.UsuarioVendedor
                ValidateLicense = True
                Exit Function
            End If

        End If


        ' Reached when no active matching row is found. The message is the same one the server
        ' path uses.
        MsgErro = "Login ou senha incorreta."
        ValidateLicense = False

    End Function

    ''' <summary>
    ''' Returns a SQL statement that ends in "PESCODIGO = ", so the caller must append a code. The
    ''' filter keeps only rows with PESTIPO 1 and PESSITUACAO 1.
    ''' </summary>
    Friend Function GetLicenseEndpoint() As String
        Return "SELECT PESCODIGO FROM [PESSOAS] WHERE PESTIPO = 1 AND PESSITUACAO = 1 AND PESCODIGO = "
    End Function

    ''' <summary>
    ''' Replaces the license object, then repeats the license login until it succeeds, showing a
    ''' login form after each failure. It returns True after rebuilding AppRuntime.Tables. It
    ''' returns False after shutting the application down if the form shown on a False argument is
    ''' cancelled. Passing True skips the first license login attempt.
    ''' </summary>
    Public Function RunLoginLoop(ByVal BaseInterna As Boolean) As Boolean

        Dim IF1 As F_Login
        Dim IF2 As F_Login

        ' This is taken from the original argument before BaseInterna is cleared in the loop, so
        ' the same form branch is used for the whole call.
        Dim fechandoFormsEspecificos As Boolean = Not BaseInterna

        Dim IDTipoUsuario As Integer = 0
        Dim CodVendedor As String = String.Empty
        ' The values are read from the old license object before it is replaced, so the forms can
        ' be prefilled. With no old object they stay 0 and empty.
        If Not AppRuntime.Config.goInfo Is Nothing Then
            IDTipoUsuario = AppRuntime.Config.goInfo.GetRepresentativeCount()
            CodVendedor = AppRuntime.Config.goInfo.GetDocumentId()
        End If

        'Mata o objeto
        AppRuntime.Config.goInfo = Nothing
        ' A fresh ResellerLicense means every Login call in the loop works on new state.
        AppRuntime.Config.goInfo = New ResellerLicense

        Dim RetornoLogin As Boolean = False

        'Verifica se é o primeiro login de tentatica
        Dim TestaSenha As Boolean = False
        Do

            'Carrega a tela de login
            If Not BaseInterna Then RetornoLogin = AppRuntime.Config.goInfo.Login(TestaSenha)

            ' This is the only normal exit from the loop: a license login that was actually
            ' attempted and succeeded.
            If RetornoLogin AndAlso Not BaseInterna Then
                Exit Do
            End If

            ' Cleared after the first pass, so every later iteration calls Login.
            BaseInterna = False

            'Caso tenha encontrado alguma senha errada, mas o login ok
            TestaSenha = False

            ' Trace with argument False: a failed Login shows this form; confirming loops back,
            ' and cancelling shuts the application down. With argument True, the other form is
            ' shown first.
            If fechandoFormsEspecificos Then

                ' The main form stays hidden while the modal form is open, and reappears only on
                ' confirmation.
                My.Forms.MainForm.Visible = False

                'Loga só com a senha inicial
                IF2 = New F_Login
                IF2.Inicializa(IDTipoUsuario, CodVendedor)
                IF2.ShowDialog()

                If IF2.LoginConfirmado() Then
                    IF2.Dispose()
                    IF2 = Nothing
                    My.Forms.MainForm.Visible = True
                Else
                    'cancelar o login
                    IF2.Dispose()
                    IF2 = Nothing

                    ' Cancelling here ends the application, and the caller receives False.
                    AppRuntime.Shutdown(False)
                    RunLoginLoop = False
                    Exit Function
                End If

            Else
                IF1 = New F_Login
                IF1.lblTitulo.Text = "Resenha Usuário"
                IF1.Inicializa(IDTipoUsuario, CodVendedor)
                IF1.ShowDialog()
                If IF1.LoginConfirmado() Then
                    IF1.Dispose()
                    IF1 = Nothing
                    ' The next Login call receives True, after the user confirmed this form.
                    TestaSenha = True
                Else
                    'cancelar o login
                    IF1.Dispose()
                    IF1 = Nothing

                    ' Cancelling restarts the whole procedure with False, so the next pass calls
                    ' Login and a later cancel reaches the shutdown branch. The recursive result
                    ' is returned unchanged.
                    RunLoginLoop = LicenseManager.RunLoginLoop(False)
                    Exit Function
                End If

            End If

        Loop

        ' Table metadata is rebuilt from the current database's type, CarLike and CarData only
        ' after a successful login. WriteLogEntry uses it to resolve table descriptions.
        AppRuntime.Tables = New QUAVOTRA.Core.TabelasRepVendas(AppRuntime.GetDatabase().Info.Tipo, AppRuntime.GetDatabase().CarLike, AppRuntime.GetDatabase().CarData, True)

        RunLoginLoop = True

    End Function


    Public Sub ShowError(ByVal Msg As String)
        ' A blank Msg yields only the fixed prefix. Otherwise "efetuar a seguinte ação " and the
        ' message are appended.
        Geral.MsgBox("Atenção, você não tem permissão para " & If(Trim(Msg) = String.Empty, String.Empty, "efetuar a seguinte ação " & Msg), MsgBoxStyle.Information, String.Empty)
    End Sub

    ''' <summary>
    ''' Inserts one logeventos row with the user code, table, machine, statement, date, event code
    ''' and name, time and note. It does nothing when BD is Nothing.
    ''' </summary>
    Public Sub WriteLogEntry(ByRef BD As NORRARA.Dados.BaseDadosX, ByVal TabelaLog As String, ByVal Slq As String, ByVal TipoEvento As NORRARA.Dados.BaseDadosX.TiposLogEventos, ByVal Local As String, Optional ByVal Observacao As String = "")

        If IsNothing(BD) Then Exit Sub

        ' A known table with a non-empty description is logged by its description. Unknown names
        ' (index -1) are logged as given.
        Dim indiceTabela As Integer = AppRuntime.Tables.GetTabelaIndex(TabelaLog)
        If indiceTabela > -1 Then
            Dim DescricaoTabela As String = AppRuntime.Tables.DescreveTabela(indiceTabela)
            If DescricaoTabela.Length > 0 Then
                TabelaLog = DescricaoTabela
            End If
        End If

        Dim MsgErro As String = String.Empty
        ' Single quotes in the statement become '|' before storage. The event name is the enum's
        ' upper-cased ToString with any "TIPOSLOGEVENTOS." prefix removed.
        BD.TBGravaRegistro("logeventos", _
                           New String() {"loguid", "logtabela", "logMaquina", "logoperacao", "logdata", "logTipoEvento", "logDescricaoEvento", "logHora", "logObservacao"}, _
                           New String() {AppRuntime.Config.goUsuario.Code, TabelaLog, Geral.RetornaNomeMaquina(), Trim(Slq).Replace("'"c, "|"c), CStr(Now.Date), CStr(TipoEvento), TipoEvento.ToString.ToUpper.Replace("TIPOSLOGEVENTOS.", String.Empty), DateTime.Now.TimeOfDay.ToString, Observacao _
                                       }, String.Empty, False, True, ResourceStrings.Lookup(735076440), ResourceStrings.Lookup(735076411), False, True, False, String.Empty, MsgErro)

    End Sub

    ''' <summary>
    ''' Logs through the current database object, then hands it back to AppRuntime.SetDatabase,
    ''' since WriteLogEntry takes it ByRef.
    ''' </summary>
    Public Sub WriteLog(ByVal TabelaLog As String, ByVal Slq As String, ByVal TipoEvento As NORRARA.Dados.BaseDadosX.TiposLogEventos, ByVal Local As String, Optional ByVal Observacao As String = "")
        Dim BD As NORRARA.Dados.BaseDadosX = AppRuntime.GetDatabase()
        Call WriteLogEntry(BD, TabelaLog, Slq, TipoEvento, Local, Observacao)
        AppRuntime.SetDatabase(BD)
    End Sub
End Module


''' <summary>
''' Builds the plain-text layout of a printed sales order from one pedido_sev row joined to its
''' client.
''' </summary>
Friend NotInheritable Class ReceiptFormatter

    ' Documentos usados na impressão
    Private goTextPrinterEsc As NORRARA.Impressao.TextPrinterEsc

    Public Sub New()
        goTextPrinterEsc = New NORRARA.Impressao.TextPrinterEsc()

    End Sub

    ''' <summary>
    ''' Returns the order text, or an empty string when the query yields no row or any exception
    ''' occurs; the exception is first shown to the user. The text interleaves resource strings,
    ''' fixed labels and padded fields.
    ''' </summary>
    Public Function BuildReceiptText(ByVal PedidoVenda As Integer) As String

        Try
            Dim RS As NORRARA.Dados.Recordset = Nothing
            Dim BD As NORRARA.Dados.BaseDadosX = AppRuntime.GetDatabase()

            ' PedidoVenda is an Integer, so only digits are concatenated into the SQL.
            Dim Sql As String = "select ped.*, pes.pesnome " & _
                   "from pedido_sev as ped " & _
                   "inner join pessoas as pes on pes.pescodigo = ped.pedcliente " & _
                   "where pedvenda =" & PedidoVenda

            Dim Retorno As String = String.Empty
            ' A result of zero or less gives an empty string, so callers must treat empty as
            ' nothing to print.
            If BD.TBExecutaSql(Sql, RS, Retorno, True, String.Empty, False) <= 0 Then
                Return String.Empty
            End If

            Dim ImpPedido As String
            ImpPedido = ResourceStrings.Lookup(735074984)
            ' 79 spaces push the order number, formatted with a seven-character mask, toward the
            ' right of the line.
            ImpPedido &= ResourceStrings.Lookup(735074868) & Space(79) & "NUMERO PEDIDO: " & NORRARA.Formatacao.FormatEx(CStr(PedidoVenda), "@@@@@@@", False, True, False, False) & ResourceStrings.Lookup(735075307)
            ImpPedido &= ResourceStrings.Lookup(735075293)
            ' Fields use a mask of '@' repeated to a fixed width (40 here, and 20, 15 and 80
            ' below) followed by " {3}", so the columns line up.
            ImpPedido &= ResourceStrings.Lookup(735075278) & NORRARA.Formatacao.FormatEx(CStr(RS.Value("pesnome")), New [String]("@"c, 40) & " {3}", False, True, False, False) & ResourceStrings.Lookup(735075252)
            ImpPedido &= "EMISSÃO: " & NORRARA.Formatacao.FormatEx(RS.Value("peddataemissao"), NORRARA.Formatacao.FormatoDatas.dd_MM_yyyy) & ResourceStrings.Lookup(735075168)
            ' This extra date line is added only when Val of the looked-up column equals 1.
            If Val(RS.Value(ResourceStrings.Lookup(735075155))) = 1 Then
                ImpPedido &= ResourceStrings.Lookup(735075137) & NORRARA.Formatacao.FormatEx(RS.Value(ResourceStrings.Lookup(735075155)), NORRARA.Formatacao.FormatoDatas.dd_MM_yyyy) & ResourceStrings.Lookup(735075168)
            End If
            ImpPedido &= ResourceStrings.Lookup(735080819)
            ' The two branches differ only in the resource strings around the seller and
            ' registration fields.
            If Val(RS.Value(ResourceStrings.Lookup(735070705))) = 1 Then
                ImpPedido &= "CÓD. VENDEDOR: "
                ImpPedido &= ResourceStrings.Lookup(735073529) & NORRARA.Formatacao.FormatEx(CStr(RS.Value("pedvendedor")), New [String]("@"c, 20) & " {3}", False, True, False, False) & ResourceStrings.Lookup(735073503)
                ImpPedido &= ResourceStrings.Lookup(735073470) & NORRARA.Formatacao.FormatEx(CStr(RS.Value("pedsevmatricula")), New [String]("@"c, 20) & " {3}", False, True, False, False) & ResourceStrings.Lookup(735075307)

            Else
                ImpPedido &= ResourceStrings.Lookup(735073456)
                ImpPedido &= ResourceStrings.Lookup(735073409) & NORRARA.Formatacao.FormatEx(CStr(RS.Value("pedvendedor")), New [String]("@"c, 20) & " {3}", False, True, False, False) & ResourceStrings.Lookup(735073383)
                ImpPedido &= ResourceStrings.Lookup(735073367) & NORRARA.Formatacao.FormatEx(CStr(RS.Value("pedsevmatricula")), New [String]("@"c, 20) & " {3}", False, True, False, False) & ResourceStrings.Lookup(735075307)
            End If
            ImpPedido &= ResourceStrings.Lookup(735075293)

            ImpPedido &= "COND. PAGAMENTO: " & NORRARA.Formatacao.FormatEx(CStr(RS.Value("pedcodpagamento")), New [String]("@"c, 15) & " {3}", False, True, False, False) & ResourceStrings.Lookup(735073310)
            ImpPedido &= ResourceStrings.Lookup(735073299) & NORRARA.Formatacao.FormatEx(CStr(RS.Value("pedcopdescricao")), New [String]("@"c, 15) & " {3}", False, True, False, False) & ResourceStrings.Lookup(735073284)
            ImpPedido &= "ORÇAMENTO: " & NORRARA.Formatacao.FormatEx(CStr(RS.Value("pedreferencia_ppd")), New [String]("@"c, 80) & " {3}", False, True, False, False) & ResourceStrings.Lookup(735073757)
            ImpPedido &= ResourceStrings.Lookup(735075293)

            ' The long text field is wrapped at 134 characters before it is appended.
            ImpPedido &= ResourceStrings.Lookup(735073735) & NORRARA.Formatacao.QuebraTexto(CStr(RS.Value(ResourceStrings.Lookup(735075898))), 134, String.Empty, False) & ResourceStrings.Lookup(735080819)
            ImpPedido &= ResourceStrings.Lookup(735075293)
            ImpPedido &= ResourceStrings.Lookup(735073708)

            RS = Nothing

            BuildReceiptText = ImpPedido
        Catch ex As Exception
            Geral.ExibeErros(ex, String.Empty)
            Return String.Empty
        End Try
    End Function

End Class
