' Cleans a piece of text by passing "/", "<" and ">" to NORRARA.Texto.TrocaPalavraInteiraTodas
' with "-" as the replacement, and "\", "?" and "*" with an empty one, in a fixed order, then
' trimming the result.
Option Strict On
Option Explicit On

Friend NotInheritable Class TextNormalizer


#Region "Limpar Nome"
    Public Shared Function Normalize(ByVal sTexto As String) As String
        sTexto = NomeArq01(sTexto)
        sTexto = NomeArq02(sTexto)
        sTexto = NomeArq03(sTexto)
        Return Trim(sTexto)
    End Function

    Private Shared Function NomeArq01(ByVal sTexto As String) As String
        ' This is the only call here that passes False as the last argument.
        sTexto = NORRARA.Texto.TrocaPalavraInteiraTodas(sTexto, "/", "-", 0, True, False)
        Return sTexto
    End Function

    Private Shared Function NomeArq02(ByVal sTexto As String) As String
        sTexto = NORRARA.Texto.TrocaPalavraInteiraTodas(sTexto, "\", String.Empty, 0, True, True)
        Return sTexto
    End Function

    Private Shared Function NomeArq03(ByVal sTexto As String) As String
        sTexto = NORRARA.Texto.TrocaPalavraInteiraTodas(sTexto, "<", "-", 0, True, True)
        sTexto = NORRARA.Texto.TrocaPalavraInteiraTodas(sTexto, ">", "-", 0, True, True)


        sTexto = NORRARA.Texto.TrocaPalavraInteiraTodas(sTexto, "?", String.Empty, 0, True, True)
        sTexto = NORRARA.Texto.TrocaPalavraInteiraTodas(sTexto, "*", String.Empty, 0, True, True)

        Return sTexto
    End Function
#End Region


End Class
