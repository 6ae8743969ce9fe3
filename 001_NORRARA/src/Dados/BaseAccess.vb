' Implements the Access (JET/ACE) database back end over an OleDbConnection, overriding base-class
' operations for opening, creating, compacting, running SQL, building indexes and views, and
' changing column types. DBAbrir fills vInfo, and later calls such as compacting and reopening
' read the connection details back from it. Schema changes go through TBExecutaSql, with SQL
' conversion turned off so the statements pass to the engine unchanged. The transaction methods
' become no-ops unless ControlarTransacoes is set, which also decides whether a failed column
' rebuild in TBAtualizaCampo can be undone.
Imports System.Data.OleDb

Namespace Dados
    <System.Security.SecuritySafeCritical>
    Public NotInheritable Class BaseAccess
        Inherits BaseDados

        Public Sub New()

            ' Transactions are off by default, so IniciaTransacao, CancelaTransacao and
            ' FinalizaTransacao report success without calling the base class until a caller sets
            ' this property.
            Me.ControlarTransacoes = False

        End Sub

        ''' <summary>
        ''' Backing field for ControlarTransacoes, read on each transaction call.
        ''' </summary>
        Private vControlarTransacoes As Boolean

        ''' <summary>Habilita o uso de transações exclusivas em um modo mais rígido/restritivo.
        ''' Ambientes mono-usuário podem haver silenciosos erros de concorrência com uso de múltiplos hinstances Banco de dados sem controle e coordenação de transações. Esta opção obriga o controle de transações exclusivo</summary>
        Public Property ControlarTransacoes() As Boolean
            Get
                Return vControlarTransacoes
            End Get
            Set(ByVal Value As Boolean)
                vControlarTransacoes = Value
            End Set
        End Property

        Public Overrides Function DBAbrir(ByVal Servidor As String, ByVal NomeBaseDados As String, ByVal Usuario As String, ByVal Senha As String, Optional ByVal SegundosTimeOut As Integer = 720, Optional ByRef ErrosRetorno As String = "", Optional ByVal IniciarPadroesConexao As Boolean = True, Optional ByVal CharSet As String = "utf8", Optional ByVal CaseSensitive As Boolean = False) As Boolean
            Try
                Dim vDriverDB As String
                Dim vStrBuilder As New Data.Common.DbConnectionStringBuilder

                ' The user name is trimmed and lower-cased first, so " Owner " and an empty name
                ' both end up as "admin".
                Usuario = LCase(Trim(Usuario))
                Select Case Usuario
                    Case "owner", "supervisor", "administrador", ""
                        Usuario = "admin"
                End Select

                ' The provider is chosen only by file extension: "base.accdb" uses ACE 12.0, while
                ' ".mdb" or any other extension falls back to JET 4.0.
                If Arquivos.RetornaExtensaoArquivo(NomeBaseDados, String.Empty).ToLower = ".accdb" Then vDriverDB = "Microsoft.ACE.OLEDB.12.0" Else vDriverDB = "Microsoft.JET.OLEDB.4.0"

                vStrBuilder.Add("Provider", vDriverDB)
                vStrBuilder.Add("Data Source", NomeBaseDados)
                vStrBuilder.Add("User Id", Usuario)
                vStrBuilder.Add("Jet OLEDB:Database Password", Senha)

                ' Any earlier connection is closed before the new one replaces vConexao.
                DBFechar()

                vConexao = New OleDbConnection
                vConexao.ConnectionString = vStrBuilder.ConnectionString
                vConexao.Open()

                ' vInfo keeps the user and password so DBCompactarRepararBancoDados can reopen the
                ' same file later; server, charset and alias are blank for a file database,
                ' whatever the caller passed.
                vInfo.Servidor = String.Empty
                vInfo.BaseDados = NomeBaseDados
                vInfo.Usuario = Usuario
                vInfo.Senha = Senha
                vInfo.Tipo = TiposDB.Access
                vInfo.CaseSensitive = False
                vInfo.CharSet = String.Empty
                vInfo.Driver = vDriverDB
                vInfo.ConnectionString = String.Empty
                vInfo.Alias = String.Empty

                ' The result comes from DBConectado after opening, not from Open itself; any
                ' exception lands in ErrosRetorno and gives False.
                DBAbrir = DBConectado()

            Catch ex As Exception
                ErrosRetorno = ex.Message
                DBAbrir = False
            End Try
        End Function

        Public Overrides Function DBCriaBaseDados(ByVal NomeBaseDados As String, Optional ByRef ErrosRetorno As String = "") As Boolean
            ' An existing file is never overwritten; the call fails with a message instead.
            If Arquivos.ArquivoExiste(NomeBaseDados, False) Then
                ErrosRetorno = "Arquivo """ & NomeBaseDados & """ já existe."
                DBCriaBaseDados = False
                Exit Function
            End If

            Recursos.RecArquivo("activedataaccess.mdb", NomeBaseDados, Nothing)
            ' Success is judged only by whether the target file exists once the resource has been
            ' written out.
            DBCriaBaseDados = Arquivos.ArquivoExiste(NomeBaseDados, False)
        End Function

        Friend Overrides Function ListaNomesIndices() As String()
            If vInfo.BaseDados <> String.Empty Then
                ' An Access file holds a single database, so the only name listed is the open file
                ' path, or none before DBAbrir has run.
                Return New String() {vInfo.BaseDados}
            Else
                Return New String() {}
            End If
        End Function

        Public Overrides Function TBExecutaSql(ByVal SQL As String, Optional ByRef ErrosRetorno As String = "", Optional ByRef SQLPosProcessada As String = "", Optional parametrosSql As Common.DbParameterCollection = Nothing, Optional ByVal ProcessarSQL As Boolean = True) As Integer
            Dim vComando As OleDbCommand
            Try
                ' The connection is woken first; a failure there is rethrown so it ends in the
                ' catch block and the method returns -1.
                If Not AcordarConexao(ErrosRetorno) Then Throw New Exception(ErrosRetorno)

                ' ProcessarSQL False sends the text unchanged, which every schema helper in this
                ' class uses; otherwise ConversorAccess rewrites it, and the caller gets the
                ' result back through SQLPosProcessada.
                SQLPosProcessada = If(ProcessarSQL, ConversorAccess.Converter(SQL), SQL)

                ' The batch is split into single statements because each OleDbCommand here runs
                ' one CommandText.
                Dim vLinhasSQL = SqlAnalisa.DesmontaSqlLote(SQLPosProcessada)

                Dim I As Integer = 0
                For Each vLinhaSQL In vLinhasSQL
                    vComando = CType(vConexao.CreateCommand, OleDbCommand)
                    ' Every statement joins the current transaction; when none is open this cast
                    ' passes Nothing and the command runs on its own.
                    vComando.Transaction = CType(TransacaoAtual, OleDbTransaction)

                    If Not parametrosSql Is Nothing Then
                        For Each vParametro As Common.DbParameter In parametrosSql
                            ' Each parameter is cloned for each command because an OleDbParameter
                            ' can belong to only one parameter collection, and the same set is
                            ' reused for every statement in the batch.
                            vComando.Parameters.Add(CType(CType(vParametro, ICloneable).Clone(), OleDbParameter))
                        Next
                    End If

                    vComando.CommandType = CommandType.Text
                    vComando.CommandText = vLinhaSQL

                    ' Affected-row counts are summed across statements, for example two UPDATEs
                    ' touching 3 and 2 rows return 5; statements that ran before an error are not
                    ' undone here.
                    I = I + vComando.ExecuteNonQuery
                Next

                TBExecutaSql = I
            Catch ex As Exception
                ErrosRetorno = ex.Message
                TBExecutaSql = -1
            End Try
        End Function

        Friend Overrides Sub ApagarIndice(ByVal NomeTabela As String, ByVal NomeIndice As String)
            Dim vSQL As String
            Dim vErros As String = String.Empty
            Dim vSQLExecutado As String = String.Empty

            ' Both DROP INDEX forms are tried and their errors discarded, so whichever syntax the
            ' engine accepts removes the index and a missing index does not reach the caller.
            vSQL = "DROP INDEX " & NomeTabela.ToLower & "." & NomeIndice.ToLower
            TBExecutaSql(vSQL, vErros, vSQLExecutado, Nothing, False)

            vSQL = "DROP INDEX " & NomeIndice.ToLower & " ON " & NomeTabela.ToLower
            vSQLExecutado = String.Empty
            vErros = String.Empty

            TBExecutaSql(vSQL, vErros, vSQLExecutado, Nothing, False)
        End Sub

        Friend Overrides Sub AplicaIndice(ByVal NomeTabela As String, ByVal NomeIndice As String, Optional ByRef ErrosRetorno As String = "", Optional ByRef IndicesDependentesApagados As String() = Nothing)
            ' Names already reported by earlier calls are kept, so the ByRef array grows across
            ' repeated calls within one column rebuild.
            Dim vListaIndicesDeletados As List(Of String) = New List(Of String)

            If Not IndicesDependentesApagados Is Nothing Then
                vListaIndicesDeletados.AddRange(IndicesDependentesApagados)
            End If

            Dim vInfoIndicesAfetados() As InfoIndice
            vInfoIndicesAfetados = ListarIndices(NomeTabela, ErrosRetorno)
            If Not vInfoIndicesAfetados Is Nothing Then
                If vInfoIndicesAfetados.Count > 0 Then
                    For Each iai As InfoIndice In vInfoIndicesAfetados
                        ' NomeIndice is compared with each field in the index's comma-separated
                        ' list. For example, an index with fields "nome,cidade" is dropped when
                        ' NomeIndice is "Cidade".
                        If iai.Campos.ToLower.Split(","c).Contains(NomeIndice.ToLower) Then
                            ApagarIndice(NomeTabela, iai.Nome)
                            vListaIndicesDeletados.Add(iai.Nome)
                        End If
                    Next
                End If
            End If

            ' The caller receives the previous names plus those dropped here, even when none
            ' matched.
            IndicesDependentesApagados = vListaIndicesDeletados.ToArray()

            ' The base call gets a fresh empty error string, so its errors do not flow back
            ' through ErrosRetorno.
            MyBase.AplicaIndice(NomeTabela, NomeIndice, String.Empty, Nothing)
        End Sub

        Public Overrides Function TBCriaIndice(ByVal NomeTabela As String, ByVal NomeIndice As String, ByVal CamposIndice As String, ByVal Primario As Boolean, Optional ByVal ApagarAntes As Boolean = True, Optional ByRef ErrosRetorno As String = "") As Boolean
            Dim vSQLCrIndice As String

            Try
                If ApagarAntes Then
                    ' Dropping first lets an existing index of the same name be replaced; the drop
                    ' never fails the call.
                    ApagarIndice(NomeTabela, NomeIndice)
                End If

                vSQLCrIndice = String.Empty

                If Primario Then
                    ' Semicolons in the field list become commas, so "a;b" creates the index on
                    ' (a,b); WITH PRIMARY makes it the primary key.
                    vSQLCrIndice = "CREATE INDEX " & NomeIndice.ToLower & " ON " & NomeTabela.ToLower & " (" & CamposIndice.Replace(";"c, ","c) & ") WITH PRIMARY"
                Else
                    vSQLCrIndice = "CREATE INDEX " & NomeIndice.ToLower & " ON " & NomeTabela.ToLower & " (" & CamposIndice.Replace(";"c, ","c) & ")"
                End If

                ' Errors from TBExecutaSql are not thrown, so True is returned once the statement
                ' has been sent, and a refusal appears only in ErrosRetorno.
                TBExecutaSql(vSQLCrIndice, ErrosRetorno, String.Empty, Nothing, False)
                TBCriaIndice = True
            Catch ex As Exception
                ErrosRetorno = ex.Message & " (Tabela: " & NomeTabela & " Indice: " & NomeIndice & ")"
                TBCriaIndice = False
            End Try
        End Function

        Public Overrides Function IniciaTransacao(Optional ByVal Isolamento As IsolationLevel = IsolationLevel.ReadUncommitted, Optional ByVal FinalizarAnteriores As Boolean = True, Optional ByRef ErrosRetorno As String = "") As Boolean
            If ControlarTransacoes Then
                Return MyBase.IniciaTransacao(Isolamento, FinalizarAnteriores, ErrosRetorno)
            Else
                Return True
            End If
        End Function

        Public Overrides Function CancelaTransacao(Optional ByRef ErrosRetorno As String = "") As Boolean
            If ControlarTransacoes Then
                Return MyBase.CancelaTransacao(ErrosRetorno)
            Else
                Return True
            End If
        End Function

        Public Overrides Function FinalizaTransacao(Optional ByRef ErrosRetorno As String = "") As Boolean
            If ControlarTransacoes Then
                Return MyBase.FinalizaTransacao(ErrosRetorno)
            Else
                Return True
            End If
        End Function

        Protected Overrides Function TBAtualizaCampo(ByVal CampoExisteNoBanco As Boolean, ByVal CampoEstaDiferenteNoBanco As Boolean, ByVal NomeTabela As String, ByVal Campo As String, ByVal TipoCampo As TiposDadosDB, ByVal Tamanho As Integer, ByRef ErrosRetorno As String, ByRef InfoCampoNoBanco As InfoCampo, ByRef listaIndicesApagados As String()) As Boolean
            Dim vSQL As String
            Dim vCmdSalva As String
            Dim vValorDefault As String

            Try
                ' A column that exists and already matches needs no work.
                If CampoExisteNoBanco AndAlso (Not CampoEstaDiferenteNoBanco) Then
                    Return True
                End If

                ' The default value depends on the type: dates use text wrapped in CarData,
                ' boolean and numeric types use 0, and everything else uses an empty quoted
                ' string.
                Select Case TipoCampo
                    Case TiposDadosDB.dbDate
                        vValorDefault = CarData & StringTable.nw(-1217741653) & CarData
                    Case TiposDadosDB.dbBoolean, TiposDadosDB.dbDouble, TiposDadosDB.dbInteger
                        vValorDefault = "0"
                    Case Else
                        vValorDefault = "''"
                End Select

                If Tamanho <> 0 Then
                    ' A memo column takes no length, so any size given is dropped and no "(n)" is
                    ' added.
                    If TipoCampo = TiposDadosDB.dbMemo Then Tamanho = 0
                End If

                If Not CampoExisteNoBanco Then
                    ' A new auto-increment column becomes the NOT NULL primary key, with no
                    ' DEFAULT clause.
                    If TipoCampo = TiposDadosDB.dbAutoIncrement Then
                        vSQL = "ALTER TABLE " & NomeTabela & " ADD COLUMN " & Campo.ToLower &
                        " " & NomeTipoSql(TipoCampo) & If(Tamanho > 0, "(" & CStr(Tamanho) & ")", String.Empty) &
                        " NOT NULL PRIMARY KEY"

                        TBExecutaSql(vSQL, ErrosRetorno, String.Empty, Nothing, False)
                    Else
                        vSQL = "ALTER TABLE " & NomeTabela & " ADD COLUMN " & Campo.ToLower &
                        " " & NomeTipoSql(TipoCampo) & If(Tamanho > 0, "(" & CStr(Tamanho) & ")", String.Empty) &
                        " DEFAULT " & vValorDefault

                        TBExecutaSql(vSQL, ErrosRetorno, String.Empty, Nothing, False)
                    End If

                    ' Success for a new column depends only on TBExecutaSql leaving ErrosRetorno
                    ' blank.
                    Return String.IsNullOrWhiteSpace(ErrosRetorno)
                End If

                ' An existing auto-increment column is left as it is and reported as up to date.
                If TipoCampo = TiposDadosDB.dbAutoIncrement Then
                    Return True
                End If

                If CampoEstaDiferenteNoBanco Then
                    If TipoCampo = TiposDadosDB.dbAutoIncrement Then
                        ErrosRetorno = "Não é possível modificar a tabela para o tipo autoincremento para o campo """ & Campo & """."
                        Return False
                    Else
                        ' FinalizarAnteriores False keeps any transaction the caller already has
                        ' open.
                        If Not IniciaTransacao(, False, ErrosRetorno) Then Return False

                        ' The old values are kept in a side column named after the field, for
                        ' example "preco_savtpch_".
                        vCmdSalva = Campo & "_savtpch_"

                        ' Seven steps in order: clear a leftover side column (entry 0, empty if
                        ' none exists), add the side column with the old type and text length,
                        ' copy the values into it, handle the original column, add it again with
                        ' the new type and default, copy the values back, then handle the side
                        ' column.
                        Dim vComandosSqlExec(6) As String

                        vComandosSqlExec(0) = If(ExisteCampo(NomeTabela, vCmdSalva, False, String.Empty), StringTable.nw(-1217746906) & vCmdSalva, String.Empty)
                        vComandosSqlExec(1) = "ALTER TABLE " & NomeTabela & " ADD COLUMN " & vCmdSalva & " " & NomeTipoSql(InfoCampoNoBanco.TipoDados) & " " & If(InfoCampoNoBanco.TipoDados = TiposDadosDB.dbText, "(" & CStr(InfoCampoNoBanco.Tamanho) & ")", String.Empty) & StringTable.nw(-1217740968)
                        vComandosSqlExec(2) = "UPDATE " & NomeTabela & " SET " & vCmdSalva & " = " & Campo
                        vComandosSqlExec(3) = StringTable.nw(-1217746906) & Campo
                        vComandosSqlExec(4) = "ALTER TABLE " & NomeTabela & " ADD COLUMN " & Campo.ToLower & " " & NomeTipoSql(TipoCampo) & If(Tamanho > 0, "(" & CStr(Tamanho) & ")", String.Empty) & " DEFAULT " & vValorDefault
                        vComandosSqlExec(5) = "UPDATE " & NomeTabela & " SET " & Campo & " = " & vCmdSalva & StringTable.nw(-1217740972) & vCmdSalva & StringTable.nw(-1217740954)
                        vComandosSqlExec(6) = StringTable.nw(-1217746906) & vCmdSalva

                        For Each vComandoSQL In vComandosSqlExec
                            If vComandoSQL.Length > 0 Then
                                ErrosRetorno = String.Empty
                                ' Entries that start with this prefix are not run as SQL; the
                                ' first character is dropped and the remaining text goes to
                                ' AplicaIndice, which first removes indexes that use that column.
                                If vComandoSQL.StartsWith(StringTable.nw(-1217746906)) Then
                                    AplicaIndice(NomeTabela, Right(vComandoSQL, vComandoSQL.Length - 1), ErrosRetorno, listaIndicesApagados)
                                Else
                                    TBExecutaSql(vComandoSQL, ErrosRetorno, String.Empty, Nothing, False)
                                End If

                                ' On the first error the transaction is cancelled and its own
                                ' error is appended; with ControlarTransacoes False the cancel
                                ' does nothing, so the steps already done stay applied.
                                If Not String.IsNullOrWhiteSpace(ErrosRetorno) Then
                                    Dim et As String = String.Empty

                                    CancelaTransacao(et)

                                    ErrosRetorno &= " " & et

                                    Return False
                                End If
                            End If
                        Next

                        ' The result is the commit result, so a failed commit still fails the
                        ' column change.
                        Return FinalizaTransacao(ErrosRetorno)
                    End If
                Else
                    Return False
                End If
            Catch ex As Exception
                ErrosRetorno = ex.Message
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Translates the abstract column types into Jet SQL type names; a type with no case here,
        ''' such as dbBoolean, gives an empty string.
        ''' </summary>
        Friend Overrides Function NomeTipoSql(ByVal Tipo As TiposDadosDB) As String
            Select Case Tipo
                Case TiposDadosDB.dbAutoIncrement
                    Return "COUNTER"
                Case TiposDadosDB.dbByte
                    Return "TINYINT"
                Case TiposDadosDB.dbDate
                    Return "DATE"
                Case TiposDadosDB.dbDouble
                    Return "REAL"
                Case TiposDadosDB.dbInteger
                    Return "INTEGER"
                Case TiposDadosDB.dbMemo
                    Return "MEMO"
                Case TiposDadosDB.dbObject
                    Return "OLEOBJECT"
                Case TiposDadosDB.dbText
                    Return "TEXT"
            End Select

            Return String.Empty
        End Function

        Public Overrides Function DBCompactarRepararBancoDados(Optional ByRef ErrosRetorno As String = "") As Boolean
            Dim vArquivoAssinaYTemp As String
            Dim vArquivoTemp As String
            Dim sucesso As Boolean = False
            ' The file must be closed before it can be copied, replaced and renamed.
            DBFechar()

            Try
                vArquivoAssinaYTemp = Info.BaseDados & ".assinay.tmp"
                vArquivoTemp = Info.BaseDados & ".tmp"

                ' Temp files left by an earlier run are removed so the copy and the compaction can
                ' create them again.
                If Arquivos.ArquivoExiste(vArquivoAssinaYTemp, False) Then Arquivos.ApagarArquivo(vArquivoAssinaYTemp, False, True, String.Empty)
                If Arquivos.ArquivoExiste(vArquivoTemp, False) Then Arquivos.ApagarArquivo(vArquivoTemp, False, True, String.Empty)

                ' A full copy of the database is made before compacting, and it is kept after the
                ' method ends.
                Arquivos.CopiarArquivo(Info.BaseDados, vArquivoAssinaYTemp, True, True, String.Empty)

                Dim vJetEngine As Object
                Dim vConexaoOrigem As String = "Provider=Microsoft.JET.OLEDB.4.0;Data Source=" & Info.BaseDados & StringTable.nw(-1217741239) & Info.Usuario & StringTable.nw(-1217741223) & Info.Senha & StringTable.nw(-1217741187)
                Dim vConexaoDestino As String = "Provider=Microsoft.JET.OLEDB.4.0;Data Source=" & vArquivoTemp & StringTable.nw(-1217741195)

                ' JRO.JetEngine is created late-bound through its ProgID and called by reflection,
                ' so no compile-time COM reference is needed; CompactDatabase writes the compacted
                ' result to the .tmp file.
                vJetEngine = Activator.CreateInstance(Type.GetTypeFromProgID("JRO.JetEngine"))
                vJetEngine.GetType().InvokeMember("CompactDatabase", Reflection.BindingFlags.InvokeMethod, Nothing, vJetEngine, New Object() {vConexaoOrigem, vConexaoDestino})

                ' The original file is deleted only after compaction has succeeded, and the .tmp
                ' file then takes its name.
                Arquivos.ApagarArquivo(Info.BaseDados, False, True, String.Empty)
                Arquivos.RenomearArquivo(vArquivoTemp, Info.BaseDados, True, String.Empty)

                sucesso = True
            Catch ex As Exception
                ErrosRetorno = ex.Message & " Compactação de banco de dados interrompida."
            End Try

            ' The database is reopened with the saved credentials whether or not compaction
            ' worked, so the object stays usable after a failure.
            DBAbrir(Info.Servidor, Info.BaseDados, Info.Usuario, Info.Senha)

            Return sucesso
        End Function

        Public Overrides Function DBAlterarSenha(ByVal SenhaNova As String) As Boolean
            ' Every call raises error 999 and no password is changed.
            Err.Raise(999, ToString, "Senha de conexão ao Banco de dados recusada.")
        End Function

        Public Overrides Function DBCriaView(ByVal NomeView As String, ByVal SQLView As String, Optional ByRef ErrosRetorno As String = "") As Boolean
            Try
                ' Any existing view with this name is dropped first, so CREATE VIEW does not fail
                ' on a duplicate name.
                If ExisteView(NomeView) Then ApagaView(NomeView, String.Empty)

                ErrosRetorno = String.Empty

                ' Only the body of the view goes through ConversorAccess; the outer CREATE VIEW
                ' statement is sent unconverted.
                TBExecutaSql("CREATE VIEW " & NomeView & " AS " & ConversorAccess.Converter(SQLView), ErrosRetorno, String.Empty, Nothing, False)

                DBCriaView = String.IsNullOrWhiteSpace(ErrosRetorno)
            Catch ex As Exception
                ErrosRetorno = ex.Message
                DBCriaView = False
            End Try
        End Function

        Friend Overrides Function ListaViews() As String()
            Dim tList As New List(Of String)
            tList.AddRange(MyBase.ListaViews)

            ' Names read from the MSysObjects system table are added to those from the base class,
            ' lower-cased, skipping nulls and any name starting with "~TMPCLP" in any letter case.
            Dim dr As Common.DbDataReader = LerSchema("MSysObjects")
            Dim iNomeTablela As Integer = dr.GetOrdinal("NAME")

            If dr.HasRows Then
                Do While dr.Read
                    If Not TypeOf dr.GetValue(iNomeTablela) Is DBNull Then
                        If Not dr.GetString(iNomeTablela).StartsWith("~TMPCLP", StringComparison.InvariantCultureIgnoreCase) Then
                            tList.Add(dr.GetString(iNomeTablela).ToLower)
                        End If
                    End If
                Loop
            End If

            dr.Close()

            dr = Nothing

            ListaViews = tList.ToArray
        End Function

        Friend Overrides Function ListarIndices(ByVal NomeTabela As String, Optional ByRef ErrosRetorno As String = "") As InfoIndice()
            Dim tList As New List(Of InfoIndice)
            Dim I As InfoIndice
            Dim vDT As DataTableReader

            Try
                ErrosRetorno = String.Empty

                vDT = Nothing
                Try
                    ' A failure to read the index schema returns an empty array and sets the error
                    ' message, with no exception thrown.
                    vDT = vConexao.GetSchema("Indexes").CreateDataReader
                Catch ex As Exception
                    ErrosRetorno = ex.Message
                    Return tList.ToArray
                End Try

                NomeTabela = NomeTabela.Trim.ToLower

                If Not vDT Is Nothing Then
                    If vDT.HasRows Then
                        Dim iNome As Integer = vDT.GetOrdinal(StringTable.nw(-1217742398))
                        Dim ips As Integer = vDT.GetOrdinal(StringTable.nw(-1217742379))
                        Dim inull As Integer = vDT.GetOrdinal(StringTable.nw(-1217742361))
                        Dim icampos As Integer = vDT.GetOrdinal(StringTable.nw(-1217742350))

                        Dim idx_nome As Integer = vDT.GetOrdinal(StringTable.nw(-1217742844))

                        ' The schema has one row per index column, so rows with the same index
                        ' name are merged. For example, rows (ix_a, x) and (ix_a, y) give one
                        ' entry with Campos "x,y".
                        While vDT.Read
                            If Not TypeOf vDT.GetValue(idx_nome) Is DBNull Then
                                If vDT.GetString(iNome).Equals(NomeTabela, StringComparison.InvariantCultureIgnoreCase) Then
                                    Dim nomeIndice = vDT.GetString(idx_nome).Trim
                                    Dim indiceStr = String.Empty
                                    For Each bi In tList
                                        If nomeIndice.Equals(bi.Nome, StringComparison.InvariantCultureIgnoreCase) Then
                                            ' The earlier entry is removed and replaced by a new
                                            ' one that carries the joined fields; its Primario
                                            ' flag comes from the latest row only.
                                            tList.Remove(bi)
                                            indiceStr = bi.Campos
                                            Exit For
                                        End If
                                    Next

                                    I = New InfoIndice()
                                    I.Nome = vDT.GetString(idx_nome).Trim
                                    I.Primario = vDT.GetBoolean(ips) OrElse vDT.GetBoolean(inull)
                                    I.Campos = indiceStr & If(indiceStr.Length = 0, String.Empty, ",") & vDT.GetString(icampos).ToLower
                                    tList.Add(I)
                                End If
                            End If
                        End While
                    End If

                    vDT.Close()
                    vDT = Nothing
                End If

                ListarIndices = tList.ToArray
            Catch ex As Exception
                ErrosRetorno = ex.Message
                ListarIndices = New InfoIndice() {}
            End Try
        End Function
    End Class
End Namespace
