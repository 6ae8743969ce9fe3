' Holds a single infCFSe value for XML serialization, as an anonymous type in the namespace of its
' XmlType attribute. The property only stores and returns the backing field, with no checks.
Imports System.Xml.Serialization

Namespace ws_nfse.rs.caxias.nfse

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://ws.pc.gif.com.br/")> _
    Public Class CFSe

        Private infCFSeField As infCFSe

        '''<remarks/>
        Public Property infCFSe() As infCFSe
            Get
                Return Me.infCFSeField
            End Get
            Set(value As infCFSe)
                Me.infCFSeField = value
            End Set
        End Property
    End Class

End Namespace
