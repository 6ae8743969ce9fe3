' Performs FTP operations over SSL/TLS with credentials supplied once to the constructor. Each
' method builds a new FtpWebRequest with EnableSsl and a NetworkCredential, sets its method from a
' lookup string, and reads the reply's status. There is no state between calls other than the
' credentials, so the methods can be called in any order. Results come back through the return
' value, and server or exception text comes back through the ByRef ErrosRetorno.
Option Strict On

Namespace Rede

''' <summary>Classe permite o envio de dados por FTP em uma conexão segura SSL/TLS.</summary>
<Security.SecuritySafeCritical> Public NotInheritable Class FTP

    Private FTPUsuario As String
    Private FTPSenha As String

    Public Sub New(ByVal Usuario As String, ByVal Senha As String)
        FTPUsuario = Usuario
        FTPSenha = Senha
    End Sub

    ''' <summary>
    ''' Converts the text to bytes with the given encoding and sends it as the request body before
    ''' reading the reply.
    ''' </summary>
    Public Function UploadTexto(ArquivoRemoto As String, Conteudo As String, Optional Encoding As Text.Encoding = Nothing, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            Dim request As Net.FtpWebRequest = CType(Net.WebRequest.Create(ArquivoRemoto), Net.FtpWebRequest)
            request.EnableSsl = True
            request.Method = StringLookup.nw(-1217737711)
            request.Credentials = New Net.NetworkCredential(FTPUsuario, FTPSenha)
            Dim data As Byte() = Conversoes.ConverteStringParaBytes(Conteudo, Nothing, Encoding)
            ' The length must be set before GetRequestStream, because the body is written right
            ' after.
            request.ContentLength = data.Length
            Using requestStream As IO.Stream = request.GetRequestStream
                requestStream.Write(data, 0, data.Length)
            End Using
            ' The status description is returned even on success. Either FileActionOK or
            ' ClosingData counts as a completed upload.
            Using response As Net.FtpWebResponse = CType(request.GetResponse, Net.FtpWebResponse)
                ErrosRetorno = response.StatusDescription
                Return response.StatusCode = Net.FtpStatusCode.FileActionOK OrElse response.StatusCode = Net.FtpStatusCode.ClosingData
            End Using
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Succeeds only when the server replies with FileActionOK.
    ''' </summary>
    Public Function ApagaArquivo(ArquivoRemoto As String, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            Dim request As Net.FtpWebRequest = CType(Net.WebRequest.Create(ArquivoRemoto), Net.FtpWebRequest)
            request.EnableSsl = True
            request.Method = StringLookup.nw(-1217737686)
            request.Credentials = New Net.NetworkCredential(FTPUsuario, FTPSenha)
            Using response As Net.FtpWebResponse = CType(request.GetResponse, Net.FtpWebResponse)
                ErrosRetorno = response.StatusDescription
                Return response.StatusCode = Net.FtpStatusCode.FileActionOK
            End Using
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the body only for the DataAlreadyOpen or OpeningData statuses. Any other status, or an
    ''' empty or whitespace listing, returns Nothing.
    ''' </summary>
    Public Function ListaArquivos(ArquivoRemoto As String, Optional ByRef ErrosRetorno As String = "") As String()
        Try
            Dim request As Net.FtpWebRequest = CType(Net.WebRequest.Create(ArquivoRemoto), Net.FtpWebRequest)
            request.EnableSsl = True
            request.Method = StringLookup.nw(-1217737689)
            request.Credentials = New Net.NetworkCredential(FTPUsuario, FTPSenha)
            Dim response_data As String = String.Empty
            Using response As Net.FtpWebResponse = CType(request.GetResponse, Net.FtpWebResponse)
                Select Case response.StatusCode
                    Case Net.FtpStatusCode.DataAlreadyOpen, Net.FtpStatusCode.OpeningData
                        Using response_stream As IO.Stream = response.GetResponseStream
                            response_data = New IO.StreamReader(response_stream).ReadToEnd
                        End Using
                    Case Else
                        ErrosRetorno = response.StatusDescription
                        Return Nothing
                End Select
            End Using
            If String.IsNullOrWhiteSpace(response_data) Then Return Nothing
            ' Replaces two different separator strings with one common separator so that a single
            ' split yields the entries.
            response_data = Replace(response_data, StringLookup.nw(-1217746913), StringLookup.nw(-1217746898))
            response_data = Replace(response_data, StringLookup.nw(-1217746922), StringLookup.nw(-1217746898))
            Return Texto.SplitStr(response_data, StringLookup.nw(-1217746898), StringComparison.CurrentCultureIgnoreCase)
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return Nothing
        End Try
    End Function

End Class
End Namespace
