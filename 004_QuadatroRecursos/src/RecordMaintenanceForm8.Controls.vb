' Accessor other screens call on RecordMaintenanceForm8: BatchGenerationForm fills the
' record's code box (txtCode, whose TextChanged loads the record); DocumentSearchForm settles documents.
Partial Public NotInheritable Class RecordMaintenanceForm8

    Public Function GetCodeBox() As NORRARA.Visual.TextBox
        Return txtCode
    End Function

    ' Names DocumentSearchForm uses when it settles documents through this screen (the dispatcher's
    ' code of this screen, #1276643653, is the one it checks first; _isNewRecord and _saved are this
    ' screen's own fields). Status 1 with the paid amount = the total and a payment date, status 0
    ' with none: cboType (index 1 = with transfer amount), txtTransferAmount, txtAmount,
    ' dtpTransferDate.
    Public Function GetCodeTextBox() As NORRARA.Visual.TextBox
        Return txtCode
    End Function

    Public Function CodeBox() As NORRARA.Visual.TextBox
        Return txtCode
    End Function

    Public Function StatusCombo() As System.Windows.Forms.ComboBox
        Return cboType
    End Function

    Public Function PaidAmountBox() As NORRARA.Visual.TextBox
        Return txtTransferAmount
    End Function

    Public Function TotalAmountBox() As NORRARA.Visual.TextBox
        Return txtAmount
    End Function

    Public Function PaymentDatePicker() As System.Windows.Forms.DateTimePicker
        Return dtpTransferDate
    End Function

    Public Sub NewRecord(ByVal sender As Object, ByVal e As EventArgs)
        btnNew_Click(sender, e)
    End Sub

    Public Sub SaveRecord(ByVal sender As Object, ByVal e As EventArgs)
        btnSave_Click(sender, e)
    End Sub

End Class
