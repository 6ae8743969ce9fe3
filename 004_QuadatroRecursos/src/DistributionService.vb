' Downloads fiscal document distribution data from a SOAP web service, asking by sequence number
' (NSU) and moving to a number read back from each response until a reply with status 138 arrives
' or the loop stops. TryDownloadDocuments picks a certificate, builds the request XML from cached
' string fragments and passes its root element to QueryDistribution. QueryDistribution chooses the
' production or homologation client, configures it with the certificate and sends the request.
' Failures are reported through the ByRef Erro string, not exceptions, since both methods catch
' every exception.
Imports NORRARA

<System.Security.SecuritySafeCritical>
Public NotInheritable Class DistributionService

#Region "Adiciona Resumo Por NSU"
    ''' <summary>
    ''' Mutable value type: assigning it copies all fields, so changing a copy leaves the original
    ''' unchanged.
    ''' </summary>
    Public Structure DistributionRecord
        Public Source As BarcodeKind
        Public AccessKey As String
        Public Name As String
        Public Description As String
        Public Code As Integer
        Public Status As String
        Public Message As String
        Public Amount As Double
        Public IssuedAt As Date
        Public Kind As FiscalTextWriter.ProtocolFlag
        Public Mode As FiscalTextWriter.ResponseEnvelope
        Public Payload As String
    End Structure
#End Region

    ''' <summary>
    ''' Busca as Notas de Distribuição de DFe a partir do NSU informado.
    ''' </summary>
    ''' <param name="CodigoUf"></param>
    ''' <param name="CnpjCpf"></param>
    ''' <param name="Homologacao"></param>
    ''' <param name="Nsu">Últimos NSU buscado.</param>
    ''' <param name="NomeCertificado">Certificado a utilizar; retorna o Subject do certificado escolhido.</param>
    ''' <param name="Erro">Resultado do erro ao buscar NFe.</param>
    ''' <param name="XmlResposta">XML retornado pelo webservice quando a execução for bem sucedida.</param>
    Public Function TryDownloadDocuments(ByVal CodigoUf As String, ByVal CnpjCpf As String, ByVal Homologacao As Boolean,
                               ByVal Nsu As Long, ByRef NomeCertificado As String, ByRef Erro As String,
                               ByRef XmlResposta As String) As Boolean
        Try
            Dim Certificado As CertificateSelector
            Dim xNode As System.Xml.XmlNode
            Dim Documento As System.Xml.XmlDocument
            Dim XmlStr As String
            Dim cStat As Integer
            Dim xMotivo As String
            Dim textBuffer As String

            Do

                ' From the second pass on, NomeCertificado holds the subject written below, so
                ' later passes select by that subject.
                Certificado = CertificateSelector.PickCertificate(NomeCertificado, String.Empty, True)
                If Certificado Is Nothing Then
                    Erro = StringResources.GetCachedString(1276388171)
                    Return False
                End If

                ' Written back at once, so the caller sees the chosen subject even when a later
                ' step fails.
                NomeCertificado = Certificado.Certificate.Subject

                ' A state given as text is converted here; after the first pass it is numeric, so
                ' the conversion happens at most once.
                If Not IsNumeric(CodigoUf) Then
                    CodigoUf = CStr(NfceUtilities.ParseUfCode(CodigoUf))
                End If

                Documento = New System.Xml.XmlDocument
                XmlStr = String.Empty
                ' The environment digit is 2 for homologation and 1 otherwise; Nsu is formatted by
                ' ImpZeros to width 15.
                XmlStr = StringResources.GetCachedString(1276427726) & If(Homologacao, 2, 1) & StringResources.GetCachedString(1276427636) & CodigoUf & StringResources.GetCachedString(1276427597) & CnpjCpf & StringResources.GetCachedString(1276426786) & Formatacao.ImpZeros(CStr(Nsu), 15, False, True, False) & StringResources.GetCachedString(1276426813)
                Documento.LoadXml(XmlStr)

                ' CByte throws OverflowException for a value above 255, which the outer handler
                ' turns into Erro.
                xNode = QueryDistribution(Certificado, Documento.DocumentElement, CByte(Val(CodigoUf)), Homologacao, Erro)

                Certificado = Nothing
                ' QueryDistribution has already set Erro when it caught an exception.
                If xNode Is Nothing Then
                    Return False
                End If

                textBuffer = xNode.OuterXml
                xNode = Nothing

                ' Val yields 0 for a missing or non-numeric tag, so such a reply never matches
                ' 138.
                cStat = CInt(Val(XHtml.LerTag(StringResources.GetCachedString(1276390605), textBuffer, True, String.Empty, False)))
                xMotivo = XHtml.LerTag(StringResources.GetCachedString(1276390617), textBuffer, True, String.Empty, False)

                ' Only status 138 counts as success, and the whole reply is returned unparsed.
                If cStat = 138 Then
                    XmlResposta = textBuffer
                    Return True
                End If

                ' The loop goes on only while this tag reads exactly 1; any other value ends with
                ' the error built after the loop.
                If Val(XHtml.LerTagXml(StringResources.GetCachedString(1276426852), textBuffer, StringComparison.CurrentCultureIgnoreCase)) <> 1 Then
                    Exit Do
                End If

                ' If the number read back equals the one just sent, another request would repeat
                ' it, so the loop stops.
                If Nsu = Val(XHtml.LerTagXml(StringResources.GetCachedString(1276395631), textBuffer, StringComparison.CurrentCultureIgnoreCase)) Then
                    Exit Do
                End If

                Nsu = CLng(Val(XHtml.LerTagXml(StringResources.GetCachedString(1276395631), textBuffer, StringComparison.CurrentCultureIgnoreCase)))
                ' A zero or negative number also ends the loop.
                If Nsu <= 0 Then Exit Do

                ' Lets the UI process messages between successive web service calls.
                Visual.Forms.DoEvents()

            Loop

            ' Built from the status and reason of the last reply received.
            Erro = StringResources.GetCachedString(1276427390) & cStat & StringResources.GetCachedString(1276645201) & xMotivo & StringResources.GetCachedString(1276641373)

            Certificado = Nothing
            Return False
        Catch ex As Exception
            Erro = NfceUtilities.GetErrorMessage(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the service's reply node, or Nothing with Erro set when any exception occurs; on
    ''' success Erro is left untouched.
    ''' </summary>
    Friend Shared Function QueryDistribution(ByRef [Certificado] As CertificateSelector,
ByRef Nodo As System.Xml.XmlNode, ByVal Tipo As Byte,
           ByVal Homologacao As Boolean,
ByRef Erro As String) As System.Xml.XmlNode
        Try
            Dim Retorno As System.Xml.XmlNode = Nothing
            Dim xmsOBJFirma As System.Web.Services.Protocols.SoapHttpClientProtocol
            ' Both branches differ only in the client class; each is configured with the same
            ' certificate before the call.
            If (Homologacao = False) Then

                xmsOBJFirma = New QUAVOTRA.ws_nfe.an.NFeDistribuicaoDFe.NFeDistribuicaoDFe

                NfceUtilities.ConfigureSoapClient([xmsOBJFirma], [Certificado])

                ' The cast is needed because the variable is typed as the base
                ' SoapHttpClientProtocol, which has no nfeDistDFeInteresse member.
                Retorno = CType(xmsOBJFirma, QUAVOTRA.ws_nfe.an.NFeDistribuicaoDFe.NFeDistribuicaoDFe).nfeDistDFeInteresse(Nodo)

            Else

                xmsOBJFirma = New QUAVOTRA.ws_nfe.an.hom.NFeDistribuicaoDFe.NFeDistribuicaoDFe

                NfceUtilities.ConfigureSoapClient([xmsOBJFirma], [Certificado])

                Retorno = CType(xmsOBJFirma, QUAVOTRA.ws_nfe.an.hom.NFeDistribuicaoDFe.NFeDistribuicaoDFe).nfeDistDFeInteresse(Nodo)

            End If

            Return Retorno
        Catch ex As Exception
            Erro = NfceUtilities.GetErrorMessage(ex)
            Return Nothing
        End Try
    End Function
End Class
