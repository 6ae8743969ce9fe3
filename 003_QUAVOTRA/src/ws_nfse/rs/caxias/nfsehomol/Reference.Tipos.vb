' Tipos do serviço de NFS-e de Caxias do Sul (homologação) que o cliente ServicosPortService e as
' classes geradas ao lado declaram e que faltavam: tipos de dados do leiaute (só a casca que as
' propriedades geradas usam), pedidos no formato ABRASF (cabeçalho e dados em texto), enumerações de
' escolha de elemento e os tipos de evento de conclusão.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace ws_nfse.rs.caxias.nfsehomol

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
    Public Class [SignatureType]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class [det]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class [end]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class [ender]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class [fat]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class [ISS]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class [ISSCupom]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class [Id]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class [IdCupom]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class [Ret]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class [resPedidoNFSe]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class [resultadoLote]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class [servCupom]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class [servicoCC]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class [solicitacaoInutilizacao]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Public Class [tcCancelamentoNfse]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Public Class [tcCompNfse]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Public Class [tcDeclaracaoPrestacaoServico]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Public Class [tcIdentificacaoIntermediario]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Public Class [tcIdentificacaoNfse]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Public Class [tcIdentificacaoPrestador]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Public Class [tcIdentificacaoRps]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Public Class [tcIdentificacaoTomador]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Public Class [tcInfNfse]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Public Class [tcMensagemRetorno]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Public Class [tcMensagemRetornoLote]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Public Class [tcPedidoCancelamento]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class [NFSe]
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
    Public Class RecepcionarLoteRpsRequest

        Private nfseCabecMsgField As String

        Private nfseDadosMsgField As String

        Public Property nfseCabecMsg() As String
            Get
                Return Me.nfseCabecMsgField
            End Get
            Set
                Me.nfseCabecMsgField = value
            End Set
        End Property

        Public Property nfseDadosMsg() As String
            Get
                Return Me.nfseDadosMsgField
            End Get
            Set
                Me.nfseDadosMsgField = value
            End Set
        End Property
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
    Public Class RecepcionarLoteRpsSincronoRequest

        Private nfseCabecMsgField As String

        Private nfseDadosMsgField As String

        Public Property nfseCabecMsg() As String
            Get
                Return Me.nfseCabecMsgField
            End Get
            Set
                Me.nfseCabecMsgField = value
            End Set
        End Property

        Public Property nfseDadosMsg() As String
            Get
                Return Me.nfseDadosMsgField
            End Get
            Set
                Me.nfseDadosMsgField = value
            End Set
        End Property
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
    Public Class GerarNfseRequest

        Private nfseCabecMsgField As String

        Private nfseDadosMsgField As String

        Public Property nfseCabecMsg() As String
            Get
                Return Me.nfseCabecMsgField
            End Get
            Set
                Me.nfseCabecMsgField = value
            End Set
        End Property

        Public Property nfseDadosMsg() As String
            Get
                Return Me.nfseDadosMsgField
            End Get
            Set
                Me.nfseDadosMsgField = value
            End Set
        End Property
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
    Public Class ConsultarNfseServicoTomadoRequest

        Private nfseCabecMsgField As String

        Private nfseDadosMsgField As String

        Public Property nfseCabecMsg() As String
            Get
                Return Me.nfseCabecMsgField
            End Get
            Set
                Me.nfseCabecMsgField = value
            End Set
        End Property

        Public Property nfseDadosMsg() As String
            Get
                Return Me.nfseDadosMsgField
            End Get
            Set
                Me.nfseDadosMsgField = value
            End Set
        End Property
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
    Public Class ConsultarNfseServicoPrestadoRequest

        Private nfseCabecMsgField As String

        Private nfseDadosMsgField As String

        Public Property nfseCabecMsg() As String
            Get
                Return Me.nfseCabecMsgField
            End Get
            Set
                Me.nfseCabecMsgField = value
            End Set
        End Property

        Public Property nfseDadosMsg() As String
            Get
                Return Me.nfseDadosMsgField
            End Get
            Set
                Me.nfseDadosMsgField = value
            End Set
        End Property
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/", IncludeInSchema:=false)>  _
    Public Enum ItemChoiceType
        CNPJ
        CPF
    End Enum

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/", IncludeInSchema:=false)>  _
    Public Enum ItemChoiceType1
        CNPJ
        CPF
    End Enum

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/", IncludeInSchema:=false)>  _
    Public Enum ItemChoiceType2
        CNPJ
        CPF
    End Enum

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
    Public Enum TTransformURI
        <System.Xml.Serialization.XmlEnumAttribute("http://www.w3.org/2000/09/xmldsig#enveloped-signature")>  _
        httpwwww3org200009xmldsigenvelopedsignature
        <System.Xml.Serialization.XmlEnumAttribute("http://www.w3.org/TR/2001/REC-xml-c14n-20010315")>  _
        httpwwww3orgTR2001RECxmlc14n20010315
    End Enum

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Enum TUf
        AC
        AL
        AM
        AP
        BA
        CE
        DF
        ES
        GO
        MA
        MG
        MS
        MT
        PA
        PB
        PE
        PI
        PR
        RJ
        RN
        RO
        RR
        RS
        SC
        SE
        SP
        [TO]
        EX
    End Enum

    Public Delegate Sub CancelarNfseCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    Public Delegate Sub ConsultarLoteRpsCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    Public Delegate Sub ConsultarNfseFaixaCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    Public Delegate Sub ConsultarNfsePorRpsCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    Public Delegate Sub ConsultarNfseServicoPrestadoCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    Public Delegate Sub ConsultarNfseServicoTomadoCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    Public Delegate Sub GerarNfseCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    Public Delegate Sub RecepcionarLoteRpsCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    Public Delegate Sub RecepcionarLoteRpsSincronoCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    Public Delegate Sub SubstituirNfseCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    Public Delegate Sub corrigirNFSeCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

End Namespace
