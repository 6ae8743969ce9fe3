Option Compare Text

Public NotInheritable Class DatabaseConnectionManager
    ''' <summary>
    ''' Reads up to 100 numbered sections from an INI file in the user's Documents folder and turns
    ''' each section with a non-blank database name into an InfoDB. A missing file gives an empty
    ''' array rather than Nothing.
    ''' </summary>
    Public Function LoadSavedDatabases() As NORRARA.Dados.InfoDB()
        Dim iniFile As String = NORRARA.Arquivos.RetornaPastaMeusDocumentos() & StringTable.je(926519002)
        If Not NORRARA.Arquivos.ArquivoExiste(iniFile, False) Then Return {}
        Dim databases As New List(Of NORRARA.Dados.InfoDB)
        Dim cryptoKey As String = StringTable.je(926519096)
        ' Indexes run from 1 to 100 with no early exit, so gaps are allowed. If only sections 1
        ' and 7 have names, two entries come back in that order, and sections past 100 are never
        ' read.
        For index As Integer = 1 To 100
            Dim section As String = StringTable.je(926519066) & CStr(index)
            Dim databaseName As String = Trim(NORRARA.ArquivosIni.LeINI(section, StringTable.je(926519136), iniFile, True))
            If String.IsNullOrWhiteSpace(databaseName) Then Continue For
            Dim password As String = String.Empty
            ' The stored mode value selects decryption. Both 2 and 1 decrypt the same entry with
            ' the shared key and differ only in the final flag. Any other value, including a blank
            ' entry where Val gives 0, leaves the password empty.
            If Val(NORRARA.ArquivosIni.LeINI(section, StringTable.je(926519153), iniFile, True)) = 2 Then
                password = NORRARA.Seguranca.Cripto.DesCriptoPadrao(NORRARA.ArquivosIni.LeINI(section, StringTable.je(926519118), iniFile, True), cryptoKey, False, True)
            ElseIf Val(NORRARA.ArquivosIni.LeINI(section, StringTable.je(926519153), iniFile, True)) = 1 Then
                password = NORRARA.Seguranca.Cripto.DesCriptoPadrao(NORRARA.ArquivosIni.LeINI(section, StringTable.je(926519118), iniFile, True), cryptoKey, False, False)
            End If
            ' Tipo is parsed with ValInt, while Servidor, Driver and Usuario are taken as read,
            ' without the trimming applied to the name.
            Dim info As New NORRARA.Dados.InfoDB With
            {
                .BaseDados = databaseName,
                .Tipo = NORRARA.Numeros.ValInt(NORRARA.ArquivosIni.LeINI(section, StringTable.je(926521794), iniFile, True)),
                .Servidor = NORRARA.ArquivosIni.LeINI(section, StringTable.je(926519130), iniFile, True),
                .Driver = NORRARA.ArquivosIni.LeINI(section, StringTable.je(926519209), iniFile, True),
                .Usuario = NORRARA.ArquivosIni.LeINI(section, StringTable.je(926519206), iniFile, True),
                .Senha = password
            }
            databases.Add(info)
        Next
        Return databases.ToArray
    End Function

    ''' <summary>
    ''' Writes a temporary script naming the database and backup file, builds a console command for
    ''' either the Azure tool or the non-Azure path, runs it, and returns whether it succeeded.
    ''' backupFile, errorMessage and output are written back to the caller.
    ''' </summary>
    Public Function ValidateConnection(ByVal info As NORRARA.Dados.InfoDB, ByRef backupFile As String, ByVal option1 As Boolean, ByRef errorMessage As String, ByRef output As String, ByVal option2 As Boolean) As Boolean
        Dim command As String, toolPath As String
        Dim sqlServer As NORRARA.Dados.BaseSqlServer, recordset As NORRARA.Dados.Recordset
        Dim scriptFile As String = Nothing, isRecentVersion As Boolean
        Try
            ' A blank backupFile is filled from a format string with the database name and the
            ' current time. Because it is ByRef, the caller receives the generated name.
            If String.IsNullOrWhiteSpace(backupFile) Then backupFile = String.Format(StringTable.je(926519220), info.BaseDados, Date.Now)
            ' When the name holds the looked-up marker, apostrophes become underscores before the
            ' name is embedded in the script text.
            If backupFile.Contains(StringTable.je(926522986)) Then backupFile = backupFile.Replace("'", "_")
            scriptFile = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringTable.je(926519190), StringTable.je(926519264))
            ' If writing the script fails, the method stops before any command is built, leaving
            ' errorMessage as the write call set it.
            If Not NORRARA.Arquivos.GravarArquivoTexto(scriptFile, StringTable.je(926519287) & info.BaseDados &
                                                    StringTable.je(926519262) & backupFile & StringTable.je(926522978), False, False, _
                                                    Nothing, errorMessage) Then Return False
            command = String.Empty
            If info.IsAzure Then
                ' The Azure path extends the backup name with a fixed suffix and puts the
                ' credentials directly into the command text.
                backupFile &= StringTable.je(926518319)
                toolPath = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86), StringTable.je(926518333))
                If Not NORRARA.Arquivos.ArquivoExiste(toolPath, False) Then
                    ' When the tool is not at its fixed Program Files (x86) location, a search is
                    ' tried. If that also finds nothing, the method returns False with whatever
                    ' message the search left.
                    toolPath = NORRARA.Arquivos.LocalizarArquivoPrograma(StringTable.je(926518371), errorMessage, StringTable.je(926518344))
                    If Not NORRARA.Arquivos.ArquivoExiste(toolPath, False) Then Return False
                End If
                command = StringTable.je(926518355) & toolPath & StringTable.je(926518443) & info.Servidor &
                    StringTable.je(926518452) & info.BaseDados & StringTable.je(926518403) & info.Usuario &
                    StringTable.je(926518417) & info.Senha & StringTable.je(926518511) & backupFile & StringTable.je(926518525)
            Else
                isRecentVersion = False
                sqlServer = New NORRARA.Dados.BaseSqlServer
                ' A short-lived connection is opened only to read the server version, which
                ' chooses between two command prefixes. It is closed before the command runs.
                If sqlServer.DBAbrir(info.Servidor, info.BaseDados, info.Usuario, info.Senha, 60, errorMessage, False, StringTable.je(926522448), False) Then
                    recordset = Nothing
                    If sqlServer.TBExecutaSql(StringTable.je(926518519), recordset) > 0 Then
                        ' Only the text before the first dot is compared. A version beginning
                        ' "13." gives 13 and selects the first prefix, while "11.0" gives 11 and
                        ' keeps the second.
                        If recordset.ValueStr(StringTable.je(926518577)).Length Then isRecentVersion = NORRARA.Numeros.ValInt((CStr(recordset.ValueStr(StringTable.je(926518577))) & StringTable.je(926518542)).Split("."c)(0)) > 12
                    End If
                    recordset = Nothing : sqlServer.DBFechar()
                Else
                    ' Ensures the caller gets a reason when the connection fails without DBAbrir
                    ' supplying one.
                    If String.IsNullOrWhiteSpace(errorMessage) Then errorMessage = StringTable.je(926518535)
                    Return False
                End If
                sqlServer = Nothing
                command = If(isRecentVersion, StringTable.je(926518596), StringTable.je(926518601))
                ' A blank user switches to an argument without user and password; otherwise both
                ' are inserted into the command.
                command &= StringTable.je(926518609) & info.Servidor & StringTable.je(926518703) & scriptFile &
                            StringTable.je(926518715) & If(String.IsNullOrWhiteSpace(info.Usuario), StringTable.je(926518682), StringTable.je(926518708) &
                                                info.Usuario & StringTable.je(926518670) & info.Senha & StringTable.je(926518355))
            End If
            ' A folder derived from backupFile is passed along with the command, and the console
            ' mode differs between Azure and non-Azure runs.
            Dim success As Boolean = NORRARA.Geral.ExecutarBAT(command, errorMessage, , , output, NORRARA.Arquivos.RetornaNomePasta(backupFile, True), ,
                                          If(info.IsAzure, NORRARA.Geral.ModoConsoleExec.Erro, NORRARA.Geral.ModoConsoleExec.MensagemFinal))
            ' Because the password appears in the command, any echo of it in output or
            ' errorMessage is replaced by a mask. Option Compare Text makes this Replace
            ' case-insensitive.
            If Not String.IsNullOrWhiteSpace(info.Senha) Then
                If Not String.IsNullOrWhiteSpace(output) Then output = Replace(output, info.Senha, StringTable.je(926518675))
                If Not String.IsNullOrWhiteSpace(errorMessage) Then errorMessage = Replace(errorMessage, info.Senha, StringTable.je(926518675))
            End If
            Return success
        Catch ex As Exception
            errorMessage = ex.Message : Return False
        Finally
            ' The temporary script is removed on every exit path, including early Returns and
            ' exceptions. A failed delete is ignored, so it cannot change the method's result.
            If Not String.IsNullOrEmpty(scriptFile) Then
                Try
                    IO.File.Delete(scriptFile)
                Catch
                End Try
            End If
        End Try
    End Function
End Class
