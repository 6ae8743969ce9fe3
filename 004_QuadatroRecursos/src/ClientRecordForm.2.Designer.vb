Partial Public NotInheritable Class ClientRecordForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _extraSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _extraText As System.Windows.Forms.TextBox
    Friend WithEvents _advancedQuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _autoSearchTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _statusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents _footerGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _filterTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _captionLabel As System.Windows.Forms.Label
    Friend WithEvents _footerLinkOne As NORRARA.Visual.LinkLabel
    Friend WithEvents _footerLinkTwo As NORRARA.Visual.LinkLabel
    Friend WithEvents _footerLinkThree As NORRARA.Visual.LinkLabel
    Friend WithEvents _footerLinkFour As NORRARA.Visual.LinkLabel
    Friend WithEvents _footerLinkFive As NORRARA.Visual.LinkLabel
    Friend WithEvents _footerCaption As System.Windows.Forms.Label
End Class
