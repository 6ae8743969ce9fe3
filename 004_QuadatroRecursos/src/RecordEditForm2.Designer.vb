Partial Public NotInheritable Class RecordEditForm2
    Inherits System.Windows.Forms.Form

    Friend WithEvents codeTextBox2 As NORRARA.Visual.TextBox
    Friend WithEvents quickSearchButton2 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents noteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents actionButton As System.Windows.Forms.Button
    Friend WithEvents lockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents printPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents printButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents lastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents nextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents previousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents firstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents deleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents newButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents saveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents closeButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents infoFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents detailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents idTextBox As NORRARA.Visual.TextBox
    Friend WithEvents datePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents logoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents recordDateLabel As System.Windows.Forms.Label
    Friend WithEvents helpLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents captionLabel As System.Windows.Forms.Label
    Friend WithEvents detailsLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents historyLinkLabel As NORRARA.Visual.LinkLabel
End Class
