' Names EntryForm (TB_CodigoPesq), RecordEditForm10 (NumberBox), RecordEntryForm2 (CodeBox) and RecordEditForm3
' (LoteNumeroBox, GetGroupEntryBox; grid menu caption #1276643783) fill after opening this screen with
' #1276643783: CodeTextBox, the key of TBMovimenta (table #1276706590, criterion #1276644309 & Val(code)),
' whose TextChanged loads the record, as RecordMaintenanceForm8 and ConsultaForm4 hand it. Each caller's box or
' grid column is filled by the lookup #1276643783 and read/checked in table #1276706590 with that criterion.
Partial Class ControlHandle

    Public Function TB_CodigoPesq() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function NumberBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function CodeBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function LoteNumeroBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function GetGroupEntryBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

End Class
