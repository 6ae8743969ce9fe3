Option Strict On

Partial Public NotInheritable Class NfeGateway

    Partial Public Structure GatewaySettings
        ''' <summary>
        ''' True when the document the settings carry (Endpoint: the callers pass it as the
        ''' CNPJ/CPF) is a CPF, i.e. has 11 digits; the callers pass this as their isCpf argument.
        ''' </summary>
        Public Function IsCpf() As Boolean
            Return Len(NORRARA.Formatacao.So_Numeros(Endpoint, False)) = 11
        End Function
    End Structure

End Class
