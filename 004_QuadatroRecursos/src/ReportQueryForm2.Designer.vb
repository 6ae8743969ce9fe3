<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportQueryForm2
	Inherits System.Windows.Forms.Form

	'Descartar substituições de formulário para limpar a lista de componentes.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then components.Dispose()
		MyBase.Dispose(disposing)
	End Sub

	'Exigido pelo Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'Dica: O procedimento a seguir é exigido pelo Windows Form Designer
	'Pode ser modificado usando o Windows Form Designer.  
	'Não o modifique usando o editor de códigos.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportQueryForm2))
		Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
		Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
		Me.CodeSearchButton = New NORRARA.Visual.ButtonPesqRapida()
		Me.CodeNameTextBox = New System.Windows.Forms.TextBox()
		Me.ItemSearchButton = New NORRARA.Visual.ButtonPesqRapida()
		Me.ItemNameTextBox = New System.Windows.Forms.TextBox()
		Me.PersonSearchButton = New NORRARA.Visual.ButtonPesqRapida()
		Me.PersonNameTextBox = New System.Windows.Forms.TextBox()
		Me.PeriodComboBox = New System.Windows.Forms.ComboBox()
		Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
		Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
		Me.ResultListView = New NORRARA.Visual.ListView()
		Me.NameColumnHeader = New System.Windows.Forms.ColumnHeader()
		Me.ResultGrid = New NORRARA.Visual.FlexGrid()
		Me.HintLabel = New System.Windows.Forms.Label()
		Me.ButtonPanel = New System.Windows.Forms.GroupBox()
		Me.QueryButton = New NORRARA.Visual.ButtonConsultar()
		Me.CloseButton = New NORRARA.Visual.ButtonFechar()
		Me.CodeTextBox = New NORRARA.Visual.TextBox()
		Me.ItemCodeTextBox = New NORRARA.Visual.TextBox()
		Me.PersonCodeTextBox = New NORRARA.Visual.TextBox()
		Me.CodeLinkLabel = New NORRARA.Visual.LinkLabel()
		Me.ItemLinkLabel = New NORRARA.Visual.LinkLabel()
		Me.PeriodLabel = New System.Windows.Forms.Label()
		Me.PersonLinkLabel = New NORRARA.Visual.LinkLabel()
		Me.ModeLabel = New System.Windows.Forms.Label()
		Me.TypeLabel = New System.Windows.Forms.Label()
		CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.ButtonPanel.SuspendLayout()
		Me.SuspendLayout()
		'
		'ViewButton
		'
		Me.ViewButton.Location = New System.Drawing.Point(564, 12)
		Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.ViewButton.Name = StringResources.GetCachedString(1276826238)
		Me.ViewButton.TabIndex = 1
		'
		'CodeSearchButton
		'
		Me.CodeSearchButton.Location = New System.Drawing.Point(186, 130)
		Me.CodeSearchButton.Margin = New System.Windows.Forms.Padding(0)
		Me.CodeSearchButton.Name = StringResources.GetCachedString(1277092310)
		Me.CodeSearchButton.TabIndex = 10
		Me.CodeSearchButton.TabStop = False
		'
		'CodeNameTextBox
		'
		Me.CodeNameTextBox.Location = New System.Drawing.Point(207, 130)
		Me.CodeNameTextBox.MaxLength = 0
		Me.CodeNameTextBox.Name = StringResources.GetCachedString(1276823226)
		Me.CodeNameTextBox.ReadOnly = True
		Me.CodeNameTextBox.Size = New System.Drawing.Size(367, 20)
		Me.CodeNameTextBox.TabIndex = 11
		Me.CodeNameTextBox.TabStop = False
		'
		'ItemSearchButton
		'
		Me.ItemSearchButton.Location = New System.Drawing.Point(186, 151)
		Me.ItemSearchButton.Margin = New System.Windows.Forms.Padding(0)
		Me.ItemSearchButton.Name = StringResources.GetCachedString(1276822132)
		Me.ItemSearchButton.TabIndex = 14
		Me.ItemSearchButton.TabStop = False
		'
		'ItemNameTextBox
		'
		Me.ItemNameTextBox.Location = New System.Drawing.Point(207, 151)
		Me.ItemNameTextBox.MaxLength = 0
		Me.ItemNameTextBox.Name = StringResources.GetCachedString(1276822047)
		Me.ItemNameTextBox.ReadOnly = True
		Me.ItemNameTextBox.Size = New System.Drawing.Size(367, 20)
		Me.ItemNameTextBox.TabIndex = 15
		Me.ItemNameTextBox.TabStop = False
		'
		'PersonSearchButton
		'
		Me.PersonSearchButton.Location = New System.Drawing.Point(207, 109)
		Me.PersonSearchButton.Margin = New System.Windows.Forms.Padding(0)
		Me.PersonSearchButton.Name = StringResources.GetCachedString(1276953756)
		Me.PersonSearchButton.TabIndex = 6
		Me.PersonSearchButton.TabStop = False
		'
		'PersonNameTextBox
		'
		Me.PersonNameTextBox.Location = New System.Drawing.Point(228, 109)
		Me.PersonNameTextBox.MaxLength = 0
		Me.PersonNameTextBox.Name = StringResources.GetCachedString(1276953739)
		Me.PersonNameTextBox.ReadOnly = True
		Me.PersonNameTextBox.Size = New System.Drawing.Size(346, 20)
		Me.PersonNameTextBox.TabIndex = 7
		Me.PersonNameTextBox.TabStop = False
		'
		'PeriodComboBox
		'
		Me.PeriodComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.PeriodComboBox.Location = New System.Drawing.Point(102, 3)
		Me.PeriodComboBox.Name = StringResources.GetCachedString(1276826195)
		Me.PeriodComboBox.Size = New System.Drawing.Size(586, 21)
		Me.PeriodComboBox.TabIndex = 1
		'
		'StartDatePicker
		'
		Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
		Me.StartDatePicker.Location = New System.Drawing.Point(102, 172)
		Me.StartDatePicker.Name = StringResources.GetCachedString(1276822415)
		Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
		Me.StartDatePicker.TabIndex = 17
		'
		'EndDatePicker
		'
		Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
		Me.EndDatePicker.Location = New System.Drawing.Point(186, 172)
		Me.EndDatePicker.Name = StringResources.GetCachedString(1276821594)
		Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
		Me.EndDatePicker.TabIndex = 18
		'
		'ResultListView
		'
		Me.ResultListView.CheckBoxes = True
		Me.ResultListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.NameColumnHeader})
		Me.ResultListView.FullRowSelect = True
		Me.ResultListView.Location = New System.Drawing.Point(102, 27)
		Me.ResultListView.Name = StringResources.GetCachedString(1276826507)
		Me.ResultListView.Size = New System.Drawing.Size(586, 76)
		Me.ResultListView.TabIndex = 3
		Me.ResultListView.View = System.Windows.Forms.View.Details
		'
		'NameColumnHeader
		'
		Me.NameColumnHeader.Text = StringResources.GetCachedString(1276826526)
		Me.NameColumnHeader.Width = 353
		'
		'ResultGrid
		'
		Me.ResultGrid.AllowMoveRows = False
		Me.ResultGrid.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
		Me.ResultGrid.AutoRedraw = True
		Me.ResultGrid.Location = New System.Drawing.Point(6, 198)
		Me.ResultGrid.Name = StringResources.GetCachedString(1276644680)
		Me.ResultGrid.ShowLineNumbers = True
		Me.ResultGrid.Size = New System.Drawing.Size(682, 232)
		Me.ResultGrid.TabIndex = 19
		'
		'HintLabel
		'
		Me.HintLabel.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.HintLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.HintLabel.ForeColor = System.Drawing.Color.Gray
		Me.HintLabel.Location = New System.Drawing.Point(141, 299)
		Me.HintLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.HintLabel.Name = StringResources.GetCachedString(1276644651)
		Me.HintLabel.Size = New System.Drawing.Size(412, 31)
		Me.HintLabel.TabIndex = 20
		Me.HintLabel.Text = StringResources.GetCachedString(1276826572)
		Me.HintLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'ButtonPanel
		'
		Me.ButtonPanel.Controls.Add(Me.ViewButton)
		Me.ButtonPanel.Controls.Add(Me.QueryButton)
		Me.ButtonPanel.Controls.Add(Me.CloseButton)
		Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
		Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
		Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
		Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
		Me.ButtonPanel.TabIndex = 21
		Me.ButtonPanel.TabStop = False
		'
		'QueryButton
		'
		Me.QueryButton.Location = New System.Drawing.Point(500, 12)
		Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.QueryButton.Name = StringResources.GetCachedString(1276644028)
		Me.QueryButton.TabIndex = 0
		'
		'CloseButton
		'
		Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.CloseButton.Location = New System.Drawing.Point(628, 12)
		Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
		Me.CloseButton.TabIndex = 2
		'
		'CodeTextBox
		'
		Me.CodeTextBox.Location = New System.Drawing.Point(102, 130)
		Me.CodeTextBox.MaxLength = 10
		Me.CodeTextBox.Name = StringResources.GetCachedString(1276819789)
		Me.CodeTextBox.Size = New System.Drawing.Size(82, 20)
		Me.CodeTextBox.TabIndex = 9
		Me.CodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
		'
		'ItemCodeTextBox
		'
		Me.ItemCodeTextBox.Location = New System.Drawing.Point(102, 151)
		Me.ItemCodeTextBox.MaxLength = 10
		Me.ItemCodeTextBox.Name = StringResources.GetCachedString(1276822098)
		Me.ItemCodeTextBox.Size = New System.Drawing.Size(82, 20)
		Me.ItemCodeTextBox.TabIndex = 13
		Me.ItemCodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
		'
		'PersonCodeTextBox
		'
		Me.PersonCodeTextBox.Location = New System.Drawing.Point(102, 109)
		Me.PersonCodeTextBox.MaxLength = 13
		Me.PersonCodeTextBox.Name = StringResources.GetCachedString(1276953846)
		Me.PersonCodeTextBox.Size = New System.Drawing.Size(103, 20)
		Me.PersonCodeTextBox.TabIndex = 5
		Me.PersonCodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
		'
		'CodeLinkLabel
		'
		Me.CodeLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
		Me.CodeLinkLabel.Location = New System.Drawing.Point(24, 130)
		Me.CodeLinkLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.CodeLinkLabel.Name = StringResources.GetCachedString(1276823151)
		Me.CodeLinkLabel.Size = New System.Drawing.Size(73, 19)
		Me.CodeLinkLabel.TabIndex = 8
		Me.CodeLinkLabel.Text = StringResources.GetCachedString(1276846175)
		Me.CodeLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ItemLinkLabel
		'
		Me.ItemLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
		Me.ItemLinkLabel.Location = New System.Drawing.Point(24, 151)
		Me.ItemLinkLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.ItemLinkLabel.Name = StringResources.GetCachedString(1276822488)
		Me.ItemLinkLabel.Size = New System.Drawing.Size(73, 19)
		Me.ItemLinkLabel.TabIndex = 12
		Me.ItemLinkLabel.Text = StringResources.GetCachedString(1276825204)
		Me.ItemLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'PeriodLabel
		'
		Me.PeriodLabel.Location = New System.Drawing.Point(6, 172)
		Me.PeriodLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.PeriodLabel.Name = StringResources.GetCachedString(1276172304)
		Me.PeriodLabel.Size = New System.Drawing.Size(91, 19)
		Me.PeriodLabel.TabIndex = 16
		Me.PeriodLabel.Text = StringResources.GetCachedString(1277057703)
		Me.PeriodLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'PersonLinkLabel
		'
		Me.PersonLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
		Me.PersonLinkLabel.Location = New System.Drawing.Point(-39, 109)
		Me.PersonLinkLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.PersonLinkLabel.Name = StringResources.GetCachedString(1276953644)
		Me.PersonLinkLabel.Size = New System.Drawing.Size(139, 19)
		Me.PersonLinkLabel.TabIndex = 4
		Me.PersonLinkLabel.Text = StringResources.GetCachedString(1276172389)
		Me.PersonLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ModeLabel
		'
		Me.ModeLabel.Location = New System.Drawing.Point(30, 27)
		Me.ModeLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.ModeLabel.Name = StringResources.GetCachedString(1276826385)
		Me.ModeLabel.Size = New System.Drawing.Size(67, 19)
		Me.ModeLabel.TabIndex = 2
		Me.ModeLabel.Text = StringResources.GetCachedString(1276826466)
		Me.ModeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'TypeLabel
		'
		Me.TypeLabel.Location = New System.Drawing.Point(30, 3)
		Me.TypeLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.TypeLabel.Name = StringResources.GetCachedString(1276826481)
		Me.TypeLabel.Size = New System.Drawing.Size(67, 19)
		Me.TypeLabel.TabIndex = 0
		Me.TypeLabel.Text = StringResources.GetCachedString(1276826439)
		Me.TypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ReportQueryForm2
		'
		Me.AcceptButton = Me.QueryButton
		Me.CancelButton = Me.CloseButton
		Me.ClientSize = New System.Drawing.Size(694, 475)
		Me.Controls.Add(Me.HintLabel)
		Me.Controls.Add(Me.ResultGrid)
		Me.Controls.Add(Me.CodeSearchButton)
		Me.Controls.Add(Me.CodeNameTextBox)
		Me.Controls.Add(Me.ItemSearchButton)
		Me.Controls.Add(Me.ItemNameTextBox)
		Me.Controls.Add(Me.PersonSearchButton)
		Me.Controls.Add(Me.PersonNameTextBox)
		Me.Controls.Add(Me.PeriodComboBox)
		Me.Controls.Add(Me.StartDatePicker)
		Me.Controls.Add(Me.EndDatePicker)
		Me.Controls.Add(Me.ResultListView)
		Me.Controls.Add(Me.ButtonPanel)
		Me.Controls.Add(Me.CodeTextBox)
		Me.Controls.Add(Me.ItemCodeTextBox)
		Me.Controls.Add(Me.PersonCodeTextBox)
		Me.Controls.Add(Me.CodeLinkLabel)
		Me.Controls.Add(Me.ItemLinkLabel)
		Me.Controls.Add(Me.PeriodLabel)
		Me.Controls.Add(Me.PersonLinkLabel)
		Me.Controls.Add(Me.ModeLabel)
		Me.Controls.Add(Me.TypeLabel)
		Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(4, 23)
		Me.MinimumSize = New System.Drawing.Size(710, 514)
		Me.Name = StringResources.GetCachedString(1276172355)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = StringResources.GetCachedString(1276172380)
		Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
		CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ButtonPanel.ResumeLayout(False)
		Me.ButtonPanel.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub

	Public HintToolTip As System.Windows.Forms.ToolTip
	Friend WithEvents CodeSearchButton As NORRARA.Visual.ButtonPesqRapida
	Friend WithEvents CodeNameTextBox As System.Windows.Forms.TextBox
	Friend WithEvents ItemSearchButton As NORRARA.Visual.ButtonPesqRapida
	Friend WithEvents ItemNameTextBox As System.Windows.Forms.TextBox
	Friend WithEvents PersonSearchButton As NORRARA.Visual.ButtonPesqRapida
	Friend WithEvents PersonNameTextBox As System.Windows.Forms.TextBox
	Friend WithEvents PeriodComboBox As System.Windows.Forms.ComboBox
	Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
	Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
	Friend WithEvents NameColumnHeader As System.Windows.Forms.ColumnHeader
	Friend WithEvents ResultListView As NORRARA.Visual.ListView
	Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
	Friend WithEvents HintLabel As System.Windows.Forms.Label
	Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
	Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
	Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
	Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
	Friend WithEvents CodeTextBox As NORRARA.Visual.TextBox
	Friend WithEvents ItemCodeTextBox As NORRARA.Visual.TextBox
	Friend WithEvents PersonCodeTextBox As NORRARA.Visual.TextBox
	Friend WithEvents CodeLinkLabel As NORRARA.Visual.LinkLabel
	Friend WithEvents ItemLinkLabel As NORRARA.Visual.LinkLabel
	Friend WithEvents PeriodLabel As System.Windows.Forms.Label
	Friend WithEvents PersonLinkLabel As NORRARA.Visual.LinkLabel
	Friend WithEvents ModeLabel As System.Windows.Forms.Label
	Friend WithEvents TypeLabel As System.Windows.Forms.Label
End Class
