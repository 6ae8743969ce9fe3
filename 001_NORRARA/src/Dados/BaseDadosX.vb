Imports System.Windows.Forms
Imports NORRARA.Visual

Namespace Dados
    ''' <summary>
    ''' Lets the class be called from security-transparent code in partially trusted .NET hosts.
    ''' Code in that mode checks its own permissions.
    ''' </summary>
    <System.Security.SecuritySafeCritical>
    Public NotInheritable Class BaseDadosX
        ''' <summary>
        ''' sUltimaInstrucao keeps the full SQL of the last statement that affected rows or was
        ''' generated by a save. sUltimoWhere receives text that the connection fills through a
        ''' ByRef argument. UltimaInstrucaoSQL exposes both. DBAbrir and the Function overload of
        ''' TBExecutaSql reset both.
        ''' </summary>
        Private sUltimaInstrucao, sUltimoWhere As String
        ''' <summary>
        ''' Holds Nothing until DBAbrir runs and again after DBFechar. DBFechar, DBConectado and
        ''' Info check it for Nothing. Most other members reach it through Conexao without a check,
        ''' so they throw until DBAbrir has created a provider.
        ''' </summary>
        Private WithEvents xBaseDados As BaseDados

        ''' <summary>
        ''' Both sGerarEventoLog overloads raise this event, and only when GravarLogEventos is True,
        ''' the affected row count is above zero and the table is not TabGrupos or DBDadosInfo.
        ''' </summary>
        Public Event LogEventos(ByRef BaseDados As BaseDados, ByVal Origem As String, ByVal Obs As String, ByVal TipoLog As TiposLog, ByVal SQL As String)
        Public Property GravarLogEventos As Boolean

        ''' <summary>
        ''' Stored on the connection object itself. Reading or setting it before DBAbrir throws.
        ''' Each DBAbrir builds a new provider, so set it again after reconnecting.
        ''' </summary>
        Public Property GravarCamposTextoComoParametros As Boolean
            Get
                Return Conexao.GravarTextoComoParametro
            End Get
            Set(value As Boolean)
                Conexao.GravarTextoComoParametro = value
            End Set
        End Property

        ''' <summary>
        ''' Logging starts enabled. Callers must set GravarLogEventos to False to stop LogEventos
        ''' from being raised.
        ''' </summary>
        Public Sub New()
            sUltimaInstrucao = String.Empty
            sUltimoWhere = String.Empty
            Me.GravarLogEventos = True
        End Sub

        ''' <summary>
        ''' Gives callers the active provider (SQL Server, SQLite, MySQL or Access) so they can use
        ''' members this wrapper does not forward.
        ''' </summary>
        Public ReadOnly Property Conexao As BaseDados
            Get
                Return xBaseDados
            End Get
        End Property

        ''' <summary>
        ''' Retorna a última instrução SQL executada
        ''' </summary>
        Public ReadOnly Property UltimaInstrucaoSQL(Optional ByVal SqlOriginal As Boolean = False) As String
            Get
                ' With the default False, this returns the text the connection wrote into
                ' sUltimoWhere, not the statement. Pass True to get the SQL itself.
                If SqlOriginal Then
                    Return sUltimaInstrucao
                Else
                    Return sUltimoWhere
                End If
            End Get
        End Property

        ''' <summary>
        ''' Unlike the Function overload, this one does not clear the stored texts first. If a
        ''' statement fails or touches zero rows, sUltimaInstrucao keeps the previous statement.
        ''' sUltimoWhere is still overwritten by the connection. The affected count comes back
        ''' through RegAfetados.
        ''' </summary>
        Public Sub TBExecutaSql(ByVal SQL As String, Optional ByVal ExibirErros As Boolean = False, Optional ByRef RegAfetados As Integer = 0, Optional ByVal SemProcessarQuery As Boolean = False, Optional ByVal ObsLogEventos As String = "", Optional ByRef ErrosRetorno As String = "")
            RegAfetados = Conexao.TBExecutaSql(SQL, ErrosRetorno, sUltimoWhere, Nothing, True)
            ' Errors appear in a dialog only on request. Otherwise the caller reads them from
            ' ErrosRetorno.
            If ExibirErros Then
                If Not String.IsNullOrWhiteSpace(ErrosRetorno) Then Geral.ExibeErros(ErrosRetorno)
            End If
            ' Logging and remembering the SQL both depend on a positive row count. A SELECT that
            ' returns rows passes this test, but sGerarEventoLog then skips it.
            If RegAfetados > 0 Then
                sGerarEventoLog(SQL, RegAfetados, ObsLogEventos)
                sUltimaInstrucao = SQL
            End If
        End Sub

        ''' <summary>
        ''' Replaces any existing connection with a fresh provider chosen by TipoBanco. It returns
        ''' the provider's DBAbrir result and shows the error text only when ExibirErros is set. The
        ''' new provider object stays assigned even when opening fails.
        ''' </summary>
        Public Function DBAbrir(ByVal BaseDados As String, Optional ByVal Usuario As String = "sa", Optional ByVal Senha As String = "", Optional ByVal ExibirErros As Boolean = True, Optional ByVal Driver As String = "", Optional ByVal Servidor As String = "", Optional ByVal TipoBanco As TiposDB = TiposDB.Access, Optional ByVal SomenteTeste As Boolean = False, Optional ByVal ConfigVariaveisBanco As Boolean = True, Optional ByVal CharSet As String = "Latin1", Optional ByVal CaseSensitive As Boolean = False, Optional ByRef ErrosRetorno As String = "") As Boolean
            sUltimaInstrucao = String.Empty : sUltimoWhere = String.Empty

            ' Closes the old connection before dropping the reference, so switching databases does
            ' not leave it open.
            If Conexao IsNot Nothing Then
                If Conexao.DBConectado Then Conexao.DBFechar()
                xBaseDados = Nothing
            End If

            ' Only SqlServer, SqLite and MySql have their own providers. Access and any other
            ' TiposDB value use BaseAccess.
            Select Case TipoBanco
                Case TiposDB.SqlServer
                    xBaseDados = New BaseSqlServer
                Case TiposDB.SqLite
                    xBaseDados = New BaseSqLite
                Case TiposDB.MySql
                    xBaseDados = New BaseMySql
                Case Else
                    xBaseDados = New BaseAccess
            End Select

            ' The fifth argument is 30 when SomenteTeste is True and 720 otherwise. All other
            ' options go to the provider unchanged.
            DBAbrir = Conexao.DBAbrir(Servidor, BaseDados, Usuario, Senha, If(SomenteTeste, 30, 720), ErrosRetorno, ConfigVariaveisBanco, CharSet, CaseSensitive)
            If Not DBAbrir Then
                If (Not String.IsNullOrWhiteSpace(ErrosRetorno)) AndAlso ExibirErros Then Geral.ExibeErros(ErrosRetorno)
            End If
        End Function

        ''' <summary>
        ''' Can be called without an open connection. Afterwards Conexao is Nothing, so forwarding
        ''' members fail until DBAbrir runs again.
        ''' </summary>
        Public Sub DBFechar()
            If Conexao IsNot Nothing Then Conexao.DBFechar()
            xBaseDados = Nothing
        End Sub

        ''' <summary>
        ''' Executar uma 'SELECT' ou qualquer instrução SQL
        ''' </summary>
        Public Function TBExecutaSql(ByVal SQL As String, ByRef Retorno As Recordset, Optional ByRef ErrosRetorno As String = "", Optional ByVal ExibirErros As Boolean = True, Optional ByVal ObservacoesLogEventos As String = "", Optional ByVal CarregarEstrutura As Boolean = False) As Integer
            ' Returns the provider's count of affected or returned rows. Callers such as
            ' TBMovimenta treat a value above zero as "a recordset with data is available".
            Dim RegistrosAfetados As Integer = 0

            sUltimaInstrucao = String.Empty : sUltimoWhere = String.Empty

            ' Clearing this first keeps an error from an earlier call from being shown again,
            ' since the caller's variable is passed ByRef.
            ErrosRetorno = String.Empty
            RegistrosAfetados = Conexao.TBExecutaSql(SQL, Retorno, ErrosRetorno, sUltimoWhere, Nothing, CarregarEstrutura)

            If ExibirErros Then
                If Not String.IsNullOrWhiteSpace(ErrosRetorno) Then Geral.ExibeErros(ErrosRetorno)
            End If

            ' Only a positive count makes the SQL part of the log and of UltimaInstrucaoSQL(True).
            ' For a failed or empty query the stored texts stay at the state reset above, except
            ' for what the connection wrote.
            If RegistrosAfetados > 0 Then
                sGerarEventoLog(SQL, RegistrosAfetados, ObservacoesLogEventos)
                sUltimaInstrucao = SQL
            End If

            Return RegistrosAfetados
        End Function

        ''' <summary>
        ''' Verifica se existe registros na consulta
        ''' </summary>
        Public Function TBRegistroExiste(ByVal NomeTabela As String,
                                         ByVal Criterios As String,
                                         Optional ByVal ExibirErros As Boolean = True,
                                         Optional ByVal CampoRetornoTeste As String = "*") As Boolean
            Dim ErrosRetorno As String = String.Empty
            ' CampoRetornoTeste selects the column used for the existence test. The default is
            ' "*".
            TBRegistroExiste = Me.Conexao.TBRegistroExiste(NomeTabela, Criterios, CampoRetornoTeste, ErrosRetorno)
            If ExibirErros Then
                ' An error is shown only when the result is False. A True result never opens a
                ' dialog, even if error text came back.
                If Not TBRegistroExiste Then
                    If Not String.IsNullOrWhiteSpace(ErrosRetorno) Then
                        Geral.ExibeErros(ErrosRetorno)
                    End If
                End If
            End If
        End Function

        ''' <summary>
        ''' Retorna o valor do campo
        ''' <example>Exemplo: TBLerCampoTabela("NomeCampo", "NomeTabela", "CodAluno = 16")</example>
        ''' </summary>
        Public Function TBLerCampoTabela(ByVal NomeCampo As String, ByVal NomeTabela As String, ByVal sCriterio As String, Optional ByVal ExibirErros As Boolean = False) As String
            Dim ErrosRetorno As String = String.Empty
            ' Errors are silent by default. With ExibirErros False, a failed read gives no sign to
            ' the caller apart from the returned value.
            TBLerCampoTabela = Conexao.TBLerCampoTabela(NomeCampo, NomeTabela, sCriterio, ErrosRetorno)

            If ExibirErros Then
                If Not String.IsNullOrWhiteSpace(ErrosRetorno) Then Geral.ExibeErros(ErrosRetorno)
            End If
        End Function

        ''' <summary>
        ''' Retorna os valores dos campos informados separados por ';'
        ''' <example>Exemplo: TBLerCampoTabelaEx("NomeCampo1;MeuCampo2", "NomeTabela", "CodAluno = 16")</example>
        ''' </summary>
        Public Function TBLerCampoTabelaEx(ByVal sNomesCampos As String, ByVal NomeTabela As String, ByVal sCriterio As String, Optional ByVal ExibirErros As Boolean = False) As String()
            Dim ErrosRetorno As String = String.Empty
            ' Returns one array element per name in the semicolon-separated sNomesCampos, as the
            ' provider produces them. Errors behave as in TBLerCampoTabela.
            TBLerCampoTabelaEx = Conexao.TBLerCampoTabelaEx(sNomesCampos, NomeTabela, sCriterio, ErrosRetorno)

            If ExibirErros Then
                If Not String.IsNullOrWhiteSpace(ErrosRetorno) Then Geral.ExibeErros(ErrosRetorno)
            End If
        End Function

        ''' <summary>
        ''' <example>Exemplo: TBMovimenta("NomeTabela", "Codigo = 9", "NomeCampo", Combo, TiposMov.Proximo)</example>
        ''' </summary>
        Public Sub TBMovimenta(ByVal NomeTabela As String,
                               ByVal Criterio As String,
                               ByVal CamposRetorno As Object,
                               ByRef ObjetosRetorno As Object,
                               Optional ByVal MoverPara As Dados.TiposMov = Dados.TiposMov.Primeiro,
                               Optional ByVal CamposOrdenar As String = "",
                               Optional ByVal AgruparSemelhantes As Boolean = False,
                               Optional ByVal CriteriosAdicionais As String = "")

            ' Finds the record that matches Criterio inside the full ordered list of the table,
            ' then steps to the first, previous, next or last record. The values of that record
            ' are written into the given controls or variable. Tmp1 is the whole list, filtered
            ' only by CriteriosAdicionais. Tmp2 is the current record. All failures end in a
            ' dialog, never an exception to the caller.
            Try
                If String.IsNullOrWhiteSpace(Criterio) Then
                    Geral.ExibeErros("'Critério' inválido em 'TBMovimenta'.")
                    Exit Sub
                End If

                If CamposRetorno Is Nothing Then
                    Geral.ExibeErros("Não foram definidos 'Campos de Retorno' para a sua Consulta em 'TBMovimenta'.")
                    Exit Sub
                End If

                Dim ObjRet As Object
                Dim i As Integer
                Dim sCampos As String = ""
                If IsArray(CamposRetorno) Then
                    ' An array of field names becomes a comma list, for example {"Nome","Codigo"}
                    ' gives "Nome,Codigo". The same text serves as SELECT list, GROUP BY list and
                    ' default ORDER BY.
                    sCampos = Join(CType(CamposRetorno, Object()), ",")
                Else
                    sCampos = CamposRetorno.ToString
                End If

                Dim Tmp1 As Recordset = Nothing
                ' If the full list has no rows, the method ends without touching the return
                ' objects and without a message.
                If TBExecutaSql("SELECT " & sCampos & " FROM " & NomeTabela & If(CriteriosAdicionais <> String.Empty, MontaCriteriosSql(CriteriosAdicionais, True), String.Empty) & If(AgruparSemelhantes, " GROUP BY " & sCampos, String.Empty) & " ORDER BY " & If(CamposOrdenar = String.Empty, sCampos, CamposOrdenar), Tmp1) <= 0 Then Exit Sub
                Tmp1.MoveFirst()

                Dim Tmp2 As Recordset = Nothing
                ' Criterio and CriteriosAdicionais are joined. After trimming, if the extra text
                ' starts with "and" or "or" (any case), it is appended as is. Otherwise " AND " is
                ' put between them. For example, "Codigo = 9" with "Ativo=1" gives "Codigo = 9 AND
                ' Ativo=1", and with " OR Ativo=1" gives "Codigo = 9 OR Ativo=1".
                If TBExecutaSql("SELECT " & sCampos & " FROM " & NomeTabela &
                                MontaCriteriosSql(Criterio & If(CriteriosAdicionais = String.Empty, String.Empty, If(LCase$(Left$(Trim$(CriteriosAdicionais), 3)) = "and" OrElse LCase$(Left$(Trim$(CriteriosAdicionais), 2)) = "or", String.Empty, " AND ") & CriteriosAdicionais), True) _
                                                & If(AgruparSemelhantes, " GROUP BY " & sCampos, String.Empty) & " ORDER BY " & If(CamposOrdenar = String.Empty, sCampos, CamposOrdenar), Tmp2) > 0 _
                AndAlso Not Tmp2.EOF AndAlso Not Tmp2.BOF Then

                    ' Positions Tmp1 on the current record by calling Find once for each field of
                    ' Tmp2, using that field's value. It stops as soon as Tmp1 leaves the data at
                    ' either end. If Tmp2 matched nothing, Tmp1 stays on its first row.
                    For i = 0 To Tmp2.FieldCount - 1
                        Tmp1.Find(Tmp2.FieldName(i), Tmp2.Value(i))
                        If (Tmp1.EOF Or Tmp1.BOF) Then Exit For
                    Next i
                End If

                Tmp2 = Nothing

                ' Out-of-range moves are clamped, not wrapped. Anterior from a position past
                ' either end goes to the first row, and from the first row it stays there. Proximo
                ' goes to the last row. With three rows and the cursor on the third, Proximo hits
                ' EOF and MoveLast keeps it on the third.
                Select Case MoverPara
                    Case Is = TiposMov.Anterior
                        If Tmp1.BOF OrElse Tmp1.EOF Then
                            Tmp1.MoveFirst()
                        Else
                            Tmp1.MovePrevious()
                            If Tmp1.BOF Then Tmp1.MoveFirst()
                        End If
                    Case Is = TiposMov.Proximo
                        If Tmp1.BOF OrElse Tmp1.EOF Then
                            Tmp1.MoveLast()
                        Else
                            Tmp1.MoveNext()
                            If Tmp1.EOF Then Tmp1.MoveLast()
                        End If
                    Case Is = TiposMov.Ultimo
                        Tmp1.MoveLast()
                    Case Else
                        Tmp1.MoveFirst()
                End Select

                ' In the array form, element i receives field i for every field of Tmp1.
                ' ObjetosRetorno therefore needs at least as many elements as there are selected
                ' fields. A shorter array throws and ends in the error dialog.
                If IsArray(ObjetosRetorno) Then
                    For i = 0 To CType(Tmp1.FieldCount - 1, Integer)
                        ObjRet = CType(ObjetosRetorno, Object())(i)

                        ' The specific control types are tested before the generic Control branch
                        ' because they derive from Control and need their own property set, for
                        ' example a date value or a combo selection instead of Text.
                        If TypeOf ObjRet Is DateTimePicker Then
                            CType(ObjRet, DateTimePicker).Value = Tmp1.ValueDate(i)
                        ElseIf TypeOf ObjRet Is ItemText Then
                            CType(ObjRet, ItemText).Text = Tmp1.ValueStr(i)
                        ElseIf TypeOf ObjRet Is Windows.Forms.ComboBox Then
                            ' The combo's selection is set to the index that LocalizaItemCombo
                            ' finds for the field's text value.
                            CType(ObjRet, Windows.Forms.ComboBox).SelectedIndex = Visual.Forms.LocalizaItemCombo(CType(ObjRet, Windows.Forms.ComboBox), Tmp1.Value(i).ToString, True, True, -1)
                        ElseIf TypeOf ObjRet Is RadioButton Then
                            ' A numeric field value other than zero checks the radio button.
                            CType(ObjRet, RadioButton).Checked = Tmp1.ValueInteger(i) <> 0
                        ElseIf TypeOf ObjRet Is Windows.Forms.TextBox Then
                            CType(ObjRet, Windows.Forms.TextBox).Text = Tmp1.Value(i).ToString
                        ElseIf TypeOf ObjRet Is Control Then
                            CType(ObjRet, Control).Text = Tmp1.Value(i).ToString
                        ElseIf TypeOf ObjRet Is CampoVariavel Then
                            CType(ObjRet, CampoVariavel).Text = Tmp1.Value(i).ToString
                        Else
                            ObjRet = CStr(Tmp1.Value(i).ToString)
                        End If
                    Next i
                Else
                    ' In the single-object form, only field 0 is used even if several fields were
                    ' selected. A TextBox is handled by the Control branch here.
                    If TypeOf ObjetosRetorno Is DateTimePicker Then
                        CType(ObjetosRetorno, DateTimePicker).Value = Tmp1.ValueDate(0)
                    ElseIf TypeOf ObjetosRetorno Is ItemText Then
                        CType(ObjetosRetorno, ItemText).Text = Tmp1.ValueStr(0)
                    ElseIf TypeOf ObjetosRetorno Is Windows.Forms.ComboBox Then
                        CType(ObjetosRetorno, Windows.Forms.ComboBox).SelectedIndex = Visual.Forms.LocalizaItemCombo(CType(ObjetosRetorno, Windows.Forms.ComboBox), Tmp1.Value(0).ToString, True, True, -1)
                    ElseIf TypeOf ObjetosRetorno Is RadioButton Then
                        CType(ObjetosRetorno, RadioButton).Checked = Tmp1.ValueInteger(0) <> 0
                    ElseIf TypeOf ObjetosRetorno Is Control Then
                        CType(ObjetosRetorno, Control).Text = Tmp1.Value(0).ToString
                    ElseIf TypeOf ObjetosRetorno Is CampoVariavel Then
                        CType(ObjetosRetorno, CampoVariavel).Text = Tmp1.Value(0).ToString
                    Else
                        ' Because ObjetosRetorno is ByRef, a plain variable passed as the target
                        ' receives the text of field 0.
                        ObjetosRetorno = CStr(Tmp1.Value(0).ToString)
                    End If
                End If  'IsArray(ObjetosRetorno)

                Tmp1 = Nothing

            Catch ex As Exception
                ' Exceptions from SQL building, recordset moves or control assignment are shown to
                ' the user and not rethrown.
                Geral.ExibeErros(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Similar ao 'TBMovimenta', porém é uma movimentação baseada no valor dos números de registros, assim, por ex.,
        ''' indo ao anterior ou próximo de acordo com o número do registro informado
        ''' </summary>
        Public Sub TBMovimentaNumero(ByVal NomeTabela As String,
                                     ByVal NumeroAtual As Integer,
                                     ByVal CampoRetorno As String,
                                     ByRef ObjetoRetorno As Object,
                                     Optional ByVal MoverPara As Dados.TiposMov = Dados.TiposMov.Primeiro,
                                     Optional ByVal CriteriosAdicionais As String = "")
            ' Moves by the numeric value of CampoRetorno instead of by cursor position. Each case
            ' runs one ordered query and reads the value from the first row returned. For example,
            ' with NumeroAtual 10 and values 5, 8 and 12, Anterior asks for values below 10 in
            ' descending order and gets 8. Proximo asks for values above 10 in ascending order and
            ' gets 12.
            Try
                Dim Valor As String = ""
                Dim sSql As String = String.Empty
                Dim Tmp1 As Recordset = Nothing
                Dim ErrosRetorno As String

                Select Case MoverPara
                    Case Is = TiposMov.Primeiro
                        sSql = "SELECT " & CampoRetorno & " FROM " & NomeTabela & MontaCriteriosSql(CriteriosAdicionais, True) & " ORDER BY " & CampoRetorno
                        ErrosRetorno = String.Empty
                        If TBExecutaSql(sSql, Tmp1, ErrosRetorno) > 0 Then Valor = Tmp1.Value(CampoRetorno).ToString
                    Case Is = TiposMov.Ultimo
                        sSql = "SELECT " & CampoRetorno & " FROM " & NomeTabela & MontaCriteriosSql(CriteriosAdicionais, True) & " ORDER BY " & CampoRetorno & " DESC"
                        ErrosRetorno = String.Empty
                        If TBExecutaSql(sSql, Tmp1, ErrosRetorno) > 0 Then Valor = Tmp1.Value(CampoRetorno).ToString
                    Case Is = TiposMov.Anterior
                        ' For Anterior and Proximo the extra criteria and the range test are
                        ' joined with " AND ". MontaCriteriosSql gets text that starts with " AND
                        ' " when CriteriosAdicionais is empty.
                        sSql = "SELECT " & CampoRetorno & " FROM " & NomeTabela & MontaCriteriosSql(CriteriosAdicionais & " AND " & CampoRetorno & " < " & NumeroAtual, True) & " ORDER BY " & CampoRetorno & " DESC"
                        ErrosRetorno = String.Empty
                        If TBExecutaSql(sSql, Tmp1, ErrosRetorno) > 0 Then Valor = Tmp1.Value(CampoRetorno).ToString
                    Case Is = TiposMov.Proximo
                        sSql = "SELECT " & CampoRetorno & " FROM " & NomeTabela & MontaCriteriosSql(CriteriosAdicionais & " AND " & CampoRetorno & " > " & NumeroAtual, True) & " ORDER BY " & CampoRetorno
                        ErrosRetorno = String.Empty
                        If TBExecutaSql(sSql, Tmp1, ErrosRetorno) > 0 Then Valor = Tmp1.Value(CampoRetorno).ToString
                End Select
                Tmp1 = Nothing

                ' An empty Valor means no row was found or the query failed. The target is then
                ' left unchanged, so at the first or last record the display stays as it was.
                If Valor.Length > 0 Then
                    If TypeOf ObjetoRetorno Is Windows.Forms.ComboBox Then
                        ' The value goes through Numeros.ValInt before the combo lookup, so the
                        ' item is searched by its integer form.
                        CType(ObjetoRetorno, Windows.Forms.ComboBox).SelectedIndex = Visual.Forms.LocalizaItemCombo(CType(ObjetoRetorno, Windows.Forms.ComboBox), Numeros.ValInt(Valor).ToString, True, True, -1)
                    ElseIf TypeOf ObjetoRetorno Is RadioButton Then
                        CType(ObjetoRetorno, RadioButton).Checked = Val(Valor) <> 0
                    Else
                        ' Any target that is not a ComboBox or RadioButton is cast to Control. A
                        ' non-control target throws InvalidCastException, and the Catch below
                        ' shows it.
                        CType(ObjetoRetorno, Control).Text = Valor
                    End If
                End If

            Catch ex As Exception
                Geral.ExibeErros(ex)
            End Try
        End Sub

        Public Function TBNovoCodigo(ByVal NomeTabela As String,
                                     Optional ByVal Campo As String = "codigo",
                                     Optional ByVal Criterios As String = "",
                                     Optional ByVal AcharPrimeiroLivre As Boolean = False,
                                     Optional ByVal ForcarConversaoNumerico As Boolean = True,
                                     Optional ByVal ComecaEmZero As Boolean = False,
                                     Optional ByVal CriterioAdicional As String = "",
                                     Optional ByRef ErrosRetorno As String = "") As String
            ' A plain pass-through to the provider's TBNovoId. No dialog is shown, and errors are
            ' reported only through ErrosRetorno.
            Return Conexao.TBNovoId(NomeTabela, Campo, Criterios, AcharPrimeiroLivre, ForcarConversaoNumerico, ComecaEmZero, CriterioAdicional, ErrosRetorno)
        End Function

        ''' <summary>
        ''' <example>Exemplos:
        ''' <code> MontaCriteriosSql("ID=1")</code>
        ''' <code> sCriterio = MontaCriteriosSql(sCriterio, False)</code>
        ''' </example>
        ''' </summary>
        Public Function MontaCriteriosSql(ByVal SqlWhere As String, Optional ByVal AdWhere As Boolean = True) As String
            ' Calls the shared BaseDados helper directly, so it works even before DBAbrir.
            Return BaseDados.MontaCriteriosSql(SqlWhere, AdWhere)
        End Function

        Public Function DBConectado() As Boolean
            ' Checks the field before dereferencing, so it returns False instead of throwing when
            ' no connection exists.
            Return (xBaseDados IsNot Nothing) AndAlso Conexao.DBConectado
        End Function

        ''' <summary>
        ''' Exemplo de chamada: 'TBApagaRegistro("Alunos", "Codigo = " &amp; PCodigoAlu)'
        ''' </summary>
        Public Function TBApagaRegistro(ByVal NomeTabela As String,
                                        Optional ByVal Criterios As String = "",
                                        Optional ByVal Perguntar As Boolean = True,
                                        Optional ByVal ExibirErros As Boolean = True,
                                        Optional ByVal PodeApagarVarios As Boolean = False,
                                        Optional ByVal sPergunta As String = "Deseja realmente Excluir este Registro?",
                                        Optional ObsLogEventos As String = "",
                                        Optional ByRef ErrosRetorno As String = "") As Boolean
            Dim RegistrosAfetados As Integer

            ' The pre-check for existing records runs only when Perguntar and ExibirErros are both
            ' set and deleting several records is not allowed. If nothing matches, the user sees a
            ' warning and no confirmation is asked.
            If Perguntar Then
                If ExibirErros AndAlso Not PodeApagarVarios Then
                    If Not Conexao.TBRegistroExiste(NomeTabela, Criterios) Then
                        Geral.MsgBox("Não existem registros para excluir!", MsgBoxStyle.Exclamation)
                        Return False
                    End If
                End If
            End If
            ' A declined confirmation returns False without touching the database.
            If Perguntar AndAlso Not Geral.MsgBox_Pergunta(sPergunta) Then
                Return False
            End If

            RegistrosAfetados = 0
            ' The provider reports the deleted count through RegistrosAfetados. The log overload
            ' skips the event when that count is zero.
            If Conexao.TBApagaRegistro(NomeTabela, Criterios, PodeApagarVarios, ErrosRetorno, RegistrosAfetados) Then
                sGerarEventoLog(NomeTabela, Criterios, TiposLog.Excluir, RegistrosAfetados, ObsLogEventos, "Excluir registro na Tabela '" & NomeTabela & "' usando Critério: " & Criterios)

                ' Error text is shown only on the success path. When the provider returns False,
                ' the method returns False and leaves the message in ErrosRetorno for the caller.
                If ExibirErros Then
                    If Not String.IsNullOrWhiteSpace(ErrosRetorno) Then Geral.ExibeErros(ErrosRetorno)
                End If

                Return True
            Else
                Return False
            End If
        End Function

        Public Function TBGravaRegistro(ByVal NomeTabela As String,
                                        ByVal Campos As System.Array,
                                        ByVal Dados As System.Array,
                                        Optional ByVal Criterios As String = "",
                                        Optional ByVal PerguntarAlterar As Boolean = True,
                                        Optional ByVal ExibirErros As Boolean = True,
                                        Optional ByVal PerguntaAlterar As String = "Deseja Alterar os Dados?",
                                        Optional ByVal PerguntaAdicionar As String = "Deseja Adicionar os Dados?",
                                        Optional ByVal TestarParamentros As Boolean = True,
                                        Optional ByVal ForcaAdicionar As Boolean = False,
                                        Optional ByVal PerguntarAdicionar As Boolean = False,
                                        Optional ByVal ObsLogEventos As String = "",
                                        Optional ByRef ErrosRetorno As String = "") As Boolean
            ' Asks for confirmation according to whether the record already exists, then lets the
            ' provider decide between insert and update. On success it stores the generated SQL
            ' and values and logs one affected row.
            Dim SqlGerada, SqlValores As String
            Dim bJaExiste As Boolean

            If PerguntarAlterar OrElse PerguntarAdicionar Then

                ' With blank Criterios the record is treated as new without any database lookup.
                bJaExiste = If(String.IsNullOrWhiteSpace(Criterios), False, Conexao.TBRegistroExiste(NomeTabela, Criterios))

                ' A question appears only when its flag matches the existence result. With the
                ' defaults (PerguntarAlterar True, PerguntarAdicionar False) and a new record,
                ' nothing is asked and the record is saved.
                If (PerguntarAlterar AndAlso bJaExiste) OrElse (PerguntarAdicionar AndAlso Not bJaExiste) Then
                    If Not Geral.MsgBox_Pergunta(If(bJaExiste, PerguntaAlterar, PerguntaAdicionar)) Then
                        Return False
                    End If
                End If
            End If

            SqlGerada = String.Empty : SqlValores = String.Empty
            If Conexao.TBGravaRegistro(NomeTabela, Campos, Dados, Criterios, ForcaAdicionar, ErrosRetorno, SqlGerada, SqlValores) Then

                ' UltimaInstrucaoSQL() returns SqlValores and UltimaInstrucaoSQL(True) returns
                ' SqlGerada, both as filled by the provider.
                sUltimoWhere = SqlValores
                sUltimaInstrucao = SqlGerada
                sGerarEventoLog(NomeTabela, Criterios, TiposLog.Gravar, 1, ObsLogEventos, SqlGerada)

                If ExibirErros Then
                    If Not String.IsNullOrWhiteSpace(ErrosRetorno) Then Geral.ExibeErros(ErrosRetorno)
                End If

                Return True
            Else
                Return False
            End If
        End Function

        Public Function TBGravaRegistro(ByVal NomeTabela As String,
                                        ByRef Dados As Dados.CamposValores,
                                        ByVal Criterios As String,
                                        Optional ByVal PerguntarAdicionar As Boolean = False,
                                        Optional ByVal PerguntarAlterar As Boolean = True,
                                        Optional ByVal PerguntaAdicionar As String = "Deseja adicionar o novo registro?",
                                        Optional ByVal PerguntaAlterar As String = "Deseja alterar os dados deste registro?",
                                        Optional ByVal ExibirErros As Boolean = True,
                                        Optional ByVal ForcarAdicionar As Boolean = False,
                                        Optional ByRef ErrosRetorno As String = "",
                                        Optional ByRef SqlAplicada As String = "",
                                        Optional ObsLogEventos As String = "") As Boolean

            ' Follows the same confirmation rules as the array overload, but the positional order
            ' of PerguntarAdicionar and PerguntarAlterar is swapped. Positional callers must match
            ' this signature. Dados is passed ByRef to the provider.
            Dim bJaExiste As Boolean
            Dim Campos As String

            If PerguntarAlterar OrElse PerguntarAdicionar Then

                bJaExiste = If(String.IsNullOrWhiteSpace(Criterios), False, Conexao.TBRegistroExiste(NomeTabela, Criterios))

                If (PerguntarAlterar AndAlso bJaExiste) OrElse (PerguntarAdicionar AndAlso Not bJaExiste) Then
                    If Not Geral.MsgBox_Pergunta(If(bJaExiste, PerguntaAlterar, PerguntaAdicionar)) Then
                        Return False
                    End If
                End If
            End If

            Campos = String.Empty

            If Conexao.TBGravaRegistro(NomeTabela,
                                       Dados,
                                       Criterios,
                                       ForcarAdicionar,
                                       ErrosRetorno,
                                       SqlAplicada) Then

                ' Campos is only ever assigned String.Empty in this method, so after this overload
                ' UltimaInstrucaoSQL() returns an empty string. UltimaInstrucaoSQL(True) returns
                ' SqlAplicada.
                sUltimoWhere = Campos
                sUltimaInstrucao = SqlAplicada
                sGerarEventoLog(NomeTabela, Criterios, TiposLog.Gravar, 1, ObsLogEventos, SqlAplicada)

                If ExibirErros Then
                    If Not String.IsNullOrWhiteSpace(ErrosRetorno) Then Geral.ExibeErros(ErrosRetorno)
                End If

                Return True
            Else
                Return False
            End If
        End Function

        Public Function TBAlteraRegistro(ByVal NomeTabela As String,
                                         ByVal CamposValores As String,
                                         Optional ByVal Criterios As String = "",
                                         Optional ByVal ExibirErros As Boolean = True,
                                         Optional ByVal ObsLogEventos As String = "") As Boolean
            Dim RegistrosAfetados As Integer

            Try
                ' An empty or whitespace CamposValores is rejected before any SQL is built.
                If String.IsNullOrWhiteSpace(CamposValores) Then
                    If ExibirErros Then Geral.ExibeErros("Não foram informados os 'Campos' a alterar.")
                    Return False
                End If

                RegistrosAfetados = 0

                Dim sErrosRetortno As String = String.Empty

                ' Builds "UPDATE table SET assignments" plus the criteria from MontaCriteriosSql.
                ' For example, "Alunos", "Nome='X'" and "Codigo=16" give "UPDATE Alunos SET
                ' Nome='X'" followed by the processed criteria. It runs through the Sub overload
                ' of TBExecutaSql, so logging and the stored SQL follow its rules.
                TBExecutaSql("UPDATE " & NomeTabela & " SET " & CamposValores & MontaCriteriosSql(Criterios), ExibirErros, RegistrosAfetados, , ObsLogEventos, sErrosRetortno)
                ' Returns True when no error text came back, even if zero rows matched. It also
                ' returns True when rows were affected, even if error text exists.
                Return (sErrosRetortno Is Nothing OrElse sErrosRetortno.Length = 0) OrElse RegistrosAfetados > 0

            Catch ex As Exception
                If ExibirErros Then Geral.ExibeErros(ex)
                Return False
            End Try

        End Function

        Public Function DescreverCriterios(ByVal Sql As String, ByRef Tabelas As ITabelas) As String
            ' A plain pass-through. Tabelas is ByRef, so the provider may fill or replace it.
            Return Conexao.DescreverCriterios(Sql, Tabelas)
        End Function

#Region "TRANSAÇÕES"
        ''' <summary>
        ''' Defaults to ReadUncommitted and to closing earlier transactions. Error text is
        ''' discarded, so callers get only the Boolean.
        ''' </summary>
        Public Function IniciaTransacao(Optional ByVal Isolamento As System.Data.IsolationLevel = IsolationLevel.ReadUncommitted, Optional ByVal FinalizarAnteriores As Boolean = True) As Boolean
            Dim ErrosRetorno As String = String.Empty
            IniciaTransacao = Conexao.IniciaTransacao(Isolamento, FinalizarAnteriores, ErrosRetorno)
        End Function

        ''' <summary>Comando para cancelar uma transação</summary>
        Public Function CancelaTransacao() As Boolean
            Dim ErrosRetorno As String = String.Empty
            ' The provider's error text is dropped. Only success or failure reaches the caller.
            CancelaTransacao = Conexao.CancelaTransacao(ErrosRetorno)
        End Function

        ''' <summary>Comando para finalizar uma transação</summary>
        Public Function FinalizaTransacao() As Boolean
            Dim ErrosRetorno As String = String.Empty
            FinalizaTransacao = Conexao.FinalizaTransacao(ErrosRetorno)
        End Function

        Public Function TransacaoPendente() As Boolean
            ' A transaction counts as pending while the provider's TransacaoAtual is set. Without
            ' a connection this throws.
            Return (Conexao.TransacaoAtual IsNot Nothing)
        End Function
#End Region

        ''' <summary>
        ''' Logs a raw SQL statement. The statement is parsed with SqlAnalisa.DesmontaSql and only
        ''' its first instruction is used. Statements that start with SELECT, that do not change
        ''' data, or whose table name contains TabGrupos or DBDadosInfo (a case-sensitive substring
        ''' test) raise no event.
        ''' </summary>
        Private Sub sGerarEventoLog(ByVal SQL As String, ByVal RegistrosAfetados As Integer, Optional ByVal Obs As String = "")
            Dim InstSql As List(Of SqlAnalisa.InstrucaoSql)
            Dim TipoLog As TiposLog

            If GravarLogEventos AndAlso RegistrosAfetados > 0 Then
                If SQL.Length > 0 Then
                    If Not SQL.Trim.StartsWith("SELECT", System.StringComparison.InvariantCultureIgnoreCase) Then
                        InstSql = SqlAnalisa.DesmontaSql(SQL)

                        If InstSql.Count > 0 AndAlso InstSql(0).TipoAlteraDados Then
                            With InstSql(0)
                                If .Tabela IsNot Nothing AndAlso .Tabela.Length > 0 Then
                                    If Not (.Tabela.Contains("TabGrupos") OrElse .Tabela.Contains("DBDadosInfo")) Then
                                        TipoLog = TiposLog.Outros
                                        ' INSERT and UPDATE map to Gravar and DELETE maps to
                                        ' Excluir. Any other data-changing command is logged as
                                        ' Outros.
                                        Select Case .Tipo
                                            Case TiposComandosSql.Insert, TiposComandosSql.Update
                                                TipoLog = TiposLog.Gravar
                                            Case TiposComandosSql.Delete
                                                TipoLog = TiposLog.Excluir
                                        End Select
                                        ' The event's origin is the parsed FROM text. The note is
                                        ' the WHERE clause with the word WHERE removed in any
                                        ' case, then lowercased and joined to Obs. For example,
                                        ' "WHERE Codigo = 16" with Obs "x" becomes "codigo = 16 :
                                        ' x" after Trim.
                                        RaiseEvent LogEventos(Me.Conexao, .From, Trim(LCase$(Replace(.Where, "WHERE", String.Empty, 1, -1, vbTextCompare)) & " : " & Obs), TipoLog, SQL)
                                    End If
                                End If
                            End With

                            InstSql = Nothing
                        End If
                    End If
                End If
            End If
        End Sub

        Private Sub sGerarEventoLog(ByVal NomeTabela As String, ByVal Criterios As String, ByVal TipoLog As Dados.TiposLog, ByVal RegistrosAfetados As Integer, ByVal ObservEventos As String, ByVal SQL As String)
            ' This overload gets the table name directly. It excludes TabGrupos and DBDadosInfo by
            ' a case-insensitive exact match, not the substring test above. The note is the
            ' lowercased criteria, " : " and the observation.
            If GravarLogEventos AndAlso LCase$(NomeTabela) <> "tabgrupos" AndAlso LCase$(NomeTabela) <> "dbdadosinfo" AndAlso RegistrosAfetados > 0 AndAlso NomeTabela <> String.Empty Then
                RaiseEvent LogEventos(Conexao, NomeTabela, Trim(LCase$(Criterios) & " : " & ObservEventos), TipoLog, SQL)
            End If
        End Sub

        Public ReadOnly Property DBEstaLocal As Boolean
            Get
                ' Taken from the provider. Before DBAbrir this throws.
                Return Conexao.DBEstaLocal
            End Get
        End Property

        Public Function CDataDB(ByVal DataProcessar As String, Optional ByVal AdicionarSeparadorData As Boolean = True) As String
            ' Converts a date text into the provider's SQL date format. AdicionarSeparadorData is
            ' passed unchanged to the provider.
            Return Conexao.CDataDB(DataProcessar, AdicionarSeparadorData)
        End Function

        Public Function CDataDB() As String
            ' Overload without an input date. It returns whatever date text the provider produces
            ' by itself.
            Return Conexao.CDataDB
        End Function

        Public ReadOnly Property Info As InfoDB
            Get
                ' Without a connection this returns a cleared InfoDB instead of throwing.
                If Conexao Is Nothing Then
                    Dim InfoVazia As InfoDB
                    InfoVazia.Clear()
                    Info = InfoVazia
                Else
                    Info = Conexao.Info
                End If
            End Get
        End Property

        ''' <summary>Em SqlServer e Access o CharMask, para testes 'Like', é o '*'. Para o SqlLite o 'char mask' é o '%'</summary>
        Public ReadOnly Property CarLike As String
            Get
                Return Conexao.CarLike
            End Get
        End Property
        ''' <summary>
        ''' Returned unchanged from the provider, like CarLike. Each provider sets its own value.
        ''' </summary>
        Public ReadOnly Property CarLike1 As String
            Get
                Return Conexao.CarLike1
            End Get
        End Property
        ''' <summary>
        ''' Taken from the active provider, so it changes with the database type chosen in DBAbrir.
        ''' </summary>
        Public ReadOnly Property CarData As String
            Get
                Return Conexao.CarData
            End Get
        End Property

        Public ReadOnly Property CarDataDia As String
            Get
                ' Returns an SQL fragment for the day of the fixed column [Data]. SQL Server and
                ' SQLite get CAST(FORMAT(...)). Access, MySQL and any other provider get DatePart.
                Return If(TypeOf Conexao Is BaseSqlServer OrElse TypeOf Conexao Is BaseSqLite, "CAST(FORMAT([Data], 'dd') As Int)", "DatePart('d', [Data])")
            End Get
        End Property

        Public ReadOnly Property CarDataMes As String
            Get
                ' Same split for the month. For SQL Server or SQLite the fragment is
                ' "CAST(FORMAT([Data], 'MM') As Int)", otherwise "DatePart('m', [Data])".
                Return If(TypeOf Conexao Is BaseSqlServer OrElse TypeOf Conexao Is BaseSqLite, "CAST(FORMAT([Data], 'MM') As Int)", "DatePart('m', [Data])")
            End Get
        End Property

        Public ReadOnly Property CarDataAno As String
            Get
                ' Same split for the year, with 'yyyy' as the format or DatePart interval. The
                ' column is always [Data].
                Return If(TypeOf Conexao Is BaseSqlServer OrElse TypeOf Conexao Is BaseSqLite, "CAST(FORMAT([Data], 'yyyy') As Int)", "DatePart('yyyy', [Data])")
            End Get
        End Property

    End Class
End Namespace
