' Names the screens that open this one with its code #1276643818 (ConsultaForm9, its query screen, with
' column 0 of its row; QueryForm14, DocumentEntryForm, LookupForm5, ReportSearchForm) fill: CodeTextBox, whose
' TextChanged loads the record (as RecordImportForm's GetBankCodeBox).
' Also CodeEntryBox (RecordEditForm15), GetCodeTextBox (RecordEditorForm8, ReportForm3), GetReferenceCodeBox
' (RecordEditForm3), SearchCodeBox (ItemSearchForm): each opens this screen with #1276643818 and then hands one
' code, as ControlHandle and RecordForm6 do to CodeTextBox.
' GetBankCodeBox: the name RecordImportForm uses for CodeTextBox (it opens this screen with its dispatcher
' code #1276643818 and hands it the bank layout code).
Partial Public Class RecordEditForm8

    Public Function CodeBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function CodeEntryBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function GetCodeTextBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function GetReferenceCodeBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function SearchCodeBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function GetBankCodeBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

End Class
