' Holds the request and response messages for an NFS-e SOAP service as plain classes that
' XmlSerializer converts to XML and back, each property backed by one private field. The
' serialization attributes on the properties set each XML name, schema data type, namespace and
' whether a member is an element or an attribute. The message classes share a pattern: an
' identifying CNPJ first, message-specific elements in the middle, then a Signature element and a
' versao attribute. Optional Date members are paired with a Boolean flag that decides whether the
' date appears in the XML. No property checks, trims or converts its value, so what is assigned is
' what crosses the wire.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ws_nfse.rs.caxias.nfsehomol
    
    ''' <summary>
    ''' Declared without AnonymousType, so it maps to a named schema type in the service namespace,
    ''' like resPedidoLoteNFSe and unlike the other classes here. XmlSerializer writes elements in
    ''' the order the properties are declared, so moving a property changes the element sequence in
    ''' the message. Serializable also allows runtime serialization, and DebuggerStepThrough makes
    ''' the debugger step over the property bodies instead of stopping inside them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class pedidoLoteNFSe
        
        ''' <summary>
        ''' Reference-type fields start as Nothing, and XmlSerializer omits the element for a
        ''' Nothing string instead of writing an empty one, so unset members are absent from the
        ''' request.
        ''' </summary>
        Private cNPJField As String
        
        ''' <summary>
        ''' notaInicialField and notaFinalField are free text bounds; nothing here relates the two
        ''' or checks that the start does not exceed the end.
        ''' </summary>
        Private notaInicialField As String
        
        Private notaFinalField As String
        
        ''' <summary>
        ''' Date is a value type and cannot be Nothing, so an unassigned field holds Date.MinValue;
        ''' whether it is written depends only on the flag field below, not on this value.
        ''' </summary>
        Private emissaoInicialField As Date
        
        ''' <summary>
        ''' Backs emissaoInicialSpecified; its default of False keeps emissaoInicial out of the XML
        ''' until a caller sets it.
        ''' </summary>
        Private emissaoInicialFieldSpecified As Boolean
        
        Private emissaoFinalField As Date
        
        Private emissaoFinalFieldSpecified As Boolean
        
        ''' <summary>
        ''' serieNotaFiscalField and serie_nfField back two distinct elements; assigning one does
        ''' not fill the other.
        ''' </summary>
        Private serieNotaFiscalField As String
        
        Private serie_nfField As String
        
        ''' <summary>
        ''' Holds whatever signature object the caller attaches; this class neither creates nor
        ''' checks it.
        ''' </summary>
        Private signatureField As SignatureType
        
        ''' <summary>
        ''' Backs the versao attribute rather than an element, see the property at the end of the
        ''' class.
        ''' </summary>
        Private versaoField As String
        
        ''' <summary>
        ''' DataType token ties the element to the schema's xs:token type; the setter stores the
        ''' text untouched, so removing punctuation or spaces from the number is up to the caller.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CNPJ() As String
            Get
                Return Me.cNPJField
            End Get
            Set
                Me.cNPJField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Kept as a String token, so numbering with more digits than Integer can hold still passes
        ''' through without conversion.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property notaInicial() As String
            Get
                Return Me.notaInicialField
            End Get
            Set
                Me.notaInicialField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Pairs with notaInicial as the end of the range; left Nothing, only the start element is
        ''' written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property notaFinal() As String
            Get
                Return Me.notaFinalField
            End Get
            Set
                Me.notaFinalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataType date makes XmlSerializer write only the calendar day and drop the time of day;
        ''' read back, the value carries a zero time. The element appears only when
        ''' emissaoInicialSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property emissaoInicial() As Date
            Get
                Return Me.emissaoInicialField
            End Get
            Set
                Me.emissaoInicialField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer pairs a Boolean named after a member plus Specified with that member:
        ''' False omits the element on write, and on read the serializer sets it True when the
        ''' element was present. XmlIgnore keeps the flag out of the XML. Example: assigning
        ''' emissaoInicial alone leaves this False and no emissaoInicial element is sent; setting it
        ''' True without assigning a date sends the day of Date.MinValue.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property emissaoInicialSpecified() As Boolean
            Get
                Return Me.emissaoInicialFieldSpecified
            End Get
            Set
                Me.emissaoInicialFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same date-only mapping as emissaoInicial; its own flag, emissaoFinalSpecified, must be
        ''' set separately, so sending only an upper bound is possible.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property emissaoFinal() As Date
            Get
                Return Me.emissaoFinalField
            End Get
            Set
                Me.emissaoFinalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' After deserializing, check this flag before trusting emissaoFinal, since an absent
        ''' element leaves the date at Date.MinValue.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property emissaoFinalSpecified() As Boolean
            Get
                Return Me.emissaoFinalFieldSpecified
            End Get
            Set
                Me.emissaoFinalFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' With no XmlElement attribute the element name is the property name and the schema type
        ''' is plain string.
        ''' </summary>
        Public Property serieNotaFiscal() As String
            Get
                Return Me.serieNotaFiscalField
            End Get
            Set
                Me.serieNotaFiscalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The underscore is kept in the element name exactly as in the property name; this element
        ''' is written independently of serieNotaFiscal.
        ''' </summary>
        Public Property serie_nf() As String
            Get
                Return Me.serie_nfField
            End Get
            Set
                Me.serie_nfField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Placed in the XML Signature namespace instead of the service namespace, so the element
        ''' is written with its own namespace declaration; left Nothing, no Signature element is
        ''' emitted.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlAttribute makes versao an attribute on this class's own element instead of a child
        ''' element; when Nothing, the attribute is left off.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As String
            Get
                Return Me.versaoField
            End Get
            Set
                Me.versaoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' AnonymousType marks the class as the inline type of an element rather than a named schema
    ''' type. Compared with pedidoLoteNFSe it adds text date bounds, the two Tomador identifiers and
    ''' the access key, and has no serie_nf member.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class pedidoLoteNFSePDF
        
        Private cNPJField As String
        
        Private notaInicialField As String
        
        Private notaFinalField As String
        
        ''' <summary>
        ''' dataInicialField and dataFinalField are plain text, separate from the typed emissao
        ''' dates, so a message can carry a textual range, a typed range, both or neither.
        ''' </summary>
        Private dataInicialField As String
        
        Private dataFinalField As String
        
        ''' <summary>
        ''' Holds Date.MinValue until assigned; only emissaoInicialFieldSpecified decides whether it
        ''' is serialized.
        ''' </summary>
        Private emissaoInicialField As Date
        
        Private emissaoInicialFieldSpecified As Boolean
        
        Private emissaoFinalField As Date
        
        Private emissaoFinalFieldSpecified As Boolean
        
        ''' <summary>
        ''' cNPJTomadorField and cPFTomadorField are independent; nothing here requires exactly one
        ''' of them to be filled.
        ''' </summary>
        Private cNPJTomadorField As String
        
        Private cPFTomadorField As String
        
        Private serieNotaFiscalField As String
        
        ''' <summary>
        ''' Backs the element whose XML name differs from the property name, see chvAcessoNFSe
        ''' below.
        ''' </summary>
        Private chvAcessoNFSeField As String
        
        Private signatureField As SignatureType
        
        Private versaoField As String
        
        ''' <summary>
        ''' Token-typed like CNPJ in pedidoLoteNFSe; the value is not normalized here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CNPJ() As String
            Get
                Return Me.cNPJField
            End Get
            Set
                Me.cNPJField = value
            End Set
        End Property
        
        ''' <summary>
        ''' notaInicial and notaFinal keep the same order and token type as in pedidoLoteNFSe.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property notaInicial() As String
            Get
                Return Me.notaInicialField
            End Get
            Set
                Me.notaInicialField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property notaFinal() As String
            Get
                Return Me.notaFinalField
            End Get
            Set
                Me.notaFinalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' No DataType is given, so no date format is applied or checked; the service receives the
        ''' string exactly as assigned, unlike emissaoInicial.
        ''' </summary>
        Public Property dataInicial() As String
            Get
                Return Me.dataInicialField
            End Get
            Set
                Me.dataInicialField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Independent of dataInicial; either may be sent alone.
        ''' </summary>
        Public Property dataFinal() As String
            Get
                Return Me.dataFinalField
            End Get
            Set
                Me.dataFinalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Date-only element, written only while emissaoInicialSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property emissaoInicial() As Date
            Get
                Return Me.emissaoInicialField
            End Get
            Set
                Me.emissaoInicialField = value
            End Set
        End Property
        
        ''' <summary>
        ''' False by default, which keeps emissaoInicial out of the request even if a date was
        ''' assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property emissaoInicialSpecified() As Boolean
            Get
                Return Me.emissaoInicialFieldSpecified
            End Get
            Set
                Me.emissaoInicialFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Date-only element governed by emissaoFinalSpecified below.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property emissaoFinal() As Date
            Get
                Return Me.emissaoFinalField
            End Get
            Set
                Me.emissaoFinalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Set True by the serializer on read when emissaoFinal was present in the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property emissaoFinalSpecified() As Boolean
            Get
                Return Me.emissaoFinalFieldSpecified
            End Get
            Set
                Me.emissaoFinalFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Token-typed identifier written as its own element; left Nothing it is omitted, so a
        ''' request may carry just CPFTomador.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CNPJTomador() As String
            Get
                Return Me.cNPJTomadorField
            End Get
            Set
                Me.cNPJTomadorField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Token-typed; nothing prevents it from being sent together with CNPJTomador.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CPFTomador() As String
            Get
                Return Me.cPFTomadorField
            End Get
            Set
                Me.cPFTomadorField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain string element named after the property.
        ''' </summary>
        Public Property serieNotaFiscal() As String
            Get
                Return Me.serieNotaFiscalField
            End Get
            Set
                Me.serieNotaFiscalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The XML name contains a hyphen, which a VB identifier cannot, so this explicit name is
        ''' what the serializer writes and expects; renaming the property leaves the XML unchanged,
        ''' while editing this string changes the element name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("chvAcessoNFS-e")>  _
        Public Property chvAcessoNFSe() As String
            Get
                Return Me.chvAcessoNFSeField
            End Get
            Set
                Me.chvAcessoNFSeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Signature element in the XML Signature namespace, omitted when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized as an attribute on the element of this class.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As String
            Get
                Return Me.versaoField
            End Get
            Set
                Me.versaoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same members in the same order as pedidoLoteNFSePDF minus dataInicial and dataFinal; since
    ''' element order follows declaration order, the two classes cannot be merged without changing
    ''' one of their XML layouts.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class pedidoLoteNFSePNG
        
        Private cNPJField As String
        
        Private notaInicialField As String
        
        Private notaFinalField As String
        
        ''' <summary>
        ''' Unassigned it holds Date.MinValue, written only if its flag is set.
        ''' </summary>
        Private emissaoInicialField As Date
        
        Private emissaoInicialFieldSpecified As Boolean
        
        Private emissaoFinalField As Date
        
        Private emissaoFinalFieldSpecified As Boolean
        
        ''' <summary>
        ''' Mirrors the Tomador fields of the PDF requests, without any either-or check.
        ''' </summary>
        Private cNPJTomadorField As String
        
        Private cPFTomadorField As String
        
        Private serieNotaFiscalField As String
        
        ''' <summary>
        ''' Backs the hyphenated chvAcessoNFS-e element.
        ''' </summary>
        Private chvAcessoNFSeField As String
        
        Private signatureField As SignatureType
        
        Private versaoField As String
        
        ''' <summary>
        ''' Token-typed; passed through untouched.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CNPJ() As String
            Get
                Return Me.cNPJField
            End Get
            Set
                Me.cNPJField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property notaInicial() As String
            Get
                Return Me.notaInicialField
            End Get
            Set
                Me.notaInicialField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property notaFinal() As String
            Get
                Return Me.notaFinalField
            End Get
            Set
                Me.notaFinalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Only the date part reaches the XML; any time component is discarded by the date mapping.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property emissaoInicial() As Date
            Get
                Return Me.emissaoInicialField
            End Get
            Set
                Me.emissaoInicialField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be set True for emissaoInicial to be sent.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property emissaoInicialSpecified() As Boolean
            Get
                Return Me.emissaoInicialFieldSpecified
            End Get
            Set
                Me.emissaoInicialFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written only when emissaoFinalSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property emissaoFinal() As Date
            Get
                Return Me.emissaoFinalField
            End Get
            Set
                Me.emissaoFinalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Excluded from the XML by XmlIgnore; it only steers whether emissaoFinal is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property emissaoFinalSpecified() As Boolean
            Get
                Return Me.emissaoFinalFieldSpecified
            End Get
            Set
                Me.emissaoFinalFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Token-typed element; Nothing omits it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CNPJTomador() As String
            Get
                Return Me.cNPJTomadorField
            End Get
            Set
                Me.cNPJTomadorField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Token-typed element; Nothing omits it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CPFTomador() As String
            Get
                Return Me.cPFTomadorField
            End Get
            Set
                Me.cPFTomadorField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain string element named after the property.
        ''' </summary>
        Public Property serieNotaFiscal() As String
            Get
                Return Me.serieNotaFiscalField
            End Get
            Set
                Me.serieNotaFiscalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Explicit hyphenated element name, independent of the property name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("chvAcessoNFS-e")>  _
        Public Property chvAcessoNFSe() As String
            Get
                Return Me.chvAcessoNFSeField
            End Get
            Set
                Me.chvAcessoNFSeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Signature in the XML Signature namespace, omitted when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as an attribute, not a child element.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As String
            Get
                Return Me.versaoField
            End Get
            Set
                Me.versaoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The smallest request shape here: it carries only CNPJ, the access key, Signature and the
    ''' versao attribute, in that order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class pedidoNFSe
        
        Private cNPJField As String
        
        ''' <summary>
        ''' Only string content besides CNPJ; Nothing omits the chvAcessoNFS-e element.
        ''' </summary>
        Private chvAcessoNFSeField As String
        
        Private signatureField As SignatureType
        
        Private versaoField As String
        
        ''' <summary>
        ''' Token-typed first element of the message.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CNPJ() As String
            Get
                Return Me.cNPJField
            End Get
            Set
                Me.cNPJField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Uses the hyphenated XML name chvAcessoNFS-e.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("chvAcessoNFS-e")>  _
        Public Property chvAcessoNFSe() As String
            Get
                Return Me.chvAcessoNFSeField
            End Get
            Set
                Me.chvAcessoNFSeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Signature element in the XML Signature namespace.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Attribute on the element of this class.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As String
            Get
                Return Me.versaoField
            End Get
            Set
                Me.versaoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Has the same members as pedidoLoteNFSePDF, but chvAcessoNFSe is declared second instead of
    ''' after serieNotaFiscal, so the serialized element order differs between the two classes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class pedidoNFSePDF
        
        Private cNPJField As String
        
        ''' <summary>
        ''' Declared right after cNPJField; keep this position, because it sets where chvAcessoNFS-e
        ''' is written.
        ''' </summary>
        Private chvAcessoNFSeField As String
        
        Private notaInicialField As String
        
        Private notaFinalField As String
        
        ''' <summary>
        ''' Text date bounds kept alongside the typed emissao dates, as in pedidoLoteNFSePDF.
        ''' </summary>
        Private dataInicialField As String
        
        Private dataFinalField As String
        
        ''' <summary>
        ''' Defaults to Date.MinValue and is written only when its flag is True.
        ''' </summary>
        Private emissaoInicialField As Date
        
        Private emissaoInicialFieldSpecified As Boolean
        
        Private emissaoFinalField As Date
        
        Private emissaoFinalFieldSpecified As Boolean
        
        Private cNPJTomadorField As String
        
        Private cPFTomadorField As String
        
        Private serieNotaFiscalField As String
        
        Private signatureField As SignatureType
        
        Private versaoField As String
        
        ''' <summary>
        ''' Token-typed first element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CNPJ() As String
            Get
                Return Me.cNPJField
            End Get
            Set
                Me.cNPJField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Explicit hyphenated element name; it comes second in this message.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("chvAcessoNFS-e")>  _
        Public Property chvAcessoNFSe() As String
            Get
                Return Me.chvAcessoNFSeField
            End Get
            Set
                Me.chvAcessoNFSeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Token-typed; no relation to notaFinal is checked.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property notaInicial() As String
            Get
                Return Me.notaInicialField
            End Get
            Set
                Me.notaInicialField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Token-typed upper bound; may be sent alone.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property notaFinal() As String
            Get
                Return Me.notaFinalField
            End Get
            Set
                Me.notaFinalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain text, no date format applied.
        ''' </summary>
        Public Property dataInicial() As String
            Get
                Return Me.dataInicialField
            End Get
            Set
                Me.dataInicialField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain text, no date format applied.
        ''' </summary>
        Public Property dataFinal() As String
            Get
                Return Me.dataFinalField
            End Get
            Set
                Me.dataFinalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Date-only element guarded by emissaoInicialSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property emissaoInicial() As Date
            Get
                Return Me.emissaoInicialField
            End Get
            Set
                Me.emissaoInicialField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore flag; False omits emissaoInicial.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property emissaoInicialSpecified() As Boolean
            Get
                Return Me.emissaoInicialFieldSpecified
            End Get
            Set
                Me.emissaoInicialFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Date-only element guarded by emissaoFinalSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property emissaoFinal() As Date
            Get
                Return Me.emissaoFinalField
            End Get
            Set
                Me.emissaoFinalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore flag; False omits emissaoFinal.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property emissaoFinalSpecified() As Boolean
            Get
                Return Me.emissaoFinalFieldSpecified
            End Get
            Set
                Me.emissaoFinalFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Token-typed; independent of CPFTomador.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CNPJTomador() As String
            Get
                Return Me.cNPJTomadorField
            End Get
            Set
                Me.cNPJTomadorField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Token-typed; independent of CNPJTomador.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CPFTomador() As String
            Get
                Return Me.cPFTomadorField
            End Get
            Set
                Me.cPFTomadorField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain string element.
        ''' </summary>
        Public Property serieNotaFiscal() As String
            Get
                Return Me.serieNotaFiscalField
            End Get
            Set
                Me.serieNotaFiscalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Signature in the XML Signature namespace.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Attribute on the element of this class.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As String
            Get
                Return Me.versaoField
            End Get
            Set
                Me.versaoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Identical member list and order to pedidoLoteNFSePNG; the two differ only in class name,
    ''' which XmlSerializer uses as the root element name when either is serialized on its own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class pedidoNFSePNG
        
        Private cNPJField As String
        
        Private notaInicialField As String
        
        Private notaFinalField As String
        
        ''' <summary>
        ''' Holds Date.MinValue until assigned.
        ''' </summary>
        Private emissaoInicialField As Date
        
        Private emissaoInicialFieldSpecified As Boolean
        
        Private emissaoFinalField As Date
        
        Private emissaoFinalFieldSpecified As Boolean
        
        Private cNPJTomadorField As String
        
        Private cPFTomadorField As String
        
        Private serieNotaFiscalField As String
        
        ''' <summary>
        ''' Declared after serieNotaFiscalField, matching the element order of the PNG lot request.
        ''' </summary>
        Private chvAcessoNFSeField As String
        
        Private signatureField As SignatureType
        
        Private versaoField As String
        
        ''' <summary>
        ''' Token-typed first element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CNPJ() As String
            Get
                Return Me.cNPJField
            End Get
            Set
                Me.cNPJField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Token-typed start of the number range.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property notaInicial() As String
            Get
                Return Me.notaInicialField
            End Get
            Set
                Me.notaInicialField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Token-typed end of the number range.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property notaFinal() As String
            Get
                Return Me.notaFinalField
            End Get
            Set
                Me.notaFinalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Date-only element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property emissaoInicial() As Date
            Get
                Return Me.emissaoInicialField
            End Get
            Set
                Me.emissaoInicialField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Controls whether emissaoInicial is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property emissaoInicialSpecified() As Boolean
            Get
                Return Me.emissaoInicialFieldSpecified
            End Get
            Set
                Me.emissaoInicialFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Date-only element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property emissaoFinal() As Date
            Get
                Return Me.emissaoFinalField
            End Get
            Set
                Me.emissaoFinalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Controls whether emissaoFinal is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property emissaoFinalSpecified() As Boolean
            Get
                Return Me.emissaoFinalFieldSpecified
            End Get
            Set
                Me.emissaoFinalFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Token-typed element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CNPJTomador() As String
            Get
                Return Me.cNPJTomadorField
            End Get
            Set
                Me.cNPJTomadorField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Token-typed element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CPFTomador() As String
            Get
                Return Me.cPFTomadorField
            End Get
            Set
                Me.cPFTomadorField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain string element.
        ''' </summary>
        Public Property serieNotaFiscal() As String
            Get
                Return Me.serieNotaFiscalField
            End Get
            Set
                Me.serieNotaFiscalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Hyphenated XML name set explicitly.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("chvAcessoNFS-e")>  _
        Public Property chvAcessoNFSe() As String
            Get
                Return Me.chvAcessoNFSeField
            End Get
            Set
                Me.chvAcessoNFSeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Signature in the XML Signature namespace.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Attribute on the element of this class.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As String
            Get
                Return Me.versaoField
            End Get
            Set
                Me.versaoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' cLote and sit are plain strings here, with no positiveInteger type, unlike sit in the
    ''' response classes; any text is accepted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class pedidoStatusLote
        
        Private cNPJField As String
        
        ''' <summary>
        ''' Plain string; no numeric conversion, so leading zeros survive as typed.
        ''' </summary>
        Private cLoteField As String
        
        ''' <summary>
        ''' Plain string here, while the response classes declare their sit as positiveInteger.
        ''' </summary>
        Private sitField As String
        
        Private signatureField As SignatureType
        
        Private versaoField As String
        
        ''' <summary>
        ''' Token-typed first element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CNPJ() As String
            Get
                Return Me.cNPJField
            End Get
            Set
                Me.cNPJField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Element named cLote, written only when not Nothing.
        ''' </summary>
        Public Property cLote() As String
            Get
                Return Me.cLoteField
            End Get
            Set
                Me.cLoteField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Element named sit, written only when not Nothing.
        ''' </summary>
        Public Property sit() As String
            Get
                Return Me.sitField
            End Get
            Set
                Me.sitField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Signature in the XML Signature namespace.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Attribute on the element of this class.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As String
            Get
                Return Me.versaoField
            End Get
            Set
                Me.versaoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Unlike the message classes, prest carries neither Signature nor versao; most members are
    ''' plain strings and only CNPJ, fone, fone2 and regimeTrib are token-typed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class prest
        
        Private cNPJField As String
        
        Private xNomeField As String
        
        Private xFantField As String
        
        Private imField As String
        
        Private xEmailField As String
        
        Private xSiteField As String
        
        ''' <summary>
        ''' Typed as the class [end]; the brackets escape the reserved word End, and the element is
        ''' still named end because XmlSerializer uses the property name without brackets.
        ''' </summary>
        Private endField As [end]
        
        Private foneField As String
        
        Private fone2Field As String
        
        Private ieField As String
        
        Private regimeTribField As String
        
        ''' <summary>
        ''' Token-typed element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CNPJ() As String
            Get
                Return Me.cNPJField
            End Get
            Set
                Me.cNPJField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain string element.
        ''' </summary>
        Public Property xNome() As String
            Get
                Return Me.xNomeField
            End Get
            Set
                Me.xNomeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain string element.
        ''' </summary>
        Public Property xFant() As String
            Get
                Return Me.xFantField
            End Get
            Set
                Me.xFantField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The element name comes from the property, so it is written as IM even though the backing
        ''' field is lowercase.
        ''' </summary>
        Public Property IM() As String
            Get
                Return Me.imField
            End Get
            Set
                Me.imField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain string; no format is checked.
        ''' </summary>
        Public Property xEmail() As String
            Get
                Return Me.xEmailField
            End Get
            Set
                Me.xEmailField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain string; no format is checked.
        ''' </summary>
        Public Property xSite() As String
            Get
                Return Me.xSiteField
            End Get
            Set
                Me.xSiteField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Bracketed because end is a VB keyword; the nested object is written as a child element
        ''' and omitted when Nothing.
        ''' </summary>
        Public Property [end]() As [end]
            Get
                Return Me.endField
            End Get
            Set
                Me.endField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Token-typed; the text is sent exactly as assigned, punctuation included.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property fone() As String
            Get
                Return Me.foneField
            End Get
            Set
                Me.foneField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Separate from fone; either may be left Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property fone2() As String
            Get
                Return Me.fone2Field
            End Get
            Set
                Me.fone2Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as IE, after the property name, not the lowercase field.
        ''' </summary>
        Public Property IE() As String
            Get
                Return Me.ieField
            End Get
            Set
                Me.ieField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Token-typed code held as text; no list of allowed values is enforced here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property regimeTrib() As String
            Get
                Return Me.regimeTribField
            End Get
            Set
                Me.regimeTribField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Every amount and quantity member is a String, so no number parsing or culture formatting
    ''' happens here: the text assigned, decimal separator included, is exactly what the XML
    ''' carries.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class reembolso
        
        ''' <summary>
        ''' Text holding the item number; see the positiveInteger mapping on nItem.
        ''' </summary>
        Private nItemField As String
        
        Private numeroTituloField As String
        
        Private descricaoField As String
        
        Private unidadeField As String
        
        Private quantidadeField As String
        
        Private vRetencaoField As String
        
        Private vRepasseTerceirosField As String
        
        Private vDescField As String
        
        Private vTotalField As String
        
        Private vLiqField As String
        
        Private tipoPagamentoField As String
        
        Private numeroLoteField As String
        
        Private codigoReembolsoField As String
        
        ''' <summary>
        ''' Defaults to Date.MinValue and is written only when dataPagamentoFieldSpecified is True.
        ''' </summary>
        Private dataPagamentoField As Date
        
        Private dataPagamentoFieldSpecified As Boolean
        
        ''' <summary>
        ''' Declared as positiveInteger for the schema but held as a String; the property itself
        ''' does not check that the text is a whole number above zero.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger")>  _
        Public Property nItem() As String
            Get
                Return Me.nItemField
            End Get
            Set
                Me.nItemField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain string element.
        ''' </summary>
        Public Property numeroTitulo() As String
            Get
                Return Me.numeroTituloField
            End Get
            Set
                Me.numeroTituloField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain string element.
        ''' </summary>
        Public Property descricao() As String
            Get
                Return Me.descricaoField
            End Get
            Set
                Me.descricaoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain string element.
        ''' </summary>
        Public Property unidade() As String
            Get
                Return Me.unidadeField
            End Get
            Set
                Me.unidadeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Text, not a number; for example the string 1.5 is sent as those three characters.
        ''' </summary>
        Public Property quantidade() As String
            Get
                Return Me.quantidadeField
            End Get
            Set
                Me.quantidadeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Amount held as text.
        ''' </summary>
        Public Property vRetencao() As String
            Get
                Return Me.vRetencaoField
            End Get
            Set
                Me.vRetencaoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Amount held as text.
        ''' </summary>
        Public Property vRepasseTerceiros() As String
            Get
                Return Me.vRepasseTerceirosField
            End Get
            Set
                Me.vRepasseTerceirosField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Amount held as text.
        ''' </summary>
        Public Property vDesc() As String
            Get
                Return Me.vDescField
            End Get
            Set
                Me.vDescField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nothing relates vTotal to vDesc, vRetencao or vLiq here; each value is sent as given.
        ''' </summary>
        Public Property vTotal() As String
            Get
                Return Me.vTotalField
            End Get
            Set
                Me.vTotalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Not derived from the other amounts; the caller supplies it.
        ''' </summary>
        Public Property vLiq() As String
            Get
                Return Me.vLiqField
            End Get
            Set
                Me.vLiqField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain string element.
        ''' </summary>
        Public Property tipoPagamento() As String
            Get
                Return Me.tipoPagamentoField
            End Get
            Set
                Me.tipoPagamentoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain string element.
        ''' </summary>
        Public Property numeroLote() As String
            Get
                Return Me.numeroLoteField
            End Get
            Set
                Me.numeroLoteField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain string element.
        ''' </summary>
        Public Property codigoReembolso() As String
            Get
                Return Me.codigoReembolsoField
            End Get
            Set
                Me.codigoReembolsoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Date-only element; the time of day is dropped on write.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property dataPagamento() As Date
            Get
                Return Me.dataPagamentoField
            End Get
            Set
                Me.dataPagamentoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be True for dataPagamento to be written; on read it shows whether the element was
        ''' present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dataPagamentoSpecified() As Boolean
            Get
                Return Me.dataPagamentoFieldSpecified
            End Get
            Set
                Me.dataPagamentoFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' sit is typed positiveInteger and mot is free text, while dhRecbto and nProt stay as raw
    ''' strings, so reading a reply parses no dates or numbers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class resCancelaNFSe
        
        Private cNPJField As String
        
        Private chvAcessoNFSeField As String
        
        ''' <summary>
        ''' Kept as received; converting it to a Date is up to the code that reads it.
        ''' </summary>
        Private dhRecbtoField As String
        
        ''' <summary>
        ''' Text, so any digits or formatting are kept as received.
        ''' </summary>
        Private nProtField As String
        
        Private sitField As String
        
        Private motField As String
        
        Private signatureField As SignatureType
        
        Private versaoField As String
        
        ''' <summary>
        ''' Token-typed first element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CNPJ() As String
            Get
                Return Me.cNPJField
            End Get
            Set
                Me.cNPJField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Hyphenated element name set explicitly.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("chvAcessoNFS-e")>  _
        Public Property chvAcessoNFSe() As String
            Get
                Return Me.chvAcessoNFSeField
            End Get
            Set
                Me.chvAcessoNFSeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain string; no date parsing on read.
        ''' </summary>
        Public Property dhRecbto() As String
            Get
                Return Me.dhRecbtoField
            End Get
            Set
                Me.dhRecbtoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain string element.
        ''' </summary>
        Public Property nProt() As String
            Get
                Return Me.nProtField
            End Get
            Set
                Me.nProtField = value
            End Set
        End Property
        
        ''' <summary>
        ''' positiveInteger in the schema, held as a String; compare it as text or convert it
        ''' explicitly.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger")>  _
        Public Property sit() As String
            Get
                Return Me.sitField
            End Get
            Set
                Me.sitField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nothing when the reply carries no mot element, so readers must allow for a missing
        ''' value.
        ''' </summary>
        Public Property mot() As String
            Get
                Return Me.motField
            End Get
            Set
                Me.motField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Signature in the XML Signature namespace; Nothing if the reply has none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Read from the attribute on the element of this class.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As String
            Get
                Return Me.versaoField
            End Get
            Set
                Me.versaoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Named schema type (no AnonymousType), like pedidoLoteNFSe.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class resPedidoLoteNFSe
        
        Private cNPJField As String
        
        Private dhRecbtoField As String
        
        ''' <summary>
        ''' Array of NFSe objects, one per repeated NFS-e element.
        ''' </summary>
        Private nFSeField() As NFSe
        
        Private sitField As String
        
        Private signatureField As SignatureType
        
        Private versaoField As String
        
        ''' <summary>
        ''' Token-typed first element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CNPJ() As String
            Get
                Return Me.cNPJField
            End Get
            Set
                Me.cNPJField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain string; no date parsing on read.
        ''' </summary>
        Public Property dhRecbto() As String
            Get
                Return Me.dhRecbtoField
            End Get
            Set
                Me.dhRecbtoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlElement on an array makes each item a repeated NFS-e element directly under this one,
        ''' with no wrapper element; when a reply has no such elements, callers should allow for
        ''' this property being Nothing before looping over it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("NFS-e")>  _
        Public Property NFSe() As NFSe()
            Get
                Return Me.nFSeField
            End Get
            Set
                Me.nFSeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' positiveInteger in the schema, held as a String.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger")>  _
        Public Property sit() As String
            Get
                Return Me.sitField
            End Get
            Set
                Me.sitField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Signature in the XML Signature namespace.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Attribute on the element of this class.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As String
            Get
                Return Me.versaoField
            End Get
            Set
                Me.versaoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The NFS-ePDF element's content arrives as a single String and this class applies no decoding
    ''' to it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class resPedidoLoteNFSePDF
        
        ''' <summary>
        ''' Token-typed CNPJ of the reply.
        ''' </summary>
        Private cNPJField As String
        
        Private dhRecbtoField As String
        
        ''' <summary>
        ''' Backs the hyphenated NFS-ePDF element.
        ''' </summary>
        Private nFSePDFField As String
        
        Private sitField As String
        
        Private motField As String
        
        Private signatureField As SignatureType
        
        Private versaoField As String
        
        ''' <summary>
        ''' Token-typed first element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CNPJ() As String
            Get
                Return Me.cNPJField
            End Get
            Set
                Me.cNPJField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain string; no date parsing on read.
        ''' </summary>
        Public Property dhRecbto() As String
            Get
                Return Me.dhRecbtoField
            End Get
            Set
                Me.dhRecbtoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Explicit hyphenated name, independent of the property name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("NFS-ePDF")>  _
        Public Property NFSePDF() As String
            Get
                Return Me.nFSePDFField
            End Get
            Set
                Me.nFSePDFField = value
            End Set
        End Property
        
        ''' <summary>
        ''' positiveInteger in the schema, held as a String.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger")>  _
        Public Property sit() As String
            Get
                Return Me.sitField
            End Get
            Set
                Me.sitField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nothing when the reply carries no mot element.
        ''' </summary>
        Public Property mot() As String
            Get
                Return Me.motField
            End Get
            Set
                Me.motField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Signature in the XML Signature namespace.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Attribute on the element of this class.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As String
            Get
                Return Me.versaoField
            End Get
            Set
                Me.versaoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape and element order as resPedidoLoteNFSePDF, with NFS-ePNG in place of NFS-ePDF.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class resPedidoLoteNFSePNG
        
        Private cNPJField As String
        
        Private dhRecbtoField As String
        
        ''' <summary>
        ''' Backs the hyphenated NFS-ePNG element.
        ''' </summary>
        Private nFSePNGField As String
        
        Private sitField As String
        
        Private motField As String
        
        Private signatureField As SignatureType
        
        Private versaoField As String
        
        ''' <summary>
        ''' Token-typed first element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CNPJ() As String
            Get
                Return Me.cNPJField
            End Get
            Set
                Me.cNPJField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain string; no date parsing on read.
        ''' </summary>
        Public Property dhRecbto() As String
            Get
                Return Me.dhRecbtoField
            End Get
            Set
                Me.dhRecbtoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Explicit hyphenated name; its content is returned as one String with no decoding here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("NFS-ePNG")>  _
        Public Property NFSePNG() As String
            Get
                Return Me.nFSePNGField
            End Get
            Set
                Me.nFSePNGField = value
            End Set
        End Property
        
        ''' <summary>
        ''' positiveInteger in the schema, held as a String.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger")>  _
        Public Property sit() As String
            Get
                Return Me.sitField
            End Get
            Set
                Me.sitField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nothing when the reply carries no mot element.
        ''' </summary>
        Public Property mot() As String
            Get
                Return Me.motField
            End Get
            Set
                Me.motField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Signature in the XML Signature namespace.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Attribute on the element of this class.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As String
            Get
                Return Me.versaoField
            End Get
            Set
                Me.versaoField = value
            End Set
        End Property
    End Class
    
End Namespace
