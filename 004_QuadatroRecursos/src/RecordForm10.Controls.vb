' Names ItemSelectionForm uses to fill RecordForm10's keys: the reverse of what RecordForm10
' hands ItemSelectionForm (lk_nivel: box 04 = codativo, 01 = vcodconta, 05 = codigo); the fourth key,
' which it clears, is codconta.
Partial Public NotInheritable Class RecordForm10

    Public Function CodeTextBox() As NORRARA.Visual.TextBox
        Return codativo
    End Function

    Public Function NumberTextBox() As NORRARA.Visual.TextBox
        Return vcodconta
    End Function

    Public Function PeriodTextBox() As NORRARA.Visual.TextBox
        Return codigo
    End Function

    Public Function SearchTextBox() As NORRARA.Visual.TextBox
        Return codconta
    End Function

    ' ReportFilterForm5 fills four boxes: process code, first instalment, series, process
    ' number. Guess: RecordForm10's own lookup order {codativo, codigo, vcodconta, -, codconta}.
    Public Function ProcessCodeBox() As NORRARA.Visual.TextBox
        Return codativo
    End Function

    Public Function InitialPartnerBox() As NORRARA.Visual.TextBox
        Return codigo
    End Function

    Public Function SeriesBox() As NORRARA.Visual.TextBox
        Return vcodconta
    End Function

    Public Function SeriesNameBox() As NORRARA.Visual.TextBox
        Return codconta
    End Function

End Class
