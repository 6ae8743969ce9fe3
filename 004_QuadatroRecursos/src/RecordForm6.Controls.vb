' Names RecordForm6's pieces and other screens use for the designer's controls (RecordForm6.Layout.Designer.vb) and for
' its handlers. The GetXxx accessors hand back the designer's Xxx.
Partial Public NotInheritable Class RecordForm6

    Public Function GetSearchTextBox() As NORRARA.Visual.TextBox
        Return SearchTextBox
    End Function

    Public Function GetDescriptionTextBox() As NORRARA.Visual.TextBox
        Return DescriptionTextBox
    End Function

    Public Function GetNotesTextBox() As NORRARA.Visual.TextBox
        Return NotesTextBox
    End Function

    Public Function GetHistoryGrid() As NORRARA.Visual.FlexGrid
        Return HistoryGrid
    End Function

    Public Function GetItemsGrid() As NORRARA.Visual.FlexGrid
        Return ItemsGrid
    End Function

    Public Function GetLockButton() As NORRARA.Visual.ButtonBloquear
        Return LockButton
    End Function

    Public Function GetPhoneTextBox() As System.Windows.Forms.TextBox
        Return PhoneTextBox
    End Function

    Public Function GetExpiryDatePicker() As System.Windows.Forms.DateTimePicker
        Return ExpiryDatePicker
    End Function

    Public Function GetStartDatePicker() As System.Windows.Forms.DateTimePicker
        Return StartDatePicker
    End Function

    Public Function GetEndDatePicker() As System.Windows.Forms.DateTimePicker
        Return EndDatePicker
    End Function

    Public Function GetBalanceTextBox() As NORRARA.Visual.TextBox
        Return BalanceTextBox
    End Function

    Public Function GetEmailTextBox() As NORRARA.Visual.TextBox
        Return EmailTextBox
    End Function

    Public Function GetNameTextBox() As System.Windows.Forms.TextBox
        Return NameTextBox
    End Function

    Public Function GetLimitTextBox() As NORRARA.Visual.TextBox
        Return LimitTextBox
    End Function

    Public Function GetLimitLabel() As System.Windows.Forms.Label
        Return LimitLabel
    End Function

    Public Function GetExpiryLabel() As System.Windows.Forms.Label
        Return ExpiryLabel
    End Function

    Public Function GetDocumentTextBox() As System.Windows.Forms.TextBox
        Return DocumentTextBox
    End Function

    Public Function GetContactNotesTextBox() As NORRARA.Visual.TextBox
        Return ContactNotesTextBox
    End Function

    Public Function GetCodeTextBox2() As System.Windows.Forms.TextBox
        Return CodeTextBox2
    End Function

    Public Function GetCodeTextBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function GetTabControl() As System.Windows.Forms.TabControl
        Return TabControl
    End Function

    Public Function GetPrintPreviewButton() As NORRARA.Visual.ButtonVisImpressao
        Return PrintPreviewButton
    End Function

    Public Function GetNewButton() As NORRARA.Visual.ButtonNovo
        Return NewButton
    End Function

    Public Function GetAddressTextBox() As System.Windows.Forms.TextBox
        Return AddressTextBox
    End Function

    ''' <summary>The form's only ComboBox: field #1277162003, read into StatusComboBox by LoadRecord, written from TypeTextBox by SaveClick.</summary>
    Public ReadOnly Property TypeTextBox As System.Windows.Forms.ComboBox
        Get
            Return StatusComboBox
        End Get
    End Property

    Public Function GetTypeComboBox() As System.Windows.Forms.ComboBox
        Return StatusComboBox
    End Function

    Public ReadOnly Property TypeComboBox As System.Windows.Forms.ComboBox
        Get
            Return StatusComboBox
        End Get
    End Property

    ''' <summary>MemoTextBox: field #1276644303 (SaveClick writes ReferenceTextBox, LoadRecord reads SecondaryTextBox); ClearButton, on MemoTextBox's tab, appends to LookupTextBox; the only multi-line box (GetLogTextBox).</summary>
    Public ReadOnly Property ReferenceTextBox As System.Windows.Forms.TextBox
        Get
            Return MemoTextBox
        End Get
    End Property

    Public ReadOnly Property SecondaryTextBox As System.Windows.Forms.TextBox
        Get
            Return MemoTextBox
        End Get
    End Property

    Public ReadOnly Property LookupTextBox As System.Windows.Forms.TextBox
        Get
            Return MemoTextBox
        End Get
    End Property

    Public Function GetLogTextBox() As System.Windows.Forms.TextBox
        Return MemoTextBox
    End Function

    ''' <summary>BalanceNameTextBox: the read-only box beside BalanceTextBox (a name read by its code).</summary>
    Public Function GetPatrimonyTextBox() As System.Windows.Forms.TextBox
        Return BalanceNameTextBox
    End Function

    ''' <summary>StartDatePicker: field #1276822729, the document date (Today for a new one).</summary>
    Public Function GetChequeDatePicker() As System.Windows.Forms.DateTimePicker
        Return StartDatePicker
    End Function

    ''' <summary>PeriodLabel: the hidden label shown with ExpiryDatePicker (ExpiryLabel is shown with the type combo).</summary>
    Private ReadOnly Property ExpiryDateLabel As System.Windows.Forms.Label
        Get
            Return PeriodLabel
        End Get
    End Property

    ''' <summary>BalanceLookupButton: the lookup button beside BalanceTextBox.</summary>
    Private ReadOnly Property BalanceSearchButton As NORRARA.Visual.ButtonPesqRapida
        Get
            Return BalanceLookupButton
        End Get
    End Property

    Private Sub SetBalanceTextBox(ByVal box As NORRARA.Visual.TextBox)
        BalanceTextBox = box
    End Sub

    Public Sub RunSearch()
        LoadRecord()
    End Sub

    Public Sub VerificaBase()
        LoadRecord()
    End Sub

    Public Sub IniciaVistoria()
        LoadRecord()
    End Sub

    Public Sub RecalculateInstallments()
        LoadRecord()
    End Sub

    Public Sub CodigoEntidadeVinculo()
        LoadRecord()
    End Sub

    Private Sub ApplyCodeChange()
        LoadRecord()
    End Sub

    ''' <summary>The new-record handler (NewRecord) under the names the callers use.</summary>
    Public Sub AddNewRecord(ByVal sender As Object, ByVal e As System.EventArgs)
        NewRecord(sender, e)
    End Sub

    Private Sub SupplierSearchClick(ByVal sender As Object, ByVal e As System.EventArgs)
        NewRecord(sender, e)
    End Sub

    ''' <summary>Called only from code nothing calls or wires (ReloadTotals, the print handler's end); no member of the sources is known under these names.</summary>
    Private Sub SaveData()
        Throw New NotSupportedException("RecordForm6.SaveData: no member of the sources is known under this name")
    End Sub

    Private Sub ScrollarCaixas()
        Throw New NotSupportedException("RecordForm6.ScrollarCaixas: no member of the sources is known under this name")
    End Sub

End Class
