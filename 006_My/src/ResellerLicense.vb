Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Licencas
Imports NORRARA.Licencas.Lorrania


''' <summary>
''' Holds the licence of one reseller and works in two stages. The shared SyncWebDbAccess checks the
''' activation password and the reseller's document against a remote database, creates the local
''' tables, and writes the licence values into one INI section. Login later reads that section back,
''' checks that the stored hash and security token still agree, and fills the reseller data, licence
''' date and support object that the getters and BuildInfoText read. BuildWebDbLicence and
''' BuildActivationToken build the registration record that is sent when the remote database is
''' opened.
''' </summary>
Public NotInheritable Class ResellerLicense

    Private f_Revenda As Lorrania.LicencasRepVendas         'Dados da Revenda
    ''' <summary>
    ''' Set by Login from the activation date that SyncWebDbAccess saved, and returned by
    ''' GetLicenceDate.
    ''' </summary>
    Private f_DataExpira As Date
    ''' <summary>
    ''' Login clears this, so after a login it stays Nothing until SetEmailAccess is called.
    ''' </summary>
    Private f_AccEmails As Rede.Mail.AcessoEmails
    ''' <summary>
    ''' Built by Login from the reseller kind and document, so it is Nothing until a login succeeds.
    ''' </summary>
    Private f_Supor As NORRARA.Licencas.Suporte

    Public Function GetReseller() As Revendas
        Return f_Revenda.Revenda
    End Function

    Public Function GetRepresentativeCount() As Integer
        Return f_Revenda.Repres
    End Function

    Public Function GetSupport() As NORRARA.Licencas.Suporte
        Return f_Supor
    End Function

    Public Function GetLicenceDate() As Date
        Return f_DataExpira
    End Function

    Public Function GetEmailAccess() As Rede.Mail.AcessoEmails
        Return f_AccEmails
    End Function

    Public Sub SetEmailAccess(ByVal Value As Rede.Mail.AcessoEmails)
        f_AccEmails = Value
    End Sub

    ''' <summary>
    ''' Returns the reseller document that Login read from the INI, raw and without formatting.
    ''' </summary>
    Public Function GetDocumentId() As String
        Return f_Revenda.IdDoc
    End Function

    ''' <summary>
    ''' Returns the reduced id that Login extracts from the full decrypted token.
    ''' </summary>
    Public Function GetTokenId() As String
        Return f_Revenda.TokenId
    End Function

    Public Function GetName() As String
        Return f_Revenda.Nome
    End Function

    Public Function GetWebAccess() As AcessoWebDB
        Return f_Revenda.IntegracaoRepVendas
    End Function

    Friend Shared Function SyncWebDbAccess(ByVal p_Documento As String, ByVal p_LicTokenId As String, ByVal p_Repres As Integer, ByVal p_SenhaAtivacao As String, ByVal p_ShowMsgs As Boolean) As Boolean
        Dim DB As BaseWebDB
        Dim Rec As Recordset
        Dim strErro As String

        ' The reduced id goes into the registration record, while RegHost keeps the full token
        ' string for opening the connection.
        Dim v_LicTokenId As String = NORRARA.Dados.WebDbClient.WebDbConnectionStringBuilder.GetTokenId(p_LicTokenId)
        Dim v_IdDoc As String = String.Empty

        Dim RegHost As String = p_LicTokenId

        Dim v_Revenda As String
        Dim v_Nome As String
        Dim v_PWD As String

        Dim licDb As NORRARA.Licencas.Lorrania.LicencasWebDB = BuildWebDbLicence(v_LicTokenId, True)
        Dim ErroAbrir As String = String.Empty
        ' Nothing here means the connection failed, and the method stops with False before any
        ' other check.
        DB = QUAVOTRA.Core.TabelasRepVendas.AbrirWebDB(RegHost, licDb, ErroAbrir, v_IdDoc)
        If DB Is Nothing Then
            If p_ShowMsgs Then
                NORRARA.Geral.MsgBox(ResourceStrings.Lookup(735076858), MsgBoxStyle.Exclamation, String.Empty)
            End If
            Return False
        End If

        ' A count of zero or less, or an empty activation password, rejects the call before any
        ' query runs.
        If p_Repres <= 0 OrElse p_SenhaAtivacao.Length = 0 Then
            If p_ShowMsgs Then
                NORRARA.Geral.MsgBox(ResourceStrings.Lookup(735076820), MsgBoxStyle.Exclamation, String.Empty)
            End If
            Return False
        End If

        strErro = String.Empty

        '<< CONFERE A SENHA DE ATIVACAO >> 
        Rec = Nothing
        ' The representative count is appended as digits to fixed SQL text, so a count of 7 adds
        ' "7" to the end of the statement.
        Dim SQL As String = ResourceStrings.Lookup(735076765) & CStr(p_Repres)
        ErroAbrir = String.Empty
        ' A result of zero or less counts as no row, and the fixed message is used when the call
        ' gives no error text.
        If DB.TBExecutaSql(SQL, Rec, strErro, ErroAbrir, Nothing, False) <= 0 Then
            If String.IsNullOrWhiteSpace(strErro) Then
                strErro = ResourceStrings.Lookup(735076640)
            End If
            If p_ShowMsgs Then
                NORRARA.Geral.MsgBox(strErro, MsgBoxStyle.Information, String.Empty)
            End If
            DB.DBFechar()
            DB = Nothing
            Rec = Nothing
            Return False
        End If

        ' The stored password is compared with the encrypted form of the password typed in. Both
        ' are trimmed, and an empty stored value is rejected even when it would match.
        v_PWD = Rec.ValueStr(ResourceStrings.Lookup(735076709))
        Dim v_Crip As String = New NORRARA.Seguranca.Cripto().CriptoRepVendas(p_SenhaAtivacao, String.Empty)
        If Trim(v_PWD) <> Trim(v_Crip) OrElse v_PWD.Length = 0 Then
            If p_ShowMsgs Then
                NORRARA.Geral.MsgBox(ResourceStrings.Lookup(735076691), MsgBoxStyle.Exclamation, String.Empty)
            End If
            DB.DBFechar()
            DB = Nothing
            Rec = Nothing
            Return False
        End If

        '<< CONFERE O STATUS ATIVO DA LICENCA >>
        Rec = Nothing
        strErro = String.Empty
        SQL = ResourceStrings.Lookup(735077033)
        ErroAbrir = String.Empty

        ' The first row of this query supplies the reseller document, the name and the value saved
        ' under the maximum-activation key.
        If (DB.TBExecutaSql(SQL, Rec, strErro, ErroAbrir, Nothing, False) <= 0) Then
            If String.IsNullOrWhiteSpace(strErro) Then
                strErro = ResourceStrings.Lookup(735077023)
            End If
            If p_ShowMsgs Then
                NORRARA.Geral.MsgBox(strErro, MsgBoxStyle.Information, String.Empty)
            End If
            DB.DBFechar()
            DB = Nothing
            Rec = Nothing
            Return False
        End If

        v_Revenda = Rec.ValueStr(ResourceStrings.Lookup(735076937))
        ' Exact string comparison, so the caller's document must match the stored form character
        ' for character. The message text depends on whether the document is at most 11 characters
        ' long.
        If v_Revenda <> p_Documento Then
            If p_ShowMsgs Then
                NORRARA.Geral.MsgBox(ResourceStrings.Lookup(735076925) & If(p_Documento.Length <= 11, ResourceStrings.Lookup(735076900), ResourceStrings.Lookup(735076910)) & ResourceStrings.Lookup(735076891), MsgBoxStyle.Information, String.Empty)
            End If
            DB.DBFechar()
            DB = Nothing
            Rec = Nothing
            Return False
        End If

        v_Nome = Rec.ValueStr(ResourceStrings.Lookup(735077373))
        If (v_Revenda = String.Empty) OrElse (v_Nome = String.Empty) Then
            ' This message is shown even when p_ShowMsgs is False.
            MsgBox(ResourceStrings.Lookup(735077360), vbCritical)
            DB.DBFechar()
            DB = Nothing
            Rec = Nothing
            Return False
        End If

        '<< GRAVA E CONFERE A DATA DE ATIVACAO >>
        Dim v_HsSys As String = NORRARA.Seguranca.Hash.HashSHA1(Now.ToString, True)
        Dim v_NomePC As String = NORRARA.Geral.RetornaNomeMaquina()
        Dim v_DataAtiva As Date = Now.Date
        NORRARA.XHtml.GravarTagXml(ResourceStrings.Lookup(735077299), CStr(v_DataAtiva))
        Dim v_Senha As String = NORRARA.Seguranca.Hash.HashSHA1(ResourceStrings.Lookup(735077278) & v_HsSys & ResourceStrings.Lookup(735077235), True)
        ' Login encrypts the same fixed text with the rebuilt v_Senha and compares it with this
        ' stored token, so editing either the hash or the token makes the login fail.
        Dim v_TokenSeg As String = NORRARA.Seguranca.Cripto.CriptoGenericoWeb(ResourceStrings.Lookup(735077188), v_Senha, True, False)
        ' Stored encrypted with v_Senha. Login decrypts it with the same key to get the access
        ' token back.
        Dim v_TokenId As String = NORRARA.Seguranca.Cripto.CriptoGenericoWeb(p_LicTokenId, v_Senha, True, False)
        ' Val gives a number that is then stored as text. For example, "2" becomes 2 and is
        ' written as "2", and Login turns it back into a Revendas value.
        Dim v_PCMaxAtiv As String = Val(Rec.ValueStr(ResourceStrings.Lookup(735077145)))

        Dim v_TabSis As QUAVOTRA.Core.TabelasRepVendas = New QUAVOTRA.Core.TabelasRepVendas(AppRuntime.GetDatabase().Info.Tipo, AppRuntime.GetDatabase().CarLike, AppRuntime.GetDatabase().CarData, True)
        For n As Integer = 0 To v_TabSis.TotalTabelas - 1
            Dim v_InfoTab As NORRARA.Dados.ITabelas.InfoTabela = v_TabSis.Tabela(n)

            ' A table is created when it is missing. The two named tables are passed to
            ' DBCriaTabela on every activation, even when they already exist.
            If Not AppRuntime.GetDatabase().Conexao.DBTabelaExiste(v_InfoTab.Nome) OrElse {ResourceStrings.Lookup(735077131), ResourceStrings.Lookup(735083773)}.Contains(v_InfoTab.Nome, StringComparer.InvariantCultureIgnoreCase) Then
                AppRuntime.GetDatabase().Conexao.DBCriaTabela(v_InfoTab, String.Empty)
            End If
            v_InfoTab = Nothing
        Next
        v_TabSis = Nothing

        AppRuntime.EnsureTables(False)

        Dim Sessao As String = ResourceStrings.Lookup(735083758)

        ' Each value is written under one section. Login reads these same keys back, and the
        ' activation date saved here becomes the licence date.
        AppRuntime.Paths.IniFile.Configuracoes(Sessao, ResourceStrings.Lookup(735083737), NORRARA.Formatacao.Formata_Data(v_DataAtiva, CType(3, NORRARA.Formatacao.FormatoDatas)), True)
        AppRuntime.Paths.IniFile.Configuracoes(Sessao, ResourceStrings.Lookup(735083716), v_Revenda, True)
        AppRuntime.Paths.IniFile.Configuracoes(Sessao, ResourceStrings.Lookup(735083692), v_TokenId, True)
        AppRuntime.Paths.IniFile.Configuracoes(Sessao, ResourceStrings.Lookup(735083672), v_Nome, True)
        AppRuntime.Paths.IniFile.Configuracoes(Sessao, ResourceStrings.Lookup(735083663), v_TokenSeg, True)
        AppRuntime.Paths.IniFile.Configuracoes(Sessao, ResourceStrings.Lookup(735083643), v_HsSys, True)
        AppRuntime.Paths.IniFile.Configuracoes(Sessao, ResourceStrings.Lookup(735083621), v_NomePC, True)
        AppRuntime.Paths.IniFile.Configuracoes(Sessao, ResourceStrings.Lookup(735083600), v_PCMaxAtiv, True)
        AppRuntime.Paths.IniFile.Configuracoes(Sessao, ResourceStrings.Lookup(735083586), CStr(p_Repres), True)

        ' Saves the licence configuration for the RepVendas system after all the keys have been
        ' written.
        AppRuntime.Paths.IniFile.SistemaLicConfigGravar(SistemasLorrania.RepVendas)

        Return True

    End Function

    Public Function Login(ByVal p_ShowMsgs As Boolean) As Boolean

        ' Every later step reads the INI, so a missing INI ends the login at once with a critical
        ' message.
        If AppRuntime.Paths.IniFile Is Nothing Then
            MsgBox(ResourceStrings.Lookup(735083575), vbCritical)
            Return False
        End If

        Dim Sessao As String = ResourceStrings.Lookup(735083758)
        Dim v_HsSys As String = AppRuntime.Paths.IniFile.Configuracoes(Sessao, ResourceStrings.Lookup(735083643), False)
        ' Rebuilds the key exactly as SyncWebDbAccess did, using the stored time hash between the
        ' same fixed prefix and suffix.
        Dim v_Senha As String = NORRARA.Seguranca.Hash.HashSHA1(ResourceStrings.Lookup(735077278) & v_HsSys & ResourceStrings.Lookup(735077235), True)
        Dim v_TokenSeg As String = NORRARA.Seguranca.Cripto.CriptoGenericoWeb(ResourceStrings.Lookup(735077188), v_Senha, True, False)
        Dim v_Check As String = AppRuntime.Paths.IniFile.Configuracoes(Sessao, ResourceStrings.Lookup(735083663), False)

        ' A mismatch means the hash or the security token in the INI no longer agree with each
        ' other.
        If v_TokenSeg <> v_Check Then
            If p_ShowMsgs Then
                NORRARA.Geral.MsgBox(ResourceStrings.Lookup(735084001), MsgBoxStyle.Information, String.Empty)
            End If
            Return False
        End If

        Dim v_Revenda As String = AppRuntime.Paths.IniFile.Configuracoes(Sessao, ResourceStrings.Lookup(735083716), False)
        Dim v_Nome As String = AppRuntime.Paths.IniFile.Configuracoes(Sessao, ResourceStrings.Lookup(735083672), False)

        ' The empty-value check runs whatever p_ShowMsgs is set to.
        If v_Revenda = String.Empty OrElse v_Nome = String.Empty Then
            MsgBox(ResourceStrings.Lookup(735083961), vbCritical)
            Return False
        End If

        ' Val turns missing or non-numeric text into 0, so an absent key gives a reseller kind of
        ' 0 and a count of 0 instead of an error.
        Dim v_VerMaxAtiv As Integer = CInt(Val(AppRuntime.Paths.IniFile.Configuracoes(Sessao, ResourceStrings.Lookup(735083600), False)))
        Dim v_Repres As Integer = CInt(Val(AppRuntime.Paths.IniFile.Configuracoes(Sessao, ResourceStrings.Lookup(735083586), False)))

        ' If v_Senha differs from the key used at activation, this decryption will not give back
        ' the original token.
        Dim v_TokenId As String = NORRARA.Seguranca.Cripto.DesCriptoGenericoWeb(AppRuntime.Paths.IniFile.Configuracoes(Sessao, ResourceStrings.Lookup(735083692), False), v_Senha, True, False)

        ' Starts from the default value, and only access, the full token and an empty reduced
        ' token are then set.
        Dim v_Acesso As AcessoWebDB = Nothing
        v_Acesso.TemAcesso = True

        f_AccEmails = Nothing

        v_Acesso.TokenAcesso = v_TokenId
        v_Acesso.TokenAcessoReduzido = String.Empty

        f_Revenda.IntegracaoRepVendas = v_Acesso
        ' The full decrypted token stays in IntegracaoRepVendas, while TokenId keeps only the
        ' reduced id taken from it.
        f_Revenda.TokenId = NORRARA.Dados.WebDbClient.WebDbConnectionStringBuilder.GetTokenId(v_TokenId)
        f_Revenda.IdDoc = v_Revenda
        f_Revenda.Nome = v_Nome

        f_Revenda.Revenda = CType(v_VerMaxAtiv, Lorrania.Revendas)
        f_Revenda.Repres = v_Repres

        ' The stored activation date becomes the value returned by GetLicenceDate.
        Me.f_DataExpira = NORRARA.DataHora.CDateEx(AppRuntime.Paths.IniFile.Configuracoes(Sessao, ResourceStrings.Lookup(735083737), False), String.Empty, False)

        ' Built after the reseller fields are set, because it takes the reseller kind and document
        ' from them.
        f_Supor = New NORRARA.Licencas.Suporte(f_Revenda.Revenda, f_Revenda.IdDoc)

        If p_ShowMsgs Then
            NORRARA.Geral.MsgBox(ResourceStrings.Lookup(735083881) & f_Revenda.Nome & ResourceStrings.Lookup(735083826) & NORRARA.Geral.RetornaNomeMaquina() & ResourceStrings.Lookup(735083815), MsgBoxStyle.Information, String.Empty)
        End If

        Return True

    End Function

    ''' <summary>
    ''' Reads the reseller fields that Login filled, so it is meant to be called after a successful
    ''' login. p_Barra chooses between two label layouts.
    ''' </summary>
    Public Function BuildInfoText(ByVal p_Barra As Boolean) As String
        Dim txts As String = String.Empty

        If p_Barra Then
            ' Documents shorter than 5 characters are shown as they are, those longer than 11 are
            ' formatted as CNPJ, and the rest as CPF. For example, 14 digits take the CNPJ branch
            ' and 11 digits take the CPF branch.
            txts = ResourceStrings.Lookup(735083795) & f_Revenda.Nome & ResourceStrings.Lookup(735084264) & If(Len(f_Revenda.IdDoc) < 5, ResourceStrings.Lookup(735084232) & f_Revenda.IdDoc, If(Len(f_Revenda.IdDoc) > 11, ResourceStrings.Lookup(735084244) & NORRARA.Formatacao.Formata_CNPJ(f_Revenda.IdDoc), ResourceStrings.Lookup(735084257) & NORRARA.Formatacao.Formata_CPF(f_Revenda.IdDoc))) & ResourceStrings.Lookup(735084222) & NORRARA.Formatacao.CDataBrasil(Me.GetLicenceDate(), False, ResourceStrings.Lookup(735077573)) & ResourceStrings.Lookup(735084264)
            txts &= ResourceStrings.Lookup(735080383)
            txts &= ResourceStrings.Lookup(735084264)
        Else
            txts = ResourceStrings.Lookup(735084185) & f_Revenda.Nome & ResourceStrings.Lookup(735084140) & If(Len(f_Revenda.IdDoc) < 5, f_Revenda.IdDoc, If(Len(f_Revenda.IdDoc) > 11, NORRARA.Formatacao.Formata_CNPJ(f_Revenda.IdDoc), NORRARA.Formatacao.Formata_CPF(f_Revenda.IdDoc))) & ResourceStrings.Lookup(735084123) & NORRARA.Formatacao.CDataBrasil(Me.GetLicenceDate(), False, ResourceStrings.Lookup(735077573)) & ResourceStrings.Lookup(735084264)
            txts &= ResourceStrings.Lookup(735080383)
        End If

        Dim rev As String = String.Empty

        ' Extra text is added only for the Oficial reseller kind, and other kinds add nothing.
        Select Case Me.GetReseller()
            Case Lorrania.Revendas.Oficial
                rev = ResourceStrings.Lookup(735084085)
        End Select
        txts &= rev

        Return txts
    End Function

    ''' <summary>
    ''' Fills the system id, edition 0, the application version, the machine name and today's date.
    ''' The security token and activation password are set only when p_Init is True, which is how
    ''' SyncWebDbAccess calls it.
    ''' </summary>
    Public Shared Function BuildWebDbLicence(ByVal p_LicTokenId As String, ByVal p_Init As Boolean) As NORRARA.Licencas.Lorrania.LicencasWebDB
        Dim Reg As New NORRARA.Licencas.Lorrania.LicencasWebDB

        Reg.IdSistema = Lorrania.SistemasLorrania.RepVendas
        Reg.EdicaoSistema = 0
        Reg.VersaoSistema = NORRARA.Geral.RetornaVersaoSistema(My.Application.Info.Version, True)

        Reg.Licenca_NomePC = NORRARA.Geral.RetornaNomeMaquina()
        Reg.Licenca_Data = Today

        If p_Init Then

            Reg.Licenca_TokenSeg = ResourceStrings.Lookup(735084032)
            ' The activation password depends on the token, the fixed security token, the machine
            ' name and today's date, so it changes when any of them changes.
            Reg.Licenca_SenhaAtivacao = BuildActivationToken(p_LicTokenId, Reg.Licenca_TokenSeg, Reg.Licenca_NomePC, Reg.Licenca_Data)
        End If

        Return Reg
    End Function

    ''' <summary>
    ''' Builds the plain phrase that BuildActivationToken encrypts, joining the parts with no
    ''' separators.
    ''' </summary>
    Private Shared Function AtivacaoFrase(ByVal p_LicTokenId As String, ByVal p_TokenSeg As String, ByVal p_NomeMaq As String, ByVal p_DataLic As Date) As String

        ' The date is formatted year-month-day, then only its digits are kept, giving eight digits
        ' in a row.
        Dim v_Data As String = NORRARA.Formatacao.So_Numeros(NORRARA.Formatacao.Formata_Data(p_DataLic.ToString, NORRARA.Formatacao.FormatoDatas.AAAA_MM_DD, False), False)

        ' The order is: numeric value of the token's digits, numeric value of the security token's
        ' digits, the lower-cased machine name, then the date digits. For example, "ab12-34",
        ' "9x", "PC-01" and the date give "1234" & "9" & "pc-01" & the date digits.
        Return NORRARA.Numeros.ValBigLong(NORRARA.Formatacao.So_Numeros(p_LicTokenId, False)) & NORRARA.Numeros.ValBigLong(NORRARA.Formatacao.So_Numeros(p_TokenSeg, False)) & LCase(p_NomeMaq) & v_Data

    End Function

    Friend Shared Function BuildActivationToken(ByVal p_LicTokenId As String, ByVal p_TokenSeg As String, ByVal p_NomeMaq As String, ByVal p_DataLic As Date) As String
        Dim v_Frase As String = ResellerLicense.AtivacaoFrase(p_LicTokenId, p_TokenSeg, p_NomeMaq, p_DataLic)
        ' Encrypts the phrase with a fixed key from the resources, so the result depends only on
        ' the four inputs.
        Return NORRARA.Seguranca.Cripto.CriptoPadrao(ResourceStrings.Lookup(735076533), v_Frase, False, True)
    End Function

End Class
