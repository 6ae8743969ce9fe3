Partial Class ConfigForm

    ' Controls ConfigForm.2.Designer.vb creates that no file declared.
    Friend WithEvents GetTitleLabel As System.Windows.Forms.Label
    Friend WithEvents GetSelectorBox As System.Windows.Forms.ComboBox
    Friend WithEvents NotesTabPage As System.Windows.Forms.TabPage
    Friend WithEvents GetFirstLink As NORRARA.Visual.LinkLabel
    Friend WithEvents GetSecondLink As NORRARA.Visual.LinkLabel
    Friend WithEvents GetNoteLabel As System.Windows.Forms.Label
    Friend WithEvents GetThirdLink As NORRARA.Visual.LinkLabel
    Friend WithEvents SetDetailLabel As System.Windows.Forms.Label
    Friend WithEvents GetFooterLabel As System.Windows.Forms.Label
    Friend WithEvents GetFourthLink As NORRARA.Visual.LinkLabel
    Friend WithEvents GetHintLabel As System.Windows.Forms.Label
    Friend WithEvents GetInfoLabel As System.Windows.Forms.Label

End Class
