''' <summary>
''' The members of PriceRecalculator's records that the calculations call and no piece of the class
''' declared. Each is written from its caller.
''' </summary>
Partial Public NotInheritable Class PriceRecalculator

    ''' <summary>The two kinds of rate row a product has (the rate table's kind field).</summary>
    Public Enum RateKind
        Primary = 0
        Secondary = 1
    End Enum

    Partial Public Structure RecordReference
        ''' <summary>ResolveRecord leaves Id at 0 when no record matches.</summary>
        Public Function IsValid() As Boolean
            Return Id > 0
        End Function

        ''' <summary>ItemSelectionForm's name for the same test.</summary>
        Public Function Exists() As Boolean
            Return IsValid()
        End Function
    End Structure

    Partial Public Structure Group
        ''' <summary>
        ''' The share of the group's total that falls to one line: the total spread over the lines
        ''' in proportion to each line's quantity times its (unit-converted) amount; when every line
        ''' weighs 0, in equal parts.
        ''' </summary>
        Public Function CalculateItemAmount(ByVal line As ItemLine, ByVal total As Double) As Double
            If Items Is Nothing OrElse Items.Count = 0 Then Return 0
            Dim sum As Double = 0
            For Each item As ItemLine In Items
                sum += item.Quantity * item.Amount
            Next
            If sum = 0 Then Return Math.Round(total / Items.Count, 4)
            Return Math.Round(total * (line.Quantity * line.Amount) / sum, 4)
        End Function
    End Structure

    Partial Public Structure GroupCollection
        ''' <summary>
        ''' The value of a child group: its lines' quantity times amount, summed, times the factor
        ''' read from the parent group.
        ''' </summary>
        Public Function CalculateGroupAmount(ByVal group As Group, ByVal factor As Double) As Double
            Dim sum As Double = 0
            If group.Items IsNot Nothing Then
                For Each item As ItemLine In group.Items
                    sum += item.Quantity * item.Amount
                Next
            End If
            Return Math.Round(sum * factor, 4)
        End Function
    End Structure

    Partial Public Structure SalesSummary
        ''' <summary>The summary's value (ItemSelectionForm reads it as BuildSummary(...).Amount): the
        ''' value-per-quantity average.</summary>
        Public ReadOnly Property Amount As Double
            Get
                Return AverageRatio
            End Get
        End Property
    End Structure

    Partial Public Structure PriceInfo
        ''' <summary>
        ''' The product's recalculated value: for a promoted (composite) product the cost its
        ''' components sum to (Surcharge), otherwise the net value computed from its base value.
        ''' The rates are not applied here: the caller writes PrimaryRate and SecondaryRate to the
        ''' product's rate rows itself.
        ''' </summary>
        Public Function CalculateFinalValue() As Double
            Return Math.Round(If(IsPromoted, Surcharge, ComputedValue), 4)
        End Function
    End Structure

End Class
