' Sends a range of RPS numbers as one signed batch to a municipal NFS-e SOAP service and returns
' the request together with the server's reply. SubmitBatch picks a certificate and normalizes the
' inputs. It then builds the request XML from cached string fragments, which it signs through a
' temporary file and reads back. CriarServico picks the client class from the city code, version
' and test flag. SubmitBatch sets up that client and calls RecepcionarLoteRps. Failures come back
' as False, with the reason in the ByRef mensagemErro.
Imports System.Security

<SecuritySafeCritical> _
Public NotInheritable Class NfseBatchSubmitter

    ''' <summary>
    ''' Returns True only when the service answers with non-blank text. In that case retorno is set
    ''' and mensagemErro is cleared. On entry, certificado is what PickCertificate searches with; on
    ''' exit, it holds the chosen certificate's Subject.
    ''' </summary>
    Public Function SubmitBatch(ByVal cidade As String, _
                                ByVal versao As String, _
                                ByVal cnpj As String, _
                                ByVal inscricaoMunicipal As String, _
                                ByVal rpsInicial As Integer, _
                                ByVal rpsFinal As Integer, _
                                ByVal homologacao As Boolean, _
                                ByRef certificado As String, _
                                ByRef mensagemErro As String, _
                                ByRef retorno As String) As Boolean
        Try
            Dim arquivoCertificado As String = certificado
            Dim seletor As CertificateSelector
            seletor = CertificateSelector.PickCertificate(arquivoCertificado, String.Empty, True)
            ' PickCertificate returning Nothing is the only not-found case handled here; the
            ' method stops before any input is touched.
            If (seletor Is Nothing) Then
                mensagemErro = "Arquivo do Certificado Digital não encontrado: "
                Return False
            End If
            ' The signer at the call below receives this Subject, not the original argument, so
            ' both steps refer to the same certificate.
            certificado = seletor.Certificate.Subject
            ' A non-numeric value goes through ParseUfCode so that Val can later yield a number.
            ' CriarServico takes a Byte, so a code above 255 fails on conversion and ends in the
            ' outer Catch.
            If (Not IsNumeric(cidade)) Then cidade = NfceUtilities.ParseUfCode(cidade)
            ' CriarServico matches the exact text "VERSAO 1.0.0", so an input like " versao 1.0.0
            ' " still matches after this step.
            versao = UCase(Trim(versao))
            inscricaoMunicipal = Trim(inscricaoMunicipal)
            ' CNPJ punctuation is removed by So_Numeros, and the digits are then passed to
            ' ImpZeros with width 14.
            cnpj = NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(cnpj, False), 14, False, True, False)
            Dim xmlRequisicao As System.Xml.XmlDocument
            xmlRequisicao = New System.Xml.XmlDocument()
            Dim mens As String
            mens = String.Empty
            NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(rpsInicial, False), 9, False, True, False)
            NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(rpsFinal, False), 9, False, True, False)
            Dim hoje As String
            Dim agora As String
            ' The date formatter's slashes are swapped for hyphens to give a year-month-day value
            ' separated by dashes.
            hoje = NORRARA.Formatacao.Formata_Data(Now.Date, NORRARA.Formatacao.FormatoDatas.AnoMesDia).Replace("/"c, "-"c)
            agora = NORRARA.Formatacao.Formata_Hora(TimeOfDay, False)
            Dim lote As Integer
            ' The batch number is simply the first RPS number of the range.
            lote = rpsInicial
            Dim rpses As String
            rpses = String.Empty
            ' The bounds are inclusive, so 5 to 7 adds three fragments. If rpsFinal is less than
            ' rpsInicial, the loop does not run and rpses stays empty.
            For i As Integer = rpsInicial To rpsFinal
                rpses &= StringResources.GetCachedString(1276431966) & i & StringResources.GetCachedString(1276432309) & inscricaoMunicipal & StringResources.GetCachedString(1276678732)
            Next
            mens = StringResources.GetCachedString(1276432261) & lote & StringResources.GetCachedString(1276432172) & cnpj & StringResources.GetCachedString(1276432153) & hoje & StringResources.GetCachedString(1276432196) & agora & StringResources.GetCachedString(1276431538) & rpses & StringResources.GetCachedString(1276431516)
            Dim arquivoRequi As String
            arquivoRequi = NORRARA.Arquivos.RetornaNovoArquivoTemp("req", ".xml", False, String.Empty)
            Dim cls As XmlFileSigner
            cls = New XmlFileSigner()
            ' Any file already at the temp path is removed so the write below starts from nothing.
            If (NORRARA.Arquivos.ArquivoExiste(arquivoRequi, False)) Then
                NORRARA.Arquivos.ApagarArquivo(arquivoRequi, False, False, String.Empty)
            End If
            NORRARA.Arquivos.GravarArquivoTexto(arquivoRequi, mens, False, False, Nothing, String.Empty)
            ' Signing works on the file in place. On failure, the temp file is deleted and a
            ' default message is used if the signer left mensagemErro blank.
            If (Not cls.SignFileUsingCertificate(arquivoRequi, String.Empty, certificado, mensagemErro, StringResources.GetCachedString(1276431575), String.Empty, String.Empty)) Then
                If Trim(mensagemErro) = String.Empty Then mensagemErro = "Arquivo de Requisicao não gravado"
                NORRARA.Visual.Forms.DoEvents()
                If (NORRARA.Arquivos.ArquivoExiste(arquivoRequi, False)) Then NORRARA.Arquivos.ApagarArquivo(arquivoRequi, False, False, String.Empty)
                Return False
            Else
                If (NORRARA.Arquivos.ArquivoExiste(arquivoRequi, False)) Then
                    ' The signed file content replaces the unsigned text in mens, and the temp
                    ' file is removed after reading.
                    mens = NORRARA.Arquivos.LerArquivoTexto(arquivoRequi, True, Nothing, String.Empty, False)
                    NORRARA.Visual.Forms.DoEvents()
                    NORRARA.Arquivos.ApagarArquivo(arquivoRequi, False, False, String.Empty)
                Else
                    mensagemErro = "Arquivo de Requisicao não gravado"
                    Return False
                End If
            End If
            ' Malformed signed text makes LoadXml throw, which the outer Catch turns into a False
            ' result.
            xmlRequisicao.LoadXml(mens)
            Dim obj As Object
            obj = CriarServico(Val(cidade), versao, homologacao, mensagemErro)
            If (obj Is Nothing) Then Return False
            Dim oRpsString As System.Xml.XmlNode
            Dim tmp As String
            Dim xmlDoc1 As System.Xml.XmlDocument
            Dim strTipoMen As String
            Dim ws As System.Web.Services.Protocols.SoapHttpClientProtocol
            ' obj stays typed as Object, so RecepcionarLoteRps is bound at run time. The settings
            ' below are applied through this typed reference to the same instance.
            ws = obj
            ws.ClientCertificates.Add(seletor.Certificate)
            ws.SoapVersion = Web.Services.Protocols.SoapProtocolVersion.Soap12
            ws.RequestEncoding = System.Text.Encoding.UTF8
            ' This creates a WebProxy with no address and gives it the process's default network
            ' credentials.
            ws.Proxy = New Net.WebProxy()
            ws.Proxy.Credentials = Net.CredentialCache.DefaultCredentials
            tmp = Trim(obj.RecepcionarLoteRps(xmlRequisicao.DocumentElement.OuterXml))
            obj = Nothing
            seletor = Nothing
            If tmp <> String.Empty Then
                xmlDoc1 = New System.Xml.XmlDocument
                xmlDoc1.LoadXml(tmp)
                strTipoMen = "<mensagens>"
                For Each oRpsString In xmlDoc1.ChildNodes
                    If LCase(oRpsString.Name) = "mensagem" Then
                        strTipoMen = strTipoMen & "<mensagem>" & oRpsString.Value & "</mensagem>"
                    End If
                Next
                ' retorno holds the signed request root followed by the formatted response, both
                ' wrapped in one arquivo element.
                retorno = "<arquivo>" & xmlRequisicao.DocumentElement.OuterXml & NfceUtilities.FormatXmlString(tmp) & "</arquivo>"
                mensagemErro = String.Empty
                Return True
            Else
                mensagemErro = "Nenhuma resposta do servidor Sefin"
                Return False
            End If
        Catch ex As Exception
            ' Any exception, from XML loading, signing, conversion or the SOAP call, becomes a
            ' message here instead of propagating.
            mensagemErro = NfceUtilities.GetErrorMessage(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Only one state (Caxias do Sul's) and one service version are mapped. The test flag picks the homologation
    ''' endpoint.
    ''' </summary>
    Private Function CriarServico(ByVal codigoCidade As Byte, _
                                  ByVal versao As String, _
                                  ByVal homologacao As Boolean, _
                                  ByRef mensagemErro As String) As System.Web.Services.Protocols.SoapHttpClientProtocol
        Try
            Dim nomeCidade As String
            ' The numeric code is turned back into a sigla and uppercased before the single
            ' comparison. Any other code gets the "não programada" message below.
            nomeCidade = UCase(Trim(NfceUtilities.FormatUfSigla(codigoCidade)))
            If nomeCidade = StringResources.GetCachedString(1276964519) Then
                Select Case versao
                    Case "VERSAO 1.0.0"
                        If (homologacao) Then
                            Return New QUAVOTRA.ws_nfse.rs.caxias.nfsehomol.ServicosService()
                        End If
                        Return New QUAVOTRA.ws_nfse.rs.caxias.nfse.ServicosService()
                    Case Else
                        ' The message reports the numeric code rather than the sigla, next to the
                        ' normalized version text.
                        mensagemErro = "Versão do webService " & versao & " para a cidade " & codigoCidade & " não programado."
                        Return Nothing
                End Select
            Else
                mensagemErro = "Cidade " & codigoCidade & " não programada."
                Return Nothing
            End If
        Catch ex As Exception
            mensagemErro = NfceUtilities.GetErrorMessage(ex)
            Return Nothing
        End Try
    End Function
End Class
