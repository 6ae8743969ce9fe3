' Sends a service invoice to a municipal SOAP web service in two stages and reports the outcome.
' SubmitSignedXml picks a certificate and builds the note's identifier and compact XML. It wraps
' the XML in a batch envelope and passes it through ExchangeViaTempFile, which round-trips it
' through a temp file processed by XmlFileSigner. It then posts the result to the service chosen
' by ObtenhaWebservice. On status 100 it waits and hands the returned processing value to
' ProcessServiceResponse, which queries the service from ObtenhaWebserviceConsulta in the same way
' and fills Saida. The certificate selector and its subject string travel between calls through
' ByRef parameters rather than fields.
Option Explicit On
Imports System.Xml
Imports System.Web.Services.Protocols
Imports System.Security.Cryptography.X509Certificates
Imports Microsoft

''' <summary>
''' The class declares no fields, so every call depends only on its arguments, and results come back
''' through return values and ByRef parameters.
''' </summary>
<System.Security.SecuritySafeCritical> _
Public NotInheritable Class NfseRemoteClient
    ''' <summary>
    ''' Returns the reply that XmlFileSigner leaves in the same temp file it was given, then deletes
    ''' that file. Any failure returns an empty string with Erro set. Certificado goes in as the
    ''' selector input and comes back as the chosen certificate's subject.
    ''' </summary>
    Public Function ExchangeViaTempFile(ByVal CodigoMunicipio As String, ByVal UrlWs As String, _
                                        ByVal Dados As String, ByRef Certificado As String, _
                                        ByRef Erro As String) As String
        Dim CaminhoCertificado As String = Certificado
        Dim MensagemCertificado As String = String.Empty
        ' A Nothing result stops the exchange before any temp file is touched.
        Dim x509 As CertificateSelector = CertificateSelector.PickCertificate(CaminhoCertificado, MensagemCertificado, True)
        If x509 Is Nothing Then
            Erro = StringResources.GetCachedString(1276388171)
            Return String.Empty
        End If
        ' Overwriting the ByRef argument means the caller's variable holds the subject from here
        ' on, and every later exchange selects by that subject.
        Certificado = x509.Certificate().Subject
        Dim ArquivoTemp As String = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276960288), StringResources.GetCachedString(1276651383), False, String.Empty)
        '' Cria instância de Serviços.
        Dim Ws As New XmlFileSigner
        ' Any leftover file at this path is removed first, so the later existence check only sees
        ' what this call produced.
        If NORRARA.Arquivos.ArquivoExiste(ArquivoTemp) = True Then
            '' Apaga eventual erro anterior.
            NORRARA.Arquivos.ApagarArquivo(ArquivoTemp)
        End If
        '' Grava arquivo.
        NORRARA.Arquivos.GravarArquivoTexto(ArquivoTemp, Dados, False, False)
        '' Grava Lote
        If Ws.SignFileUsingCertificate(ArquivoTemp, String.Empty, Certificado, Erro, CodigoMunicipio, UrlWs, String.Empty) = False Then
            '' Erro
            If Trim(Erro) = String.Empty Then
                ' This default message is built from the municipality code and URL only when the
                ' signer left Erro blank, so a message set by the signer is kept.
                Erro = StringResources.GetCachedString(1276431084) & CodigoMunicipio & StringResources.GetCachedString(1276641373) & UrlWs & StringResources.GetCachedString(1276641364)
            End If
            ' Lets the UI message loop run before the cleanup and return.
            NORRARA.Visual.Forms.DoEvents()
            '' Se existir, apaga arquivo de erro.
            If NORRARA.Arquivos.ArquivoExiste(ArquivoTemp) = True Then
                '' Arquivo de erro presente.
                NORRARA.Arquivos.ApagarArquivo(ArquivoTemp)
            End If
            '' Erro.
            Return String.Empty
        Else
            '' Gravado.
            If NORRARA.Arquivos.ArquivoExiste(ArquivoTemp) = True Then
                '' Arquivo de retorno.
                Dados = NORRARA.Arquivos.LerArquivoTexto(ArquivoTemp, True)
                ' As above, UI messages are pumped between reading the reply and deleting its
                ' file.
                NORRARA.Visual.Forms.DoEvents()
                '' Apaga arquivo.
                NORRARA.Arquivos.ApagarArquivo(ArquivoTemp)
                '' Retorna prot.
                Return Dados
            Else
                '' Arquivo não encontrado.
                Erro = StringResources.GetCachedString(1276431084) & CodigoMunicipio & StringResources.GetCachedString(1276641373) & UrlWs & StringResources.GetCachedString(1276641364)
                ' A reported success with no file left behind is still treated as a failure, using
                ' the same composed message.
                Return String.Empty
            End If
        End If
    End Function

    ''' <summary>
    ''' Senha is used only as the certificate selector input and is replaced by the subject. The
    ''' method returns True only when both the submission and the later query in
    ''' ProcessServiceResponse succeed. Numero_nota receives the identifier built from the header.
    ''' </summary>
    Public Function SubmitSignedXml(ByVal CodigoMunicipio As String, ByVal Usuario As String, ByRef Nota As FiscalTextWriter.Document, ByVal Homologacao As Boolean, ByRef Senha As String, ByRef Erro As String, ByRef Saida As String, ByRef Numero_nota As String) As Boolean
        Try

            Dim CaminhoCertificado As String = Senha
            Dim MensagemCertificado As String = String.Empty
            Dim x509 As CertificateSelector = CertificateSelector.PickCertificate(CaminhoCertificado, MensagemCertificado, True)
            If x509 Is Nothing Then
                Erro = StringResources.GetCachedString(1276388171)
                Return False
            End If
            Senha = x509.Certificate().Subject
            '
            ' Completa o codigo do Municipio
            If Not IsNumeric(CodigoMunicipio) Then
                ' A non-numeric code is converted here so that the later CByte(Val(...)) receives
                ' digits.
                CodigoMunicipio = CStr(NfceUtilities.ParseUfCode(CodigoMunicipio))
            End If
            ' Service lookup compares Usuario with Select Case, which is case-sensitive, so it is
            ' trimmed and upper-cased once here. The normalized value is also what
            ' ProcessServiceResponse receives.
            Usuario = UCase(Trim(Usuario))

            Dim rt As New BoletoBarcode
            Nota.Header.NumericCode = 0
            Nota.Header.CheckDigit = 0
            ' NumericCode and CheckDigit are zeroed just before this, so the identifier is always
            ' computed with a numeric code of 0.
            Nota.Header.Identity.Issuer = rt.BuildPaymentLine(CodigoMunicipio, Nota.Header.IssueDate, Nota.Sender.TaxId, CStr(Nota.Header.Model), Nota.Header.Series, Nota.Header.Number, Nota.Header.EmissionType, Nota.Header.NumericCode)
            rt = Nothing
            Numero_nota = Nota.Header.Identity.Issuer
            ' CheckDigit is zeroed again after the identifier is built, so the compact text is
            ' produced with 0.
            Nota.Header.CheckDigit = 0
            ' BuildCompactText reports problems through Erro. A blank result returns False with
            ' that message.
            Dim Protocolo As String = FiscalTextWriter.BuildCompactText(Nota, Erro)

            If Trim(Protocolo) = String.Empty Then
                Return False
            End If

            ' Carrega xml no objeto dom
            Dim objDom As New XmlDocument
            ' Loading and re-serializing keeps only the root element, dropping the XML declaration
            ' so the note can be embedded inside the batch envelope. Malformed XML throws and is
            ' caught at the end.
            objDom.LoadXml(Protocolo)
            Protocolo = objDom.DocumentElement.OuterXml
            ' Prepara as duas entradas 
            ' a) LoteRps - classe lista_rps - subclasse LoteRps - atributos e valores
            Dim lote As String = String.Empty
            Dim Agora As Date = Now
            ' Each part is zero-padded to a fixed width, for example month 3 becomes 03 and second
            ' 5 becomes 05, joined by cached separators.
            Dim DataHora As String = NORRARA.Formatacao.ImpZeros(Agora.Year, 4) & StringResources.GetCachedString(1276641573) & NORRARA.Formatacao.ImpZeros(Agora.Month, 2) & StringResources.GetCachedString(1276641573) & NORRARA.Formatacao.ImpZeros(Agora.Day, 2) & StringResources.GetCachedString(1276644595) & NORRARA.Formatacao.ImpZeros(Agora.Hour, 2) & StringResources.GetCachedString(1276841046) & NORRARA.Formatacao.ImpZeros(Agora.Minute, 2) & StringResources.GetCachedString(1276841046) & NORRARA.Formatacao.ImpZeros(Agora.Second, 2)
            ' The envelope is laid out as prefix, sender TaxId, separator, timestamp, separator,
            ' note XML, closing text.
            lote = StringResources.GetCachedString(1276430849) & Nota.Sender.TaxId & StringResources.GetCachedString(1276430930) & DataHora & StringResources.GetCachedString(1276431269) & Protocolo & StringResources.GetCachedString(1276431290)

            ' The municipality code and URL passed here come from cached strings, not from the
            ' caller's CodigoMunicipio. Senha already holds the subject.
            lote = Trim$(ExchangeViaTempFile(StringResources.GetCachedString(1276431241), StringResources.GetCachedString(1277135313), lote, Senha, Erro))

            If lote = String.Empty Then
                Return False
            End If

            ' Verifica se é homologação
            Dim objProducao As Object = ObtenhaWebservice(CByte(Val(CodigoMunicipio)), Usuario, Homologacao, Erro)
            If objProducao Is Nothing Then
                Return False
            End If
            '
            ''   Verifica se exigee Certificado digital
            '
            Dim oCert As SoapHttpClientProtocol = CType(objProducao, SoapHttpClientProtocol)
            ' The selected certificate is attached for client authentication. The SOAP version,
            ' encoding and proxy are then set on the same client before the call.
            oCert.ClientCertificates.Add(x509.Certificate())
            oCert.SoapVersion = SoapProtocolVersion.Soap12
            oCert.RequestEncoding = System.Text.Encoding.UTF8
            oCert.Proxy = New System.Net.WebProxy
            oCert.Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials
            ' The call is late-bound: the method named by the cached string is invoked with the
            ' envelope as its only argument, and the result is converted with CStr.
            Dim resultado As String = CStr(CallByName(objProducao, StringResources.GetCachedString(1276431257), CallType.Method, lote))
            objProducao = Nothing
            '' Envia
            '
            Dim Status As Integer = CInt(Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276391314), resultado, True)))
            Dim Mensagem As String = NfceUtilities.GetAllElementTexts(resultado, StringResources.GetCachedString(1276404272))
            Dim Status_processamento As String = String.Empty
            '
            If Status = 100 Then
                ' On success only this processing value is carried forward; it becomes the key for
                ' the query envelope.
                Status_processamento = Trim(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276431347), resultado, True))
                ' Sucesso
                Erro = String.Empty
            Else
                ' Se for erro, veirfica se duplicada
                Dim x As String = String.Empty
                ' The first test is case-insensitive through ToLower, while the second is
                ' case-sensitive. Only when both match is the extra text added to the error.
                If Mensagem.ToLower.Contains(StringResources.GetCachedString(1276431359)) AndAlso Mensagem.Contains(StringResources.GetCachedString(1276364285)) Then
                    x = x & StringResources.GetCachedString(1276431305)
                End If
                ' For example, a reply with no status tag and no message elements gives Status 0
                ' and an empty Mensagem, so the raw reply becomes the error.
                If Status <= 0 AndAlso String.IsNullOrWhiteSpace(Mensagem) Then
                    Erro = resultado
                Else
                    Erro = StringResources.GetCachedString(1276427390) & CStr(Status) & StringResources.GetCachedString(1276645201) & Mensagem & StringResources.GetCachedString(1276641373) & If(x = String.Empty, String.Empty, StringResources.GetCachedString(1276431113)) & x
                End If
                ' Marca resposta con erro
                x509 = Nothing
                ' x509 is cleared before returning on the error path.
                Return False
            End If
            ' GERA PROTOCOLO
            Threading.Thread.Sleep(16 * 1000)
            ' Protocolo, the note's root XML, is passed as arq_entrada and ends up inside Saida on
            ' success.
            Return ProcessServiceResponse(CodigoMunicipio, Usuario, Status_processamento, Protocolo, Nota, x509, Senha, Homologacao, Erro, Saida)
        Catch ex As Exception
            ' Any exception here, such as an XML parse error, a Byte overflow, a failed cast or a
            ' SOAP fault, becomes Erro and a False result.
            Erro = NfceUtilities.GetErrorMessage(ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Builds a query envelope from the sender TaxId and processing value, exchanges it through the
    ''' temp-file path with an empty URL, and calls the query service. On status 100 it stamps the
    ''' note, runs NfseSender.TrySubmit and assembles Saida.
    ''' </summary>
    Public Function ProcessServiceResponse(ByVal CodigoMunicipio As String, ByVal Usuario As String, ByVal Status_processamento As String, ByVal arq_entrada As String, ByRef Nota As FiscalTextWriter.Document, ByRef x509 As CertificateSelector, ByVal Senha As String, ByVal Homologacao As Boolean, ByRef Erro As String, ByRef Saida As String) As Boolean
        Try
            '' Prepara as duas entradas 
            '' a) LoteRps - classe lista_rps - subclasse LoteRps - atributos e valores
            Dim lote As String = StringResources.GetCachedString(1276431129) & Nota.Sender.TaxId & StringResources.GetCachedString(1276430509) & Status_processamento & StringResources.GetCachedString(1276430470)
            lote = Trim$(ExchangeViaTempFile(StringResources.GetCachedString(1276430564), String.Empty, lote, Senha, Erro))

            If lote = String.Empty Then
                Return False
            End If
            '
            '    Verifica se exigee Certificado digital
            '
            Dim objProducao As Object = ObtenhaWebserviceConsulta(CByte(Val(CodigoMunicipio)), Usuario, Homologacao, Erro)
            If objProducao Is Nothing Then
                Return False
            End If
            '
            Dim oCert As SoapHttpClientProtocol = CType(objProducao, SoapHttpClientProtocol)

            oCert.ClientCertificates.Add(x509.Certificate())
            oCert.SoapVersion = SoapProtocolVersion.Soap12
            oCert.RequestEncoding = System.Text.Encoding.UTF8
            oCert.Proxy = New System.Net.WebProxy
            oCert.Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials

            Dim resultado As String = CStr(CallByName(objProducao, StringResources.GetCachedString(1276430591), CallType.Method, lote))
            objProducao = Nothing
            ' Because x509 is ByRef, the caller's selector reference is cleared as well.
            x509 = Nothing

            ' Unlike the submission, the status is read from inside an outer element that is first
            ' extracted case-insensitively. A missing tag again yields 0.
            Dim Status As Integer = CInt(Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276391314), NORRARA.XHtml.LerTagXml(StringResources.GetCachedString(1276993203), resultado, StringComparison.CurrentCultureIgnoreCase), True)))
            Dim Mensagem As String = NfceUtilities.GetAllElementTexts(resultado, StringResources.GetCachedString(1276404272))
            ' Se for sucesso
            If Status = 100 Then
                ' Signature receives today's date in format 3.
                Nota.Header.Identity.Signature = NORRARA.Formatacao.Formata_Data(Today, CType(3, NORRARA.Formatacao.FormatoDatas))
                ' After a cached substring is removed from the message, ValRight supplies the
                ' number that is stored as the protocol.
                Nota.Header.Identity.Protocolo = CStr(NORRARA.Numeros.ValRight(Replace(Mensagem, StringResources.GetCachedString(1276641373), String.Empty)))
                Erro = String.Empty
                '
                Nota.Header.Identity.Flag = FiscalTextWriter.ProtocolFlag.Protocolado
                '
                Dim bn As New NfseSender
                Dim Arquivo As String = String.Empty
                Dim Mensagem_cancelamento As String = String.Empty
                ' A TrySubmit failure is only displayed. The method still returns True, and Erro,
                ' cleared just before, may then carry TrySubmit's message.
                If Not bn.TrySubmit(CodigoMunicipio, Usuario, Nota.Sender.TaxId, Nota.Sender.Phone, Nota.Header.Identity.Issuer, Homologacao, Senha, Erro, Arquivo, Mensagem_cancelamento) Then
                    NORRARA.Geral.ExibeErros(StringResources.GetCachedString(1276428956) & Erro)
                End If
                ' SUCESSO
                Saida = StringResources.GetCachedString(1276429247) & arq_entrada & NfceUtilities.FormatXmlString(resultado) & NfceUtilities.FormatXmlString(Arquivo) & NfceUtilities.FormatXmlString(Mensagem_cancelamento) & StringResources.GetCachedString(1276429249)
                Return True
            Else
                ' Erro, de sistema, fora esquema, erro local, erro município
                Dim Detalhes As String = String.Empty
                ' The failure is logged with the note number, series, status, message and request.
                ' Detalhes, passed into WriteLogEntry, is then embedded in Erro.
                NfceUtilities.WriteLogEntry(StringResources.GetCachedString(1276430550) & CStr(Nota.Header.Number) & StringResources.GetCachedString(1276644595) & Nota.Header.Series & StringResources.GetCachedString(1276641359) & CStr(Status) & StringResources.GetCachedString(1276645201) & Mensagem & StringResources.GetCachedString(1276430378) & arq_entrada, Status, True, Detalhes)
                Erro = StringResources.GetCachedString(1276427390) & CStr(Status) & StringResources.GetCachedString(1276645201) & Mensagem & StringResources.GetCachedString(1276430391) & Detalhes & StringResources.GetCachedString(1276641373)
                Return False
            End If
        Catch ex As Exception
            Erro = NfceUtilities.GetErrorMessage(ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The numeric code is turned into a state abbreviation, then trimmed and upper-cased before
    ''' matching. Only one abbreviation and one Usuario value are recognised, and Homologacao
    ''' chooses between the test and production service classes. Any other abbreviation falls
    ''' through to the generic unsupported-municipality error.
    ''' </summary>
    Private Function ObtenhaWebservice(ByVal Municipio As Byte, ByVal Usuario As String, ByVal Homologacao As Boolean, ByRef Erro As String) As SoapHttpClientProtocol
        Try
            Select Case UCase(Trim(NfceUtilities.FormatUfSigla(CInt(Municipio))))
                Case StringResources.GetCachedString(1276964519)
                    Select Case Usuario
                        Case StringResources.GetCachedString(1277145651)
                            If Homologacao = True Then                   ' Homologação
                                Return New QUAVOTRA.ws_nfse.rs.caxias.nfsehomol.ServicosService
                            Else
                                Return New QUAVOTRA.ws_nfse.rs.caxias.nfse.ServicosService
                            End If
                        Case Else
                            Erro = StringResources.GetCachedString(1276430080) & Usuario & StringResources.GetCachedString(1276430101) & CStr(Municipio) & StringResources.GetCachedString(1276430406)
                            Return Nothing
                    End Select
            End Select
            '
            Erro = StringResources.GetCachedString(1276427336) & CStr(Municipio) & StringResources.GetCachedString(1276430782)
            Return Nothing
            '
        Catch ex As Exception
            Erro = NfceUtilities.GetErrorMessage(ex)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Uses the same mapping and classes as ObtenhaWebservice for the query stage; only the error
    ''' suffixes differ.
    ''' </summary>
    Private Function ObtenhaWebserviceConsulta(ByVal Municipio As Byte, ByVal Usuario As String, ByVal Homologacao As Boolean, ByRef Erro As String) As SoapHttpClientProtocol
        Try
            Select Case UCase(Trim(NfceUtilities.FormatUfSigla(CInt(Municipio))))
                Case StringResources.GetCachedString(1276964519)
                    Select Case Usuario
                        Case StringResources.GetCachedString(1277145651)
                            If Homologacao = True Then                   ' Homologação
                                Return New QUAVOTRA.ws_nfse.rs.caxias.nfsehomol.ServicosService
                            Else

                                Return New QUAVOTRA.ws_nfse.rs.caxias.nfse.ServicosService
                            End If
                        Case Else
                            Erro = StringResources.GetCachedString(1276430080) & Usuario & StringResources.GetCachedString(1276430101) & CStr(Municipio) & StringResources.GetCachedString(1276429271)
                            Return Nothing
                    End Select
            End Select
            '
            Erro = StringResources.GetCachedString(1276427336) & CStr(Municipio) & StringResources.GetCachedString(1276429078)
            Return Nothing
            '
        Catch ex As Exception
            Erro = NfceUtilities.GetErrorMessage(ex)
            Return Nothing
        End Try
    End Function
End Class
