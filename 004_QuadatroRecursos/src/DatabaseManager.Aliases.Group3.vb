Partial Public NotInheritable Class DatabaseManager

    ''' <summary>Whether the extra databases are in use (BalanceAdjustmentForm's caption); = IsEnabled.</summary>
    Public Function IsActive() As Boolean
        Return Me.IsEnabled()
    End Function

End Class
