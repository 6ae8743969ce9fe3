' Reads an XML text, works out which kind of fiscal document it holds, and fills the NFeNotaFiscal
' structure by passing control to the matching reader. CarregaXml parses the text, first marks the
' note as denied from a retCons_NFe status, and otherwise as cancelled from a separately supplied
' cancellation XML. It then aims the shared NodeXML field at the node the chosen reader needs and
' calls LeXMLCTe, LeNota or CarregarNotaFiscal. LeCampoXML and XmlOk both depend on NodeXML, and
' every exit of CarregaXml clears that field again.
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.EstruturaNFe
Imports System.Xml
Imports System.Xml.Serialization
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.EstruturaNFe.TNFe.TInfNFe.TTotal
Imports NORRARA

Namespace Quadatro.Recursos.Faturamento.NFE.Util
''' <summary>
''' Realiza a carga dos dados de um XML da NFe
''' </summary>
<System.Security.SecuritySafeCritical()> _
Partial Public NotInheritable Class CarregaXmlNFe
    ''' <summary>
    ''' Evento para a selecao de um terceiro
    ''' </summary>
    Public Event ProcurarTerceiro As ProcurarTerceiroEventHandler
    ''' <summary>
    ''' Evento para a selecao de uma transportadora
    ''' </summary>
    Public Event ProcurarTransp As ProcurarTranspEventHandler
    ''' <summary>
    ''' Checa se foi carrecado XML
    ''' </summary>
    Public ReadOnly Property XmlOk() As Boolean
        Get
            ' True only while NodeXML points at a node; CarregaXml clears it on every exit, so
            ' this reads True only during the reader calls it makes.
            Return (NodeXML IsNot Nothing)
        End Get
    End Property

    ''' <summary>
    ''' Shared cursor for field reads: CarregaXml sets it before delegating, and LeCampoXML reads
    ''' relative to it.
    ''' </summary>
    Private NodeXML As XmlNode

    Dim EmitenteDoc1 As String = String.Empty
    ''' <summary>
    ''' Construtor para a classe
    ''' </summary>
    ''' <param name="EmitenteDoc1">Documento do Emitente</param>
    Public Sub New(ByVal EmitenteDoc1 As String)
        Me.EmitenteDoc1 = EmitenteDoc1
    End Sub

    ''' <summary>
    ''' Reads a field relative to the current NodeXML, so NodeXML must be set before this is called.
    ''' </summary>
    Private Function LeCampoXML(ByVal sCampoXML As String, ByRef sDV As String(), ByVal sValorPadrao As String, ByVal bCampoObrig As Boolean, ByVal bCampoMantereSeDefault As Boolean) As String
        Return Util.FuncoesNFe.LeCampoXML(NodeXML, sCampoXML, sDV, sValorPadrao, bCampoObrig, bCampoMantereSeDefault)
    End Function

    ''' <summary>
    ''' Origem dos dados da NFe
    ''' </summary>
    ''' <param name="sTextoXML">Texto XML da NFe</param>
    ''' <param name="vDadosNF">Estrutura de dados da NFe</param>
    ''' <param name="sErrosRetorno">Se houver erro de leitura retorna em sErrosRetorno</param>
    ''' <param name="bPermiteCarregarCCe">Indica se é permitida a carga de Carta de Correcao / Cancelamento</param>
    ''' <returns>Retorna True se for possível carregar, False caso ocorra algum problema</returns>
    Public Function CarregaXml(ByVal sTextoXML As String, ByRef vDadosNF As NFeNotaFiscal, Optional ByRef sErrosRetorno As String = "", Optional ByVal bPermiteCarregarCCe As Boolean = False, Optional ByVal XmlCancelamento As String = "", Optional ByVal XmlDPEC As String = "") As Boolean
        ' Stays False unless a delegated reader returns True.
        CarregaXml = False


        'Transforma o Texto do XML em um DOC
        Dim DocXML As New Xml.XmlDocument
        ' Keeps the parser from resolving external resources such as DTDs or entities referenced
        ' by the text.
        DocXML.XmlResolver = Nothing
        ' The adjusted text replaces the argument, so every reader called later receives this
        ' version rather than the caller's original.
        sTextoXML = AjustaXmlNFe(sTextoXML)

        Try
            DocXML.LoadXml(sTextoXML) 'Carrega Texto
        Catch ex As Exception
            ' On malformed XML the parser's message is returned and nothing in vDadosNF is
            ' touched.
            sErrosRetorno = ex.Message
            DocXML = Nothing : NodeXML = Nothing
            Return False
        End Try

        Dim MotivoDenegada As String = String.Empty
        Dim RetDenegado As Boolean = False
        Dim MotivoCancel As String = String.Empty
        Dim RetCancel As Boolean = False

        'Verifica se eh uma NFe denegada
        With Me

            NodeXML = RetornaNodeXML(DocXML.DocumentElement, "retCons_NFe")
            If (NodeXML IsNot Nothing) Then
                For Each Node As XmlNode In NodeXML.ChildNodes
                    ' Names are trimmed and lower-cased, so "protNFe" matches the case label.
                    Select Case LCase(Trim(Node.Name))
                        Case "protnfe"
                            Node = RetornaNodeXML(Node, "infProt")
                            If (Node Is Nothing) Then Exit For
                            Dim CodStatus As XmlNode = RetornaNodeXML(Node, "cStat")
                            If (CodStatus Is Nothing) Then Exit For
                            Dim dStat As Double = Numeros.Val(CodStatus.InnerText)
                            ' Only status 301, 302 or 110 counts as denial; any other value ends
                            ' the scan with RetDenegado still False.
                            If (dStat <> 301) AndAlso (dStat <> 302) AndAlso (dStat <> 110) Then
                                Exit For
                            End If
                            RetDenegado = True
                            Node = RetornaNodeXML(Node, "xMotivo")
                            If (Node Is Nothing) Then Exit For
                            MotivoDenegada = Trim(Node.InnerText)
                            ' Exit For leaves the For Each, not just the Select, so only the first
                            ' protNFe child is ever examined.
                            Exit For
                    End Select
                Next
            End If

            'Fim Verifica se eh uma NFe denegada
            NodeXML = Nothing
            ' A denial takes precedence, so the cancellation XML is not even parsed in that case.
            If RetDenegado Then
                vDadosNF.Cabecalho.Info.SituacaoNF = NFeSituacaoNF.NFeSituacaoDenegada
            Else
                Dim Doc1 As XmlDocument = Nothing
                ' A blank or whitespace-only cancellation text skips the cancellation check
                ' entirely.
                If (Trim(XmlCancelamento) <> String.Empty) Then
                    'Carrega o Texto de Cancelamento
                    Doc1 = New XmlDocument()
                    Doc1.XmlResolver = Nothing
                    Try
                        ' If the bytes do not parse, Doc1 becomes Nothing and the note is treated
                        ' as not cancelled; no error is reported.
                        Doc1.Load(New IO.MemoryStream(Conversoes.ConverteStringParaBytes(XmlCancelamento, Nothing, Nothing))) 'Carrega Texto
                    Catch
                        Doc1 = Nothing
                    End Try
                End If
                If Doc1 IsNot Nothing Then
                    NodeXML = RetornaNodeXML(Doc1.DocumentElement, "QUAVOTRAEmbedXMLCanc")

                    If (NodeXML IsNot Nothing) Then
                        For Each Node As XmlNode In NodeXML.ChildNodes
                            Select Case LCase(Trim(Node.Name))
                                Case "evento"
                                    Dim __RetornoEvento As XmlNode = RetornaNodeXML(Node, "retEvento")
                                    Dim RetornoEvento As XmlNode = RetornaNodeXML(__RetornoEvento, "infEvento")
                                    ' Continue For moves on to the next child, so several evento
                                    ' nodes can be tried in turn.
                                    If (RetornoEvento Is Nothing) Then Continue For
                                    Dim CodStatus As XmlNode = RetornaNodeXML(RetornoEvento, "cStat")
                                    ' The status is converted to a number and back to text, so
                                    ' only a numeric value of 101 passes; for example "101" passes
                                    ' and "100" skips.
                                    If (CodStatus Is Nothing) OrElse (CStr(Numeros.Val(CodStatus.InnerText)) <> "101") Then
                                        Continue For
                                    End If
                                    RetCancel = True
                                    ' A later passing evento overwrites the reason taken from an
                                    ' earlier one.
                                    MotivoCancel = NORRARA.XHtml.LerTag("xMotivo", RetornoEvento.InnerXml, True, "", False)
                                Case "retcancnfe"
                                    Dim inFC As XmlNode = RetornaNodeXML(Node, "infCanc")
                                    If (inFC Is Nothing) Then Exit For
                                    Dim CodStatus As XmlNode = RetornaNodeXML(inFC, "cStat")
                                    If (CodStatus Is Nothing) OrElse (Numeros.Val(CodStatus.InnerText) <> 101) Then
                                        Exit For
                                    End If
                                    RetCancel = True
                                    ' A reason already taken from an evento is kept, and the loop
                                    ' stops without reading this node's own xMotivo.
                                    If (MotivoCancel <> String.Empty) Then Exit For
                                    CodStatus = RetornaNodeXML(inFC, "xMotivo")
                                    If (CodStatus Is Nothing) Then Exit For
                                    MotivoCancel = Trim(CodStatus.InnerText)
                                    ' Every path in this case ends the loop, so children after a
                                    ' retCancNFe are ignored.
                                    Exit For
                                Case "cancnfe"
                                    Node = RetornaNodeXML(Node, "infCanc")
                                    ' A cancNFe with an infCanc marks the note cancelled without
                                    ' checking any status code.
                                    If (Node IsNot Nothing) Then
                                        RetCancel = True
                                        Dim Motivo As XmlNode = RetornaNodeXML(Node, "xMotivo")
                                        If (Motivo IsNot Nothing) Then
                                            MotivoCancel = Trim(Motivo.InnerText)
                                        End If
                                    End If
                            End Select
                        Next
                    Else
                        NodeXML = RetornaNodeXML(Doc1.DocumentElement, "QUAVOTRAEmbedXML")
                        If (NodeXML IsNot Nothing) Then
                            ' The HomoId tag is read as a number, and only a value of exactly 100
                            ' sets the cancelled flag.
                            If CInt(Numeros.Val(LCase(Trim(NORRARA.XHtml.LerTag("HomoId", NodeXML.InnerXml, True, "", False))))) = 100 Then
                                RetCancel = True
                            End If
                        End If
                    End If
                    NodeXML = Nothing
                    ' The situation is written once, after the scan, so any single passing child
                    ' is enough.
                    If RetCancel Then vDadosNF.Cabecalho.Info.SituacaoNF = NFeSituacaoNF.NFeSituacaoCancelada
                    Doc1 = Nothing
                End If
            End If
        End With

        ' Guarantees that a denied note carries no cancellation reason.
        If RetDenegado Then MotivoCancel = String.Empty

        ' NodeXML was cleared after each check above, so retCons_NFe is searched for again here;
        ' when it is found, NodeXML stays on that node for CarregarNotaFiscal.
        Me.NodeXML = RetornaNodeXML(DocXML.DocumentElement, "retCons_NFe")
        If NodeXML Is Nothing Then
            ' Without an NFe node, the document is classified among the other formats before being
            ' rejected.
            If (RetornaNodeXML(DocXML, "NFe") Is Nothing) Then
                ' Analisando se é um NFSe
                If (RetornaNodeXML(DocXML, "RetornoLoteXML") IsNot Nothing) OrElse _
                    (RetornaNodeXML(DocXML, "RetornoEnvioSincrono") IsNot Nothing) OrElse _
                    (RetornaNodeXML(DocXML, "RetornoXML") IsNot Nothing) Then
                    vDadosNF.Cabecalho.TipoXmlNFe = TiposNFe.Outros
                    ' RetornoEnvioSincrono is preferred, then RetornoLoteXML, and the document
                    ' root is used only when RetornoXML exists.
                    Me.NodeXML = RetornaNodeXML(DocXML.DocumentElement, "RetornoEnvioSincrono")
                    If (Me.NodeXML Is Nothing) Then Me.NodeXML = RetornaNodeXML(DocXML.DocumentElement, "RetornoLoteXML")
                    If (Me.NodeXML Is Nothing) Then
                        If (RetornaNodeXML(DocXML, "RetornoXML") Is Nothing) Then
                            sErrosRetorno = "Deve ser Carregado um XML válido"
                            DocXML = Nothing : NodeXML = Nothing
                            Return False
                        End If
                        NodeXML = DocXML.DocumentElement
                    End If
                    ' The result and any error text come straight from LeXMLCTe, and NodeXML is
                    ' cleared before leaving.
                    CarregaXml = LeXMLCTe(sTextoXML, vDadosNF, sErrosRetorno)
                    DocXML = Nothing : NodeXML = Nothing
                    Exit Function
                ElseIf (RetornaNodeXML(DocXML, "InfRps") IsNot Nothing) OrElse _
                    (RetornaNodeXML(DocXML, "infNFSe", , True) IsNot Nothing) OrElse _
                    ((RetornaNodeXML(DocXML.DocumentElement, "ListaNfse") IsNot Nothing) OrElse _
                    (RetornaNodeXML(DocXML, "CompNfse") IsNot Nothing) OrElse _
                    (RetornaNodeXML(DocXML, "InfNfse") IsNot Nothing)) Then

                    vDadosNF.Cabecalho.TipoXmlNFe = TiposNFe.NFSe
                    ' For this format, ListaNfse is the preferred starting node; the other markers
                    ' fall back to the document root.
                    Me.NodeXML = RetornaNodeXML(DocXML.DocumentElement, "ListaNfse", , True)
                    If (Me.NodeXML Is Nothing) Then
                        If (RetornaNodeXML(DocXML, "infNFSe", , True) Is Nothing) Then
                            If (RetornaNodeXML(DocXML, "CompNfse") Is Nothing) AndAlso _
                                (RetornaNodeXML(DocXML, "InfNfse") Is Nothing) Then
                                ' This error is returned only when none of the markers that led
                                ' into this branch can be found by the fallback checks.
                                sErrosRetorno = "Deve ser Carregado um XML válido" & vbCrLf & _
                                                "Ou mudar o parâmetro de Carga de Notas de  Para Nota Fiscal Eletrônica"
                                DocXML = Nothing : NodeXML = Nothing
                                Return False
                            End If
                            NodeXML = DocXML.DocumentElement
                        Else
                            NodeXML = DocXML.DocumentElement
                        End If
                    End If
                    ' The cancellation XML is passed on so that this reader can apply it itself.
                    CarregaXml = LeNota(sTextoXML, vDadosNF, sErrosRetorno, XmlCancelamento)
                    DocXML = Nothing : NodeXML = Nothing
                    Exit Function
                Else ' Outro Tipo
                    If (RetornaNodeXML(DocXML, "CadastroConfirmadoXML") IsNot Nothing) OrElse _
                       (RetornaNodeXML(DocXML, "ConsultaLoteXML") IsNot Nothing) Then
                        sErrosRetorno = "Arquivo de Retorno de Informações de Cadastro"
                        vDadosNF.Cabecalho.TipoXmlNFe = TiposNFe.Outros
                        ' When CCe loading is allowed, loading continues, but sErrosRetorno keeps
                        ' the message above and the type is later overwritten to NFe.
                        If bPermiteCarregarCCe = True Then GoTo Aceitar_nfe
                        DocXML = Nothing : NodeXML = Nothing
                        Return False
                    Else
                        sErrosRetorno = "Arquivo XML não é de uma NFe" & vbCrLf & _
                                "Verifique o Arquivo"
                        DocXML = Nothing : NodeXML = Nothing
                        Return False
                    End If
                End If
            End If
Aceitar_nfe:
            ' Reached when an NFe node exists without retCons_NFe, or through the jump above;
            ' reading then starts at the document root.
            NodeXML = DocXML.DocumentElement
        End If '--If (Me.NodeXML Is Nothing) Then

        ' Set after any classification above, so every file that reaches this point is loaded as
        ' an NFe.
        vDadosNF.Cabecalho.TipoXmlNFe = TiposNFe.NFe

        'Carrega as informações do arquivo
        CarregaXml = CarregarNotaFiscal(sTextoXML, vDadosNF, sErrosRetorno, bPermiteCarregarCCe, XmlCancelamento, XmlDPEC)
        ' Clears the shared cursor so that XmlOk reads False once loading is over.
        DocXML = Nothing : NodeXML = Nothing
    End Function

End Class
End Namespace
