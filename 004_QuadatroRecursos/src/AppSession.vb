''' <summary>
''' Holds the application's process-wide session state in module fields and runs startup, login,
''' mail setup, activation checks and shutdown over that shared state. InitializeEnvironment checks
''' the culture, prepares files and creates the database object. RunLoginLoop then builds the
''' LicenseManager in CurrentState.Issuer, which LoadMailSettings, ValidateActivation and
''' IsAdminMachine read afterwards, so it must run before them. CurrentState.Status and
''' CurrentState.Emitter supply the key/value settings read throughout. CloseApplication releases
''' forms, temp files and the database, then ends the process.
''' </summary>
Friend Module AppSession

#Region "Variaveis Globais"

    ''' <summary>
    ''' Created when the module loads, so Session returns this instance even before
    ''' InitializeEnvironment runs.
    ''' </summary>
    Public CurrentState As New DocumentRecord
    Public OutputMode As NORRARA.Visual.TiposSaida

#Region "Informações Contexto do Programa"
    ''' <summary>
    ''' Declared WithEvents so the Handles clause on OnDatabaseLog follows whichever object is
    ''' assigned here, whether by SetDatabase or InitializeEnvironment.
    ''' </summary>
    Public WithEvents GetDatabase As NORRARA.Dados.BaseDadosX
#End Region


    Public ActiveHandle As DatabaseManager

    Public DataTables As NORRARA.Dados.Tabelas
    Public DefaultPrinter As NORRARA.Impressao.PrinterInfo
    Public RetryCount As Integer
    Public IsInitialized As Boolean

    Public ProgressPopup As NORRARA.Visual.PopUpProgress = Nothing

    ''' <summary>The session's state, as the screens reach it (AppSession.Session).</summary>
    Public ReadOnly Property Session As DocumentRecord
        Get
            Return CurrentState
        End Get
    End Property

    Public Sub SetDatabase(ByVal database As NORRARA.Dados.BaseDadosX)
        ' Assigning through the WithEvents field moves the LogEventos subscription from the old
        ' object to the new one.
        GetDatabase = database
    End Sub

#End Region

#Region "Enderecamento"

    Public Sub InitializeEnvironment()
        Try
            ' Any throw in this block reaches the catch, which shows the error and calls
            ' CloseApplication(False). Startup therefore stops unless the culture LCID matches
            ' CultureBrasil and the short date pattern is dd/mm/yyyy, compared in lower case.
            If NORRARA.Geral.CurrentCulture.LCID <> NORRARA.Geral.CultureBrasil.LCID Then Throw New Exception(" Formato do sistema operacional inválido, utilize o formato '" & NORRARA.Geral.CurrentCulture.ToString & "'!")
            If NORRARA.Geral.CurrentCulture.DateTimeFormat.ShortDatePattern.ToLower() <> "dd/mm/yyyy" Then Throw New Exception(" Padrão de datas inválido! Seu padrão é '" & NORRARA.Geral.CurrentCulture.DateTimeFormat.ShortDatePattern & "'!")

            If Not NORRARA.Arquivos.DirExiste(NORRARA.Arquivos.RetornaPastaMeusDocumentos & "MIDATIX", True, String.Empty) Then NORRARA.Arquivos.CriarPasta(NORRARA.Arquivos.RetornaPastaMeusDocumentos & "MIDATIX", String.Empty)

            ' The destination path is stored in AccessKey whether or not a copy succeeds. When the
            ' file is missing, each source in the array that exists is copied to it in turn.
            CurrentState.AccessKey = NORRARA.Arquivos.RetornaPastaMeusDocumentos & "SQL Collations.dll"
            If Not NORRARA.Arquivos.ArquivoExiste(CurrentState.AccessKey, False) Then
                For Each source As String In New String() {NORRARA.Arquivos.RetornaPastaWindows & StringResources.GetCachedString(1276642520),
                        NORRARA.Arquivos.RetornaPastaMeusDocumentos & StringResources.GetCachedString(1276642348)}
                    If NORRARA.Arquivos.ArquivoExiste(source, False) Then NORRARA.Arquivos.CopiarArquivo(source, CurrentState.AccessKey, False, True, String.Empty)
                Next
            End If

            ' Same pattern as AccessKey: the path is stored first, then filled from whichever
            ' sources exist.
            CurrentState.ProtocolNumber = NORRARA.Arquivos.RetornaPastaMeusDocumentos & "Quadatro.dll"
            If Not NORRARA.Arquivos.ArquivoExiste(CurrentState.ProtocolNumber, False) Then
                For Each source As String In New String() {NORRARA.Arquivos.RetornaPastaWindows & StringResources.GetCachedString(1276642409),
                        NORRARA.Arquivos.RetornaPastaMeusDocumentos & StringResources.GetCachedString(1276642427)}
                    If NORRARA.Arquivos.ArquivoExiste(source, False) Then NORRARA.Arquivos.CopiarArquivo(source, CurrentState.ProtocolNumber, False, True, String.Empty)
                Next
            End If

            DefaultPrinter = NORRARA.Impressao.Printer.GetDefaultWindowsPrinter

            CurrentState.Number = 0
            CurrentState.Series = 0

            ' Replaces any database object set earlier through SetDatabase.
            GetDatabase = New NORRARA.Dados.BaseDadosX

        Catch ex As Exception
            NORRARA.Geral.ExibeErros(ex, String.Empty)
            CloseApplication(False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True once a licence is restored from the saved GPrinc settings, or at once when
    ''' dbDinamico is True, and then builds DataTables. Otherwise it shows LoginDialog and retries
    ''' the restore on each pass. A cancelled dialog closes the application.
    ''' </summary>
    Public Function RunLoginLoop(dbDinamico As Boolean, reloadSettings As Boolean) As Boolean
        Dim showLogin As Boolean = Not dbDinamico
        Dim reauthenticated As Boolean = False

        If reloadSettings Then
            CurrentState.Emitter.Reload()
            CurrentState.Status.Reload()
        End If

        CurrentState.Issuer = Nothing
        ' Rebuilt on every call, so the licence state uses the Status object after any reload
        ' above.
        CurrentState.Issuer = New LicenseManager(GetDatabase, CurrentState.Status)

        Dim restored As Boolean
        Do
            restored = False
            Dim section As String
            Dim lastDate As String
            If Not dbDinamico AndAlso (CurrentState.Status IsNot Nothing) Then
                section = "GPrinc"

                lastDate = CurrentState.Status.ReadValue(section, "Dat")
                ' A missing or unparseable "Dat" value falls back to today's date, so CDate on the
                ' next line gets a valid date.
                If lastDate = String.Empty OrElse (Not IsDate(lastDate)) Then lastDate = Now.ToShortDateString

                restored = CurrentState.Issuer.RestoreLicence(CurrentState.Status.ReadValue(section, "DB"), CurrentState.Status.ReadValue(section, "Srv"), CurrentState.Status.ReadValue(section, "Us"),
                                    CDate(lastDate), CurrentState.Status.ReadValue(section, "Pas"), reauthenticated)

            End If

            ' The dbDinamico test runs before dbDinamico is cleared, so a True argument leaves the
            ' loop on the first pass without showing any dialog.
            If restored OrElse dbDinamico Then Exit Do

            'Exibe a base dinamica apenas uma vez
            dbDinamico = False
            reauthenticated = False

            If showLogin Then

                ' The start form is hidden while the modal dialog is up and shown again only after
                ' a successful login.
                AppHost.AppSession.StartForm.Visible = False
                Dim i As New LoginDialog
                i.ShowDialog()
                If Not i.Authenticated Then
                    i.Dispose()
                    i = Nothing
                    CloseApplication(False)
                    RunLoginLoop = False
                    Exit Function
                End If
                i.Dispose()
                i = Nothing
                AppHost.AppSession.StartForm.Visible = True
            Else
                Dim f As New LoginDialog
                f.Text = "Autentique o Acesso!"
                f.ShowDialog()
                If Not f.Authenticated Then
                    f.Dispose()
                    f = Nothing
                    RunLoginLoop = RunLoginLoop(False, False)
                    Exit Function
                End If
                f.Dispose()
                f = Nothing
                reauthenticated = True
            End If
        Loop


        ' DataTables is assigned only after the loop. OnDatabaseLog passes this field, so log
        ' entries raised earlier get whatever DataTables held before.
        DataTables = New DatabaseSchema(CurrentState.Issuer.GetEdition, GetDatabase.Info.Tipo, GetDatabase.CarLike, GetDatabase.CarData)
        RunLoginLoop = True

    End Function

    Public Sub LoadMailSettings()
        ' Starts from the Issuer's current access object, so fields are left unchanged when their
        ' section's switch is off.
        Dim access As NORRARA.Rede.Mail.AcessoEmails = CurrentState.Issuer.GetEmailAccess()

        ' System-level fields are overridden only when "Mon" reads as exactly 1. Val of an empty
        ' value is 0, so a missing entry skips the block.
        If Val(CurrentState.Status.ReadValue("Mail", "Mon")) = 1 Then
            access.SMTP = CurrentState.Status.ReadValue("Mail", "Smt")
            access.Email = CurrentState.Status.ReadValue("Mail", "eml")
            ' The stored password is decrypted with DeCriptoGenerico before it is assigned.
            access.Senha = New NORRARA.Seguranca.Cripto().DeCriptoGenerico(CurrentState.Status.ReadValue("Mail", "Sen"))
            access.Porta = Val(CurrentState.Status.ReadValue("Mail", "Porta"))
            access.LoginSMTP = CurrentState.Status.ReadValue("Mail", "logSMTP")
        End If


        ' User-level fields from Emitter use a looser test: any nonzero "Mon", such as 2, enables
        ' them.
        If Val(CurrentState.Emitter.GetValue("Mon")) <> 0 Then
            access.Usuario_SMTP = CurrentState.Emitter.GetValue("Smt")
            access.Usuario_Email = CurrentState.Emitter.GetValue("eml")
            access.Usuario_Senha = New NORRARA.Seguranca.Cripto().DeCriptoGenerico(CurrentState.Emitter.GetValue("Sen"))
            access.Usuario_Porta = Val(CurrentState.Emitter.GetValue("Porta"))
            access.Usuario_LoginSMTP = CurrentState.Emitter.GetValue("logSMTP")
        End If

        ' Writes the merged values back, so later mail sends through Issuer see both override
        ' sets.
        CurrentState.Issuer.SetEmailAccess(access)
    End Sub

    Private Sub OnDatabaseLog(ByRef database As NORRARA.Dados.BaseDados, origin As String, message As String, logType As NORRARA.Dados.TiposLog, detail As String) Handles GetDatabase.LogEventos
        ' Every database log event is recorded with the user name from Emitter and the current
        ' DataTables schema.
        AccessControl.WriteLogEntry(database, CurrentState.Emitter.GetUserName(), origin, message, logType, String.Empty, DataTables, String.Empty)
    End Sub

    Public Function CloseApplication(confirm As Boolean) As Boolean

        ' With confirm True the question is asked first, and shutdown continues only when
        ' MsgBox_Pergunta returns False. With confirm False it proceeds without asking.
        If confirm AndAlso NORRARA.Geral.MsgBox_Pergunta("Confirma o Desligamento do Applicativo?", MsgBoxStyle.DefaultButton2) Then Return False

        Try
            With FormStateHelpers.GetOpenForms
                ' Walks the list from the end, so a disposed form dropping out of the collection
                ' cannot shift the indices still to visit. MainForm instances are kept, and any
                ' exception is swallowed so teardown goes on.
                For index As Integer = .Count - 1 To 0 Step -1
                    If TypeOf .Item(index) Is MainForm Then Continue For
                    .Item(index).Dispose()
                Next
            End With
        Catch ex As Exception

        End Try

        If CurrentState.IsAuthorized Then AppHost.AppSession.MainWindow.Visible = False
        If FormStateHelpers.IsFormOpen("GH") Then
            AppHost.AppSession.MainWindow.Dispose()
            AppHost.AppSession.SetMainWindow(Nothing)
        End If

        ' Clears the per-user temp folder named "L_" plus the "Usr" value. This has to run before
        ' Emitter is set to Nothing on the following line.
        NORRARA.Arquivos.ApagarArquivosPasta(NORRARA.Arquivos.RetornaPastaTemp("L_" & CurrentState.Emitter.GetValue("Usr")))

        CurrentState.Emitter = Nothing

        If DataTables IsNot Nothing Then DataTables = Nothing

        If GetDatabase IsNot Nothing Then
            ' The connection is closed before the reference is dropped.
            GetDatabase.DBFechar()
            GetDatabase = Nothing
        End If

        If ActiveHandle IsNot Nothing Then ActiveHandle = Nothing

        ' The End statement that follows stops the process, so a caller never resumes after a
        ' completed shutdown.
        ProgressPopup = Nothing
        End
        Return True
    End Function


    Public Sub ValidateActivation(enforceExpiry As Boolean)

        Try
            Dim expired As Boolean = False
            Dim outdated As Boolean = False
            ' The last check date is stored per machine, under "DtaVlr" plus the machine name.
            Dim lastCheck As String = Trim(CurrentState.Status.ReadValue("GPrinc", "DtaVlr" & NORRARA.Geral.NomeMaquina()))
            'Testar validade
            If String.IsNullOrWhiteSpace(lastCheck) OrElse (Not IsDate(lastCheck)) OrElse (CDate(lastCheck) < Today) OrElse (CDate(lastCheck) > Today) Then
                outdated = True
                ' expired means more than 30 days have passed. For example, last check 01/01/2024
                ' and today 05/02/2024 gives DateDiff = -35, which is below -30, so expired is
                ' True when enforceExpiry is set.
                expired = enforceExpiry AndAlso (DateDiff(DateInterval.Day, Today, CDate(lastCheck)) < -30)
            End If

            Dim failMessage As String = "Houve uma Falha na Atualização do Arquivo Principal! Atualize a Start" +
                " Menu, informação: {0}) do seu computador com o arquivo 'GPrinc.ini'!"

            Dim online As Boolean = NORRARA.Rede.HttpTCP.InternetConectada
            ' LmpEtp = 1 is a flag persisted from an earlier server reply (see below); it forces a
            ' remote check even when the date is current.
            Dim cleanupPending As Boolean = (Val(CurrentState.Status.ReadValue("GPrinc", "LmpEtp")) = 1)

            If outdated OrElse cleanupPending Then
                If online Then
                    ' Connectivity is confirmed by fetching a website, and only when a remote
                    ' check is actually needed.
                    online = NORRARA.Rede.HttpTCP.WebSiteIsAvailable("https://www.google.com.br")
                End If
            End If

            'Igualindo a data corrente
            If outdated AndAlso online Then

                ' Saving today's date means later runs on the same day see outdated as False and
                ' skip the remote check unless LmpEtp is set.
                CurrentState.Status.WriteValue("GPrinc", "DtaVlr" & NORRARA.Geral.NomeMaquina(), NORRARA.Formatacao.Formata_Data(Today, NORRARA.Formatacao.FormatoDatas.DD_MM_YYYY), True)

            ElseIf enforceExpiry Then


                If expired Then
                    ' The process ends only when the grace period has run out and no remote
                    ' validation is possible. When online, the date was refreshed in the branch
                    ' above instead.
                    If outdated AndAlso (Not online) Then
                        'Tempo expirado
                        NORRARA.Geral.ExibeErros(failMessage & " Impossibilitada a validação REMOTA e o número de dias concedidos encontra-se expirado ( " & 30 & " )!")
                        End
                    End If
                End If

            End If

            If outdated OrElse cleanupPending Then

                Dim errorMessage As String = String.Empty
                Dim noResponse As Boolean = False
                Dim response As String = String.Empty

                If online Then
                    ' The request sends the licence key from Issuer.GetDocument, the machine name,
                    ' the OS name and the formatted version. A non-empty errorMessage marks the
                    ' request as failed.
                    response = Trim(NORRARA.Rede.HttpTCP.DownloadString(SettingsModule.Settings.LicenseServer & "/Dados/ValidacaoDados_Maquina.asp?Chave=" + CurrentState.Issuer.GetDocument() +
                                                           "&Maquina=" + NORRARA.Geral.NomeMaquina + "&Produto=Produto01&SO=" + AppHost.SystemInfo.Info.OSFullName +
                                                           "&VersaoSistema=" + NORRARA.Geral.VersaoSistema(AppHost.AppInfo.Info.Version, True), errorMessage, -1, False, String.Empty, Nothing))
                    noResponse = Not String.IsNullOrWhiteSpace(errorMessage)
                Else
                    noResponse = True
                End If

                If online AndAlso (response <> String.Empty) Then

                    ' Narrows the reply to the element whose tag name ends with the licence key;
                    ' the Licenca, Msg and LmpEtp tags are read from inside it.
                    response = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276641465) & CurrentState.Issuer.GetDocument(), response, True, String.Empty, False)
                    Dim message As String = Trim(NORRARA.XHtml.LerTag("Licenca", response, True, String.Empty, False))
                    Dim revoke As Boolean = (Val(NORRARA.XHtml.LerTag("Msg", response, True, String.Empty, False)) = 1)
                    Dim requestCleanup As Boolean = (Val(NORRARA.XHtml.LerTag("LmpEtp", response, True, String.Empty, False)) = 1)

                    If message <> String.Empty Then NORRARA.Geral.MsgBox("Nova Mensagem ao Usuário!" & message, MsgBoxStyle.Exclamation, "Mensagem:")

                    If revoke Then
                        ' Revocation overwrites four GPrinc entries, including "DB" and "Pas",
                        ' which RunLoginLoop passes to RestoreLicence on the next start.
                        CurrentState.Status.WriteValue("GPrinc", StringResources.GetCachedString(1276642734), "30/12/1969", True)
                        CurrentState.Status.WriteValue("GPrinc", "DB", "30/12/1969", True)
                        CurrentState.Status.WriteValue("GPrinc", "Pas", "30/12/1969", True)
                        CurrentState.Status.WriteValue("GPrinc", StringResources.GetCachedString(1276641473), "30/12/1969", True)
                        NORRARA.Geral.MsgBox("Validação de Licença Inválida! Favor contate a Exemplo Sistemas!", MsgBoxStyle.Critical, String.Empty)
                    End If

                    If requestCleanup Then
                        ' Persisting LmpEtp = 1 makes the next run contact the server again. If
                        ' the server no longer asks and the flag was pending, it is cleared.
                        CurrentState.Status.WriteValue("GPrinc", "LmpEtp", CStr(1), True)
                        NORRARA.Geral.MsgBox(failMessage, MsgBoxStyle.Critical, String.Empty)
                    ElseIf cleanupPending Then
                        CurrentState.Status.WriteValue("GPrinc", "LmpEtp", String.Empty, True)
                    End If

                    ' Ends the process after the messages whenever the server revoked the licence
                    ' or asked for cleanup.
                    If revoke OrElse requestCleanup Then End

                ElseIf cleanupPending Then

                    ' With cleanup pending but no usable reply, an offline machine or a failed
                    ' request shows the error and ends the process. An online request that
                    ' returned empty without error clears the flag.
                    If noResponse Then
                        NORRARA.Geral.ExibeErros(failMessage + " Impossibilitada a validação REMOTA (" + If(String.IsNullOrWhiteSpace(errorMessage), " SEM RESPOSTA DO SERVIDOR ", " ERRO:" + errorMessage + ""))
                        End
                    Else
                        CurrentState.Status.WriteValue("GPrinc", "LmpEtp", String.Empty, True)
                    End If

                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

    Public Function IsDebugMode() As Boolean
        Return False
    End Function

    Public Function IsAdminMachine() As Boolean
        ' True only when the licence key is "SIPER" and the trimmed, lower-cased machine name
        ' matches one of the two listed names.
        If CurrentState.Issuer.GetDocument() = "SIPER" Then
            Dim machine As String = LCase(Trim(NORRARA.Geral.NomeMaquina))
            If machine = "srv01.example" OrElse machine = "nb01.example" Then
                IsAdminMachine = True
            Else
                IsAdminMachine = False
            End If
        Else
            IsAdminMachine = False
        End If
    End Function

    Public Function IsFeatureEnabled() As Boolean
        ' True only when the "Ant" entry in section "Ant-Vrs" reads as exactly 1. A missing value
        ' gives Val = 0, so the result is False.
        Return Val(CurrentState.Status.ReadValue("Ant-Vrs", "Ant")) = 1
    End Function

#End Region


End Module
