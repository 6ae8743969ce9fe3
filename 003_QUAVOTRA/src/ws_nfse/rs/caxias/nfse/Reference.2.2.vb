' Plain data classes that XmlSerializer maps to and from the XML messages of the web service
' client in this namespace. They do no processing: each property reads or writes one private
' backing field, and the serializer builds or reads the message tree by walking these nested
' types. Most types sit in the first target XML namespace; tomadorCC, total, totalCupom,
' transportadora and transportadoraCC sit in a second one, and signatures go in the XML Signature
' namespace. Optional value-type elements use a paired Boolean "Specified" property that the
' caller must set. With Option Strict Off, this file allows implicit narrowing conversions and
' late binding.
Option Strict Off
Option Explicit On

Imports System
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ws_nfse.rs.caxias.nfse
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class tcInfPedidoCancelamento
        Inherits Object
        
        ''' <summary>
        ''' Request payload for cancelling an invoice: which invoice to cancel, a cancellation code
        ''' and an Id attribute. A reference-type property left Nothing, such as this one, is
        ''' omitted from the output XML rather than written as an empty element.
        ''' </summary>
        Private identificacaoNfseField As tcIdentificacaoNfse
        
        ''' <summary>
        ''' SByte maps to the XML Schema byte type, so only -128 to 127 fit. It has no Specified
        ''' partner, so the element is always written, as 0 when never set. An incoming value
        ''' outside that range makes deserialization fail.
        ''' </summary>
        Private codigoCancelamentoField As SByte
        
        ''' <summary>
        ''' Written as an attribute named Id on the element, not as a child element. When the field
        ''' is Nothing the attribute is left out. The text is written exactly as set, with no format
        ''' check here.
        ''' </summary>
        Private idField As String
        
        '''<remarks/>
        Public Property IdentificacaoNfse() As tcIdentificacaoNfse
            Get
                Return Me.identificacaoNfseField
            End Get
            Set
                ' The setter only stores the reference, so later changes the caller makes to the
                ' same object show up when this instance is serialized.
                Me.identificacaoNfseField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CodigoCancelamento() As SByte
            Get
                Return Me.codigoCancelamentoField
            End Get
            Set
                Me.codigoCancelamentoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Id() As String
            Get
                ' The getter returns the stored text unchanged; this class never generates the Id.
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class tcInfRps
        Inherits Object
        
        ''' <summary>
        ''' Identification block for an RPS document: its identity, issue date, status, an optional
        ''' replaced RPS and an Id attribute. IdentificacaoRps and RpsSubstituido share the
        ''' tcIdentificacaoRps type but become separate elements named after their properties.
        ''' </summary>
        Private identificacaoRpsField As tcIdentificacaoRps
        
        ''' <summary>
        ''' Because of DataType "date" on the property, only the calendar part of this value is
        ''' written and any time of day is dropped. As a value type with no Specified flag, it is
        ''' always emitted, so an unset instance writes the minimum Date value.
        ''' </summary>
        Private dataEmissaoField As Date
        
        ''' <summary>
        ''' Same SByte rules as CodigoCancelamento: always serialized, 0 by default, range -128 to
        ''' 127. This class gives no meaning to particular values.
        ''' </summary>
        Private statusField As SByte
        
        ''' <summary>
        ''' Optional by construction: leaving it Nothing drops the element from the output, and on
        ''' input it stays Nothing when the element is absent.
        ''' </summary>
        Private rpsSubstituidoField As tcIdentificacaoRps
        
        ''' <summary>
        ''' Id is an XML attribute; a Nothing value leaves the attribute out.
        ''' </summary>
        Private idField As String
        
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
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property DataEmissao() As Date
            Get
                ' Returns the full Date held in the field. Only when serialized is the time part
                ' cut off, so a value that has gone through a serialize and deserialize cycle
                ' comes back with midnight as its time.
                Return Me.dataEmissaoField
            End Get
            Set
                Me.dataEmissaoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Status() As SByte
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RpsSubstituido() As tcIdentificacaoRps
            Get
                Return Me.rpsSubstituidoField
            End Get
            Set
                Me.rpsSubstituidoField = value
            End Set
        End Property
        
        '''<remarks/>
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class tcInfSubstituicaoNfse
        Inherits Object
        
        ''' <summary>
        ''' Holds the number of the invoice that replaces another, plus an Id attribute. It is the
        ''' inner part of tcSubstituicaoNfse.
        ''' </summary>
        Private nfseSubstituidoraField As String
        
        Private idField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property NfseSubstituidora() As String
            Get
                ' The element is declared as schema nonNegativeInteger but kept as a String.
                ' Digits go out as the text that was set, and the value is never converted to a
                ' .NET numeric type here.
                Return Me.nfseSubstituidoraField
            End Get
            Set
                Me.nfseSubstituidoraField = value
            End Set
        End Property
        
        '''<remarks/>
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class tcNfse
        Inherits Object
        
        ''' <summary>
        ''' An invoice as it appears in a message: its information block, one optional signature in
        ''' the XML Signature namespace, and a versao attribute.
        ''' </summary>
        Private infNfseField As tcInfNfse
        
        ''' <summary>
        ''' The property attribute puts this element in the XML Signature namespace, not the class
        ''' namespace. Moving it to the class namespace would give an element that signature-aware
        ''' readers of this message would not find. Nothing here creates or checks the signature;
        ''' the object is only carried through.
        ''' </summary>
        Private signatureField As SignatureType
        
        ''' <summary>
        ''' The field backs the lowercase versao property. XmlSerializer uses the property name as
        ''' the attribute name, so renaming the property renames the attribute on the wire.
        ''' </summary>
        Private versaoField As String
        
        '''<remarks/>
        Public Property InfNfse() As tcInfNfse
            Get
                Return Me.infNfseField
            End Get
            Set
                Me.infNfseField = value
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")>  _
        Public Property versao() As String
            Get
                ' Returns the version text as stored; a Nothing value leaves the attribute out.
                Return Me.versaoField
            End Get
            Set
                Me.versaoField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class tcRetCancelamento
        Inherits Object
        
        ''' <summary>
        ''' Response wrapper with one child: the cancellation record of type tcCancelamentoNfse.
        ''' When the response lacks that element, the property stays Nothing after deserialization,
        ''' so readers must check it before use.
        ''' </summary>
        Private nfseCancelamentoField As tcCancelamentoNfse
        
        '''<remarks/>
        Public Property NfseCancelamento() As tcCancelamentoNfse
            Get
                Return Me.nfseCancelamentoField
            End Get
            Set
                Me.nfseCancelamentoField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class tcSubstituicaoNfse
        Inherits Object
        
        ''' <summary>
        ''' Invoice replacement message: the replacement information plus zero or more signatures
        ''' and a versao attribute.
        ''' </summary>
        Private substituicaoNfseField As tcInfSubstituicaoNfse
        
        ''' <summary>
        ''' An array in contrast to tcNfse's single Signature. Because XmlElement names each item
        ''' "Signature", the items are written as repeated sibling elements with no wrapper. For
        ''' example, two entries give two consecutive Signature elements. Nothing or an empty array
        ''' writes none.
        ''' </summary>
        Private signatureField() As SignatureType
        
        Private versaoField As String
        
        '''<remarks/>
        Public Property SubstituicaoNfse() As tcInfSubstituicaoNfse
            Get
                Return Me.substituicaoNfseField
            End Get
            Set
                Me.substituicaoNfseField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Signature", [Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType()
            Get
                Return Me.signatureField
            End Get
            Set
                ' The array reference is stored as given and not copied, so replacing items in the
                ' caller's array afterwards changes what gets serialized.
                Me.signatureField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")>  _
        Public Property versao() As String
            Get
                ' Same token-typed versao attribute as in tcNfse; the property name is the
                ' attribute name.
                Return Me.versaoField
            End Get
            Set
                Me.versaoField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class tcValoresNfse
        Inherits Object
        
        ''' <summary>
        ''' Monetary and rate values for an invoice, held as Decimal. XmlSerializer writes Decimal
        ''' with invariant formatting, so 1234.5 becomes "1234.5": a dot as decimal separator and no
        ''' digit grouping, whatever the thread culture. Three of the four values are optional
        ''' through the Specified pattern.
        ''' </summary>
        Private baseCalculoField As Decimal
        
        ''' <summary>
        ''' XmlSerializer reads the BaseCalculoSpecified property to decide whether to write
        ''' BaseCalculo. On input it sets it to True when the element is present. It starts False,
        ''' so BaseCalculo = 100 with this flag still False produces no BaseCalculo element at all.
        ''' </summary>
        Private baseCalculoFieldSpecified As Boolean
        
        Private aliquotaField As Decimal
        
        ''' <summary>
        ''' Controls Aliquota the same way; it must be True for the rate to be written.
        ''' </summary>
        Private aliquotaFieldSpecified As Boolean
        
        Private valorIssField As Decimal
        
        ''' <summary>
        ''' Controls ValorIss the same way; the default False omits the element.
        ''' </summary>
        Private valorIssFieldSpecified As Boolean
        
        ''' <summary>
        ''' No Specified partner, so ValorLiquidoNfse is always written. On a fresh instance it
        ''' appears as 0 while the other three are absent.
        ''' </summary>
        Private valorLiquidoNfseField As Decimal
        
        '''<remarks/>
        Public Property BaseCalculo() As Decimal
            Get
                Return Me.baseCalculoField
            End Get
            Set
                ' Assigning BaseCalculo does not touch BaseCalculoSpecified. Callers must set
                ' both, or the value is silently dropped from the XML.
                Me.baseCalculoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property BaseCalculoSpecified() As Boolean
            Get
                Return Me.baseCalculoFieldSpecified
            End Get
            Set
                ' XmlIgnore keeps the flag itself out of the XML; it only steers whether its
                ' partner is emitted.
                Me.baseCalculoFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Aliquota() As Decimal
            Get
                Return Me.aliquotaField
            End Get
            Set
                ' As with BaseCalculo, this setter leaves AliquotaSpecified unchanged.
                Me.aliquotaField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property AliquotaSpecified() As Boolean
            Get
                Return Me.aliquotaFieldSpecified
            End Get
            Set
                Me.aliquotaFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ValorIss() As Decimal
            Get
                Return Me.valorIssField
            End Get
            Set
                ' As with BaseCalculo, this setter leaves ValorIssSpecified unchanged.
                Me.valorIssField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ValorIssSpecified() As Boolean
            Get
                Return Me.valorIssFieldSpecified
            End Get
            Set
                Me.valorIssFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ValorLiquidoNfse() As Decimal
            Get
                Return Me.valorLiquidoNfseField
            End Get
            Set
                Me.valorLiquidoNfseField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Partial Public Class tomadorCC
        Inherits Object
        
        ''' <summary>
        ''' Contact and address data in the second XML namespace. AnonymousType means the schema has
        ''' no named type for it; it describes an element declared inline. Every member is a String,
        ''' so each is omitted when Nothing and otherwise written as given, with no length or format
        ''' checks here.
        ''' </summary>
        Private emailField As String
        
        Private telefoneField As String
        
        Private inscricaoMunicipalField As String
        
        Private inscricaoEstadualField As String
        
        Private cepField As String
        
        Private logradouroField As String
        
        Private numeroLogradouroField As String
        
        Private bairroField As String
        
        '''<remarks/>
        Public Property email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property telefone() As String
            Get
                ' The property is mapped to the schema token type, as is cep below. The other
                ' string members have no DataType and map to plain string.
                Return Me.telefoneField
            End Get
            Set
                Me.telefoneField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property inscricaoMunicipal() As String
            Get
                Return Me.inscricaoMunicipalField
            End Get
            Set
                Me.inscricaoMunicipalField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property inscricaoEstadual() As String
            Get
                Return Me.inscricaoEstadualField
            End Get
            Set
                Me.inscricaoEstadualField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property cep() As String
            Get
                ' Postal code kept as text. Leading zeros survive because there is no numeric
                ' conversion.
                Return Me.cepField
            End Get
            Set
                Me.cepField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property logradouro() As String
            Get
                Return Me.logradouroField
            End Get
            Set
                Me.logradouroField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property numeroLogradouro() As String
            Get
                Return Me.numeroLogradouroField
            End Get
            Set
                Me.numeroLogradouroField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property bairro() As String
            Get
                Return Me.bairroField
            End Get
            Set
                Me.bairroField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Partial Public Class total
        Inherits Object
        
        ''' <summary>
        ''' Totals block in which every amount is a String, unlike the Decimal values of
        ''' tcValoresNfse. The caller must put the numbers in the exact textual form the receiver
        ''' expects, decimal separator included, because the serializer writes the text unchanged.
        ''' The two nested objects, Ret and ISS, are omitted when Nothing.
        ''' </summary>
        Private vServField As String
        
        Private vReembField As String
        
        Private vRedBCCivilField As String
        
        Private vDescField As String
        
        Private vtDedField As String
        
        Private vtNFField As String
        
        Private vtLiqField As String
        
        Private totalAproxTribField As String
        
        ''' <summary>
        ''' Holds an instance of the type Ret, which shares the property's name. The element name
        ''' comes from the property.
        ''' </summary>
        Private retField As Ret
        
        Private vtLiqFaturasField As String
        
        Private vtDespesasField As String
        
        ''' <summary>
        ''' Nested object of type ISS; like Ret, it is left out of the XML when Nothing.
        ''' </summary>
        Private iSSField As ISS
        
        '''<remarks/>
        Public Property vServ() As String
            Get
                ' Returns the stored text; no numeric parsing or rounding happens here.
                Return Me.vServField
            End Get
            Set
                Me.vServField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property vReemb() As String
            Get
                Return Me.vReembField
            End Get
            Set
                Me.vReembField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property vRedBCCivil() As String
            Get
                Return Me.vRedBCCivilField
            End Get
            Set
                Me.vRedBCCivilField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property vDesc() As String
            Get
                Return Me.vDescField
            End Get
            Set
                Me.vDescField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property vtDed() As String
            Get
                Return Me.vtDedField
            End Get
            Set
                Me.vtDedField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property vtNF() As String
            Get
                Return Me.vtNFField
            End Get
            Set
                Me.vtNFField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property vtLiq() As String
            Get
                Return Me.vtLiqField
            End Get
            Set
                Me.vtLiqField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property totalAproxTrib() As String
            Get
                Return Me.totalAproxTribField
            End Get
            Set
                Me.totalAproxTribField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Ret() As Ret
            Get
                Return Me.retField
            End Get
            Set
                Me.retField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property vtLiqFaturas() As String
            Get
                Return Me.vtLiqFaturasField
            End Get
            Set
                Me.vtLiqFaturasField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property vtDespesas() As String
            Get
                Return Me.vtDespesasField
            End Get
            Set
                Me.vtDespesasField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ISS() As ISS
            Get
                Return Me.iSSField
            End Get
            Set
                Me.iSSField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/")>  _
    Partial Public Class totalCupom
        Inherits Object
        
        ''' <summary>
        ''' A smaller totals block whose members match five of total's names. Its ISS member is
        ''' ISSCupom, not ISS. Unlike total, it has no AnonymousType flag, so it maps to a named
        ''' schema type rather than an inline one.
        ''' </summary>
        Private vServField As String
        
        Private vtNFField As String
        
        Private vtLiqField As String
        
        Private totalAproxTribField As String
        
        ''' <summary>
        ''' Because the type differs from total.ISS, an ISS object cannot be assigned here; the two
        ''' blocks need separate population code.
        ''' </summary>
        Private iSSField As ISSCupom
        
        '''<remarks/>
        Public Property vServ() As String
            Get
                ' Same text-as-given rule as total.vServ.
                Return Me.vServField
            End Get
            Set
                Me.vServField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property vtNF() As String
            Get
                Return Me.vtNFField
            End Get
            Set
                Me.vtNFField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property vtLiq() As String
            Get
                Return Me.vtLiqField
            End Get
            Set
                Me.vtLiqField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property totalAproxTrib() As String
            Get
                Return Me.totalAproxTribField
            End Get
            Set
                Me.totalAproxTribField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ISS() As ISSCupom
            Get
                Return Me.iSSField
            End Get
            Set
                Me.iSSField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Partial Public Class transportadora
        Inherits Object
        
        ''' <summary>
        ''' Carrier details in the second namespace, kept as strings except for the TUf-typed field.
        ''' Several string members are marked token: xPlacaTrans, cMunTrans, cPaisTrans and
        ''' vTipoFreteTrans.
        ''' </summary>
        Private xNomeTransField As String
        
        Private xCpfCnpjTransField As String
        
        Private xInscEstTransField As String
        
        Private xPlacaTransField As String
        
        Private xEndTransField As String
        
        Private cMunTransField As String
        
        Private xMunTransField As String
        
        ''' <summary>
        ''' An enum-typed value is written by its XML name, which comes from TUf. As a value type it
        ''' needs the Specified flag below to be optional.
        ''' </summary>
        Private xUfTransField As TUf
        
        ''' <summary>
        ''' Defaults to False, so xUfTrans is left out unless the caller sets this to True;
        ''' deserialization sets it True when the element is present.
        ''' </summary>
        Private xUfTransFieldSpecified As Boolean
        
        Private cPaisTransField As String
        
        Private xPaisTransField As String
        
        Private vTipoFreteTransField As String
        
        '''<remarks/>
        Public Property xNomeTrans() As String
            Get
                Return Me.xNomeTransField
            End Get
            Set
                Me.xNomeTransField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property xCpfCnpjTrans() As String
            Get
                Return Me.xCpfCnpjTransField
            End Get
            Set
                Me.xCpfCnpjTransField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property xInscEstTrans() As String
            Get
                Return Me.xInscEstTransField
            End Get
            Set
                Me.xInscEstTransField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property xPlacaTrans() As String
            Get
                Return Me.xPlacaTransField
            End Get
            Set
                Me.xPlacaTransField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property xEndTrans() As String
            Get
                Return Me.xEndTransField
            End Get
            Set
                Me.xEndTransField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property cMunTrans() As String
            Get
                Return Me.cMunTransField
            End Get
            Set
                Me.cMunTransField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property xMunTrans() As String
            Get
                Return Me.xMunTransField
            End Get
            Set
                Me.xMunTransField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property xUfTrans() As TUf
            Get
                Return Me.xUfTransField
            End Get
            Set
                ' Setting xUfTrans does not set xUfTransSpecified; both must be assigned for the
                ' value to appear.
                Me.xUfTransField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property xUfTransSpecified() As Boolean
            Get
                Return Me.xUfTransFieldSpecified
            End Get
            Set
                Me.xUfTransFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property cPaisTrans() As String
            Get
                Return Me.cPaisTransField
            End Get
            Set
                Me.cPaisTransField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property xPaisTrans() As String
            Get
                Return Me.xPaisTransField
            End Get
            Set
                Me.xPaisTransField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property vTipoFreteTrans() As String
            Get
                Return Me.vTipoFreteTransField
            End Get
            Set
                Me.vTipoFreteTransField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Partial Public Class transportadoraCC
        Inherits Object
        
        ''' <summary>
        ''' Carries much the same carrier information as transportadora under different element
        ''' names, for example cnpjCpf versus xCpfCnpjTrans and uf versus xUfTrans. Data moved
        ''' between the two types has to be copied field by field, because the serializer matches
        ''' elements only by property name.
        ''' </summary>
        Private cnpjCpfField As String
        
        Private nomeField As String
        
        Private inscricaoEstadualField As String
        
        Private placaVeiculoField As String
        
        Private enderecoField As String
        
        Private nomeCidadeField As String
        
        Private codigoCidadeField As String
        
        ''' <summary>
        ''' TUf value made optional by ufFieldSpecified, following the same pattern as
        ''' transportadora.xUfTrans.
        ''' </summary>
        Private ufField As TUf
        
        ''' <summary>
        ''' Must be True for uf to be serialized; an unset flag drops the element even when uf holds
        ''' a value.
        ''' </summary>
        Private ufFieldSpecified As Boolean
        
        Private nomePaisField As String
        
        Private codigoPaisField As String
        
        Private tipoFreteField As String
        
        '''<remarks/>
        Public Property cnpjCpf() As String
            Get
                Return Me.cnpjCpfField
            End Get
            Set
                Me.cnpjCpfField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                Me.nomeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property inscricaoEstadual() As String
            Get
                Return Me.inscricaoEstadualField
            End Get
            Set
                Me.inscricaoEstadualField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property placaVeiculo() As String
            Get
                Return Me.placaVeiculoField
            End Get
            Set
                Me.placaVeiculoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property endereco() As String
            Get
                Return Me.enderecoField
            End Get
            Set
                Me.enderecoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property nomeCidade() As String
            Get
                Return Me.nomeCidadeField
            End Get
            Set
                Me.nomeCidadeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property codigoCidade() As String
            Get
                Return Me.codigoCidadeField
            End Get
            Set
                Me.codigoCidadeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property uf() As TUf
            Get
                Return Me.ufField
            End Get
            Set
                ' The setter stores only the enum value and leaves ufSpecified as it was.
                Me.ufField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ufSpecified() As Boolean
            Get
                Return Me.ufFieldSpecified
            End Get
            Set
                Me.ufFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property nomePais() As String
            Get
                Return Me.nomePaisField
            End Get
            Set
                Me.nomePaisField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property codigoPais() As String
            Get
                Return Me.codigoPaisField
            End Get
            Set
                Me.codigoPaisField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property tipoFrete() As String
            Get
                ' Token-typed text written as given; no check against a set of allowed freight
                ' codes is made here.
                Return Me.tipoFreteField
            End Get
            Set
                Me.tipoFreteField = value
            End Set
        End Property
    End Class
End Namespace
