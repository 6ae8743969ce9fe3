' RecordForm8.RunAction fills CAMPOPORCENTAGEM and then calls LoadRecord: LoadRecord's key box is IdTextBox.
Partial Public NotInheritable Class RecordEditForm4

    Public ReadOnly Property CAMPOPORCENTAGEM As NORRARA.Visual.TextBox
        Get
            Return IdTextBox
        End Get
    End Property

End Class
