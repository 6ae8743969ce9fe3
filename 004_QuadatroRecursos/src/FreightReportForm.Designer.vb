<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FreightReportForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Chamada pelo Windows Forms Designer.
    Private components As System.ComponentModel.IContainer

    Public HintTips As System.Windows.Forms.ToolTip
    Friend WithEvents tbNome As System.Windows.Forms.TextBox
    Friend WithEvents cbGrupo As System.Windows.Forms.ComboBox
    Friend WithEvents cbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents tbCliente As System.Windows.Forms.TextBox
    Friend WithEvents bvCliente As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents tbCodCliente As NORRARA.Visual.TextBox
    Friend WithEvents tbProduto As System.Windows.Forms.TextBox
    Friend WithEvents bvProduto As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents tbCodProduto As NORRARA.Visual.TextBox
    Friend WithEvents tbRegistro3 As System.Windows.Forms.TextBox
    Friend WithEvents bvRegistro3 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents tbCodRegistro3 As NORRARA.Visual.TextBox
    Friend WithEvents tbRegistro6 As System.Windows.Forms.TextBox
    Friend WithEvents bvRegistro6 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents tbCodRegistro6 As NORRARA.Visual.TextBox
    Friend WithEvents tbConfig As System.Windows.Forms.TextBox
    Friend WithEvents bvConfig As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents tbCodConfig As NORRARA.Visual.TextBox
    Friend WithEvents tbCodRegistro5 As NORRARA.Visual.TextBox
    Friend WithEvents bvRegistro5 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents tbRegistro5 As System.Windows.Forms.TextBox
    Friend WithEvents cbModelo As System.Windows.Forms.ComboBox
    Friend WithEvents cCampo As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvCampos As NORRARA.Visual.ListView
    Friend WithEvents tbObs As NORRARA.Visual.TextBox
    Friend WithEvents dtFim As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtInicio As System.Windows.Forms.DateTimePicker
    Friend WithEvents FlexGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents lResultado As System.Windows.Forms.Label
    Friend WithEvents btVisualizar As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents btConsultar As NORRARA.Visual.ButtonConsultar
    Friend WithEvents btFechar As NORRARA.Visual.ButtonFechar
    Friend WithEvents gbBotoes As System.Windows.Forms.GroupBox
    Friend WithEvents lPeriodo As System.Windows.Forms.Label
    Friend WithEvents lNome As System.Windows.Forms.Label
    Friend WithEvents lObs As System.Windows.Forms.Label
    Friend WithEvents lGrupo As System.Windows.Forms.Label
    Friend WithEvents lTipo As System.Windows.Forms.Label
    Friend WithEvents lbCliente As NORRARA.Visual.LinkLabel
    Friend WithEvents lbProduto As NORRARA.Visual.LinkLabel
    Friend WithEvents lbRegistro3 As NORRARA.Visual.LinkLabel
    Friend WithEvents lbRegistro6 As NORRARA.Visual.LinkLabel
    Friend WithEvents lbConfig As NORRARA.Visual.LinkLabel
    Friend WithEvents lbRegistro5 As NORRARA.Visual.LinkLabel
    Friend WithEvents lCampos As System.Windows.Forms.Label
    Friend WithEvents lModelo As System.Windows.Forms.Label

    'Instruções do Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FreightReportForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HintTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.btVisualizar = New NORRARA.Visual.ButtonVisualizar()
        Me.lGrupo = New System.Windows.Forms.Label()
        Me.lTipo = New System.Windows.Forms.Label()
        Me.tbNome = New System.Windows.Forms.TextBox()
        Me.cbGrupo = New System.Windows.Forms.ComboBox()
        Me.cbTipo = New System.Windows.Forms.ComboBox()
        Me.tbCliente = New System.Windows.Forms.TextBox()
        Me.bvCliente = New NORRARA.Visual.ButtonPesqRapida()
        Me.tbCodCliente = New NORRARA.Visual.TextBox()
        Me.tbProduto = New System.Windows.Forms.TextBox()
        Me.bvProduto = New NORRARA.Visual.ButtonPesqRapida()
        Me.tbCodProduto = New NORRARA.Visual.TextBox()
        Me.tbRegistro3 = New System.Windows.Forms.TextBox()
        Me.bvRegistro3 = New NORRARA.Visual.ButtonPesqRapida()
        Me.tbCodRegistro3 = New NORRARA.Visual.TextBox()
        Me.tbRegistro6 = New System.Windows.Forms.TextBox()
        Me.bvRegistro6 = New NORRARA.Visual.ButtonPesqRapida()
        Me.tbCodRegistro6 = New NORRARA.Visual.TextBox()
        Me.tbConfig = New System.Windows.Forms.TextBox()
        Me.bvConfig = New NORRARA.Visual.ButtonPesqRapida()
        Me.tbCodConfig = New NORRARA.Visual.TextBox()
        Me.tbCodRegistro5 = New NORRARA.Visual.TextBox()
        Me.bvRegistro5 = New NORRARA.Visual.ButtonPesqRapida()
        Me.tbRegistro5 = New System.Windows.Forms.TextBox()
        Me.cbModelo = New System.Windows.Forms.ComboBox()
        Me.lvCampos = New NORRARA.Visual.ListView()
        Me.cCampo = New System.Windows.Forms.ColumnHeader()
        Me.tbObs = New NORRARA.Visual.TextBox()
        Me.dtFim = New System.Windows.Forms.DateTimePicker()
        Me.dtInicio = New System.Windows.Forms.DateTimePicker()
        Me.FlexGrid = New NORRARA.Visual.FlexGrid()
        Me.lResultado = New System.Windows.Forms.Label()
        Me.gbBotoes = New System.Windows.Forms.GroupBox()
        Me.btConsultar = New NORRARA.Visual.ButtonConsultar()
        Me.btFechar = New NORRARA.Visual.ButtonFechar()
        Me.lPeriodo = New System.Windows.Forms.Label()
        Me.lNome = New System.Windows.Forms.Label()
        Me.lObs = New System.Windows.Forms.Label()
        Me.lbCliente = New NORRARA.Visual.LinkLabel()
        Me.lbProduto = New NORRARA.Visual.LinkLabel()
        Me.lbRegistro3 = New NORRARA.Visual.LinkLabel()
        Me.lbRegistro6 = New NORRARA.Visual.LinkLabel()
        Me.lbConfig = New NORRARA.Visual.LinkLabel()
        Me.lbRegistro5 = New NORRARA.Visual.LinkLabel()
        Me.lCampos = New System.Windows.Forms.Label()
        Me.lModelo = New System.Windows.Forms.Label()
        CType(Me.FlexGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbBotoes.SuspendLayout()
        Me.SuspendLayout()
        Me.btVisualizar.Location = New System.Drawing.Point(564, 12)
        Me.btVisualizar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btVisualizar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btVisualizar.Name = StringResources.GetCachedString(1276826238)
        Me.btVisualizar.TabIndex = 1
        Me.lGrupo.Location = New System.Drawing.Point(3, 238)
        Me.lGrupo.Margin = New System.Windows.Forms.Padding(0)
        Me.lGrupo.Name = StringResources.GetCachedString(1275751826)
        Me.lGrupo.Size = New System.Drawing.Size(97, 19)
        Me.lGrupo.TabIndex = 28
        Me.lGrupo.Text = StringResources.GetCachedString(1277087051)
        Me.lGrupo.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HintTips.SetToolTip(Me.lGrupo, StringResources.GetCachedString(1276260020))
        Me.lTipo.Location = New System.Drawing.Point(3, 262)
        Me.lTipo.Margin = New System.Windows.Forms.Padding(0)
        Me.lTipo.Name = StringResources.GetCachedString(1276120903)
        Me.lTipo.Size = New System.Drawing.Size(97, 19)
        Me.lTipo.TabIndex = 30
        Me.lTipo.Text = StringResources.GetCachedString(1275751908)
        Me.lTipo.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HintTips.SetToolTip(Me.lTipo, StringResources.GetCachedString(1276260020))
        Me.tbNome.Location = New System.Drawing.Point(429, 235)
        Me.tbNome.MaxLength = 50
        Me.tbNome.Name = StringResources.GetCachedString(1275729759)
        Me.tbNome.Size = New System.Drawing.Size(166, 20)
        Me.tbNome.TabIndex = 33
        Me.cbGrupo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbGrupo.Location = New System.Drawing.Point(105, 238)
        Me.cbGrupo.Name = StringResources.GetCachedString(1275751933)
        Me.cbGrupo.Size = New System.Drawing.Size(172, 21)
        Me.cbGrupo.TabIndex = 29
        Me.cbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTipo.Location = New System.Drawing.Point(105, 262)
        Me.cbTipo.Name = StringResources.GetCachedString(1276821538)
        Me.cbTipo.Size = New System.Drawing.Size(172, 21)
        Me.cbTipo.TabIndex = 31
        Me.tbCliente.Location = New System.Drawing.Point(210, 193)
        Me.tbCliente.MaxLength = 0
        Me.tbCliente.Name = StringResources.GetCachedString(1275726306)
        Me.tbCliente.ReadOnly = True
        Me.tbCliente.Size = New System.Drawing.Size(385, 20)
        Me.tbCliente.TabIndex = 23
        Me.tbCliente.TabStop = False
        Me.bvCliente.Location = New System.Drawing.Point(189, 193)
        Me.bvCliente.Margin = New System.Windows.Forms.Padding(0)
        Me.bvCliente.Name = StringResources.GetCachedString(1275726218)
        Me.bvCliente.TabIndex = 22
        Me.bvCliente.TabStop = False
        Me.tbCodCliente.Location = New System.Drawing.Point(105, 193)
        Me.tbCodCliente.MaxLength = 10
        Me.tbCodCliente.Name = StringResources.GetCachedString(1275729384)
        Me.tbCodCliente.Size = New System.Drawing.Size(82, 20)
        Me.tbCodCliente.TabIndex = 21
        Me.tbCodCliente.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.tbProduto.Location = New System.Drawing.Point(231, 151)
        Me.tbProduto.MaxLength = 0
        Me.tbProduto.Name = StringResources.GetCachedString(1276953739)
        Me.tbProduto.ReadOnly = True
        Me.tbProduto.Size = New System.Drawing.Size(364, 20)
        Me.tbProduto.TabIndex = 15
        Me.tbProduto.TabStop = False
        Me.bvProduto.Location = New System.Drawing.Point(210, 151)
        Me.bvProduto.Margin = New System.Windows.Forms.Padding(0)
        Me.bvProduto.Name = StringResources.GetCachedString(1276953756)
        Me.bvProduto.TabIndex = 14
        Me.bvProduto.TabStop = False
        Me.tbCodProduto.Location = New System.Drawing.Point(105, 151)
        Me.tbCodProduto.MaxLength = 13
        Me.tbCodProduto.Name = StringResources.GetCachedString(1276953846)
        Me.tbCodProduto.Size = New System.Drawing.Size(103, 20)
        Me.tbCodProduto.TabIndex = 13
        Me.tbCodProduto.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.tbRegistro3.Location = New System.Drawing.Point(210, 214)
        Me.tbRegistro3.MaxLength = 0
        Me.tbRegistro3.Name = StringResources.GetCachedString(1275729003)
        Me.tbRegistro3.ReadOnly = True
        Me.tbRegistro3.Size = New System.Drawing.Size(385, 20)
        Me.tbRegistro3.TabIndex = 27
        Me.tbRegistro3.TabStop = False
        Me.bvRegistro3.Location = New System.Drawing.Point(189, 214)
        Me.bvRegistro3.Margin = New System.Windows.Forms.Padding(0)
        Me.bvRegistro3.Name = StringResources.GetCachedString(1275729020)
        Me.bvRegistro3.TabIndex = 26
        Me.bvRegistro3.TabStop = False
        Me.tbCodRegistro3.Location = New System.Drawing.Point(105, 214)
        Me.tbCodRegistro3.MaxLength = 10
        Me.tbCodRegistro3.Name = StringResources.GetCachedString(1276957768)
        Me.tbCodRegistro3.Size = New System.Drawing.Size(82, 20)
        Me.tbCodRegistro3.TabIndex = 25
        Me.tbCodRegistro3.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.tbRegistro6.Location = New System.Drawing.Point(231, 172)
        Me.tbRegistro6.MaxLength = 0
        Me.tbRegistro6.Name = StringResources.GetCachedString(1275726324)
        Me.tbRegistro6.ReadOnly = True
        Me.tbRegistro6.Size = New System.Drawing.Size(364, 20)
        Me.tbRegistro6.TabIndex = 19
        Me.tbRegistro6.TabStop = False
        Me.bvRegistro6.Location = New System.Drawing.Point(210, 172)
        Me.bvRegistro6.Margin = New System.Windows.Forms.Padding(0)
        Me.bvRegistro6.Name = StringResources.GetCachedString(1275726286)
        Me.bvRegistro6.TabIndex = 18
        Me.bvRegistro6.TabStop = False
        Me.tbCodRegistro6.Location = New System.Drawing.Point(105, 172)
        Me.tbCodRegistro6.MaxLength = 10
        Me.tbCodRegistro6.Name = StringResources.GetCachedString(1275726113)
        Me.tbCodRegistro6.Size = New System.Drawing.Size(103, 20)
        Me.tbCodRegistro6.TabIndex = 17
        Me.tbCodRegistro6.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.tbConfig.Location = New System.Drawing.Point(210, 130)
        Me.tbConfig.MaxLength = 0
        Me.tbConfig.Name = StringResources.GetCachedString(1275751895)
        Me.tbConfig.ReadOnly = True
        Me.tbConfig.Size = New System.Drawing.Size(385, 20)
        Me.tbConfig.TabIndex = 11
        Me.tbConfig.TabStop = False
        Me.bvConfig.Location = New System.Drawing.Point(189, 130)
        Me.bvConfig.Margin = New System.Windows.Forms.Padding(0)
        Me.bvConfig.Name = StringResources.GetCachedString(1275729313)
        Me.bvConfig.TabIndex = 10
        Me.bvConfig.TabStop = False
        Me.tbCodConfig.Location = New System.Drawing.Point(105, 130)
        Me.tbCodConfig.MaxLength = 10
        Me.tbCodConfig.Name = StringResources.GetCachedString(1275751725)
        Me.tbCodConfig.Size = New System.Drawing.Size(82, 20)
        Me.tbCodConfig.TabIndex = 9
        Me.tbCodConfig.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.tbCodRegistro5.Location = New System.Drawing.Point(105, 109)
        Me.tbCodRegistro5.MaxLength = 10
        Me.tbCodRegistro5.Name = StringResources.GetCachedString(1276819789)
        Me.tbCodRegistro5.Size = New System.Drawing.Size(82, 20)
        Me.tbCodRegistro5.TabIndex = 5
        Me.tbCodRegistro5.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.bvRegistro5.Location = New System.Drawing.Point(189, 109)
        Me.bvRegistro5.Margin = New System.Windows.Forms.Padding(0)
        Me.bvRegistro5.Name = StringResources.GetCachedString(1276823203)
        Me.bvRegistro5.TabIndex = 6
        Me.bvRegistro5.TabStop = False
        Me.tbRegistro5.Location = New System.Drawing.Point(210, 109)
        Me.tbRegistro5.MaxLength = 0
        Me.tbRegistro5.Name = StringResources.GetCachedString(1276823226)
        Me.tbRegistro5.ReadOnly = True
        Me.tbRegistro5.Size = New System.Drawing.Size(385, 20)
        Me.tbRegistro5.TabIndex = 7
        Me.tbRegistro5.TabStop = False
        Me.cbModelo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModelo.Location = New System.Drawing.Point(105, 3)
        Me.cbModelo.Name = StringResources.GetCachedString(1276826195)
        Me.cbModelo.Size = New System.Drawing.Size(583, 21)
        Me.cbModelo.TabIndex = 1
        Me.lvCampos.CheckBoxes = True
        Me.lvCampos.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.cCampo})
        Me.lvCampos.FullRowSelect = True
        Me.lvCampos.Location = New System.Drawing.Point(105, 27)
        Me.lvCampos.Name = StringResources.GetCachedString(1276826507)
        Me.lvCampos.Size = New System.Drawing.Size(583, 76)
        Me.lvCampos.TabIndex = 3
        Me.lvCampos.View = System.Windows.Forms.View.Details
        Me.cCampo.Text = StringResources.GetCachedString(1276826526)
        Me.cCampo.Width = 353
        Me.tbObs.Location = New System.Drawing.Point(429, 256)
        Me.tbObs.MaxLength = 50
        Me.tbObs.Name = StringResources.GetCachedString(1277006589)
        Me.tbObs.Size = New System.Drawing.Size(166, 20)
        Me.tbObs.TabIndex = 35
        Me.tbObs.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.dtFim.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtFim.Location = New System.Drawing.Point(513, 277)
        Me.dtFim.Name = StringResources.GetCachedString(1276829249)
        Me.dtFim.Size = New System.Drawing.Size(82, 20)
        Me.dtFim.TabIndex = 38
        Me.dtInicio.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtInicio.Location = New System.Drawing.Point(429, 277)
        Me.dtInicio.Name = StringResources.GetCachedString(1276822415)
        Me.dtInicio.Size = New System.Drawing.Size(82, 20)
        Me.dtInicio.TabIndex = 37
        Me.FlexGrid.AllowMoveRows = False
        Me.FlexGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlexGrid.AutoRedraw = True
        Me.FlexGrid.Location = New System.Drawing.Point(6, 303)
        Me.FlexGrid.Name = StringResources.GetCachedString(1276644680)
        Me.FlexGrid.ShowLineNumbers = True
        Me.FlexGrid.Size = New System.Drawing.Size(682, 124)
        Me.FlexGrid.TabIndex = 39
        Me.lResultado.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lResultado.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lResultado.ForeColor = System.Drawing.Color.Gray
        Me.lResultado.Location = New System.Drawing.Point(141, 350)
        Me.lResultado.Margin = New System.Windows.Forms.Padding(0)
        Me.lResultado.Name = StringResources.GetCachedString(1276644651)
        Me.lResultado.Size = New System.Drawing.Size(412, 31)
        Me.lResultado.TabIndex = 40
        Me.lResultado.Text = StringResources.GetCachedString(1276826572)
        Me.lResultado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.gbBotoes.Controls.Add(Me.btVisualizar)
        Me.gbBotoes.Controls.Add(Me.btConsultar)
        Me.gbBotoes.Controls.Add(Me.btFechar)
        Me.gbBotoes.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbBotoes.Location = New System.Drawing.Point(0, 433)
        Me.gbBotoes.Name = StringResources.GetCachedString(1276820286)
        Me.gbBotoes.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBotoes.Size = New System.Drawing.Size(694, 42)
        Me.gbBotoes.TabIndex = 41
        Me.gbBotoes.TabStop = False
        Me.btConsultar.Location = New System.Drawing.Point(500, 12)
        Me.btConsultar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btConsultar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btConsultar.Name = StringResources.GetCachedString(1276644028)
        Me.btConsultar.TabIndex = 0
        Me.btFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btFechar.Location = New System.Drawing.Point(628, 12)
        Me.btFechar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btFechar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btFechar.Name = StringResources.GetCachedString(1276820242)
        Me.btFechar.TabIndex = 2
        Me.lPeriodo.Location = New System.Drawing.Point(309, 277)
        Me.lPeriodo.Margin = New System.Windows.Forms.Padding(0)
        Me.lPeriodo.Name = StringResources.GetCachedString(1276822351)
        Me.lPeriodo.Size = New System.Drawing.Size(115, 19)
        Me.lPeriodo.TabIndex = 36
        Me.lPeriodo.Text = StringResources.GetCachedString(1276928014)
        Me.lPeriodo.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lNome.Location = New System.Drawing.Point(244, 237)
        Me.lNome.Margin = New System.Windows.Forms.Padding(0)
        Me.lNome.Name = StringResources.GetCachedString(1275751686)
        Me.lNome.Size = New System.Drawing.Size(184, 19)
        Me.lNome.TabIndex = 32
        Me.lNome.Text = StringResources.GetCachedString(1275751704)
        Me.lNome.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lObs.Location = New System.Drawing.Point(284, 258)
        Me.lObs.Margin = New System.Windows.Forms.Padding(0)
        Me.lObs.Name = StringResources.GetCachedString(1276827273)
        Me.lObs.Size = New System.Drawing.Size(142, 19)
        Me.lObs.TabIndex = 34
        Me.lObs.Text = StringResources.GetCachedString(1275751804)
        Me.lObs.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lbCliente.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.lbCliente.Location = New System.Drawing.Point(33, 193)
        Me.lbCliente.Margin = New System.Windows.Forms.Padding(0)
        Me.lbCliente.Name = StringResources.GetCachedString(1275729363)
        Me.lbCliente.Size = New System.Drawing.Size(67, 19)
        Me.lbCliente.TabIndex = 20
        Me.lbCliente.Text = StringResources.GetCachedString(1276645170)
        Me.lbCliente.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lbProduto.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.lbProduto.Location = New System.Drawing.Point(6, 151)
        Me.lbProduto.Margin = New System.Windows.Forms.Padding(0)
        Me.lbProduto.Name = StringResources.GetCachedString(1276953644)
        Me.lbProduto.Size = New System.Drawing.Size(94, 19)
        Me.lbProduto.TabIndex = 12
        Me.lbProduto.Text = StringResources.GetCachedString(1276847158)
        Me.lbProduto.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lbRegistro3.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.lbRegistro3.Location = New System.Drawing.Point(33, 214)
        Me.lbRegistro3.Margin = New System.Windows.Forms.Padding(0)
        Me.lbRegistro3.Name = StringResources.GetCachedString(1276957978)
        Me.lbRegistro3.Size = New System.Drawing.Size(67, 19)
        Me.lbRegistro3.TabIndex = 24
        Me.lbRegistro3.Text = StringResources.GetCachedString(1276846250)
        Me.lbRegistro3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lbRegistro6.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.lbRegistro6.Location = New System.Drawing.Point(33, 172)
        Me.lbRegistro6.Margin = New System.Windows.Forms.Padding(0)
        Me.lbRegistro6.Name = StringResources.GetCachedString(1275729185)
        Me.lbRegistro6.Size = New System.Drawing.Size(67, 19)
        Me.lbRegistro6.TabIndex = 16
        Me.lbRegistro6.Text = StringResources.GetCachedString(1276857294)
        Me.lbRegistro6.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lbConfig.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.lbConfig.Location = New System.Drawing.Point(9, 130)
        Me.lbConfig.Margin = New System.Windows.Forms.Padding(0)
        Me.lbConfig.Name = StringResources.GetCachedString(1275751772)
        Me.lbConfig.Size = New System.Drawing.Size(91, 19)
        Me.lbConfig.TabIndex = 8
        Me.lbConfig.Text = StringResources.GetCachedString(1275729158)
        Me.lbConfig.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lbRegistro5.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.lbRegistro5.Location = New System.Drawing.Point(18, 109)
        Me.lbRegistro5.Margin = New System.Windows.Forms.Padding(0)
        Me.lbRegistro5.Name = StringResources.GetCachedString(1276823151)
        Me.lbRegistro5.Size = New System.Drawing.Size(82, 19)
        Me.lbRegistro5.TabIndex = 4
        Me.lbRegistro5.Text = StringResources.GetCachedString(1276829666)
        Me.lbRegistro5.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lCampos.Location = New System.Drawing.Point(33, 27)
        Me.lCampos.Margin = New System.Windows.Forms.Padding(0)
        Me.lCampos.Name = StringResources.GetCachedString(1276826385)
        Me.lCampos.Size = New System.Drawing.Size(67, 19)
        Me.lCampos.TabIndex = 2
        Me.lCampos.Text = StringResources.GetCachedString(1276826466)
        Me.lCampos.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lModelo.Location = New System.Drawing.Point(33, 3)
        Me.lModelo.Margin = New System.Windows.Forms.Padding(0)
        Me.lModelo.Name = StringResources.GetCachedString(1276826481)
        Me.lModelo.Size = New System.Drawing.Size(67, 19)
        Me.lModelo.TabIndex = 0
        Me.lModelo.Text = StringResources.GetCachedString(1276826439)
        Me.lModelo.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.AcceptButton = Me.btConsultar
        Me.CancelButton = Me.btFechar
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.lResultado)
        Me.Controls.Add(Me.tbNome)
        Me.Controls.Add(Me.cbGrupo)
        Me.Controls.Add(Me.cbTipo)
        Me.Controls.Add(Me.tbCliente)
        Me.Controls.Add(Me.bvCliente)
        Me.Controls.Add(Me.tbCodCliente)
        Me.Controls.Add(Me.tbProduto)
        Me.Controls.Add(Me.bvProduto)
        Me.Controls.Add(Me.tbCodProduto)
        Me.Controls.Add(Me.tbRegistro3)
        Me.Controls.Add(Me.bvRegistro3)
        Me.Controls.Add(Me.tbCodRegistro3)
        Me.Controls.Add(Me.tbRegistro6)
        Me.Controls.Add(Me.bvRegistro6)
        Me.Controls.Add(Me.tbCodRegistro6)
        Me.Controls.Add(Me.tbConfig)
        Me.Controls.Add(Me.bvConfig)
        Me.Controls.Add(Me.tbCodConfig)
        Me.Controls.Add(Me.tbCodRegistro5)
        Me.Controls.Add(Me.bvRegistro5)
        Me.Controls.Add(Me.tbRegistro5)
        Me.Controls.Add(Me.cbModelo)
        Me.Controls.Add(Me.lvCampos)
        Me.Controls.Add(Me.tbObs)
        Me.Controls.Add(Me.dtFim)
        Me.Controls.Add(Me.dtInicio)
        Me.Controls.Add(Me.lPeriodo)
        Me.Controls.Add(Me.lNome)
        Me.Controls.Add(Me.lObs)
        Me.Controls.Add(Me.lGrupo)
        Me.Controls.Add(Me.lTipo)
        Me.Controls.Add(Me.lbCliente)
        Me.Controls.Add(Me.lbProduto)
        Me.Controls.Add(Me.lbRegistro3)
        Me.Controls.Add(Me.lbRegistro6)
        Me.Controls.Add(Me.lbConfig)
        Me.Controls.Add(Me.lbRegistro5)
        Me.Controls.Add(Me.lCampos)
        Me.Controls.Add(Me.lModelo)
        Me.Controls.Add(Me.FlexGrid)
        Me.Controls.Add(Me.gbBotoes)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1275751089)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275751048)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.FlexGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbBotoes.ResumeLayout(False)
        Me.gbBotoes.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
