Partial Class ItemSelectionForm
    Inherits System.Windows.Forms.Form

    'OBSERVAÇÃO: O procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Components = New System.ComponentModel.Container()
        Dim dataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ItemSelectionForm))
        Me.Tips = New System.Windows.Forms.ToolTip(Me.Components)
        Me.SetActiveCheckBox(New NORRARA.Visual.CheckBox())
        Me.SetSearchButton(New System.Windows.Forms.Button())
        Me.SetClearButton(New System.Windows.Forms.Button())
        Me.SetCancelButton(New System.Windows.Forms.Button())
        Me.SetOnlyOpenCheckBox(New NORRARA.Visual.CheckBox())
        Me.SetSecondRangeButton(New System.Windows.Forms.Button())
        Me.SetFirstRangeButton(New System.Windows.Forms.Button())
        Me.SetExtraButton(New System.Windows.Forms.Button())
        Me.SetTextBox01(New System.Windows.Forms.TextBox())
        Me.SetTextBox02(New System.Windows.Forms.TextBox())
        Me.SetLookupButton01(New NORRARA.Visual.ButtonPesqRapida())
        Me.SetTextBox01(New NORRARA.Visual.TextBox())
        Me.SetTextBox03(New System.Windows.Forms.TextBox())
        Me.SetTextBox02(New NORRARA.Visual.TextBox())
        Me.SetTextBox03(New NORRARA.Visual.TextBox())
        Me.SetLookupButton02(New NORRARA.Visual.ButtonPesqRapida())
        Me.SetTextBox04(New System.Windows.Forms.TextBox())
        Me.SetLookupButton03(New NORRARA.Visual.ButtonPesqRapida())
        Me.SetTextBox05(New System.Windows.Forms.TextBox())
        Me.SetTextBox04(New NORRARA.Visual.TextBox())
        Me.SetLookupButton04(New NORRARA.Visual.ButtonPesqRapida())
        Me.SetTextBox05(New NORRARA.Visual.TextBox())
        Me.SetDatePicker01(New System.Windows.Forms.DateTimePicker())
        Me.SetMainTabControl(New System.Windows.Forms.TabControl())
        Me.SetTabPage01(New System.Windows.Forms.TabPage())
        Me.SetGrid01(New NORRARA.Visual.FlexGrid())
        Me.SetSearchTab(New System.Windows.Forms.TabPage())
        Me.SetFilterGroup(New System.Windows.Forms.GroupBox())
        Me.SetMarkedCheckBox(New NORRARA.Visual.CheckBox())
        Me.SetDetailGrid(New NORRARA.Visual.FlexGrid())
        Me.SetGridCaptionLabel(New System.Windows.Forms.Label())
        Me.SetAmountInput(New NORRARA.Visual.TextBox())
        Me.SetLookupButton08(New NORRARA.Visual.ButtonPesqRapida())
        Me.SetSearchCodeInput(New NORRARA.Visual.TextBox())
        Me.SetSectorLink(New NORRARA.Visual.LinkLabel())
        Me.SetCategoryCombo(New System.Windows.Forms.ComboBox())
        Me.SetCategoryLabel(New System.Windows.Forms.Label())
        Me.SetLookupButton05(New NORRARA.Visual.ButtonPesqRapida())
        Me.SetTextBox06(New NORRARA.Visual.TextBox())
        Me.SetTextBox06(New System.Windows.Forms.TextBox())
        Me.SetLookupButton06(New NORRARA.Visual.ButtonPesqRapida())
        Me.SetTextBox07(New NORRARA.Visual.TextBox())
        Me.SetTextBox07(New System.Windows.Forms.TextBox())
        Me.SetTextBox08(New System.Windows.Forms.TextBox())
        Me.SetFilterInput(New System.Windows.Forms.TextBox())
        Me.SetNameInput(New System.Windows.Forms.TextBox())
        Me.SetTextBox11(New System.Windows.Forms.TextBox())
        Me.SetReferenceInput(New System.Windows.Forms.TextBox())
        Me.SetTextBox13(New System.Windows.Forms.TextBox())
        Me.SetTextBox14(New System.Windows.Forms.TextBox())
        Me.SetDelayedFilterInput(New System.Windows.Forms.TextBox())
        Me.SetTextBox16(New System.Windows.Forms.TextBox())
        Me.SetTextBox17(New System.Windows.Forms.TextBox())
        Me.SetExtraInputTwo(New System.Windows.Forms.TextBox())
        Me.SetTextBox19(New System.Windows.Forms.TextBox())
        Me.SetExtraInputFour(New System.Windows.Forms.TextBox())
        Me.SetExtraInputFive(New System.Windows.Forms.TextBox())
        Me.SetExtraInputSix(New System.Windows.Forms.TextBox())
        Me.SetTextBox08(New NORRARA.Visual.TextBox())
        Me.SetQuickSearchButton(New NORRARA.Visual.ButtonPesqRapida())
        Me.SetTextBox24(New System.Windows.Forms.TextBox())
        Me.SetSubtitleLabel(New System.Windows.Forms.Label())
        Me.SetHelpLink(New NORRARA.Visual.LinkLabel())
        Me.SetRateLabel(New System.Windows.Forms.Label())
        Me.SetVersionLabel(New System.Windows.Forms.Label())
        Me.SetDescriptionLabel(New System.Windows.Forms.Label())
        Me.SetStatusLabel(New System.Windows.Forms.Label())
        Me.SetDateLabel(New System.Windows.Forms.Label())
        Me.SetCodeLabel(New System.Windows.Forms.Label())
        Me.SetNameLabel(New System.Windows.Forms.Label())
        Me.SetAddressLabel(New System.Windows.Forms.Label())
        Me.SetTextLabel11(New System.Windows.Forms.Label())
        Me.SetEmailLabel(New System.Windows.Forms.Label())
        Me.SetTextLabel13(New System.Windows.Forms.Label())
        Me.SetTextLabel14(New System.Windows.Forms.Label())
        Me.SetSupportLink(New NORRARA.Visual.LinkLabel())
        Me.SetZipLabel(New System.Windows.Forms.Label())
        Me.SetTextLabel16(New System.Windows.Forms.Label())
        Me.SetTermsLink(New NORRARA.Visual.LinkLabel())
        Me.SetNotesTab(New System.Windows.Forms.TabPage())
        Me.SetNotesLayout(New System.Windows.Forms.TableLayoutPanel())
        Me.SetSecondNotesGroup(New System.Windows.Forms.GroupBox())
        Me.SetCaptionInput3(New System.Windows.Forms.TextBox())
        Me.SetSecondNotesLink(New NORRARA.Visual.LinkLabel())
        Me.SetFirstNotesGroup(New System.Windows.Forms.GroupBox())
        Me.SetCaptionInput4(New System.Windows.Forms.TextBox())
        Me.SetFirstNotesLink(New NORRARA.Visual.LinkLabel())
        Me.SetDataTab(New System.Windows.Forms.TabPage())
        Me.SetDataGroup(New System.Windows.Forms.GroupBox())
        Me.SetInactiveCheckBox(New NORRARA.Visual.CheckBox())
        Me.SetExactMatchCheckBox(New NORRARA.Visual.CheckBox())
        Me.SetCodeInput(New System.Windows.Forms.TextBox())
        Me.SetFilterInput(New NORRARA.Visual.TextBox())
        Me.SetNameInput(New NORRARA.Visual.TextBox())
        Me.SetTextBox11(New NORRARA.Visual.TextBox())
        Me.SetQuickFindButton(New NORRARA.Visual.ButtonPesqRapida())
        Me.SetSearchCodeInput(New System.Windows.Forms.TextBox())
        Me.SetTypeCombo(New System.Windows.Forms.ComboBox())
        Me.SetReferenceInput(New NORRARA.Visual.TextBox())
        Me.SetTextBox13(New NORRARA.Visual.TextBox())
        Me.SetTextBox14(New NORRARA.Visual.TextBox())
        Me.SetDelayedFilterInput(New NORRARA.Visual.TextBox())
        Me.SetTextBox16(New NORRARA.Visual.TextBox())
        Me.SetTextBox17(New NORRARA.Visual.TextBox())
        Me.SetExtraInputTwo(New NORRARA.Visual.TextBox())
        Me.SetTextBox19(New NORRARA.Visual.TextBox())
        Me.SetExtraInputFour(New NORRARA.Visual.TextBox())
        Me.SetExtraInputFive(New NORRARA.Visual.TextBox())
        Me.SetExtraInputSix(New NORRARA.Visual.TextBox())
        Me.SetExtraTextSeven(New System.Windows.Forms.TextBox())
        Me.SetStatusCombo(New System.Windows.Forms.ComboBox())
        Me.SetTextBox24(New NORRARA.Visual.TextBox())
        Me.SetCodeInput(New NORRARA.Visual.TextBox())
        Me.SetButtonsGroup(New System.Windows.Forms.GroupBox())
        Me.SetResultGrid(New NORRARA.Visual.FlexGrid())
        Me.SetTextLabel17(New System.Windows.Forms.Label())
        Me.SetPageLabel(New System.Windows.Forms.Label())
        Me.SetTextLabel19(New System.Windows.Forms.Label())
        Me.SetHintLabel(New System.Windows.Forms.Label())
        Me.SetManualLink(New NORRARA.Visual.LinkLabel())
        Me.SetWarningLabel(New System.Windows.Forms.Label())
        Me.SetInfoLabel1(New System.Windows.Forms.Label())
        Me.SetTextLabel24(New System.Windows.Forms.Label())
        Me.SetInfoLabel3(New System.Windows.Forms.Label())
        Me.SetInfoLabel4(New System.Windows.Forms.Label())
        Me.SetInfoLabel5(New System.Windows.Forms.Label())
        Me.SetInfoLabel6(New System.Windows.Forms.Label())
        Me.SetInfoLabel7(New System.Windows.Forms.Label())
        Me.SetInfoLabel8(New System.Windows.Forms.Label())
        Me.SetInfoLabel9(New System.Windows.Forms.Label())
        Me.SetInfoLabel10(New System.Windows.Forms.Label())
        Me.SetInfoLabel11(New System.Windows.Forms.Label())
        Me.SetInfoLabel12(New System.Windows.Forms.Label())
        Me.SetInfoLabel13(New System.Windows.Forms.Label())
        Me.SetInfoLabel14(New System.Windows.Forms.Label())
        Me.SetInfoLabel15(New System.Windows.Forms.Label())
        Me.SetResultGroup(New System.Windows.Forms.GroupBox())
        Me.SetActionTab(New System.Windows.Forms.TabPage())
        Me.SetActionGroup(New System.Windows.Forms.GroupBox())
        Me.SetActiveCheckBox2(New NORRARA.Visual.CheckBox())
        Me.SetInputTextBox1(New System.Windows.Forms.TextBox())
        Me.SetInputTextBox2(New System.Windows.Forms.TextBox())
        Me.SetInputTextBox3(New System.Windows.Forms.TextBox())
        Me.SetInputTextBox4(New System.Windows.Forms.TextBox())
        Me.SetInputTextBox5(New System.Windows.Forms.TextBox())
        Me.SetInputTextBox6(New System.Windows.Forms.TextBox())
        Me.SetInputTextBox7(New System.Windows.Forms.TextBox())
        Me.SetInputTextBox8(New System.Windows.Forms.TextBox())
        Me.SetInputTextBox9(New System.Windows.Forms.TextBox())
        Me.SetInputTextBox10(New System.Windows.Forms.TextBox())
        Me.SetInputTextBox11(New System.Windows.Forms.TextBox())
        Me.SetInputTextBox12(New System.Windows.Forms.TextBox())
        Me.SetCaptionLabel1(New System.Windows.Forms.Label())
        Me.SetCaptionLabel2(New System.Windows.Forms.Label())
        Me.SetCaptionLabel3(New System.Windows.Forms.Label())
        Me.SetCaptionLabel4(New System.Windows.Forms.Label())
        Me.SetCaptionLabel5(New System.Windows.Forms.Label())
        Me.SetLinkLabel1(New NORRARA.Visual.LinkLabel())
        Me.SetCaptionLabel6(New System.Windows.Forms.Label())
        Me.SetCaptionLabel7(New System.Windows.Forms.Label())
        Me.SetCaptionLabel8(New System.Windows.Forms.Label())
        Me.SetCaptionLabel9(New System.Windows.Forms.Label())
        Me.SetCaptionLabel10(New System.Windows.Forms.Label())
        Me.SetDatePicker(New System.Windows.Forms.DateTimePicker())
        Me.SetTitleLabel(New System.Windows.Forms.Label())
        Me.SetAlertGroup(New System.Windows.Forms.GroupBox())
        Me.SetCloseButton(New NORRARA.Visual.ButtonFechar())
        Me.SetSaveButton(New NORRARA.Visual.ButtonGravar())
        Me.SetNewButton(New NORRARA.Visual.ButtonNovo())
        Me.SetDeleteButton(New NORRARA.Visual.ButtonExcluir())
        Me.SetFirstButton(New NORRARA.Visual.ButtonPrimeiro())
        Me.SetPreviousButton(New NORRARA.Visual.ButtonAnterior())
        Me.SetNextButton(New NORRARA.Visual.ButtonProximo())
        Me.SetLastButton(New NORRARA.Visual.ButtonUltimo())
        Me.SetPrintButton(New NORRARA.Visual.ButtonImprimir())
        Me.SetPrintPreviewButton(New NORRARA.Visual.ButtonVisImpressao())
        Me.SetLockButton(New NORRARA.Visual.ButtonBloquear())
        Me.SetStatusFlag(New NORRARA.Visual.InfoFlag())
        Me.SetAlertButton(New NORRARA.Visual.ButtonAlerta())
        Me.SetCaptionLabel11(New System.Windows.Forms.Label())
        Me.SetLinkLabel2(New NORRARA.Visual.LinkLabel())
        Me.SetCaptionLabel12(New System.Windows.Forms.Label())
        Me.SetLinkLabel3(New NORRARA.Visual.LinkLabel())
        Me.SetLinkLabel4(New NORRARA.Visual.LinkLabel())
        Me.SetCaptionLabel13(New System.Windows.Forms.Label())
        Me.SetCaptionLabel14(New System.Windows.Forms.Label())
        Me.GetMainTabControl().SuspendLayout()
        Me.GetTabPage01().SuspendLayout()
        CType(Me.GetGrid01(), System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GetSearchTab().SuspendLayout()
        Me.GetFilterGroup().SuspendLayout()
        CType(Me.GetDetailGrid(), System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GetNotesTab().SuspendLayout()
        Me.GetNotesLayout().SuspendLayout()
        Me.GetSecondNotesGroup().SuspendLayout()
        Me.GetFirstNotesGroup().SuspendLayout()
        Me.GetDataTab().SuspendLayout()
        Me.GetDataGroup().SuspendLayout()
        Me.GetButtonsGroup().SuspendLayout()
        CType(Me.GetResultGrid(), System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GetActionTab().SuspendLayout()
        Me.GetActionGroup().SuspendLayout()
        Me.GetAlertGroup().SuspendLayout()
        CType(Me.GetStatusFlag(), System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.GetActiveCheckBox().AutoSize = True
        Me.GetActiveCheckBox().Location = New System.Drawing.Point(6, 30)
        Me.GetActiveCheckBox().Margin = New System.Windows.Forms.Padding(0)
        Me.GetActiveCheckBox().Name = StringResources.GetCachedString(1277155134)
        Me.GetActiveCheckBox().Size = New System.Drawing.Size(148, 17)
        Me.GetActiveCheckBox().TabIndex = 1
        Me.GetActiveCheckBox().Text = StringResources.GetCachedString(1277155092)
        Me.Tips.SetToolTip(Me.GetActiveCheckBox(), StringResources.GetCachedString(1277099840))
        Me.GetSearchButton().AutoSize = True
        Me.GetSearchButton().AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GetSearchButton().Location = New System.Drawing.Point(91, 306)
        Me.GetSearchButton().Margin = New System.Windows.Forms.Padding(6)
        Me.GetSearchButton().Name = StringResources.GetCachedString(1277155190)
        Me.GetSearchButton().Size = New System.Drawing.Size(101, 23)
        Me.GetSearchButton().TabIndex = 40
        Me.GetSearchButton().Text = StringResources.GetCachedString(1277155145)
        Me.Tips.SetToolTip(Me.GetSearchButton(), StringResources.GetCachedString(1277154470))
        Me.GetClearButton().AutoSize = True
        Me.GetClearButton().AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GetClearButton().Location = New System.Drawing.Point(502, 35)
        Me.GetClearButton().Name = StringResources.GetCachedString(1277098740)
        Me.GetClearButton().Size = New System.Drawing.Size(184, 23)
        Me.GetClearButton().TabIndex = 49
        Me.GetClearButton().Text = StringResources.GetCachedString(1277098701)
        Me.Tips.SetToolTip(Me.GetClearButton(), StringResources.GetCachedString(1277098685))
        Me.GetCancelButton().AutoSize = True
        Me.GetCancelButton().AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GetCancelButton().Location = New System.Drawing.Point(198, 306)
        Me.GetCancelButton().Margin = New System.Windows.Forms.Padding(6)
        Me.GetCancelButton().Name = StringResources.GetCachedString(1277154438)
        Me.GetCancelButton().Size = New System.Drawing.Size(100, 23)
        Me.GetCancelButton().TabIndex = 41
        Me.GetCancelButton().Text = StringResources.GetCachedString(1277140537)
        Me.Tips.SetToolTip(Me.GetCancelButton(), StringResources.GetCachedString(1277154452))
        Me.GetOnlyOpenCheckBox().AutoSize = True
        Me.GetOnlyOpenCheckBox().Location = New System.Drawing.Point(6, 13)
        Me.GetOnlyOpenCheckBox().Margin = New System.Windows.Forms.Padding(0)
        Me.GetOnlyOpenCheckBox().Name = StringResources.GetCachedString(1277099780)
        Me.GetOnlyOpenCheckBox().Size = New System.Drawing.Size(181, 17)
        Me.GetOnlyOpenCheckBox().TabIndex = 0
        Me.GetOnlyOpenCheckBox().Text = StringResources.GetCachedString(1277099806)
        Me.Tips.SetToolTip(Me.GetOnlyOpenCheckBox(), StringResources.GetCachedString(1277099840))
        Me.GetSecondRangeButton().Location = New System.Drawing.Point(76, 12)
        Me.GetSecondRangeButton().Name = StringResources.GetCachedString(1277099112)
        Me.GetSecondRangeButton().Size = New System.Drawing.Size(24, 24)
        Me.GetSecondRangeButton().TabIndex = 1
        Me.Tips.SetToolTip(Me.GetSecondRangeButton(), StringResources.GetCachedString(1277099074))
        Me.GetFirstRangeButton().Location = New System.Drawing.Point(76, 12)
        Me.GetFirstRangeButton().Name = StringResources.GetCachedString(1277099101)
        Me.GetFirstRangeButton().Size = New System.Drawing.Size(24, 24)
        Me.GetFirstRangeButton().TabIndex = 1
        Me.Tips.SetToolTip(Me.GetFirstRangeButton(), StringResources.GetCachedString(1277099074))
        Me.GetExtraButton().AutoSize = True
        Me.GetExtraButton().AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GetExtraButton().Location = New System.Drawing.Point(228, 12)
        Me.GetExtraButton().Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GetExtraButton().MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetExtraButton().Name = StringResources.GetCachedString(1276942837)
        Me.GetExtraButton().Size = New System.Drawing.Size(62, 24)
        Me.GetExtraButton().TabIndex = 7
        Me.GetExtraButton().TabStop = False
        Me.GetExtraButton().Text = StringResources.GetCachedString(1276942788)
        Me.GetTextBox01().Location = New System.Drawing.Point(632, 56)
        Me.GetTextBox01().Margin = New System.Windows.Forms.Padding(1)
        Me.GetTextBox01().MaxLength = 0
        Me.GetTextBox01().Name = StringResources.GetCachedString(1277098845)
        Me.GetTextBox01().ReadOnly = True
        Me.GetTextBox01().Size = New System.Drawing.Size(94, 20)
        Me.GetTextBox01().TabIndex = 17
        Me.GetTextBox01().TabStop = False
        Me.GetTextBox02().Location = New System.Drawing.Point(217, 34)
        Me.GetTextBox02().Margin = New System.Windows.Forms.Padding(1)
        Me.GetTextBox02().MaxLength = 0
        Me.GetTextBox02().Name = StringResources.GetCachedString(1276823226)
        Me.GetTextBox02().ReadOnly = True
        Me.GetTextBox02().Size = New System.Drawing.Size(331, 20)
        Me.GetTextBox02().TabIndex = 8
        Me.GetTextBox02().TabStop = False
        Me.GetLookupButton01().Location = New System.Drawing.Point(194, 33)
        Me.GetLookupButton01().Margin = New System.Windows.Forms.Padding(0)
        Me.GetLookupButton01().Name = StringResources.GetCachedString(1276823203)
        Me.GetLookupButton01().TabIndex = 7
        Me.GetLookupButton01().TabStop = False
        Me.GetVisualTextBox01().CaracterEspecialPermitir = String.Empty
        Me.GetVisualTextBox01().Location = New System.Drawing.Point(111, 34)
        Me.GetVisualTextBox01().Margin = New System.Windows.Forms.Padding(1)
        Me.GetVisualTextBox01().MaxLength = 10
        Me.GetVisualTextBox01().Name = StringResources.GetCachedString(1276819789)
        Me.GetVisualTextBox01().Size = New System.Drawing.Size(82, 20)
        Me.GetVisualTextBox01().TabIndex = 6
        Me.GetVisualTextBox01().TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.GetTextBox03().Location = New System.Drawing.Point(632, 78)
        Me.GetTextBox03().Margin = New System.Windows.Forms.Padding(1)
        Me.GetTextBox03().MaxLength = 0
        Me.GetTextBox03().Name = StringResources.GetCachedString(1277008715)
        Me.GetTextBox03().ReadOnly = True
        Me.GetTextBox03().Size = New System.Drawing.Size(94, 20)
        Me.GetTextBox03().TabIndex = 24
        Me.GetTextBox03().TabStop = False
        Me.GetVisualTextBox02().CaracterEspecialPermitir = String.Empty
        Me.GetVisualTextBox02().Location = New System.Drawing.Point(153, 78)
        Me.GetVisualTextBox02().Margin = New System.Windows.Forms.Padding(1)
        Me.GetVisualTextBox02().MaxLength = 2
        Me.GetVisualTextBox02().Name = StringResources.GetCachedString(1277082223)
        Me.GetVisualTextBox02().Size = New System.Drawing.Size(19, 20)
        Me.GetVisualTextBox02().TabIndex = 20
        Me.GetVisualTextBox02().TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.GetVisualTextBox03().CaracterEspecialPermitir = String.Empty
        Me.GetVisualTextBox03().Location = New System.Drawing.Point(111, 78)
        Me.GetVisualTextBox03().Margin = New System.Windows.Forms.Padding(1)
        Me.GetVisualTextBox03().MaxLength = 5
        Me.GetVisualTextBox03().Name = StringResources.GetCachedString(1277098770)
        Me.GetVisualTextBox03().Size = New System.Drawing.Size(40, 20)
        Me.GetVisualTextBox03().TabIndex = 19
        Me.GetVisualTextBox03().TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.GetLookupButton02().Location = New System.Drawing.Point(173, 77)
        Me.GetLookupButton02().Margin = New System.Windows.Forms.Padding(0)
        Me.GetLookupButton02().Name = StringResources.GetCachedString(1277082202)
        Me.GetLookupButton02().TabIndex = 21
        Me.GetLookupButton02().TabStop = False
        Me.GetTextBox04().Location = New System.Drawing.Point(196, 78)
        Me.GetTextBox04().Margin = New System.Windows.Forms.Padding(1)
        Me.GetTextBox04().MaxLength = 0
        Me.GetTextBox04().Name = StringResources.GetCachedString(1277104815)
        Me.GetTextBox04().ReadOnly = True
        Me.GetTextBox04().Size = New System.Drawing.Size(352, 20)
        Me.GetTextBox04().TabIndex = 22
        Me.GetTextBox04().TabStop = False
        Me.GetLookupButton03().Location = New System.Drawing.Point(152, 11)
        Me.GetLookupButton03().Margin = New System.Windows.Forms.Padding(0)
        Me.GetLookupButton03().Name = StringResources.GetCachedString(1277094742)
        Me.GetLookupButton03().TabIndex = 3
        Me.GetLookupButton03().TabStop = False
        Me.GetTextBox05().Location = New System.Drawing.Point(175, 12)
        Me.GetTextBox05().Margin = New System.Windows.Forms.Padding(1)
        Me.GetTextBox05().MaxLength = 0
        Me.GetTextBox05().Name = StringResources.GetCachedString(1277094058)
        Me.GetTextBox05().ReadOnly = True
        Me.GetTextBox05().Size = New System.Drawing.Size(373, 20)
        Me.GetTextBox05().TabIndex = 4
        Me.GetTextBox05().TabStop = False
        Me.GetVisualTextBox04().CaracterEspecialPermitir = String.Empty
        Me.GetVisualTextBox04().Location = New System.Drawing.Point(111, 12)
        Me.GetVisualTextBox04().Margin = New System.Windows.Forms.Padding(1)
        Me.GetVisualTextBox04().MaxLength = 3
        Me.GetVisualTextBox04().Name = StringResources.GetCachedString(1277094073)
        Me.GetVisualTextBox04().Size = New System.Drawing.Size(40, 20)
        Me.GetVisualTextBox04().TabIndex = 2
        Me.GetVisualTextBox04().TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.GetLookupButton04().Location = New System.Drawing.Point(194, 55)
        Me.GetLookupButton04().Margin = New System.Windows.Forms.Padding(0)
        Me.GetLookupButton04().Name = StringResources.GetCachedString(1277094781)
        Me.GetLookupButton04().TabIndex = 11
        Me.GetLookupButton04().TabStop = False
        Me.GetVisualTextBox05().CaracterEspecialPermitir = String.Empty
        Me.GetVisualTextBox05().Location = New System.Drawing.Point(111, 56)
        Me.GetVisualTextBox05().Margin = New System.Windows.Forms.Padding(1)
        Me.GetVisualTextBox05().MaxLength = 10
        Me.GetVisualTextBox05().Name = StringResources.GetCachedString(1276823272)
        Me.GetVisualTextBox05().Size = New System.Drawing.Size(82, 20)
        Me.GetVisualTextBox05().TabIndex = 10
        Me.GetVisualTextBox05().TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.GetDatePicker01().Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.GetDatePicker01().Location = New System.Drawing.Point(299, 56)
        Me.GetDatePicker01().Margin = New System.Windows.Forms.Padding(1)
        Me.GetDatePicker01().Name = StringResources.GetCachedString(1276823288)
        Me.GetDatePicker01().Size = New System.Drawing.Size(82, 20)
        Me.GetDatePicker01().TabIndex = 13
        Me.GetMainTabControl().Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.GetMainTabControl().Controls.Add(Me.GetTabPage01())
        Me.GetMainTabControl().Controls.Add(Me.GetSearchTab())
        Me.GetMainTabControl().Controls.Add(Me.GetNotesTab())
        Me.GetMainTabControl().Controls.Add(Me.GetDataTab())
        Me.GetMainTabControl().Controls.Add(Me.GetActionTab())
        Me.GetMainTabControl().ItemSize = New System.Drawing.Size(42, 18)
        Me.GetMainTabControl().Location = New System.Drawing.Point(6, 102)
        Me.GetMainTabControl().Name = StringResources.GetCachedString(1277098178)
        Me.GetMainTabControl().SelectedIndex = 1
        Me.GetMainTabControl().Size = New System.Drawing.Size(724, 391)
        Me.GetMainTabControl().TabIndex = 25
        Me.GetTabPage01().Controls.Add(Me.GetGrid01())
        Me.GetTabPage01().Location = New System.Drawing.Point(4, 22)
        Me.GetTabPage01().Name = StringResources.GetCachedString(1277098192)
        Me.GetTabPage01().Size = New System.Drawing.Size(716, 365)
        Me.GetTabPage01().TabIndex = 0
        Me.GetTabPage01().Text = StringResources.GetCachedString(1276668124)
        Me.GetGrid01().AllowMoveRows = False
        Me.GetGrid01().Dock = System.Windows.Forms.DockStyle.Fill
        Me.GetGrid01().Location = New System.Drawing.Point(0, 0)
        Me.GetGrid01().Name = StringResources.GetCachedString(1277098028)
        Me.GetGrid01().ShowLineNumbers = True
        Me.GetGrid01().Size = New System.Drawing.Size(716, 365)
        Me.GetGrid01().TabIndex = 0
        Me.GetSearchTab().Controls.Add(Me.GetFilterGroup())
        Me.GetSearchTab().Location = New System.Drawing.Point(4, 22)
        Me.GetSearchTab().Name = StringResources.GetCachedString(1277098456)
        Me.GetSearchTab().Size = New System.Drawing.Size(716, 365)
        Me.GetSearchTab().TabIndex = 1
        Me.GetSearchTab().Text = StringResources.GetCachedString(1277154558)
        Me.GetFilterGroup().AutoSize = True
        Me.GetFilterGroup().Controls.Add(Me.GetMarkedCheckBox())
        Me.GetFilterGroup().Controls.Add(Me.GetDetailGrid())
        Me.GetFilterGroup().Controls.Add(Me.GetGridCaptionLabel())
        Me.GetFilterGroup().Controls.Add(Me.GetTextBox23())
        Me.GetFilterGroup().Controls.Add(Me.GetLookupButton08())
        Me.GetFilterGroup().Controls.Add(Me.GetVisualTextBox09())
        Me.GetFilterGroup().Controls.Add(Me.GetSectorLink())
        Me.GetFilterGroup().Controls.Add(Me.GetCategoryCombo())
        Me.GetFilterGroup().Controls.Add(Me.GetCategoryLabel())
        Me.GetFilterGroup().Controls.Add(Me.GetLookupButton05())
        Me.GetFilterGroup().Controls.Add(Me.GetVisualTextBox06())
        Me.GetFilterGroup().Controls.Add(Me.GetTextBox06())
        Me.GetFilterGroup().Controls.Add(Me.GetLookupButton06())
        Me.GetFilterGroup().Controls.Add(Me.GetVisualTextBox07())
        Me.GetFilterGroup().Controls.Add(Me.GetTextBox07())
        Me.GetFilterGroup().Controls.Add(Me.GetTextBox08())
        Me.GetFilterGroup().Controls.Add(Me.GetTextBox09())
        Me.GetFilterGroup().Controls.Add(Me.GetTextBox10())
        Me.GetFilterGroup().Controls.Add(Me.GetTextBox11())
        Me.GetFilterGroup().Controls.Add(Me.GetTextBox12())
        Me.GetFilterGroup().Controls.Add(Me.GetTextBox13())
        Me.GetFilterGroup().Controls.Add(Me.GetTextBox14())
        Me.GetFilterGroup().Controls.Add(Me.GetTextBox15())
        Me.GetFilterGroup().Controls.Add(Me.GetTextBox16())
        Me.GetFilterGroup().Controls.Add(Me.GetTextBox17())
        Me.GetFilterGroup().Controls.Add(Me.GetTextBox18())
        Me.GetFilterGroup().Controls.Add(Me.GetTextBox19())
        Me.GetFilterGroup().Controls.Add(Me.GetTextBox20())
        Me.GetFilterGroup().Controls.Add(Me.GetTextBox21())
        Me.GetFilterGroup().Controls.Add(Me.GetTextBox22())
        Me.GetFilterGroup().Controls.Add(Me.GetVisualTextBox08())
        Me.GetFilterGroup().Controls.Add(Me.GetLookupButton07())
        Me.GetFilterGroup().Controls.Add(Me.GetTextBox24())
        Me.GetFilterGroup().Controls.Add(Me.GetSubtitleLabel())
        Me.GetFilterGroup().Controls.Add(Me.GetHelpLink())
        Me.GetFilterGroup().Controls.Add(Me.GetContactLabel())
        Me.GetFilterGroup().Controls.Add(Me.GetCodeCaptionLabel())
        Me.GetFilterGroup().Controls.Add(Me.GetDescriptionLabel())
        Me.GetFilterGroup().Controls.Add(Me.GetStatusLabel())
        Me.GetFilterGroup().Controls.Add(Me.GetDateLabel())
        Me.GetFilterGroup().Controls.Add(Me.GetCodeLabel())
        Me.GetFilterGroup().Controls.Add(Me.GetNameLabel())
        Me.GetFilterGroup().Controls.Add(Me.GetAddressLabel())
        Me.GetFilterGroup().Controls.Add(Me.GetRateLabel())
        Me.GetFilterGroup().Controls.Add(Me.GetEmailLabel())
        Me.GetFilterGroup().Controls.Add(Me.GetCityLabel())
        Me.GetFilterGroup().Controls.Add(Me.GetStateLabel())
        Me.GetFilterGroup().Controls.Add(Me.GetSupportLink())
        Me.GetFilterGroup().Controls.Add(Me.GetSectorLabel())
        Me.GetFilterGroup().Controls.Add(Me.GetQuantityLabel())
        Me.GetFilterGroup().Controls.Add(Me.GetTermsLink())
        Me.GetFilterGroup().Dock = System.Windows.Forms.DockStyle.Fill
        Me.GetFilterGroup().Location = New System.Drawing.Point(0, 0)
        Me.GetFilterGroup().Name = StringResources.GetCachedString(1276947095)
        Me.GetFilterGroup().Padding = New System.Windows.Forms.Padding(0)
        Me.GetFilterGroup().Size = New System.Drawing.Size(716, 365)
        Me.GetFilterGroup().TabIndex = 0
        Me.GetFilterGroup().TabStop = False
        Me.GetMarkedCheckBox().AutoSize = True
        Me.GetMarkedCheckBox().Location = New System.Drawing.Point(459, 192)
        Me.GetMarkedCheckBox().Margin = New System.Windows.Forms.Padding(0)
        Me.GetMarkedCheckBox().Name = StringResources.GetCachedString(1277101994)
        Me.GetMarkedCheckBox().Size = New System.Drawing.Size(151, 17)
        Me.GetMarkedCheckBox().TabIndex = 44
        Me.GetMarkedCheckBox().TabStop = False
        Me.GetMarkedCheckBox().Text = StringResources.GetCachedString(1277101957)
        Me.GetDetailGrid().AllowMoveRows = False
        Me.GetDetailGrid().Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom
        Me.GetDetailGrid().Location = New System.Drawing.Point(18, 263)
        Me.GetDetailGrid().Margin = New System.Windows.Forms.Padding(12, 3, 12, 12)
        Me.GetDetailGrid().MaximumSize = New System.Drawing.Size(681, 180)
        Me.GetDetailGrid().Name = StringResources.GetCachedString(1277154513)
        Me.GetDetailGrid().ShowLineNumbers = True
        Me.GetDetailGrid().Size = New System.Drawing.Size(681, 90)
        Me.GetDetailGrid().TabIndex = 50
        Me.GetGridCaptionLabel().Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.GetGridCaptionLabel().AutoSize = True
        Me.GetGridCaptionLabel().Location = New System.Drawing.Point(15, 247)
        Me.GetGridCaptionLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetGridCaptionLabel().Name = StringResources.GetCachedString(1277154337)
        Me.GetGridCaptionLabel().Size = New System.Drawing.Size(142, 13)
        Me.GetGridCaptionLabel().TabIndex = 49
        Me.GetGridCaptionLabel().Text = StringResources.GetCachedString(1277154352)
        Me.GetGridCaptionLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetTextBox23().Location = New System.Drawing.Point(209, 213)
        Me.GetTextBox23().Margin = New System.Windows.Forms.Padding(1)
        Me.GetTextBox23().MaxLength = 0
        Me.GetTextBox23().Name = StringResources.GetCachedString(1277009156)
        Me.GetTextBox23().ReadOnly = True
        Me.GetTextBox23().Size = New System.Drawing.Size(246, 20)
        Me.GetTextBox23().TabIndex = 48
        Me.GetTextBox23().TabStop = False
        Me.GetLookupButton08().Location = New System.Drawing.Point(186, 212)
        Me.GetLookupButton08().Margin = New System.Windows.Forms.Padding(0)
        Me.GetLookupButton08().Name = StringResources.GetCachedString(1277009179)
        Me.GetLookupButton08().TabIndex = 47
        Me.GetLookupButton08().TabStop = False
        Me.GetVisualTextBox09().CaracterEspecialPermitir = String.Empty
        Me.GetVisualTextBox09().Location = New System.Drawing.Point(103, 213)
        Me.GetVisualTextBox09().Margin = New System.Windows.Forms.Padding(1)
        Me.GetVisualTextBox09().MaxLength = 10
        Me.GetVisualTextBox09().Name = StringResources.GetCachedString(1277009262)
        Me.GetVisualTextBox09().Size = New System.Drawing.Size(82, 20)
        Me.GetVisualTextBox09().TabIndex = 46
        Me.GetVisualTextBox09().TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.GetSectorLink().AutoSize = True
        Me.GetSectorLink().ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.GetSectorLink().Location = New System.Drawing.Point(65, 216)
        Me.GetSectorLink().Margin = New System.Windows.Forms.Padding(0)
        Me.GetSectorLink().Name = StringResources.GetCachedString(1277009273)
        Me.GetSectorLink().Size = New System.Drawing.Size(35, 13)
        Me.GetSectorLink().TabIndex = 45
        Me.GetSectorLink().Text = StringResources.GetCachedString(1276694838)
        Me.GetSectorLink().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetCategoryCombo().DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GetCategoryCombo().Location = New System.Drawing.Point(103, 190)
        Me.GetCategoryCombo().Margin = New System.Windows.Forms.Padding(1)
        Me.GetCategoryCombo().Name = StringResources.GetCachedString(1276985255)
        Me.GetCategoryCombo().Size = New System.Drawing.Size(352, 21)
        Me.GetCategoryCombo().TabIndex = 43
        Me.GetCategoryLabel().AutoSize = True
        Me.GetCategoryLabel().Location = New System.Drawing.Point(31, 193)
        Me.GetCategoryLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetCategoryLabel().Name = StringResources.GetCachedString(1276985274)
        Me.GetCategoryLabel().Size = New System.Drawing.Size(70, 13)
        Me.GetCategoryLabel().TabIndex = 42
        Me.GetCategoryLabel().Text = StringResources.GetCachedString(1277098312)
        Me.GetCategoryLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetLookupButton05().Location = New System.Drawing.Point(596, 167)
        Me.GetLookupButton05().Margin = New System.Windows.Forms.Padding(0)
        Me.GetLookupButton05().Name = StringResources.GetCachedString(1277101825)
        Me.GetLookupButton05().TabIndex = 41
        Me.GetLookupButton05().TabStop = False
        Me.GetVisualTextBox06().CaracterEspecialPermitir = String.Empty
        Me.GetVisualTextBox06().Location = New System.Drawing.Point(103, 168)
        Me.GetVisualTextBox06().Margin = New System.Windows.Forms.Padding(1)
        Me.GetVisualTextBox06().MaxLength = 100
        Me.GetVisualTextBox06().Name = StringResources.GetCachedString(1277101849)
        Me.GetVisualTextBox06().Size = New System.Drawing.Size(492, 20)
        Me.GetVisualTextBox06().TabIndex = 40
        Me.GetVisualTextBox06().TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.GetTextBox06().Location = New System.Drawing.Point(209, 14)
        Me.GetTextBox06().Margin = New System.Windows.Forms.Padding(1)
        Me.GetTextBox06().MaxLength = 0
        Me.GetTextBox06().Name = StringResources.GetCachedString(1276821552)
        Me.GetTextBox06().ReadOnly = True
        Me.GetTextBox06().Size = New System.Drawing.Size(409, 20)
        Me.GetTextBox06().TabIndex = 3
        Me.GetTextBox06().TabStop = False
        Me.GetLookupButton06().Location = New System.Drawing.Point(186, 13)
        Me.GetLookupButton06().Margin = New System.Windows.Forms.Padding(0)
        Me.GetLookupButton06().Name = StringResources.GetCachedString(1276821509)
        Me.GetLookupButton06().TabIndex = 2
        Me.GetLookupButton06().TabStop = False
        Me.GetVisualTextBox07().CaracterEspecialPermitir = String.Empty
        Me.GetVisualTextBox07().Location = New System.Drawing.Point(103, 14)
        Me.GetVisualTextBox07().Margin = New System.Windows.Forms.Padding(1)
        Me.GetVisualTextBox07().MaxLength = 10
        Me.GetVisualTextBox07().Name = StringResources.GetCachedString(1276821535)
        Me.GetVisualTextBox07().Size = New System.Drawing.Size(82, 20)
        Me.GetVisualTextBox07().TabIndex = 1
        Me.GetVisualTextBox07().TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.GetTextBox07().Location = New System.Drawing.Point(448, 58)
        Me.GetTextBox07().Margin = New System.Windows.Forms.Padding(1)
        Me.GetTextBox07().MaxLength = 20
        Me.GetTextBox07().Name = StringResources.GetCachedString(1277101933)
        Me.GetTextBox07().ReadOnly = True
        Me.GetTextBox07().Size = New System.Drawing.Size(169, 20)
        Me.GetTextBox07().TabIndex = 15
        Me.GetTextBox07().TabStop = False
        Me.GetTextBox08().Location = New System.Drawing.Point(208, 58)
        Me.GetTextBox08().Margin = New System.Windows.Forms.Padding(1)
        Me.GetTextBox08().MaxLength = 20
        Me.GetTextBox08().Name = StringResources.GetCachedString(1277101889)
        Me.GetTextBox08().ReadOnly = True
        Me.GetTextBox08().Size = New System.Drawing.Size(157, 20)
        Me.GetTextBox08().TabIndex = 13
        Me.GetTextBox08().TabStop = False
        Me.GetTextBox09().Location = New System.Drawing.Point(103, 58)
        Me.GetTextBox09().Margin = New System.Windows.Forms.Padding(1)
        Me.GetTextBox09().MaxLength = 0
        Me.GetTextBox09().Name = StringResources.GetCachedString(1277101909)
        Me.GetTextBox09().ReadOnly = True
        Me.GetTextBox09().Size = New System.Drawing.Size(34, 20)
        Me.GetTextBox09().TabIndex = 11
        Me.GetTextBox09().TabStop = False
        Me.GetTextBox10().Location = New System.Drawing.Point(505, 36)
        Me.GetTextBox10().Margin = New System.Windows.Forms.Padding(1)
        Me.GetTextBox10().MaxLength = 15
        Me.GetTextBox10().Name = StringResources.GetCachedString(1277101231)
        Me.GetTextBox10().ReadOnly = True
        Me.GetTextBox10().Size = New System.Drawing.Size(112, 20)
        Me.GetTextBox10().TabIndex = 9
        Me.GetTextBox10().TabStop = False
        Me.GetTextBox11().Location = New System.Drawing.Point(544, 124)
        Me.GetTextBox11().Margin = New System.Windows.Forms.Padding(1)
        Me.GetTextBox11().MaxLength = 10
        Me.GetTextBox11().Name = StringResources.GetCachedString(1277101453)
        Me.GetTextBox11().Size = New System.Drawing.Size(73, 20)
        Me.GetTextBox11().TabIndex = 30
        Me.GetTextBox11().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GetTextBox12().Location = New System.Drawing.Point(373, 124)
        Me.GetTextBox12().Margin = New System.Windows.Forms.Padding(1)
        Me.GetTextBox12().MaxLength = 10
        Me.GetTextBox12().Name = StringResources.GetCachedString(1277101442)
        Me.GetTextBox12().Size = New System.Drawing.Size(73, 20)
        Me.GetTextBox12().TabIndex = 28
        Me.GetTextBox12().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GetTextBox13().Location = New System.Drawing.Point(544, 146)
        Me.GetTextBox13().Margin = New System.Windows.Forms.Padding(1)
        Me.GetTextBox13().MaxLength = 10
        Me.GetTextBox13().Name = StringResources.GetCachedString(1277101184)
        Me.GetTextBox13().Size = New System.Drawing.Size(73, 20)
        Me.GetTextBox13().TabIndex = 38
        Me.GetTextBox14().Location = New System.Drawing.Point(373, 146)
        Me.GetTextBox14().Margin = New System.Windows.Forms.Padding(1)
        Me.GetTextBox14().MaxLength = 10
        Me.GetTextBox14().Name = StringResources.GetCachedString(1277101207)
        Me.GetTextBox14().Size = New System.Drawing.Size(73, 20)
        Me.GetTextBox14().TabIndex = 36
        Me.GetTextBox15().Location = New System.Drawing.Point(250, 146)
        Me.GetTextBox15().Margin = New System.Windows.Forms.Padding(1)
        Me.GetTextBox15().MaxLength = 10
        Me.GetTextBox15().Name = StringResources.GetCachedString(1277101285)
        Me.GetTextBox15().Size = New System.Drawing.Size(73, 20)
        Me.GetTextBox15().TabIndex = 34
        Me.GetTextBox16().Location = New System.Drawing.Point(103, 146)
        Me.GetTextBox16().Margin = New System.Windows.Forms.Padding(1)
        Me.GetTextBox16().MaxLength = 10
        Me.GetTextBox16().Name = StringResources.GetCachedString(1277101468)
        Me.GetTextBox16().Size = New System.Drawing.Size(73, 20)
        Me.GetTextBox16().TabIndex = 32
        Me.GetTextBox16().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GetTextBox17().Location = New System.Drawing.Point(103, 80)
        Me.GetTextBox17().Margin = New System.Windows.Forms.Padding(1)
        Me.GetTextBox17().MaxLength = 70
        Me.GetTextBox17().Name = StringResources.GetCachedString(1277101305)
        Me.GetTextBox17().ReadOnly = True
        Me.GetTextBox17().Size = New System.Drawing.Size(514, 20)
        Me.GetTextBox17().TabIndex = 17
        Me.GetTextBox17().TabStop = False
        Me.GetTextBox18().Location = New System.Drawing.Point(103, 102)
        Me.GetTextBox18().Margin = New System.Windows.Forms.Padding(1)
        Me.GetTextBox18().MaxLength = 30
        Me.GetTextBox18().Name = StringResources.GetCachedString(1277101265)
        Me.GetTextBox18().ReadOnly = True
        Me.GetTextBox18().Size = New System.Drawing.Size(262, 20)
        Me.GetTextBox18().TabIndex = 19
        Me.GetTextBox18().TabStop = False
        Me.GetTextBox19().Location = New System.Drawing.Point(448, 102)
        Me.GetTextBox19().Margin = New System.Windows.Forms.Padding(1)
        Me.GetTextBox19().MaxLength = 50
        Me.GetTextBox19().Name = StringResources.GetCachedString(1277101099)
        Me.GetTextBox19().ReadOnly = True
        Me.GetTextBox19().Size = New System.Drawing.Size(169, 20)
        Me.GetTextBox19().TabIndex = 22
        Me.GetTextBox19().TabStop = False
        Me.GetTextBox20().Location = New System.Drawing.Point(412, 102)
        Me.GetTextBox20().Margin = New System.Windows.Forms.Padding(1)
        Me.GetTextBox20().MaxLength = 2
        Me.GetTextBox20().Name = StringResources.GetCachedString(1277101119)
        Me.GetTextBox20().ReadOnly = True
        Me.GetTextBox20().Size = New System.Drawing.Size(34, 20)
        Me.GetTextBox20().TabIndex = 21
        Me.GetTextBox20().TabStop = False
        Me.GetTextBox21().Location = New System.Drawing.Point(250, 124)
        Me.GetTextBox21().Margin = New System.Windows.Forms.Padding(1)
        Me.GetTextBox21().MaxLength = 2
        Me.GetTextBox21().Name = StringResources.GetCachedString(1277101069)
        Me.GetTextBox21().Size = New System.Drawing.Size(25, 20)
        Me.GetTextBox21().TabIndex = 26
        Me.GetTextBox22().Location = New System.Drawing.Point(103, 124)
        Me.GetTextBox22().Margin = New System.Windows.Forms.Padding(1)
        Me.GetTextBox22().MaxLength = 10
        Me.GetTextBox22().Name = StringResources.GetCachedString(1277101153)
        Me.GetTextBox22().Size = New System.Drawing.Size(73, 20)
        Me.GetTextBox22().TabIndex = 24
        Me.GetVisualTextBox08().CaracterEspecialPermitir = String.Empty
        Me.GetVisualTextBox08().Location = New System.Drawing.Point(103, 36)
        Me.GetVisualTextBox08().Margin = New System.Windows.Forms.Padding(1)
        Me.GetVisualTextBox08().MaxLength = 10
        Me.GetVisualTextBox08().Name = StringResources.GetCachedString(1277101175)
        Me.GetVisualTextBox08().Size = New System.Drawing.Size(82, 20)
        Me.GetVisualTextBox08().TabIndex = 5
        Me.GetVisualTextBox08().TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.GetLookupButton07().Location = New System.Drawing.Point(186, 35)
        Me.GetLookupButton07().Margin = New System.Windows.Forms.Padding(0)
        Me.GetLookupButton07().Name = StringResources.GetCachedString(1277101127)
        Me.GetLookupButton07().TabIndex = 6
        Me.GetLookupButton07().TabStop = False
        Me.GetTextBox24().Location = New System.Drawing.Point(209, 36)
        Me.GetTextBox24().Margin = New System.Windows.Forms.Padding(1)
        Me.GetTextBox24().MaxLength = 0
        Me.GetTextBox24().Name = StringResources.GetCachedString(1277101147)
        Me.GetTextBox24().ReadOnly = True
        Me.GetTextBox24().Size = New System.Drawing.Size(246, 20)
        Me.GetTextBox24().TabIndex = 7
        Me.GetTextBox24().TabStop = False
        Me.GetSubtitleLabel().AutoSize = True
        Me.GetSubtitleLabel().Location = New System.Drawing.Point(32, 171)
        Me.GetSubtitleLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetSubtitleLabel().Name = StringResources.GetCachedString(1277100744)
        Me.GetSubtitleLabel().Size = New System.Drawing.Size(68, 13)
        Me.GetSubtitleLabel().TabIndex = 39
        Me.GetSubtitleLabel().Text = StringResources.GetCachedString(1277100764)
        Me.GetSubtitleLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetHelpLink().AutoSize = True
        Me.GetHelpLink().ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.GetHelpLink().Location = New System.Drawing.Point(54, 17)
        Me.GetHelpLink().Margin = New System.Windows.Forms.Padding(0)
        Me.GetHelpLink().Name = StringResources.GetCachedString(1276821887)
        Me.GetHelpLink().Size = New System.Drawing.Size(46, 13)
        Me.GetHelpLink().TabIndex = 0
        Me.GetHelpLink().Text = StringResources.GetCachedString(1277154326)
        Me.GetHelpLink().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetContactLabel().Location = New System.Drawing.Point(350, 61)
        Me.GetContactLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetContactLabel().Name = StringResources.GetCachedString(1277100172)
        Me.GetContactLabel().Size = New System.Drawing.Size(97, 20)
        Me.GetContactLabel().TabIndex = 14
        Me.GetContactLabel().Text = StringResources.GetCachedString(1277100256)
        Me.GetContactLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetCodeCaptionLabel().Location = New System.Drawing.Point(120, 61)
        Me.GetCodeCaptionLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetCodeCaptionLabel().Name = StringResources.GetCachedString(1277100271)
        Me.GetCodeCaptionLabel().Size = New System.Drawing.Size(87, 20)
        Me.GetCodeCaptionLabel().TabIndex = 12
        Me.GetCodeCaptionLabel().Text = StringResources.GetCachedString(1277100227)
        Me.GetCodeCaptionLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetDescriptionLabel().AutoSize = True
        Me.GetDescriptionLabel().Location = New System.Drawing.Point(34, 61)
        Me.GetDescriptionLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetDescriptionLabel().Name = StringResources.GetCachedString(1277100589)
        Me.GetDescriptionLabel().Size = New System.Drawing.Size(66, 13)
        Me.GetDescriptionLabel().TabIndex = 10
        Me.GetDescriptionLabel().Text = StringResources.GetCachedString(1277100551)
        Me.GetDescriptionLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetStatusLabel().AutoSize = True
        Me.GetStatusLabel().Location = New System.Drawing.Point(456, 39)
        Me.GetStatusLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetStatusLabel().Name = StringResources.GetCachedString(1277100565)
        Me.GetStatusLabel().Size = New System.Drawing.Size(46, 13)
        Me.GetStatusLabel().TabIndex = 8
        Me.GetStatusLabel().Text = StringResources.GetCachedString(1276955592)
        Me.GetStatusLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetDateLabel().AutoSize = True
        Me.GetDateLabel().Location = New System.Drawing.Point(451, 127)
        Me.GetDateLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetDateLabel().Name = StringResources.GetCachedString(1277099912)
        Me.GetDateLabel().Size = New System.Drawing.Size(92, 13)
        Me.GetDateLabel().TabIndex = 29
        Me.GetDateLabel().Text = StringResources.GetCachedString(1277099931)
        Me.GetDateLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetCodeLabel().AutoSize = True
        Me.GetCodeLabel().Location = New System.Drawing.Point(291, 127)
        Me.GetCodeLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetCodeLabel().Name = StringResources.GetCachedString(1277099976)
        Me.GetCodeLabel().Size = New System.Drawing.Size(81, 13)
        Me.GetCodeLabel().TabIndex = 27
        Me.GetCodeLabel().Text = StringResources.GetCachedString(1277099995)
        Me.GetCodeLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetNameLabel().AutoSize = True
        Me.GetNameLabel().Location = New System.Drawing.Point(505, 149)
        Me.GetNameLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetNameLabel().Name = StringResources.GetCachedString(1277100654)
        Me.GetNameLabel().Size = New System.Drawing.Size(37, 13)
        Me.GetNameLabel().TabIndex = 37
        Me.GetNameLabel().Text = StringResources.GetCachedString(1277100668)
        Me.GetNameLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetAddressLabel().AutoSize = True
        Me.GetAddressLabel().Location = New System.Drawing.Point(329, 149)
        Me.GetAddressLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetAddressLabel().Name = StringResources.GetCachedString(1277100622)
        Me.GetAddressLabel().Size = New System.Drawing.Size(43, 13)
        Me.GetAddressLabel().TabIndex = 35
        Me.GetAddressLabel().Text = StringResources.GetCachedString(1277100636)
        Me.GetAddressLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetRateLabel().AutoSize = True
        Me.GetRateLabel().Location = New System.Drawing.Point(198, 146)
        Me.GetRateLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetRateLabel().Name = StringResources.GetCachedString(1277100974)
        Me.GetRateLabel().Size = New System.Drawing.Size(51, 13)
        Me.GetRateLabel().TabIndex = 33
        Me.GetRateLabel().Text = StringResources.GetCachedString(1276827321)
        Me.GetRateLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetEmailLabel().AutoSize = True
        Me.GetEmailLabel().Location = New System.Drawing.Point(32, 149)
        Me.GetEmailLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetEmailLabel().Name = StringResources.GetCachedString(1277100990)
        Me.GetEmailLabel().Size = New System.Drawing.Size(68, 13)
        Me.GetEmailLabel().TabIndex = 31
        Me.GetEmailLabel().Text = StringResources.GetCachedString(1277100940)
        Me.GetEmailLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetCityLabel().AutoSize = True
        Me.GetCityLabel().Location = New System.Drawing.Point(47, 83)
        Me.GetCityLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetCityLabel().Name = StringResources.GetCachedString(1277101027)
        Me.GetCityLabel().Size = New System.Drawing.Size(53, 13)
        Me.GetCityLabel().TabIndex = 16
        Me.GetCityLabel().Text = StringResources.GetCachedString(1276939663)
        Me.GetCityLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetStateLabel().AutoSize = True
        Me.GetStateLabel().Location = New System.Drawing.Point(60, 105)
        Me.GetStateLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetStateLabel().Name = StringResources.GetCachedString(1277101051)
        Me.GetStateLabel().Size = New System.Drawing.Size(40, 13)
        Me.GetStateLabel().TabIndex = 18
        Me.GetStateLabel().Text = StringResources.GetCachedString(1276647716)
        Me.GetStateLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetSupportLink().AutoSize = True
        Me.GetSupportLink().ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.GetSupportLink().Location = New System.Drawing.Point(371, 105)
        Me.GetSupportLink().Margin = New System.Windows.Forms.Padding(0)
        Me.GetSupportLink().Name = StringResources.GetCachedString(1277101005)
        Me.GetSupportLink().Size = New System.Drawing.Size(40, 13)
        Me.GetSupportLink().TabIndex = 20
        Me.GetSupportLink().Text = StringResources.GetCachedString(1276939692)
        Me.GetSupportLink().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetSectorLabel().AutoSize = True
        Me.GetSectorLabel().Location = New System.Drawing.Point(177, 127)
        Me.GetSectorLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetSectorLabel().Name = StringResources.GetCachedString(1277100835)
        Me.GetSectorLabel().Size = New System.Drawing.Size(72, 13)
        Me.GetSectorLabel().TabIndex = 25
        Me.GetSectorLabel().Text = StringResources.GetCachedString(1277100855)
        Me.GetSectorLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetQuantityLabel().AutoSize = True
        Me.GetQuantityLabel().Location = New System.Drawing.Point(6, 127)
        Me.GetQuantityLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetQuantityLabel().Name = StringResources.GetCachedString(1277100811)
        Me.GetQuantityLabel().Size = New System.Drawing.Size(95, 13)
        Me.GetQuantityLabel().TabIndex = 23
        Me.GetQuantityLabel().Text = StringResources.GetCachedString(1277100825)
        Me.GetQuantityLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetTermsLink().AutoSize = True
        Me.GetTermsLink().ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.GetTermsLink().Location = New System.Drawing.Point(15, 39)
        Me.GetTermsLink().Margin = New System.Windows.Forms.Padding(0)
        Me.GetTermsLink().Name = StringResources.GetCachedString(1277100918)
        Me.GetTermsLink().Size = New System.Drawing.Size(85, 13)
        Me.GetTermsLink().TabIndex = 4
        Me.GetTermsLink().Text = StringResources.GetCachedString(1277100870)
        Me.GetTermsLink().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetNotesTab().Controls.Add(Me.GetNotesLayout())
        Me.GetNotesTab().Location = New System.Drawing.Point(4, 22)
        Me.GetNotesTab().Name = StringResources.GetCachedString(1277100239)
        Me.GetNotesTab().Padding = New System.Windows.Forms.Padding(3)
        Me.GetNotesTab().Size = New System.Drawing.Size(716, 365)
        Me.GetNotesTab().TabIndex = 5
        Me.GetNotesTab().Text = StringResources.GetCachedString(1276672639)
        Me.GetNotesLayout().ColumnCount = 1
        Me.GetNotesLayout().ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.GetNotesLayout().Controls.Add(Me.GetSecondNotesGroup(), 0, 1)
        Me.GetNotesLayout().Controls.Add(Me.GetFirstNotesGroup(), 0, 0)
        Me.GetNotesLayout().Dock = System.Windows.Forms.DockStyle.Fill
        Me.GetNotesLayout().Location = New System.Drawing.Point(3, 3)
        Me.GetNotesLayout().Name = StringResources.GetCachedString(1277030798)
        Me.GetNotesLayout().RowCount = 2
        Me.GetNotesLayout().RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.GetNotesLayout().RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.GetNotesLayout().Size = New System.Drawing.Size(710, 359)
        Me.GetNotesLayout().TabIndex = 2
        Me.GetSecondNotesGroup().Controls.Add(Me.GetSecondNotesInput())
        Me.GetSecondNotesGroup().Controls.Add(Me.GetSecondRangeButton())
        Me.GetSecondNotesGroup().Controls.Add(Me.GetSecondNotesLink())
        Me.GetSecondNotesGroup().Dock = System.Windows.Forms.DockStyle.Fill
        Me.GetSecondNotesGroup().Location = New System.Drawing.Point(3, 182)
        Me.GetSecondNotesGroup().Name = StringResources.GetCachedString(1277085032)
        Me.GetSecondNotesGroup().Size = New System.Drawing.Size(704, 174)
        Me.GetSecondNotesGroup().TabIndex = 1
        Me.GetSecondNotesGroup().TabStop = False
        Me.GetSecondNotesInput().Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.GetSecondNotesInput().Location = New System.Drawing.Point(6, 39)
        Me.GetSecondNotesInput().MaxLength = 600
        Me.GetSecondNotesInput().Multiline = True
        Me.GetSecondNotesInput().Name = StringResources.GetCachedString(1277100057)
        Me.GetSecondNotesInput().ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GetSecondNotesInput().Size = New System.Drawing.Size(692, 129)
        Me.GetSecondNotesInput().TabIndex = 3
        Me.GetSecondNotesLink().AutoSize = True
        Me.GetSecondNotesLink().ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.GetSecondNotesLink().Location = New System.Drawing.Point(3, 16)
        Me.GetSecondNotesLink().Margin = New System.Windows.Forms.Padding(0)
        Me.GetSecondNotesLink().Name = StringResources.GetCachedString(1277100143)
        Me.GetSecondNotesLink().Size = New System.Drawing.Size(50, 13)
        Me.GetSecondNotesLink().TabIndex = 0
        Me.GetSecondNotesLink().Text = StringResources.GetCachedString(1277084953)
        Me.GetFirstNotesGroup().Controls.Add(Me.GetFirstRangeButton())
        Me.GetFirstNotesGroup().Controls.Add(Me.GetFirstNotesInput())
        Me.GetFirstNotesGroup().Controls.Add(Me.GetFirstNotesLink())
        Me.GetFirstNotesGroup().Dock = System.Windows.Forms.DockStyle.Fill
        Me.GetFirstNotesGroup().Location = New System.Drawing.Point(3, 3)
        Me.GetFirstNotesGroup().Name = StringResources.GetCachedString(1277100157)
        Me.GetFirstNotesGroup().Size = New System.Drawing.Size(704, 173)
        Me.GetFirstNotesGroup().TabIndex = 0
        Me.GetFirstNotesGroup().TabStop = False
        Me.GetFirstNotesInput().Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.GetFirstNotesInput().Location = New System.Drawing.Point(6, 39)
        Me.GetFirstNotesInput().MaxLength = 600
        Me.GetFirstNotesInput().Multiline = True
        Me.GetFirstNotesInput().Name = StringResources.GetCachedString(1276820269)
        Me.GetFirstNotesInput().ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GetFirstNotesInput().Size = New System.Drawing.Size(692, 128)
        Me.GetFirstNotesInput().TabIndex = 2
        Me.GetFirstNotesLink().AutoSize = True
        Me.GetFirstNotesLink().ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.GetFirstNotesLink().Location = New System.Drawing.Point(3, 16)
        Me.GetFirstNotesLink().Margin = New System.Windows.Forms.Padding(0)
        Me.GetFirstNotesLink().Name = StringResources.GetCachedString(1276823821)
        Me.GetFirstNotesLink().Size = New System.Drawing.Size(70, 13)
        Me.GetFirstNotesLink().TabIndex = 0
        Me.GetFirstNotesLink().Text = StringResources.GetCachedString(1276672639)
        Me.GetDataTab().Controls.Add(Me.GetDataGroup())
        Me.GetDataTab().Location = New System.Drawing.Point(4, 22)
        Me.GetDataTab().Name = StringResources.GetCachedString(1277100110)
        Me.GetDataTab().Size = New System.Drawing.Size(716, 365)
        Me.GetDataTab().TabIndex = 2
        Me.GetDataTab().Text = StringResources.GetCachedString(1276851864)
        Me.GetDataGroup().AutoSize = True
        Me.GetDataGroup().Controls.Add(Me.GetActiveCheckBox())
        Me.GetDataGroup().Controls.Add(Me.GetInactiveCheckBox())
        Me.GetDataGroup().Controls.Add(Me.GetExactMatchCheckBox())
        Me.GetDataGroup().Controls.Add(Me.GetCodeInput())
        Me.GetDataGroup().Controls.Add(Me.GetFilterInput())
        Me.GetDataGroup().Controls.Add(Me.GetSearchButton())
        Me.GetDataGroup().Controls.Add(Me.GetNameInput())
        Me.GetDataGroup().Controls.Add(Me.GetClearButton())
        Me.GetDataGroup().Controls.Add(Me.GetCancelButton())
        Me.GetDataGroup().Controls.Add(Me.GetVisualTextBox10())
        Me.GetDataGroup().Controls.Add(Me.GetQuickFindButton())
        Me.GetDataGroup().Controls.Add(Me.GetSearchCodeInput())
        Me.GetDataGroup().Controls.Add(Me.GetTypeCombo())
        Me.GetDataGroup().Controls.Add(Me.GetOnlyOpenCheckBox())
        Me.GetDataGroup().Controls.Add(Me.GetVisualTextBox11())
        Me.GetDataGroup().Controls.Add(Me.GetValueInput())
        Me.GetDataGroup().Controls.Add(Me.GetDelayedSearchInput())
        Me.GetDataGroup().Controls.Add(Me.GetDelayedFilterInput())
        Me.GetDataGroup().Controls.Add(Me.GetDelayedCodeInput())
        Me.GetDataGroup().Controls.Add(Me.GetExtraInputOne())
        Me.GetDataGroup().Controls.Add(Me.GetExtraInputTwo())
        Me.GetDataGroup().Controls.Add(Me.GetExtraInputThree())
        Me.GetDataGroup().Controls.Add(Me.GetExtraInputFour())
        Me.GetDataGroup().Controls.Add(Me.GetExtraInputFive())
        Me.GetDataGroup().Controls.Add(Me.GetExtraInputSix())
        Me.GetDataGroup().Controls.Add(Me.GetExtraTextSeven())
        Me.GetDataGroup().Controls.Add(Me.GetStatusCombo())
        Me.GetDataGroup().Controls.Add(Me.GetNotesInput())
        Me.GetDataGroup().Controls.Add(Me.GetVisualTextBox12())
        Me.GetDataGroup().Controls.Add(Me.GetButtonsGroup())
        Me.GetDataGroup().Controls.Add(Me.GetRecordCountLabel())
        Me.GetDataGroup().Controls.Add(Me.GetPageLabel())
        Me.GetDataGroup().Controls.Add(Me.GetNameCaptionLabel())
        Me.GetDataGroup().Controls.Add(Me.GetEmptyHintLabel())
        Me.GetDataGroup().Controls.Add(Me.GetManualLink())
        Me.GetDataGroup().Controls.Add(Me.GetWarningLabel())
        Me.GetDataGroup().Controls.Add(Me.GetFooterLabel())
        Me.GetDataGroup().Controls.Add(Me.GetInfoLabel2())
        Me.GetDataGroup().Controls.Add(Me.GetInfoLabel3())
        Me.GetDataGroup().Controls.Add(Me.GetInfoLabel4())
        Me.GetDataGroup().Controls.Add(Me.GetInfoLabel5())
        Me.GetDataGroup().Controls.Add(Me.GetInfoLabel6())
        Me.GetDataGroup().Controls.Add(Me.GetInfoLabel7())
        Me.GetDataGroup().Controls.Add(Me.GetInfoLabel8())
        Me.GetDataGroup().Controls.Add(Me.GetInfoLabel9())
        Me.GetDataGroup().Controls.Add(Me.GetInfoLabel10())
        Me.GetDataGroup().Controls.Add(Me.GetInfoLabel11())
        Me.GetDataGroup().Controls.Add(Me.GetInfoLabel12())
        Me.GetDataGroup().Controls.Add(Me.GetInfoLabel13())
        Me.GetDataGroup().Controls.Add(Me.GetInfoLabel14())
        Me.GetDataGroup().Controls.Add(Me.GetInfoLabel15())
        Me.GetDataGroup().Controls.Add(Me.GetResultGroup())
        Me.GetDataGroup().Dock = System.Windows.Forms.DockStyle.Fill
        Me.GetDataGroup().Location = New System.Drawing.Point(0, 0)
        Me.GetDataGroup().Margin = New System.Windows.Forms.Padding(1)
        Me.GetDataGroup().Name = StringResources.GetCachedString(1277100452)
        Me.GetDataGroup().Padding = New System.Windows.Forms.Padding(0)
        Me.GetDataGroup().Size = New System.Drawing.Size(716, 365)
        Me.GetDataGroup().TabIndex = 0
        Me.GetDataGroup().TabStop = False
        Me.GetInactiveCheckBox().AutoSize = True
        Me.GetInactiveCheckBox().Location = New System.Drawing.Point(192, 30)
        Me.GetInactiveCheckBox().Margin = New System.Windows.Forms.Padding(0)
        Me.GetInactiveCheckBox().Name = StringResources.GetCachedString(1277102703)
        Me.GetInactiveCheckBox().Size = New System.Drawing.Size(164, 17)
        Me.GetInactiveCheckBox().TabIndex = 3
        Me.GetInactiveCheckBox().Text = StringResources.GetCachedString(1277102661)
        Me.GetExactMatchCheckBox().AutoSize = True
        Me.GetExactMatchCheckBox().Location = New System.Drawing.Point(192, 13)
        Me.GetExactMatchCheckBox().Margin = New System.Windows.Forms.Padding(0)
        Me.GetExactMatchCheckBox().Name = StringResources.GetCachedString(1277154406)
        Me.GetExactMatchCheckBox().Size = New System.Drawing.Size(162, 17)
        Me.GetExactMatchCheckBox().TabIndex = 2
        Me.GetExactMatchCheckBox().Text = StringResources.GetCachedString(1277154371)
        Me.GetCodeInput().Location = New System.Drawing.Point(91, 262)
        Me.GetCodeInput().Margin = New System.Windows.Forms.Padding(1)
        Me.GetCodeInput().MaxLength = 900
        Me.GetCodeInput().Multiline = True
        Me.GetCodeInput().Name = StringResources.GetCachedString(1277154724)
        Me.GetCodeInput().ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GetCodeInput().Size = New System.Drawing.Size(278, 37)
        Me.GetCodeInput().TabIndex = 39
        Me.GetFilterInput().CaracterEspecialPermitir = String.Empty
        Me.GetFilterInput().Location = New System.Drawing.Point(91, 240)
        Me.GetFilterInput().Margin = New System.Windows.Forms.Padding(1)
        Me.GetFilterInput().MaxLength = 10
        Me.GetFilterInput().Name = StringResources.GetCachedString(1277103676)
        Me.GetFilterInput().Size = New System.Drawing.Size(82, 20)
        Me.GetFilterInput().TabIndex = 31
        Me.GetFilterInput().TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.GetNameInput().CaracterEspecialPermitir = String.Empty
        Me.GetNameInput().Location = New System.Drawing.Point(266, 240)
        Me.GetNameInput().Margin = New System.Windows.Forms.Padding(1)
        Me.GetNameInput().MaxLength = 20
        Me.GetNameInput().Name = StringResources.GetCachedString(1277098829)
        Me.GetNameInput().Size = New System.Drawing.Size(103, 20)
        Me.GetNameInput().TabIndex = 37
        Me.GetNameInput().TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.GetVisualTextBox10().CaracterEspecialPermitir = String.Empty
        Me.GetVisualTextBox10().Location = New System.Drawing.Point(451, 14)
        Me.GetVisualTextBox10().Margin = New System.Windows.Forms.Padding(1)
        Me.GetVisualTextBox10().Name = StringResources.GetCachedString(1277105845)
        Me.GetVisualTextBox10().Size = New System.Drawing.Size(49, 20)
        Me.GetVisualTextBox10().TabIndex = 44
        Me.GetVisualTextBox10().TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.GetQuickFindButton().Location = New System.Drawing.Point(501, 13)
        Me.GetQuickFindButton().Margin = New System.Windows.Forms.Padding(0)
        Me.GetQuickFindButton().Name = StringResources.GetCachedString(1277105803)
        Me.GetQuickFindButton().TabIndex = 45
        Me.GetQuickFindButton().TabStop = False
        Me.GetSearchCodeInput().Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.GetSearchCodeInput().Location = New System.Drawing.Point(524, 14)
        Me.GetSearchCodeInput().Margin = New System.Windows.Forms.Padding(1)
        Me.GetSearchCodeInput().MaxLength = 0
        Me.GetSearchCodeInput().Name = StringResources.GetCachedString(1277105821)
        Me.GetSearchCodeInput().ReadOnly = True
        Me.GetSearchCodeInput().Size = New System.Drawing.Size(186, 20)
        Me.GetSearchCodeInput().TabIndex = 46
        Me.GetSearchCodeInput().TabStop = False
        Me.GetTypeCombo().DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GetTypeCombo().Location = New System.Drawing.Point(451, 36)
        Me.GetTypeCombo().Margin = New System.Windows.Forms.Padding(1)
        Me.GetTypeCombo().Name = StringResources.GetCachedString(1277105911)
        Me.GetTypeCombo().Size = New System.Drawing.Size(49, 21)
        Me.GetTypeCombo().TabIndex = 48
        Me.GetVisualTextBox11().CaracterEspecialPermitir = String.Empty
        Me.GetVisualTextBox11().Location = New System.Drawing.Point(91, 141)
        Me.GetVisualTextBox11().Margin = New System.Windows.Forms.Padding(1)
        Me.GetVisualTextBox11().MaxLength = 10
        Me.GetVisualTextBox11().Name = StringResources.GetCachedString(1277103982)
        Me.GetVisualTextBox11().Size = New System.Drawing.Size(82, 20)
        Me.GetVisualTextBox11().TabIndex = 13
        Me.GetVisualTextBox11().TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.GetValueInput().CaracterEspecialPermitir = String.Empty
        Me.GetValueInput().Location = New System.Drawing.Point(287, 141)
        Me.GetValueInput().Margin = New System.Windows.Forms.Padding(1)
        Me.GetValueInput().MaxLength = 6
        Me.GetValueInput().Name = StringResources.GetCachedString(1276986021)
        Me.GetValueInput().Size = New System.Drawing.Size(43, 20)
        Me.GetValueInput().TabIndex = 23
        Me.GetValueInput().TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.GetDelayedSearchInput().CaracterEspecialPermitir = String.Empty
        Me.GetDelayedSearchInput().Location = New System.Drawing.Point(91, 53)
        Me.GetDelayedSearchInput().Margin = New System.Windows.Forms.Padding(1, 6, 1, 1)
        Me.GetDelayedSearchInput().MaxLength = 10
        Me.GetDelayedSearchInput().Name = StringResources.GetCachedString(1277103996)
        Me.GetDelayedSearchInput().Size = New System.Drawing.Size(82, 20)
        Me.GetDelayedSearchInput().TabIndex = 5
        Me.GetDelayedSearchInput().TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.GetDelayedFilterInput().CaracterEspecialPermitir = String.Empty
        Me.GetDelayedFilterInput().Location = New System.Drawing.Point(91, 75)
        Me.GetDelayedFilterInput().Margin = New System.Windows.Forms.Padding(1)
        Me.GetDelayedFilterInput().MaxLength = 10
        Me.GetDelayedFilterInput().Name = StringResources.GetCachedString(1277103949)
        Me.GetDelayedFilterInput().Size = New System.Drawing.Size(82, 20)
        Me.GetDelayedFilterInput().TabIndex = 7
        Me.GetDelayedFilterInput().TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.GetDelayedCodeInput().CaracterEspecialPermitir = String.Empty
        Me.GetDelayedCodeInput().Location = New System.Drawing.Point(91, 97)
        Me.GetDelayedCodeInput().Margin = New System.Windows.Forms.Padding(1)
        Me.GetDelayedCodeInput().MaxLength = 10
        Me.GetDelayedCodeInput().Name = StringResources.GetCachedString(1277103965)
        Me.GetDelayedCodeInput().Size = New System.Drawing.Size(82, 20)
        Me.GetDelayedCodeInput().TabIndex = 9
        Me.GetDelayedCodeInput().TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.GetExtraInputOne().CaracterEspecialPermitir = String.Empty
        Me.GetExtraInputOne().Location = New System.Drawing.Point(91, 119)
        Me.GetExtraInputOne().Margin = New System.Windows.Forms.Padding(1)
        Me.GetExtraInputOne().MaxLength = 10
        Me.GetExtraInputOne().Name = StringResources.GetCachedString(1277103282)
        Me.GetExtraInputOne().Size = New System.Drawing.Size(82, 20)
        Me.GetExtraInputOne().TabIndex = 11
        Me.GetExtraInputOne().TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.GetExtraInputTwo().CaracterEspecialPermitir = String.Empty
        Me.GetExtraInputTwo().Location = New System.Drawing.Point(287, 53)
        Me.GetExtraInputTwo().Margin = New System.Windows.Forms.Padding(1)
        Me.GetExtraInputTwo().MaxLength = 10
        Me.GetExtraInputTwo().Name = StringResources.GetCachedString(1277103292)
        Me.GetExtraInputTwo().Size = New System.Drawing.Size(82, 20)
        Me.GetExtraInputTwo().TabIndex = 15
        Me.GetExtraInputTwo().TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.GetExtraInputThree().CaracterEspecialPermitir = String.Empty
        Me.GetExtraInputThree().Location = New System.Drawing.Point(287, 75)
        Me.GetExtraInputThree().Margin = New System.Windows.Forms.Padding(1)
        Me.GetExtraInputThree().MaxLength = 10
        Me.GetExtraInputThree().Name = StringResources.GetCachedString(1277103247)
        Me.GetExtraInputThree().Size = New System.Drawing.Size(82, 20)
        Me.GetExtraInputThree().TabIndex = 17
        Me.GetExtraInputThree().TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.GetExtraInputFour().CaracterEspecialPermitir = String.Empty
        Me.GetExtraInputFour().Location = New System.Drawing.Point(287, 97)
        Me.GetExtraInputFour().Margin = New System.Windows.Forms.Padding(1)
        Me.GetExtraInputFour().MaxLength = 10
        Me.GetExtraInputFour().Name = StringResources.GetCachedString(1277103257)
        Me.GetExtraInputFour().Size = New System.Drawing.Size(82, 20)
        Me.GetExtraInputFour().TabIndex = 19
        Me.GetExtraInputFour().TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.GetExtraInputFive().CaracterEspecialPermitir = String.Empty
        Me.GetExtraInputFive().Location = New System.Drawing.Point(287, 119)
        Me.GetExtraInputFive().Margin = New System.Windows.Forms.Padding(1)
        Me.GetExtraInputFive().MaxLength = 10
        Me.GetExtraInputFive().Name = StringResources.GetCachedString(1277103343)
        Me.GetExtraInputFive().Size = New System.Drawing.Size(82, 20)
        Me.GetExtraInputFive().TabIndex = 21
        Me.GetExtraInputFive().TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.GetExtraInputSix().CaracterEspecialPermitir = String.Empty
        Me.GetExtraInputSix().Location = New System.Drawing.Point(287, 196)
        Me.GetExtraInputSix().Margin = New System.Windows.Forms.Padding(1)
        Me.GetExtraInputSix().MaxLength = 10
        Me.GetExtraInputSix().Name = StringResources.GetCachedString(1277103356)
        Me.GetExtraInputSix().Size = New System.Drawing.Size(82, 20)
        Me.GetExtraInputSix().TabIndex = 33
        Me.GetExtraInputSix().TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.GetExtraTextSeven().Location = New System.Drawing.Point(287, 218)
        Me.GetExtraTextSeven().Margin = New System.Windows.Forms.Padding(1)
        Me.GetExtraTextSeven().MaxLength = 10
        Me.GetExtraTextSeven().Name = StringResources.GetCachedString(1277102926)
        Me.GetExtraTextSeven().ReadOnly = True
        Me.GetExtraTextSeven().Size = New System.Drawing.Size(82, 20)
        Me.GetExtraTextSeven().TabIndex = 35
        Me.GetExtraTextSeven().TabStop = False
        Me.GetExtraTextSeven().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GetStatusCombo().DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GetStatusCombo().Location = New System.Drawing.Point(91, 168)
        Me.GetStatusCombo().Margin = New System.Windows.Forms.Padding(1, 6, 1, 6)
        Me.GetStatusCombo().Name = StringResources.GetCachedString(1277082136)
        Me.GetStatusCombo().Size = New System.Drawing.Size(278, 21)
        Me.GetStatusCombo().TabIndex = 25
        Me.GetNotesInput().CaracterEspecialPermitir = String.Empty
        Me.GetNotesInput().Location = New System.Drawing.Point(91, 218)
        Me.GetNotesInput().Margin = New System.Windows.Forms.Padding(1)
        Me.GetNotesInput().MaxLength = 10
        Me.GetNotesInput().Name = StringResources.GetCachedString(1277103318)
        Me.GetNotesInput().Size = New System.Drawing.Size(82, 20)
        Me.GetNotesInput().TabIndex = 29
        Me.GetNotesInput().TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.GetVisualTextBox12().CaracterEspecialPermitir = String.Empty
        Me.GetVisualTextBox12().Location = New System.Drawing.Point(91, 196)
        Me.GetVisualTextBox12().Margin = New System.Windows.Forms.Padding(1)
        Me.GetVisualTextBox12().MaxLength = 10
        Me.GetVisualTextBox12().Name = StringResources.GetCachedString(1277103145)
        Me.GetVisualTextBox12().Size = New System.Drawing.Size(82, 20)
        Me.GetVisualTextBox12().TabIndex = 27
        Me.GetVisualTextBox12().TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.GetButtonsGroup().Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.GetButtonsGroup().Controls.Add(Me.GetResultGrid())
        Me.GetButtonsGroup().Location = New System.Drawing.Point(391, 64)
        Me.GetButtonsGroup().Name = StringResources.GetCachedString(1277154741)
        Me.GetButtonsGroup().Padding = New System.Windows.Forms.Padding(0)
        Me.GetButtonsGroup().Size = New System.Drawing.Size(320, 295)
        Me.GetButtonsGroup().TabIndex = 50
        Me.GetButtonsGroup().TabStop = False
        Me.GetResultGrid().AllowMoveRows = False
        Me.GetResultGrid().Dock = System.Windows.Forms.DockStyle.Fill
        Me.GetResultGrid().Location = New System.Drawing.Point(0, 13)
        Me.GetResultGrid().Name = StringResources.GetCachedString(1277102402)
        Me.GetResultGrid().ShowLineNumbers = True
        Me.GetResultGrid().Size = New System.Drawing.Size(320, 282)
        Me.GetResultGrid().TabIndex = 0
        Me.GetRecordCountLabel().AutoSize = True
        Me.GetRecordCountLabel().Location = New System.Drawing.Point(6, 265)
        Me.GetRecordCountLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetRecordCountLabel().Name = StringResources.GetCachedString(1277154692)
        Me.GetRecordCountLabel().Size = New System.Drawing.Size(83, 13)
        Me.GetRecordCountLabel().TabIndex = 38
        Me.GetRecordCountLabel().Text = StringResources.GetCachedString(1277154709)
        Me.GetRecordCountLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetPageLabel().AutoSize = True
        Me.GetPageLabel().Location = New System.Drawing.Point(24, 243)
        Me.GetPageLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetPageLabel().Name = StringResources.GetCachedString(1277103853)
        Me.GetPageLabel().Size = New System.Drawing.Size(64, 13)
        Me.GetPageLabel().TabIndex = 30
        Me.GetPageLabel().Text = StringResources.GetCachedString(1277103812)
        Me.GetPageLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetNameCaptionLabel().AutoSize = True
        Me.GetNameCaptionLabel().Location = New System.Drawing.Point(172, 243)
        Me.GetNameCaptionLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetNameCaptionLabel().Name = StringResources.GetCachedString(1277104886)
        Me.GetNameCaptionLabel().Size = New System.Drawing.Size(92, 13)
        Me.GetNameCaptionLabel().TabIndex = 36
        Me.GetNameCaptionLabel().Text = StringResources.GetCachedString(1277154793)
        Me.GetNameCaptionLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetEmptyHintLabel().ForeColor = System.Drawing.Color.Gray
        Me.GetEmptyHintLabel().Location = New System.Drawing.Point(414, 147)
        Me.GetEmptyHintLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetEmptyHintLabel().Name = StringResources.GetCachedString(1277102591)
        Me.GetEmptyHintLabel().Size = New System.Drawing.Size(265, 133)
        Me.GetEmptyHintLabel().TabIndex = 51
        Me.GetEmptyHintLabel().Text = StringResources.GetCachedString(1277102545)
        Me.GetEmptyHintLabel().TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.GetEmptyHintLabel().Visible = False
        Me.GetManualLink().AutoSize = True
        Me.GetManualLink().ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.GetManualLink().Location = New System.Drawing.Point(394, 17)
        Me.GetManualLink().Margin = New System.Windows.Forms.Padding(0)
        Me.GetManualLink().Name = StringResources.GetCachedString(1277105864)
        Me.GetManualLink().Size = New System.Drawing.Size(56, 13)
        Me.GetManualLink().TabIndex = 43
        Me.GetManualLink().Text = StringResources.GetCachedString(1277105886)
        Me.GetManualLink().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetWarningLabel().AutoSize = True
        Me.GetWarningLabel().Location = New System.Drawing.Point(401, 39)
        Me.GetWarningLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetWarningLabel().Name = StringResources.GetCachedString(1277105710)
        Me.GetWarningLabel().Size = New System.Drawing.Size(49, 13)
        Me.GetWarningLabel().TabIndex = 47
        Me.GetWarningLabel().Text = StringResources.GetCachedString(1277105667)
        Me.GetWarningLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetFooterLabel().AutoSize = True
        Me.GetFooterLabel().Location = New System.Drawing.Point(38, 144)
        Me.GetFooterLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetFooterLabel().Name = StringResources.GetCachedString(1277103535)
        Me.GetFooterLabel().Size = New System.Drawing.Size(51, 13)
        Me.GetFooterLabel().TabIndex = 12
        Me.GetFooterLabel().Text = StringResources.GetCachedString(1277103551)
        Me.GetFooterLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetInfoLabel2().AutoSize = True
        Me.GetInfoLabel2().Location = New System.Drawing.Point(251, 144)
        Me.GetInfoLabel2().Margin = New System.Windows.Forms.Padding(0)
        Me.GetInfoLabel2().Name = StringResources.GetCachedString(1277103503)
        Me.GetInfoLabel2().Size = New System.Drawing.Size(35, 13)
        Me.GetInfoLabel2().TabIndex = 22
        Me.GetInfoLabel2().Text = StringResources.GetCachedString(1277103516)
        Me.GetInfoLabel2().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetInfoLabel3().AutoSize = True
        Me.GetInfoLabel3().Location = New System.Drawing.Point(30, 56)
        Me.GetInfoLabel3().Margin = New System.Windows.Forms.Padding(0)
        Me.GetInfoLabel3().Name = StringResources.GetCachedString(1277103592)
        Me.GetInfoLabel3().Size = New System.Drawing.Size(59, 13)
        Me.GetInfoLabel3().TabIndex = 4
        Me.GetInfoLabel3().Text = StringResources.GetCachedString(1277103609)
        Me.GetInfoLabel3().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetInfoLabel4().AutoSize = True
        Me.GetInfoLabel4().Location = New System.Drawing.Point(30, 78)
        Me.GetInfoLabel4().Margin = New System.Windows.Forms.Padding(0)
        Me.GetInfoLabel4().Name = StringResources.GetCachedString(1277103566)
        Me.GetInfoLabel4().Size = New System.Drawing.Size(58, 13)
        Me.GetInfoLabel4().TabIndex = 6
        Me.GetInfoLabel4().Text = StringResources.GetCachedString(1277103582)
        Me.GetInfoLabel4().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetInfoLabel5().AutoSize = True
        Me.GetInfoLabel5().Location = New System.Drawing.Point(1, 100)
        Me.GetInfoLabel5().Margin = New System.Windows.Forms.Padding(0)
        Me.GetInfoLabel5().Name = StringResources.GetCachedString(1277103404)
        Me.GetInfoLabel5().Size = New System.Drawing.Size(88, 13)
        Me.GetInfoLabel5().TabIndex = 8
        Me.GetInfoLabel5().Text = StringResources.GetCachedString(1277103421)
        Me.GetInfoLabel5().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetInfoLabel6().AutoSize = True
        Me.GetInfoLabel6().Location = New System.Drawing.Point(41, 122)
        Me.GetInfoLabel6().Margin = New System.Windows.Forms.Padding(0)
        Me.GetInfoLabel6().Name = StringResources.GetCachedString(1277103383)
        Me.GetInfoLabel6().Size = New System.Drawing.Size(47, 13)
        Me.GetInfoLabel6().TabIndex = 10
        Me.GetInfoLabel6().Text = StringResources.GetCachedString(1276848577)
        Me.GetInfoLabel6().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetInfoLabel7().AutoSize = True
        Me.GetInfoLabel7().Location = New System.Drawing.Point(224, 56)
        Me.GetInfoLabel7().Margin = New System.Windows.Forms.Padding(0)
        Me.GetInfoLabel7().Name = StringResources.GetCachedString(1277103457)
        Me.GetInfoLabel7().Size = New System.Drawing.Size(60, 13)
        Me.GetInfoLabel7().TabIndex = 14
        Me.GetInfoLabel7().Text = StringResources.GetCachedString(1277103472)
        Me.GetInfoLabel7().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetInfoLabel8().AutoSize = True
        Me.GetInfoLabel8().Location = New System.Drawing.Point(224, 78)
        Me.GetInfoLabel8().Margin = New System.Windows.Forms.Padding(0)
        Me.GetInfoLabel8().Name = StringResources.GetCachedString(1277103424)
        Me.GetInfoLabel8().Size = New System.Drawing.Size(60, 13)
        Me.GetInfoLabel8().TabIndex = 16
        Me.GetInfoLabel8().Text = StringResources.GetCachedString(1277103442)
        Me.GetInfoLabel8().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetInfoLabel9().AutoSize = True
        Me.GetInfoLabel9().Location = New System.Drawing.Point(201, 100)
        Me.GetInfoLabel9().Margin = New System.Windows.Forms.Padding(0)
        Me.GetInfoLabel9().Name = StringResources.GetCachedString(1277102755)
        Me.GetInfoLabel9().Size = New System.Drawing.Size(83, 13)
        Me.GetInfoLabel9().TabIndex = 18
        Me.GetInfoLabel9().Text = StringResources.GetCachedString(1277102769)
        Me.GetInfoLabel9().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetInfoLabel10().AutoSize = True
        Me.GetInfoLabel10().Location = New System.Drawing.Point(201, 122)
        Me.GetInfoLabel10().Margin = New System.Windows.Forms.Padding(0)
        Me.GetInfoLabel10().Name = StringResources.GetCachedString(1277102730)
        Me.GetInfoLabel10().Size = New System.Drawing.Size(83, 13)
        Me.GetInfoLabel10().TabIndex = 20
        Me.GetInfoLabel10().Text = StringResources.GetCachedString(1277102744)
        Me.GetInfoLabel10().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetInfoLabel11().AutoSize = True
        Me.GetInfoLabel11().ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.GetInfoLabel11().Location = New System.Drawing.Point(209, 199)
        Me.GetInfoLabel11().Margin = New System.Windows.Forms.Padding(0)
        Me.GetInfoLabel11().Name = StringResources.GetCachedString(1277102834)
        Me.GetInfoLabel11().Size = New System.Drawing.Size(75, 13)
        Me.GetInfoLabel11().TabIndex = 32
        Me.GetInfoLabel11().Text = StringResources.GetCachedString(1277102788)
        Me.GetInfoLabel11().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetInfoLabel12().AutoSize = True
        Me.GetInfoLabel12().Location = New System.Drawing.Point(220, 221)
        Me.GetInfoLabel12().Margin = New System.Windows.Forms.Padding(0)
        Me.GetInfoLabel12().Name = StringResources.GetCachedString(1277102229)
        Me.GetInfoLabel12().Size = New System.Drawing.Size(64, 13)
        Me.GetInfoLabel12().TabIndex = 34
        Me.GetInfoLabel12().Text = StringResources.GetCachedString(1277102318)
        Me.GetInfoLabel12().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetInfoLabel13().AutoSize = True
        Me.GetInfoLabel13().Location = New System.Drawing.Point(48, 171)
        Me.GetInfoLabel13().Margin = New System.Windows.Forms.Padding(0)
        Me.GetInfoLabel13().Name = StringResources.GetCachedString(1277102418)
        Me.GetInfoLabel13().Size = New System.Drawing.Size(40, 13)
        Me.GetInfoLabel13().TabIndex = 24
        Me.GetInfoLabel13().Text = StringResources.GetCachedString(1277105835)
        Me.GetInfoLabel13().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetInfoLabel14().AutoSize = True
        Me.GetInfoLabel14().Location = New System.Drawing.Point(13, 221)
        Me.GetInfoLabel14().Margin = New System.Windows.Forms.Padding(0)
        Me.GetInfoLabel14().Name = StringResources.GetCachedString(1277102809)
        Me.GetInfoLabel14().Size = New System.Drawing.Size(75, 13)
        Me.GetInfoLabel14().TabIndex = 28
        Me.GetInfoLabel14().Text = StringResources.GetCachedString(1277102642)
        Me.GetInfoLabel14().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetInfoLabel15().AutoSize = True
        Me.GetInfoLabel15().Location = New System.Drawing.Point(13, 199)
        Me.GetInfoLabel15().Margin = New System.Windows.Forms.Padding(0)
        Me.GetInfoLabel15().Name = StringResources.GetCachedString(1277102599)
        Me.GetInfoLabel15().Size = New System.Drawing.Size(76, 13)
        Me.GetInfoLabel15().TabIndex = 26
        Me.GetInfoLabel15().Text = StringResources.GetCachedString(1277102618)
        Me.GetInfoLabel15().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetResultGroup().Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.GetResultGroup().Location = New System.Drawing.Point(375, 0)
        Me.GetResultGroup().Margin = New System.Windows.Forms.Padding(0)
        Me.GetResultGroup().Name = StringResources.GetCachedString(1277083651)
        Me.GetResultGroup().Padding = New System.Windows.Forms.Padding(0)
        Me.GetResultGroup().Size = New System.Drawing.Size(10, 379)
        Me.GetResultGroup().TabIndex = 42
        Me.GetResultGroup().TabStop = False
        Me.GetActionTab().Controls.Add(Me.GetActionGroup())
        Me.GetActionTab().Location = New System.Drawing.Point(4, 22)
        Me.GetActionTab().Name = StringResources.GetCachedString(1277105682)
        Me.GetActionTab().Size = New System.Drawing.Size(716, 365)
        Me.GetActionTab().TabIndex = 3
        Me.GetActionTab().Text = StringResources.GetCachedString(1277105774)
        Me.GetActionGroup().AutoSize = True
        Me.GetActionGroup().Controls.Add(Me.GetActiveCheckBox2())
        Me.GetActionGroup().Controls.Add(Me.GetInputTextBox1())
        Me.GetActionGroup().Controls.Add(Me.GetInputTextBox2())
        Me.GetActionGroup().Controls.Add(Me.GetInputTextBox3())
        Me.GetActionGroup().Controls.Add(Me.GetInputTextBox4())
        Me.GetActionGroup().Controls.Add(Me.GetInputTextBox5())
        Me.GetActionGroup().Controls.Add(Me.GetInputTextBox6())
        Me.GetActionGroup().Controls.Add(Me.GetInputTextBox7())
        Me.GetActionGroup().Controls.Add(Me.GetInputTextBox8())
        Me.GetActionGroup().Controls.Add(Me.GetInputTextBox9())
        Me.GetActionGroup().Controls.Add(Me.GetInputTextBox10())
        Me.GetActionGroup().Controls.Add(Me.GetInputTextBox11())
        Me.GetActionGroup().Controls.Add(Me.GetInputTextBox12())
        Me.GetActionGroup().Controls.Add(Me.GetCaptionLabel1())
        Me.GetActionGroup().Controls.Add(Me.GetCaptionLabel2())
        Me.GetActionGroup().Controls.Add(Me.GetCaptionLabel3())
        Me.GetActionGroup().Controls.Add(Me.GetCaptionLabel4())
        Me.GetActionGroup().Controls.Add(Me.GetCaptionLabel5())
        Me.GetActionGroup().Controls.Add(Me.GetLinkLabel1())
        Me.GetActionGroup().Controls.Add(Me.GetCaptionLabel6())
        Me.GetActionGroup().Controls.Add(Me.GetCaptionLabel7())
        Me.GetActionGroup().Controls.Add(Me.GetCaptionLabel8())
        Me.GetActionGroup().Controls.Add(Me.GetCaptionLabel9())
        Me.GetActionGroup().Controls.Add(Me.GetCaptionLabel10())
        Me.GetActionGroup().Dock = System.Windows.Forms.DockStyle.Fill
        Me.GetActionGroup().Location = New System.Drawing.Point(0, 0)
        Me.GetActionGroup().Margin = New System.Windows.Forms.Padding(1)
        Me.GetActionGroup().Name = StringResources.GetCachedString(1277105734)
        Me.GetActionGroup().Padding = New System.Windows.Forms.Padding(0)
        Me.GetActionGroup().Size = New System.Drawing.Size(716, 365)
        Me.GetActionGroup().TabIndex = 0
        Me.GetActionGroup().TabStop = False
        Me.GetActiveCheckBox2().AutoSize = True
        Me.GetActiveCheckBox2().Enabled = False
        Me.GetActiveCheckBox2().Location = New System.Drawing.Point(102, 126)
        Me.GetActiveCheckBox2().Name = StringResources.GetCachedString(1277105236)
        Me.GetActiveCheckBox2().Size = New System.Drawing.Size(186, 17)
        Me.GetActiveCheckBox2().TabIndex = 22
        Me.GetActiveCheckBox2().TabStop = False
        Me.GetActiveCheckBox2().Text = StringResources.GetCachedString(1277105587)
        Me.GetInputTextBox1().Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.GetInputTextBox1().Location = New System.Drawing.Point(6, 162)
        Me.GetInputTextBox1().MaxLength = 0
        Me.GetInputTextBox1().Multiline = True
        Me.GetInputTextBox1().Name = StringResources.GetCachedString(1277105621)
        Me.GetInputTextBox1().ReadOnly = True
        Me.GetInputTextBox1().ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GetInputTextBox1().Size = New System.Drawing.Size(704, 197)
        Me.GetInputTextBox1().TabIndex = 0
        Me.GetInputTextBox1().TabStop = False
        Me.GetInputTextBox2().Location = New System.Drawing.Point(102, 102)
        Me.GetInputTextBox2().Margin = New System.Windows.Forms.Padding(1)
        Me.GetInputTextBox2().MaxLength = 15
        Me.GetInputTextBox2().Name = StringResources.GetCachedString(1276955996)
        Me.GetInputTextBox2().ReadOnly = True
        Me.GetInputTextBox2().Size = New System.Drawing.Size(82, 20)
        Me.GetInputTextBox2().TabIndex = 19
        Me.GetInputTextBox2().TabStop = False
        Me.GetInputTextBox3().Location = New System.Drawing.Point(102, 36)
        Me.GetInputTextBox3().Margin = New System.Windows.Forms.Padding(1)
        Me.GetInputTextBox3().MaxLength = 100
        Me.GetInputTextBox3().Name = StringResources.GetCachedString(1276956140)
        Me.GetInputTextBox3().ReadOnly = True
        Me.GetInputTextBox3().Size = New System.Drawing.Size(448, 20)
        Me.GetInputTextBox3().TabIndex = 8
        Me.GetInputTextBox3().TabStop = False
        Me.GetInputTextBox4().Location = New System.Drawing.Point(102, 58)
        Me.GetInputTextBox4().Margin = New System.Windows.Forms.Padding(1)
        Me.GetInputTextBox4().MaxLength = 60
        Me.GetInputTextBox4().Name = StringResources.GetCachedString(1276940128)
        Me.GetInputTextBox4().ReadOnly = True
        Me.GetInputTextBox4().Size = New System.Drawing.Size(226, 20)
        Me.GetInputTextBox4().TabIndex = 10
        Me.GetInputTextBox4().TabStop = False
        Me.GetInputTextBox5().Location = New System.Drawing.Point(102, 80)
        Me.GetInputTextBox5().Margin = New System.Windows.Forms.Padding(1)
        Me.GetInputTextBox5().MaxLength = 30
        Me.GetInputTextBox5().Name = StringResources.GetCachedString(1277105605)
        Me.GetInputTextBox5().ReadOnly = True
        Me.GetInputTextBox5().Size = New System.Drawing.Size(226, 20)
        Me.GetInputTextBox5().TabIndex = 14
        Me.GetInputTextBox5().TabStop = False
        Me.GetInputTextBox6().Location = New System.Drawing.Point(444, 80)
        Me.GetInputTextBox6().Margin = New System.Windows.Forms.Padding(1)
        Me.GetInputTextBox6().MaxLength = 0
        Me.GetInputTextBox6().Name = StringResources.GetCachedString(1276940144)
        Me.GetInputTextBox6().ReadOnly = True
        Me.GetInputTextBox6().Size = New System.Drawing.Size(106, 20)
        Me.GetInputTextBox6().TabIndex = 17
        Me.GetInputTextBox6().TabStop = False
        Me.GetInputTextBox7().Location = New System.Drawing.Point(411, 80)
        Me.GetInputTextBox7().Margin = New System.Windows.Forms.Padding(1)
        Me.GetInputTextBox7().MaxLength = 2
        Me.GetInputTextBox7().Name = StringResources.GetCachedString(1276940113)
        Me.GetInputTextBox7().ReadOnly = True
        Me.GetInputTextBox7().Size = New System.Drawing.Size(31, 20)
        Me.GetInputTextBox7().TabIndex = 16
        Me.GetInputTextBox7().TabStop = False
        Me.GetInputTextBox8().Location = New System.Drawing.Point(411, 58)
        Me.GetInputTextBox8().Margin = New System.Windows.Forms.Padding(1)
        Me.GetInputTextBox8().MaxLength = 8
        Me.GetInputTextBox8().Name = StringResources.GetCachedString(1276940081)
        Me.GetInputTextBox8().ReadOnly = True
        Me.GetInputTextBox8().Size = New System.Drawing.Size(82, 20)
        Me.GetInputTextBox8().TabIndex = 12
        Me.GetInputTextBox8().TabStop = False
        Me.GetInputTextBox9().Location = New System.Drawing.Point(411, 14)
        Me.GetInputTextBox9().Margin = New System.Windows.Forms.Padding(1)
        Me.GetInputTextBox9().MaxLength = 20
        Me.GetInputTextBox9().Name = StringResources.GetCachedString(1276954700)
        Me.GetInputTextBox9().ReadOnly = True
        Me.GetInputTextBox9().Size = New System.Drawing.Size(139, 20)
        Me.GetInputTextBox9().TabIndex = 6
        Me.GetInputTextBox9().TabStop = False
        Me.GetInputTextBox10().Location = New System.Drawing.Point(183, 14)
        Me.GetInputTextBox10().Margin = New System.Windows.Forms.Padding(1)
        Me.GetInputTextBox10().MaxLength = 20
        Me.GetInputTextBox10().Name = StringResources.GetCachedString(1276955404)
        Me.GetInputTextBox10().ReadOnly = True
        Me.GetInputTextBox10().Size = New System.Drawing.Size(145, 20)
        Me.GetInputTextBox10().TabIndex = 4
        Me.GetInputTextBox10().TabStop = False
        Me.GetInputTextBox11().Location = New System.Drawing.Point(102, 14)
        Me.GetInputTextBox11().Margin = New System.Windows.Forms.Padding(1)
        Me.GetInputTextBox11().MaxLength = 0
        Me.GetInputTextBox11().Name = StringResources.GetCachedString(1277105653)
        Me.GetInputTextBox11().ReadOnly = True
        Me.GetInputTextBox11().Size = New System.Drawing.Size(34, 20)
        Me.GetInputTextBox11().TabIndex = 2
        Me.GetInputTextBox11().TabStop = False
        Me.GetInputTextBox12().Location = New System.Drawing.Point(411, 102)
        Me.GetInputTextBox12().Margin = New System.Windows.Forms.Padding(1)
        Me.GetInputTextBox12().MaxLength = 50
        Me.GetInputTextBox12().Name = StringResources.GetCachedString(1276940243)
        Me.GetInputTextBox12().ReadOnly = True
        Me.GetInputTextBox12().Size = New System.Drawing.Size(139, 20)
        Me.GetInputTextBox12().TabIndex = 21
        Me.GetInputTextBox12().TabStop = False
        Me.GetCaptionLabel1().AutoSize = True
        Me.GetCaptionLabel1().Location = New System.Drawing.Point(7, 146)
        Me.GetCaptionLabel1().Margin = New System.Windows.Forms.Padding(0)
        Me.GetCaptionLabel1().Name = StringResources.GetCachedString(1277105513)
        Me.GetCaptionLabel1().Size = New System.Drawing.Size(177, 13)
        Me.GetCaptionLabel1().TabIndex = 23
        Me.GetCaptionLabel1().Text = StringResources.GetCachedString(1277105473)
        Me.GetCaptionLabel2().AutoSize = True
        Me.GetCaptionLabel2().Location = New System.Drawing.Point(59, 105)
        Me.GetCaptionLabel2().Margin = New System.Windows.Forms.Padding(0)
        Me.GetCaptionLabel2().Name = StringResources.GetCachedString(1276955641)
        Me.GetCaptionLabel2().Size = New System.Drawing.Size(40, 13)
        Me.GetCaptionLabel2().TabIndex = 18
        Me.GetCaptionLabel2().Text = StringResources.GetCachedString(1276903984)
        Me.GetCaptionLabel2().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetCaptionLabel3().AutoSize = True
        Me.GetCaptionLabel3().Location = New System.Drawing.Point(46, 39)
        Me.GetCaptionLabel3().Margin = New System.Windows.Forms.Padding(0)
        Me.GetCaptionLabel3().Name = StringResources.GetCachedString(1276955611)
        Me.GetCaptionLabel3().Size = New System.Drawing.Size(53, 13)
        Me.GetCaptionLabel3().TabIndex = 7
        Me.GetCaptionLabel3().Text = StringResources.GetCachedString(1276939663)
        Me.GetCaptionLabel3().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetCaptionLabel4().AutoSize = True
        Me.GetCaptionLabel4().Location = New System.Drawing.Point(65, 61)
        Me.GetCaptionLabel4().Margin = New System.Windows.Forms.Padding(0)
        Me.GetCaptionLabel4().Name = StringResources.GetCachedString(1276939382)
        Me.GetCaptionLabel4().Size = New System.Drawing.Size(34, 13)
        Me.GetCaptionLabel4().TabIndex = 9
        Me.GetCaptionLabel4().Text = StringResources.GetCachedString(1276647899)
        Me.GetCaptionLabel4().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetCaptionLabel5().AutoSize = True
        Me.GetCaptionLabel5().Location = New System.Drawing.Point(59, 83)
        Me.GetCaptionLabel5().Margin = New System.Windows.Forms.Padding(0)
        Me.GetCaptionLabel5().Name = StringResources.GetCachedString(1276939334)
        Me.GetCaptionLabel5().Size = New System.Drawing.Size(40, 13)
        Me.GetCaptionLabel5().TabIndex = 13
        Me.GetCaptionLabel5().Text = StringResources.GetCachedString(1276647716)
        Me.GetCaptionLabel5().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetLinkLabel1().AutoSize = True
        Me.GetLinkLabel1().ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.GetLinkLabel1().Location = New System.Drawing.Point(370, 83)
        Me.GetLinkLabel1().Margin = New System.Windows.Forms.Padding(0)
        Me.GetLinkLabel1().Name = StringResources.GetCachedString(1276939680)
        Me.GetLinkLabel1().Size = New System.Drawing.Size(40, 13)
        Me.GetLinkLabel1().TabIndex = 15
        Me.GetLinkLabel1().Text = StringResources.GetCachedString(1276939692)
        Me.GetLinkLabel1().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetCaptionLabel6().AutoSize = True
        Me.GetCaptionLabel6().Location = New System.Drawing.Point(381, 61)
        Me.GetCaptionLabel6().Margin = New System.Windows.Forms.Padding(0)
        Me.GetCaptionLabel6().Name = StringResources.GetCachedString(1276939296)
        Me.GetCaptionLabel6().Size = New System.Drawing.Size(28, 13)
        Me.GetCaptionLabel6().TabIndex = 11
        Me.GetCaptionLabel6().Text = StringResources.GetCachedString(1276647729)
        Me.GetCaptionLabel6().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetCaptionLabel7().Location = New System.Drawing.Point(263, 17)
        Me.GetCaptionLabel7().Margin = New System.Windows.Forms.Padding(0)
        Me.GetCaptionLabel7().Name = StringResources.GetCachedString(1276955027)
        Me.GetCaptionLabel7().Size = New System.Drawing.Size(147, 20)
        Me.GetCaptionLabel7().TabIndex = 5
        Me.GetCaptionLabel7().Text = StringResources.GetCachedString(1276837128)
        Me.GetCaptionLabel7().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetCaptionLabel8().Location = New System.Drawing.Point(107, 17)
        Me.GetCaptionLabel8().Margin = New System.Windows.Forms.Padding(0)
        Me.GetCaptionLabel8().Name = StringResources.GetCachedString(1276955125)
        Me.GetCaptionLabel8().Size = New System.Drawing.Size(75, 20)
        Me.GetCaptionLabel8().TabIndex = 3
        Me.GetCaptionLabel8().Text = StringResources.GetCachedString(1276837341)
        Me.GetCaptionLabel8().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetCaptionLabel9().AutoSize = True
        Me.GetCaptionLabel9().Location = New System.Drawing.Point(33, 17)
        Me.GetCaptionLabel9().Margin = New System.Windows.Forms.Padding(0)
        Me.GetCaptionLabel9().Name = StringResources.GetCachedString(1277105429)
        Me.GetCaptionLabel9().Size = New System.Drawing.Size(66, 13)
        Me.GetCaptionLabel9().TabIndex = 1
        Me.GetCaptionLabel9().Text = StringResources.GetCachedString(1277100551)
        Me.GetCaptionLabel9().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetCaptionLabel10().AutoSize = True
        Me.GetCaptionLabel10().Location = New System.Drawing.Point(380, 105)
        Me.GetCaptionLabel10().Margin = New System.Windows.Forms.Padding(0)
        Me.GetCaptionLabel10().Name = StringResources.GetCachedString(1276939350)
        Me.GetCaptionLabel10().Size = New System.Drawing.Size(29, 13)
        Me.GetCaptionLabel10().TabIndex = 20
        Me.GetCaptionLabel10().Text = StringResources.GetCachedString(1276904527)
        Me.GetCaptionLabel10().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetDatePicker().Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.GetDatePicker().Location = New System.Drawing.Point(466, 56)
        Me.GetDatePicker().Margin = New System.Windows.Forms.Padding(1)
        Me.GetDatePicker().Name = StringResources.GetCachedString(1277154752)
        Me.GetDatePicker().Size = New System.Drawing.Size(82, 20)
        Me.GetDatePicker().TabIndex = 15
        Me.GetTitleLabel().AutoSize = True
        Me.GetTitleLabel().Location = New System.Drawing.Point(393, 59)
        Me.GetTitleLabel().Margin = New System.Windows.Forms.Padding(0)
        Me.GetTitleLabel().Name = StringResources.GetCachedString(1277154773)
        Me.GetTitleLabel().Size = New System.Drawing.Size(70, 13)
        Me.GetTitleLabel().TabIndex = 14
        Me.GetTitleLabel().Text = StringResources.GetCachedString(1277154606)
        Me.GetTitleLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetAlertGroup().Controls.Add(Me.GetExtraButton())
        Me.GetAlertGroup().Controls.Add(Me.GetCloseButton())
        Me.GetAlertGroup().Controls.Add(Me.GetSaveButton())
        Me.GetAlertGroup().Controls.Add(Me.GetNewButton())
        Me.GetAlertGroup().Controls.Add(Me.GetDeleteButton())
        Me.GetAlertGroup().Controls.Add(Me.GetFirstButton())
        Me.GetAlertGroup().Controls.Add(Me.GetPreviousButton())
        Me.GetAlertGroup().Controls.Add(Me.GetNextButton())
        Me.GetAlertGroup().Controls.Add(Me.GetLastButton())
        Me.GetAlertGroup().Controls.Add(Me.GetPrintButton())
        Me.GetAlertGroup().Controls.Add(Me.GetPrintPreviewButton())
        Me.GetAlertGroup().Controls.Add(Me.GetLockButton())
        Me.GetAlertGroup().Controls.Add(Me.GetStatusFlag())
        Me.GetAlertGroup().Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GetAlertGroup().Location = New System.Drawing.Point(0, 499)
        Me.GetAlertGroup().Name = StringResources.GetCachedString(1276820286)
        Me.GetAlertGroup().Padding = New System.Windows.Forms.Padding(0)
        Me.GetAlertGroup().Size = New System.Drawing.Size(736, 42)
        Me.GetAlertGroup().TabIndex = 26
        Me.GetAlertGroup().TabStop = False
        Me.GetCloseButton().DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.GetCloseButton().Location = New System.Drawing.Point(670, 12)
        Me.GetCloseButton().Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetCloseButton().MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetCloseButton().Name = StringResources.GetCachedString(1276820242)
        Me.GetCloseButton().TabIndex = 11
        Me.GetSaveButton().Location = New System.Drawing.Point(544, 12)
        Me.GetSaveButton().Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetSaveButton().MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetSaveButton().Name = StringResources.GetCachedString(1276820322)
        Me.GetSaveButton().TabIndex = 9
        Me.GetNewButton().Location = New System.Drawing.Point(481, 12)
        Me.GetNewButton().Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetNewButton().MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetNewButton().Name = StringResources.GetCachedString(1276820338)
        Me.GetNewButton().TabIndex = 8
        Me.GetDeleteButton().Location = New System.Drawing.Point(607, 12)
        Me.GetDeleteButton().Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetDeleteButton().MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetDeleteButton().Name = StringResources.GetCachedString(1276820348)
        Me.GetDeleteButton().TabIndex = 10
        Me.GetFirstButton().Location = New System.Drawing.Point(6, 12)
        Me.GetFirstButton().Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.GetFirstButton().Name = StringResources.GetCachedString(1276820301)
        Me.GetFirstButton().TabIndex = 0
        Me.GetPreviousButton().Location = New System.Drawing.Point(33, 12)
        Me.GetPreviousButton().Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.GetPreviousButton().Name = StringResources.GetCachedString(1276819622)
        Me.GetPreviousButton().TabIndex = 1
        Me.GetNextButton().Location = New System.Drawing.Point(60, 12)
        Me.GetNextButton().Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.GetNextButton().Name = StringResources.GetCachedString(1276819643)
        Me.GetNextButton().TabIndex = 2
        Me.GetLastButton().Location = New System.Drawing.Point(87, 12)
        Me.GetLastButton().Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.GetLastButton().Name = StringResources.GetCachedString(1276819596)
        Me.GetLastButton().TabIndex = 3
        Me.GetPrintButton().Enabled = False
        Me.GetPrintButton().Location = New System.Drawing.Point(117, 12)
        Me.GetPrintButton().Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.GetPrintButton().Name = StringResources.GetCachedString(1276819681)
        Me.GetPrintButton().TabIndex = 4
        Me.GetPrintPreviewButton().Enabled = False
        Me.GetPrintPreviewButton().Location = New System.Drawing.Point(144, 12)
        Me.GetPrintPreviewButton().Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.GetPrintPreviewButton().Name = StringResources.GetCachedString(1276819703)
        Me.GetPrintPreviewButton().TabIndex = 5
        Me.GetLockButton().Appearance = System.Windows.Forms.Appearance.Button
        Me.GetLockButton().Location = New System.Drawing.Point(171, 12)
        Me.GetLockButton().Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.GetLockButton().Name = StringResources.GetCachedString(1276644096)
        Me.GetLockButton().NaoDestacarBloqueado = False
        Me.GetLockButton().TabIndex = 6
        Me.GetLockButton().TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.GetStatusFlag().Disabled = False
        Me.GetStatusFlag().Location = New System.Drawing.Point(198, 12)
        Me.GetStatusFlag().Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.GetStatusFlag().Name = StringResources.GetCachedString(1276819657)
        Me.GetStatusFlag().TabIndex = 109
        Me.GetStatusFlag().TabStop = False
        Me.GetAlertButton().Location = New System.Drawing.Point(4, 4)
        Me.GetAlertButton().Name = StringResources.GetCachedString(1277104789)
        Me.GetAlertButton().TabIndex = 0
        Me.GetAlertButton().TabStop = False
        Me.GetAlertButton().Visible = False
        Me.GetCaptionLabel11().AutoSize = True
        Me.GetCaptionLabel11().Location = New System.Drawing.Point(560, 59)
        Me.GetCaptionLabel11().Margin = New System.Windows.Forms.Padding(0)
        Me.GetCaptionLabel11().Name = StringResources.GetCachedString(1276958140)
        Me.GetCaptionLabel11().Size = New System.Drawing.Size(69, 13)
        Me.GetCaptionLabel11().TabIndex = 16
        Me.GetCaptionLabel11().Text = StringResources.GetCachedString(1277104854)
        Me.GetCaptionLabel11().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetLinkLabel2().AutoSize = True
        Me.GetLinkLabel2().ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.GetLinkLabel2().Location = New System.Drawing.Point(49, 37)
        Me.GetLinkLabel2().Margin = New System.Windows.Forms.Padding(0)
        Me.GetLinkLabel2().Name = StringResources.GetCachedString(1276823151)
        Me.GetLinkLabel2().Size = New System.Drawing.Size(61, 13)
        Me.GetLinkLabel2().TabIndex = 5
        Me.GetLinkLabel2().Text = StringResources.GetCachedString(1276846175)
        Me.GetLinkLabel2().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetCaptionLabel12().AutoSize = True
        Me.GetCaptionLabel12().Location = New System.Drawing.Point(584, 81)
        Me.GetCaptionLabel12().Margin = New System.Windows.Forms.Padding(0)
        Me.GetCaptionLabel12().Name = StringResources.GetCachedString(1276823838)
        Me.GetCaptionLabel12().Size = New System.Drawing.Size(45, 13)
        Me.GetCaptionLabel12().TabIndex = 23
        Me.GetCaptionLabel12().Text = StringResources.GetCachedString(1277104652)
        Me.GetCaptionLabel12().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetLinkLabel3().AutoSize = True
        Me.GetLinkLabel3().ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.GetLinkLabel3().Location = New System.Drawing.Point(75, 81)
        Me.GetLinkLabel3().Margin = New System.Windows.Forms.Padding(0)
        Me.GetLinkLabel3().Name = StringResources.GetCachedString(1277104670)
        Me.GetLinkLabel3().Size = New System.Drawing.Size(35, 13)
        Me.GetLinkLabel3().TabIndex = 18
        Me.GetLinkLabel3().Text = StringResources.GetCachedString(1276712464)
        Me.GetLinkLabel3().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetLinkLabel4().AutoSize = True
        Me.GetLinkLabel4().ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.GetLinkLabel4().Location = New System.Drawing.Point(79, 15)
        Me.GetLinkLabel4().Margin = New System.Windows.Forms.Padding(0)
        Me.GetLinkLabel4().Name = StringResources.GetCachedString(1277094142)
        Me.GetLinkLabel4().Size = New System.Drawing.Size(31, 13)
        Me.GetLinkLabel4().TabIndex = 1
        Me.GetLinkLabel4().Text = StringResources.GetCachedString(1276916672)
        Me.GetLinkLabel4().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetCaptionLabel13().AutoSize = True
        Me.GetCaptionLabel13().Location = New System.Drawing.Point(227, 59)
        Me.GetCaptionLabel13().Margin = New System.Windows.Forms.Padding(0)
        Me.GetCaptionLabel13().Name = StringResources.GetCachedString(1276823165)
        Me.GetCaptionLabel13().Size = New System.Drawing.Size(72, 13)
        Me.GetCaptionLabel13().TabIndex = 12
        Me.GetCaptionLabel13().Text = StringResources.GetCachedString(1277052288)
        Me.GetCaptionLabel13().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GetCaptionLabel14().AutoSize = True
        Me.GetCaptionLabel14().Location = New System.Drawing.Point(66, 59)
        Me.GetCaptionLabel14().Margin = New System.Windows.Forms.Padding(0)
        Me.GetCaptionLabel14().Name = StringResources.GetCachedString(1276823463)
        Me.GetCaptionLabel14().Size = New System.Drawing.Size(44, 13)
        Me.GetCaptionLabel14().TabIndex = 9
        Me.GetCaptionLabel14().Text = StringResources.GetCachedString(1276823479)
        Me.GetCaptionLabel14().TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ClientSize = New System.Drawing.Size(736, 541)
        Me.Controls.Add(Me.GetTextBox01())
        Me.Controls.Add(Me.GetTextBox02())
        Me.Controls.Add(Me.GetLookupButton01())
        Me.Controls.Add(Me.GetVisualTextBox01())
        Me.Controls.Add(Me.GetTextBox03())
        Me.Controls.Add(Me.GetVisualTextBox02())
        Me.Controls.Add(Me.GetVisualTextBox03())
        Me.Controls.Add(Me.GetLookupButton02())
        Me.Controls.Add(Me.GetTextBox04())
        Me.Controls.Add(Me.GetLookupButton03())
        Me.Controls.Add(Me.GetTextBox05())
        Me.Controls.Add(Me.GetVisualTextBox04())
        Me.Controls.Add(Me.GetLookupButton04())
        Me.Controls.Add(Me.GetVisualTextBox05())
        Me.Controls.Add(Me.GetDatePicker01())
        Me.Controls.Add(Me.GetAlertButton())
        Me.Controls.Add(Me.GetCaptionLabel11())
        Me.Controls.Add(Me.GetLinkLabel2())
        Me.Controls.Add(Me.GetCaptionLabel12())
        Me.Controls.Add(Me.GetLinkLabel3())
        Me.Controls.Add(Me.GetLinkLabel4())
        Me.Controls.Add(Me.GetCaptionLabel13())
        Me.Controls.Add(Me.GetCaptionLabel14())
        Me.Controls.Add(Me.GetMainTabControl())
        Me.Controls.Add(Me.GetAlertGroup())
        Me.Controls.Add(Me.GetDatePicker())
        Me.Controls.Add(Me.GetTitleLabel())
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(752, 580)
        Me.Name = StringResources.GetCachedString(1277154621)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1277154580)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GetMainTabControl().ResumeLayout(False)
        Me.GetTabPage01().ResumeLayout(False)
        CType(Me.GetGrid01(), System.ComponentModel.ISupportInitialize).EndInit()
        Me.GetSearchTab().ResumeLayout(False)
        Me.GetSearchTab().PerformLayout()
        Me.GetFilterGroup().ResumeLayout(False)
        Me.GetFilterGroup().PerformLayout()
        CType(Me.GetDetailGrid(), System.ComponentModel.ISupportInitialize).EndInit()
        Me.GetNotesTab().ResumeLayout(False)
        Me.GetNotesLayout().ResumeLayout(False)
        Me.GetSecondNotesGroup().ResumeLayout(False)
        Me.GetSecondNotesGroup().PerformLayout()
        Me.GetFirstNotesGroup().ResumeLayout(False)
        Me.GetFirstNotesGroup().PerformLayout()
        Me.GetDataTab().ResumeLayout(False)
        Me.GetDataTab().PerformLayout()
        Me.GetDataGroup().ResumeLayout(False)
        Me.GetDataGroup().PerformLayout()
        Me.GetButtonsGroup().ResumeLayout(False)
        CType(Me.GetResultGrid(), System.ComponentModel.ISupportInitialize).EndInit()
        Me.GetActionTab().ResumeLayout(False)
        Me.GetActionTab().PerformLayout()
        Me.GetActionGroup().ResumeLayout(False)
        Me.GetActionGroup().PerformLayout()
        Me.GetAlertGroup().ResumeLayout(False)
        Me.GetAlertGroup().PerformLayout()
        CType(Me.GetStatusFlag(), System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
