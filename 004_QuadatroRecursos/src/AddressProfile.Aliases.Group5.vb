Partial Public NotInheritable Class AddressProfile

    ' Other names the report engine (group 5) uses, as in AddressProfile.Aliases.vb: ReadField(name)
    ' reads a field of the company's record (ReportExporter2 fills a document's company data with
    ' it, and ReportBuilder2 under GetField); vcr() is the attachment store (ReportEngine loads and saves label layouts in it).

    Public Function ReadField(ByVal fieldName As String) As String
        Return Me.GetAddressField(fieldName)
    End Function

    Public Function GetField(ByVal fieldName As String) As String
        Return Me.GetAddressField(fieldName)
    End Function

    Public Function vcr() As AttachmentStore
        Return Me.GetAttachmentStore()
    End Function

End Class
