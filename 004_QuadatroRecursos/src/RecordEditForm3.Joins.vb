' Name RecordEditForm10 (case 1) fills second, after GetProductCodeBox and before LoadRecord, having opened this
' screen with #1276643613: the record number box MainCodeBox, as ReportForm4 (case 1) fills RecordCodeBox there
' (GetProductCodeBox "Doc.", then RecordCodeBox "Lancto", LoadRecord); RecordEditForm10's case 12 hands the same
' tag #1276514313 where ReportForm4's case 12 hands "Lancto".
' The members after ReferenceBox: names RecordEditForm3's own pieces and other screens use on this form for
' controls and members it holds under other names.
Partial Class RecordEditForm3

    Public Function ReferenceBox() As NORRARA.Visual.TextBox
        Return MainCodeBox
    End Function

    ' The check that drives GetAllItemsCheck (LoadRecord reads one field into both; its handler is
    ' OnOptionsCheckChanged), and the checks paired with the due and issue date pickers.
    Friend ReadOnly Property KeyTypeCheck As NORRARA.Visual.CheckBox
        Get
            Return OptionsCheck
        End Get
    End Property

    Friend ReadOnly Property SecondOptionCheck As NORRARA.Visual.CheckBox
        Get
            Return DueCheck
        End Get
    End Property

    Friend ReadOnly Property ThirdOptionCheck As NORRARA.Visual.CheckBox
        Get
            Return IssueCheck
        End Get
    End Property

    ' The record's second key: the number box beside the product lookup button (MainCodeBox),
    ' read by LoadRecord, TBMovimenta and InfoFlag.Start with the product code.
    Friend ReadOnly Property SequenceText As NORRARA.Visual.TextBox
        Get
            Return MainCodeBox
        End Get
    End Property

    Friend ReadOnly Property RecordNumberText As NORRARA.Visual.TextBox
        Get
            Return MainCodeBox
        End Get
    End Property

    Friend ReadOnly Property FieldNameBox As NORRARA.Visual.TextBox
        Get
            Return MainCodeBox
        End Get
    End Property

    Friend ReadOnly Property RecordNumberBox As NORRARA.Visual.TextBox
        Get
            Return MainCodeBox
        End Get
    End Property

    Public Function GetRecordCodeBox() As NORRARA.Visual.TextBox
        Return MainCodeBox
    End Function

    Public Function RecordCodeBox() As NORRARA.Visual.TextBox
        Return MainCodeBox
    End Function

    Public Function GetCodeBox() As NORRARA.Visual.TextBox
        Return MainCodeBox
    End Function

    ' ReportForm3 fills the record's two keys in the order BatchGenerationForm fills
    ' GetProductCodeBox and GetRecordCodeBox, then calls LoadRecord.
    Public Function ProductCodeBox() As NORRARA.Visual.TextBox
        Return GetProductCodeBox()
    End Function

    Public Function SecondaryCodeBox() As NORRARA.Visual.TextBox
        Return MainCodeBox
    End Function

    Public Function DocumentBox() As NORRARA.Visual.TextBox
        Return MainCodeBox
    End Function

    Public Function QuantityBox() As NORRARA.Visual.TextBox
        Return MainCodeBox
    End Function

    Public Function GetQuantityBox() As NORRARA.Visual.TextBox
        Return MainCodeBox
    End Function

    Public Function TableNameBox() As NORRARA.Visual.TextBox
        Return MainCodeBox
    End Function

    ' Callers hold the form while they fill the keys, then call LoadRecord: SetConfirmed stops the
    ' key boxes' timers and LoadRecord leaves while it is set; LoadLockCheck is the check that
    ' LoadRecord also leaves on.
    Public Sub SetPaused(ByVal paused As Boolean)
        SetConfirmed(paused)
    End Sub

    Public Sub SetLoading(ByVal loading As Boolean)
        SetConfirmed(loading)
    End Sub

    Public Function GetFilterCheck() As NORRARA.Visual.CheckBox
        Return LoadLockCheck
    End Function

    ' The bank code box (SaveRecord checks its value in the bank table) and the dates each check
    ' shows (OnExportCheckChanged, OnDueCheckChanged, OnIssueCheckChanged, OnPrintHeaderCheckChanged).
    Public Function GetBankBox() As NORRARA.Visual.TextBox
        Return StatusTextBox
    End Function

    Public Function GetPaymentDatePicker() As NORRARA.Visual.DatePicker
        Return GetExportDatePicker()
    End Function

    Public Function GetRetainedCheck() As NORRARA.Visual.CheckBox
        Return DueCheck
    End Function

    Public Function GetPartnerCheck() As NORRARA.Visual.CheckBox
        Return IssueCheck
    End Function

    Public Function GetExemptDatePicker() As NORRARA.Visual.DatePicker
        Return GetHeaderDatePicker()
    End Function

    ' A payment row (date, value, note, code, kind) is the grid row grd1_AdicionaOutros adds.
    Public Sub AddPayment(ByVal paymentDate As Object, ByVal amount As Double, ByVal note As String, ByVal code As Integer, ByVal kind As ChoiceMode)
        grd1_AdicionaOutros(paymentDate, amount, note, code, kind)
    End Sub

    ' Which rows count as pending, and which action the menu's cxf entry runs, no piece shows.
    Public Function HasPendingItems() As Boolean
        Throw New NotSupportedException("RecordEditForm3.HasPendingItems: which items are pending is not known (no piece declares it)")
    End Function

    Private Sub cxf()
        Throw New NotSupportedException("RecordEditForm3.cxf: the action of this menu entry is not known (no piece declares it)")
    End Sub

    ' The control UpdateControlsVisibility shows and hides with the detail boxes (no designer places it).
    Friend WithEvents DetailActionControl As New System.Windows.Forms.Control

    Friend Function GetDetailActionControl() As System.Windows.Forms.Control
        Return DetailActionControl
    End Function

End Class
