' RecordData (SharedRecords.vb) as RecordForm14 reads it: an item's rights and a group looked up by code.
Partial Public Structure RecordData

    ''' <summary>The user's rights on the item with this code (an empty entry when none is stored).</summary>
    Public Function GetItemRights(ByVal code As Integer) As ItemFlags
        If Items IsNot Nothing Then
            For Each item As ItemFlags In Items
                If item.Count = code Then Return item
            Next
        End If
        Return New ItemFlags With {.Count = code}
    End Function

    ''' <summary>Whether the user belongs to the group with this code.</summary>
    Public Function IsInGroup(ByVal code As Integer) As Boolean
        If Counters IsNot Nothing Then
            For Each group As Counter In Counters
                If group.Value = code Then Return True
            Next
        End If
        Return False
    End Function

End Structure
