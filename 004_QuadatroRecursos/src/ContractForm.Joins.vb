' Name SearchForm4 fills with a contract number after opening this screen (#1276643738): ContractCodeBox,
' the box every other caller that opens it and hands one number fills (ConsultaForm5, its query screen,
' with column 0 of its row; ReportForm4 with the entry's number).
Partial Public Class ContractForm

    Public ReadOnly Property tn_Busca As System.Windows.Forms.TextBox
        Get
            Return ContractCodeBox
        End Get
    End Property

End Class
