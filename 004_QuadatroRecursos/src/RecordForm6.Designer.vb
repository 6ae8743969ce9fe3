Partial Class RecordForm6
    Inherits System.Windows.Forms.Form

    Friend WithEvents _financialGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _dataTab As System.Windows.Forms.TabPage
    Friend WithEvents _mainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents _closeButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents _saveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents _newButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents _deleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents _firstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents _previousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents _nextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents _lastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents _printButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents _printPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents _lockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents _stateInfoFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents _detailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _codeTextBox2 As NORRARA.Visual.TextBox
    Friend WithEvents _descriptionTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _captionLabel As System.Windows.Forms.Label
    Friend WithEvents _footerValueLabel As System.Windows.Forms.Label
    Friend WithEvents _firstLink As NORRARA.Visual.LinkLabel
    Friend WithEvents _detailLabel1 As System.Windows.Forms.Label
    Friend WithEvents _detailLabel2 As System.Windows.Forms.Label
    Friend WithEvents _detailLabel3 As System.Windows.Forms.Label
    Friend WithEvents _detailLabel4 As System.Windows.Forms.Label
    Friend WithEvents _footerDetailLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents _footerCountLabel As System.Windows.Forms.Label
    Friend WithEvents _footerHelpLinkLabel As NORRARA.Visual.LinkLabel
End Class
