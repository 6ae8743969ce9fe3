' Extends the ASP.NET FileUpload control with a server-side check of the posted file and a save
' routine, and adds a RegularExpressionValidator child for the browser side. SaveFile calls
' FileIsOk first and writes only when it passes. FileIsOk accepts a file when its content type and
' name both fit the properties, or else when its extension alone fits. The validator is added on
' Load and configured on PreRender, so property changes made during event handling still reach it.
Imports System.Web.UI.WebControls
Imports System.Text.RegularExpressions

Namespace Visual.WebForms
    <System.Security.SecuritySafeCritical()> _
    Public NotInheritable Class FileUpload
        Inherits System.Web.UI.WebControls.FileUpload

        ''' <summary>
        ''' Created with each instance and shared by the Load and PreRender handlers.
        ''' </summary>
        Private mValidateExtension As RegularExpressionValidator = New RegularExpressionValidator()

        Public Property FormatoArquivo As String = "application/pdf"
        Public Property ExtensaoArquivo As String = ".png"
        Public Property RegExParaValidarExtensaoArquivo As String = "^.*\.(?i)(png)$"
        Public Property MensagemErroValidacaoExtensaoArquivo As String = "Formatos aceitos: PNG"

        ''' <summary>
        ''' Salva um arquivo, caso ele seja válido para o salvamento
        ''' </summary>
        ''' <param name="Directory"></param>
        ''' <param name="NewFileName"></param>
        ''' <param name="ErrorMessage"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function SaveFile(Directory As String, Optional ByVal NewFileName As String = "", Optional ByRef ErrorMessage As String = "") As Boolean
            If (Not FileIsOk(ErrorMessage)) Then
                Return False
            End If

            Directory = Trim(Directory)
            ' The result is joined to the file name by plain concatenation below.
            Directory = Arquivos.AdDirSep(Directory, False, String.Empty, False)

            ' A blank or whitespace-only name falls back to the name the client sent.
            If (Trim(NewFileName) = String.Empty) Then
                NewFileName = Arquivos.RetornaNomeArquivo(MyBase.FileName, True)
            End If
            ' Any file already at the target path is deleted before SaveAs writes there.
            If (Arquivos.ArquivoExiste(Directory & NewFileName, False)) Then
                Arquivos.ApagarArquivo(Directory & NewFileName, False, True, String.Empty)
            End If

            MyBase.PostedFile.SaveAs(Directory & NewFileName)
            Return (Arquivos.ArquivoExiste(Directory & NewFileName, False))
        End Function


        ''' <summary>
        ''' Verifica se o arquivo pode ser salvo, pelo tipo de conteúdo (com o nome conforme RegExParaValidarExtensaoArquivo) ou pela extensão. A verificação da extensão no cliente é feita
        ''' por um controle RegularExpressionValidator, adicionado automaticamente a este controle.
        ''' </summary>
        ''' <param name="ErrorMessage"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function FileIsOk(Optional ByRef ErrorMessage As String = "") As Boolean
            ' Cleared first, so callers see an empty message on success.
            ErrorMessage = String.Empty
            If (Not MyBase.HasFile) Then
                ErrorMessage = "Nenhum arquivo indicado"
                Return False
            ElseIf (MyBase.PostedFile.ContentLength <= 0) Then
                ErrorMessage = "Nenhum arquivo indicado"
                Return False
            End If
            ' Only the content type is lowercased, so FormatoArquivo must be lowercase to match. A
            ' Nothing pattern becomes empty, and an empty pattern matches any name.
            If (MyBase.PostedFile.ContentType.ToLower.Equals(FormatoArquivo) AndAlso
                Regex.IsMatch(MyBase.PostedFile.FileName, If(RegExParaValidarExtensaoArquivo, String.Empty))) Then
                Return True
            Else
                ' Fallback: with the defaults, a post named "foto.PNG" fails the first test unless
                ' its type is "application/pdf". It then passes here if RetornaExtensaoArquivo
                ' yields ".PNG", since both sides are lowercased.
                Dim Extensao As String = Arquivos.RetornaExtensaoArquivo(MyBase.PostedFile.FileName, String.Empty)
                If (Extensao.ToLower = ExtensaoArquivo.ToLower) Then
                    Return True
                Else
                    ErrorMessage = "Arquivo fornecido não corresponde ao tipo PDF"
                    Return False
                End If
            End If
        End Function

        Private Sub FileUpload_Load(sender As Object, e As EventArgs) Handles Me.Load
            Me.Controls.Add(mValidateExtension)
        End Sub

        Private Sub FileUpload_PreRender(sender As Object, e As EventArgs) Handles Me.PreRender
            ' Set at PreRender, after the page has assigned this control's final ID.
            mValidateExtension.ControlToValidate = Me.ID
            mValidateExtension.ValidationExpression = RegExParaValidarExtensaoArquivo
            mValidateExtension.ErrorMessage = MensagemErroValidacaoExtensaoArquivo
        End Sub

    End Class
End Namespace
