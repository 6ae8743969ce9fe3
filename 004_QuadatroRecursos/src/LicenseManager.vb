Imports NORRARA.Dados

Imports System.Data.SqlClient
Imports NORRARA.Licencas
Imports NORRARA.Rede
Imports NORRARA.Rede.Mail
Imports NORRARA
Imports QUAVOTRA

Partial Public NotInheritable Class LicenseManager

    Private Lic As BaseDadosX = Nothing
    ''' <summary>
    ''' Serial is the persistent store that ActivateOnline writes under the section "CONTROLE" and
    ''' RestoreLicence reads back; RestoreLicence refuses to run while it is Nothing.
    ''' </summary>
    Private Serial As AddressProfile = Nothing
    ''' <summary>
    ''' BDL holds the licence fields that RestoreLicence fills in; every Get/Has accessor below
    ''' reads from it, so they reflect a licence only after a successful restore.
    ''' </summary>
    Private BDL As Lorrania.LicencasQuadatro
    ''' <summary>
    ''' Set by RestoreLicence to the activation date it was given; GetCheckDate and DescribeLicence
    ''' report it.
    ''' </summary>
    Private dtAtiva As Date
    Private Email As AcessoEmails
    Private Suporte As Suporte

    Public Sub New(ByRef LicencaBD As BaseDadosX, Numero As AddressProfile)
        Me.Lic = LicencaBD
        Me.Serial = Numero
    End Sub

    Public Function GetReseller() As Lorrania.Revendas
        Return Me.BDL.Revenda
    End Function

    Public Function GetSupport() As Suporte
        Return Me.Suporte
    End Function

    Public Function GetCheckDate() As Date
        Return Me.dtAtiva
    End Function

    Public Function GetEmailAccess() As AcessoEmails
        Return Me.Email
    End Function

    Public Sub SetEmailAccess(value As AcessoEmails)
        Me.Email = value
    End Sub

    Public Function GetDocument() As String
        Return Me.BDL.IdDoc
    End Function

    Public Function GetAlias() As String
        Return Me.BDL.Alias
    End Function

    Public Function GetEdition() As Lorrania.EdicoesQuadatro
        Return Me.BDL.Versao_Sistema
    End Function

    Public Function GetName() As String
        Return Me.BDL.Nome
    End Function

    Public Function HasNFe() As Boolean
        Return Me.BDL.AtivaNFe
    End Function

    Public Function HasBanks() As Boolean
        Return Me.BDL.AtivaBancos
    End Function

    Public Function HasNFCe() As Boolean
        Return Me.BDL.AtivaNFCe
    End Function

    Public Function HasNFSe() As Boolean
        Return Me.BDL.AtivaNFSe
    End Function

    Public Function HasAccounting() As Boolean
        Return Me.BDL.AtivaContabil
    End Function

    Public Function GetMachineName() As String
        Return Me.BDL.NomeMaquina
    End Function

    Public Function GetSecurityToken() As String
        Return Me.BDL.TokenSeguranca
    End Function

    ''' <summary>
    ''' Recomputes the serial locally and rejects a mismatch. It then sends an encrypted token to
    ''' the licence server and decrypts the reply with a key built for this call. On success it
    ''' stores the reply, encrypted again with the activation date, along with the activation
    ''' inputs, under "CONTROLE". A serial mismatch or an unusable reply returns False before
    ''' anything is written.
    ''' </summary>
    Public Function ActivateOnline(Cnpj As String, TokenSeguranca As String, NomeMaq As String, DtAtiva As Date, TokenSegurancaEncp As String, RetMsg As Boolean) As Boolean
        Dim SerEncp As String

        ' Lowercased so the machine name fed to GerarSerial and stored under MAQUINA is
        ' case-insensitive.
        NomeMaq = LCase(NomeMaq)
        SerEncp = GerarSerial(Cnpj, TokenSeguranca, NomeMaq, DtAtiva)

        If SerEncp <> TokenSegurancaEncp Then
            If RetMsg Then Geral.MsgBox("Serial Inválido", MsgBoxStyle.Information, String.Empty)
            Return False
        End If

        Dim Sql As String
        Dim DicDados As Dictionary(Of String, String)
        Dim TknCoded As String
        ' TknId comes from a hash of the current time, so every call gets a fresh id, sent to the
        ' server as IdTkn. TokenSegCal mixes it with the document and the local machine name,
        ' which comes from Geral.NomeMaquina rather than the NomeMaq argument, and becomes the key
        ' for both the request and the reply.
        Dim TknId As String = Seguranca.Hash.HashSHA1(Date.Now.ToString, True)
        Dim TokenSegCal As String = Seguranca.Hash.HashSHA1(LCase(Cnpj & Geral.NomeMaquina() & Conversoes.StringToHexa(TknId, False)), True)

        Dim Cod As String = TokenSegurancaEncp
        ' The Id tag carries the expected serial encrypted with a fixed key. Together with the
        ' document token, machine and date tags it is wrapped in a Token tag and encrypted with
        ' TokenSegCal.
        Dim TagId = XHtml.GravarTagXml("Id", Seguranca.Cripto.CriptoPadrao(Cod, "ENCRYPTION_KEY_PLACEHOLDER", False, True), False)
        Dim TagC = XHtml.GravarTagXml("CNPJCPF", TokenSeguranca, False)
        Dim TagMaq = XHtml.GravarTagXml("Maq", NomeMaq, False)
        Dim TagDt = XHtml.GravarTagXml("Dt", CStr(DtAtiva), False)

        TknCoded = Seguranca.Cripto.CriptoPadrao(XHtml.GravarTagXml("Token", TagId & TagC & TagMaq & TagDt, False), TokenSegCal, False, True)

        DicDados = New Dictionary(Of String, String)
        DicDados.Add("DadosTkn", TknCoded)
        DicDados.Add("IdTkn", TknId)

        Sql = String.Empty
        Dim RespW As String
        Dim RSvrSql As String
        Dim RDeTknSeg As String
        Dim NomeEmp As String
        Dim Id As String

        ' The wait cursor and DoEvents let the cursor repaint before the blocking download; the
        ' cursor is reset right after.
        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
        NORRARA.Visual.Forms.DoEvents()

        RespW = Trim(Rede.HttpTCP.DownloadString(SettingsModule.Settings.LicenseServer & "/DB/X/?App=GW&Sis=Quadatro&Obj=Quadatro&Opc=Validar" & "&Doc=" & Cnpj & "&Mq=" & Geral.NomeMaquina() & "&Vs=" & Geral.VersaoSistema(AppHost.AppInfo.Info.Version, True), Sql, -1, False, String.Empty, DicDados))
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)

        ' The Token tag of the reply is decrypted with the same TokenSegCal. If the reply cannot
        ' be read this way, RSvrSql or its DadosEmpresa tag ends up empty and the check below
        ' fails.
        RSvrSql = Seguranca.Cripto.DesCriptoPadrao(XHtml.LerTagXml("Token", RespW, StringComparison.CurrentCultureIgnoreCase), TokenSegCal, False, True)
        RDeTknSeg = DtAtiva.ToString("yyyy/MM/dd")

        ' The key is the activation date as "yyyy/MM/dd". RestoreLicence decrypts SERIAL with the
        ' same date string, so a different date there makes the stored data unreadable.
        Dim SerKey = Seguranca.Cripto.CriptoPadrao(RSvrSql, RDeTknSeg, False, True)
        NomeEmp = XHtml.LerTagXml("DadosEmpresa", RSvrSql, StringComparison.CurrentCultureIgnoreCase)

        If RSvrSql = String.Empty OrElse NomeEmp = String.Empty Then
            If RetMsg Then Geral.MsgBox("Erro ao validar o Serial com o Servidor, contate a SolveTor Software para mais informações", MsgBoxStyle.Critical, String.Empty)
            Return False
        End If

        Id = "CONTROLE"
        ' All values are written only after the server reply passed the checks above. The VPAR
        ' entry is what RestoreLicence compares with 2 to decide whether online activation is
        ' needed again.
        Me.Serial.SaveValue(Id, "SERIAL", SerKey, False)
        Me.Serial.SaveValue(Id, "CIDVAL", Me.CidToken(Cnpj, TokenSeguranca, NomeMaq, DtAtiva), False)
        Me.Serial.SaveValue(Id, "CDATA", Formatacao.Formata_Data(DtAtiva, Formatacao.FormatoDatas.FormatoDecimalSQL), False)
        Me.Serial.SaveValue(Id, "CNPJ", Cnpj, False)
        Me.Serial.SaveValue(Id, StringResources.GetCachedString(1276642814), TokenSegurancaEncp, False)
        Me.Serial.SaveValue(Id, "CTOKEN", TokenSeguranca, False)
        Me.Serial.SaveValue(Id, "MAQUINA", NomeMaq, False)
        Me.Serial.SaveValue(Id, "VPAR", StringResources.GetCachedString(1276649934), False)
        Me.Serial.StoreLicensedSystem(Licencas.Lorrania.Sistemas.Quadatro, True)
        ' Reload runs after every write, so reads through Serial that follow see this activation.
        Me.Serial.Reload()

        Return True
    End Function

    ''' <summary>
    ''' Validates the serial and activates online when VPAR is not 2. It then decrypts the stored
    ''' SERIAL with the activation date and copies company name, reseller, edition, alias and module
    ''' flags into BDL. It also sets dtAtiva, Suporte and Email.
    ''' </summary>
    Public Function RestoreLicence(Cnpj As String, TokenSeguranca As String, NomeMaq As String, DtAtiva As Date, TokenSegurancaEncp As String, RetMsg As Boolean) As Boolean
        Dim SerEncp As String
        If Me.Serial Is Nothing Then
            If RetMsg Then Geral.MsgBox("ERRO_#03", MsgBoxStyle.Critical, String.Empty)
            Return False
        End If

        ' Trimmed as well as lowercased, and this normalized name is what ActivateOnline and BDL
        ' receive.
        NomeMaq = Trim(NomeMaq).ToLower()

        SerEncp = GerarSerial(Cnpj, TokenSeguranca, NomeMaq, DtAtiva)

        If SerEncp <> TokenSegurancaEncp Then
            If RetMsg Then Geral.MsgBox("Serial Inválido", MsgBoxStyle.Information, String.Empty)
            Return False
        End If

        Dim Id As String
        Id = "CONTROLE"

        ' When the stored VPAR does not parse to 2, the licence is activated online first, and a
        ' failure there aborts the restore.
        If Numeros.ValInt(Me.Serial.GetStoredValue(Id, "VPAR")) <> 2 Then
            If Not ActivateOnline(Cnpj, TokenSeguranca, NomeMaq, DtAtiva, TokenSegurancaEncp, RetMsg) Then Return False
        End If

        Dim Rsg As String, Dtc As String
        Dtc = DtAtiva.ToString("yyyy/MM/dd")
        ' Decrypted with the same date string ActivateOnline used to encrypt it. A different
        ' DtAtiva gives unreadable data, which the check below rejects.
        Rsg = Seguranca.Cripto.DesCriptoPadrao(Me.Serial.GetStoredValue(Id, "SERIAL"), Dtc, False, True)

        Dim NomeEmp As String

        NomeEmp = XHtml.LerTagXml("DadosEmpresa", Rsg, StringComparison.CurrentCultureIgnoreCase)

        If Rsg = String.Empty OrElse NomeEmp = String.Empty Then
            If RetMsg Then Geral.MsgBox("Erro ao validar o Serial com o Servidor, contate a SolveTor Software para mais informações", MsgBoxStyle.Critical, String.Empty)
            Return False
        End If

        Dim Ralias As String, Rrev As Lorrania.Revendas, Rve As Lorrania.EdicoesQuadatro
        Dim RAtivaNFe As Integer, RAtivaNFCe As Integer, RAtivaNFSe As Integer, RAtivaBanco As Integer, RAtivaCont As Integer

        ' Each module flag becomes True only when its tag parses to exactly 1. For example,
        ' AtivaNFe "1" enables NF-e, while "2" or any other value leaves it False.
        Rrev = Numeros.ValInt(XHtml.LerTagXml("Revenda", Rsg, StringComparison.CurrentCultureIgnoreCase))

        ' Val returns a Double, which is narrowed into the edition enum by this assignment.
        Rve = Val(XHtml.LerTagXml("Ve", Rsg, StringComparison.CurrentCultureIgnoreCase))

        Ralias = XHtml.LerTagXml("Alias", Rsg, StringComparison.CurrentCultureIgnoreCase)
        RAtivaNFe = Numeros.ValInt(XHtml.LerTagXml("AtivaNFe", Rsg, StringComparison.CurrentCultureIgnoreCase))
        RAtivaNFCe = Numeros.ValInt(XHtml.LerTagXml("AtivaNFCe", Rsg, StringComparison.CurrentCultureIgnoreCase))
        RAtivaNFSe = Numeros.ValInt(XHtml.LerTagXml("AtivaNFSe", Rsg, StringComparison.CurrentCultureIgnoreCase))
        RAtivaCont = Numeros.ValInt(XHtml.LerTagXml("AtivaContabil", Rsg, StringComparison.CurrentCultureIgnoreCase))
        RAtivaBanco = Numeros.ValInt(XHtml.LerTagXml("AtivaBanco", Rsg, StringComparison.CurrentCultureIgnoreCase))

        ' Instance state changes only here, after every check has passed, so a failed restore
        ' leaves the earlier values in place.
        Me.dtAtiva = DtAtiva
        Me.Suporte = New Licencas.Suporte(Rrev, Lorrania.Sistemas.Quadatro)
        ' Clears any access set through SetEmailAccess before the restore.
        Me.Email = Nothing

        With Me.BDL
            .IdDoc = Cnpj
            .Nome = NomeEmp
            .Alias = Ralias
            .Revenda = Rrev
            .Versao_Sistema = Rve
            .AtivaContabil = RAtivaCont = 1
            .AtivaNFe = RAtivaNFe = 1
            .AtivaNFCe = RAtivaNFCe = 1
            .AtivaNFSe = RAtivaNFSe = 1
            .AtivaBancos = RAtivaBanco = 1

            .TokenSeguranca = TokenSeguranca
            .NomeMaquina = NomeMaq

            .Nome = .Nome
        End With

        If RetMsg Then Geral.MsgBox("Bem-vindo(a) " & Me.BDL.Nome & "!", MsgBoxStyle.Information, String.Empty)
        Return True
    End Function

    ''' <summary>
    ''' Encrypts the constant "Quadatro" with CidToken as the key, so the serial depends on
    ''' document, token, machine name and date. Changing any of them makes it differ from
    ''' TokenSegurancaEncp.
    ''' </summary>
    Private Function GerarSerial(Cnpj As String, TokenSeguranca As String, NomeMaq As String, DtAtiva As Date) As String
        Dim tv = CidToken(Cnpj, TokenSeguranca, NomeMaq, DtAtiva)
        Return Seguranca.Cripto.CriptoPadrao("Quadatro", tv, False, True)
    End Function

    ''' <summary>
    ''' Concatenates the digits of the document and of the token, each parsed as a number, then the
    ''' lowercased machine name and the digits of the SQL-formatted date. For example, document
    ''' "01.234", token "0099" and machine "PC1" give "123499pc1" followed by the date digits.
    ''' </summary>
    Private Function CidToken(Cnpj As String, TokenSeguranca As String, NomeMaq As String, DtAtiva As Date) As String
        Dim dBs = Formatacao.So_Numeros(Formatacao.Formata_Data(DtAtiva, Formatacao.FormatoDatas.FormatoSQL), False)
        Return CStr(Numeros.ValBigLong(Formatacao.So_Numeros(Cnpj, False))) & CStr(Numeros.ValBigLong(Formatacao.So_Numeros(TokenSeguranca, False))) & LCase(NomeMaq) & dBs
    End Function

    ''' <summary>
    ''' Completo selects a labelled multi-line form ending in a newline; otherwise a shorter form
    ''' starting with a newline is built. In both, the document is chosen by length: under 5
    ''' characters it is shown raw, over 11 as a CNPJ (a 14-digit value), otherwise as a CPF (an
    ''' 11-digit value).
    ''' </summary>
    Public Function DescribeLicence(Completo As Boolean) As String
        Dim Doc As String = String.Empty
        Dim Lic As String

        If Completo Then
            Doc = "Razão Social: " & Me.BDL.Nome & vbCrLf & If(Len(Me.BDL.IdDoc) < 5, StringResources.GetCachedString(1276653154) & Me.BDL.IdDoc, If(Len(Me.BDL.IdDoc) > 11, StringResources.GetCachedString(1276653078) & Formatacao.Formata_CNPJ(Me.BDL.IdDoc), StringResources.GetCachedString(1276653067) & Formatacao.Formata_CPF(Me.BDL.IdDoc))) & vbCrLf & "Data da Ativação: " & Formatacao.CDataBrasil(Me.GetCheckDate(), False, "Não Informado") & vbCrLf
            Doc += "Edição: "

            ' An edition not listed adds nothing after the "Edição: " label.
            Select Case Me.GetEdition()
                Case Lorrania.EdicoesQuadatro.Plus : Doc += "Plus"
                Case Lorrania.EdicoesQuadatro.Basico : Doc += "Básico"
                Case Lorrania.EdicoesQuadatro.Ultra : Doc += "Ultra"
                Case Lorrania.EdicoesQuadatro.Pro : Doc += "Pro"
            End Select

            Doc += vbCrLf

        Else
            Doc = vbCrLf & "Razão Social: " & Me.BDL.Nome & vbCrLf & "CNPJ/CPF: " & If(Len(Me.BDL.IdDoc) < 5, Me.BDL.IdDoc, If(Len(Me.BDL.IdDoc) > 11, Formatacao.Formata_CNPJ(Me.BDL.IdDoc), Formatacao.Formata_CPF(Me.BDL.IdDoc))) & StringResources.GetCachedString(1276653535) & Formatacao.CDataBrasil(Me.GetCheckDate(), False, "Não Informado") & vbCrLf

            Select Case Me.GetEdition()
                Case Lorrania.EdicoesQuadatro.Plus : Doc += "Plus"
                Case Lorrania.EdicoesQuadatro.Basico : Doc += "Básico"
                Case Lorrania.EdicoesQuadatro.Ultra : Doc += "Ultra"
                Case Lorrania.EdicoesQuadatro.Pro : Doc += "Pro"
            End Select
        End If

        Lic = String.Empty

        ' Licences from the Torrovel reseller get an extra "BETA-TEST" line appended.
        Select Case Me.GetReseller()
            Case Licencas.Lorrania.Revendas.Torrovel : Lic = vbCrLf & "BETA-TEST"
        End Select

        Return Doc & Lic
    End Function

    Public Function GetEditionName() As String
        Dim Ed As String
        Select Case Me.GetEdition()
            Case Lorrania.EdicoesQuadatro.Plus : Ed = "Plus"
            Case Lorrania.EdicoesQuadatro.Basico : Ed = "Básico"
            Case Lorrania.EdicoesQuadatro.Ultra : Ed = "Ultra"
            Case Lorrania.EdicoesQuadatro.Pro : Ed = "Pro"
            ' Any edition value not matched above, including an unset one, is reported as "Não
            ' Registrado".
            Case Else : Ed = "Não Registrado"
        End Select
        Return Ed
    End Function

    Public Function CanIssueNFCe() As Boolean
        Return Me.HasNFCe()
    End Function

    Public Function MatchesDocumentOne() As Boolean
        Return Me.GetDocument() = "12345678000190"
    End Function

    Public Function MatchesDocumentTwo() As Boolean
        Return Me.GetDocument() = "98765432000110"
    End Function

    Public Function MatchesDocumentThree() As Boolean
        Return Me.GetDocument() = "12345678909"
    End Function

    ''' <summary>
    ''' With BemG False, returns True when Ed is at or below the current edition. With BemG True,
    ''' returns True only when Ed equals it. For example, if the current edition is Pro and Ed is
    ''' Basico, the result is True with BemG False and False with BemG True.
    ''' </summary>
    Public Function IncludesEdition(Ed As Lorrania.EdicoesQuadatro, BemG As Boolean) As Boolean
        If Ed > Me.GetEdition() OrElse BemG Then
            If Ed = Me.GetEdition() Then Return BemG
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Matches these two editions by equality, not by their order in the enum.
    ''' </summary>
    Public Function IsEditionThreeOrFive() As Boolean
        Return Me.GetEdition() = Lorrania.EdicoesQuadatro.Pro OrElse Me.GetEdition() = Lorrania.EdicoesQuadatro.Plus
    End Function

    Public Function IsEditionFive() As Boolean
        Return Me.GetEdition() = Lorrania.EdicoesQuadatro.Plus
    End Function

    ''' <summary>
    ''' Compares enum values, so any edition whose value is at least Pro's passes; the same ordering
    ''' drives CheckAccessLevel and IsAdvancedEdition.
    ''' </summary>
    Public Function IsEditionAtLeastThree() As Boolean
        Return Me.GetEdition() >= Lorrania.EdicoesQuadatro.Pro
    End Function

    Public Function IsEditionSix() As Boolean
        Return Me.GetEdition() = Lorrania.EdicoesQuadatro.Ultra
    End Function

    Public Function CheckDefaultAccess() As Boolean
        Return Me.CheckAccessLevel(False, False)
    End Function

    Public Function CheckAccess(Tarefa As Boolean, Venda As Boolean) As Boolean
        Return Me.CheckAccessLevel(Tarefa, Venda)
    End Function

    ''' <summary>
    ''' When Venda is set, the edition must be Pro or higher by enum value; otherwise Basico or
    ''' higher is enough.
    ''' </summary>
    Public Function CheckAccessLevel(Tarefa As Boolean, Venda As Boolean) As Boolean
        If Venda Then
            Return Me.GetEdition() >= Lorrania.EdicoesQuadatro.Pro
        Else
            Return Me.GetEdition() >= Lorrania.EdicoesQuadatro.Basico
        End If
    End Function

    Public Function IsAdvancedEdition() As Boolean
        Return Me.GetEdition() >= Lorrania.EdicoesQuadatro.Pro
    End Function

    Public Function HasAdvancedModules() As Boolean
        Return Me.GetEdition() >= Lorrania.EdicoesQuadatro.Pro
    End Function

    Public Function AllowAccess(Param As Boolean) As Boolean
        Return True
    End Function
End Class
