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

    ''' <summary>
    ''' Name ReportBuilder2 uses, with the shape of EncodeImageBase64 (code, sequence,
    ''' wrap, size): the item's image as base64 for an HTML page.
    ''' </summary>
    Public Function pmy(code As String, sequence As Integer, wrap As Boolean, size As Integer) As String
        Return Me.EncodeImageBase64(code, sequence, wrap, size)
    End Function

End Class
