' Wraps one HtmlAgilityPack document for its whole life. The constructor parses a string, Abrir
' replaces the document by loading a file, the two properties read its plain text or its markup,
' and Salvar writes it back; both file methods report failure through ErrosRetorno and False
' instead of throwing.
Imports HtmlAgilityPack

<System.Security.SecuritySafeCritical()>
Public NotInheritable Class ArquivosHtml
    Private mHtmlDoc As HtmlDocument = Nothing

    Public Sub New(TextoHtml As String)
        mHtmlDoc = New HtmlDocument()
        mHtmlDoc.LoadHtml(TextoHtml)
    End Sub

    Public Function Abrir(Arquivo As String, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            ' The old document is dropped before Load runs, so a failed load leaves an empty
            ' document in place, not the previous one.
            mHtmlDoc = New HtmlDocument()
            mHtmlDoc.Load(Arquivo)
            Return True
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        End Try
    End Function

    Public ReadOnly Property Text As String
        Get
            Return Texto.Trim(mHtmlDoc.DocumentNode.InnerText)
        End Get
    End Property

    Public ReadOnly Property Html As String
        Get
            Return mHtmlDoc.DocumentNode.OuterHtml
        End Get
    End Property

    Public Function Salvar(Arquivo As String, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            mHtmlDoc.Save(Arquivo)
            Return True
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        End Try
    End Function


End Class
