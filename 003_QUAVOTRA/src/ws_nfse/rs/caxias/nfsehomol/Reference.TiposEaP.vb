' Holds the shapes of the request and response bodies and their nested records, which
' System.Xml.Serialization turns into XML in the service's namespace and reads back. Each
' operation has a wrapper class that holds one payload object; the PDF and PNG requests hold two.
' Payloads such as envioLote and pedCancelaNFSe add a CNPJ, a versao attribute and a Signature
' element. Every property only reads or writes its private backing field, so nothing here
' validates, defaults or cross-checks values. The serialization attributes decide element or
' attribute placement, element names, array layout and schema data types, so editing them changes
' the wire format.
Option Strict Off
Option Explicit On

Imports System
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ws_nfse.rs.caxias.nfsehomol
    
    ''' <summary>
    ''' Marked AnonymousType, so the serializer treats this class as the inline content of its
    ''' element, not as a named schema type. It carries one envioLoteCupom, while
    ''' enviarLoteNotasRequest wraps envioLote with its NFSe array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class enviarLoteCupomRequest
        
        Private envioLoteField As envioLoteCupom
        
        ''' <summary>
        ''' Stays Nothing until a caller assigns it. A Nothing reference element is left out of the
        ''' output rather than written as an empty element.
        ''' </summary>
        Public Property envioLote() As envioLoteCupom
            Get
                Return Me.envioLoteField
            End Get
            Set
                Me.envioLoteField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request wrapper for submitting a batch of notes. The payload is the named envioLote type,
    ''' whose NFSe property is an array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class enviarLoteNotasRequest
        
        Private envioLoteField As envioLote
        
        ''' <summary>
        ''' The property has the same name as its type. The serializer names the child element after
        ''' the property, so the element here is envioLote.
        ''' </summary>
        Public Property envioLote() As envioLote
            Get
                Return Me.envioLoteField
            End Get
            Set
                Me.envioLoteField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Response to a batch submission. obterReciboLoteResponse returns the same confirmaLote
    ''' payload, so code that reads confirmaLote can serve both operations.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class enviarLoteNotasResponse
        
        Private confirmaLoteField As confirmaLote
        
        Public Property confirmaLote() As confirmaLote
            Get
                Return Me.confirmaLoteField
            End Get
            Set
                Me.confirmaLoteField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Declared without AnonymousType, so this class is a named type in the service namespace and
    ''' other elements can reference it as a schema type. It groups a CNPJ, a dhTrans string, any
    ''' number of NFSe entries and a Signature, and puts versao as an attribute on its own element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class envioLote
        
        Private cNPJField As String
        
        Private dhTransField As String
        
        Private nFSeField() As NFSe
        
        Private signatureField As SignatureType
        
        Private versaoField As String
        
        ''' <summary>
        ''' Mapped to the schema token type but held as a plain String. Any trimming or digit
        ''' formatting of the value must happen before it is assigned.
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
        ''' Has no DataType, so the text is written exactly as set. This class does no date parsing
        ''' or formatting, and the caller supplies whatever format the receiver expects.
        ''' </summary>
        Public Property dhTrans() As String
            Get
                Return Me.dhTransField
            End Get
            Set
                Me.dhTransField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Renamed because NFS-e is not a valid VB identifier. XmlElement on an array writes each
        ''' item as its own sibling element with no wrapper, so three notes become three NFS-e
        ''' elements in a row. A Nothing or empty array writes no NFS-e element.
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
        ''' Qualified with the XML Digital Signature namespace rather than the service namespace, so
        ''' its element name differs from its siblings' names. A Nothing value omits the element
        ''' entirely.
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
        ''' Written as an attribute on the envioLote element, not as a child. Leaving it Nothing
        ''' drops the attribute.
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
    ''' Same members and attributes as envioLote, except that it holds a single CFSe rather than an
    ''' array. A batch of this kind therefore carries at most one CFS-e element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class envioLoteCupom
        
        Private cNPJField As String
        
        Private dhTransField As String
        
        Private cFSeField As CFSe
        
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
        
        Public Property dhTrans() As String
            Get
                Return Me.dhTransField
            End Get
            Set
                Me.dhTransField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Renamed to the hyphenated element name. One CFS-e element is written when this is set
        ''' and none when it is Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("CFS-e")>  _
        Public Property CFSe() As CFSe
            Get
                Return Me.cFSeField
            End Get
            Set
                Me.cFSeField = value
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
    ''' The start and end are each split into a date-only element and a separate time string.
    ''' Combining each pair into one moment is left to the code that reads or fills this object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class estacionamento
        
        Private xPlacaField As String
        
        ''' <summary>
        ''' Date is a value type and this class has no Specified flag, so the element is always
        ''' written. A value that was never set goes out as the minimum Date value.
        ''' </summary>
        Private dDataInicialField As Date
        
        Private hHoraInicialField As String
        
        Private dDataFinalField As Date
        
        Private hHoraFinalField As String
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property xPlaca() As String
            Get
                Return Me.xPlacaField
            End Get
            Set
                Me.xPlacaField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With DataType date the serializer writes only the calendar part. A value that carries a
        ''' time such as 14:30 loses that time on output, which is why hHoraInicial exists as its
        ''' own element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property dDataInicial() As Date
            Get
                Return Me.dDataInicialField
            End Get
            Set
                Me.dDataInicialField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A plain string with no DataType, so the time is sent exactly as given and is not checked
        ''' against the date fields.
        ''' </summary>
        Public Property hHoraInicial() As String
            Get
                Return Me.hHoraInicialField
            End Get
            Set
                Me.hHoraInicialField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Follows the same date-only rule as dDataInicial. Nothing here enforces that the final
        ''' date is on or after the initial one.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property dDataFinal() As Date
            Get
                Return Me.dDataFinalField
            End Get
            Set
                Me.dDataFinalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A free-form time string, like hHoraInicial, with no format applied by this class.
        ''' </summary>
        Public Property hHoraFinal() As String
            Get
                Return Me.hHoraFinalField
            End Get
            Set
                Me.hHoraFinalField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The only class here with a Specified companion, so dataVencimento is the one Date in this
    ''' file that can be left out of the output.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class faturaCC
        
        Private ordemField As String
        
        Private numeroField As String
        
        Private dataVencimentoField As Date
        
        ''' <summary>
        ''' Defaults to False, so a new faturaCC omits the due-date element until this flag is set
        ''' to True.
        ''' </summary>
        Private dataVencimentoFieldSpecified As Boolean
        
        ''' <summary>
        ''' Mapped to the schema positiveInteger type but held as a String. The property itself
        ''' accepts zero, negatives or non-digits, and only a value like 1 or 2 fits the declared
        ''' type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger")>  _
        Public Property ordem() As String
            Get
                Return Me.ordemField
            End Get
            Set
                Me.ordemField = value
            End Set
        End Property
        
        Public Property numero() As String
            Get
                Return Me.numeroField
            End Get
            Set
                Me.numeroField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written only when dataVencimentoSpecified is True. Assigning this property does not set
        ''' the flag, so both must be set to send a date.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property dataVencimento() As Date
            Get
                Return Me.dataVencimentoField
            End Get
            Set
                Me.dataVencimentoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Excluded from the XML itself. The serializer reads it to decide whether to write
        ''' dataVencimento and sets it to True when that element is present on input.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dataVencimentoSpecified() As Boolean
            Get
                Return Me.dataVencimentoFieldSpecified
            End Get
            Set
                Me.dataVencimentoFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Both members are plain strings with no DataType, so they are sent exactly as assigned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class idCC
        
        Private chaveAcessoField As String
        
        Private cnpjCpfField As String
        
        Public Property chaveAcesso() As String
            Get
                Return Me.chaveAcessoField
            End Get
            Set
                Me.chaveAcessoField = value
            End Set
        End Property
        
        Public Property cnpjCpf() As String
            Get
                Return Me.cnpjCpfField
            End Get
            Set
                Me.cnpjCpfField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds the content of one CFS-e. It uses IdCupom, TomSCupom, detCupom and totalCupom where
    ''' infNFSe uses Id, TomS, det and total, and both classes share the prest type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class infCFSe
        
        Private idField As IdCupom
        
        Private prestField As prest
        
        Private tomSField As TomSCupom
        
        Private detField() As detCupom
        
        Private estacionamentoField As estacionamento
        
        Private totalField As totalCupom
        
        Private versaoField As String
        
        Public Property Id() As IdCupom
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property prest() As prest
            Get
                Return Me.prestField
            End Get
            Set
                Me.prestField = value
            End Set
        End Property
        
        Public Property TomS() As TomSCupom
            Get
                Return Me.tomSField
            End Get
            Set
                Me.tomSField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each detCupom becomes its own det element directly under this one, with no list wrapper.
        ''' Two items give two sibling det elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("det")>  _
        Public Property det() As detCupom()
            Get
                Return Me.detField
            End Get
            Set
                Me.detField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Optional block: when it is Nothing, no estacionamento element is written.
        ''' </summary>
        Public Property estacionamento() As estacionamento
            Get
                Return Me.estacionamentoField
            End Get
            Set
                Me.estacionamentoField = value
            End Set
        End Property
        
        Public Property total() As totalCupom
            Get
                Return Me.totalField
            End Get
            Set
                Me.totalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Carried as an attribute of this element, separate from the versao attribute on the
        ''' enclosing batch.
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
    ''' Holds the content of one NFS-e. It has the same Id, prest, TomS, det and total pattern as
    ''' infCFSe, plus intermediario, dadosDaObra, transportadora, despesas, reembolso, faturas and
    ''' four infAdic text members. Its arrays use two layouts: det, reembolso and infAdic repeat
    ''' directly under this element, while despesas and faturas sit inside a wrapper element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class infNFSe
        
        Private idField As Id
        
        Private prestField As prest
        
        Private tomSField As TomS
        
        Private intermediarioField As intermediario
        
        Private dadosDaObraField As dadosDaObra
        
        Private transportadoraField As transportadora
        
        Private detField() As det
        
        Private despesasField() As despesa
        
        Private reembolsoField() As reembolso
        
        Private totalField As total
        
        Private faturasField() As fat
        
        Private infAdicLTField As String
        
        Private infAdicESField As String
        
        Private infAdicField() As String
        
        Private infAdicATField As String
        
        Private versaoField As String
        
        Public Property Id() As Id
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property prest() As prest
            Get
                Return Me.prestField
            End Get
            Set
                Me.prestField = value
            End Set
        End Property
        
        Public Property TomS() As TomS
            Get
                Return Me.tomSField
            End Get
            Set
                Me.tomSField = value
            End Set
        End Property
        
        Public Property intermediario() As intermediario
            Get
                Return Me.intermediarioField
            End Get
            Set
                Me.intermediarioField = value
            End Set
        End Property
        
        Public Property dadosDaObra() As dadosDaObra
            Get
                Return Me.dadosDaObraField
            End Get
            Set
                Me.dadosDaObraField = value
            End Set
        End Property
        
        Public Property transportadora() As transportadora
            Get
                Return Me.transportadoraField
            End Get
            Set
                Me.transportadoraField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as repeated det elements with no wrapper, one per array entry.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("det")>  _
        Public Property det() As det()
            Get
                Return Me.detField
            End Get
            Set
                Me.detField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlArrayItem without XmlElement produces a despesas wrapper holding one despesa child
        ''' per entry. IsNullable False keeps Nothing entries from being written as nil elements. A
        ''' Nothing array writes no wrapper at all, while an empty array writes an empty despesas
        ''' element.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("despesa", IsNullable:=false)>  _
        Public Property despesas() As despesa()
            Get
                Return Me.despesasField
            End Get
            Set
                Me.despesasField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Unlike despesas, this array has no wrapper: each entry is a sibling reembolso element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("reembolso")>  _
        Public Property reembolso() As reembolso()
            Get
                Return Me.reembolsoField
            End Get
            Set
                Me.reembolsoField = value
            End Set
        End Property
        
        Public Property total() As total
            Get
                Return Me.totalField
            End Get
            Set
                Me.totalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Uses the same wrapped layout as despesas: a faturas element containing one fat child per
        ''' entry.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("fat", IsNullable:=false)>  _
        Public Property faturas() As fat()
            Get
                Return Me.faturasField
            End Get
            Set
                Me.faturasField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Typed as token and held as a single String, unlike infAdic, which can repeat.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property infAdicLT() As String
            Get
                Return Me.infAdicLTField
            End Get
            Set
                Me.infAdicLTField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property infAdicES() As String
            Get
                Return Me.infAdicESField
            End Get
            Set
                Me.infAdicESField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A string array written as one infAdic element per entry, placed between the
        ''' single-valued infAdicES and infAdicAT elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infAdic")>  _
        Public Property infAdic() As String()
            Get
                Return Me.infAdicField
            End Get
            Set
                Me.infAdicField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property infAdicAT() As String
            Get
                Return Me.infAdicATField
            End Get
            Set
                Me.infAdicATField = value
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
    ''' Identifies an intermediario with one identifier that can be either of two element kinds,
    ''' plus a name, IM, municipality code and name, and a TUf value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class intermediario
        
        Private itemField As String
        
        Private itemElementNameField As ItemChoiceType1
        
        Private xNomeField As String
        
        Private imField As String
        
        Private cMunField As String
        
        Private xMunField As String
        
        Private ufField As TUf
        
        ''' <summary>
        ''' The single value is written as a CNPJ or a CPF element, and ItemElementName chooses
        ''' which. Both names use the token type. Assigning Item without also setting
        ''' ItemElementName leaves the enum at its default value, and that default then decides the
        ''' element name.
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
        ''' Never written as its own element. It only steers the element name used for Item, and on
        ''' input the serializer sets it from whichever of the two elements it found.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemElementName() As ItemChoiceType1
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
        
        Public Property IM() As String
            Get
                Return Me.imField
            End Get
            Set
                Me.imField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Typed as token, so leading zeros and digits pass through as text rather than being
        ''' converted to a number.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property cMun() As String
            Get
                Return Me.cMunField
            End Get
            Set
                Me.cMunField = value
            End Set
        End Property
        
        Public Property xMun() As String
            Get
                Return Me.xMunField
            End Get
            Set
                Me.xMunField = value
            End Set
        End Property
        
        ''' <summary>
        ''' An enum is a value type and has no Specified flag here, so a UF element is always
        ''' written, using the default member when it was never set.
        ''' </summary>
        Public Property UF() As TUf
            Get
                Return Me.ufField
            End Get
            Set
                Me.ufField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request wrapper with one solicitacaoInutilizacao payload.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class inutilizacaoRequest
        
        Private solicitacaoInutilizacaoField As solicitacaoInutilizacao
        
        Public Property solicitacaoInutilizacao() As solicitacaoInutilizacao
            Get
                Return Me.solicitacaoInutilizacaoField
            End Get
            Set
                Me.solicitacaoInutilizacaoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Both values are attributes of this element, so it carries no child content. They are
    ''' strings, so number and series formats are not checked here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class inutilizar
        
        Private numeroField As String
        
        Private serieField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property numero() As String
            Get
                Return Me.numeroField
            End Get
            Set
                Me.numeroField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property serie() As String
            Get
                Return Me.serieField
            End Get
            Set
                Me.serieField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Shares the positiveInteger-as-String ordem pattern with faturaCC, paired with a free-text
    ''' descricao.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class observacaoCC
        
        Private ordemField As String
        
        Private descricaoField As String
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger")>  _
        Public Property ordem() As String
            Get
                Return Me.ordemField
            End Get
            Set
                Me.ordemField = value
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
    End Class
    
    ''' <summary>
    ''' Carries the same pedidoStatusLote payload as obterReciboLoteRequest. Only the wrapper type
    ''' tells the two requests apart.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class obterCriticaLoteRequest
        
        Private pedidoStatusLoteField As pedidoStatusLote
        
        Public Property pedidoStatusLote() As pedidoStatusLote
            Get
                Return Me.pedidoStatusLoteField
            End Get
            Set
                Me.pedidoStatusLoteField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Returns a resultadoLote rather than the confirmaLote that obterReciboLoteResponse returns,
    ''' even though both requests send pedidoStatusLote.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class obterCriticaLoteResponse
        
        Private resultadoLoteField As resultadoLote
        
        Public Property resultadoLote() As resultadoLote
            Get
                Return Me.resultadoLoteField
            End Get
            Set
                Me.resultadoLoteField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request wrapper with one pedidoLoteNFSe payload.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class obterLoteNotaFiscalRequest
        
        Private pedidoLoteNFSeField As pedidoLoteNFSe
        
        Public Property pedidoLoteNFSe() As pedidoLoteNFSe
            Get
                Return Me.pedidoLoteNFSeField
            End Get
            Set
                Me.pedidoLoteNFSeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the batch-level resPedidoLoteNFSe, as opposed to the single-note resPedidoNFSe in
    ''' obterNotaFiscalResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class obterLoteNotaFiscalResponse
        
        Private resPedidoLoteNFSeField As resPedidoLoteNFSe
        
        Public Property resPedidoLoteNFSe() As resPedidoLoteNFSe
            Get
                Return Me.resPedidoLoteNFSeField
            End Get
            Set
                Me.resPedidoLoteNFSeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Has the same pedidoNFSe payload as obterNotaFiscalXmlRequest, so one filled pedidoNFSe
    ''' object can be placed in either wrapper.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class obterNotaFiscalRequest
        
        Private pedidoNFSeField As pedidoNFSe
        
        Public Property pedidoNFSe() As pedidoNFSe
            Get
                Return Me.pedidoNFSeField
            End Get
            Set
                Me.pedidoNFSeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Has the same resPedidoNFSe payload type as obterNotaFiscalXmlResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class obterNotaFiscalResponse
        
        Private resPedidoNFSeField As resPedidoNFSe
        
        Public Property resPedidoNFSe() As resPedidoNFSe
            Get
                Return Me.resPedidoNFSeField
            End Get
            Set
                Me.resPedidoNFSeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Identical in shape to obterNotaFiscalRequest; only the wrapper type name differs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class obterNotaFiscalXmlRequest
        
        Private pedidoNFSeField As pedidoNFSe
        
        Public Property pedidoNFSe() As pedidoNFSe
            Get
                Return Me.pedidoNFSeField
            End Get
            Set
                Me.pedidoNFSeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Identical in shape to obterNotaFiscalResponse; only the wrapper type name differs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class obterNotaFiscalXmlResponse
        
        Private resPedidoNFSeField As resPedidoNFSe
        
        Public Property resPedidoNFSe() As resPedidoNFSe
            Get
                Return Me.resPedidoNFSeField
            End Get
            Set
                Me.resPedidoNFSeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Both members are optional, and each is written only when it is not Nothing. Nothing here
    ''' prevents setting both or neither, so the caller decides which one the request carries.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class obterNotasEmPDFRequest
        
        Private pedidoNFSePDFField As pedidoNFSePDF
        
        Private pedidoLoteNFSePDFField As pedidoLoteNFSePDF
        
        Public Property pedidoNFSePDF() As pedidoNFSePDF
            Get
                Return Me.pedidoNFSePDFField
            End Get
            Set
                Me.pedidoNFSePDFField = value
            End Set
        End Property
        
        Public Property pedidoLoteNFSePDF() As pedidoLoteNFSePDF
            Get
                Return Me.pedidoLoteNFSePDFField
            End Get
            Set
                Me.pedidoLoteNFSePDFField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Has only a resPedidoLoteNFSePDF member, so every answer to this operation arrives in that
    ''' one shape, whichever request member was filled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class obterNotasEmPDFResponse
        
        Private resPedidoLoteNFSePDFField As resPedidoLoteNFSePDF
        
        Public Property resPedidoLoteNFSePDF() As resPedidoLoteNFSePDF
            Get
                Return Me.resPedidoLoteNFSePDFField
            End Get
            Set
                Me.resPedidoLoteNFSePDFField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Mirrors obterNotasEmPDFRequest with PNG payload types. Each of the two members is omitted
    ''' when it is Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class obterNotasEmPNGRequest
        
        Private pedidoNFSePNGField As pedidoNFSePNG
        
        Private pedidoLoteNFSePNGField As pedidoLoteNFSePNG
        
        Public Property pedidoNFSePNG() As pedidoNFSePNG
            Get
                Return Me.pedidoNFSePNGField
            End Get
            Set
                Me.pedidoNFSePNGField = value
            End Set
        End Property
        
        Public Property pedidoLoteNFSePNG() As pedidoLoteNFSePNG
            Get
                Return Me.pedidoLoteNFSePNGField
            End Get
            Set
                Me.pedidoLoteNFSePNGField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Has only a resPedidoLoteNFSePNG member, matching the single batch-shaped result of the PDF
    ''' response.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class obterNotasEmPNGResponse
        
        Private resPedidoLoteNFSePNGField As resPedidoLoteNFSePNG
        
        Public Property resPedidoLoteNFSePNG() As resPedidoLoteNFSePNG
            Get
                Return Me.resPedidoLoteNFSePNGField
            End Get
            Set
                Me.resPedidoLoteNFSePNGField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Has the same single pedidoStatusLote payload as obterCriticaLoteRequest.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class obterReciboLoteRequest
        
        Private pedidoStatusLoteField As pedidoStatusLote
        
        Public Property pedidoStatusLote() As pedidoStatusLote
            Get
                Return Me.pedidoStatusLoteField
            End Get
            Set
                Me.pedidoStatusLoteField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Returns the same confirmaLote type as enviarLoteNotasResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class obterReciboLoteResponse
        
        Private confirmaLoteField As confirmaLote
        
        Public Property confirmaLote() As confirmaLote
            Get
                Return Me.confirmaLoteField
            End Get
            Set
                Me.confirmaLoteField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Has the same members and attributes as pedCancelaNFSe. Only the type name differs, so the
    ''' two map to differently named payloads with identical content.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class pedAnulaNFSe
        
        Private cNPJField As String
        
        Private chvAcessoNFSeField As String
        
        Private motivoField As String
        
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
        ''' Renamed to the hyphenated element name. Unlike CNPJ and motivo, it has no token
        ''' DataType, so the value is sent as a plain string.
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
        ''' Mapped to the token type. The text is sent as assigned, so leading or trailing spaces
        ''' are not removed here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property motivo() As String
            Get
                Return Me.motivoField
            End Get
            Set
                Me.motivoField = value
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
    ''' Same shape as pedAnulaNFSe: CNPJ, chvAcessoNFS-e, motivo, a signature and a versao
    ''' attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class pedCancelaNFSe
        
        Private cNPJField As String
        
        Private chvAcessoNFSeField As String
        
        Private motivoField As String
        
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
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property motivo() As String
            Get
                Return Me.motivoField
            End Get
            Set
                Me.motivoField = value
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
    ''' Same shape as pedCancelaNFSe without motivo, so it carries only the CNPJ, the chvAcessoNFS-e
    ''' key, a Signature and versao.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class pedConsultaTrans
        
        Private cNPJField As String
        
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
    ''' Targets a batch by cLote rather than a single note by chvAcessoNFS-e, and otherwise has the
    ''' same CNPJ, Signature and versao layout as the other signed payloads.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     Serializable(),  _
     DebuggerStepThrough(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class pedidoCancelamentoLote
        
        Private cNPJField As String
        
        Private cLoteField As String
        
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
        ''' A plain string with no DataType, sent as assigned and not checked here.
        ''' </summary>
        Public Property cLote() As String
            Get
                Return Me.cLoteField
            End Get
            Set
                Me.cLoteField = value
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
    
End Namespace
