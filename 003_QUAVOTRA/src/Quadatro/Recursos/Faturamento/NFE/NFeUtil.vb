' Offers one facade for issuing, cancelling, querying and printing electronic fiscal documents.
' Each public method builds a worker from the NFE.WebServices or NFE.Util namespaces, forwards its
' arguments, and returns a Boolean, string, enum or structure. Almost every method catches any
' exception, copies its message into the caller's ErrosRetorno (or sErrosRetorno) and returns
' False, an empty string, zero, Nothing or a fallback enum value, so failures come back as values
' rather than exceptions. The emitter settings from the constructor live in vEmissorNFe, and the
' cancel, event, send, query, DANFE and XML-loading calls all read from it.
Imports System.Web.Services
Imports NORRARA
Imports System.Security
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.EstruturaNFe

Namespace Quadatro.Recursos.Faturamento.NFE

    ''' <summary>
    ''' Marked SecuritySafeCritical and NotInheritable, so the class can't be subclassed. An
    ''' instance holds nothing but the emitter configuration, and each call creates its own worker
    ''' objects. Separate calls therefore share no state beyond vEmissorNFe.
    ''' </summary>
    <SecuritySafeCritical()> Public NotInheritable Class NFeUtil
        'APENAS INCREMENTAR ESSA VARIAVEL QUANDO REALMENTE INCLUIREM PARAMETROS NOVOS OU INUTILIZAR ANTIGOS !!!
        'LEMBRAR DE ALTERAR A "ASSEMBLY" DO ARQUIVO "QUAVOTRA.SLN"
        Public Const IntegracaoNFeVersao As Int16 = 3

        Public Const IntegracaoNFSeVersao As Int16 = 1

        ''' <summary>
        ''' Emitter settings that are copied into every instance and passed on to the remittance,
        ''' query, DANFE and XML-loading workers. Because this is a value type, every hand-off and
        ''' every read through Emissor gives a copy. A change made to such a copy never reaches the
        ''' stored field.
        ''' </summary>
        Public Structure ConfigEmissorNFe
            Public EmitenteDoc1 As String
            Public EmitenteLogo As String
            Public NFCe_CSC As String
            Public NFCe_cIdToken As String
            Public DecimaisQuantidade As Integer
            Public DecimaisPreco As Integer
            ''' <summary>
            ''' Derived purely from the length of EmitenteDoc1, and the cancel and event methods
            ''' pass it on next to the document itself.
            ''' </summary>
            Public ReadOnly Property EmitenteTipoPF() As Boolean
                Get
                    ' A document of 11 characters or fewer gives True, while one of 14 characters
                    ' gives False. When EmitenteDoc1 is Nothing, AndAlso stops before Length is
                    ' read, so the property returns False instead of throwing.
                    Return EmitenteDoc1 IsNot Nothing AndAlso EmitenteDoc1.Length <= 11
                End Get
            End Property
        End Structure
        ''' <summary>
        ''' Set only in the constructor and never reassigned, so an instance keeps its emitter
        ''' configuration for its whole lifetime.
        ''' </summary>
        Private vEmissorNFe As ConfigEmissorNFe

        ''' <summary>
        ''' Copies each argument unchanged into the structure. No argument is validated here, so a
        ''' blank document or a negative decimal count is only noticed later, by whichever worker
        ''' uses it.
        ''' </summary>
        Public Sub New(ByVal EmitenteDoc1 As String, ByVal EmitenteLogo As String, ByVal NFCe_CSC As String, ByVal NFCe_cIdToken As String, ByVal DecimaisQuantidade As Int32, ByVal DecimaisPrecos As Int32)
            ' Assigning Nothing to a structure resets every field to its default value. The With
            ' block then fills every field, so nothing left over from the reset survives.
            vEmissorNFe = Nothing
            With vEmissorNFe
                .EmitenteDoc1 = EmitenteDoc1
                .EmitenteLogo = EmitenteLogo
                .NFCe_CSC = NFCe_CSC
                .NFCe_cIdToken = NFCe_cIdToken
                .DecimaisQuantidade = DecimaisQuantidade
                .DecimaisPreco = DecimaisPrecos
            End With
        End Sub
        ''' <summary>
        ''' Returns a copy of the stored structure. A caller who edits the returned value can't
        ''' alter the configuration this instance sends to the workers.
        ''' </summary>
        Public ReadOnly Property Emissor() As ConfigEmissorNFe
            Get
                Return vEmissorNFe
            End Get
        End Property

#Region "NFe - WebServices"
        ''' <summary>
        ''' Asks the service-status worker whether the web service for the given UF, environment and
        ''' NFCe flag answers. IDSubjectCertificado and ErrosRetorno are passed by reference, so
        ''' anything the worker writes to them reaches the caller.
        ''' </summary>
        Public Function NFeStatusServico(ByVal UF As String, ByVal AmbienteHomologacao As Boolean, ByVal NFCe As Boolean, Optional ByRef IDSubjectCertificado As String = "", Optional ByRef ErrosRetorno As String = "") As Boolean
            Try
                Dim classeStatus As New NFE.WebServices.NFeStatusServico()
                Return classeStatus.StatusServico(UF, AmbienteHomologacao, NFCe, IDSubjectCertificado, ErrosRetorno)
            Catch ex As Exception
                ErrosRetorno = ex.Message
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Returns True when the digest check passes and False otherwise, with the reason left in
        ''' ErrosRetorno. Any exception is caught and its message is reported the same way.
        ''' </summary>
        Public Function NFeValidaDigestXML(ByVal XMLNFe As String, Optional ByRef ErrosRetorno As String = "") As Boolean
            Try
                ' Trim treats Nothing as an empty string, so a null input also lands in this
                ' branch instead of raising an exception.
                If Trim(XMLNFe) = String.Empty Then
                    ErrosRetorno = "O parâmetro ""XMLNFe"" está Vazio!"
                    Return False
                ElseIf InStr(1, Trim(XMLNFe), "DigestValue", CompareMethod.Text) > 0 Then
                    If Util.ValidaNFe.ValidarXML_NFe(XMLNFe, ErrosRetorno, True, Util.ValidaNFe.TiposXmlNFeValidar.Generico) = True Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    ' In this branch the DigestValue tag is read from the XML, then DSDigestValue
                    ' is read from inside that extracted value. The result is compared with the
                    ' DSDigestValue read from the full document.
                    Dim sDigestValueOrig As String
                    Dim sDigestValueCalc As String

                    'Extrai o original
                    sDigestValueOrig = NORRARA.XHtml.LerTag("DigestValue", XMLNFe, True, String.Empty, False)

                    ' Reads from the already extracted DigestValue content rather than from the
                    ' full XML, so sDigestValueCalc is whatever DSDigestValue tag is nested inside
                    ' it.
                    sDigestValueCalc = NORRARA.XHtml.LerTag("DSDigestValue", sDigestValueOrig, True, String.Empty, False)

                    ' Both values must be non-empty before any comparison happens. If either tag
                    ' is missing, the method stops here with a reading error.
                    If sDigestValueOrig = String.Empty Or sDigestValueCalc = String.Empty Then
                        ErrosRetorno = "Erro lendo campos DSDigestValue e Digestvalue!"
                        Return False
                    End If

                    ' This read covers the whole document, so the first DSDigestValue tag found in
                    ' XMLNFe is the one compared against the nested value.
                    Dim sDigestValue As String = NORRARA.XHtml.LerTag("DSDigestValue", XMLNFe, True, String.Empty, False)

                    If sDigestValue = String.Empty Then
                        ErrosRetorno = "Erro lendo campo DSDigestValue!"
                        Return False
                    ElseIf sDigestValue = sDigestValueCalc Then
                        Return True
                    Else
                        ErrosRetorno = "Campo DSDigestValue "
                        Return False
                    End If
                End If
            Catch ex As Exception
                ErrosRetorno = ex.Message
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Trims both sides and lowercases both sides before comparing, so " CANCELADO " and
        ''' "cancelado" count as equal to a constant with either of those spellings. Nothing is
        ''' treated as an empty string.
        ''' </summary>
        Public Function StatusWebServiceCancelado(ByVal MensagemRetornada As String) As Boolean
            StatusWebServiceCancelado = (LCase$(Trim$(MensagemRetornada)) = LCase$(Trim$(Comuns.Enumerados.StatusWebserviceCancelado)))
        End Function
        ''' <summary>
        ''' Just another name for StatusWebServiceCancelado, with identical results.
        ''' </summary>
        Public Function StatusOperacaoCancelada(ByVal MensagemRetornada As String) As Boolean
            StatusOperacaoCancelada = StatusWebServiceCancelado(MensagemRetornada)
        End Function
        ''' <summary>
        ''' Forwards a request to void a number range. NFSe goes to the NFSe worker, which receives
        ''' Cidade but not Motivo, while every other TipoNFe, NFCe included, goes to the NFe worker,
        ''' which receives Motivo but not Cidade.
        ''' </summary>
        Public Function NFeInutilizarNF(ByVal UF As String, ByVal CNPJEmitente As String, ByVal SerieNF As String, ByVal NumeroNF As Int32, ByVal NumeroNFFim As Int32, ByVal Motivo As String, ByVal AmbienteHomologacao As Boolean, Optional ByRef IDSubjectCertificado As String = "", Optional ByRef ErrosRetorno As String = "", Optional ByRef XMLDistribuicaoOk As String = "", Optional ByVal Cidade As String = "", Optional ByVal TipoNFe As NFE.Util.TiposNFe = NFE.Util.TiposNFe.NFe) As Boolean
            Try
                Select Case TipoNFe
                    Case NFE.Util.TiposNFe.NFSe
                        Dim classeInutilizacao As New NFE.WebServices.NFSeInutilizacaoNF()
                        Return classeInutilizacao.InutilizarNF(UF, Cidade, CNPJEmitente, SerieNF, NumeroNF, NumeroNFFim, AmbienteHomologacao, IDSubjectCertificado, ErrosRetorno, XMLDistribuicaoOk)
                    Case Else
                        Dim classeInutilizacao As New NFE.WebServices.NFeInutilizacaoNF()
                        Return classeInutilizacao.InutilizarNF(UF, CNPJEmitente, SerieNF, NumeroNF, NumeroNFFim, Motivo, AmbienteHomologacao, IDSubjectCertificado, ErrosRetorno, XMLDistribuicaoOk)
                End Select
            Catch ex As Exception
                ErrosRetorno = ex.Message
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Forwards a service-disagreement registration for a CTe key to the CTeDesacordo worker,
        ''' which takes no document-type switch. ErrosRetorno, the certificate subject and the
        ''' distribution XML pass through by reference.
        ''' </summary>
        Public Function CTeRegistraDesacordoServico(ByVal UF As String, ByVal CNPJEmitente As String, ByVal ChaveCTe As String, ByVal Motivo As String, ByVal AmbienteHomologacao As Boolean, Optional ByRef IDSubjectCertificado As String = "", Optional ByRef ErrosRetorno As String = "", Optional ByRef XMLDistribuicaoOk As String = "") As Boolean
            Try
                Dim classeDesacordoServico As New NFE.WebServices.CTeDesacordo
                Return classeDesacordoServico.RegistrarDesacordoCT(UF, CNPJEmitente, ChaveCTe, Motivo, AmbienteHomologacao, IDSubjectCertificado, ErrosRetorno, XMLDistribuicaoOk)
            Catch ex As Exception
                ErrosRetorno = ex.Message
                Return False
            End Try

        End Function
        ''' <summary>
        ''' vNFe is passed by reference to either worker, so any changes the worker makes to the
        ''' note structure reach the caller. Only the NFe branch also receives vEmissorNFe, and only
        ''' the NFSe branch receives Cidade.
        ''' </summary>
        Public Function NFeEnviarNF(ByVal UF As String, ByRef vNFe As Util.EstruturaNFe.NFeNotaFiscal, ByVal AmbienteHomologacao As Boolean, Optional ByRef IDSubjectCertificado As String = "", Optional ByRef ErrosRetorno As String = "", Optional ByRef XMLDistribuicaoOk As String = "", Optional ByRef ChaveNFe As String = "", Optional ByRef CanceladoPeloUsuario As Boolean = False, Optional ByVal Cidade As String = "", Optional ByVal TipoNFe As NFE.Util.TiposNFe = NFE.Util.TiposNFe.NFe) As Boolean
            Try
                Select Case TipoNFe
                    Case NFE.Util.TiposNFe.NFSe
                        Dim classeRemessaNFSe As New NFE.WebServices.NFSeRemessaNF()
                        NFeEnviarNF = classeRemessaNFSe.EnviarNF(UF, Cidade, vNFe, AmbienteHomologacao, IDSubjectCertificado, ErrosRetorno, XMLDistribuicaoOk, ChaveNFe)
                    Case Else
                        Dim classeRemessaNFe As New NFE.WebServices.NFeRemessaNF
                        NFeEnviarNF = classeRemessaNFe.EnviarNF(UF, vNFe, vEmissorNFe, AmbienteHomologacao, IDSubjectCertificado, ErrosRetorno, XMLDistribuicaoOk, ChaveNFe)
                End Select
                ' CanceladoPeloUsuario becomes True only when the send failed and ErrosRetorno
                ' exactly matches the cancelled-status constant. Unlike StatusWebServiceCancelado,
                ' this comparison doesn't trim or ignore case, so " cancelado" would leave the
                ' flag False.
                If NFeEnviarNF = False Then
                    If ErrosRetorno = Comuns.Enumerados.StatusWebserviceCancelado Then
                        CanceladoPeloUsuario = True
                    End If
                End If
            Catch ex As Exception
                ErrosRetorno = ex.Message
                Return False
            End Try
        End Function
        ''' <summary>
        ''' The checks run in this order: derive UF from the key if needed, require UF, require
        ''' Cidade for NFSe, then dispatch. Every branch sends the emitter document and its
        ''' length-based flag from vEmissorNFe, not from the arguments.
        ''' </summary>
        Public Function NFeCancelarNF(ByVal UF As String, ByVal ChaveNFe As String, ByVal Protocolo As String, ByVal Motivo As String, ByVal AmbienteHomologacao As Boolean, Optional ByRef IDSubjectCertificado As String = "", Optional ByRef ErrosRetorno As String = "", Optional ByRef XMLDistribuicaoOk As String = "", Optional ByRef CanceladoPeloUsuario As Boolean = False, Optional ByVal Cidade As String = "", Optional ByVal TipoNFe As NFE.Util.TiposNFe = NFE.Util.TiposNFe.NFe, Optional ByVal ContingenciaSVCAN As Boolean = False, Optional ByVal ContingenciaSVCRS As Boolean = False) As Boolean
            Try
                ' The UF is derived from the key only when UF is blank and a key was given. An
                ' explicit UF always wins, even if it disagrees with the key.
                If Trim(UF) = String.Empty AndAlso Trim(ChaveNFe) <> String.Empty Then
                    Dim ufChaves As New NFE.Util.ChavesNFe
                    UF = ufChaves.ExtrairUFDaChaveNFe(ChaveNFe)
                End If

                ' Reached with a blank UF when no key was given or when ExtrairUFDaChaveNFe
                ' returned blank.
                If Trim(UF) = String.Empty Then
                    ErrosRetorno = "O parâmetro UF não foi preenchido!"
                    Return False
                ElseIf (TipoNFe = NFE.Util.TiposNFe.NFSe) AndAlso (Trim(Cidade) = String.Empty) Then
                    ErrosRetorno = "O parâmetro Cidade não foi preenchido!"
                    Return False
                Else
                    Select Case TipoNFe
                        Case NFE.Util.TiposNFe.NFSe
                            ' The NFSe worker takes a reason code instead of free text. The code
                            ' defaults to Cancelado and switches to Erro only when the trimmed,
                            ' lowercased Motivo contains "substituido". For example, "Nota
                            ' Substituido por outra" selects Erro, while "substituído" with an
                            ' accent doesn't match and stays Cancelado. The text of Motivo itself
                            ' is never sent on this path.
                            Dim notaSubstituido As NFE.WebServices.NFSeCancelamentoNF.MotivosCancelamentoNFSe = NFE.WebServices.NFSeCancelamentoNF.MotivosCancelamentoNFSe.Cancelado
                            If Trim(Motivo).ToLower.Contains("substituido") Then notaSubstituido = NFE.WebServices.NFSeCancelamentoNF.MotivosCancelamentoNFSe.Erro

                            Dim classeCancelaNFSe As New NFE.WebServices.NFSeCancelamentoNF
                            NFeCancelarNF = classeCancelaNFSe.CancelarNF(UF, Cidade, Me.vEmissorNFe.EmitenteDoc1, Me.vEmissorNFe.EmitenteTipoPF, ChaveNFe, notaSubstituido, AmbienteHomologacao, IDSubjectCertificado, ErrosRetorno, XMLDistribuicaoOk)
                        Case Else
                            Dim classeCancelaNFe As New NFE.WebServices.NFeCancelamentoNF()
                            NFeCancelarNF = classeCancelaNFe.CancelarNF(UF, Me.vEmissorNFe.EmitenteDoc1, Me.vEmissorNFe.EmitenteTipoPF, ChaveNFe, Protocolo, Motivo, AmbienteHomologacao, IDSubjectCertificado, ErrosRetorno, XMLDistribuicaoOk, ContingenciaSVCAN, ContingenciaSVCRS)
                    End Select
                End If
                ' The same exact-match rule as in NFeEnviarNF applies here. An early return from
                ' the validation branches above skips this block, so CanceladoPeloUsuario is
                ' untouched in those cases.
                If NFeCancelarNF = False Then
                    If ErrosRetorno = Comuns.Enumerados.StatusWebserviceCancelado Then
                        CanceladoPeloUsuario = True
                    End If
                End If
            Catch ex As Exception
                ErrosRetorno = ex.Message
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Sends a correction-letter event through NFeEventos, passing the emitter data from
        ''' vEmissorNFe. The contingency flags are forwarded unchanged. SequencialEvento is an
        ''' Int16, so the caller must track the event sequence number.
        ''' </summary>
        Public Function NFeEnviarCCe(ByVal UF As String, ByVal ChaveNFe As String, ByVal MensagemCorrecao As String, ByVal SequencialEvento As Int16, ByVal AmbienteHomologacao As Boolean, Optional ByRef IDSubjectCertificado As String = "", Optional ByRef ErrosRetorno As String = "", Optional ByRef XMLDistribuicaoOk As String = "", Optional ByRef CanceladoPeloUsuario As Boolean = False, Optional ByVal ContingenciaSVCAN As Boolean = False, Optional ByVal ContingenciaSVCRS As Boolean = False) As Boolean
            Try
                Dim classeEventos As New NFE.WebServices.NFeEventos
                NFeEnviarCCe = classeEventos.EnviarCCe(UF, Me.vEmissorNFe.EmitenteDoc1, Me.vEmissorNFe.EmitenteTipoPF, ChaveNFe, MensagemCorrecao, SequencialEvento, AmbienteHomologacao, IDSubjectCertificado, ErrosRetorno, XMLDistribuicaoOk, ContingenciaSVCAN, ContingenciaSVCRS)
                If NFeEnviarCCe = False Then
                    If ErrosRetorno = Comuns.Enumerados.StatusWebserviceCancelado Then
                        CanceladoPeloUsuario = True
                    End If
                End If
            Catch ex As Exception
                ErrosRetorno = ex.Message
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Passes the item sequence, quantity and whether this is a second extension request to the
        ''' extension worker. The call is followed by the same exact-match cancelled check used by
        ''' the other event methods.
        ''' </summary>
        Public Function NFeEnviarPedidoProrrogacao(ByVal UF As String, ByVal ChaveNFe As String, ByVal ProtocoloAutorizacaoNFe As String, ByVal SequencialItemNF As Int32, ByVal QuantidadeItemNF As Double, ByVal SegundaProrrogacao As Boolean, ByVal SequencialEvento As Int16, ByVal AmbienteHomologacao As Boolean, Optional ByRef IDSubjectCertificado As String = "", Optional ByRef ErrosRetorno As String = "", Optional ByRef XMLDistribuicaoOk As String = "", Optional ByRef CanceladoPeloUsuario As Boolean = False, Optional ByVal ContingenciaSVCAN As Boolean = False, Optional ByVal ContingenciaSVCRS As Boolean = False) As Boolean
            Try
                Dim classeEventos As New NFE.WebServices.NFePedidoProrrogacao
                NFeEnviarPedidoProrrogacao = classeEventos.PedidoProrrogacaoRetorno(UF, Me.vEmissorNFe.EmitenteDoc1, Me.vEmissorNFe.EmitenteTipoPF, ChaveNFe, ProtocoloAutorizacaoNFe, SequencialItemNF, QuantidadeItemNF, SequencialEvento, SegundaProrrogacao, AmbienteHomologacao, IDSubjectCertificado, ErrosRetorno, XMLDistribuicaoOk, ContingenciaSVCAN, ContingenciaSVCRS)
                If NFeEnviarPedidoProrrogacao = False Then
                    If ErrosRetorno = Comuns.Enumerados.StatusWebserviceCancelado Then
                        CanceladoPeloUsuario = True
                    End If
                End If

            Catch ex As Exception
                ErrosRetorno = ex.Message
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Cancels an earlier extension request identified by IdPedidoProrrogacaoACancelar, using
        ''' the same worker class as NFeEnviarPedidoProrrogacao. The result is handled the same way.
        ''' </summary>
        Public Function NFeCancelarPedidoProrrogacao(ByVal UF As String, ByVal ChaveNFe As String, ByVal ProtocoloAutorizacaoNFe As String, ByVal IdPedidoProrrogacaoACancelar As String, ByVal SequencialEvento As Int16, ByVal AmbienteHomologacao As Boolean, Optional ByRef IDSubjectCertificado As String = "", Optional ByRef ErrosRetorno As String = "", Optional ByRef XMLDistribuicaoOk As String = "", Optional ByRef CanceladoPeloUsuario As Boolean = False, Optional ByVal ContingenciaSVCAN As Boolean = False, Optional ByVal ContingenciaSVCRS As Boolean = False) As Boolean
            Try
                Dim classeEvento As New NFE.WebServices.NFePedidoProrrogacao
                NFeCancelarPedidoProrrogacao = classeEvento.CancelarPedidoProrrogacaoRetorno(UF, Me.vEmissorNFe.EmitenteDoc1, Me.vEmissorNFe.EmitenteTipoPF, ChaveNFe, ProtocoloAutorizacaoNFe, IdPedidoProrrogacaoACancelar, SequencialEvento, AmbienteHomologacao, IDSubjectCertificado, ErrosRetorno, XMLDistribuicaoOk, ContingenciaSVCAN, ContingenciaSVCRS)
                If NFeCancelarPedidoProrrogacao = False Then
                    If ErrosRetorno = Comuns.Enumerados.StatusWebserviceCancelado Then
                        CanceladoPeloUsuario = True
                    End If
                End If
            Catch ex As Exception
                ErrosRetorno = ex.Message
                Return False
            End Try
        End Function
        ''' <summary>
        ''' This overload loads the note returned by the service into vNFe, and ChaveNFe is also
        ''' passed by reference. Unlike the overload that takes only a key, it doesn't derive UF,
        ''' check Cidade or build a summary message. It returns the worker's Boolean and the raw
        ''' ErrosRetorno.
        ''' </summary>
        Public Function NFeConsultarNF(ByVal UF As String, ByRef ChaveNFe As String, ByRef vNFe As Util.EstruturaNFe.NFeNotaFiscal, ByVal AmbienteHomologacao As Boolean, Optional ByRef IDSubjectCertificado As String = "", Optional ByRef ErrosRetorno As String = "", Optional ByRef XMLDistribuicaoOk As String = "", Optional ByRef SituacaoNFe As Util.EstruturaNFe.NFeSituacaoNF = Util.EstruturaNFe.NFeSituacaoNF.NFeSituacaoNenhuma, Optional ByRef ProtocoloAutorizacaoNFe As String = "", Optional ByRef ProtocoloCancelamentoNFe As String = "", Optional ByVal Cidade As String = "", Optional ByVal TipoNFe As NFE.Util.TiposNFe = NFE.Util.TiposNFe.NFe, Optional ByVal ContingenciaSVCAN As Boolean = False, Optional ByVal ContingenciaSVCRS As Boolean = False) As Boolean
            Try
                Select Case TipoNFe
                    Case NFE.Util.TiposNFe.NFSe
                        Dim classeConsultaNFSe As New NFE.WebServices.NFSeConsultaNF
                        NFeConsultarNF = classeConsultaNFSe.ConsultarNF(UF, Cidade, ChaveNFe, vNFe, AmbienteHomologacao, IDSubjectCertificado, ErrosRetorno, XMLDistribuicaoOk, ProtocoloAutorizacaoNFe, ProtocoloCancelamentoNFe, SituacaoNFe)
                    Case Else
                        Dim classeConsultaNFe As New NFE.WebServices.NFeConsultaNF
                        NFeConsultarNF = classeConsultaNFe.ConsultarNF(UF, ChaveNFe, vNFe, vEmissorNFe, AmbienteHomologacao, IDSubjectCertificado, ErrosRetorno, XMLDistribuicaoOk, ProtocoloAutorizacaoNFe, ProtocoloCancelamentoNFe, SituacaoNFe, ContingenciaSVCAN, ContingenciaSVCRS)
                End Select
            Catch ex As Exception
                ErrosRetorno = ex.Message
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Downloads a single document by key for the given CNPJ. CNPJ is passed by reference and
        ''' forwarded, and the worker takes its arguments in the order UF, key, then CNPJ.
        ''' </summary>
        Public Function DFeDownloadDoc(ByVal UF As String, ByRef CNPJ As String, ByVal ChaveDFe As String, ByVal AmbienteHomologacao As Boolean, Optional ByRef IDSubjectCertificado As String = "", Optional ByRef ErrosRetorno As String = "", Optional ByRef XMLDistribuicaoOk As String = "") As Boolean
            Try
                Dim classeDown As New NFE.WebServices.DFeDownloadDoc
                DFeDownloadDoc = classeDown.DownloadDFe(UF, ChaveDFe, CNPJ, AmbienteHomologacao, IDSubjectCertificado, ErrosRetorno, XMLDistribuicaoOk)
            Catch ex As Exception
                ErrosRetorno = ex.Message
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Lists documents for a CNPJ through DFeListarDocs. ultNSU and the returned XML list are
        ''' ByRef arguments forwarded straight to ListarDFe, so this wrapper changes neither of them
        ''' itself.
        ''' </summary>
        Public Function DFeListarDocs(ByVal UF As String, ByRef CNPJ As String, ByVal AmbienteHomologacao As Boolean, Optional ByRef ultNSU As Long = 0, Optional ByRef IDSubjectCertificado As String = "", Optional ByRef ErrosRetorno As String = "", Optional ByRef sXmlRetornoLista As String = "") As Boolean
            Try
                Dim classeListaDFe As New NFE.WebServices.DFeListarDocs
                DFeListarDocs = classeListaDFe.ListarDFe(UF, CNPJ, AmbienteHomologacao, ultNSU, IDSubjectCertificado, ErrosRetorno, sXmlRetornoLista)
            Catch ex As Exception
                ErrosRetorno = ex.Message
                Return False
            End Try
        End Function
        ''' <summary>
        ''' This overload is told apart from the key-only one by its third parameter, a String
        ''' holding the emission XML. That XML is handed to the query worker in place of a note
        ''' structure, and no UF derivation or summary message happens here.
        ''' </summary>
        Public Function NFeConsultarNF(ByVal UF As String, ByVal ChaveNFe As String, ByVal sXMLEmissaoNFe As String, ByVal AmbienteHomologacao As Boolean, Optional ByRef IDSubjectCertificado As String = "", Optional ByRef ErrosRetorno As String = "", Optional ByRef XMLDistribuicaoOk As String = "", Optional ByRef SituacaoNFe As Util.EstruturaNFe.NFeSituacaoNF = Util.EstruturaNFe.NFeSituacaoNF.NFeSituacaoNenhuma, Optional ByRef ProtocoloAutorizacaoNFe As String = "", Optional ByRef ProtocoloCancelamentoNFe As String = "", Optional ByVal Cidade As String = "", Optional ByVal TipoNFe As NFE.Util.TiposNFe = NFE.Util.TiposNFe.NFe, Optional ByVal ContingenciaSVCAN As Boolean = False, Optional ByVal ContingenciaSVCRS As Boolean = False) As Boolean
            Try
                Select Case TipoNFe
                    Case NFE.Util.TiposNFe.NFSe
                        Dim classeConsultaNFSe As New NFE.WebServices.NFSeConsultaNF
                        NFeConsultarNF = classeConsultaNFSe.ConsultarNF(UF, Cidade, ChaveNFe, sXMLEmissaoNFe, AmbienteHomologacao, IDSubjectCertificado, ErrosRetorno, XMLDistribuicaoOk, ProtocoloAutorizacaoNFe, ProtocoloCancelamentoNFe, SituacaoNFe)
                    Case Else
                        Dim classeConsultaNFe As New NFE.WebServices.NFeConsultaNF
                        NFeConsultarNF = classeConsultaNFe.ConsultarNF(UF, ChaveNFe, sXMLEmissaoNFe, AmbienteHomologacao, IDSubjectCertificado, ErrosRetorno, XMLDistribuicaoOk, ProtocoloAutorizacaoNFe, ProtocoloCancelamentoNFe, SituacaoNFe, ContingenciaSVCAN, ContingenciaSVCRS)
                End Select
            Catch ex As Exception
                ErrosRetorno = ex.Message
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Takes only a key and sends an empty UF, so the overload below must derive the UF from
        ''' the key. The third argument is a Boolean, which makes overload resolution pick the
        ''' key-only NFeConsultarNF rather than the XML-string one.
        ''' </summary>
        Public Function NFeConsultarNFChave(ByVal ChaveNFe As String, ByVal AmbienteHomologacao As Boolean, Optional ByRef IDSubjectCertificado As String = "", Optional ByRef ErrosRetorno As String = "", Optional ByRef XMLDistribuicaoOk As String = "", Optional ByRef SituacaoNFe As Util.EstruturaNFe.NFeSituacaoNF = Util.EstruturaNFe.NFeSituacaoNF.NFeSituacaoNenhuma, Optional ByRef ProtocoloAutorizacaoNFe As String = "", Optional ByRef ProtocoloCancelamentoNFe As String = "", Optional ByVal ContingenciaSVCAN As Boolean = False, Optional ByVal ContingenciaSVCRS As Boolean = False, Optional ByVal TipoNFe As NFE.Util.TiposNFe = NFE.Util.TiposNFe.NFe, Optional ByVal Cidade As String = "") As Boolean
            Return (NFeConsultarNF("", ChaveNFe, AmbienteHomologacao, IDSubjectCertificado, ErrosRetorno, XMLDistribuicaoOk, SituacaoNFe, ProtocoloAutorizacaoNFe, ProtocoloCancelamentoNFe, Cidade, TipoNFe, ContingenciaSVCAN, ContingenciaSVCRS))
        End Function
        ''' <summary>
        ''' The only query overload that rewrites ErrosRetorno into a readable summary, and it does
        ''' so on success as well as on a non-cancelled failure. A True result therefore still comes
        ''' with text in ErrosRetorno.
        ''' </summary>
        Public Function NFeConsultarNF(ByVal UF As String, ByVal ChaveNFe As String, ByVal AmbienteHomologacao As Boolean, Optional ByRef IDSubjectCertificado As String = "", Optional ByRef ErrosRetorno As String = "", Optional ByRef XMLDistribuicaoOk As String = "", Optional ByRef SituacaoNFe As Util.EstruturaNFe.NFeSituacaoNF = Util.EstruturaNFe.NFeSituacaoNF.NFeSituacaoNenhuma, Optional ByRef ProtocoloAutorizacaoNFe As String = "", Optional ByRef ProtocoloCancelamentoNFe As String = "", Optional ByVal Cidade As String = "", Optional ByVal TipoNFe As NFE.Util.TiposNFe = NFE.Util.TiposNFe.NFe, Optional ByVal ContingenciaSVCAN As Boolean = False, Optional ByVal ContingenciaSVCRS As Boolean = False) As Boolean
            Try
                ' Header for the summary message. It becomes "Consulta NFSe" only after the Cidade
                ' check passes for NFSe.
                Dim msgCab As String = "Consulta NFe"

                ' Unlike NFeCancelarNF, the UF is derived here whenever UF is blank, with no check
                ' that ChaveNFe is non-empty first. Whatever the extractor returns for a blank key
                ' is then tested below.
                If Trim(UF) = String.Empty Then
                    Dim ufChaves As New NFE.Util.ChavesNFe
                    UF = ufChaves.ExtrairUFDaChaveNFe(ChaveNFe)
                End If

                If Trim(UF) = String.Empty Then
                    ErrosRetorno = "O parâmetro UF não foi preenchido ou a chave de acesso é inválida!"
                    Return False
                Else
                    ' The first Select only validates Cidade and sets the header. The second one
                    ' dispatches, so an NFSe request with no Cidade returns before any worker is
                    ' created.
                    Select Case TipoNFe
                        Case NFE.Util.TiposNFe.NFSe
                            If Trim(Cidade) = String.Empty Then
                                ErrosRetorno = "O parâmetro Cidade não foi preenchido!"
                                Return False
                            Else
                                msgCab = "Consulta NFSe"
                            End If
                    End Select

                    Select Case TipoNFe
                        Case NFE.Util.TiposNFe.NFSe
                            Dim classeConsultaNFSe As New NFE.WebServices.NFSeConsultaNF
                            NFeConsultarNF = classeConsultaNFSe.ConsultarNF(UF, Cidade, ChaveNFe, AmbienteHomologacao, IDSubjectCertificado, ErrosRetorno, XMLDistribuicaoOk, ProtocoloAutorizacaoNFe, ProtocoloCancelamentoNFe, SituacaoNFe)
                        Case Else
                            Dim classeConsultaNFe As New NFE.WebServices.NFeConsultaNF
                            NFeConsultarNF = classeConsultaNFe.ConsultarNF(UF, ChaveNFe, AmbienteHomologacao, IDSubjectCertificado, ErrosRetorno, XMLDistribuicaoOk, ProtocoloAutorizacaoNFe, ProtocoloCancelamentoNFe, SituacaoNFe, ContingenciaSVCAN, ContingenciaSVCRS)
                    End Select
                    ' The summary treats UF as a numeric code through CByte(Val(UF)). "35", for
                    ' example, becomes 35 before RetornaUFPeloCodigoIBGE runs. Val of non-numeric
                    ' text gives 0, and a value above 255 makes CByte throw, which the Catch turns
                    ' into ErrosRetorno. The cancellation protocol line is added only for a
                    ' cancelled situation. An SVC-AN note takes precedence over an SVC-RS note
                    ' when both flags are set.
                    If NFeConsultarNF = True Then
                        ErrosRetorno = msgCab &
                            " realizada no ambiente " &
                            If(AmbienteHomologacao, "de HOMOLOGAÇÃO", "de PRODUÇÃO") &
                            " e a NFe pertence a UF de " & NFE.Util.FuncoesNFe.RetornaUFPeloCodigoIBGE(CByte(Val(UF))) &
                            " e está " &
                            If(SituacaoNFe = Util.EstruturaNFe.NFeSituacaoNF.NFeSituacaoAutorizada, "AUTORIZADA",
                                If(SituacaoNFe = Util.EstruturaNFe.NFeSituacaoNF.NFeSituacaoDenegada, "DENEGADA",
                                    If(SituacaoNFe = Util.EstruturaNFe.NFeSituacaoNF.NFeSituacaoCancelada, "CANCELADA", "COM SITUAÇÃO NÃO IDENTIFICADA (" & SituacaoNFe.ToString() & ")"))) & " e o protocolo de autorização é " & ProtocoloAutorizacaoNFe & vbCrLf &
                            If(SituacaoNFe = Util.EstruturaNFe.NFeSituacaoNF.NFeSituacaoCancelada, " 	Protocolo do cancelamento: " & ProtocoloCancelamentoNFe & vbCrLf, String.Empty) &
                            If(ContingenciaSVCAN, vbCrLf & vbCrLf & "OBS: Enviada em contingência via SVC-AN!", If(ContingenciaSVCRS, vbCrLf & vbCrLf & "OBS: Enviada em contingência via SVC-RS!", String.Empty))
                    Else
                        ' A user-cancelled result keeps its raw ErrosRetorno unchanged, so callers
                        ' can still recognise it with StatusWebServiceCancelado. Any other failure
                        ' is wrapped with the header, environment and UF text.
                        If StatusWebServiceCancelado(ErrosRetorno) = False Then
                            ErrosRetorno = msgCab &
                                " realizada no ambiente " &
                                If(AmbienteHomologacao, "de HOMOLOGAÇÃO", "de PRODUÇÃO") &
                                " e a NFe pertence a UF de " & NFE.Util.FuncoesNFe.RetornaUFPeloCodigoIBGE(CByte(Val(UF))) &
                                " porém houve erro na consulta:" & vbCrLf &
                                ErrosRetorno & vbCrLf
                        End If
                    End If
                End If
            Catch ex As Exception
                ErrosRetorno = ex.Message
                Return False
            End Try
        End Function
#End Region

#Region "NFe - Geral"
        ''' <summary>
        ''' Decides whether the argument is a file path or the XML text itself, then calls the
        ''' matching GeraDANFE method. ArquivoPDF is ByRef, so a path chosen by the generator can
        ''' come back to the caller.
        ''' </summary>
        Public Function GerarDANFE(ByVal ArquivoOuConteudoXML As String, Optional ByRef ArquivoPDF As String = "", Optional ByVal VisualizarPDF As Boolean = False, Optional ByRef ErrosRetorno As String = "", Optional ByVal XmlCancelamento As String = "", Optional ByVal XmlDPEC As String = "", Optional ByVal PermiteIncluirEAN As Boolean = False) As Boolean
            Try
                Dim ehArquivoXML As Boolean = False

                ' Any string of 254 characters or fewer is treated as a file path, even if it is
                ' short XML text. Nothing has length 0 and takes this path too. For example,
                ' "C:\nfe\123.xml" is read as a file.
                If Len(ArquivoOuConteudoXML) <= 254 Then
                    ehArquivoXML = True
                ElseIf (ArquivoOuConteudoXML.StartsWith("<", StringComparison.InvariantCultureIgnoreCase) = False) Then
                    Select Case LCase$(Trim$(NORRARA.Arquivos.RetornaExtensaoArquivo(ArquivoOuConteudoXML, String.Empty)))
                        Case "xml"
                            ehArquivoXML = True
                    End Select
                End If

                ' The generator gets a copy of the emitter configuration, which supplies values
                ' such as the logo and the decimal counts. The EAN option must be set before
                ' either GerarDANFE call.
                Dim oGeraDANFE As New NFE.Util.GeraDANFE(vEmissorNFe)
                oGeraDANFE.PermiteIncluirEAN = PermiteIncluirEAN

                If ehArquivoXML = True Then
                    GerarDANFE = oGeraDANFE.GerarDANFE_ArquivoXML(ArquivoOuConteudoXML, ArquivoPDF, VisualizarPDF, XmlCancelamento, XmlDPEC, ErrosRetorno)
                Else
                    GerarDANFE = oGeraDANFE.GerarDANFE_XML(ArquivoOuConteudoXML, ArquivoPDF, VisualizarPDF, XmlCancelamento, XmlDPEC, ErrosRetorno)
                End If
                oGeraDANFE = Nothing
            Catch ex As Exception
                ErrosRetorno = ex.Message
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Takes arrays of XML strings, with optional matching arrays for cancellation and DPEC
        ''' XML, and sends them all to the array-based GerarDANFE_XML. Unlike GerarDANFE, it never
        ''' inspects the strings to see whether they are file paths.
        ''' </summary>
        Public Function GerarDANFEXml(ByVal ConteudoXML() As String, Optional ByRef ArquivoPDF As String = "", Optional ByVal VisualizarPDF As Boolean = False, Optional ByRef ErrosRetorno As String = "", Optional ByVal ConteudoXMLCancelamento() As String = Nothing, Optional ByVal ConteudoXMLDPEC() As String = Nothing, Optional ByVal PermiteIncluirEAN As Boolean = False) As Boolean
            Try
                Dim goNFE As New NFE.Util.GeraDANFE(vEmissorNFe)
                goNFE.PermiteIncluirEAN = PermiteIncluirEAN
                GerarDANFEXml = goNFE.GerarDANFE_XML(ConteudoXML, ArquivoPDF, VisualizarPDF, ConteudoXMLCancelamento, ConteudoXMLDPEC, ErrosRetorno)
            Catch ex As Exception
                ErrosRetorno = ex.Message
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Returns the document type detected by ValidaNFe. An exception maps to DocDesconhecido,
        ''' with the message plus a line break appended to sErrosRetorno.
        ''' </summary>
        Public Function VerificaTipoArquivoXML(ByVal sArquivoXML As String, Optional ByRef sErrosRetorno As String = "") As Util.TiposDocsXMLNFe
            Try
                Return Util.ValidaNFe.VerificaTipoArquivoXML(sArquivoXML, sErrosRetorno)
            Catch ex As Exception
                sErrosRetorno = ex.Message & vbCrLf
                Return Util.TiposDocsXMLNFe.DocDesconhecido
            End Try
        End Function
        ''' <summary>
        ''' Reduces the detailed type to a family. DocNFSe gives NFSe, NFe and NFe-cancellation give
        ''' NFe, and NFCe and NFCe-cancellation give NFCe. Any other detected type gives Normal,
        ''' while an exception gives Outros, so callers can tell a failed detection from an
        ''' unrecognised document.
        ''' </summary>
        Public Function VerificaTipoArquivoXML2(ByVal sArquivoXML As String, Optional ByRef sErrosRetorno As String = "") As Util.TiposNFe
            Try
                Select Case Util.ValidaNFe.VerificaTipoArquivoXML(sArquivoXML, sErrosRetorno)
                    Case Util.TiposDocsXMLNFe.DocNFSe
                        Return Util.TiposNFe.NFSe
                    Case Util.TiposDocsXMLNFe.DocNFe, Util.TiposDocsXMLNFe.DocNFeCanc
                        Return Util.TiposNFe.NFe
                    Case Util.TiposDocsXMLNFe.DocNFCe, Util.TiposDocsXMLNFe.DocNFCeCanc
                        Return Util.TiposNFe.NFCe
                    Case Else
                        Return Util.TiposNFe.Normal
                End Select
            Catch ex As Exception
                sErrosRetorno = ex.Message & vbCrLf
                Return Util.TiposNFe.Outros
            End Try
        End Function
        ''' <summary>
        ''' Signs the element named by TagAssinar, whose Id attribute comes from the TagAtributoId
        ''' element. The defaults target NFe and infNFe, and other document types must pass their
        ''' own tag names. The final argument to NFeAssinarXml is always an empty string.
        ''' </summary>
        Public Function AssinarXml(ByVal ArquivoXmlAssinar As String, Optional ByVal ArquivoXmlAssinado As String = "", Optional ByRef IDSubjectCertificado As String = "", Optional ByRef ErrosRetorno As String = "", Optional ByVal TagAssinar As String = "NFe", Optional ByVal TagAtributoId As String = "infNFe") As Boolean
            Try
                Dim assinatura As New NFE.Util.AssinaturaDigital
                AssinarXml = assinatura.NFeAssinarXml(ArquivoXmlAssinar, ArquivoXmlAssinado, IDSubjectCertificado, ErrosRetorno, TagAssinar, TagAtributoId, String.Empty)
            Catch ex As Exception
                ErrosRetorno = ex.Message
                Return False
            End Try
        End Function
        ''' <summary>
        ''' This is the only method here without a Try block, so an exception from the certificate
        ''' search reaches the caller.
        ''' </summary>
        Public Function SelecionarCertificado(ByRef IDSubjectCertificado As String, Optional ByRef NomeAmigavel As String = "", Optional ByRef DataVcto As String = "", Optional ByVal parentHandle As IntPtr = Nothing) As Boolean
            Dim oCertificado As New NFE.Util.CertificadoDigital
            ' Cleared first so that a cancelled or failed search leaves it empty, which makes the
            ' method return False. NomeAmigavel and DataVcto are written only on success and keep
            ' their previous values otherwise.
            IDSubjectCertificado = String.Empty
            If oCertificado.PesqCertificado(String.Empty, parentHandle) = True Then
                IDSubjectCertificado = oCertificado.oCertificado.Subject
                NomeAmigavel = RetornaNomeAmigavelCertificado(IDSubjectCertificado)
                DataVcto = oCertificado.oCertificado.GetExpirationDateString
            End If

            oCertificado = Nothing
            ' Success is judged by whether a non-blank subject was obtained, not by
            ' PesqCertificado alone.
            Return (Trim(IDSubjectCertificado) <> String.Empty)
        End Function
        ''' <summary>
        ''' Instance wrapper over the shared CertificadoDigital routine, and SelecionarCertificado
        ''' uses it to fill NomeAmigavel.
        ''' </summary>
        Public Function RetornaNomeAmigavelCertificado(ByVal sIDSubjectCertificado As String) As String
            Return (NFE.Util.CertificadoDigital.RetornaNomeAmigavelCertificado(sIDSubjectCertificado))
        End Function
        Public Function SugerirNomeDANFEPDF(ByVal SerieNF As String, ByVal NumeroNF As Int32, Optional ByVal CodigoTerceiro As Int32 = 0, Optional ByVal AliasEmpresa As String = "") As String
            ' Builds an optional uppercase alias prefix, then the third-party code if it is above
            ' zero, then the uppercase series and the number. For example, " loja ", 12, "a" and
            ' 345 give "LOJA_12_A_345.pdf". With a blank alias and a code of 0, the same call
            ' gives "A_345.pdf".
            SugerirNomeDANFEPDF = If(Trim(AliasEmpresa) = String.Empty, String.Empty, UCase(Trim(AliasEmpresa)) & "_") & If(CodigoTerceiro <= 0, String.Empty, CodigoTerceiro & "_") & UCase(Trim(SerieNF)) & "_" & NumeroNF & ".pdf"
        End Function
        Public Function ExtrairSerieDaChaveNFe(ByVal ChaveNFe As String) As String
            ' The choice between the two extractors depends only on key length. A 39-character key
            ' is read as NFSe, and any other length, including empty or malformed keys, goes to
            ' the NFe extractor.
            Select Case Len(ChaveNFe)
                Case 39 'NFSe
                    ExtrairSerieDaChaveNFe = (New NFE.Util.ChavesNFe).ExtrairSerieDaChaveNFSe(ChaveNFe)
                Case Else
                    ExtrairSerieDaChaveNFe = (New NFE.Util.ChavesNFe).ExtrairSerieDaChaveNFe(ChaveNFe)
            End Select
        End Function
        ''' <summary>
        ''' CodigoNumero_cNF is passed by reference to the key builder. ModeloNF defaults to "55"
        ''' and TipoEmissao to normal issuance. Any exception makes the result an empty string, with
        ''' the message in ErrosRetorno.
        ''' </summary>
        Public Function GeraChaveNFe(ByVal UF As String, ByVal DataEmissao As DateTime, ByVal EmitenteDoc1 As String, ByVal SerieNF As String, ByVal NumeroNF As Int32, Optional ByVal TipoEmissao As NFE.Util.EstruturaNFe.NFeTiposEmissao = NFE.Util.EstruturaNFe.NFeTiposEmissao.NFeTipoEmissaoNormal, Optional ByVal ModeloNF As String = "55", Optional ByRef CodigoNumero_cNF As Int32 = 0, Optional ByRef ErrosRetorno As String = "", Optional ByVal TipoNFe As NFE.Util.TiposNFe = NFE.Util.TiposNFe.NFe) As String
            Try
                Select Case TipoNFe
                    Case NFE.Util.TiposNFe.NFSe
                        Return (New NFE.Util.ChavesNFe).GeraChaveNFSe(UF, DataEmissao, EmitenteDoc1, ModeloNF, SerieNF, NumeroNF, TipoEmissao, CodigoNumero_cNF)
                    Case Else
                        Return (New NFE.Util.ChavesNFe).GeraChaveNFe(UF, DataEmissao, EmitenteDoc1, ModeloNF, SerieNF, NumeroNF, TipoEmissao, CodigoNumero_cNF)
                End Select
            Catch ex As Exception
                ErrosRetorno = ex.Message
                Return String.Empty
            End Try
        End Function
        ''' <summary>
        ''' No Try block here, so the key check's own result or exception goes straight to the
        ''' caller.
        ''' </summary>
        Public Function VerificaChaveNFe(ByVal ChaveNFe As String) As Boolean
            Return (New NFE.Util.ChavesNFe).VerificaChaveNFe(ChaveNFe)
        End Function
        Public Function GeraChaveNFe_CalculaNumeroRND(ByVal NumeroNF As Int32, ByVal EmitenteDoc1 As String, Optional ByRef ErrosRetorno As String = "", Optional ByVal TipoNFe As NFE.Util.TiposNFe = NFE.Util.TiposNFe.NFe) As Int32
            Try
                ' Only NFe and NFSe have a branch. For any other TipoNFe, NFCe included, the
                ' Select ends without a Return and the function gives the Int32 default of 0,
                ' which is also the value returned after an exception.
                Select Case TipoNFe
                    Case NFE.Util.TiposNFe.NFe
                        Return (New NFE.Util.ChavesNFe).CalculaNumeroRND_NFe(NumeroNF, EmitenteDoc1)
                    Case NFE.Util.TiposNFe.NFSe
                        Return (New NFE.Util.ChavesNFe).CalculaNumeroRND_NFSe(NumeroNF, EmitenteDoc1)
                End Select
            Catch ex As Exception
                ErrosRetorno = ex.Message
                Return 0
            End Try
        End Function
        ''' <summary>
        ''' vRetDadosNFe is filled by CarregaXml and is ByRef, so the loaded note reaches the
        ''' caller. sConteudoXML is ByRef as well.
        ''' </summary>
        Public Function CarregaXMLNFe(ByRef sConteudoXML As String, ByRef vRetDadosNFe As Util.EstruturaNFe.NFeNotaFiscal, Optional ByRef ErrosRetorno As String = "", Optional ByVal PermiteCarregarCCe As Boolean = False, Optional ByRef ProcuraTerceiro As NFE.Util.CarregaXmlNFe.ProcurarTerceiroEventHandler = Nothing, Optional ByRef ProcuraTransp As NFE.Util.CarregaXmlNFe.ProcurarTranspEventHandler = Nothing) As Boolean
            Try
                ' The loader gets the emitter document from vEmissorNFe. Both trailing string
                ' arguments to CarregaXml are always empty.
                Dim oCarregar As New NFE.Util.CarregaXmlNFe(vEmissorNFe.EmitenteDoc1)
                ' A handler is attached only when the caller supplied one, so the loader's
                ' ProcurarTerceiro or ProcurarTransp events may have no subscriber.
                If ProcuraTerceiro IsNot Nothing Then : AddHandler oCarregar.ProcurarTerceiro, ProcuraTerceiro : End If
                If ProcuraTransp IsNot Nothing Then : AddHandler oCarregar.ProcurarTransp, ProcuraTransp : End If

                Return (oCarregar.CarregaXml(sConteudoXML, vRetDadosNFe, ErrosRetorno, PermiteCarregarCCe, String.Empty, String.Empty))
            Catch ex As Exception
                ErrosRetorno = ex.Message
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Same loading path as CarregaXMLNFe, but the note is returned as the function result
        ''' instead of through a ByRef parameter. Failure and exceptions both return Nothing, and
        ''' the reason is left in ErrosRetorno.
        ''' </summary>
        Public Function CarregaXMLNFe2(ByRef sConteudoXML As String, Optional ByRef ErrosRetorno As String = "", Optional ByVal PermiteCarregarCCe As Boolean = False, Optional ByRef ProcuraTerceiro As NFE.Util.CarregaXmlNFe.ProcurarTerceiroEventHandler = Nothing, Optional ByRef ProcuraTransp As NFE.Util.CarregaXmlNFe.ProcurarTranspEventHandler = Nothing) As NFE.Util.EstruturaNFe.NFeNotaFiscal
            Try
                Dim oNFe As New NFE.Util.EstruturaNFe.NFeNotaFiscal
                Dim oCarregar As New NFE.Util.CarregaXmlNFe(vEmissorNFe.EmitenteDoc1)
                If ProcuraTerceiro IsNot Nothing Then : AddHandler oCarregar.ProcurarTerceiro, ProcuraTerceiro : End If
                If ProcuraTransp IsNot Nothing Then : AddHandler oCarregar.ProcurarTransp, ProcuraTransp : End If

                ' oNFe is handed back only when CarregaXml reports success, so a partly filled
                ' structure from a failed load is never returned.
                If oCarregar.CarregaXml(sConteudoXML, oNFe, ErrosRetorno, PermiteCarregarCCe, String.Empty, String.Empty) = True Then
                    Return oNFe
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                ErrosRetorno = ex.Message
                Return Nothing
            End Try
        End Function
#End Region
    End Class

End Namespace
