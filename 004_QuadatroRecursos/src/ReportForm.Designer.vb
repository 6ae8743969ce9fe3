Partial Public NotInheritable Class ReportForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportForm))
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me._components)
        ' Controls the code pieces (other versions of this screen) use and no designer built; created, not placed (no layout known)
        Me.btnFilter1 = New NORRARA.Visual.ButtonPesqRapida()
        Me.btnFilter2 = New NORRARA.Visual.ButtonPesqRapida()
        Me.btnFilter3 = New NORRARA.Visual.ButtonPesqRapida()
        Me.btnNumber = New NORRARA.Visual.ButtonPesqRapida()
        Me.lnkFilter1 = New NORRARA.Visual.LinkLabel()
        Me.lnkFilter2 = New NORRARA.Visual.LinkLabel()
        Me.lnkFilter3 = New NORRARA.Visual.LinkLabel()
        Me.lnkNumber = New NORRARA.Visual.LinkLabel()
        Me.txtFilter2 = New NORRARA.Visual.TextBox()
        Me.txtFilter3 = New NORRARA.Visual.TextBox()
        Me.txtNumber = New NORRARA.Visual.TextBox()
        Me.txtValue = New NORRARA.Visual.TextBox()
        Me._choiceButton = New System.Windows.Forms.Button()
        Me._groupCheckBox = New System.Windows.Forms.CheckBox()
        Me.chkDetailed = New System.Windows.Forms.CheckBox()
        Me.DFChkTotal = New System.Windows.Forms.CheckBox()
        Me.lstCategories = New System.Windows.Forms.CheckedListBox()
        Me._filterComboBox = New System.Windows.Forms.ComboBox()
        Me._layoutComboBox = New System.Windows.Forms.ComboBox()
        Me._modeComboBox = New System.Windows.Forms.ComboBox()
        Me._optionComboBox = New System.Windows.Forms.ComboBox()
        Me.cboActive = New System.Windows.Forms.ComboBox()
        Me.cboArea = New System.Windows.Forms.ComboBox()
        Me.cboCollections = New System.Windows.Forms.ComboBox()
        Me.cboDateType = New System.Windows.Forms.ComboBox()
        Me.cboDays = New System.Windows.Forms.ComboBox()
        Me.cboGrace = New System.Windows.Forms.ComboBox()
        Me.cboOrdenado = New System.Windows.Forms.ComboBox()
        Me.cboPesquisar = New System.Windows.Forms.ComboBox()
        Me.cboPrecedence = New System.Windows.Forms.ComboBox()
        Me.cboReport = New System.Windows.Forms.ComboBox()
        Me.cboStatus = New System.Windows.Forms.ComboBox()
        Me.CmbProdutos = New System.Windows.Forms.ComboBox()
        Me.CmbTipos = New System.Windows.Forms.ComboBox()
        Me.DetailOptionComboBox = New System.Windows.Forms.ComboBox()
        Me.PatternComboBox = New System.Windows.Forms.ComboBox()
        Me.ctlDetalhe1 = New System.Windows.Forms.Control()
        Me.ctlDetalhe2 = New System.Windows.Forms.Control()
        Me.ctlDetalhe3 = New System.Windows.Forms.Control()
        Me.DetailEndPicker = New System.Windows.Forms.DateTimePicker()
        Me.DetailStartPicker = New System.Windows.Forms.DateTimePicker()
        Me.dtp1 = New System.Windows.Forms.DateTimePicker()
        Me.dtp2 = New System.Windows.Forms.DateTimePicker()
        Me.EntryEndPicker = New System.Windows.Forms.DateTimePicker()
        Me.EntryStartPicker = New System.Windows.Forms.DateTimePicker()
        Me._filterLabel = New System.Windows.Forms.Label()
        Me._modeLabel = New System.Windows.Forms.Label()
        Me._optionLabel = New System.Windows.Forms.Label()
        Me._secondaryLabel = New System.Windows.Forms.Label()
        Me.lblFiltroA = New System.Windows.Forms.Label()
        Me.lblFiltroB = New System.Windows.Forms.Label()
        Me.ExactMatchRadioButton = New System.Windows.Forms.RadioButton()
        Me._choiceTextBox = New System.Windows.Forms.TextBox()
        Me.DFOptVinculo = New System.Windows.Forms.TextBox()
        Me.DFTxtAgencia = New System.Windows.Forms.TextBox()
        Me.DFTxtBanco = New System.Windows.Forms.TextBox()
        Me.ItemsTextBox = New System.Windows.Forms.TextBox()
        Me.LookupDescriptionBox = New System.Windows.Forms.TextBox()
        Me.SecondaryDescriptionBox = New System.Windows.Forms.TextBox()
        Me.txtCompanyCode = New NORRARA.Visual.TextBox()
        Me.txtFiltro = New System.Windows.Forms.TextBox()
        Me.txtFiltroA = New System.Windows.Forms.TextBox()
        Me.txtFiltroB = New System.Windows.Forms.TextBox()
        Me.txtFiltroC = New System.Windows.Forms.TextBox()
        Me.txtFirstValue = New System.Windows.Forms.ComboBox()
        Me.txtLinkedCode = New System.Windows.Forms.TextBox()
        Me.txtPesquisa = New System.Windows.Forms.TextBox()
        Me.txtSearchText = New System.Windows.Forms.TextBox()
        Me.txtSecondaryLinkedCode = New System.Windows.Forms.TextBox()
        Me.txtSecondValue = New System.Windows.Forms.ComboBox()
        Me.txtSelection = New System.Windows.Forms.TextBox()
        Me._startDatePicker = New System.Windows.Forms.DateTimePicker()
        Me._startDateLabel = New System.Windows.Forms.Label()
        Me._filterTextBox2 = New System.Windows.Forms.TextBox()
        Me.btnAddMultiCurso = New System.Windows.Forms.Button
        Me.bvCurso = New NORRARA.Visual.ButtonVisualizar
        Me.txtObservacao = New System.Windows.Forms.TextBox
        Me.chkArquiva = New NORRARA.Visual.CheckBox
        Me.cboEstagio = New System.Windows.Forms.ComboBox
        Me.bpImpresso = New NORRARA.Visual.ButtonPesqRapida
        Me.txtNumImpresso = New System.Windows.Forms.TextBox
        Me.txtEstado = New System.Windows.Forms.TextBox
        Me.bpGripe = New NORRARA.Visual.ButtonPesqRapida
        Me.clbTipNivelAnoDesej = New System.Windows.Forms.CheckedListBox
        Me.rbPaiNaoNaoConhec = New System.Windows.Forms.RadioButton
        Me.rbPaiNaoDevido = New System.Windows.Forms.RadioButton
        Me.cboPais = New System.Windows.Forms.ComboBox
        Me.cboEstado = New System.Windows.Forms.ComboBox
        Me.mskDataEntrega = New System.Windows.Forms.DateTimePicker
        Me.mskDataInscricao = New System.Windows.Forms.DateTimePicker
        Me.cboFuncao = New System.Windows.Forms.ComboBox
        Me.nudNumNotaConcEstInt = New NORRARA.Visual.TextBox
        Me.bpNumNotaConc = New NORRARA.Visual.ButtonPesqRapida
        Me.txtConetudo = New System.Windows.Forms.TextBox
        Me.nudNumNotaDico = New NORRARA.Visual.TextBox
        Me.bpNumNotaDico = New NORRARA.Visual.ButtonPesqRapida
        Me.txtCpfCNPJ = New System.Windows.Forms.TextBox
        Me.nudNumNotaConc = New System.Windows.Forms.ComboBox
        Me._fieldsCheckList = New NORRARA.Visual.ListView
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.txtSTDic = New NORRARA.Visual.TextBox
        Me.nudCodEstadoUF = New NORRARA.Visual.TextBox
        Me.txtNumImpressos = New NORRARA.Visual.TextBox
        Me.pnlAux = New System.Windows.Forms.GroupBox
        Me.cboFiltEstInst = New System.Windows.Forms.ComboBox
        Me.mskHoraFim = New System.Windows.Forms.DateTimePicker
        Me.mskHoraInicio = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblAux = New System.Windows.Forms.Label
        Me.dtpOrigem = New System.Windows.Forms.ComboBox
        Me.dtpFuncao = New System.Windows.Forms.ComboBox
        Me.txtFiltroCur = New System.Windows.Forms.DateTimePicker
        Me.mskDataInicio = New System.Windows.Forms.DateTimePicker
        Me.lblDataInicio = New System.Windows.Forms.Label
        Me.lblOrigem = New System.Windows.Forms.Label
        Me.mskDataFim = New System.Windows.Forms.Label
        Me.grdResults = New NORRARA.Visual.FlexGrid
        Me.lblIncricaoAberta = New System.Windows.Forms.Label
        Me.pnlLinhaCima = New System.Windows.Forms.GroupBox
        Me.btnLimpar = New NORRARA.Visual.ButtonConsultar
        Me.btnGravar = New NORRARA.Visual.ButtonFechar
        Me.lblCod = New System.Windows.Forms.Label
        Me.lblCurso = New System.Windows.Forms.Label
        Me.bpNroLista = New NORRARA.Visual.LinkLabel
        Me.stxtOriMun = New NORRARA.Visual.LinkLabel
        Me.bpEstado = New NORRARA.Visual.LinkLabel
        Me.bpTipoGripe = New NORRARA.Visual.LinkLabel
        Me.bpNroImpresso = New NORRARA.Visual.LinkLabel
        Me.lblDataEntrega = New System.Windows.Forms.Label
        Me.bpNumLista = New System.Windows.Forms.Label
        Me.stxtOrigem = New System.Windows.Forms.Label
        Me.bpImportacaoGripe = New NORRARA.Visual.LinkLabel
        Me.bpUsuarioSolicitante = New NORRARA.Visual.LinkLabel
        Me.lblCota = New System.Windows.Forms.Label
        Me.lblEvento = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.pnlMeio = New System.Windows.Forms.Panel
        Me.pnlAux.SuspendLayout()
        CType(Me.grdResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLinhaCima.SuspendLayout()
        Me.pnlMeio.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnAddMultiCurso
        '
        Me.btnAddMultiCurso.AutoSize = True
        Me.btnAddMultiCurso.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnAddMultiCurso.Location = New System.Drawing.Point(411, 268)
        Me.btnAddMultiCurso.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAddMultiCurso.Name = "btnAddMultiCurso"
        Me.btnAddMultiCurso.Size = New System.Drawing.Size(65, 23)
        Me.btnAddMultiCurso.TabIndex = 36
        Me.btnAddMultiCurso.Text = "Curso"
        Me.HelpToolTip.SetToolTip(Me.btnAddMultiCurso, "Adiciona Caixa de Multi")
        '
        'bvCurso
        '
        Me.bvCurso.Location = New System.Drawing.Point(569, 12)
        Me.bvCurso.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.bvCurso.MinimumSize = New System.Drawing.Size(60, 24)
        Me.bvCurso.Name = "bvCurso"
        Me.bvCurso.TabIndex = 1
        '
        'txtObservacao
        '
        Me.txtObservacao.Location = New System.Drawing.Point(357, 247)
        Me.txtObservacao.Margin = New System.Windows.Forms.Padding(1)
        Me.txtObservacao.MaxLength = 30
        Me.txtObservacao.Name = "txtObservacao"
        Me.txtObservacao.Size = New System.Drawing.Size(90, 20)
        Me.txtObservacao.TabIndex = 32
        Me.txtObservacao.Visible = False
        '
        'chkArquiva
        '
        Me.chkArquiva.AutoSize = True
        Me.chkArquiva.Location = New System.Drawing.Point(603, 272)
        Me.chkArquiva.Margin = New System.Windows.Forms.Padding(1)
        Me.chkArquiva.Name = "chkArquiva"
        Me.chkArquiva.Size = New System.Drawing.Size(73, 17)
        Me.chkArquiva.TabIndex = 39
        Me.chkArquiva.Text = "Arquivada"
        '
        'cboEstagio
        '
        Me.cboEstagio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEstagio.Location = New System.Drawing.Point(111, 245)
        Me.cboEstagio.Margin = New System.Windows.Forms.Padding(1)
        Me.cboEstagio.Name = "cboEstagio"
        Me.cboEstagio.Size = New System.Drawing.Size(166, 21)
        Me.cboEstagio.TabIndex = 26
        '
        'bpImpresso
        '
        Me.bpImpresso.Location = New System.Drawing.Point(215, 177)
        Me.bpImpresso.Margin = New System.Windows.Forms.Padding(0)
        Me.bpImpresso.Name = "bpImpresso"
        Me.bpImpresso.TabIndex = 18
        Me.bpImpresso.TabStop = False
        '
        'txtNumImpresso
        '
        Me.txtNumImpresso.Location = New System.Drawing.Point(237, 178)
        Me.txtNumImpresso.Margin = New System.Windows.Forms.Padding(1)
        Me.txtNumImpresso.MaxLength = 0
        Me.txtNumImpresso.Name = "txtNumImpresso"
        Me.txtNumImpresso.ReadOnly = True
        Me.txtNumImpresso.Size = New System.Drawing.Size(238, 20)
        Me.txtNumImpresso.TabIndex = 19
        Me.txtNumImpresso.TabStop = False
        '
        'txtEstado
        '
        Me.txtEstado.Location = New System.Drawing.Point(216, 156)
        Me.txtEstado.Margin = New System.Windows.Forms.Padding(1)
        Me.txtEstado.MaxLength = 0
        Me.txtEstado.Name = "txtEstado"
        Me.txtEstado.ReadOnly = True
        Me.txtEstado.Size = New System.Drawing.Size(259, 20)
        Me.txtEstado.TabIndex = 15
        Me.txtEstado.TabStop = False
        '
        'bpGripe
        '
        Me.bpGripe.Location = New System.Drawing.Point(194, 155)
        Me.bpGripe.Margin = New System.Windows.Forms.Padding(0)
        Me.bpGripe.Name = "bpGripe"
        Me.bpGripe.TabIndex = 14
        Me.bpGripe.TabStop = False
        '
        'clbTipNivelAnoDesej
        '
        Me.clbTipNivelAnoDesej.Location = New System.Drawing.Point(480, 124)
        Me.clbTipNivelAnoDesej.Name = "clbTipNivelAnoDesej"
        Me.clbTipNivelAnoDesej.Size = New System.Drawing.Size(211, 139)
        Me.clbTipNivelAnoDesej.TabIndex = 41
        '
        'rbPaiNaoNaoConhec
        '
        Me.rbPaiNaoNaoConhec.AutoSize = True
        Me.rbPaiNaoNaoConhec.Location = New System.Drawing.Point(534, 271)
        Me.rbPaiNaoNaoConhec.Margin = New System.Windows.Forms.Padding(1)
        Me.rbPaiNaoNaoConhec.Name = "rbPaiNaoNaoConhec"
        Me.rbPaiNaoNaoConhec.Size = New System.Drawing.Size(59, 17)
        Me.rbPaiNaoNaoConhec.TabIndex = 38
        Me.rbPaiNaoNaoConhec.TabStop = True
        Me.rbPaiNaoNaoConhec.Text = "Parcial"
        '
        'rbPaiNaoDevido
        '
        Me.rbPaiNaoDevido.AutoSize = True
        Me.rbPaiNaoDevido.Checked = True
        Me.rbPaiNaoDevido.Location = New System.Drawing.Point(483, 271)
        Me.rbPaiNaoDevido.Margin = New System.Windows.Forms.Padding(1)
        Me.rbPaiNaoDevido.Name = "rbPaiNaoDevido"
        Me.rbPaiNaoDevido.Size = New System.Drawing.Size(50, 17)
        Me.rbPaiNaoDevido.TabIndex = 37
        Me.rbPaiNaoDevido.TabStop = True
        Me.rbPaiNaoDevido.Text = "Devido"
        '
        'cboPais
        '
        Me.cboPais.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPais.Location = New System.Drawing.Point(111, 222)
        Me.cboPais.Margin = New System.Windows.Forms.Padding(1)
        Me.cboPais.Name = "cboPais"
        Me.cboPais.Size = New System.Drawing.Size(166, 21)
        Me.cboPais.TabIndex = 24
        '
        'cboEstado
        '
        Me.cboEstado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEstado.Location = New System.Drawing.Point(357, 200)
        Me.cboEstado.Margin = New System.Windows.Forms.Padding(1)
        Me.cboEstado.Name = "cboEstado"
        Me.cboEstado.Size = New System.Drawing.Size(118, 21)
        Me.cboEstado.TabIndex = 28
        '
        'mskDataEntrega
        '
        Me.mskDataEntrega.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.mskDataEntrega.Location = New System.Drawing.Point(111, 200)
        Me.mskDataEntrega.Margin = New System.Windows.Forms.Padding(1)
        Me.mskDataEntrega.Name = "mskDataEntrega"
        Me.mskDataEntrega.Size = New System.Drawing.Size(82, 20)
        Me.mskDataEntrega.TabIndex = 21
        '
        'mskDataInscricao
        '
        Me.mskDataInscricao.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.mskDataInscricao.Location = New System.Drawing.Point(195, 200)
        Me.mskDataInscricao.Margin = New System.Windows.Forms.Padding(1)
        Me.mskDataInscricao.Name = "mskDataInscricao"
        Me.mskDataInscricao.Size = New System.Drawing.Size(82, 20)
        Me.mskDataInscricao.TabIndex = 22
        '
        'cboFuncao
        '
        Me.cboFuncao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFuncao.Location = New System.Drawing.Point(357, 224)
        Me.cboFuncao.Margin = New System.Windows.Forms.Padding(1)
        Me.cboFuncao.Name = "cboFuncao"
        Me.cboFuncao.Size = New System.Drawing.Size(118, 21)
        Me.cboFuncao.TabIndex = 30
        '
        'nudNumNotaConcEstInt
        '
        Me.nudNumNotaConcEstInt.CaracterEspecialPermitir = ""
        Me.nudNumNotaConcEstInt.Location = New System.Drawing.Point(111, 134)
        Me.nudNumNotaConcEstInt.Margin = New System.Windows.Forms.Padding(1)
        Me.nudNumNotaConcEstInt.MaxLength = 10
        Me.nudNumNotaConcEstInt.Name = "nudNumNotaConcEstInt"
        Me.nudNumNotaConcEstInt.Size = New System.Drawing.Size(82, 20)
        Me.nudNumNotaConcEstInt.TabIndex = 9
        Me.nudNumNotaConcEstInt.TipoDados = NORRARA.Visual.TiposDados.Cpf
        '
        'bpNumNotaConc
        '
        Me.bpNumNotaConc.Location = New System.Drawing.Point(194, 133)
        Me.bpNumNotaConc.Margin = New System.Windows.Forms.Padding(0)
        Me.bpNumNotaConc.Name = "bpNumNotaConc"
        Me.bpNumNotaConc.TabIndex = 10
        Me.bpNumNotaConc.TabStop = False
        '
        'txtConetudo
        '
        Me.txtConetudo.Location = New System.Drawing.Point(216, 134)
        Me.txtConetudo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtConetudo.MaxLength = 0
        Me.txtConetudo.Name = "txtConetudo"
        Me.txtConetudo.ReadOnly = True
        Me.txtConetudo.Size = New System.Drawing.Size(259, 20)
        Me.txtConetudo.TabIndex = 11
        Me.txtConetudo.TabStop = False
        '
        'nudNumNotaDico
        '
        Me.nudNumNotaDico.CaracterEspecialPermitir = ""
        Me.nudNumNotaDico.Location = New System.Drawing.Point(111, 112)
        Me.nudNumNotaDico.Margin = New System.Windows.Forms.Padding(1)
        Me.nudNumNotaDico.MaxLength = 10
        Me.nudNumNotaDico.Name = "nudNumNotaDico"
        Me.nudNumNotaDico.Size = New System.Drawing.Size(82, 20)
        Me.nudNumNotaDico.TabIndex = 5
        Me.nudNumNotaDico.TipoDados = NORRARA.Visual.TiposDados.Cpf
        '
        'bpNumNotaDico
        '
        Me.bpNumNotaDico.Location = New System.Drawing.Point(194, 111)
        Me.bpNumNotaDico.Margin = New System.Windows.Forms.Padding(0)
        Me.bpNumNotaDico.Name = "bpNumNotaDico"
        Me.bpNumNotaDico.TabIndex = 6
        Me.bpNumNotaDico.TabStop = False
        '
        'txtCpfCNPJ
        '
        Me.txtCpfCNPJ.Location = New System.Drawing.Point(216, 112)
        Me.txtCpfCNPJ.Margin = New System.Windows.Forms.Padding(1)
        Me.txtCpfCNPJ.MaxLength = 0
        Me.txtCpfCNPJ.Name = "txtCpfCNPJ"
        Me.txtCpfCNPJ.ReadOnly = True
        Me.txtCpfCNPJ.Size = New System.Drawing.Size(259, 20)
        Me.txtCpfCNPJ.TabIndex = 7
        Me.txtCpfCNPJ.TabStop = False
        '
        'nudNumNotaConc
        '
        Me.nudNumNotaConc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.nudNumNotaConc.Location = New System.Drawing.Point(111, 3)
        Me.nudNumNotaConc.Name = "nudNumNotaConc"
        Me.nudNumNotaConc.Size = New System.Drawing.Size(577, 21)
        Me.nudNumNotaConc.TabIndex = 1
        '
        '_fieldsCheckList
        '
        Me._fieldsCheckList.CheckBoxes = True
        Me._fieldsCheckList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5})
        Me._fieldsCheckList.FullRowSelect = True
        Me._fieldsCheckList.Location = New System.Drawing.Point(111, 27)
        Me._fieldsCheckList.Name = "_fieldsCheckList"
        Me._fieldsCheckList.Size = New System.Drawing.Size(577, 79)
        Me._fieldsCheckList.TabIndex = 3
        Me._fieldsCheckList.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Descrição"
        Me.ColumnHeader5.Width = 353
        '
        'txtSTDic
        '
        Me.txtSTDic.CaracterEspecialPermitir = ""
        Me.txtSTDic.Location = New System.Drawing.Point(111, 269)
        Me.txtSTDic.Margin = New System.Windows.Forms.Padding(1)
        Me.txtSTDic.Name = "txtSTDic"
        Me.txtSTDic.Size = New System.Drawing.Size(298, 20)
        Me.txtSTDic.TabIndex = 35
        Me.txtSTDic.TipoDados = NORRARA.Visual.TiposDados.Cpf
        '
        'nudCodEstadoUF
        '
        Me.nudCodEstadoUF.CaracterEspecialPermitir = ""
        Me.nudCodEstadoUF.Location = New System.Drawing.Point(111, 156)
        Me.nudCodEstadoUF.Margin = New System.Windows.Forms.Padding(1)
        Me.nudCodEstadoUF.MaxLength = 10
        Me.nudCodEstadoUF.Name = "nudCodEstadoUF"
        Me.nudCodEstadoUF.Size = New System.Drawing.Size(82, 20)
        Me.nudCodEstadoUF.TabIndex = 13
        Me.nudCodEstadoUF.TipoDados = NORRARA.Visual.TiposDados.Cpf
        '
        'txtNumImpressos
        '
        Me.txtNumImpressos.CaracterEspecialPermitir = ""
        Me.txtNumImpressos.Location = New System.Drawing.Point(111, 178)
        Me.txtNumImpressos.Margin = New System.Windows.Forms.Padding(1)
        Me.txtNumImpressos.MaxLength = 13
        Me.txtNumImpressos.Name = "txtNumImpressos"
        Me.txtNumImpressos.Size = New System.Drawing.Size(103, 20)
        Me.txtNumImpressos.TabIndex = 17
        Me.txtNumImpressos.TipoDados = NORRARA.Visual.TiposDados.Cpf
        '
        'pnlAux
        '
        Me.pnlAux.Controls.Add(Me.cboFiltEstInst)
        Me.pnlAux.Controls.Add(Me.mskHoraFim)
        Me.pnlAux.Controls.Add(Me.mskHoraInicio)
        Me.pnlAux.Controls.Add(Me.Label2)
        Me.pnlAux.Controls.Add(Me.lblAux)
        Me.pnlAux.Controls.Add(Me.dtpOrigem)
        Me.pnlAux.Controls.Add(Me.dtpFuncao)
        Me.pnlAux.Controls.Add(Me.txtFiltroCur)
        Me.pnlAux.Controls.Add(Me.mskDataInicio)
        Me.pnlAux.Controls.Add(Me.lblDataInicio)
        Me.pnlAux.Controls.Add(Me.lblOrigem)
        Me.pnlAux.Controls.Add(Me.mskDataFim)
        Me.pnlAux.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAux.Location = New System.Drawing.Point(0, 0)
        Me.pnlAux.Name = "pnlAux"
        Me.pnlAux.Padding = New System.Windows.Forms.Padding(0)
        Me.pnlAux.Size = New System.Drawing.Size(687, 65)
        Me.pnlAux.TabIndex = 0
        Me.pnlAux.TabStop = False
        Me.pnlAux.Text = "pnlFiltrar"
        Me.pnlAux.Visible = False
        '
        'cboFiltEstInst
        '
        Me.cboFiltEstInst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFiltEstInst.Location = New System.Drawing.Point(105, 39)
        Me.cboFiltEstInst.Margin = New System.Windows.Forms.Padding(1)
        Me.cboFiltEstInst.Name = "cboFiltEstInst"
        Me.cboFiltEstInst.Size = New System.Drawing.Size(100, 21)
        Me.cboFiltEstInst.TabIndex = 3
        '
        'mskHoraFim
        '
        Me.mskHoraFim.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.mskHoraFim.Location = New System.Drawing.Point(303, 38)
        Me.mskHoraFim.Margin = New System.Windows.Forms.Padding(1)
        Me.mskHoraFim.Name = "mskHoraFim"
        Me.mskHoraFim.Size = New System.Drawing.Size(82, 20)
        Me.mskHoraFim.TabIndex = 8
        Me.mskHoraFim.Visible = False
        '
        'mskHoraInicio
        '
        Me.mskHoraInicio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.mskHoraInicio.Location = New System.Drawing.Point(387, 38)
        Me.mskHoraInicio.Margin = New System.Windows.Forms.Padding(1)
        Me.mskHoraInicio.Name = "mskHoraInicio"
        Me.mskHoraInicio.Size = New System.Drawing.Size(82, 20)
        Me.mskHoraInicio.TabIndex = 9
        Me.mskHoraInicio.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(225, 42)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Local da Prova:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label2.Visible = False
        '
        'lblAux
        '
        Me.lblAux.AutoSize = True
        Me.lblAux.Location = New System.Drawing.Point(21, 42)
        Me.lblAux.Margin = New System.Windows.Forms.Padding(0)
        Me.lblAux.Name = "lblAux"
        Me.lblAux.Size = New System.Drawing.Size(82, 13)
        Me.lblAux.TabIndex = 2
        Me.lblAux.Text = "Estado/Instituição"
        Me.lblAux.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dtpOrigem
        '
        Me.dtpOrigem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dtpOrigem.Location = New System.Drawing.Point(569, 16)
        Me.dtpOrigem.Margin = New System.Windows.Forms.Padding(1)
        Me.dtpOrigem.Name = "dtpOrigem"
        Me.dtpOrigem.Size = New System.Drawing.Size(113, 21)
        Me.dtpOrigem.TabIndex = 11
        '
        'dtpFuncao
        '
        Me.dtpFuncao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dtpFuncao.Location = New System.Drawing.Point(105, 16)
        Me.dtpFuncao.Margin = New System.Windows.Forms.Padding(1)
        Me.dtpFuncao.Name = "dtpFuncao"
        Me.dtpFuncao.Size = New System.Drawing.Size(100, 21)
        Me.dtpFuncao.TabIndex = 1
        '
        'txtFiltroCur
        '
        Me.txtFiltroCur.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtFiltroCur.Location = New System.Drawing.Point(303, 16)
        Me.txtFiltroCur.Margin = New System.Windows.Forms.Padding(1)
        Me.txtFiltroCur.Name = "txtFiltroCur"
        Me.txtFiltroCur.Size = New System.Drawing.Size(82, 20)
        Me.txtFiltroCur.TabIndex = 5
        '
        'mskDataInicio
        '
        Me.mskDataInicio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.mskDataInicio.Location = New System.Drawing.Point(387, 16)
        Me.mskDataInicio.Margin = New System.Windows.Forms.Padding(1)
        Me.mskDataInicio.Name = "mskDataInicio"
        Me.mskDataInicio.Size = New System.Drawing.Size(82, 20)
        Me.mskDataInicio.TabIndex = 6
        '
        'lblDataInicio
        '
        Me.lblDataInicio.AutoSize = True
        Me.lblDataInicio.Location = New System.Drawing.Point(232, 19)
        Me.lblDataInicio.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDataInicio.Name = "lblDataInicio"
        Me.lblDataInicio.Size = New System.Drawing.Size(70, 13)
        Me.lblDataInicio.TabIndex = 4
        Me.lblDataInicio.Text = "Data Entrega:"
        Me.lblDataInicio.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblOrigem
        '
        Me.lblOrigem.AutoSize = True
        Me.lblOrigem.Location = New System.Drawing.Point(15, 19)
        Me.lblOrigem.Margin = New System.Windows.Forms.Padding(0)
        Me.lblOrigem.Name = "lblOrigem"
        Me.lblOrigem.Size = New System.Drawing.Size(89, 13)
        Me.lblOrigem.TabIndex = 0
        Me.lblOrigem.Text = "Número Gripes:"
        Me.lblOrigem.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'mskDataFim
        '
        Me.mskDataFim.AutoSize = True
        Me.mskDataFim.Location = New System.Drawing.Point(470, 19)
        Me.mskDataFim.Margin = New System.Windows.Forms.Padding(0)
        Me.mskDataFim.Name = "mskDataFim"
        Me.mskDataFim.Size = New System.Drawing.Size(97, 13)
        Me.mskDataFim.TabIndex = 10
        Me.mskDataFim.Text = "Data Fim Períódo:"
        Me.mskDataFim.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'grdResults
        '
        Me.grdResults.AllowMoveRows = False
        Me.grdResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdResults.Location = New System.Drawing.Point(0, 65)
        Me.grdResults.Name = "trwHistGripes"
        Me.grdResults.ShowLineNumbers = True
        Me.grdResults.Size = New System.Drawing.Size(687, 174)
        Me.grdResults.TabIndex = 1
        '
        'lblIncricaoAberta
        '
        Me.lblIncricaoAberta.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblIncricaoAberta.Font = New System.Drawing.Font("Lucida Console", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIncricaoAberta.ForeColor = System.Drawing.Color.Gray
        Me.lblIncricaoAberta.Location = New System.Drawing.Point(143, 430)
        Me.lblIncricaoAberta.Margin = New System.Windows.Forms.Padding(0)
        Me.lblIncricaoAberta.Name = "lblIncricaoAberta"
        Me.lblIncricaoAberta.Size = New System.Drawing.Size(412, 31)
        Me.lblIncricaoAberta.TabIndex = 42
        Me.lblIncricaoAberta.Text = "Pelo fato de existir Inscrições em aberto nos editais não foram entregues o que o" & _
            " aluno optou."
        Me.lblIncricaoAberta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlLinhaCima
        '
        Me.pnlLinhaCima.Controls.Add(Me.bvCurso)
        Me.pnlLinhaCima.Controls.Add(Me.btnLimpar)
        Me.pnlLinhaCima.Controls.Add(Me.btnGravar)
        Me.pnlLinhaCima.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlLinhaCima.Location = New System.Drawing.Point(0, 533)
        Me.pnlLinhaCima.Name = "pnlLinhaCima"
        Me.pnlLinhaCima.Padding = New System.Windows.Forms.Padding(0)
        Me.pnlLinhaCima.Size = New System.Drawing.Size(699, 42)
        Me.pnlLinhaCima.TabIndex = 43
        Me.pnlLinhaCima.TabStop = False
        '
        'btnLimpar
        '
        Me.btnLimpar.Location = New System.Drawing.Point(505, 12)
        Me.btnLimpar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnLimpar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnLimpar.Name = "btnLimpar"
        Me.btnLimpar.TabIndex = 0
        '
        'btnGravar
        '
        Me.btnGravar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnGravar.Location = New System.Drawing.Point(633, 12)
        Me.btnGravar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnGravar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnGravar.Name = "btnGravar"
        Me.btnGravar.TabIndex = 2
        '
        'lblCod
        '
        Me.lblCod.AutoSize = True
        Me.lblCod.Location = New System.Drawing.Point(295, 250)
        Me.lblCod.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCod.Name = "lblCod"
        Me.lblCod.Size = New System.Drawing.Size(59, 13)
        Me.lblCod.TabIndex = 31
        Me.lblCod.Text = "Observação:"
        Me.lblCod.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCod.Visible = False
        '
        'lblCurso
        '
        Me.lblCurso.Location = New System.Drawing.Point(3, 200)
        Me.lblCurso.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCurso.Name = "lblCurso"
        Me.lblCurso.Size = New System.Drawing.Size(103, 19)
        Me.lblCurso.TabIndex = 20
        Me.lblCurso.Text = "Data Inscrição:"
        Me.lblCurso.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'bpNroLista
        '
        Me.bpNroLista.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.bpNroLista.Location = New System.Drawing.Point(9, 246)
        Me.bpNroLista.Margin = New System.Windows.Forms.Padding(0)
        Me.bpNroLista.Name = "bpNroLista"
        Me.bpNroLista.Size = New System.Drawing.Size(97, 19)
        Me.bpNroLista.TabIndex = 25
        Me.bpNroLista.Text = "Usu.Atendimento"
        Me.bpNroLista.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'stxtOriMun
        '
        Me.stxtOriMun.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.stxtOriMun.Location = New System.Drawing.Point(-33, 178)
        Me.stxtOriMun.Margin = New System.Windows.Forms.Padding(0)
        Me.stxtOriMun.Name = "stxtOriMun"
        Me.stxtOriMun.Size = New System.Drawing.Size(139, 19)
        Me.stxtOriMun.TabIndex = 16
        Me.stxtOriMun.Text = "Nro Impresso(s) Nota:"
        Me.stxtOriMun.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'bpEstado
        '
        Me.bpEstado.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.bpEstado.Location = New System.Drawing.Point(15, 156)
        Me.bpEstado.Margin = New System.Windows.Forms.Padding(0)
        Me.bpEstado.Name = "bpEstado"
        Me.bpEstado.Size = New System.Drawing.Size(91, 19)
        Me.bpEstado.TabIndex = 12
        Me.bpEstado.Text = "Ano Conc.:"
        Me.bpEstado.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'bpTipoGripe
        '
        Me.bpTipoGripe.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.bpTipoGripe.Location = New System.Drawing.Point(480, 109)
        Me.bpTipoGripe.Margin = New System.Windows.Forms.Padding(0)
        Me.bpTipoGripe.Name = "bpTipoGripe"
        Me.bpTipoGripe.Size = New System.Drawing.Size(40, 19)
        Me.bpTipoGripe.TabIndex = 40
        Me.bpTipoGripe.Text = "Nivel:"
        '
        'bpNroImpresso
        '
        Me.bpNroImpresso.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.bpNroImpresso.Location = New System.Drawing.Point(0, 270)
        Me.bpNroImpresso.Margin = New System.Windows.Forms.Padding(0)
        Me.bpNroImpresso.Name = "bpNroImpresso"
        Me.bpNroImpresso.Size = New System.Drawing.Size(106, 19)
        Me.bpNroImpresso.TabIndex = 34
        Me.bpNroImpresso.Text = "Status Disp."
        Me.bpNroImpresso.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDataEntrega
        '
        Me.lblDataEntrega.AutoSize = True
        Me.lblDataEntrega.Location = New System.Drawing.Point(278, 203)
        Me.lblDataEntrega.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDataEntrega.Name = "lblDataEntrega"
        Me.lblDataEntrega.Size = New System.Drawing.Size(76, 13)
        Me.lblDataEntrega.TabIndex = 27
        Me.lblDataEntrega.Text = "Data do Edital:"
        Me.lblDataEntrega.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'bpNumLista
        '
        Me.bpNumLista.Location = New System.Drawing.Point(27, 222)
        Me.bpNumLista.Margin = New System.Windows.Forms.Padding(0)
        Me.bpNumLista.Name = "bpNumLista"
        Me.bpNumLista.Size = New System.Drawing.Size(79, 19)
        Me.bpNumLista.TabIndex = 23
        Me.bpNumLista.Text = "Data Lista:"
        Me.bpNumLista.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'stxtOrigem
        '
        Me.stxtOrigem.AutoSize = True
        Me.stxtOrigem.Location = New System.Drawing.Point(286, 227)
        Me.stxtOrigem.Margin = New System.Windows.Forms.Padding(0)
        Me.stxtOrigem.Name = "stxtOrigem"
        Me.stxtOrigem.Size = New System.Drawing.Size(68, 13)
        Me.stxtOrigem.TabIndex = 29
        Me.stxtOrigem.Text = "Tipo Fatiamento:"
        Me.stxtOrigem.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'bpImportacaoGripe
        '
        Me.bpImportacaoGripe.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.bpImportacaoGripe.Location = New System.Drawing.Point(15, 134)
        Me.bpImportacaoGripe.Margin = New System.Windows.Forms.Padding(0)
        Me.bpImportacaoGripe.Name = "bpImportacaoGripe"
        Me.bpImportacaoGripe.Size = New System.Drawing.Size(91, 19)
        Me.bpImportacaoGripe.TabIndex = 8
        Me.bpImportacaoGripe.Text = "Nota Est:"
        Me.bpImportacaoGripe.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'bpUsuarioSolicitante
        '
        Me.bpUsuarioSolicitante.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.bpUsuarioSolicitante.Location = New System.Drawing.Point(39, 112)
        Me.bpUsuarioSolicitante.Margin = New System.Windows.Forms.Padding(0)
        Me.bpUsuarioSolicitante.Name = "bpUsuarioSolicitante"
        Me.bpUsuarioSolicitante.Size = New System.Drawing.Size(67, 19)
        Me.bpUsuarioSolicitante.TabIndex = 4
        Me.bpUsuarioSolicitante.Text = "Dict Nota:"
        Me.bpUsuarioSolicitante.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCota
        '
        Me.lblCota.Location = New System.Drawing.Point(39, 27)
        Me.lblCota.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCota.Name = "lblCota"
        Me.lblCota.Size = New System.Drawing.Size(67, 19)
        Me.lblCota.TabIndex = 2
        Me.lblCota.Text = "Titulo Conc.:"
        Me.lblCota.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblEvento
        '
        Me.lblEvento.Location = New System.Drawing.Point(39, 3)
        Me.lblEvento.Margin = New System.Windows.Forms.Padding(0)
        Me.lblEvento.Name = "lblEvento"
        Me.lblEvento.Size = New System.Drawing.Size(67, 19)
        Me.lblEvento.TabIndex = 0
        Me.lblEvento.Text = "Conc/Est:"
        Me.lblEvento.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(449, 247)
        Me.txtEmail.Margin = New System.Windows.Forms.Padding(1)
        Me.txtEmail.MaxLength = 30
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(26, 20)
        Me.txtEmail.TabIndex = 33
        Me.txtEmail.Visible = False
        '
        'pnlMeio
        '
        Me.pnlMeio.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMeio.Controls.Add(Me.grdResults)
        Me.pnlMeio.Controls.Add(Me.pnlAux)
        Me.pnlMeio.Location = New System.Drawing.Point(6, 294)
        Me.pnlMeio.Name = "pnlMeio"
        Me.pnlMeio.Size = New System.Drawing.Size(687, 239)
        Me.pnlMeio.TabIndex = 45
        '
        'ReportForm
        '
        Me.AcceptButton = Me.btnLimpar
        Me.CancelButton = Me.btnGravar
        Me.ClientSize = New System.Drawing.Size(699, 575)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.lblIncricaoAberta)
        Me.Controls.Add(Me.txtObservacao)
        Me.Controls.Add(Me.chkArquiva)
        Me.Controls.Add(Me.cboEstagio)
        Me.Controls.Add(Me.btnAddMultiCurso)
        Me.Controls.Add(Me.bpImpresso)
        Me.Controls.Add(Me.txtNumImpresso)
        Me.Controls.Add(Me.txtEstado)
        Me.Controls.Add(Me.bpGripe)
        Me.Controls.Add(Me.clbTipNivelAnoDesej)
        Me.Controls.Add(Me.rbPaiNaoNaoConhec)
        Me.Controls.Add(Me.rbPaiNaoDevido)
        Me.Controls.Add(Me.cboPais)
        Me.Controls.Add(Me.cboEstado)
        Me.Controls.Add(Me.mskDataEntrega)
        Me.Controls.Add(Me.mskDataInscricao)
        Me.Controls.Add(Me.cboFuncao)
        Me.Controls.Add(Me.nudNumNotaConcEstInt)
        Me.Controls.Add(Me.bpNumNotaConc)
        Me.Controls.Add(Me.txtConetudo)
        Me.Controls.Add(Me.nudNumNotaDico)
        Me.Controls.Add(Me.bpNumNotaDico)
        Me.Controls.Add(Me.txtCpfCNPJ)
        Me.Controls.Add(Me.nudNumNotaConc)
        Me.Controls.Add(Me._fieldsCheckList)
        Me.Controls.Add(Me.txtSTDic)
        Me.Controls.Add(Me.nudCodEstadoUF)
        Me.Controls.Add(Me.txtNumImpressos)
        Me.Controls.Add(Me.pnlLinhaCima)
        Me.Controls.Add(Me.lblCod)
        Me.Controls.Add(Me.lblCurso)
        Me.Controls.Add(Me.bpNroLista)
        Me.Controls.Add(Me.stxtOriMun)
        Me.Controls.Add(Me.bpEstado)
        Me.Controls.Add(Me.bpTipoGripe)
        Me.Controls.Add(Me.bpNroImpresso)
        Me.Controls.Add(Me.lblDataEntrega)
        Me.Controls.Add(Me.bpNumLista)
        Me.Controls.Add(Me.stxtOrigem)
        Me.Controls.Add(Me.bpImportacaoGripe)
        Me.Controls.Add(Me.bpUsuarioSolicitante)
        Me.Controls.Add(Me.lblCota)
        Me.Controls.Add(Me.lblEvento)
        Me.Controls.Add(Me.pnlMeio)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "ReportForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Manutenção de Lista Nota"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlAux.ResumeLayout(False)
        Me.pnlAux.PerformLayout()
        CType(Me.grdResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLinhaCima.ResumeLayout(False)
        Me.pnlLinhaCima.PerformLayout()
        Me.pnlMeio.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region
    ' Controls InitializeComponent creates, declared here (no file declared them).
    Friend WithEvents btnAddMultiCurso As System.Windows.Forms.Button
    Friend WithEvents bvCurso As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents txtObservacao As System.Windows.Forms.TextBox
    Friend WithEvents chkArquiva As NORRARA.Visual.CheckBox
    Friend WithEvents cboEstagio As System.Windows.Forms.ComboBox
    Friend WithEvents bpImpresso As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents txtNumImpresso As System.Windows.Forms.TextBox
    Friend WithEvents txtEstado As System.Windows.Forms.TextBox
    Friend WithEvents bpGripe As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents clbTipNivelAnoDesej As System.Windows.Forms.CheckedListBox
    Friend WithEvents rbPaiNaoNaoConhec As System.Windows.Forms.RadioButton
    Friend WithEvents rbPaiNaoDevido As System.Windows.Forms.RadioButton
    Friend WithEvents cboPais As System.Windows.Forms.ComboBox
    Friend WithEvents cboEstado As System.Windows.Forms.ComboBox
    Friend WithEvents mskDataEntrega As System.Windows.Forms.DateTimePicker
    Friend WithEvents mskDataInscricao As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboFuncao As System.Windows.Forms.ComboBox
    Friend WithEvents nudNumNotaConcEstInt As NORRARA.Visual.TextBox
    Friend WithEvents bpNumNotaConc As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents txtConetudo As System.Windows.Forms.TextBox
    Friend WithEvents nudNumNotaDico As NORRARA.Visual.TextBox
    Friend WithEvents bpNumNotaDico As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents txtCpfCNPJ As System.Windows.Forms.TextBox
    Friend WithEvents nudNumNotaConc As System.Windows.Forms.ComboBox
    Friend WithEvents _fieldsCheckList As NORRARA.Visual.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtSTDic As NORRARA.Visual.TextBox
    Friend WithEvents nudCodEstadoUF As NORRARA.Visual.TextBox
    Friend WithEvents txtNumImpressos As NORRARA.Visual.TextBox
    Friend WithEvents pnlAux As System.Windows.Forms.GroupBox
    Friend WithEvents cboFiltEstInst As System.Windows.Forms.ComboBox
    Friend WithEvents mskHoraFim As System.Windows.Forms.DateTimePicker
    Friend WithEvents mskHoraInicio As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblAux As System.Windows.Forms.Label
    Friend WithEvents dtpOrigem As System.Windows.Forms.ComboBox
    Friend WithEvents dtpFuncao As System.Windows.Forms.ComboBox
    Friend WithEvents txtFiltroCur As System.Windows.Forms.DateTimePicker
    Friend WithEvents mskDataInicio As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDataInicio As System.Windows.Forms.Label
    Friend WithEvents lblOrigem As System.Windows.Forms.Label
    Friend WithEvents mskDataFim As System.Windows.Forms.Label
    Friend WithEvents grdResults As NORRARA.Visual.FlexGrid
    Friend WithEvents lblIncricaoAberta As System.Windows.Forms.Label
    Friend WithEvents pnlLinhaCima As System.Windows.Forms.GroupBox
    Friend WithEvents btnLimpar As NORRARA.Visual.ButtonConsultar
    Friend WithEvents btnGravar As NORRARA.Visual.ButtonFechar
    Friend WithEvents lblCod As System.Windows.Forms.Label
    Friend WithEvents lblCurso As System.Windows.Forms.Label
    Friend WithEvents bpNroLista As NORRARA.Visual.LinkLabel
    Friend WithEvents stxtOriMun As NORRARA.Visual.LinkLabel
    Friend WithEvents bpEstado As NORRARA.Visual.LinkLabel
    Friend WithEvents bpTipoGripe As NORRARA.Visual.LinkLabel
    Friend WithEvents bpNroImpresso As NORRARA.Visual.LinkLabel
    Friend WithEvents lblDataEntrega As System.Windows.Forms.Label
    Friend WithEvents bpNumLista As System.Windows.Forms.Label
    Friend WithEvents stxtOrigem As System.Windows.Forms.Label
    Friend WithEvents bpImportacaoGripe As NORRARA.Visual.LinkLabel
    Friend WithEvents bpUsuarioSolicitante As NORRARA.Visual.LinkLabel
    Friend WithEvents lblCota As System.Windows.Forms.Label
    Friend WithEvents lblEvento As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents pnlMeio As System.Windows.Forms.Panel
    ' Controls the code pieces use (other versions of this screen): created in InitializeComponent, not placed
    ' Each version's names for the same controls were joined to one name (renamed in the pieces): the six
    ' criteria boxes txtCompanyCode .. txtSearchText (by the criteria key written beside each), the period
    ' dtp1/dtp2, the column list _fieldsCheckList (ListView1) and the grid grdResults (the designer's only ones).
    Friend WithEvents btnFilter1 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents btnFilter2 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents btnFilter3 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents btnNumber As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents lnkFilter1 As NORRARA.Visual.LinkLabel
    Friend WithEvents lnkFilter2 As NORRARA.Visual.LinkLabel
    Friend WithEvents lnkFilter3 As NORRARA.Visual.LinkLabel
    Friend WithEvents lnkNumber As NORRARA.Visual.LinkLabel
    Friend WithEvents txtFilter2 As NORRARA.Visual.TextBox
    Friend WithEvents txtFilter3 As NORRARA.Visual.TextBox
    Friend WithEvents txtNumber As NORRARA.Visual.TextBox
    Friend WithEvents txtValue As NORRARA.Visual.TextBox
    Friend WithEvents _choiceButton As System.Windows.Forms.Button
    Friend WithEvents _groupCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents chkDetailed As System.Windows.Forms.CheckBox
    Friend WithEvents DFChkTotal As System.Windows.Forms.CheckBox
    Friend WithEvents lstCategories As System.Windows.Forms.CheckedListBox
    Friend WithEvents _filterComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _layoutComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _modeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _optionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents cboActive As System.Windows.Forms.ComboBox
    Friend WithEvents cboArea As System.Windows.Forms.ComboBox
    Friend WithEvents cboCollections As System.Windows.Forms.ComboBox
    Friend WithEvents cboDateType As System.Windows.Forms.ComboBox
    Friend WithEvents cboDays As System.Windows.Forms.ComboBox
    Friend WithEvents cboGrace As System.Windows.Forms.ComboBox
    Friend WithEvents cboOrdenado As System.Windows.Forms.ComboBox
    Friend WithEvents cboPesquisar As System.Windows.Forms.ComboBox
    Friend WithEvents cboPrecedence As System.Windows.Forms.ComboBox
    Friend WithEvents cboReport As System.Windows.Forms.ComboBox
    Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents CmbProdutos As System.Windows.Forms.ComboBox
    Friend WithEvents CmbTipos As System.Windows.Forms.ComboBox
    Friend WithEvents DetailOptionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents PatternComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ctlDetalhe1 As System.Windows.Forms.Control
    Friend WithEvents ctlDetalhe2 As System.Windows.Forms.Control
    Friend WithEvents ctlDetalhe3 As System.Windows.Forms.Control
    Friend WithEvents DetailEndPicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents DetailStartPicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents EntryEndPicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EntryStartPicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _filterLabel As System.Windows.Forms.Label
    Friend WithEvents _modeLabel As System.Windows.Forms.Label
    Friend WithEvents _optionLabel As System.Windows.Forms.Label
    Friend WithEvents _secondaryLabel As System.Windows.Forms.Label
    Friend WithEvents lblFiltroA As System.Windows.Forms.Label
    Friend WithEvents lblFiltroB As System.Windows.Forms.Label
    Friend WithEvents ExactMatchRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents _choiceTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DFOptVinculo As System.Windows.Forms.TextBox
    Friend WithEvents DFTxtAgencia As System.Windows.Forms.TextBox
    Friend WithEvents DFTxtBanco As System.Windows.Forms.TextBox
    Friend WithEvents ItemsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents LookupDescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents SecondaryDescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents txtCompanyCode As NORRARA.Visual.TextBox
    Friend WithEvents txtFiltro As System.Windows.Forms.TextBox
    Friend WithEvents txtFiltroA As System.Windows.Forms.TextBox
    Friend WithEvents txtFiltroB As System.Windows.Forms.TextBox
    Friend WithEvents txtFiltroC As System.Windows.Forms.TextBox
    Friend WithEvents txtFirstValue As System.Windows.Forms.ComboBox
    Friend WithEvents txtLinkedCode As System.Windows.Forms.TextBox
    Friend WithEvents txtPesquisa As System.Windows.Forms.TextBox
    Friend WithEvents txtSearchText As System.Windows.Forms.TextBox
    Friend WithEvents txtSecondaryLinkedCode As System.Windows.Forms.TextBox
    Friend WithEvents txtSecondValue As System.Windows.Forms.ComboBox
    Friend WithEvents txtSelection As System.Windows.Forms.TextBox
End Class
