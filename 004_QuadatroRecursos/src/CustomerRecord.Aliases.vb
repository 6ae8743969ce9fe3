Partial Public NotInheritable Class CustomerRecord

    ' The slip renderers (BankSlipRenderer's RenderReceipt, DrawBankSlip, DrawLabel and DrawSlip) and ReceiptGenerator read the loaded record
    ' under other names. Each name hands on to the getter holding the same value; the mapping is
    ' read from the callers: the RecordChanged/FieldsChanged handlers fill _Number/_Variant (bank
    ' number and digit: Left(gfu(), 3) is the bank code), _RegistrationCode (the logo file the
    ' renderer extracts), _StatusMessage, _LastSearchCode (our number) and _SourceKey (agency/
    ' code); BankSlip2 reads the wallet from GetFullName and the due factor from GetBirthDate;
    ' DrawSlip names the same cells as DrawLabel in plain words (payer, installment, instructions).
    ' Where the cells alone decide (dates, amounts, address parts) the boleto's field order is
    ' followed.

    Public Function gfp() As String
        Return GetDocumentNumber()
    End Function

    Public Function gfq() As String
        Return GetLastSearchCode()
    End Function

    Public Function gfu() As String
        Return GetNumberWithVariant()
    End Function

    Public Function gfx() As String
        Return GetUpperGroupName()
    End Function

    Public Function gfy() As String
        Return GetSourceKey()
    End Function

    Public Function ggb() As String
        Return GetTradeName()
    End Function

    Public Function ggc() As String
        Return GetSearchName()
    End Function

    Public Function ggd() As String
        Return GetReference()
    End Function

    Public Function gge() As String
        Return GetFullName()
    End Function

    Public Function ggf() As String
        Return GetFormattedDocument()
    End Function

    Public Function ggg() As String
        Return GetStreetAddress()
    End Function

    Public Function ggh() As String
        Return GetStreet()
    End Function

    Public Function ggi() As String
        Return GetAddressNumber()
    End Function

    Public Function ggj() As String
        Return GetZipCode()
    End Function

    Public Function ggl() As String
        Return GetBankName()
    End Function

    Public Function ggm() As String
        Return GetStatusMessage()
    End Function

    Public Function vhl() As Double
        Return GetTotalAmount()
    End Function

    Public Function vho() As Date
        Return GetBirthDate()
    End Function

    Public Function vhp() As Boolean
        Return IsActive()
    End Function

    Public Function vhq() As DocumentKind
        Return GetRecordKind()
    End Function

    Public Function vhs() As Integer
        Return GetParcelCount()
    End Function

    Public Function vht() As Double
        Return GetBalance()
    End Function

    Public Function vhu() As Date
        Return GetDueDate()
    End Function

    Public Function vhw() As Integer
        Return GetParcelNumber()
    End Function

    Public Function vhx() As Double
        Return GetFineAmount()
    End Function

    Public Function vhy() As Date
        Return GetIssueDate()
    End Function

    Public Function vhz() As Double
        Return GetDiscountAmount()
    End Function

    Public Function vib() As Date
        Return GetOpenedAt()
    End Function

    Public Function vic() As Integer
        Return GetInstallments()
    End Function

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

    Public Function gfp(ByVal recordKey As String, ByVal recordNumber As Double, ByVal splitParcels As Boolean, ByRef errorMessage As String) As Boolean
        Return LoadRecord(recordKey, recordNumber, splitParcels, errorMessage)
    End Function

    Public Function gfr(Optional ByVal keepSpacing As Boolean = False) As String
        Return GetStreetAndState(keepSpacing)
    End Function

    Public Function gfs() As String
        Return GetRegistrationCode()
    End Function

    Public Function gfs(ByVal keepSpacing As Boolean) As String
        Return GetFormattedAddress(keepSpacing)
    End Function

    Public Function vif(ByVal keepRaw As Boolean) As String
        Return GetDescriptionText(keepRaw)
    End Function

    Public Function vig(ByVal keepRaw As Boolean) As String
        Return GetObservation(keepRaw)
    End Function

    Public Function GetInstructions(ByVal keepRaw As Boolean) As String
        Return GetDescriptionText(keepRaw)
    End Function

    Public Function GetExtraInstructions(ByVal keepRaw As Boolean) As String
        Return GetObservation(keepRaw)
    End Function

End Class
