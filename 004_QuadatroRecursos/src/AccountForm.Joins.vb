' Names callers fill after opening this screen with its code #1276646888 (ProductForm: a box its lookup
' #1276646888 fills; RecordEditForm2: a box its save checks with this screen's table #1276765666 and key
' criterion #1276648071): tbClientesEnderecosDoc, the key of TBMovimenta (same table and criterion), which
' QueryForm8 fills under its own name.
Partial Public Class AccountForm

    Public Function GetFilterNameTextBox() As System.Windows.Forms.TextBox
        Return tbClientesEnderecosDoc
    End Function

    Public ReadOnly Property CodeBox As System.Windows.Forms.TextBox
        Get
            Return tbClientesEnderecosDoc
        End Get
    End Property

    ' ReportGridForm2 types an account code into this screen under this name: the code box CodeBox
    ' (ProductForm copies an account code into it the same way).
    Public ReadOnly Property AccountCodeTextBox As System.Windows.Forms.TextBox
        Get
            Return CodeBox
        End Get
    End Property

End Class
