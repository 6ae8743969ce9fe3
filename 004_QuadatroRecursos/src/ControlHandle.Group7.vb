Partial Class ControlHandle

    ' Boxes group 7's editors fill under these names after opening this form (declared as the use
    ' shows; no designer of the sources declares them).
    Friend WithEvents TB_CodigoPesq As New NORRARA.Visual.TextBox
    Friend WithEvents NumberBox As New NORRARA.Visual.TextBox
    Friend WithEvents CodeBox As New NORRARA.Visual.TextBox
    Friend WithEvents LoteNumeroBox As New NORRARA.Visual.TextBox
    Friend WithEvents GroupEntryBox As New NORRARA.Visual.TextBox

    Friend Function GetGroupEntryBox() As NORRARA.Visual.TextBox
        Return GroupEntryBox
    End Function

End Class
