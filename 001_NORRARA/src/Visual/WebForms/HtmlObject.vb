#Region " Options "

Option Strict On
Option Infer Off
Option Explicit On

#End Region

Namespace Visual.WebForms
    ''' <summary>Cria uma tag 'span' com o texto ou HTML informado</summary>
    <System.Security.SecuritySafeCritical()> _
    Public NotInheritable Class HtmlObject
        Inherits System.Web.UI.HtmlControls.HtmlGenericControl

        ''' <summary>Cria uma tag 'span' com o texto ou HTML informado</summary>
        Public Sub New(ByVal Content As String, Optional ByVal Tag As String = "span")
            MyBase.New([Tag])
            ' InnerHtml is set without encoding, so Content is emitted as markup inside the tag,
            ' which defaults to span.
            Me.InnerHtml = Content
        End Sub

    End Class
End Namespace
