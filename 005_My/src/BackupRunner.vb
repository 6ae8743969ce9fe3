' Runs one numbered backup job. RunBackupJob loads that slot's settings and has
' CreateBackupArchive gather the configured folders, files and database output into one RAR, 7-Zip
' or zip archive. It then calls SaveFileText with the archive path, may hand off to JobProcessor,
' and may mail the accumulated log. Every stage writes into the shared StringBuilder log behind a
' slot prefix. hasErrors is only ever set to True here, so it gathers errors from every stage,
' while the Boolean results only say whether an archive was produced. Every call on the optional
' progress screen is guarded by a null check.
Imports NORRARA.Visual.WinForms

Public NotInheritable Class BackupRunner
  ''' <summary>
  ''' Returns True only when CreateBackupArchive produced an archive and SaveFileText succeeded.
  ''' hasErrors can still be True with a True result, because missing slot paths or a failed
  ''' follow-up job are logged without aborting. log may arrive as Nothing and is then created, so
  ''' the caller receives the text through ByRef.
  ''' </summary>
  Public Function RunBackupJob(ByVal slotNumber As Byte, ByRef archivePath As String, ByVal progress As TelaProgresso, ByRef log As System.Text.StringBuilder, ByRef hasErrors As Boolean) As Boolean
    If log Is Nothing Then log = New System.Text.StringBuilder()

    Dim errorMessage As String = String.Empty
    ' The constructor reports problems through errorMessage. Any non-blank text ends the job
    ' before the progress screen or any archive work is touched, and hasErrors is left as the
    ' caller passed it.
    Dim settings As New BackupSettings(slotNumber, errorMessage)
    If Not String.IsNullOrWhiteSpace(errorMessage) Then
      Logger.GravarErro(errorMessage, log, String.Empty)
      settings = Nothing
      Return False
    End If

    ' Lead text for every log line of this run, built around the slot number the settings report.
    Dim prefix As String = StringResolver.Lookup(1702741077) & settings.GetSlotNumber() & StringResolver.Lookup(1702741093)

    Logger.GravarLog(prefix & StringResolver.Lookup(1702741101), False, log, String.Empty)
    Base.DoEvents()

    Dim record As BackupSettings.BackupRecord = BackupSettings.LoadRecord()
    ' The main bar length matches the updates that follow: one right after this, one before the
    ' follow-up job only for silent jobs with a valid record, and one after a successful archive.
    ' Example: silent and valid gives 2 + 1 = 3 steps; otherwise 2.
    If progress IsNot Nothing Then progress.BarraProgressoInicializa(2 + If(settings.IsSilent() AndAlso record.IsValid, 1, 0), StringResolver.Lookup(1702741122), StringResolver.Lookup(1702741151), True, True)
    If progress IsNot Nothing Then progress.BarraProgressoAtualiza(-1, StringResolver.Lookup(1702741182), False)

    ' archivePath is assigned only once slot collection has finished, so an early guard failure
    ' leaves it as the caller passed it.
    Dim success As Boolean = CreateBackupArchive(settings, archivePath, progress, log, hasErrors)
    If success Then
      errorMessage = String.Empty
      ' A failure here returns at once, before the progress screen is finalized and before the
      ' e-mail step.
      If Not settings.SaveFileText(archivePath, errorMessage) Then
        Logger.GravarErro(prefix & StringResolver.Lookup(1702741214) & errorMessage, log, String.Empty)
        Return False
      End If
      If progress IsNot Nothing Then progress.BarraProgresso2Finaliza()

      ' The follow-up job runs only for silent jobs whose stored record is valid, and only if no
      ' stage has failed so far. Its failure sets hasErrors but leaves success True.
      If settings.IsSilent() AndAlso record.IsValid Then
        ' FileLen reads the archive size in bytes from disk, so the archive must exist at
        ' archivePath at this point.
        Logger.GravarLog(prefix & StringResolver.Lookup(1702741780) & FileLen(archivePath) & StringResolver.Lookup(1702741820), log, String.Empty)
        If progress IsNot Nothing Then progress.BarraProgressoAtualiza(-1, StringResolver.Lookup(1702741839), False)

        If hasErrors Then
          Logger.GravarErro(prefix & StringResolver.Lookup(1702741864), log, String.Empty)
        Else
          errorMessage = String.Empty
          If JobProcessor.TryProcessJob(settings, log, errorMessage) Then
            Logger.GravarLog(prefix & StringResolver.Lookup(1702741925), log, String.Empty)
          Else
            Logger.GravarErro(prefix & StringResolver.Lookup(1702741974) & errorMessage, log, String.Empty)
            hasErrors = True
          End If
        End If
      End If
      ' Advances the main bar for the archive step; when the archive failed this is skipped and
      ' the bar is finalized one step short.
      If progress IsNot Nothing Then progress.BarraProgressoAtualiza(-1, String.Empty, False)
    End If

    If progress IsNot Nothing Then progress.BarraProgressoFinaliza(True)
    ' The error suffix is appended whenever hasErrors is set, no matter which stage set it.
    Logger.GravarLog(prefix & StringResolver.Lookup(1702741523) & If(hasErrors, StringResolver.Lookup(1702741543), String.Empty), hasErrors, log, String.Empty)

    ' Mail is attempted only when IsEncrypted returns True, LoadSmtpAccess's first item is True
    ' and the account passes SmtpOk.
    If settings.IsEncrypted() Then
      Dim smtpAccess As Tuple(Of Boolean, NORRARA.Rede.Mail.AcessoSMTP, String) = BackupSettings.LoadSmtpAccess()
      If smtpAccess.Item1 AndAlso smtpAccess.Item2.SmtpOk() Then
        errorMessage = String.Empty
        ' The subject gets a leading marker unless the run both succeeded and had no errors,
        ' followed by the slot number. The body carries the status and the log as it stands now,
        ' so the send result logged below is not in the mail.
        If Logger.SendEmail(smtpAccess.Item2, If(success AndAlso Not hasErrors, String.Empty, StringResolver.Lookup(1702741558)) & StringResolver.Lookup(1702741579) & slotNumber, StringResolver.Lookup(1702741604) & prefix & If(success, StringResolver.Lookup(1702741523) & If(hasErrors, StringResolver.Lookup(1702741543), String.Empty), StringResolver.Lookup(1702741618)) & StringResolver.Lookup(1702741629) & log.ToString(), errorMessage, smtpAccess.Item3) Then
          ' Records the account e-mail and the third tuple item, joined by the same looked-up
          ' string that ends the prefix.
          Logger.GravarLog(StringResolver.Lookup(1702741647) & Trim(Trim(smtpAccess.Item2.Email) & StringResolver.Lookup(1702741093) & Trim(smtpAccess.Item3)), log, String.Empty)
        Else
          Logger.GravarErro(StringResolver.Lookup(1702741690) & errorMessage, log, String.Empty)
        End If
      End If
      smtpAccess = Nothing
    End If

    record = Nothing
    settings = Nothing
    Base.DoEvents()

    Return success
  End Function

  ''' <summary>
  ''' Returns False on a failed guard, an empty file list or a failed compression, and sets
  ''' hasErrors first in each case. Per-slot problems are logged and set hasErrors but do not stop
  ''' the run, so True can come back with hasErrors set.
  ''' </summary>
  Private Function CreateBackupArchive(ByRef settings As BackupSettings, ByRef archivePath As String, ByRef progress As TelaProgresso, ByRef log As System.Text.StringBuilder, ByRef hasErrors As Boolean) As Boolean
    Dim prefix As String = String.Concat(StringResolver.Lookup(1702741077), settings.GetSlotNumber(), StringResolver.Lookup(1702741093))
    Logger.GravarLog(String.Concat(prefix, StringResolver.Lookup(1702741746)), False, log, String.Empty)

    If Not settings.IsActive() Then
      Logger.GravarErro(String.Concat(prefix, StringResolver.Lookup(1702740248)), log, String.Empty)
      hasErrors = True
      Return False
    End If

    ' GetUsedSlots gives the slot ids to load; Nothing or an empty array ends the run as an error.
    Dim slots As Byte() = settings.GetUsedSlots()
    If slots Is Nothing OrElse slots.Length <= 0 Then
      Logger.GravarErro(String.Concat(prefix, StringResolver.Lookup(1702740274)), log, String.Empty)
      hasErrors = True
      Return False
    End If

    Dim dirError As String = String.Empty
    ' The target folder must be named and exist, since both the archive path and the retention
    ' scan are built on it.
    If settings.GetFolder().Length = 0 OrElse Not NORRARA.Arquivos.DirExiste(settings.GetFolder(), True, dirError) Then
      Logger.GravarErro(String.Concat(prefix, StringResolver.Lookup(1702740321)), log, String.Empty)
      hasErrors = True
      Return False
    End If

    ' The secondary bar gets one step per slot in the loop, one after compression and one after
    ' retention. Example: 3 slots give 5 steps.
    If progress IsNot Nothing Then progress.BarraProgresso2Inicializa(slots.Length + 2, String.Empty)

    Dim mode As BackupSettings.BackupMode = settings.GetMode()

    Dim files As New List(Of String)()
    ' The list starts with the files from ListBackupFiles, so those can be archived even if every
    ' slot fails.
    files.AddRange(BackupSettings.ListBackupFiles())

    Dim tempFolder As String = String.Empty
    ' The temp folder is resolved and emptied only when HasFileSlots is True. Database output
    ' paths below start with tempFolder, and the folder is emptied again after archiving.
    If settings.HasFileSlots() Then
      tempFolder = NORRARA.Arquivos.RetornaPastaTemp(StringResolver.Lookup(1702740386))
      NORRARA.Arquivos.ApagarArquivosPasta(tempFolder, True)
    End If

    For Each slotId As Byte In slots
      Dim slot As BackupSettings.BackupSlot = settings.LoadSlot(slotId)
      ' Invalid slots are skipped without a log line but still advance the secondary bar, which
      ' keeps its count equal to slots.Length.
      If slot.IsValid() Then
        Select Case slot.Kind
          Case BackupSettings.PathKind.Pasta
            dirError = String.Empty
            If NORRARA.Arquivos.DirExiste(slot.GetPath(), True, dirError) Then
              ' RAR and 7-Zip modes receive the folder path itself. The zip mode receives the
              ' folder expanded into individual file paths instead.
              If mode = BackupSettings.BackupMode.Rar OrElse mode = BackupSettings.BackupMode.n7zip Then
                files.Add(slot.GetPath())
              Else
                Dim listError As String = String.Empty
                Dim folderFiles() As String = NORRARA.Arquivos.ListarArquivos(slot.GetPath(), StringResolver.Lookup(1702740407), False, True, listError)
                ' A listing error is logged, yet any files that were returned are still added.
                If Not String.IsNullOrWhiteSpace(listError) Then
                  Logger.GravarErro(String.Concat(prefix, StringResolver.Lookup(1702740413), listError, StringResolver.Lookup(1702740444), slot.GetPath()), log, String.Empty)
                  hasErrors = True
                End If
                If folderFiles IsNot Nothing AndAlso folderFiles.Length > 0 Then
                  For Each folderFile As String In folderFiles
                    files.Add(folderFile)
                  Next
                End If
              End If
            Else
              Logger.GravarErro(String.Concat(prefix, StringResolver.Lookup(1702740457), slot.GetPath()), log, String.Empty)
              hasErrors = True
            End If
          Case BackupSettings.PathKind.Arquivo
            If NORRARA.Arquivos.ArquivoExiste(slot.GetPath(), False) Then
              files.Add(slot.GetPath())
            Else
              Logger.GravarErro(String.Concat(prefix, StringResolver.Lookup(1702740002), slot.GetPath()), log, String.Empty)
              hasErrors = True
            End If
          Case BackupSettings.PathKind.Banco_de_Dados
            Dim database As NORRARA.Dados.InfoDB = slot.GetDatabase()
            ' The output name starts with the temp folder. Then come the server name with
            ' backslashes and slashes turned into hyphens (srv\inst becomes srv-inst), the
            ' database, the type, today's date with slashes as hyphens, and the short time with
            ' one looked-up substring removed, all joined by looked-up strings.
            Dim dumpPath As String = String.Concat(tempFolder, database.Servidor.Replace("\"c, "-"c).Replace("/"c, "-"c), StringResolver.Lookup(1702740057), database.BaseDados, StringResolver.Lookup(1702740057), database.Tipo.ToString(), StringResolver.Lookup(1702740057), NORRARA.Formatacao.Formata_Data(Now.Date, NORRARA.Formatacao.FormatoDatas.Personalizado_06).Replace("/"c, "-"c), StringResolver.Lookup(1702741093), System.DateTime.Now.ToShortTimeString().Replace(StringResolver.Lookup(1702740065), String.Empty))

            Dim dbError As String = String.Empty
            Dim loader As New DatabaseLoader()
            Select Case database.Tipo
              Case NORRARA.Dados.TiposBaseDados.PostgreSQL
                ' A permission failure on the temp folder is logged but does not prevent the
                ' script run that follows.
                If Not NORRARA.Arquivos.LiberarAcessoPasta(NORRARA.Arquivos.RetornaPastaTemp(StringResolver.Lookup(1702740386)), StringResolver.Lookup(1702740073) & database.Instancia, dbError) Then
                  Logger.GravarErro(String.Concat(prefix, StringResolver.Lookup(1702740097), dbError, StringResolver.Lookup(1702740157), NORRARA.Arquivos.RetornaPastaTemp(StringResolver.Lookup(1702740386)), StringResolver.Lookup(1702740164), database.Instancia, StringResolver.Lookup(1702740195)), log, String.Empty)
                  hasErrors = True
                End If
                Dim scriptOutput As String = String.Empty
                dumpPath &= StringResolver.Lookup(1702740203)
                If loader.ExecuteDatabaseScript(database, dumpPath, True, dbError, scriptOutput, False) Then
                  Logger.GravarLog(String.Concat(prefix, StringResolver.Lookup(1702740208)), log, scriptOutput)
                Else
                  Logger.GravarErro(String.Concat(prefix, StringResolver.Lookup(1702740775), dbError), log, scriptOutput)
                  hasErrors = True
                End If
              Case NORRARA.Dados.TiposBaseDados.Firebird
            End Select
            ' The database output joins the list only if a file now exists at dumpPath. Only
            ' PostgreSQL runs a script beforehand.
            If NORRARA.Arquivos.ArquivoExiste(dumpPath, False) Then files.Add(dumpPath)
            loader = Nothing
        End Select
      End If
      If progress IsNot Nothing Then progress.BarraProgresso2Atualiza(-1, False, String.Empty)
    Next
    ' Set before the empty-list check, so the caller receives the intended path even when that
    ' check fails.
    archivePath = settings.GetFolder() & settings.BuildReportName()

    ' Count is 0 only when ListBackupFiles returned nothing and no slot contributed a path.
    If files Is Nothing OrElse files.Count = 0 Then
      Logger.GravarErro(String.Concat(prefix, StringResolver.Lookup(1702740816)), log, String.Empty)
      hasErrors = True
      Return False
    End If
    ' Logs the full list between two copies of the same looked-up line, before duplicates are
    ' removed.
    Dim summary As New System.Text.StringBuilder(StringResolver.Lookup(1702740894))
    summary.AppendLine()
    summary.AppendLine(StringResolver.Lookup(1702740950))
    For Each filePath As String In files
      summary.AppendLine(filePath)
    Next
    summary.Append(StringResolver.Lookup(1702740894))
    Logger.GravarLog(summary.ToString(), log, String.Empty)
    summary = Nothing

    Select Case mode
      Case BackupSettings.BackupMode.Rar
        Dim rarOutput As String = String.Empty
        Dim rarExitCode As Integer = 0
        Dim rarError As String = String.Empty
        ' A case-insensitive Distinct drops paths that were added twice or differ only in letter
        ' case. A failure returns here, before the temp folder is emptied and before retention
        ' runs.
        If NORRARA.ArquivosZip.CompactarRar(archivePath, files.Distinct(StringComparer.InvariantCultureIgnoreCase).ToArray(), False, progress IsNot Nothing, False, rarError, rarOutput, rarExitCode, False) Then
          Logger.GravarLog(String.Concat(prefix, StringResolver.Lookup(1702740494), archivePath), log, String.Empty)
        Else
          Logger.GravarErro(String.Concat(prefix, StringResolver.Lookup(1702740519), rarError), log, rarOutput)
          hasErrors = True
          Return False
        End If
      Case BackupSettings.BackupMode.n7zip
        Dim zipOutput As String = String.Empty
        Dim zipError As String = String.Empty
        If NORRARA.ArquivosZip.Compactar7Zip(archivePath, files.Distinct(StringComparer.InvariantCultureIgnoreCase).ToArray(), False, progress IsNot Nothing, False, zipError, zipOutput, 0, False) Then
          Logger.GravarLog(String.Concat(prefix, StringResolver.Lookup(1702740494), archivePath), log, String.Empty)
        Else
          Logger.GravarErro(String.Concat(prefix, StringResolver.Lookup(1702740562), zipError), log, zipOutput)
          hasErrors = True
          Return False
        End If
      Case Else
        Dim compressError As String = String.Empty
        If NORRARA.ArquivosZip.ZipArquivos(archivePath, files.Distinct(StringComparer.InvariantCultureIgnoreCase).ToArray(), String.Empty, False, False, String.Empty, 9, True, compressError, True) Then
          Logger.GravarLog(String.Concat(prefix, StringResolver.Lookup(1702740494), archivePath), log, String.Empty)
        Else
          Logger.GravarErro(String.Concat(prefix, StringResolver.Lookup(1702740606), compressError), log, String.Empty)
          hasErrors = True
          Return False
        End If
    End Select

    ' Empties the temp folder only after its files have gone into the archive.
    NORRARA.Arquivos.ApagarArquivosPasta(tempFolder, True)
    If progress IsNot Nothing Then progress.BarraProgresso2Atualiza(-1, False, String.Empty)

    ' Retention runs only for scheduled jobs, over files in the target folder that match the
    ' pattern from BuildLogLine. The archive just made has an age of zero, so ShouldDeleteBackup
    ' keeps it.
    If settings.IsScheduled() Then
      Logger.GravarLog(String.Concat(prefix, StringResolver.Lookup(1702740649)), False, log, String.Empty)
      Dim cleanupError As String = String.Empty
      Dim filePattern As String = settings.BuildLogLine()
      Dim oldFiles() As String = NORRARA.Arquivos.ListarArquivos(settings.GetFolder(), filePattern, False, False, cleanupError)
      ' Listing and deletion errors are logged but, unlike other stages, leave hasErrors
      ' unchanged.
      If Not String.IsNullOrWhiteSpace(cleanupError) Then Logger.GravarErro(String.Concat(prefix, StringResolver.Lookup(1702740687), cleanupError), log, String.Empty)
      If oldFiles IsNot Nothing AndAlso oldFiles.Length > 0 Then
        For Each oldFile As String In oldFiles
          If ShouldDeleteBackup(oldFile) Then
            cleanupError = String.Empty
            If NORRARA.Arquivos.ApagarArquivo(oldFile, False, False, cleanupError) Then
              Logger.GravarLog(String.Concat(prefix, StringResolver.Lookup(1702740705), NORRARA.Arquivos.RetornaNomeArquivo(oldFile, True)), log, String.Empty)
            Else
              Logger.GravarErro(String.Concat(prefix, StringResolver.Lookup(1702740687), cleanupError), log, String.Empty)
            End If
          End If
        Next
      End If
      Logger.GravarLog(String.Concat(prefix, StringResolver.Lookup(1702740730)), False, log, String.Empty)
    End If

    If progress IsNot Nothing Then progress.BarraProgresso2Atualiza(-1, False, String.Empty)

    files = Nothing

    ' The method still returns True below when hasErrors is set; only the suffix on this line and
    ' hasErrors itself report it.
    Logger.GravarLog(String.Concat(prefix, StringResolver.Lookup(1702743327), If(hasErrors, StringResolver.Lookup(1702741543), String.Empty)), hasErrors, log, String.Empty)

    If progress IsNot Nothing Then progress.BarraProgresso2Finaliza()
    Return True
  End Function

  ''' <summary>
  ''' Returns True when a file should be deleted, judged only by the age and weekday of its creation
  ''' time.
  ''' </summary>
  Private Function ShouldDeleteBackup(ByVal filePath As String) As Boolean
    Dim creationTime As DateTime = System.IO.File.GetCreationTime(filePath)

    ' Age counts days from the creation time to today's date, so a file created today gets zero or
    ' less and is kept.
    Dim ageInDays As Long = DateDiff(DateInterval.Day, creationTime, Now.Date)
    ' Example: a Wednesday file 45 days old returns True and is deleted. A Tuesday file 400 days
    ' old created on the 5th returns False, while one created on the 15th returns True.
    If ageInDays <= 30 Then
      Return False
    ElseIf ageInDays <= 60 Then
      'manter apenas dias alternados.
      'Terca, Quinta e Sexta (3 backups na semana)
      Return Not {DayOfWeek.Tuesday, DayOfWeek.Thursday, DayOfWeek.Friday}.Contains(creationTime.DayOfWeek)
    ElseIf ageInDays <= 90 Then
      'Terca e Quinta (2 backups na semana)
      Return Not {DayOfWeek.Tuesday, DayOfWeek.Thursday}.Contains(creationTime.DayOfWeek)
    ElseIf ageInDays <= 365 Then
      'Terca (1 backup na semana)
      Return Not {DayOfWeek.Tuesday}.Contains(creationTime.DayOfWeek)
    Else
      'Terca, ate o dia 10 do mes
      Return Not {DayOfWeek.Tuesday}.Contains(creationTime.DayOfWeek) OrElse creationTime.Day > 10
    End If
  End Function
End Class
