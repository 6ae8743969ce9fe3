' Mirrors records from the main application database into up to six extra databases named in the
' settings, and runs maintenance tasks across all of them. The constructor tries each slot through
' OpenDatabase, which adds only databases that opened to the shared basesDados list, and every
' other member reads that list. The public Sync methods all pass through CopyViewToTable. It
' selects rows from the main database, writes each row to every listed database, and collects the
' identifiers or keys it handled, so a parent copy can drive copies of dependent tables.
' RunFullCheck and RunSecondCheck chain these Sync methods behind a readiness check and a
' confirmation prompt.
Partial Public NotInheritable Class DatabaseManager
    ''' <summary>
    ''' Mantem todas as Bases de Dados ativas
    ''' </summary>
    Private basesDados As List(Of NORRARA.Dados.BaseDadosX)

    Public Sub New()
        ' The list is created before the enabled check so that, when the module is disabled, every
        ' other member sees an empty list instead of Nothing.
        basesDados = New List(Of NORRARA.Dados.BaseDadosX)

        If IsEnabled() = False Then Exit Sub

        Dim z As Int16
        ' Six slots are tried. Slot 0 uses no suffix, and slots 1 to 5 append the slot number to a
        ' cached string, so z = 3 gives that string followed by "3". Each suffix selects its own
        ' settings section in GetDatabaseInfo.
        For z = 0 To 5
            Dim sufixo As String
            If z = 0 Then
                sufixo = String.Empty
            Else
                sufixo = StringResources.GetCachedString(1276648436) & z
            End If

            ' A slot with no configured database name, or whose open fails, is skipped without
            ' stopping the loop, so the list can end up with fewer than six entries or none.
            OpenDatabase(sufixo)
        Next z
    End Sub
    ''' <summary>
    ''' Indica se o módulo está habilitado
    ''' </summary>
    Public Function IsEnabled() As Boolean
        ' The setting is read only while the feature is active. Val returns 0 for text that does
        ' not start with a number, so only a value reading as 1 enables the module: "1" gives
        ' True, while "2", "" or "yes" give False.
        If AppSession.CurrentState.Features.IsActive() = True Then
            Return (Val(AppSession.CurrentState.Settings.GetValue(StringResources.GetCachedString(1276685390), StringResources.GetCachedString(1276685404))) = 1)
        End If

        Return False
    End Function
    ''' <summary>
    ''' Indica se o envio de dados para o SQL está habilitado
    ''' </summary>
    Public Function HasFirstFlag() As Boolean
        ' Reads a second entry from the same settings section that IsEnabled uses, combined with
        ' IsEnabled itself; ShowWarningOne is its caller here.
        Return (IsEnabled() And Val(AppSession.CurrentState.Settings.GetValue(StringResources.GetCachedString(1276685390), StringResources.GetCachedString(1276685754))))
    End Function
    ''' <summary>
    ''' Indica se o envio de itens fiscais para o SQL está habilitado
    ''' </summary>
    Public Function HasSecondFlag() As Boolean
        ' Same pattern as HasFirstFlag with a different entry in that section; ShowWarningTwo
        ' consults it.
        Return (IsEnabled() And Val(AppSession.CurrentState.Settings.GetValue(StringResources.GetCachedString(1276685390), StringResources.GetCachedString(1276685708))))
    End Function
    ''' <summary>
    ''' Builds connection details for one extra database. Only the database name comes from the
    ''' slot's own settings section; type, driver, server, user and password are copied from the
    ''' main application database, so every slot uses its server and credentials.
    ''' </summary>
    Private Function GetDatabaseInfo(ByVal sufixo As String) As NORRARA.Dados.InfoDB
        Dim info As NORRARA.Dados.InfoDB = Nothing

        ' The section name is the cached base name plus the slot suffix. Trim makes a value of
        ' only spaces count as empty, which makes OpenDatabase skip the slot.
        info.BaseDados = Trim(AppSession.CurrentState.Settings.GetValue(StringResources.GetCachedString(1276685390) & sufixo, StringResources.GetCachedString(1276685793)))
        With AppSession.GetDatabase().Info
            info.Tipo = .Tipo
            info.Driver = .Driver
            info.Servidor = .Servidor
            info.Usuario = .Usuario
            info.Senha = .Senha
        End With

        Return info
    End Function
    ''' <summary>
    ''' Retorna as bases dados usadas pela classe
    ''' </summary>
    Public Function GetDatabaseNames() As String
        ' Joins the file names of the listed databases. Two databases give "first", then "first"
        ' plus the cached separator plus "second", because the separator is added only once a name
        ' is already present. The two check routines show this text in their success messages.
        Dim nomes As String = String.Empty

        For Each l As NORRARA.Dados.BaseDadosX In basesDados
            If l IsNot Nothing Then
                nomes &= If(nomes = String.Empty, String.Empty, StringResources.GetCachedString(1276647805)) & NORRARA.Arquivos.RetornaNomeArquivo(l.Info.BaseDados, True)
            End If
        Next

        Return nomes
    End Function
    ''' <summary>
    ''' Ready means the list is non-empty and holds no Nothing entry; CopyViewToTable and both check
    ''' routines refuse to work otherwise.
    ''' </summary>
    Public Function AreDatabasesReady() As Boolean
        For Each l As NORRARA.Dados.BaseDadosX In basesDados
            If l Is Nothing Then Return False
        Next

        Return (basesDados.Count > 0)
    End Function
    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL literal, so it's becomes
    ''' it''s. Nothing and DBNull become an empty string.
    ''' </summary>
    Private Shared Function EscapaSql(ByVal valor As Object) As String
        If valor Is Nothing OrElse IsDBNull(valor) Then Return String.Empty

        Return Replace(CStr(valor), "'", "''")
    End Function
    ''' <summary>
    ''' Copia os registros da tabela indicada para todas as bases de dados ativas
    ''' </summary>
    ''' <param name="modulo">Nome usado no registro de log</param>
    ''' <param name="tabela">Nome da tabela</param>
    ''' <param name="identificador">Valor do identificador usado no critério de seleção</param>
    ''' <param name="camposIgnorados">Campos que não serão copiados</param>
    ''' <param name="campoIdentificador">Nome do campo que armazena o identificador, ou vazio</param>
    ''' <param name="semCriterio">Se copia todos os registros, sem critério</param>
    ''' <param name="identificadores">Recebe os identificadores processados</param>
    ''' <param name="chave">Valor da chave usado no critério de seleção</param>
    ''' <param name="campoChave">Nome do campo que armazena a chave, ou vazio</param>
    ''' <param name="chaves">Recebe as chaves processadas</param>
    Private Function CopyViewToTable(ByVal modulo As String, ByVal tabela As String, ByVal identificador As Integer, ByVal camposIgnorados As String, ByVal campoIdentificador As String, ByVal semCriterio As Boolean, ByRef identificadores As List(Of String),
                          ByVal chave As String, ByVal campoChave As String, ByRef chaves As List(Of String)) As Boolean
        ' Output lists passed as Nothing are replaced here. Callers that ignore the results pass
        ' Nothing, while the grouped Sync methods pass a list and read it afterwards.
        If identificadores Is Nothing Then identificadores = New List(Of String)
        If chaves Is Nothing Then chaves = New List(Of String)

        ' Without ready databases nothing is queried and False is returned, which the Sync methods
        ' pass on to their callers.
        If AreDatabasesReady() = False Then Return False

        ' The ignored-fields text gets the same cached string on both ends that surrounds each
        ' field name searched for below, so its first and last entries are bracketed the same way
        ' as the searched name.
        camposIgnorados = StringResources.GetCachedString(1276644857) & camposIgnorados & StringResources.GetCachedString(1276644857)

        Dim rs As NORRARA.Dados.Recordset = Nothing
        With AppSession.GetDatabase()
            ' The query is the cached prefix plus the table name. Unless semCriterio is set,
            ' MontaCriteriosSql adds a criterion on the numeric identifier when campoIdentificador
            ' is given and on the escaped key when campoChave is given. With semCriterio True, the
            ' identifier and key values do not affect the selection.
            Dim sp As String = StringResources.GetCachedString(1276685809) & tabela & If(semCriterio = True, String.Empty, AppSession.GetDatabase().MontaCriteriosSql(If(campoIdentificador = String.Empty, String.Empty, StringResources.GetCachedString(1276685770) & campoIdentificador & StringResources.GetCachedString(1276683989) & identificador) & If(campoChave = String.Empty, String.Empty, StringResources.GetCachedString(1276685770) & campoChave & StringResources.GetCachedString(1276685782) & EscapaSql(chave) & StringResources.GetCachedString(1276645316)), True))
            Dim b As Integer = .TBExecutaSql(sp, rs, String.Empty, True, String.Empty, False)
            ' A non-positive result is handled as no rows. The requested identifier (only when
            ' above 0) and key are still reported, so the callers' dependent copies run for them
            ' too. The key is skipped when empty or equal to the cached value RunSecondCheck
            ' passes. For example, identificador 42 with no rows still yields "42", while -1
            ' yields nothing.
            If b <= 0 Then
                If identificador > 0 Then identificadores.Add(identificador.ToString)
                If chave <> StringResources.GetCachedString(1276644140) And chave <> String.Empty Then chaves.Add(chave)
            Else
                ' Table definition from the application's table catalogue, used to keep only
                ' fields that the target table defines.
                Dim d = AppSession.DataTables.Tabela(AppSession.DataTables.GetTabelaIndex(tabela))

                Dim campos As Generic.List(Of String) = New Generic.List(Of String)
                Dim z As Int16
                For z = 0 To rs.FieldCount - 1
                    ' A field is copied only when it is absent from the ignored list (the
                    ' comparison ignores case) and present in the table definition, so extra
                    ' source columns are dropped.
                    If InStr(1, camposIgnorados, StringResources.GetCachedString(1276644857) & rs.FieldName(z) & StringResources.GetCachedString(1276644857), CompareMethod.Text) <= 0 AndAlso d.CampoExiste(rs.FieldName(z)) = True Then
                        campos.Add(rs.FieldName(z))
                    End If
                Next

                ' Each source row is written to every listed database in turn, then logged once on
                ' the main connection, and then its identifier and key are collected for the
                ' caller.
                Do While rs.EOF = False
                    Dim valoresOr As New List(Of Object)
                    For Each stf As String In campos
                        valoresOr.Add(rs.Value(stf))
                    Next

                    For Each l In basesDados
                        ' The criterion for each write picks out the row by its own identifier
                        ' value (through Val) and/or its escaped key. When both fields are given,
                        ' the two parts are joined by the cached connector.
                        l.TBGravaRegistro(tabela, campos.ToArray, valoresOr.ToArray, If(campoIdentificador <> String.Empty, campoIdentificador & StringResources.GetCachedString(1276683989) & Val(rs.Value(campoIdentificador)), String.Empty) & If(campoChave <> String.Empty, If(campoIdentificador <> String.Empty, StringResources.GetCachedString(1276685770), String.Empty) & campoChave & StringResources.GetCachedString(1276685782) & EscapaSql(rs.Value(campoChave)) & StringResources.GetCachedString(1276645316), String.Empty), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                    Next

                    ' The log text lists the field names and then the row's values, with the
                    ' cached separator only when both the identifier and key fields are set.
                    Dim sql As String = StringResources.GetCachedString(1276685791) & campoIdentificador & If(campoIdentificador <> String.Empty And campoChave <> String.Empty, StringResources.GetCachedString(1276685616), String.Empty) & campoChave & StringResources.GetCachedString(1276685624) & If(campoIdentificador <> String.Empty, Val(rs.Value(campoIdentificador)), String.Empty) & If(campoIdentificador <> String.Empty And campoChave <> String.Empty, StringResources.GetCachedString(1276685616), String.Empty) & If(campoChave <> String.Empty, rs.Value(campoChave), String.Empty)
                    AccessControl.WriteLogEntry(AppSession.GetDatabase().Conexao, modulo, sql, 0, NORRARA.Dados.TiposLog.InsercaoRegistro, String.Empty, Nothing, String.Empty)

                    ' These values come from the row itself, unlike the no-rows branch, which
                    ' reports the requested values.
                    If campoIdentificador <> String.Empty Then identificadores.Add(rs.ValueStr(campoIdentificador))
                    If campoChave <> String.Empty Then chaves.Add(rs.ValueStr(campoChave))
                    rs.MoveNext()
                Loop
            End If
        End With

        rs = Nothing
        ' True means the databases were ready and the query ran, whether or not rows were found.
        Return True
    End Function
    Public Function SyncTableGroupOne(ByVal identificador As Integer, ByVal todos As Boolean) As Boolean
        ' A single-table copy with no dependents, so Nothing is passed for both output lists.
        Return Me.CopyViewToTable(StringResources.GetCachedString(1276671705), StringResources.GetCachedString(1276685574), identificador, String.Empty, StringResources.GetCachedString(1276644844), todos, Nothing, String.Empty, String.Empty, Nothing)
    End Function
    Public Function SyncTableGroupTwo(ByVal identificador As Integer, ByVal todos As Boolean) As Boolean
        Dim obs3 As New List(Of String)
        ' Parent copy. obs3 receives the identifiers of the parent rows that were handled, or the
        ' requested identifier when no rows came back.
        Dim resp As Boolean = Me.CopyViewToTable(StringResources.GetCachedString(1276654544), StringResources.GetCachedString(1276685597), identificador, String.Empty, StringResources.GetCachedString(1276644844), todos, obs3, String.Empty, String.Empty, Nothing)
        If resp Then
            For Each stf As String In obs3
                identificador = Val(stf)

                ' Each parent identifier is turned into a code by
                ' EnderecoService.GetCodigoNumerico, and that code selects the dependent rows.
                ' VB's And evaluates both sides, so every dependent copy still runs after a
                ' failure, while resp stays False from then on.
                resp = resp And Me.CopyViewToTable(StringResources.GetCachedString(1276685678), StringResources.GetCachedString(1276647789), EnderecoService.GetCodigoNumerico(identificador, EnderecoService.TipoEntidade.Filial, EnderecoService.TipoRegistro.Documento), String.Empty, StringResources.GetCachedString(1276644844), False, Nothing, String.Empty, String.Empty, Nothing)
            Next

            obs3 = Nothing
        End If

        Return resp
    End Function
    Public Function SyncTableGroupThree(ByVal identificador As Integer, ByVal todos As Boolean) As Boolean
        Dim obs3 As New List(Of String)
        Dim resp As Boolean = Me.CopyViewToTable(StringResources.GetCachedString(1276685694), StringResources.GetCachedString(1276682506), identificador, String.Empty, StringResources.GetCachedString(1276644844), todos, obs3, String.Empty, String.Empty, Nothing)
        If resp Then
            For Each stf As String In obs3
                identificador = Val(stf)

                ' Works like SyncTableGroupTwo, except for the parent table and the entity kind
                ' given to GetCodigoNumerico.
                resp = resp And Me.CopyViewToTable(StringResources.GetCachedString(1276685678), StringResources.GetCachedString(1276647789), EnderecoService.GetCodigoNumerico(identificador, EnderecoService.TipoEntidade.Item, EnderecoService.TipoRegistro.Documento), String.Empty, StringResources.GetCachedString(1276644844), False, Nothing, String.Empty, String.Empty, Nothing)
            Next

            obs3 = Nothing
        End If

        Return resp
    End Function
    Public Function SyncTableGroupFour(ByVal identificador As Integer, ByVal todos As Boolean) As Boolean
        Dim obs3 As New List(Of String)
        Dim resp As Boolean = Me.CopyViewToTable(StringResources.GetCachedString(1276684965), StringResources.GetCachedString(1276684943), identificador, String.Empty, StringResources.GetCachedString(1276644844), todos, obs3, String.Empty, String.Empty, Nothing)
        If resp Then
            For Each stf As String In obs3
                identificador = Val(stf)

                ' The parent identifier is used directly here, without code conversion, and is
                ' matched against a different identifier field in the dependent table.
                resp = resp And Me.CopyViewToTable(StringResources.GetCachedString(1276685028), StringResources.GetCachedString(1276684838), identificador, String.Empty, StringResources.GetCachedString(1276684804), False, Nothing, String.Empty, String.Empty, Nothing)
            Next

            obs3 = Nothing
        End If

        Return resp
    End Function
    Public Function SyncTableGroupFive(ByVal identificador As Integer, ByVal todos As Boolean) As Boolean
        Dim obs3 As New List(Of String)
        Dim resp As Boolean = Me.CopyViewToTable(StringResources.GetCachedString(1276674043), StringResources.GetCachedString(1276684822), identificador, String.Empty, StringResources.GetCachedString(1276644844), todos, obs3, String.Empty, String.Empty, Nothing)
        If resp Then
            For Each stf As String In obs3
                identificador = Val(stf)

                ' As in SyncTableGroupFour, the parent identifier selects the dependent rows
                ' directly through the dependent table's own identifier field.
                resp = resp And Me.CopyViewToTable(StringResources.GetCachedString(1276684829), StringResources.GetCachedString(1276684864), identificador, String.Empty, StringResources.GetCachedString(1276684884), False, Nothing, String.Empty, String.Empty, Nothing)
            Next

            obs3 = Nothing
        End If

        Return resp
    End Function
    Public Function SyncTableGroupSix(ByVal identificador As Integer, ByVal todos As Boolean) As Boolean
        Dim obs3 As New List(Of String)
        Dim resp As Boolean = Me.CopyViewToTable(StringResources.GetCachedString(1276668170), StringResources.GetCachedString(1276685218), identificador, String.Empty, StringResources.GetCachedString(1276644844), todos, obs3, String.Empty, String.Empty, Nothing)
        If resp Then
            For Each stf As String In obs3
                identificador = Val(stf)

                ' Parent and dependent copies log under the same module name; the dependent table
                ' is matched through its own identifier field.
                resp = resp And Me.CopyViewToTable(StringResources.GetCachedString(1276668170), StringResources.GetCachedString(1276685236), identificador, String.Empty, StringResources.GetCachedString(1276685207), False, Nothing, String.Empty, String.Empty, Nothing)
            Next

            obs3 = Nothing
        End If

        Return resp
    End Function
    Public Function SyncAllTables(ByVal identificador As Integer, ByVal todos As Boolean) As Boolean
        Dim obs3 As New List(Of String)
        ' Parent copy in which the module name and the table name are the same cached string.
        Dim resp As Boolean = Me.CopyViewToTable(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276671940), identificador, String.Empty, StringResources.GetCachedString(1276644844), todos, obs3, String.Empty, String.Empty, Nothing)
        If resp Then
            For Each stf As String In obs3
                identificador = Val(stf)

                ' Five dependent copies run for each parent identifier. Three use codes from
                ' GetCodigoNumerico with the same entity kind and different record kinds, and two
                ' use the identifier directly against another field. All five run for every
                ' identifier even when an earlier one fails.
                resp = resp And Me.CopyViewToTable(StringResources.GetCachedString(1276685678), StringResources.GetCachedString(1276647789), EnderecoService.GetCodigoNumerico(identificador, EnderecoService.TipoEntidade.FilialMatriz, EnderecoService.TipoRegistro.Documento), String.Empty, StringResources.GetCachedString(1276644844), False, Nothing, String.Empty, String.Empty, Nothing)
                resp = resp And Me.CopyViewToTable(StringResources.GetCachedString(1276685283), StringResources.GetCachedString(1276647789), EnderecoService.GetCodigoNumerico(identificador, EnderecoService.TipoEntidade.FilialMatriz, EnderecoService.TipoRegistro.DocumentoCodigo), String.Empty, StringResources.GetCachedString(1276644844), False, Nothing, String.Empty, String.Empty, Nothing)
                resp = resp And Me.CopyViewToTable(StringResources.GetCachedString(1276685307), StringResources.GetCachedString(1276647789), EnderecoService.GetCodigoNumerico(identificador, EnderecoService.TipoEntidade.FilialMatriz, EnderecoService.TipoRegistro.DocumentoCodigoNumero), String.Empty, StringResources.GetCachedString(1276644844), False, Nothing, String.Empty, String.Empty, Nothing)
                resp = resp And Me.CopyViewToTable(StringResources.GetCachedString(1276685028), StringResources.GetCachedString(1276684838), identificador, String.Empty, StringResources.GetCachedString(1276685264), False, Nothing, String.Empty, String.Empty, Nothing)
                resp = resp And Me.CopyViewToTable(StringResources.GetCachedString(1276668170), StringResources.GetCachedString(1276685236), identificador, String.Empty, StringResources.GetCachedString(1276685264), False, Nothing, String.Empty, String.Empty, Nothing)
            Next

            obs3 = Nothing
        End If

        Return resp
    End Function
    Public Function SyncNamedTable(ByVal nome As String, ByVal todos As Boolean) As Boolean
        Return Me.CopyViewToTable(StringResources.GetCachedString(1276672514), StringResources.GetCachedString(1276685091), 0, String.Empty, String.Empty, todos, Nothing, nome, StringResources.GetCachedString(1276644844), Nothing)
    End Function
    Public Function SyncNamedRecords(ByVal nome As String, ByVal todos As Boolean) As Boolean
        Dim rs As NORRARA.Dados.Recordset = Nothing
        Dim resp As Boolean = Me.CopyViewToTable(StringResources.GetCachedString(1276668124), StringResources.GetCachedString(1276685106), 0, String.Empty, String.Empty, todos, Nothing, nome, StringResources.GetCachedString(1276644844), Nothing)
        If resp Then
            With AppSession.GetDatabase()
                Dim sp As String = StringResources.GetCachedString(1276685117) & If(todos = True, String.Empty, StringResources.GetCachedString(1276685163) & EscapaSql(nome) & StringResources.GetCachedString(1276645316))
                Dim b As Integer = .TBExecutaSql(sp, rs, String.Empty, True, String.Empty, False)
                If b > 0 Then
                    Do Until rs.EOF
                        resp = resp And Me.CopyViewToTable(StringResources.GetCachedString(1276685122), StringResources.GetCachedString(1276684451), Val(rs.Value(StringResources.GetCachedString(1276647699))), String.Empty, StringResources.GetCachedString(1276647699), False, Nothing, nome, StringResources.GetCachedString(1276684478), Nothing)

                        rs.MoveNext()
                    Loop
                End If
            End With

            rs = Nothing
        End If

        Return resp
    End Function
    Public Function SyncTypeGroupA(ByVal identificador As Integer, ByVal todos As Boolean) As Boolean
        Return Me.CopyViewToTable(StringResources.GetCachedString(1276684424), StringResources.GetCachedString(1276684513), identificador, String.Empty, StringResources.GetCachedString(1276644844), todos, Nothing, String.Empty, String.Empty, Nothing)
    End Function
    Public Function SyncTypeGroupB(ByVal identificador As Integer, ByVal todos As Boolean) As Boolean
        Return Me.CopyViewToTable(StringResources.GetCachedString(1276684530), StringResources.GetCachedString(1276684491), identificador, String.Empty, StringResources.GetCachedString(1276644844), todos, Nothing, String.Empty, String.Empty, Nothing)
    End Function
    Public Function SyncTypeGroupC(ByVal identificador As Integer, ByVal todos As Boolean) As Boolean
        ' Unlike groups A and B, this copy matches on a different identifier field.
        Return Me.CopyViewToTable(StringResources.GetCachedString(1276684500), StringResources.GetCachedString(1276684334), identificador, String.Empty, StringResources.GetCachedString(1276647699), todos, Nothing, String.Empty, String.Empty, Nothing)
    End Function
    Public Function SyncByKey(ByVal identificador As Integer, ByVal chave As String, ByVal todos As Boolean) As Boolean
        ' Combines an identifier criterion and a key criterion. When chave is the cached value
        ' RunSecondCheck passes, CopyViewToTable does not report it back in chaves.
        Return Me.CopyViewToTable(StringResources.GetCachedString(1276671705), StringResources.GetCachedString(1276645091), identificador, String.Empty, StringResources.GetCachedString(1276685264), todos, Nothing, chave, StringResources.GetCachedString(1276684478), Nothing)
    End Function
    Public Function RunFullCheck() As Boolean
        ' If the databases are not ready, a warning is shown and nothing runs; otherwise the
        ' user's answer to the question decides whether to continue.
        If AreDatabasesReady() = False Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276684348), MsgBoxStyle.Exclamation, String.Empty) : Return False
        ElseIf NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276684397), MsgBoxStyle.OkOnly, String.Empty) = False Then
            Return False
        End If

        Dim resp As Boolean = Me.SyncTableGroupOne(-1, True) And Me.SyncTableGroupTwo(-1, True) And Me.SyncTableGroupThree(-1, True) And Me.SyncTableGroupSix(-1, True) And Me.SyncTableGroupFour(-1, True) And Me.SyncAllTables(-1, True)
        If resp = True Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276684696) & GetDatabaseNames() & StringResources.GetCachedString(1276686285), MsgBoxStyle.Information, String.Empty)
        Else
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276684593), MsgBoxStyle.Critical, String.Empty)
        End If

        Return resp
    End Function
    Public Function RunSecondCheck() As Boolean
        If AreDatabasesReady() = False Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276684348), MsgBoxStyle.Exclamation, String.Empty) : Return False
        ElseIf NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276688055), MsgBoxStyle.OkOnly, String.Empty) = False Then
            Return False
        End If

        Dim resp As Boolean = Me.SyncNamedTable(StringResources.GetCachedString(1276644140), True) And Me.SyncTypeGroupA(-1, True) And Me.SyncNamedRecords(StringResources.GetCachedString(1276644140), True) And Me.SyncByKey(-1, StringResources.GetCachedString(1276644140), True) And Me.SyncTypeGroupC(-1, True) And Me.SyncTypeGroupB(-1, True) And Me.SyncTableGroupFive(-1, True)
        If resp = True Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276687912) & GetDatabaseNames() & StringResources.GetCachedString(1276686285), MsgBoxStyle.Information, String.Empty)
        Else
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276684593), MsgBoxStyle.Critical, String.Empty)
        End If

        Return resp
    End Function
    Public Sub ShowWarningOne()
        ' Shows the same message as ShowWarningTwo, but only when the databases are ready and the
        ' first flag is set.
        If AreDatabasesReady() = False OrElse HasFirstFlag() = False Then Exit Sub

        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276687951), MsgBoxStyle.Exclamation, String.Empty)
    End Sub
    Public Sub ShowWarningTwo()
        If AreDatabasesReady() = False OrElse HasSecondFlag() = False Then Exit Sub

        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276687951), MsgBoxStyle.Exclamation, String.Empty)
    End Sub
    Private Function OpenDatabase(ByVal sufixo As String) As Boolean
        ' IsEnabled is checked again here, so a disabled module yields False even if this is
        ' reached from elsewhere.
        If IsEnabled() = False Then Return False

        Dim info As NORRARA.Dados.InfoDB = Me.GetDatabaseInfo(sufixo)
        ' An empty name means the slot is not configured. No message is shown in that case, unlike
        ' a failed open.
        If info.BaseDados = String.Empty Then Return False

        Dim db As NORRARA.Dados.BaseDadosX = New NORRARA.Dados.BaseDadosX
        With db
            If .DBAbrir(info.BaseDados, info.Usuario, info.Senha, True, info.Driver, info.Servidor, info.Tipo, False, True, StringResources.GetCachedString(1276688337), False, String.Empty) = False Then
                ' On failure the user is told which database name failed, and db is cleared so it
                ' is neither subscribed nor added.
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276688162) & info.BaseDados & StringResources.GetCachedString(1276686285), MsgBoxStyle.Exclamation, String.Empty) : db = Nothing
            End If
        End With

        If db Is Nothing = False Then
            ' Log events raised by the extra database are routed to OnLogEventos, which records
            ' them through AccessControl under the current profile's module name.
            AddHandler db.LogEventos, AddressOf OnLogEventos
            basesDados.Add(db)
        End If

        Return (db Is Nothing = False)
    End Function
    Private Sub OnLogEventos(ByRef db As NORRARA.Dados.BaseDados, ByVal tabela As String, ByVal descricao As String, ByVal tipoOp As NORRARA.Dados.TiposLog, ByVal ip As String)
        AccessControl.WriteLogEntry(db, AppSession.CurrentState.Profile.GetModuleName(), tabela, descricao, tipoOp, String.Empty, AppSession.DataTables, String.Empty)
    End Sub
    Public Function HasDatabasesLoaded() As Boolean
        ' Unlike AreDatabasesReady, this check does not look for Nothing entries, and it tolerates
        ' a Nothing list.
        If basesDados Is Nothing Then Return False

        Return (basesDados.Count > 0)
    End Function
    Public Sub CompactRepairAll()
        ' Applies to each listed database; like the other maintenance methods below, it does
        ' nothing when the list is empty.
        For z As Integer = 0 To basesDados.Count - 1
            basesDados(z).Conexao.DBCompactarRepararBancoDados(String.Empty)
        Next
    End Sub
    Public Sub ConvertNullsAll(ByVal tabela As String)
        For z As Integer = 0 To basesDados.Count - 1
            basesDados(z).Conexao.DBConverteNulos(tabela, String.Empty)
        Next
    End Sub
    Public Sub UpdateRecordsAll()
        For z As Integer = 0 To basesDados.Count - 1
            With basesDados(z)
                Dim rs As NORRARA.Dados.Recordset = Nothing

                ' The query runs on each extra database itself, not on the main one; a database
                ' with no rows is skipped.
                If .TBExecutaSql(StringResources.GetCachedString(1276688227), rs, String.Empty, True, String.Empty, False) <= 0 Then Continue For

                Do While rs.EOF = False
                    ' For each row, one numeric field is written with Val of a row field. The
                    ' criterion selects the record by that same field's escaped value.
                    .TBGravaRegistro(StringResources.GetCachedString(1276646325), New String() {StringResources.GetCachedString(1276688193)}, New Double() {Val(rs.Value(StringResources.GetCachedString(1276644844)))}, StringResources.GetCachedString(1276688218) & EscapaSql(rs.Value(StringResources.GetCachedString(1276644844))) & StringResources.GetCachedString(1276645316), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)

                    rs.MoveNext()
                Loop
            End With
        Next
    End Sub
    Public Sub CreateTableAll(ByRef info As NORRARA.Dados.ITabelas.InfoTabela)
        For z As Integer = 0 To basesDados.Count - 1
            ' info is passed ByRef to each database's call in turn.
            basesDados(z).Conexao.DBCriaTabela(info, String.Empty)
        Next
    End Sub
    ''' <summary>
    ''' Cria a view indicada em todas as bases de dados
    ''' </summary>
    Public Sub CreateViewAll(ByVal nome As String, ByVal sql As String)
        For z As Integer = 0 To basesDados.Count - 1
            basesDados(z).Conexao.DBCriaView(nome, sql, String.Empty)
        Next
    End Sub
    Public Function WriteRegistryAll(ByVal secao As String, ByVal chave As String, ByVal valor As String) As Boolean
        Dim resp As Boolean
        For z As Integer = 0 To basesDados.Count - 1
            ' Each database writes the section, key and value fields with a criterion on the
            ' escaped section and key. resp keeps only the last database's result and stays False
            ' when the list is empty.
            resp = basesDados(z).TBGravaRegistro(StringResources.GetCachedString(1276650499), New String() {StringResources.GetCachedString(1276651519), StringResources.GetCachedString(1276651467), StringResources.GetCachedString(1276651479)}, New String() {secao, chave, valor}, StringResources.GetCachedString(1276650516) & EscapaSql(secao) & StringResources.GetCachedString(1276650598) & EscapaSql(chave) & StringResources.GetCachedString(1276645316), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False, String.Empty, String.Empty)
        Next

        Return resp
    End Function
    Public Sub ReleaseAll()
        For z As Integer = 0 To basesDados.Count - 1
            ' Writes one access log entry per connection; the list itself is left unchanged.
            AppSession.CurrentState.Profile.WriteAccessLog(basesDados(z).Conexao, StringResources.GetCachedString(1276687525))
        Next
    End Sub
End Class
