Partial Public NotInheritable Class NfseGateway

    ''' <summary>Kind of request TryTransmitInvoice sends (NfeGateway picks Standard or Alternate).</summary>
    Public Enum RequestKind
        [Standard] = 0
        [Alternate] = 1
    End Enum

End Class
