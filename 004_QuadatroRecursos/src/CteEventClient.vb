' Builds an XML event for a CT-e access key, signs it with a chosen certificate, sends it to a web
' service, and reports the result through the ByRef strings. The detail text is cleaned first. The
' certificate is picked, and the UF and CNPJ are normalized. The event XML is then written to a
' temp file, signed at its infEvento element, read back and loaded into an XmlDocument for
' EnviarDadosWS. Only a cStat of 135 gives True and fills pStrConteudo. Every other path sets
' pStrErro, unless a called helper already left it, and returns False, including any exception.
Imports NORRARA

<System.Security.SecuritySafeCritical>
Partial Public NotInheritable Class CteEventClient

    Public Function SendCteEvent(ByVal pStrUf As String, ByVal pStrCnpj As String, ByVal pStrChaveCTe As String, ByVal pStrDetalheEvento As String, ByVal pblnHomologacao As Boolean, ByRef pStrCertificado As String, ByRef pStrErro As String, ByRef pStrConteudo As String) As Boolean
        Try
            ' Accents and symbols are removed and the result trimmed, so the length check below
            ' counts only the cleaned text.
            pStrDetalheEvento = Trim(Formatacao.Tira_Simbolos(Formatacao.Tira_Acentos(pStrDetalheEvento), False, False, True, String.Empty, False, False, True, False))

            ' Cleaned detail shorter than 15 characters is rejected before any certificate or file
            ' work.
            If Len(pStrDetalheEvento) < 15 Then
                pStrErro = "Informe o CNPJ ou o CPF."
                Return False
            End If

            Dim vobjCertificado As CertificateSelector = CertificateSelector.PickCertificate(pStrCertificado, String.Empty, True)

            If vobjCertificado Is Nothing Then
                pStrErro = "Não foi possível abrir o certificado."
                Return False
            End If

            ' The subject of the selected certificate is written back to the caller. The signer
            ' below receives this subject, not the original input.
            pStrCertificado = vobjCertificado.Certificate().Subject

            ' A non-numeric UF is converted to its numeric code. This matters because the send
            ' step turns pStrUf into a Byte with Val and CByte.
            If IsNumeric(pStrUf) = False Then
                pStrUf = CStr(NfceUtilities.ParseUfCode(pStrUf))
            End If

            ' Only the digits of the CNPJ are kept, then passed to ImpZeros with a width of 14.
            pStrCnpj = Formatacao.ImpZeros(Formatacao.So_Numeros(pStrCnpj, False), 14, False, True, False)

            Dim vobjDadosXML As New Xml.XmlDocument
            Dim vstrXML As String = String.Empty
            Dim vstrArquivoTemp As String
            Dim vstrDataHora As String

            ' The event timestamp is five minutes before the local clock, formatted by
            ' Formata_DataHoraUTC.
            vstrDataHora = Formatacao.Formata_DataHoraUTC(DateAdd(DateInterval.Minute, -5, Now))

            Dim vstrIdChave As String
            Dim vstrTipoEvento As String = StringResources.GetCachedString(1276424567)
            ' The sequence is fixed at 1 and padded to two digits in the Id, so the Id is "ID" +
            ' event type + access key + "01".
            Dim vintSequencia As Int16 = 1

            '###############################
            'MONTAR LOTE PARA ENVIO PARA A SEFAZ   
            vstrIdChave = "ID" & vstrTipoEvento & pStrChaveCTe & Formatacao.ImpZeros(vintSequencia, 2, False, True, False)

            ' tpAmb is 2 when pblnHomologacao is set and 1 otherwise. pStrDetalheEvento is placed
            ' as-is inside infEvento, so it must already be a well-formed XML fragment.
            vstrXML = StringResources.GetCachedString(1276424512) & vstrIdChave & """>" &
                            "<cOrgao>" & pStrUf & "</cOrgao>" &
                            "<tpAmb>" & If(pblnHomologacao, 2, 1) & "</tpAmb>" &
                                "<CNPJ>" & pStrCnpj & "</CNPJ>" &
                                "<chCTe>" & pStrChaveCTe & "</chCTe>" &
                                    "<dhEvento>" & vstrDataHora & "</dhEvento>" &
                                    "<tpEvento>" & vstrTipoEvento & "</tpEvento>" &
                                    "<nSeqEvento>" & vintSequencia & "</nSeqEvento>" &
                            pStrDetalheEvento & "</infEvento>" &
                       "</eventoCTe>"

            vstrArquivoTemp = Arquivos.RetornaNovoArquivoTemp("cteRecepcaoEventoTemp", ".xml", False, String.Empty)

            Dim vobjAssinatura As New XmlFileSigner

            ' Any existing file with the temp name is removed before the unsigned XML is written
            ' to it.
            If Arquivos.ArquivoExiste(vstrArquivoTemp, False) Then
                Call Arquivos.ApagarArquivo(vstrArquivoTemp, False, False, String.Empty)
            End If

            Arquivos.GravarArquivoTexto(vstrArquivoTemp, vstrXML, False, False, System.Text.Encoding.UTF8, String.Empty)

            ' Signing works on the file and targets the infEvento element. On failure a default
            ' message is used only when the signer left pStrErro blank, and the temp file is
            ' deleted.
            If vobjAssinatura.SignFileUsingCertificate(vstrArquivoTemp, String.Empty, pStrCertificado, pStrErro, "infEvento", StringResources.GetCachedString(1276383725), String.Empty) = False Then
                If Trim(pStrErro) = String.Empty Then pStrErro = "Falha ao assinar o arquivo (" & ConstantesDocFiscais.DESCRICAO_CTE & ")."
                Visual.Forms.DoEvents()
                If Arquivos.ArquivoExiste(vstrArquivoTemp, False) Then Call Arquivos.ApagarArquivo(vstrArquivoTemp, False, False, String.Empty)
                Return False
            End If

            '############################
            'ENVIA PARA WEB-SERVICE SEFAZ
            If Arquivos.ArquivoExiste(vstrArquivoTemp, False) Then
                ' The signed XML is read back and the temp file is deleted right away. Empty
                ' content returns False with whatever pStrErro the read produced.
                vstrXML = Arquivos.LerArquivoTexto(vstrArquivoTemp, False, System.Text.Encoding.UTF8, pStrErro, False)
                Visual.Forms.DoEvents()
                Call Arquivos.ApagarArquivo(vstrArquivoTemp, False, False, String.Empty)
                If vstrXML Is Nothing OrElse vstrXML.Length = 0 Then
                    Return False
                End If
            Else
                pStrErro = "Falha ao assinar o arquivo (" & ConstantesDocFiscais.DESCRICAO_CTE & ")."
                Return False
            End If

            vobjDadosXML.LoadXml(vstrXML)

            Dim vobjRetorno As Xml.XmlNode
            Dim vstrTipoAplicacao As String = "consReciCTe"

            ' The certificate object is passed directly, and the UF code is narrowed to a Byte. A
            ' value out of range raises an exception, which the Catch turns into pStrErro.
            vobjRetorno = EnviarDadosWS(vobjCertificado, vobjDadosXML.DocumentElement, CByte(Val(pStrUf)), pblnHomologacao, pStrErro, vstrTipoAplicacao)
            vobjCertificado = Nothing

            Dim vstrRetDados As String
            Dim vintRetCodigo As Integer
            Dim vstrRetMensagem As String

            If vobjRetorno Is Nothing Then
                Return False
            Else
                vstrRetDados = vobjRetorno.OuterXml
                ' Val yields 0 for a missing or non-numeric cStat, so such a response falls into
                ' the error branch.
                vintRetCodigo = Val(XHtml.LerTag("cStat", vstrRetDados, True, String.Empty, False))
                vstrRetMensagem = XHtml.LerTag("xMotivo", vstrRetDados, True, String.Empty, False)

                'Verifica se o recibo foi gerado com sucesso
                If vintRetCodigo = 135 Then
                    ' On code 135, pStrConteudo wraps the sent signed event and the raw response
                    ' between cached strings, with vstrTipoAplicacao inserted after the first one.
                    pStrConteudo = StringResources.GetCachedString(1276427516) & vstrTipoAplicacao & StringResources.GetCachedString(1276427294) &
                        vobjDadosXML.DocumentElement.OuterXml &
                        vstrRetDados &
                        StringResources.GetCachedString(1276427364)
                    pStrErro = String.Empty
                    vobjRetorno = Nothing
                    Return True
                Else
                    ' Any other code is reported as "Erro: <cStat> - <xMotivo>" followed by a
                    ' cached suffix.
                    pStrErro = "Erro: " & CStr(vintRetCodigo) & " - " & vstrRetMensagem & StringResources.GetCachedString(1276641373)
                    vobjRetorno = Nothing
                    Return False
                End If
            End If
        Catch ex As Exception
            ' Every exception in the method ends here and is returned as a message with False, so
            ' callers see no thrown errors.
            pStrErro = NfceUtilities.GetErrorMessage(ex)
            Return False
        End Try
    End Function

End Class
