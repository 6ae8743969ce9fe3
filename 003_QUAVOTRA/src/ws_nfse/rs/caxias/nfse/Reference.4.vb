' Defines data classes for the request and response messages of an electronic service-invoice web
' service, shaped so that XmlSerializer can turn each object into XML and back. No class holds
' logic: every property stores and returns a private field, and the XML layout comes entirely from
' the attributes on the classes and properties. The pedido classes are request messages, each
' ending in a Signature element and a versao attribute. The res classes are response messages
' carrying dhRecbto and sit values. prest and reembolso are nested structures with neither. Date
' filters follow a paired-flag rule: a Date property reaches the XML only when its matching
' Specified property is True.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ws_nfse.rs.caxias.nfse
    
    ''' <summary>
    ''' Lot-request message carrying the issuer CNPJ, initial and final note values, initial and
    ''' final emission dates, two series fields and a signature. Unlike most classes here it is
    ''' mapped to a named schema type rather than an anonymous one. That difference matters only
    ''' where the schema or an xsi:type refers to the type by name. It does not change the element
    ''' layout.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class pedidoLoteNFSe
        
        ''' <summary>
        ''' Backing store only. XmlSerializer reads and writes the public property, while
        ''' SerializableAttribute-based serialization works on the private fields, so renaming a
        ''' field affects that path but not the XML.
        ''' </summary>
        Private cNPJField As String
        
        Private notaInicialField As String
        
        Private notaFinalField As String
        
        ''' <summary>
        ''' Date is a value type, so an untouched instance holds DateTime.MinValue instead of
        ''' Nothing. The separate Specified flag is what tells the serializer whether this value
        ''' means anything.
        ''' </summary>
        Private emissaoInicialField As Date
        
        ''' <summary>
        ''' False by default, so a freshly built request leaves out the emissaoInicial element until
        ''' a caller opts in.
        ''' </summary>
        Private emissaoInicialFieldSpecified As Boolean
        
        Private emissaoFinalField As Date
        
        Private emissaoFinalFieldSpecified As Boolean
        
        Private serieNotaFiscalField As String
        
        Private serie_nfField As String
        
        Private signatureField As SignatureType
        
        Private versaoField As String
        
        ''' <summary>
        ''' Declared with the XML Schema token type, which in schema terms forbids leading or
        ''' trailing spaces, tabs, line breaks and runs of spaces, so pass the value already
        ''' trimmed. Nothing drops the element entirely, while an empty string writes an empty CNPJ
        ''' element.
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
        ''' Kept as a string, so no numeric parsing or range check happens here. A value such as
        ''' "0012" is written exactly as given, leading zeros included.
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
        ''' No ordering between notaInicial and notaFinal is enforced. A notaFinal smaller than
        ''' notaInicial still serializes without complaint.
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
        ''' The date schema type makes XmlSerializer write only the calendar day in year-month-day
        ''' form and drop the time of day. Two values on the same day at different hours produce
        ''' identical XML, and a value read back has its time at midnight.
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
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer pairs it with
        ''' emissaoInicial by the Specified name suffix: it writes that element only when the flag
        ''' is True, and sets the flag to True when the element is present on read. Assign the date
        ''' and also set this flag, or the date is silently left out.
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
        ''' Same day-only encoding as emissaoInicial, with its own flag, so a request may carry
        ''' either date alone, both or neither.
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
        ''' Independent of emissaoInicialSpecified. Setting one flag never makes the other date
        ''' appear.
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
        ''' Has no DataType, so it maps to a plain xs:string and keeps whitespace as given, unlike
        ''' the token-typed fields above. With no element name supplied, the property name itself is
        ''' the element name, so renaming this property renames the XML element.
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
        ''' A second series field beside serieNotaFiscal. Each is written when it is not Nothing,
        ''' and nothing here keeps the two consistent with each other.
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
        ''' This element goes into the XML Signature namespace instead of the class namespace, so
        ''' its qualified name differs from its siblings, and code that locates it for signing or
        ''' checking must use that namespace. Left as Nothing, no Signature element is written.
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
        ''' Serialized as an attribute on the message element rather than as a child element, so it
        ''' appears in the opening tag. Nothing omits the attribute.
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
    ''' Lot-request message with the fields of pedidoLoteNFSe, except serie_nf, plus several more:
    ''' string dates dataInicial and dataFinal, CNPJTomador, CPFTomador and chvAcessoNFS-e.
    ''' AnonymousType marks the type as defined inline within its schema element, so it has no
    ''' schema type name of its own.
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
        ''' Unlike the emissao pair, this is a free string with no Specified flag. It is omitted
        ''' when Nothing and otherwise written verbatim, so its format is entirely up to the caller.
        ''' </summary>
        Private dataInicialField As String
        
        Private dataFinalField As String
        
        ''' <summary>
        ''' Works exactly like the Date/flag pair in pedidoLoteNFSe. Both the string dates and these
        ''' Date values can be set at once, and each is written independently of the other.
        ''' </summary>
        Private emissaoInicialField As Date
        
        Private emissaoInicialFieldSpecified As Boolean
        
        Private emissaoFinalField As Date
        
        Private emissaoFinalFieldSpecified As Boolean
        
        ''' <summary>
        ''' CNPJTomador and CPFTomador may both be set. Each is emitted when it is not Nothing, with
        ''' no check that only one of them is used.
        ''' </summary>
        Private cNPJTomadorField As String
        
        Private cPFTomadorField As String
        
        Private serieNotaFiscalField As String
        
        Private chvAcessoNFSeField As String
        
        Private signatureField As SignatureType
        
        Private versaoField As String
        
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
        ''' No DataType, so it is a plain string element. Nothing here checks that its text is a
        ''' date or compares it with dataFinal.
        ''' </summary>
        Public Property dataInicial() As String
            Get
                Return Me.dataInicialField
            End Get
            Set
                Me.dataInicialField = value
            End Set
        End Property
        
        Public Property dataFinal() As String
            Get
                Return Me.dataFinalField
            End Get
            Set
                Me.dataFinalField = value
            End Set
        End Property
        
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
        ''' Must be set to True together with emissaoInicial. Otherwise the serializer leaves the
        ''' date out, even if it was assigned.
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
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property emissaoFinal() As Date
            Get
                Return Me.emissaoFinalField
            End Get
            Set
                Me.emissaoFinalField = value
            End Set
        End Property
        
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
        ''' Token-typed like CNPJ, so the same schema whitespace rules apply to the value.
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
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CPFTomador() As String
            Get
                Return Me.cPFTomadorField
            End Get
            Set
                Me.cPFTomadorField = value
            End Set
        End Property
        
        Public Property serieNotaFiscal() As String
            Get
                Return Me.serieNotaFiscalField
            End Get
            Set
                Me.serieNotaFiscalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The XML element name contains a hyphen, which VB identifiers cannot, so this attribute
        ''' supplies the wire name. Renaming the property leaves the XML unchanged, but editing the
        ''' string here changes what is sent and what is recognized on read.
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
        ''' Elements are written in the order the properties are declared, so in this class
        ''' Signature follows chvAcessoNFS-e. Moving a property moves its element within the
        ''' message.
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
    ''' Mirrors pedidoLoteNFSePDF field for field, except that it has no dataInicial or dataFinal
    ''' strings. The Date/flag pairs are therefore the only date values this request can carry.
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
        ''' Holds DateTime.MinValue until assigned. Because the flag starts False, that placeholder
        ''' reaches the XML only if a caller sets emissaoInicialSpecified without assigning a date.
        ''' </summary>
        Private emissaoInicialField As Date
        
        Private emissaoInicialFieldSpecified As Boolean
        
        Private emissaoFinalField As Date
        
        Private emissaoFinalFieldSpecified As Boolean
        
        Private cNPJTomadorField As String
        
        Private cPFTomadorField As String
        
        Private serieNotaFiscalField As String
        
        Private chvAcessoNFSeField As String
        
        Private signatureField As SignatureType
        
        Private versaoField As String
        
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
        ''' Written as a day-only date. A value carrying a time of day loses the time when
        ''' serialized.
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
        ''' Paired with emissaoInicial by name. Renaming either property without renaming the other
        ''' breaks the pairing, and the date would then always be written.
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
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property emissaoFinal() As Date
            Get
                Return Me.emissaoFinalField
            End Get
            Set
                Me.emissaoFinalField = value
            End Set
        End Property
        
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
        ''' Token-typed. Both CNPJTomador and CPFTomador can be filled at once, and each is written
        ''' independently.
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
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CPFTomador() As String
            Get
                Return Me.cPFTomadorField
            End Get
            Set
                Me.cPFTomadorField = value
            End Set
        End Property
        
        Public Property serieNotaFiscal() As String
            Get
                Return Me.serieNotaFiscalField
            End Get
            Set
                Me.serieNotaFiscalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same hyphenated wire name as in the other classes. Here it is declared after
        ''' serieNotaFiscal, so it is written just before Signature.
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
        
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
        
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
    ''' The smallest request here: the body holds only CNPJ and chvAcessoNFS-e, followed by the
    ''' Signature element and the versao attribute. It has no number or date fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class pedidoNFSe
        
        Private cNPJField As String
        
        Private chvAcessoNFSeField As String
        
        Private signatureField As SignatureType
        
        Private versaoField As String
        
        ''' <summary>
        ''' Token-typed. Nothing omits the element, and an empty string writes an empty one.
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
        ''' Not token-typed, unlike CNPJ, so any whitespace in the key is kept exactly as given. The
        ''' element name comes from the attribute, not from the property name.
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
        ''' Placed in the XML Signature namespace. Without an assigned value, no Signature element
        ''' is produced.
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
    ''' Holds the same set of fields as pedidoLoteNFSePDF, but declares chvAcessoNFS-e second
    ''' instead of near the end. The two classes therefore write their elements in different orders,
    ''' and each order must stay aligned with its own schema sequence.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class pedidoNFSePDF
        
        Private cNPJField As String
        
        Private chvAcessoNFSeField As String
        
        Private notaInicialField As String
        
        Private notaFinalField As String
        
        Private dataInicialField As String
        
        Private dataFinalField As String
        
        Private emissaoInicialField As Date
        
        Private emissaoInicialFieldSpecified As Boolean
        
        Private emissaoFinalField As Date
        
        Private emissaoFinalFieldSpecified As Boolean
        
        Private cNPJTomadorField As String
        
        Private cPFTomadorField As String
        
        Private serieNotaFiscalField As String
        
        Private signatureField As SignatureType
        
        Private versaoField As String
        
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
        ''' Declared right after CNPJ, so in this message the access key is written before the note
        ''' and date fields rather than after serieNotaFiscal.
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
        ''' A free string with no flag. It is left out when Nothing and otherwise written unchanged,
        ''' independent of the Date-typed emission fields below.
        ''' </summary>
        Public Property dataInicial() As String
            Get
                Return Me.dataInicialField
            End Get
            Set
                Me.dataInicialField = value
            End Set
        End Property
        
        Public Property dataFinal() As String
            Get
                Return Me.dataFinalField
            End Get
            Set
                Me.dataFinalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Day-only date encoding. The value is written only while emissaoInicialSpecified is True.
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
        ''' Defaults to False, so a new pedidoNFSePDF carries no emissaoInicial element until this
        ''' is set.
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
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property emissaoFinal() As Date
            Get
                Return Me.emissaoFinalField
            End Get
            Set
                Me.emissaoFinalField = value
            End Set
        End Property
        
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
        ''' Token-typed, and independent of CPFTomador. Both, either or neither may appear in the
        ''' output.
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
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CPFTomador() As String
            Get
                Return Me.cPFTomadorField
            End Get
            Set
                Me.cPFTomadorField = value
            End Set
        End Property
        
        Public Property serieNotaFiscal() As String
            Get
                Return Me.serieNotaFiscalField
            End Get
            Set
                Me.serieNotaFiscalField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
        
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
    ''' Its fields and their order match pedidoLoteNFSePNG exactly, with chvAcessoNFS-e after
    ''' serieNotaFiscal. Only the class name differs, and with it the default root element name when
    ''' no other root name is supplied.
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
        ''' Starts as DateTime.MinValue. It is harmless only while emissaoInicialSpecified stays
        ''' False.
        ''' </summary>
        Private emissaoInicialField As Date
        
        Private emissaoInicialFieldSpecified As Boolean
        
        Private emissaoFinalField As Date
        
        Private emissaoFinalFieldSpecified As Boolean
        
        Private cNPJTomadorField As String
        
        Private cPFTomadorField As String
        
        Private serieNotaFiscalField As String
        
        Private chvAcessoNFSeField As String
        
        Private signatureField As SignatureType
        
        Private versaoField As String
        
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
        ''' Day-only encoding. On read, the time part comes back as midnight.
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
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property emissaoInicialSpecified() As Boolean
            Get
                Return Me.emissaoInicialFieldSpecified
            End Get
            Set
                Me.emissaoInicialFieldSpecified = value
            End Set
        End Property
        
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
        ''' Controls emission of emissaoFinal alone, and is set to True on read when that element is
        ''' present.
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
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CNPJTomador() As String
            Get
                Return Me.cNPJTomadorField
            End Get
            Set
                Me.cNPJTomadorField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CPFTomador() As String
            Get
                Return Me.cPFTomadorField
            End Get
            Set
                Me.cPFTomadorField = value
            End Set
        End Property
        
        Public Property serieNotaFiscal() As String
            Get
                Return Me.serieNotaFiscalField
            End Get
            Set
                Me.serieNotaFiscalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The hyphenated wire name is kept by this attribute. Code that searches the XML must use
        ''' chvAcessoNFS-e, not the property name.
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
        
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
        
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
    ''' Request about one lot, holding CNPJ, cLote and sit plus the Signature element and the versao
    ''' attribute. Here cLote and sit carry no DataType, so they are plain strings. The sit elements
    ''' in the response classes are typed positiveInteger instead.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class pedidoStatusLote
        
        Private cNPJField As String
        
        Private cLoteField As String
        
        Private sitField As String
        
        Private signatureField As SignatureType
        
        Private versaoField As String
        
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
        ''' A string, so lot identifiers keep any leading zeros. No numeric check is made on the
        ''' value.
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
        ''' Unlike the sit values in the response classes, this one has no positiveInteger type. Any
        ''' text, including "0", is written as given.
        ''' </summary>
        Public Property sit() As String
            Get
                Return Me.sitField
            End Get
            Set
                Me.sitField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
        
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
    ''' A nested structure, not a standalone message: it has no Signature and no versao attribute.
    ''' Its CNPJ, fone, fone2 and regimeTrib values are token-typed, and the rest are plain strings
    ''' apart from the [end] child.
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
        ''' end is a VB keyword, so brackets are needed to use it as a type and member name. The XML
        ''' element is still named end.
        ''' </summary>
        Private endField As [end]
        
        Private foneField As String
        
        Private fone2Field As String
        
        Private ieField As String
        
        Private regimeTribField As String
        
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
        ''' With no XmlElement name given, the element is named after the property, case included.
        ''' Renaming xNome would rename the XML element.
        ''' </summary>
        Public Property xNome() As String
            Get
                Return Me.xNomeField
            End Get
            Set
                Me.xNomeField = value
            End Set
        End Property
        
        Public Property xFant() As String
            Get
                Return Me.xFantField
            End Get
            Set
                Me.xFantField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The element is written as IM in upper case, taken from the property name. The private
        ''' field's lower-case name plays no part in the XML.
        ''' </summary>
        Public Property IM() As String
            Get
                Return Me.imField
            End Get
            Set
                Me.imField = value
            End Set
        End Property
        
        Public Property xEmail() As String
            Get
                Return Me.xEmailField
            End Get
            Set
                Me.xEmailField = value
            End Set
        End Property
        
        Public Property xSite() As String
            Get
                Return Me.xSiteField
            End Get
            Set
                Me.xSiteField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the stored instance, with no lazy creation. A caller must assign a new [end]
        ''' object before filling its fields, and leaving this as Nothing omits the whole nested
        ''' element.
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
        ''' Token-typed, so in schema terms the phone text should have no leading or trailing spaces
        ''' and no doubled spaces. fone2 follows the same rule independently.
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
        ''' Element name IE comes from the property name. The value is a plain string with
        ''' whitespace kept.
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
        ''' Token-typed, and stored as a string, so no set of allowed values is checked here.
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
    ''' Nested data holding an item number, descriptive text, amounts kept as strings and an
    ''' optional payment date. It has no Signature and no versao attribute, so it is never sent on
    ''' its own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class reembolso
        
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
        
        Private dataPagamentoField As Date
        
        Private dataPagamentoFieldSpecified As Boolean
        
        ''' <summary>
        ''' The positiveInteger schema type means 1 and upward, so "1" is in range while "0" or "-3"
        ''' fall outside the declared type. The value stays a string, which lets integers of any
        ''' size fit without overflow.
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
        
        Public Property numeroTitulo() As String
            Get
                Return Me.numeroTituloField
            End Get
            Set
                Me.numeroTituloField = value
            End Set
        End Property
        
        Public Property descricao() As String
            Get
                Return Me.descricaoField
            End Get
            Set
                Me.descricaoField = value
            End Set
        End Property
        
        Public Property unidade() As String
            Get
                Return Me.unidadeField
            End Get
            Set
                Me.unidadeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Quantities and money values in this class are strings, so the decimal separator and
        ''' number of decimals are whatever the caller formats. For example, a value formatted under
        ''' a comma-decimal culture is written with a comma.
        ''' </summary>
        Public Property quantidade() As String
            Get
                Return Me.quantidadeField
            End Get
            Set
                Me.quantidadeField = value
            End Set
        End Property
        
        Public Property vRetencao() As String
            Get
                Return Me.vRetencaoField
            End Get
            Set
                Me.vRetencaoField = value
            End Set
        End Property
        
        Public Property vRepasseTerceiros() As String
            Get
                Return Me.vRepasseTerceirosField
            End Get
            Set
                Me.vRepasseTerceirosField = value
            End Set
        End Property
        
        Public Property vDesc() As String
            Get
                Return Me.vDescField
            End Get
            Set
                Me.vDescField = value
            End Set
        End Property
        
        ''' <summary>
        ''' No relation among vRetencao, vRepasseTerceiros, vDesc, vTotal and vLiq is computed or
        ''' checked here. Each is written exactly as assigned.
        ''' </summary>
        Public Property vTotal() As String
            Get
                Return Me.vTotalField
            End Get
            Set
                Me.vTotalField = value
            End Set
        End Property
        
        Public Property vLiq() As String
            Get
                Return Me.vLiqField
            End Get
            Set
                Me.vLiqField = value
            End Set
        End Property
        
        Public Property tipoPagamento() As String
            Get
                Return Me.tipoPagamentoField
            End Get
            Set
                Me.tipoPagamentoField = value
            End Set
        End Property
        
        Public Property numeroLote() As String
            Get
                Return Me.numeroLoteField
            End Get
            Set
                Me.numeroLoteField = value
            End Set
        End Property
        
        Public Property codigoReembolso() As String
            Get
                Return Me.codigoReembolsoField
            End Get
            Set
                Me.codigoReembolsoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Day-only date, following the same pairing rule as the emission dates: without
        ''' dataPagamentoSpecified set to True, this value is dropped.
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
        ''' Starts False, so a new reembolso holds no dataPagamento element. On read, it turns True
        ''' only when the element is present.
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
    ''' Response message that holds CNPJ and chvAcessoNFS-e together with dhRecbto, nProt, sit, mot
    ''' and an optional Signature. On read, any element missing from the XML leaves its property as
    ''' Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class resCancelaNFSe
        
        Private cNPJField As String
        
        Private chvAcessoNFSeField As String
        
        Private dhRecbtoField As String
        
        Private nProtField As String
        
        Private sitField As String
        
        Private motField As String
        
        Private signatureField As SignatureType
        
        Private versaoField As String
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CNPJ() As String
            Get
                Return Me.cNPJField
            End Get
            Set
                Me.cNPJField = value
            End Set
        End Property
        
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
        ''' Kept as a string rather than a Date, so the timestamp text arrives unparsed, including
        ''' any offset it carries. Callers must parse it themselves.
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
        ''' A plain string. Leading zeros and any separators in the value survive a round trip
        ''' unchanged.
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
        ''' Typed positiveInteger in the schema, so in-range values start at 1. It is held as a
        ''' string, so comparing it with a number means converting it first.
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
        ''' A plain string with whitespace kept. It is Nothing after a read when the response has no
        ''' mot element.
        ''' </summary>
        Public Property mot() As String
            Get
                Return Me.motField
            End Get
            Set
                Me.motField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
        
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
    ''' Mapped to a named schema type, like pedidoLoteNFSe. It returns the matching notes as a list
    ''' of NFS-e elements instead of a single string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class resPedidoLoteNFSe
        
        Private cNPJField As String
        
        Private dhRecbtoField As String
        
        ''' <summary>
        ''' Array backing store. The property hands out this same array instance, so changing its
        ''' elements changes the message.
        ''' </summary>
        Private nFSeField() As NFSe
        
        Private sitField As String
        
        Private signatureField As SignatureType
        
        Private versaoField As String
        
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
        ''' Unparsed text. No time zone or format conversion is applied on read or write.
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
        ''' Because XmlElement is applied to an array, each item is written as its own NFS-e element
        ''' directly inside the message, with no wrapping list element. For example, three items
        ''' give three sibling NFS-e elements, and a Nothing array writes none.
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
        ''' Typed positiveInteger, so schema-valid values are 1 or more. The value is held as text
        ''' and is not converted here.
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
        
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
        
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
    ''' Where resPedidoLoteNFSe carries an NFS-e array, this class holds a single NFS-ePDF string
    ''' alongside sit and mot. The type is anonymous in the schema.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class resPedidoLoteNFSePDF
        
        Private cNPJField As String
        
        Private dhRecbtoField As String
        
        Private nFSePDFField As String
        
        Private sitField As String
        
        Private motField As String
        
        Private signatureField As SignatureType
        
        Private versaoField As String
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CNPJ() As String
            Get
                Return Me.cNPJField
            End Get
            Set
                Me.cNPJField = value
            End Set
        End Property
        
        Public Property dhRecbto() As String
            Get
                Return Me.dhRecbtoField
            End Get
            Set
                Me.dhRecbtoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Declared as a plain string, not a byte array, so XmlSerializer applies no base64
        ''' conversion. Any encoding of the content is handled by whatever code fills or reads this
        ''' property.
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
        ''' mot is an ordinary string element. It is left out on write when Nothing.
        ''' </summary>
        Public Property mot() As String
            Get
                Return Me.motField
            End Get
            Set
                Me.motField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
        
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
    ''' Same layout as resPedidoLoteNFSePDF, except that the single content string sits in an
    ''' NFS-ePNG element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class resPedidoLoteNFSePNG
        
        Private cNPJField As String
        
        Private dhRecbtoField As String
        
        Private nFSePNGField As String
        
        Private sitField As String
        
        Private motField As String
        
        Private signatureField As SignatureType
        
        Private versaoField As String
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property CNPJ() As String
            Get
                Return Me.cNPJField
            End Get
            Set
                Me.cNPJField = value
            End Set
        End Property
        
        Public Property dhRecbto() As String
            Get
                Return Me.dhRecbtoField
            End Get
            Set
                Me.dhRecbtoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The hyphenated wire name comes from the attribute. As a plain string, the content goes
        ''' through no base64 handling in this class.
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
        ''' Schema-typed positiveInteger, kept as text. A value such as "2" is written and read back
        ''' exactly as is.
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
        ''' A free-text string. Nothing omits the mot element, while an empty string writes an empty
        ''' one.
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
        ''' Lives in the XML Signature namespace, like every Signature element in this file. Nothing
        ''' leaves the response unsigned in the output.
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
        ''' Serialized as an attribute on the response element. Any text is accepted, and no version
        ''' check is made here.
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
