' Names QueryListForm (this screen's query screen, #1276646155) and ReportFilterForm7 (a box its lookup
' #1276646155 fills) hand a code in: CodeBox, the key of TBMovimenta, whose TextChanged loads the record.
' Also CodeTextBox (RecordEditForm6, RecordEditForm2, MovementEditForm, SearchForm4, ItemSelectionForm),
' CodigoTextBox (RecordEditorForm), NotesTextBox (ClientRecordForm), CodeField (GridEditForm), LinkedTextBox
' (SelectionForm): each opens this screen with #1276646155 and then hands one code, as BalanceAdjustmentForm,
' DocumentLinkForm and RecordMaintenanceForm3 do to CodeBox. ClientRecordForm reads its box's code from table
' #1276694838 with criterion #1276644309, the table and criterion this form deletes by with CodeBox.
' Code and RecordCode: the names RecordForm7 and RecordForm2 use for the same key box (CodeTextBox, as its
' own GetCodeTextBox).
Partial Public Class RecordEditForm7

    Public Function RegistroATUAL() As NORRARA.Visual.TextBox
        Return CodeBox
    End Function

    Public Function CodeTextBox() As NORRARA.Visual.TextBox
        Return CodeBox
    End Function

    Public Function CodigoTextBox() As NORRARA.Visual.TextBox
        Return CodeBox
    End Function

    Public Function NotesTextBox() As NORRARA.Visual.TextBox
        Return CodeBox
    End Function

    Public Function CodeField() As NORRARA.Visual.TextBox
        Return CodeBox
    End Function

    Public Function LinkedTextBox() As NORRARA.Visual.TextBox
        Return CodeBox
    End Function

    Public Function Code() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function RecordCode() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

End Class
