''' <summary>
''' SelectionForm opens AppHost.AppSession.AddressForm as the address dialog (LoadAddress, Confirmed,
''' Street...). AddressForm is the country register; the address dialog of the editors is ClientRecord
''' (AppHost.AppSession.AddressEditor). These names fail, so the mismatch shows where it is used.
''' </summary>
Partial Public Class AddressForm

    Private Shared Function NaoEDialogo(ByVal nome As String) As NotSupportedException
        Return New NotSupportedException("AddressForm." & nome & ": AddressForm is the country register, the address dialog is ClientRecord")
    End Function

    Public Sub LoadAddress(ByVal street As String, ByVal number As String, ByVal complement As String, ByVal district As String, ByVal city As String, ByVal zipCode As String, ByVal state As String, ByVal country As String, ByVal notes As String, ByVal ibgeCode As Integer, ByVal title As String)
        Throw NaoEDialogo("LoadAddress")
    End Sub

    Public ReadOnly Property Confirmed As Boolean
        Get
            Throw NaoEDialogo("Confirmed")
        End Get
    End Property

    Public ReadOnly Property Street As String
        Get
            Throw NaoEDialogo("Street")
        End Get
    End Property

    Public ReadOnly Property Number As String
        Get
            Throw NaoEDialogo("Number")
        End Get
    End Property

    Public ReadOnly Property Complement As String
        Get
            Throw NaoEDialogo("Complement")
        End Get
    End Property

    Public ReadOnly Property District As String
        Get
            Throw NaoEDialogo("District")
        End Get
    End Property

    Public ReadOnly Property City As String
        Get
            Throw NaoEDialogo("City")
        End Get
    End Property

    Public ReadOnly Property PostalCode As String
        Get
            Throw NaoEDialogo("PostalCode")
        End Get
    End Property

    Public ReadOnly Property State As String
        Get
            Throw NaoEDialogo("State")
        End Get
    End Property

    Public ReadOnly Property Country As String
        Get
            Throw NaoEDialogo("Country")
        End Get
    End Property

    Public ReadOnly Property Notes As String
        Get
            Throw NaoEDialogo("Notes")
        End Get
    End Property

    Public ReadOnly Property IbgeCode As Integer
        Get
            Throw NaoEDialogo("IbgeCode")
        End Get
    End Property

End Class
