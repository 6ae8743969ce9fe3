Partial NotInheritable Class SelectionForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _alertGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _alertButton As NORRARA.Visual.ButtonAlerta
    Friend WithEvents _statusLabel As System.Windows.Forms.Label
    Friend WithEvents _firstLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents _firstDescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents _secondLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents _secondDescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents _statusDateLabel As System.Windows.Forms.Label
    Friend WithEvents _statusLinkLabelThree As NORRARA.Visual.LinkLabel
    Friend WithEvents _fourthDescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents _fifthDescriptionLabel As System.Windows.Forms.Label
End Class
