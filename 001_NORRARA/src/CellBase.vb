''' <summary>
''' Base comum das células de texto das colunas do grid (ComboBoxCell, FontStyledTextCell).
''' </summary>
Friend Class CellBase
    Inherits DataGridViewTextBoxCell
End Class
