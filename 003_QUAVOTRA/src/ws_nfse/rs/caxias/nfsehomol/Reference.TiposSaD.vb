' Declares plain data classes that XmlSerializer maps to and from the XML of NFS-e web service
' messages. They cover substitution envelopes, batch and note cancellation requests and their
' confirmations, correction letters, construction-site data, expense and coupon lines, and pieces
' of an XML digital signature. Every class only keeps private fields behind get/set properties, so
' all behaviour comes from the serialization attributes: element or attribute, XML namespace,
' schema data type and array layout. Messages nest by reference; for example,
' SubstituirNfseRequest holds a header wrapper around cabecalho and a data wrapper around
' SubstituirNfseEnvio, which holds the substitution body and a Signature. Nothing is checked when
' a property is set, so wrong values only surface when the XML is written, read or checked by the
' receiving service.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ws_nfse.rs.caxias.nfsehomol
    
    ''' <summary>
    ''' Wraps one substitution body together with its signature. With AnonymousType set, the class
    ''' is not exported as a named schema type: its XML shape exists only where an element of this
    ''' type appears. A property left as Nothing is omitted from the output rather than written as
    ''' an empty element, so an unsigned envelope simply has no Signature child.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://nfse.abrasf.org.br")>  _
    Public Class SubstituirNfseEnvio
        
        ''' <summary>
        ''' Written first because it is declared first. XmlSerializer emits child elements in the
        ''' order the properties appear, so moving this property below Signature changes the element
        ''' order of the message.
        ''' </summary>
        Private substituicaoNfseField As SubstituirNfseEnvioSubstituicaoNfse
        
        Private signatureField As SignatureType
        
        Public Property SubstituicaoNfse() As SubstituirNfseEnvioSubstituicaoNfse
            Get
                Return Me.substituicaoNfseField
            End Get
            Set
                Me.substituicaoNfseField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Puts Signature in the XML digital signature namespace while its sibling stays in the
        ''' class namespace. Without this attribute XmlSerializer would write the element in the
        ''' class namespace instead.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Body of a substitution: Pedido carries the cancellation of the note being replaced and Rps
    ''' the declaration of the service that replaces it. Both are child elements in that order,
    ''' while Id is rendered as an attribute of the enclosing element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://nfse.abrasf.org.br")>  _
    Public Class SubstituirNfseEnvioSubstituicaoNfse
        
        ''' <summary>
        ''' Both references may be Nothing. The serializer then writes only the other one, and
        ''' nothing here demands that both are present before sending.
        ''' </summary>
        Private pedidoField As tcPedidoCancelamento
        
        Private rpsField As tcDeclaracaoPrestacaoServico
        
        Private idField As String
        
        Public Property Pedido() As tcPedidoCancelamento
            Get
                Return Me.pedidoField
            End Get
            Set
                Me.pedidoField = value
            End Set
        End Property
        
        Public Property Rps() As tcDeclaracaoPrestacaoServico
            Get
                Return Me.rpsField
            End Get
            Set
                Me.rpsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized as an Id attribute on the SubstituicaoNfse element, not as a child element. A
        ''' Nothing value leaves the attribute out entirely.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request shape that splits a substitution call into a header part (nfseCabecMsg) and a data
    ''' part (nfseDadosMsg). Each part is its own small wrapper class, so a caller fills two levels
    ''' for each: for example, a version header goes in nfseCabecMsg.cabecalho, and the envelope
    ''' goes in nfseDadosMsg.SubstituirNfseEnvio.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://nfse.abrasf.org.br")>  _
    Public Class SubstituirNfseRequest
        
        ''' <summary>
        ''' Header part. When it is left as Nothing, the request is written with no nfseCabecMsg
        ''' element at all.
        ''' </summary>
        Private nfseCabecMsgField As SubstituirNfseRequestNfseCabecMsg
        
        Private nfseDadosMsgField As SubstituirNfseRequestNfseDadosMsg
        
        Public Property nfseCabecMsg() As SubstituirNfseRequestNfseCabecMsg
            Get
                Return Me.nfseCabecMsgField
            End Get
            Set
                Me.nfseCabecMsgField = value
            End Set
        End Property
        
        Public Property nfseDadosMsg() As SubstituirNfseRequestNfseDadosMsg
            Get
                Return Me.nfseDadosMsgField
            End Get
            Set
                Me.nfseDadosMsgField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Single-child wrapper whose only job is to place a cabecalho element under nfseCabecMsg in
    ''' the XML tree.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://nfse.abrasf.org.br")>  _
    Public Class SubstituirNfseRequestNfseCabecMsg
        
        Private cabecalhoField As cabecalho
        
        ''' <summary>
        ''' The property shares its name with its type. The element is still named cabecalho because
        ''' XmlSerializer takes element names from the property, not the type.
        ''' </summary>
        Public Property cabecalho() As cabecalho
            Get
                Return Me.cabecalhoField
            End Get
            Set
                Me.cabecalhoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Single-child wrapper that places the SubstituirNfseEnvio envelope under nfseDadosMsg.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://nfse.abrasf.org.br")>  _
    Public Class SubstituirNfseRequestNfseDadosMsg
        
        Private substituirNfseEnvioField As SubstituirNfseEnvio
        
        Public Property SubstituirNfseEnvio() As SubstituirNfseEnvio
            Get
                Return Me.substituirNfseEnvioField
            End Get
            Set
                Me.substituirNfseEnvioField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes a party identified either by CNPJ or by CPF, followed by name, address, email,
    ''' registration numbers and phones. It is a named element in the second service namespace used
    ''' in this file, and it is anonymous in the schema like the substitution types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://ws.pc.gif.com.br/")>  _
    Public Class TomS
        
        ''' <summary>
        ''' Holds the digits of whichever identifier was chosen. The element name under which they
        ''' travel is decided by ItemElementName, not by this field.
        ''' </summary>
        Private itemField As String
        
        Private itemElementNameField As ItemChoiceType
        
        Private xNomeField As String
        
        Private enderField As ender
        
        Private xEmailField As String
        
        Private ieField As String
        
        Private imField As String
        
        Private iMEField As String
        
        Private foneField As String
        
        Private fone2Field As String
        
        ''' <summary>
        ''' The two XmlElement attributes plus XmlChoiceIdentifier make Item one choice between CNPJ
        ''' and CPF elements. On write, XmlSerializer takes the element name from ItemElementName;
        ''' on read, it sets ItemElementName from whichever element arrived. For example, setting
        ''' Item to an identifier string and ItemElementName to the CPF member writes a CPF element.
        ''' Leaving ItemElementName at its default writes the choice that the enum's zero value
        ''' names, whether or not that was intended.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("CNPJ", GetType(String), DataType:="token"),  _
         System.Xml.Serialization.XmlElementAttribute("CPF", GetType(String), DataType:="token"),  _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")>  _
        Public Property Item() As String
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Marked XmlIgnore so the choice selector never appears in the XML itself; it only steers
        ''' how Item is named. It must be kept in step with Item whenever Item is set.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemElementName() As ItemChoiceType
            Get
                Return Me.itemElementNameField
            End Get
            Set
                Me.itemElementNameField = value
            End Set
        End Property
        
        Public Property xNome() As String
            Get
                Return Me.xNomeField
            End Get
            Set
                Me.xNomeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The property shares its name with its type. A Nothing address omits the whole ender
        ''' element.
        ''' </summary>
        Public Property ender() As ender
            Get
                Return Me.enderField
            End Get
            Set
                Me.enderField = value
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
        
        Public Property IE() As String
            Get
                Return Me.ieField
            End Get
            Set
                Me.ieField = value
            End Set
        End Property
        
        Public Property IM() As String
            Get
                Return Me.imField
            End Get
            Set
                Me.imField = value
            End Set
        End Property
        
        Public Property IME() As String
            Get
                Return Me.iMEField
            End Get
            Set
                Me.iMEField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The token data type maps to xs:token in the schema. The value is still held and passed
        ''' through as a String.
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
    End Class
    
    ''' <summary>
    ''' Reduced party record for a coupon, with only identifier, name and email. Unlike TomS, it is
    ''' a named schema type, and its choice selector uses its own enum type, ItemChoiceType2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://ws.pc.gif.com.br/")>  _
    Public Class TomSCupom
        
        Private itemField As String
        
        Private itemElementNameField As ItemChoiceType2
        
        Private xNomeField As String
        
        Private xEmailField As String
        
        ''' <summary>
        ''' Same CNPJ-or-CPF choice mechanism as in TomS, driven by ItemElementName below. The two
        ''' must be set together, or the identifier is written under the wrong element name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("CNPJ", GetType(String), DataType:="token"),  _
         System.Xml.Serialization.XmlElementAttribute("CPF", GetType(String), DataType:="token"),  _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")>  _
        Public Property Item() As String
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Excluded from the XML; it only tells the serializer which element name to use for Item
        ''' and reports which one was read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemElementName() As ItemChoiceType2
            Get
                Return Me.itemElementNameField
            End Get
            Set
                Me.itemElementNameField = value
            End Set
        End Property
        
        Public Property xNome() As String
            Get
                Return Me.xNomeField
            End Get
            Set
                Me.xNomeField = value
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
    End Class
    
    ''' <summary>
    ''' One transform step inside an XML digital signature: an Algorithm attribute and zero or more
    ''' XPath expressions. It is a named type in the signature namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>  _
    Public Class TransformType
        
        Private xPathField() As String
        
        Private algorithmField As TTransformURI
        
        ''' <summary>
        ''' An XmlElement on an array means no wrapper element. Each string becomes a sibling XPath
        ''' element directly under the transform. A Nothing array writes no XPath elements, and
        ''' reading a transform without any leaves the property as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("XPath")>  _
        Public Property XPath() As String()
            Get
                Return Me.xPathField
            End Get
            Set
                Me.xPathField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Typed as the enum TTransformURI, so the attribute text is whatever XML name that enum
        ''' maps each member to. Reading an attribute value the enum does not list makes
        ''' deserialization fail.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Algorithm() As TTransformURI
            Get
                Return Me.algorithmField
            End Get
            Set
                Me.algorithmField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Certificate data for a signature's key information: the subject name as plain text and the
    ''' certificate itself as raw bytes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>  _
    Public Class X509DataType
        
        Private x509SubjectNameField As String
        
        Private x509CertificateField() As Byte
        
        Public Property X509SubjectName() As String
            Get
                Return Me.x509SubjectNameField
            End Get
            Set
                Me.x509SubjectNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' base64Binary makes the serializer encode the byte array as base64 text on write and
        ''' decode it back to bytes on read. Callers handle raw certificate bytes, never the encoded
        ''' text.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property X509Certificate() As Byte()
            Get
                Return Me.x509CertificateField
            End Get
            Set
                Me.x509CertificateField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Message header with two version values. One is written as a versao attribute on the element
    ''' and the other as a versaoDados child element. Both use the token type and are plain strings
    ''' here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://nfse.abrasf.org.br")>  _
    Public Class cabecalho
        
        Private versaoDadosField As String
        
        Private versaoField As String
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property versaoDados() As String
            Get
                Return Me.versaoDadosField
            End Get
            Set
                Me.versaoDadosField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as an attribute, not a child element; Nothing omits it. It carries the same
        ''' token type as versaoDados but lands in a different place in the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")>  _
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
    ''' Request for cancelling a batch; it only wraps pedidoCancelamentoLote in the second service
    ''' namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://ws.pc.gif.com.br/")>  _
    Public Class cancelarLoteRequest
        
        Private pedidoCancelamentoLoteField As pedidoCancelamentoLote
        
        Public Property pedidoCancelamentoLote() As pedidoCancelamentoLote
            Get
                Return Me.pedidoCancelamentoLoteField
            End Get
            Set
                Me.pedidoCancelamentoLoteField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply to a batch cancellation. When a response is deserialized, the confirmation details
    ''' land in confirmaCancelamentoLote, and a missing element leaves it as Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://ws.pc.gif.com.br/")>  _
    Public Class cancelarLoteResponse
        
        Private confirmaCancelamentoLoteField As confirmaCancelamentoLote
        
        Public Property confirmaCancelamentoLote() As confirmaCancelamentoLote
            Get
                Return Me.confirmaCancelamentoLoteField
            End Get
            Set
                Me.confirmaCancelamentoLoteField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Note-level cancellation request with two alternative bodies, pedCancelaNFSe and
    ''' pedAnulaNFSe. Nothing here makes them exclusive: if both are set, both are serialized, in
    ''' declaration order, and if neither is set the request element is empty.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://ws.pc.gif.com.br/")>  _
    Public Class cancelarNotaFiscalRequest
        
        Private pedCancelaNFSeField As pedCancelaNFSe
        
        Private pedAnulaNFSeField As pedAnulaNFSe
        
        Public Property pedCancelaNFSe() As pedCancelaNFSe
            Get
                Return Me.pedCancelaNFSeField
            End Get
            Set
                Me.pedCancelaNFSeField = value
            End Set
        End Property
        
        Public Property pedAnulaNFSe() As pedAnulaNFSe
            Get
                Return Me.pedAnulaNFSeField
            End Get
            Set
                Me.pedAnulaNFSeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply to a note cancellation, wrapping a single resCancelaNFSe that is Nothing when absent
    ''' from the response.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://ws.pc.gif.com.br/")>  _
    Public Class cancelarNotaFiscalResponse
        
        Private resCancelaNFSeField As resCancelaNFSe
        
        Public Property resCancelaNFSe() As resCancelaNFSe
            Get
                Return Me.resCancelaNFSeField
            End Get
            Set
                Me.resCancelaNFSeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Correction letter: identification, the party, construction and carrier blocks, then lists of
    ''' services, invoices and remarks, and finally a signature. The element order on the wire
    ''' follows the property order below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://ws.pc.gif.com.br/")>  _
    Public Class cartaCorrecao
        
        Private idCCField As idCC
        
        Private tomadorCCField As tomadorCC
        
        Private construcaoCCField As construcaoCC
        
        Private transportadoraCCField As transportadoraCC
        
        ''' <summary>
        ''' The three array fields can be Nothing or empty. A Nothing array writes no wrapper
        ''' element, while an empty array writes an empty wrapper.
        ''' </summary>
        Private servicosCCField() As servicoCC
        
        Private faturasCCField() As faturaCC
        
        Private observacoesCCField() As observacaoCC
        
        Private signatureField As SignatureType
        
        Public Property idCC() As idCC
            Get
                Return Me.idCCField
            End Get
            Set
                Me.idCCField = value
            End Set
        End Property
        
        Public Property tomadorCC() As tomadorCC
            Get
                Return Me.tomadorCCField
            End Get
            Set
                Me.tomadorCCField = value
            End Set
        End Property
        
        Public Property construcaoCC() As construcaoCC
            Get
                Return Me.construcaoCCField
            End Get
            Set
                Me.construcaoCCField = value
            End Set
        End Property
        
        Public Property transportadoraCC() As transportadoraCC
            Get
                Return Me.transportadoraCCField
            End Get
            Set
                Me.transportadoraCCField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlArrayItem makes the array a wrapper element named servicosCC containing one servicoCC
        ''' element per entry. IsNullable:=false means null entries are not written as xsi:nil
        ''' elements.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("servicoCC", IsNullable:=false)>  _
        Public Property servicosCC() As servicoCC()
            Get
                Return Me.servicosCCField
            End Get
            Set
                Me.servicosCCField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same wrapper-and-item layout as servicosCC: faturasCC holds one faturaCC element for
        ''' each entry of the array.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("faturaCC", IsNullable:=false)>  _
        Public Property faturasCC() As faturaCC()
            Get
                Return Me.faturasCCField
            End Get
            Set
                Me.faturasCCField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Wrapper observacoesCC with one observacaoCC child for each entry, using the same
        ''' null-entry handling as the other two lists.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("observacaoCC", IsNullable:=false)>  _
        Public Property observacoesCC() As observacaoCC()
            Get
                Return Me.observacoesCCField
            End Get
            Set
                Me.observacoesCCField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Last child of the letter, placed in the XML digital signature namespace rather than the
        ''' letter's own namespace.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Confirmation returned for a batch cancellation: taxpayer CNPJ, batch code, receipt
    ''' timestamp, situation code, reason text, an optional signature and a versao attribute. Its
    ''' members are the same as confirmaLote, but it is a separate type, so the element name and
    ''' class decide which message it represents.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://ws.pc.gif.com.br/")>  _
    Public Class confirmaCancelamentoLote
        
        Private cNPJField As String
        
        Private cLoteField As String
        
        ''' <summary>
        ''' The receipt timestamp is a plain String with no XML date type, so the text is kept
        ''' exactly as it appeared in the response, and callers must parse it themselves.
        ''' </summary>
        Private dhRecbtoField As String
        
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
        
        Public Property cLote() As String
            Get
                Return Me.cLoteField
            End Get
            Set
                Me.cLoteField = value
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
        ''' Declared as positiveInteger in the schema but held as a String. Comparisons against
        ''' situation codes are therefore text comparisons unless the caller converts the value.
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
        
        Public Property mot() As String
            Get
                Return Me.motField
            End Get
            Set
                Me.motField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as an attribute on the confirmation element. Unlike cabecalho.versao, it has no
        ''' token data type.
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
    ''' Confirmation for a submitted batch, with the same fields and XML layout as
    ''' confirmaCancelamentoLote. A change to one class is not reflected in the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://ws.pc.gif.com.br/")>  _
    Public Class confirmaLote
        
        Private cNPJField As String
        
        Private cLoteField As String
        
        Private dhRecbtoField As String
        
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
        
        Public Property cLote() As String
            Get
                Return Me.cLoteField
            End Get
            Set
                Me.cLoteField = value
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
        ''' Situation code, held as text even though the schema type is numeric, as in
        ''' confirmaCancelamentoLote.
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
        
        Public Property mot() As String
            Get
                Return Me.motField
            End Get
            Set
                Me.motField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>  _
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
    ''' Construction identifiers that a correction letter can change: ART, CEI, registration and
    ''' project numbers, all as untyped strings. Any of them left as Nothing is simply omitted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://ws.pc.gif.com.br/")>  _
    Public Class construcaoCC
        
        Private numeroARTField As String
        
        Private numeroCEIField As String
        
        Private numeroMatriculaField As String
        
        Private numeroProjetoField As String
        
        Public Property numeroART() As String
            Get
                Return Me.numeroARTField
            End Get
            Set
                Me.numeroARTField = value
            End Set
        End Property
        
        Public Property numeroCEI() As String
            Get
                Return Me.numeroCEIField
            End Get
            Set
                Me.numeroCEIField = value
            End Set
        End Property
        
        Public Property numeroMatricula() As String
            Get
                Return Me.numeroMatriculaField
            End Get
            Set
                Me.numeroMatriculaField = value
            End Set
        End Property
        
        Public Property numeroProjeto() As String
            Get
                Return Me.numeroProjetoField
            End Get
            Set
                Me.numeroProjetoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Query request wrapping a single pedConsultaTrans.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://ws.pc.gif.com.br/")>  _
    Public Class consultarNotaFiscalRequest
        
        Private pedConsultaTransField As pedConsultaTrans
        
        Public Property pedConsultaTrans() As pedConsultaTrans
            Get
                Return Me.pedConsultaTransField
            End Get
            Set
                Me.pedConsultaTransField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request that carries a correction letter; the whole cartaCorrecao graph, including its lists
    ''' and signature, is serialized under it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://ws.pc.gif.com.br/")>  _
    Public Class corrigirNFSeRequest
        
        Private cartaCorrecaoField As cartaCorrecao
        
        Public Property cartaCorrecao() As cartaCorrecao
            Get
                Return Me.cartaCorrecaoField
            End Get
            Set
                Me.cartaCorrecaoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Construction-site block: work protocol and link code, the site address (street, complement,
    ''' number, district, postcode, city code and name, state, country code and name), then ART,
    ''' CEI, project and registration numbers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://ws.pc.gif.com.br/")>  _
    Public Class dadosDaObra
        
        Private protocoloObraField As String
        
        Private codigoVinculacaoField As String
        
        Private xLogObraField As String
        
        Private xComplObraField As String
        
        Private vNumeroObraField As String
        
        Private xBairroObraField As String
        
        Private xCepObraField As String
        
        Private cCidadeObraField As String
        
        Private xCidadeObraField As String
        
        ''' <summary>
        ''' TUf is an enum and so a value type, and there is no matching Specified flag. The
        ''' serializer therefore always writes xUfObra, using the enum's default member when the
        ''' caller never set it, and reading a state text the enum does not list makes
        ''' deserialization fail.
        ''' </summary>
        Private xUfObraField As TUf
        
        Private cPaisObraField As String
        
        Private xPaisObraField As String
        
        Private numeroArtField As String
        
        Private numeroCeiField As String
        
        Private numeroProjField As String
        
        Private numeroMatriField As String
        
        Public Property protocoloObra() As String
            Get
                Return Me.protocoloObraField
            End Get
            Set
                Me.protocoloObraField = value
            End Set
        End Property
        
        Public Property codigoVinculacao() As String
            Get
                Return Me.codigoVinculacaoField
            End Get
            Set
                Me.codigoVinculacaoField = value
            End Set
        End Property
        
        Public Property xLogObra() As String
            Get
                Return Me.xLogObraField
            End Get
            Set
                Me.xLogObraField = value
            End Set
        End Property
        
        Public Property xComplObra() As String
            Get
                Return Me.xComplObraField
            End Get
            Set
                Me.xComplObraField = value
            End Set
        End Property
        
        Public Property vNumeroObra() As String
            Get
                Return Me.vNumeroObraField
            End Get
            Set
                Me.vNumeroObraField = value
            End Set
        End Property
        
        Public Property xBairroObra() As String
            Get
                Return Me.xBairroObraField
            End Get
            Set
                Me.xBairroObraField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Postcode, city code and country code use the token type, while the other address parts
        ''' stay ordinary strings.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property xCepObra() As String
            Get
                Return Me.xCepObraField
            End Get
            Set
                Me.xCepObraField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property cCidadeObra() As String
            Get
                Return Me.cCidadeObraField
            End Get
            Set
                Me.cCidadeObraField = value
            End Set
        End Property
        
        Public Property xCidadeObra() As String
            Get
                Return Me.xCidadeObraField
            End Get
            Set
                Me.xCidadeObraField = value
            End Set
        End Property
        
        Public Property xUfObra() As TUf
            Get
                Return Me.xUfObraField
            End Get
            Set
                Me.xUfObraField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property cPaisObra() As String
            Get
                Return Me.cPaisObraField
            End Get
            Set
                Me.cPaisObraField = value
            End Set
        End Property
        
        Public Property xPaisObra() As String
            Get
                Return Me.xPaisObraField
            End Get
            Set
                Me.xPaisObraField = value
            End Set
        End Property
        
        Public Property numeroArt() As String
            Get
                Return Me.numeroArtField
            End Get
            Set
                Me.numeroArtField = value
            End Set
        End Property
        
        Public Property numeroCei() As String
            Get
                Return Me.numeroCeiField
            End Get
            Set
                Me.numeroCeiField = value
            End Set
        End Property
        
        Public Property numeroProj() As String
            Get
                Return Me.numeroProjField
            End Get
            Set
                Me.numeroProjField = value
            End Set
        End Property
        
        Public Property numeroMatri() As String
            Get
                Return Me.numeroMatriField
            End Get
            Set
                Me.numeroMatriField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One expense line: item number, description, optional date and value. The value is a String,
    ''' so any decimal formatting is the caller's responsibility.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://ws.pc.gif.com.br/")>  _
    Public Class despesa
        
        Private nItemDespField As String
        
        Private xDespField As String
        
        ''' <summary>
        ''' Date is a value type and can never be Nothing, so whether the date is sent depends on
        ''' dDespFieldSpecified and not on this field.
        ''' </summary>
        Private dDespField As Date
        
        Private dDespFieldSpecified As Boolean
        
        Private vDespField As String
        
        ''' <summary>
        ''' Item number, declared positiveInteger in the schema but stored and passed as text.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger")>  _
        Public Property nItemDesp() As String
            Get
                Return Me.nItemDespField
            End Get
            Set
                Me.nItemDespField = value
            End Set
        End Property
        
        Public Property xDesp() As String
            Get
                Return Me.xDespField
            End Get
            Set
                Me.xDespField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The date type makes the serializer write only the calendar date, with the time of day
        ''' dropped. A value read back from XML has a midnight time.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property dDesp() As Date
            Get
                Return Me.dDespField
            End Get
            Set
                Me.dDespField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer pairs a property named dDespSpecified with dDesp. When it is False, dDesp
        ''' is omitted on write even if it holds a value. On read, it becomes True only when a dDesp
        ''' element was present. Setting dDesp alone without setting this to True sends no date.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dDespSpecified() As Boolean
            Get
                Return Me.dDespFieldSpecified
            End Get
            Set
                Me.dDespFieldSpecified = value
            End Set
        End Property
        
        Public Property vDesp() As String
            Get
                Return Me.vDespField
            End Get
            Set
                Me.vDespField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One coupon detail line: an item number and the service it describes. It is a named schema
    ''' type in the second service namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://ws.pc.gif.com.br/")>  _
    Public Class detCupom
        
        Private nItemField As String
        
        Private servField As servCupom
        
        ''' <summary>
        ''' Line number held as text under a positiveInteger schema type.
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
        ''' Service for this line. When left as Nothing, the line is written with only its item
        ''' number.
        ''' </summary>
        Public Property serv() As servCupom
            Get
                Return Me.servField
            End Get
            Set
                Me.servField = value
            End Set
        End Property
    End Class
    
End Namespace
