Partial Class ConfigForm

    ' Controls ConfigForm.InitializeComponent.Designer.vb creates that no file declared.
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

    ' Controls the code uses that no designer creates (kept off the form).
    Friend WithEvents PlannedMethodCheckBox As New System.Windows.Forms.CheckBox
    Friend WithEvents PlannedMethodButton As New System.Windows.Forms.Button
    Friend WithEvents SuspendLoadCheckBox As New System.Windows.Forms.CheckBox

    ''' <summary>The tab control whose first page holds the items grid (validation shows that page).</summary>
    Friend ReadOnly Property SourceComboBox As System.Windows.Forms.TabControl
        Get
            Return Me.MainTabControl
        End Get
    End Property

    ''' <summary>The quick-search button beside the name box (same row on the form).</summary>
    Friend ReadOnly Property QuickSearchTerms As NORRARA.Visual.ButtonPesqRapida
        Get
            Return Me.QuickSearchCity
        End Get
    End Property

End Class
