' Defines XML-serializable message classes for cancelling an NFS-e.
' CancelarNfseRequestNfseDadosMsg wraps a CancelarNfseEnvio, which wraps the tcPedidoCancelamento
' request, and CancelarNfseRequestNfseCabecMsg wraps a cabecalho header. Each class is an
' anonymous XML type in the namespace named by its XmlType attribute and holds one field behind a
' get/set property with no checks. XmlSerializer builds and reads them through those public
' properties and the implicit parameterless constructor.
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
    Public Class CancelarNfseEnvio

        ''' <summary>
        ''' Stays Nothing unless set. In that case XmlSerializer writes no Pedido element, since no
        ''' IsNullable option is given.
        ''' </summary>
        Private pedidoField As tcPedidoCancelamento

        '''<remarks/>
        Public Property Pedido() As tcPedidoCancelamento
            Get
                Return Me.pedidoField
            End Get
            Set(value As tcPedidoCancelamento)
                Me.pedidoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://nfse.abrasf.org.br")> _
    Public Class CancelarNfseRequestNfseCabecMsg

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

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://nfse.abrasf.org.br")> _
    Public Class CancelarNfseRequestNfseDadosMsg

        ''' <summary>
        ''' The property shares its type's name, so the serialized child element is also named
        ''' CancelarNfseEnvio.
        ''' </summary>
        Private cancelarNfseEnvioField As CancelarNfseEnvio

        '''<remarks/>
        Public Property CancelarNfseEnvio() As CancelarNfseEnvio
            Get
                Return Me.cancelarNfseEnvioField
            End Get
            Set(value As CancelarNfseEnvio)
                Me.cancelarNfseEnvioField = value
            End Set
        End Property
    End Class
End Namespace
