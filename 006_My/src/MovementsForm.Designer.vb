<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MovementsForm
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

	Public HintTip As System.Windows.Forms.ToolTip
	Public WithEvents lblCodigoCidade As System.Windows.Forms.TextBox
	Public WithEvents TXTCodigoConsulta As System.Windows.Forms.TextBox
	Public WithEvents RemarksBox As System.Windows.Forms.TextBox
	Public WithEvents SearchButton As NORRARA.Visual.WinForms.ButtonPesqRapida
	Public WithEvents FilterBox As NORRARA.Visual.WinForms.TextBox
	Public WithEvents DateFilter As System.Windows.Forms.DateTimePicker
	Public WithEvents MainGrid As NORRARA.Visual.WinForms.Grid.FlexGrid
	Public WithEvents MainTab As System.Windows.Forms.TabPage
	Public WithEvents MainGroup As System.Windows.Forms.GroupBox
	Public WithEvents TabContas As System.Windows.Forms.TabPage
	Public WithEvents TabHost As System.Windows.Forms.TabControl
	Public WithEvents CloseButton As NORRARA.Visual.WinForms.ButtonFechar
	Public WithEvents FirstButton As NORRARA.Visual.WinForms.ButtonMovePrimeiro
	Public WithEvents PreviousButton As NORRARA.Visual.WinForms.ButtonMoveAnterior
	Public WithEvents NextButton As NORRARA.Visual.WinForms.ButtonMoveProximo
	Public WithEvents LastButton As NORRARA.Visual.WinForms.ButtonMoveUltimo
	Public WithEvents PrintButton As NORRARA.Visual.WinForms.ButtonImprimir
	Public WithEvents PrintPreviewButton As NORRARA.Visual.WinForms.ButtonVisImpressao
	Public WithEvents gbConsultaOpcoes As System.Windows.Forms.GroupBox
	Public WithEvents CaptionLabel As System.Windows.Forms.Label
	Public WithEvents LblTipo As System.Windows.Forms.Label
	Public WithEvents HelpLink As NORRARA.Visual.WinForms.LinkLabel
	Public WithEvents NumberLabel As System.Windows.Forms.Label
	Public WithEvents TitleLabel As System.Windows.Forms.Label
	Public WithEvents NameBox As System.Windows.Forms.TextBox
	Public WithEvents lblNome As System.Windows.Forms.Label
	Public WithEvents IncludeCheck As NORRARA.Visual.WinForms.CheckBox
	Public WithEvents StatusLabel As System.Windows.Forms.Label
	Public WithEvents Grid_CidadesContas As NORRARA.Visual.WinForms.Grid.FlexGrid
	Public WithEvents dtpDataAlt As System.Windows.Forms.DateTimePicker
	Public WithEvents AmountLabel As System.Windows.Forms.Label

	'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
	'Pode ser modificado utilizando o Windows Form Designer.
	'Não o modifique com o editor de códigos.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MovementsForm))
		Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Me.HintTip = New System.Windows.Forms.ToolTip(Me.components)
		Me.lblCodigoCidade = New System.Windows.Forms.TextBox()
		Me.TXTCodigoConsulta = New System.Windows.Forms.TextBox()
		Me.RemarksBox = New System.Windows.Forms.TextBox()
		Me.SearchButton = New NORRARA.Visual.WinForms.ButtonPesqRapida()
		Me.FilterBox = New NORRARA.Visual.WinForms.TextBox()
		Me.DateFilter = New System.Windows.Forms.DateTimePicker()
		Me.TabHost = New System.Windows.Forms.TabControl()
		Me.MainTab = New System.Windows.Forms.TabPage()
		Me.MainGrid = New NORRARA.Visual.WinForms.Grid.FlexGrid()
		Me.TabContas = New System.Windows.Forms.TabPage()
		Me.MainGroup = New System.Windows.Forms.GroupBox()
		Me.dtpDataAlt = New System.Windows.Forms.DateTimePicker()
		Me.AmountLabel = New System.Windows.Forms.Label()
		Me.StatusLabel = New System.Windows.Forms.Label()
		Me.Grid_CidadesContas = New NORRARA.Visual.WinForms.Grid.FlexGrid()
		Me.NameBox = New System.Windows.Forms.TextBox()
		Me.lblNome = New System.Windows.Forms.Label()
		Me.gbConsultaOpcoes = New System.Windows.Forms.GroupBox()
		Me.CloseButton = New NORRARA.Visual.WinForms.ButtonFechar()
		Me.FirstButton = New NORRARA.Visual.WinForms.ButtonMovePrimeiro()
		Me.PreviousButton = New NORRARA.Visual.WinForms.ButtonMoveAnterior()
		Me.NextButton = New NORRARA.Visual.WinForms.ButtonMoveProximo()
		Me.LastButton = New NORRARA.Visual.WinForms.ButtonMoveUltimo()
		Me.PrintButton = New NORRARA.Visual.WinForms.ButtonImprimir()
		Me.PrintPreviewButton = New NORRARA.Visual.WinForms.ButtonVisImpressao()
		Me.CaptionLabel = New System.Windows.Forms.Label()
		Me.LblTipo = New System.Windows.Forms.Label()
		Me.HelpLink = New NORRARA.Visual.WinForms.LinkLabel()
		Me.NumberLabel = New System.Windows.Forms.Label()
		Me.TitleLabel = New System.Windows.Forms.Label()
		Me.TabHost.SuspendLayout()
		Me.MainTab.SuspendLayout()
		CType(Me.MainGrid, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TabContas.SuspendLayout()
		Me.MainGroup.SuspendLayout()
		CType(Me.Grid_CidadesContas, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.gbConsultaOpcoes.SuspendLayout()
		Me.SuspendLayout()
		'
		'lblCodigoCidade
		'
		Me.lblCodigoCidade.AcceptsReturn = True
		Me.lblCodigoCidade.BackColor = System.Drawing.SystemColors.Control
		Me.lblCodigoCidade.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.lblCodigoCidade.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblCodigoCidade.Location = New System.Drawing.Point(588, 32)
		Me.lblCodigoCidade.Margin = New System.Windows.Forms.Padding(1)
		Me.lblCodigoCidade.MaxLength = 10
		Me.lblCodigoCidade.Name = "lblCodigoCidade"
		Me.lblCodigoCidade.ReadOnly = True
		Me.lblCodigoCidade.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCodigoCidade.Size = New System.Drawing.Size(82, 20)
		Me.lblCodigoCidade.TabIndex = 4
		Me.lblCodigoCidade.TabStop = False
		Me.lblCodigoCidade.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'TXTCodigoConsulta
		'
		Me.TXTCodigoConsulta.AcceptsReturn = True
		Me.TXTCodigoConsulta.BackColor = System.Drawing.SystemColors.Control
		Me.TXTCodigoConsulta.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXTCodigoConsulta.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXTCodigoConsulta.Location = New System.Drawing.Point(129, 32)
		Me.TXTCodigoConsulta.Margin = New System.Windows.Forms.Padding(1)
		Me.TXTCodigoConsulta.MaxLength = 0
		Me.TXTCodigoConsulta.Name = "TXTCodigoConsulta"
		Me.TXTCodigoConsulta.ReadOnly = True
		Me.TXTCodigoConsulta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXTCodigoConsulta.Size = New System.Drawing.Size(190, 20)
		Me.TXTCodigoConsulta.TabIndex = 6
		Me.TXTCodigoConsulta.TabStop = False
		'
		'RemarksBox
		'
		Me.RemarksBox.AcceptsReturn = True
		Me.RemarksBox.BackColor = System.Drawing.SystemColors.Control
		Me.RemarksBox.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.RemarksBox.ForeColor = System.Drawing.SystemColors.WindowText
		Me.RemarksBox.Location = New System.Drawing.Point(129, 54)
		Me.RemarksBox.Margin = New System.Windows.Forms.Padding(1)
		Me.RemarksBox.MaxLength = 0
		Me.RemarksBox.Multiline = True
		Me.RemarksBox.Name = "TXTNumeroConsulta"
		Me.RemarksBox.ReadOnly = True
		Me.RemarksBox.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.RemarksBox.Size = New System.Drawing.Size(541, 20)
		Me.RemarksBox.TabIndex = 10
		Me.RemarksBox.TabStop = False
		'
		'SearchButton
		'
		Me.SearchButton.BackColor = System.Drawing.SystemColors.Control
		Me.SearchButton.Cursor = System.Windows.Forms.Cursors.Default
		Me.SearchButton.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SearchButton.Image = CType(resources.GetObject("BTNProcurar.Image"), System.Drawing.Image)
		Me.SearchButton.Location = New System.Drawing.Point(212, 9)
		Me.SearchButton.Margin = New System.Windows.Forms.Padding(0)
		Me.SearchButton.Name = "BTNProcurar"
		Me.SearchButton.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SearchButton.Size = New System.Drawing.Size(21, 21)
		Me.SearchButton.TabIndex = 2
		Me.SearchButton.TabStop = False
		Me.SearchButton.UseVisualStyleBackColor = False
		'
		'FilterBox
		'
		Me.FilterBox.BackColor = System.Drawing.SystemColors.Control
		Me.FilterBox.Location = New System.Drawing.Point(129, 10)
		Me.FilterBox.Margin = New System.Windows.Forms.Padding(1)
		Me.FilterBox.MaxLength = 10
		Me.FilterBox.Name = "TXTNomeConsulta"
		Me.FilterBox.ReadOnly = True
		Me.FilterBox.Size = New System.Drawing.Size(82, 20)
		Me.FilterBox.TabIndex = 1
		Me.FilterBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'DateFilter
		'
		Me.DateFilter.Enabled = False
		Me.DateFilter.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.DateFilter.Location = New System.Drawing.Point(129, 76)
		Me.DateFilter.Margin = New System.Windows.Forms.Padding(1)
		Me.DateFilter.Name = "dtpDataAlteracao"
		Me.DateFilter.Size = New System.Drawing.Size(82, 20)
		Me.DateFilter.TabIndex = 14
		'
		'TabHost
		'
		Me.TabHost.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.TabHost.Controls.Add(Me.MainTab)
		Me.TabHost.Controls.Add(Me.TabContas)
		Me.TabHost.ItemSize = New System.Drawing.Size(42, 18)
		Me.TabHost.Location = New System.Drawing.Point(6, 101)
		Me.TabHost.Name = "tabSistema"
		Me.TabHost.SelectedIndex = 0
		Me.TabHost.Size = New System.Drawing.Size(732, 377)
		Me.TabHost.TabIndex = 18
		'
		'MainTab
		'
		Me.MainTab.Controls.Add(Me.MainGrid)
		Me.MainTab.Location = New System.Drawing.Point(4, 22)
		Me.MainTab.Name = "TabGeral"
		Me.MainTab.Size = New System.Drawing.Size(724, 351)
		Me.MainTab.TabIndex = 0
		Me.MainTab.Text = "Geral"
		'
		'MainGrid
		'
		Me.MainGrid.AllowMoveRows = False
		Me.MainGrid.AllowSortColumns = False
		Me.MainGrid.AllowUserToResizeRows = False
		Me.MainGrid.AlternateBackColor1 = System.Drawing.SystemColors.Window
		Me.MainGrid.AlternateBackColor2 = System.Drawing.Color.Empty
		Me.MainGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
		Me.MainGrid.BackgroundColor = System.Drawing.Color.White
		Me.MainGrid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
		Me.MainGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
		Me.MainGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
		DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
		DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
		DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.LightGray
		DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
		Me.MainGrid.DefaultCellStyle = DataGridViewCellStyle1
		Me.MainGrid.Dock = System.Windows.Forms.DockStyle.Fill
		Me.MainGrid.GridColor = System.Drawing.SystemColors.ControlLight
		Me.MainGrid.Location = New System.Drawing.Point(0, 0)
		Me.MainGrid.LockChangeEvent = False
		Me.MainGrid.MultiSelect = False
		Me.MainGrid.Name = "GridCidades"
		Me.MainGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
		DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
		DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.GrayText
		DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
		Me.MainGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
		Me.MainGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
		Me.MainGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
		Me.MainGrid.ShowLineNumbers = True
		Me.MainGrid.Size = New System.Drawing.Size(724, 351)
		Me.MainGrid.StandardTab = True
		Me.MainGrid.TabIndex = 0
		'
		'TabContas
		'
		Me.TabContas.Controls.Add(Me.MainGroup)
		Me.TabContas.Location = New System.Drawing.Point(4, 22)
		Me.TabContas.Name = "TabContas"
		Me.TabContas.Size = New System.Drawing.Size(724, 351)
		Me.TabContas.TabIndex = 1
		Me.TabContas.Text = "Entidades"
		'
		'MainGroup
		'
		Me.MainGroup.BackColor = System.Drawing.SystemColors.Control
		Me.MainGroup.Controls.Add(Me.dtpDataAlt)
		Me.MainGroup.Controls.Add(Me.AmountLabel)
		Me.MainGroup.Controls.Add(Me.StatusLabel)
		Me.MainGroup.Controls.Add(Me.Grid_CidadesContas)
		Me.MainGroup.Controls.Add(Me.NameBox)
		Me.MainGroup.Controls.Add(Me.lblNome)
		Me.MainGroup.Dock = System.Windows.Forms.DockStyle.Fill
		Me.MainGroup.ForeColor = System.Drawing.SystemColors.ControlText
		Me.MainGroup.Location = New System.Drawing.Point(0, 0)
		Me.MainGroup.Name = "gbCidades"
		Me.MainGroup.Padding = New System.Windows.Forms.Padding(0)
		Me.MainGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.MainGroup.Size = New System.Drawing.Size(724, 351)
		Me.MainGroup.TabIndex = 0
		Me.MainGroup.TabStop = False
		'
		'dtpDataAlt
		'
		Me.dtpDataAlt.Enabled = False
		Me.dtpDataAlt.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtpDataAlt.Location = New System.Drawing.Point(119, 36)
		Me.dtpDataAlt.Margin = New System.Windows.Forms.Padding(1)
		Me.dtpDataAlt.Name = "dtpDataAlt"
		Me.dtpDataAlt.Size = New System.Drawing.Size(82, 20)
		Me.dtpDataAlt.TabIndex = 10
		'
		'AmountLabel
		'
		Me.AmountLabel.AutoSize = True
		Me.AmountLabel.BackColor = System.Drawing.SystemColors.Control
		Me.AmountLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.AmountLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.AmountLabel.Location = New System.Drawing.Point(46, 39)
		Me.AmountLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.AmountLabel.Name = "lblUltAlt"
		Me.AmountLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.AmountLabel.Size = New System.Drawing.Size(72, 13)
		Me.AmountLabel.TabIndex = 9
		Me.AmountLabel.Text = "Ult. Alteração:"
		Me.AmountLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'StatusLabel
		'
		Me.StatusLabel.AutoSize = True
		Me.StatusLabel.BackColor = System.Drawing.SystemColors.Control
		Me.StatusLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.StatusLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.StatusLabel.Location = New System.Drawing.Point(47, 60)
		Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.StatusLabel.Name = "lblDescricaoCodigoCidade"
		Me.StatusLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StatusLabel.Size = New System.Drawing.Size(68, 13)
		Me.StatusLabel.TabIndex = 2
		Me.StatusLabel.Text = "Sequência: "
		Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Grid_CidadesContas
		'
		Me.Grid_CidadesContas.AllowMoveRows = False
		Me.Grid_CidadesContas.AllowSortColumns = False
		Me.Grid_CidadesContas.AllowUserToResizeRows = False
		Me.Grid_CidadesContas.AlternateBackColor1 = System.Drawing.SystemColors.Window
		Me.Grid_CidadesContas.AlternateBackColor2 = System.Drawing.Color.Empty
		Me.Grid_CidadesContas.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
		Me.Grid_CidadesContas.BackgroundColor = System.Drawing.Color.White
		Me.Grid_CidadesContas.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
		Me.Grid_CidadesContas.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
		Me.Grid_CidadesContas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
		DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
		DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
		DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.LightGray
		DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
		Me.Grid_CidadesContas.DefaultCellStyle = DataGridViewCellStyle3
		Me.Grid_CidadesContas.GridColor = System.Drawing.SystemColors.ControlLight
		Me.Grid_CidadesContas.Location = New System.Drawing.Point(119, 58)
		Me.Grid_CidadesContas.LockChangeEvent = False
		Me.Grid_CidadesContas.Margin = New System.Windows.Forms.Padding(1)
		Me.Grid_CidadesContas.MultiSelect = False
		Me.Grid_CidadesContas.Name = "Grid_CidadesContas"
		Me.Grid_CidadesContas.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
		DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
		DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.GrayText
		DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
		Me.Grid_CidadesContas.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
		Me.Grid_CidadesContas.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
		Me.Grid_CidadesContas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
		Me.Grid_CidadesContas.ShowLineNumbers = True
		Me.Grid_CidadesContas.Size = New System.Drawing.Size(541, 253)
		Me.Grid_CidadesContas.StandardTab = True
		Me.Grid_CidadesContas.TabIndex = 3
		'
		'NameBox
		'
		Me.NameBox.AcceptsReturn = True
		Me.NameBox.BackColor = System.Drawing.SystemColors.Control
		Me.NameBox.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.NameBox.ForeColor = System.Drawing.SystemColors.WindowText
		Me.NameBox.Location = New System.Drawing.Point(119, 14)
		Me.NameBox.Margin = New System.Windows.Forms.Padding(1)
		Me.NameBox.MaxLength = 50
		Me.NameBox.Name = "txtNomeCidade"
		Me.NameBox.ReadOnly = True
		Me.NameBox.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.NameBox.Size = New System.Drawing.Size(541, 20)
		Me.NameBox.TabIndex = 1
		Me.NameBox.TabStop = False
		'
		'lblNome
		'
		Me.lblNome.AutoSize = True
		Me.lblNome.BackColor = System.Drawing.SystemColors.Control
		Me.lblNome.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNome.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNome.Location = New System.Drawing.Point(38, 17)
		Me.lblNome.Margin = New System.Windows.Forms.Padding(0)
		Me.lblNome.Name = "lblNome"
		Me.lblNome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNome.Size = New System.Drawing.Size(78, 13)
		Me.lblNome.TabIndex = 0
		Me.lblNome.Text = "Nome Cidade:"
		Me.lblNome.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'gbConsultaOpcoes
		'
		Me.gbConsultaOpcoes.BackColor = System.Drawing.SystemColors.Control
		Me.gbConsultaOpcoes.Controls.Add(Me.CloseButton)
		Me.gbConsultaOpcoes.Controls.Add(Me.FirstButton)
		Me.gbConsultaOpcoes.Controls.Add(Me.PreviousButton)
		Me.gbConsultaOpcoes.Controls.Add(Me.NextButton)
		Me.gbConsultaOpcoes.Controls.Add(Me.LastButton)
		Me.gbConsultaOpcoes.Controls.Add(Me.PrintButton)
		Me.gbConsultaOpcoes.Controls.Add(Me.PrintPreviewButton)
		Me.gbConsultaOpcoes.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.gbConsultaOpcoes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.gbConsultaOpcoes.Location = New System.Drawing.Point(0, 480)
		Me.gbConsultaOpcoes.Name = "gbConsultaOpcoes"
		Me.gbConsultaOpcoes.Padding = New System.Windows.Forms.Padding(0)
		Me.gbConsultaOpcoes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.gbConsultaOpcoes.Size = New System.Drawing.Size(742, 42)
		Me.gbConsultaOpcoes.TabIndex = 19
		Me.gbConsultaOpcoes.TabStop = False
		'
		'CloseButton
		'
		Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.CloseButton.AutoSize = True
		Me.CloseButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.CloseButton.BackColor = System.Drawing.SystemColors.Control
		Me.CloseButton.Cursor = System.Windows.Forms.Cursors.Default
		Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.CloseButton.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CloseButton.Location = New System.Drawing.Point(677, 12)
		Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.CloseButton.Name = "BTNFechar"
		Me.CloseButton.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CloseButton.Size = New System.Drawing.Size(60, 24)
		Me.CloseButton.TabIndex = 6
		Me.CloseButton.Text = "&Fechar"
		Me.CloseButton.UseVisualStyleBackColor = False
		'
		'FirstButton
		'
		Me.FirstButton.BackColor = System.Drawing.SystemColors.Control
		Me.FirstButton.Cursor = System.Windows.Forms.Cursors.Default
		Me.FirstButton.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FirstButton.Image = CType(resources.GetObject("BTNMovePrimeiro.Image"), System.Drawing.Image)
		Me.FirstButton.Location = New System.Drawing.Point(6, 12)
		Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.FirstButton.Name = "BTNMovePrimeiro"
		Me.FirstButton.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FirstButton.Size = New System.Drawing.Size(24, 24)
		Me.FirstButton.TabIndex = 0
		Me.FirstButton.UseVisualStyleBackColor = False
		'
		'PreviousButton
		'
		Me.PreviousButton.BackColor = System.Drawing.SystemColors.Control
		Me.PreviousButton.Cursor = System.Windows.Forms.Cursors.Default
		Me.PreviousButton.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PreviousButton.Image = CType(resources.GetObject("BTNMoveAnterior.Image"), System.Drawing.Image)
		Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
		Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.PreviousButton.Name = "BTNMoveAnterior"
		Me.PreviousButton.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PreviousButton.Size = New System.Drawing.Size(24, 24)
		Me.PreviousButton.TabIndex = 1
		Me.PreviousButton.UseVisualStyleBackColor = False
		'
		'NextButton
		'
		Me.NextButton.BackColor = System.Drawing.SystemColors.Control
		Me.NextButton.Cursor = System.Windows.Forms.Cursors.Default
		Me.NextButton.ForeColor = System.Drawing.SystemColors.ControlText
		Me.NextButton.Image = CType(resources.GetObject("BTNMoveProximo.Image"), System.Drawing.Image)
		Me.NextButton.Location = New System.Drawing.Point(60, 12)
		Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.NextButton.Name = "BTNMoveProximo"
		Me.NextButton.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.NextButton.Size = New System.Drawing.Size(24, 24)
		Me.NextButton.TabIndex = 2
		Me.NextButton.UseVisualStyleBackColor = False
		'
		'LastButton
		'
		Me.LastButton.BackColor = System.Drawing.SystemColors.Control
		Me.LastButton.Cursor = System.Windows.Forms.Cursors.Default
		Me.LastButton.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LastButton.Image = CType(resources.GetObject("BTNMoveUltimo.Image"), System.Drawing.Image)
		Me.LastButton.Location = New System.Drawing.Point(87, 12)
		Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.LastButton.Name = "BTNMoveUltimo"
		Me.LastButton.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LastButton.Size = New System.Drawing.Size(24, 24)
		Me.LastButton.TabIndex = 3
		Me.LastButton.UseVisualStyleBackColor = False
		'
		'PrintButton
		'
		Me.PrintButton.BackColor = System.Drawing.SystemColors.Control
		Me.PrintButton.Cursor = System.Windows.Forms.Cursors.Default
		Me.PrintButton.Enabled = False
		Me.PrintButton.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PrintButton.Image = CType(resources.GetObject("BTNImprimir.Image"), System.Drawing.Image)
		Me.PrintButton.Location = New System.Drawing.Point(117, 12)
		Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.PrintButton.Name = "BTNImprimir"
		Me.PrintButton.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PrintButton.Size = New System.Drawing.Size(24, 24)
		Me.PrintButton.TabIndex = 4
		Me.PrintButton.UseVisualStyleBackColor = False
		'
		'PrintPreviewButton
		'
		Me.PrintPreviewButton.BackColor = System.Drawing.SystemColors.Control
		Me.PrintPreviewButton.Cursor = System.Windows.Forms.Cursors.Default
		Me.PrintPreviewButton.Enabled = False
		Me.PrintPreviewButton.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PrintPreviewButton.Image = CType(resources.GetObject("BTNVisualizar.Image"), System.Drawing.Image)
		Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
		Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.PrintPreviewButton.Name = "BTNVisualizar"
		Me.PrintPreviewButton.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PrintPreviewButton.Size = New System.Drawing.Size(24, 24)
		Me.PrintPreviewButton.TabIndex = 5
		Me.PrintPreviewButton.UseVisualStyleBackColor = False
		'
		'CaptionLabel
		'
		Me.CaptionLabel.AutoSize = True
		Me.CaptionLabel.BackColor = System.Drawing.SystemColors.Control
		Me.CaptionLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.CaptionLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CaptionLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.CaptionLabel.Location = New System.Drawing.Point(518, 35)
		Me.CaptionLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.CaptionLabel.Name = "LblDescricao"
		Me.CaptionLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CaptionLabel.Size = New System.Drawing.Size(69, 13)
		Me.CaptionLabel.TabIndex = 3
		Me.CaptionLabel.Text = "Codigo Cálculo"
		Me.CaptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'LblTipo
		'
		Me.LblTipo.AutoSize = True
		Me.LblTipo.BackColor = System.Drawing.SystemColors.Control
		Me.LblTipo.Cursor = System.Windows.Forms.Cursors.Default
		Me.LblTipo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LblTipo.Location = New System.Drawing.Point(78, 35)
		Me.LblTipo.Margin = New System.Windows.Forms.Padding(0)
		Me.LblTipo.Name = "LblTipo"
		Me.LblTipo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LblTipo.Size = New System.Drawing.Size(49, 13)
		Me.LblTipo.TabIndex = 5
		Me.LblTipo.Text = "Contas à"
		Me.LblTipo.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'HelpLink
		'
		Me.HelpLink.AutoSize = True
		Me.HelpLink.BackColor = System.Drawing.SystemColors.Control
		Me.HelpLink.Cursor = System.Windows.Forms.Cursors.Default
		Me.HelpLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.HelpLink.Location = New System.Drawing.Point(89, 57)
		Me.HelpLink.Margin = New System.Windows.Forms.Padding(0)
		Me.HelpLink.Name = "lnkDescricaoConta"
		Me.HelpLink.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpLink.Size = New System.Drawing.Size(39, 13)
		Me.HelpLink.TabIndex = 9
		Me.HelpLink.Text = "Contas"
		Me.HelpLink.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'NumberLabel
		'
		Me.NumberLabel.AutoSize = True
		Me.NumberLabel.BackColor = System.Drawing.SystemColors.Control
		Me.NumberLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.NumberLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.NumberLabel.Location = New System.Drawing.Point(55, 80)
		Me.NumberLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.NumberLabel.Name = "Label1"
		Me.NumberLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.NumberLabel.Size = New System.Drawing.Size(70, 13)
		Me.NumberLabel.TabIndex = 13
		Me.NumberLabel.Text = "Cód Conta"
		Me.NumberLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'TitleLabel
		'
		Me.TitleLabel.AutoSize = True
		Me.TitleLabel.BackColor = System.Drawing.SystemColors.Control
		Me.TitleLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.TitleLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.TitleLabel.Location = New System.Drawing.Point(81, 13)
		Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.TitleLabel.Name = "lblIdCidade"
		Me.TitleLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TitleLabel.Size = New System.Drawing.Size(44, 13)
		Me.TitleLabel.TabIndex = 0
		Me.TitleLabel.Text = "Cidade:"
		Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'MovementsForm
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(742, 522)
		Me.Controls.Add(Me.TabHost)
		Me.Controls.Add(Me.gbConsultaOpcoes)
		Me.Controls.Add(Me.RemarksBox)
		Me.Controls.Add(Me.lblCodigoCidade)
		Me.Controls.Add(Me.DateFilter)
		Me.Controls.Add(Me.CaptionLabel)
		Me.Controls.Add(Me.TXTCodigoConsulta)
		Me.Controls.Add(Me.SearchButton)
		Me.Controls.Add(Me.LblTipo)
		Me.Controls.Add(Me.HelpLink)
		Me.Controls.Add(Me.NumberLabel)
		Me.Controls.Add(Me.TitleLabel)
		Me.Controls.Add(Me.FilterBox)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(4, 23)
		Me.MinimumSize = New System.Drawing.Size(758, 561)
		Me.Name = "CidadesConsulta"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Consulta de Cidades"
		Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
		Me.TabHost.ResumeLayout(False)
		Me.MainTab.ResumeLayout(False)
		CType(Me.MainGrid, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TabContas.ResumeLayout(False)
		Me.MainGroup.ResumeLayout(False)
		Me.MainGroup.PerformLayout()
		CType(Me.Grid_CidadesContas, System.ComponentModel.ISupportInitialize).EndInit()
		Me.gbConsultaOpcoes.ResumeLayout(False)
		Me.gbConsultaOpcoes.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
End Class
