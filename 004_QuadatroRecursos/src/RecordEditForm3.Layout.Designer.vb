Partial Public NotInheritable Class RecordEditForm3
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	'NOTA: O procedimento a seguir é exigido pelo Windows Form Designer
	'Pode ser modificado usando o Windows Form Designer.
	'Não o modifique usando o editor de códigos.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me._components = New System.ComponentModel.Container
		Dim NovoCabecalho16 As New System.Windows.Forms.DataGridViewCellStyle
		Dim NovasColunas16 As New System.Windows.Forms.DataGridViewCellStyle
		Dim NovoCabecalho17 As New System.Windows.Forms.DataGridViewCellStyle
		Dim NovasColunas17 As New System.Windows.Forms.DataGridViewCellStyle
		Dim NovoCabecalho18 As New System.Windows.Forms.DataGridViewCellStyle
		Dim NovasColunas18 As New System.Windows.Forms.DataGridViewCellStyle
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordEditForm3))
		Me.HelpTip = New System.Windows.Forms.ToolTip(Me._components)
		Me.SetPrintTotalsCheck(New NORRARA.Visual.CheckBox)
		Me.SetPrintDetailsCheck(New NORRARA.Visual.CheckBox)
		Me.SetPrintButton(New System.Windows.Forms.Button)
		Me.SetSearchLabel2(New System.Windows.Forms.Label)
		Me.SetSearchLabel5(New System.Windows.Forms.Label)
		Me.SetActionButton(New System.Windows.Forms.Button)
		Me.SetAllItemsCheck(New NORRARA.Visual.CheckBox)
		Me.SetExtraInfoCheck(New NORRARA.Visual.CheckBox)
		Me.SetFilterGroup(New System.Windows.Forms.GroupBox)
		Me.SetCodeFromText(New System.Windows.Forms.TextBox)
		Me.SetCodeToText(New System.Windows.Forms.TextBox)
		Me.SetDescriptionText(New System.Windows.Forms.TextBox)
		Me.SetCodeLookupButton(New NORRARA.Visual.ButtonPesqRapida)
		Me.SetGroupCodeText(New System.Windows.Forms.TextBox)
		Me.SetHeaderLookupButton(New NORRARA.Visual.ButtonPesqRapida)
		Me.SetSubgroupCodeText(New System.Windows.Forms.TextBox)
		Me.SetSubgroupNameBox(New NORRARA.Visual.TextBox)
		Me.SetSupplierCodeText(New System.Windows.Forms.TextBox)
		Me.SetSupplierLookupButton(New NORRARA.Visual.ButtonPesqRapida)
		Me.SetSupplierNameBox(New NORRARA.Visual.TextBox)
		Me.SetProductLookupButton(New NORRARA.Visual.ButtonPesqRapida)
		Me.SetProductCodeBox(New NORRARA.Visual.TextBox)
		Me.SetMainCodeBox(New NORRARA.Visual.TextBox)
		Me.SetMainTabControl(New System.Windows.Forms.TabControl)
		Me.SetGeneralTab(New System.Windows.Forms.TabPage)
		Me.SetProductNoteText(New System.Windows.Forms.TextBox)
		Me.SetOptionsTab(New System.Windows.Forms.TabPage)
		Me.SetGeneralGrid(New NORRARA.Visual.FlexGrid)
		Me.SetGeneralHint(New System.Windows.Forms.Label)
		Me.SetSearchTabPage(New System.Windows.Forms.TabPage)
		Me.SetSearchGroupBox(New System.Windows.Forms.GroupBox)
		Me.SetStartDatePicker(New System.Windows.Forms.DateTimePicker)
		Me.SetReferenceDatePicker(New NORRARA.Visual.DatePicker)
		Me.SetCutoffDatePicker(New System.Windows.Forms.DateTimePicker)
		Me.SetDueDatePicker(New System.Windows.Forms.DateTimePicker)
		Me.SetIssueDatePicker(New System.Windows.Forms.DateTimePicker)
		Me.SetPeriodStartPicker(New System.Windows.Forms.DateTimePicker)
		Me.SetPeriodEndPicker(New System.Windows.Forms.DateTimePicker)
		Me.SetSearchDatePicker(New System.Windows.Forms.DateTimePicker)
		Me.SetPrintHeaderCheck(New NORRARA.Visual.CheckBox)
		Me.SetShowInactiveCheck(New NORRARA.Visual.CheckBox)
		Me.SetShowZeroCheck(New NORRARA.Visual.CheckBox)
		Me.SetStatusFilterText(New NORRARA.Visual.TextBox)
		Me.SetExportCheck(New NORRARA.Visual.CheckBox)
		Me.SetConfirmCheck(New NORRARA.Visual.CheckBox)
		Me.SetReferenceText(New NORRARA.Visual.TextBox)
		Me.SetReferenceLookupButton(New NORRARA.Visual.ButtonPesqRapida)
		Me.SetStartCodeText(New System.Windows.Forms.TextBox)
		Me.SetEndCodeText(New System.Windows.Forms.TextBox)
		Me.SetEndLookupButton(New NORRARA.Visual.ButtonPesqRapida)
		Me.SetBranchNameBox(New NORRARA.Visual.TextBox)
		Me.SetPeriodNoteBox(New NORRARA.Visual.TextBox)
		Me.SetPeriodTextBox(New NORRARA.Visual.TextBox)
		Me.SetSearchLabel1(New System.Windows.Forms.Label)
		Me.SetSearchLabel3(New System.Windows.Forms.Label)
		Me.SetSearchLabel4(New System.Windows.Forms.Label)
		Me.SetSearchLinkLabel1(New NORRARA.Visual.LinkLabel)
		Me.SetSearchLinkLabel2(New NORRARA.Visual.LinkLabel)
		Me.SetRecordTabPage(New System.Windows.Forms.TabPage)
		Me.SetSearchResultsGrid(New NORRARA.Visual.FlexGrid)
		Me.SetResultsLabel(New System.Windows.Forms.Label)
		Me.SetDetailsTabPage(New System.Windows.Forms.TabPage)
		Me.SetDetailsGroupBox(New System.Windows.Forms.GroupBox)
		Me.SetDetailCodeBox(New NORRARA.Visual.TextBox)
		Me.SetDetailLabel5(New System.Windows.Forms.Label)
		Me.SetCodeTextBox(New System.Windows.Forms.TextBox)
		Me.SetNameTextBox(New System.Windows.Forms.TextBox)
		Me.SetQuickSearchButton(New NORRARA.Visual.ButtonPesqRapida)
		Me.SetDescriptionTextBox(New System.Windows.Forms.TextBox)
		Me.SetRemarksTextBox(New NORRARA.Visual.TextBox)
		Me.SetRecordGrid(New NORRARA.Visual.FlexGrid)
		Me.SetTotalTextBox(New NORRARA.Visual.TextBox)
		Me.SetDetailLabel1(New System.Windows.Forms.Label)
		Me.SetDetailLabel2(New System.Windows.Forms.Label)
		Me.SetDetailLabel3(New System.Windows.Forms.Label)
		Me.SetDetailLinkLabel(New NORRARA.Visual.LinkLabel)
		Me.SetDetailLabel4(New System.Windows.Forms.Label)
		Me.SetStatusGroupBox(New System.Windows.Forms.GroupBox)
		Me.SetLockButton(New NORRARA.Visual.ButtonBloquear)
		Me.SetPrintPreviewButton(New NORRARA.Visual.ButtonVisImpressao)
		Me.SetPrintReportButton(New NORRARA.Visual.ButtonImprimir)
		Me.SetLastButton(New NORRARA.Visual.ButtonUltimo)
		Me.SetNextButton(New NORRARA.Visual.ButtonProximo)
		Me.SetPreviousButton(New NORRARA.Visual.ButtonAnterior)
		Me.SetFirstButton(New NORRARA.Visual.ButtonPrimeiro)
		Me.SetDeleteButton(New NORRARA.Visual.ButtonExcluir)
		Me.SetNewButton(New NORRARA.Visual.ButtonNovo)
		Me.SetSaveButton(New NORRARA.Visual.ButtonGravar)
		Me.SetCloseFormButton(New NORRARA.Visual.ButtonFechar)
		Me.SetInfoFlag(New NORRARA.Visual.InfoFlag)
		Me.SetStatusTextBox(New NORRARA.Visual.TextBox)
		Me.SetStartDatePicker2(New System.Windows.Forms.DateTimePicker)
		Me.SetEndDatePicker(New System.Windows.Forms.DateTimePicker)
		Me.SetStatusLabel1(New System.Windows.Forms.Label)
		Me.SetStatusLabel2(New System.Windows.Forms.Label)
		Me.SetStatusLabel3(New System.Windows.Forms.Label)
		Me.SetStatusLabel4(New System.Windows.Forms.Label)
		Me.SetStatusLinkLabel1(New NORRARA.Visual.LinkLabel)
		Me.SetStatusLabel5(New System.Windows.Forms.Label)
		Me.SetStatusLabel6(New System.Windows.Forms.Label)
		Me.SetStatusLinkLabel2(New NORRARA.Visual.LinkLabel)
		Me.SetStatusLabel7(New System.Windows.Forms.Label)
		Me.SetStatusLinkLabel3(New NORRARA.Visual.LinkLabel)
		Me.SetRangeLabel(New System.Windows.Forms.Label)
		Me.SetTabCloseButton(New System.Windows.Forms.Button)
		Me.GetMainTabControl().SuspendLayout()
		Me.GetGeneralTab().SuspendLayout()
		Me.GetOptionsTab().SuspendLayout()
		CType(Me.GetGeneralGrid(), System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GetSearchTabPage().SuspendLayout()
		Me.GetSearchGroupBox().SuspendLayout()
		Me.GetRecordTabPage().SuspendLayout()
		CType(Me.GetSearchResultsGrid(), System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GetDetailsTabPage().SuspendLayout()
		Me.GetDetailsGroupBox().SuspendLayout()
		CType(Me.GetRecordGrid(), System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GetStatusGroupBox().SuspendLayout()
		CType(Me.GetInfoFlag(), System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.GetPrintTotalsCheck().AutoSize = True
		Me.GetPrintTotalsCheck().Location = New System.Drawing.Point(108, 130)
		Me.GetPrintTotalsCheck().Name = StringResources.GetCachedString(1276516418)
		Me.GetPrintTotalsCheck().Size = New System.Drawing.Size(105, 17)
		Me.GetPrintTotalsCheck().TabIndex = 19
		Me.GetPrintTotalsCheck().Text = StringResources.GetCachedString(1276516439)
		Me.HelpTip.SetToolTip(Me.GetPrintTotalsCheck(), StringResources.GetCachedString(1276516777))
		Me.GetPrintDetailsCheck().AutoSize = True
		Me.GetPrintDetailsCheck().Location = New System.Drawing.Point(108, 108)
		Me.GetPrintDetailsCheck().Name = StringResources.GetCachedString(1276516832)
		Me.GetPrintDetailsCheck().Size = New System.Drawing.Size(104, 17)
		Me.GetPrintDetailsCheck().TabIndex = 17
		Me.GetPrintDetailsCheck().Text = StringResources.GetCachedString(1276516852)
		Me.HelpTip.SetToolTip(Me.GetPrintDetailsCheck(), StringResources.GetCachedString(1276516809))
		Me.GetPrintButton().Location = New System.Drawing.Point(577, 81)
		Me.GetPrintButton().Name = StringResources.GetCachedString(1276516611)
		Me.GetPrintButton().Size = New System.Drawing.Size(21, 21)
		Me.GetPrintButton().TabIndex = 16
		Me.GetPrintButton().Text = StringResources.GetCachedString(1276683989)
		Me.HelpTip.SetToolTip(Me.GetPrintButton(), StringResources.GetCachedString(1276516639))
		Me.GetSearchLabel2().AutoSize = True
		Me.GetSearchLabel2().Location = New System.Drawing.Point(231, 85)
		Me.GetSearchLabel2().Margin = New System.Windows.Forms.Padding(0)
		Me.GetSearchLabel2().Name = StringResources.GetCachedString(1276516735)
		Me.GetSearchLabel2().Size = New System.Drawing.Size(201, 13)
		Me.GetSearchLabel2().TabIndex = 13
		Me.GetSearchLabel2().Text = StringResources.GetCachedString(1276516688)
		Me.GetSearchLabel2().TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.HelpTip.SetToolTip(Me.GetSearchLabel2(), StringResources.GetCachedString(1276520125))
		Me.GetSearchLabel5().AutoSize = True
		Me.GetSearchLabel5().Location = New System.Drawing.Point(17, 63)
		Me.GetSearchLabel5().Margin = New System.Windows.Forms.Padding(0)
		Me.GetSearchLabel5().Name = StringResources.GetCachedString(1276500980)
		Me.GetSearchLabel5().Size = New System.Drawing.Size(88, 13)
		Me.GetSearchLabel5().TabIndex = 8
		Me.GetSearchLabel5().Text = StringResources.GetCachedString(1276520177)
		Me.GetSearchLabel5().TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.HelpTip.SetToolTip(Me.GetSearchLabel5(), StringResources.GetCachedString(1276520139))
		Me.GetActionButton().AutoSize = True
		Me.GetActionButton().AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.GetActionButton().Location = New System.Drawing.Point(228, 12)
		Me.GetActionButton().Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
		Me.GetActionButton().MinimumSize = New System.Drawing.Size(60, 24)
		Me.GetActionButton().Name = StringResources.GetCachedString(1276942837)
		Me.GetActionButton().Size = New System.Drawing.Size(62, 24)
		Me.GetActionButton().TabIndex = 7
		Me.GetActionButton().TabStop = False
		Me.GetActionButton().Text = StringResources.GetCachedString(1276942788)
		Me.GetAllItemsCheck().AutoSize = True
		Me.GetAllItemsCheck().Location = New System.Drawing.Point(439, 176)
		Me.GetAllItemsCheck().Name = StringResources.GetCachedString(1276520011)
		Me.GetAllItemsCheck().Size = New System.Drawing.Size(169, 17)
		Me.GetAllItemsCheck().TabIndex = 28
		Me.GetAllItemsCheck().Text = StringResources.GetCachedString(1276520030)
		Me.GetAllItemsCheck().Visible = False
		Me.GetExtraInfoCheck().AutoSize = True
		Me.GetExtraInfoCheck().Location = New System.Drawing.Point(439, 158)
		Me.GetExtraInfoCheck().Name = StringResources.GetCachedString(1276512146)
		Me.GetExtraInfoCheck().Size = New System.Drawing.Size(143, 17)
		Me.GetExtraInfoCheck().TabIndex = 27
		Me.GetExtraInfoCheck().Text = StringResources.GetCachedString(1276520380)
		Me.GetFilterGroup().Location = New System.Drawing.Point(-57, 53)
		Me.GetFilterGroup().Name = StringResources.GetCachedString(1276942303)
		Me.GetFilterGroup().Padding = New System.Windows.Forms.Padding(0)
		Me.GetFilterGroup().Size = New System.Drawing.Size(700, 10)
		Me.GetFilterGroup().TabIndex = 93
		Me.GetFilterGroup().TabStop = False
		Me.GetCodeFromText().Location = New System.Drawing.Point(351, 155)
		Me.GetCodeFromText().Margin = New System.Windows.Forms.Padding(1)
		Me.GetCodeFromText().MaxLength = 10
		Me.GetCodeFromText().Name = StringResources.GetCachedString(1276520345)
		Me.GetCodeFromText().ReadOnly = True
		Me.GetCodeFromText().Size = New System.Drawing.Size(82, 20)
		Me.GetCodeFromText().TabIndex = 26
		Me.GetCodeFromText().TabStop = False
		Me.GetCodeFromText().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.GetCodeToText().Location = New System.Drawing.Point(114, 155)
		Me.GetCodeToText().Margin = New System.Windows.Forms.Padding(1)
		Me.GetCodeToText().MaxLength = 0
		Me.GetCodeToText().Name = StringResources.GetCachedString(1276520434)
		Me.GetCodeToText().ReadOnly = True
		Me.GetCodeToText().Size = New System.Drawing.Size(148, 20)
		Me.GetCodeToText().TabIndex = 24
		Me.GetCodeToText().TabStop = False
		Me.GetDescriptionText().Location = New System.Drawing.Point(221, 111)
		Me.GetDescriptionText().Margin = New System.Windows.Forms.Padding(1)
		Me.GetDescriptionText().MaxLength = 0
		Me.GetDescriptionText().Name = StringResources.GetCachedString(1276505219)
		Me.GetDescriptionText().ReadOnly = True
		Me.GetDescriptionText().Size = New System.Drawing.Size(392, 20)
		Me.GetDescriptionText().TabIndex = 20
		Me.GetDescriptionText().TabStop = False
		Me.GetCodeLookupButton().Location = New System.Drawing.Point(198, 110)
		Me.GetCodeLookupButton().Margin = New System.Windows.Forms.Padding(0)
		Me.GetCodeLookupButton().Name = StringResources.GetCachedString(1276505256)
		Me.GetCodeLookupButton().TabIndex = 19
		Me.GetCodeLookupButton().TabStop = False
		Me.GetGroupCodeText().Location = New System.Drawing.Point(114, 133)
		Me.GetGroupCodeText().Margin = New System.Windows.Forms.Padding(1)
		Me.GetGroupCodeText().MaxLength = 80
		Me.GetGroupCodeText().Name = StringResources.GetCachedString(1276819506)
		Me.GetGroupCodeText().Size = New System.Drawing.Size(499, 20)
		Me.GetGroupCodeText().TabIndex = 22
		Me.GetHeaderLookupButton().Location = New System.Drawing.Point(156, 11)
		Me.GetHeaderLookupButton().Margin = New System.Windows.Forms.Padding(0)
		Me.GetHeaderLookupButton().Name = StringResources.GetCachedString(1277094742)
		Me.GetHeaderLookupButton().TabIndex = 2
		Me.GetHeaderLookupButton().TabStop = False
		Me.GetSubgroupCodeText().Location = New System.Drawing.Point(180, 12)
		Me.GetSubgroupCodeText().Margin = New System.Windows.Forms.Padding(1)
		Me.GetSubgroupCodeText().MaxLength = 0
		Me.GetSubgroupCodeText().Name = StringResources.GetCachedString(1277094058)
		Me.GetSubgroupCodeText().ReadOnly = True
		Me.GetSubgroupCodeText().Size = New System.Drawing.Size(433, 20)
		Me.GetSubgroupCodeText().TabIndex = 3
		Me.GetSubgroupCodeText().TabStop = False
		Me.GetSubgroupNameBox().CaracterEspecialPermitir = String.Empty
		Me.GetSubgroupNameBox().Location = New System.Drawing.Point(114, 89)
		Me.GetSubgroupNameBox().Margin = New System.Windows.Forms.Padding(1)
		Me.GetSubgroupNameBox().MaxLength = 10
		Me.GetSubgroupNameBox().Name = StringResources.GetCachedString(1276824258)
		Me.GetSubgroupNameBox().Size = New System.Drawing.Size(82, 20)
		Me.GetSubgroupNameBox().TabIndex = 12
		Me.GetSubgroupNameBox().TipoDados = NORRARA.Visual.TiposDados.Numeros
		Me.GetSupplierCodeText().Location = New System.Drawing.Point(221, 67)
		Me.GetSupplierCodeText().Margin = New System.Windows.Forms.Padding(1)
		Me.GetSupplierCodeText().MaxLength = 0
		Me.GetSupplierCodeText().Name = StringResources.GetCachedString(1276823226)
		Me.GetSupplierCodeText().ReadOnly = True
		Me.GetSupplierCodeText().Size = New System.Drawing.Size(392, 20)
		Me.GetSupplierCodeText().TabIndex = 10
		Me.GetSupplierCodeText().TabStop = False
		Me.GetSupplierLookupButton().Location = New System.Drawing.Point(198, 66)
		Me.GetSupplierLookupButton().Margin = New System.Windows.Forms.Padding(0)
		Me.GetSupplierLookupButton().Name = StringResources.GetCachedString(1277092310)
		Me.GetSupplierLookupButton().TabIndex = 9
		Me.GetSupplierLookupButton().TabStop = False
		Me.GetSupplierNameBox().CaracterEspecialPermitir = String.Empty
		Me.GetSupplierNameBox().Location = New System.Drawing.Point(114, 67)
		Me.GetSupplierNameBox().Margin = New System.Windows.Forms.Padding(1)
		Me.GetSupplierNameBox().MaxLength = 10
		Me.GetSupplierNameBox().Name = StringResources.GetCachedString(1276819789)
		Me.GetSupplierNameBox().Size = New System.Drawing.Size(82, 20)
		Me.GetSupplierNameBox().TabIndex = 8
		Me.GetSupplierNameBox().TipoDados = NORRARA.Visual.TiposDados.Numeros
		Me.GetProductLookupButton().Location = New System.Drawing.Point(198, 33)
		Me.GetProductLookupButton().Margin = New System.Windows.Forms.Padding(0)
		Me.GetProductLookupButton().Name = StringResources.GetCachedString(1276520384)
		Me.GetProductLookupButton().TabIndex = 6
		Me.GetProductLookupButton().TabStop = False
		Me.GetProductCodeBox().CaracterEspecialPermitir = String.Empty
		Me.GetProductCodeBox().Location = New System.Drawing.Point(114, 12)
		Me.GetProductCodeBox().Margin = New System.Windows.Forms.Padding(1)
		Me.GetProductCodeBox().MaxLength = 3
		Me.GetProductCodeBox().Name = StringResources.GetCachedString(1277094073)
		Me.GetProductCodeBox().Size = New System.Drawing.Size(40, 20)
		Me.GetProductCodeBox().TabIndex = 1
		Me.GetProductCodeBox().TipoDados = NORRARA.Visual.TiposDados.Numeros
		Me.GetMainCodeBox().CaracterEspecialPermitir = String.Empty
		Me.GetMainCodeBox().Location = New System.Drawing.Point(114, 34)
		Me.GetMainCodeBox().Margin = New System.Windows.Forms.Padding(1)
		Me.GetMainCodeBox().MaxLength = 10
		Me.GetMainCodeBox().Name = StringResources.GetCachedString(1276823272)
		Me.GetMainCodeBox().Size = New System.Drawing.Size(82, 20)
		Me.GetMainCodeBox().TabIndex = 5
		Me.GetMainCodeBox().TipoDados = NORRARA.Visual.TiposDados.Numeros
		Me.GetMainTabControl().Controls.Add(Me.GetGeneralTab())
		Me.GetMainTabControl().Controls.Add(Me.GetOptionsTab())
		Me.GetMainTabControl().Controls.Add(Me.GetSearchTabPage())
		Me.GetMainTabControl().Controls.Add(Me.GetRecordTabPage())
		Me.GetMainTabControl().Controls.Add(Me.GetDetailsTabPage())
		Me.GetMainTabControl().ItemSize = New System.Drawing.Size(42, 18)
		Me.GetMainTabControl().Location = New System.Drawing.Point(6, 192)
		Me.GetMainTabControl().Name = StringResources.GetCachedString(1276515569)
		Me.GetMainTabControl().SelectedIndex = 3
		Me.GetMainTabControl().Size = New System.Drawing.Size(614, 261)
		Me.GetMainTabControl().TabIndex = 29
		Me.GetGeneralTab().Controls.Add(Me.GetTabCloseButton())
		Me.GetGeneralTab().Controls.Add(Me.GetProductNoteText())
		Me.GetGeneralTab().Location = New System.Drawing.Point(4, 22)
		Me.GetGeneralTab().Name = StringResources.GetCachedString(1276515520)
		Me.GetGeneralTab().Size = New System.Drawing.Size(606, 235)
		Me.GetGeneralTab().TabIndex = 0
		Me.GetGeneralTab().Text = StringResources.GetCachedString(1276672639)
		Me.GetProductNoteText().Dock = System.Windows.Forms.DockStyle.Fill
		Me.GetProductNoteText().Location = New System.Drawing.Point(0, 0)
		Me.GetProductNoteText().MaxLength = 0
		Me.GetProductNoteText().Multiline = True
		Me.GetProductNoteText().Name = StringResources.GetCachedString(1276820269)
		Me.GetProductNoteText().ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.GetProductNoteText().Size = New System.Drawing.Size(606, 235)
		Me.GetProductNoteText().TabIndex = 0
		Me.GetOptionsTab().Controls.Add(Me.GetGeneralGrid())
		Me.GetOptionsTab().Controls.Add(Me.GetGeneralHint())
		Me.GetOptionsTab().Location = New System.Drawing.Point(4, 22)
		Me.GetOptionsTab().Name = StringResources.GetCachedString(1276515545)
		Me.GetOptionsTab().Size = New System.Drawing.Size(606, 235)
		Me.GetOptionsTab().TabIndex = 1
		Me.GetOptionsTab().Text = StringResources.GetCachedString(1276520412)
		Me.GetGeneralGrid().AllowMoveRows = False
		Me.GetGeneralGrid().Dock = System.Windows.Forms.DockStyle.Fill
		Me.GetGeneralGrid().Location = New System.Drawing.Point(0, 19)
		Me.GetGeneralGrid().Name = StringResources.GetCachedString(1276520240)
		Me.GetGeneralGrid().ShowLineNumbers = True
		Me.GetGeneralGrid().Size = New System.Drawing.Size(606, 216)
		Me.GetGeneralGrid().TabIndex = 1
		Me.GetGeneralHint().AutoSize = True
		Me.GetGeneralHint().BackColor = System.Drawing.Color.Transparent
		Me.GetGeneralHint().Dock = System.Windows.Forms.DockStyle.Top
		Me.GetGeneralHint().ForeColor = System.Drawing.SystemColors.GrayText
		Me.GetGeneralHint().Location = New System.Drawing.Point(0, 0)
		Me.GetGeneralHint().Margin = New System.Windows.Forms.Padding(6, 0, 0, 0)
		Me.GetGeneralHint().Name = StringResources.GetCachedString(1276520194)
		Me.GetGeneralHint().Padding = New System.Windows.Forms.Padding(3)
		Me.GetGeneralHint().Size = New System.Drawing.Size(179, 19)
		Me.GetGeneralHint().TabIndex = 0
		Me.GetGeneralHint().Text = StringResources.GetCachedString(1276520211)
		Me.GetSearchTabPage().Controls.Add(Me.GetSearchGroupBox())
		Me.GetSearchTabPage().Location = New System.Drawing.Point(4, 22)
		Me.GetSearchTabPage().Name = StringResources.GetCachedString(1276520313)
		Me.GetSearchTabPage().Size = New System.Drawing.Size(606, 235)
		Me.GetSearchTabPage().TabIndex = 2
		Me.GetSearchTabPage().Text = StringResources.GetCachedString(1276945803)
		Me.GetSearchGroupBox().Controls.Add(Me.GetStartDatePicker2())
		Me.GetSearchGroupBox().Controls.Add(Me.GetReferenceDatePicker())
		Me.GetSearchGroupBox().Controls.Add(Me.GetCutoffDatePicker())
		Me.GetSearchGroupBox().Controls.Add(Me.GetDueDatePicker())
		Me.GetSearchGroupBox().Controls.Add(Me.GetIssueDatePicker())
		Me.GetSearchGroupBox().Controls.Add(Me.GetPeriodStartPicker())
		Me.GetSearchGroupBox().Controls.Add(Me.GetPeriodEndPicker())
		Me.GetSearchGroupBox().Controls.Add(Me.GetPeriodDuePicker())
		Me.GetSearchGroupBox().Controls.Add(Me.GetPrintTotalsCheck())
		Me.GetSearchGroupBox().Controls.Add(Me.GetPrintDetailsCheck())
		Me.GetSearchGroupBox().Controls.Add(Me.GetPrintHeaderCheck())
		Me.GetSearchGroupBox().Controls.Add(Me.GetPrintButton())
		Me.GetSearchGroupBox().Controls.Add(Me.GetShowInactiveCheck())
		Me.GetSearchGroupBox().Controls.Add(Me.GetShowZeroCheck())
		Me.GetSearchGroupBox().Controls.Add(Me.GetStatusFilterText())
		Me.GetSearchGroupBox().Controls.Add(Me.GetExportCheck())
		Me.GetSearchGroupBox().Controls.Add(Me.GetConfirmCheck())
		Me.GetSearchGroupBox().Controls.Add(Me.GetReferenceText())
		Me.GetSearchGroupBox().Controls.Add(Me.GetReferenceLookupButton())
		Me.GetSearchGroupBox().Controls.Add(Me.GetStartCodeText())
		Me.GetSearchGroupBox().Controls.Add(Me.GetEndCodeText())
		Me.GetSearchGroupBox().Controls.Add(Me.GetEndLookupButton())
		Me.GetSearchGroupBox().Controls.Add(Me.GetBranchNameBox())
		Me.GetSearchGroupBox().Controls.Add(Me.GetPeriodNoteBox())
		Me.GetSearchGroupBox().Controls.Add(Me.GetPeriodTextBox())
		Me.GetSearchGroupBox().Controls.Add(Me.GetSearchLabel1())
		Me.GetSearchGroupBox().Controls.Add(Me.GetSearchLabel2())
		Me.GetSearchGroupBox().Controls.Add(Me.GetSearchLabel3())
		Me.GetSearchGroupBox().Controls.Add(Me.GetSearchLabel4())
		Me.GetSearchGroupBox().Controls.Add(Me.GetSearchLabel5())
		Me.GetSearchGroupBox().Controls.Add(Me.GetSearchLinkLabel1())
		Me.GetSearchGroupBox().Controls.Add(Me.GetSearchLinkLabel2())
		Me.GetSearchGroupBox().Dock = System.Windows.Forms.DockStyle.Fill
		Me.GetSearchGroupBox().Location = New System.Drawing.Point(0, 0)
		Me.GetSearchGroupBox().Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
		Me.GetSearchGroupBox().Name = StringResources.GetCachedString(1276520278)
		Me.GetSearchGroupBox().Padding = New System.Windows.Forms.Padding(0)
		Me.GetSearchGroupBox().Size = New System.Drawing.Size(606, 235)
		Me.GetSearchGroupBox().TabIndex = 0
		Me.GetSearchGroupBox().TabStop = False
		Me.GetStartDatePicker2().Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.GetStartDatePicker2().Location = New System.Drawing.Point(435, 105)
		Me.GetStartDatePicker2().Margin = New System.Windows.Forms.Padding(1)
		Me.GetStartDatePicker2().Name = StringResources.GetCachedString(1276121581)
		Me.GetStartDatePicker2().Size = New System.Drawing.Size(82, 20)
		Me.GetStartDatePicker2().TabIndex = 26
		Me.GetStartDatePicker2().Visible = False
		Me.GetReferenceDatePicker().CustomFormat = StringResources.GetCachedString(1276822428)
		Me.GetReferenceDatePicker().Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.GetReferenceDatePicker().Location = New System.Drawing.Point(521, 105)
		Me.GetReferenceDatePicker().Margin = New System.Windows.Forms.Padding(1)
		Me.GetReferenceDatePicker().Name = StringResources.GetCachedString(1276519588)
		Me.GetReferenceDatePicker().Size = New System.Drawing.Size(54, 20)
		Me.GetReferenceDatePicker().TabIndex = 27
		Me.GetReferenceDatePicker().Visible = False
		Me.GetCutoffDatePicker().Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.GetCutoffDatePicker().Location = New System.Drawing.Point(435, 127)
		Me.GetCutoffDatePicker().Margin = New System.Windows.Forms.Padding(1)
		Me.GetCutoffDatePicker().Name = StringResources.GetCachedString(1276519611)
		Me.GetCutoffDatePicker().Size = New System.Drawing.Size(82, 20)
		Me.GetCutoffDatePicker().TabIndex = 29
		Me.GetCutoffDatePicker().Visible = False
		Me.GetDueDatePicker().Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.GetDueDatePicker().Location = New System.Drawing.Point(222, 149)
		Me.GetDueDatePicker().Margin = New System.Windows.Forms.Padding(1)
		Me.GetDueDatePicker().Name = StringResources.GetCachedString(1276519572)
		Me.GetDueDatePicker().Size = New System.Drawing.Size(82, 20)
		Me.GetDueDatePicker().TabIndex = 22
		Me.GetDueDatePicker().Visible = False
		Me.GetIssueDatePicker().Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.GetIssueDatePicker().Location = New System.Drawing.Point(222, 171)
		Me.GetIssueDatePicker().Margin = New System.Windows.Forms.Padding(1)
		Me.GetIssueDatePicker().Name = StringResources.GetCachedString(1276519662)
		Me.GetIssueDatePicker().Size = New System.Drawing.Size(82, 20)
		Me.GetIssueDatePicker().TabIndex = 24
		Me.GetIssueDatePicker().Visible = False
		Me.GetPeriodStartPicker().Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.GetPeriodStartPicker().Location = New System.Drawing.Point(435, 149)
		Me.GetPeriodStartPicker().Margin = New System.Windows.Forms.Padding(1)
		Me.GetPeriodStartPicker().Name = StringResources.GetCachedString(1276519624)
		Me.GetPeriodStartPicker().Size = New System.Drawing.Size(82, 20)
		Me.GetPeriodStartPicker().TabIndex = 31
		Me.GetPeriodStartPicker().Visible = False
		Me.GetPeriodEndPicker().Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.GetPeriodEndPicker().Location = New System.Drawing.Point(222, 105)
		Me.GetPeriodEndPicker().Margin = New System.Windows.Forms.Padding(1)
		Me.GetPeriodEndPicker().Name = StringResources.GetCachedString(1276519647)
		Me.GetPeriodEndPicker().Size = New System.Drawing.Size(82, 20)
		Me.GetPeriodEndPicker().TabIndex = 18
		Me.GetPeriodEndPicker().Visible = False
		Me.GetPeriodDuePicker().Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.GetPeriodDuePicker().Location = New System.Drawing.Point(222, 127)
		Me.GetPeriodDuePicker().Margin = New System.Windows.Forms.Padding(1)
		Me.GetPeriodDuePicker().Name = StringResources.GetCachedString(1276519468)
		Me.GetPeriodDuePicker().Size = New System.Drawing.Size(82, 20)
		Me.GetPeriodDuePicker().TabIndex = 20
		Me.GetPeriodDuePicker().Visible = False
		Me.GetPrintHeaderCheck().AutoSize = True
		Me.GetPrintHeaderCheck().Location = New System.Drawing.Point(321, 152)
		Me.GetPrintHeaderCheck().Name = StringResources.GetCachedString(1276519429)
		Me.GetPrintHeaderCheck().Size = New System.Drawing.Size(115, 17)
		Me.GetPrintHeaderCheck().TabIndex = 30
		Me.GetPrintHeaderCheck().Text = StringResources.GetCachedString(1276519455)
		Me.GetPrintHeaderCheck().Visible = False
		Me.GetShowInactiveCheck().AutoSize = True
		Me.GetShowInactiveCheck().Location = New System.Drawing.Point(108, 174)
		Me.GetShowInactiveCheck().Name = StringResources.GetCachedString(1276519543)
		Me.GetShowInactiveCheck().Size = New System.Drawing.Size(108, 17)
		Me.GetShowInactiveCheck().TabIndex = 23
		Me.GetShowInactiveCheck().Text = StringResources.GetCachedString(1276519500)
		Me.GetShowInactiveCheck().Visible = False
		Me.GetShowZeroCheck().AutoSize = True
		Me.GetShowZeroCheck().Location = New System.Drawing.Point(108, 152)
		Me.GetShowZeroCheck().Name = StringResources.GetCachedString(1276503785)
		Me.GetShowZeroCheck().Size = New System.Drawing.Size(118, 17)
		Me.GetShowZeroCheck().TabIndex = 21
		Me.GetShowZeroCheck().Text = StringResources.GetCachedString(1276519844)
		Me.GetStatusFilterText().CaracterEspecialPermitir = String.Empty
		Me.GetStatusFilterText().Location = New System.Drawing.Point(108, 60)
		Me.GetStatusFilterText().Margin = New System.Windows.Forms.Padding(1)
		Me.GetStatusFilterText().MaxLength = 10
		Me.GetStatusFilterText().Name = StringResources.GetCachedString(1276500960)
		Me.GetStatusFilterText().Size = New System.Drawing.Size(82, 20)
		Me.GetStatusFilterText().TabIndex = 9
		Me.GetStatusFilterText().TipoDados = NORRARA.Visual.TiposDados.Numeros
		Me.GetExportCheck().AutoSize = True
		Me.GetExportCheck().Location = New System.Drawing.Point(321, 130)
		Me.GetExportCheck().Name = StringResources.GetCachedString(1276519810)
		Me.GetExportCheck().Size = New System.Drawing.Size(113, 17)
		Me.GetExportCheck().TabIndex = 28
		Me.GetExportCheck().Text = StringResources.GetCachedString(1276519835)
		Me.GetExportCheck().Visible = False
		Me.GetConfirmCheck().AutoSize = True
		Me.GetConfirmCheck().Location = New System.Drawing.Point(321, 108)
		Me.GetConfirmCheck().Name = StringResources.GetCachedString(1276519922)
		Me.GetConfirmCheck().Size = New System.Drawing.Size(99, 17)
		Me.GetConfirmCheck().TabIndex = 25
		Me.GetConfirmCheck().Text = StringResources.GetCachedString(1276519876)
		Me.GetReferenceText().CaracterEspecialPermitir = String.Empty
		Me.GetReferenceText().Location = New System.Drawing.Point(108, 16)
		Me.GetReferenceText().Margin = New System.Windows.Forms.Padding(1)
		Me.GetReferenceText().MaxLength = 10
		Me.GetReferenceText().Name = StringResources.GetCachedString(1276501496)
		Me.GetReferenceText().Size = New System.Drawing.Size(82, 20)
		Me.GetReferenceText().TabIndex = 1
		Me.GetReferenceText().TipoDados = NORRARA.Visual.TiposDados.Numeros
		Me.GetReferenceLookupButton().Location = New System.Drawing.Point(192, 15)
		Me.GetReferenceLookupButton().Margin = New System.Windows.Forms.Padding(0)
		Me.GetReferenceLookupButton().Name = StringResources.GetCachedString(1276498875)
		Me.GetReferenceLookupButton().TabIndex = 2
		Me.GetReferenceLookupButton().TabStop = False
		Me.GetStartCodeText().Location = New System.Drawing.Point(215, 16)
		Me.GetStartCodeText().Margin = New System.Windows.Forms.Padding(1)
		Me.GetStartCodeText().MaxLength = 0
		Me.GetStartCodeText().Name = StringResources.GetCachedString(1276501451)
		Me.GetStartCodeText().ReadOnly = True
		Me.GetStartCodeText().Size = New System.Drawing.Size(383, 20)
		Me.GetStartCodeText().TabIndex = 3
		Me.GetStartCodeText().TabStop = False
		Me.GetEndCodeText().Location = New System.Drawing.Point(173, 38)
		Me.GetEndCodeText().Margin = New System.Windows.Forms.Padding(1)
		Me.GetEndCodeText().MaxLength = 0
		Me.GetEndCodeText().Name = StringResources.GetCachedString(1276519896)
		Me.GetEndCodeText().ReadOnly = True
		Me.GetEndCodeText().Size = New System.Drawing.Size(425, 20)
		Me.GetEndCodeText().TabIndex = 7
		Me.GetEndCodeText().TabStop = False
		Me.GetEndLookupButton().Location = New System.Drawing.Point(150, 37)
		Me.GetEndLookupButton().Margin = New System.Windows.Forms.Padding(0)
		Me.GetEndLookupButton().Name = StringResources.GetCachedString(1276502689)
		Me.GetEndLookupButton().TabIndex = 6
		Me.GetEndLookupButton().TabStop = False
		Me.GetBranchNameBox().CaracterEspecialPermitir = String.Empty
		Me.GetBranchNameBox().Location = New System.Drawing.Point(108, 38)
		Me.GetBranchNameBox().Margin = New System.Windows.Forms.Padding(1)
		Me.GetBranchNameBox().MaxLength = 3
		Me.GetBranchNameBox().Name = StringResources.GetCachedString(1276519730)
		Me.GetBranchNameBox().Size = New System.Drawing.Size(40, 20)
		Me.GetBranchNameBox().TabIndex = 5
		Me.GetBranchNameBox().TipoDados = NORRARA.Visual.TiposDados.Numeros
		Me.GetPeriodNoteBox().CaracterEspecialPermitir = String.Empty
		Me.GetPeriodNoteBox().Location = New System.Drawing.Point(108, 82)
		Me.GetPeriodNoteBox().Margin = New System.Windows.Forms.Padding(1)
		Me.GetPeriodNoteBox().MaxLength = 10
		Me.GetPeriodNoteBox().Name = StringResources.GetCachedString(1276500014)
		Me.GetPeriodNoteBox().Size = New System.Drawing.Size(82, 20)
		Me.GetPeriodNoteBox().TabIndex = 11
		Me.GetPeriodNoteBox().TipoDados = NORRARA.Visual.TiposDados.Numeros
		Me.GetPeriodTextBox().CaracterEspecialPermitir = String.Empty
		Me.GetPeriodTextBox().Location = New System.Drawing.Point(435, 82)
		Me.GetPeriodTextBox().Margin = New System.Windows.Forms.Padding(1)
		Me.GetPeriodTextBox().MaxLength = 15
		Me.GetPeriodTextBox().Name = StringResources.GetCachedString(1276519680)
		Me.GetPeriodTextBox().Size = New System.Drawing.Size(140, 20)
		Me.GetPeriodTextBox().TabIndex = 15
		Me.GetPeriodTextBox().TipoDados = NORRARA.Visual.TiposDados.Numeros
		Me.GetSearchLabel1().AutoSize = True
		Me.GetSearchLabel1().ForeColor = System.Drawing.SystemColors.GrayText
		Me.GetSearchLabel1().Location = New System.Drawing.Point(244, 63)
		Me.GetSearchLabel1().Margin = New System.Windows.Forms.Padding(0)
		Me.GetSearchLabel1().Name = StringResources.GetCachedString(1276519701)
		Me.GetSearchLabel1().Size = New System.Drawing.Size(351, 13)
		Me.GetSearchLabel1().TabIndex = 12
		Me.GetSearchLabel1().Text = StringResources.GetCachedString(1276519794)
		Me.GetSearchLabel1().Visible = False
		Me.GetSearchLabel3().AutoSize = True
		Me.GetSearchLabel3().Location = New System.Drawing.Point(10, 85)
		Me.GetSearchLabel3().Margin = New System.Windows.Forms.Padding(0)
		Me.GetSearchLabel3().Name = StringResources.GetCachedString(1276133806)
		Me.GetSearchLabel3().Size = New System.Drawing.Size(95, 13)
		Me.GetSearchLabel3().TabIndex = 10
		Me.GetSearchLabel3().Text = StringResources.GetCachedString(1276519097)
		Me.GetSearchLabel3().TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.GetSearchLabel4().ForeColor = System.Drawing.SystemColors.GrayText
		Me.GetSearchLabel4().Location = New System.Drawing.Point(316, 174)
		Me.GetSearchLabel4().Margin = New System.Windows.Forms.Padding(0)
		Me.GetSearchLabel4().Name = StringResources.GetCachedString(1276519057)
		Me.GetSearchLabel4().Size = New System.Drawing.Size(282, 46)
		Me.GetSearchLabel4().TabIndex = 1
		Me.GetSearchLabel4().Text = StringResources.GetCachedString(1276519147)
		Me.GetSearchLabel4().TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.GetSearchLabel4().Visible = False
		Me.GetSearchLinkLabel1().AutoSize = True
		Me.GetSearchLinkLabel1().ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.GetSearchLinkLabel1().Location = New System.Drawing.Point(61, 19)
		Me.GetSearchLinkLabel1().Margin = New System.Windows.Forms.Padding(0)
		Me.GetSearchLinkLabel1().Name = StringResources.GetCachedString(1276502712)
		Me.GetSearchLinkLabel1().Size = New System.Drawing.Size(44, 13)
		Me.GetSearchLinkLabel1().TabIndex = 0
		Me.GetSearchLinkLabel1().Text = StringResources.GetCachedString(1276508664)
		Me.GetSearchLinkLabel1().TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.GetSearchLinkLabel2().AutoSize = True
		Me.GetSearchLinkLabel2().ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.GetSearchLinkLabel2().Location = New System.Drawing.Point(56, 41)
		Me.GetSearchLinkLabel2().Margin = New System.Windows.Forms.Padding(0)
		Me.GetSearchLinkLabel2().Name = StringResources.GetCachedString(1276518938)
		Me.GetSearchLinkLabel2().Size = New System.Drawing.Size(49, 13)
		Me.GetSearchLinkLabel2().TabIndex = 4
		Me.GetSearchLinkLabel2().Text = StringResources.GetCachedString(1276519016)
		Me.GetSearchLinkLabel2().TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.GetRecordTabPage().Controls.Add(Me.GetSearchResultsGrid())
		Me.GetRecordTabPage().Controls.Add(Me.GetResultsLabel())
		Me.GetRecordTabPage().Location = New System.Drawing.Point(4, 22)
		Me.GetRecordTabPage().Name = StringResources.GetCachedString(1276519033)
		Me.GetRecordTabPage().Size = New System.Drawing.Size(606, 235)
		Me.GetRecordTabPage().TabIndex = 3
		Me.GetRecordTabPage().Text = StringResources.GetCachedString(1276505348)
		Me.GetSearchResultsGrid().AllowMoveRows = False
		Me.GetSearchResultsGrid().Dock = System.Windows.Forms.DockStyle.Fill
		Me.GetSearchResultsGrid().Location = New System.Drawing.Point(0, 19)
		Me.GetSearchResultsGrid().Name = StringResources.GetCachedString(1276518998)
		Me.GetSearchResultsGrid().ShowLineNumbers = True
		Me.GetSearchResultsGrid().Size = New System.Drawing.Size(606, 216)
		Me.GetSearchResultsGrid().TabIndex = 1
		Me.GetResultsLabel().AutoSize = True
		Me.GetResultsLabel().BackColor = System.Drawing.Color.Transparent
		Me.GetResultsLabel().Dock = System.Windows.Forms.DockStyle.Top
		Me.GetResultsLabel().ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.GetResultsLabel().Location = New System.Drawing.Point(0, 0)
		Me.GetResultsLabel().Margin = New System.Windows.Forms.Padding(3)
		Me.GetResultsLabel().Name = StringResources.GetCachedString(1276519339)
		Me.GetResultsLabel().Padding = New System.Windows.Forms.Padding(3)
		Me.GetResultsLabel().Size = New System.Drawing.Size(133, 19)
		Me.GetResultsLabel().TabIndex = 0
		Me.GetResultsLabel().Text = StringResources.GetCachedString(1276519358)
		Me.GetDetailsTabPage().Controls.Add(Me.GetDetailsGroupBox())
		Me.GetDetailsTabPage().Location = New System.Drawing.Point(4, 22)
		Me.GetDetailsTabPage().Name = StringResources.GetCachedString(1276519320)
		Me.GetDetailsTabPage().Size = New System.Drawing.Size(606, 235)
		Me.GetDetailsTabPage().TabIndex = 4
		Me.GetDetailsTabPage().Text = StringResources.GetCachedString(1277127001)
		Me.GetDetailsGroupBox().Controls.Add(Me.GetDetailCodeBox())
		Me.GetDetailsGroupBox().Controls.Add(Me.GetDetailLabel5())
		Me.GetDetailsGroupBox().Controls.Add(Me.GetCodeTextBox())
		Me.GetDetailsGroupBox().Controls.Add(Me.GetNameTextBox())
		Me.GetDetailsGroupBox().Controls.Add(Me.GetQuickSearchButton())
		Me.GetDetailsGroupBox().Controls.Add(Me.GetDescriptionTextBox())
		Me.GetDetailsGroupBox().Controls.Add(Me.GetRemarksTextBox())
		Me.GetDetailsGroupBox().Controls.Add(Me.GetRecordGrid())
		Me.GetDetailsGroupBox().Controls.Add(Me.GetTotalTextBox())
		Me.GetDetailsGroupBox().Controls.Add(Me.GetDetailLabel1())
		Me.GetDetailsGroupBox().Controls.Add(Me.GetDetailLabel2())
		Me.GetDetailsGroupBox().Controls.Add(Me.GetDetailLabel3())
		Me.GetDetailsGroupBox().Controls.Add(Me.GetDetailLinkLabel())
		Me.GetDetailsGroupBox().Controls.Add(Me.GetDetailLabel4())
		Me.GetDetailsGroupBox().Dock = System.Windows.Forms.DockStyle.Fill
		Me.GetDetailsGroupBox().Location = New System.Drawing.Point(0, 0)
		Me.GetDetailsGroupBox().Name = StringResources.GetCachedString(1276519409)
		Me.GetDetailsGroupBox().Padding = New System.Windows.Forms.Padding(0)
		Me.GetDetailsGroupBox().Size = New System.Drawing.Size(606, 235)
		Me.GetDetailsGroupBox().TabIndex = 0
		Me.GetDetailsGroupBox().TabStop = False
		Me.GetDetailCodeBox().CaracterEspecialPermitir = String.Empty
		Me.GetDetailCodeBox().Location = New System.Drawing.Point(516, 58)
		Me.GetDetailCodeBox().Margin = New System.Windows.Forms.Padding(1)
		Me.GetDetailCodeBox().MaxLength = 10
		Me.GetDetailCodeBox().Name = StringResources.GetCachedString(1276519364)
		Me.GetDetailCodeBox().Size = New System.Drawing.Size(82, 20)
		Me.GetDetailCodeBox().TabIndex = 12
		Me.GetDetailCodeBox().TipoDados = NORRARA.Visual.TiposDados.Numeros
		Me.GetDetailLabel5().AutoSize = True
		Me.GetDetailLabel5().Location = New System.Drawing.Point(392, 61)
		Me.GetDetailLabel5().Margin = New System.Windows.Forms.Padding(0)
		Me.GetDetailLabel5().Name = StringResources.GetCachedString(1276519203)
		Me.GetDetailLabel5().Size = New System.Drawing.Size(121, 13)
		Me.GetDetailLabel5().TabIndex = 11
		Me.GetDetailLabel5().Text = StringResources.GetCachedString(1276519230)
		Me.GetDetailLabel5().TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.GetCodeTextBox().Location = New System.Drawing.Point(516, 36)
		Me.GetCodeTextBox().Margin = New System.Windows.Forms.Padding(1)
		Me.GetCodeTextBox().MaxLength = 10
		Me.GetCodeTextBox().Name = StringResources.GetCachedString(1276519195)
		Me.GetCodeTextBox().ReadOnly = True
		Me.GetCodeTextBox().Size = New System.Drawing.Size(82, 20)
		Me.GetCodeTextBox().TabIndex = 9
		Me.GetCodeTextBox().TabStop = False
		Me.GetCodeTextBox().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.GetNameTextBox().Location = New System.Drawing.Point(213, 14)
		Me.GetNameTextBox().Margin = New System.Windows.Forms.Padding(1)
		Me.GetNameTextBox().MaxLength = 0
		Me.GetNameTextBox().Name = StringResources.GetCachedString(1277031163)
		Me.GetNameTextBox().ReadOnly = True
		Me.GetNameTextBox().Size = New System.Drawing.Size(385, 20)
		Me.GetNameTextBox().TabIndex = 3
		Me.GetNameTextBox().TabStop = False
		Me.GetQuickSearchButton().Location = New System.Drawing.Point(191, 13)
		Me.GetQuickSearchButton().Margin = New System.Windows.Forms.Padding(0)
		Me.GetQuickSearchButton().Name = StringResources.GetCachedString(1277031119)
		Me.GetQuickSearchButton().TabIndex = 2
		Me.GetQuickSearchButton().TabStop = False
		Me.GetDescriptionTextBox().Location = New System.Drawing.Point(302, 36)
		Me.GetDescriptionTextBox().Margin = New System.Windows.Forms.Padding(1)
		Me.GetDescriptionTextBox().MaxLength = 0
		Me.GetDescriptionTextBox().Name = StringResources.GetCachedString(1276519282)
		Me.GetDescriptionTextBox().ReadOnly = True
		Me.GetDescriptionTextBox().Size = New System.Drawing.Size(121, 20)
		Me.GetDescriptionTextBox().TabIndex = 7
		Me.GetDescriptionTextBox().TabStop = False
		Me.GetRemarksTextBox().CaracterEspecialPermitir = String.Empty
		Me.GetRemarksTextBox().Location = New System.Drawing.Point(108, 36)
		Me.GetRemarksTextBox().Margin = New System.Windows.Forms.Padding(1)
		Me.GetRemarksTextBox().MaxLength = 10
		Me.GetRemarksTextBox().Name = StringResources.GetCachedString(1276519240)
		Me.GetRemarksTextBox().Size = New System.Drawing.Size(82, 20)
		Me.GetRemarksTextBox().TabIndex = 5
		Me.GetRemarksTextBox().TipoDados = NORRARA.Visual.TiposDados.Numeros
		Me.GetRecordGrid().AllowMoveRows = False
		Me.GetRecordGrid().Dock = System.Windows.Forms.DockStyle.Bottom
		Me.GetRecordGrid().Location = New System.Drawing.Point(0, 81)
		Me.GetRecordGrid().Name = StringResources.GetCachedString(1276518563)
		Me.GetRecordGrid().ShowLineNumbers = True
		Me.GetRecordGrid().Size = New System.Drawing.Size(606, 154)
		Me.GetRecordGrid().TabIndex = 13
		Me.GetTotalTextBox().CaracterEspecialPermitir = String.Empty
		Me.GetTotalTextBox().Location = New System.Drawing.Point(108, 14)
		Me.GetTotalTextBox().Margin = New System.Windows.Forms.Padding(1)
		Me.GetTotalTextBox().MaxLength = 10
		Me.GetTotalTextBox().Name = StringResources.GetCachedString(1277030970)
		Me.GetTotalTextBox().Size = New System.Drawing.Size(82, 20)
		Me.GetTotalTextBox().TabIndex = 1
		Me.GetTotalTextBox().TipoDados = NORRARA.Visual.TiposDados.Numeros
		Me.GetDetailLabel1().AutoSize = True
		Me.GetDetailLabel1().Location = New System.Drawing.Point(431, 39)
		Me.GetDetailLabel1().Margin = New System.Windows.Forms.Padding(0)
		Me.GetDetailLabel1().Name = StringResources.GetCachedString(1276518583)
		Me.GetDetailLabel1().Size = New System.Drawing.Size(82, 13)
		Me.GetDetailLabel1().TabIndex = 8
		Me.GetDetailLabel1().Text = StringResources.GetCachedString(1276518542)
		Me.GetDetailLabel1().TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.GetDetailLabel2().AutoSize = True
		Me.GetDetailLabel2().Location = New System.Drawing.Point(202, 39)
		Me.GetDetailLabel2().Margin = New System.Windows.Forms.Padding(0)
		Me.GetDetailLabel2().Name = StringResources.GetCachedString(1276518627)
		Me.GetDetailLabel2().Size = New System.Drawing.Size(97, 13)
		Me.GetDetailLabel2().TabIndex = 6
		Me.GetDetailLabel2().Text = StringResources.GetCachedString(1276518649)
		Me.GetDetailLabel2().TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.GetDetailLabel3().AutoSize = True
		Me.GetDetailLabel3().Location = New System.Drawing.Point(5, 39)
		Me.GetDetailLabel3().Margin = New System.Windows.Forms.Padding(0)
		Me.GetDetailLabel3().Name = StringResources.GetCachedString(1276518609)
		Me.GetDetailLabel3().Size = New System.Drawing.Size(100, 13)
		Me.GetDetailLabel3().TabIndex = 4
		Me.GetDetailLabel3().Text = StringResources.GetCachedString(1276518441)
		Me.GetDetailLabel3().TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.GetDetailLinkLabel().AutoSize = True
		Me.GetDetailLinkLabel().ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.GetDetailLinkLabel().Location = New System.Drawing.Point(22, 17)
		Me.GetDetailLinkLabel().Margin = New System.Windows.Forms.Padding(0)
		Me.GetDetailLinkLabel().Name = StringResources.GetCachedString(1277030987)
		Me.GetDetailLinkLabel().Size = New System.Drawing.Size(83, 13)
		Me.GetDetailLinkLabel().TabIndex = 0
		Me.GetDetailLinkLabel().Text = StringResources.GetCachedString(1277100790)
		Me.GetDetailLinkLabel().TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.GetDetailLabel4().AutoSize = True
		Me.GetDetailLabel4().ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.GetDetailLabel4().Location = New System.Drawing.Point(6, 65)
		Me.GetDetailLabel4().Margin = New System.Windows.Forms.Padding(6, 6, 0, 0)
		Me.GetDetailLabel4().Name = StringResources.GetCachedString(1276518407)
		Me.GetDetailLabel4().Size = New System.Drawing.Size(200, 13)
		Me.GetDetailLabel4().TabIndex = 10
		Me.GetDetailLabel4().Text = StringResources.GetCachedString(1276518430)
		Me.GetStatusGroupBox().Controls.Add(Me.GetActionButton())
		Me.GetStatusGroupBox().Controls.Add(Me.GetLockButton())
		Me.GetStatusGroupBox().Controls.Add(Me.GetPrintPreviewButton())
		Me.GetStatusGroupBox().Controls.Add(Me.GetPrintReportButton())
		Me.GetStatusGroupBox().Controls.Add(Me.GetLastButton())
		Me.GetStatusGroupBox().Controls.Add(Me.GetNextButton())
		Me.GetStatusGroupBox().Controls.Add(Me.GetPreviousButton())
		Me.GetStatusGroupBox().Controls.Add(Me.GetFirstButton())
		Me.GetStatusGroupBox().Controls.Add(Me.GetDeleteButton())
		Me.GetStatusGroupBox().Controls.Add(Me.GetNewButton())
		Me.GetStatusGroupBox().Controls.Add(Me.GetSaveButton())
		Me.GetStatusGroupBox().Controls.Add(Me.GetCloseFormButton())
		Me.GetStatusGroupBox().Controls.Add(Me.GetInfoFlag())
		Me.GetStatusGroupBox().Dock = System.Windows.Forms.DockStyle.Bottom
		Me.GetStatusGroupBox().Location = New System.Drawing.Point(0, 459)
		Me.GetStatusGroupBox().Name = StringResources.GetCachedString(1276820286)
		Me.GetStatusGroupBox().Padding = New System.Windows.Forms.Padding(0)
		Me.GetStatusGroupBox().Size = New System.Drawing.Size(625, 42)
		Me.GetStatusGroupBox().TabIndex = 30
		Me.GetStatusGroupBox().TabStop = False
		Me.GetLockButton().Appearance = System.Windows.Forms.Appearance.Button
		Me.GetLockButton().Location = New System.Drawing.Point(170, 12)
		Me.GetLockButton().Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.GetLockButton().Name = StringResources.GetCachedString(1276644096)
		Me.GetLockButton().NaoDestacarBloqueado = False
		Me.GetLockButton().TabIndex = 6
		Me.GetLockButton().TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.GetPrintPreviewButton().Enabled = False
		Me.GetPrintPreviewButton().Location = New System.Drawing.Point(143, 12)
		Me.GetPrintPreviewButton().Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.GetPrintPreviewButton().Name = StringResources.GetCachedString(1276819703)
		Me.GetPrintPreviewButton().TabIndex = 5
		Me.GetPrintReportButton().Enabled = False
		Me.GetPrintReportButton().Location = New System.Drawing.Point(116, 12)
		Me.GetPrintReportButton().Margin = New System.Windows.Forms.Padding(6, 0, 0, 0)
		Me.GetPrintReportButton().Name = StringResources.GetCachedString(1276819681)
		Me.GetPrintReportButton().TabIndex = 4
		Me.GetLastButton().Location = New System.Drawing.Point(86, 12)
		Me.GetLastButton().Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.GetLastButton().Name = StringResources.GetCachedString(1276819596)
		Me.GetLastButton().TabIndex = 3
		Me.GetNextButton().Location = New System.Drawing.Point(60, 12)
		Me.GetNextButton().Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.GetNextButton().Name = StringResources.GetCachedString(1276819643)
		Me.GetNextButton().TabIndex = 2
		Me.GetPreviousButton().Location = New System.Drawing.Point(33, 12)
		Me.GetPreviousButton().Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.GetPreviousButton().Name = StringResources.GetCachedString(1276819622)
		Me.GetPreviousButton().TabIndex = 1
		Me.GetFirstButton().Location = New System.Drawing.Point(6, 12)
		Me.GetFirstButton().Margin = New System.Windows.Forms.Padding(6, 0, 0, 0)
		Me.GetFirstButton().Name = StringResources.GetCachedString(1276820301)
		Me.GetFirstButton().TabIndex = 0
		Me.GetDeleteButton().Location = New System.Drawing.Point(496, 12)
		Me.GetDeleteButton().Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.GetDeleteButton().MinimumSize = New System.Drawing.Size(60, 24)
		Me.GetDeleteButton().Name = StringResources.GetCachedString(1276820348)
		Me.GetDeleteButton().TabIndex = 10
		Me.GetNewButton().Location = New System.Drawing.Point(370, 12)
		Me.GetNewButton().Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.GetNewButton().MinimumSize = New System.Drawing.Size(60, 24)
		Me.GetNewButton().Name = StringResources.GetCachedString(1276820338)
		Me.GetNewButton().TabIndex = 8
		Me.GetSaveButton().Location = New System.Drawing.Point(433, 12)
		Me.GetSaveButton().Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.GetSaveButton().MinimumSize = New System.Drawing.Size(60, 24)
		Me.GetSaveButton().Name = StringResources.GetCachedString(1276820322)
		Me.GetSaveButton().TabIndex = 9
		Me.GetCloseFormButton().DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.GetCloseFormButton().Location = New System.Drawing.Point(559, 12)
		Me.GetCloseFormButton().Margin = New System.Windows.Forms.Padding(0, 0, 6, 0)
		Me.GetCloseFormButton().MinimumSize = New System.Drawing.Size(60, 24)
		Me.GetCloseFormButton().Name = StringResources.GetCachedString(1276820242)
		Me.GetCloseFormButton().TabIndex = 11
		Me.GetInfoFlag().Disabled = False
		Me.GetInfoFlag().Location = New System.Drawing.Point(198, 12)
		Me.GetInfoFlag().Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.GetInfoFlag().Name = StringResources.GetCachedString(1276819657)
		Me.GetInfoFlag().TabIndex = 71
		Me.GetInfoFlag().TabStop = False
		Me.GetStatusTextBox().CaracterEspecialPermitir = String.Empty
		Me.GetStatusTextBox().Location = New System.Drawing.Point(114, 111)
		Me.GetStatusTextBox().Margin = New System.Windows.Forms.Padding(1)
		Me.GetStatusTextBox().MaxLength = 10
		Me.GetStatusTextBox().Name = StringResources.GetCachedString(1276505464)
		Me.GetStatusTextBox().Size = New System.Drawing.Size(82, 20)
		Me.GetStatusTextBox().TabIndex = 18
		Me.GetStatusTextBox().TipoDados = NORRARA.Visual.TiposDados.Numeros
		Me.GetStartDatePicker().Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.GetStartDatePicker().Location = New System.Drawing.Point(531, 89)
		Me.GetStartDatePicker().Margin = New System.Windows.Forms.Padding(1)
		Me.GetStartDatePicker().Name = StringResources.GetCachedString(1276823288)
		Me.GetStartDatePicker().Size = New System.Drawing.Size(82, 20)
		Me.GetStartDatePicker().TabIndex = 16
		Me.GetEndDatePicker().Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.GetEndDatePicker().Location = New System.Drawing.Point(351, 89)
		Me.GetEndDatePicker().Margin = New System.Windows.Forms.Padding(1)
		Me.GetEndDatePicker().Name = StringResources.GetCachedString(1276518474)
		Me.GetEndDatePicker().Size = New System.Drawing.Size(82, 20)
		Me.GetEndDatePicker().TabIndex = 14
		Me.GetStatusLabel1().AutoSize = True
		Me.GetStatusLabel1().Location = New System.Drawing.Point(268, 158)
		Me.GetStatusLabel1().Margin = New System.Windows.Forms.Padding(0)
		Me.GetStatusLabel1().Name = StringResources.GetCachedString(1276518491)
		Me.GetStatusLabel1().Size = New System.Drawing.Size(80, 13)
		Me.GetStatusLabel1().TabIndex = 25
		Me.GetStatusLabel1().Text = StringResources.GetCachedString(1276518828)
		Me.GetStatusLabel1().TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.GetStatusLabel2().AutoSize = True
		Me.GetStatusLabel2().Location = New System.Drawing.Point(259, 92)
		Me.GetStatusLabel2().Margin = New System.Windows.Forms.Padding(0)
		Me.GetStatusLabel2().Name = StringResources.GetCachedString(1276518790)
		Me.GetStatusLabel2().Size = New System.Drawing.Size(89, 13)
		Me.GetStatusLabel2().TabIndex = 13
		Me.GetStatusLabel2().Text = StringResources.GetCachedString(1276518807)
		Me.GetStatusLabel2().TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.GetStatusLabel3().AutoSize = True
		Me.GetStatusLabel3().Location = New System.Drawing.Point(441, 92)
		Me.GetStatusLabel3().Margin = New System.Windows.Forms.Padding(0)
		Me.GetStatusLabel3().Name = StringResources.GetCachedString(1276823165)
		Me.GetStatusLabel3().Size = New System.Drawing.Size(87, 13)
		Me.GetStatusLabel3().TabIndex = 15
		Me.GetStatusLabel3().Text = StringResources.GetCachedString(1276823117)
		Me.GetStatusLabel3().TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.GetStatusLabel4().AutoSize = True
		Me.GetStatusLabel4().Location = New System.Drawing.Point(62, 157)
		Me.GetStatusLabel4().Margin = New System.Windows.Forms.Padding(0)
		Me.GetStatusLabel4().Name = StringResources.GetCachedString(1276821790)
		Me.GetStatusLabel4().Size = New System.Drawing.Size(49, 13)
		Me.GetStatusLabel4().TabIndex = 23
		Me.GetStatusLabel4().Text = StringResources.GetCachedString(1276821868)
		Me.GetStatusLabel4().TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.GetStatusLinkLabel1().AutoSize = True
		Me.GetStatusLinkLabel1().ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.GetStatusLinkLabel1().Location = New System.Drawing.Point(31, 114)
		Me.GetStatusLinkLabel1().Margin = New System.Windows.Forms.Padding(0)
		Me.GetStatusLinkLabel1().Name = StringResources.GetCachedString(1276504708)
		Me.GetStatusLinkLabel1().Size = New System.Drawing.Size(80, 13)
		Me.GetStatusLinkLabel1().TabIndex = 17
		Me.GetStatusLinkLabel1().Text = StringResources.GetCachedString(1276504730)
		Me.GetStatusLinkLabel1().TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.GetStatusLabel5().AutoSize = True
		Me.GetStatusLabel5().Location = New System.Drawing.Point(50, 136)
		Me.GetStatusLabel5().Margin = New System.Windows.Forms.Padding(0)
		Me.GetStatusLabel5().Name = StringResources.GetCachedString(1276819582)
		Me.GetStatusLabel5().Size = New System.Drawing.Size(61, 13)
		Me.GetStatusLabel5().TabIndex = 21
		Me.GetStatusLabel5().Text = StringResources.GetCachedString(1276271132)
		Me.GetStatusLabel5().TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.GetStatusLabel6().AutoSize = True
		Me.GetStatusLabel6().Location = New System.Drawing.Point(34, 92)
		Me.GetStatusLabel6().Margin = New System.Windows.Forms.Padding(0)
		Me.GetStatusLabel6().Name = StringResources.GetCachedString(1276824179)
		Me.GetStatusLabel6().Size = New System.Drawing.Size(77, 13)
		Me.GetStatusLabel6().TabIndex = 11
		Me.GetStatusLabel6().Text = StringResources.GetCachedString(1276518889)
		Me.GetStatusLabel6().TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.GetStatusLinkLabel2().AutoSize = True
		Me.GetStatusLinkLabel2().ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.GetStatusLinkLabel2().Location = New System.Drawing.Point(72, 70)
		Me.GetStatusLinkLabel2().Margin = New System.Windows.Forms.Padding(0)
		Me.GetStatusLinkLabel2().Name = StringResources.GetCachedString(1276518851)
		Me.GetStatusLinkLabel2().Size = New System.Drawing.Size(39, 13)
		Me.GetStatusLinkLabel2().TabIndex = 7
		Me.GetStatusLinkLabel2().Text = StringResources.GetCachedString(1276829666)
		Me.GetStatusLinkLabel2().TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.GetStatusLabel7().AutoSize = True
		Me.GetStatusLabel7().Location = New System.Drawing.Point(67, 37)
		Me.GetStatusLabel7().Margin = New System.Windows.Forms.Padding(0)
		Me.GetStatusLabel7().Name = StringResources.GetCachedString(1276823463)
		Me.GetStatusLabel7().Size = New System.Drawing.Size(44, 13)
		Me.GetStatusLabel7().TabIndex = 4
		Me.GetStatusLabel7().Text = StringResources.GetCachedString(1276823479)
		Me.GetStatusLabel7().TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.GetStatusLinkLabel3().AutoSize = True
		Me.GetStatusLinkLabel3().ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.GetStatusLinkLabel3().Location = New System.Drawing.Point(79, 15)
		Me.GetStatusLinkLabel3().Margin = New System.Windows.Forms.Padding(0)
		Me.GetStatusLinkLabel3().Name = StringResources.GetCachedString(1277094142)
		Me.GetStatusLinkLabel3().Size = New System.Drawing.Size(31, 13)
		Me.GetStatusLinkLabel3().TabIndex = 0
		Me.GetStatusLinkLabel3().Text = StringResources.GetCachedString(1276916672)
		Me.GetStatusLinkLabel3().TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.GetRangeLabel().AutoSize = True
		Me.GetRangeLabel().Location = New System.Drawing.Point(111, 176)
		Me.GetRangeLabel().Name = StringResources.GetCachedString(1276958140)
		Me.GetRangeLabel().Size = New System.Drawing.Size(16, 13)
		Me.GetRangeLabel().TabIndex = 94
		Me.GetRangeLabel().Text = StringResources.GetCachedString(1276822033)
		Me.GetTabCloseButton().Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GetTabCloseButton().Location = New System.Drawing.Point(562, 3)
		Me.GetTabCloseButton().Name = StringResources.GetCachedString(1277099101)
		Me.GetTabCloseButton().Size = New System.Drawing.Size(24, 24)
		Me.GetTabCloseButton().TabIndex = 62
		Me.GetTabCloseButton().TabStop = False
		Me.HelpTip.SetToolTip(Me.GetTabCloseButton(), StringResources.GetCachedString(1277099074))
		Me.ClientSize = New System.Drawing.Size(625, 501)
		Me.Controls.Add(Me.GetRangeLabel())
		Me.Controls.Add(Me.GetAllItemsCheck())
		Me.Controls.Add(Me.GetExtraInfoCheck())
		Me.Controls.Add(Me.GetCodeFromText())
		Me.Controls.Add(Me.GetCodeToText())
		Me.Controls.Add(Me.GetDescriptionText())
		Me.Controls.Add(Me.GetCodeLookupButton())
		Me.Controls.Add(Me.GetGroupCodeText())
		Me.Controls.Add(Me.GetHeaderLookupButton())
		Me.Controls.Add(Me.GetSubgroupCodeText())
		Me.Controls.Add(Me.GetSubgroupNameBox())
		Me.Controls.Add(Me.GetSupplierCodeText())
		Me.Controls.Add(Me.GetSupplierLookupButton())
		Me.Controls.Add(Me.GetSupplierNameBox())
		Me.Controls.Add(Me.GetProductLookupButton())
		Me.Controls.Add(Me.GetProductCodeBox())
		Me.Controls.Add(Me.GetMainCodeBox())
		Me.Controls.Add(Me.GetMainTabControl())
		Me.Controls.Add(Me.GetStatusGroupBox())
		Me.Controls.Add(Me.GetStatusTextBox())
		Me.Controls.Add(Me.GetStartDatePicker())
		Me.Controls.Add(Me.GetEndDatePicker())
		Me.Controls.Add(Me.GetStatusLabel1())
		Me.Controls.Add(Me.GetStatusLabel2())
		Me.Controls.Add(Me.GetStatusLabel3())
		Me.Controls.Add(Me.GetStatusLabel4())
		Me.Controls.Add(Me.GetStatusLinkLabel1())
		Me.Controls.Add(Me.GetStatusLabel5())
		Me.Controls.Add(Me.GetStatusLabel6())
		Me.Controls.Add(Me.GetStatusLinkLabel2())
		Me.Controls.Add(Me.GetStatusLabel7())
		Me.Controls.Add(Me.GetStatusLinkLabel3())
		Me.Controls.Add(Me.GetFilterGroup())
		Me.DoubleBuffered = True
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.Name = StringResources.GetCachedString(1276518870)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = StringResources.GetCachedString(1276507563)
		Me.GetMainTabControl().ResumeLayout(False)
		Me.GetGeneralTab().ResumeLayout(False)
		Me.GetGeneralTab().PerformLayout()
		Me.GetOptionsTab().ResumeLayout(False)
		Me.GetOptionsTab().PerformLayout()
		CType(Me.GetGeneralGrid(), System.ComponentModel.ISupportInitialize).EndInit()
		Me.GetSearchTabPage().ResumeLayout(False)
		Me.GetSearchGroupBox().ResumeLayout(False)
		Me.GetSearchGroupBox().PerformLayout()
		Me.GetRecordTabPage().ResumeLayout(False)
		Me.GetRecordTabPage().PerformLayout()
		CType(Me.GetSearchResultsGrid(), System.ComponentModel.ISupportInitialize).EndInit()
		Me.GetDetailsTabPage().ResumeLayout(False)
		Me.GetDetailsGroupBox().ResumeLayout(False)
		Me.GetDetailsGroupBox().PerformLayout()
		CType(Me.GetRecordGrid(), System.ComponentModel.ISupportInitialize).EndInit()
		Me.GetStatusGroupBox().ResumeLayout(False)
		Me.GetStatusGroupBox().PerformLayout()
		CType(Me.GetInfoFlag(), System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub

#End Region

End Class
