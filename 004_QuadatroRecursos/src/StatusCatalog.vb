''' <summary>
''' Builds the pick-list strings for statuses and categories, and the labels they show. Each option
''' joins a position number, a separator looked up from StringResources, and the label from the
''' matching Label function, so changing a label also changes the list text. Labels are fetched by
''' integer key on every call, and codes without their own case share the fallback text.
''' </summary>
<System.Security.SecuritySafeCritical()> _
Public NotInheritable Class StatusCatalog

    Public Shared Function StatusOptions() As Collections.Generic.List(Of String)
        ' The leading number is the entry's position in this list, written by hand, not taken from
        ' the StatusCode value.
        Return New List(Of String)( _
            New String() {CStr(0) & StringResources.Lookup(1276641789) & StatusLabel(StatusCode.Agenda), _
            CStr(1) & StringResources.Lookup(1276641789) & StatusLabel(StatusCode.General), _
            CStr(2) & StringResources.Lookup(1276641789) & StatusLabel(StatusCode.Reminders), _
            CStr(3) & StringResources.Lookup(1276641789) & StatusLabel(StatusCode.SupplierPayable), _
            CStr(4) & StringResources.Lookup(1276641789) & StatusLabel(StatusCode.CommissionsPayable), _
            CStr(5) & StringResources.Lookup(1276641789) & StatusLabel(StatusCode.PaymentOrder)})

    End Function

    Public Shared Function StatusLabel(ByVal code As StatusCode) As String
        Select Case code
            Case StatusCode.PaymentOrder : Return StringResources.Lookup(1276843562)

            Case StatusCode.CommissionsPayable : Return StringResources.Lookup(1276843739)

            Case StatusCode.SupplierPayable : Return StringResources.Lookup(1276843715)

            Case StatusCode.Agenda : Return StringResources.Lookup(1276843576)

            Case StatusCode.Reminders : Return StringResources.Lookup(1276843748)

            ' General and any other unlisted code land here, so the General option shows this
            ' fallback text.
            Case Else : Return StringResources.Lookup(1276684478)
        End Select

    End Function

    Public Shared Function CategoryOptions() As Collections.Generic.List(Of String)
        Return New List(Of String)( _
            New String() {CStr(0) & StringResources.Lookup(1276641789) & CategoryLabel(CategoryCode.All), _
            CStr(1) & StringResources.Lookup(1276641789) & CategoryLabel(CategoryCode.Supplier), _
            CStr(2) & StringResources.Lookup(1276641789) & CategoryLabel(CategoryCode.Customer)})
    End Function

    Public Shared Function CategoryLabel(ByVal code As CategoryCode) As String
        Select Case code
            Case CategoryCode.Supplier : Return StringResources.Lookup(1275675747)
            Case CategoryCode.Customer : Return StringResources.Lookup(1275675763)
            ' All takes this branch, as does any code other than Supplier and Customer.
            Case Else : Return StringResources.Lookup(1275675743)
        End Select
    End Function

End Class
