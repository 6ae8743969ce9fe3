' These classes are data types that XmlSerializer maps to and from XML for an NFS-e web service.
' Each class keeps one private backing field per public read/write property, and the serializer
' reads and writes elements or attributes through those properties. Classes nest by reference:
' tcNfse holds tcInfNfse and a signature, tcRetCancelamento holds tcCancelamentoNfse, and total
' holds Ret and ISS, so building the outer object graph yields the nested XML. Optional value-type
' members are paired with an XmlIgnore'd ...Specified flag, which decides whether the element is
' written at all. No member validates or converts input, so ranges, formats and required elements
' are left to the serializer and the caller.
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ws_nfse.rs.caxias.nfsehomol
    
    ''' <summary>
    ''' Describes one cancellation request. The XmlType namespace places the type, and by default
    ''' its child elements, in the NFS-e schema namespace. Serializable also permits field-based
    ''' serialization, and DebuggerStepThrough makes the debugger step over every accessor in the
    ''' class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Public Class tcInfPedidoCancelamento
        
        ''' <summary>
        ''' If this reference is Nothing, XmlSerializer leaves out the IdentificacaoNfse element;
        ''' after deserialization it stays Nothing when the element was absent.
        ''' </summary>
        Private identificacaoNfseField As tcIdentificacaoNfse
        
        ''' <summary>
        ''' SByte maps to xs:byte, so only -128 through 127 fit. There is no matching Specified
        ''' flag, so the element is always written, as 0 if never assigned.
        ''' </summary>
        Private codigoCancelamentoField As SByte
        
        Private idField As String
        
        ''' <summary>
        ''' Each accessor reads or writes its backing field with no validation, so an object
        ''' assigned here is the same instance the caller holds.
        ''' </summary>
        Public Property IdentificacaoNfse() As tcIdentificacaoNfse
            Get
                Return Me.identificacaoNfseField
            End Get
            Set
                Me.identificacaoNfseField = value
            End Set
        End Property
        
        Public Property CodigoCancelamento() As SByte
            Get
                Return Me.codigoCancelamentoField
            End Get
            Set
                Me.codigoCancelamentoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlAttribute turns Id into an attribute of the enclosing element rather than a child
        ''' element; when idField is Nothing the attribute is omitted.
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
    ''' Carries an RPS identification, its issue date, a status and an optional replaced-RPS
    ''' identification. The two identification members share the tcIdentificacaoRps type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Public Class tcInfRps
        
        Private identificacaoRpsField As tcIdentificacaoRps
        
        ''' <summary>
        ''' Holds a full Date, but only the date part survives serialization because of the DataType
        ''' on DataEmissao.
        ''' </summary>
        Private dataEmissaoField As Date
        
        Private statusField As SByte
        
        Private rpsSubstituidoField As tcIdentificacaoRps
        
        Private idField As String
        
        Public Property IdentificacaoRps() As tcIdentificacaoRps
            Get
                Return Me.identificacaoRpsField
            End Get
            Set
                Me.identificacaoRpsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataType date makes XmlSerializer write the value as xs:date (yyyy-MM-dd) and drop the
        ''' time of day. For example, a value set to 14:30 comes back at midnight after a round
        ''' trip. An unassigned field is written as the date part of Date.MinValue.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property DataEmissao() As Date
            Get
                Return Me.dataEmissaoField
            End Get
            Set
                Me.dataEmissaoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Status has the same xs:byte range as CodigoCancelamento and is likewise always emitted:
        ''' leaving it unset sends 0 rather than omitting the element.
        ''' </summary>
        Public Property Status() As SByte
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        ''' <summary>
        ''' RpsSubstituido is optional by reference. Nothing omits the element entirely, while any
        ''' assigned object is written in full, even if its members are unset.
        ''' </summary>
        Public Property RpsSubstituido() As tcIdentificacaoRps
            Get
                Return Me.rpsSubstituidoField
            End Get
            Set
                Me.rpsSubstituidoField = value
            End Set
        End Property
        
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
    ''' Wraps a single NfseSubstituidora value plus an Id attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Public Class tcInfSubstituicaoNfse
        
        Private nfseSubstituidoraField As String
        
        Private idField As String
        
        ''' <summary>
        ''' XmlSerializer maps xs:nonNegativeInteger to String, so the number is kept as text with
        ''' no .NET integer range limit. Nothing in this class checks that it holds only digits.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property NfseSubstituidora() As String
            Get
                Return Me.nfseSubstituidoraField
            End Get
            Set
                Me.nfseSubstituidoraField = value
            End Set
        End Property
        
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
    ''' Pairs an NFS-e information block with an optional XML-DSig signature and a versao attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Public Class tcNfse
        
        Private infNfseField As tcInfNfse
        
        Private signatureField As SignatureType
        
        Private versaoField As String
        
        ''' <summary>
        ''' Nothing omits the InfNfse element. The Signature member is a separate value and is not
        ''' computed from this block by anything in the class.
        ''' </summary>
        Public Property InfNfse() As tcInfNfse
            Get
                Return Me.infNfseField
            End Get
            Set
                Me.infNfseField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlElement moves only this child into the XML-DSig namespace; its siblings stay in the
        ''' NFS-e namespace. A single SignatureType means at most one Signature element, and Nothing
        ''' omits it.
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
        ''' versao is written as an xs:token attribute named versao. With no Specified flag, it is
        ''' omitted only when the string is Nothing.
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
    ''' A thin wrapper whose only content is the NfseCancelamento child; a Nothing value produces an
    ''' element with no children.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Public Class tcRetCancelamento
        
        Private nfseCancelamentoField As tcCancelamentoNfse
        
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
    Public Class tcSubstituicaoNfse
        
        Private substituicaoNfseField As tcInfSubstituicaoNfse
        
        ''' <summary>
        ''' Unlike in tcNfse, the signature here is an array.
        ''' </summary>
        Private signatureField() As SignatureType
        
        Private versaoField As String
        
        Public Property SubstituicaoNfse() As tcInfSubstituicaoNfse
            Get
                Return Me.substituicaoNfseField
            End Get
            Set
                Me.substituicaoNfseField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Naming the element Signature on an array property makes XmlSerializer write each item as
        ''' its own sibling Signature element, with no wrapper. Two items give two consecutive
        ''' Signature elements, and Nothing or an empty array gives none. On read, all such siblings
        ''' are collected into a new array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Signature", [Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType()
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
        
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
    ''' Holds NFS-e amounts as Decimal. XmlSerializer formats these with invariant culture, so the
    ''' decimal separator is a dot whatever the thread culture is.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Public Class tcValoresNfse
        
        ''' <summary>
        ''' Decimal keeps exact base-10 amounts, so a value such as 0.1 is not rounded the way
        ''' binary floating point would round it.
        ''' </summary>
        Private baseCalculoField As Decimal
        
        ''' <summary>
        ''' Each ...Specified flag gates its Decimal. With BaseCalculo = 100 but
        ''' BaseCalculoSpecified = False, no BaseCalculo element is written at all. On read the
        ''' serializer sets the flag True when the element is present, so False after a read means
        ''' the element was missing, not that its value was 0.
        ''' </summary>
        Private baseCalculoFieldSpecified As Boolean
        
        Private aliquotaField As Decimal
        
        Private aliquotaFieldSpecified As Boolean
        
        Private valorIssField As Decimal
        
        Private valorIssFieldSpecified As Boolean
        
        ''' <summary>
        ''' ValorLiquidoNfse has no Specified partner, so it is always written; leaving it unset
        ''' sends 0.
        ''' </summary>
        Private valorLiquidoNfseField As Decimal
        
        Public Property BaseCalculo() As Decimal
            Get
                Return Me.baseCalculoField
            End Get
            Set
                Me.baseCalculoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer still finds it through the
        ''' Name plus Specified naming convention, so renaming either the property or its flag
        ''' silently breaks the pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property BaseCalculoSpecified() As Boolean
            Get
                Return Me.baseCalculoFieldSpecified
            End Get
            Set
                Me.baseCalculoFieldSpecified = value
            End Set
        End Property
        
        Public Property Aliquota() As Decimal
            Get
                Return Me.aliquotaField
            End Get
            Set
                Me.aliquotaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property AliquotaSpecified() As Boolean
            Get
                Return Me.aliquotaFieldSpecified
            End Get
            Set
                Me.aliquotaFieldSpecified = value
            End Set
        End Property
        
        Public Property ValorIss() As Decimal
            Get
                Return Me.valorIssField
            End Get
            Set
                Me.valorIssField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ValorIssSpecified() As Boolean
            Get
                Return Me.valorIssFieldSpecified
            End Get
            Set
                Me.valorIssFieldSpecified = value
            End Set
        End Property
        
        Public Property ValorLiquidoNfse() As Decimal
            Get
                Return Me.valorLiquidoNfseField
            End Get
            Set
                Me.valorLiquidoNfseField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' AnonymousType marks this class as an inline complex type of its parent element, with no
    ''' schema type name of its own. It sits in the second service namespace rather than the NFS-e
    ''' one. All members are strings, so each is omitted only when Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class tomadorCC
        
        Private emailField As String
        
        Private telefoneField As String
        
        Private inscricaoMunicipalField As String
        
        Private inscricaoEstadualField As String
        
        Private cepField As String
        
        Private logradouroField As String
        
        Private numeroLogradouroField As String
        
        Private bairroField As String
        
        ''' <summary>
        ''' email, inscricaoMunicipal, inscricaoEstadual and the address strings carry no DataType,
        ''' so they serialize as plain xs:string.
        ''' </summary>
        Public Property email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property
        
        ''' <summary>
        ''' xs:token typing applies only to telefone and cep in this class.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property telefone() As String
            Get
                Return Me.telefoneField
            End Get
            Set
                Me.telefoneField = value
            End Set
        End Property
        
        Public Property inscricaoMunicipal() As String
            Get
                Return Me.inscricaoMunicipalField
            End Get
            Set
                Me.inscricaoMunicipalField = value
            End Set
        End Property
        
        Public Property inscricaoEstadual() As String
            Get
                Return Me.inscricaoEstadualField
            End Get
            Set
                Me.inscricaoEstadualField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property cep() As String
            Get
                Return Me.cepField
            End Get
            Set
                Me.cepField = value
            End Set
        End Property
        
        Public Property logradouro() As String
            Get
                Return Me.logradouroField
            End Get
            Set
                Me.logradouroField = value
            End Set
        End Property
        
        Public Property numeroLogradouro() As String
            Get
                Return Me.numeroLogradouroField
            End Get
            Set
                Me.numeroLogradouroField = value
            End Set
        End Property
        
        Public Property bairro() As String
            Get
                Return Me.bairroField
            End Get
            Set
                Me.bairroField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Every amount in this class is a String, so XmlSerializer writes exactly the text supplied.
    ''' The caller decides the decimal separator and the number of places: "10.50" and "10,5" would
    ''' both go out unchanged. Compare tcValoresNfse, whose Decimal members are formatted by the
    ''' serializer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class total
        
        Private vServField As String
        
        Private vReembField As String
        
        Private vRedBCCivilField As String
        
        Private vDescField As String
        
        Private vtDedField As String
        
        Private vtNFField As String
        
        Private vtLiqField As String
        
        Private totalAproxTribField As String
        
        ''' <summary>
        ''' Ret and ISS are nested objects whose elements are omitted when Nothing, in the same way
        ''' as the string totals around them.
        ''' </summary>
        Private retField As Ret
        
        Private vtLiqFaturasField As String
        
        Private vtDespesasField As String
        
        Private iSSField As ISS
        
        Public Property vServ() As String
            Get
                Return Me.vServField
            End Get
            Set
                Me.vServField = value
            End Set
        End Property
        
        Public Property vReemb() As String
            Get
                Return Me.vReembField
            End Get
            Set
                Me.vReembField = value
            End Set
        End Property
        
        Public Property vRedBCCivil() As String
            Get
                Return Me.vRedBCCivilField
            End Get
            Set
                Me.vRedBCCivilField = value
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
        
        Public Property vtDed() As String
            Get
                Return Me.vtDedField
            End Get
            Set
                Me.vtDedField = value
            End Set
        End Property
        
        Public Property vtNF() As String
            Get
                Return Me.vtNFField
            End Get
            Set
                Me.vtNFField = value
            End Set
        End Property
        
        Public Property vtLiq() As String
            Get
                Return Me.vtLiqField
            End Get
            Set
                Me.vtLiqField = value
            End Set
        End Property
        
        Public Property totalAproxTrib() As String
            Get
                Return Me.totalAproxTribField
            End Get
            Set
                Me.totalAproxTribField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The property shares its name with its type, Ret, which Visual Basic accepts; the same
        ''' holds for ISS below.
        ''' </summary>
        Public Property Ret() As Ret
            Get
                Return Me.retField
            End Get
            Set
                Me.retField = value
            End Set
        End Property
        
        Public Property vtLiqFaturas() As String
            Get
                Return Me.vtLiqFaturasField
            End Get
            Set
                Me.vtLiqFaturasField = value
            End Set
        End Property
        
        Public Property vtDespesas() As String
            Get
                Return Me.vtDespesasField
            End Get
            Set
                Me.vtDespesasField = value
            End Set
        End Property
        
        Public Property ISS() As ISS
            Get
                Return Me.iSSField
            End Get
            Set
                Me.iSSField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Unlike total, this class is a named schema type, since it has no AnonymousType. It carries a
    ''' subset of total's members and an ISSCupom object in place of ISS. The two classes share no
    ''' base type, so values must pass between them member by member.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class totalCupom
        
        ''' <summary>
        ''' vServ, vtNF, vtLiq and totalAproxTrib match total's string members by name and are
        ''' likewise written verbatim.
        ''' </summary>
        Private vServField As String
        
        Private vtNFField As String
        
        Private vtLiqField As String
        
        Private totalAproxTribField As String
        
        ''' <summary>
        ''' This field is typed ISSCupom, while total's field of the same name is ISS, so the two
        ''' are not interchangeable.
        ''' </summary>
        Private iSSField As ISSCupom
        
        Public Property vServ() As String
            Get
                Return Me.vServField
            End Get
            Set
                Me.vServField = value
            End Set
        End Property
        
        Public Property vtNF() As String
            Get
                Return Me.vtNFField
            End Get
            Set
                Me.vtNFField = value
            End Set
        End Property
        
        Public Property vtLiq() As String
            Get
                Return Me.vtLiqField
            End Get
            Set
                Me.vtLiqField = value
            End Set
        End Property
        
        Public Property totalAproxTrib() As String
            Get
                Return Me.totalAproxTribField
            End Get
            Set
                Me.totalAproxTribField = value
            End Set
        End Property
        
        Public Property ISS() As ISSCupom
            Get
                Return Me.iSSField
            End Get
            Set
                Me.iSSField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carrier data as an inline complex type. The strings are emitted when not Nothing, and the
    ''' state is an enum gated by its own Specified flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class transportadora
        
        ''' <summary>
        ''' The document number is held as text in one member; no format or length is enforced.
        ''' </summary>
        Private xNomeTransField As String
        
        Private xCpfCnpjTransField As String
        
        Private xInscEstTransField As String
        
        Private xPlacaTransField As String
        
        Private xEndTransField As String
        
        Private cMunTransField As String
        
        Private xMunTransField As String
        
        ''' <summary>
        ''' An enum field always holds some value, 0 by default, so xUfTransFieldSpecified decides
        ''' whether xUfTrans is serialized. Setting xUfTrans alone leaves the element out until
        ''' xUfTransSpecified is True.
        ''' </summary>
        Private xUfTransField As TUf
        
        Private xUfTransFieldSpecified As Boolean
        
        Private cPaisTransField As String
        
        Private xPaisTransField As String
        
        Private vTipoFreteTransField As String
        
        Public Property xNomeTrans() As String
            Get
                Return Me.xNomeTransField
            End Get
            Set
                Me.xNomeTransField = value
            End Set
        End Property
        
        Public Property xCpfCnpjTrans() As String
            Get
                Return Me.xCpfCnpjTransField
            End Get
            Set
                Me.xCpfCnpjTransField = value
            End Set
        End Property
        
        Public Property xInscEstTrans() As String
            Get
                Return Me.xInscEstTransField
            End Get
            Set
                Me.xInscEstTransField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The plate, municipality code, country code and freight type are xs:token strings; the
        ''' names and addresses are plain strings.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property xPlacaTrans() As String
            Get
                Return Me.xPlacaTransField
            End Get
            Set
                Me.xPlacaTransField = value
            End Set
        End Property
        
        Public Property xEndTrans() As String
            Get
                Return Me.xEndTransField
            End Get
            Set
                Me.xEndTransField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property cMunTrans() As String
            Get
                Return Me.cMunTransField
            End Get
            Set
                Me.cMunTransField = value
            End Set
        End Property
        
        Public Property xMunTrans() As String
            Get
                Return Me.xMunTransField
            End Get
            Set
                Me.xMunTransField = value
            End Set
        End Property
        
        ''' <summary>
        ''' After deserialization, check xUfTransSpecified before relying on this value, because
        ''' when the element was absent it reads as the enum's zero value.
        ''' </summary>
        Public Property xUfTrans() As TUf
            Get
                Return Me.xUfTransField
            End Get
            Set
                Me.xUfTransField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property xUfTransSpecified() As Boolean
            Get
                Return Me.xUfTransFieldSpecified
            End Get
            Set
                Me.xUfTransFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property cPaisTrans() As String
            Get
                Return Me.cPaisTransField
            End Get
            Set
                Me.cPaisTransField = value
            End Set
        End Property
        
        Public Property xPaisTrans() As String
            Get
                Return Me.xPaisTransField
            End Get
            Set
                Me.xPaisTransField = value
            End Set
        End Property
        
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
    
    ''' <summary>
    ''' Holds the same kinds of carrier data as transportadora under different element names, such
    ''' as cnpjCpf, nome and uf. With no shared base type, copying between the two classes is a
    ''' member-by-member mapping.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class transportadoraCC
        
        Private cnpjCpfField As String
        
        Private nomeField As String
        
        Private inscricaoEstadualField As String
        
        Private placaVeiculoField As String
        
        Private enderecoField As String
        
        Private nomeCidadeField As String
        
        Private codigoCidadeField As String
        
        ''' <summary>
        ''' Uses the same enum-plus-flag arrangement as transportadora: ufSpecified must be True for
        ''' the uf element to be written.
        ''' </summary>
        Private ufField As TUf
        
        Private ufFieldSpecified As Boolean
        
        Private nomePaisField As String
        
        Private codigoPaisField As String
        
        Private tipoFreteField As String
        
        ''' <summary>
        ''' As with xCpfCnpjTrans, a single text member holds the document number, with no format or
        ''' length check.
        ''' </summary>
        Public Property cnpjCpf() As String
            Get
                Return Me.cnpjCpfField
            End Get
            Set
                Me.cnpjCpfField = value
            End Set
        End Property
        
        Public Property nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                Me.nomeField = value
            End Set
        End Property
        
        Public Property inscricaoEstadual() As String
            Get
                Return Me.inscricaoEstadualField
            End Get
            Set
                Me.inscricaoEstadualField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property placaVeiculo() As String
            Get
                Return Me.placaVeiculoField
            End Get
            Set
                Me.placaVeiculoField = value
            End Set
        End Property
        
        Public Property endereco() As String
            Get
                Return Me.enderecoField
            End Get
            Set
                Me.enderecoField = value
            End Set
        End Property
        
        Public Property nomeCidade() As String
            Get
                Return Me.nomeCidadeField
            End Get
            Set
                Me.nomeCidadeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property codigoCidade() As String
            Get
                Return Me.codigoCidadeField
            End Get
            Set
                Me.codigoCidadeField = value
            End Set
        End Property
        
        Public Property uf() As TUf
            Get
                Return Me.ufField
            End Get
            Set
                Me.ufField = value
            End Set
        End Property
        
        ''' <summary>
        ''' On read, ufSpecified becomes True only when a uf element was present, which separates an
        ''' absent state from the enum's zero value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ufSpecified() As Boolean
            Get
                Return Me.ufFieldSpecified
            End Get
            Set
                Me.ufFieldSpecified = value
            End Set
        End Property
        
        Public Property nomePais() As String
            Get
                Return Me.nomePaisField
            End Get
            Set
                Me.nomePaisField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property codigoPais() As String
            Get
                Return Me.codigoPaisField
            End Get
            Set
                Me.codigoPaisField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like vTipoFreteTrans, tipoFrete is a token string rather than a numeric or enum type, so
        ''' any text passes through without a check.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property tipoFrete() As String
            Get
                Return Me.tipoFreteField
            End Get
            Set
                Me.tipoFreteField = value
            End Set
        End Property
    End Class
    
End Namespace
