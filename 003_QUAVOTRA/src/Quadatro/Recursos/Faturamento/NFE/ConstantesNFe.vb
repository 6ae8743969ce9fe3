' Constantes de separadores, extensões e nomes de nós usadas pelas rotinas de NF-e (ControleKeyStr,
' ControleSeparadores, Constantes): cada nome diz o valor que guarda.
Namespace Quadatro.Recursos.Faturamento.NFE

    Public NotInheritable Class ControleKeyStr
        Public Const ValorSeparadorLimpo As String = "|"
        Public Const ValorHifen As String = "-"
        Public Const ValorPontoComEspaco As String = ". "
        Public Const ValorBarraPastas As String = "\"
        Public Const ExtensaoArquivosUnicode As String = ".txt"
        Public Const ExtensaoGIF As String = ".gif"
    End Class

    Public NotInheritable Class ControleSeparadores
        Public Const ValorBarraPastas As String = "\"
    End Class

    Public NotInheritable Class Constantes
        Public Const CFOPNFSe As String = ""
        Public Const vNodeXML_DocNFe As String = "NFe"
        Public Const vNodeXML_DocNFse As String = "CompNfse"
        Public Const vNodeXML_DocNFse_v2 As String = "InfNfse"
        Public Const vNodeXML_DocCTe As String = "CTe"
        Public Const vNodeXML_DocCTe_BPE As String = "BPe"
        Public Const vNodeXML_DocCancelamento As String = "cancNFe"
        Public Const vNodeXML_evento_cce As String = "evento"

        Public NotInheritable Class NFE
            Public Const CERTIFICADO_DIGITAL_NAO_ENCONTRADO As String = "Certificado digital não encontrado."
        End Class
    End Class

    ''' <summary>Nomes de nós dos retornos de eventos e de distribuição de DF-e.</summary>
    Public NotInheritable Class Node
        Public Const ksEnvEvento As String = "envEvento"
        Public Const ksResDoc As String = "docZip"
        Public Const kszipxml As String = "docZip"
    End Class

    Public NotInheritable Class Comuns
        Public NotInheritable Class Enumerados
            Public Const StatusWebserviceCancelado As String = Util.FuncoesNFe.MensagemWebServiceCancelado
        End Class
    End Class

End Namespace
