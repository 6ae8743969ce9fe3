' IdTextBox, the box LoadRecord, the print and the delete read: CodeTextBox, the key of TBMovimenta and StatusFlag.
' The delete check reads table #1276124616 with #1276823411 & Val(IdTextBox), the table and criterion
' TBMovimenta moves CodeTextBox with; InquiryForm (this screen's query screen, #1276647384) puts column 0 in
' CodeTextBox and then calls LoadRecord. RecordEditorForm8 opens it with #1276647384 and does the same through
' GetCodeTextBox.
' grid1_txt_Codigo: a box ReportGridForm2 fills on this screen (the code of the screen it comes from, typed after
' ResetNewCode gives the new record its own code) and that no designer builds.
' CAMPOPORCENTAGEM: RecordForm8.RunAction fills it and then calls LoadRecord: LoadRecord's key box is IdTextBox.
' ButtonNovaLiberacao and TBCodigoCliente: names RecordEditorForm5 uses on this form: its new-record button (the
' same menu presses NewButton on SelectionForm, ImportForm and RecordMaintenanceForm3) and its client code box.
Partial Class RecordEditForm4

    Friend Function IdTextBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function GetCodeTextBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Friend grid1_txt_Codigo As New System.Windows.Forms.TextBox

    Public ReadOnly Property CAMPOPORCENTAGEM As NORRARA.Visual.TextBox
        Get
            Return IdTextBox
        End Get
    End Property

    Friend Function ButtonNovaLiberacao() As NORRARA.Visual.ButtonNovo
        Return NewButton
    End Function

    Friend Function TBCodigoCliente() As System.Windows.Forms.TextBox
        Return txtCodCliente
    End Function

End Class
