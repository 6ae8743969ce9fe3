' Names RecordEditorForm5 uses on RecordEditForm4: its new-record button (the same menu presses
' NewButton on SelectionForm, ImportForm and RecordMaintenanceForm3) and its client code box.
Partial Public Class RecordEditForm4

    Friend Function ButtonNovaLiberacao() As NORRARA.Visual.ButtonNovo
        Return NewButton
    End Function

    Friend Function TBCodigoCliente() As System.Windows.Forms.TextBox
        Return txtCodCliente
    End Function

End Class
