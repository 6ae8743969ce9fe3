Partial Public NotInheritable Class PermissionLoader

    Partial Public Structure PermissionRecord

        ''' <summary>The rule's rate as a fraction (its maximum value is a percentage); Nota gets the rule's label.</summary>
        Public Function GetRate(ByRef Nota As String) As Double
            Nota = Label
            Return MaxValue / 100
        End Function
    End Structure
End Class
