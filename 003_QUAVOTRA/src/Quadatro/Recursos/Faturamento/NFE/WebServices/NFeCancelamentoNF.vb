' Builds, signs and sends a cancellation event for an NF-e key to the tax web service, then reads
' the reply. CancelarNF cleans and checks its arguments and picks a certificate. It then writes
' the cancNFe XML to a temp file, has AssinaturaDigital sign the infCanc element there, and reads
' the signed text back. That text is wrapped in an envEvento lot and passed to
' NFeEventos.ExecutarWebServiceEvento. The lot status, and then the event status, decide the
' result, and status 578 allows a single resend. Failures come back as False with a message in the
' ByRef sErrosRetorno.
#Region "Option & Imports"
Option Explicit On
Option Infer Off

Imports NORRARA
Imports NORRARA.Formatacao
Imports NORRARA.Visual.WinForms.Virtual
Imports NORRARA.Visual.WinForms.Base
Imports NORRARA.Visual.WinForms.Extended
Imports NORRARA.Arquivos
Imports NORRARA.XHtml

Imports System
Imports System.Drawing
Imports System.Drawing.Color
Imports System.Drawing.Printing
Imports System.Net.Sockets
Imports System.Windows
Imports System.Windows.Forms

Imports System.Security
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates

Imports System.Xml
Imports System.Xml.Serialization

Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.FuncoesNFe
#End Region

Namespace Quadatro.Recursos.Faturamento.NFE.WebServices

    ''' <summary>
    ''' The class has no fields, so calls to CancelarNF share nothing through the instance.
    ''' </summary>
    <System.Security.SecuritySafeCritical> Public NotInheritable Class NFeCancelamentoNF

        ''' <summary>
        ''' Método de chamada do webservice para cancelamento de NFe
        ''' </summary>
        ''' <param name="bAmbienteHomologacao">True = Homologação / False = Produção</param>
        ''' <param name="sIDSubjectCertificado">Vazio para pegar o primeiro certificado, 
        ''' ou no caso de vários, exibir comboBox para o usuário selecionar</param>
        ''' <param name="sErrosRetorno">Variável de Saida que contem os erros que 
        ''' retornaram na consistência do XML</param>
        ''' <param name="sXMLDistribuicaoOk">El xml de Distribuição adequado respondido pelo WS</param>
        ''' <returns>TRUE ou FALSE</returns>
        Public Function CancelarNF(ByVal cUF As String, _
                                   ByVal sCNPJEmitente As String, _
                                   ByVal bTipoPF As Boolean, _
                                   ByVal sChaveNFe As String, _
                                   ByVal sProtocolo As String, _
                                   ByVal sMotivo As String, _
                                   ByVal bAmbienteHomologacao As Boolean, _
                                   Optional ByRef sIDSubjectCertificado As String = "", _
                                   Optional ByRef sErrosRetorno As String = "", _
                                   Optional ByRef sXMLDistribuicaoOk As String = "", _
                                   Optional ByVal bContingenciaSVCAN As Boolean = False, _
                                   Optional ByVal bContingenciaSVCRS As Boolean = False) As Boolean
            ' Holds, in turn, the cancNFe text, the signed text, the envEvento lot and then the
            ' reply's OuterXml.
            Dim sXml As String

            Dim sTemp As String
            Dim sRemessa As String
            Dim oCertificado As CertificadoDigital

            Dim xDoc As XmlDocument
            Dim oNode As XmlNode

            Dim iStatus As Integer
            Dim sMotivoRet As String

            Dim oAssinaturaDigital As AssinaturaDigital
            Dim sIDRecepcao As String
            ' Set only on the first 578 rejection. Together with sNewDHReceb, which keeps that
            ' reply's dhRecbto, it permits exactly one resend.
            Dim bRejeicao614 As Boolean = False
            Dim sNewDHReceb As String = String.Empty

            Dim sTipoEvento As String
            Dim sDHEvento As String
            Dim sEventoCancelamento As String
            Dim oChaveNFe As ChavesNFe

            Dim bEhNFCe As Boolean

            ' Sent as nSeqEvento, padded to "01" at the end of the Id, and appended to the
            ' duplicate-event message.
            Const iSeqEvento As Byte = 1

            Try
                'Garatir o limite do motivo de cancelamento de 15 a 255
                sMotivo = Trim(Tira_Simbolos(Tira_Acentos(sMotivo)))
                ' The length is counted after accents and symbols are stripped and the text is
                ' trimmed. There is no upper check here: text beyond 255 characters is cut off by
                ' Left when xJust is built.
                If Len(sMotivo) < 15 Then
                    sErrosRetorno = "Motivo do cancelamento com menos de 15 caracteres."
                    Return False
                End If

                ' The ByRef subject is overwritten with the chosen certificate's Subject, so the
                ' signing step and the caller both use that same certificate.
                oCertificado = CertificadoDigital.SelecionarCertificado(sIDSubjectCertificado)
                If oCertificado Is Nothing Then
                    sErrosRetorno = "Certificado Digital não encontrado"
                    Return False
                Else
                    sIDSubjectCertificado = oCertificado.oCertificado.Subject
                End If

                ' A non-numeric UF is converted to its IBGE code, and a numeric one is kept. It is
                ' later passed as CByte(Val(cUF)), so it must fit in 0 to 255.
                If Not IsNumeric(cUF) Then cUF = RetornaCodigoIBGEUF(cUF)
                sCNPJEmitente = So_Numeros(sCNPJEmitente)

                ' A person's number is padded with zeros to 11 digits and a company's to 14, after
                ' all non-digits are removed.
                If bTipoPF Then
                    sCNPJEmitente = ImpZeros(sCNPJEmitente, 11)
                Else
                    sCNPJEmitente = ImpZeros(sCNPJEmitente, 14)
                End If

                sProtocolo = ImpZeros(So_Numeros(sProtocolo), 15)
                sChaveNFe = So_Numeros(sChaveNFe)

                ' An empty protocol pads to fifteen zeros, so this check refuses it before the
                ' length check runs.
                If Trim(sProtocolo) = StrDup(15, "0") Then
                    sErrosRetorno = "O argumento sProtocolo não pode conter 0 em todas posições."
                    Return False
                End If

                If Len(sProtocolo) <> 15 Then
                    sErrosRetorno = "O argumento sProtocolo deve ter 15 dígitos."
                    Return False
                End If

                If Trim(sChaveNFe) = String.Empty Then
                    sErrosRetorno = "Informe o argumento sChaveNFe para solicitar o cancelamento."
                    Return False
                End If

                ' The key is compared only after non-digits are removed, so formatted keys with
                ' separators still pass if they hold 44 digits.
                If Len(sChaveNFe) <> 44 Then
                    sErrosRetorno = "O argumento sChaveNFe deve ter 44 dígitos."
                    Return False
                End If

                ' The loop runs once normally and a second time only after a first 578 rejection.
                ' Every other path returns or reaches Exit Do.
                Do

                    xDoc = New XmlDocument
                    ' With no resolver, the document resolves no external DTDs or entities when
                    ' the lot is loaded.
                    xDoc.XmlResolver = Nothing
                    sXml = String.Empty

                    Dim dAgora As Date = Now
                    ' The lot id is the four-digit year followed by zero-padded day of year, hour,
                    ' minute and second. For example, day 36 at 14:03:09 adds 036140309 after the
                    ' year.
                    sIDRecepcao = ImpZeros(dAgora.Year, 4) & ImpZeros(dAgora.DayOfYear, 3) & _
                                  ImpZeros(dAgora.Hour, 2) & ImpZeros(dAgora.Minute, 2) & ImpZeros(dAgora.Second, 2)

                    sTipoEvento = "110111"
                    ' The event time is set five minutes before now, in 24-hour form without a
                    ' time-zone offset. On the resend it is replaced by the dhRecbto taken from
                    ' the 578 reply.
                    sDHEvento = Format(DateAdd(DateInterval.Minute, -5, Now), "yyyy-MM-ddTHH:mm:ss")
                    If bRejeicao614 AndAlso Trim(sNewDHReceb) <> String.Empty Then sDHEvento = sNewDHReceb

                    ' Id is "ID", then the event type 110111, then the 44-digit key, then "01". That
                    ' is 54 characters.
                    sEventoCancelamento = "ID" & sTipoEvento & sChaveNFe & ImpZeros(iSeqEvento, 2)
                    ' tpAmb is 2 for homologação and 1 for produção.
                    sXml = "<cancNFe xmlns=""http://www.portalfiscal.inf.br/nfe"" " & _
                                "versao=""2.00"">" & _
                                "<infCanc Id=""" & sEventoCancelamento & """>" & _
                                    "<cUF>" & cUF & "</cUF>" & _
                                    "<tpAmb>" & If(bAmbienteHomologacao, 2, 1) & "</tpAmb>" & _
                                    "<CNPJ>" & sCNPJEmitente & "</CNPJ>" & _
                                    "<chNFe>" & sChaveNFe & "</chNFe>" & _
                                    "<dhRecbto>" & sDHEvento & "</dhRecbto>" & _
                                    "<tpEvento>" & sTipoEvento & "</tpEvento><nSeqEvento>" & iSeqEvento & "</nSeqEvento>" & _
                                    "<nProt>" & sProtocolo & "</nProt>" & _
                                    "<xJust>" & Left(sMotivo, 255) & "</xJust>" & _
                                "</infCanc>" & _
                            "</cancNFe>"

                    ' The signer works on a file, so the XML goes through a temp file, and any
                    ' leftover file with that name is removed first.
                    sRemessa = RetornaNovoArquivoTemp("NFeCancelamento", "XML")

                    oAssinaturaDigital = New AssinaturaDigital

                    If ArquivoExiste(sRemessa) Then ApagarArquivo(sRemessa)
                    GravarArquivoTexto(sRemessa, sXml)

                    ' Signs the infCanc element inside cancNFe with the certificate matched by
                    ' subject. On failure the temp file is deleted and the signer's message stays
                    ' in sErrosRetorno.
                    If Not oAssinaturaDigital.NFeAssinarXml(sRemessa,, sIDSubjectCertificado, _
                                                            sErrosRetorno, "cancNFe", "infCanc") Then
                        If Trim(sErrosRetorno) = String.Empty Then sErrosRetorno = ""
                        NORRARA.Visual.WinForms.Base.DoEvents()
                        If ArquivoExiste(sRemessa) Then ApagarArquivo(sRemessa)
                        Return False
                    Else
                        ' If signing reports success but the file is gone, the call returns False
                        ' with an empty message.
                        If ArquivoExiste(sRemessa) Then
                            sXml = LerArquivoTexto(sRemessa)
                            NORRARA.Visual.WinForms.Base.DoEvents()
                            ApagarArquivo(sRemessa)
                        Else
                            sErrosRetorno = ""
                            Return False
                        End If
                    End If

                    ' The signed cancNFe becomes the single event inside an envEvento lot that
                    ' carries the time-based idLote.
                    sXml = "<envEvento versao=""1.00"" xmlns=""http://www.portalfiscal.inf.br/nfe"">" & _
                                   "<idLote>" & sIDRecepcao & "</idLote>" & _
                                   sXml & _
                           "</envEvento>"

                    ' A parse failure here throws into the Catch. On success, DocumentElement is
                    ' both what is sent and what is later copied into nfeProc.
                    xDoc.LoadXml(sXml)

                    oChaveNFe = New ChavesNFe

                    ' The series taken from the key is compared numerically. For example, series
                    ' "900" sets bEhNFCe to True and "1" sets it to False. This flag goes in
                    ' alongside ChaveEhDeNFCe's own result.
                    bEhNFCe = Val(oChaveNFe.ExtrairSerieDaChaveNFe(sChaveNFe)) >= 900

                    oNode = NFeEventos.ExecutarWebServiceEvento(oCertificado, xDoc.DocumentElement, _
                                                                  CByte(Val(cUF)), bAmbienteHomologacao, _
                                                                  oChaveNFe.ChaveEhDeNFCe(sChaveNFe), _
                                                                  bEhNFCe, _
                                                                  bContingenciaSVCAN, bContingenciaSVCRS, _
                                                                  sErrosRetorno)

                    oChaveNFe = Nothing

                    ' A Nothing reply ends the call with False, and sErrosRetorno stays as the web
                    ' service call left it.
                    If oNode Is Nothing Then Return False

                    sXml = oNode.OuterXml

                    ' Val of a missing tag gives 0, which falls to Case Else.
                    iStatus = CInt(Val(LerTag("cStat", sXml)))
                    sMotivoRet = LerTag("xMotivo", sXml)

                    Select Case iStatus

                        ' 128 reports only the lot. The event's own cStat and xMotivo are read
                        ' again from the retEvento node.
                        Case 128 'Lote de Evento Processado

                            sXml = RetornaNodeXML(oNode, "retEvento",, False, False).OuterXml

                            iStatus = CInt(Val(LerTag("cStat", sXml)))
                            sMotivoRet = LerTag("xMotivo", sXml)

                            If iStatus = 135 Then

                                ' nfeProc joins the sent envEvento document and the retEvento
                                ' reply into one text returned to the caller.
                                sXMLDistribuicaoOk = "<nfeProc xmlns=""http://www.portalfiscal.inf.br/nfe"" versao=""2.00"">" & _
                                                     xDoc.DocumentElement.OuterXml & _
                                                     sXml & _
                                                     "</nfeProc>"
                                sErrosRetorno = String.Empty
                                oNode = Nothing
                                Return True

                            Else

                                sTemp = String.Empty

                                Select Case iStatus

                                    ' The first 578 resends the event using the dhRecbto from this
                                    ' reply. A second 578 ends with the extra message below.
                                    Case 578
                                        If Not bRejeicao614 Then
                                            bRejeicao614 = True
                                            sNewDHReceb = LerTag("dhRecbto", sXml)
                                            Continue Do
                                        Else
                                            sTemp = "Não foi permitido efetuar outra tentativa para validar o Cancelamento."
                                        End If

                                    Case 573
                                        sTemp = "Duplicidade do Evento." & iSeqEvento

                                    Case 579
                                        sTemp = "Verificar situação atual autorizada na SEFAZ do Estado."

                                End Select

                            End If

                            ' For example, status 573 with reason "X" gives "Erro: 573 - X /
                            ' Duplicidade do Evento.1". A status with no extra text gives just
                            ' "Erro: 573 - X".
                            sErrosRetorno = "Erro: " & CStr(iStatus) & " - " & _
                                            sMotivoRet & _
                                            If(sTemp = String.Empty, String.Empty, " / ") & sTemp

                            oNode = Nothing

                            Return False

                        ' This falls through to Exit Do, so the function ends with the Boolean
                        ' default, False. Any other lot status does the same with the status and
                        ' reason in sErrosRetorno.
                        Case 215 'Problemas
                            sErrosRetorno = sMotivoRet

                        Case Else
                            sErrosRetorno = "Erro: " & CStr(iStatus) & " - " & sMotivoRet

                    End Select

                    ' Reached only when the lot status is not 128, since every 128 path returns or
                    ' restarts the loop.
                    Exit Do

                Loop

                oNode = Nothing

            Catch ex As Exception
                ' This covers XML load errors, file errors and exceptions from the web service
                ' call, all turned into a message by TraduzErrosRetornoWebServices.
                sErrosRetorno = TraduzErrosRetornoWebServices(ex)
                Return False
            End Try

        End Function

    End Class

End Namespace
