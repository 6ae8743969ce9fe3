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
    Public Class ConsultarLoteRpsRequest

        ''' <summary>
        ''' Holds the header and data parts of the request. Their element names follow the property
        ''' names nfseCabecMsg and nfseDadosMsg exactly.
        ''' </summary>
        Private nfseCabecMsgField As ConsultarLoteRpsRequestNfseCabecMsg

        ''' <summary>
        ''' Data part of the batch query. Like the header, when it is Nothing XmlSerializer leaves
        ''' the nfseDadosMsg element out instead of writing it empty.
        ''' </summary>
        Private nfseDadosMsgField As ConsultarLoteRpsRequestNfseDadosMsg

        '''<remarks/>
        Public Property nfseCabecMsg() As ConsultarLoteRpsRequestNfseCabecMsg
            Get
                ' The getter only hands back the stored field, so it stays Nothing until a caller
                ' or the deserializer sets it.
                Return Me.nfseCabecMsgField
            End Get
            Set(value As ConsultarLoteRpsRequestNfseCabecMsg)
                ' No validation happens here. XmlSerializer also uses this setter to fill the
                ' header during deserialization.
                Me.nfseCabecMsgField = value
            End Set
        End Property

        '''<remarks/>
        Public Property nfseDadosMsg() As ConsultarLoteRpsRequestNfseDadosMsg
            Get
                Return Me.nfseDadosMsgField
            End Get
            Set(value As ConsultarLoteRpsRequestNfseDadosMsg)
                ' Assigning Nothing drops the data element from the next serialized output.
                Me.nfseDadosMsgField = value
            End Set
        End Property
    End Class

End Namespace
