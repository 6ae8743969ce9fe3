<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogQueryForm
	Inherits System.Windows.Forms.Form

	'Descartar substituições de formulário para limpar a lista de componentes.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer
	Public HintToolTip As System.Windows.Forms.ToolTip

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogQueryForm))
		Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
		Me.SearchButton = New NORRARA.Visual.ButtonPesquisar()
		Me.IdTextBox = New NORRARA.Visual.TextBox()
		Me.StatusComboBox = New System.Windows.Forms.ComboBox()
		Me.DescriptionTextBox = New System.Windows.Forms.TextBox()
		Me.UserComboBox = New System.Windows.Forms.ComboBox()
		Me.NameTextBox = New System.Windows.Forms.TextBox()
		Me.FilterComboBox = New System.Windows.Forms.ComboBox()
		Me.ResultGrid = New NORRARA.Visual.FlexGrid()
		Me.ActionPanel = New System.Windows.Forms.GroupBox()
		Me.RecordCountLabel = New System.Windows.Forms.Label()
		Me.CloseButton = New NORRARA.Visual.ButtonFechar()
		Me.DeleteButton = New NORRARA.Visual.ButtonExcluir()
		Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
		Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
		Me.EndDateLabel = New System.Windows.Forms.Label()
		Me.StatusLabel = New System.Windows.Forms.Label()
		Me.StartDateLabel = New System.Windows.Forms.Label()
		Me.DescriptionLabel = New System.Windows.Forms.Label()
		Me.UserLabel = New System.Windows.Forms.Label()
		Me.NameLabel = New System.Windows.Forms.Label()
		Me.FilterLabel = New System.Windows.Forms.Label()
		Me.InfoLabel = New System.Windows.Forms.Label()
		CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.ActionPanel.SuspendLayout()
		Me.SuspendLayout()
		'
		'SearchButton
		'
		Me.SearchButton.Location = New System.Drawing.Point(500, 12)
		Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.SearchButton.Name = StringResources.GetCachedString(1276942804)
		Me.SearchButton.TabIndex = 1
		'
		'IdTextBox
		'
		Me.IdTextBox.CaracterEspecialPermitir = String.Empty
		Me.IdTextBox.Location = New System.Drawing.Point(420, 78)
		Me.IdTextBox.Margin = New System.Windows.Forms.Padding(1)
		Me.IdTextBox.MaxLength = 4
		Me.IdTextBox.Name = StringResources.GetCachedString(1276957723)
		Me.IdTextBox.Size = New System.Drawing.Size(58, 20)
		Me.IdTextBox.TabIndex = 14
		Me.IdTextBox.TipoDados = NORRARA.Visual.TiposDados.Numero
		'
		'StatusComboBox
		'
		Me.StatusComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.StatusComboBox.Location = New System.Drawing.Point(420, 55)
		Me.StatusComboBox.Margin = New System.Windows.Forms.Padding(1)
		Me.StatusComboBox.Name = StringResources.GetCachedString(1276957803)
		Me.StatusComboBox.Size = New System.Drawing.Size(201, 21)
		Me.StatusComboBox.TabIndex = 12
		'
		'DescriptionTextBox
		'
		Me.DescriptionTextBox.Location = New System.Drawing.Point(420, 33)
		Me.DescriptionTextBox.Margin = New System.Windows.Forms.Padding(1)
		Me.DescriptionTextBox.MaxLength = 254
		Me.DescriptionTextBox.Name = StringResources.GetCachedString(1276820269)
		Me.DescriptionTextBox.Size = New System.Drawing.Size(201, 20)
		Me.DescriptionTextBox.TabIndex = 10
		'
		'UserComboBox
		'
		Me.UserComboBox.Location = New System.Drawing.Point(93, 55)
		Me.UserComboBox.Margin = New System.Windows.Forms.Padding(1)
		Me.UserComboBox.Name = StringResources.GetCachedString(1276957816)
		Me.UserComboBox.Size = New System.Drawing.Size(202, 21)
		Me.UserComboBox.TabIndex = 5
		'
		'NameTextBox
		'
		Me.NameTextBox.Location = New System.Drawing.Point(93, 33)
		Me.NameTextBox.Margin = New System.Windows.Forms.Padding(1)
		Me.NameTextBox.MaxLength = 254
		Me.NameTextBox.Name = StringResources.GetCachedString(1276957768)
		Me.NameTextBox.Size = New System.Drawing.Size(202, 20)
		Me.NameTextBox.TabIndex = 3
		'
		'FilterComboBox
		'
		Me.FilterComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.FilterComboBox.Location = New System.Drawing.Point(93, 10)
		Me.FilterComboBox.Margin = New System.Windows.Forms.Padding(1)
		Me.FilterComboBox.Name = StringResources.GetCachedString(1276957785)
		Me.FilterComboBox.Size = New System.Drawing.Size(528, 21)
		Me.FilterComboBox.TabIndex = 1
		'
		'ResultGrid
		'
		Me.ResultGrid.AllowInsertRemoveRows = False
		Me.ResultGrid.AllowMenus = False
		Me.ResultGrid.AllowMoveRows = False
		Me.ResultGrid.AllowSort = False
		Me.ResultGrid.AlternateBackColor1 = System.Drawing.SystemColors.Window
		Me.ResultGrid.AlternateBackColor2 = System.Drawing.Color.Empty
		Me.ResultGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ResultGrid.IsReady = True
		Me.ResultGrid.Location = New System.Drawing.Point(6, 121)
		Me.ResultGrid.Name = StringResources.GetCachedString(1276958126)
		Me.ResultGrid.ReadOnly = False
		Me.ResultGrid.SelMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
		Me.ResultGrid.Size = New System.Drawing.Size(620, 273)
		Me.ResultGrid.TabIndex = 16
		'
		'ActionPanel
		'
		Me.ActionPanel.Controls.Add(Me.RecordCountLabel)
		Me.ActionPanel.Controls.Add(Me.CloseButton)
		Me.ActionPanel.Controls.Add(Me.SearchButton)
		Me.ActionPanel.Controls.Add(Me.DeleteButton)
		Me.ActionPanel.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.ActionPanel.Location = New System.Drawing.Point(0, 400)
		Me.ActionPanel.Name = StringResources.GetCachedString(1276820286)
		Me.ActionPanel.Padding = New System.Windows.Forms.Padding(0)
		Me.ActionPanel.Size = New System.Drawing.Size(631, 42)
		Me.ActionPanel.TabIndex = 17
		Me.ActionPanel.TabStop = False
		'
		'RecordCountLabel
		'
		Me.RecordCountLabel.AutoSize = True
		Me.RecordCountLabel.Location = New System.Drawing.Point(12, 18)
		Me.RecordCountLabel.Name = StringResources.GetCachedString(1276958140)
		Me.RecordCountLabel.Size = New System.Drawing.Size(0, 13)
		Me.RecordCountLabel.TabIndex = 3
		'
		'CloseButton
		'
		Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.CloseButton.Location = New System.Drawing.Point(566, 12)
		Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
		Me.CloseButton.TabIndex = 2
		'
		'DeleteButton
		'
		Me.DeleteButton.Location = New System.Drawing.Point(437, 12)
		Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
		Me.DeleteButton.TabIndex = 0
		'
		'EndDatePicker
		'
		Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
		Me.EndDatePicker.Location = New System.Drawing.Point(177, 78)
		Me.EndDatePicker.Margin = New System.Windows.Forms.Padding(1)
		Me.EndDatePicker.Name = StringResources.GetCachedString(1276821594)
		Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
		Me.EndDatePicker.TabIndex = 8
		'
		'StartDatePicker
		'
		Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
		Me.StartDatePicker.Location = New System.Drawing.Point(93, 78)
		Me.StartDatePicker.Margin = New System.Windows.Forms.Padding(1)
		Me.StartDatePicker.Name = StringResources.GetCachedString(1276822415)
		Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
		Me.StartDatePicker.TabIndex = 7
		'
		'EndDateLabel
		'
		Me.EndDateLabel.AutoSize = True
		Me.EndDateLabel.Location = New System.Drawing.Point(323, 81)
		Me.EndDateLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.EndDateLabel.Name = StringResources.GetCachedString(1276958092)
		Me.EndDateLabel.Size = New System.Drawing.Size(96, 13)
		Me.EndDateLabel.TabIndex = 13
		Me.EndDateLabel.Text = StringResources.GetCachedString(1276958108)
		Me.EndDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'StatusLabel
		'
		Me.StatusLabel.AutoSize = True
		Me.StatusLabel.Location = New System.Drawing.Point(355, 58)
		Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.StatusLabel.Name = StringResources.GetCachedString(1276958196)
		Me.StatusLabel.Size = New System.Drawing.Size(64, 13)
		Me.StatusLabel.TabIndex = 11
		Me.StatusLabel.Text = StringResources.GetCachedString(1276958149)
		Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'StartDateLabel
		'
		Me.StartDateLabel.AutoSize = True
		Me.StartDateLabel.Location = New System.Drawing.Point(9, 81)
		Me.StartDateLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.StartDateLabel.Name = StringResources.GetCachedString(1276958171)
		Me.StartDateLabel.Size = New System.Drawing.Size(83, 13)
		Me.StartDateLabel.TabIndex = 6
		Me.StartDateLabel.Text = StringResources.GetCachedString(1276958003)
		Me.StartDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'DescriptionLabel
		'
		Me.DescriptionLabel.AutoSize = True
		Me.DescriptionLabel.Location = New System.Drawing.Point(349, 36)
		Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.DescriptionLabel.Name = StringResources.GetCachedString(1276823821)
		Me.DescriptionLabel.Size = New System.Drawing.Size(70, 13)
		Me.DescriptionLabel.TabIndex = 9
		Me.DescriptionLabel.Text = StringResources.GetCachedString(1276672639)
		Me.DescriptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'UserLabel
		'
		Me.UserLabel.AutoSize = True
		Me.UserLabel.Location = New System.Drawing.Point(52, 58)
		Me.UserLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.UserLabel.Name = StringResources.GetCachedString(1276957962)
		Me.UserLabel.Size = New System.Drawing.Size(40, 13)
		Me.UserLabel.TabIndex = 4
		Me.UserLabel.Text = StringResources.GetCachedString(1276650324)
		Me.UserLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'NameLabel
		'
		Me.NameLabel.AutoSize = True
		Me.NameLabel.Location = New System.Drawing.Point(44, 36)
		Me.NameLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.NameLabel.Name = StringResources.GetCachedString(1276957978)
		Me.NameLabel.Size = New System.Drawing.Size(48, 13)
		Me.NameLabel.TabIndex = 2
		Me.NameLabel.Text = StringResources.GetCachedString(1276846250)
		Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'FilterLabel
		'
		Me.FilterLabel.AutoSize = True
		Me.FilterLabel.Location = New System.Drawing.Point(49, 13)
		Me.FilterLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.FilterLabel.Name = StringResources.GetCachedString(1276958059)
		Me.FilterLabel.Size = New System.Drawing.Size(43, 13)
		Me.FilterLabel.TabIndex = 0
		Me.FilterLabel.Text = StringResources.GetCachedString(1276958072)
		Me.FilterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'InfoLabel
		'
		Me.InfoLabel.AutoSize = True
		Me.InfoLabel.Location = New System.Drawing.Point(9, 105)
		Me.InfoLabel.Margin = New System.Windows.Forms.Padding(0, 6, 0, 0)
		Me.InfoLabel.Name = StringResources.GetCachedString(1276958026)
		Me.InfoLabel.Size = New System.Drawing.Size(359, 13)
		Me.InfoLabel.TabIndex = 15
		Me.InfoLabel.Text = StringResources.GetCachedString(1276958044)
		'
		'LogQueryForm
		'
		Me.ClientSize = New System.Drawing.Size(631, 442)
		Me.Controls.Add(Me.IdTextBox)
		Me.Controls.Add(Me.StatusComboBox)
		Me.Controls.Add(Me.DescriptionTextBox)
		Me.Controls.Add(Me.UserComboBox)
		Me.Controls.Add(Me.NameTextBox)
		Me.Controls.Add(Me.FilterComboBox)
		Me.Controls.Add(Me.ResultGrid)
		Me.Controls.Add(Me.ActionPanel)
		Me.Controls.Add(Me.EndDatePicker)
		Me.Controls.Add(Me.StartDatePicker)
		Me.Controls.Add(Me.EndDateLabel)
		Me.Controls.Add(Me.StatusLabel)
		Me.Controls.Add(Me.StartDateLabel)
		Me.Controls.Add(Me.DescriptionLabel)
		Me.Controls.Add(Me.UserLabel)
		Me.Controls.Add(Me.NameLabel)
		Me.Controls.Add(Me.FilterLabel)
		Me.Controls.Add(Me.InfoLabel)
		Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(4, 23)
		Me.MinimumSize = New System.Drawing.Size(647, 481)
		Me.Name = StringResources.GetCachedString(1276957424)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = StringResources.GetCachedString(1276957380)
		Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
		CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ActionPanel.ResumeLayout(False)
		Me.ActionPanel.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

	Friend WithEvents IdTextBox As NORRARA.Visual.TextBox
	Friend WithEvents StatusComboBox As System.Windows.Forms.ComboBox
	Friend WithEvents DescriptionTextBox As System.Windows.Forms.TextBox
	Friend WithEvents UserComboBox As System.Windows.Forms.ComboBox
	Friend WithEvents NameTextBox As System.Windows.Forms.TextBox
	Friend WithEvents FilterComboBox As System.Windows.Forms.ComboBox
	Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
	Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
	Friend WithEvents SearchButton As NORRARA.Visual.ButtonPesquisar
	Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
	Friend WithEvents ActionPanel As System.Windows.Forms.GroupBox
	Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
	Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
	Friend WithEvents EndDateLabel As System.Windows.Forms.Label
	Friend WithEvents StatusLabel As System.Windows.Forms.Label
	Friend WithEvents StartDateLabel As System.Windows.Forms.Label
	Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
	Friend WithEvents UserLabel As System.Windows.Forms.Label
	Friend WithEvents NameLabel As System.Windows.Forms.Label
	Friend WithEvents FilterLabel As System.Windows.Forms.Label
	Friend WithEvents InfoLabel As System.Windows.Forms.Label
	Friend WithEvents RecordCountLabel As System.Windows.Forms.Label

End Class
