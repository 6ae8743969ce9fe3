''' <summary>
''' Holds one billing item: a base value plus an array of Range parts, where each part's Minimum
''' counts toward the primary sum and its Maximum toward the secondary sum. GrandTotal adds both
''' sums to BaseValue, and a Nothing Parts array adds zero to either sum. GroupByCode merges the
''' parts that share the same Count.
''' </summary>
Public Structure BillingItem
  Public Code As String
  Public Description As String
  Public Unit As String
  Public Tax As StatusCode
  Public Purpose As Quadatro.Recursos.Faturamento.TipoItemFinalidade
  Public BaseValue As Double
  Public Parts() As Range

  Public Function SumSecondary() As Double
    Dim total As Double
    total = 0
    If Parts IsNot Nothing Then
      For Each c As Range In Parts
        total += c.Maximum
      Next
    End If
    SumSecondary = total
  End Function

  Public Function SumPrimary() As Double
    Dim total As Double
    total = 0
    If Parts IsNot Nothing Then
      For Each c As Range In Parts
        total += c.Minimum
      Next
    End If
    SumPrimary = total
  End Function

  Public Function GrandTotal() As Double
    GrandTotal = BaseValue + SumPrimary() + SumSecondary()
  End Function

  Public Function GroupByCode() As Range()
    If Parts Is Nothing OrElse Parts.Length = 0 Then Return New Range() {}
    Dim lst As New List(Of Range)
    ' For each distinct Count, the Minimum and Maximum sums become separate entries, and only sums
    ' above zero are kept. Written as Count, Minimum, Maximum, the parts (1,5,0), (1,3,2) and
    ' (2,0,0) give (1,8,0) and (1,0,2), and Count 2 is dropped.
    For Each c In Parts.Select(Function(x) x.Count).Distinct.ToArray
      Dim valor As Double = (From cp In Parts Where cp.Count = c Select cp.Minimum).Sum
      If valor > 0 Then
        lst.Add(New Range With {.Count = c, .Minimum = valor, .Maximum = 0})
      End If

      Dim percentual As Double = (From cp In Parts Where cp.Count = c Select cp.Maximum).Sum
      If percentual > 0 Then
        lst.Add(New Range With {.Count = c, .Minimum = 0, .Maximum = percentual})
      End If
    Next
    GroupByCode = lst.ToArray
  End Function
End Structure
