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
    Public Class CancelarNfseRequest

        ''' <summary>
        ''' Pairs the header and data wrappers. XmlSerializer uses the property names nfseCabecMsg
        ''' and nfseDadosMsg as element names.
        ''' </summary>
        Private nfseCabecMsgField As CancelarNfseRequestNfseCabecMsg

        ''' <summary>
        ''' Data part of the cancel request. While it is Nothing, XmlSerializer writes no
        ''' nfseDadosMsg element, because no IsNullable setting is given.
        ''' </summary>
        Private nfseDadosMsgField As CancelarNfseRequestNfseDadosMsg

        '''<remarks/>
        Public Property nfseCabecMsg() As CancelarNfseRequestNfseCabecMsg
            Get
                ' No header is created on demand, so a new request returns Nothing here until one
                ' is assigned.
                Return Me.nfseCabecMsgField
            End Get
            Set(value As CancelarNfseRequestNfseCabecMsg)
                ' The value is stored without any check. XmlSerializer also calls this setter when
                ' it reads XML into this type.
                Me.nfseCabecMsgField = value
            End Set
        End Property

        '''<remarks/>
        Public Property nfseDadosMsg() As CancelarNfseRequestNfseDadosMsg
            Get
                Return Me.nfseDadosMsgField
            End Get
            Set(value As CancelarNfseRequestNfseDadosMsg)
                ' Each part is set on its own, so changing the data never touches the header
                ' already set.
                Me.nfseDadosMsgField = value
            End Set
        End Property
    End Class
End Namespace
