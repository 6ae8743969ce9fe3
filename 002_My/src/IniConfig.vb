' Holds one storage record along with an INI-style configuration that is kept encrypted inside
' that record's Folder field, plus the SMTP settings read from the main database. The first
' constructor loads the record through RecordRepository, decrypts the Folder text with CriptoWeb,
' splits it for ArquivosIni and then loads mail settings through SettingsRepository. The second
' constructor only wraps a record already in hand and starts with an empty INI. The accessors read
' and write two INI sections, primary and secondary, that share the same key names, and EncryptIni
' turns the edited INI back into ciphertext.
Imports NORRARA
Imports NORRARA.Dados

Public NotInheritable Class IniConfig
    ''' <summary>
    ''' Filled by RecordRepository.Load in the first constructor or taken as given in the second;
    ''' GetRecord returns it as is.
    ''' </summary>
    Private BaseDado As StorageTarget = Nothing
    Private ArqConfigBD As NORRARA.ArquivosIni = Nothing
    ''' <summary>
    ''' Set only by the first constructor; after the second constructor, GetMailSettings returns it
    ''' still at its initial Nothing.
    ''' </summary>
    Private Servidor As SmtpSettings = Nothing

    ''' <summary>
    ''' Instancia a classe de controle e carrega os dados do registro no banco de dados principal
    ''' </summary>
    ''' <param name="dbPrincipal">Banco de dados Principal</param>
    Public Sub New(dbPrincipal As BaseDados, iBDId As Integer, Optional ByRef strErro As String = "")

        ArqConfigBD = New NORRARA.ArquivosIni

        'Buscar configurações do BD do cliente no banco de dados
        Dim fct As New RecordRepository(dbPrincipal)
        ' If the record is not found, the INI is left as constructed, but the mail settings below
        ' are still loaded.
        If fct.Load(iBDId, BaseDado, strErro) Then
            'Descriptografar configuração
            Dim crypt As New NORRARA.Seguranca.CriptoWeb
            crypt.SetPassword(StringTable.je(926531326), True)
            Dim strNada As String = String.Empty
            ' Folder is trimmed before decryption, and the decryption error text goes into strNada
            ' and is dropped; only a non-blank result is parsed into the INI.
            Dim strConfig As String = crypt.Decrypt(Trim(BaseDado.Folder), strNada)
            If Not String.IsNullOrWhiteSpace(strConfig) Then
                'Carregar ArqIni
                ArqConfigBD.CarregarIni(Split(strConfig, StringTable.je(926518765)), strErro, True)
            End If
        End If

        ' Runs whether or not the record loaded.
        Dim fctServ As New SettingsRepository(dbPrincipal)
        Servidor = fctServ.LoadMailConfig()
        fctServ = Nothing
    End Sub

    ''' <summary>
    ''' strErro is accepted but never set here, and Servidor is not loaded.
    ''' </summary>
    Public Sub New(registro As StorageTarget, Optional ByRef strErro As String = "")
        ArqConfigBD = New NORRARA.ArquivosIni
        BaseDado = registro
    End Sub

    Public Function GetMailSettings() As SmtpSettings
        Return Servidor
    End Function

    Public Function GetRecord() As StorageTarget
        Return BaseDado
    End Function

    ''' <summary>
    ''' Uses the same password entry as the first constructor, so the ciphertext is keyed the same
    ''' as what that constructor decrypts from Folder; the encryption error text is discarded.
    ''' </summary>
    Public Function EncryptIni() As String
        Dim crypt As New NORRARA.Seguranca.CriptoWeb
        crypt.SetPassword(StringTable.je(926531326), True)
        Dim strConfig As String = ArqConfigBD.ToString()
        Dim strNada As String = String.Empty
        Return crypt.Encrypt(strConfig, strNada)
    End Function

    Public Function GetDbInfo() As InfoDB
        Dim info As InfoDB = Nothing
        ' The primary section's XML key holds the serialized InfoDB; GetSecondaryDbInfo reads the
        ' same key from the other section.
        info.FromXml(ArqConfigBD.Dados(StringTable.je(926531276), StringTable.je(926531289)))
        Return info
    End Function

    Public Sub SetDbInfo(info As InfoDB)
        ArqConfigBD.Dados(StringTable.je(926531276), StringTable.je(926531289)) = info.ToXml()
    End Sub

    Public Function GetSecondaryDbInfo() As InfoDB
        Dim info As InfoDB = Nothing
        info.FromXml(ArqConfigBD.Dados(StringTable.je(926531368), StringTable.je(926531289)))
        Return info
    End Function

    Public Sub SetSecondaryDbInfo(info As InfoDB)
        ArqConfigBD.Dados(StringTable.je(926531368), StringTable.je(926531289)) = info.ToXml()
    End Sub

    Public Function IsEnabledPrimary() As Boolean
        ' Val reads the leading number of the stored text, so a missing or non-numeric value gives
        ' 0 and reports False; only a value that reads as 1 reports True.
        Return Val(ArqConfigBD.Dados(StringTable.je(926531276), StringTable.je(926531366))) = 1
    End Function

    Public Sub SetEnabledPrimary(bAtivo As Boolean)
        ' Writes one of two fixed table strings, which IsEnabledPrimary later reads back through
        ' Val.
        ArqConfigBD.Dados(StringTable.je(926531276), StringTable.je(926531366)) = If(bAtivo, StringTable.je(926521913), StringTable.je(926521889))
    End Sub

    Public Function GetPrimaryText() As String
        Return ArqConfigBD.Dados(StringTable.je(926531276), StringTable.je(926531339))
    End Function

    Public Sub SetPrimaryText(strTexto As String)
        ' The text is trimmed on write, while GetPrimaryText returns whatever is stored.
        ArqConfigBD.Dados(StringTable.je(926531276), StringTable.je(926531339)) = Trim(strTexto)
    End Sub

    Public Function IsEnabledSecondary() As Boolean
        Return Val(ArqConfigBD.Dados(StringTable.je(926531368), StringTable.je(926531366))) = 1
    End Function

    Public Sub SetEnabledSecondary(bAtivo As Boolean)
        ArqConfigBD.Dados(StringTable.je(926531368), StringTable.je(926531366)) = If(bAtivo, StringTable.je(926521913), StringTable.je(926521889))
    End Sub

    ''' <summary>
    ''' This flag exists only in the secondary section.
    ''' </summary>
    Public Function IsOptionSecondary() As Boolean
        Return Val(ArqConfigBD.Dados(StringTable.je(926531368), StringTable.je(926531352))) = 1
    End Function

    Public Sub SetOptionSecondary(bAtivo As Boolean)
        ArqConfigBD.Dados(StringTable.je(926531368), StringTable.je(926531352)) = If(bAtivo, StringTable.je(926521913), StringTable.je(926521889))
    End Sub

End Class
