''' <summary>
''' Writes messages to the Windows event log or to a text file. The long GravaLogEventosWindows
''' makes sure the event source exists before writing. It either creates the source directly or,
''' with CriarPeloUAC, calls CreateSourceIfNotExists, which falls back to an elevated PowerShell
''' New-EventLog run when the direct creation raises a SecurityException. Failures come back through
''' the ByRef ErrosRetorno text and are shown through Geral.ExibeErros when requested.
''' </summary>
<System.Security.SecuritySafeCritical>
Public NotInheritable Class Logs
    Public Shared Function GravaLogEventosWindows(ByVal PastaLog As String,
                                                  ByVal ModuloOrigem As String,
                                                  ByVal MensagemErro As String,
                                                  Optional ByVal Obs As String = "",
                                                  Optional ByVal TipoLog As EventLogEntryType = EventLogEntryType.Error,
                                                  Optional ByVal CodigoErro As Integer = 0,
                                                  Optional ByRef ErrosRetorno As String = "",
                                                  Optional ByVal CriarPeloUAC As Boolean = False,
                                                  Optional ByVal ExibirErros As Boolean = True) As Boolean
        Try
            'Cria o Log de Eventos para uso do Modulo
            If CriarPeloUAC Then
                CreateSourceIfNotExists(ModuloOrigem, PastaLog)
            Else
                ' Checking for or creating a source can raise a SecurityException without
                ' administrator rights. That exception is handled below with its own message.
                If Not EventLog.SourceExists(ModuloOrigem) Then EventLog.CreateEventSource(ModuloOrigem, PastaLog)
            End If

            'grava entrada de Log de Eventos
            Using elog As New EventLog(PastaLog)
            elog.Source = ModuloOrigem

            ' Longer messages are cut to their first 32766 characters. For example, a
            ' 40000-character message keeps its first 32766.
            If MensagemErro.Length > 32766 Then MensagemErro = Left(MensagemErro, 32766)

            ' Obs is not part of the message text. It is converted to bytes and attached as the
            ' entry's raw data, with category 0.
            elog.WriteEntry(MensagemErro, TipoLog, CodigoErro, 0, Conversoes.ConverteStringParaBytes(Obs, Nothing, Nothing))
            End Using

            Return True
        Catch ex As System.Security.SecurityException
            ErrosRetorno = ex.Message & " Gravar o Log de Eventos requer que o programa seja iniciado com privilégios de Administrador."
            If ExibirErros Then Geral.ExibeErros(ErrosRetorno)
        Catch ex As Exception
            ErrosRetorno = ex.Message
            If ExibirErros Then Geral.ExibeErros(ErrosRetorno)
        End Try

        ' This line is reached only after one of the Catch blocks ran.
        Return False
    End Function

    ''' <summary>
    ''' Writes to the fixed "NORRARA" log and source without creating the source first. Nothing
    ''' is shown and there is no return value, so failures surface only through ErrosRetorno.
    ''' </summary>
    Public Shared Sub GravaLogEventosWindows(ByVal MensagemErro As String,
                                             Optional ByVal Obs As String = "",
                                             Optional ByVal TipoLog As EventLogEntryType = EventLogEntryType.Error,
                                             Optional ByVal CodigoErro As Integer = 0,
                                             Optional ByRef ErrosRetorno As String = "")
        Try
            Using elog As EventLog = New EventLog("NORRARA")
            elog.Source = "NORRARA"

            ' The same cut to 32766 characters applies here.
            If MensagemErro.Length > 32766 Then MensagemErro = Left(MensagemErro, 32766)

            elog.WriteEntry(MensagemErro, TipoLog, CodigoErro, 0, Conversoes.ConverteStringParaBytes(Obs, Nothing, Nothing))
            End Using
        Catch ex As Exception
            ErrosRetorno = ex.Message
        End Try
    End Sub

    Public Shared Sub CreateSourceIfNotExists(ByVal sourceName As String, ByVal targetLogName As String)
        Try
            ' Right after creating the source, a first entry is written under it.
            If Not EventLog.SourceExists(sourceName) Then
                EventLog.CreateEventSource(sourceName, targetLogName)
                EventLog.WriteEntry(sourceName, "Source created.")
            End If
        Catch ex As Security.SecurityException
            Call UacCreateSourceIfNotExists(sourceName, targetLogName)
        End Try
    End Sub

    Private Shared Sub UacCreateSourceIfNotExists(ByVal sourceName As String, ByVal targetLogName As String)
        Try

            Dim NomeExe As String = String.Empty
            ' Single quotes are doubled so that each name stays inside its PowerShell quoted
            ' string, and Nothing becomes "". For example, A'B is passed as 'A''B'.
            Dim Parametros As String = String.Format("/c New-EventLog -LogName '{0}' -Source '{1}'", If(targetLogName, String.Empty).Replace("'", "''"), If(sourceName, String.Empty).Replace("'", "''"))
            Using Prc As New Process

            NomeExe = "powershell.exe"

            Prc.StartInfo = New ProcessStartInfo(NomeExe, Parametros)
            ' The "runas" verb asks Windows to start the process elevated, which shows the UAC
            ' prompt.
            Prc.StartInfo.Verb = "runas"
            Prc.Start()
            ' Waiting for the process to exit lets the source exist, if creation succeeded, before
            ' the caller writes its entry.
            Prc.WaitForExit()
            End Using
        Catch ex As System.ComponentModel.Win32Exception
            'This is thrown when the user declines the UAC dialog.
            Exit Sub
        End Try
    End Sub

    Public Shared Function GravaLogErrosArquivo(ByVal ArquivoLog As String, ByVal MensagemErro As String, Optional ByRef encoding As System.Text.Encoding = Nothing, Optional ByVal ExibirErros As Boolean = False, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            ' An existing file is deleted first, so the file ends up holding only this message.
            ' Any delete error text goes into ErrosRetorno.
            If Arquivos.ArquivoExiste(ArquivoLog, False) Then Arquivos.ApagarArquivo(ArquivoLog, False, False, ErrosRetorno)

            ' The caller gets the result of GravarArquivoTexto, with the encoding and ErrosRetorno
            ' passed through.
            Return Arquivos.GravarArquivoTexto(ArquivoLog, MensagemErro, False, ExibirErros, encoding, ErrosRetorno)

        Catch ex As Exception
            ErrosRetorno = ex.Message
            If ExibirErros Then Geral.ExibeErros(ex, "Erro gravando Log de Atualizacao do Processo " & ArquivoLog & ".")
            Return False
        End Try
    End Function

End Class
