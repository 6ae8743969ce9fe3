' Sends a correction-letter event for an electronic invoice to a tax-authority event reception web
' service and reports the outcome to the caller. EnviarCCe cleans and checks the input, picks a
' certificate, builds the evento XML, signs it through a temporary file, wraps the signed text in
' an envEvento batch and passes it to ExecutarWebServiceEvento. ExecutarWebServiceEvento chooses a
' SOAP client by contingency flags, state and environment, sets it up with the certificate and
' returns the response node. EnviarCCe then reads cStat and xMotivo at batch and event level, and
' may rebuild and resend once with a timestamp taken from the response. Failures are reported
' through the ByRef sErrosRetorno and a False result, not through exceptions.
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util
Imports NORRARA

Namespace Quadatro.Recursos.Faturamento.NFE.WebServices
	<Security.SecuritySafeCritical()> _
	Public NotInheritable Class NFeEventos
		''' <summary>
		''' Returns True only when the batch status is 128 and the inner event status is 135. In
		''' that case sXMLDistribuicaoOk receives the signed evento joined with the returned
		''' retEvento. The ByRef sIDSubjectCertificado comes back holding the subject of the
		''' certificate actually used.
		''' </summary>
		Public Function EnviarCCe(ByVal cUF$, ByVal sCNPJEmitente$, ByVal bTipoPF As Boolean, ByVal sChaveNFe$, ByVal sCorrecao$, ByVal iSequencialEvento As Short, ByVal bAmbienteHomologacao As Boolean, Optional ByRef sIDSubjectCertificado$ = "", Optional ByRef sErrosRetorno$ = "", Optional ByRef sXMLDistribuicaoOk$ = "", Optional ByVal bContingenciaSVCAN As Boolean = False, Optional ByVal bContingenciaSVCRS As Boolean = False) As Boolean
			Dim sArquivoXML$ = "", sError$ = "", sCertificadoSubject$ = ""

			Try
				' Accents are removed, symbols are stripped by Tira_Simbolos with the given flags,
				' and the result is trimmed and cut to 1000 characters. The length check below
				' runs on this cleaned text, so input that only reaches 15 characters through
				' symbols is rejected.
				sCorrecao = Left(Trim(Formatacao.Tira_Simbolos(Formatacao.Tira_Acentos(sCorrecao), False, False, True, String.Empty, False, False, True, False)), 1000)
				If Len(sCorrecao) < 15 Then
					sErrosRetorno = "Novo texto de correção não pode ser nulo ou menor que 15 caracteres."
					Return False
				End If
				If Trim(sChaveNFe) = String.Empty Then
					sErrosRetorno = "Necessário informar a chave de acesso referente a nota fiscal eletrônica ('NFe') a qual deve ser registrada a correção."
					Return False
				End If
				' Zero or negative sequence numbers are sent as 1. Other values go into both the
				' Id suffix and nSeqEvento unchanged.
				If iSequencialEvento <= 0 Then iSequencialEvento = 1

				sCertificadoSubject = sIDSubjectCertificado

				' A Nothing result stops the method before any XML is built. The subject string is
				' used both to choose the certificate and, through the write-back below, to pick
				' the signing key.
				Dim oCertificado = CertificadoDigital.SelecionarCertificado(sCertificadoSubject, sError)

				If oCertificado Is Nothing Then
					sErrosRetorno = "Não foi possível obter o Certificado Digital."
					Return False
				End If

				' Writing the chosen subject back to the ByRef parameter lets the signer below and
				' the caller refer to the same certificate.
				sIDSubjectCertificado = oCertificado.oCertificado.Subject

				' A state given by abbreviation becomes its numeric IBGE code. cOrgao needs the
				' number, and so does CByte(Val(cUF)) further down, which would get 0 from a
				' non-numeric string.
				If Not IsNumeric(cUF) Then cUF = FuncoesNFe.RetornaCodigoIBGEUF(cUF)

				sCNPJEmitente = Formatacao.So_Numeros(sCNPJEmitente, False)
				' Only digits are kept. ImpZeros then applies width 11 when bTipoPF is set,
				' written as a CPF tag, and width 14 otherwise, written as a CNPJ tag.
				If bTipoPF Then sCNPJEmitente = Formatacao.ImpZeros(sCNPJEmitente, 11, False, True, False) Else sCNPJEmitente = Formatacao.ImpZeros(sCNPJEmitente, 14, False, True, False)

				' Shared with the retry loop below. bAjusteHoraUTC and sDateTimeUTC stay empty on
				' the first pass and are set only after a 578 response.
				Dim bAjusteHoraUTC As Boolean = False
				Dim sDateTimeUTC$ = String.Empty

' Target of the single retry. Everything from here down is rebuilt on each pass: batch id,
' timestamp, XML and signature. Since bAjusteHoraUTC is already True on the second pass, a second
' 578 goes to Stop_ instead of looping.
Retry:
				Dim oXML As New Xml.XmlDocument, oNodeRetorno As Xml.XmlNode
				Dim sRetorno$, iStatusOp%, sErrosReturn$ : Dim oEstrutura As ChavesNFe

				sArquivoXML = String.Empty

				Dim dAgora As Date = Now
				' The batch id is the four-digit year, then the day of year padded to 3, then
				' hour, minute and second padded to 2 each. For example, day 45 at 14:05:09 gives
				' the year followed by 045140509. Two sends within the same second get the same
				' id.
				Dim sIdLote$ = Formatacao.ImpZeros(dAgora.Year, 4, False, True, False) & Formatacao.ImpZeros(dAgora.DayOfYear, 3, False, True, False) & Formatacao.ImpZeros(dAgora.Hour, 2, False, True, False) & Formatacao.ImpZeros(dAgora.Minute, 2, False, True, False) & Formatacao.ImpZeros(dAgora.Second, 2, False, True, False)
				Const p_versao$ = "1.00"
				Dim sDetalheEvento$ = "<xCondUso>A Carta de Correcao e disciplinada pelo paragrafo 1o-A do art. 7o do Convenio S/N, de 15 de dezembro de 1970 e pode ser utilizada para regularizacao de erro ocorrido na emissao de documento fiscal, desde que o erro nao esteja relacionado com: I - as variaveis que determinam o valor do imposto tais como: base de calculo, aliquota, diferenca de preco, quantidade, valor da operacao ou da prestacao; II - a correcao de dados cadastrais que implique mudanca do remetente ou do destinatario; III - a data de emissao ou de saida.</xCondUso>"
				Const sTPEVENTOCCE$ = "110110"
				' By default dhEvento is the local time minus five minutes, formatted by
				' Formata_DataHoraUTC. On the retry pass it is replaced with the dhRecbto text
				' read from the previous response.
				Dim dTempoAtual As String = Formatacao.Formata_DataHoraUTC(DateAdd(DateInterval.Minute, -5, Now))
				If bAjusteHoraUTC AndAlso Trim(sDateTimeUTC) <> String.Empty Then dTempoAtual = sDateTimeUTC
				' The Id is the literal prefix ID, then the event type constant, the access key as
				' given, and the sequence padded to 2 digits. Sequence 3 gives a suffix of 03. The
				' same type constant is repeated in tpEvento, so both must change together.
				Dim sIdEvento$ = "ID" & sTPEVENTOCCE & sChaveNFe & Formatacao.ImpZeros(iSequencialEvento, 2, False, True, False)

				' Built by string concatenation, so the correction text is inserted verbatim after
				' the cleaning above. tpAmb is 2 for homologation and 1 otherwise. The Id
				' attribute on infEvento is what the signer references.
				sArquivoXML = "<evento xmlns=""http://www.portalfiscal.inf.br/nfe"" versao=""" & p_versao & """><infEvento Id=""" & sIdEvento & """>" &
								"<cOrgao>" & cUF & "</cOrgao><tpAmb>" & If(bAmbienteHomologacao, 2, 1) & "</tpAmb>" & If(bTipoPF, "<CPF>" & sCNPJEmitente & "</CPF>", "<CNPJ>" & sCNPJEmitente & "</CNPJ>") & "<chNFe>" & sChaveNFe & "</chNFe>" &
								"<dhEvento>" & dTempoAtual & "</dhEvento><tpEvento>" & sTPEVENTOCCE & "</tpEvento><nSeqEvento>" & iSequencialEvento & "</nSeqEvento><verEvento>" & p_versao & "</verEvento>" &
								"<detEvento versao=""" & p_versao & """><descEvento>Carta de Correcao</descEvento><xCorrecao>" & sCorrecao & "</xCorrecao>" & sDetalheEvento & "</detEvento></infEvento></evento>"

				' The signer works on a file path. The unsigned XML is therefore written to a
				' fresh temporary file, signed in place and read back. Every branch below deletes
				' the file before leaving.
				Dim strArquivoTemp$ = Arquivos.RetornaNovoArquivoTemp("nfecce_assinatura", ".xml", False, String.Empty)
				Dim oAssDigital As New AssinaturaDigital

				If Arquivos.ArquivoExiste(strArquivoTemp, False) Then Arquivos.ApagarArquivo(strArquivoTemp, False, False, String.Empty)
				Arquivos.GravarArquivoTexto(strArquivoTemp, sArquivoXML, False, False, Nothing, String.Empty)

				' Signs the evento element, referencing infEvento, with the certificate whose
				' subject was just resolved. If the signer leaves no message, a generic one is put
				' in sErrosRetorno.
				If Not oAssDigital.NFeAssinarXml(strArquivoTemp, String.Empty, sIDSubjectCertificado, sErrosRetorno, "evento", "infEvento", String.Empty) Then
					If Trim(sErrosRetorno) = String.Empty Then sErrosRetorno = "Não foi possível gerar a assinatura do arquivo XML."
					NORRARA.Visual.WinForms.Base.DoEvents()
					If Arquivos.ArquivoExiste(strArquivoTemp, False) Then Arquivos.ApagarArquivo(strArquivoTemp, False, False, String.Empty)
					Return False
				Else
					If Arquivos.ArquivoExiste(strArquivoTemp, False) Then
						sArquivoXML = Arquivos.LerArquivoTexto(strArquivoTemp, True, Nothing, String.Empty, False)
						NORRARA.Visual.WinForms.Base.DoEvents()
						Arquivos.ApagarArquivo(strArquivoTemp, False, False, String.Empty)
					Else
						sErrosRetorno = "Não foi possível gerar a assinatura do arquivo XML."
						Return False
					End If
				End If

				' The batch envelope is added only after signing. The signature therefore covers
				' the evento element alone, and the signed evento can later be copied unchanged
				' into procEventoNFe.
				sArquivoXML = "<envEvento xmlns=""http://www.portalfiscal.inf.br/nfe"" versao=""" & p_versao & """><idLote>" & sIdLote & "</idLote>" & sArquivoXML & "</envEvento>"
				oXML.LoadXml(sArquivoXML)

				Val(New ChavesNFe().ExtrairSerieDaChaveNFe(sChaveNFe))

				' ChaveEhDeNFCe decides whether NFCe endpoints are used. The SCAN flag is passed
				' as False, so that branch of the router is never taken from here.
				oEstrutura = New ChavesNFe()

				oNodeRetorno = ExecutarWebServiceEvento(oCertificado, oXML.DocumentElement, CByte(Val(cUF)),
													bAmbienteHomologacao, oEstrutura.ChaveEhDeNFCe(sChaveNFe),
													False, bContingenciaSVCAN, bContingenciaSVCRS, sErrosRetorno)


				oEstrutura = Nothing
				oCertificado = Nothing

				' A Nothing response means the router failed or got no node back. Any message it
				' produced is already in sErrosRetorno.
				If oNodeRetorno Is Nothing Then
					Return False
				Else
					sRetorno = oNodeRetorno.OuterXml

					' First level: cStat and xMotivo of the whole batch response. Only 128 goes on
					' to read the individual event result. Any other value falls through to the
					' generic message after this block.
					iStatusOp = Val(XHtml.LerTag("cStat", sRetorno, True, String.Empty, False))
					sErrosReturn = XHtml.LerTag("xMotivo", sRetorno, True, String.Empty, False)

					If iStatusOp = 128 Then
						' Second level: the status is read again from inside the loteEvento node,
						' where the per-event result lies.
						sRetorno = FuncoesNFe.RetornaNodeXML(oNodeRetorno, "loteEvento", String.Empty, False, False).InnerXml

						iStatusOp = Val(XHtml.LerTag("cStat", sRetorno, True, String.Empty, False))
						sErrosReturn = XHtml.LerTag("xMotivo", sRetorno, True, String.Empty, False)

						If iStatusOp = 135 Then
							' The XPath uses local-name() so that it matches regardless of the nfe
							' namespace. The result pairs the signed evento from the request with
							' the retEvento from the response.
							sXMLDistribuicaoOk = "<procEventoNFe xmlns=""http://www.portalfiscal.inf.br/nfe"" versao=""1.00"">" & oXML.SelectSingleNode("//*[local-name()='evento']").OuterXml & oNodeRetorno.SelectSingleNode("//*[local-name()='retEvento']").OuterXml & "</procEventoNFe>"
							sErrosRetorno = String.Empty
							Return True
						Else
							Dim sMensagemInformativa$ = String.Empty

							' 579 and 573 only add explanatory text to the error. 578 causes one
							' resend using the server's dhRecbto as the event time. If that resend
							' also returns 578, an extra message is added and the method stops.
							Select Case iStatusOp
								Case 579
									sMensagemInformativa = "Use o evento de 'Prorrogação' ao invés do evento de 'Autorização em Contingência'."
								Case 573
									sMensagemInformativa = "Não é permitido enviar mais eventos de correção, esta Carta de Correção atingiu o limite de 20 prorrogações do seu prazo. Em caso de duvida, verifique se o sequencial do evento foi informado corretamente, atualmente está " & iSequencialEvento & "."
								Case 578
									If bAjusteHoraUTC Then
										sMensagemInformativa = "Foi alterada a forma de identificação do Fuso Horário dos Estados nas XML de NFe, NFCe, CTe, CCe, EPEC, Inutilização e Eventos (exceto vendas presenciais para NFCe, transporte e carga própria para CTe, contingência, SVAN e SVC). Você precisa ajustar a forma de identificação dos fusos para estabelecer a comunicação com a SEFAZ. Atualize seu ERP."
										GoTo Stop_
									Else
										bAjusteHoraUTC = True
										' dhRecbto is read from the inner event XML. If it is
										' empty, the check near the top keeps the default
										' timestamp on the retry.
										sDateTimeUTC = XHtml.LerTag("dhRecbto", sRetorno, True, String.Empty, False)
										GoTo Retry
									End If
							End Select

Stop_:
							' The error reads "[status] reason". When an extra message exists, a
							' blank line, a dashed separator and another blank line come before
							' it. For example, a 573 gives "[573] reason", the separator, then the
							' sequence-limit text with the current sequence number.
							sErrosRetorno = "[" & iStatusOp & "] " & sErrosReturn & ControlChars.NewLine & If(sMensagemInformativa = String.Empty, String.Empty, ControlChars.NewLine & "-----------------" & ControlChars.NewLine & ControlChars.NewLine) & sMensagemInformativa
							Return False
						End If
					End If
				End If

				' This is reached only when the outer status is not 128. The status and reason go
				' to sErrosRetorno and the function ends with False.
				sErrosRetorno = "[" & iStatusOp & "] " & sErrosReturn
				oNodeRetorno = Nothing

			Catch oErro As Exception
				' Any exception raised in this method is turned into text by
				' TraduzErrosRetornoWebServices and reported as False. That includes XML load
				' failures, signing or I/O errors, and a missing loteEvento node.
				sErrosRetorno = FuncoesNFe.TraduzErrosRetornoWebServices(oErro)
				Return False
			End Try
		End Function
		Public Function RegistraManifestacao(ByVal cUF$, ByVal sCNPJEmitente$, ByVal bTipoPF As Boolean, ByVal sChaveNFe$, ByVal sMotivo$, ByVal iSequencialEvento As Short, ByVal bAmbienteHomologacao As Boolean, Optional ByRef sIDSubjectCertificado$ = "", Optional ByRef sErrosRetorno$ = "", Optional ByRef sXMLDistribuicaoOk$ = "", Optional ByVal bContingenciaSVCAN As Boolean = False, Optional ByVal bContingenciaSVCRS As Boolean = False) As Boolean
#Region "Manifestação de Destinatarios"
			Return False
#End Region
		End Function
		''' <summary>
		''' The flags are checked in this order: SCAN is rejected, then SVC-RS, then SVC-AN, and
		''' only then the state of cUF. Each chosen branch builds the proxy, sets it up with the
		''' certificate through InicializarWebServiceNFe and sends oXML. On failure it returns
		''' Nothing with the reason in sErrosRetorno.
		''' </summary>
		Friend Shared Function ExecutarWebServiceEvento(ByRef oCertificado As Util.CertificadoDigital, ByRef oXML As Xml.XmlNode, ByVal cUF As Byte, ByVal bAmbienteHomologacao As Boolean,
										ByVal Mod_65 As Boolean, ByVal Mod_SCAN As Boolean, ByVal Mod_SVC_AN As Boolean, ByVal Mod_SVC_RS As Boolean,
										ByRef sErrosRetorno$) As Xml.XmlNode

			Try
				Dim oRetorno As Xml.XmlNode = Nothing
				Dim ws As Web.Services.Protocols.SoapHttpClientProtocol

				If Mod_SCAN Then
					sErrosRetorno = "A contingência SCAN não está mais disponível para o envio de eventos."
					Return Nothing

				ElseIf Mod_SVC_RS Then
					If Mod_65 Then
						If bAmbienteHomologacao Then
							ws = New ws_nfce.svrs.hom.RecepcaoEvento.NFeRecepcaoEvento4
							FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
							oRetorno = CType(ws, ws_nfce.svrs.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(oXML)
						Else
							ws = New ws_nfce.svrs.RecepcaoEvento.NFeRecepcaoEvento4
							FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
							oRetorno = CType(ws, ws_nfce.svrs.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(oXML)
						End If

					Else
						If bAmbienteHomologacao Then
							ws = New ws_nfe.svrs.hom.RecepcaoEvento.NFeRecepcaoEvento4
							FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
							oRetorno = CType(ws, ws_nfe.svrs.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(oXML)
						Else
							ws = New ws_nfe.svrs.RecepcaoEvento.NFeRecepcaoEvento4
							FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
							oRetorno = CType(ws, ws_nfe.svrs.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(oXML)
						End If
					End If

				ElseIf Mod_SVC_AN Then
					If bAmbienteHomologacao Then
						ws = New ws_nfe.svcan.hom.RecepcaoEvento.NFeRecepcaoEvento4
						FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
						oRetorno = CType(ws, ws_nfe.svcan.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(oXML)
					Else
						ws = New ws_nfe.svcan.RecepcaoEvento.NFeRecepcaoEvento4
						FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
						oRetorno = CType(ws, ws_nfe.svcan.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(oXML)
					End If

				Else
					' The numeric code is mapped back to a state abbreviation. Any abbreviation
					' not listed below falls to Case Else, and so does an empty result.
					Dim oUF$ = UCase(Trim(FuncoesNFe.RetornaUFPeloCodigoIBGE(cUF)))

					Select Case oUF
						Case "AM"
							If bAmbienteHomologacao Then
								ws = New ws_nfe.am.hom.RecepcaoEvento.RecepcaoEvento4Soap
								FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
								oRetorno = CType(ws, ws_nfe.am.hom.RecepcaoEvento.RecepcaoEvento4Soap).nfeRecepcaoEvento(oXML)
							Else
								ws = New ws_nfe.am.RecepcaoEvento.RecepcaoEvento4Soap
								FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
								oRetorno = CType(ws, ws_nfe.am.RecepcaoEvento.RecepcaoEvento4Soap).nfeRecepcaoEvento(oXML)
							End If

						Case "BA"
							If bAmbienteHomologacao Then
								ws = New ws_nfe.ba.hom.RecepcaoEvento.NFeRecepcaoEvento4
								FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
								' The Bahia and Paraná proxies expose the operation as
								' nfeRecepcaoEventoNF instead of nfeRecepcaoEvento.
								oRetorno = CType(ws, ws_nfe.ba.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEventoNF(oXML)
							Else
								ws = New ws_nfe.ba.RecepcaoEvento.NFeRecepcaoEvento4
								FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
								oRetorno = CType(ws, ws_nfe.ba.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEventoNF(oXML)
							End If

						Case "CE"
							If bAmbienteHomologacao Then
								ws = New ws_nfe.ce.hom.RecepcaoEvento.NFeRecepcaoEvento4
								FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
								oRetorno = CType(ws, ws_nfe.ce.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(oXML)
							Else
								ws = New ws_nfe.ce.RecepcaoEvento.NFeRecepcaoEvento4
								FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
								oRetorno = CType(ws, ws_nfe.ce.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(oXML)
							End If

						Case "GO"
							If bAmbienteHomologacao Then
								ws = New ws_nfe.go.hom.RecepcaoEvento.NFeRecepcaoEvento4
								FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
								oRetorno = CType(ws, ws_nfe.go.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(oXML)
							Else
								ws = New ws_nfe.go.RecepcaoEvento.NFeRecepcaoEvento4
								FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
								oRetorno = CType(ws, ws_nfe.go.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(oXML)
							End If

						Case "MG"
							If bAmbienteHomologacao Then
								' The Minas Gerais proxy takes the node wrapped in an
								' nfeDadosMsg.Any array and returns an array of nodes. Only the
								' first element is kept. If the array is empty or Nothing,
								' oRetorno stays Nothing.
								Dim oWS = New ws_nfe.mg.hom.RecepcaoEvento.NFeRecepcaoEvento4
								Dim oRes() As Xml.XmlNode

								ws = oWS
								FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)

								oWS = CType(ws, ws_nfe.mg.hom.RecepcaoEvento.NFeRecepcaoEvento4)
								Dim oDados = New ws_nfe.mg.hom.RecepcaoEvento.nfeDadosMsg

								oDados.Any = {oXML}
								oRes = oWS.nfeRecepcaoEvento(oDados)

								If Not oRes Is Nothing AndAlso oRes.Length > 0 Then oRetorno = oRes(0)

								oRes = Nothing : oDados = Nothing : oWS = Nothing

							Else
								Dim oWS = New ws_nfe.mg.RecepcaoEvento.NFeRecepcaoEvento4
								Dim oRes() As Xml.XmlNode

								ws = oWS
								FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)

								oWS = CType(ws, ws_nfe.mg.RecepcaoEvento.NFeRecepcaoEvento4)
								Dim oDados = New ws_nfe.mg.RecepcaoEvento.nfeDadosMsg

								oDados.Any = {oXML}
								oRes = oWS.nfeRecepcaoEvento(oDados)

								If Not oRes Is Nothing AndAlso oRes.Length > 0 Then oRetorno = oRes(0)

								oRes = Nothing : oDados = Nothing : oWS = Nothing

							End If

						Case "MS"
							If bAmbienteHomologacao Then
								' The Mato Grosso do Sul proxy takes and returns nfeResultMsg
								' objects. The response node is the first element of Any, or
								' Nothing when Any is empty.
								Dim oWS = New ws_nfe.ms.hom.RecepcaoEvento.NFeRecepcaoEvento4
								ws = oWS
								FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
								oWS = CType(ws, ws_nfe.ms.hom.RecepcaoEvento.NFeRecepcaoEvento4)

								Dim oDados = New ws_nfe.ms.hom.RecepcaoEvento.nfeResultMsg
								oDados.Any = {oXML}

								Dim oRes = oWS.nfeRecepcaoEvento(oDados)
								If Not oRes Is Nothing Then
									If Not oRes.Any Is Nothing AndAlso oRes.Any.Length > 0 Then oRetorno = oRes.Any(0)
								End If
								oRes = Nothing : oDados = Nothing : oWS = Nothing
							Else
								Dim oWS = New ws_nfe.ms.RecepcaoEvento.NFeRecepcaoEvento4
								ws = oWS
								FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
								oWS = CType(ws, ws_nfe.ms.RecepcaoEvento.NFeRecepcaoEvento4)

								Dim oDados = New ws_nfe.ms.RecepcaoEvento.nfeResultMsg
								oDados.Any = {oXML}

								Dim oRes = oWS.nfeRecepcaoEvento(oDados)
								If Not oRes Is Nothing Then
									If Not oRes.Any Is Nothing AndAlso oRes.Any.Length > 0 Then oRetorno = oRes.Any(0)
								End If
								oRes = Nothing : oDados = Nothing : oWS = Nothing
							End If

						Case "MT"
							If bAmbienteHomologacao Then
								ws = New ws_nfe.mt.hom.RecepcaoEvento.RecepcaoEvento4
								FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
								oRetorno = CType(ws, ws_nfe.mt.hom.RecepcaoEvento.RecepcaoEvento4).nfeRecepcaoEvento(oXML)
							Else
								ws = New ws_nfe.mt.RecepcaoEvento.RecepcaoEvento4
								FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
								oRetorno = CType(ws, ws_nfe.mt.RecepcaoEvento.RecepcaoEvento4).nfeRecepcaoEvento(oXML)
							End If

						Case "PE"
							If bAmbienteHomologacao Then
								ws = New ws_nfe.pe.hom.RecepcaoEvento.NFeRecepcaoEvento4
								FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
								oRetorno = CType(ws, ws_nfe.pe.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(oXML)
							Else
								ws = New ws_nfe.pe.RecepcaoEvento.NFeRecepcaoEvento4
								FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
								oRetorno = CType(ws, ws_nfe.pe.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(oXML)
							End If

						Case "PR"
							If bAmbienteHomologacao Then
								ws = New ws_nfe.pr.hom.RecepcaoEvento.NFeRecepcaoEvento4
								FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
								oRetorno = CType(ws, ws_nfe.pr.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEventoNF(oXML)
							Else
								ws = New ws_nfe.pr.RecepcaoEvento.NFeRecepcaoEvento4
								FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
								oRetorno = CType(ws, ws_nfe.pr.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEventoNF(oXML)
							End If

						Case "RS"
							' Rio Grande do Sul is the only named state that splits by Mod_65.
							' NFCe keys go to the nfce client and all others to the nfe client.
							If Mod_65 Then
								If bAmbienteHomologacao Then
									ws = New ws_nfce.rs.hom.RecepcaoEvento.NFeRecepcaoEvento4
									FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
									oRetorno = CType(ws, ws_nfce.rs.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(oXML)
								Else
									ws = New ws_nfce.rs.RecepcaoEvento.NFeRecepcaoEvento4
									FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
									oRetorno = CType(ws, ws_nfce.rs.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(oXML)
								End If

							Else
								If bAmbienteHomologacao Then
									ws = New ws_nfe.rs.hom.RecepcaoEvento.NFeRecepcaoEvento4
									FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
									oRetorno = CType(ws, ws_nfe.rs.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(oXML)
								Else
									ws = New ws_nfe.rs.RecepcaoEvento.NFeRecepcaoEvento4
									FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
									oRetorno = CType(ws, ws_nfe.rs.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(oXML)
								End If
							End If

						Case "SP"
							If bAmbienteHomologacao Then
								ws = New ws_nfe.sp.hom.RecepcaoEvento.NFeRecepcaoEvento4
								FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
								oRetorno = CType(ws, ws_nfe.sp.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(oXML)
							Else
								ws = New ws_nfe.sp.RecepcaoEvento.NFeRecepcaoEvento4
								FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
								oRetorno = CType(ws, ws_nfe.sp.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(oXML)
							End If

						' These states have no own endpoint in this table and use the SVRS
						' clients, NFCe or NFe according to Mod_65.
						Case "AC", "AL", "AP", "DF", "ES", "PB", "PI", "RJ", "RN", "RO", "RR", "SC", "SE", "TO"
							If Mod_65 Then
								If bAmbienteHomologacao Then
									ws = New ws_nfce.svrs.hom.RecepcaoEvento.NFeRecepcaoEvento4
									FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
									oRetorno = CType(ws, ws_nfce.svrs.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(oXML)
								Else
									ws = New ws_nfce.svrs.RecepcaoEvento.NFeRecepcaoEvento4
									FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
									oRetorno = CType(ws, ws_nfce.svrs.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(oXML)
								End If

							Else
								If bAmbienteHomologacao Then
									ws = New ws_nfe.svrs.hom.RecepcaoEvento.NFeRecepcaoEvento4
									FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
									oRetorno = CType(ws, ws_nfe.svrs.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(oXML)
								Else
									ws = New ws_nfe.svrs.RecepcaoEvento.NFeRecepcaoEvento4
									FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
									oRetorno = CType(ws, ws_nfe.svrs.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(oXML)
								End If
							End If

						' Maranhão and Pará use the SVAN client whatever the value of Mod_65.
						Case "MA", "PA"
							If bAmbienteHomologacao Then
								ws = New ws_nfe.svan.hom.RecepcaoEvento.NFeRecepcaoEvento4
								FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
								oRetorno = CType(ws, ws_nfe.svan.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(oXML)
							Else
								ws = New ws_nfe.svan.RecepcaoEvento.NFeRecepcaoEvento4
								FuncoesNFe.InicializarWebServiceNFe(ws, oCertificado)
								oRetorno = CType(ws, ws_nfe.svan.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(oXML)
							End If

						Case Else
							' The message quotes the numeric code received, not the abbreviation.
							sErrosRetorno = "O Código de Município '" & cUF & "' não possui nenhum provedor de serviços autorizado para enviar os documentos eletrônicos."
							Return Nothing
					End Select
				End If

				' This can still be Nothing without an error message, when the MG or MS proxies
				' return an empty result.
				Return oRetorno
			Catch oErro As Exception
				sErrosRetorno = FuncoesNFe.TraduzErrosRetornoWebServices(oErro)
				Return Nothing
			End Try
		End Function
	End Class
End Namespace
