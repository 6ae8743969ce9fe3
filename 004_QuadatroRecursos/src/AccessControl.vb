''' <summary>
''' Decides who may log in and what each user may open. Credentials go from TryLogin's dialog
''' through ValidateCredentials into AuthenticateUser, which tries a remote HTTP lookup first, then
''' a built-in administrator account, then the users table with an SHA-2 derived password form.
''' CheckAccess combines the caller's role, the edition flags in AppSession.Session.FeatureFlags and
''' LicenseCatalog entries, and then, for roles outside the privileged set, a per-user permission
''' row. GetRecordRights, HasFullAccess and CanUseDesktopMode read the session Logger for narrower
''' checks, and WriteLogEntry appends an audit row under a new GUID key. All state is read from
''' AppSession, and the module holds none of its own.
''' </summary>
Module AccessControl

    ''' <summary>
    ''' Tries up to three decryptions of encrypted and returns True on the first result that equals
    ''' expected. On a match, message is set to a different cached string depending on which
    ''' decryption matched. With an empty key, the first attempt is DeCriptoGenerico; otherwise it
    ''' is DesCriptografar with the key. On a miss, message is left as it was passed in.
    ''' </summary>
    Public Function CheckPassword( _
        ByVal encrypted As String, _
        ByVal key As String, _
        ByVal expected As String, _
        ByRef message As String) As Boolean
        Dim legacyCipher As New NORRARA.Seguranca.Cripto
        If key = String.Empty Then
            If legacyCipher.DeCriptoGenerico(encrypted) = expected Then
                message = StringResources.GetCachedString(1276683211)
                Return True
            End If
        ElseIf legacyCipher.DesCriptografar(encrypted, key) = expected Then
            message = StringResources.GetCachedString(1276683044)
            Return True
        End If
        legacyCipher = Nothing
        ' The AES attempt runs whether or not key is empty, and it uses key as the password in
        ' both cases.
        Dim aesCipher As New NORRARA.Seguranca.CriptoAES
        aesCipher.SetPassword(key, True)
        Dim cipherText As String = encrypted
        Dim errorText As String = String.Empty
        ' Any error text from Decrypt lands in errorText, but only the string comparison decides
        ' the result.
        If aesCipher.Decrypt(cipherText, errorText) = expected Then
            message = StringResources.GetCachedString(1276683064)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Shows the Liberar dialog again and again until the credentials validate or the dialog
    ''' returns False. On success userName receives the login and the result is True. On cancel the
    ''' result is False and userName is not touched.
    ''' </summary>
    Public Function TryLogin( _
        ByVal caption As String, _
        ByVal prompt As String, _
        ByRef userName As String) As Boolean
        Dim login As String = String.Empty
        Dim password As String = String.Empty
        Do
            If Not NORRARA.Visual.Forms.Liberar(login, password, caption, prompt) Then
                Return False
            End If
            Dim message As String = String.Empty
            ' The database handle is fetched again on each pass, so every retry uses the current
            ' connection.
            Dim database As NORRARA.Dados.BaseDados = AppSession.GetDatabase().Conexao
            If ValidateCredentials(login, password, database, message) Then
                userName = login
                Return True
            End If
            ' When validation fails with an empty message, no error is shown and the dialog simply
            ' reopens.
            If Not String.IsNullOrWhiteSpace(message) Then
                NORRARA.Geral.ExibeErros(message)
            End If
        Loop
    End Function

    ''' <summary>
    ''' When isModule is True, feature is a numeric module kind; otherwise it is a feature name
    ''' looked up in LicenseCatalog. showMessage only controls whether a denial is explained to the
    ''' user, not the result.
    ''' </summary>
    Public Function CheckAccess( _
        ByVal feature As String, _
        ByVal userName As String, _
        ByVal mode As DialogMode, _
        ByVal showMessage As Boolean, _
        ByVal featureTitle As String, _
        ByVal isModule As Boolean) As Boolean

        Dim role As UserRole
        role = UserRole.Comum

        ' One reserved userName value stands for the session user, whose name and access level
        ' come from the Logger instead of the users table.
        If userName = StringResources.GetCachedString(1276644140) Then
            userName = AppSession.Session.Logger.GetUserName()
            role = AppSession.Session.Logger.GetAccessLevel
        Else
            ' Val yields 0 for a missing or non-numeric field, so an unknown user ends up with
            ' role value 0. Quotes in the name are doubled so it stays a valid SQL literal.
            role = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276683020), StringResources.GetCachedString(1276644517), StringResources.GetCachedString(1276644532) & Replace(userName, "'", "''") & StringResources.GetCachedString(1276645316), False))
        End If

        Dim allowed As Boolean
        Dim catalog As LicenseCatalog
        Dim index As Integer
        ' kind keeps this default unless it is set from feature or from a catalog match. The
        ' permission-table query near the end uses it, so an unmatched feature name is checked
        ' against Operador.
        Dim kind As LicenseCatalog.ModuleKind = LicenseCatalog.ModuleKind.Operador

        allowed = False

        If isModule Then
            kind = Val(feature)
            Select Case kind
                ' These three kinds are granted to any role with no further checks.
                Case LicenseCatalog.ModuleKind.Financas, LicenseCatalog.ModuleKind.SNCAC, LicenseCatalog.ModuleKind.Operador
                    Return True
                Case Else
                    ' An Operador role gets only the three kinds below, each gated by its flag,
                    ' and is refused any other kind. Every other role falls through to the final
                    ' role check.
                    If role = UserRole.Operador Then
                        If kind = LicenseCatalog.ModuleKind.Cabecalho AndAlso AppSession.Session.FeatureFlags.mym Then
                            Return True
                        ElseIf kind = LicenseCatalog.ModuleKind.Tesouraria AndAlso AppSession.Session.FeatureFlags.vvv = CType(3, NORRARA.Licencas.Lorrania.EdicoesQuadatro) Then
                            Return True
                        ElseIf kind = LicenseCatalog.ModuleKind.Email AndAlso AppSession.Session.FeatureFlags.myo Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
            End Select
        Else
            Dim restricted As Boolean = False
            ' Only the listed names are gated by edition flags. Any other name leaves restricted
            ' False and goes on to the catalog lookup.
            Select Case feature
                Case StringResources.GetCachedString(1276643437)
                    restricted = Not AppSession.Session.FeatureFlags.myg
                Case StringResources.GetCachedString(1276643335), StringResources.GetCachedString(1276643352)
                    restricted = Not AppSession.Session.FeatureFlags.vvx
                Case StringResources.GetCachedString(1276646420), StringResources.GetCachedString(1276643403)
                    restricted = Not AppSession.Session.FeatureFlags.vvw
            End Select

            If restricted Then
                If showMessage Then
                    NORRARA.Geral.MsgBox( _
                      StringResources.GetCachedString(1276683106) & If(Trim(featureTitle) = String.Empty, String.Empty, StringResources.GetCachedString(1276644990) & featureTitle), _
                      MsgBoxStyle.Information, String.Empty)
                End If
                Return False
            End If

            catalog = New LicenseCatalog
            Dim found As Boolean = False
            ' Loads each catalog group in enum order, from Serie up to the one before Financas,
            ' and stops at the first entry whose name equals feature. If no group holds the name,
            ' found stays False and only the final role check applies.
            For group As LicenseCatalog.ModuleKind = LicenseCatalog.ModuleKind.Serie To LicenseCatalog.ModuleKind.Financas - 1
                catalog.Load(group, False)
                For index = 0 To catalog.ItemCount - 1
                    If catalog.GetName(index) = feature Then
                        ' A special entry needs an exact edition match, while a normal entry
                        ' accepts any current edition at or above its own. For example, an entry
                        ' at edition 2 with vvv at 3 passes as normal but fails as special.
                        If catalog.IsSpecial(index) Then
                            allowed = catalog.GetEdition(index) = AppSession.Session.FeatureFlags.vvv
                        Else
                            allowed = catalog.GetEdition(index) <= AppSession.Session.FeatureFlags.vvv
                        End If

                        If Not allowed Then
                            If showMessage Then
                                NORRARA.Geral.MsgBox( _
                                  StringResources.GetCachedString(1276683099) & If(Trim(featureTitle) = String.Empty, String.Empty, StringResources.GetCachedString(1276644990) & featureTitle), _
                                  MsgBoxStyle.Information, String.Empty)
                            End If
                            Return False
                        End If

                        kind = catalog.GetKind(index)

                        allowed = True
                        ' The entry's audience acts as a minimum role. For example, audience
                        ' Mestre admits Mestre, Dba, Revenda, Suporte and Coordenador but not
                        ' Comum or Operador. Role value 0 is accepted only for the Operador and
                        ' Comum audiences, and an audience not listed here leaves allowed True.
                        Select Case catalog.GetAudience(index)
                            Case UserRole.Operador
                                allowed = role = UserRole.Revenda OrElse role = UserRole.Suporte OrElse role = UserRole.Coordenador OrElse role = UserRole.Mestre OrElse CInt(role) = 0 OrElse role = UserRole.Operador OrElse role = UserRole.Dba
                            Case UserRole.Comum
                                allowed = role = UserRole.Revenda OrElse role = UserRole.Suporte OrElse role = UserRole.Coordenador OrElse role = UserRole.Mestre OrElse CInt(role) = 0 OrElse role = UserRole.Dba
                            Case UserRole.Mestre
                                allowed = role = UserRole.Revenda OrElse role = UserRole.Suporte OrElse role = UserRole.Coordenador OrElse role = UserRole.Mestre OrElse role = UserRole.Dba
                            Case UserRole.Dba
                                allowed = role = UserRole.Revenda OrElse role = UserRole.Suporte OrElse role = UserRole.Coordenador OrElse role = UserRole.Dba
                            Case UserRole.Revenda
                                allowed = role = UserRole.Revenda OrElse role = UserRole.Suporte OrElse role = UserRole.Coordenador
                            Case UserRole.Suporte
                                allowed = role = UserRole.Suporte OrElse role = UserRole.Coordenador
                            Case UserRole.Coordenador
                                allowed = role = UserRole.Coordenador
                        End Select

                        If Not allowed Then
                            catalog = Nothing
                            If showMessage Then
                                ShowInfo(featureTitle)
                            End If
                            Return False
                        End If

                        Dim restriction As Integer

                        ' The five privileged roles skip the per-restriction scan.
                        Select Case role
                            Case UserRole.Dba, UserRole.Suporte, UserRole.Revenda, UserRole.Coordenador, UserRole.Mestre
                            Case Else
                                ' For each RestricoesUsuarios value that the catalog ties to this
                                ' feature and mode, a True from IsGranted denies access, so here a
                                ' grant acts as a block.
                                For Each restriction In NORRARA.Geral.Enumerar(GetType(Quadatro.Recursos.Config.RestricoesUsuarios))
                                    If catalog.HasRestriction(feature, restriction, mode) Then
                                        If AppSession.Session.Logger.IsGranted(restriction) Then
                                            allowed = False
                                            catalog = Nothing
                                            If showMessage Then
                                                ShowInfo(featureTitle)
                                            End If
                                            Return False
                                        End If
                                    End If
                                Next
                        End Select
                        ' Setting found stops the outer group loop as well as this one after the
                        ' first match.
                        found = True
                        Exit For
                    End If
                Next
                If found Then Exit For
            Next
            catalog = Nothing
        End If

        ' Privileged roles return True whatever allowed holds. Operador returns allowed as it
        ' stands, which is True only after a catalog match passed every check. Every other role,
        ' including value 0, is decided solely by whether a permission row exists for this user
        ' and kind.
        Select Case role
            Case UserRole.Mestre, UserRole.Revenda, UserRole.Suporte, UserRole.Coordenador, UserRole.Dba
                Return True
            Case Else
                If role <> UserRole.Operador Then
                    Dim prefix As String
                    If isModule Then
                        allowed = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276682437), StringResources.GetCachedString(1276682458) & Replace(userName, "'", "''") & StringResources.GetCachedString(1276682338) & CInt(kind), True, StringResources.GetCachedString(1276650374))
                    Else
                        Dim dialog As DialogMode
                        prefix = String.Empty
                        dialog = mode
                        ' The dialog mode picks a prefix for the permission-row filter. Itens and
                        ' ItensPedido share one prefix, and any unlisted mode uses none.
                        Select Case dialog
                            Case DialogMode.Acesso
                                prefix = StringResources.GetCachedString(1276682353)
                            Case DialogMode.Itens, DialogMode.ItensPedido
                                prefix = StringResources.GetCachedString(1276682307)
                            Case DialogMode.Processos
                                prefix = StringResources.GetCachedString(1276682316)
                            Case DialogMode.Relatorios
                                prefix = StringResources.GetCachedString(1276682334)
                            Case Else
                                prefix = String.Empty
                        End Select
                        allowed = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276682437), prefix & StringResources.GetCachedString(1276682670) & Replace(userName, "'", "''") & StringResources.GetCachedString(1276682338) & CInt(kind), True, StringResources.GetCachedString(1276650374))
                    End If
                End If
        End Select

        ' And does not short-circuit here, but both operands are plain Booleans, so the result is
        ' the same as with AndAlso.
        If Not allowed And showMessage Then
            ShowInfo(featureTitle)
        End If
        Return allowed
    End Function

    ''' <summary>
    ''' The separator and title are appended only when the title is not blank, so an empty title
    ''' shows just the base message.
    ''' </summary>
    Public Sub ShowInfo( _
        ByVal featureTitle As String)
        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276682625) & _
          If(Trim(featureTitle) = String.Empty, String.Empty, StringResources.GetCachedString(1276644990) & featureTitle), _
          MsgBoxStyle.Information, String.Empty)
    End Sub

    ''' <summary>
    ''' All four flags start True. Without grant 2 nothing changes, so IsLocked stays True too. With
    ''' the grant, IsLocked is cleared, and for recordId -1 that is the only change.
    ''' </summary>
    Public Function GetRecordRights( _
        ByVal recordId As Integer) As ValidationFlags
        Dim rights As ValidationFlags

        rights.HasErrors = True
        rights.IsLocked = True
        rights.IsValid = True
        rights.HasWarnings = True

        If AppSession.Session.Logger.IsGranted(2) Then
            rights.IsLocked = False
            If recordId <> -1 Then
                ' IsValid is cleared when the Logger value is zero or its linked table field reads
                ' zero. Because Or does not short-circuit, the table lookup runs even when the
                ' first test already holds.
                If Val(AppSession.Session.Logger.ReadValue(StringResources.GetCachedString(1276682548))) = 0 Or Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276682519) & Val(AppSession.Session.Logger.ReadValue(StringResources.GetCachedString(1276682548))), False)) = 0 Then
                    rights.IsValid = False
                Else
                    ' When no row links the Logger value to recordId, three flags are cleared.
                    ' Together with IsLocked, that leaves all four False.
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276682519) & Val(AppSession.Session.Logger.ReadValue(StringResources.GetCachedString(1276682548))) & StringResources.GetCachedString(1276682602) & recordId, True, StringResources.GetCachedString(1276682617)) Then
                        rights.HasWarnings = False
                        rights.IsValid = False
                        rights.HasErrors = False
                    End If
                End If
            End If
        End If
        Return rights
    End Function

    Public Function HasFullAccess() As Boolean
        ' AndAlso means IsGranted is not consulted when the Logger has no rows.
        Return AppSession.Session.Logger.GetRowCount > 0 AndAlso AppSession.Session.Logger.IsGranted(4)
    End Function

    Public Function CanUseDesktopMode() As Boolean
        ' Needs the stored setting to be true and the Logger not to be read-only. A stored value
        ' that CBool cannot convert raises an exception instead of returning False.
        Return CBool(AppSession.Session.FieldValues.GetStoredValue(StringResources.GetCachedString(1276682561), StringResources.GetCachedString(1276682573))) AndAlso Not AppSession.Session.Logger.IsReadOnly
    End Function

    ''' <summary>
    ''' Runs the full AuthenticateUser path without the privileged requirement and discards the
    ''' resulting role.
    ''' </summary>
    Private Function ValidateCredentials( _
        ByVal login As String, _
        ByVal password As String, _
        ByRef database As NORRARA.Dados.BaseDados, _
        ByRef message As String) As Boolean

        Dim role As UserRole = UserRole.Nenhum
        Return AuthenticateUser(login, password, database, role, message, False)

    End Function

    ''' <summary>
    ''' Only a login equal to one fixed value, or containing one of three substrings, triggers the
    ''' HTTP request. Any other login returns False without network access.
    ''' </summary>
    Private Function CheckRemoteSupportUser( _
        ByVal login As String, _
        ByVal password As String, _
        ByRef role As UserRole, _
        ByRef message As String) As Boolean

        Dim headers As Dictionary(Of String, String)

        If login = StringResources.GetCachedString(1276685996) OrElse _
            login.Contains(StringResources.GetCachedString(1276686015)) OrElse _
            login.Contains(StringResources.GetCachedString(1276685966)) OrElse _
            login.Contains(StringResources.GetCachedString(1276685976)) Then
            ' The request headers carry the login and an SHA-1 hash of the password instead of the
            ' password itself.
            headers = New Dictionary(Of String, String)
            headers.Add(StringResources.GetCachedString(1276686059), login)
            headers.Add(StringResources.GetCachedString(1276686070), NORRARA.Seguranca.Hash.HashSHA1(password, True))

            Dim baseUrl As String
            Dim machineName As String
            baseUrl = StringResources.GetCachedString(1276686076)
            machineName = NORRARA.Geral.NomeMaquina
            Dim url, response As String

            Dim remoteRole As UserRole
            Dim errorText As String
            Dim appVersion As Version = AppHost.AppInfo.Info.Version
            ' The URL joins a fixed base, the machine name, a separator and the formatted
            ' application version.
            url = baseUrl & machineName & StringResources.GetCachedString(1276641458) & NORRARA.Geral.VersaoSistema(appVersion, True)
            errorText = String.Empty
            response = Trim(NORRARA.Rede.HttpTCP.DownloadString(url, errorText, -1, False, String.Empty, headers))

            ' An empty trimmed response counts as rejection; whatever went wrong is left in
            ' errorText and never surfaced.
            If response <> String.Empty Then
                ' role is overwritten with the parsed tag even when it is not one of the accepted
                ' roles, and the caller still sees that value through ByRef.
                role = Val(NORRARA.XHtml.LerTagXml(StringResources.GetCachedString(1276685828), response, StringComparison.CurrentCultureIgnoreCase))
                remoteRole = role
                Select Case remoteRole
                    Case UserRole.Revenda, UserRole.Suporte, UserRole.Coordenador
                        Return True
                End Select
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' The checks run in a fixed order: remote support lookup, then administrator account, then
    ''' users table. Only the table path applies IsPrivilegedLevel when requirePrivileged is True;
    ''' the first two return True with role set as soon as they match.
    ''' </summary>
    Public Function AuthenticateUser( _
        ByVal login As String, _
        ByVal password As String, _
        ByRef database As NORRARA.Dados.BaseDados, _
        ByRef role As UserRole, _
        ByRef message As String, _
        ByVal requirePrivileged As Boolean) As Boolean

        Dim records As NORRARA.Dados.Recordset
        Dim sql As String
        Dim adminPassword As String

        ' A blank password is rejected up front only when a privileged login is required.
        If requirePrivileged AndAlso password.Trim.Length <= 0 Then
            Return False
        End If

        If CheckRemoteSupportUser(login, password, role, message) Then
            Return True
        End If

        records = Nothing
        ' The administrator password is the database's configured Senha, or a fixed cached string
        ' when Senha is empty.
        adminPassword = If(database.Info.Senha <> String.Empty, database.Info.Senha, StringResources.GetCachedString(1276685851))

        If login = StringResources.GetCachedString(1276645231) AndAlso password = adminPassword Then
            role = UserRole.Dba
            Return True
        End If

        ' Quotes in the login are doubled so the name stays a valid SQL literal.
        sql = StringResources.GetCachedString(1276685930) & Replace(login, "'", "''") & StringResources.GetCachedString(1276645316)

        If database.TBExecutaSql(sql, records, String.Empty, String.Empty, Nothing, False) > 0 Then
            ' A flag column equal to 1 blocks the user before the password is checked. The
            ' returned message then includes another column's value.
            If records.ValueInteger(StringResources.GetCachedString(1276686268)) = 1 Then
                message = StringResources.GetCachedString(1276686220) & records.ValueStr(StringResources.GetCachedString(1276686330)) & StringResources.GetCachedString(1276686285)
                records = Nothing
                Return False
            End If
            Dim isWeb As Boolean
            Dim storedPassword As String
            Dim salt As String

            isWeb = database.Info.IsWeb
            storedPassword = records.ValueStr(StringResources.GetCachedString(1276686298))

            ' On a web database, a stored password of three characters or fewer can never match.
            ' On other databases the comparison always goes ahead.
            If Not isWeb OrElse storedPassword.Length > 3 Then
                ' The typed password is hashed only for web databases or when the stored value
                ' carries the marker prefix and suffix; otherwise the two are compared as plain
                ' text. The salt hashes the lowercased login, a separator and the password length,
                ' so a 6-character password contributes "6".
                If isWeb OrElse (storedPassword.StartsWith(StringResources.GetCachedString(1276686118)) AndAlso storedPassword.EndsWith(StringResources.GetCachedString(1276686126))) Then
                    salt = NORRARA.Seguranca.Hash.HashSHA2(login.ToLower & StringResources.GetCachedString(1276686134) & Len(password), True)
                    password = StringResources.GetCachedString(1276686118) & NORRARA.Seguranca.Hash.HashSHA2(password & StringResources.GetCachedString(1276686179) & salt, True) & StringResources.GetCachedString(1276686126)
                End If
                If storedPassword = password Then
                    ' The role comes from a string column through CInt, so a non-numeric value
                    ' raises an exception instead of failing the login.
                    role = CInt(records.ValueStr(StringResources.GetCachedString(1276650883)))
                    records = Nothing
                    Return Not requirePrivileged OrElse UserManager.IsPrivilegedLevel(role)
                End If
            End If
        End If

        records = Nothing
        ' An unknown login and a wrong password get the same message; only a blocked user gets a
        ' distinct one.
        message = StringResources.GetCachedString(1276686156)
        Return False
    End Function

    ''' <summary>
    ''' Returns False without writing when database is Nothing or not connected. When tables is
    ''' supplied and knows tableName, the table's non-blank description is logged in place of the
    ''' name.
    ''' </summary>
    Public Function WriteLogEntry( _
        ByRef database As NORRARA.Dados.BaseDados, _
        ByVal userName As String, _
        ByVal tableName As String, _
        ByVal description As String, _
        ByVal logType As NORRARA.Dados.TiposLog, _
        Optional ByVal details As String = "", _
        Optional ByRef tables As NORRARA.Dados.Tabelas = Nothing, _
        Optional ByRef message As String = "") As Boolean

        Dim entryId As String
        Dim written As Boolean

        If database Is Nothing OrElse Not database.DBConectado Then
            Return False
        End If

        Dim tableIndex As Integer
        Dim tableDescription As String
        Dim newId As Guid

        If tables IsNot Nothing Then
            tableIndex = tables.GetTabelaIndex(tableName)
            If tableIndex > -1 Then
                tableDescription = tables.DescreveTabela(tableIndex)
                If Not String.IsNullOrWhiteSpace(tableDescription) Then
                    tableName = tableDescription
                End If
            End If
        End If

        Dim eventTime As Date
        Dim machineName, timeStamp As String
        ' The event time comes from DataHoraLocalUtc, and the date column and the 12-character
        ' timestamp below are both derived from this one value.
        eventTime = NORRARA.DataHora.DataHoraLocalUtc(StringResources.GetCachedString(1276685446))
        machineName = NORRARA.Geral.NomeMaquina
        newId = Guid.NewGuid
        entryId = newId.ToString
        ' New GUIDs are drawn until none matches an existing row, so entryId is unique among the
        ' stored log rows.
        Do While database.TBRegistroExiste(StringResources.GetCachedString(1276645433), StringResources.GetCachedString(1276685547) & entryId & StringResources.GetCachedString(1276645316), StringResources.GetCachedString(1276682617), String.Empty, True, 0)
            newId = Guid.NewGuid
            entryId = newId.ToString
        Loop
        ' Left keeps at most the first 12 characters of the formatted time.
        timeStamp = Left(eventTime.ToString(StringResources.GetCachedString(1276685558)), 12)

        ' Column names and values pair up by position, ten of each, so they must be reordered
        ' together. The description is trimmed with apostrophes turned into '|', and logType is
        ' stored both as its value and as its name.
        written = database.TBGravaRegistro( _
        StringResources.GetCachedString(1276685523), New String() { _
            StringResources.GetCachedString(1276685344), _
            StringResources.GetCachedString(1276650374), _
            StringResources.GetCachedString(1276650324), _
            StringResources.GetCachedString(1276685353), _
            StringResources.GetCachedString(1276644303), _
            StringResources.GetCachedString(1276685371), _
            StringResources.GetCachedString(1276685317), _
            StringResources.GetCachedString(1276685335), _
            StringResources.GetCachedString(1276685413), _
            StringResources.GetCachedString(1276685424)}, _
        New Object() { _
            entryId, _
            userName, _
            tableName, _
            machineName, _
            Trim(description).Replace("'"c, "|"c), _
            NORRARA.Formatacao.CDataBrasil(eventTime.Date, False, StringResources.GetCachedString(1276649005)), _
            logType, _
            logType.ToString, _
            timeStamp, _
            details}, _
        StringResources.GetCachedString(1276685379) & entryId & StringResources.GetCachedString(1276645316), True, message, String.Empty, String.Empty, String.Empty, False)

        Return written
    End Function

End Module
