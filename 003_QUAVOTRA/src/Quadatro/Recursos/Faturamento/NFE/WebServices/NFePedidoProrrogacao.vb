' Builds, signs and sends two kinds of NF-e event requests to the SEFAZ web service: a prorrogação
' request for one item of a note, and the cancellation of an earlier such request. Both functions
' follow the same path. They normalise and validate the inputs, then assemble a detPag fragment as
' text and write it to a temporary file for AssinaturaDigital to sign. They read the signed text
' back, wrap it in eventoNFe and pass it to NFeEventos.ExecutarWebServiceEvento. The reply's
' status codes decide between success, a single retry with a server-supplied timestamp, or a
' failure message returned through the ByRef sErrosRetorno.
Imports System.Security
Imports System.Xml
Imports NORRARA
Imports NORRARA.Formatacao
Imports NORRARA.Arquivos
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util

Namespace Quadatro.Recursos.Faturamento.NFE.WebServices
''' <summary>
''' The class has no fields: both public functions keep all working data in locals, so nothing
''' carries over between calls on one instance.
''' </summary>
<SecuritySafeCritical()> _
Public NotInheritable Class NFePedidoProrrogacao

    ''' <summary>
    ''' Returns True only when the outer reply status is 128 and the inner retEvento status is 135;
    ''' sXMLDistribuicaoOk then holds the signed request and the retEvento content inside
    ''' procEventoNFe. Every other exit returns False with the reason in sErrosRetorno.
    ''' sIDSubjectCertificado is both input (which certificate to select) and output (the chosen
    ''' certificate's subject). cUF, the CNPJ, the key and the protocol are ByVal, so the
    ''' normalisation below stays local.
    ''' </summary>
    Public Function PedidoProrrogacaoRetorno(cUF As String, sCNPJEmitente As String, bTipoPF As Boolean, sChaveNFe As String, _
                                             sProtocolo As String, iSequencialItemNF As Integer, dQuantidadeItemNF As Double, _
                                             iSequencialEvento As Integer, bSegundaProrrogacao As Boolean, bAmbienteHomologacao As Boolean, _
                                             Optional ByRef sIDSubjectCertificado As String = "", Optional ByRef sErrosRetorno As String = "", _
                                             Optional ByRef sXMLDistribuicaoOk As String = "", Optional ByVal bContingenciaSVCAN As Boolean = False, Optional ByVal bContingenciaSVCRS As Boolean = False) As Boolean

        Try
            ' A sequence of zero or less becomes 1, so nSeqEvento and the two-digit suffix of the
            ' event ID never start below 1.
            If iSequencialEvento <= 0 Then
                iSequencialEvento = 1
            End If

            ' The certificate is resolved before any input checks; with no certificate the call
            ' fails at once.
            Dim oCertificado As CertificadoDigital = CertificadoDigital.SelecionarCertificado(sIDSubjectCertificado)
            If oCertificado Is Nothing Then
                sErrosRetorno = "Certificado digital não foi definido."
                Return False
            End If

            ' Writing the subject back lets the signing step below, and the caller's later calls,
            ' name the same certificate.
            sIDSubjectCertificado = oCertificado.oCertificado.Subject

            ' A non-numeric cUF is turned into its IBGE code, since cUF is later converted with
            ' Val for the web-service call; a numeric value is used as given.
            If Not IsNumeric(cUF) Then
                cUF = FuncoesNFe.RetornaCodigoIBGEUF(cUF)
            End If

            ' Punctuation is stripped and the document number goes through ImpZeros to 11
            ' characters when bTipoPF is set, otherwise to 14.
            sCNPJEmitente = So_Numeros(sCNPJEmitente)
            If bTipoPF Then
                sCNPJEmitente = ImpZeros(sCNPJEmitente, 11)
            Else
                sCNPJEmitente = ImpZeros(sCNPJEmitente, 14)
            End If

            ' The protocol keeps only digits and goes through ImpZeros to width 15; the key keeps
            ' only digits without padding, so the length check below sees its real digit count.
            sProtocolo = ImpZeros(So_Numeros(sProtocolo), 15)
            sChaveNFe = So_Numeros(sChaveNFe)

            ' Checks run in order: an all-zero protocol counts as missing and any length other
            ' than 15 as invalid; then an empty key is missing and a key that is not exactly 44
            ' digits is rejected.
            If Trim(sProtocolo) = StrDup(15, "0") Then
                sErrosRetorno = "Informe o protocolo de saída."
                Return False
            ElseIf Len(sProtocolo) <> 15 Then
                sErrosRetorno = "O protocolo de saída é inválido. Informe um protocolo com 15 números."
                Return False
            ElseIf Trim(sChaveNFe) = String.Empty Then
                sErrosRetorno = "Informe a chave da NFe."
                Return False
            ElseIf Len(sChaveNFe) <> 44 Then
                sErrosRetorno = "Informe uma chave de NFe válida."
                Return False
            End If

            ' bTentativa and sDescricaoErro survive loop passes: they record that the one retry
            ' with a server timestamp has been made and which timestamp to send.
            Dim bTentativa As Boolean = False
            Dim sDescricaoErro As String = String.Empty

            Dim sNomeArquivoTemp As String
            Dim iStatusRetornoNFe As Integer
            Dim sMsgRetornoNFe As String
            Dim sArquivoXML As String
            Dim oXmlDoc As XmlNode
            Dim sMsgErr As String
            Dim oRetornoEnvio As XmlDocument

            ' Each pass builds and sends a fresh request. A pass ends by returning, by Exit Do
            ' (then False is returned), or, only on the first status 578, by GoTo roda, which
            ' reaches Loop and starts another pass.
            Do
                oRetornoEnvio = New XmlDocument
                sArquivoXML = String.Empty

                Dim dAgora As Date = Now
                ' A 13-character stamp: four-digit year, three-digit day of the year, then hour,
                ' minute and second with two digits each; for day 32 at 09:05:07 the part after
                ' the year is 032090507. It is placed before the signed fragment inside eventoNFe.
                Dim sDataHoraEvento As String = _
                    ImpZeros(dAgora.Year, 4) & _
                    ImpZeros(dAgora.DayOfYear, 3) & _
                    ImpZeros(dAgora.Hour, 2) & _
                    ImpZeros(dAgora.Minute, 2) & _
                    ImpZeros(dAgora.Second, 2)

                ' bSegundaProrrogacao picks the event code, which is sent in tpEvento and also
                ' prefixes the event ID that CancelarPedidoProrrogacaoRetorno later inspects.
                Dim sIDEvento As String = _
                    If(bSegundaProrrogacao, "910003", "910001")
                ' The event time is five minutes before the local clock, with its UTC offset from
                ' zzz. After a first 578 reply it is replaced by the dhRecbto the server returned.
                Dim sDataHoraDerrubada As String = Format(DateAdd(DateInterval.Minute, -5, Now), "yyyy-MM-ddTHH:mm:sszzz")
                If bTentativa AndAlso Trim(sDescricaoErro) <> String.Empty Then
                    sDataHoraDerrubada = sDescricaoErro
                End If

                ' For key K and sequence 3 with code 910001, sID is ID910001 followed by K and 03:
                ' 2 + 6 + 44 + 2 = 54 characters.
                Dim sID As String = "ID" & sIDEvento & sChaveNFe & ImpZeros(iSequencialEvento, 2)

                'Componente do XML 
                sArquivoXML = _
                    "<detPag>" & _
                    "<idPagtoAntecipado>" & sID & "</idPagtoAntecipado>" & _
                    "<cUF>" & cUF & "</cUF>" & _
                    "<tpAmb>" & If(bAmbienteHomologacao, "2", "1") & "</tpAmb>" & _
                    "<CNPJ>" & sCNPJEmitente & "</CNPJ>" & _
                    "<chNFe>" & sChaveNFe & "</chNFe>" & _
                    "<dhEvento>" & sDataHoraDerrubada & "</dhEvento>" & _
                    "<tpEvento>" & sIDEvento & "</tpEvento>" & _
                    "<nSeqEvento>" & iSequencialEvento & "</nSeqEvento>" & _
                    "<protId>" & sProtocolo & "</protId>" & _
                    "<itemId>" & iSequencialItemNF & "</itemId>" & _
                    "<qtdeProrrogada>" & FuncoesNFe.FormataDecXml(dQuantidadeItemNF, 4) & "</qtdeProrrogada>" & _
                    "</detPag>"

                'Temporário
                sNomeArquivoTemp = RetornaNovoArquivoTemp(My.Settings.dirSmartExport, "nfe_", False)

                ' The fragment travels through a file because NFeAssinarXml takes a file path for
                ' the detPag element and the result is read back from that same file. Any leftover
                ' file of that name is removed first, so stale content is not signed.
                Dim oAssinaturaDigital As New AssinaturaDigital

                If ArquivoExiste(sNomeArquivoTemp) Then
                    ApagarArquivo(sNomeArquivoTemp)
                End If

                GravarArquivoTexto(sNomeArquivoTemp, sArquivoXML, False, False)

                'Faz assinatura digital
                If Not oAssinaturaDigital.NFeAssinarXml(sNomeArquivoTemp, _
                     String.Empty, _
                     sIDSubjectCertificado, _
                     sErrosRetorno, _
                     "detPag", String.Empty, String.Empty) Then
                    ' On signing failure, keep the signer's message if it gave one, otherwise use
                    ' a generic one, and delete the temporary file before returning False.
                    If Trim(sErrosRetorno) = String.Empty Then
                        sErrosRetorno = "Não foi possível ler o arquivo XML de distribuição."
                    End If
                    NORRARA.Visual.WinForms.Base.DoEvents()
                    If ArquivoExiste(sNomeArquivoTemp) Then
                        ApagarArquivo(sNomeArquivoTemp)
                    End If
                    Return False
                End If

                ' The signed text replaces the unsigned fragment, and the file is deleted once
                ' read, so no temporary files pile up across passes.
                If ArquivoExiste(sNomeArquivoTemp) Then
                    sArquivoXML = LerArquivoTexto(sNomeArquivoTemp, True)
                    NORRARA.Visual.WinForms.Base.DoEvents()
                    ApagarArquivo(sNomeArquivoTemp)
                Else
                    sErrosRetorno = "Não foi possível ler o arquivo XML de distribuição."
                    Return False
                End If

                sArquivoXML = "<eventoNFe>" & sDataHoraEvento & sArquivoXML & "</eventoNFe>"

                ' Parsing the built text gives the DocumentElement sent to the web service and
                ' keeps the signed request for the procEventoNFe wrapper on success; malformed
                ' text throws and ends in the Catch.
                oRetornoEnvio.LoadXml(sArquivoXML)

                ' The series taken from the key sets this flag when it is 900 or above; the flag
                ' and the NFC-e test on the key are both passed to the web-service call.
                Dim bPossuiSerieSemValidacao As Boolean = (Val(New ChavesNFe().ExtrairSerieDaChaveNFe(sChaveNFe)) >= 900)
                Dim oChaves As New ChavesNFe()

                'Envia o arquivo
                oXmlDoc = NFeEventos.ExecutarWebServiceEvento(oCertificado, oRetornoEnvio.DocumentElement, Val(cUF), _
                    bAmbienteHomologacao, oChaves.ChaveEhDeNFCe(sChaveNFe), bPossuiSerieSemValidacao, bContingenciaSVCAN, bContingenciaSVCRS, sErrosRetorno)

                oChaves = Nothing
                oCertificado = Nothing

                ' A Nothing reply returns False, with sErrosRetorno as ExecutarWebServiceEvento
                ' left it.
                If oXmlDoc Is Nothing Then
                    Return False
                End If

                sArquivoXML = oXmlDoc.OuterXml

                ' Val turns a missing or non-numeric cStat into 0, which matches none of the
                ' handled codes, so the loop ends with False.
                iStatusRetornoNFe = Val(XHtml.LerTag("<cStat>", sArquivoXML, True))
                sMsgRetornoNFe = XHtml.LerTag("<xMotivo>", sArquivoXML, True)

                ' Only an outer status of 128 leads to the retEvento node; its own cStat and
                ' xMotivo replace the outer ones, and only 135 there counts as success.
                If iStatusRetornoNFe = 128 Then
                    'Pegar o <retEvento
                    sArquivoXML = FuncoesNFe.RetornaNodeXML(oXmlDoc, "retEvento", String.Empty).InnerXml
                    iStatusRetornoNFe = Val(XHtml.LerTag("<cStat>", sArquivoXML, True))
                    sMsgRetornoNFe = XHtml.LerTag("<xMotivo>", sArquivoXML, True)

                    ' The signed eventoNFe request and the inner content of retEvento go under one
                    ' procEventoNFe root; sErrosRetorno is cleared so no message from the call
                    ' accompanies True.
                    If iStatusRetornoNFe = 135 Then
                        sXMLDistribuicaoOk = _
                        "<procEventoNFe>" & oRetornoEnvio.DocumentElement.OuterXml & _
                        sArquivoXML & _
                        "</procEventoNFe>"

                        sErrosRetorno = String.Empty
                        oXmlDoc = Nothing
                        Return True
                    Else
                        'Tratar aqui o erro de data/hora de emissão fora
                        'Retorna erro, deve pegar o horário da Nota de Serviços Prestados
                        sMsgErr = String.Empty
                        ' Known codes add a hint to the message: 579 and 573 always fail here, and
                        ' 578 fails only when it comes again after the retry.
                        Select Case iStatusRetornoNFe
                            Case 579
                                sMsgErr = " Deve pegar o horário da Nota de Serviços Prestados."
                            Case 573
                                sMsgErr = " Transação já cadastrada para o sequencial " & iSequencialEvento & "."
                            Case 578
                                ' On the first 578, take dhRecbto from the retEvento content as
                                ' the next dhEvento and send again; the flag allows one retry per
                                ' call.
                                If Not bTentativa Then
                                    'Pegar o horário da Nota de Serviços Prestados
                                    bTentativa = True
                                    sDescricaoErro = XHtml.LerTag("<dhRecbto>", sArquivoXML, True)
                                    GoTo roda
                                Else
                                    sMsgErr = " Não utilizar hora futura e nem retroativa."
                                End If
                        End Select

                        ' Example: inner cStat 573 with sequence 2 yields the code line, the Sefaz
                        ' reason line, and a hint naming sequential 2.
                        sErrosRetorno = _
                            "Código do retorno: " & iStatusRetornoNFe & "." & vbNewLine & _
                            "Retorno da Sefaz: " & sMsgRetornoNFe & If(sMsgErr = String.Empty, String.Empty, vbNewLine & sMsgErr)

                        oXmlDoc = Nothing
                        Return False
                    End If
                ElseIf iStatusRetornoNFe = 215 Then
                    sErrosRetorno = sMsgRetornoNFe
                End If
                oXmlDoc = Nothing
                Exit Do
' Target of the single 578 retry; reaching Loop restarts the Do with bTentativa set.
roda:
            Loop
            Return False

        Catch ex As Exception
            ' Any exception, from file access, XML parsing or the web service, is turned into a
            ' message by TraduzErrosRetornoWebServices and the call returns False.
            sErrosRetorno = FuncoesNFe.TraduzErrosRetornoWebServices(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same inputs, checks, signing and status handling as PedidoProrrogacaoRetorno, but the
    ''' request cancels the earlier event whose ID is in sIdPedidoProrrogacaoACancelar and carries
    ''' no item or quantity. Returns True only for inner status 135, with procEventoNFe in
    ''' sXMLDistribuicaoOk.
    ''' </summary>
    Public Function CancelarPedidoProrrogacaoRetorno(cUF As String, sCNPJEmitente As String, bTipoPF As Boolean, sChaveNFe As String, _
                                                     sProtocolo As String, sIdPedidoProrrogacaoACancelar As String, iSequencialEvento As Integer, _
                                                     bAmbienteHomologacao As Boolean, Optional ByRef sIDSubjectCertificado As String = "", _
                                                     Optional ByRef sErrosRetorno As String = "", Optional ByRef sXMLDistribuicaoOk As String = "", _
                                                     Optional ByVal bContingenciaSVCAN As Boolean = False, Optional ByVal bContingenciaSVCRS As Boolean = False) As Boolean

        Try
            If iSequencialEvento <= 0 Then
                iSequencialEvento = 1
            End If

            Dim oCertificado As CertificadoDigital = CertificadoDigital.SelecionarCertificado(sIDSubjectCertificado)
            If oCertificado Is Nothing Then
                sErrosRetorno = "Certificado digital não foi definido."
                Return False
            End If

            sIDSubjectCertificado = oCertificado.oCertificado.Subject

            If Not IsNumeric(cUF) Then
                cUF = FuncoesNFe.RetornaCodigoIBGEUF(cUF)
            End If

            sCNPJEmitente = So_Numeros(sCNPJEmitente)
            If bTipoPF Then
                sCNPJEmitente = ImpZeros(sCNPJEmitente, 11)
            Else
                sCNPJEmitente = ImpZeros(sCNPJEmitente, 14)
            End If

            sProtocolo = ImpZeros(So_Numeros(sProtocolo), 15)
            sChaveNFe = So_Numeros(sChaveNFe)

            If Trim(sProtocolo) = StrDup(15, "0") Then
                sErrosRetorno = "Informe o protocolo de saída."
                Return False
            ElseIf Len(sProtocolo) <> 15 Then
                sErrosRetorno = "O protocolo de saída é inválido. Informe um protocolo com 15 números."
                Return False
            ElseIf Trim(sChaveNFe) = String.Empty Then
                sErrosRetorno = "Informe a chave da NFe."
                Return False
            ElseIf Len(sChaveNFe) <> 44 Then
                sErrosRetorno = "Informe uma chave de NFe válida."
                Return False
            End If

            Dim bTentativa As Boolean = False
            Dim sDescricaoErro As String = String.Empty

            Dim sNomeArquivoTemp As String
            Dim iStatusRetornoNFe As Integer
            Dim sMsgRetornoNFe As String
            Dim sArquivoXML As String
            Dim oXmlDoc As XmlNode
            Dim sMsgErr As String
            Dim oRetornoEnvio As XmlDocument

            Do
                oRetornoEnvio = New XmlDocument
                sArquivoXML = String.Empty

                Dim dAgora As Date = Now
                Dim sDataHoraEvento As String = _
                    ImpZeros(dAgora.Year, 4) & _
                    ImpZeros(dAgora.DayOfYear, 3) & _
                    ImpZeros(dAgora.Hour, 2) & _
                    ImpZeros(dAgora.Minute, 2) & _
                    ImpZeros(dAgora.Second, 2)

                Dim bSegundaProrrogacao As Boolean = False
                ' The event code follows from the ID being cancelled. An ID starting with ID910003
                ' in any letter case (the prefix PedidoProrrogacaoRetorno builds with
                ' bSegundaProrrogacao) selects 910005; any other ID selects 910004. A Nothing ID
                ' throws into the Catch.
                If sIdPedidoProrrogacaoACancelar.ToUpper.StartsWith("ID910003") Then
                    bSegundaProrrogacao = True
                End If

                Dim sIDEvento As String = _
                    If(bSegundaProrrogacao, "910005", "910004")
                Dim sDataHoraDerrubada As String = Format(DateAdd(DateInterval.Minute, -5, Now), "yyyy-MM-ddTHH:mm:sszzz")
                If bTentativa AndAlso Trim(sDescricaoErro) <> String.Empty Then
                    sDataHoraDerrubada = sDescricaoErro
                End If

                ' The new event ID carries the cancellation code, not the code of the cancelled
                ' request; the cancelled ID goes only into idPedidoCancelado.
                Dim sID As String = "ID" & sIDEvento & sChaveNFe & ImpZeros(iSequencialEvento, 2)

                'Componente do XML 
                sArquivoXML = _
                    "<detPag>" & _
                    "<idPagtoAntecipado>" & sID & "</idPagtoAntecipado>" & _
                    "<cUF>" & cUF & "</cUF>" & _
                    "<tpAmb>" & If(bAmbienteHomologacao, "2", "1") & "</tpAmb>" & _
                    "<CNPJ>" & sCNPJEmitente & "</CNPJ>" & _
                    "<chNFe>" & sChaveNFe & "</chNFe>" & _
                    "<dhEvento>" & sDataHoraDerrubada & "</dhEvento>" & _
                    "<tpEvento>" & sIDEvento & "</tpEvento>" & _
                    "<nSeqEvento>" & iSequencialEvento & "</nSeqEvento>" & _
                    "<idPedidoCancelado>" & sIdPedidoProrrogacaoACancelar & "</idPedidoCancelado>" & _
                    "<protId>" & sProtocolo & "</protId>" & _
                    "</detPag>"

                'Temporário
                sNomeArquivoTemp = RetornaNovoArquivoTemp(My.Settings.dirSmartExport, "nfe_", False)

                Dim oAssinaturaDigital As New AssinaturaDigital

                If ArquivoExiste(sNomeArquivoTemp) Then
                    ApagarArquivo(sNomeArquivoTemp)
                End If

                ' The fragment is signed through the temporary file, read back and wrapped in
                ' eventoNFe just as in PedidoProrrogacaoRetorno.
                GravarArquivoTexto(sNomeArquivoTemp, sArquivoXML, False, False)

                'Faz assinatura digital
                If Not oAssinaturaDigital.NFeAssinarXml(sNomeArquivoTemp, _
                     String.Empty, _
                     sIDSubjectCertificado, _
                     sErrosRetorno, _
                     "detPag", String.Empty, String.Empty) Then
                    If Trim(sErrosRetorno) = String.Empty Then
                        sErrosRetorno = "Não foi possível ler o arquivo XML de distribuição."
                    End If
                    NORRARA.Visual.WinForms.Base.DoEvents()
                    If ArquivoExiste(sNomeArquivoTemp) Then
                        ApagarArquivo(sNomeArquivoTemp)
                    End If
                    Return False
                End If

                If ArquivoExiste(sNomeArquivoTemp) Then
                    sArquivoXML = LerArquivoTexto(sNomeArquivoTemp, True)
                    NORRARA.Visual.WinForms.Base.DoEvents()
                    ApagarArquivo(sNomeArquivoTemp)
                Else
                    sErrosRetorno = "Não foi possível ler o arquivo XML de distribuição."
                    Return False
                End If

                sArquivoXML = "<eventoNFe>" & sDataHoraEvento & sArquivoXML & "</eventoNFe>"

                oRetornoEnvio.LoadXml(sArquivoXML)

                Dim bPossuiSerieSemValidacao As Boolean = (Val(New ChavesNFe().ExtrairSerieDaChaveNFe(sChaveNFe)) >= 900)
                Dim oChaves As New ChavesNFe()

                'Envia o arquivo
                oXmlDoc = NFeEventos.ExecutarWebServiceEvento(oCertificado, oRetornoEnvio.DocumentElement, Val(cUF), _
                    bAmbienteHomologacao, oChaves.ChaveEhDeNFCe(sChaveNFe), bPossuiSerieSemValidacao, bContingenciaSVCAN, bContingenciaSVCRS, sErrosRetorno)

                oChaves = Nothing
                oCertificado = Nothing

                If oXmlDoc Is Nothing Then
                    Return False
                End If

                sArquivoXML = oXmlDoc.OuterXml

                iStatusRetornoNFe = Val(XHtml.LerTag("<cStat>", sArquivoXML, True))
                sMsgRetornoNFe = XHtml.LerTag("<xMotivo>", sArquivoXML, True)

                ' An outer 128 followed by an inner 135 is the only success path here as well.
                If iStatusRetornoNFe = 128 Then
                    'Pegar o <retEvento
                    sArquivoXML = FuncoesNFe.RetornaNodeXML(oXmlDoc, "retEvento", String.Empty).InnerXml
                    iStatusRetornoNFe = Val(XHtml.LerTag("<cStat>", sArquivoXML, True))
                    sMsgRetornoNFe = XHtml.LerTag("<xMotivo>", sArquivoXML, True)

                    If iStatusRetornoNFe = 135 Then
                        sXMLDistribuicaoOk = _
                        "<procEventoNFe>" & oRetornoEnvio.DocumentElement.OuterXml & _
                        sArquivoXML & _
                        "</procEventoNFe>"

                        sErrosRetorno = String.Empty
                        oXmlDoc = Nothing
                        Return True
                    Else
                        'Tratar aqui o erro de data/hora de emissão fora
                        'Retorna erro, deve pegar o horário da Nota de Serviços Prestados
                        sMsgErr = String.Empty
                        Select Case iStatusRetornoNFe
                            Case 579
                                sMsgErr = " Deve pegar o horário da Nota de Serviços Prestados."
                            Case 573
                                sMsgErr = " Transação já cadastrada para o sequencial " & iSequencialEvento & "."
                            ' A 578 reply triggers one retry with the server's dhRecbto, as in the
                            ' request function; a repeat fails with the hint.
                            Case 578
                                If Not bTentativa Then
                                    'Pegar o horário da Nota de Serviços Prestados
                                    bTentativa = True
                                    sDescricaoErro = XHtml.LerTag("<dhRecbto>", sArquivoXML, True)
                                    GoTo roda
                                Else
                                    sMsgErr = " Não utilizar hora futura e nem retroativa."
                                End If
                        End Select

                        sErrosRetorno = _
                            "Código do retorno: " & iStatusRetornoNFe & "." & vbNewLine & _
                            "Retorno da Sefaz: " & sMsgRetornoNFe & If(sMsgErr = String.Empty, String.Empty, vbNewLine & sMsgErr)

                        oXmlDoc = Nothing
                        Return False
                    End If
                ElseIf iStatusRetornoNFe = 215 Then
                    ' An outer 215 reports the outer xMotivo; other outer statuses keep the
                    ' existing sErrosRetorno and return False.
                    sErrosRetorno = sMsgRetornoNFe
                End If
                oXmlDoc = Nothing
                Exit Do
roda:
            Loop
            Return False

        Catch ex As Exception
            ' Exceptions are translated by TraduzErrosRetornoWebServices and the call returns
            ' False.
            sErrosRetorno = FuncoesNFe.TraduzErrosRetornoWebServices(ex)
            Return False
        End Try
    End Function

End Class
End Namespace
