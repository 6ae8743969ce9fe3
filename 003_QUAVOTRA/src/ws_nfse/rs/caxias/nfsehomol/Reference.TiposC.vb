' Defines the classes that XmlSerializer writes to and reads from the XML of the CancelarNfse,
' ConsultarLoteRps, ConsultarNfseFaixa and ConsultarNfsePorRps requests. Each Request class pairs
' an nfseCabecMsg wrapper, which holds a cabecalho header, with an nfseDadosMsg wrapper, which
' holds one Envio payload. Building a request therefore means filling the payload, wrapping it in
' the data wrapper, adding the header wrapper and setting both on the Request object. The payloads
' combine the provider's identity, the query criteria and a Signature placed in the XML Signature
' namespace. Every class is marked as an anonymous XML type, so it appears only as the content of
' its parent element and never under a schema type name of its own. The classes hold values
' without any validation, and only the serializer attributes shape the XML.
Option Strict Off
Option Explicit On

Imports System
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace ws_nfse.rs.caxias.nfsehomol
    
    ''' <summary>
    ''' This is the only class in the file mapped to a namespace other than the NFS-e one, so its
    ''' infCFSe child is qualified differently from the rest. Changing that namespace would change
    ''' which XML it matches when reading and what it writes.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute()>  _
    Public Class CFSe
        
        ''' <summary>
        ''' Single child object. When it is Nothing, XmlSerializer writes no infCFSe element.
        ''' </summary>
        Private infCFSeField As infCFSe
        
        '''<remarks/>
        Public Property infCFSe() As infCFSe
            Get
                Return Me.infCFSeField
            End Get
            Set
                Me.infCFSeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute()>  _
    Public Class CancelarNfseEnvio
        
        ''' <summary>
        ''' The whole cancellation payload is this one Pedido element. Unlike the query payloads
        ''' below, there is no Signature member at this level.
        ''' </summary>
        Private pedidoField As tcPedidoCancelamento
        
        '''<remarks/>
        Public Property Pedido() As tcPedidoCancelamento
            Get
                Return Me.pedidoField
            End Get
            Set
                Me.pedidoField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute()>  _
    Public Class CancelarNfseRequest
        
        ''' <summary>
        ''' Header half of the cancel request. Each half is written as a child element named after
        ''' its property, in the NFS-e namespace.
        ''' </summary>
        Private nfseCabecMsgField As CancelarNfseRequestNfseCabecMsg
        
        ''' <summary>
        ''' Body half. It nests the payload one level deeper, so the XML runs nfseDadosMsg, then
        ''' CancelarNfseEnvio, then Pedido.
        ''' </summary>
        Private nfseDadosMsgField As CancelarNfseRequestNfseDadosMsg
        
        '''<remarks/>
        Public Property nfseCabecMsg() As CancelarNfseRequestNfseCabecMsg
            Get
                Return Me.nfseCabecMsgField
            End Get
            Set
                Me.nfseCabecMsgField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property nfseDadosMsg() As CancelarNfseRequestNfseDadosMsg
            Get
                Return Me.nfseDadosMsgField
            End Get
            Set
                Me.nfseDadosMsgField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute()>  _
    Public Class CancelarNfseRequestNfseCabecMsg
        
        ''' <summary>
        ''' The header wrapper's only member is the cabecalho object. Each request type repeats this
        ''' wrapper with its own class instead of sharing one.
        ''' </summary>
        Private cabecalhoField As cabecalho
        
        '''<remarks/>
        Public Property cabecalho() As cabecalho
            Get
                Return Me.cabecalhoField
            End Get
            Set
                Me.cabecalhoField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute()>  _
    Public Class CancelarNfseRequestNfseDadosMsg
        
        ''' <summary>
        ''' Written as an element named CancelarNfseEnvio, taken from the property name.
        ''' </summary>
        Private cancelarNfseEnvioField As CancelarNfseEnvio
        
        '''<remarks/>
        Public Property CancelarNfseEnvio() As CancelarNfseEnvio
            Get
                Return Me.cancelarNfseEnvioField
            End Get
            Set
                Me.cancelarNfseEnvioField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute()>  _
    Public Class ConsultarLoteRpsEnvio
        
        ''' <summary>
        ''' Batch query payload: the provider's identity, the protocol string that selects the
        ''' batch, and the signature.
        ''' </summary>
        Private prestadorField As tcIdentificacaoPrestador
        
        ''' <summary>
        ''' Plain string with no DataType, so it is written exactly as set. An empty string still
        ''' produces an empty Protocolo element, while Nothing leaves the element out.
        ''' </summary>
        Private protocoloField As String
        
        ''' <summary>
        ''' Signature object, not text. The attribute on its property puts this element in the XML
        ''' Signature namespace rather than the NFS-e namespace used by its sibling elements.
        ''' </summary>
        Private signatureField As SignatureType
        
        '''<remarks/>
        Public Property Prestador() As tcIdentificacaoPrestador
            Get
                Return Me.prestadorField
            End Get
            Set
                Me.prestadorField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Protocolo() As String
            Get
                Return Me.protocoloField
            End Get
            Set
                Me.protocoloField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute()>  _
    Public Class ConsultarLoteRpsRequest
        
        ''' <summary>
        ''' Same header and body pairing as CancelarNfseRequest, here carrying a
        ''' ConsultarLoteRpsEnvio.
        ''' </summary>
        Private nfseCabecMsgField As ConsultarLoteRpsRequestNfseCabecMsg
        
        ''' <summary>
        ''' The body wrapper for the batch query; leaving it Nothing sends a request with a header
        ''' and no payload element.
        ''' </summary>
        Private nfseDadosMsgField As ConsultarLoteRpsRequestNfseDadosMsg
        
        '''<remarks/>
        Public Property nfseCabecMsg() As ConsultarLoteRpsRequestNfseCabecMsg
            Get
                Return Me.nfseCabecMsgField
            End Get
            Set
                Me.nfseCabecMsgField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property nfseDadosMsg() As ConsultarLoteRpsRequestNfseDadosMsg
            Get
                Return Me.nfseDadosMsgField
            End Get
            Set
                Me.nfseDadosMsgField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute()>  _
    Public Class ConsultarLoteRpsRequestNfseCabecMsg
        
        ''' <summary>
        ''' Header wrapper for the batch query, holding the same cabecalho type as the other
        ''' requests.
        ''' </summary>
        Private cabecalhoField As cabecalho
        
        '''<remarks/>
        Public Property cabecalho() As cabecalho
            Get
                Return Me.cabecalhoField
            End Get
            Set
                Me.cabecalhoField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute()>  _
    Public Class ConsultarLoteRpsRequestNfseDadosMsg
        
        ''' <summary>
        ''' Nests ConsultarLoteRpsEnvio inside nfseDadosMsg under an element of the same name.
        ''' </summary>
        Private consultarLoteRpsEnvioField As ConsultarLoteRpsEnvio
        
        '''<remarks/>
        Public Property ConsultarLoteRpsEnvio() As ConsultarLoteRpsEnvio
            Get
                Return Me.consultarLoteRpsEnvioField
            End Get
            Set
                Me.consultarLoteRpsEnvioField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute()>  _
    Public Class ConsultarNfseFaixaEnvio
        
        ''' <summary>
        ''' Range query payload: the provider's identity, a Faixa with the first and last note
        ''' numbers, a page number and the signature.
        ''' </summary>
        Private prestadorField As tcIdentificacaoPrestador
        
        Private faixaField As ConsultarNfseFaixaEnvioFaixa
        
        ''' <summary>
        ''' Kept as String even though the schema type is nonNegativeInteger. The page number stays
        ''' text, and any arithmetic on it needs an explicit conversion by the caller.
        ''' </summary>
        Private paginaField As String
        
        ''' <summary>
        ''' Placed in the XML Signature namespace by the attribute on its property, as in the other
        ''' payloads.
        ''' </summary>
        Private signatureField As SignatureType
        
        '''<remarks/>
        Public Property Prestador() As tcIdentificacaoPrestador
            Get
                Return Me.prestadorField
            End Get
            Set
                Me.prestadorField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Faixa() As ConsultarNfseFaixaEnvioFaixa
            Get
                Return Me.faixaField
            End Get
            Set
                Me.faixaField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property Pagina() As String
            Get
                ' The stored text is returned as set; nothing here trims it or checks that it is
                ' numeric.
                Return Me.paginaField
            End Get
            Set
                Me.paginaField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute()>  _
    Public Class ConsultarNfseFaixaEnvioFaixa
        
        ''' <summary>
        ''' First note number of the range, kept as text. NumeroNfseInicial and NumeroNfseFinal are
        ''' independent strings, and this class does not enforce any order between them.
        ''' </summary>
        Private numeroNfseInicialField As String
        
        ''' <summary>
        ''' Example: for the notes numbered 10 through 25, NumeroNfseInicial is "10" and this field
        ''' is "25", and both are written as element text exactly as set.
        ''' </summary>
        Private numeroNfseFinalField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property NumeroNfseInicial() As String
            Get
                Return Me.numeroNfseInicialField
            End Get
            Set
                Me.numeroNfseInicialField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property NumeroNfseFinal() As String
            Get
                Return Me.numeroNfseFinalField
            End Get
            Set
                Me.numeroNfseFinalField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute()>  _
    Public Class ConsultarNfseFaixaRequest
        
        ''' <summary>
        ''' Header wrapper of the range query, paired with the body wrapper below in the same way as
        ''' the other requests.
        ''' </summary>
        Private nfseCabecMsgField As ConsultarNfseFaixaRequestNfseCabecMsg
        
        ''' <summary>
        ''' Body wrapper that carries the ConsultarNfseFaixaEnvio payload.
        ''' </summary>
        Private nfseDadosMsgField As ConsultarNfseFaixaRequestNfseDadosMsg
        
        '''<remarks/>
        Public Property nfseCabecMsg() As ConsultarNfseFaixaRequestNfseCabecMsg
            Get
                Return Me.nfseCabecMsgField
            End Get
            Set
                Me.nfseCabecMsgField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property nfseDadosMsg() As ConsultarNfseFaixaRequestNfseDadosMsg
            Get
                Return Me.nfseDadosMsgField
            End Get
            Set
                Me.nfseDadosMsgField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute()>  _
    Public Class ConsultarNfseFaixaRequestNfseCabecMsg
        
        ''' <summary>
        ''' Same cabecalho header member as the other header wrappers, in a class of its own for
        ''' this request.
        ''' </summary>
        Private cabecalhoField As cabecalho
        
        '''<remarks/>
        Public Property cabecalho() As cabecalho
            Get
                Return Me.cabecalhoField
            End Get
            Set
                Me.cabecalhoField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute()>  _
    Public Class ConsultarNfseFaixaRequestNfseDadosMsg
        
        ''' <summary>
        ''' Written as an element named ConsultarNfseFaixaEnvio inside nfseDadosMsg.
        ''' </summary>
        Private consultarNfseFaixaEnvioField As ConsultarNfseFaixaEnvio
        
        '''<remarks/>
        Public Property ConsultarNfseFaixaEnvio() As ConsultarNfseFaixaEnvio
            Get
                Return Me.consultarNfseFaixaEnvioField
            End Get
            Set
                Me.consultarNfseFaixaEnvioField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute()>  _
    Public Class ConsultarNfsePorRpsRequest
        
        ''' <summary>
        ''' Header wrapper of the lookup by RPS.
        ''' </summary>
        Private nfseCabecMsgField As ConsultarNfsePorRpsRequestNfseCabecMsg
        
        ''' <summary>
        ''' Body wrapper of the lookup by RPS. Its payload class is ConsultarNfseRpsEnvio, whose
        ''' name differs from the request name.
        ''' </summary>
        Private nfseDadosMsgField As ConsultarNfsePorRpsRequestNfseDadosMsg
        
        '''<remarks/>
        Public Property nfseCabecMsg() As ConsultarNfsePorRpsRequestNfseCabecMsg
            Get
                Return Me.nfseCabecMsgField
            End Get
            Set
                Me.nfseCabecMsgField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property nfseDadosMsg() As ConsultarNfsePorRpsRequestNfseDadosMsg
            Get
                Return Me.nfseDadosMsgField
            End Get
            Set
                Me.nfseDadosMsgField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute()>  _
    Public Class ConsultarNfsePorRpsRequestNfseCabecMsg
        
        ''' <summary>
        ''' Same cabecalho header member as the other header wrappers.
        ''' </summary>
        Private cabecalhoField As cabecalho
        
        '''<remarks/>
        Public Property cabecalho() As cabecalho
            Get
                Return Me.cabecalhoField
            End Get
            Set
                Me.cabecalhoField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute()>  _
    Public Class ConsultarNfsePorRpsRequestNfseDadosMsg
        
        ''' <summary>
        ''' The element name is ConsultarNfseRpsEnvio, taken from this property, not
        ''' ConsultarNfsePorRpsEnvio.
        ''' </summary>
        Private consultarNfseRpsEnvioField As ConsultarNfseRpsEnvio
        
        '''<remarks/>
        Public Property ConsultarNfseRpsEnvio() As ConsultarNfseRpsEnvio
            Get
                Return Me.consultarNfseRpsEnvioField
            End Get
            Set
                Me.consultarNfseRpsEnvioField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute()>  _
    Public Class ConsultarNfseRpsEnvio
        
        ''' <summary>
        ''' Lookup payload: the identification of one RPS, the provider's identity and the
        ''' signature.
        ''' </summary>
        Private identificacaoRpsField As tcIdentificacaoRps
        
        Private prestadorField As tcIdentificacaoPrestador
        
        ''' <summary>
        ''' Signature element in the XML Signature namespace, set through the attribute on its
        ''' property.
        ''' </summary>
        Private signatureField As SignatureType
        
        '''<remarks/>
        Public Property IdentificacaoRps() As tcIdentificacaoRps
            Get
                Return Me.identificacaoRpsField
            End Get
            Set
                Me.identificacaoRpsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Prestador() As tcIdentificacaoPrestador
            Get
                Return Me.prestadorField
            End Get
            Set
                Me.prestadorField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute()>  _
    Public Class ConsultarNfseServicoPrestadoEnvio
        
        ''' <summary>
        ''' Query payload for services rendered. Besides the provider, it can filter by note number,
        ''' by one period, by customer and by intermediary, and it pages through results with
        ''' Pagina.
        ''' </summary>
        Private prestadorField As tcIdentificacaoPrestador
        
        ''' <summary>
        ''' Note number as nonNegativeInteger text. Nothing leaves the filter out of the XML.
        ''' </summary>
        Private numeroNfseField As String
        
        ''' <summary>
        ''' Object-typed choice between two elements. The two attributes on Item map the runtime
        ''' type to the element name: a PeriodoCompetencia instance is written as PeriodoCompetencia
        ''' and a PeriodoEmissao instance as PeriodoEmissao, and on reading the element name decides
        ''' which class is created. Any other type makes XmlSerializer fail, and Nothing writes
        ''' neither element.
        ''' </summary>
        Private itemField As Object
        
        ''' <summary>
        ''' Optional customer filter; Nothing omits the element.
        ''' </summary>
        Private tomadorField As tcIdentificacaoTomador
        
        ''' <summary>
        ''' Optional intermediary filter; Nothing omits the element.
        ''' </summary>
        Private intermediarioField As tcIdentificacaoIntermediario
        
        ''' <summary>
        ''' Page number kept as text, like the other nonNegativeInteger members in this file.
        ''' </summary>
        Private paginaField As String
        
        Private signatureField As SignatureType
        
        '''<remarks/>
        Public Property Prestador() As tcIdentificacaoPrestador
            Get
                Return Me.prestadorField
            End Get
            Set
                Me.prestadorField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property NumeroNfse() As String
            Get
                Return Me.numeroNfseField
            End Get
            Set
                Me.numeroNfseField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("PeriodoCompetencia", GetType(ConsultarNfseServicoPrestadoEnvioPeriodoCompetencia)),  _
         System.Xml.Serialization.XmlElementAttribute("PeriodoEmissao", GetType(ConsultarNfseServicoPrestadoEnvioPeriodoEmissao))>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Tomador() As tcIdentificacaoTomador
            Get
                Return Me.tomadorField
            End Get
            Set
                Me.tomadorField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Intermediario() As tcIdentificacaoIntermediario
            Get
                Return Me.intermediarioField
            End Get
            Set
                Me.intermediarioField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property Pagina() As String
            Get
                Return Me.paginaField
            End Get
            Set
                Me.paginaField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute()>  _
    Public Class ConsultarNfseServicoPrestadoEnvioPeriodoCompetencia
        
        ''' <summary>
        ''' Date is a value type, and no Specified flag is declared, so DataInicial is always
        ''' written. Left unset, it goes out as 0001-01-01.
        ''' </summary>
        Private dataInicialField As Date
        
        ''' <summary>
        ''' The date DataType writes only the day part as yyyy-MM-dd. A Date holding 15:30 on some
        ''' day is written as that day alone, and the time is lost.
        ''' </summary>
        Private dataFinalField As Date
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property DataInicial() As Date
            Get
                Return Me.dataInicialField
            End Get
            Set
                Me.dataInicialField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property DataFinal() As Date
            Get
                Return Me.dataFinalField
            End Get
            Set
                Me.dataFinalField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute()>  _
    Public Class ConsultarNfseServicoPrestadoEnvioPeriodoEmissao
        
        ''' <summary>
        ''' Same two dates as the competence period. Only the element name, chosen through Item,
        ''' tells the two periods apart in the XML.
        ''' </summary>
        Private dataInicialField As Date
        
        ''' <summary>
        ''' Also always written because it is a value type. An unset DataFinal goes out as
        ''' 0001-01-01 even when DataInicial was set.
        ''' </summary>
        Private dataFinalField As Date
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property DataInicial() As Date
            Get
                Return Me.dataInicialField
            End Get
            Set
                Me.dataInicialField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property DataFinal() As Date
            Get
                Return Me.dataFinalField
            End Get
            Set
                Me.dataFinalField = value
            End Set
        End Property
    End Class
    
End Namespace
