' Name ClientRecordForm, FreightReportForm, ConfigForm and RegistryForm fill after opening this screen with
' #1276646775: CodeBox, the key of TBMovimenta (table #1276758107, criterion #1276648071 & code & #1276645316),
' whose TextChanged loads the record. Their boxes are filled by the lookup #1276646775 (FreightReportForm,
' RegistryForm) and checked/read in table #1276758107 with that same criterion (FreightReportForm,
' ClientRecordForm.SearchFilterBox, RegistryForm).
Partial Class RecordEditorForm6

    Public Function GetCodeBox() As NORRARA.Visual.TextBox
        Return CodeBox
    End Function

End Class
