' Checks an XML file against an XSD schema and turns objects into XML strings and back with
' XmlSerializer. Validation runs while the reader loads the document, so any schema or parsing
' error ends in the Catch, which hands its message back through ErrorMessage and returns False.
Imports System.Security
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports System.IO

<Security.SecuritySafeCritical()> Public NotInheritable Class XPath

    Public Function Validate(ByVal XmlFile As String, ByVal XsdFile As String, Optional ByRef ErrorMessage As String = "") As Boolean
        Try
            Dim XmlReaderSetting As New XmlReaderSettings
            ' Passing Nothing as the namespace makes the schema's own targetNamespace apply.
            XmlReaderSetting.Schemas.Add(Nothing, XsdFile)
            XmlReaderSetting.ValidationType = ValidationType.Schema
            ' The settings have no event handler, so a schema error during Load throws instead of
            ' only being reported.
            Using vXmlReader As XmlReader = XmlReader.Create(XmlFile, XmlReaderSetting)
                Dim vXmlDocument As New XmlDocument()
                vXmlDocument.Load(vXmlReader)
                Dim eventHandler As New ValidationEventHandler(AddressOf ValidationEventHandler)
                vXmlDocument.Validate(eventHandler)
                Return True
            End Using
        Catch ex As Exception
            ErrorMessage = ex.Message
            Return False
        End Try
    End Function

    Public Shared Sub ValidationEventHandler(ByVal sender As Object, ByVal e As ValidationEventArgs)
    End Sub

    Public Shared Function Deserialize(Of T As Class)(input As String) As T
        Dim ser As New XmlSerializer(GetType(T))
        Using sr As TextReader = New StringReader(input)
            Return CType(ser.Deserialize(sr), T)
        End Using
    End Function

    Public Shared Function Serialize(Of T)(ObjectToSerialize As T) As String
        ' The runtime type is used, so a derived instance serializes as itself, and a Nothing
        ' argument throws here.
        Dim ser As New XmlSerializer(ObjectToSerialize.GetType)
        Using sw As TextWriter = New StringWriter()
            ser.Serialize(sw, ObjectToSerialize)
            Return sw.ToString()
        End Using
    End Function
End Class
