Partial Public NotInheritable Class InstallmentData

    ' Kinds InstallmentData's functions answer with; members are the ones the whole program names
    ' (InstallmentData.PaymentMode.X, InstallmentData.ApprovalStatus.X), values sequential.

    Public Enum PaymentMode
        [None] = 0
        Nenhum = [None]
        Standard
        Editing
        Cash
        Installments
        Installment
        BankAccount
        Primary
        Despesa
        Receita
        Externo
        Interno
        FEIRA
        Pedido
        corte
        acabamento
    End Enum

    Public Enum ApprovalStatus
        [None] = 0
        Approved
        Pending
        Restricted
        Required
        Closed
        Garantia
    End Enum

End Class
