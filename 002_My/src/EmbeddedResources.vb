''' <summary>
''' Loads images, icons, bytes, text and files embedded in this library's assembly through
''' NORRARA.Recursos.
''' </summary>
Public NotInheritable Class EmbeddedResources
    Inherits NORRARA.ResLib

    ''' <summary>
    ''' Looks the name up in this assembly through RecBytes and returns the resulting stream; any
    ''' error text from NORRARA.Recursos comes back through strErro.
    ''' </summary>
    Public Shared Function OpenResourceStream(strNome As String, ByRef strErro As String) As System.IO.Stream
        Return NORRARA.Recursos.RecBytes(strNome, strErro, System.Reflection.Assembly.GetExecutingAssembly())
    End Function

    ''' <summary>
    ''' Passes the name and this assembly to RecArquivo; the sub returns nothing, so strErro is the
    ''' only way the caller learns how it went.
    ''' </summary>
    Public Shared Sub ExtractResourceFile(strNome As String, ByRef strErro As String)
        Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        NORRARA.Recursos.RecArquivo(strNome, strErro, asm)
    End Sub

    ''' <summary>
    ''' Tries this assembly first. When that gives no image, it calls RecImagem again with a null
    ''' assembly, and NORRARA.Recursos decides what that second lookup searches. iTamanho is passed
    ''' through unchanged.
    ''' </summary>
    Public Shared Function LoadResourceImage(strNome As String, iTamanho As Short) As System.Drawing.Image
        Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Dim img As System.Drawing.Image = NORRARA.Recursos.RecImagem(strNome, asm, iTamanho)
        If img IsNot Nothing Then
            Return img
        Else
            asm = Nothing
            Return NORRARA.Recursos.RecImagem(strNome, asm, iTamanho)
        End If
    End Function

    ''' <summary>
    ''' Uses the same two-step lookup as LoadResourceImage, but for icons: this assembly first, then
    ''' a retry with a null assembly.
    ''' </summary>
    Public Shared Function LoadResourceIcon(strNome As String, iTamanho As Short) As System.Drawing.Icon
        Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Dim ico As System.Drawing.Icon = NORRARA.Recursos.RecIcone(strNome, asm, iTamanho)
        If ico IsNot Nothing Then
            Return ico
        Else
            asm = Nothing
            Return NORRARA.Recursos.RecIcone(strNome, asm, iTamanho)
        End If
    End Function

    Public Shared Function LoadResourceBytes(strNome As String) As Byte()
        Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Return NORRARA.Recursos.RecDados(strNome, asm)
    End Function

    ''' <summary>
    ''' bFlag and encoding go straight to RecTexto, which defines their effect.
    ''' </summary>
    Public Shared Function LoadResourceText(strNome As String, bFlag As Boolean, encoding As System.Text.Encoding) As String
        Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Return NORRARA.Recursos.RecTexto(strNome, asm, bFlag, encoding)
    End Function
End Class
