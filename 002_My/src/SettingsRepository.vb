' Stores named settings as rows that hold a name, a flag and a note, and builds two encrypted
' settings on top of them: the SMTP access data and an OptionalValue. LoadSetting and SaveSetting
' are the only methods that touch the database. The mail and option methods serialize to XML,
' encrypt with CriptoWeb under their own password entries and keep the ciphertext in the note.
' Loading mirrors saving, so each pair must keep the same setting name, password entry and XML
' layout, or stored values will no longer decrypt or parse.
Imports NORRARA
Imports NORRARA.Dados

Public NotInheritable Class SettingsRepository
    Dim DB As BaseDados = Nothing
    Public Sub New(ByRef dbMain As BaseDados)
        DB = dbMain
    End Sub

    ''' <summary>
    ''' Lê uma configuração do banco de dados
    ''' </summary>
    Public Function LoadSetting(strItem As String, ByRef strErro As String) As FileEntry
        ' When no row matches, the entry still carries the requested name, with IsValid False and
        ' an empty note, so callers can use it without a separate check.
        Dim cfg As FileEntry = Nothing
        cfg.Path = strItem
        cfg.IsValid = False
        cfg.Note = String.Empty
        Dim rst As Recordset = Nothing
        ' Single quotes in the name are doubled before it is put into the query text.
        If DB.TBExecutaSql(StringTable.je(926521872) & Replace(strItem, "'", "''") & StringTable.je(926522986), rst, strErro, "", Nothing, False) > 0 Then
            cfg.IsValid = rst.ValueBoolean(StringTable.je(926521974))
            cfg.Note = rst.ValueStr(StringTable.je(926521923))
        End If
        rst = Nothing
        Return cfg
    End Function

    Public Function LoadMailConfig() As SmtpSettings
        Dim strNada As String = String.Empty
        ' Errors from the lookup and from decryption are dropped. A missing setting gives
        ' IsEnabled False, Access left at its initial Nothing and an empty Host.
        Dim cfg As FileEntry = LoadSetting(StringTable.je(926521938), strNada)
        Dim acesso As NORRARA.Rede.Mail.AcessoSMTP = Nothing
        Dim strHost As String = String.Empty
        If Not String.IsNullOrWhiteSpace(cfg.Note) Then
            Dim crypt As New NORRARA.Seguranca.CriptoWeb
            crypt.SetPassword(StringTable.je(926522017), True)
            strNada = String.Empty
            Dim strDados As String = crypt.Decrypt(cfg.Note, strNada)
            ' The same decrypted text is parsed twice: AcessoSMTP reads its own fields, and the
            ' host is read as the separate tag that SaveMailConfig appends after them.
            acesso.FromXml(strDados)
            strHost = XHtml.LerTagXml(StringTable.je(926522012), strDados, StringComparison.CurrentCultureIgnoreCase)
        End If
        Return New SmtpSettings With {.IsEnabled = cfg.IsValid, .Access = acesso, .Host = strHost}
    End Function

    Public Function SaveMailConfig(mail As SmtpSettings, ByRef strErro As String) As Boolean
        ' Host is stored as an extra tag after the AcessoSMTP XML, and LoadMailConfig reads it
        ' back separately.
        Dim strDados As String = mail.Access.ToXml() & XHtml.GravarTagXml(StringTable.je(926522012), mail.Host.Trim(), False)
        Dim crypt As New NORRARA.Seguranca.CriptoWeb
        crypt.SetPassword(StringTable.je(926522017), True)
        Dim strNada As String = String.Empty
        strDados = crypt.Encrypt(strDados, strNada)
        Dim cfg As FileEntry = Nothing
        cfg.Path = StringTable.je(926521938)
        ' IsEnabled goes into the row flag unencrypted, outside the encrypted note.
        cfg.IsValid = mail.IsEnabled
        cfg.Note = strDados
        strNada = String.Empty
        ' The field name returned by SaveSetting is discarded; only the error text reaches the
        ' caller.
        Return SaveSetting(cfg, strNada, strErro)
    End Function

    Public Function LoadOption() As OptionalValue
        Dim strNada As String = String.Empty
        Dim cfg As FileEntry = LoadSetting(StringTable.je(926521869), strNada)
        Dim opt As OptionalValue = Nothing
        opt.Enabled = False
        opt.Value = String.Empty
        If Not String.IsNullOrWhiteSpace(cfg.Note) Then
            Dim crypt As New NORRARA.Seguranca.CriptoWeb
            crypt.SetPassword(StringTable.je(926522089), True)
            strNada = String.Empty
            Dim strDados As String = crypt.Decrypt(cfg.Note, strNada)
            ' Enabled comes from the decrypted XML, not from the row flag, even though SaveOption
            ' writes both.
            opt.ReadXml(strDados)
        End If
        Return opt
    End Function

    Public Function SaveOption(opt As OptionalValue, ByRef strErro As String) As Boolean
        Dim crypt As New NORRARA.Seguranca.CriptoWeb
        crypt.SetPassword(StringTable.je(926522089), True)
        Dim strDados As String = opt.ToXml()
        Dim strNada As String = String.Empty
        Dim strCifrado As String = crypt.Encrypt(strDados, strNada)
        Dim cfg As FileEntry = Nothing
        cfg.Path = StringTable.je(926521869)
        ' The row flag copies opt.Enabled, but LoadOption does not read it back.
        cfg.IsValid = opt.Enabled
        cfg.Note = strCifrado
        strNada = String.Empty
        Return SaveSetting(cfg, strNada, strErro)
    End Function

    ''' <summary>
    ''' Grava uma configuração no banco de dados
    ''' </summary>
    Public Function SaveSetting(cfg As FileEntry, ByRef strCampo As String, ByRef strErro As String) As Boolean
        ' A blank name is refused before any write, and strCampo reports the name column.
        If String.IsNullOrWhiteSpace(cfg.Path) Then
            strCampo = StringTable.je(926522052)
            strErro = StringTable.je(926522077)
            Return False
        End If

        Dim campos As New CamposValores
        campos.Adicionar(StringTable.je(926522052), Trim(cfg.Path))
        campos.Adicionar(StringTable.je(926521974), cfg.IsValid)
        campos.Adicionar(StringTable.je(926521923), Trim(cfg.Note))
        ' Writes against a condition on the name, with quotes doubled; False goes in the position
        ' where RecordRepository.Save passes N.
        Return DB.TBGravaRegistro(StringTable.je(926522151), campos, StringTable.je(926522164) & Replace(cfg.Path, "'", "''") & StringTable.je(926522986), False, strErro, "", "", "", False)
    End Function

End Class
