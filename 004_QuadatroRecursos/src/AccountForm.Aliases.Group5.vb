''' <summary>
''' The name under which group 5's ReportGridForm2 types an account code into this screen: the code
''' box group 4 names CodeBox (ProductForm copies an account code into it the same way).
''' </summary>
Partial Public NotInheritable Class AccountForm

    Public ReadOnly Property AccountCodeTextBox As System.Windows.Forms.TextBox
        Get
            Return CodeBox
        End Get
    End Property

End Class
