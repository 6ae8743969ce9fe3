''' <summary>
''' Drives the program from its command line and runs a sync for one stored id. With one positive
''' numeric argument, Start opens the local database, updates its schema, checks that the id exists
''' and runs RunSyncForId unattended; with no argument it does the same setup and shows the main
''' form; with more than one argument it exits. Every setup failure goes through ExitWithMessage,
''' which ends the process, so later steps only run after earlier ones succeed. RunSyncForId picks a
''' backup job or a DatabaseSync copy by the record's account choice, and all of this shares
''' ActiveDatabase. SchemaUpdater lists the local tables and compares a stored value with a
''' constant.
''' </summary>
Friend Module SyncEntry
    ''' <summary>
    ''' Set by Atualiza_AbreBanco, checked by UpdateTables, and closed and cleared by
    ''' ExitWithMessage; Start and RunSyncForId use it without opening it themselves.
    ''' </summary>
    Public ActiveDatabase As NORRARA.Dados.BaseDados = Nothing 'Gerencia o Banco de dados
    ' Responsável por atualizar os dados
    Public Sub Start()
        'Tratando os parâmetros do programa
        If (My.Application.CommandLineArgs.Count > 1) Then
            ' More than one argument exits with no message box, only log and console output.
            ExitWithMessage(StringTable.GetText(926523202), False)
        ElseIf (My.Application.CommandLineArgs.Count = 1) Then
            Dim str As String = Trim(My.Application.CommandLineArgs.Item(0))
            Dim I As Integer
            Dim MsgErro As String = String.Empty

            ' Empty or non-numeric text maps to 0, so "abc" and "0" are both rejected by the check
            ' below, while "7" selects id 7.
            If (str.Length > 0 AndAlso IsNumeric(str)) Then
                I = CInt(str)
            Else
                I = 0
            End If
            If (I <= 0) Then
                ' ExitWithMessage ends the process, so the lines after it run only for a positive
                ' id.
                ExitWithMessage(StringTable.GetText(926523282), False)
            End If

            'Abre o Banco de Dados
            If (Not Atualiza_AbreBanco(MsgErro)) Then
                ExitWithMessage(MsgErro, False)
            End If
            'Atualiza as tabelas
            MsgErro = String.Empty
            ' The schema is updated before the id lookup so the lookup runs against the current
            ' table layout.
            If (Not UpdateTables(False, MsgErro)) Then
                ExitWithMessage(MsgErro, False)
            End If
            'Verifica a empresa
            If (Not (New RecordRepository(ActiveDatabase)).RecordExists(I)) Then
                ' An id with no stored record ends the program here, before any sync is attempted.
                ExitWithMessage(StringTable.GetText(926523334) & CStr(I) & StringTable.GetText(926522407), False)
            End If

            'Sincroniza
            RunSyncForId(I, False)

        Else
            ' Interactive start: the same open and update steps, but failures are also shown in a
            ' message box.
            Dim MsgErro As String = String.Empty

            'Abre o Banco de Dados
            If (Not Atualiza_AbreBanco(MsgErro)) Then
                ExitWithMessage(MsgErro, True)
            End If
            'Atualiza as tabelas
            MsgErro = String.Empty
            If (Not UpdateTables(False, MsgErro)) Then
                ExitWithMessage(MsgErro, True)
            End If

            ' In this mode Start runs no sync itself; it returns once the main form is shown.
            My.Forms.MainForm.Show()
            My.Forms.MainForm.BringToFront()
            My.Forms.MainForm.Focus()


        End If

    End Sub

    Public Function GetCommonDataPath() As String
        ' Both database files are looked for in this folder.
        Return NORRARA.Arquivos.RetornaWindowsDadosComuns(StringTable.GetText(926522378), True)
    End Function

    ''' <summary>
    ''' Tries the Access file first, but only when it exists. If that file is absent or does not
    ''' open, a SQLite file in the same folder is used, and it is created first when missing. On
    ''' failure it returns False with PMsgErro filled by the failing library call.
    ''' </summary>
    Private Function Atualiza_AbreBanco(ByRef PMsgErro As String) As Boolean
        Dim ArqDb As String

        ArqDb = GetCommonDataPath() & StringTable.GetText(926522375)
        If (NORRARA.Arquivos.ArquivoExiste(ArqDb, False)) Then
            ActiveDatabase = New NORRARA.Dados.BaseAccess()
            If (ActiveDatabase.DBAbrir(String.Empty, ArqDb, StringTable.GetText(926522472), String.Empty, 720, PMsgErro, True, StringTable.GetText(926522468), False)) Then Return True
        End If

        ArqDb = GetCommonDataPath() & StringTable.GetText(926522481)
        ActiveDatabase = New NORRARA.Dados.BaseSqLite()

        If (Not NORRARA.Arquivos.ArquivoExiste(ArqDb, False)) Then
            ' A creation failure returns False before any open attempt.
            If (Not ActiveDatabase.DBCriaBaseDados(ArqDb, PMsgErro)) Then Return False
        End If
        If (ActiveDatabase.DBAbrir(String.Empty, ArqDb, StringTable.GetText(926522437), String.Empty, 720, PMsgErro, True, StringTable.GetText(926522448), True)) Then Return True

        Return False
    End Function
    ' Essa funçao atualiza as tabelas da base de dados
    Public Function UpdateTables(ByVal Forcar As Boolean, ByRef PMsgErro As String) As Boolean
        ' Requires an open connection; without one it fails with a message and leaves the schema
        ' untouched.
        If (ActiveDatabase Is Nothing OrElse Not ActiveDatabase.DBConectado()) Then
            PMsgErro = StringTable.GetText(926522539)
            Return False
        End If

        ' Without Forcar, the tables are updated only when NeedsTableUpdate says so; Start always
        ' passes False.
        If (Not Forcar AndAlso Not SchemaUpdater.NeedsTableUpdate(ActiveDatabase)) Then Return True

        ' Table definitions are built from the connection's own Info.Tipo, CarLike and CarData, so
        ' the same list serves both the Access and the SQLite file.
        Dim Tab As NORRARA.Dados.Tabelas = New SchemaUpdater(ActiveDatabase.Info.Tipo, ActiveDatabase.CarLike, ActiveDatabase.CarData)
        Dim Resultado As Boolean = ActiveDatabase.DBAtualizaTabelas(Tab, PMsgErro, Nothing)
        Tab = Nothing
        Return Resultado
    End Function

    ''' <summary>
    ''' Never returns: the End statement ends the process after notifying and closing the database,
    ''' so callers use it where execution must stop.
    ''' </summary>
    Public Sub ExitWithMessage(ByVal Msg As String, ByVal MostraMsg As Boolean)
        ' A blank message skips all notification, but the database is still closed and the process
        ' still ends.
        If (Not String.IsNullOrWhiteSpace(Msg)) Then
            If (MostraMsg) Then
                NORRARA.Geral.MsgBox(Msg, MsgBoxStyle.Exclamation, String.Empty)
            End If
            Logger.LogError(Msg, Nothing, String.Empty)
            Console.Out.WriteLine(Msg)
        End If
        ' Closes the shared connection before End, because End terminates at once and runs no
        ' later cleanup.
        If (ActiveDatabase IsNot Nothing) Then
            ActiveDatabase.DBFechar()
            ActiveDatabase = Nothing
        End If
        End
    End Sub

    ''' <summary>
    ''' MostraErro selects interactive reporting (message boxes, progress pop-ups, opening the log)
    ''' or log-only reporting; the command-line path passes False.
    ''' </summary>
    Public Sub RunSyncForId(ByVal Id As Integer, ByVal MostraErro As Boolean)
        Dim MsgErro As String = String.Empty
        Dim Resultado As Boolean

        If (Id <= 0) Then
            MsgErro = StringTable.GetText(926522496)
            If (MostraErro) Then
                NORRARA.Geral.ExibeErros(MsgErro)
            Else
                Logger.LogError(MsgErro, Nothing, String.Empty)
            End If
        End If

        Dim Sin As New RecordRepository(ActiveDatabase)
        'Aqui ele verifica se existe empresa cadastrada no banco
        Dim Info As New StorageTarget
        MsgErro = String.Empty
        ' Load fills Info, whose Account value decides below which kind of sync runs.
        If (Not Sin.Load(Id, Info, MsgErro)) Then
            If (MostraErro) Then
                NORRARA.Geral.ExibeErros(MsgErro)
            Else
                Logger.LogError(StringTable.GetText(926522620) & CStr(Id) & StringTable.GetText(926522586) & MsgErro, Nothing, String.Empty)
            End If
        End If

        Dim LogSync As New System.Text.StringBuilder

        Dim Att As Boolean = False
        Dim ErroOk As Boolean = False

        Resultado = False
        ' Only these two account choices do any work; any other value leaves Resultado False, and
        ' the run is reported as a failure.
        Select Case Info.Account
            Case ActivationChoice.Sincronia
                Resultado = Sincronizar(Id, MostraErro, LogSync, Att)
            Case ActivationChoice.SincroniaDW
                Resultado = SincronizarDW(Id, MostraErro, LogSync, Att)
        End Select

        Dim Log0 As String = String.Empty
        If (ErroOk) Then
            Logger.LogInfo(StringTable.GetText(926522579), Nothing, String.Empty)

        ElseIf (Resultado AndAlso Not Att) Then
            ' Success needs Resultado True and Att False. A run that returned True but flagged Att
            ' is logged as an error, the same as an outright failure.
            Logger.LogInfo(LogSync.ToString, Nothing, String.Empty)
            Log0 = StringTable.GetText(926522638)

        Else
            Logger.LogError(LogSync.ToString, Nothing, String.Empty)
            Log0 = StringTable.GetText(926522719)
        End If

        ' Interactive runs also show a summary, then write the full log to a new temporary file
        ' and open it.
        If (MostraErro AndAlso Not ErroOk) Then
            If (Resultado AndAlso Not Att) Then
                NORRARA.Geral.MsgBox(Log0, MsgBoxStyle.Information, String.Empty)
            Else
                NORRARA.Geral.ExibeErros(Log0)
            End If

            'Salva Log

            Dim Agora As String = NORRARA.Formatacao.Formata_Data(Today, NORRARA.Formatacao.FormatoDatas.BR_Numerico) & StringTable.GetText(926522848) & NORRARA.Formatacao.Formata_Hora(TimeOfDay, True).Replace(Chr(58), Chr(39))
            ' The temp file name embeds Agora, whose time part had each colon replaced by an
            ' apostrophe, because Windows file names cannot contain a colon.
            Dim ArqTemp As String = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringTable.GetText(926522872), StringTable.GetText(926522866) & Agora & StringTable.GetText(926522842), False, String.Empty)
            If (NORRARA.Arquivos.GravarArquivoTexto(ArqTemp, LogSync.ToString, False, True, Nothing, String.Empty)) Then
                ' The log file is opened only if it was written.
                NORRARA.Geral.ExecutarCMD(ArqTemp, String.Empty, False, True)
            End If
        End If
        LogSync = Nothing
    End Sub

    Private Function Sincronizar(ByVal Id As Integer, ByVal MostraErro As Boolean, ByRef LogSync As System.Text.StringBuilder, ByRef Att As Boolean) As Boolean
        Dim Bkp As New BackupJob
        ' A progress pop-up is created only in interactive runs; unattended runs pass Nothing to
        ' BackupAndNotify.
        Dim PopUp As NORRARA.Visual.PopUpProgress = If(MostraErro, New NORRARA.Visual.PopUpProgress(My.Forms.MainForm), Nothing)
        Dim Resultado As Boolean = Bkp.BackupAndNotify(Id, String.Empty, PopUp, LogSync, Att)
        PopUp = Nothing
        Return Resultado
    End Function

    Private Function SincronizarDW(ByVal Id As Integer, ByVal MostraErro As Boolean, ByRef LogSync As System.Text.StringBuilder, ByRef Att As Boolean) As Boolean
        ' A fresh DatabaseSync is made for each call, so its connection fields never carry over
        ' between runs.
        Dim Sinc As New DatabaseSync
        Dim PopUp As NORRARA.Visual.PopUpProgress = If(MostraErro, New NORRARA.Visual.PopUpProgress(My.Forms.MainForm), Nothing)
        Dim Resultado As Boolean = Sinc.SyncAllTables(Id, PopUp, LogSync, Att)
        PopUp = Nothing
        Return Resultado
    End Function

    ''' <summary>
    ''' Always reports not disabled.
    ''' </summary>
    Public Function IsDisabled() As Boolean
        Return False
    End Function

End Module

''' <summary>
''' Describes the local tables for the Tabelas base. MontaLista fills ListaTabelas with four tables,
''' and the shared methods read or write a value kept in the first table.
''' </summary>
<System.Security.SecuritySafeCritical>
Public NotInheritable Class SchemaUpdater
    Inherits NORRARA.Dados.Tabelas

    Public Sub New(ByVal PTipo As NORRARA.Dados.TiposDB,
                   ByVal PCLike As String,
                   ByVal PCData As String)
        MyBase.New(PTipo, PCLike, PCData, True)
    End Sub

    Protected Overrides Sub MontaLista()
        Dim Tab As NORRARA.Dados.ITabelas.InfoTabela = Nothing

        ' This first table's text field of length 20 is the one that CanUpdateTable and
        ' NeedsTableUpdate read and MarkVersionUpdated writes; 20 characters hold the 12-digit
        ' constant 202006251705.
        Tab = New NORRARA.Dados.ITabelas.InfoTabela
        Tab.Nome = StringTable.GetText(926522219)
        Tab.Descricao = StringTable.GetText(926522236)
        Tab.Campos.Add(NORRARA.Dados.ITabelas.InfoCampo.Criar(StringTable.GetText(926522193), NORRARA.Dados.TiposDadosDB.Inteiro, 0, StringTable.GetText(926522286)))
        Tab.Campos.Add(NORRARA.Dados.ITabelas.InfoCampo.Criar(StringTable.GetText(926522299), NORRARA.Dados.TiposDadosDB.BigInt, 0, String.Empty))
        Tab.Campos.Add(NORRARA.Dados.ITabelas.InfoCampo.Criar(StringTable.GetText(926522252), NORRARA.Dados.TiposDadosDB.Bin, 0, String.Empty))
        Tab.Campos.Add(NORRARA.Dados.ITabelas.InfoCampo.Criar(StringTable.GetText(926522269), NORRARA.Dados.TiposDadosDB.BigInt, 0, String.Empty))
        Tab.Campos.Add(NORRARA.Dados.ITabelas.InfoCampo.Criar(StringTable.GetText(926522336), NORRARA.Dados.TiposDadosDB.Bin, 0, String.Empty))
        Tab.Campos.Add(NORRARA.Dados.ITabelas.InfoCampo.Criar(StringTable.GetText(926522355), NORRARA.Dados.TiposDadosDB.Txt, 20, String.Empty))
        Tab.Campos.Add(NORRARA.Dados.ITabelas.InfoCampo.Criar(StringTable.GetText(926522310), NORRARA.Dados.TiposDadosDB.Inteiro, 0, String.Empty))


        ' Unique index over the first field of this table.
        Tab.Indices.Add(NORRARA.Dados.ITabelas.InfoIndice.Criar(StringTable.GetText(926521384), StringTable.GetText(926522193), True))
        ListaTabelas.Add(Tab)

        Tab = New NORRARA.Dados.ITabelas.InfoTabela
        Tab.Nome = StringTable.GetText(926521393)
        Tab.Descricao = StringTable.GetText(926521346)
        ' This table is built from ten field specifications through CamposPorArray and one index
        ' specification, and it is marked TabelaOculta.
        Tab.Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringTable.GetText(926521466), StringTable.GetText(926521417), StringTable.GetText(926521429), StringTable.GetText(926521511), StringTable.GetText(926521476), StringTable.GetText(926521494), StringTable.GetText(926521539), StringTable.GetText(926521558), StringTable.GetText(926521651), StringTable.GetText(926521604)})
        Tab.Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringTable.GetText(926521704)})
        Tab.TabelaOculta = True
        ListaTabelas.Add(Tab)

        Tab = New NORRARA.Dados.ITabelas.InfoTabela
        Tab.Nome = StringTable.GetText(926521718)
        Tab.Descricao = StringTable.GetText(926521667)
        ' Here the key field is text of length 20 with a unique index; the next table reuses the
        ' same field name as an Inteiro.
        Tab.Campos.Add(NORRARA.Dados.ITabelas.InfoCampo.Criar(StringTable.GetText(926521687), NORRARA.Dados.TiposDadosDB.Txt, 20, String.Empty))
        Tab.Campos.Add(NORRARA.Dados.ITabelas.InfoCampo.Criar(StringTable.GetText(926521760), NORRARA.Dados.TiposDadosDB.Inteiro, 0, String.Empty))
        Tab.Campos.Add(NORRARA.Dados.ITabelas.InfoCampo.Criar(StringTable.GetText(926521789), NORRARA.Dados.TiposDadosDB.Data, 0, String.Empty))
        Tab.Indices.Add(NORRARA.Dados.ITabelas.InfoIndice.Criar(StringTable.GetText(926521740), StringTable.GetText(926521687), True))
        ListaTabelas.Add(Tab)

        Tab = New NORRARA.Dados.ITabelas.InfoTabela
        Tab.Nome = StringTable.GetText(926521745)
        Tab.Descricao = StringTable.GetText(926521839)
        Tab.Campos.Add(NORRARA.Dados.ITabelas.InfoCampo.Criar(StringTable.GetText(926521687), NORRARA.Dados.TiposDadosDB.Inteiro, 0, String.Empty))
        Tab.Campos.Add(NORRARA.Dados.ITabelas.InfoCampo.Criar(StringTable.GetText(926521847), NORRARA.Dados.TiposDadosDB.Txt, 50, String.Empty))
        Tab.Campos.Add(NORRARA.Dados.ITabelas.InfoCampo.Criar(StringTable.GetText(926521760), NORRARA.Dados.TiposDadosDB.Inteiro, 0, String.Empty))
        Tab.Campos.Add(NORRARA.Dados.ITabelas.InfoCampo.Criar(StringTable.GetText(926521794), NORRARA.Dados.TiposDadosDB.Inteiro, 0, String.Empty))
        Tab.Campos.Add(NORRARA.Dados.ITabelas.InfoCampo.Criar(StringTable.GetText(926521718), NORRARA.Dados.TiposDadosDB.Data, 0, String.Empty))
        Tab.Campos.Add(NORRARA.Dados.ITabelas.InfoCampo.Criar(StringTable.GetText(926521821), NORRARA.Dados.TiposDadosDB.Txt, 5, StringTable.GetText(926520875)))
        Tab.Campos.Add(NORRARA.Dados.ITabelas.InfoCampo.Criar(StringTable.GetText(926520883), NORRARA.Dados.TiposDadosDB.Inteiro, 0, String.Empty))
        Tab.Indices.Add(NORRARA.Dados.ITabelas.InfoIndice.Criar(StringTable.GetText(926520834), StringTable.GetText(926521687), True))
        ListaTabelas.Add(Tab)


    End Sub
    ''' <summary>
    ''' Writes the constant through SQL. It must stay equal to the constant in CanUpdateTable and
    ''' NeedsTableUpdate, because both compare the stored value with it.
    ''' </summary>
    Public Shared Sub MarkVersionUpdated(ByRef Dbs As NORRARA.Dados.BaseDados)
        Dbs.TBExecutaSql(StringTable.GetText(926520936) & 202006251705L.ToString() & StringTable.GetText(926520899), String.Empty, String.Empty, Nothing, True)
    End Sub
    Public Shared Function CanUpdateTable(ByRef Dbs As NORRARA.Dados.BaseDados) As Boolean

        ' The stored text is converted with ValBigInt; a value of zero or less allows the update
        ' without calling PermiteAtualizarTabela.
        Dim Resultado As Long = NORRARA.Numeros.ValBigInt(Dbs.TBLerCampoTabela(StringTable.GetText(926522355), StringTable.GetText(926522219), StringTable.GetText(926521002), String.Empty))
        If (Resultado <= 0) Then
            Return True
        Else
            Return NORRARA.Dados.Tabelas.PermiteAtualizarTabela(202006251705L, Resultado)
        End If
    End Function
    Public Shared Function NeedsTableUpdate(ByRef Dbs As NORRARA.Dados.BaseDados) As Boolean

        ' Reads the same value as CanUpdateTable. Zero or less means the tables are treated as
        ' needing an update, and UpdateTables relies on this result to decide whether to update.
        Dim Resultado As Long = NORRARA.Numeros.ValBigInt(Dbs.TBLerCampoTabela(StringTable.GetText(926522355), StringTable.GetText(926522219), StringTable.GetText(926521002), String.Empty))
        If (Resultado <= 0) Then
            Return True
        Else
            Return NORRARA.Dados.Tabelas.PrecisaAtualizarTabela(202006251705L, Resultado)
        End If
    End Function

End Class

Namespace My
''' <summary>
''' Exposes MySettings.Default as My.Settings; HideModuleName keeps the module name out of that
''' path.
''' </summary>
<Global.Microsoft.VisualBasic.HideModuleName(), Global.System.Diagnostics.DebuggerNonUserCode()>
Friend Module SettingsHolder

    <Global.System.ComponentModel.Design.HelpKeyword("My.Settings"), Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Friend ReadOnly Property Settings() As Global.My.MySettings
        Get
            Return Global.My.MySettings.Default
        End Get
    End Property
End Module
End Namespace
