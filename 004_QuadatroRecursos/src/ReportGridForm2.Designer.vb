Partial Public NotInheritable Class ReportGridForm2
    Inherits System.Windows.Forms.Form

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportGridForm2))
        Me.Hints = New System.Windows.Forms.ToolTip(Me._components)
        Me.btPesqRapidaItem = New System.Windows.Forms.Button()
        Me.txtProcuraItem = New System.Windows.Forms.TextBox()
        Me.ChkEmCurso = New NORRARA.Visual.CheckBox()
        Me.ChkMeusAtend = New NORRARA.Visual.CheckBox()
        Me.ButtonSearch = New NORRARA.Visual.ButtonPesquisar()
        Me.ButtonSave = New NORRARA.Visual.ButtonGravar()
        Me.chkAssuntoGenerico = New NORRARA.Visual.CheckBox()
        Me.TextBoxFilter = New System.Windows.Forms.TextBox()
        Me.CheckBoxActive = New NORRARA.Visual.CheckBox()
        Me.cb_Assunto = New System.Windows.Forms.ComboBox()
        Me.TabControlMain = New System.Windows.Forms.TabControl()
        Me.TabPageResults = New System.Windows.Forms.TabPage()
        Me.GridResults = New NORRARA.Visual.FlexGrid()
        Me.TabPageDetails = New System.Windows.Forms.TabPage()
        Me.GridDetails = New NORRARA.Visual.FlexGrid()
        Me.lbObservacao = New System.Windows.Forms.Label()
        Me.TabPageSummary = New System.Windows.Forms.TabPage()
        Me.txtNumServicoVinc = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtDescricaoCliente = New System.Windows.Forms.TextBox()
        Me.Label31 = New NORRARA.Visual.LinkLabel()
        Me.linkTelefoneCel = New System.Windows.Forms.TextBox()
        Me.txtAlertaCliente = New NORRARA.Visual.LinkLabel()
        Me.LinkContrato = New System.Windows.Forms.TextBox()
        Me.txtTelefoneFixo = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.TextBox()
        Me.txtCNPJ = New System.Windows.Forms.TextBox()
        Me.txtEmailCadastro = New System.Windows.Forms.TextBox()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.txtObsCadastral = New System.Windows.Forms.TextBox()
        Me.txtDatactt = New System.Windows.Forms.TextBox()
        Me.txtTelefoneNovo = New System.Windows.Forms.TextBox()
        Me.txtTelefoneCelular = New System.Windows.Forms.TextBox()
        Me.txtLoja = New NORRARA.Visual.LinkLabel()
        Me.txtCodigo = New System.Windows.Forms.Label()
        Me.txtEmpresa = New System.Windows.Forms.Label()
        Me.txtNomeFanta = New System.Windows.Forms.Label()
        Me.linkEmailCadastro = New System.Windows.Forms.Label()
        Me.txtEndEntrega = New System.Windows.Forms.Label()
        Me.linkTelefoneFixo = New NORRARA.Visual.LinkLabel()
        Me.linkEmailPrincipal = New NORRARA.Visual.LinkLabel()
        Me.dtEmissao = New System.Windows.Forms.DateTimePicker()
        Me.Label220 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.txtEndereco = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.TabPageHistory = New System.Windows.Forms.TabPage()
        Me.GridSummary = New NORRARA.Visual.FlexGrid()
        Me.tbpDetalhesItem = New System.Windows.Forms.TabPage()
        Me.fgDetalhesItemNavegacao = New NORRARA.Visual.FlexGrid()
        Me.tbphistoricos = New System.Windows.Forms.TabPage()
        Me.fgHistoricosNavegacao = New NORRARA.Visual.FlexGrid()
        Me.tblBarraOpcoes = New System.Windows.Forms.TableLayoutPanel()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.chkCliente = New NORRARA.Visual.CheckBox()
        Me.chkSATNao = New NORRARA.Visual.CheckBox()
        Me.chkSATSim = New NORRARA.Visual.CheckBox()
        Me.chkEncerramento = New NORRARA.Visual.CheckBox()
        Me.chkAtencao = New NORRARA.Visual.CheckBox()
        Me.dtAgendamento = New System.Windows.Forms.DateTimePicker()
        Me.TextBoxNotes = New System.Windows.Forms.TextBox()
        Me.ButtonQuickSearch = New NORRARA.Visual.ButtonPesqRapida()
        Me.TextBoxCode = New NORRARA.Visual.TextBox()
        Me.grpAtendendoCliente = New System.Windows.Forms.GroupBox()
        Me.ButtonClear = New System.Windows.Forms.Button()
        Me.ButtonClose = New NORRARA.Visual.ButtonFechar()
        Me.btnVisImpresao = New NORRARA.Visual.ButtonVisImpressao()
        Me.btnImprimir = New NORRARA.Visual.ButtonImprimir()
        Me.ButtonAlert = New NORRARA.Visual.ButtonAlerta()
        Me.LabelStart = New System.Windows.Forms.Label()
        Me.LabelEnd = New System.Windows.Forms.Label()
        Me.LabelStatus = New System.Windows.Forms.Label()
        Me.LinkLabelHelp = New NORRARA.Visual.LinkLabel()
        Me.grpRecebimento = New System.Windows.Forms.GroupBox()
        Me.Grid1 = New NORRARA.Visual.FlexGrid()
        Me.GridEntries = New NORRARA.Visual.FlexGrid()
        Me.GridReport = New NORRARA.Visual.FlexGrid()
        Me.MainGrid = New NORRARA.Visual.FlexGrid()
        Me.SecondGrid = New NORRARA.Visual.FlexGrid()
        Me.GridHistory = New NORRARA.Visual.FlexGrid()
        Me.grid1_chk_Faturamento = New NORRARA.Visual.CheckBox()
        Me.grid1_chk_GerarDiferenciado = New NORRARA.Visual.CheckBox()
        Me.grid1_chk_Obs = New NORRARA.Visual.CheckBox()
        Me.grid1_chk_Reposicao = New NORRARA.Visual.CheckBox()
        Me.grid1_chk_SugerirSomenteComSaldoFornecedor = New NORRARA.Visual.CheckBox()
        Me.grid1_chk_TrazerBonificacao = New NORRARA.Visual.CheckBox()
        Me.grid1_chk_TrazerMaterialConsumo = New NORRARA.Visual.CheckBox()
        Me.CheckSimulatePayment = New NORRARA.Visual.CheckBox()
        Me.CheckSplitEntries = New NORRARA.Visual.CheckBox()
        Me.CheckCompactColumns = New NORRARA.Visual.CheckBox()
        Me.CheckBoxTags = New NORRARA.Visual.CheckBox()
        Me.CheckBoxInclude = New NORRARA.Visual.CheckBox()
        Me.CheckBoxDateFilter = New NORRARA.Visual.CheckBox()
        Me.grid1_dtp_Data = New System.Windows.Forms.DateTimePicker()
        Me.DatePickerMain = New System.Windows.Forms.DateTimePicker()
        Me.FilterDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.grid1_num_DiasEstoque = New System.Windows.Forms.NumericUpDown()
        Me.grid1_txt_Pesquisa = New System.Windows.Forms.TextBox()
        Me.TextBoxComment = New System.Windows.Forms.TextBox()
        Me.FirstLookupTextBox = New System.Windows.Forms.TextBox()
        Me.SecondLookupTextBox = New System.Windows.Forms.TextBox()
        Me.ComboBoxPeriod = New System.Windows.Forms.ComboBox()
        Me.LabelAddress = New System.Windows.Forms.Label()
        Me.LabelBirthDate = New System.Windows.Forms.Label()
        Me.LabelCard = New System.Windows.Forms.Label()
        Me.LabelDateCaption = New System.Windows.Forms.Label()
        Me.LabelDetails = New System.Windows.Forms.Label()
        Me.LabelDistrict = New System.Windows.Forms.Label()
        Me.LabelMother = New System.Windows.Forms.Label()
        Me.LabelPhone = New System.Windows.Forms.Label()
        Me.LabelRace = New System.Windows.Forms.Label()
        Me.LabelRegistrationDate = New System.Windows.Forms.Label()
        Me.LabelRemarks = New System.Windows.Forms.Label()
        Me.LabelResponsible = New System.Windows.Forms.Label()
        Me.LabelSex = New System.Windows.Forms.Label()
        Me.LinkPhone1 = New NORRARA.Visual.LinkLabel()
        Me.LinkPhone2 = New NORRARA.Visual.LinkLabel()
        Me.LinkWebsite = New NORRARA.Visual.LinkLabel()
        Me.PanelMessage = New System.Windows.Forms.Panel()
        Me.PanelTotals = New System.Windows.Forms.Panel()
        Me.ModuleBar = New System.Windows.Forms.Panel()
        Me.ButtonCheck = New System.Windows.Forms.Button()
        Me.ButtonOptions = New System.Windows.Forms.Button()
        Me.LabelTotal = New System.Windows.Forms.Label()
        Me.TabControlMain.SuspendLayout()
        Me.TabPageResults.SuspendLayout()
        CType(Me.GridResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageDetails.SuspendLayout()
        CType(Me.GridDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageSummary.SuspendLayout()
        Me.TabPageHistory.SuspendLayout()
        CType(Me.GridSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpDetalhesItem.SuspendLayout()
        CType(Me.fgDetalhesItemNavegacao, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbphistoricos.SuspendLayout()
        CType(Me.fgHistoricosNavegacao, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblBarraOpcoes.SuspendLayout()
        Me.grpAtendendoCliente.SuspendLayout()
        Me.grpRecebimento.SuspendLayout()
        Me.SuspendLayout()
        '
        'btPesqRapidaItem
        '
        Me.btPesqRapidaItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btPesqRapidaItem.Location = New System.Drawing.Point(733, 71)
        Me.btPesqRapidaItem.Name = "btPesqRapidaItem"
        Me.btPesqRapidaItem.Size = New System.Drawing.Size(24, 24)
        Me.btPesqRapidaItem.TabIndex = 36
        Me.Hints.SetToolTip(Me.btPesqRapidaItem, "Pesquisar PRODUTOS")
        '
        'txtProcuraItem
        '
        Me.txtProcuraItem.Location = New System.Drawing.Point(95, 34)
        Me.txtProcuraItem.Margin = New System.Windows.Forms.Padding(1)
        Me.txtProcuraItem.MaxLength = 0
        Me.txtProcuraItem.Multiline = True
        Me.txtProcuraItem.Name = "txtProcuraItem"
        Me.txtProcuraItem.ReadOnly = True
        Me.txtProcuraItem.Size = New System.Drawing.Size(418, 40)
        Me.txtProcuraItem.TabIndex = 5
        Me.Hints.SetToolTip(Me.txtProcuraItem, "Inclusão de PRODUTOS")
        '
        'ChkEmCurso
        '
        Me.ChkEmCurso.AutoSize = True
        Me.ChkEmCurso.Location = New System.Drawing.Point(23, 41)
        Me.ChkEmCurso.Margin = New System.Windows.Forms.Padding(1)
        Me.ChkEmCurso.Name = "ChkEmCurso"
        Me.ChkEmCurso.Size = New System.Drawing.Size(122, 17)
        Me.ChkEmCurso.TabIndex = 2
        Me.ChkEmCurso.Text = "Atendimento Ativo"
        Me.Hints.SetToolTip(Me.ChkEmCurso, "Atendimento Ativo")
        '
        'ChkMeusAtend
        '
        Me.ChkMeusAtend.AutoSize = True
        Me.ChkMeusAtend.Location = New System.Drawing.Point(170, 41)
        Me.ChkMeusAtend.Margin = New System.Windows.Forms.Padding(1)
        Me.ChkMeusAtend.Name = "ChkMeusAtend"
        Me.ChkMeusAtend.Size = New System.Drawing.Size(76, 17)
        Me.ChkMeusAtend.TabIndex = 5
        Me.ChkMeusAtend.Text = "Pendentes"
        Me.Hints.SetToolTip(Me.ChkMeusAtend, "Visualização de Meus Atendimentos")
        '
        'ButtonSearch
        '
        Me.ButtonSearch.Location = New System.Drawing.Point(653, 12)
        Me.ButtonSearch.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ButtonSearch.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonSearch.Name = "btPesquisa"
        Me.ButtonSearch.TabIndex = 4
        '
        'ButtonSave
        '
        Me.ButtonSave.Location = New System.Drawing.Point(590, 12)
        Me.ButtonSave.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ButtonSave.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonSave.Name = "btSalvar"
        Me.ButtonSave.TabIndex = 3
        '
        'chkAssuntoGenerico
        '
        Me.chkAssuntoGenerico.AutoSize = True
        Me.chkAssuntoGenerico.Location = New System.Drawing.Point(116, 121)
        Me.chkAssuntoGenerico.Margin = New System.Windows.Forms.Padding(1, 6, 1, 1)
        Me.chkAssuntoGenerico.Name = "chkAssuntoGenerico"
        Me.chkAssuntoGenerico.Size = New System.Drawing.Size(311, 17)
        Me.chkAssuntoGenerico.TabIndex = 10
        Me.chkAssuntoGenerico.Text = "Assunto Genérico (utilizado quando nenhuma opção se enquadra)"
        '
        'TextBoxFilter
        '
        Me.TextBoxFilter.Location = New System.Drawing.Point(203, 94)
        Me.TextBoxFilter.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxFilter.MaxLength = 40
        Me.TextBoxFilter.Name = "txt_Assunto"
        Me.TextBoxFilter.Size = New System.Drawing.Size(224, 20)
        Me.TextBoxFilter.TabIndex = 9
        '
        'CheckBoxActive
        '
        Me.CheckBoxActive.AutoSize = True
        Me.CheckBoxActive.Location = New System.Drawing.Point(116, 139)
        Me.CheckBoxActive.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBoxActive.Name = "chkVisExterna"
        Me.CheckBoxActive.Size = New System.Drawing.Size(198, 17)
        Me.CheckBoxActive.TabIndex = 11
        Me.CheckBoxActive.Text = "Informação Visível para o Cliente"
        '
        'cb_Assunto
        '
        Me.cb_Assunto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Assunto.Location = New System.Drawing.Point(203, 71)
        Me.cb_Assunto.Margin = New System.Windows.Forms.Padding(1)
        Me.cb_Assunto.Name = "cb_Assunto"
        Me.cb_Assunto.Size = New System.Drawing.Size(224, 21)
        Me.cb_Assunto.TabIndex = 7
        '
        'TabControlMain
        '
        Me.TabControlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControlMain.Controls.Add(Me.TabPageResults)
        Me.TabControlMain.Controls.Add(Me.TabPageDetails)
        Me.TabControlMain.Controls.Add(Me.TabPageSummary)
        Me.TabControlMain.Controls.Add(Me.TabPageHistory)
        Me.TabControlMain.Controls.Add(Me.tbpDetalhesItem)
        Me.TabControlMain.Controls.Add(Me.tbphistoricos)
        Me.TabControlMain.ItemSize = New System.Drawing.Size(42, 18)
        Me.TabControlMain.Location = New System.Drawing.Point(6, 179)
        Me.TabControlMain.Name = "tbcPrincipal"
        Me.TabControlMain.SelectedIndex = 2
        Me.TabControlMain.Size = New System.Drawing.Size(773, 377)
        Me.TabControlMain.TabIndex = 13
        '
        'TabPageResults
        '
        Me.TabPageResults.Controls.Add(Me.GridResults)
        Me.TabPageResults.Location = New System.Drawing.Point(4, 22)
        Me.TabPageResults.Name = "tbpEntrada"
        Me.TabPageResults.Size = New System.Drawing.Size(765, 351)
        Me.TabPageResults.TabIndex = 0
        Me.TabPageResults.Text = "Entradas"
        '
        'GridResults
        '
        Me.GridResults.AllowMoveRows = False
        Me.GridResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridResults.Location = New System.Drawing.Point(0, 0)
        Me.GridResults.Name = "fgEntradasNavegacao"
        Me.GridResults.ShowLineNumbers = True
        Me.GridResults.Size = New System.Drawing.Size(765, 351)
        Me.GridResults.TabIndex = 0
        '
        'TabPageDetails
        '
        Me.TabPageDetails.Controls.Add(Me.GridDetails)
        Me.TabPageDetails.Controls.Add(Me.lbObservacao)
        Me.TabPageDetails.Location = New System.Drawing.Point(4, 22)
        Me.TabPageDetails.Name = "tbpOcorrencias"
        Me.TabPageDetails.Size = New System.Drawing.Size(765, 351)
        Me.TabPageDetails.TabIndex = 1
        Me.TabPageDetails.Text = "Ocorrências"
        '
        'GridDetails
        '
        Me.GridDetails.AllowMoveRows = False
        Me.GridDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridDetails.Location = New System.Drawing.Point(0, 13)
        Me.GridDetails.Name = "fgOcorrenciasNavegacao"
        Me.GridDetails.ShowLineNumbers = True
        Me.GridDetails.Size = New System.Drawing.Size(765, 338)
        Me.GridDetails.TabIndex = 0
        '
        'lbObservacao
        '
        Me.lbObservacao.AutoSize = True
        Me.lbObservacao.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbObservacao.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lbObservacao.Location = New System.Drawing.Point(0, 0)
        Me.lbObservacao.Margin = New System.Windows.Forms.Padding(0)
        Me.lbObservacao.Name = "lbObservacao"
        Me.lbObservacao.Size = New System.Drawing.Size(418, 13)
        Me.lbObservacao.TabIndex = 6
        Me.lbObservacao.Text = "Para maiores detalhes, dê um duplo click sobre cada evento."
        Me.lbObservacao.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TabPageSummary
        '
        Me.TabPageSummary.Controls.Add(Me.txtNumServicoVinc)
        Me.TabPageSummary.Controls.Add(Me.Label33)
        Me.TabPageSummary.Controls.Add(Me.txtDescricaoCliente)
        Me.TabPageSummary.Controls.Add(Me.Label31)
        Me.TabPageSummary.Controls.Add(Me.linkTelefoneCel)
        Me.TabPageSummary.Controls.Add(Me.txtAlertaCliente)
        Me.TabPageSummary.Controls.Add(Me.LinkContrato)
        Me.TabPageSummary.Controls.Add(Me.txtTelefoneFixo)
        Me.TabPageSummary.Controls.Add(Me.Label48)
        Me.TabPageSummary.Controls.Add(Me.txtCNPJ)
        Me.TabPageSummary.Controls.Add(Me.txtEmailCadastro)
        Me.TabPageSummary.Controls.Add(Me.txtNome)
        Me.TabPageSummary.Controls.Add(Me.txtProcuraItem)
        Me.TabPageSummary.Controls.Add(Me.txtObsCadastral)
        Me.TabPageSummary.Controls.Add(Me.txtDatactt)
        Me.TabPageSummary.Controls.Add(Me.txtTelefoneNovo)
        Me.TabPageSummary.Controls.Add(Me.txtTelefoneCelular)
        Me.TabPageSummary.Controls.Add(Me.txtLoja)
        Me.TabPageSummary.Controls.Add(Me.txtCodigo)
        Me.TabPageSummary.Controls.Add(Me.txtEmpresa)
        Me.TabPageSummary.Controls.Add(Me.txtNomeFanta)
        Me.TabPageSummary.Controls.Add(Me.linkEmailCadastro)
        Me.TabPageSummary.Controls.Add(Me.txtEndEntrega)
        Me.TabPageSummary.Controls.Add(Me.linkTelefoneFixo)
        Me.TabPageSummary.Controls.Add(Me.linkEmailPrincipal)
        Me.TabPageSummary.Controls.Add(Me.dtEmissao)
        Me.TabPageSummary.Controls.Add(Me.Label220)
        Me.TabPageSummary.Controls.Add(Me.btPesqRapidaItem)
        Me.TabPageSummary.Controls.Add(Me.Label77)
        Me.TabPageSummary.Controls.Add(Me.txtEndereco)
        Me.TabPageSummary.Controls.Add(Me.Label74)
        Me.TabPageSummary.Controls.Add(Me.Label59)
        Me.TabPageSummary.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSummary.Name = "tbpDetalhes"
        Me.TabPageSummary.Size = New System.Drawing.Size(765, 351)
        Me.TabPageSummary.TabIndex = 2
        Me.TabPageSummary.Text = "Detalhes"
        '
        'txtNumServicoVinc
        '
        Me.txtNumServicoVinc.Location = New System.Drawing.Point(95, 12)
        Me.txtNumServicoVinc.Margin = New System.Windows.Forms.Padding(1)
        Me.txtNumServicoVinc.MaxLength = 15
        Me.txtNumServicoVinc.Name = "txtNumServicoVinc"
        Me.txtNumServicoVinc.ReadOnly = True
        Me.txtNumServicoVinc.Size = New System.Drawing.Size(132, 20)
        Me.txtNumServicoVinc.TabIndex = 1
        Me.txtNumServicoVinc.TabStop = False
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(3, 257)
        Me.Label33.Margin = New System.Windows.Forms.Padding(0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(127, 13)
        Me.Label33.TabIndex = 30
        Me.Label33.Text = "Descrição do Problema:"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtDescricaoCliente
        '
        Me.txtDescricaoCliente.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtDescricaoCliente.Location = New System.Drawing.Point(6, 273)
        Me.txtDescricaoCliente.Margin = New System.Windows.Forms.Padding(3, 3, 3, 12)
        Me.txtDescricaoCliente.MaxLength = 0
        Me.txtDescricaoCliente.Multiline = True
        Me.txtDescricaoCliente.Name = "txtDescricaoCliente"
        Me.txtDescricaoCliente.ReadOnly = True
        Me.txtDescricaoCliente.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescricaoCliente.Size = New System.Drawing.Size(507, 72)
        Me.txtDescricaoCliente.TabIndex = 31
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label31.Location = New System.Drawing.Point(15, 234)
        Me.Label31.Margin = New System.Windows.Forms.Padding(0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(77, 13)
        Me.Label31.TabIndex = 28
        Me.Label31.Text = "Tel. Complemento:"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'linkTelefoneCel
        '
        Me.linkTelefoneCel.Location = New System.Drawing.Point(95, 231)
        Me.linkTelefoneCel.Margin = New System.Windows.Forms.Padding(1)
        Me.linkTelefoneCel.MaxLength = 40
        Me.linkTelefoneCel.Name = "linkTelefoneCel"
        Me.linkTelefoneCel.ReadOnly = True
        Me.linkTelefoneCel.Size = New System.Drawing.Size(418, 20)
        Me.linkTelefoneCel.TabIndex = 29
        Me.linkTelefoneCel.TabStop = False
        '
        'txtAlertaCliente
        '
        Me.txtAlertaCliente.AutoSize = True
        Me.txtAlertaCliente.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAlertaCliente.Location = New System.Drawing.Point(15, 212)
        Me.txtAlertaCliente.Margin = New System.Windows.Forms.Padding(0)
        Me.txtAlertaCliente.Name = "txtAlertaCliente"
        Me.txtAlertaCliente.Size = New System.Drawing.Size(77, 13)
        Me.txtAlertaCliente.TabIndex = 26
        Me.txtAlertaCliente.Text = "Cod. Pagamento"
        Me.txtAlertaCliente.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinkContrato
        '
        Me.LinkContrato.Location = New System.Drawing.Point(95, 209)
        Me.LinkContrato.Margin = New System.Windows.Forms.Padding(1)
        Me.LinkContrato.MaxLength = 40
        Me.LinkContrato.Name = "LinkContrato"
        Me.LinkContrato.ReadOnly = True
        Me.LinkContrato.Size = New System.Drawing.Size(418, 20)
        Me.LinkContrato.TabIndex = 27
        Me.LinkContrato.TabStop = False
        '
        'txtTelefoneFixo
        '
        Me.txtTelefoneFixo.AutoSize = True
        Me.txtTelefoneFixo.Location = New System.Drawing.Point(39, 34)
        Me.txtTelefoneFixo.Margin = New System.Windows.Forms.Padding(0)
        Me.txtTelefoneFixo.Name = "txtTelefoneFixo"
        Me.txtTelefoneFixo.Size = New System.Drawing.Size(53, 13)
        Me.txtTelefoneFixo.TabIndex = 4
        Me.txtTelefoneFixo.Text = "Nome F.:"
        Me.txtTelefoneFixo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(95, 98)
        Me.Label48.Margin = New System.Windows.Forms.Padding(1)
        Me.Label48.MaxLength = 254
        Me.Label48.Name = "Label48"
        Me.Label48.ReadOnly = True
        Me.Label48.Size = New System.Drawing.Size(418, 20)
        Me.Label48.TabIndex = 13
        Me.Label48.TabStop = False
        '
        'txtCNPJ
        '
        Me.txtCNPJ.Location = New System.Drawing.Point(401, 76)
        Me.txtCNPJ.Margin = New System.Windows.Forms.Padding(1)
        Me.txtCNPJ.MaxLength = 15
        Me.txtCNPJ.Name = "txtCNPJ"
        Me.txtCNPJ.ReadOnly = True
        Me.txtCNPJ.Size = New System.Drawing.Size(112, 20)
        Me.txtCNPJ.TabIndex = 11
        Me.txtCNPJ.TabStop = False
        '
        'txtEmailCadastro
        '
        Me.txtEmailCadastro.Location = New System.Drawing.Point(250, 76)
        Me.txtEmailCadastro.Margin = New System.Windows.Forms.Padding(1)
        Me.txtEmailCadastro.MaxLength = 15
        Me.txtEmailCadastro.Name = "txtEmailCadastro"
        Me.txtEmailCadastro.ReadOnly = True
        Me.txtEmailCadastro.Size = New System.Drawing.Size(112, 20)
        Me.txtEmailCadastro.TabIndex = 9
        Me.txtEmailCadastro.TabStop = False
        '
        'txtNome
        '
        Me.txtNome.Location = New System.Drawing.Point(95, 76)
        Me.txtNome.Margin = New System.Windows.Forms.Padding(1)
        Me.txtNome.MaxLength = 15
        Me.txtNome.Name = "txtNome"
        Me.txtNome.ReadOnly = True
        Me.txtNome.Size = New System.Drawing.Size(112, 20)
        Me.txtNome.TabIndex = 7
        Me.txtNome.TabStop = False
        '
        'txtObsCadastral
        '
        Me.txtObsCadastral.Location = New System.Drawing.Point(95, 187)
        Me.txtObsCadastral.Margin = New System.Windows.Forms.Padding(1)
        Me.txtObsCadastral.MaxLength = 30
        Me.txtObsCadastral.Name = "txtObsCadastral"
        Me.txtObsCadastral.ReadOnly = True
        Me.txtObsCadastral.Size = New System.Drawing.Size(418, 20)
        Me.txtObsCadastral.TabIndex = 23
        Me.txtObsCadastral.TabStop = False
        '
        'txtDatactt
        '
        Me.txtDatactt.Location = New System.Drawing.Point(95, 164)
        Me.txtDatactt.Margin = New System.Windows.Forms.Padding(1)
        Me.txtDatactt.MaxLength = 30
        Me.txtDatactt.Name = "txtDatactt"
        Me.txtDatactt.ReadOnly = True
        Me.txtDatactt.Size = New System.Drawing.Size(418, 20)
        Me.txtDatactt.TabIndex = 19
        Me.txtDatactt.TabStop = False
        '
        'txtTelefoneNovo
        '
        Me.txtTelefoneNovo.Location = New System.Drawing.Point(95, 120)
        Me.txtTelefoneNovo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtTelefoneNovo.MaxLength = 254
        Me.txtTelefoneNovo.Name = "txtTelefoneNovo"
        Me.txtTelefoneNovo.ReadOnly = True
        Me.txtTelefoneNovo.Size = New System.Drawing.Size(418, 20)
        Me.txtTelefoneNovo.TabIndex = 15
        Me.txtTelefoneNovo.TabStop = False
        '
        'txtTelefoneCelular
        '
        Me.txtTelefoneCelular.Location = New System.Drawing.Point(95, 142)
        Me.txtTelefoneCelular.Margin = New System.Windows.Forms.Padding(1)
        Me.txtTelefoneCelular.MaxLength = 80
        Me.txtTelefoneCelular.Name = "txtTelefoneCelular"
        Me.txtTelefoneCelular.ReadOnly = True
        Me.txtTelefoneCelular.Size = New System.Drawing.Size(418, 20)
        Me.txtTelefoneCelular.TabIndex = 17
        Me.txtTelefoneCelular.TabStop = False
        '
        'txtLoja
        '
        Me.txtLoja.AutoSize = True
        Me.txtLoja.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtLoja.Location = New System.Drawing.Point(57, 101)
        Me.txtLoja.Margin = New System.Windows.Forms.Padding(0)
        Me.txtLoja.Name = "txtLoja"
        Me.txtLoja.Size = New System.Drawing.Size(35, 13)
        Me.txtLoja.TabIndex = 12
        Me.txtLoja.Text = "Loja:"
        Me.txtLoja.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtCodigo
        '
        Me.txtCodigo.AutoSize = True
        Me.txtCodigo.Location = New System.Drawing.Point(376, 79)
        Me.txtCodigo.Margin = New System.Windows.Forms.Padding(0)
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(24, 13)
        Me.txtCodigo.TabIndex = 10
        Me.txtCodigo.Text = "CNPJ"
        Me.txtCodigo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtEmpresa
        '
        Me.txtEmpresa.AutoSize = True
        Me.txtEmpresa.Location = New System.Drawing.Point(208, 79)
        Me.txtEmpresa.Margin = New System.Windows.Forms.Padding(0)
        Me.txtEmpresa.Name = "txtEmpresa"
        Me.txtEmpresa.Size = New System.Drawing.Size(40, 13)
        Me.txtEmpresa.TabIndex = 8
        Me.txtEmpresa.Text = "E-mail C.:"
        Me.txtEmpresa.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtNomeFanta
        '
        Me.txtNomeFanta.AutoSize = True
        Me.txtNomeFanta.Location = New System.Drawing.Point(52, 79)
        Me.txtNomeFanta.Margin = New System.Windows.Forms.Padding(0)
        Me.txtNomeFanta.Name = "txtNomeFanta"
        Me.txtNomeFanta.Size = New System.Drawing.Size(40, 13)
        Me.txtNomeFanta.TabIndex = 6
        Me.txtNomeFanta.Text = "Nome C.:"
        Me.txtNomeFanta.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'linkEmailCadastro
        '
        Me.linkEmailCadastro.AutoSize = True
        Me.linkEmailCadastro.Location = New System.Drawing.Point(12, 190)
        Me.linkEmailCadastro.Margin = New System.Windows.Forms.Padding(0)
        Me.linkEmailCadastro.Name = "linkEmailCadastro"
        Me.linkEmailCadastro.Size = New System.Drawing.Size(80, 13)
        Me.linkEmailCadastro.TabIndex = 22
        Me.linkEmailCadastro.Text = "Obs. Cadastro:"
        Me.linkEmailCadastro.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtEndEntrega
        '
        Me.txtEndEntrega.AutoSize = True
        Me.txtEndEntrega.Location = New System.Drawing.Point(14, 167)
        Me.txtEndEntrega.Margin = New System.Windows.Forms.Padding(0)
        Me.txtEndEntrega.Name = "txtEndEntrega"
        Me.txtEndEntrega.Size = New System.Drawing.Size(78, 13)
        Me.txtEndEntrega.TabIndex = 18
        Me.txtEndEntrega.Text = "Tel. Cliente Ocorrência"
        Me.txtEndEntrega.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'linkTelefoneFixo
        '
        Me.linkTelefoneFixo.AutoSize = True
        Me.linkTelefoneFixo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.linkTelefoneFixo.Location = New System.Drawing.Point(7, 123)
        Me.linkTelefoneFixo.Margin = New System.Windows.Forms.Padding(0)
        Me.linkTelefoneFixo.Name = "linkTelefoneFixo"
        Me.linkTelefoneFixo.Size = New System.Drawing.Size(85, 13)
        Me.linkTelefoneFixo.TabIndex = 14
        Me.linkTelefoneFixo.Text = "Telefone Cliente:"
        Me.linkTelefoneFixo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'linkEmailPrincipal
        '
        Me.linkEmailPrincipal.AutoSize = True
        Me.linkEmailPrincipal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.linkEmailPrincipal.Location = New System.Drawing.Point(67, 145)
        Me.linkEmailPrincipal.Margin = New System.Windows.Forms.Padding(0)
        Me.linkEmailPrincipal.Name = "linkEmailPrincipal"
        Me.linkEmailPrincipal.Size = New System.Drawing.Size(25, 13)
        Me.linkEmailPrincipal.TabIndex = 16
        Me.linkEmailPrincipal.Text = "End:"
        Me.linkEmailPrincipal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dtEmissao
        '
        Me.dtEmissao.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtEmissao.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtEmissao.Location = New System.Drawing.Point(675, 29)
        Me.dtEmissao.Margin = New System.Windows.Forms.Padding(1, 6, 1, 1)
        Me.dtEmissao.Name = "dtEmissao"
        Me.dtEmissao.Size = New System.Drawing.Size(82, 20)
        Me.dtEmissao.TabIndex = 34
        '
        'Label220
        '
        Me.Label220.AutoSize = True
        Me.Label220.Location = New System.Drawing.Point(516, 82)
        Me.Label220.Margin = New System.Windows.Forms.Padding(0)
        Me.Label220.Name = "Label220"
        Me.Label220.Size = New System.Drawing.Size(125, 13)
        Me.Label220.TabIndex = 35
        Me.Label220.Text = "Contato Alternativo:"
        Me.Label220.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label77
        '
        Me.Label77.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(541, 33)
        Me.Label77.Margin = New System.Windows.Forms.Padding(0)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(133, 13)
        Me.Label77.TabIndex = 33
        Me.Label77.Text = "Data e horário de abertura:"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtEndereco
        '
        Me.txtEndereco.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEndereco.Location = New System.Drawing.Point(519, 98)
        Me.txtEndereco.MaxLength = 0
        Me.txtEndereco.Multiline = True
        Me.txtEndereco.Name = "txtEndereco"
        Me.txtEndereco.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtEndereco.Size = New System.Drawing.Size(240, 247)
        Me.txtEndereco.TabIndex = 37
        '
        'Label74
        '
        Me.Label74.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label74.AutoSize = True
        Me.Label74.ForeColor = System.Drawing.SystemColors.GrayText
        Me.Label74.Location = New System.Drawing.Point(422, 10)
        Me.Label74.Margin = New System.Windows.Forms.Padding(0)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(337, 13)
        Me.Label74.TabIndex = 32
        Me.Label74.Text = "Duplo click sobre a linha para visualizar mais detalhes da ocorrência."
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label59
        '
        Me.Label59.Location = New System.Drawing.Point(52, 15)
        Me.Label59.Margin = New System.Windows.Forms.Padding(0)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(40, 13)
        Me.Label59.TabIndex = 0
        Me.Label59.Text = "NS Vinc.:"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TabPageHistory
        '
        Me.TabPageHistory.Controls.Add(Me.GridSummary)
        Me.TabPageHistory.Location = New System.Drawing.Point(4, 22)
        Me.TabPageHistory.Name = "tbpMateriais"
        Me.TabPageHistory.Size = New System.Drawing.Size(765, 351)
        Me.TabPageHistory.TabIndex = 4
        Me.TabPageHistory.Text = "Serviços"
        '
        'GridSummary
        '
        Me.GridSummary.AllowMoveRows = False
        Me.GridSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridSummary.Location = New System.Drawing.Point(0, 0)
        Me.GridSummary.Name = "fgMateriaisNavegacao"
        Me.GridSummary.ShowLineNumbers = True
        Me.GridSummary.Size = New System.Drawing.Size(765, 351)
        Me.GridSummary.TabIndex = 0
        '
        'tbpDetalhesItem
        '
        Me.tbpDetalhesItem.Controls.Add(Me.fgDetalhesItemNavegacao)
        Me.tbpDetalhesItem.Location = New System.Drawing.Point(4, 22)
        Me.tbpDetalhesItem.Name = "tbpDetalhesItem"
        Me.tbpDetalhesItem.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpDetalhesItem.Size = New System.Drawing.Size(765, 351)
        Me.tbpDetalhesItem.TabIndex = 5
        Me.tbpDetalhesItem.Text = "Dados do Produto"
        '
        'fgDetalhesItemNavegacao
        '
        Me.fgDetalhesItemNavegacao.AllowMoveRows = False
        Me.fgDetalhesItemNavegacao.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgDetalhesItemNavegacao.Location = New System.Drawing.Point(3, 3)
        Me.fgDetalhesItemNavegacao.Name = "fgDetalhesItemNavegacao"
        Me.fgDetalhesItemNavegacao.ShowLineNumbers = True
        Me.fgDetalhesItemNavegacao.Size = New System.Drawing.Size(759, 345)
        Me.fgDetalhesItemNavegacao.TabIndex = 1
        '
        'tbphistoricos
        '
        Me.tbphistoricos.Controls.Add(Me.fgHistoricosNavegacao)
        Me.tbphistoricos.Controls.Add(Me.tblBarraOpcoes)
        Me.tbphistoricos.Location = New System.Drawing.Point(4, 22)
        Me.tbphistoricos.Name = "tbphistoricos"
        Me.tbphistoricos.Padding = New System.Windows.Forms.Padding(3)
        Me.tbphistoricos.Size = New System.Drawing.Size(765, 351)
        Me.tbphistoricos.TabIndex = 6
        Me.tbphistoricos.Text = "Histórico"
        '
        'fgHistoricosNavegacao
        '
        Me.fgHistoricosNavegacao.AllowMoveRows = False
        Me.fgHistoricosNavegacao.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgHistoricosNavegacao.Location = New System.Drawing.Point(3, 16)
        Me.fgHistoricosNavegacao.Name = "fgHistoricosNavegacao"
        Me.fgHistoricosNavegacao.ShowLineNumbers = True
        Me.fgHistoricosNavegacao.Size = New System.Drawing.Size(759, 332)
        Me.fgHistoricosNavegacao.TabIndex = 1
        '
        'tblBarraOpcoes
        '
        Me.tblBarraOpcoes.AutoSize = True
        Me.tblBarraOpcoes.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblBarraOpcoes.ColumnCount = 3
        Me.tblBarraOpcoes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblBarraOpcoes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblBarraOpcoes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblBarraOpcoes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblBarraOpcoes.Controls.Add(Me.Label34, 1, 0)
        Me.tblBarraOpcoes.Controls.Add(Me.Label16, 2, 0)
        Me.tblBarraOpcoes.Dock = System.Windows.Forms.DockStyle.Top
        Me.tblBarraOpcoes.Location = New System.Drawing.Point(3, 3)
        Me.tblBarraOpcoes.Name = "tblBarraOpcoes"
        Me.tblBarraOpcoes.RowCount = 1
        Me.tblBarraOpcoes.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblBarraOpcoes.Size = New System.Drawing.Size(759, 13)
        Me.tblBarraOpcoes.TabIndex = 9
        '
        'Label34
        '
        Me.Label34.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label34.AutoSize = True
        Me.Label34.ForeColor = System.Drawing.SystemColors.GrayText
        Me.Label34.Location = New System.Drawing.Point(0, 0)
        Me.Label34.Margin = New System.Windows.Forms.Padding(0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(297, 13)
        Me.Label34.TabIndex = 8
        Me.Label34.Text = "Duplo click sobre a linha para visualizar mais detalhes do histórico."
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.SystemColors.GrayText
        Me.Label16.Location = New System.Drawing.Point(632, 0)
        Me.Label16.Margin = New System.Windows.Forms.Padding(0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(127, 13)
        Me.Label16.TabIndex = 10
        Me.Label16.Text = "Ultima Intervenção F.S.:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkCliente
        '
        Me.chkCliente.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkCliente.AutoSize = True
        Me.chkCliente.Location = New System.Drawing.Point(23, 78)
        Me.chkCliente.Margin = New System.Windows.Forms.Padding(1)
        Me.chkCliente.Name = "chkCliente"
        Me.chkCliente.Size = New System.Drawing.Size(151, 17)
        Me.chkCliente.TabIndex = 7
        Me.chkCliente.Text = "Trocar Atendimento Ativo"
        '
        'chkSATNao
        '
        Me.chkSATNao.AutoSize = True
        Me.chkSATNao.Location = New System.Drawing.Point(23, 59)
        Me.chkSATNao.Margin = New System.Windows.Forms.Padding(1)
        Me.chkSATNao.Name = "chkSATNao"
        Me.chkSATNao.Size = New System.Drawing.Size(132, 17)
        Me.chkSATNao.TabIndex = 3
        Me.chkSATNao.Text = "SAT Devolutivo - Não"
        '
        'chkSATSim
        '
        Me.chkSATSim.AutoSize = True
        Me.chkSATSim.Location = New System.Drawing.Point(170, 59)
        Me.chkSATSim.Margin = New System.Windows.Forms.Padding(1)
        Me.chkSATSim.Name = "chkSATSim"
        Me.chkSATSim.Size = New System.Drawing.Size(135, 17)
        Me.chkSATSim.TabIndex = 6
        Me.chkSATSim.Text = "SAT Devolutivo - Sim"
        '
        'chkEncerramento
        '
        Me.chkEncerramento.AutoSize = True
        Me.chkEncerramento.Location = New System.Drawing.Point(170, 22)
        Me.chkEncerramento.Margin = New System.Windows.Forms.Padding(1)
        Me.chkEncerramento.Name = "chkEncerramento"
        Me.chkEncerramento.Size = New System.Drawing.Size(112, 17)
        Me.chkEncerramento.TabIndex = 4
        Me.chkEncerramento.Text = "Encerramento IF"
        '
        'chkAtencao
        '
        Me.chkAtencao.AutoSize = True
        Me.chkAtencao.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAtencao.Location = New System.Drawing.Point(6, 20)
        Me.chkAtencao.Name = "chkAtencao"
        Me.chkAtencao.Size = New System.Drawing.Size(66, 17)
        Me.chkAtencao.TabIndex = 0
        Me.chkAtencao.Text = "Atenção:"
        '
        'dtAgendamento
        '
        Me.dtAgendamento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtAgendamento.Location = New System.Drawing.Point(76, 18)
        Me.dtAgendamento.Margin = New System.Windows.Forms.Padding(1)
        Me.dtAgendamento.Name = "dtAgendamento"
        Me.dtAgendamento.Size = New System.Drawing.Size(82, 20)
        Me.dtAgendamento.TabIndex = 1
        '
        'TextBoxNotes
        '
        Me.TextBoxNotes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxNotes.Location = New System.Drawing.Point(204, 48)
        Me.TextBoxNotes.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxNotes.MaxLength = 0
        Me.TextBoxNotes.Name = "txtLoginNome"
        Me.TextBoxNotes.ReadOnly = True
        Me.TextBoxNotes.Size = New System.Drawing.Size(568, 20)
        Me.TextBoxNotes.TabIndex = 5
        Me.TextBoxNotes.TabStop = False
        '
        'ButtonQuickSearch
        '
        Me.ButtonQuickSearch.Location = New System.Drawing.Point(181, 47)
        Me.ButtonQuickSearch.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonQuickSearch.Name = "btnPesqCliente"
        Me.ButtonQuickSearch.TabIndex = 4
        Me.ButtonQuickSearch.TabStop = False
        '
        'TextBoxCode
        '
        Me.TextBoxCode.CaracterEspecialPermitir = ""
        Me.TextBoxCode.Location = New System.Drawing.Point(98, 48)
        Me.TextBoxCode.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxCode.MaxLength = 10
        Me.TextBoxCode.Name = "txtBuscaClte"
        Me.TextBoxCode.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxCode.TabIndex = 3
        Me.TextBoxCode.TipoDados = NORRARA.Visual.TiposDados.NumericoInteiros
        '
        'grpAtendendoCliente
        '
        Me.grpAtendendoCliente.Controls.Add(Me.ButtonClear)
        Me.grpAtendendoCliente.Controls.Add(Me.ButtonSave)
        Me.grpAtendendoCliente.Controls.Add(Me.ButtonSearch)
        Me.grpAtendendoCliente.Controls.Add(Me.ButtonClose)
        Me.grpAtendendoCliente.Controls.Add(Me.btnVisImpresao)
        Me.grpAtendendoCliente.Controls.Add(Me.btnImprimir)
        Me.grpAtendendoCliente.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpAtendendoCliente.Location = New System.Drawing.Point(0, 0)
        Me.grpAtendendoCliente.Name = "grpAtendendoCliente"
        Me.grpAtendendoCliente.Padding = New System.Windows.Forms.Padding(0)
        Me.grpAtendendoCliente.Size = New System.Drawing.Size(784, 42)
        Me.grpAtendendoCliente.TabIndex = 0
        Me.grpAtendendoCliente.TabStop = False
        '
        'ButtonClear
        '
        Me.ButtonClear.AutoSize = True
        Me.ButtonClear.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonClear.Location = New System.Drawing.Point(63, 12)
        Me.ButtonClear.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.ButtonClear.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonClear.Name = "btnLimpaCliente"
        Me.ButtonClear.Size = New System.Drawing.Size(62, 24)
        Me.ButtonClear.TabIndex = 2
        Me.ButtonClear.Text = "Limpar"
        '
        'ButtonClose
        '
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonClose.Location = New System.Drawing.Point(719, 12)
        Me.ButtonClose.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ButtonClose.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonClose.Name = "btnFechar"
        Me.ButtonClose.TabIndex = 5
        '
        'btnVisImpresao
        '
        Me.btnVisImpresao.Enabled = False
        Me.btnVisImpresao.Location = New System.Drawing.Point(33, 12)
        Me.btnVisImpresao.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnVisImpresao.Name = "btnVisImpresao"
        Me.btnVisImpresao.TabIndex = 1
        '
        'btnImprimir
        '
        Me.btnImprimir.Enabled = False
        Me.btnImprimir.Location = New System.Drawing.Point(6, 12)
        Me.btnImprimir.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.TabIndex = 0
        '
        'ButtonAlert
        '
        Me.ButtonAlert.Location = New System.Drawing.Point(6, 48)
        Me.ButtonAlert.Name = "ButtonAlerta"
        Me.ButtonAlert.TabIndex = 1
        Me.ButtonAlert.TabStop = False
        Me.ButtonAlert.Visible = False
        '
        'LabelStart
        '
        Me.LabelStart.AutoSize = True
        Me.LabelStart.Location = New System.Drawing.Point(93, 97)
        Me.LabelStart.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelStart.Name = "lblEmAtend"
        Me.LabelStart.Size = New System.Drawing.Size(109, 13)
        Me.LabelStart.TabIndex = 8
        Me.LabelStart.Text = "Atendimentos Ativos:"
        Me.LabelStart.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelEnd
        '
        Me.LabelEnd.AutoSize = True
        Me.LabelEnd.Location = New System.Drawing.Point(143, 76)
        Me.LabelEnd.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelEnd.Name = "lblLoginNome"
        Me.LabelEnd.Size = New System.Drawing.Size(57, 13)
        Me.LabelEnd.TabIndex = 6
        Me.LabelEnd.Text = "Usuário leg:"
        Me.LabelEnd.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelStatus
        '
        Me.LabelStatus.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LabelStatus.AutoSize = True
        Me.LabelStatus.Font = New System.Drawing.Font("Comic Sans MS", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelStatus.ForeColor = System.Drawing.Color.Gray
        Me.LabelStatus.Location = New System.Drawing.Point(213, 304)
        Me.LabelStatus.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelStatus.Name = "lblMeusAtend"
        Me.LabelStatus.Size = New System.Drawing.Size(394, 24)
        Me.LabelStatus.TabIndex = 0
        Me.LabelStatus.Text = "Você não possui atendimentos."
        Me.LabelStatus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.LabelStatus.Visible = False
        '
        'LinkLabelHelp
        '
        Me.LinkLabelHelp.AutoSize = True
        Me.LinkLabelHelp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkLabelHelp.Location = New System.Drawing.Point(56, 51)
        Me.LinkLabelHelp.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkLabelHelp.Name = "btnComum"
        Me.LinkLabelHelp.Size = New System.Drawing.Size(39, 13)
        Me.LinkLabelHelp.TabIndex = 2
        Me.LinkLabelHelp.Text = "Grupo:"
        Me.LinkLabelHelp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'grpRecebimento
        '
        Me.grpRecebimento.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpRecebimento.Controls.Add(Me.chkEncerramento)
        Me.grpRecebimento.Controls.Add(Me.chkSATSim)
        Me.grpRecebimento.Controls.Add(Me.chkCliente)
        Me.grpRecebimento.Controls.Add(Me.ChkMeusAtend)
        Me.grpRecebimento.Controls.Add(Me.dtAgendamento)
        Me.grpRecebimento.Controls.Add(Me.chkSATNao)
        Me.grpRecebimento.Controls.Add(Me.chkAtencao)
        Me.grpRecebimento.Controls.Add(Me.ChkEmCurso)
        Me.grpRecebimento.Location = New System.Drawing.Point(462, 72)
        Me.grpRecebimento.Name = "grpRecebimento"
        Me.grpRecebimento.Size = New System.Drawing.Size(310, 103)
        Me.grpRecebimento.TabIndex = 12
        Me.grpRecebimento.TabStop = False
        Me.grpRecebimento.Text = "Visualizar Meus Atendimentos"
        '
        'ReportGridForm2
        '
        Me.CancelButton = Me.ButtonClose
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.chkAssuntoGenerico)
        Me.Controls.Add(Me.CheckBoxActive)
        Me.Controls.Add(Me.cb_Assunto)
        Me.Controls.Add(Me.TextBoxNotes)
        Me.Controls.Add(Me.ButtonQuickSearch)
        Me.Controls.Add(Me.TextBoxCode)
        Me.Controls.Add(Me.TextBoxFilter)
        Me.Controls.Add(Me.LabelStart)
        Me.Controls.Add(Me.ButtonAlert)
        Me.Controls.Add(Me.LabelEnd)
        Me.Controls.Add(Me.LinkLabelHelp)
        Me.Controls.Add(Me.TabControlMain)
        Me.Controls.Add(Me.grpAtendendoCliente)
        Me.Controls.Add(Me.LabelStatus)
        Me.Controls.Add(Me.grpRecebimento)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "ReportGridForm2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tela de Atendimentos"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TabControlMain.ResumeLayout(False)
        Me.TabPageResults.ResumeLayout(False)
        CType(Me.GridResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageDetails.ResumeLayout(False)
        Me.TabPageDetails.PerformLayout()
        CType(Me.GridDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageSummary.ResumeLayout(False)
        Me.TabPageSummary.PerformLayout()
        Me.TabPageHistory.ResumeLayout(False)
        CType(Me.GridSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpDetalhesItem.ResumeLayout(False)
        CType(Me.fgDetalhesItemNavegacao, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbphistoricos.ResumeLayout(False)
        Me.tbphistoricos.PerformLayout()
        CType(Me.fgHistoricosNavegacao, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblBarraOpcoes.ResumeLayout(False)
        Me.tblBarraOpcoes.PerformLayout()
        Me.grpAtendendoCliente.ResumeLayout(False)
        Me.grpAtendendoCliente.PerformLayout()
        Me.grpRecebimento.ResumeLayout(False)
        Me.grpRecebimento.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ' Controls InitializeComponent creates, declared here (no file declared them).
    Friend WithEvents btPesqRapidaItem As System.Windows.Forms.Button
    Friend WithEvents txtProcuraItem As System.Windows.Forms.TextBox
    Friend WithEvents ChkEmCurso As NORRARA.Visual.CheckBox
    Friend WithEvents ChkMeusAtend As NORRARA.Visual.CheckBox
    Friend WithEvents chkAssuntoGenerico As NORRARA.Visual.CheckBox
    Friend WithEvents cb_Assunto As System.Windows.Forms.ComboBox
    Friend WithEvents lbObservacao As System.Windows.Forms.Label
    Friend WithEvents txtNumServicoVinc As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtDescricaoCliente As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As NORRARA.Visual.LinkLabel
    Friend WithEvents linkTelefoneCel As System.Windows.Forms.TextBox
    Friend WithEvents txtAlertaCliente As NORRARA.Visual.LinkLabel
    Friend WithEvents LinkContrato As System.Windows.Forms.TextBox
    Friend WithEvents txtTelefoneFixo As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.TextBox
    Friend WithEvents txtCNPJ As System.Windows.Forms.TextBox
    Friend WithEvents txtEmailCadastro As System.Windows.Forms.TextBox
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents txtObsCadastral As System.Windows.Forms.TextBox
    Friend WithEvents txtDatactt As System.Windows.Forms.TextBox
    Friend WithEvents txtTelefoneNovo As System.Windows.Forms.TextBox
    Friend WithEvents txtTelefoneCelular As System.Windows.Forms.TextBox
    Friend WithEvents txtLoja As NORRARA.Visual.LinkLabel
    Friend WithEvents txtCodigo As System.Windows.Forms.Label
    Friend WithEvents txtEmpresa As System.Windows.Forms.Label
    Friend WithEvents txtNomeFanta As System.Windows.Forms.Label
    Friend WithEvents linkEmailCadastro As System.Windows.Forms.Label
    Friend WithEvents txtEndEntrega As System.Windows.Forms.Label
    Friend WithEvents linkTelefoneFixo As NORRARA.Visual.LinkLabel
    Friend WithEvents linkEmailPrincipal As NORRARA.Visual.LinkLabel
    Friend WithEvents dtEmissao As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label220 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents txtEndereco As System.Windows.Forms.TextBox
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents tbpDetalhesItem As System.Windows.Forms.TabPage
    Friend WithEvents fgDetalhesItemNavegacao As NORRARA.Visual.FlexGrid
    Friend WithEvents tbphistoricos As System.Windows.Forms.TabPage
    Friend WithEvents fgHistoricosNavegacao As NORRARA.Visual.FlexGrid
    Friend WithEvents tblBarraOpcoes As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents chkCliente As NORRARA.Visual.CheckBox
    Friend WithEvents chkSATNao As NORRARA.Visual.CheckBox
    Friend WithEvents chkSATSim As NORRARA.Visual.CheckBox
    Friend WithEvents chkEncerramento As NORRARA.Visual.CheckBox
    Friend WithEvents chkAtencao As NORRARA.Visual.CheckBox
    Friend WithEvents dtAgendamento As System.Windows.Forms.DateTimePicker
    Friend WithEvents grpAtendendoCliente As System.Windows.Forms.GroupBox
    Friend WithEvents btnVisImpresao As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents btnImprimir As NORRARA.Visual.ButtonImprimir
    Friend WithEvents grpRecebimento As System.Windows.Forms.GroupBox
    ' Controls the code uses and no designer builds (type from their use).
    Friend WithEvents Grid1 As NORRARA.Visual.FlexGrid
    Friend WithEvents GridEntries As NORRARA.Visual.FlexGrid
    Friend WithEvents GridReport As NORRARA.Visual.FlexGrid
    Friend WithEvents MainGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents SecondGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents GridHistory As NORRARA.Visual.FlexGrid
    Friend WithEvents grid1_chk_Faturamento As NORRARA.Visual.CheckBox
    Friend WithEvents grid1_chk_GerarDiferenciado As NORRARA.Visual.CheckBox
    Friend WithEvents grid1_chk_Obs As NORRARA.Visual.CheckBox
    Friend WithEvents grid1_chk_Reposicao As NORRARA.Visual.CheckBox
    Friend WithEvents grid1_chk_SugerirSomenteComSaldoFornecedor As NORRARA.Visual.CheckBox
    Friend WithEvents grid1_chk_TrazerBonificacao As NORRARA.Visual.CheckBox
    Friend WithEvents grid1_chk_TrazerMaterialConsumo As NORRARA.Visual.CheckBox
    Friend WithEvents CheckSimulatePayment As NORRARA.Visual.CheckBox
    Friend WithEvents CheckSplitEntries As NORRARA.Visual.CheckBox
    Friend WithEvents CheckCompactColumns As NORRARA.Visual.CheckBox
    Friend WithEvents CheckBoxTags As NORRARA.Visual.CheckBox
    Friend WithEvents CheckBoxInclude As NORRARA.Visual.CheckBox
    Friend WithEvents CheckBoxDateFilter As NORRARA.Visual.CheckBox
    Friend WithEvents grid1_dtp_Data As System.Windows.Forms.DateTimePicker
    Friend WithEvents DatePickerMain As System.Windows.Forms.DateTimePicker
    Friend WithEvents FilterDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents grid1_num_DiasEstoque As System.Windows.Forms.NumericUpDown
    Friend WithEvents grid1_txt_Pesquisa As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxComment As System.Windows.Forms.TextBox
    Friend WithEvents FirstLookupTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SecondLookupTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents LabelAddress As System.Windows.Forms.Label
    Friend WithEvents LabelBirthDate As System.Windows.Forms.Label
    Friend WithEvents LabelCard As System.Windows.Forms.Label
    Friend WithEvents LabelDateCaption As System.Windows.Forms.Label
    Friend WithEvents LabelDetails As System.Windows.Forms.Label
    Friend WithEvents LabelDistrict As System.Windows.Forms.Label
    Friend WithEvents LabelMother As System.Windows.Forms.Label
    Friend WithEvents LabelPhone As System.Windows.Forms.Label
    Friend WithEvents LabelRace As System.Windows.Forms.Label
    Friend WithEvents LabelRegistrationDate As System.Windows.Forms.Label
    Friend WithEvents LabelRemarks As System.Windows.Forms.Label
    Friend WithEvents LabelResponsible As System.Windows.Forms.Label
    Friend WithEvents LabelSex As System.Windows.Forms.Label
    Friend WithEvents LinkPhone1 As NORRARA.Visual.LinkLabel
    Friend WithEvents LinkPhone2 As NORRARA.Visual.LinkLabel
    Friend WithEvents LinkWebsite As NORRARA.Visual.LinkLabel
    Friend WithEvents PanelMessage As System.Windows.Forms.Panel
    Friend WithEvents PanelTotals As System.Windows.Forms.Panel
    Friend WithEvents ModuleBar As System.Windows.Forms.Panel
    Friend WithEvents ButtonCheck As System.Windows.Forms.Button
    Friend WithEvents ButtonOptions As System.Windows.Forms.Button
End Class
