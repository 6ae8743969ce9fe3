' Lists documents of interest to a CNPJ from a distribution SOAP service, page by page by NSU.
' ListarDFe selects a certificate, builds a distDFeInt request and passes it to ListarBase.
' ListarBase picks the homologation or production client, sets it up with the certificate and
' returns the response node. ListarDFe then reads cStat, indCont and ultNSU from the response to
' decide whether to return the list, ask for the next page or stop with an error message.
' DFeInfoDocs describes one listed document.
Imports System.Xml

Namespace Quadatro.Recursos.Faturamento.NFE.WebServices
    <Security.SecuritySafeCritical()> _
    Public NotInheritable Class DFeListarDocs

#Region " Estruturas "

        ''' <summary>
        ''' Fields declared with Dim inside a Structure are Public, so every member here is open to
        ''' callers.
        ''' </summary>
        Public Structure DFeInfoDocs
            Dim TipoDFe As NFE.Util.TiposDFe
            ''' <summary>
            ''' Any TipoDFe value outside the six listed cases yields "Indefinido".
            ''' </summary>
            Public ReadOnly Property DescricaoTipoDFe As String
                Get
                    Select Case TipoDFe
                        Case NFE.Util.TiposDFe.modNFe : Return "NF-e"
                        Case NFE.Util.TiposDFe.modCTe : Return "CT-e"
                        Case NFE.Util.TiposDFe.modMDFe : Return "MDF-e"
                        Case NFE.Util.TiposDFe.modCFe : Return "CF-e"
                        Case NFE.Util.TiposDFe.modNFCe : Return "NFC-e"
                        Case NFE.Util.TiposDFe.modNFSe : Return "NFS-e"
                        Case Else : Return "Indefinido"
                    End Select
                End Get
            End Property
            Dim UF As String
            Dim ChaveDFe As String
            Dim Serie As String
            Dim Numero As Integer
            Dim EmitenteNome As String
            Dim EmitenteDoc1 As String
            Dim ValorDoc As Double
            Dim DataEm As Date
            Dim SituacaoSEFAZ As NFE.Util.EstruturaNFe.NFeSituacaoNF
            Dim SituacaoConfirmacao As NFE.Util.EstruturaNFe.NFeSituacaoConfirmacao
            Dim XmlAutorizacao As String
        End Structure

#End Region

#Region " Métodos "

        ''' <summary>
        ''' Returns True only when a response carries cStat 138, and then puts that response in
        ''' sXmlRetornoLista; every other exit returns False with sErrosRetorno filled. The chosen
        ''' certificate's subject is written back to sIDSubjectCertificado so later calls reuse it.
        ''' The Nothing default for ultNSU is 0 for a Long.
        ''' </summary>
        Public Function ListarDFe(ByVal cUF As String, ByVal sCNPJ As String, ByVal bAmbienteHomologacao As Boolean, Optional ByVal ultNSU As Long = Nothing, Optional ByRef sIDSubjectCertificado As String = "", Optional ByRef sErrosRetorno As String = "", Optional ByRef sXmlRetornoLista As String = "") As Boolean
            Dim sXML_Retorno As String
            Dim cr As QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.CertificadoDigital

            Try
                Dim iTipoAmbiente As Integer
                Dim sTexto_Ana As String

                ' Each pass sends one request. The certificate is selected again on every pass
                ' because cr is cleared after each request.
                Do
                    cr = NFE.Util.CertificadoDigital.SelecionarCertificado(sIDSubjectCertificado, String.Empty)
                    If cr Is Nothing Then sErrosRetorno = "Não foi possível gerar o certificado digital!" : Return False
                    sIDSubjectCertificado = cr.oCertificado.Subject

                    ' A UF given as letters becomes its numeric IBGE code; without this, Val and
                    ' CByte below would turn it into 0.
                    If Not IsNumeric(cUF) Then
                        cUF = NFE.Util.FuncoesNFe.RetornaCodigoIBGEUF(cUF)
                    End If

                    Dim oDoc As New XmlDocument
                    ' With no resolver, LoadXml does not fetch external resources.
                    oDoc.XmlResolver = Nothing
                    Dim sZML As String = String.Empty

                    ' tpAmb is 2 for homologation and 1 otherwise; ultNSU is formatted by ImpZeros
                    ' to width 15.
                    sZML = "<distDFeInt xmlns=""http://www.portalfiscal.inf.br/nfe"" versao=""1.01""> " & _
                        "<tpAmb>" & If(bAmbienteHomologacao = True, 2, 1) & "</tpAmb> " & _
                        "<cUFAutor>" & cUF & "</cUFAutor> " & _
                        "<CNPJ>" & sCNPJ & "</CNPJ> " & _
                        "<distNSU> " & _
                            "<ultNSU>" & NORRARA.Formatacao.ImpZeros(ultNSU, 15, False, True, False) & "</ultNSU> " & _
                        "</distNSU> " & _
                    "</distDFeInt>"

                    oDoc.LoadXml(sZML)

                    Dim xBase As XmlNode = oDoc.DocumentElement

                    ' ListarBase returns Nothing on failure and has already set sErrosRetorno, so
                    ' the check below just ends the call.
                    Dim oNo As XmlNode = ListarBase(cr, xBase, CByte(Val(cUF)), bAmbienteHomologacao, sErrosRetorno)
                    cr = Nothing

                    If oNo Is Nothing Then Return False

                    sXML_Retorno = oNo.OuterXml
                    oNo = Nothing

                    ' These two values are kept so the message after the loop can report the last
                    ' tpAmb and cStat.
                    iTipoAmbiente = Val(NORRARA.XHtml.LerTag("tpAmb", sXML_Retorno, True, String.Empty, False))
                    sTexto_Ana = NORRARA.XHtml.LerTag("cStat", sXML_Retorno, True, String.Empty, False)

                    If Val(sTexto_Ana) = 138 Then
                        sXmlRetornoLista = sXML_Retorno
                        Return True
                    End If

                    ' Leaves the loop when indCont is not 1 or when the returned ultNSU equals the
                    ' one just sent. For example, sending 0 and getting 0 back exits, so the same
                    ' page is not requested forever.
                    If Val(NORRARA.XHtml.LerTagXml("indCont", sXML_Retorno, StringComparison.CurrentCultureIgnoreCase)) <> 1 OrElse ultNSU = Val(NORRARA.XHtml.LerTagXml("ultNSU", sXML_Retorno, StringComparison.CurrentCultureIgnoreCase)) Then Exit Do

                    ultNSU = Val(NORRARA.XHtml.LerTagXml("ultNSU", sXML_Retorno, StringComparison.CurrentCultureIgnoreCase))

                    ' A returned ultNSU of zero or below also stops paging.
                    If ultNSU <= 0 Then Exit Do

                    ' Lets the UI process messages between requests.
                    NORRARA.Visual.WinForms.Base.DoEvents()
                Loop

                ' Reached only by leaving the loop without a cStat 138 response.
                sErrosRetorno = "Prezado(a) Usuário(a),    Retorno: " & iTipoAmbiente & "         Resultado: " & sTexto_Ana & "." & vbNewLine & vbNewLine & "Dúvidas ou Maiores Informações, Contate Nosso Suporte Técnico."

                cr = Nothing
                Return False
            Catch ex As Exception
                sErrosRetorno = NFE.Util.FuncoesNFe.TraduzErrosRetornoWebServices(ex)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Both branches differ only in the service class. Each client is set up with cr before
        ''' nfeDistDFeInteresse sends xBase. Any exception is turned into a message in sErrosRetorno
        ''' and a Nothing return.
        ''' </summary>
        Friend Shared Function ListarBase(ByRef cr As QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.CertificadoDigital, ByRef xBase As XmlNode, ByVal cUF As Byte, ByVal bAmbienteHomologacao As Boolean, ByRef sErrosRetorno As String) As XmlNode
            Try
                Dim oRet As XmlNode = Nothing
                Dim oSoapClient As Web.Services.Protocols.SoapHttpClientProtocol

                If bAmbienteHomologacao Then
                    oSoapClient = New QUAVOTRA.ws_nfe.an.hom.NFeDistribuicaoDFe.NFeDistribuicaoDFe
                    NFE.Util.FuncoesNFe.InicializarWebServiceNFe(oSoapClient, cr)
                    oRet = CType(oSoapClient, QUAVOTRA.ws_nfe.an.hom.NFeDistribuicaoDFe.NFeDistribuicaoDFe).nfeDistDFeInteresse(xBase)
                Else
                    oSoapClient = New QUAVOTRA.ws_nfe.an.NFeDistribuicaoDFe.NFeDistribuicaoDFe
                    NFE.Util.FuncoesNFe.InicializarWebServiceNFe(oSoapClient, cr)
                    oRet = CType(oSoapClient, QUAVOTRA.ws_nfe.an.NFeDistribuicaoDFe.NFeDistribuicaoDFe).nfeDistDFeInteresse(xBase)
                End If

                Return oRet
            Catch ex As Exception
                sErrosRetorno = NFE.Util.FuncoesNFe.TraduzErrosRetornoWebServices(ex)
                Return Nothing
            End Try
        End Function

#End Region

    End Class
End Namespace
