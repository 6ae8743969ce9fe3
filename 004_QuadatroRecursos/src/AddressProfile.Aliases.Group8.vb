' Names the record/lookup screens (group 8) call on the company's stored values
' (AppSession.Session.FieldValues), handing on to the member that does the work.
Partial Public Class AddressProfile

    ''' <summary>A stored value (entity, key): GetStoredValue's shape (as GetValue/ReadValue/ReadSetting).</summary>
    Public Function ReadConstant(ByVal entity As String, ByVal key As String) As String
        Return GetStoredValue(entity, key)
    End Function

End Class
