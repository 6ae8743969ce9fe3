' Cancels a service invoice through a city SOAP service. CancelarNF selects a certificate and
' normalizes UF, city, CPF/CNPJ and key. It builds a cancelarNfse request and writes it to a
' temporary file so AssinaturaDigital.NFeAssinarXml can sign it, then reads the signed XML back.
' It wraps that XML in a SOAP envelope and sends it through the client that SelecionarWebService
' picks for the state and city. The Situacao code in the reply decides the outcome: 100 is
' success, and 200 passes the service's descriptions back as the error.
Imports System.Xml

Namespace Quadatro.Recursos.Faturamento.NFE.WebServices
    <Security.SecuritySafeCritical()> _
    Public NotInheritable Class NFSeCancelamentoNF

#Region " Enumerações "

        ''' <summary>
        ''' The numeric value is written as the text of the Cancelamento element; for example, Erro
        ''' sends 2.
        ''' </summary>
        Public Enum MotivosCancelamentoNFSe
            Cancelado = 1
            Erro = 2
        End Enum

#End Region

#Region " Métodos "

        ''' <summary>
        ''' Returns True only for Situacao 100. Situacao 200 and any other code fall through to the
        ''' end and return the Function's default, False.
        ''' </summary>
        Public Function CancelarNF(ByVal cUF As String, ByVal sCidade As String, ByVal sCNPJEmitente As String, ByVal bTipoPF As Boolean, ByVal sChaveNFe As String, ByVal iMotivo As MotivosCancelamentoNFSe, ByVal bAmbienteHomologacao As Boolean, Optional ByRef sIDSubjectCertificado As String = "", Optional ByRef sErrosRetorno As String = "", Optional ByRef sXMLDistribuicaoOk As String = "") As Boolean
            Try
                Dim cr As QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.CertificadoDigital = NFE.Util.CertificadoDigital.SelecionarCertificado(sIDSubjectCertificado, String.Empty)
                If cr Is Nothing Then sErrosRetorno = "Não foi possível gerar o certificado digital!" : Return False
                sIDSubjectCertificado = cr.oCertificado.Subject

                If Not IsNumeric(cUF) Then
                    cUF = NFE.Util.FuncoesNFe.RetornaCodigoIBGEUF(cUF)
                End If

                ' Uppercased and trimmed because SelecionarWebService compares it with an
                ' uppercase literal.
                sCidade = UCase(Trim(sCidade))

                ' Non-digits are removed first, then ImpZeros brings the value to 11 characters
                ' for a person (bTipoPF) or 14 otherwise.
                sCNPJEmitente = NORRARA.Formatacao.So_Numeros(sCNPJEmitente, False)
                If bTipoPF Then
                    sCNPJEmitente = NORRARA.Formatacao.ImpZeros(sCNPJEmitente, 11, False, True, False)
                Else
                    sCNPJEmitente = NORRARA.Formatacao.ImpZeros(sCNPJEmitente, 14, False, True, False)
                End If

                sChaveNFe = UCase(Trim(sChaveNFe))
                ' After trimming, the key must be non-empty and exactly 39 characters long.
                If Trim(sChaveNFe) = String.Empty Then sErrosRetorno = "Informe uma chave de NFe para consultas de status." : Return False
                If Len(sChaveNFe) <> 39 Then sErrosRetorno = "A NFe ou CTe deve conter uma chave de acesso válida com 39 dígitos numéricos." : Return False

                Dim oDoc As New XmlDocument
                oDoc.XmlResolver = Nothing
                Dim sXML As String = String.Empty
                Dim sArquivo As String

                ' The child elements are put in no namespace with xmlns="", while the root uses
                ' the p1 prefix; the signer later looks for the tag by that prefixed name.
                sXML = "<p1:cancelarNfse xmlns:p1=""http://www.abrasf.org.br/nfse.xsd"">" & _
                        "<NumeroNfse xmlns="""">" & sChaveNFe & "</NumeroNfse>" & _
                        "<CpfCnpj xmlns="""">" & sCNPJEmitente & "</CpfCnpj>" & _
                        "<Cancelamento xmlns="""">" & iMotivo & "</Cancelamento>" & _
                    "</p1:cancelarNfse>"


                ' The signer works on a file, so the request goes through a temporary file; any
                ' file already at that path is deleted before writing.
                sArquivo = NORRARA.Arquivos.RetornaNovoArquivoTemp("tmpXML_NFeCancelEnv", ".xml", False, String.Empty)
                Dim oAp As New QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.AssinaturaDigital

                If NORRARA.Arquivos.ArquivoExiste(sArquivo, False) Then NORRARA.Arquivos.ApagarArquivo(sArquivo, False, False, String.Empty)
                NORRARA.Arquivos.GravarArquivoTexto(sArquivo, sXML, False, False, Nothing, String.Empty)

                ' The signer gets the file, the certificate subject and the tag to sign; on
                ' failure it may fill sErrosRetorno, which is kept.
                Dim bDoc As Boolean = oAp.NFeAssinarXml(sArquivo _
                                                        , String.Empty _
                                                        , sIDSubjectCertificado _
                                                        , sErrosRetorno _
                                                        , "p1:cancelarNfse" _
                                                        , String.Empty, String.Empty)

                ' The generic message is used only if the signer left none; the temporary file is
                ' deleted on this path too.
                If bDoc = False Then
                    If Trim(sErrosRetorno) = String.Empty Then sErrosRetorno = "Ocorreram erros ao assinar documento eletrônico da NF-e."
                    NORRARA.Visual.WinForms.Base.DoEvents()
                    If NORRARA.Arquivos.ArquivoExiste(sArquivo, False) Then NORRARA.Arquivos.ApagarArquivo(sArquivo, False, False, String.Empty)
                    Return False
                Else
                    If NORRARA.Arquivos.ArquivoExiste(sArquivo, False) Then
                        ' The signed XML replaces sXML before the file is deleted. A missing file
                        ' after a reported success is treated as a signing failure.
                        sXML = NORRARA.Arquivos.LerArquivoTexto(sArquivo, True, Nothing, String.Empty, False)
                        NORRARA.Visual.WinForms.Base.DoEvents()
                        NORRARA.Arquivos.ApagarArquivo(sArquivo, False, False, String.Empty)
                    Else
                        sErrosRetorno = "Ocorreram erros ao assinar documento eletrônico da NF-e."
                        Return False
                    End If
                End If

                ' oDoc parses the whole envelope, so its DocumentElement below is the Envelope.
                ' The Envelope is both the string sent and the request stored on success.
                sXML = "<soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"">  <soap:Body> " & sXML & "</soap:Body></soap:Envelope>"
                oDoc.LoadXml(sXML)

                ' Returns Nothing for an unmapped state or city, with sErrosRetorno already set.
                Dim oSoapClient As Object = SelecionarWebService(CByte(Val(cUF)), sCidade, bAmbienteHomologacao, sErrosRetorno)
                If oSoapClient Is Nothing Then Return False

                ' Sets client-certificate authentication, SOAP 1.2, UTF-8 requests and a proxy
                ' that uses the default credentials.
                With CType(oSoapClient, Web.Services.Protocols.SoapHttpClientProtocol)
                    .ClientCertificates.Add(cr.oCertificado)
                    .SoapVersion = Web.Services.Protocols.SoapProtocolVersion.Soap12
                    .RequestEncoding = System.Text.Encoding.UTF8
                    .Proxy = New System.Net.WebProxy
                    .Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials
                End With

                ' oSoapClient is typed Object, so cancelarNotaFiscal is bound at run time. This lets it work
                ' with either service class from SelecionarWebService.
                Dim sXML_Retorno As String = oSoapClient.cancelarNotaFiscal(oDoc.DocumentElement.OuterXml)
                oSoapClient = Nothing

                ' Val turns a non-numeric Situacao into 0, which lands in Case Else.
                Dim iCodigoRetorno As Integer = Val(NORRARA.XHtml.LerTag("Situacao", sXML_Retorno, True, String.Empty, False))
                Dim sTextoRetorno As String = NFE.Util.FuncoesNFe.RetornaTextoTodasTags(sXML_Retorno, "Descricao")
                Select Case iCodigoRetorno
                    Case 100
                        ' Puts the sent envelope and the reply's outer XML side by side inside one
                        ' ret element.
                        sXMLDistribuicaoOk = "<ret>" & oDoc.DocumentElement.OuterXml & NFE.Util.FuncoesNFe.RetornaOuterXml(sXML_Retorno) & "</ret>"

                        sErrosRetorno = String.Empty
                        cr = Nothing
                        Return True
                    Case 200
                        sErrosRetorno = sTextoRetorno
                    Case Else
                        'Nenhum status válido encontrado.
                End Select

                cr = Nothing
            Catch ex As Exception
                sErrosRetorno = NFE.Util.FuncoesNFe.TraduzErrosRetornoWebServices(ex)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Turns the IBGE code back into a UF abbreviation, then matches the city to a service
        ''' class, with different classes for homologation and production. The base client type is
        ''' returned, and CancelarNF holds it as Object for late binding.
        ''' </summary>
        Private Function SelecionarWebService(ByVal cUF As Byte, ByVal sCidade As String, ByVal AmbienteHomologacao As Boolean, ByRef sErrosRetorno As String) As Web.Services.Protocols.SoapHttpClientProtocol
            Try
                Select Case UCase(Trim(NFE.Util.FuncoesNFe.RetornaUFPeloCodigoIBGE(cUF)))
                    Case "RS"
                        ' sCidade must already be uppercased and trimmed, as CancelarNF does
                        ' before calling.
                        Select Case sCidade
                            Case "CAXIAS DO SUL"
                                If AmbienteHomologacao Then
                                    Return New QUAVOTRA.ws_nfse.rs.caxias.nfsehomol.ServicosPortService
                                Else
                                    Return New QUAVOTRA.ws_nfse.rs.caxias.nfseantigo.ServicosService
                                End If
                            Case Else
                                sErrosRetorno = "Ainda não é possível trabalhar com NF-e/CT-e para o município de " & sCidade & ", localizado no Estado com registro de código " & cUF & "."
                                Return Nothing
                        End Select
                    Case Else
                        sErrosRetorno = "Ainda não é possível trabalhar com NF-e/CT-e para o Estado com registro de código " & cUF & "."
                        Return Nothing
                End Select
            Catch ex As Exception
                sErrosRetorno = NFE.Util.FuncoesNFe.TraduzErrosRetornoWebServices(ex)
                Return Nothing
            End Try
        End Function

#End Region

    End Class
End Namespace
