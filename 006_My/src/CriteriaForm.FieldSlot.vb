Partial Public NotInheritable Class CriteriaForm

    ''' <summary>
    ''' Numbers 1 to 6 are the criteria fields Field1 to Field6; as a validation kind for
    ''' FormHelpers.ShowModalForm the names pick the observation field that is locked. 0 is none.
    ''' </summary>
    Public Enum FieldSlot
        None = 0
        Nenhum = 0
        NFCe = 1
        ChequeSERASA = 2
        ConsSCPC = 3
        SerasaQuestionario = 4
        SerasaPaginaTresWeb = 5
        SerasaPaginaTresWebLimite = 6
        SerasaPaginaTresWebLote = 7
        FarolWEB = 8
        SerasaEFinanceiraRecalculo = 9
        SerasaEFinanceira = 10
        Outros = 11
    End Enum
End Class
