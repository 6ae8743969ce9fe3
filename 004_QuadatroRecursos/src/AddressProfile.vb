' Loads a company's record, its address, a cache of stored licence values and a logo image from
' one database connection, and serves them to callers. The constructor creates the attachment and
' address services on the shared connection and then calls Reload, which clears every field before
' refilling it. The licence cache maps lower-cased "entity, separator, key" strings to values:
' GetStoredValue reads it, SaveValue writes the table row and can update it, and the
' licensed-system helpers sit on top of both. The logo is kept as an in-memory image, an extracted
' file path, or both, and the picture methods prefer the path.
<Security.SecuritySafeCritical> Partial Public NotInheritable Class AddressProfile

    Private db As NORRARA.Dados.BaseDadosX
    Private enderecoService As EnderecoService
    Private attachmentStore As AttachmentStore
    Private companyRecord As NORRARA.Dados.Recordset
    Private address As NORRARA.Enderecos.DadosEndereco
    ''' <summary>
    ''' Filled only by Reload and SaveValue, and Nothing after ClearFields, so lookups made after a
    ''' failed reload fall into GetStoredValue's catch and return empty.
    ''' </summary>
    Private serials As Hashtable
    Private picture As Drawing.Image
    Private picturePath As String = String.Empty

#Region "Métodos"

    Public Sub Reload()
        ' Fields are cleared first, so when the connection is missing or not open, every getter
        ' sees empty state rather than data from the last load.
        ClearFields()
        If db IsNot Nothing Then
            If db.DBConectado Then
                db.TBExecutaSql(StringResources.Lookup(1276651437), companyRecord)
                Me.address = Me.enderecoService.LoadEndereco(EnderecoService.TipoEntidade.TodosSeguro, 1, EnderecoService.TipoRegistro.Todos)
                Me.serials = New Hashtable
                Dim lRsLicencasEmpresas As NORRARA.Dados.Recordset = Nothing
                Dim lTotLicencasEmpresas As Integer = db.TBExecutaSql(StringResources.Lookup(1276651401), lRsLicencasEmpresas)
                If lTotLicencasEmpresas > 0 Then
                    ' The flag column is checked once per result set; when it is absent, every row
                    ' is read from the short value column.
                    Dim lBoolean As Boolean = lRsLicencasEmpresas.FieldIndex(StringResources.Lookup(1276651500)) > -1
                    Do Until lRsLicencasEmpresas.EOF
                        ' Keys are lower-cased, so later lookups ignore case, and a duplicate key
                        ' from a later row overwrites the earlier one.
                        Dim strKey As String = (lRsLicencasEmpresas.ValueStr(StringResources.Lookup(1276651519)) & StringResources.Lookup(1276649005) & lRsLicencasEmpresas.ValueStr(StringResources.Lookup(1276651467))).ToLower
                        Dim lblnAtivo As Boolean = If(lBoolean = True, lRsLicencasEmpresas.ValueBoolean(StringResources.Lookup(1276651500)), False)
                        ' This is the inverse of SaveValue's split: a row flagged active holds its
                        ' value in the long text column, otherwise in the short one.
                        Dim lSerial As String = If(lblnAtivo = True, lRsLicencasEmpresas.ValueStr(StringResources.Lookup(1276651299)), lRsLicencasEmpresas.ValueStr(StringResources.Lookup(1276651479)))
                        Me.serials.Item(strKey) = lSerial
                        lRsLicencasEmpresas.MoveNext()
                    Loop
                End If
                lRsLicencasEmpresas = Nothing
                Try
                    ' The old image is disposed before extraction replaces the reference, so its
                    ' handle is not held until garbage collection.
                    If Me.picture IsNot Nothing Then
                        Me.picture.Dispose()
                        Me.picture = Nothing
                    End If
                    Me.picturePath = Me.attachmentStore.ExtractImageToFile(AttachmentStore.AttachmentCategory.ImagemLogo, StringResources.Lookup(1276651315), 0, Me.picture, True, True, String.Empty)
                Catch ex As Exception
                    Me.picturePath = String.Empty
                    Me.picture = Nothing
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a quoted SQL literal, for example
    ''' O'Neil becomes O''Neil, and Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function EscapeSqlLiteral(ByVal text As String) As String
        If text Is Nothing Then
            Return String.Empty
        End If
        Return text.Replace("'", "''")
    End Function

    Private Sub ClearFields()
        Me.companyRecord = Nothing
        Me.address = Nothing
        Me.picturePath = String.Empty
        If Me.picture IsNot Nothing Then
            Me.picture.Dispose()
        End If
        Me.picture = Nothing
        Me.serials = Nothing
    End Sub

#End Region

#Region "Métodos Públicos"

    Public Sub New(ByRef database As NORRARA.Dados.BaseDadosX)
        Me.db = database
        Me.attachmentStore = New AttachmentStore(Me.db)
        Me.enderecoService = New EnderecoService(Me.db)
        ' Reload must run after both services exist, because it uses each of them.
        Me.Reload()
    End Sub

    Public Function GetImageBuilder() As AttachmentStore
        Return Me.attachmentStore
    End Function

    Public Function GetAddressLoader() As EnderecoService
        Return Me.enderecoService
    End Function

    Public Function HasPicture() As Boolean
        ' True for either source, because SavePicture can work from the file path alone or from
        ' the in-memory image alone.
        Return Me.picture IsNot Nothing OrElse Me.picturePath.Length > 0
    End Function

    Public Function GetPicture() As Drawing.Image
        Return Me.picture
    End Function

    Public Function GetPictureBase64(ByVal withTag As Boolean) As String
        Dim lRet As String = String.Empty
        ' Only the extracted file is read, so a profile that has an in-memory image but no path
        ' returns an empty string.
        If Me.picturePath.Length > 0 Then
            ' The result is built from a lookup prefix, the file's extension, a second lookup
            ' string, and the file bytes encoded as Base64.
            lRet = StringResources.Lookup(1276647454) & NORRARA.Arquivos.RetornaExtensaoArquivo(Me.picturePath) & StringResources.Lookup(1276647532) & NORRARA.Conversoes.ConverteParaBase64(NORRARA.Arquivos.LerArquivoBinario(Me.picturePath))
            If withTag = True Then
                lRet = StringResources.Lookup(1276651323) & lRet & StringResources.Lookup(1276651284)
            End If
        End If
        Return lRet
    End Function

    Public Function SavePicture(ByVal targetPath As String, ByVal optimize As Boolean, ByRef errorMessage As String) As String
        Try
            ' An extracted file takes priority over the in-memory image.
            If Me.picturePath.Length > 0 Then
                If targetPath.Length > 0 Then
                    Using lImagem As Drawing.Image = Drawing.Image.FromFile(Me.picturePath)
                    ' A target with the one matching extension is written as PNG, and any other
                    ' extension is re-encoded as JPEG at quality 100.
                    Select Case NORRARA.Arquivos.RetornaExtensaoArquivo(targetPath)
                        Case StringResources.Lookup(1276651369)
                            NORRARA.Imagens.GravarImagemPng(targetPath, lImagem)
                        Case Else
                            NORRARA.Imagens.GravarImagemJpeg(targetPath, lImagem, 100, optimize, errorMessage)
                    End Select
                    End Using
                    Return targetPath
                Else
                    ' With no target given, the extracted file's own path is returned and nothing
                    ' is copied.
                    Return Me.picturePath
                End If
            End If
            If Me.picture IsNot Nothing Then
                If targetPath = String.Empty Then
                    ' A temporary file is created only for the in-memory image, and it is always
                    ' written as JPEG whatever name is returned.
                    targetPath = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringResources.Lookup(1276648220), StringResources.Lookup(1276651383))
                End If
                If NORRARA.Imagens.GravarImagemJpeg(targetPath, Me.picture, 100, optimize, errorMessage) = True Then
                    Return targetPath
                End If
            End If
            ' Reached when there is no picture at all, or when the JPEG write of the in-memory
            ' image fails.
            Return String.Empty
        Catch ex As Exception
            errorMessage = ex.Message
            Return String.Empty
        End Try
    End Function

    Public Function GetAddress() As NORRARA.Enderecos.DadosEndereco
        Return Me.address
    End Function

    Public Function GetAddressField(ByVal fieldName As String) As String
        ' Only the lower-cased name is used to match the address cases; the unchanged name is
        ' passed to the company record column lookup.
        Select Case fieldName.ToLower
            Case StringResources.Lookup(1276651330)
                Return Trim(Me.address.Pais)
            Case StringResources.Lookup(1276651337)
                Return Trim(Me.address.Rua)
            Case StringResources.Lookup(1276651351)
                Return Trim(Me.address.Cidade)
            Case StringResources.Lookup(1276650656)
                Return Trim(Me.address.UF)
            Case StringResources.Lookup(1276650665)
                Return Trim(Me.address.CEP)
            Case StringResources.Lookup(1276650679)
                Return Trim(Me.address.Bairro)
            Case StringResources.Lookup(1276650624)
                Return Trim(Me.address.Numero)
            Case StringResources.Lookup(1276650637)
                Return Trim(Me.address.Complemento)
            Case StringResources.Lookup(1276650723)
                Return CStr(Me.address.CodigoIBGE)
            Case Else
                ' Any unmatched name is read as a column of the company record, which is empty
                ' when that record has no rows.
                Return If(Me.companyRecord Is Nothing OrElse Me.companyRecord.RecordCount <= 0, String.Empty, Me.companyRecord.ValueStr(fieldName))
        End Select
    End Function

    Public Function GetStoredValue(ByVal entity As String, ByVal key As String) As String
        Try
            ' For this one entity, the entity and key are encrypted before the lookup, because
            ' SaveValue stores them encrypted, and the cached value is decrypted on the way out.
            If entity.Equals(StringResources.Lookup(1276650736), StringComparison.InvariantCultureIgnoreCase) Then
                Dim lPassPhrase As String = StringResources.Lookup(1276650699)
                entity = NORRARA.Seguranca.Cripto.CriptoPadrao(entity, lPassPhrase, False, True)
                key = NORRARA.Seguranca.Cripto.CriptoPadrao(key, lPassPhrase, False, True)
                Return NORRARA.Seguranca.Cripto.DesCriptoPadrao(NORRARA.Validacoes.NaoNulo(Me.serials.Item((entity & StringResources.Lookup(1276649005) & key).ToLower), String.Empty, False), lPassPhrase, False, True)
            Else
                ' A missing key gives Nothing from the Hashtable, which is turned into an empty
                ' string; any exception also yields an empty string.
                Return Trim(NORRARA.Validacoes.NaoNulo(Me.serials.Item((entity & StringResources.Lookup(1276649005) & key).ToLower), String.Empty, False))
            End If
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    Public Function SaveValue(ByVal entity As String, ByVal key As String, ByVal value As String, ByVal updateCache As Boolean) As Boolean

        Dim lblnCriptografaEntidade As Boolean = entity.Equals(StringResources.Lookup(1276650736), StringComparison.InvariantCultureIgnoreCase)

        ' In VB, Case Nothing also matches an empty string, and each boolean-like spelling is
        ' replaced by one of two stored lookup strings.
        Select Case value
            Case Nothing
                value = String.Empty
            Case Boolean.TrueString, StringResources.Lookup(1276650705), StringResources.Lookup(1276650716)
                value = StringResources.Lookup(1276651315)
            Case Boolean.FalseString, StringResources.Lookup(1276650539), StringResources.Lookup(1276650551)
                value = StringResources.Lookup(1276648305)
        End Select

        If lblnCriptografaEntidade Then
            Dim lPassPhrase As String = StringResources.Lookup(1276650699)
            entity = NORRARA.Seguranca.Cripto.CriptoPadrao(entity, lPassPhrase, False, True)
            key = NORRARA.Seguranca.Cripto.CriptoPadrao(key, lPassPhrase, False, True)
            value = NORRARA.Seguranca.Cripto.CriptoPadrao(value, lPassPhrase, False, True)
        Else
            value = Trim(value)
        End If

        ' When encryption applies, the entity is already encrypted here, so GetStoredValue takes
        ' its plain branch and compares encrypted cache text with the encrypted value; an
        ' unchanged value skips the database write.
        If Me.GetStoredValue(entity, key) = value Then
            Return True
        Else
            ' Values over 254 characters go to the long text column with flag 1, for example a
            ' 300-character value gives ("", value, 1) and a 10-character value gives (value, "",
            ' 0).
            Dim lTotSerial As Integer = If(value.Length > 254, 1, 0)
            Dim lstrSerial As String = If(lTotSerial = 1, String.Empty, value)
            Dim lTextoSerial As String = If(lTotSerial = 1, value, String.Empty)
            ' The row is matched by entity and key, each escaped for the quoted filter.
            If Me.db.TBGravaRegistro(StringResources.Lookup(1276650499), {StringResources.Lookup(1276651519), StringResources.Lookup(1276651467), StringResources.Lookup(1276651479), StringResources.Lookup(1276651299), StringResources.Lookup(1276651500)}, {entity, key, lstrSerial, lTextoSerial, lTotSerial}, StringResources.Lookup(1276650516) & EscapeSqlLiteral(entity) & StringResources.Lookup(1276650598) & EscapeSqlLiteral(key) & StringResources.Lookup(1276645316), False, False, StringResources.Lookup(1276648086), StringResources.Lookup(1276648177), False, False, False, String.Empty, String.Empty) = True Then
                If updateCache = True Then
                    ' The key is lower-cased here so that Reload and GetStoredValue can find it.
                    Dim lKey As String = entity.ToLower & StringResources.Lookup(1276649005) & key.ToLower
                    Me.serials.Item(lKey) = value
                End If
                Return True
            Else
                Return False
            End If
        End If
    End Function

    Public Function ReadLicensedSystem(ByVal defaultSystem As NORRARA.Licencas.Lorrania.Sistemas) As NORRARA.Licencas.Lorrania.Sistemas
        ' Val reads the leading number, so an empty, non-numeric or non-positive stored value
        ' gives 0 and the default is returned; a stored "3" gives system 3.
        Dim lValinicio As Int32 = CInt(Val(GetStoredValue(StringResources.Lookup(1276650618), StringResources.Lookup(1276650564))))
        Return If(lValinicio > 0, CType(lValinicio, NORRARA.Licencas.Lorrania.Sistemas), defaultSystem)
    End Function

    Public Sub StoreLicensedSystem(ByVal system As NORRARA.Licencas.Lorrania.Sistemas, ByVal updateCache As Boolean)
        ' CStr on the enum stores its numeric value, which ReadLicensedSystem parses back; whether
        ' the save succeeded is not reported.
        Me.SaveValue(StringResources.Lookup(1276650618), StringResources.Lookup(1276650564), CStr(system), updateCache)
    End Sub

#End Region

End Class
