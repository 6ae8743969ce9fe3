' Defines XML-serializable message classes for querying an RPS batch. ConsultarLoteRpsEnvio
' carries the provider identification, the batch Protocolo and a Signature, and
' ConsultarLoteRpsRequestNfseCabecMsg wraps a cabecalho header. Each class is an anonymous XML
' type in the namespace of its XmlType attribute. Their fields sit behind plain get/set properties
' that XmlSerializer reads and writes, so element names follow the property names.
Option Explicit On

Imports System.Xml.Serialization
Imports System.Diagnostics
Imports System

Namespace ws_nfse.rs.caxias.nfse


    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://nfse.abrasf.org.br")> _
    Public Class ConsultarLoteRpsEnvio

        Private prestadorField As tcIdentificacaoPrestador

        ''' <summary>
        ''' A plain string with no format or length check. XmlSerializer writes it as element text
        ''' and escapes markup characters.
        ''' </summary>
        Private protocoloField As String

        ''' <summary>
        ''' Serialized under the XML digital-signature namespace set on its property, not the class
        ''' namespace. If it is left Nothing, no Signature element is written.
        ''' </summary>
        Private signatureField As SignatureType

        '''<remarks/>
        Public Property Prestador() As tcIdentificacaoPrestador
            Get
                Return Me.prestadorField
            End Get
            Set(value As tcIdentificacaoPrestador)
                Me.prestadorField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Protocolo() As String
            Get
                Return Me.protocoloField
            End Get
            Set(value As String)
                Me.protocoloField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set(value As SignatureType)
                Me.signatureField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://nfse.abrasf.org.br")> _
    Public Class ConsultarLoteRpsRequestNfseCabecMsg

        Private cabecalhoField As cabecalho

        '''<remarks/>
        Public Property cabecalho() As cabecalho
            Get
                Return Me.cabecalhoField
            End Get
            Set(value As cabecalho)
                Me.cabecalhoField = value
            End Set
        End Property
    End Class

End Namespace
