Partial Public NotInheritable Class CriteriaForm

    ' Observation boxes FormHelpers.ShowModalForm locks for a validation kind other than none. No
    ' caller of this program asks such a kind, and this dialog shows none of them.
    Friend txtObservacaoNFCe As New System.Windows.Forms.TextBox
    Friend txtObservacaoConsChequeSERASA As New System.Windows.Forms.TextBox
    Friend txtObservacaoConsSCPC As New System.Windows.Forms.TextBox
    Friend txtObservacaoQuestionario As New System.Windows.Forms.TextBox
    Friend txtObservacaoPagConsWebConfigura As New System.Windows.Forms.TextBox
    Friend txtObservacaoPagConsWebLimite As New System.Windows.Forms.TextBox
    Friend txtObservacaoPagConsWebLote As New System.Windows.Forms.TextBox
    Friend txtObservacaoFarolWEB As New System.Windows.Forms.TextBox
    Friend txtObservacaoSerasaEFinanceiraRecalculo As New System.Windows.Forms.TextBox
    Friend txtObservacaoSerasaEFinanceira As New System.Windows.Forms.TextBox
    Friend txtObservacaoOutros As New System.Windows.Forms.TextBox
End Class
