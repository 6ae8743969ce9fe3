' Declares the tables, indices and views the data layer should create, stores a numeric schema
' version in one of those tables, and offers shared helpers for WebDB licensing, opening a WebDB
' connection and hashing a project's stored content. An instance fills listaTabelas and listaViews
' through MontaLista, and adds one extra table only when it is built with the online flag.
' InformaVersaoTabela writes VersaoCoreTabelas through a connection. PermiteAtualizarTabela and
' PrecisaAtualizarTabela read that stored value back and pass both numbers to the base class's
' comparisons. CalcularHashEstadoProjeto queries the table names from TodasTabelasConteudo on an
' already populated connection and returns a SHA-256 of the rows it reads.
Imports System.Text
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Dados.ITabelas

Namespace Core
    ''' <summary>
    ''' Sealed, so the MontaLista override here is the final table list. Every member except the
    ''' constructor and MontaLista is Shared and works only through the connection or arguments it
    ''' is given.
    ''' </summary>
    <Security.SecuritySafeCritical()> Public NotInheritable Class TabelasHomunk : Inherits NORRARA.Dados.ITabelas
        ''' <summary>Constante com a versão atual do core de tabelas.</summary>
        Public Const VersaoCoreTabelas As Int64 = 201805241803


        ''' <summary>
        ''' MontaLista reads this to decide whether to append the online-only table. Only the
        ''' constructor sets it, so it keeps that value for the object's lifetime.
        ''' </summary>
        Private f_IncluirTabelasOnline As Boolean = False


        ''' <summary>
        ''' TipoBaseDados, CarLike and CarData go straight to the base; only the online flag is kept
        ''' here.
        ''' </summary>
        Public Sub New(TipoBaseDados As NORRARA.Dados.TiposBaseDados, CarLike As String, CarData As String, Optional IncluirTabelasOnLine As Boolean = False)
            ' The base receives the inverse of the online flag. In VB the field initializer and
            ' the assignment below run only after this call returns, so any MontaLista call made
            ' while the base constructor runs would see f_IncluirTabelasOnline as False.
            MyBase.New(TipoBaseDados, CarLike, CarData, (Not IncluirTabelasOnLine))


            'Na criação do objeto, indica se o mesmo deve incluir tabelas para uso online ou não.
            'Cada uso, isolado, desse objeto deverá ser indicado se agrupa ou não tais definições.
            f_IncluirTabelasOnline = IncluirTabelasOnLine

            ' The flag is stored before this call so that MontaLista sees True and adds the
            ' online-only table; when the flag is False, MontaLista is not called here.
            If (f_IncluirTabelasOnline) Then
                Call MontaLista()
            End If

        End Sub

        ''' <summary>
        ''' Returns nine table names in a fixed order, or ten when the optional one is appended.
        ''' CalcularHashEstadoProjeto uses the default of nine, and its hash depends on this order.
        ''' </summary>
        Public Shared Function TodasTabelasConteudo(Optional IncluirTabelaDoProjeto As Boolean = False) As String()
            Dim ListaT As List(Of String) = (New String() {ab.ob(1125899624), ab.ob(1125899673), ab.ob(1125899660), ab.ob(1125899706), ab.ob(1125899692), ab.ob(1125899743), ab.ob(1125899725), ab.ob(1125899775), ab.ob(1125899747)}).ToList()

            If (IncluirTabelaDoProjeto) Then
                ' Appended last, so the first nine positions are the same whichever way the flag
                ' is set.
                ListaT.Add(ab.ob(1125899287))
            End If

            Return (ListaT.ToArray())
        End Function

        ''' <summary>
        ''' Most table entries are built the same way: a name and a description, then a field list
        ''' and an index list turned from string arrays by InfoTabela.CamposPorArray and
        ''' IndicesPorArray. aC is reused for both arrays and for every table. Eleven tables are
        ''' always added, one more when f_IncluirTabelasOnline is True, and then two views.
        ''' </summary>
        Protected Overrides Sub MontaLista()
            'Gera a lista de tabelas e views do projeto.

            Dim iTab As InfoTabela = Nothing
            Dim aC() As String
            Dim iView As InfoView = Nothing

            iTab = New InfoTabela
            With iTab
                ' Name and description use the same string here, while the other tables use
                ' separate ones.
                .Nome = ab.ob(1125899289)
                .Descricao = ab.ob(1125899289)
                aC = {ab.ob(1125899274), ab.ob(1125899322), ab.ob(1125899359), ab.ob(1125899102), ab.ob(1125899343), ab.ob(1125899390), ab.ob(1125899392), ab.ob(1125899453), ab.ob(1125899433), ab.ob(1125899496), ab.ob(1125897008), ab.ob(1125897051), ab.ob(1125897105), ab.ob(1125897097), ab.ob(1125897169), ab.ob(1125897189), ab.ob(1125896710), ab.ob(1125896739), ab.ob(1125896823), ab.ob(1125896861), ab.ob(1125896876)}
                .Campos = InfoTabela.CamposPorArray(aC)
                aC = {ab.ob(1125896920)}
                .Indices = InfoTabela.IndicesPorArray(aC)
            End With
            listaTabelas.Add(iTab)

            iTab = New InfoTabela
            With iTab
                .Nome = ab.ob(1125896932)
                .Descricao = ab.ob(1125896467)
                aC = {ab.ob(1125896450), ab.ob(1125896509)}
                .Campos = InfoTabela.CamposPorArray(aC)
                aC = {ab.ob(1125896488)}
                .Indices = InfoTabela.IndicesPorArray(aC)
            End With
            listaTabelas.Add(iTab)

            iTab = New InfoTabela
            With iTab
                .Nome = ab.ob(1125899136)
                .Descricao = ab.ob(1125899187)
                aC = {ab.ob(1125896450), ab.ob(1125899176), ab.ob(1125899215), ab.ob(1125899238), ab.ob(1125896876)}
                .Campos = InfoTabela.CamposPorArray(aC)
                aC = {ab.ob(1125898781)}
                .Indices = InfoTabela.IndicesPorArray(aC)
                ' This is the only table in the list with TabelaOculta set.
                .TabelaOculta = True
            End With
            listaTabelas.Add(iTab)

            iTab = New InfoTabela
            With iTab
                .Nome = ab.ob(1125896573)
                .Descricao = ab.ob(1125896558)
                aC = {ab.ob(1125896450), ab.ob(1125899274), ab.ob(1125896580), ab.ob(1125899322), ab.ob(1125899359), ab.ob(1125899102), ab.ob(1125896632), ab.ob(1125896617), ab.ob(1125896665), ab.ob(1125896649), ab.ob(1125896209), ab.ob(1125896241), ab.ob(1125899343), ab.ob(1125896317), ab.ob(1125896288), ab.ob(1125896328), ab.ob(1125896411), ab.ob(1125896419), ab.ob(1125899390), ab.ob(1125896710), ab.ob(1125896739), ab.ob(1125896823), ab.ob(1125897997), ab.ob(1125896861), ab.ob(1125896876)}
                .Campos = InfoTabela.CamposPorArray(aC)
                ' This is the only table with more than one index; five index definitions are
                ' passed in one array.
                aC = {ab.ob(1125898045), ab.ob(1125898049), ab.ob(1125898084), ab.ob(1125898161), ab.ob(1125898198)}
                .Indices = InfoTabela.IndicesPorArray(aC)
            End With
            listaTabelas.Add(iTab)

            iTab = New InfoTabela
            With iTab
                .Nome = ab.ob(1125898229)
                .Descricao = ab.ob(1125898215)
                aC = {ab.ob(1125896450), ab.ob(1125899274), ab.ob(1125899322), ab.ob(1125899102), ab.ob(1125897758), ab.ob(1125897776), ab.ob(1125897774), ab.ob(1125899343), ab.ob(1125899390), ab.ob(1125896411), ab.ob(1125896710), ab.ob(1125896739), ab.ob(1125896823), ab.ob(1125897997), ab.ob(1125896861), ab.ob(1125896876)}
                .Campos = InfoTabela.CamposPorArray(aC)
                aC = {ab.ob(1125897830)}
                .Indices = InfoTabela.IndicesPorArray(aC)
            End With
            listaTabelas.Add(iTab)

            iTab = New InfoTabela
            With iTab
                .Nome = ab.ob(1125897867)
                .Descricao = ab.ob(1125897919)
                aC = {ab.ob(1125896450), ab.ob(1125899274), ab.ob(1125899322), ab.ob(1125897896), ab.ob(1125897926), ab.ob(1125897928), ab.ob(1125899102), ab.ob(1125896411), ab.ob(1125896665), ab.ob(1125896649), ab.ob(1125897958), ab.ob(1125899343), ab.ob(1125899390), ab.ob(1125896710), ab.ob(1125896739), ab.ob(1125896823), ab.ob(1125897997), ab.ob(1125897776), ab.ob(1125896861), ab.ob(1125896876)}
                .Campos = InfoTabela.CamposPorArray(aC)
                aC = {ab.ob(1125897523)}
                .Indices = InfoTabela.IndicesPorArray(aC)
            End With
            listaTabelas.Add(iTab)


            iTab = New InfoTabela
            With iTab
                .Nome = ab.ob(1125897562)
                .Descricao = ab.ob(1125897544)
                aC = {ab.ob(1125896450), ab.ob(1125899274), ab.ob(1125897579), ab.ob(1125897625), ab.ob(1125899102), ab.ob(1125897612), ab.ob(1125897671), ab.ob(1125897673), ab.ob(1125899343), ab.ob(1125899390), ab.ob(1125896710), ab.ob(1125896739), ab.ob(1125896823), ab.ob(1125897997), ab.ob(1125896861), ab.ob(1125896876)}
                .Campos = InfoTabela.CamposPorArray(aC)
                aC = {ab.ob(1125897235)}
                .Indices = InfoTabela.IndicesPorArray(aC)
            End With
            listaTabelas.Add(iTab)

            iTab = New InfoTabela
            With iTab
                .Nome = ab.ob(1125897252)
                .Descricao = ab.ob(1125897302)
                aC = {ab.ob(1125896450), ab.ob(1125899274), ab.ob(1125897579), ab.ob(1125897293), ab.ob(1125897612), ab.ob(1125899102), ab.ob(1125897326), ab.ob(1125899343), ab.ob(1125899390), ab.ob(1125896710), ab.ob(1125896739), ab.ob(1125896823), ab.ob(1125897997), ab.ob(1125896861), ab.ob(1125896876)}
                .Campos = InfoTabela.CamposPorArray(aC)
                aC = {ab.ob(1125897425)}
                .Indices = InfoTabela.IndicesPorArray(aC)
            End With
            listaTabelas.Add(iTab)

            iTab = New InfoTabela
            With iTab
                .Nome = ab.ob(1125897446)
                .Descricao = ab.ob(1125897449)
                aC = {ab.ob(1125896450), ab.ob(1125899274), ab.ob(1125894961), ab.ob(1125894992), ab.ob(1125899102), ab.ob(1125894977), ab.ob(1125899343), ab.ob(1125899390), ab.ob(1125896710), ab.ob(1125896739), ab.ob(1125896823), ab.ob(1125897997), ab.ob(1125896861), ab.ob(1125896876)}
                .Campos = InfoTabela.CamposPorArray(aC)
                aC = {ab.ob(1125895052)}
                .Indices = InfoTabela.IndicesPorArray(aC)
            End With
            listaTabelas.Add(iTab)

            iTab = New InfoTabela
            With iTab
                .Nome = ab.ob(1125895122)
                .Descricao = ab.ob(1125895110)
                aC = {ab.ob(1125896450), ab.ob(1125899274), ab.ob(1125894961), ab.ob(1125895141), ab.ob(1125894678), ab.ob(1125899343), ab.ob(1125899390), ab.ob(1125896710), ab.ob(1125896739), ab.ob(1125896823), ab.ob(1125897997), ab.ob(1125896861), ab.ob(1125896876)}
                .Campos = InfoTabela.CamposPorArray(aC)
                aC = {ab.ob(1125894661)}
                .Indices = InfoTabela.IndicesPorArray(aC)
            End With
            listaTabelas.Add(iTab)

            iTab = New InfoTabela
            With iTab
                .Nome = ab.ob(1125894700)
                .Descricao = ab.ob(1125894746)
                aC = {ab.ob(1125896450), ab.ob(1125899274), ab.ob(1125894961), ab.ob(1125894765), ab.ob(1125899102), ab.ob(1125899343), ab.ob(1125899390), ab.ob(1125894809), ab.ob(1125896710), ab.ob(1125896739), ab.ob(1125896823), ab.ob(1125897997), ab.ob(1125896861), ab.ob(1125896876)}
                .Campos = InfoTabela.CamposPorArray(aC)
                aC = {ab.ob(1125894868)}
                .Indices = InfoTabela.IndicesPorArray(aC)
            End With
            listaTabelas.Add(iTab)




            iTab = New InfoTabela
            With iTab
                .Nome = ab.ob(1125899855)
                .Descricao = ab.ob(1125899902)

                ' This table is built field by field with explicit types and sizes instead of from
                ' a name array. It is the table, and the string field below, that
                ' PermiteAtualizarTabela and PrecisaAtualizarTabela read the stored version from.
                .Campos.Add(InfoCampo.Criar(ab.ob(1125899929), IRecordset.TiposDadosDB.db_Long, 0, ab.ob(1125899916)))


                .Campos.Add(InfoCampo.Criar(ab.ob(1125899967), IRecordset.TiposDadosDB.db_Date, 0, ""))
                .Campos.Add(InfoCampo.Criar(ab.ob(1125899950), IRecordset.TiposDadosDB.db_Double, 0, ""))
                .Campos.Add(InfoCampo.Criar(ab.ob(1125899997), IRecordset.TiposDadosDB.db_Date, 0, ""))
                .Campos.Add(InfoCampo.Criar(ab.ob(1125899978), IRecordset.TiposDadosDB.db_Double, 0, ""))


                ' A 20-character column; VersaoCoreTabelas has 12 digits (201805241803), so its
                ' ToString fits.
                .Campos.Add(InfoCampo.Criar(ab.ob(1125900007), IRecordset.TiposDadosDB.db_String, 20, ""))

                .Campos.Add(InfoCampo.Criar(ab.ob(1125899540), IRecordset.TiposDadosDB.db_Long, 0, ""))


                '********** CHAVE UNICA!!!!
                .Indices.Add(InfoIndice.Criar(ab.ob(1125899522), ab.ob(1125899929), True))
            End With
            listaTabelas.Add(iTab)



            ' Added only for instances built with IncluirTabelasOnLine. Its two fields reuse
            ' identifiers that also appear in several of the tables above.
            If (f_IncluirTabelasOnline) Then
                'Tabela incluída apenas para uso online
                iTab = New InfoTabela
                With iTab
                    .Nome = ab.ob(1125894885)
                    .Descricao = ab.ob(1125894429)
                    aC = {ab.ob(1125896876), ab.ob(1125896450)}
                    .Campos = InfoTabela.CamposPorArray(aC)
                    aC = {ab.ob(1125894432)}
                    .Indices = InfoTabela.IndicesPorArray(aC)
                End With
                listaTabelas.Add(iTab)

            End If


            'Views...
            iView = New InfoView
            ' Each view carries only a name, a description and SQL text; no field or index lists
            ' are built for views.
            iView.Nome = ab.ob(1125894526)
            iView.Descricao = ab.ob(1125894506)
            iView.Sql = ab.ob(1125894591)
            listaViews.Add(iView)

            iView = New InfoView
            iView.Nome = ab.ob(1125894293)
            iView.Descricao = ab.ob(1125894282)
            iView.Sql = ab.ob(1125894346)
            listaViews.Add(iView)

        End Sub


        ''' <summary>
        ''' Builds one statement by placing VersaoCoreTabelas.ToString between two fixed fragments,
        ''' so the twelve digits 201805241803 go into the text, and runs it on the given connection.
        ''' </summary>
        Public Shared Sub InformaVersaoTabela(ByRef vBaseDados As NORRARA.Dados.BaseDados)
            'Salva a versão de tabelas usado em uma conexão existente...
            With vBaseDados
                .TBExecutaSql(ab.ob(1125899577) & VersaoCoreTabelas.ToString & ab.ob(1125899598))
            End With

        End Sub


        ''' <summary>
        ''' Returns False for any BaseWebDB connection before reading anything. Otherwise it reads
        ''' the stored version from the version table's string field and converts it with
        ''' Numeros.ValBigInt. A result of zero or below counts as no stored version and returns
        ''' True. Any positive value is passed with VersaoCoreTabelas to the base class's
        ''' PermiteAtualizarTabela.
        ''' </summary>
        Public Shared Function PermiteAtualizarTabela(ByRef vBaseDados As NORRARA.Dados.BaseDados) As Boolean
            'Verifica se a Tabelas pode ser atualizada...
            If (TypeOf (vBaseDados) Is BaseWebDB) Then
                Return False
            End If

            Dim Tmp As NORRARA.Dados.BaseDados = vBaseDados

            Dim vLeitura As Int64 = Numeros.ValBigInt(Tmp.TBLerCampoTabela(ab.ob(1125900007), ab.ob(1125899855), ab.ob(1125899623)))

            ' For example, a stored 201805241803 goes to the base comparison, while a reading that
            ' converts to 0 returns True here without it.
            If (vLeitura <= 0) Then
                'Atualizar tabela (não existe)
                Return True
            End If

            Return NORRARA.Dados.ITabelas.PermiteAtualizarTabela(VersaoCoreTabelas, vLeitura)
        End Function

        ''' <summary>
        ''' Uses the same read and the same early returns as PermiteAtualizarTabela; only the final
        ''' comparison differs, going to the base PrecisaAtualizarTabela. Both therefore answer True
        ''' for a missing or non-positive version and False for WebDB connections.
        ''' </summary>
        Public Shared Function PrecisaAtualizarTabela(ByRef vBaseDados As NORRARA.Dados.BaseDados) As Boolean
            'Verifica se há necessidade de atualizar a versão de tabelas...
            If (TypeOf (vBaseDados) Is BaseWebDB) Then
                Return False
            End If

            Dim Tmp As NORRARA.Dados.BaseDados = vBaseDados
            Dim vLeitura As Int64 = Numeros.ValBigInt(Tmp.TBLerCampoTabela(ab.ob(1125900007), ab.ob(1125899855), ab.ob(1125899623)))

            If (vLeitura <= 0) Then
                'Atualizar tabela (não existe)
                Return True
            End If

            Return NORRARA.Dados.ITabelas.PrecisaAtualizarTabela(VersaoCoreTabelas, vLeitura)
        End Function


        ''' <summary>
        ''' Fills a new license object with system id 22, edition 0, this machine's name and today's
        ''' date. SenhaAtivacao must not be Nothing because its Length is read; an empty string
        ''' leaves both the security token and the activation password unset.
        ''' </summary>
        Public Shared Function CriaInfoLicencaWebDB(SenhaAtivacao As String) As NORRARA.Licencas.Lorrania.LicencasWebDB
            Dim vL As NORRARA.Licencas.Lorrania.LicencasWebDB = New NORRARA.Licencas.Lorrania.LicencasWebDB
            With vL
                .IdSistema = 22
                .VersaoSistema = ab.ob(1125896128)
                .EdicaoSistema = 0


                .Licenca_NomePC = NORRARA.Geral.RetornaNomeMaquina()
                .Licenca_Data = System.DateTime.Today

                If (SenhaAtivacao.Length > 0) Then
                    'Usar senha token de segurança...
                    .Licenca_TokenSeg = ab.ob(1125896179)
                    .Licenca_SenhaAtivacao = SenhaAtivacao
                End If

            End With

            Return vL

        End Function

        ''' <summary>Abre uma conexão com o Servidor WebDB para uso em sistema que sejam 100% WebDB, modelo HOMUNK.</summary>
        ''' <param name="TokenAcesso">Token de segurança de acesso.</param>
        ''' <param name="Info">Opcional: Informações de licença de uso especial em um Servidor WebDB, pode ser Nothing/Null.</param>
        ''' <param name="ErrosRetorno">Retorna os erros ocorridos durante a operação.</param>
        ''' <remarks>Retorna um objeto de BaseWebDB caso o mesmo exista, do contrário, Null/Nothing.</remarks>
        Public Shared Function AbrirAcessoHomunkWebDB(TokenAcesso As String, Optional ByRef Info As NORRARA.Licencas.Lorrania.LicencasWebDB = Nothing, Optional ByRef ErrosRetorno As String = "", Optional ServidorWebDB As String = "") As NORRARA.Dados.BaseWebDB
            ' A new BaseWebDB is created on each call. Info is assigned as given, Nothing
            ' included, before the open attempt.
            Dim novaC As BaseWebDB = New BaseWebDB
            novaC.Licenca = Info 'Informa a nova licença para o servidor!
            ' ServidorWebDB is forwarded as given, empty by default, together with the access
            ' token.
            If Not (novaC.DBAbrirToken(TokenAcesso, 720, ErrosRetorno, True, ab.ob(1125895686), False, ServidorWebDB)) Then
                novaC = Nothing
                ' A default message is written only when the open call left ErrosRetorno blank or
                ' whitespace, so any specific error text from the call is kept.
                If (String.IsNullOrWhiteSpace(ErrosRetorno)) Then
                    ErrosRetorno = ab.ob(1125895691)
                End If
                ' Callers get Nothing on failure and must check for it before using the
                ' connection.
                Return Nothing
            End If

            Return novaC
        End Function

        ''' <summary>Calcula o hash do estado de um projeto.</summary>
        ''' <param name="ConexaoCache">Conexão já aberta como cache, já com os dados de tabelas iguais ao projeto selecionado para fornecer a saída.</param>
        ''' <param name="IdProjeto">Código identificador do projeto.</param>
        ''' <param name="ErrosRetorno">Erros ocorridos durante a operação</param>
        ''' <remarks>O processamento é feito na conexão fornecida.</remarks>
        Public Shared Function CalcularHashEstadoProjeto(ByRef ConexaoCache As NORRARA.Dados.BaseDados, IdProjeto As String, Optional ByRef ErrosRetorno As String = "") As String
            ' Builds one text block, with one line per row, from one query per table name plus a
            ' final query, and then hashes it. The same rows in the same order give the same hash.
            Dim vHash As StringBuilder = New StringBuilder

            Dim vR As NORRARA.Dados.Recordset = Nothing
            ' Single quotes are doubled before IdProjeto goes into the SQL text, e.g. ab'c becomes
            ' ab''c, so the value stays inside one quoted literal.
            Dim IdProjetoSql As String = Replace(IdProjeto, "'", "''")

            ' Cleared up front so text a caller left in this ByRef argument never appears in the
            ' result.
            ErrosRetorno = String.Empty
            Dim ErroConsulta As String = String.Empty
            ' Uses the default nine names from TodasTabelasConteudo, and the table name is
            ' concatenated into each query as it stands.
            For Each TabelaG As String In QUAVOTRA.Core.TabelasHomunk.TodasTabelasConteudo()
                ' Reset for each table, so a failure on one table does not carry over. Each
                ' query's error is appended to ErrosRetorno.
                ErroConsulta = String.Empty
                ' The recordset is read only when TBExecutaSql returns a positive count, so a
                ' query with no rows or one that fails adds nothing to the hash text.
                If (ConexaoCache.TBExecutaSql(ab.ob(1125895718) & TabelaG & ab.ob(1125895745) & IdProjetoSql & ab.ob(1125895802), vR, False, ErroConsulta) > 0) Then
                    While Not (vR.EOF)
                        ' Each row becomes three column values joined by the same separator and
                        ' ended with a newline; values a, b, c give a line like a{sep}b{sep}c. The
                        ' order in which the query returns rows therefore changes the hash.
                        vHash.AppendLine(vR.ValueStr(ab.ob(1125895778)) & ab.ob(1125895785) & vR.ValueStr(ab.ob(1125895825)) & ab.ob(1125895785) & vR.ValueStr(ab.ob(1125895811)))
                        vR.MoveNext()
                    End While
                End If
                If (Not String.IsNullOrEmpty(ErroConsulta)) Then
                    ErrosRetorno &= ErroConsulta & Environment.NewLine
                End If
                ' Drops the recordset reference before the next table's query.
                vR = Nothing
            Next

            ' Cleared again; any error of this final query is appended to ErrosRetorno after the
            ' table loop's errors.
            ErroConsulta = String.Empty
            ' This last query uses the same three columns and separator as the per-table ones, and
            ' its rows come after all the table rows in the hashed text.
            If (ConexaoCache.TBExecutaSql(ab.ob(1125895862) & IdProjetoSql & ab.ob(1125895802), vR, False, ErroConsulta) > 0) Then
                While Not (vR.EOF)
                    vHash.AppendLine(vR.ValueStr(ab.ob(1125895778)) & ab.ob(1125895785) & vR.ValueStr(ab.ob(1125895825)) & ab.ob(1125895785) & vR.ValueStr(ab.ob(1125895811)))
                    vR.MoveNext()
                End While
            End If
            If (Not String.IsNullOrEmpty(ErroConsulta)) Then
                ErrosRetorno &= ErroConsulta & Environment.NewLine
            End If
            vR = Nothing


            'Calcula-se o hash SHA-256 do conteúdo acima...
            Dim hashVal As String = Seguranca.Hash.HashSHA2(vHash.ToString, True)

            vHash = Nothing

            ' The hash is returned even when some queries failed, so a non-empty ErrosRetorno
            ' means the value may not cover every table.
            Return hashVal
        End Function
    End Class
End Namespace
