' Substituto local do web service de NFS-e da prefeitura de Caxias do Sul (RS), só com as operações que
' os clientes do 003 chamam (ws_nfse/rs/caxias: ServicosPortService em homologação, ServicosService em
' produção; cada operação leva o XML como texto no elemento "xml" e o devolve em "return"). Escuta em
' 127.0.0.1 numa porta livre; os clientes chegam aqui pelo endereço que as configurações (My.Settings
' do QUAVOTRA) lhes dão. Guarda o que recebe enquanto vive: cada lote de RPS (enviarLoteNotas) fica sob
' o código de verificação que devolve, com um protocolo, e cada nota do lote fica pela chave (refNF);
' a consulta do lote (obterReciboLote) responde a partir do lote guardado; a consulta da nota
' (consultarNotaFiscal, ConsDet) dá a situação e o protocolo de uma nota guardada e recusa a chave que
' não recebeu; o cancelamento (cancelarNotaFiscal) cancela uma nota guardada (fora de prazo quando a
' emissão é de um mês anterior) e recusa as outras; a
' inutilização registra os números e recusa um número já inutilizado; os pedidos de detalhe
' (obterNotaFiscalXml, obterNotasEmPDF) devolvem o XML da nota guardada ou o erro.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Net
Imports System.Text
Imports System.Threading
Imports System.Xml

Namespace NFSeCaxias

    Public NotInheritable Class NFSeServidor
        Implements IDisposable

        Private Const NsSoap11 As String = "http://schemas.xmlsoap.org/soap/envelope/"
        Private Const NsSoap12 As String = "http://www.w3.org/2003/05/soap-envelope"

        ''' <summary>Nota recebida num lote: o XML enviado, a data de emissão (aaaa-mm-dd), a situação (104 autorizada, 101 cancelada, 151 cancelada fora de prazo: os códigos que o NFSeConsultaNF do 003 lê) e o protocolo.</summary>
        Private NotInheritable Class Nota
            Public Chave As String
            Public Xml As String
            Public Situacao As String
            Public Protocolo As String
            Public Emissao As String
        End Class

        ''' <summary>Lote recebido: número, CNPJ do prestador, protocolo e as notas.</summary>
        Private NotInheritable Class Lote
            Public Numero As String
            Public Cnpj As String
            Public Protocolo As String
            Public ReadOnly Notas As New List(Of Nota)
        End Class

        Private ReadOnly oListener As HttpListener
        Private ReadOnly oThread As Thread
        Private bAtivo As Boolean
        Private ReadOnly oLotes As New Dictionary(Of String, Lote)
        Private ReadOnly oNotas As New Dictionary(Of String, Nota)
        Private ReadOnly oInutilizadas As New HashSet(Of String)
        Private lSequencia As Long

        ''' <summary>Endereço base (http://127.0.0.1:porta/) em que o substituto atende.</summary>
        Public ReadOnly Property Endereco As String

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
                    Dim iStatus As Integer = 200
                    Dim sNsEnvelope As String = NsSoap12
                    Dim sResposta As String = Responder(sPedido, iStatus, sNsEnvelope)
                    Dim aBytes As Byte() = Encoding.UTF8.GetBytes(sResposta)
                    oContexto.Response.StatusCode = iStatus
                    oContexto.Response.ContentType = If(sNsEnvelope = NsSoap11, "text/xml", "application/soap+xml") & "; charset=utf-8"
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

        ''' <summary>Responde o envelope (SOAP 1.1 ou 1.2, na versão do pedido): lê o XML do elemento "xml" da operação e o devolve em "return".</summary>
        Private Function Responder(ByVal sPedido As String, ByRef iStatus As Integer, ByRef sNsEnvelope As String) As String
            Dim oDoc As New XmlDocument()
            Try
                oDoc.LoadXml(sPedido)
            Catch ex As XmlException
                iStatus = 400
                Return Falha(sNsEnvelope, "Envelope SOAP inválido: " & ex.Message)
            End Try
            sNsEnvelope = oDoc.DocumentElement.NamespaceURI
            Dim oOperacao As XmlElement = CType(oDoc.SelectSingleNode("/*/*[local-name()='Body']/*"), XmlElement)
            Dim oParametro As XmlNode = If(oOperacao Is Nothing, Nothing, oOperacao.SelectSingleNode("*[local-name()='xml']"))
            If oParametro Is Nothing Then
                iStatus = 500
                Return Falha(sNsEnvelope, "Pedido sem operação ou sem o elemento xml.")
            End If
            Dim oMensagem As New XmlDocument()
            Try
                oMensagem.LoadXml(oParametro.InnerText)
            Catch ex As XmlException
                iStatus = 500
                Return Falha(sNsEnvelope, "XML da mensagem inválido: " & ex.Message)
            End Try
            Dim sRetorno As String = Retorno(oOperacao.LocalName, oMensagem.DocumentElement)
            If sRetorno Is Nothing Then
                iStatus = 500
                Return Falha(sNsEnvelope, "Operação não atendida: " & oOperacao.LocalName)
            End If
            Return Envelope(sNsEnvelope, "<ws:" & oOperacao.LocalName & "Response xmlns:ws=""" & oOperacao.NamespaceURI & """><return>" & System.Security.SecurityElement.Escape(sRetorno) & "</return></ws:" & oOperacao.LocalName & "Response>")
        End Function

        Private Shared Function Valor(ByVal oMensagem As XmlNode, ByVal sTag As String) As String
            Dim oNo As XmlNode = oMensagem.SelectSingleNode(".//*[local-name()='" & sTag & "']")
            Return If(oNo Is Nothing, String.Empty, oNo.InnerText)
        End Function

        ''' <summary>Protocolo novo: o ano e a sequência do substituto (cabe num Integer).</summary>
        Private Function NovoProtocolo() As String
            lSequencia += 1
            Return DateTime.Now.Year & lSequencia.ToString("000000")
        End Function

        Private Function Retorno(ByVal sOperacao As String, ByVal oMensagem As XmlElement) As String
            Select Case sOperacao
                Case "enviarLoteNotas"
                    Return ReceberLote(oMensagem)
                Case "obterReciboLote"
                    Return ConsultarLote(oMensagem)
                Case "consultarNotaFiscal"
                    Return ConsultarNota(oMensagem.GetAttribute("chave"))
                Case "cancelarNotaFiscal"
                    ' O NFSeCancelamentoNF do 003 manda o envelope inteiro como texto, com a chave em NumeroNfse.
                    Return Cancelar(Valor(oMensagem, "NumeroNfse"))
                Case "inutilizacao"
                    Return Inutilizar(oMensagem)
                Case "obterNotaFiscalXml", "obterNotasEmPDF"
                    Return Detalhe(oMensagem.LocalName, Valor(oMensagem, "ChaveAcesso"))
                Case Else
                    Return Nothing
            End Select
        End Function

        ''' <summary>Guarda o lote sob um código de verificação novo (tirado do lote recebido) com um protocolo; cada RPS fica pela chave (refNF).</summary>
        Private Function ReceberLote(ByVal oMensagem As XmlElement) As String
            Dim oLote As New Lote With {.Numero = Valor(oMensagem, "NumeroLote"), .Cnpj = Valor(oMensagem, "Cnpj"), .Protocolo = NovoProtocolo()}
            For Each oRps As XmlElement In oMensagem.SelectNodes("*[local-name()='ListaRps']/*")
                Dim oNota As New Nota With {.Chave = Valor(oRps, "refNF"), .Xml = oRps.OuterXml, .Situacao = "104", .Protocolo = oLote.Protocolo, .Emissao = Valor(oRps, "Data_Emissao")}
                oLote.Notas.Add(oNota)
                oNotas(oNota.Chave) = oNota
            Next
            Dim sCodigo As String
            Using oHash As System.Security.Cryptography.SHA1 = System.Security.Cryptography.SHA1.Create()
                sCodigo = BitConverter.ToString(oHash.ComputeHash(Encoding.UTF8.GetBytes(oLote.Protocolo & oMensagem.OuterXml))).Replace("-", String.Empty).Substring(0, 16)
            End Using
            oLotes(sCodigo) = oLote
            Return "<EnviarLoteRpsResposta><NumeroLote>" & oLote.Numero & "</NumeroLote><DataRecebimento>" & DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss") & "</DataRecebimento><Protocolo>" & oLote.Protocolo & "</Protocolo><CodigoVerificacao>" & sCodigo & "</CodigoVerificacao><ListaMensagemRetorno>100</ListaMensagemRetorno><Mensagem>Lote " & oLote.Numero & " recebido com " & oLote.Notas.Count & " RPS</Mensagem></EnviarLoteRpsResposta>"
        End Function

        ''' <summary>Responde o lote guardado sob o código (NumeroProtocolo) para o mesmo prestador, com as notas dele.</summary>
        Private Function ConsultarLote(ByVal oMensagem As XmlElement) As String
            Dim sCodigo As String = Valor(oMensagem, "NumeroProtocolo")
            Dim oLote As Lote = Nothing
            If Not oLotes.TryGetValue(sCodigo, oLote) OrElse oLote.Cnpj <> Valor(oMensagem, "Cnpj") Then
                Return "<ConsultarLoteRpsResposta><ListaMensagemRetorno>300</ListaMensagemRetorno><Mensagem>Lote nao encontrado para o protocolo " & sCodigo & "</Mensagem></ConsultarLoteRpsResposta>"
            End If
            Dim oRet As New StringBuilder("<ConsultarLoteRpsResposta><ListaMensagemRetorno>100</ListaMensagemRetorno><Mensagem>Lote " & oLote.Numero & " processado - protocolo " & oLote.Protocolo & "</Mensagem><Protocolo>" & oLote.Protocolo & "</Protocolo><ListaNfse>")
            For Each oNota As Nota In oLote.Notas
                oRet.Append("<CompNfse><Chave>" & oNota.Chave & "</Chave><Situacao>" & oNota.Situacao & "</Situacao></CompNfse>")
            Next
            Return oRet.Append("</ListaNfse></ConsultarLoteRpsResposta>").ToString()
        End Function

        ''' <summary>Situação (cStat) e protocolo de uma nota guardada; a chave não recebida é recusada.</summary>
        Private Function ConsultarNota(ByVal sChave As String) As String
            Dim oNota As Nota = Nothing
            If Not oNotas.TryGetValue(sChave, oNota) Then
                Return "<ConsultResult><chave>" & sChave & "</chave><xMotivo>217 - NFS-e nao consta na base de dados da prefeitura</xMotivo></ConsultResult>"
            End If
            Return "<ConsultResult><chave>" & sChave & "</chave><xMotivo>100 - Consulta realizada</xMotivo><cStat>" & oNota.Situacao & "</cStat><nProt>" & oNota.Protocolo & "</nProt></ConsultResult>"
        End Function

        ''' <summary>Cancela uma nota guardada (a situação passa a 101, ou 151 se a Data_Emissao do RPS é de um mês anterior ao atual); chave desconhecida ou nota já cancelada é recusada.</summary>
        Private Function Cancelar(ByVal sChave As String) As String
            Dim oNota As Nota = Nothing
            If Not oNotas.TryGetValue(sChave, oNota) Then
                Return "<RetornoCancelamento><Situacao>200</Situacao><Descricao>NFS-e nao encontrada para a chave " & sChave & "</Descricao></RetornoCancelamento>"
            ElseIf oNota.Situacao <> "104" Then
                Return "<RetornoCancelamento><Situacao>200</Situacao><Descricao>NFS-e ja cancelada: " & sChave & "</Descricao></RetornoCancelamento>"
            End If
            oNota.Situacao = If(String.CompareOrdinal(oNota.Emissao, DateTime.Today.ToString("yyyy-MM")) < 0, "151", "101")
            Return "<RetornoCancelamento><Situacao>100</Situacao><Descricao>Cancelamento da NFS-e " & sChave & " homologado</Descricao><Protocolo>" & NovoProtocolo() & "</Protocolo></RetornoCancelamento>"
        End Function

        ''' <summary>Registra os números (numeroNota/serieNota) do prestador; um número já inutilizado recusa o pedido inteiro.</summary>
        Private Function Inutilizar(ByVal oMensagem As XmlElement) As String
            Dim sCnpj As String = Valor(oMensagem, "cnpjPrestador")
            Dim oNumeros As New List(Of String)
            Dim oLista As New StringBuilder()
            For Each oNumero As XmlElement In oMensagem.SelectNodes(".//*[local-name()='numeroNota']")
                Dim sSerie As String = If(oNumero.NextSibling Is Nothing, String.Empty, oNumero.NextSibling.InnerText)
                If oInutilizadas.Contains(sCnpj & "/" & sSerie & "/" & oNumero.InnerText) Then
                    Return "<retornoInutilizacao><cnpjPrestador>" & sCnpj & "</cnpjPrestador><situacao>200</situacao><mensagem>Numero " & oNumero.InnerText & " da serie " & sSerie & " ja inutilizado</mensagem></retornoInutilizacao>"
                End If
                oNumeros.Add(sCnpj & "/" & sSerie & "/" & oNumero.InnerText)
                oLista.Append("<numeroNota>" & oNumero.InnerText & "</numeroNota><serieNota>" & sSerie & "</serieNota>")
            Next
            oInutilizadas.UnionWith(oNumeros)
            Return "<retornoInutilizacao><cnpjPrestador>" & sCnpj & "</cnpjPrestador><situacao>100</situacao><protocolo>" & NovoProtocolo() & "</protocolo><listaNotaInutilizada>" & oLista.ToString() & "</listaNotaInutilizada></retornoInutilizacao>"
        End Function

        ''' <summary>Detalhe da nota guardada (cdretorno 100 com o XML recebido no lote); chave desconhecida dá 200 com cderro.</summary>
        Private Function Detalhe(ByVal sPedido As String, ByVal sChave As String) As String
            Dim oNota As Nota = Nothing
            If Not oNotas.TryGetValue(sChave, oNota) Then
                Return "<" & sPedido & "_retorno><cdretorno>200</cdretorno><cderro>NFS-e nao encontrada para a chave " & sChave & "</cderro></" & sPedido & "_retorno>"
            End If
            Return "<" & sPedido & "_retorno><cdretorno>100</cdretorno><chave>" & sChave & "</chave>" & oNota.Xml & "</" & sPedido & "_retorno>"
        End Function

        Private Shared Function Envelope(ByVal sNsEnvelope As String, ByVal sConteudo As String) As String
            Return "<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""" & sNsEnvelope & """><soap:Body>" & sConteudo & "</soap:Body></soap:Envelope>"
        End Function

        Private Shared Function Falha(ByVal sNsEnvelope As String, ByVal sMotivo As String) As String
            Dim sTexto As String = System.Security.SecurityElement.Escape(sMotivo)
            If sNsEnvelope = NsSoap11 Then Return Envelope(sNsEnvelope, "<soap:Fault><faultcode>soap:Server</faultcode><faultstring>" & sTexto & "</faultstring></soap:Fault>")
            Return Envelope(sNsEnvelope, "<soap:Fault><soap:Code><soap:Value>soap:Receiver</soap:Value></soap:Code><soap:Reason><soap:Text xml:lang=""pt-BR"">" & sTexto & "</soap:Text></soap:Reason></soap:Fault>")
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
