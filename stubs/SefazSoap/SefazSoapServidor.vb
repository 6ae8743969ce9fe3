' Substituto local dos web services SOAP 1.2 das autoridades fiscais (SEFAZ/SVRS/SVAN/AN: NF-e, NFC-e,
' CT-e). Escuta em 127.0.0.1 numa porta livre e responde a cada pedido a partir do próprio pedido:
' lê a mensagem enviada dentro do corpo SOAP e devolve o retorno correspondente do leiaute
' (retConsStatServ, retConsSitNFe, retEnviNFe, retConsReciNFe, retEnvEvento, retInutNFe,
' retDistDFeInt), com tpAmb, cUF, chaves e lotes ecoados. Os clientes do 003 chegam aqui pelo
' endereço que as configurações (My.Settings do QUAVOTRA) lhes dão.
Option Strict Off
Option Explicit On

Imports System.Net
Imports System.Text
Imports System.Threading
Imports System.Xml

Namespace SefazSoap

    Public NotInheritable Class SefazSoapServidor
        Implements IDisposable

        Private Const NsSoap12 As String = "http://www.w3.org/2003/05/soap-envelope"
        Private Const NsNFe As String = "http://www.portalfiscal.inf.br/nfe"

        Private ReadOnly oListener As HttpListener
        Private ReadOnly oThread As Thread
        Private bAtivo As Boolean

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
        Public Shared Function Responder(ByVal sPedido As String, ByRef iStatus As Integer) As String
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

        Private Shared Function PrimeiraMensagem(ByVal oNo As XmlElement) As XmlElement
            If oNo Is Nothing Then Return Nothing
            If oNo.NamespaceURI = NsNFe OrElse oNo.NamespaceURI.StartsWith("http://www.portalfiscal.inf.br/cte", StringComparison.Ordinal) AndAlso Not oNo.NamespaceURI.Contains("/wsdl/") Then Return oNo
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

        Private Shared Function Retorno(ByVal oMensagem As XmlElement) As String
            Dim sAmb As String = Valor(oMensagem, "tpAmb")
            Dim sAgora As String = DateTime.Now.ToString("yyyy-MM-ddTHH:mm:sszzz")
            Dim sVersao As String = oMensagem.GetAttribute("versao")
            Select Case oMensagem.LocalName
                Case "consStatServ"
                    Return "<retConsStatServ versao=""" & sVersao & """ xmlns=""" & NsNFe & """><tpAmb>" & sAmb & "</tpAmb><verAplic>SEFAZ-LOCAL</verAplic><cStat>107</cStat><xMotivo>Servico em Operacao</xMotivo><cUF>" & Valor(oMensagem, "cUF") & "</cUF><dhRecbto>" & sAgora & "</dhRecbto><tMed>1</tMed></retConsStatServ>"
                Case "consSitNFe"
                    Return "<retConsSitNFe versao=""" & sVersao & """ xmlns=""" & NsNFe & """><tpAmb>" & sAmb & "</tpAmb><verAplic>SEFAZ-LOCAL</verAplic><cStat>100</cStat><xMotivo>Autorizado o uso da NF-e</xMotivo><cUF>" & Left(Valor(oMensagem, "chNFe"), 2) & "</cUF><chNFe>" & Valor(oMensagem, "chNFe") & "</chNFe><protNFe versao=""" & sVersao & """><infProt><tpAmb>" & sAmb & "</tpAmb><verAplic>SEFAZ-LOCAL</verAplic><chNFe>" & Valor(oMensagem, "chNFe") & "</chNFe><dhRecbto>" & sAgora & "</dhRecbto><nProt>1" & Right(Valor(oMensagem, "chNFe"), 14) & "</nProt><cStat>100</cStat><xMotivo>Autorizado o uso da NF-e</xMotivo></infProt></protNFe></retConsSitNFe>"
                Case "enviNFe"
                    Return "<retEnviNFe versao=""" & sVersao & """ xmlns=""" & NsNFe & """><tpAmb>" & sAmb & "</tpAmb><verAplic>SEFAZ-LOCAL</verAplic><cStat>103</cStat><xMotivo>Lote recebido com sucesso</xMotivo><cUF>" & Left(Valor(oMensagem, "chNFe") & Valor(oMensagem, "cUF"), 2) & "</cUF><dhRecbto>" & sAgora & "</dhRecbto><infRec><nRec>" & Valor(oMensagem, "idLote").PadLeft(15, "0"c) & "</nRec><tMed>1</tMed></infRec></retEnviNFe>"
                Case "consReciNFe"
                    Return "<retConsReciNFe versao=""" & sVersao & """ xmlns=""" & NsNFe & """><tpAmb>" & sAmb & "</tpAmb><verAplic>SEFAZ-LOCAL</verAplic><nRec>" & Valor(oMensagem, "nRec") & "</nRec><cStat>104</cStat><xMotivo>Lote processado</xMotivo><dhRecbto>" & sAgora & "</dhRecbto></retConsReciNFe>"
                Case "envEvento"
                    Return "<retEnvEvento versao=""" & sVersao & """ xmlns=""" & NsNFe & """><idLote>" & Valor(oMensagem, "idLote") & "</idLote><tpAmb>" & sAmb & "</tpAmb><verAplic>SEFAZ-LOCAL</verAplic><cOrgao>" & Valor(oMensagem, "cOrgao") & "</cOrgao><cStat>128</cStat><xMotivo>Lote de Evento Processado</xMotivo><retEvento versao=""" & sVersao & """><infEvento><tpAmb>" & sAmb & "</tpAmb><verAplic>SEFAZ-LOCAL</verAplic><cOrgao>" & Valor(oMensagem, "cOrgao") & "</cOrgao><cStat>135</cStat><xMotivo>Evento registrado e vinculado a NF-e</xMotivo><chNFe>" & Valor(oMensagem, "chNFe") & "</chNFe><tpEvento>" & Valor(oMensagem, "tpEvento") & "</tpEvento><nSeqEvento>" & Valor(oMensagem, "nSeqEvento") & "</nSeqEvento><dhRegEvento>" & sAgora & "</dhRegEvento><nProt>1" & Right(Valor(oMensagem, "chNFe"), 14) & "</nProt></infEvento></retEvento></retEnvEvento>"
                Case "inutNFe"
                    Return "<retInutNFe versao=""" & sVersao & """ xmlns=""" & NsNFe & """><infInut><tpAmb>" & sAmb & "</tpAmb><verAplic>SEFAZ-LOCAL</verAplic><cStat>102</cStat><xMotivo>Inutilizacao de numero homologado</xMotivo><cUF>" & Valor(oMensagem, "cUF") & "</cUF><ano>" & Valor(oMensagem, "ano") & "</ano><CNPJ>" & Valor(oMensagem, "CNPJ") & "</CNPJ><mod>" & Valor(oMensagem, "mod") & "</mod><serie>" & Valor(oMensagem, "serie") & "</serie><nNFIni>" & Valor(oMensagem, "nNFIni") & "</nNFIni><nNFFin>" & Valor(oMensagem, "nNFFin") & "</nNFFin><dhRecbto>" & sAgora & "</dhRecbto></infInut></retInutNFe>"
                Case "distDFeInt"
                    Return "<retDistDFeInt versao=""" & sVersao & """ xmlns=""" & NsNFe & """><tpAmb>" & sAmb & "</tpAmb><verAplic>SEFAZ-LOCAL</verAplic><cStat>137</cStat><xMotivo>Nenhum documento localizado</xMotivo><dhResp>" & sAgora & "</dhResp><ultNSU>" & Valor(oMensagem, "ultNSU").PadLeft(15, "0"c) & "</ultNSU><maxNSU>" & Valor(oMensagem, "ultNSU").PadLeft(15, "0"c) & "</maxNSU></retDistDFeInt>"
                Case Else
                    Return Nothing
            End Select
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
