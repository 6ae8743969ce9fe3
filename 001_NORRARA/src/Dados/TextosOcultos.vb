Namespace Dados

    ''' <summary>
    ''' Resolvedor de textos guardados por chave numérica (BackupTexto.ExtensaoPadrao). Marcador: não decodifica nada,
    ''' devolve "#" seguido da chave.
    ''' </summary>
    Friend Module TextosOcultos

        Friend Function Aspas(ByVal Chave As Integer) As String
            Return "#" & Chave
        End Function

    End Module

End Namespace
