' Substituto local dos web services SOAP 1.2 das autoridades fiscais (SEFAZ/SVRS/SVAN/AN: NF-e, NFC-e,
' CT-e), só com as mensagens que os clientes do 003 enviam. Escuta em 127.0.0.1 numa porta livre; os
' clientes chegam aqui pelo endereço que as configurações (My.Settings do QUAVOTRA) lhes dão.
' Guarda o que recebe enquanto vive: cada lote enviado à autorização (enviNFe) fica sob o número de
' recibo que devolve; a consulta do recibo (consReciNFe com nRec) responde cada nota do lote com o seu
' protNFe (autorizada com protocolo, ou rejeitada quando o dígito da chave de acesso não confere pelo
' ChavesNFe do 003); as notas autorizadas ficam pela chave, e a consulta da situação (consSitNFe, ou
' consReciNFe com chNFe como o NFeConsultaNF do 003 a monta) responde a partir delas; um evento sobre
' nota guardada é registrado (o cancelamento muda a situação, e a situação da nota cancelada leva
' também o retCancNFe com o protocolo do cancelamento), sobre chave desconhecida é recusado; o lote de
' eventos responde cada um com o seu retEvento e, em loteEvento, com o evento enviado seguido da resposta
' (o NFeEventos do 003 lê ali); o pedido de prorrogação (eventoNFe) e o seu cancelamento são eventos assim,
' respondidos na forma do lote. O CT-e é emitido pela transportadora e o substituto não o guarda: o
' desacordo é aceito sobre chave de CT-e cujo dígito confere pelo ChavesNFe e recusado quando não confere.
' A distribuição (distDFeInt) entrega ao CNPJ pedido as notas guardadas de que é destinatário com NSU
' (ordem da autorização) acima do ultNSU, cada uma em docZip (nfeProc em gzip e Base64); o downloadNFe
' entrega a de uma chave guardada e recusa a chave desconhecida.
' Status e inutilização respondem a partir do pedido.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Net
Imports System.Text
Imports System.Threading
Imports System.Xml
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util

Namespace SefazSoap

    Public NotInheritable Class SefazSoapServidor
        Implements IDisposable

        Private Const NsSoap12 As String = "http://www.w3.org/2003/05/soap-envelope"
        Private Const NsNFe As String = "http://www.portalfiscal.inf.br/nfe"
        Private Const NsCTe As String = "http://www.portalfiscal.inf.br/cte"

        ''' <summary>Nota recebida num lote: a sua resposta (protNFe) e, se autorizada, os eventos registrados.</summary>
        Private NotInheritable Class Nota
            Public Chave As String
            Public Status As String
            Public Motivo As String
            Public Protocolo As String
            Public ProtNFe As String
            ''' <summary>O elemento NFe enviado, o CNPJ do destinatário e o NSU (ordem da autorização), para a distribuição.</summary>
            Public NFe As String
            Public Destinatario As String
            Public NSU As Long
            ''' <summary>O retCancNFe (infCanc: cStat 101, protocolo do cancelamento, chave) da nota cancelada; a situação o leva e o NFeConsultaNF do 003 o lê no caso 101.</summary>
            Public RetCancNFe As String
            Public ReadOnly Eventos As New List(Of String)
            Public ReadOnly ChavesEventos As New HashSet(Of String)
        End Class

        Private ReadOnly oListener As HttpListener
        Private ReadOnly oThread As Thread
        Private bAtivo As Boolean
        Private ReadOnly oLotes As New Dictionary(Of String, List(Of Nota))
        Private ReadOnly oNotas As New Dictionary(Of String, Nota)
        Private lSequencia As Long

        ''' <summary>Endereço base (http://127.0.0.1:porta/) em que o substituto atende.</summary>
        Public ReadOnly Property Endereco As String

        ''' <summary>Último corpo SOAP recebido, para conferência.</summary>
        Public Property UltimoPedido As String

        Public Sub New()
            Dim oPorta As New Sockets.TcpListener(IPAddress.Loopback, 0)
            oPorta.Start()
            Dim iPorta As Integer = CType(oPorta.LocalEndpoint, IPEndPoint).Port
            oPorta.Stop()
            Endereco = "http://127.0.0.1:" & iPorta & "/"
            oListener = New HttpListener()
            oListener.Prefixes.Add(Endereco)
            oListener.Start()
            bAtivo = True
            oThread = New Thread(AddressOf Atender) With {.IsBackground = True}
            oThread.Start()
        End Sub

        Private Sub Atender()
            Do While bAtivo
                Dim oContexto As HttpListenerContext
                Try
                    oContexto = oListener.GetContext()
                Catch
                    Exit Do
                End Try
                Try
                    Dim sPedido As String
                    Using oLeitor As New IO.StreamReader(oContexto.Request.InputStream, Encoding.UTF8)
                        sPedido = oLeitor.ReadToEnd()
                    End Using
                    UltimoPedido = sPedido
                    Dim iStatus As Integer = 200
                    Dim sResposta As String = Responder(sPedido, iStatus)
                    Dim aBytes As Byte() = Encoding.UTF8.GetBytes(sResposta)
                    oContexto.Response.StatusCode = iStatus
                    oContexto.Response.ContentType = "application/soap+xml; charset=utf-8"
                    oContexto.Response.ContentLength64 = aBytes.Length
                    oContexto.Response.OutputStream.Write(aBytes, 0, aBytes.Length)
                    oContexto.Response.OutputStream.Close()
                Catch
                    Try
                        oContexto.Response.Abort()
                    Catch
                    End Try
                End Try
            Loop
        End Sub

        ''' <summary>Monta o envelope de resposta para o envelope recebido.</summary>
        Private Function Responder(ByVal sPedido As String, ByRef iStatus As Integer) As String
            Dim oDoc As New XmlDocument()
            Try
                oDoc.LoadXml(sPedido)
            Catch ex As XmlException
                iStatus = 400
                Return Falha("Envelope SOAP inválido: " & ex.Message)
            End Try
            Dim oGerenciador As New XmlNamespaceManager(oDoc.NameTable)
            oGerenciador.AddNamespace("s", NsSoap12)
            Dim oCorpo As XmlElement = CType(oDoc.SelectSingleNode("/s:Envelope/s:Body", oGerenciador), XmlElement)
            If oCorpo Is Nothing OrElse oCorpo.FirstChild Is Nothing Then
                iStatus = 400
                Return Falha("Pedido sem corpo SOAP 1.2.")
            End If
            Dim oOperacao As XmlElement = CType(oCorpo.SelectSingleNode("*"), XmlElement)
            Dim oMensagem As XmlElement = PrimeiraMensagem(oOperacao)
            If oMensagem Is Nothing Then
                iStatus = 500
                Return Falha("Mensagem do leiaute não encontrada no pedido.")
            End If
            Dim sRetorno As String = Retorno(oMensagem)
            If sRetorno Is Nothing Then
                iStatus = 500
                Return Falha("Mensagem não atendida: " & oMensagem.LocalName)
            End If
            ' Estilo "Bare" (xxxDadosMsg) responde com o elemento de resultado do serviço; estilo
            ' "Wrapped" (nome da operação) responde com Response/Result.
            Dim sConteudo As String
            If oOperacao.LocalName.EndsWith("DadosMsg", StringComparison.Ordinal) Then
                Dim sNomeResultado As String = If(oOperacao.LocalName.StartsWith("cte"), "cteRecepcaoEventoResult", "nfeResultMsg")
                sConteudo = "<" & sNomeResultado & " xmlns=""" & oOperacao.NamespaceURI & """>" & sRetorno & "</" & sNomeResultado & ">"
            Else
                sConteudo = "<" & oOperacao.LocalName & "Response xmlns=""" & oOperacao.NamespaceURI & """><" & oOperacao.LocalName & "Result>" & sRetorno & "</" & oOperacao.LocalName & "Result></" & oOperacao.LocalName & "Response>"
            End If
            Return Envelope(sConteudo)
        End Function

        ''' <summary>A mensagem do leiaute: o primeiro elemento que não é invólucro do WSDL (o eventoCTe vai sem namespace).</summary>
        Private Shared Function PrimeiraMensagem(ByVal oNo As XmlElement) As XmlElement
            If oNo Is Nothing Then Return Nothing
            If Not oNo.NamespaceURI.Contains("/wsdl/") Then Return oNo
            For Each oFilho As XmlNode In oNo.ChildNodes
                If TypeOf oFilho Is XmlElement Then
                    Dim oAchado As XmlElement = PrimeiraMensagem(CType(oFilho, XmlElement))
                    If oAchado IsNot Nothing Then Return oAchado
                End If
            Next
            Return Nothing
        End Function

        Private Shared Function Valor(ByVal oMensagem As XmlElement, ByVal sTag As String) As String
            Dim oNo As XmlNode = oMensagem.SelectSingleNode(".//*[local-name()='" & sTag & "']")
            Return If(oNo Is Nothing, String.Empty, oNo.InnerText)
        End Function

        ''' <summary>Próximo número da sequência do substituto (recibos, protocolos), com iDigitos dígitos.</summary>
        Private Function Proximo(ByVal iDigitos As Integer) As String
            lSequencia += 1
            Return lSequencia.ToString(New String("0"c, iDigitos))
        End Function

        ''' <summary>Número de protocolo (15 dígitos) de uma autorização ou evento sobre a chave.</summary>
        Private Function NovoProtocolo(ByVal sChave As String) As String
            Return "1" & Left(sChave, 2) & Right(CStr(DateTime.Now.Year), 2) & Proximo(10)
        End Function

        Private Function Retorno(ByVal oMensagem As XmlElement) As String
            Dim sAmb As String = Valor(oMensagem, "tpAmb")
            Dim sAgora As String = DateTime.Now.ToString("yyyy-MM-ddTHH:mm:sszzz")
            Dim sVersao As String = oMensagem.GetAttribute("versao")
            Dim sCab As String = " versao=""" & sVersao & """ xmlns=""" & NsNFe & """><tpAmb>" & sAmb & "</tpAmb><verAplic>SEFAZ-LOCAL</verAplic>"
            Select Case oMensagem.LocalName
                Case "consStatServ"
                    Return "<retConsStatServ" & sCab & "<cStat>107</cStat><xMotivo>Servico em Operacao</xMotivo><cUF>" & Valor(oMensagem, "cUF") & "</cUF><dhRecbto>" & sAgora & "</dhRecbto><tMed>1</tMed></retConsStatServ>"
                Case "enviNFe"
                    Return Autorizar(oMensagem, sCab, sAmb, sAgora)
                Case "consReciNFe", "consSitNFe"
                    ' O NFeConsultaNF do 003 pergunta a situação com consReciNFe e a chave.
                    If oMensagem.LocalName = "consReciNFe" AndAlso Valor(oMensagem, "nRec") <> String.Empty Then Return Recibo(Valor(oMensagem, "nRec"), sCab, sAgora)
                    Return Situacao(Valor(oMensagem, "chNFe"), sCab, sAgora)
                Case "envEvento", "eventoNFe"
                    Dim oRet As New StringBuilder("<retEnvEvento" & sCab.Replace("<tpAmb>", "<idLote>" & Valor(oMensagem, "idLote") & "</idLote><tpAmb>") & "<cOrgao>" & Valor(oMensagem, "cOrgao") & "</cOrgao><cStat>128</cStat><xMotivo>Lote de Evento Processado</xMotivo>")
                    ' O NFeEventos do 003 lê o resultado em loteEvento: cada evento enviado seguido da sua resposta.
                    Dim oLoteEvento As New StringBuilder("<loteEvento>")
                    ' O pedido de prorrogação do NFePedidoProrrogacao vem como eventoNFe, sem lote: é ele o evento.
                    For Each oEvento As XmlNode In If(oMensagem.LocalName = "eventoNFe", New XmlNode() {oMensagem}, CType(oMensagem.ChildNodes, IEnumerable))
                        If TypeOf oEvento Is XmlElement AndAlso oEvento.LocalName <> "idLote" Then
                            Dim sRetEvento As String = Evento(CType(oEvento, XmlElement), "retEvento", "chNFe", sVersao, sAmb, sAgora)
                            oRet.Append(sRetEvento)
                            oLoteEvento.Append(oEvento.OuterXml & sRetEvento)
                        End If
                    Next
                    Return oRet.Append(oLoteEvento.ToString()).Append("</loteEvento></retEnvEvento>").ToString()
                Case "eventoCTe"
                    Return Evento(oMensagem, "retEventoCTe", "chCTe", sVersao, sAmb, sAgora)
                Case "inutNFe"
                    Return "<retInutNFe versao=""" & sVersao & """ xmlns=""" & NsNFe & """><infInut><tpAmb>" & sAmb & "</tpAmb><verAplic>SEFAZ-LOCAL</verAplic><cStat>102</cStat><xMotivo>Inutilizacao de numero homologado</xMotivo><cUF>" & Valor(oMensagem, "cUF") & "</cUF><ano>" & Valor(oMensagem, "ano") & "</ano><CNPJ>" & Valor(oMensagem, "CNPJ") & "</CNPJ><mod>" & Valor(oMensagem, "mod") & "</mod><serie>" & Valor(oMensagem, "serie") & "</serie><nNFIni>" & Valor(oMensagem, "nNFIni") & "</nNFIni><nNFFin>" & Valor(oMensagem, "nNFFin") & "</nNFFin><dhRecbto>" & sAgora & "</dhRecbto><nProt>" & Proximo(15) & "</nProt></infInut></retInutNFe>"
                Case "distDFeInt"
                    Return Distribuicao(Valor(oMensagem, "CNPJ"), CLng(Val(Valor(oMensagem, "ultNSU"))), sCab, sAgora)
                Case "downloadNFe"
                    Return Download(Valor(oMensagem, "chNFe"), sCab, sAgora)
                Case Else
                    Return Nothing
            End Select
        End Function

        ''' <summary>Guarda o lote sob um número de recibo novo; cada nota é julgada aqui e respondida na consulta do recibo.</summary>
        Private Function Autorizar(ByVal oLote As XmlElement, ByVal sCab As String, ByVal sAmb As String, ByVal sAgora As String) As String
            Dim oNotasLote As New List(Of Nota)
            Dim oChaves As New ChavesNFe()
            For Each oInf As XmlElement In oLote.SelectNodes(".//*[local-name()='infNFe']")
                Dim oNota As New Nota With {.Chave = oInf.GetAttribute("Id").Replace("NFe", String.Empty)}
                Dim oDigest As XmlNode = oInf.ParentNode.SelectSingleNode(".//*[local-name()='DigestValue']")
                If oNota.Chave.Length <> 44 OrElse Not oChaves.VerificaChaveNFe(oNota.Chave) Then
                    oNota.Status = "253" : oNota.Motivo = "Rejeicao: Digito Verificador da chave de acesso composta invalida"
                ElseIf oNotas.ContainsKey(oNota.Chave) Then
                    oNota.Status = "204" : oNota.Motivo = "Rejeicao: Duplicidade de NF-e [nProt:" & oNotas(oNota.Chave).Protocolo & "]"
                Else
                    oNota.Status = "100" : oNota.Motivo = "Autorizado o uso da NF-e"
                    oNota.Protocolo = NovoProtocolo(oNota.Chave)
                    oNotas(oNota.Chave) = oNota
                    oNota.NSU = oNotas.Count
                    oNota.NFe = oInf.ParentNode.OuterXml
                    Dim oDest As XmlNode = oInf.SelectSingleNode("*[local-name()='dest']/*[local-name()='CNPJ']")
                    oNota.Destinatario = If(oDest Is Nothing, String.Empty, oDest.InnerText)
                End If
                oNota.ProtNFe = "<protNFe versao=""4.00""><infProt><tpAmb>" & sAmb & "</tpAmb><verAplic>SEFAZ-LOCAL</verAplic><chNFe>" & oNota.Chave & "</chNFe><dhRecbto>" & sAgora & "</dhRecbto>" &
                    If(oNota.Protocolo Is Nothing, String.Empty, "<nProt>" & oNota.Protocolo & "</nProt>") &
                    If(oDigest Is Nothing, String.Empty, "<digVal>" & oDigest.InnerText & "</digVal>") &
                    "<cStat>" & oNota.Status & "</cStat><xMotivo>" & oNota.Motivo & "</xMotivo></infProt></protNFe>"
                oNotasLote.Add(oNota)
            Next
            Dim sUF As String = If(oNotasLote.Count = 0, "00", Left(oNotasLote(0).Chave, 2))
            Dim sRecibo As String = sUF & Proximo(13)
            oLotes(sRecibo) = oNotasLote
            Return "<retEnviNFe" & sCab & "<cStat>103</cStat><xMotivo>Lote recebido com sucesso</xMotivo><cUF>" & sUF & "</cUF><dhRecbto>" & sAgora & "</dhRecbto><infRec><nRec>" & sRecibo & "</nRec><tMed>1</tMed></infRec></retEnviNFe>"
        End Function

        Private Function Recibo(ByVal sRecibo As String, ByVal sCab As String, ByVal sAgora As String) As String
            Dim oRet As New StringBuilder("<retConsReciNFe" & sCab & "<nRec>" & sRecibo & "</nRec>")
            If Not oLotes.ContainsKey(sRecibo) Then
                oRet.Append("<cStat>106</cStat><xMotivo>Lote nao localizado</xMotivo><cUF>" & Left(sRecibo, 2) & "</cUF><dhRecbto>" & sAgora & "</dhRecbto>")
            Else
                oRet.Append("<cStat>104</cStat><xMotivo>Lote processado</xMotivo><cUF>" & Left(sRecibo, 2) & "</cUF><dhRecbto>" & sAgora & "</dhRecbto>")
                For Each oNota As Nota In oLotes(sRecibo)
                    oRet.Append(oNota.ProtNFe)
                Next
            End If
            Return oRet.Append("</retConsReciNFe>").ToString()
        End Function

        ''' <summary>As notas guardadas de que o CNPJ é destinatário com NSU acima de lUltNSU (138), ou nenhuma (137).</summary>
        Private Function Distribuicao(ByVal sCNPJ As String, ByVal lUltNSU As Long, ByVal sCab As String, ByVal sAgora As String) As String
            Dim oDocs As List(Of Nota) = oNotas.Values.Where(Function(o) o.Destinatario = sCNPJ AndAlso o.NSU > lUltNSU).OrderBy(Function(o) o.NSU).ToList()
            Dim lUltimo As Long = If(oDocs.Count = 0, lUltNSU, oDocs.Last().NSU)
            Return "<retDistDFeInt" & sCab & If(oDocs.Count = 0, "<cStat>137</cStat><xMotivo>Nenhum documento localizado", "<cStat>138</cStat><xMotivo>Documento(s) localizado(s)") &
                "</xMotivo><dhResp>" & sAgora & "</dhResp><ultNSU>" & lUltimo.ToString("D15") & "</ultNSU><maxNSU>" & Math.Max(lUltimo, oNotas.Count).ToString("D15") & "</maxNSU>" &
                If(oDocs.Count = 0, String.Empty, "<loteDistDFeInt>" & String.Concat(oDocs.Select(AddressOf DocZip)) & "</loteDistDFeInt>") & "</retDistDFeInt>"
        End Function

        ''' <summary>A nota guardada sob a chave (138), ou a recusa da chave desconhecida (217).</summary>
        Private Function Download(ByVal sChave As String, ByVal sCab As String, ByVal sAgora As String) As String
            Dim oNota As Nota = Nothing
            If Not oNotas.TryGetValue(sChave, oNota) Then Return "<retDistDFeInt" & sCab & "<cStat>217</cStat><xMotivo>Rejeicao: NF-e nao consta na base de dados da SEFAZ</xMotivo><dhResp>" & sAgora & "</dhResp></retDistDFeInt>"
            Return "<retDistDFeInt" & sCab & "<cStat>138</cStat><xMotivo>Documento localizado</xMotivo><dhResp>" & sAgora & "</dhResp><loteDistDFeInt>" & DocZip(oNota) & "</loteDistDFeInt></retDistDFeInt>"
        End Function

        ''' <summary>O nfeProc da nota (NFe e protNFe) em gzip e Base64, com o seu NSU e esquema.</summary>
        Private Shared Function DocZip(ByVal oNota As Nota) As String
            Dim aXml As Byte() = Encoding.UTF8.GetBytes("<nfeProc versao=""4.00"" xmlns=""" & NsNFe & """>" & oNota.NFe & oNota.ProtNFe & "</nfeProc>")
            Using oMemoria As New IO.MemoryStream()
                Using oGzip As New IO.Compression.GZipStream(oMemoria, IO.Compression.CompressionMode.Compress)
                    oGzip.Write(aXml, 0, aXml.Length)
                End Using
                Return "<docZip NSU=""" & oNota.NSU.ToString("D15") & """ schema=""procNFe_v4.00.xsd"">" & Convert.ToBase64String(oMemoria.ToArray()) & "</docZip>"
            End Using
        End Function

        Private Function Situacao(ByVal sChave As String, ByVal sCab As String, ByVal sAgora As String) As String
            Dim oRet As New StringBuilder("<retConsSitNFe" & sCab)
            If Not oNotas.ContainsKey(sChave) Then
                oRet.Append("<cStat>217</cStat><xMotivo>Rejeicao: NF-e nao consta na base de dados da SEFAZ</xMotivo><cUF>" & Left(sChave, 2) & "</cUF><dhRecbto>" & sAgora & "</dhRecbto><chNFe>" & sChave & "</chNFe>")
            Else
                Dim oNota As Nota = oNotas(sChave)
                oRet.Append("<cStat>" & oNota.Status & "</cStat><xMotivo>" & oNota.Motivo & "</xMotivo><cUF>" & Left(sChave, 2) & "</cUF><dhRecbto>" & sAgora & "</dhRecbto><chNFe>" & sChave & "</chNFe>" & oNota.ProtNFe)
                oRet.Append(oNota.RetCancNFe)
                For Each sEvento As String In oNota.Eventos
                    oRet.Append(sEvento)
                Next
            End If
            Return oRet.Append("</retConsSitNFe>").ToString()
        End Function

        ''' <summary>Registra um evento (evento, cancNFe ou eventoNFe) sobre nota guardada; chave desconhecida ou evento repetido é recusado. Um eventoCTe (CT-e não guardado aqui) é aceito quando o dígito da chave confere.</summary>
        Private Function Evento(ByVal oEvento As XmlElement, ByVal sNomeRetorno As String, ByVal sTagChave As String, ByVal sVersao As String, ByVal sAmb As String, ByVal sAgora As String) As String
            Dim sChave As String = Valor(oEvento, sTagChave)
            ' O cancelamento do NFeCancelamentoNF vai como cancNFe, sem tpEvento.
            Dim sTipo As String = If(oEvento.LocalName = "cancNFe", "110111", Valor(oEvento, "tpEvento"))
            Dim sSeq As String = If(Valor(oEvento, "nSeqEvento") = String.Empty, "1", Valor(oEvento, "nSeqEvento"))
            Dim sStatus As String, sMotivo As String, sProtocolo As String = String.Empty
            Dim oNota As Nota = Nothing
            If sTagChave = "chCTe" Then
                ' O CT-e é emitido pela transportadora e não está aqui: vale a chave cujo dígito confere pelo ChavesNFe.
                If sChave.Length = 44 AndAlso New ChavesNFe().VerificaChaveNFe(sChave) Then
                    sStatus = "135" : sMotivo = "Evento registrado e vinculado a CT-e"
                    sProtocolo = NovoProtocolo(sChave)
                Else
                    sStatus = "236" : sMotivo = "Rejeicao: Chave de Acesso com digito verificador invalido"
                End If
            ElseIf Not oNotas.TryGetValue(sChave, oNota) Then
                sStatus = "494" : sMotivo = "Rejeicao: Chave de Acesso inexistente"
            ElseIf oNota.ChavesEventos.Contains(sTipo & "-" & sSeq) Then
                sStatus = "573" : sMotivo = "Rejeicao: Duplicidade de Evento"
            Else
                sStatus = "135" : sMotivo = "Evento registrado e vinculado a NF-e"
                sProtocolo = NovoProtocolo(sChave)
            End If
            Dim sRetEvento As String = "<" & sNomeRetorno & " versao=""" & sVersao & """ xmlns=""" & If(sTagChave = "chCTe", NsCTe, NsNFe) & """><infEvento><tpAmb>" & sAmb & "</tpAmb><verAplic>SEFAZ-LOCAL</verAplic><cOrgao>" & If(oEvento.LocalName = "cancNFe", Valor(oEvento, "cUF"), Valor(oEvento, "cOrgao")) & "</cOrgao><cStat>" & sStatus & "</cStat><xMotivo>" & sMotivo & "</xMotivo><" & sTagChave & ">" & sChave & "</" & sTagChave & "><tpEvento>" & sTipo & "</tpEvento><nSeqEvento>" & sSeq & "</nSeqEvento><dhRegEvento>" & sAgora & "</dhRegEvento>" & If(sProtocolo = String.Empty, String.Empty, "<nProt>" & sProtocolo & "</nProt>") & "</infEvento></" & sNomeRetorno & ">"
            If sStatus = "135" AndAlso oNota IsNot Nothing Then
                oNota.ChavesEventos.Add(sTipo & "-" & sSeq)
                oNota.Eventos.Add("<procEventoNFe versao=""" & sVersao & """ xmlns=""" & NsNFe & """>" & oEvento.OuterXml & sRetEvento & "</procEventoNFe>")
                If sTipo = "110111" Then
                    oNota.Status = "101" : oNota.Motivo = "Cancelamento de NF-e homologado"
                    oNota.RetCancNFe = "<retCancNFe versao=""" & sVersao & """><infCanc><tpAmb>" & sAmb & "</tpAmb><verAplic>SEFAZ-LOCAL</verAplic><cStat>101</cStat><xMotivo>" & oNota.Motivo & "</xMotivo><cUF>" & Left(sChave, 2) & "</cUF><chNFe>" & sChave & "</chNFe><dhRecbto>" & sAgora & "</dhRecbto><nProt>" & sProtocolo & "</nProt></infCanc></retCancNFe>"
                End If
            End If
            Return sRetEvento
        End Function

        Private Shared Function Envelope(ByVal sConteudo As String) As String
            Return "<?xml version=""1.0"" encoding=""utf-8""?><soap12:Envelope xmlns:soap12=""" & NsSoap12 & """><soap12:Body>" & sConteudo & "</soap12:Body></soap12:Envelope>"
        End Function

        Private Shared Function Falha(ByVal sMotivo As String) As String
            Return Envelope("<soap12:Fault><soap12:Code><soap12:Value>soap12:Receiver</soap12:Value></soap12:Code><soap12:Reason><soap12:Text xml:lang=""pt-BR"">" & System.Security.SecurityElement.Escape(sMotivo) & "</soap12:Text></soap12:Reason></soap12:Fault>")
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            bAtivo = False
            Try
                oListener.Stop()
                oListener.Close()
            Catch
            End Try
        End Sub

    End Class

End Namespace
