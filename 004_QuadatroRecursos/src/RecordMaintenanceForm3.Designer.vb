Partial Class RecordMaintenanceForm3
    Inherits System.Windows.Forms.Form

    Friend WithEvents dateSelector As System.Windows.Forms.DateTimePicker
    Friend WithEvents exportButton As System.Windows.Forms.Button
    Friend WithEvents closeButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents saveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents newButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents deleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents firstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents previousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents nextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents lastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents printButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents printPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents lockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents infoFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents navigationGroup As System.Windows.Forms.GroupBox
    Friend WithEvents alertButton As NORRARA.Visual.ButtonAlerta
    Friend WithEvents dateLabel As System.Windows.Forms.Label
    Friend WithEvents codeLabel As System.Windows.Forms.Label
    Friend WithEvents alertLink As NORRARA.Visual.LinkLabel
    Friend WithEvents labelCreated As System.Windows.Forms.Label
    Friend WithEvents labelUpdated As System.Windows.Forms.Label
    Friend WithEvents historyLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents labelOwner As System.Windows.Forms.Label
    Friend WithEvents labelKind As System.Windows.Forms.Label
    ' made in InitializeComponent (RecordMaintenanceForm3.Layout.vb) but declared in no designer: the type it makes them with
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents SelectorCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SelectorLabel As System.Windows.Forms.Label
    Friend WithEvents FinishDateBox As System.Windows.Forms.TextBox
    ' ContractDateBox is the box PhoneBox names (see RecordMaintenanceForm3.Controls.vb)
    Friend Property ContractDateBox() As System.Windows.Forms.TextBox
        Get
            Return PhoneBox
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            PhoneBox = value
        End Set
    End Property
    Friend WithEvents ClientCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents RecordNumberBox As System.Windows.Forms.TextBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SearchTextBox As NORRARA.Visual.TextBox
    Friend WithEvents ReportLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents ValueLabel As System.Windows.Forms.Label
    Friend WithEvents StartDateLabel As System.Windows.Forms.Label
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
End Class
