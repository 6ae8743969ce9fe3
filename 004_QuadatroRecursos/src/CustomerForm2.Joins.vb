' Names the report and query screens fill after opening this screen (title #1276645522, the code its own lookup and
' the dispatcher use for it): the key box CodeTextBox, whose TextChanged loads the record. The other callers
' with that title fill CodeTextBox/CodeBox the same way; QueryForm23's GetCompanyBox is a numeric code.
' Also CodeBox (RecordEditForm4, RecordEntryForm2, TaskForm, CalendarReportForm, FreightReportForm, ReportSearchForm5,
' ReportQueryForm3, RecordMaintenanceForm3, F_doc, QueryForm11; RecordEditorForm6's grid menu: caption #1276645522,
' column 0, as RecordEditorForm3's menu hands it to CodeTextBox), Id (EntryEditForm) and NumberTextBox (ConfigForm):
' each opens this screen with #1276645522 and then hands one code, as RecordEditForm6/ItemRegistrationForm2 do
' to CodeTextBox.
Partial Public Class CustomerForm2

    Public Function CustomerCodeBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function CustomerCodeTextBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function IdTextBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function NameBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function CodeBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function Id() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function NumberTextBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    ' Names the record, lookup and consulta screens use for the same key box.
    Public Function Code() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function CustomerCode() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function CodeText() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function TextBoxCode() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

End Class
