''' <summary>
''' Tabela de textos ocultos desta parte (chaves numéricas). Marcador: não decodifica nada,
''' devolve "#" &amp; chave.
''' </summary>
Friend NotInheritable Class StringTable

    Private Sub New()
    End Sub

    Public Shared Function je(ByVal chave As Integer) As String
        Return "#" & chave
    End Function

    Public Shared Function GetText(ByVal chave As Integer) As String
        Return je(chave)
    End Function

    Public Shared Function GetString(ByVal chave As Integer) As String
        Return je(chave)
    End Function

End Class
