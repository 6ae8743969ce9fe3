Partial Class RecordEditForm4
    Inherits System.Windows.Forms.Form

    'NOTE: O procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordEditForm4))
        Me.HintTip = New System.Windows.Forms.ToolTip(Me._components)
        Me.btEncerrar = New System.Windows.Forms.Button
        Me.SearchButton = New System.Windows.Forms.Button
        Me.dtProcedimento = New System.Windows.Forms.DateTimePicker
        Me.chDispara_Evento = New NORRARA.Visual.CheckBox
        Me.tbDataHoraAtualizacao = New System.Windows.Forms.TextBox
        Me.cbDepartamento = New System.Windows.Forms.ComboBox
        Me.tc = New System.Windows.Forms.TabControl
        Me.tpg = New System.Windows.Forms.TabPage
        Me.gde = New NORRARA.Visual.FlexGrid
        Me.DetailsTab = New System.Windows.Forms.TabPage
        Me.DetailsGroup = New System.Windows.Forms.GroupBox
        Me.CodeTextBox = New NORRARA.Visual.TextBox
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.DescriptionTextBox = New NORRARA.Visual.TextBox
        Me.HelpLinkLabel = New NORRARA.Visual.LinkLabel
        Me.tpEtapas_Realizadas = New System.Windows.Forms.TabPage
        Me.pnEtapas_Realizadas = New System.Windows.Forms.GroupBox
        Me.CategoryComboBox = New System.Windows.Forms.ComboBox
        Me.CaptionLabel = New System.Windows.Forms.Label
        Me.tbObservacao = New System.Windows.Forms.TextBox
        Me.bpTipo_Evento = New NORRARA.Visual.ButtonPesqRapida
        Me.work_Ltx_Evento = New NORRARA.Visual.TextBox
        Me.work_Ctrl_Evento = New System.Windows.Forms.TextBox
        Me.bp_Evento = New NORRARA.Visual.ButtonPesqRapida
        Me.ltx_Evento = New NORRARA.Visual.TextBox
        Me.ctr_Evento = New System.Windows.Forms.TextBox
        Me.tbHoraPrevISO = New System.Windows.Forms.TextBox
        Me.tbDataPrevISO = New System.Windows.Forms.TextBox
        Me.tbDtHoraRealizacao = New System.Windows.Forms.TextBox
        Me.tbDtHoraPrevisao = New System.Windows.Forms.TextBox
        Me.tbStatus = New System.Windows.Forms.TextBox
        Me.tbTipo_Processo = New NORRARA.Visual.TextBox
        Me.tbEtapas_Realizadas = New NORRARA.Visual.TextBox
        Me.tbSeq_Etapa = New NORRARA.Visual.TextBox
        Me.dtPrevisao_Data = New NORRARA.Visual.LinkLabel
        Me.dtRealizacao_Data = New NORRARA.Visual.LinkLabel
        Me.Label69 = New System.Windows.Forms.Label
        Me.Label70 = New System.Windows.Forms.Label
        Me.Label71 = New System.Windows.Forms.Label
        Me.tbDepartamento_Resp = New System.Windows.Forms.Label
        Me.Label73 = New System.Windows.Forms.Label
        Me.Label74 = New System.Windows.Forms.Label
        Me.Label75 = New System.Windows.Forms.Label
        Me.Label76 = New System.Windows.Forms.Label
        Me.Label77 = New System.Windows.Forms.Label
        Me.tpAssunto = New System.Windows.Forms.TabPage
        Me.tbControl_Assunto = New System.Windows.Forms.TextBox
        Me.SubjectOptionsGroup = New System.Windows.Forms.GroupBox
        Me.ObservationTextBox = New System.Windows.Forms.TextBox
        Me.SubjectStatusLabel = New System.Windows.Forms.Label
        Me.FilterTextBox = New System.Windows.Forms.TextBox
        Me.tbFolha_Pessoal = New NORRARA.Visual.TextBox
        Me.tbColaborador = New NORRARA.Visual.TextBox
        Me.bpColaborador = New NORRARA.Visual.ButtonPesqRapida
        Me.tbNome_Colaborador = New System.Windows.Forms.TextBox
        Me.tbControl_Colaborador = New System.Windows.Forms.TextBox
        Me.tbNome_Agente = New System.Windows.Forms.TextBox
        Me.bpAgente = New NORRARA.Visual.ButtonPesqRapida
        Me.tbAgente = New NORRARA.Visual.TextBox
        Me.bpTitulo = New NORRARA.Visual.ButtonPesqRapida
        Me.tbTitulo = New NORRARA.Visual.TextBox
        Me.dtpData_Solicitacao = New System.Windows.Forms.DateTimePicker
        Me.dtpData_Cadastro = New System.Windows.Forms.DateTimePicker
        Me.OptionsGroup = New System.Windows.Forms.GroupBox
        Me.CancelButton = New System.Windows.Forms.Button
        Me.CloseButton = New NORRARA.Visual.ButtonFechar
        Me.SaveButton = New NORRARA.Visual.ButtonGravar
        Me.NewButton = New NORRARA.Visual.ButtonNovo
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior
        Me.NextButton = New NORRARA.Visual.ButtonProximo
        Me.LastButton = New NORRARA.Visual.ButtonUltimo
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir
        Me.PrintPreviewButton = New NORRARA.Visual.ButtonVisImpressao
        Me.LockButton = New NORRARA.Visual.ButtonBloquear
        Me.StatusFlag = New NORRARA.Visual.InfoFlag
        Me.EnableCheck = New NORRARA.Visual.CheckBox
        Me.InputBox = New System.Windows.Forms.TextBox
        Me.AlertButton = New NORRARA.Visual.ButtonAlerta
        Me.CodeLabel = New System.Windows.Forms.Label
        Me.NameLabel = New System.Windows.Forms.Label
        Me.DateLabel = New System.Windows.Forms.Label
        Me.HelpLink = New NORRARA.Visual.LinkLabel
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.DetailsLink = New NORRARA.Visual.LinkLabel
        Me.TotalLabel = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.ReportLink = New NORRARA.Visual.LinkLabel
        Me.Label17 = New System.Windows.Forms.Label
        Me.ExtraLabel = New System.Windows.Forms.Label
        Me.tc.SuspendLayout()
        Me.tpg.SuspendLayout()
        CType(Me.gde, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DetailsTab.SuspendLayout()
        Me.DetailsGroup.SuspendLayout()
        Me.tpEtapas_Realizadas.SuspendLayout()
        Me.pnEtapas_Realizadas.SuspendLayout()
        Me.tpAssunto.SuspendLayout()
        Me.SubjectOptionsGroup.SuspendLayout()
        Me.OptionsGroup.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btEncerrar
        '
        Me.btEncerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btEncerrar.Location = New System.Drawing.Point(679, 3)
        Me.btEncerrar.Name = StringResources.Lookup(1277099101)
        Me.btEncerrar.Size = New System.Drawing.Size(24, 24)
        Me.btEncerrar.TabIndex = 72
        Me.HintTip.SetToolTip(Me.btEncerrar, StringResources.Lookup(1277099074))
        '
        'SearchButton
        '
        Me.SearchButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchButton.Location = New System.Drawing.Point(637, 25)
        Me.SearchButton.Name = StringResources.Lookup(1276121488)
        Me.SearchButton.Size = New System.Drawing.Size(24, 24)
        Me.SearchButton.TabIndex = 2
        Me.HintTip.SetToolTip(Me.SearchButton, StringResources.Lookup(1277099074))
        '
        'dtProcedimento
        '
        Me.dtProcedimento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtProcedimento.Location = New System.Drawing.Point(340, 124)
        Me.dtProcedimento.Margin = New System.Windows.Forms.Padding(1)
        Me.dtProcedimento.Name = StringResources.Lookup(1276121581)
        Me.dtProcedimento.Size = New System.Drawing.Size(82, 20)
        Me.dtProcedimento.TabIndex = 27
        Me.dtProcedimento.Visible = False
        '
        'chDispara_Evento
        '
        Me.chDispara_Evento.AutoSize = True
        Me.chDispara_Evento.Location = New System.Drawing.Point(130, 127)
        Me.chDispara_Evento.Name = StringResources.Lookup(1276121536)
        Me.chDispara_Evento.Size = New System.Drawing.Size(133, 17)
        Me.chDispara_Evento.TabIndex = 25
        Me.chDispara_Evento.Text = StringResources.Lookup(1276121561)
        '
        'tbDataHoraAtualizacao
        '
        Me.tbDataHoraAtualizacao.Location = New System.Drawing.Point(520, 34)
        Me.tbDataHoraAtualizacao.Margin = New System.Windows.Forms.Padding(1)
        Me.tbDataHoraAtualizacao.MaxLength = 10
        Me.tbDataHoraAtualizacao.Name = StringResources.Lookup(1276117213)
        Me.tbDataHoraAtualizacao.ReadOnly = True
        Me.tbDataHoraAtualizacao.Size = New System.Drawing.Size(151, 20)
        Me.tbDataHoraAtualizacao.TabIndex = 13
        Me.tbDataHoraAtualizacao.TabStop = False
        Me.tbDataHoraAtualizacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cbDepartamento
        '
        Me.cbDepartamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDepartamento.Location = New System.Drawing.Point(130, 100)
        Me.cbDepartamento.Margin = New System.Windows.Forms.Padding(1)
        Me.cbDepartamento.Name = StringResources.Lookup(1277098163)
        Me.cbDepartamento.Size = New System.Drawing.Size(292, 21)
        Me.cbDepartamento.TabIndex = 23
        '
        'tc
        '
        Me.tc.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tc.Controls.Add(Me.tpg)
        Me.tc.Controls.Add(Me.DetailsTab)
        Me.tc.Controls.Add(Me.tpEtapas_Realizadas)
        Me.tc.Controls.Add(Me.tpAssunto)
        Me.tc.ItemSize = New System.Drawing.Size(42, 18)
        Me.tc.Location = New System.Drawing.Point(6, 150)
        Me.tc.Name = StringResources.Lookup(1277098178)
        Me.tc.SelectedIndex = 1
        Me.tc.Size = New System.Drawing.Size(731, 324)
        Me.tc.TabIndex = 30
        '
        'tpg
        '
        Me.tpg.Controls.Add(Me.gde)
        Me.tpg.Location = New System.Drawing.Point(4, 22)
        Me.tpg.Name = StringResources.Lookup(1276117046)
        Me.tpg.Size = New System.Drawing.Size(723, 298)
        Me.tpg.TabIndex = 0
        Me.tpg.Text = StringResources.Lookup(1276668124)
        '
        'gde
        '
        Me.gde.AllowInsertRemoveRows = False
        Me.gde.AllowMenus = False
        Me.gde.AllowMoveRows = False
        Me.gde.AllowSort = False
        Me.gde.AlternateBackColor1 = System.Drawing.SystemColors.Window
        Me.gde.AlternateBackColor2 = System.Drawing.Color.Empty
        Me.gde.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gde.IsReady = True
        Me.gde.Location = New System.Drawing.Point(0, 0)
        Me.gde.Name = StringResources.Lookup(1277098028)
        Me.gde.ReadOnly = False
        Me.gde.SelMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.gde.Size = New System.Drawing.Size(723, 298)
        Me.gde.TabIndex = 0
        '
        'DetailsTab
        '
        Me.DetailsTab.Controls.Add(Me.DetailsGroup)
        Me.DetailsTab.Location = New System.Drawing.Point(4, 22)
        Me.DetailsTab.Name = StringResources.Lookup(1276121402)
        Me.DetailsTab.Padding = New System.Windows.Forms.Padding(3)
        Me.DetailsTab.Size = New System.Drawing.Size(723, 298)
        Me.DetailsTab.TabIndex = 3
        Me.DetailsTab.Text = StringResources.Lookup(1277154558)
        '
        'DetailsGroup
        '
        Me.DetailsGroup.Controls.Add(Me.CodeTextBox)
        Me.DetailsGroup.Controls.Add(Me.QuickSearchButton)
        Me.DetailsGroup.Controls.Add(Me.DescriptionTextBox)
        Me.DetailsGroup.Controls.Add(Me.HelpLinkLabel)
        Me.DetailsGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailsGroup.Location = New System.Drawing.Point(3, 3)
        Me.DetailsGroup.Name = StringResources.Lookup(1276947095)
        Me.DetailsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.DetailsGroup.Size = New System.Drawing.Size(717, 292)
        Me.DetailsGroup.TabIndex = 0
        Me.DetailsGroup.TabStop = False
        '
        'CodeTextBox
        '
        Me.CodeTextBox.Location = New System.Drawing.Point(198, 14)
        Me.CodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeTextBox.MaxLength = 0
        Me.CodeTextBox.Name = StringResources.Lookup(1277101147)
        Me.CodeTextBox.ReadOnly = True
        Me.CodeTextBox.Size = New System.Drawing.Size(435, 20)
        Me.CodeTextBox.TabIndex = 3
        Me.CodeTextBox.TabStop = False
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(175, 13)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = StringResources.Lookup(1277101127)
        Me.QuickSearchButton.TabIndex = 2
        Me.QuickSearchButton.TabStop = False
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.CaracterEspecialPermitir = ""
        Me.DescriptionTextBox.Location = New System.Drawing.Point(92, 14)
        Me.DescriptionTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DescriptionTextBox.MaxLength = 10
        Me.DescriptionTextBox.Name = StringResources.Lookup(1277101175)
        Me.DescriptionTextBox.Size = New System.Drawing.Size(82, 20)
        Me.DescriptionTextBox.TabIndex = 1
        Me.DescriptionTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'HelpLinkLabel
        '
        Me.HelpLinkLabel.AutoSize = True
        Me.HelpLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HelpLinkLabel.Location = New System.Drawing.Point(5, 17)
        Me.HelpLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HelpLinkLabel.Name = StringResources.Lookup(1277100918)
        Me.HelpLinkLabel.Size = New System.Drawing.Size(85, 13)
        Me.HelpLinkLabel.TabIndex = 0
        Me.HelpLinkLabel.Text = StringResources.Lookup(1277100870)
        Me.HelpLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tpEtapas_Realizadas
        '
        Me.tpEtapas_Realizadas.Controls.Add(Me.pnEtapas_Realizadas)
        Me.tpEtapas_Realizadas.Location = New System.Drawing.Point(4, 22)
        Me.tpEtapas_Realizadas.Name = StringResources.Lookup(1276117010)
        Me.tpEtapas_Realizadas.Size = New System.Drawing.Size(723, 298)
        Me.tpEtapas_Realizadas.TabIndex = 1
        Me.tpEtapas_Realizadas.Text = StringResources.Lookup(1276851864)
        '
        'pnEtapas_Realizadas
        '
        Me.pnEtapas_Realizadas.Controls.Add(Me.CategoryComboBox)
        Me.pnEtapas_Realizadas.Controls.Add(Me.CaptionLabel)
        Me.pnEtapas_Realizadas.Controls.Add(Me.tbObservacao)
        Me.pnEtapas_Realizadas.Controls.Add(Me.bpTipo_Evento)
        Me.pnEtapas_Realizadas.Controls.Add(Me.work_Ltx_Evento)
        Me.pnEtapas_Realizadas.Controls.Add(Me.work_Ctrl_Evento)
        Me.pnEtapas_Realizadas.Controls.Add(Me.bp_Evento)
        Me.pnEtapas_Realizadas.Controls.Add(Me.ltx_Evento)
        Me.pnEtapas_Realizadas.Controls.Add(Me.ctr_Evento)
        Me.pnEtapas_Realizadas.Controls.Add(Me.tbHoraPrevISO)
        Me.pnEtapas_Realizadas.Controls.Add(Me.tbDataPrevISO)
        Me.pnEtapas_Realizadas.Controls.Add(Me.tbDtHoraRealizacao)
        Me.pnEtapas_Realizadas.Controls.Add(Me.tbDtHoraPrevisao)
        Me.pnEtapas_Realizadas.Controls.Add(Me.tbStatus)
        Me.pnEtapas_Realizadas.Controls.Add(Me.tbTipo_Processo)
        Me.pnEtapas_Realizadas.Controls.Add(Me.tbEtapas_Realizadas)
        Me.pnEtapas_Realizadas.Controls.Add(Me.tbSeq_Etapa)
        Me.pnEtapas_Realizadas.Controls.Add(Me.dtPrevisao_Data)
        Me.pnEtapas_Realizadas.Controls.Add(Me.dtRealizacao_Data)
        Me.pnEtapas_Realizadas.Controls.Add(Me.Label69)
        Me.pnEtapas_Realizadas.Controls.Add(Me.Label70)
        Me.pnEtapas_Realizadas.Controls.Add(Me.Label71)
        Me.pnEtapas_Realizadas.Controls.Add(Me.tbDepartamento_Resp)
        Me.pnEtapas_Realizadas.Controls.Add(Me.Label73)
        Me.pnEtapas_Realizadas.Controls.Add(Me.Label74)
        Me.pnEtapas_Realizadas.Controls.Add(Me.Label75)
        Me.pnEtapas_Realizadas.Controls.Add(Me.Label76)
        Me.pnEtapas_Realizadas.Controls.Add(Me.Label77)
        Me.pnEtapas_Realizadas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnEtapas_Realizadas.Location = New System.Drawing.Point(0, 0)
        Me.pnEtapas_Realizadas.Name = StringResources.Lookup(1277100452)
        Me.pnEtapas_Realizadas.Padding = New System.Windows.Forms.Padding(0)
        Me.pnEtapas_Realizadas.Size = New System.Drawing.Size(723, 298)
        Me.pnEtapas_Realizadas.TabIndex = 0
        Me.pnEtapas_Realizadas.TabStop = False
        '
        'CategoryComboBox
        '
        Me.CategoryComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CategoryComboBox.Location = New System.Drawing.Point(95, 58)
        Me.CategoryComboBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CategoryComboBox.Name = StringResources.Lookup(1276985255)
        Me.CategoryComboBox.Size = New System.Drawing.Size(307, 21)
        Me.CategoryComboBox.TabIndex = 8
        '
        'CaptionLabel
        '
        Me.CaptionLabel.AutoSize = True
        Me.CaptionLabel.Location = New System.Drawing.Point(23, 61)
        Me.CaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CaptionLabel.Name = StringResources.Lookup(1276985274)
        Me.CaptionLabel.Size = New System.Drawing.Size(70, 13)
        Me.CaptionLabel.TabIndex = 7
        Me.CaptionLabel.Text = StringResources.Lookup(1277098312)
        Me.CaptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tbObservacao
        '
        Me.tbObservacao.Location = New System.Drawing.Point(201, 14)
        Me.tbObservacao.Margin = New System.Windows.Forms.Padding(1)
        Me.tbObservacao.MaxLength = 0
        Me.tbObservacao.Name = StringResources.Lookup(1277031163)
        Me.tbObservacao.ReadOnly = True
        Me.tbObservacao.Size = New System.Drawing.Size(435, 20)
        Me.tbObservacao.TabIndex = 3
        Me.tbObservacao.TabStop = False
        '
        'bpTipo_Evento
        '
        Me.bpTipo_Evento.Location = New System.Drawing.Point(178, 13)
        Me.bpTipo_Evento.Margin = New System.Windows.Forms.Padding(0)
        Me.bpTipo_Evento.Name = StringResources.Lookup(1277031119)
        Me.bpTipo_Evento.TabIndex = 2
        Me.bpTipo_Evento.TabStop = False
        '
        'work_Ltx_Evento
        '
        Me.work_Ltx_Evento.CaracterEspecialPermitir = ""
        Me.work_Ltx_Evento.Location = New System.Drawing.Point(95, 14)
        Me.work_Ltx_Evento.Margin = New System.Windows.Forms.Padding(1)
        Me.work_Ltx_Evento.MaxLength = 10
        Me.work_Ltx_Evento.Name = StringResources.Lookup(1277030970)
        Me.work_Ltx_Evento.Size = New System.Drawing.Size(82, 20)
        Me.work_Ltx_Evento.TabIndex = 1
        Me.work_Ltx_Evento.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'work_Ctrl_Evento
        '
        Me.work_Ctrl_Evento.Location = New System.Drawing.Point(201, 36)
        Me.work_Ctrl_Evento.Margin = New System.Windows.Forms.Padding(1)
        Me.work_Ctrl_Evento.MaxLength = 0
        Me.work_Ctrl_Evento.Name = StringResources.Lookup(1277105821)
        Me.work_Ctrl_Evento.ReadOnly = True
        Me.work_Ctrl_Evento.Size = New System.Drawing.Size(435, 20)
        Me.work_Ctrl_Evento.TabIndex = 6
        Me.work_Ctrl_Evento.TabStop = False
        '
        'bp_Evento
        '
        Me.bp_Evento.Location = New System.Drawing.Point(178, 35)
        Me.bp_Evento.Margin = New System.Windows.Forms.Padding(0)
        Me.bp_Evento.Name = StringResources.Lookup(1277105803)
        Me.bp_Evento.TabIndex = 5
        Me.bp_Evento.TabStop = False
        '
        'ltx_Evento
        '
        Me.ltx_Evento.CaracterEspecialPermitir = ""
        Me.ltx_Evento.Location = New System.Drawing.Point(95, 36)
        Me.ltx_Evento.Margin = New System.Windows.Forms.Padding(1)
        Me.ltx_Evento.MaxLength = 10
        Me.ltx_Evento.Name = StringResources.Lookup(1277105845)
        Me.ltx_Evento.Size = New System.Drawing.Size(82, 20)
        Me.ltx_Evento.TabIndex = 4
        Me.ltx_Evento.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ctr_Evento
        '
        Me.ctr_Evento.Location = New System.Drawing.Point(554, 125)
        Me.ctr_Evento.Margin = New System.Windows.Forms.Padding(1)
        Me.ctr_Evento.MaxLength = 10
        Me.ctr_Evento.Name = StringResources.Lookup(1276117102)
        Me.ctr_Evento.ReadOnly = True
        Me.ctr_Evento.Size = New System.Drawing.Size(82, 20)
        Me.ctr_Evento.TabIndex = 26
        Me.ctr_Evento.TabStop = False
        Me.ctr_Evento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbHoraPrevISO
        '
        Me.tbHoraPrevISO.Location = New System.Drawing.Point(554, 103)
        Me.tbHoraPrevISO.Margin = New System.Windows.Forms.Padding(1)
        Me.tbHoraPrevISO.MaxLength = 10
        Me.tbHoraPrevISO.Name = StringResources.Lookup(1276117058)
        Me.tbHoraPrevISO.ReadOnly = True
        Me.tbHoraPrevISO.Size = New System.Drawing.Size(82, 20)
        Me.tbHoraPrevISO.TabIndex = 20
        Me.tbHoraPrevISO.TabStop = False
        Me.tbHoraPrevISO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbDataPrevISO
        '
        Me.tbDataPrevISO.Location = New System.Drawing.Point(554, 81)
        Me.tbDataPrevISO.Margin = New System.Windows.Forms.Padding(1, 12, 1, 1)
        Me.tbDataPrevISO.MaxLength = 10
        Me.tbDataPrevISO.Name = StringResources.Lookup(1276117072)
        Me.tbDataPrevISO.ReadOnly = True
        Me.tbDataPrevISO.Size = New System.Drawing.Size(82, 20)
        Me.tbDataPrevISO.TabIndex = 14
        Me.tbDataPrevISO.TabStop = False
        Me.tbDataPrevISO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbDtHoraRealizacao
        '
        Me.tbDtHoraRealizacao.Location = New System.Drawing.Point(320, 103)
        Me.tbDtHoraRealizacao.Margin = New System.Windows.Forms.Padding(1)
        Me.tbDtHoraRealizacao.MaxLength = 10
        Me.tbDtHoraRealizacao.Name = StringResources.Lookup(1277103318)
        Me.tbDtHoraRealizacao.ReadOnly = True
        Me.tbDtHoraRealizacao.Size = New System.Drawing.Size(82, 20)
        Me.tbDtHoraRealizacao.TabIndex = 18
        Me.tbDtHoraRealizacao.TabStop = False
        Me.tbDtHoraRealizacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbDtHoraPrevisao
        '
        Me.tbDtHoraPrevisao.Location = New System.Drawing.Point(320, 81)
        Me.tbDtHoraPrevisao.Margin = New System.Windows.Forms.Padding(1)
        Me.tbDtHoraPrevisao.MaxLength = 10
        Me.tbDtHoraPrevisao.Name = StringResources.Lookup(1276117419)
        Me.tbDtHoraPrevisao.ReadOnly = True
        Me.tbDtHoraPrevisao.Size = New System.Drawing.Size(82, 20)
        Me.tbDtHoraPrevisao.TabIndex = 12
        Me.tbDtHoraPrevisao.TabStop = False
        Me.tbDtHoraPrevisao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbStatus
        '
        Me.tbStatus.Location = New System.Drawing.Point(320, 125)
        Me.tbStatus.Margin = New System.Windows.Forms.Padding(1)
        Me.tbStatus.MaxLength = 10
        Me.tbStatus.Name = StringResources.Lookup(1276117378)
        Me.tbStatus.ReadOnly = True
        Me.tbStatus.Size = New System.Drawing.Size(82, 20)
        Me.tbStatus.TabIndex = 24
        Me.tbStatus.TabStop = False
        Me.tbStatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbTipo_Processo
        '
        Me.tbTipo_Processo.CaracterEspecialPermitir = ""
        Me.tbTipo_Processo.Location = New System.Drawing.Point(95, 81)
        Me.tbTipo_Processo.Margin = New System.Windows.Forms.Padding(1)
        Me.tbTipo_Processo.MaxLength = 10
        Me.tbTipo_Processo.Name = StringResources.Lookup(1276117397)
        Me.tbTipo_Processo.Size = New System.Drawing.Size(82, 20)
        Me.tbTipo_Processo.TabIndex = 10
        Me.tbTipo_Processo.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'tbEtapas_Realizadas
        '
        Me.tbEtapas_Realizadas.CaracterEspecialPermitir = ""
        Me.tbEtapas_Realizadas.Location = New System.Drawing.Point(95, 103)
        Me.tbEtapas_Realizadas.Margin = New System.Windows.Forms.Padding(1)
        Me.tbEtapas_Realizadas.MaxLength = 10
        Me.tbEtapas_Realizadas.Name = StringResources.Lookup(1276117481)
        Me.tbEtapas_Realizadas.Size = New System.Drawing.Size(82, 20)
        Me.tbEtapas_Realizadas.TabIndex = 16
        Me.tbEtapas_Realizadas.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'tbSeq_Etapa
        '
        Me.tbSeq_Etapa.CaracterEspecialPermitir = ""
        Me.tbSeq_Etapa.Location = New System.Drawing.Point(95, 125)
        Me.tbSeq_Etapa.Margin = New System.Windows.Forms.Padding(1)
        Me.tbSeq_Etapa.MaxLength = 10
        Me.tbSeq_Etapa.Name = StringResources.Lookup(1276117440)
        Me.tbSeq_Etapa.Size = New System.Drawing.Size(82, 20)
        Me.tbSeq_Etapa.TabIndex = 22
        Me.tbSeq_Etapa.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'dtPrevisao_Data
        '
        Me.dtPrevisao_Data.AutoSize = True
        Me.dtPrevisao_Data.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dtPrevisao_Data.Location = New System.Drawing.Point(10, 17)
        Me.dtPrevisao_Data.Margin = New System.Windows.Forms.Padding(0)
        Me.dtPrevisao_Data.Name = StringResources.Lookup(1277030987)
        Me.dtPrevisao_Data.Size = New System.Drawing.Size(83, 13)
        Me.dtPrevisao_Data.TabIndex = 0
        Me.dtPrevisao_Data.Text = StringResources.Lookup(1277100790)
        Me.dtPrevisao_Data.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dtRealizacao_Data
        '
        Me.dtRealizacao_Data.AutoSize = True
        Me.dtRealizacao_Data.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dtRealizacao_Data.Location = New System.Drawing.Point(10, 39)
        Me.dtRealizacao_Data.Margin = New System.Windows.Forms.Padding(0)
        Me.dtRealizacao_Data.Name = StringResources.Lookup(1277105864)
        Me.dtRealizacao_Data.Size = New System.Drawing.Size(83, 13)
        Me.dtRealizacao_Data.TabIndex = 4
        Me.dtRealizacao_Data.Text = StringResources.Lookup(1276117461)
        Me.dtRealizacao_Data.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label69.Location = New System.Drawing.Point(453, 128)
        Me.Label69.Margin = New System.Windows.Forms.Padding(0)
        Me.Label69.Name = StringResources.Lookup(1276117295)
        Me.Label69.Size = New System.Drawing.Size(101, 13)
        Me.Label69.TabIndex = 25
        Me.Label69.Text = StringResources.Lookup(1276117251)
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(491, 106)
        Me.Label70.Margin = New System.Windows.Forms.Padding(0)
        Me.Label70.Name = StringResources.Lookup(1276117272)
        Me.Label70.Size = New System.Drawing.Size(62, 13)
        Me.Label70.TabIndex = 19
        Me.Label70.Text = StringResources.Lookup(1276117358)
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(475, 84)
        Me.Label71.Margin = New System.Windows.Forms.Padding(0)
        Me.Label71.Name = StringResources.Lookup(1276117373)
        Me.Label71.Size = New System.Drawing.Size(78, 13)
        Me.Label71.TabIndex = 13
        Me.Label71.Text = StringResources.Lookup(1276117332)
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tbDepartamento_Resp
        '
        Me.tbDepartamento_Resp.AutoSize = True
        Me.tbDepartamento_Resp.Location = New System.Drawing.Point(224, 106)
        Me.tbDepartamento_Resp.Margin = New System.Windows.Forms.Padding(0)
        Me.tbDepartamento_Resp.Name = StringResources.Lookup(1276120745)
        Me.tbDepartamento_Resp.Size = New System.Drawing.Size(95, 13)
        Me.tbDepartamento_Resp.TabIndex = 17
        Me.tbDepartamento_Resp.Text = StringResources.Lookup(1276120704)
        Me.tbDepartamento_Resp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(223, 84)
        Me.Label73.Margin = New System.Windows.Forms.Padding(0)
        Me.Label73.Name = StringResources.Lookup(1276120729)
        Me.Label73.Size = New System.Drawing.Size(96, 13)
        Me.Label73.TabIndex = 11
        Me.Label73.Text = StringResources.Lookup(1276120816)
        Me.Label73.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(190, 128)
        Me.Label74.Margin = New System.Windows.Forms.Padding(0)
        Me.Label74.Name = StringResources.Lookup(1276120777)
        Me.Label74.Size = New System.Drawing.Size(129, 13)
        Me.Label74.TabIndex = 23
        Me.Label74.Text = StringResources.Lookup(1276120799)
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(21, 84)
        Me.Label75.Margin = New System.Windows.Forms.Padding(0)
        Me.Label75.Name = StringResources.Lookup(1276120639)
        Me.Label75.Size = New System.Drawing.Size(73, 13)
        Me.Label75.TabIndex = 9
        Me.Label75.Text = StringResources.Lookup(1276120595)
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(8, 106)
        Me.Label76.Margin = New System.Windows.Forms.Padding(0)
        Me.Label76.Name = StringResources.Lookup(1276120676)
        Me.Label76.Size = New System.Drawing.Size(86, 13)
        Me.Label76.TabIndex = 15
        Me.Label76.Text = StringResources.Lookup(1276120703)
        Me.Label76.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(28, 128)
        Me.Label77.Margin = New System.Windows.Forms.Padding(0)
        Me.Label77.Name = StringResources.Lookup(1276120657)
        Me.Label77.Size = New System.Drawing.Size(66, 13)
        Me.Label77.TabIndex = 21
        Me.Label77.Text = StringResources.Lookup(1276120993)
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tpAssunto
        '
        Me.tpAssunto.Controls.Add(Me.btEncerrar)
        Me.tpAssunto.Controls.Add(Me.tbControl_Assunto)
        Me.tpAssunto.Controls.Add(Me.SubjectOptionsGroup)
        Me.tpAssunto.Controls.Add(Me.FilterTextBox)
        Me.tpAssunto.Location = New System.Drawing.Point(4, 22)
        Me.tpAssunto.Name = StringResources.Lookup(1276121012)
        Me.tpAssunto.Size = New System.Drawing.Size(723, 298)
        Me.tpAssunto.TabIndex = 2
        Me.tpAssunto.Text = StringResources.Lookup(1276672639)
        '
        'tbControl_Assunto
        '
        Me.tbControl_Assunto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbControl_Assunto.Location = New System.Drawing.Point(0, 0)
        Me.tbControl_Assunto.MaxLength = 0
        Me.tbControl_Assunto.Multiline = True
        Me.tbControl_Assunto.Name = StringResources.Lookup(1276820269)
        Me.tbControl_Assunto.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbControl_Assunto.Size = New System.Drawing.Size(723, 206)
        Me.tbControl_Assunto.TabIndex = 0
        '
        'SubjectOptionsGroup
        '
        Me.SubjectOptionsGroup.Controls.Add(Me.SearchButton)
        Me.SubjectOptionsGroup.Controls.Add(Me.ObservationTextBox)
        Me.SubjectOptionsGroup.Controls.Add(Me.SubjectStatusLabel)
        Me.SubjectOptionsGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.SubjectOptionsGroup.Location = New System.Drawing.Point(0, 206)
        Me.SubjectOptionsGroup.Name = StringResources.Lookup(1276950392)
        Me.SubjectOptionsGroup.Size = New System.Drawing.Size(723, 72)
        Me.SubjectOptionsGroup.TabIndex = 1
        Me.SubjectOptionsGroup.TabStop = False
        '
        'ObservationTextBox
        '
        Me.ObservationTextBox.Location = New System.Drawing.Point(178, 27)
        Me.ObservationTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ObservationTextBox.MaxLength = 80
        Me.ObservationTextBox.Name = StringResources.Lookup(1276121363)
        Me.ObservationTextBox.Size = New System.Drawing.Size(458, 20)
        Me.ObservationTextBox.TabIndex = 1
        '
        'SubjectStatusLabel
        '
        Me.SubjectStatusLabel.AutoSize = True
        Me.SubjectStatusLabel.Location = New System.Drawing.Point(59, 30)
        Me.SubjectStatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SubjectStatusLabel.Name = StringResources.Lookup(1276121449)
        Me.SubjectStatusLabel.Size = New System.Drawing.Size(118, 13)
        Me.SubjectStatusLabel.TabIndex = 0
        Me.SubjectStatusLabel.Text = StringResources.Lookup(1276121415)
        Me.SubjectStatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FilterTextBox
        '
        Me.FilterTextBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FilterTextBox.Location = New System.Drawing.Point(0, 278)
        Me.FilterTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FilterTextBox.MaxLength = 0
        Me.FilterTextBox.Name = StringResources.Lookup(1276124832)
        Me.FilterTextBox.ReadOnly = True
        Me.FilterTextBox.Size = New System.Drawing.Size(723, 20)
        Me.FilterTextBox.TabIndex = 2
        Me.FilterTextBox.TabStop = False
        Me.FilterTextBox.Visible = False
        '
        'tbFolha_Pessoal
        '
        Me.tbFolha_Pessoal.CaracterEspecialPermitir = ""
        Me.tbFolha_Pessoal.Location = New System.Drawing.Point(340, 12)
        Me.tbFolha_Pessoal.Margin = New System.Windows.Forms.Padding(1)
        Me.tbFolha_Pessoal.MaxLength = 15
        Me.tbFolha_Pessoal.Name = StringResources.Lookup(1276120976)
        Me.tbFolha_Pessoal.Size = New System.Drawing.Size(101, 20)
        Me.tbFolha_Pessoal.TabIndex = 5
        Me.tbFolha_Pessoal.TipoDados = NORRARA.Visual.TiposDados.Alfanumerico
        '
        'tbColaborador
        '
        Me.tbColaborador.CaracterEspecialPermitir = ""
        Me.tbColaborador.Location = New System.Drawing.Point(130, 78)
        Me.tbColaborador.Margin = New System.Windows.Forms.Padding(1)
        Me.tbColaborador.MaxLength = 10
        Me.tbColaborador.Name = StringResources.Lookup(1276822098)
        Me.tbColaborador.Size = New System.Drawing.Size(82, 20)
        Me.tbColaborador.TabIndex = 19
        Me.tbColaborador.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'bpColaborador
        '
        Me.bpColaborador.Location = New System.Drawing.Point(213, 77)
        Me.bpColaborador.Margin = New System.Windows.Forms.Padding(0)
        Me.bpColaborador.Name = StringResources.Lookup(1276822132)
        Me.bpColaborador.TabIndex = 20
        Me.bpColaborador.TabStop = False
        '
        'tbNome_Colaborador
        '
        Me.tbNome_Colaborador.Location = New System.Drawing.Point(236, 78)
        Me.tbNome_Colaborador.Margin = New System.Windows.Forms.Padding(1)
        Me.tbNome_Colaborador.MaxLength = 0
        Me.tbNome_Colaborador.Name = StringResources.Lookup(1276822047)
        Me.tbNome_Colaborador.ReadOnly = True
        Me.tbNome_Colaborador.Size = New System.Drawing.Size(435, 20)
        Me.tbNome_Colaborador.TabIndex = 21
        Me.tbNome_Colaborador.TabStop = False
        '
        'tbControl_Colaborador
        '
        Me.tbControl_Colaborador.Location = New System.Drawing.Point(520, 12)
        Me.tbControl_Colaborador.Margin = New System.Windows.Forms.Padding(1)
        Me.tbControl_Colaborador.MaxLength = 0
        Me.tbControl_Colaborador.Name = StringResources.Lookup(1276121064)
        Me.tbControl_Colaborador.ReadOnly = True
        Me.tbControl_Colaborador.Size = New System.Drawing.Size(151, 20)
        Me.tbControl_Colaborador.TabIndex = 7
        Me.tbControl_Colaborador.TabStop = False
        '
        'tbNome_Agente
        '
        Me.tbNome_Agente.Location = New System.Drawing.Point(236, 56)
        Me.tbNome_Agente.Margin = New System.Windows.Forms.Padding(1)
        Me.tbNome_Agente.MaxLength = 80
        Me.tbNome_Agente.Name = StringResources.Lookup(1276823226)
        Me.tbNome_Agente.ReadOnly = True
        Me.tbNome_Agente.Size = New System.Drawing.Size(435, 20)
        Me.tbNome_Agente.TabIndex = 17
        Me.tbNome_Agente.TabStop = False
        '
        'bpAgente
        '
        Me.bpAgente.Location = New System.Drawing.Point(213, 55)
        Me.bpAgente.Margin = New System.Windows.Forms.Padding(0)
        Me.bpAgente.Name = StringResources.Lookup(1276823203)
        Me.bpAgente.TabIndex = 16
        Me.bpAgente.TabStop = False
        '
        'tbAgente
        '
        Me.tbAgente.CaracterEspecialPermitir = ""
        Me.tbAgente.Location = New System.Drawing.Point(130, 56)
        Me.tbAgente.Margin = New System.Windows.Forms.Padding(1)
        Me.tbAgente.MaxLength = 10
        Me.tbAgente.Name = StringResources.Lookup(1276819789)
        Me.tbAgente.Size = New System.Drawing.Size(82, 20)
        Me.tbAgente.TabIndex = 15
        Me.tbAgente.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'bpTitulo
        '
        Me.bpTitulo.Location = New System.Drawing.Point(213, 11)
        Me.bpTitulo.Margin = New System.Windows.Forms.Padding(0)
        Me.bpTitulo.Name = StringResources.Lookup(1276121027)
        Me.bpTitulo.TabIndex = 3
        Me.bpTitulo.TabStop = False
        '
        'tbTitulo
        '
        Me.tbTitulo.CaracterEspecialPermitir = ""
        Me.tbTitulo.Location = New System.Drawing.Point(130, 12)
        Me.tbTitulo.Margin = New System.Windows.Forms.Padding(1)
        Me.tbTitulo.MaxLength = 10
        Me.tbTitulo.Name = StringResources.Lookup(1276823272)
        Me.tbTitulo.Size = New System.Drawing.Size(82, 20)
        Me.tbTitulo.TabIndex = 2
        Me.tbTitulo.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'dtpData_Solicitacao
        '
        Me.dtpData_Solicitacao.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpData_Solicitacao.Location = New System.Drawing.Point(340, 34)
        Me.dtpData_Solicitacao.Margin = New System.Windows.Forms.Padding(1)
        Me.dtpData_Solicitacao.Name = StringResources.Lookup(1276121051)
        Me.dtpData_Solicitacao.Size = New System.Drawing.Size(82, 20)
        Me.dtpData_Solicitacao.TabIndex = 11
        '
        'dtpData_Cadastro
        '
        Me.dtpData_Cadastro.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpData_Cadastro.Location = New System.Drawing.Point(130, 34)
        Me.dtpData_Cadastro.Margin = New System.Windows.Forms.Padding(1)
        Me.dtpData_Cadastro.Name = StringResources.Lookup(1276823288)
        Me.dtpData_Cadastro.Size = New System.Drawing.Size(82, 20)
        Me.dtpData_Cadastro.TabIndex = 9
        '
        'OptionsGroup
        '
        Me.OptionsGroup.Controls.Add(Me.CancelButton)
        Me.OptionsGroup.Controls.Add(Me.CloseButton)
        Me.OptionsGroup.Controls.Add(Me.SaveButton)
        Me.OptionsGroup.Controls.Add(Me.NewButton)
        Me.OptionsGroup.Controls.Add(Me.DeleteButton)
        Me.OptionsGroup.Controls.Add(Me.FirstButton)
        Me.OptionsGroup.Controls.Add(Me.PreviousButton)
        Me.OptionsGroup.Controls.Add(Me.NextButton)
        Me.OptionsGroup.Controls.Add(Me.LastButton)
        Me.OptionsGroup.Controls.Add(Me.PrintButton)
        Me.OptionsGroup.Controls.Add(Me.PrintPreviewButton)
        Me.OptionsGroup.Controls.Add(Me.LockButton)
        Me.OptionsGroup.Controls.Add(Me.StatusFlag)
        Me.OptionsGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.OptionsGroup.Location = New System.Drawing.Point(0, 480)
        Me.OptionsGroup.Name = StringResources.Lookup(1276820286)
        Me.OptionsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.OptionsGroup.Size = New System.Drawing.Size(742, 42)
        Me.OptionsGroup.TabIndex = 31
        Me.OptionsGroup.TabStop = False
        '
        'CancelButton
        '
        Me.CancelButton.AutoSize = True
        Me.CancelButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton.Location = New System.Drawing.Point(228, 12)
        Me.CancelButton.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.CancelButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CancelButton.Name = StringResources.Lookup(1276942837)
        Me.CancelButton.Size = New System.Drawing.Size(62, 24)
        Me.CancelButton.TabIndex = 7
        Me.CancelButton.TabStop = False
        Me.CancelButton.Text = StringResources.Lookup(1276942788)
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(677, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.Lookup(1276820242)
        Me.CloseButton.TabIndex = 11
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(551, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.Lookup(1276820322)
        Me.SaveButton.TabIndex = 9
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(488, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.Lookup(1276820338)
        Me.NewButton.TabIndex = 8
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(614, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.Lookup(1276820348)
        Me.DeleteButton.TabIndex = 10
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.Lookup(1276820301)
        Me.FirstButton.TabIndex = 0
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.Lookup(1276819622)
        Me.PreviousButton.TabIndex = 1
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.Lookup(1276819643)
        Me.NextButton.TabIndex = 2
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.Lookup(1276819596)
        Me.LastButton.TabIndex = 3
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.Lookup(1276819681)
        Me.PrintButton.TabIndex = 4
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Enabled = False
        Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = StringResources.Lookup(1276819703)
        Me.PrintPreviewButton.TabIndex = 5
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = StringResources.Lookup(1276644096)
        Me.LockButton.NaoDestacarBloqueado = False
        Me.LockButton.TabIndex = 6
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.Lookup(1276819657)
        Me.StatusFlag.TabIndex = 63
        Me.StatusFlag.TabStop = False
        '
        'EnableCheck
        '
        Me.EnableCheck.AutoSize = True
        Me.EnableCheck.Checked = True
        Me.EnableCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EnableCheck.Location = New System.Drawing.Point(430, 103)
        Me.EnableCheck.Name = StringResources.Lookup(1277098114)
        Me.EnableCheck.Size = New System.Drawing.Size(174, 17)
        Me.EnableCheck.TabIndex = 24
        Me.EnableCheck.Text = StringResources.Lookup(1277098138)
        '
        'InputBox
        '
        Me.InputBox.Location = New System.Drawing.Point(481, 124)
        Me.InputBox.Margin = New System.Windows.Forms.Padding(1)
        Me.InputBox.MaxLength = 40
        Me.InputBox.Name = StringResources.Lookup(1276942286)
        Me.InputBox.Size = New System.Drawing.Size(190, 20)
        Me.InputBox.TabIndex = 29
        '
        'AlertButton
        '
        Me.AlertButton.Location = New System.Drawing.Point(4, 4)
        Me.AlertButton.Name = StringResources.Lookup(1277104789)
        Me.AlertButton.TabIndex = 0
        Me.AlertButton.TabStop = False
        Me.AlertButton.Visible = False
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(429, 128)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = StringResources.Lookup(1276941365)
        Me.CodeLabel.Size = New System.Drawing.Size(50, 13)
        Me.CodeLabel.TabIndex = 28
        Me.CodeLabel.Text = StringResources.Lookup(1276941322)
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Location = New System.Drawing.Point(285, 127)
        Me.NameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NameLabel.Name = StringResources.Lookup(1276124859)
        Me.NameLabel.Size = New System.Drawing.Size(54, 13)
        Me.NameLabel.TabIndex = 26
        Me.NameLabel.Text = StringResources.Lookup(1276120833)
        Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.NameLabel.Visible = False
        '
        'DateLabel
        '
        Me.DateLabel.AutoSize = True
        Me.DateLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.DateLabel.Location = New System.Drawing.Point(461, 37)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateLabel.Name = StringResources.Lookup(1277099064)
        Me.DateLabel.Size = New System.Drawing.Size(58, 13)
        Me.DateLabel.TabIndex = 12
        Me.DateLabel.Text = StringResources.Lookup(1276849884)
        Me.DateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HelpLink
        '
        Me.HelpLink.AutoSize = True
        Me.HelpLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HelpLink.Location = New System.Drawing.Point(52, 103)
        Me.HelpLink.Margin = New System.Windows.Forms.Padding(0)
        Me.HelpLink.Name = StringResources.Lookup(1277092220)
        Me.HelpLink.Size = New System.Drawing.Size(76, 13)
        Me.HelpLink.TabIndex = 22
        Me.HelpLink.Text = StringResources.Lookup(1277104677)
        Me.HelpLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Location = New System.Drawing.Point(239, 15)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = StringResources.Lookup(1276120854)
        Me.StatusLabel.Size = New System.Drawing.Size(100, 13)
        Me.StatusLabel.TabIndex = 4
        Me.StatusLabel.Text = StringResources.Lookup(1276124814)
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DetailsLink
        '
        Me.DetailsLink.AutoSize = True
        Me.DetailsLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DetailsLink.Location = New System.Drawing.Point(60, 81)
        Me.DetailsLink.Margin = New System.Windows.Forms.Padding(0)
        Me.DetailsLink.Name = StringResources.Lookup(1276822488)
        Me.DetailsLink.Size = New System.Drawing.Size(68, 13)
        Me.DetailsLink.TabIndex = 18
        Me.DetailsLink.Text = StringResources.Lookup(1276822317)
        Me.DetailsLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TotalLabel
        '
        Me.TotalLabel.AutoSize = True
        Me.TotalLabel.Location = New System.Drawing.Point(442, 15)
        Me.TotalLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TotalLabel.Name = StringResources.Lookup(1276120903)
        Me.TotalLabel.Size = New System.Drawing.Size(77, 13)
        Me.TotalLabel.TabIndex = 6
        Me.TotalLabel.Text = StringResources.Lookup(1276120926)
        Me.TotalLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(57, 37)
        Me.Label16.Margin = New System.Windows.Forms.Padding(0)
        Me.Label16.Name = StringResources.Lookup(1276823165)
        Me.Label16.Size = New System.Drawing.Size(72, 13)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = StringResources.Lookup(1277052288)
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportLink
        '
        Me.ReportLink.AutoSize = True
        Me.ReportLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ReportLink.Location = New System.Drawing.Point(89, 59)
        Me.ReportLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportLink.Name = StringResources.Lookup(1276823151)
        Me.ReportLink.Size = New System.Drawing.Size(39, 13)
        Me.ReportLink.TabIndex = 14
        Me.ReportLink.Text = StringResources.Lookup(1276829666)
        Me.ReportLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(277, 37)
        Me.Label17.Margin = New System.Windows.Forms.Padding(0)
        Me.Label17.Name = StringResources.Lookup(1276120243)
        Me.Label17.Size = New System.Drawing.Size(60, 13)
        Me.Label17.TabIndex = 10
        Me.Label17.Text = StringResources.Lookup(1276822293)
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ExtraLabel
        '
        Me.ExtraLabel.AutoSize = True
        Me.ExtraLabel.Location = New System.Drawing.Point(84, 16)
        Me.ExtraLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ExtraLabel.Name = StringResources.Lookup(1276823463)
        Me.ExtraLabel.Size = New System.Drawing.Size(44, 13)
        Me.ExtraLabel.TabIndex = 1
        Me.ExtraLabel.Text = StringResources.Lookup(1276823479)
        Me.ExtraLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordEditForm4
        '
        Me.ClientSize = New System.Drawing.Size(742, 522)
        Me.Controls.Add(Me.dtProcedimento)
        Me.Controls.Add(Me.chDispara_Evento)
        Me.Controls.Add(Me.tbDataHoraAtualizacao)
        Me.Controls.Add(Me.cbDepartamento)
        Me.Controls.Add(Me.tbFolha_Pessoal)
        Me.Controls.Add(Me.tbColaborador)
        Me.Controls.Add(Me.bpColaborador)
        Me.Controls.Add(Me.tbNome_Colaborador)
        Me.Controls.Add(Me.tbControl_Colaborador)
        Me.Controls.Add(Me.tbNome_Agente)
        Me.Controls.Add(Me.bpAgente)
        Me.Controls.Add(Me.tbAgente)
        Me.Controls.Add(Me.bpTitulo)
        Me.Controls.Add(Me.tbTitulo)
        Me.Controls.Add(Me.dtpData_Solicitacao)
        Me.Controls.Add(Me.dtpData_Cadastro)
        Me.Controls.Add(Me.OptionsGroup)
        Me.Controls.Add(Me.EnableCheck)
        Me.Controls.Add(Me.InputBox)
        Me.Controls.Add(Me.AlertButton)
        Me.Controls.Add(Me.CodeLabel)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.DateLabel)
        Me.Controls.Add(Me.HelpLink)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.DetailsLink)
        Me.Controls.Add(Me.TotalLabel)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.ReportLink)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.ExtraLabel)
        Me.Controls.Add(Me.tc)
        Me.Icon = CType(resources.GetObject(StringResources.Lookup(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = StringResources.Lookup(1276124900)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.Lookup(1276124925)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.tc.ResumeLayout(False)
        Me.tpg.ResumeLayout(False)
        CType(Me.gde, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DetailsTab.ResumeLayout(False)
        Me.DetailsGroup.ResumeLayout(False)
        Me.DetailsGroup.PerformLayout()
        Me.tpEtapas_Realizadas.ResumeLayout(False)
        Me.pnEtapas_Realizadas.ResumeLayout(False)
        Me.pnEtapas_Realizadas.PerformLayout()
        Me.tpAssunto.ResumeLayout(False)
        Me.tpAssunto.PerformLayout()
        Me.SubjectOptionsGroup.ResumeLayout(False)
        Me.SubjectOptionsGroup.PerformLayout()
        Me.OptionsGroup.ResumeLayout(False)
        Me.OptionsGroup.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
