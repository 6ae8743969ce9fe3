''' <summary>
''' Names SearchForm4's pieces call that no piece declares: the grid's cell-change handler
''' (OnCellValueChanged, same shape) under the other names the pieces use.
''' </summary>
Partial Public Class SearchForm4

    Private Sub OnItemCellChanged(ByVal row As Integer, ByVal col As Integer, ByVal enteredCode As Boolean)
        OnCellValueChanged(row, col, enteredCode)
    End Sub

    Private Sub AfterCellEdit(ByVal row As Integer, ByVal col As Integer, ByVal enteredCode As Boolean)
        OnCellValueChanged(row, col, enteredCode)
    End Sub

End Class


''' <summary>ProductForm compares the licensed edition with EstruturaCarrocas.Pecas: declared nowhere;
''' first member = 0 (no value shown by the code).</summary>
Public Enum EstruturaCarrocas
    Pecas = 0
End Enum
