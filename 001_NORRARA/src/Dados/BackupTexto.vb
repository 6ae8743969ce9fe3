Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports NORRARA.Arquivos
Imports NORRARA.ArquivosZip
Imports NORRARA.Formatacao
Imports NORRARA.Numeros
Imports NORRARA.Dados.SqlConverte
Imports NORRARA.Dados.TextosOcultos

Namespace Dados
''' <summary>
''' Classe para backup e restauração de dados em base de dados
''' Faz o backup dos dados em formato compactado
''' Armazena os dados em formato texto, usando formatação do SQL INSERT INTO
''' Não armazena estrutura de tabelas e colunas
''' </summary>
Public NotInheritable Class BackupTexto

    ''' <summary>
    ''' Holds the settings for one kind of backup file. Extensao and Sufixo build the default file
    ''' name, Dialogo is the file-dialog filter, and Sistema is a numeric system id. IdSistema is
    ''' written into db.ini and checked again when a backup is restored.
    ''' </summary>
    Public Structure ConfigExportaBaseDados
        Dim Extensao As String
        Dim Sufixo As String
        Dim Dialogo As String
        Dim Sistema As Integer
        ReadOnly Property IdSistema As String
            Get
                Return Sistema.ToString
            End Get
        End Property
    End Structure

#Region "Constructor"

    ''' <summary>
    ''' Takes a ready-made configuration and stores it together with the connection that all backup
    ''' and restore work will run against.
    ''' </summary>
    Sub New(ByRef ConexaoBaseDados As BaseDados, ByRef Config As ConfigExportaBaseDados)
        MyBase.New()
        Me.PropBaseDados = ConexaoBaseDados
        Me.Config = Config
    End Sub

    ''' <summary>
    ''' Builds the configuration from a system number. The number 1 selects the "sdb" extension, and
    ''' any other number selects "idb". For example, Sistema = 1 gives Extensao "sdb", Sufixo ".sdb"
    ''' and IdSistema "1".
    ''' </summary>
    Sub New(ConexaoBaseDados As BaseDados, Sistema As Integer)
        MyBase.New()
        Dim ConfigExportaBaseDados As ConfigExportaBaseDados = New ConfigExportaBaseDados
        Dim SistemaNome As String = String.Empty
        Select Case Sistema
            Case 1
                ConfigExportaBaseDados.Extensao = "sdb"
                SistemaNome = "Dados Sistema"
            Case Else
                ConfigExportaBaseDados.Extensao = "idb"
                SistemaNome = "Dados Indexador"
        End Select
        ConfigExportaBaseDados.Dialogo = $"{SistemaNome}|*.{ConfigExportaBaseDados.Extensao}|Todos os arquivos|*.*{ConfigExportaBaseDados.Extensao}"
        ConfigExportaBaseDados.Sufixo = "." & ConfigExportaBaseDados.Extensao
        Me.PropBaseDados = ConexaoBaseDados
        Me.Config = ConfigExportaBaseDados
    End Sub

#End Region

    ''' <summary>
    ''' Per-table progress events. IniciaProcesso announces the number of steps, Processando reports
    ''' each step, and FinalizaProcesso closes the run. Both GerarBackup and RestaurarBackup raise
    ''' them.
    ''' </summary>
    Public Event IniciaProcesso(ByVal Tabelas As Integer)
    Public Event Processando(ByVal Status As String)
    Public Event FinalizaProcesso()

    ''' <summary>
    ''' Per-record progress events. Only RestaurarBackup raises these, once for each table it
    ''' writes.
    ''' </summary>
    Public Event IniciaProcesso2(ByVal Tabelas As Integer)
    Public Event Processando2(ByVal Status As String)
    Public Event FinalizaProcesso2()

    Public Property Config As ConfigExportaBaseDados

    ''' <summary>
    ''' Raised before a restore so a handler can change the list of .bkp files (passed ByRef) or set
    ''' Ok to False to cancel. Informacoes carries the db.ini text with its section headers removed.
    ''' </summary>
    Public Event SelecionarTabelas(ByRef Tabelas As String(), ByRef Ok As Boolean, ByVal Informacoes As String)
    Public Property ExtensaoPadrao As String = Aspas(-1)
    Private PropBaseDados As BaseDados = Nothing
    Public ReadOnly Property BaseDados As BaseDados
        Get
            Return PropBaseDados
        End Get
    End Property

    ''' <summary>
    ''' Exports every table to a UTF-8 text file named after the table, adds a db.ini with metadata,
    ''' and zips it all into ArquivoDados. It returns True when the final file exists. On both
    ''' success and failure, ErrosRetorno is overwritten with a message.
    ''' </summary>
    Public Function GerarBackup(Optional ByRef ArquivoDados As String = "", Optional ByVal PerguntarNomeArquivo As Boolean = False, _
                           Optional ByVal Obs As String = "", Optional ByRef ErrosRetorno As String = "", _
                           Optional ArquivosIncluirNoZip() As String = Nothing) As Boolean

        Dim TabelaAtual As String = String.Empty

        Try

            ' With no name given, the file is named after the database plus the suffix. For
            ' example, base "loja" with suffix ".sdb" gives "loja.sdb".
            If ArquivoDados.Length = 0 Then ArquivoDados = $"{PropBaseDados.Info.BaseDados}{Config.Sufixo}"

            If PerguntarNomeArquivo Then

                Dim NomePasta As String = RetornaNomePasta(ArquivoDados, True)
                Dim Extensao = RetornaExtensaoArquivo(ArquivoDados)

                ' If the user cancels the save dialog, the method returns before any cursor or
                ' temp-folder work starts. When the current name has no useful folder, the dialog
                ' opens on the desktop.
                If Not DialogoSalvarArquivo(ArquivoDados, Config.Dialogo, Extensao, If(NomePasta.Length > 1, NomePasta, RetornaPastaDesktop()), "Nome da cópia dos dados", True, True) Then
                    Return False
                End If

            End If

            Visual.Forms.Cursor(Cursors.WaitCursor)
            Visual.Forms.DoEvents()

            Dim Tabelas() As String = PropBaseDados.DBRetornaListaTabelas().ToArray
            ' The step count is one per table plus 4, plus 1 when extra files are passed. For
            ' example, 10 tables with extra files announces 15 steps.
            RaiseEvent IniciaProcesso(Tabelas.Count + 4 + If(ArquivosIncluirNoZip Is Nothing, 0, 1))

            ' The temp folder is emptied first so that .bkp files from an earlier run cannot end
            ' up in this zip.
            Dim PastaTemp As String = RetornaPastaTemp("TempDoubleBaseTexto")
            CriarPasta(PastaTemp)
            ApagarArquivosPasta(PastaTemp, "*.*", False, False, False)
            ' The zip is built in the temp area and only copied to the destination once it is
            ' complete. An interrupted run therefore never leaves a partial file at ArquivoDados.
            Dim ArquivoDadosTemp As String = String.Concat(RetornaPastaTemp("Temp"), "db.zip")
            ApagarArquivo(ArquivoDadosTemp, False, True)

            RaiseEvent Processando(String.Empty)
            ApagarArquivo(String.Concat(PastaTemp, "db.ini"), False, False)
            Dim ArquivosIni As New ArquivosIni
            ' These keys form the metadata read back on restore. IdSistema is compared there to
            ' reject files from another system, and the whole text is shown to the table-selection
            ' handler.
            ArquivosIni("Backup", "Data") = Today.ToString
            ArquivosIni("Backup", "Hora") = Now.TimeOfDay.ToString
            ArquivosIni("Backup", "Base") = PropBaseDados.Info.BaseDados
            ArquivosIni("Backup", "Servidor") = PropBaseDados.Info.Servidor
            ArquivosIni("Backup", "Tipo") = PropBaseDados.Info.Tipo.ToString
            ArquivosIni("Backup", "Obs") = Obs
            ArquivosIni("Backup", "IdSistema") = Config.IdSistema

            GravarArquivoTexto(String.Concat(PastaTemp, "db.ini"), ArquivosIni.ToString, False, True, Encoding.UTF8)
            ArquivosIni = Nothing

            Dim lista As New StringBuilder
            ' The list holds full paths separated by newlines. It is split back into an array for
            ' ZipArquivos.
            lista.AppendLine(String.Concat(PastaTemp, "db.ini"))

            RaiseEvent Processando(String.Empty)
            Dim i As Integer = 0
            For Each Tabela In Tabelas

                i += 1
                RaiseEvent Processando($"Tabela: {Tabela} ({i} de {Tabelas.Length})")
                TabelaAtual = Tabela

                ' The file name is the table name plus ".bkp". RestaurarBackup takes the table
                ' name back from this file name.
                Dim ArquivoTextoBackup = String.Concat(PastaTemp, Tabela, ".bkp")
                ApagarArquivo(ArquivoTextoBackup, False, True)
                ' Cleared for each table so that error text from an earlier table is not mistaken
                ' for a failure of this one.
                ErrosRetorno = String.Empty
                Dim rs As Recordset = Nothing
                ' A positive result is taken as the query having produced data, and the table is
                ' written out. Otherwise, a non-blank error aborts the whole backup through the
                ' Catch block, while a blank error just leaves that table out of the zip.
                If PropBaseDados.TBExecutaSql($"Select * From {Tabela}", rs, ErrosRetorno) > 0 Then
                    Using fileStream = New FileStream(ArquivoTextoBackup, FileMode.Create)
                        Using sw = New StreamWriter(fileStream, Encoding.UTF8)
                            ' Tables larger than 200000 rows or wider than 80 columns switch the
                            ' export into its large-data mode. For example, 250000 rows or 81
                            ' columns turns it on.
                            Dim GrandesDados As Boolean = (rs.RecordCount > 200000 OrElse rs.FieldCount > 80)   ' Nível de otimização
                            rs.ExportToIni(String.Empty, sw, GrandesDados)
                            sw.Flush()
                            sw.Close()
                        End Using
                        fileStream.Close()
                    End Using
                    ' Only tables that were actually written are added to the zip list.
                    lista.AppendLine(ArquivoTextoBackup)
                Else
                    If Not String.IsNullOrWhiteSpace(ErrosRetorno) Then
                        Throw New Exception(ErrosRetorno)
                    End If
                End If
                rs.Dispose()
                rs = Nothing
            Next

            TabelaAtual = String.Empty

            ' Inclui arquivos adicionais na backup se houverem
            If Not ArquivosIncluirNoZip Is Nothing AndAlso ArquivosIncluirNoZip.Length > 0 Then
                ' Extra files go into the zip by their existing paths. They are not copied into
                ' the temp folder first.
                RaiseEvent Processando("Adicionando arquivos adicionais")
                For Each arquivo In ArquivosIncluirNoZip
                    lista.AppendLine(arquivo)
                Next
            End If

            Tabelas = Nothing
            RaiseEvent Processando("Compactando dados")
            ' Compresses every listed path into the temp zip. The split on Environment.NewLine
            ' turns the StringBuilder text back into separate paths.
            ZipArquivos(ArquivoDadosTemp, Split(lista.ToString, Environment.NewLine, , CompareMethod.Binary), String.Empty, False, True, String.Empty, 9, True)
            lista = Nothing

            ' Copies the finished zip to the chosen destination, then removes the temporary .bkp
            ' and db.ini files.
            CopiarArquivo(ArquivoDadosTemp, ArquivoDados, False, True)

            ApagarArquivosPasta(PastaTemp, "*.*", False, False, False)

            RaiseEvent Processando(String.Empty)
            RaiseEvent FinalizaProcesso()

            Visual.Forms.Cursor()
            Visual.Forms.DoEvents()

            ' On success, ErrosRetorno carries a confirmation message rather than an error.
            ErrosRetorno = $"Arquivo criado com sucesso: {ArquivoDados}"

            ' The result is whether the destination file exists after the copy, not merely that no
            ' exception occurred.
            Return ArquivoExiste(ArquivoDados, False)

        Catch ex As Exception
            ' Every failure ends the progress display and restores the cursor. The exception text
            ' gets the current table name appended, so the message shows which table stopped the
            ' backup.
            RaiseEvent FinalizaProcesso()
            Visual.Forms.Cursor()
            Visual.Forms.DoEvents()
            ErrosRetorno = $"{ex.ToString}{If(TabelaAtual.Length = 0, String.Empty, $"({TabelaAtual})")}"
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Unzips a backup into the temp folder and checks it. It then filters the tables, optionally
    ''' lets a handler choose them, and for each table deletes the existing rows and re-inserts the
    ''' saved ones. It returns True only when every selected table was written.
    ''' </summary>
    Public Function RestaurarBackup(Optional ByRef ArquivoDados As String = "", _
                                    Optional ByVal PerguntarNomeArquivo As Boolean = False, _
                                    Optional ByVal ExibirSelecaoTabelas As Boolean = True, _
                                    Optional ByRef ErrosRetorno As String = "", _
                                    Optional ByRef listaTabelasSistema As ITabelas = Nothing) As Boolean

        Dim i As Integer

        Try

            ' Uses the same default name rule as GerarBackup, so a backup made with default
            ' settings is found by name.
            If ArquivoDados.Length = 0 Then ArquivoDados = $"{PropBaseDados.Info.BaseDados}{Config.Sufixo}"

            If PerguntarNomeArquivo Then

                Dim NomePasta As String = RetornaNomePasta(ArquivoDados, True)
                RetornaExtensaoArquivo(ArquivoDados)

                If Not DialogoAbrirArquivo(ArquivoDados, Config.Dialogo, If(NomePasta.Length > 1, NomePasta, RetornaPastaDesktop()), "Carregar backup dos dados") Then
                    Return False
                End If

            End If

            Visual.Forms.Cursor(Cursors.WaitCursor)
            Visual.Forms.DoEvents()

            Dim PastaTemp As String = RetornaPastaTemp("TempDoubleBaseTexto")
            CriarPasta(PastaTemp)
            ApagarArquivosPasta(PastaTemp, "*.*", False, True, False)
            ' Unpacks into the shared temp folder. Every .bkp file found there is treated as one
            ' table to restore.
            Unzip(ArquivoDados, PastaTemp, , False, True, , String.Empty)
            Dim Tabelas() As String = ListarArquivos(PastaTemp, "*.bkp", True, False, , False)

            ' Valida arquivos do backup
            If Tabelas Is Nothing OrElse Tabelas.Count <= 0 Then
                Visual.Forms.Cursor()
                Visual.Forms.DoEvents()
                ErrosRetorno = "Arquivos da backup não encontrados ou inválidos"
                ApagarArquivosPasta(PastaTemp, "*.*", False, False, False)
                Return False
            End If

            ' When a table list is supplied, only files whose name (without extension) is a known
            ' table are kept. Any other table in the backup is silently skipped.
            If Not listaTabelasSistema Is Nothing Then
                Dim ListaArquivos As New List(Of String)
                For Each Arquivo In Tabelas
                    If listaTabelasSistema.GetTabelaIndex(RetornaNomeArquivo(Arquivo, False)) >= 0 Then ListaArquivos.Add(Arquivo)
                Next
                Tabelas = ListaArquivos.ToArray
            End If

            ' Validação da backup pelo idSistema
            Dim Arquivo_ini_db() As String = {}
            ' A backup without db.ini leaves the line array empty. The system-id check is then
            ' skipped, and the handler receives an empty description.
            If ArquivoExiste(String.Concat(PastaTemp, "db.ini"), False) Then Arquivo_ini_db = LerArquivoTextoLinhas(String.Concat(PastaTemp, "db.ini"), False, Encoding.UTF8, ErrosRetorno, False)
            With Config
                If .IdSistema <> String.Empty Then
                    Dim arquivosIni As New ArquivosIni
                    If arquivosIni.CarregarIni(Arquivo_ini_db, ErrosRetorno, True) Then
                        Dim idSistema As String = arquivosIni("Backup", "IdSistema")
                        ' The file is rejected only when its db.ini carries a non-empty IdSistema
                        ' that differs from this configuration. A db.ini without the key passes.
                        If idSistema <> String.Empty Then
                            If idSistema <> Config.IdSistema Then
                                Visual.Forms.Cursor()
                                Visual.Forms.DoEvents()
                                ErrosRetorno = $"O arquivo de backup é de outro sistema!{vbCrLf}Sistema do arquivo: {idSistema}{vbCrLf}Sistema a ser carregado: {Config.IdSistema}"
                                ApagarArquivosPasta(PastaTemp, "*.*", False, False, False)
                                Return False
                            End If
                        End If
                    End If
                End If
            End With

            ' This stays True unless a handler sets it to False. Without the selection event,
            ' every remaining table is restored.
            Dim PedirSelecaoTabelasRestauracao As Boolean = True
            If ExibirSelecaoTabelas Then RaiseEvent SelecionarTabelas(Tabelas, PedirSelecaoTabelasRestauracao, Join(Arquivo_ini_db, vbCrLf).Replace("[BACKUP]", String.Empty).Replace("[CONFIG]", String.Empty))
            If Not PedirSelecaoTabelasRestauracao Then
                Tabelas = Nothing
                Visual.Forms.Cursor()
                Visual.Forms.DoEvents()
                ApagarArquivosPasta(PastaTemp, "*.*", False, True, False)
                Return False
            End If

            RaiseEvent IniciaProcesso(Tabelas.Count)

            Dim HoraInicio As String = CStr(TimeOfDay)
            ' The existing table names are read once, before any table is deleted. The comparison
            ' ignores case because backup names are lowercased below.
            Dim TabelasBanco As New HashSet(Of String)(PropBaseDados.DBRetornaListaTabelas(), StringComparer.OrdinalIgnoreCase)
            i = 0
            Dim Tabela As String
            For Each Arquivo As String In Tabelas
                i += 1
                ' The table name comes from the file name, trimmed and lowercased. For example,
                ' ".../Clientes.bkp" becomes "clientes".
                Tabela = RetornaNomeArquivo(Arquivo, False).Trim.ToLower
                Dim lista As String() = LerArquivoTextoLinhas(Arquivo, False, Encoding.UTF8, ErrosRetorno, False)
                Dim Texto2 As String = $"{Tabela} ({i} de {Tabelas.Length})"
                RaiseEvent Processando($"Tabela: {Texto2}")
                ' Empty backup files are skipped, and the table they name is left as it is.
                If Arquivo.Length > 0 AndAlso Tabela.Length > 0 AndAlso lista.Length > 0 Then

                    Dim dsARQ As New Recordset()
                    dsARQ.OpenFromIni(lista, ErrosRetorno)
                    Dim TotalRegistrosTabela As Integer = dsARQ.RecordCount
                    ' A backup table missing from the database stops the whole restore. Tables
                    ' already handled stay as they were restored.
                    If Not TabelasBanco.Contains(Tabela) Then
                        ErrosRetorno = $"Tabela '{Tabela}' não existe ou a coluna indicada não existe."
                        Return False
                    End If
                    ' The existing rows are deleted first. The now-empty table is then queried
                    ' only to read its column list and column types.
                    PropBaseDados.TBExecutaSql($"Delete From {Tabela}")
                    Dim DsTabelaLimpa As Recordset = Nothing
                    PropBaseDados.TBExecutaSql($"Select * From {Tabela}", DsTabelaLimpa, ErrosRetorno)

                    ' Only columns that exist in both the backup and the current table are
                    ' restored. Columns found only in the backup are dropped.
                    Dim Campos() As String = Array.FindAll(dsARQ.GetFields(), Function(c) DsTabelaLimpa.FieldExists(c))
                    dsARQ.MoveFirst()

                    If Campos.Count <= 0 Then
                        ErrosRetorno = $"Tabela '{Tabela}' não existe ou a coluna indicada não existe."
                        Return False
                    End If

                    Visual.Forms.DoEvents()
                    RaiseEvent IniciaProcesso2(TotalRegistrosTabela)
                    ' Loops by the record count read when the file was opened, moving the cursor
                    ' one record per pass.
                    For J = 0 To TotalRegistrosTabela - 1

                        Dim Valores() As Object = {}
                        ReDim Valores(Campos.Count - 1)
                        For a As Integer = 0 To Campos.Count - 1

                            ' Values from Object columns are passed through unchanged. All other
                            ' values go through ProcessaApostrofe as text before being written.
                            If dsARQ.FieldType(Campos(a)) = TiposDadosDB.dbObject Then
                                Valores(a) = dsARQ.Value(Campos(a))
                            Else
                                Valores(a) = ProcessaApostrofe(dsARQ.ValueStr(Campos(a)))
                            End If

                            ' A missing value gets a default that matches the destination column
                            ' type. Dates become 1/1/1753, the same floor MontaSqlAdicionar uses,
                            ' and numeric types become "0".
                            If Valores(a) Is Nothing Then
                                Select Case DsTabelaLimpa.FieldType(Campos(a))
                                    Case TiposDadosDB.dbDate
                                        Valores(a) = #1/1/1753#
                                    Case TiposDadosDB.dbObject
                                        Valores(a) = New Byte() {}
                                    Case TiposDadosDB.dbByte, TiposDadosDB.dbInteger, TiposDadosDB.dbDouble, TiposDadosDB.dbAutoIncrement
                                        Valores(a) = "0"
                                    Case Else
                                        Valores(a) = String.Empty
                                End Select
                            End If
                        Next

                        ' A failed write ends the restore right away. The current table keeps only
                        ' the rows written so far, because its Delete has already run.
                        If Not PropBaseDados.TBGravaRegistro(Tabela, Campos, Valores, String.Empty, True, ErrosRetorno) Then Return False

                        dsARQ.MoveNext()
                        RaiseEvent Processando2($"Registro: {Texto2} ({J + 1} de {TotalRegistrosTabela})")

                    Next

                    Visual.Forms.DoEvents()
                    DsTabelaLimpa = Nothing
                    RaiseEvent FinalizaProcesso2()

                End If
            Next

            Tabelas = Nothing

            RaiseEvent FinalizaProcesso()

            ' On success, ErrosRetorno reports the start and end times of the restore.
            ErrosRetorno = $"Backup restaurado com sucesso! Início: {HoraInicio}, Fim: {CStr(TimeOfDay)}"

            ApagarArquivosPasta(PastaTemp, "*.*", False, True, False)

            Visual.Forms.Cursor()
            Visual.Forms.DoEvents()

            Return True

        Catch ex As Exception
            Visual.Forms.Cursor()
            Visual.Forms.DoEvents()
            ErrosRetorno = ex.ToString
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Processa a string SQL para adição de registro.
    ''' </summary>
    ''' <param name="NomeTabela">Nome da tabela.</param>
    ''' <param name="Campos">Nome dos campos a serem inseridos.</param>
    ''' <param name="Valores">Valores a serem para cada campo indicados em 'Campos()'.</param>
    ''' <param name="Criterios">Filtros que serão aplicados no SQL - valido apenas quando ForcarInclusao = False.</param>
    ''' <param name="ForcarInclusao">Força a criação apenas de SQL INSERT INTO ignorando o registro existente.</param>
    ''' <param name="TipoBancoDestino">Type of database in which the SQL string will be executed.</param>
    ''' <returns>Texto com comando SQL processado.</returns>
    Public Shared Function MontaSqlAdicionar(NomeTabela As String, Campos() As String, Valores() As Object, ByRef Criterios As String, _
                                      ForcarInclusao As Boolean, TipoBancoDestino As TiposDB, InfoCampos As Hashtable, _
                                      SeparadorData As String, ByRef ErrosRetorno As String, ByRef InstrucaoInsertInto As String, _
                                      Optional IgnorarCamposInexistentesDestino As Boolean = False) As String

        ' Builds an INSERT statement (when ForcarInclusao is True) or an UPDATE statement from
        ' parallel arrays of field names and values. Field types and text lengths come from
        ' InfoCampos, using lowercase keys "field|Tipo" and "field|Len".
        NomeTabela = NomeTabela.ToLower.Trim

        ' Monta o SQL com o comando de inserção
        Dim ResultadoSql As String = String.Empty
        Dim ResultadoDadosInsertinto = String.Empty
        Dim Valor As Object

        If ForcarInclusao Then
            ResultadoSql = $"Insert Into {NomeTabela}("
        Else
            ResultadoSql = $"Update {NomeTabela} Set "
        End If

        For i = 0 To Campos.Count - 1

            ' Prepara variaveis
            Dim NomeCampo As String = Campos(i)
            Valor = Valores(i)             ' Mantem nulos como eles estão, pois eles serão mantidos para ter o campo setado como nulo
            ' A field with an empty name is skipped. This can leave a trailing comma, which is
            ' removed after the loop.
            If NomeCampo.Equals(String.Empty) Then Continue For

            ' When enabled, fields with no type entry in InfoCampos are skipped rather than looked
            ' up.
            If IgnorarCamposInexistentesDestino Then
                If Not InfoCampos.ContainsKey(NomeCampo.ToLower & "|Tipo") Then Continue For
            End If

            Dim Aspas As String = String.Empty

            ' Processa conforme o tipo do campo
            Select Case DirectCast(InfoCampos(NomeCampo.ToLower & "|Tipo"), TiposDadosDB)
                Case TiposDadosDB.dbText
                    Aspas = "'"
                    If Valor Is Nothing Then
                        Valor = String.Empty
                    Else
                        If Trim(Valor.ToString).Contains("'") Then Valor = ProcessaApostrofe(Valor.ToString)
                        ' Text longer than the declared length is cut to fit, and a length of 0
                        ' means no limit. For example, Len 10 with a 14-character value keeps the
                        ' first 10 characters.
                        Dim NumeroCaracteres As Integer = Val(InfoCampos(NomeCampo.ToLower & "|Len"))
                        If NumeroCaracteres <> 0 AndAlso NumeroCaracteres < Valor.ToString.Length Then
                            Valor = Valor.ToString.Substring(0, Val(InfoCampos(NomeCampo.ToLower & "|Len")))
                        End If
                    End If
                Case TiposDadosDB.dbDate
                    Aspas = SeparadorData
                    ' Empty values, values that are not dates, and dates before 1/1/1753 are all
                    ' raised to 1/1/1753. SQLite then gets CDataJapones formatting, and other
                    ' databases get CDataEua formatting.
                    If Valor Is Nothing OrElse Not IsDate(Valor) OrElse CDate(Valor) < #1/1/1753# Then
                        Valor = #1/1/1753#
                    End If
                    If TipoBancoDestino = TiposDB.SqLite Then
                        Valor = CDataJapones(Valor.ToString, False)
                    Else
                        Valor = CDataEua(Valor.ToString, False, "'")
                    End If
                Case TiposDadosDB.dbByte, TiposDadosDB.dbInteger
                    If Valor Is Nothing Then
                        Valor = 0
                    ElseIf Valor.Equals("sim") OrElse Valor.Equals(True) Then
                        Valor = 1
                    ElseIf Valor.Equals("não") OrElse Valor.Equals(False) Then
                        Valor = 0
                    End If
                    Valor = CInt(Val(Valor))
                Case TiposDadosDB.dbDouble
                    If Valor Is Nothing Then Valor = 0
                    Valor = ValExStr(Valor.ToString, True)
                ' Object fields cannot be written as SQL text. The whole statement is abandoned,
                ' returning an empty string and setting ErrosRetorno.
                Case TiposDadosDB.dbObject
                    ErrosRetorno = "Não pode usar campos do tipo 'Object' no SQL direto."
                    Return String.Empty
                Case TiposDadosDB.dbMemo
                    Aspas = "'"
                    If Valor Is Nothing Then
                        Valor = String.Empty
                    ElseIf Trim(Valor.ToString).Contains("'") Then
                        Valor = ProcessaApostrofe(Valor.ToString)
                    End If
            End Select

            ' For INSERT, column names and values are collected in two separate strings. The last
            ' column closes the name list with ")". For example, fields {Id, Nome} give "Insert
            ' Into t(id,nome)" and values "1,'abc'".
            If ForcarInclusao Then
                ResultadoSql &= $"{LCase(NomeCampo)}{If(i < Campos.Count - 1, ",", ")")}"
                ResultadoDadosInsertinto &= $"{Aspas}{Valor.ToString}{Aspas}{If(i < Campos.Count - 1, ",", "")}"
            Else
                ResultadoSql &= $"{NomeCampo.ToLower}={Aspas}{Valor.ToString}{Aspas}{If(i < Campos.Count - 1, ",", String.Empty)}"
            End If

        Next

        ' Removes a trailing comma left when the last field was skipped. For an INSERT, the
        ' closing parenthesis is then added back below.
        If Right(ResultadoSql.Trim, 1) = "," Then
            ResultadoSql = ResultadoSql.Trim
            ResultadoSql = Left(ResultadoSql, Len(ResultadoSql) - 1)
            ResultadoSql &= ""
        End If

        If ResultadoDadosInsertinto.Trim.EndsWith(",") Then
            ResultadoDadosInsertinto = ResultadoDadosInsertinto.Trim
            ResultadoDadosInsertinto = ResultadoDadosInsertinto.Substring(0, ResultadoDadosInsertinto.Length - 1)
            ResultadoDadosInsertinto &= ""
        End If

        If ForcarInclusao AndAlso Not ResultadoSql.Trim.EndsWith(")") Then ResultadoSql = ResultadoSql.Trim & ")"

        ' For SQL Server, the "Insert Into ...(cols); " part is returned through
        ' InstrucaoInsertInto, and the function returns only "values (...)". Every other database
        ' gets the whole statement in the return value.
        If ForcarInclusao AndAlso TipoBancoDestino = TiposDB.SqlServer Then
            InstrucaoInsertInto = ResultadoSql & "; "
            ResultadoSql = $" values ({ResultadoDadosInsertinto})"
        ElseIf ForcarInclusao Then
            Select Case TipoBancoDestino
                Case TiposDB.SqLite, TiposDB.PostgreSQL
                    ResultadoSql &= $" values ({ResultadoDadosInsertinto})"
                Case Else
                    ResultadoSql &= $" values ({ResultadoDadosInsertinto})"
            End Select
        Else
            ' For UPDATE, Criterios is appended as the Where clause. With empty Criterios no Where
            ' is added, so the statement applies to every row.
            If Criterios.Length > 0 Then ResultadoSql &= $" Where {Criterios.Trim}"
        End If

        Return Trim(ResultadoSql)

    End Function

End Class
End Namespace
