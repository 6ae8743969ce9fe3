Imports System.IO

Namespace Dados
''' <summary>
''' Exports every table of the connected database into one compressed backup file and restores such
''' files into the same connection. It also offers shared helpers that import recordset data into a
''' table and build insert or update SQL text. Progress is reported through the events, and a
''' restore raises SelecionarTabelas before any table is emptied.
''' </summary>
Public NotInheritable Class ExportaBaseDados

  ''' <summary>
  ''' Settings that tie backup files to one system. Extensao is the file extension, Sufixo is
  ''' appended to the database name to form the default file name, Dialogo is the file-dialog filter
  ''' text and Sistema identifies the exporting system.
  ''' </summary>
  Public Structure ConfigExportaBaseDados
    Public Extensao, Sufixo, Dialogo As String
    Public Sistema As Licencas.Lorrania.SistemasLorrania
    ''' <summary>
    ''' The enum member name as text. Export writes it to inicio.ini as app_exportador, and restore
    ''' compares the value read back from a backup against it.
    ''' </summary>
    Public ReadOnly Property IdSistema As String
      Get
        Return Sistema.ToString
      End Get
    End Property
  End Structure

#Region "Eventos"
  ''' <summary>
  ''' IniciaProcesso, Processando and FinalizaProcesso report overall progress, one step per table.
  ''' The "2" events report per-record progress inside the table currently being restored.
  ''' </summary>
  Public Event IniciaProcesso(ByVal Tabelas As Integer)
  Public Event Processando(ByVal Status As String)
  Public Event FinalizaProcesso()

  Public Event IniciaProcesso2(ByVal Tabelas As Integer)
  Public Event Processando2(ByVal Status As String)
  Public Event FinalizaProcesso2()

  ''' <summary>
  ''' Raised during restore after the backup is unpacked and checked, and before any data is
  ''' deleted. Handlers may replace the list of table files through the ByRef array and set Ok to
  ''' False to cancel. Informacoes is the inicio.ini text with &lt;br&gt; and &lt;br/&gt; removed.
  ''' </summary>
  Public Event SelecionarTabelas(ByRef Tabelas As String(), ByRef Ok As Boolean, ByVal Informacoes As String)
#End Region

#Region "Propriedades"
  Public Property Config As ConfigExportaBaseDados
  Public Property ExtensaoPadraoArquivoExportacao As String = "zipr"
  Public ReadOnly Property BaseDados As BaseDados
    Get
      Return p_BaseDados
    End Get
  End Property
#End Region

#Region "Variaveis Privadas"
  ''' <summary>
  ''' Connection received by the constructor; every SQL statement in the instance methods runs
  ''' through it.
  ''' </summary>
  Private p_BaseDados As BaseDados = Nothing
#End Region

#Region "Propriedades Privadas"

#End Region

#Region "Contrutor Classe"
  ''' <summary>
  ''' Keeps the given configuration as is. Config is a structure, so the assignment stores a copy,
  ''' and later changes to the caller's variable do not reach this instance.
  ''' </summary>
  Public Sub New(ByRef ConexaoBaseDados As BaseDados, ByRef Config As ExportaBaseDados.ConfigExportaBaseDados)
    MyBase.New()
    p_BaseDados = ConexaoBaseDados
    Me.Config = Config
  End Sub

  ''' <summary>
  ''' Derives the configuration from the system value. Example: with a database named "loja", the
  ''' first case gives the default file "loja_bkp.rluz" and the second gives "loja.hkz". Any other
  ''' enum value leaves Extensao, Sufixo and Dialogo as Nothing, so only Sistema and IdSistema carry
  ''' information.
  ''' </summary>
  Public Sub New(ConexaoBaseDados As BaseDados, Sistema As NORRARA.Licencas.Lorrania.SistemasLorrania)
    MyBase.New()
    p_BaseDados = ConexaoBaseDados
    Dim newConfig As New ConfigExportaBaseDados
    newConfig.Sistema = Sistema
    Select Case Sistema
      Case Licencas.Lorrania.SistemasLorrania.RufusQuadatro
        newConfig.Extensao = "rluz"
        newConfig.Sufixo = "_bkp" & "." & newConfig.Extensao
        ' WinForms filter format: the description comes before "|" and the file pattern after it.
        newConfig.Dialogo = "Arquivo Backup Dados Rufus Quadatro" & " (*." & newConfig.Extensao & ") | *." & newConfig.Extensao
      Case Licencas.Lorrania.SistemasLorrania.Homunk
        newConfig.Extensao = "hkz"
        newConfig.Sufixo = "." & newConfig.Extensao
        newConfig.Dialogo = "Arquivo Backup Dados Homunk" & " (*." & newConfig.Extensao & ") | *." & newConfig.Extensao
    End Select
    Me.Config = newConfig
  End Sub
#End Region

#Region "Funções"
  ''' <summary>
  ''' Gera arquivo de dados de todas tabelas da base de dados
  ''' </summary>
  ''' <param name="ArquivoDados">Nome/Caminho do arquivo de dados</param>
  ''' <param name="PerguntarNomeArquivo"></param>
  ''' <param name="Obs">Alguma observação extra sobre esta cópia</param>
  ''' <param name="ErrosRetorno"></param>
  ''' <param name="ArquivosIncluirNoZip">Lista de arquivos ou pastas para incluir no zip de backup dos dados</param>
  Public Function GerarArquivoDados(Optional ByRef ArquivoDados As String = "", Optional ByVal PerguntarNomeArquivo As Boolean = False, Optional ByVal Obs As String = "", Optional ByRef ErrosRetorno As String = "", Optional ArquivosIncluirNoZip() As String = Nothing) As Boolean
    Dim Tabelas() As String = Nothing
    Dim Tabela As String = String.Empty
    Dim Ini As ArquivosIni
    Dim PastaDestino As String, PastaSaida As String, ArquivoTabela As String
    Dim Conteudo As Text.StringBuilder
    Dim rset As Recordset

    Try
      ' An empty name defaults to the database name plus Sufixo. The parameter is ByRef, so the
      ' caller receives the final path, including one chosen in the dialog.
      If ArquivoDados.Length = 0 Then ArquivoDados = p_BaseDados.Info.BaseDados & Me.Config.Sufixo


      ' The dialog opens in the folder of the current name, or on the desktop when that folder
      ' text has one character or less. Cancelling returns False before any file is touched.
      If PerguntarNomeArquivo Then
        Dim DiretorioOrigem As String = Arquivos.RetornaNomePasta(ArquivoDados, True)
        Dim Filtro As String = Arquivos.RetornaExtensaoArquivo(ArquivoDados)
        If Not Arquivos.DialogoSalvarArquivo(ArquivoDados, Me.Config.Dialogo, Filtro, If(DiretorioOrigem.Length <= 1, Arquivos.RetornaPastaDesktop, DiretorioOrigem), "Salvar dados", True) Then Return False
      End If

      ' DoEvents after the cursor change lets the window repaint before the long export blocks the
      ' UI thread.
      Visual.WinForms.Base.AtualizaCursor(Cursors.WaitCursor)
      Visual.WinForms.Base.DoEvents()

      Tabelas = p_BaseDados.DBRetornaListaTabelas().ToArray
      ' The announced total is the table count plus 4 fixed steps, plus 1 when an extra-file array
      ' is passed. Example: 10 tables and an extra-file array give 15.
      RaiseEvent IniciaProcesso(Tabelas.Count + 4 + If(ArquivosIncluirNoZip Is Nothing, 0, 1))

      ' The "dbfw" temp folder is created and emptied so files left by an earlier run are not
      ' zipped again. RestaurarArquivoDados unpacks into the same folder.
      PastaDestino = Arquivos.RetornaPastaTemp("dbfw")
      Arquivos.CriarPasta(PastaDestino)
      Arquivos.ApagarArquivosPasta(PastaDestino)
      ' The zip is built in a temp folder and only then copied to the destination. Any zip left by
      ' a previous run is deleted first.
      PastaSaida = Arquivos.RetornaPastaTemp("zip") & "\" & "dados_dbfw.zip"

      Arquivos.ApagarArquivo(PastaSaida)
      RaiseEvent Processando(String.Empty)

      Arquivos.ApagarArquivo(PastaDestino & "\" & "inicio.ini", False, False)

      'Extraindo dados para pasta
      Ini = New ArquivosIni()
      Ini("dados", "data_exportacao") = Today.ToString
      Ini("dados", "hora_exportacao") = Now.TimeOfDay.ToString
      Ini("dados", "fonte_nome") = p_BaseDados.Info.BaseDados
      Ini("dados", "fonte_servidor") = p_BaseDados.Info.Servidor
      Ini("dados", "fonte_tipo") = p_BaseDados.Info.Tipo.ToString
      Ini("dados", "obs") = Obs

      Ini("dados", "app_exportador") = Me.Config.IdSistema

      Arquivos.GravarArquivoTexto(PastaDestino & "\" & "inicio.ini", Ini.ToString, False, True, System.Text.Encoding.UTF8)

      Ini = Nothing

      Conteudo = New System.Text.StringBuilder
      ' Conteudo collects one path per line. The text is later split on vbNewLine to become the
      ' list of files to zip, with inicio.ini first.
      Conteudo.AppendLine(PastaDestino & "\" & "inicio.ini")

      RaiseEvent Processando(String.Empty)
      Dim passo As Integer = 0
      For Each Tabela In Tabelas
        passo += 1
        RaiseEvent Processando("Exportando dados da tabela " & Tabela & "... (" & passo & "/" & Tabelas.Length & ")")

        ArquivoTabela = PastaDestino & Tabela & ".ini"
        Arquivos.ApagarArquivo(ArquivoTabela)

        ' Cleared for each table so an error message from a previous table is not taken as this
        ' table's failure.
        ErrosRetorno = String.Empty
        rset = Nothing
        ' When the select returns a positive result, the rows are written to the table's .ini file
        ' and that file is added to the zip list. Otherwise, non-empty error text aborts the whole
        ' export through the catch block. A result with no error text only skips the table, so no
        ' file is added for it.
        If p_BaseDados.TBExecutaSql("Select * from " & Tabela, rset, ErrosRetorno) > 0 Then
          Using fs = New FileStream(ArquivoTabela, FileMode.Create)
            Using sw = New StreamWriter(fs, System.Text.Encoding.UTF8)
              ' The third argument is True when the table has more than 200000 records or more
              ' than 80 fields. Example: 250000 rows with 10 fields gives True, and 1000 rows with
              ' 90 fields also gives True.
              rset.ExportToIni(String.Empty, sw, rset.RecordCount > 200000 OrElse rset.FieldCount > 80)
              sw.Flush()
              sw.Close()
            End Using
            fs.Close()
          End Using
          Conteudo.AppendLine(ArquivoTabela)
        Else
          'Erro
          If String.IsNullOrWhiteSpace(ErrosRetorno) = False Then Throw New Exception(ErrosRetorno)
        End If
        rset.Dispose()
        rset = Nothing
      Next
      ' Cleared after the loop so the catch block appends a table name to the error only when the
      ' failure happened while a table was being exported.
      Tabela = String.Empty

      ' Extra files and folders are only added to the path list. They are zipped from where they
      ' are, not copied into the temp folder.
      If Not ArquivosIncluirNoZip Is Nothing AndAlso ArquivosIncluirNoZip.Count > 0 Then
        RaiseEvent Processando("Coletando arquivos adicionais para exportação dos dados...")
        For Each arquivo As String In ArquivosIncluirNoZip
          Conteudo.AppendLine(arquivo)
        Next
      End If
      Tabelas = Nothing

      RaiseEvent Processando("Compactando backup dos dados...")

      'Compactando
      ArquivosZip.ZipArquivos(PastaSaida,
                              Split(Conteudo.ToString, vbNewLine),
                              String.Empty, False, True, String.Empty, 9, True)
      Conteudo = Nothing

      ' The finished zip is copied to the chosen path, and then the temp table files are removed.
      Arquivos.CopiarArquivo(PastaSaida, ArquivoDados)

      Arquivos.ApagarArquivosPasta(PastaDestino)
      RaiseEvent Processando(String.Empty)
      RaiseEvent FinalizaProcesso()
      Visual.WinForms.Base.AtualizaCursor()
      Visual.WinForms.Base.DoEvents()
      ' On success ErrosRetorno carries a message rather than an error. The return value depends
      ' on whether the destination file exists after the copy.
      ErrosRetorno = "Arquivo de dados salvo com sucesso: " & ArquivoDados & vbNewLine & "Clique em Dados --> Restaura Base de Dados --> Restaurar Dados a partir de um Arquivo de Dados em qualquer momento para poder diminuir o tempo de avaliação"
      Return Arquivos.ArquivoExiste(ArquivoDados)
    Catch ex As Exception
      RaiseEvent FinalizaProcesso()
      Visual.WinForms.Base.AtualizaCursor()
      Visual.WinForms.Base.DoEvents()
      ' The full exception text is returned, plus the name of the table being exported when the
      ' failure happened inside the loop.
      ErrosRetorno = ex.ToString() & If(Tabela.Length = 0, String.Empty, " (" & Tabela & ")")
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Retorna um recorset com os dados nele existentes
  ''' </summary>
  ''' <param name="ArquivoDados"></param>
  ''' <param name="PerguntarNomeArquivo"></param>
  ''' <param name="ExibirSelecaoTabelas"></param>
  ''' <param name="ErrosRetorno"></param>
  Public Function RestaurarArquivoDados(Optional ByRef ArquivoDados As String = "",
                                        Optional ByVal PerguntarNomeArquivo As Boolean = False,
                                        Optional ByVal ExibirSelecaoTabelas As Boolean = False,
                                        Optional ByRef ErrosRetorno As String = "",
                                        Optional ByRef listaTabelasSistema As ITabelas = Nothing,
                                        Optional PermiteImportarEmLote As Boolean = True
                                        ) As Boolean
    Dim Pasta As String
    Dim Tabelas() As String = Nothing
    Dim rset As Recordset
    Dim Tabela As String

    Try
      ' Uses the same default as export, so a backup saved under the default name is found again
      ' without a dialog.
      If ArquivoDados.Length = 0 Then ArquivoDados = p_BaseDados.Info.BaseDados & Me.Config.Sufixo

      If PerguntarNomeArquivo Then
        Dim DiretorioOrigem As String = Arquivos.RetornaNomePasta(ArquivoDados, True)
        Dim Filtro As String = Arquivos.RetornaExtensaoArquivo(ArquivoDados)
        If Arquivos.DialogoAbrirArquivo(ArquivoDados, Me.Config.Dialogo, If(DiretorioOrigem.Length <= 1, Arquivos.RetornaPastaDesktop, DiretorioOrigem), "Abrir dados") = False Then Return False
      End If

      Visual.WinForms.Base.AtualizaCursor(Cursors.WaitCursor)
      Visual.WinForms.Base.DoEvents()

      Pasta = Arquivos.RetornaPastaTemp("dbfw")

      Arquivos.CriarPasta(Pasta)
      ' The folder is emptied before unzipping so stale .ini files from an earlier export or
      ' restore are not treated as tables.
      Arquivos.ApagarArquivosPasta(Pasta, , , True)

      ArquivosZip.Unzip(ArquivoDados, Pasta)

      ' Every .ini file extracted counts as a table file, including inicio.ini; the restore loop
      ' skips that one by name.
      Tabelas = Arquivos.ListarArquivos(Pasta, "*.ini")

      If Tabelas Is Nothing OrElse Tabelas.Count <= 0 Then
        Visual.WinForms.Base.AtualizaCursor()
        Visual.WinForms.Base.DoEvents()
        ErrosRetorno = "Não existem tabelas no arquivo de dados."
        Arquivos.ApagarArquivosPasta(Pasta)
        Return False
      End If

      'No caso arquivo de dados Homunk existira um arquivo chamado 'conteudo_arquivos.txt' com o detalhamento sobre registros ja lançados. No caso do rufus, tera que fazer isso manualmente
      'Este codigo verificar se a licença informada é compativel, e considera incompativel tambem se nao existir a tabela 'cfg_app'
      'Tem o problema tambem de casos como licencas/pacotes de sistemas diferentes com diferentes tabelas, exemplo: homunk, livromania, etc..

      If listaTabelasSistema IsNot Nothing Then
        Dim tableListOk As New List(Of String)
        For Each nomeCompletoTab As String In Tabelas
          Dim nomeTabelaLocal As String = Arquivos.RetornaNomeArquivo(nomeCompletoTab, False)
          Dim idxTabela As Integer = listaTabelasSistema.GetTabelaIndex(nomeTabelaLocal)
          If idxTabela >= 0 Then tableListOk.Add(nomeCompletoTab)
        Next
        Tabelas = tableListOk.ToArray
      End If

      Dim conteudoInicio As String() = New String() {}

      ' The header is optional. Without inicio.ini, conteudoInicio stays empty, and the system
      ' check below finds no exporter id.
      If Arquivos.ArquivoExiste(Pasta & "\" & "inicio.ini") Then
        conteudoInicio = Arquivos.LerArquivoTextoLinhas(Pasta & "\" & "inicio.ini", False, System.Text.Encoding.UTF8, ErrosRetorno)
      End If


      ' A backup whose app_exportador differs from this instance's IdSistema is rejected and the
      ' temp folder is cleared. The backup passes the check when the header cannot be loaded or
      ' has no app_exportador value.
      If Config.IdSistema <> String.Empty Then 'restaurando dados de outra base
        Dim cfgBase As New ArquivosIni
        If cfgBase.CarregarIni(conteudoInicio, ErrosRetorno) = True Then
          Dim sIdSistema As String
          sIdSistema = cfgBase("dados", "app_exportador")
          If sIdSistema <> String.Empty Then
            If sIdSistema <> Config.IdSistema Then
              Visual.WinForms.Base.AtualizaCursor()
              Visual.WinForms.Base.DoEvents()
              ErrosRetorno = "O arquivo de restauração foi exportado do sistema " & sIdSistema & " e é incompátivel com o sistema " & Config.IdSistema & "."
              Arquivos.ApagarArquivosPasta(Pasta)
              Return False
            End If
          End If
        End If
      End If

      Dim restaurar As Boolean = True
      ' restaurar starts as True, so with no handler attached every listed table is restored. The
      ' handler receives the full file paths and may change the list.
      RaiseEvent SelecionarTabelas(Tabelas, restaurar, Join(conteudoInicio, vbNewLine).Replace("<br>", String.Empty).Replace("<br/>", String.Empty))
      If restaurar = False Then
        Tabelas = Nothing
        Visual.WinForms.Base.AtualizaCursor()
        Visual.WinForms.Base.DoEvents()
        Arquivos.ApagarArquivosPasta(Pasta, , , True)
        Return False
      End If

      RaiseEvent IniciaProcesso(Tabelas.Count)

      ' Start time is kept as text for the final message.
      Dim DtInicial As String = TimeOfDay

      ' Case-insensitive set, so the lower-cased name taken from the file matches the table
      ' however the database spells it.
      Dim tabelasBase As New HashSet(Of String)(p_BaseDados.DBRetornaListaTabelas(), StringComparer.OrdinalIgnoreCase)

      Dim i As Integer = 0
      For Each Arquivo As String In Tabelas
        i += 1
        ' The table name is the file's base name, trimmed and lower-cased. Example:
        ' "...\dbfw\Clientes.ini" becomes "clientes".
        Tabela = Arquivos.RetornaNomeArquivo(Arquivo, False).Trim.ToLower
        'Pode-se usar a funcao 'ImportaArquivosRecordset' após criar um 'Recordset.FromIni()'
        Dim Conteudo() As String = Arquivos.LerArquivoTextoLinhas(Arquivo, False, System.Text.Encoding.UTF8, ErrosRetorno)
        Dim Status As String = Tabela & "... (" & i & "/" & Tabelas.Length & ")"

        RaiseEvent Processando("Processando tabela " & Status & "...")

        ' Skips the header file, empty files and empty names. A table missing from the database
        ' stops the restore with False, and the remaining files are not processed.
        If Arquivo.Length > 0 AndAlso Tabela.Length > 0 AndAlso Tabela <> "inicio" AndAlso Conteudo.Length > 0 Then
          If Not tabelasBase.Contains(Tabela) Then
            ErrosRetorno = "Não é possível processar a tabela " & Tabela & " pois ela não existe na base de dados."
            Return False
          End If
          Dim rset_Principal As New Recordset
          Dim Chave As String()
          ' Parses the .ini lines into an in-memory recordset; parse errors go into ErrosRetorno.
          rset_Principal.OpenFromIni(Conteudo, ErrosRetorno)
          Dim regData As Integer = rset_Principal.RecordCount
          ' Existing rows are deleted before inserting. The select that follows reads the
          ' destination table so its field types can be checked below.
          p_BaseDados.TBExecutaSql("delete from " & Tabela)
          rset = Nothing
          p_BaseDados.TBExecutaSql("Select * from " & Tabela, rset, ErrosRetorno)

          rset_Principal.MoveFirst()
          Chave = New String() {}
          Dim ExigeInsertRegistroPorRegistro As Boolean = False

          ' Chave collects the fields from the file that also exist in the destination table. It
          ' becomes the column list of every insert, so fields found only in the file are dropped.
          For i2 As Short = 0 To rset_Principal.FieldCount - 1
            If p_BaseDados.TBCampoExiste(Tabela, rset_Principal(i2)) Then
              'Há motivos para não inserir um campo de cod_empresa na tabela pais, ja que não é multiempresa.
              ReDim Preserve Chave(Chave.Count)
              Chave(Chave.Count - 1) = rset_Principal(i2)
              'Desnecessario usar o 'recordset_Principal' pois mesmo que no recordset_Principal um campo tenha tipo object
              'Já que veio de um arquivo ini o tipo seria object (texto puro, sem conversao de tipo), no outro recordset
              'realmente temos o tipo correto reconhecido na base de dados
              If ExigeInsertRegistroPorRegistro = False AndAlso rset.FieldType(rset_Principal(i2)) = IRecordset.TiposDadosDB.dbObject Then
                ExigeInsertRegistroPorRegistro = True
              End If
            End If
          Next

          Dim Instrucao_RegData As String = String.Empty
          ' Batching is used only for MySql when PermiteImportarEmLote is True. In that case "
          ' values" follows the column list of the batched INSERT. Every other database type is
          ' written row by row.
          If PermiteImportarEmLote = True AndAlso p_BaseDados.Info.Tipo = TiposBaseDados.MySql Then
            Instrucao_RegData = " values"
          Else
            ExigeInsertRegistroPorRegistro = True
          End If

          ' With no matching column there is nothing to insert, so the restore stops here. The
          ' table was already emptied above.
          If Chave.Count <= 0 Then
            ErrosRetorno = "Não é possível processar a tabela " & Tabela & " pois a chave é insuficiente ou não possui campo(s) correspondente(s)."
            Return False
          End If

          Visual.WinForms.Base.DoEvents()
          Dim cmdInsert As String = String.Empty

          RaiseEvent IniciaProcesso2(regData)
          For iReg As Integer = 0 To regData - 1

            ' One value per Chave entry, in the same order, so names and values line up for
            ' TBGravaRegistro.
            Dim vlr_proc(-1) As Object
            ReDim vlr_proc(Chave.Count - 1)
            For iChave As Integer = 0 To Chave.Count - 1
              ' Object values from the file are kept as they are. Every other value is read as
              ' text and passed through ProcessaApostrofe before being written.
              If rset_Principal.FieldType(Chave(iChave)) = IRecordset.TiposDadosDB.dbObject Then
                vlr_proc(iChave) = rset_Principal.Value(Chave(iChave))
              Else
                vlr_proc(iChave) = SqlConverte.ProcessaApostrofe(rset_Principal.ValueStr(Chave(iChave)))
              End If

              ' Nothing is replaced by a default that fits the destination column type. A date
              ' becomes 1/1/1753, an object becomes an empty byte array, numeric and
              ' auto-increment columns become "0", and anything else becomes an empty string.
              If vlr_proc(iChave) Is Nothing Then
                Select Case rset.FieldType(Chave(iChave))
                  Case IRecordset.TiposDadosDB.dbDate
                    vlr_proc(iChave) = #1/1/1753#
                  Case IRecordset.TiposDadosDB.dbObject
                    vlr_proc(iChave) = New Byte() {}
                  Case IRecordset.TiposDadosDB.dbByte, IRecordset.TiposDadosDB.dbInteger, IRecordset.TiposDadosDB.dbDouble, IRecordset.TiposDadosDB.dbAutoIncrement
                    vlr_proc(iChave) = "0"
                  Case Else
                    vlr_proc(iChave) = String.Empty
                End Select
              End If
            Next

            ' The per-row path returns False on the first failed write. The batch path passes True
            ' as the last argument to get the row's SQL text in strSqlDisplay and collects it.
            If ExigeInsertRegistroPorRegistro Then
              If Not p_BaseDados.TBGravaRegistro(Tabela, Chave, vlr_proc, String.Empty, True, ErrosRetorno) Then Return False
            Else
              Dim strSqlDisplay As String = String.Empty
              p_BaseDados.TBGravaRegistro(Tabela, Chave, vlr_proc, String.Empty, True, ErrosRetorno, strSqlDisplay, String.Empty, String.Empty, True)
              ' Each row fragment is preceded by a line feed and followed by a comma.
              cmdInsert &= Chr(10) & strSqlDisplay & ","
              ' Once the collected text passes 500000 characters, the INSERT header with the
              ' column list is prepended and the statement runs. Any error text aborts the
              ' restore, and the buffer is reset for the next rows.
              If cmdInsert.Length > 500000 AndAlso cmdInsert.Length > 0 Then
                cmdInsert = "INSERT INTO " & Tabela & " (" & Join(Chave, ",") & ")" & Instrucao_RegData & Left(cmdInsert, Len(cmdInsert) - 2)
                ErrosRetorno = String.Empty
                p_BaseDados.TBExecutaSql(cmdInsert, ErrosRetorno, String.Empty, Nothing, False)
                If Not String.IsNullOrWhiteSpace(ErrosRetorno) Then Return False
                cmdInsert = String.Empty
              End If
            End If


            rset_Principal.MoveNext()
            RaiseEvent Processando2("Tabela " & Status & "... (" & iReg + 1 & "/" & regData & ")")
          Next
          ' Sends whatever rows remain after the last full batch.
          If cmdInsert.Length > 0 Then
            cmdInsert = "INSERT INTO " & Tabela & " (" & Join(Chave, ",") & ")" & Instrucao_RegData & Left(cmdInsert, Len(cmdInsert) - 2)
            ErrosRetorno = String.Empty
            p_BaseDados.TBExecutaSql(cmdInsert, ErrosRetorno, String.Empty, Nothing, False)
            If Not String.IsNullOrWhiteSpace(ErrosRetorno) Then Return False
            cmdInsert = String.Empty
          End If
          Visual.WinForms.Base.DoEvents()
          ' Both recordsets are released before the next table file is read.
          If rset IsNot Nothing Then rset.Dispose()
          rset = Nothing
          rset_Principal.Dispose()

          RaiseEvent FinalizaProcesso2()
        End If

      Next

      Tabelas = Nothing
      RaiseEvent FinalizaProcesso()
      ' On success ErrosRetorno holds a message with the start and end times of the restore.
      ErrosRetorno = "Dados restaurados com sucesso " & DtInicial & " - " & TimeOfDay & "."

      Arquivos.ApagarArquivosPasta(Pasta, , , True)

      Visual.WinForms.Base.AtualizaCursor()
      Visual.WinForms.Base.DoEvents()

      Return True
    Catch ex As Exception
      Visual.WinForms.Base.AtualizaCursor()
      Visual.WinForms.Base.DoEvents()
      ErrosRetorno = ex.ToString
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Overload for raw .ini lines. It parses them into a recordset and delegates to the overload
  ''' below with IgnorarLinhasMarcadasRecordset set to False. An exception returns its message and
  ''' False.
  ''' </summary>
  Public Shared Function ImportaArquivosRecordset(
                                                 ByRef vBaseDados As BaseDados,
                                                 ByVal NomeTabela As String,
                                                 ByVal ConteudoRecordset() As String,
                                                 ByRef ErrosRetorno As String,
                                                 ByRef RegAfetados As Integer,
                                                 ByVal ZerarTabelaDestinoAntes As Boolean,
                                                 ByVal IgnorarCamposInexistentesDestino As Boolean,
                                                 ByVal ImportarLinhaPorLinha As Boolean,
                                                 Optional ByVal subExibeProcessando As EventHandler(Of NORRARA.Visual.ProgressoEventArgs) = Nothing
                                                ) As Boolean
    Try
      ErrosRetorno = String.Empty
      RegAfetados = 0
      Dim rset As New Recordset
      rset.OpenFromIni(ConteudoRecordset, String.Empty)
      Return ImportaArquivosRecordset(vBaseDados, NomeTabela, rset, ErrosRetorno, RegAfetados,
                                      ZerarTabelaDestinoAntes, IgnorarCamposInexistentesDestino,
                                      ImportarLinhaPorLinha, subExibeProcessando, False)
    Catch ex As Exception
      ErrosRetorno = ex.Message
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Imports the rows of rsetDados into a table. It resolves the table name, optionally empties the
  ''' table and reads the destination schema. Rows are then written one by one through
  ''' TBGravaRegistro or in batches of 100 built by MontaSqlAtualizarTabela. RegAfetados counts the
  ''' rows handed to the database, and the optional callback receives start, per-row and final
  ''' progress.
  ''' </summary>
  Public Shared Function ImportaArquivosRecordset(
                                                 ByRef vBaseDados As BaseDados,
                                                 ByVal NomeTabela As String,
                                                 ByRef rsetDados As Recordset,
                                                 ByRef ErrosRetorno As String,
                                                 ByRef RegAfetados As Integer,
                                                 ByVal ZerarTabelaDestinoAntes As Boolean,
                                                 ByVal IgnorarCamposInexistentesDestino As Boolean,
                                                 ByVal ImportarLinhaPorLinha As Boolean,
                                                 Optional ByVal subExibeProcessando As EventHandler(Of NORRARA.Visual.ProgressoEventArgs) = Nothing,
                                                 Optional IgnorarLinhasMarcadasRecordset As Boolean = False
                                                ) As Boolean
    Try
      ErrosRetorno = String.Empty
      RegAfetados = 0

      ''Tenta pegar nome tabela
      If NomeTabela Is Nothing OrElse NomeTabela.Length = 0 Then
        NomeTabela = rsetDados.SourceName
        If NomeTabela.ToLower.Trim.StartsWith("select ") OrElse NomeTabela.ToLower.Contains(" from ") Then
          Dim lst As List(Of SqlAnalisa.InstrucaoSql) = SqlAnalisa.DesmontaSql(NomeTabela)
          If lst.Count > 0 Then
            NomeTabela = lst(0).Tabela
            If NomeTabela.Contains(",") Then
              Dim lstTabelas() As String = NomeTabela.Split(","c)
              If lstTabelas.Count > 0 Then NomeTabela = Trim(lstTabelas(0))
            End If
          End If
          lst = Nothing
        End If
      End If


      'Apaga dados existentes
      If ZerarTabelaDestinoAntes Then vBaseDados.TBExecutaSql("Delete From " & NomeTabela)

      'pPegando dados da tabela de destino
      Dim rsetDest As Recordset = Nothing
      ' The destination select provides the field names, types and sizes. Any error text stops the
      ' import.
      vBaseDados.TBExecutaSql("Select * From " & NomeTabela, rsetDest, ErrosRetorno)
      If Not String.IsNullOrWhiteSpace(ErrosRetorno) Then
        Return False
      End If

      'Pegando tipos de dados da tabela de destino
      Dim temCampoObjeto As Boolean = False
      ' Keys are the lower-cased field name plus ".index", ".tipo" or ".tamanho", for example
      ' "nome.tipo". MontaSqlAtualizarTabela looks them up the same way.
      Dim camposDestino As New Collections.Hashtable
      For i As Short = 0 To rsetDest.FieldCount - 1
        If rsetDest.FieldType(i) = IRecordset.TiposDadosDB.dbObject Then temCampoObjeto = True
        Dim nomeCampo As String = rsetDest(i).ToLower
        camposDestino.Item(nomeCampo & ".index") = i
        camposDestino.Item(nomeCampo & ".tipo") = rsetDest.FieldType(i)
        camposDestino.Item(nomeCampo & ".tamanho") = rsetDest.FieldSize(i)
      Next

      'Este connteudo pode ser gerado a partir de um recordset.ExportDataToIni()
      If Not subExibeProcessando Is Nothing Then
        subExibeProcessando.Invoke(Nothing, New NORRARA.Visual.ProgressoEventArgs(0, rsetDados.RecordCount, NORRARA.Visual.ProgressoEventArgs.StatusProgresso.Inicio))
      End If

      ' Rows are written one by one when the destination has an object column, when the caller
      ' asks for it, or when the database is not SqlServer. Batching therefore happens only on
      ' SqlServer tables without object columns, which MontaSqlAtualizarTabela could not format.
      If temCampoObjeto OrElse ImportarLinhaPorLinha OrElse vBaseDados.Info.Tipo <> TiposBaseDados.SqlServer Then
        ' Either only the fields that exist in the destination or all fields. The value lists read
        ' below follow the same choice, so names and values stay aligned.
        Dim lstCamposValidos() As String = If(IgnorarCamposInexistentesDestino, rsetDados.GetFieldNamesExists(rsetDest), rsetDados.GetFieldNames)

        Do Until rsetDados.EOF
          ' With IgnorarLinhasMarcadasRecordset True, rows for which rsetDados(AbsolutePosition)
          ' is True are skipped. Skipped rows are still reported to the progress callback.
          If Not IgnorarLinhasMarcadasRecordset OrElse rsetDados(rsetDados.AbsolutePosition) = False Then
            Dim lstValores() As Object = If(IgnorarCamposInexistentesDestino, rsetDados.GetAbsolutePositionValuesExists(rsetDest), rsetDados.GetAbsolutePositionValues)
            'Grava linha por linha
            Dim Criterios As String = String.Empty
            ' Criterios is empty, so the inclusion flag passed is True and each row is inserted.
            If Not vBaseDados.TBGravaRegistro(NomeTabela, lstCamposValidos, lstValores, Criterios, Criterios.Length = 0, ErrosRetorno) Then
              Return False
            End If
            RegAfetados += 1
          End If
          If Not subExibeProcessando Is Nothing Then
            subExibeProcessando.Invoke(Nothing, New NORRARA.Visual.ProgressoEventArgs(rsetDados.AbsolutePosition, rsetDados.RecordCount, NORRARA.Visual.ProgressoEventArgs.StatusProgresso.Processando))
          End If
          rsetDados.MoveNext()
        Loop
        ' rsetDados is ByRef, so this also sets the caller's variable to Nothing.
        rsetDados = Nothing
      Else
        'Inclui em Lote
        Dim SqlRegistros As New Text.StringBuilder
        Dim lstCamposValidos() As String = If(IgnorarCamposInexistentesDestino, rsetDados.GetFieldNamesExists(rsetDest), rsetDados.GetFieldNames)
        ' carrData is the connection's date delimiter. InInsert receives the "insert into ...
        ' values" header from MontaSqlAtualizarTabela, while each call returns only that row's
        ' value tuple.
        Dim carrData As String = vBaseDados.CarData, InInsert As String = String.Empty
        Dim Qtde As Integer = 0
        Do Until rsetDados.EOF
          If Not IgnorarLinhasMarcadasRecordset OrElse rsetDados(rsetDados.AbsolutePosition) = False Then
            Dim lstValores() As Object = If(IgnorarCamposInexistentesDestino, rsetDados.GetAbsolutePositionValuesExists(rsetDest), rsetDados.GetAbsolutePositionValues)
            ' String.Empty.Length = 0 is True, so each row is built as an insert.
            Dim InConjunto As String = MontaSqlAtualizarTabela(NomeTabela, lstCamposValidos, lstValores, String.Empty, String.Empty.Length = 0, vBaseDados.Info.Tipo, camposDestino, carrData, ErrosRetorno, InInsert, IgnorarCamposInexistentesDestino)
            If InConjunto.Length > 0 Then
              ' Tuples are separated by commas. Qtde counts the tuples waiting in the current
              ' batch.
              SqlRegistros.Append(If(Qtde > 0, ",", String.Empty) & InConjunto)
              Qtde += 1
            Else
              If ErrosRetorno.Length > 0 Then
                Return False
              Else
                ErrosRetorno = "Erro na linha " & NomeTabela & "."
                Return False
              End If
            End If
            RegAfetados += 1
            ' Every 100 collected rows, the header and tuples run as one statement and the buffer
            ' resets. Example: 250 rows run as 100 and 100 here, and the last 50 run after the
            ' loop.
            If Qtde >= 100 Then
              vBaseDados.TBExecutaSql(InInsert & Chr(10) & SqlRegistros.ToString, ErrosRetorno, String.Empty, Nothing, False)
              If Not String.IsNullOrWhiteSpace(ErrosRetorno) Then
                Return False
              End If
              SqlRegistros.Clear()
              Qtde = 0
            End If
          End If

          If Not subExibeProcessando Is Nothing Then
            subExibeProcessando.Invoke(Nothing, New NORRARA.Visual.ProgressoEventArgs(rsetDados.AbsolutePosition, rsetDados.RecordCount, NORRARA.Visual.ProgressoEventArgs.StatusProgresso.Processando))
          End If
          rsetDados.MoveNext()
        Loop
        rsetDados = Nothing

        'Grava o que restou um pouco mais demorado mas torna a manutencao do codigo mais simples
        If SqlRegistros.ToString.Trim.Length > 0 Then
          vBaseDados.TBExecutaSql(InInsert & Chr(10) & SqlRegistros.ToString, ErrosRetorno, String.Empty, Nothing, False)
          If Not String.IsNullOrWhiteSpace(ErrosRetorno) Then
            Return False
          End If
        End If
        SqlRegistros = Nothing
      End If

      If Not subExibeProcessando Is Nothing Then
        subExibeProcessando.Invoke(Nothing, New NORRARA.Visual.ProgressoEventArgs(0, 0, NORRARA.Visual.ProgressoEventArgs.StatusProgresso.Final))
      End If
      Return True
    Catch ex As Exception
      ErrosRetorno = ex.Message
      Return False
    End Try

  End Function

  ''' <summary>
  ''' Builds one insert or update statement as text, formatting each value by the destination type
  ''' found in InfoCampos. For a SqlServer insert it returns only the value tuple and puts the
  ''' header in InstrucaoInsertInto so callers can batch tuples. Other inserts get the full
  ''' statement, and updates get a where clause when criteria are given. An empty return means
  ''' failure, with the reason in ErrosRetorno.
  ''' </summary>
  Public Shared Function MontaSqlAtualizarTabela(ByVal NomeTabela As String, ByVal Campos() As String, ByVal Valores() As Object, ByRef Criterios As String, ByVal ForcarInclusao As Boolean, ByVal TipoBancoDestino As TiposBaseDados, ByVal InfoCampos As Collections.Hashtable, ByVal SeparadorData As String, ByRef ErrosRetorno As String, ByRef InstrucaoInsertInto As String, Optional ByVal IgnorarCamposInexistentesDestino As Boolean = False) As String
    Dim Valor As Object
    Dim Campo As String
    Dim sSql As String = String.Empty, sSql2 As String = String.Empty
    Dim Separador As String

    NomeTabela = NomeTabela.ToLower.Trim

    If ForcarInclusao Then
      sSql = "insert into " & NomeTabela & " ("
    Else
      sSql = "update " & NomeTabela & " set "
    End If

    For i As Short = 0 To Campos.Count - 1
      Campo = Campos(i)
      Valor = Valores(i)

      ' Fields with empty names are skipped. With IgnorarCamposInexistentesDestino True, fields
      ' that have no ".index" entry in InfoCampos are skipped too.
      If Not Campo.Equals(String.Empty) Then
        If IgnorarCamposInexistentesDestino = False OrElse InfoCampos.ContainsKey(Campo.ToLower & ".index") Then
          Separador = String.Empty
          Dim Tamanho As Integer

          ' Only text, memo and date values get a delimiter around them; numbers are written bare.
          Select Case CType(InfoCampos.Item(Campo.ToLower & ".tipo"), IRecordset.TiposDadosDB)
            Case IRecordset.TiposDadosDB.dbText
              Separador = "'"
              If Valor Is Nothing Then
                Valor = String.Empty
              Else
                ' A size of 0 means no limit. Otherwise longer text is cut to the field size, for
                ' example a 15-character value in a size-10 field keeps its first 10 characters.
                Tamanho = CInt(Val(InfoCampos.Item(Campo.ToLower & ".tamanho")))
                If Tamanho <> 0 AndAlso Tamanho < Valor.ToString.Length Then
                  Valor = Valor.ToString.Substring(0, CInt(Val(InfoCampos.Item(Campo.ToLower & ".tamanho"))))
                End If
                If Trim(Valor.ToString).Contains("'") Then
                  Valor = SqlConverte.ProcessaApostrofe(Valor.ToString)
                End If
              End If

            Case IRecordset.TiposDadosDB.dbDate
              Separador = SeparadorData
              ' Missing dates, values that are not dates and dates before 1/1/1753 are all
              ' replaced by 1/1/1753. The value is then formatted with CDataJapones for MySql and
              ' with CDataEua for every other database.
              If Valor Is Nothing OrElse Not IsDate(Valor) OrElse CDate(Valor) < #1/1/1753# Then
                Valor = #1/1/1753#
              End If
              If TipoBancoDestino = TiposBaseDados.MySql Then
                Valor = Formatacao.CDataJapones(Valor.ToString)
              Else
                Valor = Formatacao.CDataEua(Valor.ToString, False, "'")
              End If

            Case IRecordset.TiposDadosDB.dbByte, IRecordset.TiposDadosDB.dbInteger
              If Valor Is Nothing Then
                Valor = 0
              ElseIf Valor.Equals("Sim") OrElse Valor.Equals(True) Then
                Valor = 1
              ElseIf Valor.Equals("Não") OrElse Valor.Equals(False) Then
                Valor = 0
              End If
              Valor = CInt(Val(Valor))

            Case IRecordset.TiposDadosDB.dbDouble
              Valor = Numeros.ValExStr(If(Valor Is Nothing, "0", Valor.ToString), True)

            Case IRecordset.TiposDadosDB.dbObject
              ' An object column makes the whole statement fail with an empty string and this
              ' error text.
              ErrosRetorno = "Não é possível atualizar campo object em tabela"
              Return String.Empty

            Case IRecordset.TiposDadosDB.dbMemo
              Separador = "'"
              If Valor Is Nothing Then
                Valor = String.Empty
              ElseIf Trim(Valor.ToString).Contains("'") Then
                Valor = SqlConverte.ProcessaApostrofe(Valor.ToString)
              End If

          End Select

          ' For an insert, column names accumulate in sSql and values in sSql2, each followed by a
          ' comma, or by the closing mark after the last field. Example: fields a and b with
          ' values 'x' and 2 give "insert into t (a,b)" and "'x',2".
          If ForcarInclusao Then
            sSql &= Chr(10) & LCase(Campo) & If(i < Campos.Count - 1, ",", ")")
            sSql2 &= Separador & Valor.ToString & Separador & If(i < Campos.Count - 1, ",", Chr(10))
          Else
            sSql = sSql & Chr(10) & Campo.ToLower & " = " & Separador & Valor.ToString & Separador & If(i < Campos.Count - 1, ",", String.Empty) & Chr(10)
          End If
        End If
      End If
    Next

    ' When the last field was skipped, the previous entry still ends with a comma, so that
    ' trailing comma is removed.
    If Strings.Right(sSql.Trim, 1) = "," Then
      sSql = sSql.Trim
      sSql = Left(sSql, Len(sSql) - 1)
      sSql &= Chr(10)
    End If

    If sSql2.Trim.EndsWith(",") Then
      sSql2 = sSql2.Trim
      sSql2 = sSql2.Substring(0, sSql2.Length - 1)
      sSql2 &= Chr(10)
    End If

    ' Closes the column list when the skipped last field never wrote its ")".
    If ForcarInclusao AndAlso Not sSql.Trim.EndsWith(")") Then
      sSql = sSql.Trim & ")"
    End If

    ' For SqlServer, the header with " values" goes to InstrucaoInsertInto and only " (values)" is
    ' returned, as the batch path of ImportaArquivosRecordset expects. Access, Oracle, SqLite and
    ' WebDb get the "select" form, and the other databases get "values (...)".
    If ForcarInclusao AndAlso TipoBancoDestino = TiposBaseDados.SqlServer Then
      InstrucaoInsertInto = sSql & " values"
      sSql = " (" & sSql2 & ")"
    Else
      If ForcarInclusao Then
        Select Case TipoBancoDestino
          Case TiposBaseDados.Access, TiposBaseDados.Oracle, TiposBaseDados.SqLite, TiposBaseDados.WebDb
            sSql &= " select " & sSql2 & ")"
          Case Else
            sSql &= " values ( " & sSql2 & ")"
        End Select
      Else
        ' Without criteria, the update statement has no where clause.
        If Criterios.Length > 0 Then
          sSql &= " where " & Criterios.Trim
        End If
      End If
    End If

    Return Trim(sSql)
  End Function
#End Region

End Class
End Namespace
