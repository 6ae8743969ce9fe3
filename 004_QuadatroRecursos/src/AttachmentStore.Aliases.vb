Partial Public NotInheritable Class AttachmentStore

    Partial Public Structure AttachmentRecord
        ''' <summary>
        ''' ReportEngine.SaveModel clears this before filling Code, Content, Date,
        ''' Extension, FileName, Category and Sequencial: the one text field it leaves, FilePath.
        ''' </summary>
        Public Property png As String
            Get
                Return FilePath
            End Get
            Set(value As String)
                FilePath = value
            End Set
        End Property
    End Structure

End Class

Partial Public NotInheritable Class AttachmentStore

End Class
