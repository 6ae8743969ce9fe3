Partial Public NotInheritable Class CustomerRecord

    ' The slip renderers (BankSlipRenderer's RenderReceipt, DrawBankSlip, DrawLabel and DrawSlip) and ReceiptGenerator read the loaded record
    ' under other names. Each name hands on to the getter holding the same value; the mapping is
    ' read from the callers: the RecordChanged/FieldsChanged handlers fill _Number/_Variant (bank
    ' number and digit: Left(GetNumberWithVariant(), 3) is the bank code), _RegistrationCode (the logo file the
    ' renderer extracts), _StatusMessage, _LastSearchCode (our number) and _SourceKey (agency/
    ' code); BankSlip2 reads the wallet from GetFullName and the due factor from GetBirthDate;
    ' DrawSlip names the same cells as DrawLabel in plain words (payer, installment, instructions).
    ' Where the cells alone decide (dates, amounts, address parts) the boleto's field order is
    ' followed.

    Public Function GetPayerName() As String
        Return GetTradeName()
    End Function

    Public Function GetPayerDocument() As String
        Return GetFormattedDocument()
    End Function

    Public Function GetOurNumber() As String
        Return GetLastSearchCode()
    End Function

    Public Function GetInstallmentNumber() As Integer
        Return GetParcelNumber()
    End Function

    Public Function GetInstallmentCount() As Integer
        Return GetParcelCount()
    End Function

    Public Function GetDocumentDate() As Date
        Return GetIssueDate()
    End Function

    Public Function GetDocumentAmount() As Double
        Return GetBalance()
    End Function

    Public Function GetAmount() As Double
        Return GetTotalAmount()
    End Function

    Public Function GetCurrencyKind() As String
        Return GetBankName()
    End Function

    Public Function GetDistrict() As String
        Return GetState()
    End Function

    Public Function GetCity() As String
        Return GetZipCode()
    End Function

    Public Function gfs() As String
        Return GetRegistrationCode()
    End Function

    Public Function gfs(ByVal keepSpacing As Boolean) As String
        Return GetFormattedAddress(keepSpacing)
    End Function

    Public Function GetInstructions(ByVal keepRaw As Boolean) As String
        Return GetDescriptionText(keepRaw)
    End Function

    Public Function GetExtraInstructions(ByVal keepRaw As Boolean) As String
        Return GetObservation(keepRaw)
    End Function

End Class
