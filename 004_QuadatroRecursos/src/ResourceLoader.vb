Imports System.Data.SqlClient
Imports NORRARA.Objetos
Imports System.IO
Imports System.Reflection
Imports NORRARA

''' <summary>
''' Shared helpers that load resources through NORRARA.Recursos, bound to this assembly.
''' </summary>
Public NotInheritable Class ResourceLoader
    Inherits ResLib

    Public Shared Function LoadResourceStream(Arquivo As String, ByRef TipoArquivo As String) As Stream
        Return NORRARA.Recursos.RecBytes(Arquivo, TipoArquivo, Assembly.GetExecutingAssembly)
    End Function

    Public Shared Sub ExtractResourceFile(Arquivo As String, ByRef TipoArquivo As String)
        NORRARA.Recursos.RecArquivo(Arquivo, TipoArquivo, Assembly.GetExecutingAssembly)
    End Sub

    ''' <summary>
    ''' Looks in this assembly first and calls again with Nothing as the assembly only when the
    ''' first lookup returns Nothing; LoadIcon follows the same fallback.
    ''' </summary>
    Public Shared Function LoadImage(Arquivo As String, NumPixel As Short) As Drawing.Image
        Dim im As Drawing.Image
        im = NORRARA.Recursos.RecImagem(Arquivo, Assembly.GetExecutingAssembly, NumPixel)
        If im IsNot Nothing Then Return im
        Return NORRARA.Recursos.RecImagem(Arquivo, Nothing, NumPixel)
    End Function

    Public Shared Function LoadIcon(Arquivo As String, NumPixel As Short) As Drawing.Icon
        Dim ic As Drawing.Icon
        ic = NORRARA.Recursos.RecIcone(Arquivo, Assembly.GetExecutingAssembly, NumPixel)
        If ic IsNot Nothing Then Return ic
        Return NORRARA.Recursos.RecIcone(Arquivo, Nothing, NumPixel)
    End Function

    Public Shared Function LoadBytes(Arquivo As String) As Byte()
        Return NORRARA.Recursos.RecDados(Arquivo, Assembly.GetExecutingAssembly)
    End Function

    Public Shared Function LoadText(Arquivo As String, Segura As Boolean, CodWeb As Text.Encoding) As String
        Return NORRARA.Recursos.RecTexto(Arquivo, Assembly.GetExecutingAssembly, Segura, CodWeb)
    End Function

    ''' <summary>
    ''' The key is "I" plus the number run through ImpZeros with width 3, the same key form
    ''' LoadImageList uses, so both resolve the same icons.
    ''' </summary>
    Public Shared Function LoadNumberedIcon(Num As Integer, NumPixel As Short) As Drawing.Icon
        Return LoadIcon("I" & Formatacao.ImpZeros(CStr(Num), 3, False, True, False), NumPixel)
    End Function

    ''' <summary>
    ''' Clears the list and sets a 32-bit color depth and a square NumPixel size before anything is
    ''' added. It then adds icons for 1 to 82 under their "I" keys, so callers can look them up by
    ''' key. On an exception the error is shown and False is returned, and the list may be only
    ''' partly filled.
    ''' </summary>
    Public Shared Function LoadImageList(ByRef Lista As ImageList, NumPixel As Short, CarregaBlank As Boolean) As Boolean
        Try
            Dim Cont As Integer, Key As String

            Lista.ColorDepth = ColorDepth.Depth32Bit
            Lista.Images.Clear()
            Lista.ImageSize = New Size(NumPixel, NumPixel)

            'Cria uma lista de icones
            For Cont = 1 To 82
                Key = "I" & Formatacao.ImpZeros(CStr(Cont), 3, False, True, False)
                Lista.Images.Add(Key, LoadIcon(Key, NumPixel))
            Next

            ' The optional extra entry is loaded at size 0 and stored under the key
            ' "DFWCarrega.gif".
            If CarregaBlank Then Lista.Images.Add("DFWCarrega.gif", LoadIcon("_1qcbtpb.ico", 0))

            Return True

        Catch ex As Exception
            Geral.ExibeErros(ex, String.Empty)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The reseller is checked before the system, so a Torrovel licence shows its own logo over the
    ''' system logo; with no match the result is Nothing.
    ''' </summary>
    Public Shared Function LoadBrandLogo(Sistema As Licencas.Lorrania.Sistemas, Revenda As Licencas.Lorrania.Revendas) As Drawing.Image
        Select Case Revenda
            Case Licencas.Lorrania.Revendas.Torrovel : Return LoadImage("Torrovel.png", 0)
        End Select
        Select Case Sistema
            Case Licencas.Lorrania.Sistemas.Quadatro : Return LoadImage("Quadatro.png", 0)
        End Select
        Return Nothing
    End Function
End Class
