Partial Public NotInheritable Class QuoteService

    Partial Public Structure QuoteHeader

        ''' <summary>Sum of the items' totals (quantity times final price).</summary>
        Public Function ItemsTotal() As Decimal
            Dim total As Decimal = 0
            If Items IsNot Nothing Then
                For Each item As QuoteItem In Items
                    total += item.GetTotal()
                Next
            End If
            Return total
        End Function

        Public ReadOnly Property ValorTotalItens As Decimal
            Get
                Return ItemsTotal()
            End Get
        End Property

        ''' <summary>Gives the quote the code chosen when saving.</summary>
        Public Sub ApplyCode(ByVal Code As String)
            QuoteCode = Code
        End Sub

        ''' <summary>Title of the quote for its printout: the client's name, or the code when there is none.</summary>
        Public Function TituloLote(ByRef Titulo As String) As String
            Titulo = If(String.IsNullOrWhiteSpace(ClientName), QuoteCode, ClientName)
            Return Titulo
        End Function
    End Structure

    Partial Public Structure QuoteItem

        ''' <summary>Quantity times final price.</summary>
        Public Function GetTotal() As Decimal
            Return Quantity * FinalPrice
        End Function

        Public ReadOnly Property VlrTotalComercial As Decimal
            Get
                Return GetTotal()
            End Get
        End Property

        ''' <summary>What the item gives away: quantity times the part of the base price not charged.</summary>
        Public ReadOnly Property VlrTotalCortesia As Decimal
            Get
                Return If(BasePrice > FinalPrice, Quantity * (BasePrice - FinalPrice), 0D)
            End Get
        End Property
    End Structure
End Class
