<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsForm
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: O procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me._hintTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.txtComentario = New NORRARA.Visual.WinForms.TextBox()
        Me.txtClienteNome = New System.Windows.Forms.TextBox()
        Me.btnPesqCliente = New NORRARA.Visual.WinForms.ButtonPesqRapida()
        Me.txtClienteCodigo = New NORRARA.Visual.WinForms.TextBox()
        Me.btnPesqCodigo = New NORRARA.Visual.WinForms.ButtonPesqRapida()
        Me.txtCodigo = New NORRARA.Visual.WinForms.TextBox()
        Me.dtpValidade = New System.Windows.Forms.DateTimePicker()
        Me.dtpInicio = New System.Windows.Forms.DateTimePicker()
        Me.tabPrincipal = New System.Windows.Forms.TabControl()
        Me.tabItens = New System.Windows.Forms.TabPage()
        Me.grdItens = New NORRARA.Visual.WinForms.Grid.FlexGrid()
        Me.tabDados = New System.Windows.Forms.TabPage()
        Me.grpDados = New System.Windows.Forms.GroupBox()
        Me.lblAviso = New System.Windows.Forms.Label()
        Me.lblContato = New System.Windows.Forms.Label()
        Me.txtContato = New NORRARA.Visual.WinForms.TextBox()
        Me.lblComentario = New System.Windows.Forms.Label()
        Me.lblInicio = New System.Windows.Forms.Label()
        Me.tabObservacoes = New System.Windows.Forms.TabPage()
        Me.txtObservacoes = New System.Windows.Forms.TextBox()
        Me.rdbSemImposto = New System.Windows.Forms.RadioButton()
        Me.rdbComImposto = New System.Windows.Forms.RadioButton()
        Me.txtTotalPerc = New System.Windows.Forms.TextBox()
        Me.lblImposto = New System.Windows.Forms.Label()
        Me.lblTabela = New System.Windows.Forms.Label()
        Me.lblTotalPerc = New System.Windows.Forms.Label()
        Me.grpBotoes = New System.Windows.Forms.GroupBox()
        Me.btnBloquear = New NORRARA.Visual.WinForms.ButtonBloquear()
        Me.btnFechar = New NORRARA.Visual.WinForms.ButtonFechar()
        Me.btnGravar = New NORRARA.Visual.WinForms.ButtonGravar()
        Me.btnNovo = New NORRARA.Visual.WinForms.ButtonNovo()
        Me.btnExcluir = New NORRARA.Visual.WinForms.ButtonExcluir()
        Me.btnPrimeiro = New NORRARA.Visual.WinForms.ButtonMovePrimeiro()
        Me.btnAnterior = New NORRARA.Visual.WinForms.ButtonMoveAnterior()
        Me.btnProximo = New NORRARA.Visual.WinForms.ButtonMoveProximo()
        Me.btnUltimo = New NORRARA.Visual.WinForms.ButtonMoveUltimo()
        Me.btnImprimir = New NORRARA.Visual.WinForms.ButtonImprimir()
        Me.btnVisImpressao = New NORRARA.Visual.WinForms.ButtonVisImpressao()
        Me.imgSinal = New NORRARA.Visual.WinForms.ImageSinal()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.lnkCliente = New NORRARA.Visual.WinForms.LinkLabel()
        Me.lblValidade = New System.Windows.Forms.Label()
        Me.lblCodigo = New System.Windows.Forms.Label()
        Me.cboModelo = New System.Windows.Forms.ComboBox()
        Me.lblModelo = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.cboTabela = New System.Windows.Forms.ComboBox()
        Me.chkReferencia = New System.Windows.Forms.CheckBox()
        Me.chkReservado = New System.Windows.Forms.CheckBox()
        Me.tabPrincipal.SuspendLayout()
        Me.tabItens.SuspendLayout()
        CType(Me.grdItens, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDados.SuspendLayout()
        Me.grpDados.SuspendLayout()
        Me.tabObservacoes.SuspendLayout()
        Me.grpBotoes.SuspendLayout()
        CType(Me.imgSinal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtTotal
        '
        Me.txtTotal.AcceptsReturn = True
        Me.txtTotal.BackColor = System.Drawing.SystemColors.Control
        Me.txtTotal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTotal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTotal.Location = New System.Drawing.Point(585, 10)
        Me.txtTotal.Margin = New System.Windows.Forms.Padding(1)
        Me.txtTotal.MaxLength = 10
        Me.txtTotal.Name = ResourceStrings.Lookup(735102236)
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTotal.Size = New System.Drawing.Size(82, 20)
        Me.txtTotal.TabIndex = 5
        Me.txtTotal.TabStop = False
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtComentario
        '
        Me.txtComentario.CaracterEspecialPermitir = String.Empty
        Me.txtComentario.Location = New System.Drawing.Point(123, 36)
        Me.txtComentario.Margin = New System.Windows.Forms.Padding(1)
        Me.txtComentario.MaxLength = 15
        Me.txtComentario.Name = ResourceStrings.Lookup(735101044)
        Me.txtComentario.Size = New System.Drawing.Size(167, 20)
        Me.txtComentario.TabIndex = 9
        Me.txtComentario.TipoDados = NORRARA.Visual.WinForms.TiposDadosForms.FFNumerico
        '
        'txtClienteNome
        '
        Me.txtClienteNome.AcceptsReturn = True
        Me.txtClienteNome.BackColor = System.Drawing.SystemColors.Control
        Me.txtClienteNome.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtClienteNome.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtClienteNome.Location = New System.Drawing.Point(234, 54)
        Me.txtClienteNome.Margin = New System.Windows.Forms.Padding(1)
        Me.txtClienteNome.MaxLength = 0
        Me.txtClienteNome.Multiline = True
        Me.txtClienteNome.Name = ResourceStrings.Lookup(735101020)
        Me.txtClienteNome.ReadOnly = True
        Me.txtClienteNome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtClienteNome.Size = New System.Drawing.Size(433, 20)
        Me.txtClienteNome.TabIndex = 11
        Me.txtClienteNome.TabStop = False
        '
        'btnPesqCliente
        '
        Me.btnPesqCliente.BackColor = System.Drawing.SystemColors.Control
        Me.btnPesqCliente.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPesqCliente.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPesqCliente.Image = CType(resources.GetObject(ResourceStrings.Lookup(735059219)), System.Drawing.Image)
        Me.btnPesqCliente.Location = New System.Drawing.Point(212, 53)
        Me.btnPesqCliente.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPesqCliente.Name = ResourceStrings.Lookup(735059700)
        Me.btnPesqCliente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPesqCliente.Size = New System.Drawing.Size(21, 21)
        Me.btnPesqCliente.TabIndex = 10
        Me.btnPesqCliente.TabStop = False
        Me.btnPesqCliente.UseVisualStyleBackColor = False
        '
        'txtClienteCodigo
        '
        Me.txtClienteCodigo.CaracterEspecialPermitir = String.Empty
        Me.txtClienteCodigo.Location = New System.Drawing.Point(129, 54)
        Me.txtClienteCodigo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtClienteCodigo.MaxLength = 10
        Me.txtClienteCodigo.Name = ResourceStrings.Lookup(735102710)
        Me.txtClienteCodigo.Size = New System.Drawing.Size(82, 20)
        Me.txtClienteCodigo.TabIndex = 9
        Me.txtClienteCodigo.TipoDados = NORRARA.Visual.WinForms.TiposDadosForms.FFAlfanumerico
        '
        'btnPesqCodigo
        '
        Me.btnPesqCodigo.BackColor = System.Drawing.SystemColors.Control
        Me.btnPesqCodigo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPesqCodigo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPesqCodigo.Image = CType(resources.GetObject(ResourceStrings.Lookup(735102692)), System.Drawing.Image)
        Me.btnPesqCodigo.Location = New System.Drawing.Point(446, 9)
        Me.btnPesqCodigo.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPesqCodigo.Name = ResourceStrings.Lookup(735102667)
        Me.btnPesqCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPesqCodigo.Size = New System.Drawing.Size(21, 21)
        Me.btnPesqCodigo.TabIndex = 2
        Me.btnPesqCodigo.TabStop = False
        Me.btnPesqCodigo.UseVisualStyleBackColor = False
        '
        'txtCodigo
        '
        Me.txtCodigo.BackColor = System.Drawing.SystemColors.Control
        Me.txtCodigo.CaracterEspecialPermitir = String.Empty
        Me.txtCodigo.Location = New System.Drawing.Point(129, 10)
        Me.txtCodigo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtCodigo.MaxLength = 50
        Me.txtCodigo.Name = ResourceStrings.Lookup(735100998)
        Me.txtCodigo.ReadOnly = True
        Me.txtCodigo.Size = New System.Drawing.Size(316, 20)
        Me.txtCodigo.TabIndex = 1
        Me.txtCodigo.TabStop = False
        Me.txtCodigo.TipoDados = NORRARA.Visual.WinForms.TiposDadosForms.FFAfabetico
        '
        'dtpValidade
        '
        Me.dtpValidade.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpValidade.Location = New System.Drawing.Point(129, 122)
        Me.dtpValidade.Margin = New System.Windows.Forms.Padding(1)
        Me.dtpValidade.Name = ResourceStrings.Lookup(735102628)
        Me.dtpValidade.Size = New System.Drawing.Size(82, 20)
        Me.dtpValidade.TabIndex = 19
        '
        'dtpInicio
        '
        Me.dtpInicio.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpInicio.Location = New System.Drawing.Point(582, 14)
        Me.dtpInicio.Margin = New System.Windows.Forms.Padding(1)
        Me.dtpInicio.Name = ResourceStrings.Lookup(735102514)
        Me.dtpInicio.Size = New System.Drawing.Size(82, 20)
        Me.dtpInicio.TabIndex = 8
        '
        'tabPrincipal
        '
        Me.tabPrincipal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabPrincipal.Controls.Add(Me.tabItens)
        Me.tabPrincipal.Controls.Add(Me.tabDados)
        Me.tabPrincipal.Controls.Add(Me.tabObservacoes)
        Me.tabPrincipal.ItemSize = New System.Drawing.Size(42, 18)
        Me.tabPrincipal.Location = New System.Drawing.Point(6, 147)
        Me.tabPrincipal.Name = ResourceStrings.Lookup(735102609)
        Me.tabPrincipal.SelectedIndex = 2
        Me.tabPrincipal.Size = New System.Drawing.Size(732, 333)
        Me.tabPrincipal.TabIndex = 23
        '
        'tabItens
        '
        Me.tabItens.Controls.Add(Me.grdItens)
        Me.tabItens.Location = New System.Drawing.Point(4, 22)
        Me.tabItens.Name = ResourceStrings.Lookup(735102591)
        Me.tabItens.Size = New System.Drawing.Size(724, 307)
        Me.tabItens.TabIndex = 0
        Me.tabItens.Text = ResourceStrings.Lookup(735083178)
        '
        'grdItens
        '
        Me.grdItens.AllowMoveRows = False
        Me.grdItens.AllowSortColumns = False
        Me.grdItens.AllowUserToResizeRows = False
        Me.grdItens.AlternateBackColor1 = System.Drawing.SystemColors.Window
        Me.grdItens.AlternateBackColor2 = System.Drawing.Color.Empty
        Me.grdItens.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdItens.BackgroundColor = System.Drawing.Color.White
        Me.grdItens.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.grdItens.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.grdItens.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font(ResourceStrings.Lookup(735063182), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdItens.DefaultCellStyle = DataGridViewCellStyle1
        Me.grdItens.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdItens.GridColor = System.Drawing.SystemColors.ControlLight
        Me.grdItens.Location = New System.Drawing.Point(0, 0)
        Me.grdItens.LockChangeEvent = False
        Me.grdItens.MultiSelect = False
        Me.grdItens.Name = ResourceStrings.Lookup(735102563)
        Me.grdItens.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font(ResourceStrings.Lookup(735063182), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.GrayText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdItens.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdItens.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.grdItens.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdItens.ShowLineNumbers = True
        Me.grdItens.Size = New System.Drawing.Size(724, 307)
        Me.grdItens.StandardTab = True
        Me.grdItens.TabIndex = 0
        '
        'tabDados
        '
        Me.tabDados.Controls.Add(Me.grpDados)
        Me.tabDados.Location = New System.Drawing.Point(4, 22)
        Me.tabDados.Name = ResourceStrings.Lookup(735102542)
        Me.tabDados.Size = New System.Drawing.Size(724, 307)
        Me.tabDados.TabIndex = 1
        Me.tabDados.Text = ResourceStrings.Lookup(735053442)
        '
        'grpDados
        '
        Me.grpDados.BackColor = System.Drawing.SystemColors.Control
        Me.grpDados.Controls.Add(Me.lblAviso)
        Me.grpDados.Controls.Add(Me.lblContato)
        Me.grpDados.Controls.Add(Me.txtComentario)
        Me.grpDados.Controls.Add(Me.txtContato)
        Me.grpDados.Controls.Add(Me.lblComentario)
        Me.grpDados.Controls.Add(Me.dtpInicio)
        Me.grpDados.Controls.Add(Me.lblInicio)
        Me.grpDados.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpDados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpDados.Location = New System.Drawing.Point(0, 0)
        Me.grpDados.Name = ResourceStrings.Lookup(735053421)
        Me.grpDados.Padding = New System.Windows.Forms.Padding(0)
        Me.grpDados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpDados.Size = New System.Drawing.Size(724, 307)
        Me.grpDados.TabIndex = 0
        Me.grpDados.TabStop = False
        '
        'lblAviso
        '
        Me.lblAviso.Location = New System.Drawing.Point(8, 105)
        Me.lblAviso.Name = ResourceStrings.Lookup(735100981)
        Me.lblAviso.Size = New System.Drawing.Size(713, 82)
        Me.lblAviso.TabIndex = 27
        Me.lblAviso.Text = resources.GetString(ResourceStrings.Lookup(735100966))
        '
        'lblContato
        '
        Me.lblContato.AutoSize = True
        Me.lblContato.BackColor = System.Drawing.SystemColors.Control
        Me.lblContato.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblContato.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblContato.Location = New System.Drawing.Point(58, 17)
        Me.lblContato.Margin = New System.Windows.Forms.Padding(0)
        Me.lblContato.Name = ResourceStrings.Lookup(735059817)
        Me.lblContato.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblContato.Size = New System.Drawing.Size(62, 13)
        Me.lblContato.TabIndex = 12
        Me.lblContato.Text = ResourceStrings.Lookup(735100948)
        Me.lblContato.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtContato
        '
        Me.txtContato.CaracterEspecialPermitir = String.Empty
        Me.txtContato.Location = New System.Drawing.Point(123, 14)
        Me.txtContato.Margin = New System.Windows.Forms.Padding(1)
        Me.txtContato.MaxLength = 40
        Me.txtContato.Name = ResourceStrings.Lookup(735059956)
        Me.txtContato.Size = New System.Drawing.Size(252, 20)
        Me.txtContato.TabIndex = 5
        Me.txtContato.TipoDados = NORRARA.Visual.WinForms.TiposDadosForms.FFAlfanumerico
        '
        'lblComentario
        '
        Me.lblComentario.AutoSize = True
        Me.lblComentario.BackColor = System.Drawing.SystemColors.Control
        Me.lblComentario.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblComentario.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblComentario.Location = New System.Drawing.Point(57, 39)
        Me.lblComentario.Margin = New System.Windows.Forms.Padding(0)
        Me.lblComentario.Name = ResourceStrings.Lookup(735100928)
        Me.lblComentario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblComentario.Size = New System.Drawing.Size(63, 13)
        Me.lblComentario.TabIndex = 8
        Me.lblComentario.Text = ResourceStrings.Lookup(735101416)
        Me.lblComentario.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInicio
        '
        Me.lblInicio.AutoSize = True
        Me.lblInicio.BackColor = System.Drawing.SystemColors.Control
        Me.lblInicio.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInicio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInicio.Location = New System.Drawing.Point(509, 17)
        Me.lblInicio.Margin = New System.Windows.Forms.Padding(0)
        Me.lblInicio.Name = ResourceStrings.Lookup(735102498)
        Me.lblInicio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInicio.Size = New System.Drawing.Size(72, 13)
        Me.lblInicio.TabIndex = 7
        Me.lblInicio.Text = ResourceStrings.Lookup(735102482)
        Me.lblInicio.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tabObservacoes
        '
        Me.tabObservacoes.Controls.Add(Me.txtObservacoes)
        Me.tabObservacoes.Location = New System.Drawing.Point(4, 22)
        Me.tabObservacoes.Name = ResourceStrings.Lookup(735101399)
        Me.tabObservacoes.Size = New System.Drawing.Size(724, 307)
        Me.tabObservacoes.TabIndex = 3
        Me.tabObservacoes.Text = ResourceStrings.Lookup(735060022)
        '
        'txtObservacoes
        '
        Me.txtObservacoes.AcceptsReturn = True
        Me.txtObservacoes.BackColor = System.Drawing.SystemColors.Window
        Me.txtObservacoes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtObservacoes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtObservacoes.Font = New System.Drawing.Font(ResourceStrings.Lookup(735063182), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObservacoes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtObservacoes.Location = New System.Drawing.Point(0, 0)
        Me.txtObservacoes.MaxLength = 0
        Me.txtObservacoes.Multiline = True
        Me.txtObservacoes.Name = ResourceStrings.Lookup(735066750)
        Me.txtObservacoes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtObservacoes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtObservacoes.Size = New System.Drawing.Size(724, 307)
        Me.txtObservacoes.TabIndex = 0
        '
        'rdbSemImposto
        '
        Me.rdbSemImposto.AutoSize = True
        Me.rdbSemImposto.BackColor = System.Drawing.SystemColors.Control
        Me.rdbSemImposto.Cursor = System.Windows.Forms.Cursors.Default
        Me.rdbSemImposto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbSemImposto.Location = New System.Drawing.Point(471, 124)
        Me.rdbSemImposto.Name = ResourceStrings.Lookup(735101371)
        Me.rdbSemImposto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rdbSemImposto.Size = New System.Drawing.Size(127, 17)
        Me.rdbSemImposto.TabIndex = 22
        Me.rdbSemImposto.TabStop = True
        Me.rdbSemImposto.Text = ResourceStrings.Lookup(735101343)
        Me.rdbSemImposto.UseVisualStyleBackColor = False
        '
        'rdbComImposto
        '
        Me.rdbComImposto.AutoSize = True
        Me.rdbComImposto.BackColor = System.Drawing.SystemColors.Control
        Me.rdbComImposto.Checked = True
        Me.rdbComImposto.Cursor = System.Windows.Forms.Cursors.Default
        Me.rdbComImposto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbComImposto.Location = New System.Drawing.Point(323, 124)
        Me.rdbComImposto.Name = ResourceStrings.Lookup(735101315)
        Me.rdbComImposto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rdbComImposto.Size = New System.Drawing.Size(142, 17)
        Me.rdbComImposto.TabIndex = 21
        Me.rdbComImposto.TabStop = True
        Me.rdbComImposto.Text = ResourceStrings.Lookup(735101287)
        Me.rdbComImposto.UseVisualStyleBackColor = False
        '
        'txtTotalPerc
        '
        Me.txtTotalPerc.AcceptsReturn = True
        Me.txtTotalPerc.BackColor = System.Drawing.SystemColors.Control
        Me.txtTotalPerc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTotalPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTotalPerc.Location = New System.Drawing.Point(585, 32)
        Me.txtTotalPerc.Margin = New System.Windows.Forms.Padding(1)
        Me.txtTotalPerc.MaxLength = 10
        Me.txtTotalPerc.Name = ResourceStrings.Lookup(735101254)
        Me.txtTotalPerc.ReadOnly = True
        Me.txtTotalPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTotalPerc.Size = New System.Drawing.Size(82, 20)
        Me.txtTotalPerc.TabIndex = 7
        Me.txtTotalPerc.TabStop = False
        Me.txtTotalPerc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblImposto
        '
        Me.lblImposto.AutoSize = True
        Me.lblImposto.BackColor = System.Drawing.SystemColors.Control
        Me.lblImposto.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblImposto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblImposto.Location = New System.Drawing.Point(225, 126)
        Me.lblImposto.Margin = New System.Windows.Forms.Padding(0)
        Me.lblImposto.Name = ResourceStrings.Lookup(735101233)
        Me.lblImposto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblImposto.Size = New System.Drawing.Size(95, 13)
        Me.lblImposto.TabIndex = 20
        Me.lblImposto.Text = ResourceStrings.Lookup(735101212)
        '
        'lblTabela
        '
        Me.lblTabela.AutoSize = True
        Me.lblTabela.BackColor = System.Drawing.SystemColors.Control
        Me.lblTabela.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTabela.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTabela.Location = New System.Drawing.Point(36, 103)
        Me.lblTabela.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTabela.Name = ResourceStrings.Lookup(735058248)
        Me.lblTabela.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTabela.Size = New System.Drawing.Size(92, 13)
        Me.lblTabela.TabIndex = 14
        Me.lblTabela.Text = ResourceStrings.Lookup(735101189)
        Me.lblTabela.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalPerc
        '
        Me.lblTotalPerc.AutoSize = True
        Me.lblTotalPerc.BackColor = System.Drawing.SystemColors.Control
        Me.lblTotalPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalPerc.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.lblTotalPerc.Location = New System.Drawing.Point(505, 35)
        Me.lblTotalPerc.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTotalPerc.Name = ResourceStrings.Lookup(735101676)
        Me.lblTotalPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalPerc.Size = New System.Drawing.Size(79, 13)
        Me.lblTotalPerc.TabIndex = 6
        Me.lblTotalPerc.Text = ResourceStrings.Lookup(735101655)
        Me.lblTotalPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'grpBotoes
        '
        Me.grpBotoes.BackColor = System.Drawing.SystemColors.Control
        Me.grpBotoes.Controls.Add(Me.btnBloquear)
        Me.grpBotoes.Controls.Add(Me.btnFechar)
        Me.grpBotoes.Controls.Add(Me.btnGravar)
        Me.grpBotoes.Controls.Add(Me.btnNovo)
        Me.grpBotoes.Controls.Add(Me.btnExcluir)
        Me.grpBotoes.Controls.Add(Me.btnPrimeiro)
        Me.grpBotoes.Controls.Add(Me.btnAnterior)
        Me.grpBotoes.Controls.Add(Me.btnProximo)
        Me.grpBotoes.Controls.Add(Me.btnUltimo)
        Me.grpBotoes.Controls.Add(Me.btnImprimir)
        Me.grpBotoes.Controls.Add(Me.btnVisImpressao)
        Me.grpBotoes.Controls.Add(Me.imgSinal)
        Me.grpBotoes.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grpBotoes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpBotoes.Location = New System.Drawing.Point(0, 480)
        Me.grpBotoes.Name = ResourceStrings.Lookup(735073837)
        Me.grpBotoes.Padding = New System.Windows.Forms.Padding(0)
        Me.grpBotoes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpBotoes.Size = New System.Drawing.Size(742, 42)
        Me.grpBotoes.TabIndex = 24
        Me.grpBotoes.TabStop = False
        '
        'btnBloquear
        '
        Me.btnBloquear.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnBloquear.BackColor = System.Drawing.SystemColors.Control
        Me.btnBloquear.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnBloquear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBloquear.Image = CType(resources.GetObject(ResourceStrings.Lookup(735101632)), System.Drawing.Image)
        Me.btnBloquear.Location = New System.Drawing.Point(171, 12)
        Me.btnBloquear.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnBloquear.Name = ResourceStrings.Lookup(735101608)
        Me.btnBloquear.NaoDestacarBloqueado = False
        Me.btnBloquear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnBloquear.Size = New System.Drawing.Size(24, 24)
        Me.btnBloquear.TabIndex = 6
        Me.btnBloquear.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnBloquear.UseVisualStyleBackColor = False
        '
        'btnFechar
        '
        Me.btnFechar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFechar.AutoSize = True
        Me.btnFechar.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnFechar.BackColor = System.Drawing.SystemColors.Control
        Me.btnFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFechar.Location = New System.Drawing.Point(677, 12)
        Me.btnFechar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnFechar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnFechar.Name = ResourceStrings.Lookup(735067568)
        Me.btnFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnFechar.Size = New System.Drawing.Size(60, 24)
        Me.btnFechar.TabIndex = 10
        Me.btnFechar.Text = ResourceStrings.Lookup(735066670)
        Me.btnFechar.UseVisualStyleBackColor = False
        '
        'btnGravar
        '
        Me.btnGravar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGravar.AutoSize = True
        Me.btnGravar.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnGravar.BackColor = System.Drawing.SystemColors.Control
        Me.btnGravar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnGravar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnGravar.Location = New System.Drawing.Point(551, 12)
        Me.btnGravar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnGravar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnGravar.Name = ResourceStrings.Lookup(735101590)
        Me.btnGravar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnGravar.Size = New System.Drawing.Size(60, 24)
        Me.btnGravar.TabIndex = 8
        Me.btnGravar.Text = ResourceStrings.Lookup(735101574)
        Me.btnGravar.UseVisualStyleBackColor = False
        '
        'btnNovo
        '
        Me.btnNovo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNovo.AutoSize = True
        Me.btnNovo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnNovo.BackColor = System.Drawing.SystemColors.Control
        Me.btnNovo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNovo.Location = New System.Drawing.Point(488, 12)
        Me.btnNovo.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnNovo.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnNovo.Name = ResourceStrings.Lookup(735101563)
        Me.btnNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNovo.Size = New System.Drawing.Size(60, 24)
        Me.btnNovo.TabIndex = 7
        Me.btnNovo.Text = ResourceStrings.Lookup(735101549)
        Me.btnNovo.UseVisualStyleBackColor = False
        '
        'btnExcluir
        '
        Me.btnExcluir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExcluir.AutoSize = True
        Me.btnExcluir.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnExcluir.BackColor = System.Drawing.SystemColors.Control
        Me.btnExcluir.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExcluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExcluir.Location = New System.Drawing.Point(614, 12)
        Me.btnExcluir.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnExcluir.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnExcluir.Name = ResourceStrings.Lookup(735066659)
        Me.btnExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExcluir.Size = New System.Drawing.Size(60, 24)
        Me.btnExcluir.TabIndex = 9
        Me.btnExcluir.Text = ResourceStrings.Lookup(735066640)
        Me.btnExcluir.UseVisualStyleBackColor = False
        '
        'btnPrimeiro
        '
        Me.btnPrimeiro.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrimeiro.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrimeiro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrimeiro.Image = CType(resources.GetObject(ResourceStrings.Lookup(735051918)), System.Drawing.Image)
        Me.btnPrimeiro.Location = New System.Drawing.Point(6, 12)
        Me.btnPrimeiro.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnPrimeiro.Name = ResourceStrings.Lookup(735051893)
        Me.btnPrimeiro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrimeiro.Size = New System.Drawing.Size(24, 24)
        Me.btnPrimeiro.TabIndex = 0
        Me.btnPrimeiro.UseVisualStyleBackColor = False
        '
        'btnAnterior
        '
        Me.btnAnterior.BackColor = System.Drawing.SystemColors.Control
        Me.btnAnterior.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAnterior.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAnterior.Image = CType(resources.GetObject(ResourceStrings.Lookup(735051870)), System.Drawing.Image)
        Me.btnAnterior.Location = New System.Drawing.Point(33, 12)
        Me.btnAnterior.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnAnterior.Name = ResourceStrings.Lookup(735051845)
        Me.btnAnterior.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAnterior.Size = New System.Drawing.Size(24, 24)
        Me.btnAnterior.TabIndex = 1
        Me.btnAnterior.UseVisualStyleBackColor = False
        '
        'btnProximo
        '
        Me.btnProximo.BackColor = System.Drawing.SystemColors.Control
        Me.btnProximo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnProximo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnProximo.Image = CType(resources.GetObject(ResourceStrings.Lookup(735051822)), System.Drawing.Image)
        Me.btnProximo.Location = New System.Drawing.Point(60, 12)
        Me.btnProximo.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnProximo.Name = ResourceStrings.Lookup(735051797)
        Me.btnProximo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnProximo.Size = New System.Drawing.Size(24, 24)
        Me.btnProximo.TabIndex = 2
        Me.btnProximo.UseVisualStyleBackColor = False
        '
        'btnUltimo
        '
        Me.btnUltimo.BackColor = System.Drawing.SystemColors.Control
        Me.btnUltimo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnUltimo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUltimo.Image = CType(resources.GetObject(ResourceStrings.Lookup(735052286)), System.Drawing.Image)
        Me.btnUltimo.Location = New System.Drawing.Point(87, 12)
        Me.btnUltimo.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnUltimo.Name = ResourceStrings.Lookup(735052261)
        Me.btnUltimo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnUltimo.Size = New System.Drawing.Size(24, 24)
        Me.btnUltimo.TabIndex = 3
        Me.btnUltimo.UseVisualStyleBackColor = False
        '
        'btnImprimir
        '
        Me.btnImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.btnImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnImprimir.Enabled = False
        Me.btnImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnImprimir.Image = CType(resources.GetObject(ResourceStrings.Lookup(735054316)), System.Drawing.Image)
        Me.btnImprimir.Location = New System.Drawing.Point(117, 12)
        Me.btnImprimir.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnImprimir.Name = ResourceStrings.Lookup(735054292)
        Me.btnImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnImprimir.Size = New System.Drawing.Size(24, 24)
        Me.btnImprimir.TabIndex = 4
        Me.btnImprimir.UseVisualStyleBackColor = False
        '
        'btnVisImpressao
        '
        Me.btnVisImpressao.BackColor = System.Drawing.SystemColors.Control
        Me.btnVisImpressao.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnVisImpressao.Enabled = False
        Me.btnVisImpressao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnVisImpressao.Image = CType(resources.GetObject(ResourceStrings.Lookup(735053854)), System.Drawing.Image)
        Me.btnVisImpressao.Location = New System.Drawing.Point(144, 12)
        Me.btnVisImpressao.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnVisImpressao.Name = ResourceStrings.Lookup(735053826)
        Me.btnVisImpressao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnVisImpressao.Size = New System.Drawing.Size(24, 24)
        Me.btnVisImpressao.TabIndex = 5
        Me.btnVisImpressao.UseVisualStyleBackColor = False
        '
        'imgSinal
        '
        Me.imgSinal.BloqueiaEventoForm = False
        Me.imgSinal.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgSinal.Image = CType(resources.GetObject(ResourceStrings.Lookup(735101536)), System.Drawing.Image)
        Me.imgSinal.Location = New System.Drawing.Point(198, 12)
        Me.imgSinal.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.imgSinal.Name = ResourceStrings.Lookup(735101517)
        Me.imgSinal.Novo = False
        Me.imgSinal.Size = New System.Drawing.Size(24, 24)
        Me.imgSinal.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imgSinal.TabIndex = 79
        Me.imgSinal.TabStop = False
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.BackColor = System.Drawing.SystemColors.Control
        Me.lblTotal.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotal.Font = New System.Drawing.Font(ResourceStrings.Lookup(735063182), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.lblTotal.Location = New System.Drawing.Point(515, 13)
        Me.lblTotal.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTotal.Name = ResourceStrings.Lookup(735102854)
        Me.lblTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotal.Size = New System.Drawing.Size(69, 13)
        Me.lblTotal.TabIndex = 4
        Me.lblTotal.Text = ResourceStrings.Lookup(735102834)
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lnkCliente
        '
        Me.lnkCliente.AutoSize = True
        Me.lnkCliente.BackColor = System.Drawing.SystemColors.Control
        Me.lnkCliente.Cursor = System.Windows.Forms.Cursors.Default
        Me.lnkCliente.Location = New System.Drawing.Point(89, 57)
        Me.lnkCliente.Margin = New System.Windows.Forms.Padding(0)
        Me.lnkCliente.Name = ResourceStrings.Lookup(735102816)
        Me.lnkCliente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lnkCliente.Size = New System.Drawing.Size(39, 13)
        Me.lnkCliente.TabIndex = 8
        Me.lnkCliente.Text = ResourceStrings.Lookup(735061543)
        Me.lnkCliente.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblValidade
        '
        Me.lblValidade.AutoSize = True
        Me.lblValidade.BackColor = System.Drawing.SystemColors.Control
        Me.lblValidade.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblValidade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblValidade.Location = New System.Drawing.Point(55, 126)
        Me.lblValidade.Margin = New System.Windows.Forms.Padding(0)
        Me.lblValidade.Name = ResourceStrings.Lookup(735102798)
        Me.lblValidade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblValidade.Size = New System.Drawing.Size(70, 13)
        Me.lblValidade.TabIndex = 18
        Me.lblValidade.Text = ResourceStrings.Lookup(735102779)
        Me.lblValidade.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCodigo
        '
        Me.lblCodigo.AutoSize = True
        Me.lblCodigo.BackColor = System.Drawing.SystemColors.Control
        Me.lblCodigo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCodigo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCodigo.Location = New System.Drawing.Point(71, 13)
        Me.lblCodigo.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCodigo.Name = ResourceStrings.Lookup(735102758)
        Me.lblCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCodigo.Size = New System.Drawing.Size(54, 13)
        Me.lblCodigo.TabIndex = 0
        Me.lblCodigo.Text = ResourceStrings.Lookup(735101500)
        Me.lblCodigo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboModelo
        '
        Me.cboModelo.BackColor = System.Drawing.SystemColors.Window
        Me.cboModelo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboModelo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboModelo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboModelo.Location = New System.Drawing.Point(129, 76)
        Me.cboModelo.Margin = New System.Windows.Forms.Padding(1)
        Me.cboModelo.Name = ResourceStrings.Lookup(735101484)
        Me.cboModelo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboModelo.Size = New System.Drawing.Size(316, 21)
        Me.cboModelo.TabIndex = 13
        '
        'lblModelo
        '
        Me.lblModelo.AutoSize = True
        Me.lblModelo.BackColor = System.Drawing.SystemColors.Control
        Me.lblModelo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblModelo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblModelo.Location = New System.Drawing.Point(49, 79)
        Me.lblModelo.Margin = New System.Windows.Forms.Padding(0)
        Me.lblModelo.Name = ResourceStrings.Lookup(735101471)
        Me.lblModelo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblModelo.Size = New System.Drawing.Size(76, 13)
        Me.lblModelo.TabIndex = 12
        Me.lblModelo.Text = ResourceStrings.Lookup(735101454)
        Me.lblModelo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo.Location = New System.Drawing.Point(126, 35)
        Me.lblInfo.Margin = New System.Windows.Forms.Padding(0)
        Me.lblInfo.Name = ResourceStrings.Lookup(735101945)
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(297, 13)
        Me.lblInfo.TabIndex = 3
        Me.lblInfo.Text = ResourceStrings.Lookup(735101923)
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboTabela
        '
        Me.cboTabela.BackColor = System.Drawing.SystemColors.Window
        Me.cboTabela.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTabela.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTabela.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTabela.Location = New System.Drawing.Point(129, 99)
        Me.cboTabela.Margin = New System.Windows.Forms.Padding(1)
        Me.cboTabela.Name = ResourceStrings.Lookup(735101858)
        Me.cboTabela.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTabela.Size = New System.Drawing.Size(316, 21)
        Me.cboTabela.TabIndex = 25
        '
        'chkReferencia
        '
        Me.chkReferencia.AutoSize = True
        Me.chkReferencia.Location = New System.Drawing.Point(449, 80)
        Me.chkReferencia.Name = ResourceStrings.Lookup(735101840)
        Me.chkReferencia.Size = New System.Drawing.Size(135, 17)
        Me.chkReferencia.TabIndex = 26
        Me.chkReferencia.TabStop = False
        Me.chkReferencia.Text = ResourceStrings.Lookup(735101812)
        Me.chkReferencia.UseVisualStyleBackColor = True
        '
        'chkReservado
        '
        Me.chkReservado.AutoSize = True
        Me.chkReservado.Location = New System.Drawing.Point(449, 102)
        Me.chkReservado.Name = ResourceStrings.Lookup(735101782)
        Me.chkReservado.Size = New System.Drawing.Size(297, 17)
        Me.chkReservado.TabIndex = 27
        Me.chkReservado.TabStop = False
        Me.chkReservado.Text = ResourceStrings.Lookup(735101758)
        Me.chkReservado.UseVisualStyleBackColor = True
        '
        'SettingsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(742, 522)
        Me.Controls.Add(Me.chkReservado)
        Me.Controls.Add(Me.chkReferencia)
        Me.Controls.Add(Me.cboTabela)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.cboModelo)
        Me.Controls.Add(Me.lblModelo)
        Me.Controls.Add(Me.rdbSemImposto)
        Me.Controls.Add(Me.lblImposto)
        Me.Controls.Add(Me.rdbComImposto)
        Me.Controls.Add(Me.lblTabela)
        Me.Controls.Add(Me.dtpValidade)
        Me.Controls.Add(Me.tabPrincipal)
        Me.Controls.Add(Me.grpBotoes)
        Me.Controls.Add(Me.txtClienteCodigo)
        Me.Controls.Add(Me.btnPesqCodigo)
        Me.Controls.Add(Me.txtCodigo)
        Me.Controls.Add(Me.txtTotalPerc)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.lblTotalPerc)
        Me.Controls.Add(Me.txtClienteNome)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.lnkCliente)
        Me.Controls.Add(Me.lblValidade)
        Me.Controls.Add(Me.lblCodigo)
        Me.Controls.Add(Me.btnPesqCliente)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject(ResourceStrings.Lookup(735074273)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(758, 561)
        Me.Name = ResourceStrings.Lookup(735108350)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ResourceStrings.Lookup(735108329)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.tabPrincipal.ResumeLayout(False)
        Me.tabItens.ResumeLayout(False)
        CType(Me.grdItens, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDados.ResumeLayout(False)
        Me.grpDados.ResumeLayout(False)
        Me.grpDados.PerformLayout()
        Me.tabObservacoes.ResumeLayout(False)
        Me.tabObservacoes.PerformLayout()
        Me.grpBotoes.ResumeLayout(False)
        Me.grpBotoes.PerformLayout()
        CType(Me.imgSinal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public _hintTips As System.Windows.Forms.ToolTip

    Public WithEvents txtTotal As System.Windows.Forms.TextBox
    Public WithEvents txtComentario As NORRARA.Visual.WinForms.TextBox
    Public WithEvents txtClienteNome As System.Windows.Forms.TextBox
    Public WithEvents btnPesqCliente As NORRARA.Visual.WinForms.ButtonPesqRapida
    Public WithEvents txtClienteCodigo As NORRARA.Visual.WinForms.TextBox
    Public WithEvents btnPesqCodigo As NORRARA.Visual.WinForms.ButtonPesqRapida
    Public WithEvents txtCodigo As NORRARA.Visual.WinForms.TextBox
    Public WithEvents dtpValidade As System.Windows.Forms.DateTimePicker
    Public WithEvents dtpInicio As System.Windows.Forms.DateTimePicker
    Public WithEvents grdItens As NORRARA.Visual.WinForms.Grid.FlexGrid
    Public WithEvents tabItens As System.Windows.Forms.TabPage
    Public WithEvents txtContato As NORRARA.Visual.WinForms.TextBox
    Public WithEvents grpDados As System.Windows.Forms.GroupBox
    Public WithEvents tabDados As System.Windows.Forms.TabPage
    Public WithEvents rdbSemImposto As System.Windows.Forms.RadioButton
    Public WithEvents rdbComImposto As System.Windows.Forms.RadioButton
    Public WithEvents txtTotalPerc As System.Windows.Forms.TextBox
    Public WithEvents lblImposto As System.Windows.Forms.Label
    Public WithEvents lblTabela As System.Windows.Forms.Label
    Public WithEvents lblTotalPerc As System.Windows.Forms.Label
    Public WithEvents txtObservacoes As System.Windows.Forms.TextBox
    Public WithEvents tabObservacoes As System.Windows.Forms.TabPage
    Public WithEvents tabPrincipal As System.Windows.Forms.TabControl

    Public WithEvents btnBloquear As NORRARA.Visual.WinForms.ButtonBloquear
    Public WithEvents btnFechar As NORRARA.Visual.WinForms.ButtonFechar
    Public WithEvents btnGravar As NORRARA.Visual.WinForms.ButtonGravar
    Public WithEvents btnNovo As NORRARA.Visual.WinForms.ButtonNovo
    Public WithEvents btnExcluir As NORRARA.Visual.WinForms.ButtonExcluir
    Public WithEvents btnPrimeiro As NORRARA.Visual.WinForms.ButtonMovePrimeiro
    Public WithEvents btnAnterior As NORRARA.Visual.WinForms.ButtonMoveAnterior
    Public WithEvents btnProximo As NORRARA.Visual.WinForms.ButtonMoveProximo
    Public WithEvents btnUltimo As NORRARA.Visual.WinForms.ButtonMoveUltimo
    Public WithEvents btnImprimir As NORRARA.Visual.WinForms.ButtonImprimir
    Public WithEvents btnVisImpressao As NORRARA.Visual.WinForms.ButtonVisImpressao
    Public WithEvents imgSinal As NORRARA.Visual.WinForms.ImageSinal
    Public WithEvents grpBotoes As System.Windows.Forms.GroupBox
    Public WithEvents lblTotal As System.Windows.Forms.Label
    Public WithEvents lblComentario As System.Windows.Forms.Label
    Public WithEvents lblInicio As System.Windows.Forms.Label
    Public WithEvents lnkCliente As NORRARA.Visual.WinForms.LinkLabel
    Public WithEvents lblValidade As System.Windows.Forms.Label
    Public WithEvents lblCodigo As System.Windows.Forms.Label
    Public WithEvents cboModelo As System.Windows.Forms.ComboBox
    Public WithEvents lblModelo As System.Windows.Forms.Label
    Public WithEvents lblContato As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents cboTabela As System.Windows.Forms.ComboBox
    Friend WithEvents chkReferencia As System.Windows.Forms.CheckBox
    Friend WithEvents lblAviso As System.Windows.Forms.Label
    Friend WithEvents chkReservado As System.Windows.Forms.CheckBox
End Class
