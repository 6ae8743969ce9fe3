' Downloads one NF-e by its key and returns the decompressed document XML. DownloadDFe checks the
' key, selects a certificate, normalizes the state to its numeric code, builds a downloadNFe
' request and sends it through DFeListarDocs.ListarBase. On cStat 138 to 140 it finds the
' Node.ksResDoc element and takes its Base64 text only when the element name equals Node.kszipxml.
' It then decodes that text to bytes and un-gzips it into sXMLDistribuicaoOk. Messages return
' through the ByRef sErrosRetorno.
Imports System.Xml
Imports System.Web.Services.Protocols
Imports NORRARA
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util

Namespace Quadatro.Recursos.Faturamento.NFE.WebServices
    <System.Security.SecuritySafeCritical>
    Public NotInheritable Class DFeDownloadDoc

        Public Function DownloadDFe(ByVal cUF As String, ByVal sChaveNFe As String, ByVal sCNPJ As String,
                                    ByVal bAmbienteHomologacao As Boolean, Optional ByRef sIDSubjectCertificado As String = "",
                                    Optional ByRef sErrosRetorno As String = "", Optional ByRef sXMLDistribuicaoOk As String = "") As Boolean
            ' Only an empty or blank key is rejected; key length and digits are not checked, and
            ' sCNPJ goes into the request as given.
            Try
                ' verifica se o chave da nfe foi preenchido
                If Trim(sChaveNFe) = String.Empty Then
                    sErrosRetorno = "Informar a chave de uma Nota Fiscal válida!"
                    Return False
                End If

                ' seleciona o certificado ID(subject name)
                Dim sCertificadoSubject As String = sIDSubjectCertificado

                Dim oCertificado As CertificadoDigital
                Dim sErrosCert As String = String.Empty
                Dim xRetDocumentos As System.Xml.XmlNode

                oCertificado = CertificadoDigital.SelecionarCertificado(sCertificadoSubject, sErrosCert)
                If oCertificado Is Nothing Then
                    sErrosRetorno = "Não foi possível selecionar um Certificado Digital. Favor verificar!"
                    Return False
                End If

                ' carrega os dados do certificado
                sIDSubjectCertificado = oCertificado.oCertificado.Subject
                ' converte o código do estado
                If Not IsNumeric(cUF) Then
                    cUF = FuncoesNFe.RetornaCodigoIBGEUF(cUF)
                End If

                Dim xml As New XmlDocument

                Dim sXMLDados As String
                sXMLDados = String.Empty

                ' pedido de download da nota fiscal eletronica
                sXMLDados = "<downloadNFe versao=""1.00"" xmlns=""" & FuncoesNFe.ksNFe & """>" & _
                            "<tpAmb>" & If(bAmbienteHomologacao, 2, 1) & "</tpAmb>" & _
                            "<verAplic>QUAVOTRA.1.0</verAplic>" & _
                            "<cUFAutor>" & cUF & "</cUFAutor>" & _
                            "<CNPJ>" & sCNPJ & "</CNPJ>" & _
                            "<chNFe>" & sChaveNFe & "</chNFe>" & _
                            "</downloadNFe>"

                xml.LoadXml(sXMLDados)

                Dim sXMLRetorno As String
                sXMLRetorno = String.Empty
                Dim cstat As String
                Dim icstat As Int32
                Dim xmotivo As String
                ' conversão de binário para string e vice-versa
                Dim sreto As String
                Dim bret As Byte()
                Dim xerro As System.Exception

                ' ListarBase receives the parsed request root and the numeric state; a Nothing
                ' result ends the call, with any message arriving through sErrosRetorno.
                xRetDocumentos = DFeListarDocs.ListarBase(oCertificado, xml.DocumentElement, CByte(Val(cUF)), bAmbienteHomologacao, sErrosRetorno)
                oCertificado = Nothing
                If xRetDocumentos Is Nothing Then
                    Return False
                End If
                sXMLRetorno = xRetDocumentos.OuterXml

                ' verifica o retorno
                cstat = XHtml.LerTag("cStat", sXMLRetorno, True)
                icstat = Val(cstat)
                xmotivo = XHtml.LerTag("xMotivo", sXMLRetorno, True)
                ' Accepts any cStat from 138 through 140 inclusive: 139 proceeds to extraction,
                ' while 137, or 0 from a missing tag, gives the "Falha" message.
                If icstat >= 138 And icstat <= 140 Then
                    xRetDocumentos = xRetDocumentos.SelectSingleNode(".//*[local-name()='" & Node.ksResDoc & "']")
                    ' The element is searched by local name anywhere below the response, so
                    ' namespace prefixes do not matter. If it is absent or named differently, an
                    ' empty string goes on to decoding.
                    Dim sBase64 As String = If(xRetDocumentos Is Nothing OrElse xRetDocumentos.Name <> Node.kszipxml, String.Empty, xRetDocumentos.InnerText)
                    sXMLRetorno = String.Empty
                    xerro = Nothing
                    sreto = Conversoes.ConverteDeBase64(sBase64, xerro)
                    xerro = Nothing
                    bret = Conversoes.ConverteStringParaBytes(sreto, xerro)
                    ' The Base64 text becomes a string, then bytes, then UnGzip writes the
                    ' decompressed XML into sXMLRetorno, which was cleared just before. A False
                    ' from UnGzip ends the call with its message in sErrosRetorno.
                    If Not ArquivosZip.UnGzip(bret, sXMLRetorno, False, sErrosRetorno) Then
                        xRetDocumentos = Nothing
                        Return False
                    End If
                    xRetDocumentos = Nothing
                    sXMLDistribuicaoOk = sXMLRetorno
                    Return True
                Else
                    sErrosRetorno = "Falha: [" & icstat & " - " & xmotivo & "] !"
                    xRetDocumentos = Nothing
                    Return False
                End If

            Catch Ex As Exception
                sErrosRetorno = FuncoesNFe.TraduzErrosRetornoWebServices(Ex)
                Return False
            End Try
        End Function

    End Class

End Namespace
