' Controls and accessors of ProductForm that its code names and no designer declared.
' Controls no designer creates are created here (not placed on the form), so the code that
' reads them finds a control.
' Accessor pairs: each Set/Get name the designer uses is joined to the control it creates
' (creation order = order of the designer's property blocks).
Partial Public Class ProductForm

    Friend WithEvents _operationBox As New NORRARA.Visual.TextBox
    Friend WithEvents _surchargeCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents _rangeLabel As New System.Windows.Forms.Label
    Friend WithEvents _promotionCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents _terminalCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents _subgroupCodeBox As New NORRARA.Visual.TextBox
    Friend WithEvents _marginBox As New NORRARA.Visual.TextBox
    Friend WithEvents _stockLevelBox As New NORRARA.Visual.TextBox
    Friend WithEvents _dailyControlCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents _descriptionLink As New NORRARA.Visual.LinkLabel
    Friend WithEvents _complementBox As New NORRARA.Visual.TextBox
    Friend WithEvents _secondaryCodeBox As New NORRARA.Visual.TextBox
    Friend WithEvents _noteLink As New NORRARA.Visual.LinkLabel
    Friend WithEvents _extraInfoBox As New NORRARA.Visual.TextBox
    Friend WithEvents _imageViewButton As New System.Windows.Forms.Button
    Friend WithEvents _allImagesLabel As New System.Windows.Forms.Label
    Friend WithEvents _baseTotalBox As New NORRARA.Visual.TextBox
    Friend WithEvents _primaryOptionCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents _weightPricingCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents _costBox As New NORRARA.Visual.TextBox
    Friend WithEvents _sequenceBox As New NORRARA.Visual.TextBox
    Friend WithEvents _stockCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents _printCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents _familyCombo As New System.Windows.Forms.ComboBox
    Friend WithEvents _orderMultipleBox As New NORRARA.Visual.TextBox
    Friend WithEvents _widthBox As New NORRARA.Visual.TextBox
    Friend WithEvents _weightCostBox As New NORRARA.Visual.TextBox
    Friend WithEvents _weightPriceBox As New NORRARA.Visual.TextBox

    Friend Function GetCheckBox58() As NORRARA.Visual.CheckBox
        Return CheckBox58
    End Function

    Friend Function GetOperationBox() As NORRARA.Visual.TextBox
        Return _operationBox
    End Function

    Friend Function GetMainTabs() As System.Windows.Forms.TabControl
        Return MainTabs
    End Function

    Friend Sub SetMainTabs(ByVal value As System.Windows.Forms.TabControl)
        MainTabs = value
    End Sub

    Friend Function GetFlexGrid44() As NORRARA.Visual.FlexGrid
        Return FlexGrid44
    End Function

    Friend Function GetThirdLink() As NORRARA.Visual.LinkLabel
        Return ThirdLink
    End Function

    Friend Function GetTabPage35() As System.Windows.Forms.TabPage
        Return TabPage35
    End Function

    Friend Sub SetTabPage35(ByVal value As System.Windows.Forms.TabPage)
        TabPage35 = value
    End Sub

    Friend Function GetTabPage42() As System.Windows.Forms.TabPage
        Return TabPage42
    End Function

    Friend Function GetSurchargeCheck() As NORRARA.Visual.CheckBox
        Return _surchargeCheck
    End Function

    Friend Function GetCheckBox36() As NORRARA.Visual.CheckBox
        Return CheckBox36
    End Function

    Friend Sub SetTabPage42(ByVal value As System.Windows.Forms.TabPage)
        TabPage42 = value
    End Sub

    Friend Function GetStatusCombo() As System.Windows.Forms.ComboBox
        Return StatusCombo
    End Function

    Friend Sub SetStatusCombo(ByVal value As System.Windows.Forms.ComboBox)
        StatusCombo = value
    End Sub

    Friend Function GetCheckBox15() As NORRARA.Visual.CheckBox
        Return CheckBox15
    End Function

    Friend Function GetRangeLabel() As System.Windows.Forms.Label
        Return _rangeLabel
    End Function

    Friend Function GetLabel26() As System.Windows.Forms.Label
        Return Label26
    End Function

    Friend Function GetTextBox13() As NORRARA.Visual.TextBox
        Return TextBox13
    End Function

    Friend Function GetTextBox14() As NORRARA.Visual.TextBox
        Return TextBox14
    End Function

    Friend Function GetStatusFlag() As NORRARA.Visual.InfoFlag
        Return StatusFlag
    End Function

    Friend Function GetAttachmentsPanel() As NORRARA.Visual.Anexos
        Return AttachmentsPanel
    End Function

    Friend Function GetZoomTrack() As System.Windows.Forms.TrackBar
        Return ZoomTrack
    End Function

    Friend Function GetSearchBox() As NORRARA.Visual.TextBox
        Return SearchBox
    End Function

    Friend Function GetNoteBox() As NORRARA.Visual.TextBox
        Return NoteBox
    End Function

    Friend Function GetPeriodEndBox() As NORRARA.Visual.TextBox
        Return PeriodEndBox
    End Function

    Friend Sub SetPeriodEndBox(ByVal value As NORRARA.Visual.TextBox)
        PeriodEndBox = value
    End Sub

    Friend Function GetAccountBox() As NORRARA.Visual.TextBox
        Return AccountBox
    End Function

    Friend Function GetStartBox() As NORRARA.Visual.TextBox
        Return StartBox
    End Function

    Friend Function GetSuffixBox() As NORRARA.Visual.TextBox
        Return SuffixBox
    End Function

    Friend Function GetOwnerBox() As NORRARA.Visual.TextBox
        Return OwnerBox
    End Function

    Friend Function GetFilterBox() As NORRARA.Visual.TextBox
        Return FilterBox
    End Function

    Friend Function GetRangeCheck() As NORRARA.Visual.CheckBox
        Return RangeCheck
    End Function

    Friend Function GetRangeStartBox() As NORRARA.Visual.TextBox
        Return RangeStartBox
    End Function

    Friend Function GetLockCheck() As NORRARA.Visual.ButtonBloquear
        Return LockCheck
    End Function

    Friend Function GetNewButton() As NORRARA.Visual.ButtonNovo
        Return NewButton
    End Function

    Friend Function GetSupplierBox() As NORRARA.Visual.TextBox
        Return SupplierBox
    End Function

    Friend Function GetTextBox1() As NORRARA.Visual.TextBox
        Return TextBox1
    End Function

    Friend Function GetCheckBox12() As NORRARA.Visual.CheckBox
        Return CheckBox12
    End Function

    Friend Function GetNotesBox() As NORRARA.Visual.TextBox
        Return NotesBox
    End Function

    Friend Property PromotionCheck() As NORRARA.Visual.CheckBox
        Get
            Return _promotionCheck
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _promotionCheck = value
        End Set
    End Property

    Friend Property TerminalCheck() As NORRARA.Visual.CheckBox
        Get
            Return _terminalCheck
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _terminalCheck = value
        End Set
    End Property

    Friend Function GetCheckBox16() As NORRARA.Visual.CheckBox
        Return CheckBox16
    End Function

    Friend Function GetCheckBox25() As NORRARA.Visual.CheckBox
        Return CheckBox25
    End Function

    Friend Function GetTextBox22() As NORRARA.Visual.TextBox
        Return TextBox22
    End Function

    Friend Function GetPeriodStartBox() As NORRARA.Visual.TextBox
        Return PeriodStartBox
    End Function

    Friend Function GetTextBox54() As NORRARA.Visual.TextBox
        Return TextBox54
    End Function

    Friend Function GetTextBox55() As NORRARA.Visual.TextBox
        Return TextBox55
    End Function

    Friend Function GetDescriptionBox2() As NORRARA.Visual.TextBox
        Return DescriptionBox2
    End Function

    Friend Function GetCodeBox2() As NORRARA.Visual.TextBox
        Return CodeBox2
    End Function

    Friend Function GetExtraBox() As NORRARA.Visual.TextBox
        Return ExtraBox
    End Function

    Friend Function GetComboBox24() As System.Windows.Forms.ComboBox
        Return ComboBox24
    End Function

    Friend Function GetTextBox21() As NORRARA.Visual.TextBox
        Return TextBox21
    End Function

    Friend Function GetTextBox20() As NORRARA.Visual.TextBox
        Return TextBox20
    End Function

    Friend Function GetTextBox17() As NORRARA.Visual.TextBox
        Return TextBox17
    End Function

    Friend Function GetTextBox38() As NORRARA.Visual.TextBox
        Return TextBox38
    End Function

    Friend Function GetMainCodeBox() As NORRARA.Visual.TextBox
        Return MainCodeBox
    End Function

    Friend Property SubgroupCodeBox() As NORRARA.Visual.TextBox
        Get
            Return _subgroupCodeBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _subgroupCodeBox = value
        End Set
    End Property

    Friend Property MarginBox() As NORRARA.Visual.TextBox
        Get
            Return _marginBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _marginBox = value
        End Set
    End Property

    Friend Property StockLevelBox() As NORRARA.Visual.TextBox
        Get
            Return _stockLevelBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _stockLevelBox = value
        End Set
    End Property

    Friend Function GetTextBox53() As NORRARA.Visual.TextBox
        Return TextBox53
    End Function

    Friend Function GetTextBox52() As NORRARA.Visual.TextBox
        Return TextBox52
    End Function

    Friend Function GetTextBox51() As NORRARA.Visual.TextBox
        Return TextBox51
    End Function

    Friend Function GetTextBox50() As NORRARA.Visual.TextBox
        Return TextBox50
    End Function

    Friend Function GetTextBox49() As NORRARA.Visual.TextBox
        Return TextBox49
    End Function

    Friend Function GetTextBox47() As NORRARA.Visual.TextBox
        Return TextBox47
    End Function

    Friend Function GetDateTimePicker56() As System.Windows.Forms.DateTimePicker
        Return DateTimePicker56
    End Function

    Friend Function GetTextBox48() As NORRARA.Visual.TextBox
        Return TextBox48
    End Function

    Friend Function GetCheckBox43() As NORRARA.Visual.CheckBox
        Return CheckBox43
    End Function

    Friend Function GetDescriptionBox() As NORRARA.Visual.TextBox
        Return DescriptionBox
    End Function

    Friend Function GetCodeBox() As NORRARA.Visual.TextBox
        Return CodeBox
    End Function

    Friend Property DailyControlCheck() As NORRARA.Visual.CheckBox
        Get
            Return _dailyControlCheck
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _dailyControlCheck = value
        End Set
    End Property

    Friend Function GetSecondaryCheck() As NORRARA.Visual.CheckBox
        Return SecondaryCheck
    End Function

    Friend Function GetRangeEndBox() As NORRARA.Visual.TextBox
        Return RangeEndBox
    End Function

    Friend Function GetCategoryCombo() As System.Windows.Forms.ComboBox
        Return CategoryCombo
    End Function

    Friend Function GetCategoryCodeBox() As NORRARA.Visual.TextBox
        Return CategoryCodeBox
    End Function

    Friend Function GetDateBox() As NORRARA.Visual.TextBox
        Return DateBox
    End Function

    Friend Function GetPrintButton() As NORRARA.Visual.ButtonImprimir
        Return PrintButton
    End Function

    Friend Function GetPrintPreviewButton() As NORRARA.Visual.ButtonVisImpressao
        Return PrintPreviewButton
    End Function

    Friend Function GetSupplierLink() As NORRARA.Visual.LinkLabel
        Return SupplierLink
    End Function

    Friend Function GetLabel2() As System.Windows.Forms.Label
        Return Label2
    End Function

    Friend Function GetQuickSearchButton() As NORRARA.Visual.ButtonPesqRapida
        Return QuickSearchButton
    End Function

    Friend Function GetClearFilterLink() As NORRARA.Visual.LinkLabel
        Return ClearFilterLink
    End Function

    Friend Function GetFifthLink() As NORRARA.Visual.LinkLabel
        Return FifthLink
    End Function

    Friend Property DescriptionLink() As NORRARA.Visual.LinkLabel
        Get
            Return _descriptionLink
        End Get
        Set(ByVal value As NORRARA.Visual.LinkLabel)
            _descriptionLink = value
        End Set
    End Property

    Friend Function GetSecondLink() As NORRARA.Visual.LinkLabel
        Return SecondLink
    End Function

    Friend Property ComplementBox() As NORRARA.Visual.TextBox
        Get
            Return _complementBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _complementBox = value
        End Set
    End Property

    Friend Function GetQuickSearchButton18() As NORRARA.Visual.ButtonPesqRapida
        Return QuickSearchButton18
    End Function

    Friend Function GetLinkLabel28() As NORRARA.Visual.LinkLabel
        Return LinkLabel28
    End Function

    Friend Property SecondaryCodeBox() As NORRARA.Visual.TextBox
        Get
            Return _secondaryCodeBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _secondaryCodeBox = value
        End Set
    End Property

    Friend Property NoteLink() As NORRARA.Visual.LinkLabel
        Get
            Return _noteLink
        End Get
        Set(ByVal value As NORRARA.Visual.LinkLabel)
            _noteLink = value
        End Set
    End Property

    Friend Function GetPeriodSearchButton() As NORRARA.Visual.ButtonPesqRapida
        Return PeriodSearchButton
    End Function

    Friend Function GetPeriodLink() As NORRARA.Visual.LinkLabel
        Return PeriodLink
    End Function

    Friend Function GetAccountSearchButton() As NORRARA.Visual.ButtonPesqRapida
        Return AccountSearchButton
    End Function

    Friend Function GetAccountLink() As NORRARA.Visual.LinkLabel
        Return AccountLink
    End Function

    Friend Function GetOwnerGroup() As System.Windows.Forms.GroupBox
        Return OwnerGroup
    End Function

    Friend Function GetLabel66() As System.Windows.Forms.Label
        Return Label66
    End Function

    Friend Function GetLabel65() As System.Windows.Forms.Label
        Return Label65
    End Function

    Friend Function GetLabel64() As System.Windows.Forms.Label
        Return Label64
    End Function

    Friend Function GetLabel63() As System.Windows.Forms.Label
        Return Label63
    End Function

    Friend Function GetLabel62() As System.Windows.Forms.Label
        Return Label62
    End Function

    Friend Function GetLabel61() As System.Windows.Forms.Label
        Return Label61
    End Function

    Friend Function GetStatusBox() As System.Windows.Forms.TextBox
        Return StatusBox
    End Function

    Friend Function GetStatusLink() As NORRARA.Visual.LinkLabel
        Return StatusLink
    End Function

    Friend Function GetTextBox19() As System.Windows.Forms.TextBox
        Return TextBox19
    End Function

    Friend Function GetHelpButton() As System.Windows.Forms.Button
        Return HelpButton
    End Function

    Friend Property ExtraInfoBox() As NORRARA.Visual.TextBox
        Get
            Return _extraInfoBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _extraInfoBox = value
        End Set
    End Property

    Friend Function GetGeneralTab() As System.Windows.Forms.TabPage
        Return GeneralTab
    End Function

    Friend Property ImageViewButton() As System.Windows.Forms.Button
        Get
            Return _imageViewButton
        End Get
        Set(ByVal value As System.Windows.Forms.Button)
            _imageViewButton = value
        End Set
    End Property

    Friend Function GetTitleLabel2() As System.Windows.Forms.Label
        Return TitleLabel2
    End Function

    Friend Function GetButton71() As System.Windows.Forms.Button
        Return Button71
    End Function

    Friend Property AllImagesLabel() As System.Windows.Forms.Label
        Get
            Return _allImagesLabel
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            _allImagesLabel = value
        End Set
    End Property

    Friend Property BaseTotalBox() As NORRARA.Visual.TextBox
        Get
            Return _baseTotalBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _baseTotalBox = value
        End Set
    End Property

    Friend Property PrimaryOptionCheck() As NORRARA.Visual.CheckBox
        Get
            Return _primaryOptionCheck
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _primaryOptionCheck = value
        End Set
    End Property

    Friend Property WeightPricingCheck() As NORRARA.Visual.CheckBox
        Get
            Return _weightPricingCheck
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _weightPricingCheck = value
        End Set
    End Property

    Friend Property CostBox() As NORRARA.Visual.TextBox
        Get
            Return _costBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _costBox = value
        End Set
    End Property

    Friend Property SequenceBox() As NORRARA.Visual.TextBox
        Get
            Return _sequenceBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _sequenceBox = value
        End Set
    End Property

    Friend Property StockCheck() As NORRARA.Visual.CheckBox
        Get
            Return _stockCheck
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _stockCheck = value
        End Set
    End Property

    Friend Property PrintCheck() As NORRARA.Visual.CheckBox
        Get
            Return _printCheck
        End Get
        Set(ByVal value As NORRARA.Visual.CheckBox)
            _printCheck = value
        End Set
    End Property

    Friend Property FamilyCombo() As System.Windows.Forms.ComboBox
        Get
            Return _familyCombo
        End Get
        Set(ByVal value As System.Windows.Forms.ComboBox)
            _familyCombo = value
        End Set
    End Property

    Friend Property OrderMultipleBox() As NORRARA.Visual.TextBox
        Get
            Return _orderMultipleBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _orderMultipleBox = value
        End Set
    End Property

    Friend Property WidthBox() As NORRARA.Visual.TextBox
        Get
            Return _widthBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _widthBox = value
        End Set
    End Property

    Friend Property WeightCostBox() As NORRARA.Visual.TextBox
        Get
            Return _weightCostBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _weightCostBox = value
        End Set
    End Property

    Friend Property WeightPriceBox() As NORRARA.Visual.TextBox
        Get
            Return _weightPriceBox
        End Get
        Set(ByVal value As NORRARA.Visual.TextBox)
            _weightPriceBox = value
        End Set
    End Property

End Class
