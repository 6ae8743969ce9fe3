Partial Public NotInheritable Class CteEventClient

    ''' <summary>
    ''' Sends the signed CT-e event to the state's CteRecepcaoEvento service and returns its answer,
    ''' or Nothing with pStrErro set. The service is chosen as QUAVOTRA's CTeDesacordo chooses it
    ''' (the same sender there, private to that library): MT, PR, RS and SP have their own service;
    ''' the other listed states use SVRS, or RS's homologation service. pStrVersao goes into the
    ''' message header's versaoDados.
    ''' </summary>
    Private Function EnviarDadosWS(ByRef pObjCertificado As CertificateSelector, ByRef pObjDados As Xml.XmlNode, ByVal pBytUf As Byte, ByVal pblnHomologacao As Boolean, ByRef pStrErro As String, ByVal pStrVersao As String) As Xml.XmlNode
        Try
            Dim vstrServico As String
            Dim vstrUf As String = UCase(Trim(QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.FuncoesNFe.RetornaUFPeloCodigoIBGE(pBytUf)))
            Select Case vstrUf
                Case "MT", "PR", "RS", "SP"
                    vstrServico = LCase(vstrUf)
                Case "AC", "AL", "AM", "BA", "CE", "DF", "ES", "GO", "MA", "PA", "PB", "PI", "RJ", "RN", "RO", "SC", "SE", "TO"
                    vstrServico = If(pblnHomologacao, "rs", "svrs")
                Case Else
                    pStrErro = "Falta implementação do webservice CteRecepcaoEvento: " & pBytUf & "."
                    Return Nothing
            End Select
            Dim vstrTipo As String = "QUAVOTRA.ws_cte." & vstrServico & If(pblnHomologacao, ".hom", String.Empty) & ".CteRecepcaoEvento."
            Dim vobjBiblioteca As Reflection.Assembly = GetType(QUAVOTRA.ws_cte.svrs.CteRecepcaoEvento.CteRecepcaoEvento).Assembly
            Dim vobjCliente As Object = Activator.CreateInstance(vobjBiblioteca.GetType(vstrTipo & "CteRecepcaoEvento", True))
            NfceUtilities.ConfigureSoapClient(vobjCliente, pObjCertificado)
            Dim vobjCabecalho As Object = Activator.CreateInstance(vobjBiblioteca.GetType(vstrTipo & "cteCabecMsg", True))
            vobjCabecalho.cUF = pBytUf
            vobjCabecalho.versaoDados = pStrVersao
            vobjCliente.cteCabecMsgValue = vobjCabecalho
            Return vobjCliente.cteRecepcaoEvento(pObjDados)
        Catch ex As Exception
            pStrErro = NfceUtilities.GetErrorMessage(ex)
            Return Nothing
        End Try
    End Function

End Class

''' <summary>
''' Names of the fiscal documents used in CteEventClient's messages.
''' </summary>
Friend NotInheritable Class ConstantesDocFiscais
    Public Const DESCRICAO_CTE As String = "CT-e"
End Class
