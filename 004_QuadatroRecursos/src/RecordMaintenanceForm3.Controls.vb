' Names RecordMaintenanceForm3's code (and ImportForm) uses for the controls its InitializeComponent makes.
' GetX = X. The field keys of its own save and load settle the others:
' ClientBox/RelatedCodeBox/LookupBox = ClientCodeBox (field 1276685597; ClientBox is configured with
' ClientLookupButton, made beside ClientCodeBox); FinalAmountBox/GrandTotalBox = ReferenceBox (1276893796);
' AmountBox/StockValueBox = PhoneBox (1277124150), made as ContractDateBox (its place among the totals).
Partial Public NotInheritable Class RecordMaintenanceForm3

    Friend Function GetSearchTextBox() As NORRARA.Visual.TextBox
        Return SearchTextBox
    End Function
    Friend Function GetSelectorCombo() As System.Windows.Forms.ComboBox
        Return SelectorCombo
    End Function
    Friend Function GetInfoFlag() As NORRARA.Visual.InfoFlag
        Return InfoFlag
    End Function
    Friend Function GetRecordNumberBox() As System.Windows.Forms.TextBox
        Return RecordNumberBox
    End Function
    Friend Function GetQuickSearchButton() As NORRARA.Visual.ButtonPesqRapida
        Return QuickSearchButton
    End Function
    Friend Function GetActionLinkLabel() As NORRARA.Visual.LinkLabel
        Return ActionLinkLabel
    End Function
    Friend Function GetAlertButton() As NORRARA.Visual.ButtonAlerta
        Return AlertButton
    End Function
    Friend Function GetSaveButton() As NORRARA.Visual.ButtonGravar
        Return SaveButton
    End Function
    Friend Function GetReportLinkLabel() As NORRARA.Visual.LinkLabel
        Return ReportLinkLabel
    End Function
    Friend Function GetPrintPreviewButton() As NORRARA.Visual.ButtonVisImpressao
        Return PrintPreviewButton
    End Function
    Friend Function GetPrintButton() As NORRARA.Visual.ButtonImprimir
        Return PrintButton
    End Function
    Friend Function GetLockButton() As NORRARA.Visual.ButtonBloquear
        Return LockButton
    End Function
    Friend Function GetHistoryLinkLabel() As NORRARA.Visual.LinkLabel
        Return HistoryLinkLabel
    End Function

    Friend ReadOnly Property ClientBox() As NORRARA.Visual.TextBox
        Get
            Return ClientCodeBox
        End Get
    End Property
    Friend ReadOnly Property RelatedCodeBox() As NORRARA.Visual.TextBox
        Get
            Return ClientCodeBox
        End Get
    End Property
    Friend ReadOnly Property LookupBox() As NORRARA.Visual.TextBox
        Get
            Return ClientCodeBox
        End Get
    End Property
    Friend ReadOnly Property FinalAmountBox() As System.Windows.Forms.TextBox
        Get
            Return ReferenceBox
        End Get
    End Property
    Friend ReadOnly Property GrandTotalBox() As System.Windows.Forms.TextBox
        Get
            Return ReferenceBox
        End Get
    End Property
    Friend ReadOnly Property AmountBox() As System.Windows.Forms.TextBox
        Get
            Return PhoneBox
        End Get
    End Property
    Friend ReadOnly Property StockValueBox() As System.Windows.Forms.TextBox
        Get
            Return PhoneBox
        End Get
    End Property

End Class
