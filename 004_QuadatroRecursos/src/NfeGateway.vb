' NfeGateway is a facade over the fiscal-document, boleto, certificate and PDF helpers. Each
' public method builds a fresh helper, passes its arguments through and returns that helper's
' result. The only state it holds is the settings captured by the constructor. Some helpers
' receive those settings whole; others get only Endpoint and IsCpf(). Methods taking an OutputKind
' send OutputKind.Nfse to one helper and every other kind to another. Most methods turn any
' exception into a False, empty or Nothing result and put the exception text in the ByRef
' Mensagem.
Option Strict On
Option Explicit On

Imports NORRARA.Arquivos
Imports NORRARA.XHtml

<Security.SecuritySafeCritical()> _
Partial Public NotInheritable Class NfeGateway

    Partial Public Structure GatewaySettings
        ''' <summary>
        ''' Endpoint is read on its own by several helpers, including InvoiceXmlReader and the event
        ''' and document senders. The other fields reach helpers only when the whole structure is
        ''' passed, as in SendReceipt, SendPayload and the PDF reports.
        ''' </summary>
        Public Endpoint As String
        Public Username As String
        Public Password As String
        Public CertificatePath As String
        Public Port As Integer
        Public TimeoutSeconds As Integer
    End Structure

    ''' <summary>
    ''' Assigned only in the constructor and never replaced, so every call on one instance sees the
    ''' same settings.
    ''' </summary>
    Private pServiceBasicParameters As GatewaySettings

    ''' <summary>
    ''' The constructor stores its six arguments unchanged, with no checks, so empty strings or a
    ''' zero Port or TimeoutSeconds are kept as given.
    ''' </summary>
    Public Sub New(ByVal Endpoint As String, ByVal Username As String, ByVal Password As String, ByVal CertificatePath As String, ByVal Port As Integer, ByVal TimeoutSeconds As Integer)

        ' ServicePointManager.SecurityProtocol is process-wide. Assigning Tls12 replaces any
        ' protocols set earlier, and it affects every connection made afterwards, not only this
        ' gateway's.
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12

        ' The structure is reset first, so fields from any earlier value are replaced before the
        ' With block fills them.
        Me.pServiceBasicParameters = New GatewaySettings

        With Me.pServiceBasicParameters
            .Endpoint = Endpoint
            .Username = Username
            .Password = Password
            .CertificatePath = CertificatePath
            .Port = Port
            .TimeoutSeconds = TimeoutSeconds
        End With

    End Sub

    ''' <summary>
    ''' GatewaySettings is a Structure, so the caller gets a copy. Changing fields on the returned
    ''' value does not change the settings this gateway passes to its helpers.
    ''' </summary>
    Public Function GetSettings() As GatewaySettings

        Return Me.pServiceBasicParameters

    End Function

    ''' <summary>
    ''' Despite the method name, this only forwards to NfeStatusClient.QueryServiceStatus. Retorno
    ''' and Mensagem are filled by that client, or Mensagem is filled by the Catch when it throws.
    ''' </summary>
    Public Function SendBatch(ByVal Uf As String, ByVal Producao As Boolean, ByVal Contingencia As Boolean, ByRef Retorno As String, ByRef Mensagem As String) As Boolean
        Try

            SendBatch = (New NfeStatusClient).QueryServiceStatus(Uf, Producao, Contingencia, Retorno, Mensagem)

        Catch excecao As Exception
            Mensagem = excecao.Message
            SendBatch = False
        End Try
    End Function

    ''' <summary>
    ''' The result comes from one of two paths. Content holding a marker string goes to schema
    ''' validation. Any other content is checked by comparing a value read from inside one tag block
    ''' with a value read from the whole document. Each failure returns False with its own message.
    ''' </summary>
    Public Function ValidateCertificate(ByVal ConteudoXml As String, ByRef Mensagem As String) As Boolean
        Try

            ' Blank or whitespace-only content stops here. Trim of Nothing yields an empty string
            ' in VB, so Nothing is also rejected.
            If Trim(ConteudoXml) = String.Empty Then
                Mensagem = StringResources.GetCachedString(1276397821)
                Return False
            End If

            ' InStr with CompareMethod.Text matches regardless of case. When the marker is found,
            ' XmlValidator.ValidateXmlSchema alone decides the result and writes any message, and
            ' the tag comparison below is skipped.
            If InStr(1, Trim(ConteudoXml), StringResources.GetCachedString(1276397784), CompareMethod.Text) > 0 Then
                If XmlValidator.ValidateXmlSchema(ConteudoXml, Mensagem, True, XmlValidator.ValidationMode.Default) Then
                    Return True
                End If
                Return False
            End If

            ' The expected value is read from inside the block just extracted. The informed value
            ' is read from the whole document, so the two reads search different scopes.
            Dim blocoAssinatura, valorEsperado, valorInformado As String

            ' LerTag is given String.Empty as its default. Its empty result is what the checks
            ' below treat as a missing tag.
            blocoAssinatura = LerTag(StringResources.GetCachedString(1276397610), ConteudoXml, True, String.Empty, False)
            valorEsperado = LerTag(StringResources.GetCachedString(1276397627), blocoAssinatura, True, String.Empty, False)

            ' A missing block and a missing expected value give the same message. Both operands
            ' are plain strings, so the non-short-circuit Or has no side effects here.
            If blocoAssinatura = String.Empty Or valorEsperado = String.Empty Then
                Mensagem = StringResources.GetCachedString(1276397577)
                Return False
            End If

            ' This is read only after the block and expected value are known to exist, so a
            ' document lacking both reports the earlier message, not this one.
            valorInformado = LerTag(StringResources.GetCachedString(1276397692), ConteudoXml, True, String.Empty, False)

            If valorInformado = String.Empty Then
                Mensagem = StringResources.GetCachedString(1276397641)
                Return False
            End If

            ' The comparison is exact and case-sensitive. Values that differ only in case or
            ' surrounding spaces fall through to the mismatch message.
            If valorInformado = valorEsperado Then
                Return True
            End If

            Mensagem = StringResources.GetCachedString(1276397955)
            ValidateCertificate = False

        Catch excecao As Exception
            Mensagem = excecao.Message
            ValidateCertificate = False
        End Try
    End Function

    ''' <summary>
    ''' Both sides are trimmed and lowercased, so values that differ only in case or surrounding
    ''' whitespace compare equal. The same cached string is what the Send and Submit methods compare
    ''' Mensagem against to raise ServicoIndisponivel.
    ''' </summary>
    Public Function IsDefaultHost(ByVal Valor As String) As Boolean

        Return LCase(Trim(Valor)) = LCase(Trim(StringResources.GetCachedString(1276388171)))

    End Function

    ''' <summary>
    ''' Returns exactly what IsDefaultHost returns for the same value.
    ''' </summary>
    Public Function CheckHost(ByVal Valor As String) As Boolean

        Return IsDefaultHost(Valor)

    End Function

    ''' <summary>
    ''' Justificativa reaches only the non-Nfse path. NfseBatchSubmitter receives CodigoMunicipio
    ''' instead, and its result is returned directly from inside the Try.
    ''' </summary>
    Public Function SendDocument(ByVal Uf As String, ByVal Cnpj As String, ByVal Serie As String, ByVal NumeroInicial As Integer, ByVal NumeroFinal As Integer, ByVal Justificativa As String, ByVal Producao As Boolean, ByRef Retorno As String, ByRef Mensagem As String, ByRef XmlRetorno As String, ByVal CodigoMunicipio As String, ByVal Tipo As OutputKind) As Boolean
        Try

            Select Case Tipo

                Case OutputKind.Nfse
                    Return (New NfseBatchSubmitter).SubmitBatch(Uf, CodigoMunicipio, Cnpj, Serie, NumeroInicial, NumeroFinal, Producao, Retorno, Mensagem, XmlRetorno)

                Case Else
                    SendDocument = (New NfeInvalidator).SubmitInvalidation(Uf, Cnpj, Serie, NumeroInicial, NumeroFinal, Justificativa, Producao, Retorno, Mensagem, XmlRetorno)

            End Select

        Catch excecao As Exception
            Mensagem = excecao.Message
            SendDocument = False
        End Try
    End Function

    Public Function SendSigned(ByVal Chave As String, ByVal Cnpj As String, ByVal TipoEvento As String, ByVal Texto As String, ByVal Producao As Boolean, ByRef Retorno As String, ByRef Mensagem As String, ByRef XmlRetorno As String) As Boolean
        Try

            SendSigned = (New CteEventClient).SendCteEvent(Chave, Cnpj, TipoEvento, Texto, Producao, Retorno, Mensagem, XmlRetorno)

        Catch excecao As Exception
            Mensagem = excecao.Message
            SendSigned = False
        End Try
    End Function

    ''' <summary>
    ''' Nfse documents go to NfseRemoteClient with CodigoMunicipio. Other kinds go to
    ''' NfeAuthorizationClient with the full settings structure.
    ''' </summary>
    Public Function SendReceipt(ByVal ConteudoXml As String, ByRef Documento As FiscalTextWriter.Document, ByVal Producao As Boolean, ByRef Retorno As String, ByRef Mensagem As String, ByRef Recibo As String, ByRef XmlRetorno As String, ByRef ServicoIndisponivel As Boolean, ByVal CodigoMunicipio As String, ByVal Tipo As OutputKind) As Boolean
        Try

            Select Case Tipo

                Case OutputKind.Nfse
                    SendReceipt = (New NfseRemoteClient).SubmitSignedXml(ConteudoXml, CodigoMunicipio, Documento, Producao, Retorno, Mensagem, Recibo, XmlRetorno)

                Case Else
                    SendReceipt = (New NfeAuthorizationClient).SendAuthorizationRequest(ConteudoXml, Documento, Me.pServiceBasicParameters, Producao, Retorno, Mensagem, Recibo, XmlRetorno)

            End Select

            ' ServicoIndisponivel is only ever set to True here, never cleared, so the caller must
            ' initialise it. The Mensagem test is an exact, case-sensitive equality, unlike the
            ' trimmed, case-insensitive test in IsDefaultHost.
            If Not SendReceipt AndAlso Mensagem = StringResources.GetCachedString(1276388171) Then
                ServicoIndisponivel = True
            End If

        Catch excecao As Exception
            Mensagem = excecao.Message
            SendReceipt = False
        End Try
    End Function

    ''' <summary>
    ''' Validation runs before any network call: Uf is derived from Chave when blank, Uf must then
    ''' be non-blank, and Nfse needs a municipality code. Only then is the request routed by Tipo.
    ''' </summary>
    Public Function SubmitInvoice(ByVal Uf As String, ByVal Chave As String, ByVal ConteudoXml As String, ByVal Evento As String, ByVal Producao As Boolean, ByRef Retorno As String, ByRef Mensagem As String, ByRef XmlRetorno As String, ByRef ServicoIndisponivel As Boolean, ByVal CodigoMunicipio As String, ByVal Tipo As OutputKind, ByVal ContingenciaA As Boolean, ByVal ContingenciaB As Boolean) As Boolean
        Try

            ' The derivation runs only when Uf is blank and Chave is not. A blank Chave leaves Uf
            ' blank and fails the next check.
            If Trim(Uf) = String.Empty AndAlso Trim(Chave) <> String.Empty Then
                Uf = (New BoletoBarcode).GetBankPrefix(Chave)
            End If

            If Trim(Uf) = String.Empty Then
                Mensagem = StringResources.GetCachedString(1276398024)
                Return False
            End If

            ' This check comes after the Uf checks. An Nfse call missing both Uf and
            ' CodigoMunicipio therefore reports the Uf message.
            If Tipo = OutputKind.Nfse AndAlso Trim(CodigoMunicipio) = String.Empty Then
                Mensagem = StringResources.GetCachedString(1276398047)
                Return False
            End If

            Select Case Tipo

                Case OutputKind.Nfse
                    Dim tipoRequisicao As NfseGateway.RequestKind = NfseGateway.RequestKind.Standard
                    ' Evento is trimmed and lowercased before the ordinal Contains test. Any
                    ' Evento containing the cached text switches the NFS-e request to
                    ' RequestKind.Alternate; otherwise Standard is kept.
                    If Trim(Evento).ToLower().Contains(StringResources.GetCachedString(1276397878)) Then
                        tipoRequisicao = NfseGateway.RequestKind.Alternate
                    End If
                    SubmitInvoice = (New NfseGateway).TryTransmitInvoice(Uf, CodigoMunicipio, Me.pServiceBasicParameters.Endpoint, Me.pServiceBasicParameters.IsCpf(), Chave, tipoRequisicao, Producao, Retorno, Mensagem, XmlRetorno)

                Case Else
                    SubmitInvoice = (New SignedRequestSender).TrySendRequest(Uf, Me.pServiceBasicParameters.Endpoint, Me.pServiceBasicParameters.IsCpf(), Chave, ConteudoXml, Evento, Producao, Retorno, Mensagem, XmlRetorno, ContingenciaA, ContingenciaB)

            End Select

            ' Same rule as in SendReceipt: the flag is raised only on failure with that exact
            ' message, and is never reset.
            If Not SubmitInvoice AndAlso Mensagem = StringResources.GetCachedString(1276388171) Then
                ServicoIndisponivel = True
            End If

        Catch excecao As Exception
            Mensagem = excecao.Message
            SubmitInvoice = False
        End Try
    End Function

    ''' <summary>
    ''' NfeEventService.SendEvent receives the stored Endpoint and IsCpf() ahead of the caller's
    ''' arguments. The Sequencia Short is passed through unchanged.
    ''' </summary>
    Public Function SubmitShortInvoice(ByVal Uf As String, ByVal Chave As String, ByVal Texto As String, ByVal Sequencia As Short, ByVal Producao As Boolean, ByRef Retorno As String, ByRef Mensagem As String, ByRef XmlRetorno As String, ByRef ServicoIndisponivel As Boolean, ByVal ContingenciaA As Boolean, ByVal ContingenciaB As Boolean) As Boolean
        Try

            SubmitShortInvoice = (New NfeEventService).SendEvent(Uf, Me.pServiceBasicParameters.Endpoint, Me.pServiceBasicParameters.IsCpf(), Chave, Texto, Sequencia, Producao, Retorno, Mensagem, XmlRetorno, ContingenciaA, ContingenciaB)

            ' The flag is raised only when SendEvent fails and Mensagem equals the cached text
            ' exactly.
            If Not SubmitShortInvoice AndAlso Mensagem = StringResources.GetCachedString(1276388171) Then
                ServicoIndisponivel = True
            End If

        Catch excecao As Exception
            Mensagem = excecao.Message
            SubmitShortInvoice = False
        End Try
    End Function

    ''' <summary>
    ''' The method's own parameter order is Incluir then Serie, but DocumentSubmitter.SendDocument
    ''' receives Serie then Incluir. Keep that swap in mind when changing either signature.
    ''' </summary>
    Public Function QueryStatus(ByVal Uf As String, ByVal Identificador As String, ByVal Texto As String, ByVal Numero As Integer, ByVal Valor As Double, ByVal Incluir As Boolean, ByVal Serie As Short, ByVal Producao As Boolean, ByRef Retorno As String, ByRef Mensagem As String, ByRef XmlRetorno As String, ByRef ServicoIndisponivel As Boolean, ByVal ContingenciaA As Boolean, ByVal ContingenciaB As Boolean) As Boolean
        Try

            QueryStatus = (New DocumentSubmitter).SendDocument(Uf, Me.pServiceBasicParameters.Endpoint, Me.pServiceBasicParameters.IsCpf(), Identificador, Texto, Numero, Valor, Serie, Incluir, Producao, Retorno, Mensagem, XmlRetorno, ContingenciaA, ContingenciaB)

            ' Same ServicoIndisponivel rule as the other submit methods: set on a matching
            ' failure, otherwise left as the caller passed it.
            If Not QueryStatus AndAlso Mensagem = StringResources.GetCachedString(1276388171) Then
                ServicoIndisponivel = True
            End If

        Catch excecao As Exception
            Mensagem = excecao.Message
            QueryStatus = False
        End Try
    End Function

    ''' <summary>
    ''' Forwards to DocumentSubmitter.SubmitDocument with Complemento instead of the numeric and
    ''' inclusion arguments that QueryStatus uses.
    ''' </summary>
    Public Function QueryShortStatus(ByVal Uf As String, ByVal Identificador As String, ByVal Texto As String, ByVal Complemento As String, ByVal Serie As Short, ByVal Producao As Boolean, ByRef Retorno As String, ByRef Mensagem As String, ByRef XmlRetorno As String, ByRef ServicoIndisponivel As Boolean, ByVal ContingenciaA As Boolean, ByVal ContingenciaB As Boolean) As Boolean
        Try

            QueryShortStatus = (New DocumentSubmitter).SubmitDocument(Uf, Me.pServiceBasicParameters.Endpoint, Me.pServiceBasicParameters.IsCpf(), Identificador, Texto, Complemento, Serie, Producao, Retorno, Mensagem, XmlRetorno, ContingenciaA, ContingenciaB)

            If Not QueryShortStatus AndAlso Mensagem = StringResources.GetCachedString(1276388171) Then
                ServicoIndisponivel = True
            End If

        Catch excecao As Exception
            Mensagem = excecao.Message
            QueryShortStatus = False
        End Try
    End Function

    ''' <summary>
    ''' Both branches fill Recibo, Protocolo, DataHora and Situacao through ByRef arguments. The
    ''' non-Nfse branch also passes the settings structure and the two contingency flags, which the
    ''' NFS-e submitter does not receive.
    ''' </summary>
    Public Function SendPayload(ByVal ConteudoXml As String, ByRef Recibo As String, ByRef Documento As FiscalTextWriter.Document, ByVal Producao As Boolean, ByRef Retorno As String, ByRef Mensagem As String, ByRef XmlRetorno As String, ByRef Situacao As FiscalTextWriter.ProtocolFlag, ByRef Protocolo As String, ByRef DataHora As String, ByVal CodigoMunicipio As String, ByVal Tipo As OutputKind, ByVal ContingenciaA As Boolean, ByVal ContingenciaB As Boolean) As Boolean
        Try

            Select Case Tipo

                Case OutputKind.Nfse
                    Return (New NfseSubmitter).Submit(ConteudoXml, CodigoMunicipio, Recibo, Documento, Producao, Retorno, Mensagem, XmlRetorno, Protocolo, DataHora, Situacao)

                Case Else
                    SendPayload = (New NfeStatusQuery).ValidateAndQuery(ConteudoXml, Recibo, Documento, Me.pServiceBasicParameters, Producao, Retorno, Mensagem, XmlRetorno, Protocolo, DataHora, Situacao, ContingenciaA, ContingenciaB)

            End Select

        Catch excecao As Exception
            Mensagem = excecao.Message
            SendPayload = False
        End Try
    End Function

    ''' <summary>
    ''' RemoteDocumentClient receives Chave before Destino, the reverse of this method's parameter
    ''' order. Destino is ByRef, so the client can write the download target back to the caller.
    ''' </summary>
    Public Function GetCertificateInfo(ByVal Endereco As String, ByRef Destino As String, ByVal Chave As String, ByVal Producao As Boolean, ByRef Retorno As String, ByRef Mensagem As String, ByRef XmlRetorno As String) As Boolean
        Try

            GetCertificateInfo = (New RemoteDocumentClient).TryDownloadDocument(Endereco, Chave, Destino, Producao, Retorno, Mensagem, XmlRetorno)

        Catch excecao As Exception
            Mensagem = excecao.Message
            GetCertificateInfo = False
        End Try
    End Function

    ''' <summary>
    ''' Uf and UltimoNsu are ByRef, so any values DistributionService.TryDownloadDocuments writes to
    ''' them reach the caller.
    ''' </summary>
    Public Function GetTicketInfo(ByVal Cnpj As String, ByRef Uf As String, ByVal Producao As Boolean, ByRef UltimoNsu As Long, ByRef Retorno As String, ByRef Mensagem As String, ByRef XmlRetorno As String) As Boolean
        Try

            GetTicketInfo = (New DistributionService).TryDownloadDocuments(Cnpj, Uf, Producao, UltimoNsu, Retorno, Mensagem, XmlRetorno)

        Catch excecao As Exception
            Mensagem = excecao.Message
            GetTicketInfo = False
        End Try
    End Function

    ''' <summary>
    ''' Works like SendPayload, but identifies the document by Chave and Cnpj instead of Recibo and
    ''' a Document object. The non-Nfse path uses NfeStatusQuery.QueryWebService.
    ''' </summary>
    Public Function SendPayloadAlt(ByVal ConteudoXml As String, ByVal Chave As String, ByVal Cnpj As String, ByVal Producao As Boolean, ByRef Retorno As String, ByRef Mensagem As String, ByRef XmlRetorno As String, ByRef Situacao As FiscalTextWriter.ProtocolFlag, ByRef Protocolo As String, ByRef DataHora As String, ByVal CodigoMunicipio As String, ByVal Tipo As OutputKind, ByVal ContingenciaA As Boolean, ByVal ContingenciaB As Boolean) As Boolean
        Try

            Select Case Tipo

                Case OutputKind.Nfse
                    Return (New NfseSubmitter).Submit(ConteudoXml, CodigoMunicipio, Chave, Cnpj, Producao, Retorno, Mensagem, XmlRetorno, Protocolo, DataHora, Situacao)

                Case Else
                    SendPayloadAlt = (New NfeStatusQuery).QueryWebService(ConteudoXml, Chave, Cnpj, Producao, Retorno, Mensagem, XmlRetorno, Protocolo, DataHora, Situacao, ContingenciaA, ContingenciaB)

            End Select

        Catch excecao As Exception
            Mensagem = excecao.Message
            SendPayloadAlt = False
        End Try
    End Function

    ''' <summary>
    ''' Passes an empty Uf, so SendWithDocument always derives the state from Chave. The arguments
    ''' are reordered to that method's signature, with CodigoMunicipio and Tipo moved ahead of the
    ''' contingency flags.
    ''' </summary>
    Public Function SendWithDefaults(ByVal Chave As String, ByVal Producao As Boolean, ByRef Retorno As String, ByRef Mensagem As String, ByRef XmlRetorno As String, ByRef Situacao As FiscalTextWriter.ProtocolFlag, ByRef Protocolo As String, ByRef ProtocoloCancelamento As String, ByVal ContingenciaA As Boolean, ByVal ContingenciaB As Boolean, ByVal Tipo As OutputKind, ByVal CodigoMunicipio As String) As Boolean

        Return SendWithDocument(String.Empty, Chave, Producao, Retorno, Mensagem, XmlRetorno, Situacao, Protocolo, ProtocoloCancelamento, CodigoMunicipio, Tipo, ContingenciaA, ContingenciaB)

    End Function

    ''' <summary>
    ''' Queries a document by access key, then replaces Mensagem with a composed summary. Success
    ''' yields a summary of status and protocols; a failure whose message does not match the
    ''' IsDefaultHost string is wrapped with the same header; a matching failure message is left
    ''' untouched.
    ''' </summary>
    Public Function SendWithDocument(ByVal Uf As String, ByVal Chave As String, ByVal Producao As Boolean, ByRef Retorno As String, ByRef Mensagem As String, ByRef XmlRetorno As String, ByRef Situacao As FiscalTextWriter.ProtocolFlag, ByRef Protocolo As String, ByRef ProtocoloCancelamento As String, ByVal CodigoMunicipio As String, ByVal Tipo As OutputKind, ByVal ContingenciaA As Boolean, ByVal ContingenciaB As Boolean) As Boolean
        Try

            ' When Uf is blank it is taken from Chave. Unlike SubmitInvoice, this also runs when
            ' Chave is blank.
            If Trim(Uf) = String.Empty Then
                Uf = (New BoletoBarcode).GetBankPrefix(Chave)
            End If

            If Trim(Uf) = String.Empty Then
                Mensagem = StringResources.GetCachedString(1276397885)
                Return False
            End If

            ' This is the default service label used in the messages below; NFS-e and CT-e override it.
            Dim servico As String = StringResources.GetCachedString(1277135306)

            ' The municipality check applies only to Nfse. Cte changes only the service label, and
            ' every other kind keeps the default label.
            If Tipo = OutputKind.Nfse Then
                If Trim(CodigoMunicipio) = String.Empty Then
                    Mensagem = StringResources.GetCachedString(1276397851)
                    Return False
                End If
                servico = StringResources.GetCachedString(1277135313)
            ElseIf Tipo = OutputKind.Cte Then
                servico = StringResources.GetCachedString(1276985379)
            End If

            Select Case Tipo

                Case OutputKind.Nfse
                    SendWithDocument = (New NfseSubmitter).Submit(Uf, CodigoMunicipio, Chave, Producao, Retorno, Mensagem, XmlRetorno, Protocolo, ProtocoloCancelamento, Situacao)

                Case Else
                    SendWithDocument = (New NfeStatusQuery).QueryByAccessKey(Uf, Chave, Producao, Retorno, Mensagem, XmlRetorno, Protocolo, ProtocoloCancelamento, Situacao, ContingenciaA, ContingenciaB)

            End Select

            ' The summary is built only on success. Uf passes through Val and then CByte, so it
            ' must be a numeric code from 0 to 255: for Uf "35", Val gives 35 and CByte gives 35.
            ' A non-numeric Uf gives 0, and a value above 255 raises OverflowException, which the
            ' Catch turns into a False result even after a successful query.
            If SendWithDocument Then
                ' Situacao picks one of four texts: Authorized, Denied, Cancelled, or a fallback
                ' for any other value. The cancellation protocol is appended only for Cancelled.
                ' Contingency text is added for ContingenciaA, or for ContingenciaB only when A is
                ' False.
                Mensagem = StringResources.GetCachedString(1277148854) & servico & StringResources.GetCachedString(1276397941) &
                           If(Producao, StringResources.GetCachedString(1276393881), StringResources.GetCachedString(1276653149)) &
                           StringResources.GetCachedString(1276685616) & NfceUtilities.FormatUfSigla(CByte(Val(Uf))) &
                           StringResources.GetCachedString(1276397919) &
                           If(Situacao = FiscalTextWriter.ProtocolFlag.Authorized, StringResources.GetCachedString(1276401363),
                              If(Situacao = FiscalTextWriter.ProtocolFlag.Denied, StringResources.GetCachedString(1277111844),
                                 If(Situacao = FiscalTextWriter.ProtocolFlag.Cancelled, StringResources.GetCachedString(1277112020), StringResources.GetCachedString(1276401404)))) &
                           StringResources.GetCachedString(1276401184) & Protocolo & StringResources.GetCachedString(1276644135) &
                           If(Situacao = FiscalTextWriter.ProtocolFlag.Cancelled, StringResources.GetCachedString(1276401163) & ProtocoloCancelamento & StringResources.GetCachedString(1276644135), String.Empty) &
                           If(ContingenciaA, StringResources.GetCachedString(1276401225), If(ContingenciaB, StringResources.GetCachedString(1276401261), String.Empty))
            ElseIf Not IsDefaultHost(Mensagem) Then
                ' Failure messages that do not match the IsDefaultHost string are wrapped in the
                ' same service, environment and state header. That match is trimmed and
                ' case-insensitive, so a matching message is left as the helper wrote it.
                Mensagem = StringResources.GetCachedString(1277148854) & servico & StringResources.GetCachedString(1276397941) &
                           If(Producao, StringResources.GetCachedString(1276393881), StringResources.GetCachedString(1276653149)) &
                           StringResources.GetCachedString(1276685616) & NfceUtilities.FormatUfSigla(CByte(Val(Uf))) &
                           StringResources.GetCachedString(1276401573) & Mensagem & StringResources.GetCachedString(1276644135)
            End If

        Catch excecao As Exception
            Mensagem = excecao.Message
            SendWithDocument = False
        End Try
    End Function

    ''' <summary>
    ''' Chooses how InvoicePdfReport reads Origem. Any Origem of at most 254 characters goes to
    ''' GenerateFromTextFile; since Len of Nothing is 0, so does Nothing. A longer Origem also goes
    ''' there when it does not start with a cached prefix and its extension matches a cached value.
    ''' For example, a 300-character Origem starting with the prefix goes to Generate.
    ''' </summary>
    Public Function SaveFile(ByVal Origem As String, ByRef ArquivoPdf As String, ByVal Visualizar As Boolean, ByRef Mensagem As String, ByVal Logotipo As String, ByVal Observacao As String, ByVal MostrarDetalhes As Boolean) As Boolean
        Try

            Dim textoSimples As Boolean = False
            Dim relatorio As InvoicePdfReport

            ' The prefix comparison ignores case under the invariant culture. The extension is
            ' trimmed and lowercased before being compared exactly.
            If Len(Origem) <= 254 Then
                textoSimples = True
            ElseIf Not Origem.StartsWith(StringResources.GetCachedString(1276401560), StringComparison.InvariantCultureIgnoreCase) Then
                Dim extensao As String = LCase(Trim(RetornaExtensaoArquivo(Origem, String.Empty)))
                If extensao = StringResources.GetCachedString(1276960288) Then
                    textoSimples = True
                End If
            End If

            ' The report is built from the stored settings, and the details flag is set before
            ' either Generate call so that both paths honour it.
            relatorio = New InvoicePdfReport(Me.pServiceBasicParameters)
            relatorio.SetShowDetails(MostrarDetalhes)

            If textoSimples Then
                SaveFile = relatorio.GenerateFromTextFile(Origem, ArquivoPdf, Visualizar, Logotipo, Observacao, Mensagem)
            Else
                SaveFile = relatorio.Generate(Origem, ArquivoPdf, Visualizar, Logotipo, Observacao, Mensagem)
            End If

            relatorio = Nothing

        Catch excecao As Exception
            Mensagem = excecao.Message
            SaveFile = False
        End Try
    End Function

    ''' <summary>
    ''' All arrays are passed through unchanged to InvoicePdfReport.GenerateFromFiles. Any
    ''' requirement that their lengths match belongs to that method.
    ''' </summary>
    Public Function SaveFiles(ByVal Origens() As String, ByRef ArquivoPdf As String, ByVal Visualizar As Boolean, ByRef Mensagem As String, ByVal Logotipos() As String, ByVal Observacoes() As String, ByVal MostrarDetalhes As Boolean) As Boolean
        Try

            Dim relatorio As New InvoicePdfReport(Me.pServiceBasicParameters)
            relatorio.SetShowDetails(MostrarDetalhes)
            SaveFiles = relatorio.GenerateFromFiles(Origens, ArquivoPdf, Visualizar, Logotipos, Observacoes, Mensagem)

        Catch excecao As Exception
            Mensagem = excecao.Message
            SaveFiles = False
        End Try
    End Function

    ''' <summary>
    ''' XmlValidator.DetectSchemaKind decides the kind and may write Mensagem itself. Only an
    ''' exception yields DocumentKind2.None from this method's own code.
    ''' </summary>
    Public Function GetStatus(ByVal ConteudoXml As String, ByRef Mensagem As String) As DocumentKind2
        Try

            GetStatus = XmlValidator.DetectSchemaKind(ConteudoXml, Mensagem)

        Catch excecao As Exception
            ' The exception text is followed by a fixed cached suffix, unlike most methods here,
            ' which store the bare exception message.
            Mensagem = excecao.Message & StringResources.GetCachedString(1276401637)
            GetStatus = DocumentKind2.None
        End Try
    End Function

    ''' <summary>
    ''' Collapses the detailed document kinds into the three routing kinds that the Send and Submit
    ''' methods take as Tipo.
    ''' </summary>
    Public Function GetProviderKind(ByVal ConteudoXml As String, ByRef Mensagem As String) As OutputKind
        Try

            ' Nfe and Nfce both map to OutputKind.Nfe, and Cte and CteOs both map to
            ' OutputKind.Cte. Any other detected kind, including None, maps to OutputKind.None.
            Select Case XmlValidator.DetectSchemaKind(ConteudoXml, Mensagem)

                Case DocumentKind2.Nfse
                    GetProviderKind = OutputKind.Nfse

                Case DocumentKind2.Nfe, DocumentKind2.Nfce
                    GetProviderKind = OutputKind.Nfe

                Case DocumentKind2.Cte, DocumentKind2.CteOs
                    GetProviderKind = OutputKind.Cte

                Case Else
                    GetProviderKind = OutputKind.None

            End Select

        Catch excecao As Exception
            Mensagem = excecao.Message & StringResources.GetCachedString(1276401637)
            ' An exception gives OutputKind.Invalid, which callers can tell apart from the
            ' OutputKind.None returned for an unrecognised document.
            GetProviderKind = OutputKind.Invalid
        End Try
    End Function

    ''' <summary>
    ''' Forwards to XmlFileSigner.SignFileUsingCertificate with an empty final argument. The output
    ''' file and any Retorno text come from that signer.
    ''' </summary>
    Public Function SubmitCancellation(ByVal ArquivoOrigem As String, ByVal ArquivoDestino As String, ByRef Retorno As String, ByRef Mensagem As String, ByVal Tag As String, ByVal Certificado As String) As Boolean
        Try

            SubmitCancellation = (New XmlFileSigner).SignFileUsingCertificate(ArquivoOrigem, ArquivoDestino, Retorno, Mensagem, Tag, Certificado, String.Empty)

        Catch excecao As Exception
            Mensagem = excecao.Message
            SubmitCancellation = False
        End Try
    End Function

    ''' <summary>
    ''' Unlike most methods here, this has no Try, so exceptions from CertificateSelector reach the
    ''' caller.
    ''' </summary>
    Public Function LoadCertificate(ByRef Titular As String, ByRef Documento As String, ByRef Validade As String, ByVal Janela As IntPtr) As Boolean

        Dim seletor As New CertificateSelector

        ' Titular is cleared first so the blank check at the end reflects only this call.
        ' Documento and Validade are written only when a certificate is chosen, so otherwise they
        ' keep the caller's values.
        Titular = String.Empty

        ' GetSubject is applied to the subject already stored in Titular, so Documento is derived
        ' from that same subject string.
        If seletor.SelectCertificate(String.Empty, Janela, True) Then
            Titular = seletor.Certificate().Subject
            Documento = GetSubject(Titular)
            Validade = seletor.Certificate().GetExpirationDateString()
        End If

        seletor = Nothing

        ' The result is True only when a certificate was chosen and its subject is not blank.
        Return Trim(Titular) <> String.Empty

    End Function

    Public Function GetSubject(ByVal Titular As String) As String

        Return CertificateSelector.ExtractPrefixedValues(Titular)

    End Function

    ''' <summary>
    ''' Builds an upper-case string from optional parts. A non-blank Prefixo adds the trimmed prefix
    ''' plus a separator. A positive Sequencia adds the number plus a separator. The name, a
    ''' separator, Numero and a closing string always follow.
    ''' </summary>
    Public Function FormatAddress(ByVal Nome As String, ByVal Numero As Integer, ByVal Sequencia As Integer, ByVal Prefixo As String) As String

        ' For Prefixo " ab ", Sequencia 0, Nome "x" and Numero 5, the result is "AB", separator,
        ' "X", separator, "5", then the closing string. A Sequencia of 0 or less, or a blank
        ' Prefixo, drops its part and its separator.
        Return If(Trim(Prefixo) = String.Empty, String.Empty, UCase(Trim(Prefixo)) & StringResources.GetCachedString(1276641573)) &
               If(Sequencia <= 0, String.Empty, CStr(Sequencia) & StringResources.GetCachedString(1276641573)) &
               UCase(Trim(Nome)) & StringResources.GetCachedString(1276641573) & CStr(Numero) & StringResources.GetCachedString(1276393675)

    End Function

    ''' <summary>
    ''' Length alone picks the conversion: a Linha of exactly 39 characters goes to GetAgencyCode,
    ''' and every other length, including 0 for Nothing, goes to GetWalletCode.
    ''' </summary>
    Public Function FormatKey(ByVal Linha As String) As String

        Dim resultado As String

        Select Case Len(Linha)
            Case 39
                resultado = (New BoletoBarcode).GetAgencyCode(Linha)
            Case Else
                resultado = (New BoletoBarcode).GetWalletCode(Linha)
        End Select

        Return resultado

    End Function

    ''' <summary>
    ''' Nfse routes to BoletoBarcode.BuildPaymentLine and every other kind to BuildBarcode, with the
    ''' same arguments in the same order. Digito is ByRef, so the builder can return the check
    ''' digit. An exception gives an empty string.
    ''' </summary>
    Public Function SendDated(ByVal Banco As String, ByVal Vencimento As DateTime, ByVal Agencia As String, ByVal Conta As String, ByVal Carteira As Integer, ByVal Situacao As FiscalTextWriter.Situation, ByVal NossoNumero As String, ByRef Digito As Integer, ByRef Mensagem As String, ByVal Tipo As OutputKind) As String
        Try

            Select Case Tipo

                Case OutputKind.Nfse
                    Return (New BoletoBarcode).BuildPaymentLine(Banco, Vencimento, Agencia, NossoNumero, Conta, Carteira, Situacao, Digito)

                Case Else
                    SendDated = (New BoletoBarcode).BuildBarcode(Banco, Vencimento, Agencia, NossoNumero, Conta, Carteira, Situacao, Digito)

            End Select

        Catch excecao As Exception
            Mensagem = excecao.Message
            SendDated = String.Empty
        End Try
    End Function

    Public Function CheckStatus(ByVal Linha As String) As Boolean

        Return (New BoletoBarcode).IsValidLine(Linha)

    End Function

    ''' <summary>
    ''' Only Nfe and Nfse are handled. Any other Tipo assigns nothing, so the function returns 0,
    ''' the Integer default, which is the same value the Catch returns.
    ''' </summary>
    Public Function ReadStatusCode(ByVal Numero As Integer, ByVal Texto As String, ByRef Mensagem As String, ByVal Tipo As OutputKind) As Integer
        Try

            Select Case Tipo

                Case OutputKind.Nfe
                    ReadStatusCode = (New BoletoBarcode).ComputeBarcodeNumber(Numero, Texto)

                Case OutputKind.Nfse
                    ReadStatusCode = (New BoletoBarcode).ComputeBarcodeNumberAlt(Numero, Texto)

            End Select

        Catch excecao As Exception
            Mensagem = excecao.Message
            ReadStatusCode = 0
        End Try
    End Function

    ''' <summary>
    ''' InvoiceXmlReader is built with the stored Endpoint. Each callback is attached only when it
    ''' is not Nothing, and before parsing, so events raised during ParseResponse reach the
    ''' handlers.
    ''' </summary>
    Public Function SendWithOptions(ByRef ConteudoXml As String, ByRef Documento As FiscalTextWriter.Document, ByRef Mensagem As String, ByVal Validar As Boolean, ByRef AoReceberMensagem As InvoiceXmlReader.IndexedCallback, ByRef AoAlterarCampo As InvoiceXmlReader.FieldCallback) As Boolean
        Try

            Dim leitor As New InvoiceXmlReader(Me.pServiceBasicParameters.Endpoint)

            If AoReceberMensagem IsNot Nothing Then
                leitor.AddMessageReceived(AoReceberMensagem)
            End If

            If AoAlterarCampo IsNot Nothing Then
                leitor.AddProgressChanged(AoAlterarCampo)
            End If

            ' Documento is ByRef, so the parsed document is written straight to the caller's
            ' variable. The two trailing empty strings are passed as fixed values.
            SendWithOptions = leitor.ParseResponse(ConteudoXml, Documento, Mensagem, Validar, String.Empty, String.Empty)

        Catch excecao As Exception
            Mensagem = excecao.Message
            SendWithOptions = False
        End Try
    End Function

    ''' <summary>
    ''' Works like SendWithOptions but returns the document itself. Nothing means parsing failed or
    ''' threw, and Mensagem then holds the reason.
    ''' </summary>
    Public Function FetchResult(ByRef ConteudoXml As String, ByRef Mensagem As String, ByVal Validar As Boolean, ByRef AoReceberMensagem As InvoiceXmlReader.IndexedCallback, ByRef AoAlterarCampo As InvoiceXmlReader.FieldCallback) As FiscalTextWriter.Document
        Try

            Dim documento As FiscalTextWriter.Document = Nothing
            Dim leitor As New InvoiceXmlReader(Me.pServiceBasicParameters.Endpoint)

            If AoReceberMensagem IsNot Nothing Then
                leitor.AddMessageReceived(AoReceberMensagem)
            End If

            If AoAlterarCampo IsNot Nothing Then
                leitor.AddProgressChanged(AoAlterarCampo)
            End If

            ' The local documento starts as Nothing and is returned only when ParseResponse
            ' reports success, so a partly filled document is never returned.
            If leitor.ParseResponse(ConteudoXml, documento, Mensagem, Validar, String.Empty, String.Empty) Then
                Return documento
            End If

            FetchResult = Nothing

        Catch excecao As Exception
            Mensagem = excecao.Message
            FetchResult = Nothing
        End Try
    End Function

End Class
