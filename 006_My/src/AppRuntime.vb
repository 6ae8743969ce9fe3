' Holds the application's process-wide state and runs its start-up and shut-down. Initialize
' rejects any culture other than Brazilian with a dd/MM/yyyy short date, then prepares the
' application folder, fills Config and installs a database object. EnsureTables and ConfigureMail
' build on Config.Connection and Config.Branch, so they depend on Initialize having run first.
' SetDatabase moves the LogEventos handler along with each database it installs, and Shutdown
' releases forms, temporary files and the database before ending the process.
Imports NORRARA

Friend Module AppRuntime
    ''Configuração antes tela principal
    Public OutputKind As QUAVOTRA.Visual.TiposSaida
    Public Config As SessionState
    Public ReadOnly Paths As New RuntimePaths
    Public ProgressScreen As NORRARA.Visual.WinForms.TelaProgresso = Nothing
    ''' <summary>
    ''' StarSeparator, HashSeparator and AltSeparator are copies of Config.Prefix, Config.Separator
    ''' and Config.Suffix taken at the end of Initialize, so later changes to Config do not reach
    ''' them.
    ''' </summary>
    Public StarSeparator As Char
    Public HashSeparator As Char
    Public AltSeparator As Char
    '''''''''''''''''''''''''''''''''''''
    ''Configurações com acesso nas classes
    Private _dbAplicacao As NORRARA.Dados.BaseDadosX
    Public Function GetDatabase() As NORRARA.Dados.BaseDadosX
        Return _dbAplicacao
    End Function
    ''' <summary>
    ''' Synchronized on a shared module method locks on the module type, so concurrent calls cannot
    ''' interleave the detach, assign and attach steps. Detaching from the old instance first stops
    ''' its log events from still reaching Handle_LogEventos, and passing Nothing only detaches.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)>
    Public Sub SetDatabase(ByVal dbAplicacao_HELPER As NORRARA.Dados.BaseDadosX)
        If Not _dbAplicacao Is Nothing Then RemoveHandler _dbAplicacao.LogEventos, AddressOf Handle_LogEventos
        _dbAplicacao = dbAplicacao_HELPER
        If Not _dbAplicacao Is Nothing Then AddHandler _dbAplicacao.LogEventos, AddressOf Handle_LogEventos
    End Sub
    Public Tables As NORRARA.Dados.ITabelas
    Public DefaultPrinter As NORRARA.Impressao.PrinterInfo
    ''Configuração inicial de Cultura
    Public Sub Initialize()
        Try
            ' A different LCID, or a short date pattern that is not dd/MM/yyyy in any letter case,
            ' raises an exception that the Catch reports before calling Shutdown(False), which
            ' ends the process.
            If NORRARA.Geral.CurrentCulture().LCID <> NORRARA.Geral.CultureBrasil().LCID Then
                Throw New Exception("Agora vamos brasileiro esta alterando a formatação de alguma maneira para" & NORRARA.Geral.CurrentCulture().ToString() & " e isto vai derrubar o sistema, corrige ai campeão!!!")
            ElseIf NORRARA.Geral.CurrentCulture().DateTimeFormat.ShortDatePattern.ToLower <> "dd/mm/yyyy" Then
                Throw New Exception("Agora vamos novamente ao brasileiro - Precisamos de DATA CURTO: ""dd/MM/yyyy"" sua cultura está usando " & NORRARA.Geral.CurrentCulture().DateTimeFormat.ShortDatePattern & " e isto vai derrubar o sistema, corrige ai campeão!!!")
            End If

            '//////////////////////////////////////
            'Cria Pasta do Aplicativo
            If Arquivos.DirExiste(NORRARA.Arquivos.RetornaPastaMeusDocumentos() & "\Aplicativos", True) = False Then
                NORRARA.Arquivos.CriarPasta(NORRARA.Arquivos.RetornaPastaMeusDocumentos() & "\Aplicativos")
            End If
            Config.Title = NORRARA.Arquivos.RetornaPastaMeusDocumentos() & "\Aplicativos\OkHomePlus"
            Config.Connection = New ResellerLicense()
            '////////////////////////////////////////

            DefaultPrinter = NORRARA.Impressao.Printer.GetDefaultWindowsPrinter()

            Config.Separator = "#"c
            Config.Prefix = "*"c
            Config.PageSize = 2
            Config.PageIndex = 2

            StarSeparator = Config.Prefix
            AltSeparator = Config.Suffix
            HashSeparator = Config.Separator
            SetDatabase(New NORRARA.Dados.BaseDadosX())
        Catch ex As Exception
            NORRARA.Geral.ExibeErros(ex)
            Shutdown(False)
        End Try
    End Sub

    ''' <summary>
    ''' Branch is cleared first, so a failed check leaves it Nothing. With BaseInicializada False,
    ''' OrElse short-circuits and the database is never queried; with True, both looked-up tables
    ''' must exist. The result tells callers whether Branch is usable, which ConfigureMail requires.
    ''' </summary>
    Public Function EnsureTables(ByVal BaseInicializada As Boolean) As Boolean
        Config.Branch = Nothing
        If BaseInicializada = False OrElse (GetDatabase().Conexao.DBTabelaExiste(ResourceStrings.Lookup(735080035)) AndAlso GetDatabase().Conexao.DBTabelaExiste(ResourceStrings.Lookup(735080020))) Then
            Config.Branch = New LicenseStore()
        End If
        Return Not Config.Branch Is Nothing
    End Function
    ''' <summary>
    ''' Copies five settings from Config.Branch into the connection's e-mail access object and
    ''' stores it back. The port goes through Val before CInt, so "587 " becomes 587 and non-numeric
    ''' text becomes 0.
    ''' </summary>
    Public Sub ConfigureMail()
        Dim AcessoEmails As NORRARA.Rede.Mail.AcessoEmails = Config.Connection.GetEmailAccess()
        AcessoEmails.SMTP = Config.Branch.ReadSecondaryText(ResourceStrings.Lookup(735080006), True)
        AcessoEmails.Email = Config.Branch.ReadSecondaryText(ResourceStrings.Lookup(735079986), True)
        AcessoEmails.Senha = Config.Branch.ReadSecondaryText(ResourceStrings.Lookup(735079969), True)
        AcessoEmails.Porta = CInt(Val(Config.Branch.ReadSecondaryText(ResourceStrings.Lookup(735079950), True)))
        AcessoEmails.LoginSMTP = Config.Branch.ReadSecondaryText(ResourceStrings.Lookup(735080447), True)
        Config.Connection.SetEmailAccess(AcessoEmails)
    End Sub
    Public Function Shutdown(ByVal PerguntarSeDesejaFechar As Boolean) As Boolean
        ' When confirmation is requested and the prompt returns True, nothing is closed and False
        ' is returned; otherwise teardown runs.
        If PerguntarSeDesejaFechar AndAlso NORRARA.Geral.MsgBox_Pergunta("Deseja realmente fechar aplicação?", MsgBoxStyle.DefaultButton2) Then
            Return False
        Else

            Try
                ''Fecha os Forms
                Dim Fics As FormCollection = FormHelpers.GetOpenForms()

                ' Iterates backwards because disposing a form removes it from the open-forms
                ' collection, which would shift later indexes in a forward loop. MainForm is
                ' handled separately below, and any exception here is swallowed so teardown
                ' continues.
                For i As Integer = Fics.Count - 1 To 0 Step -1
                    If Not TypeOf Fics(i) Is MainForm Then
                        Fics(i).Dispose()
                    End If
                Next
                Fics = Nothing
            Catch ex As Exception

            End Try
            If Config.IsLocked Then
                My.Forms.MainForm.ContentPanel.Visible = False
            End If
            ' Setting My.Forms.MainForm to Nothing clears
            ' the default instance.
            If FormHelpers.IsFormOpen("MainForm") Then
                My.Forms.MainForm.Dispose()
                My.Forms.MainForm = Nothing
            End If
            ''''''''''''''''''''''''''''''
            NORRARA.Arquivos.ApagarArquivosPasta(NORRARA.Arquivos.RetornaPastaTemp(ResourceStrings.Lookup(735080383)), "*.*", False, False, False)
            If Not Tables Is Nothing Then
                Tables = Nothing
            End If
            If Not GetDatabase() Is Nothing Then
                ' Passing Nothing to SetDatabase after closing detaches the log handler from the
                ' closed instance.
                GetDatabase().DBFechar()
                SetDatabase(Nothing)
            End If
            ' The End statement that follows stops the process at once, so any cleanup has to come
            ' before it.
            ProgressScreen = Nothing
            End

            Return True
        End If
    End Function
    ''' <summary>
    ''' Writes each database log event through LicenseManager.WriteLogEntry on the current database,
    ''' passing Campo ahead of TipoEvento and an empty final argument. It then reinstalls the same
    ''' database, which detaches and reattaches this handler.
    ''' </summary>
    Private Sub Handle_LogEventos(ByRef BaseDados As NORRARA.Dados.BaseDados, ByVal TabelaProprietaria As String, ByVal Mensagem As String, ByVal TipoEvento As NORRARA.Dados.TiposLog, ByVal Campo As String)
        Dim Conexao As NORRARA.Dados.BaseDadosX = GetDatabase()
        LicenseManager.WriteLogEntry(Conexao, TabelaProprietaria, Campo, TipoEvento, Mensagem, String.Empty)
        SetDatabase(Conexao)
    End Sub
End Module
