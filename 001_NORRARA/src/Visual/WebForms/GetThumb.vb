#Region " Option Settings "

Option Explicit On
Option Strict On
Option Infer On

#End Region

Namespace Visual.WebForms

    ''' <summary>Objeto para geração de miniaturas de imagens</summary>
    <System.Security.SecuritySafeCritical()> _
    Public NotInheritable Class GetThumb


        ''' <summary>
        ''' Cria o código-fonte da miniatura de uma imagem 
        ''' localizada no endereço definido
        ''' </summary>
        ''' <remarks>
        ''' Se a imagem não for encontrada ou caso o sistema 
        ''' em uso não seja Windows, irá retornar  uma string vazia.
        ''' </remarks>
        Public Function CriaMiniaturaImagem(ByVal Arquivo As String, _
                                            Optional ByVal Width As Integer = 0, _
                                            Optional ByVal Height As Integer = 0, _
                                            Optional ByRef ErrosRetorno As String = "", _
                                            Optional ByVal Background As System.Drawing.KnownColor = System.Drawing.KnownColor.White) _
                                            As String
            Try
                Dim sRetErro As String = String.Empty
                ' Arquivo is a virtual path mapped through Server.MapPath, so a current HTTP
                ' request is required.
                Dim vImage As System.Drawing.Image = Imagens.GerarMiniaturaImagem(System.Web.HttpContext.Current.Server.MapPath(Arquivo), Width, Height, sRetErro, Background)
                ' A Nothing image means the helper failed; its message is passed back to the
                ' caller.
                If vImage Is Nothing Then
                    ErrosRetorno = sRetErro
                    Return String.Empty
                End If

                ' True only for sources ending in .png or .gif. The value is passed to the
                ' converter as its last argument.
                Dim bSaveJpeg As Boolean = (NORRARA.Arquivos.RetornaExtensaoArquivo(Arquivo, String.Empty) = ".png" OrElse NORRARA.Arquivos.RetornaExtensaoArquivo(Arquivo, String.Empty) = ".gif")

                Dim sHtml As String = NORRARA.Imagens.ConverteImagemParaBase64Html(vImage, False, String.Empty, Width, bSaveJpeg)

                ' The thumbnail is disposed once converted; the returned HTML is a separate
                ' string.
                vImage.Dispose()
                vImage = Nothing

                Return sHtml

            Catch ex As Exception
                ErrosRetorno = ex.ToString
                Return String.Empty
            End Try

        End Function

        ''' <summary>
        ''' Cria o código-fonte da miniatura de uma imagem 
        ''' localizada no endereço definido
        ''' </summary>
        ''' <remarks>
        ''' Se a imagem não for encontrada ou caso o sistema 
        ''' em uso não seja Windows, irá retornar  uma string vazia.
        ''' </remarks>
        Public Function CriaMiniaturaImagem(ByVal Imagem As System.Drawing.Image, _
                                            Optional ByVal Width As Integer = 0, _
                                            Optional ByVal Height As Integer = 0, _
                                            Optional ByRef ErrosRetorno As String = "", _
                                            Optional ByVal Background As System.Drawing.KnownColor = System.Drawing.KnownColor.White) _
                                            As String
            Try
                ' Always False in this overload, unlike the path-based one.
                Dim bSaveJpeg As Boolean = False

                Dim sRetErro As String = String.Empty
                Dim vImage As System.Drawing.Image = Nothing
                ' With both sizes zero, the caller's own image is converted as it is, without
                ' making a thumbnail.
                If Width = 0 AndAlso Height = 0 Then
                    vImage = Imagem
                Else
                    vImage = Imagens.GerarMiniaturaImagem(Imagem, Width, Height, sRetErro, Background)
                End If
                If vImage Is Nothing Then
                    ErrosRetorno = sRetErro
                    Return String.Empty
                End If

                Dim sHtml As String = Imagens.ConverteImagemParaBase64Html(vImage, False, String.Empty, Width, bSaveJpeg)

                ' When no size was given, this disposes the caller's image, so the caller must not
                ' use it after this call.
                vImage.Dispose()
                vImage = Nothing

                Return sHtml

            Catch ex As Exception
                ErrosRetorno = ex.ToString
                Return String.Empty
            End Try

        End Function
    End Class

End Namespace
