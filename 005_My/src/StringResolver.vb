''' <summary>
''' Textos ocultos desta parte (chaves numéricas). Marcador: não decodifica nada, devolve
''' "#" &amp; chave.
''' </summary>
Friend NotInheritable Class StringResolver

    Private Sub New()
    End Sub

    Public Shared Function Lookup(ByVal chave As Integer) As String
        Return "#" & chave
    End Function

End Class
