Partial NotInheritable Class ImportForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _deleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents _firstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents _previousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents _nextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents _lastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents _printButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents _printPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents _lockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents _infoFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents _groupBox As System.Windows.Forms.GroupBox
    Friend WithEvents _alertButton As NORRARA.Visual.ButtonAlerta
    Friend WithEvents _statusLabelOne As System.Windows.Forms.Label
    Friend WithEvents _statusLabelTwo As System.Windows.Forms.Label
    Friend WithEvents _statusLabel As System.Windows.Forms.Label
    Friend WithEvents _linkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents _detailLabel As System.Windows.Forms.Label
    Friend WithEvents _statusLabelFive As System.Windows.Forms.Label
    Friend WithEvents _secondLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents _noteLabel As System.Windows.Forms.Label
    Friend WithEvents _footerLabel As System.Windows.Forms.Label
End Class
