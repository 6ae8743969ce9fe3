' Shared helpers for an ASP.NET application build folder paths and URLs, read the request's host,
' set and read cookies, and write messages or files straight to the response. PastaLocal is the
' base that PastaDados, PastaTemp and PastaImagens extend, and PastaConfig extends PastaDados; in
' each, RetornaUrl picks the application's virtual root over its physical folder. Many members
' read HttpContext.Current and so need a live request. RegistraMensagemHttp and both download
' overloads finish with Response.End, so no code after them runs in that request.
Imports System.Security
Imports System.Web
Imports System.Web.HttpContext
Imports System.Web.HttpRuntime
Imports System.Web.UI
Namespace Visual.WebForms
<SecuritySafeCritical()> Public NotInheritable Class ServidorWeb

    Shared ReadOnly Property PastaLocal(Optional ByVal RetornaUrl As Boolean = False) As String
        Get
            ' RetornaUrl picks AppDomainAppVirtualPath (a virtual root such as "/app") over
            ' AppDomainAppPath (the physical folder), and the flag is also forwarded to
            ' Arquivos.AdDirSep.
            If RetornaUrl Then
                Return Arquivos.AdDirSep(HttpRuntime.AppDomainAppVirtualPath, RetornaUrl, String.Empty, False)
            Else
                Return Arquivos.AdDirSep(HttpRuntime.AppDomainAppPath, RetornaUrl, String.Empty, False)
            End If
        End Get
    End Property

    ' /// <summary>
    ' /// Usado para obter a URL da raiz.
    ' /// </summary>
    Public Shared ReadOnly Property BaseUrl() As String
        Get
            Return Current.Request.Url.GetLeftPart(UriPartial.Authority) _
                + VirtualPathUtility.ToAbsolute("~/")
        End Get
    End Property

    Shared ReadOnly Property PastaDados(Optional ByVal RetornaUrl As Boolean = False) As String
        Get
            ' Builds on PastaLocal with the same flag and appends one segment plus "/", so its
            ' result always starts with the PastaLocal path.
            Return (PastaLocal(RetornaUrl) & IIf(RetornaUrl, "dados", "dados") & "/")
        End Get
    End Property

    Shared ReadOnly Property PastaTemp(Optional ByVal RetornaUrl As Boolean = False, Optional ByVal PastaTempComAcessoExterno As Boolean = False) As String
        Get
            ' When PastaTempComAcessoExterno is True the data segment is left out, so the temp
            ' folder sits directly under the application root instead of inside the data folder.
            Return _
                (PastaLocal(RetornaUrl) & IIf(PastaTempComAcessoExterno, String.Empty, ("dados" & "/")) & "temp" & "/" _
                      & IIf(RetornaUrl, "dados", "dados") & "/")
        End Get
    End Property

    Shared ReadOnly Property PastaConfig(Optional ByVal RetornaUrl As Boolean = False) As String
        Get
            ' Builds on PastaDados, so the config folder always lies inside the data folder for
            ' the same RetornaUrl.
            Return _
                PastaDados(RetornaUrl) & "config" & "/" & IIf(RetornaUrl, "dados", "dados") & "/"
        End Get
    End Property

    Shared ReadOnly Property PastaImagens(Optional ByVal RetornaUrl As Boolean = False) As String
        Get
            ' The last two separators come from Constantes.ConstantesComuns.strSeparadorDir rather
            ' than a literal "/".
            Return _
                (PastaLocal(RetornaUrl) & "Classes" & "/" & IIf(RetornaUrl, "dados", "dados") _
                     & Constantes.ConstantesComuns.strSeparadorDir & IIf(RetornaUrl, "dados", "dados") &
                 Constantes.ConstantesComuns.strSeparadorDir)
        End Get
    End Property


    Shared ReadOnly Property DominioURL(Optional ByVal RetornarLinkCompleto As Boolean = False) As String
        'Obtem o dominio da URL Atual
        Get
            ' The HTTP_HOST header is read first; when it is blank, the request's Url.Authority is
            ' used instead.
            Dim DominioAtual As String = Trim(Current.Request.ServerVariables("HTTP_HOST"))
            If DominioAtual = String.Empty Then DominioAtual = Current.Request.Url.Authority
            If RetornarLinkCompleto Then
                ' Scheme, "://", host and ApplicationPath are joined through Arquivos.AdDirSep,
                ' then four Replace calls run in order, each from position 1 over every match, the
                ' last two ignoring case (CompareMethod.Text).
                Return _
                Replace(
                    Replace(
                        Replace(
                            Replace(
                                Arquivos.AdDirSep(Current.Request.Url.Scheme + Uri.SchemeDelimiter + _
                                                  DominioAtual, True, String.Empty, False) + Arquivos.AdDirSep(Current.Request.ApplicationPath, False, String.Empty, False),
                                        "dados",
                                "dados", 1), "dados",
                        "dados", 1), "dados", "dados", 1, , CompareMethod.Text), "dados", "dados", 1, , CompareMethod.Text)
            Else
                ' Without the full link, the port suffix of the request is removed, so "host:8080"
                ' yields "host".
                If (DominioAtual.Contains(":" & Current.Request.Url.Port)) Then _
                    DominioAtual = DominioAtual.Replace(":" & Current.Request.Url.Port, String.Empty)
                Return DominioAtual
            End If
        End Get
    End Property

    Public Shared Sub SetCookie(ByVal Name As String, ByVal Value As String)
        Dim objCookie As New HttpCookie(Name, Value)
        ' A blank value gets an expiry of yesterday, which makes the browser delete the cookie;
        ' any other value expires one day after today's midnight.
        objCookie.Expires =
            DateAdd(DateInterval.Day, (IIf((Trim(Value) = String.Empty), -1, 1)), Date.Now.Date)
        ' Removing first keeps the response from carrying two cookies with the same name.
        Current.Response.Cookies.Remove(Name)
        Current.Response.Cookies.Add(objCookie)
    End Sub

    Public Shared Function GetCookie(ByVal Name As String) As String
        Dim objCookie As HttpCookie = Current.Request.Cookies(Name)
        ' A missing cookie and a cookie without a value both give an empty string, so callers
        ' cannot tell them apart.
        If (objCookie Is Nothing OrElse objCookie.Value Is Nothing) Then
            Return String.Empty
        Else
            Return Trim(objCookie.Value)
        End If
    End Function

    Public Shared Sub RegistraMensagemHttp(ByVal Mensagem As String, ByRef Response As HttpResponse,
                                           Optional ByVal ModoHtml As Boolean = False)
        Try
            With Response
                ' Dropping the filter and the Content-Encoding header stops the plain message from
                ' being sent through compression set earlier or labelled as compressed.
                .Filter = Nothing
                .Headers("Content-Encoding") = String.Empty
                If ModoHtml Then .ContentType = "text/html" _
                    Else .ContentType = "text/plain"
                ' Clear discards anything already buffered, so only Mensagem reaches the client.
                .Clear()
                .Write(Mensagem)
                .End()
            End With
        Catch ex As System.Threading.ThreadAbortException
            ' Response.End raises ThreadAbortException to stop the request; rethrowing it
            ' unchanged keeps the abort from being turned into the generic exception below.
            Throw
        Catch
            ' Any other failure surfaces as a plain Exception whose text is the message. The original
            ' exception is not kept.
            Throw New Exception(Mensagem)
        End Try
    End Sub

    'Retorna a UNC a parti de uma pasta que pode estar localizada dentro das chamadas VirtualPath e AppDomainp
    Public Shared Function ConvertePastaParaUNC(ByVal PastaArquivo As String) As String
        ' The physical application root is matched case-insensitively (Compare 1 is Text) and
        ' replaced by the virtual root passed through Arquivos.AdDirSep; a path outside the root
        ' is left unchanged by this first Replace.
        Return Replace(Replace(PastaArquivo, AppDomainAppPath, Arquivos.AdDirSep(AppDomainAppVirtualPath, True, String.Empty, False), 1, , 1),
                       "dados", "dados")
    End Function

    Public Shared Function ConverteCaminhoRelativoParaAbsoulto(ByVal CaminhoRelativo As String) As String
        ' MapPath resolves "~/" and relative paths against the current request, so it needs a live
        ' HttpContext.
        Return Current.Server.MapPath(CaminhoRelativo)
    End Function

    Public Shared Function ConverteCaminhoAbsoultoParaRelativo(ByVal CaminhoAbsoluto As String) As String
        ' Delegates to ConvertePastaParaUNC, so both give the same result.
        Return ConvertePastaParaUNC(CaminhoAbsoluto)
    End Function

    Public Shared Function GeraTransacaoId(Optional ByVal ParaPedidos As Boolean = True,
                                           Optional ByVal Sufixo As Integer = 0) As String
        ' Now is read once so every part comes from the same instant. The ID is year, month, day,
        ' "_", hour, minute, second, ".", milliseconds, "_", the client IP, ".pg." or ".pc.", then
        ' Sufixo only when above zero; Sufixo 3 appends "3" and 0 appends nothing.
        Dim data As Date = DateTime.Now
        Return (Formatacao.ImpZeros(data.Year.ToString(), 4, False, True, False) _
                & Formatacao.ImpZeros(data.Month.ToString(), 2, False, True, False) _
                & Formatacao.ImpZeros(data.Day.ToString(), 2, False, True, False) + "_" _
                & Formatacao.ImpZeros(data.Hour.ToString(), 2, False, True, False) _
                & Formatacao.ImpZeros(data.Minute.ToString(), 2, False, True, False) _
                & Formatacao.ImpZeros(data.Second.ToString(), 2, False, True, False) + "." _
                & Formatacao.ImpZeros(data.Millisecond.ToString(), 3, False, True, False) + "_" _
                & Current.Request.UserHostAddress & IIf(ParaPedidos, ".pg.", ".pc.") _
                & IIf((Sufixo <= 0), String.Empty, Sufixo.ToString))
    End Function

    Public Shared Sub RegistraMsgBoxClientSide(ByRef Pagina As Page, ByVal Mensagem As String)
        ' The fixed type and key "MENSAGEM" mean a second registration on the same page is
        ' ignored, so only the first message per request shows. Escaping single quotes keeps a
        ' quote in the message from ending the JavaScript string early.
        Pagina.ClientScript.RegisterStartupScript(GetType(String), "MENSAGEM",
                                                  "<script language='javascript'>alert('" _
                                                  & Replace(Mensagem, "'", "\'") & "');</script>", False)
    End Sub

    Public Shared Sub RegistraArquivoDinamicoParaDownload(ByVal NomeArquivo As String, ByVal Conteudo As String,
                                                          Optional ByVal Encoding As String = "utf-8")
        ' The text becomes bytes through Conversoes.ConverteStringParaBytes; Encoding is only
        ' passed on to set the response's content encoding.
        RegistraArquivoDinamicoParaDownload(NomeArquivo, Conversoes.ConverteStringParaBytes(Conteudo, Nothing, Nothing), Encoding)
    End Sub

    Public Shared Sub RegistraArquivoDinamicoParaDownload(ByVal NomeArquivo As String, ByVal Conteudo As Byte(),
                                                          Optional ByVal Encoding As String = "utf-8")
        ' NomeArquivo goes into the header as given; "attachment" makes the browser offer a
        ' download instead of showing the content.
        Current.Response.AddHeader("content-disposition", "attachment;filename=" + NomeArquivo)
        Dim sTipoMime As String = "application/octet-stream"
        ' The extension is trimmed and lowercased before matching. Unknown extensions fall back to
        ' application/octet-stream.
        Select Case LCase(Trim(Arquivos.RetornaExtensaoArquivo(NomeArquivo, String.Empty)))
            Case ".asf"
                sTipoMime = "video/x-ms-asf"
            Case ".avi"
                sTipoMime = "video/avi"
            Case ".doc"
                sTipoMime = "application/msword"
            Case ".docx"
                sTipoMime = "application/msword"

            Case ".xls"
                sTipoMime = "application/vnd.ms-excel"
            Case ".xlsx"
                sTipoMime = "application/vnd.ms-excel"

            Case ".zip"
                sTipoMime = "application/zip"

            Case ".rar"
                sTipoMime = "application/zip"

            Case ".exe"
                sTipoMime = "application/x-msdownload"

            Case ".gif"
                sTipoMime = "image/gif"

            Case ".jpg", ".jpeg"
                sTipoMime = "image/jpeg"
            Case ".pdf"
                sTipoMime = "application/pdf"
            Case ".mpg"
                sTipoMime = "video/mpeg"
            Case ".mpeg"
                sTipoMime = "video/mpeg"
            Case ".ppt"
                sTipoMime = "application/vnd.ms-powerpoint"
            Case ".pptx"
                sTipoMime = "application/vnd.ms-powerpoint"

            Case ".tiff", ".tif"
                sTipoMime = "image/tiff"
            Case ".wav"
                sTipoMime = "audio/x-wav"
            Case ".wmv"
                sTipoMime = "video/x-ms-wmv"
            Case ".txt"
                sTipoMime = "text/plain"
            Case Else
                sTipoMime = "application/octet-stream"
        End Select
        Current.Response.ContentType = sTipoMime
        ' GetEncoding throws for an unknown encoding name; BinaryWrite sends the bytes as they
        ' are, so this setting does not re-encode them.
        Current.Response.ContentEncoding = Text.Encoding.GetEncoding(Encoding)
        Current.Response.BinaryWrite(Conteudo)
        ' End stops the request here, so nothing written afterwards is sent.
        Current.Response.End()
    End Sub

    '' Retorna IP do Cliente
    Public Shared Function IpCliente(Optional ByVal Descritivo As Boolean = False) As String
        ' With Descritivo the address gets a label and the server's current date and time;
        ' otherwise only the bare address is returned.
        Return IIf(Descritivo, ("IP do Cliente: " & Current.Request.UserHostAddress & " - Data/Hora: " & Now.ToString),
                   Current.Request.UserHostAddress)
    End Function


    Public Shared Sub AguardaLiberarArquivo(ByVal sArquivo As String, ByRef ErrosRetorno As String)
    End Sub

End Class
End Namespace
