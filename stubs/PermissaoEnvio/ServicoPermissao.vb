' Stand-in for the remote permission server that the backup tools (002 and 005) ask before each
' cloud upload, and for the remote token-check API that 002's CredentialsForm calls. Neither
' server can be had here. This stand-in contacts nothing and ALWAYS REFUSES: no authorisation,
' no enabled flag, no bucket. The checks in the callers stay in force.

''' <summary>
''' Servidor de liberação de envio (substituto local que sempre recusa).
''' </summary>
Public NotInheritable Class ServicoPermissao

    Public Const MensagemRecusa As String = "Servidor de liberação indisponível: envio não autorizado."

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Pedido de liberação ou aviso de resultado. Devolve sempre False, sem autorização.
    ''' </summary>
    Public Shared Function Consultar(ByVal endereco As String, ByVal mensagem As String, ByVal comErro As Boolean,
                                     ByRef autorizado As Boolean, ByRef habilitado As Boolean,
                                     ByRef erro As String, ByRef bucket As String) As Boolean
        autorizado = False
        habilitado = False
        bucket = String.Empty
        erro = MensagemRecusa
        Return False
    End Function

    ''' <summary>
    ''' Verificação de token na API remota. Devolve sempre False (não verificado).
    ''' </summary>
    Public Shared Function ValidarToken(ByVal token As String, ByRef possuiRefresh As Boolean, ByRef tokenValido As Boolean,
                                        ByRef info As String, ByRef novoToken As String) As Boolean
        possuiRefresh = False
        tokenValido = False
        novoToken = String.Empty
        info = "Serviço remoto de verificação indisponível."
        Return False
    End Function

End Class
