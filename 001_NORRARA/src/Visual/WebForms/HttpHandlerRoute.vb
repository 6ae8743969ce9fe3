' Routes a request to a physical page or handler and hands the route values to it as a query
' string. GetHttpHandler rewrites the current request path to the stored virtual path plus that
' query, then compiles and returns the handler at the path.
Imports System.Web.Routing
Imports System.Web.Compilation
Imports System.Web

#Region "Classe: HttpHandlerRoute"
Namespace Visual.WebForms
    <System.Security.SecuritySafeCritical()>
    Public NotInheritable Class HttpHandlerRoute
        Implements IRouteHandler
        Public Sub New(ByVal virtualPath As String, Optional ByVal extraQuery As String = "")
            _virtualPath = virtualPath
            _extraQuery = extraQuery
        End Sub
        Public Function GetVirtualPath() As String
            Return _virtualPath
        End Function
        Private _virtualPath As String = Nothing
        Private _extraQuery As String = String.Empty
        Public Function GetHttpHandler(ByVal requestContext As RequestContext) As IHttpHandler Implements IRouteHandler.GetHttpHandler
            Dim sb As New System.Text.StringBuilder("?")
            For Each kvp As KeyValuePair(Of String, Object) In requestContext.RouteData.Values
                sb.Append(requestContext.HttpContext.Server.UrlEncode(kvp.Key))
                sb.Append("="c)
                sb.Append(requestContext.HttpContext.Server.UrlEncode(kvp.Value.ToString))
                sb.Append("&"c)
            Next
            If _extraQuery.Length > 0 Then
                sb.Append(_extraQuery)
            Else
                ' Without extra query text, this drops the trailing "&", or the lone "?" when
                ' there are no route values. For example, {id=5} gives "?id=5", and no values
                ' gives an empty query. Extra text "x=1" instead gives "?id=5&x=1".
                sb.Remove(sb.Length - 1, 1)
            End If
            HttpContext.Current.RewritePath(String.Concat(Me._virtualPath, sb))
            ' The instance is built from the plain virtual path, so the query only reaches it
            ' through the rewritten request.
            Return CType(BuildManager.CreateInstanceFromVirtualPath(Me._virtualPath, GetType(IHttpHandler)), IHttpHandler)
        End Function
    End Class
End Namespace
#End Region
