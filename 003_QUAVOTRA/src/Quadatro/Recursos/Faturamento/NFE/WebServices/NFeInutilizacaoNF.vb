' Requests the voiding (inutilização) of a range of NF-e numbers from a state's tax web service.
' The public InutilizarNF validates the reason and picks a digital certificate. It normalises the
' state code, CNPJ, series and numbers, then builds the inutNFe request and signs it through a
' temporary file. The private overload of the same name chooses a SOAP proxy by state abbreviation
' and environment, binds the certificate to it and sends the signed element. Back in the public
' method, the response's cStat decides success; on success the signed request and the response are
' wrapped together in a procInutNFe document returned through a ByRef parameter.
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util
Imports NORRARA

Namespace Quadatro.Recursos.Faturamento.NFE.WebServices

    ''' <summary>
    ''' Marks the class as security-safe-critical under .NET code access security, so transparent
    ''' callers can reach members that do certificate, file and network work.
    ''' </summary>
    <Security.SecuritySafeCritical>
    Public NotInheritable Class NFeInutilizacaoNF

        ''' <summary>
        ''' Returns True only when the service answers with cStat 102; every other path returns
        ''' False with a message in sErrosRetorno. cUF may be an IBGE numeric code or a state
        ''' abbreviation. sIDSubjectCertificado is read to select the certificate and then rewritten
        ''' with the chosen certificate's subject. sXMLDistribuicaoOk is set only on success.
        ''' Exceptions are caught and turned into text, so none escapes this method.
        ''' </summary>
        Public Function InutilizarNF(ByVal cUF As String,
                                     ByVal sCNPJEmitente As String,
                                     ByVal sSerieNF As String,
                                     ByVal iNumeroNF As Integer,
                                     ByVal iNumeroNFFim As Integer,
                                     ByVal sMotivo As String,
                                     ByVal bAmbienteHomologacao As Boolean,
                                     Optional ByRef sIDSubjectCertificado As String = "",
                                     Optional ByRef sErrosRetorno As String = "",
                                     Optional ByRef sXMLDistribuicaoOk As String = "") As Boolean


            'https://www.nfe.fazenda.gov.br/portal/v2/relatorio.aspx?p=jHY2t50oVAk=

            Try

                ' Accents and symbols are stripped and the text trimmed before the length check,
                ' so only what survives this cleaning counts toward the minimum and goes into
                ' xJust.
                sMotivo = Trim(Formatacao.Tira_Simbolos(Formatacao.Tira_Acentos(sMotivo)))

                ' A reason that reaches 15 characters only because of symbols or surrounding
                ' spaces can still be rejected here, before any certificate or file work happens.
                If Len(sMotivo) < 15 Then
                    sErrosRetorno = "O Motivo não pode ter menos de 15 caracteres."
                    Return False
                End If

                ' The subject passed in, empty by default, goes to SelecionarCertificado; a
                ' Nothing result stops the process before any file or network work.
                Dim oCertificado As CertificadoDigital = CertificadoDigital.SelecionarCertificado(sIDSubjectCertificado)

                If oCertificado Is Nothing Then
                    sErrosRetorno = "Problemas ao selecionar o certificado digital. É possível que o certificado ainda não foi instalado no repositório de certificados."
                    Return False
                End If

                ' The selected certificate's subject is written back to the ByRef argument. The
                ' caller learns which certificate was used, and the signing step below receives
                ' the same subject.
                sIDSubjectCertificado = oCertificado.oCertificado.Subject

                ' An abbreviation such as "SP" becomes the IBGE numeric code here. The Id, the cUF
                ' tag and the Byte passed to the private overload all need the numeric form.
                If Not IsNumeric(cUF) Then cUF = FuncoesNFe.RetornaCodigoIBGEUF(cUF)

                ' Series and CNPJ are reduced to digits and zero-padded to fixed widths of 3 and
                ' 14, e.g. series "1" becomes "001", so the Id below has fixed-width fields.
                sSerieNF = Formatacao.ImpZeros(Formatacao.So_Numeros(sSerieNF), 3)
                sCNPJEmitente = Formatacao.ImpZeros(Formatacao.So_Numeros(sCNPJEmitente), 14)

                Dim oXML As New Xml.XmlDocument
                Dim sXML As String = ""
                Dim oRetorno As Xml.XmlNode

                ' Both numbers are padded to 9 digits for the Id only; the nNFIni and nNFFin tags
                ' below use the raw integers, e.g. 45 is "000000045" in the Id and "45" in the
                ' tag.
                Dim sNumeroNF As String = Formatacao.ImpZeros(Formatacao.So_Numeros(iNumeroNF), 9)
                Dim sNumeroNFFim As String = Formatacao.ImpZeros(Formatacao.So_Numeros(iNumeroNFFim), 9)

                ' The model is fixed at 55 for the Id and the mod tag whatever the series; the
                ' series alone drives the 900 check further down.
                Dim sModelo As String = "55"

                ' The two-digit year comes from the machine's current date, so the request always
                ' carries the current year as seen by this clock.
                Dim sAno As String = Now.Date.ToString("yy")

                ' Id layout is "ID" + state code + year + CNPJ (14) + model (2) + series (3) +
                ' first number (9) + last number (9). With series "001" and range 45 to 50, the
                ' tail reads "55001000000045000000050". A two-digit state code gives 43 characters
                ' in total.
                Dim sIndentificacao As String = "ID" & cUF & sAno & sCNPJEmitente & sModelo & sSerieNF & sNumeroNF & sNumeroNFFim

                ' tpAmb is 2 for homologation and 1 otherwise. The serie tag gets Val of the
                ' padded series, so "001" is sent as 1, and xJust holds at most the first 255
                ' characters of the cleaned reason. The Id attribute on infInut is what the signer
                ' references.
                sXML = "<inutNFe versao=""4.00"" xmlns=""http://www.portalfiscal.inf.br/nfe"">" &
                            "<infInut Id=""" & sIndentificacao & """>" &
                            "<tpAmb>" & If(bAmbienteHomologacao, 2, 1) & "</tpAmb>" &
                            "<xServ>INUTILIZAR</xServ>" &
                            "<cUF>" & cUF & "</cUF>" &
                            "<ano>" & sAno & "</ano>" &
                            "<CNPJ>" & sCNPJEmitente & "</CNPJ>" &
                            "<mod>" & sModelo & "</mod>" &
                            "<serie>" & Val(sSerieNF) & "</serie>" &
                            "<nNFIni>" & iNumeroNF & "</nNFIni>" &
                            "<nNFFin>" & iNumeroNFFim & "</nNFFin>" &
                            "<xJust>" & Left(sMotivo, 255) & "</xJust>" &
                            "</infInut>" &
                            "</inutNFe>"

                ' A fresh temporary path with an inut_ prefix and xml extension. Any file already
                ' there is removed before the unsigned XML is written, because the signer is
                ' handed the path rather than the text.
                Dim sArquivoTemp As String = Arquivos.RetornaNovoArquivoTemp("xml", "inut_", False)

                Dim oAssinaturaDigital As New AssinaturaDigital

                If Arquivos.ArquivoExiste(sArquivoTemp, False) Then Arquivos.ApagarArquivo(sArquivoTemp, False, False)

                Arquivos.GravarArquivoTexto(sArquivoTemp, sXML, False, False)

                ' The signature is applied to the infInut child of inutNFe, referenced by its Id
                ' attribute. This is why the Id is built before the XML and kept in that
                ' attribute.
                If Not oAssinaturaDigital.NFeAssinarXml(sArquivoTemp,
                                                        "",
                                                        sIDSubjectCertificado,
                                                        sErrosRetorno,
                                                        "inutNFe",
                                                        "infInut",
                                                        "") Then


                    ' The signer may fill sErrosRetorno itself; the generic message is used only
                    ' when it left the text blank. The temporary file is removed on this failure
                    ' path as well.
                    If Trim(sErrosRetorno) = "" Then sErrosRetorno = "Problemas ao assinar o arquivo XML para inutilizar a numeração da NF-e. pode ser que o arquivo de origem possua problemas."

                    ' Pending WinForms messages are processed before the temporary file is
                    ' deleted.
                    NORRARA.Visual.WinForms.Base.DoEvents()

                    If Arquivos.ArquivoExiste(sArquivoTemp, False) Then Arquivos.ApagarArquivo(sArquivoTemp, False, False)

                    Return False

                End If

                ' After a successful signing, the signed text is read back from the same path and
                ' the file deleted. If the file no longer exists, the outcome is reported as a
                ' signing failure.
                If Arquivos.ArquivoExiste(sArquivoTemp, False) Then
                    sXML = Arquivos.LerArquivoTexto(sArquivoTemp, True)
                    NORRARA.Visual.WinForms.Base.DoEvents()
                    Arquivos.ApagarArquivo(sArquivoTemp, False, False)
                Else
                    sErrosRetorno = "Problemas ao assinar o arquivo XML para inutilizar a numeração da NF-e. pode ser que o arquivo de origem possua problemas."
                    Return False
                End If

                ' Assinado

                oXML.LoadXml(sXML)

                ' Series 900 and above set this flag. It reaches the private overload as
                ' bNumeroSerieMenorQue900 and, when True, makes it refuse without calling any
                ' service.
                Dim bEhNFCE As Boolean = (Val(sSerieNF) >= 900)

                Dim oCNFe As New ChavesNFe

                ' The signed inutNFe root element is sent. cUF is numeric by now, so
                ' CByte(Val(cUF)) gives the code the private overload turns back into an
                ' abbreviation to pick the endpoint. Its messages arrive through the ByRef
                ' sErrosRetorno.
                oRetorno = InutilizarNF(oCertificado, oXML.DocumentElement, CByte(Val(cUF)), bAmbienteHomologacao, oCNFe.ChaveEhDeNFCe(sModelo), bEhNFCE, sErrosRetorno)

                oCNFe = Nothing

                oCertificado = Nothing

                ' Nothing means the overload refused the series, found no endpoint for the state,
                ' caught an exception or got no response node. Whatever text that path left in
                ' sErrosRetorno is kept.
                If oRetorno Is Nothing Then
                    Return False
                Else
                    sXML = oRetorno.OuterXml
                    oRetorno = Nothing
                End If

                ' verifica se o XML foi retornado com sucesso

                Dim iRetorno_cStat As Integer = CInt(Val(XHtml.LerTag("cStat", sXML, True)))
                ' cStat, xMotivo and erMsg are read from the response text by tag name. Any cStat
                ' other than 102 falls to the error branch below.
                Dim sRetorno_xMotivo As String = XHtml.LerTag("xMotivo", sXML, True)
                Dim sRetorno_erMsg As String = XHtml.LerTag("erMsg", sXML, True)

                ' Only cStat 102 counts as success. The distribution XML joins the signed request
                ' root and the full response inside a procInutNFe wrapper, and the error text is
                ' cleared so the caller sees an empty message.
                If iRetorno_cStat = 102 Then
                    sXMLDistribuicaoOk = "<procInutNFe versao=""1.00"" xmlns=""http://www.portalfiscal.inf.br/nfe"">" & oXML.DocumentElement.OuterXml & sXML & "</procInutNFe>"
                    sErrosRetorno = ""
                    Return True
                Else
                    ' For example, cStat 215 with xMotivo "Rejeicao" and a blank erMsg gives
                    ' "Motivo 215: Rejeicao."; a non-blank erMsg is appended after " - " before
                    ' the final period.
                    sErrosRetorno = "Motivo " & iRetorno_cStat & ": " & sRetorno_xMotivo & If(Trim(sRetorno_erMsg) = "", "", " - " & sRetorno_erMsg) & "."
                    Return False
                End If

            Catch ex As Exception
                ' Any exception raised in this method, from certificate selection to the service
                ' call, is translated to text by TraduzErrosRetornoWebServices and reported as a
                ' False result.
                sErrosRetorno = FuncoesNFe.TraduzErrosRetornoWebServices(ex)
                Return False
            End Try

        End Function

#Region "Métodos Privados"

        ''' <summary>
        ''' Sends the signed inutNFe node to the endpoint chosen by state and environment and
        ''' returns the response node. It returns Nothing with sErrosRetorno set on refusal, an
        ''' unknown state or an exception. bNumeroSerieMenorQue900 receives the caller's series
        ''' &gt;= 900 flag. bReferenciaNFCe only changes the endpoint for RS and the states in the
        ''' shared list.
        ''' </summary>
        Private Function InutilizarNF(ByRef oCert As CertificadoDigital,
                                      ByRef oInut As Xml.XmlNode,
                                      ByVal iUF As Byte,
                                      ByVal bAmbienteHomologacao As Boolean,
                                      ByVal bReferenciaNFCe As Boolean,
                                      ByVal bNumeroSerieMenorQue900 As Boolean,
                                      ByRef sErrosRetorno As String) As Xml.XmlNode

            Try

                ' Declared as the common SOAP base type so one variable can hold each state's
                ' generated proxy. Certificate setup works on that base, and CType recovers the
                ' concrete type for the call.
                Dim oProxy As System.Web.Services.Protocols.SoapHttpClientProtocol

                Dim oRetorno As Xml.XmlNode = Nothing

                ' When the flag is True, no state is looked up and no request is sent.
                If bNumeroSerieMenorQue900 Then

                    sErrosRetorno = "O Estado não permite a inutilização da numeração."
                    Return Nothing

                Else

                    ' The numeric IBGE code is turned back into a trimmed, upper-case abbreviation
                    ' because the Select below matches abbreviations.
                    Dim sSigla As String = UCase(Trim(FuncoesNFe.RetornaUFPeloCodigoIBGE(iUF)))

                    Select Case sSigla

                        ' Each state case builds the homologation or production proxy and binds
                        ' the certificate through InicializarWebServiceNFe before calling. It then
                        ' passes the signed node unchanged and takes the returned node as the
                        ' response.
                        Case "AM"
                            If bAmbienteHomologacao Then
                                oProxy = New ws_nfe.am.hom.NfeInutilizacao.NfeInutilizacao4Soap
                                FuncoesNFe.InicializarWebServiceNFe(oProxy, oCert)
                                oRetorno = CType(oProxy, ws_nfe.am.hom.NfeInutilizacao.NfeInutilizacao4Soap).nfeInutilizacaoNF(oInut)
                            Else
                                oProxy = New ws_nfe.am.NfeInutilizacao.NfeInutilizacao4Soap
                                FuncoesNFe.InicializarWebServiceNFe(oProxy, oCert)
                                oRetorno = CType(oProxy, ws_nfe.am.NfeInutilizacao.NfeInutilizacao4Soap).nfeInutilizacaoNF(oInut)
                            End If

                        Case "BA"
                            If bAmbienteHomologacao Then
                                oProxy = New ws_nfe.ba.hom.NfeInutilizacao.NFeInutilizacao4
                                FuncoesNFe.InicializarWebServiceNFe(oProxy, oCert)
                                oRetorno = CType(oProxy, ws_nfe.ba.hom.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(oInut)
                            Else
                                oProxy = New ws_nfe.ba.NfeInutilizacao.NFeInutilizacao4
                                FuncoesNFe.InicializarWebServiceNFe(oProxy, oCert)
                                oRetorno = CType(oProxy, ws_nfe.ba.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(oInut)
                            End If

                        Case "CE"
                            If bAmbienteHomologacao Then
                                oProxy = New ws_nfe.ce.hom.NfeInutilizacao.NFeInutilizacao4
                                FuncoesNFe.InicializarWebServiceNFe(oProxy, oCert)
                                oRetorno = CType(oProxy, ws_nfe.ce.hom.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(oInut)
                            Else
                                oProxy = New ws_nfe.ce.NfeInutilizacao.NFeInutilizacao4
                                FuncoesNFe.InicializarWebServiceNFe(oProxy, oCert)
                                oRetorno = CType(oProxy, ws_nfe.ce.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(oInut)
                            End If

                        Case "GO"
                            If bAmbienteHomologacao Then
                                oProxy = New ws_nfe.go.hom.NfeInutilizacao.NFeInutilizacao4
                                FuncoesNFe.InicializarWebServiceNFe(oProxy, oCert)
                                oRetorno = CType(oProxy, ws_nfe.go.hom.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(oInut)
                            Else
                                oProxy = New ws_nfe.go.NfeInutilizacao.NFeInutilizacao4
                                FuncoesNFe.InicializarWebServiceNFe(oProxy, oCert)
                                oRetorno = CType(oProxy, ws_nfe.go.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(oInut)
                            End If

                        ' MG proxies take a nfeDadosMsg whose Any array carries the node, and they
                        ' return an array of nodes. Only the first element is kept; a Nothing or
                        ' empty array leaves oRetorno as Nothing.
                        Case "MG"
                            If bAmbienteHomologacao Then
                                Dim oProxyMG As New ws_nfe.mg.hom.NfeInutilizacao.NFeInutilizacao4
                                FuncoesNFe.InicializarWebServiceNFe(oProxyMG, oCert)
                                Dim oRetCab As New ws_nfe.mg.hom.NfeInutilizacao.nfeDadosMsg
                                oRetCab.Any = {oInut}
                                Dim oRet() As System.Xml.XmlNode = oProxyMG.nfeInutilizacao4(oRetCab)
                                If oRet IsNot Nothing AndAlso oRet.Length > 0 Then oRetorno = oRet(0)
                                oRet = Nothing
                                oRetCab = Nothing
                                oProxyMG = Nothing
                            Else
                                Dim oProxyMG As New ws_nfe.mg.NfeInutilizacao.NFeInutilizacao4
                                FuncoesNFe.InicializarWebServiceNFe(oProxyMG, oCert)
                                Dim oRetCab As New ws_nfe.mg.NfeInutilizacao.nfeDadosMsg
                                oRetCab.Any = {oInut}
                                Dim oRet() As System.Xml.XmlNode = oProxyMG.nfeInutilizacao4(oRetCab)
                                If oRet IsNot Nothing AndAlso oRet.Length > 0 Then oRetorno = oRet(0)
                                oRet = Nothing
                                oRetCab = Nothing
                                oProxyMG = Nothing
                            End If

                        ' MS wraps the node in nfeResultMsg and answers with nfeResultMsg1. The
                        ' first node of its Any array becomes the response; a Nothing result or
                        ' empty array leaves oRetorno as Nothing.
                        Case "MS"
                            If bAmbienteHomologacao Then
                                Dim oRetTemp As ws_nfe.ms.hom.NfeInutilizacao.nfeResultMsg1
                                Dim oProxy2 As ws_nfe.ms.hom.NfeInutilizacao.NFeInutilizacao4
                                oProxy2 = New ws_nfe.ms.hom.NfeInutilizacao.NFeInutilizacao4
                                FuncoesNFe.InicializarWebServiceNFe(oProxy2, oCert)
                                Dim oRetCab As New ws_nfe.ms.hom.NfeInutilizacao.nfeResultMsg
                                oRetCab.Any = {oInut}
                                oRetTemp = oProxy2.nfeInutilizacaoNF(oRetCab)
                                If oRetTemp IsNot Nothing Then
                                    Dim oRet() As System.Xml.XmlNode = oRetTemp.Any
                                    If oRet IsNot Nothing AndAlso oRet.Length > 0 Then oRetorno = oRet(0)
                                    oRet = Nothing
                                End If
                                oRetTemp = Nothing
                                oRetCab = Nothing
                                oProxy2 = Nothing
                            Else
                                Dim oRetTemp As ws_nfe.ms.NfeInutilizacao.nfeResultMsg1
                                Dim oProxy2 As ws_nfe.ms.NfeInutilizacao.NFeInutilizacao4
                                oProxy2 = New ws_nfe.ms.NfeInutilizacao.NFeInutilizacao4
                                FuncoesNFe.InicializarWebServiceNFe(oProxy2, oCert)
                                Dim oRetCab As New ws_nfe.ms.NfeInutilizacao.nfeResultMsg
                                oRetCab.Any = {oInut}
                                oRetTemp = oProxy2.nfeInutilizacaoNF(oRetCab)
                                If oRetTemp IsNot Nothing Then
                                    Dim oRet() As System.Xml.XmlNode = oRetTemp.Any
                                    If oRet IsNot Nothing AndAlso oRet.Length > 0 Then oRetorno = oRet(0)
                                    oRet = Nothing
                                End If
                                oRetTemp = Nothing
                                oRetCab = Nothing
                                oProxy2 = Nothing
                            End If

                        Case "MT"
                            If bAmbienteHomologacao Then
                                oProxy = New ws_nfe.mt.hom.NfeInutilizacao.NfeInutilizacao4
                                FuncoesNFe.InicializarWebServiceNFe(oProxy, oCert)
                                oRetorno = CType(oProxy, ws_nfe.mt.hom.NfeInutilizacao.NfeInutilizacao4).nfeInutilizacaoNF(oInut)
                            Else
                                oProxy = New ws_nfe.mt.NfeInutilizacao.NfeInutilizacao4
                                FuncoesNFe.InicializarWebServiceNFe(oProxy, oCert)
                                oRetorno = CType(oProxy, ws_nfe.mt.NfeInutilizacao.NfeInutilizacao4).nfeInutilizacaoNF(oInut)
                            End If

                        Case "PE"
                            If bAmbienteHomologacao Then
                                oProxy = New ws_nfe.pe.hom.NfeInutilizacao.NFeInutilizacao4
                                FuncoesNFe.InicializarWebServiceNFe(oProxy, oCert)
                                oRetorno = CType(oProxy, ws_nfe.pe.hom.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(oInut)
                            Else
                                oProxy = New ws_nfe.pe.NfeInutilizacao.NFeInutilizacao4
                                FuncoesNFe.InicializarWebServiceNFe(oProxy, oCert)
                                oRetorno = CType(oProxy, ws_nfe.pe.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(oInut)
                            End If

                        Case "PR"
                            If bAmbienteHomologacao Then
                                oProxy = New ws_nfe.pr.hom.NfeInutilizacao.NFeInutilizacao4
                                FuncoesNFe.InicializarWebServiceNFe(oProxy, oCert)
                                oRetorno = CType(oProxy, ws_nfe.pr.hom.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(oInut)
                            Else
                                oProxy = New ws_nfe.pr.NfeInutilizacao.NFeInutilizacao4
                                FuncoesNFe.InicializarWebServiceNFe(oProxy, oCert)
                                oRetorno = CType(oProxy, ws_nfe.pr.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(oInut)
                            End If

                        ' RS has separate NFC-e proxies, chosen when bReferenciaNFCe is True;
                        ' otherwise the NF-e ones are used, each split by environment.
                        Case "RS"

                            If bReferenciaNFCe Then
                                If bAmbienteHomologacao Then
                                    oProxy = New ws_nfce.rs.hom.NfeInutilizacao.NFeInutilizacao4
                                    FuncoesNFe.InicializarWebServiceNFe(oProxy, oCert)
                                    oRetorno = CType(oProxy, ws_nfce.rs.hom.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(oInut)
                                Else
                                    oProxy = New ws_nfce.rs.NfeInutilizacao.NFeInutilizacao4
                                    FuncoesNFe.InicializarWebServiceNFe(oProxy, oCert)
                                    oRetorno = CType(oProxy, ws_nfce.rs.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(oInut)
                                End If
                            Else
                                If bAmbienteHomologacao Then
                                    oProxy = New ws_nfe.rs.hom.NfeInutilizacao.NFeInutilizacao4
                                    FuncoesNFe.InicializarWebServiceNFe(oProxy, oCert)
                                    oRetorno = CType(oProxy, ws_nfe.rs.hom.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(oInut)
                                Else
                                    oProxy = New ws_nfe.rs.NfeInutilizacao.NFeInutilizacao4
                                    FuncoesNFe.InicializarWebServiceNFe(oProxy, oCert)
                                    oRetorno = CType(oProxy, ws_nfe.rs.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(oInut)
                                End If
                            End If

                        Case "SP"
                            If bAmbienteHomologacao Then
                                oProxy = New ws_nfe.sp.hom.NfeInutilizacao.NFeInutilizacao4
                                FuncoesNFe.InicializarWebServiceNFe(oProxy, oCert)
                                oRetorno = CType(oProxy, ws_nfe.sp.hom.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(oInut)
                            Else
                                oProxy = New ws_nfe.sp.NfeInutilizacao.NFeInutilizacao4
                                FuncoesNFe.InicializarWebServiceNFe(oProxy, oCert)
                                oRetorno = CType(oProxy, ws_nfe.sp.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(oInut)
                            End If

                        ' These states share the svrs proxies, again split first by
                        ' bReferenciaNFCe and then by environment.
                        Case "AC", "AL", "AP", "DF", "ES", "PB", "PI", "RJ", "RN", "RO", "RR", "SC", "SE", "TO"

                            If bReferenciaNFCe Then
                                If bAmbienteHomologacao Then
                                    oProxy = New ws_nfce.svrs.hom.NfeInutilizacao.NFeInutilizacao4
                                    FuncoesNFe.InicializarWebServiceNFe(oProxy, oCert)
                                    oRetorno = CType(oProxy, ws_nfce.svrs.hom.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(oInut)
                                Else
                                    oProxy = New ws_nfce.svrs.NfeInutilizacao.NFeInutilizacao4
                                    FuncoesNFe.InicializarWebServiceNFe(oProxy, oCert)
                                    oRetorno = CType(oProxy, ws_nfce.svrs.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(oInut)
                                End If
                            Else
                                If bAmbienteHomologacao Then
                                    oProxy = New ws_nfe.svrs.hom.NfeInutilizacao.NFeInutilizacao4
                                    FuncoesNFe.InicializarWebServiceNFe(oProxy, oCert)
                                    oRetorno = CType(oProxy, ws_nfe.svrs.hom.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(oInut)
                                Else
                                    oProxy = New ws_nfe.svrs.NfeInutilizacao.NFeInutilizacao4
                                    FuncoesNFe.InicializarWebServiceNFe(oProxy, oCert)
                                    oRetorno = CType(oProxy, ws_nfe.svrs.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(oInut)
                                End If
                            End If

                        ' MA and PA use the svan proxies, with only a homologation or production
                        ' choice and no NFC-e variant.
                        Case "MA", "PA"

                            If bAmbienteHomologacao Then
                                oProxy = New ws_nfe.svan.hom.NfeInutilizacao.NFeInutilizacao4
                                FuncoesNFe.InicializarWebServiceNFe(oProxy, oCert)
                                oRetorno = CType(oProxy, ws_nfe.svan.hom.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(oInut)
                            Else
                                oProxy = New ws_nfe.svan.NfeInutilizacao.NFeInutilizacao4
                                FuncoesNFe.InicializarWebServiceNFe(oProxy, oCert)
                                oRetorno = CType(oProxy, ws_nfe.svan.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(oInut)
                            End If

                        ' Any abbreviation not matched above ends here, with the numeric state
                        ' code in the message and no request sent.
                        Case Else

                            sErrosRetorno = "O Estado código " & iUF & " não possui WebService para a inutilção da numeração."

                            Return Nothing

                    End Select

                End If

                ' Reached after a proxy call; the node may still be Nothing if the service
                ' returned no content.
                Return oRetorno

            Catch ex As Exception

                ' Exceptions from proxy creation, certificate binding or the call are translated
                ' to text, and the public method then sees Nothing.
                sErrosRetorno = FuncoesNFe.TraduzErrosRetornoWebServices(ex)
                Return Nothing

            End Try

        End Function

#End Region

    End Class

End Namespace
