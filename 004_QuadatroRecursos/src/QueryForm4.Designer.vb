<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueryForm4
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

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryForm4))
		Me._toolTip = New System.Windows.Forms.ToolTip(Me.components)
		Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
		Me.QueryCombo = New System.Windows.Forms.ComboBox()
		Me.SearchText = New System.Windows.Forms.TextBox()
		Me.ResultList = New NORRARA.Visual.ListView()
		Me.ResultColumn = New System.Windows.Forms.ColumnHeader()
		Me.DetailGrid = New NORRARA.Visual.FlexGrid()
		Me.EmptyLabel = New System.Windows.Forms.Label()
		Me.ButtonsGroup = New System.Windows.Forms.GroupBox()
		Me.QueryButton = New NORRARA.Visual.ButtonConsultar()
		Me.CloseButton = New NORRARA.Visual.ButtonFechar()
		Me.ListLabel = New System.Windows.Forms.Label()
		Me.ComboLabel = New System.Windows.Forms.Label()
		Me.SearchLabel = New System.Windows.Forms.Label()
		CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.ButtonsGroup.SuspendLayout()
		Me.SuspendLayout()
		'
		'ViewButton
		'
		Me.ViewButton.Location = New System.Drawing.Point(565, 12)
		Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.ViewButton.Name = StringResources.GetCachedString(1276826238)
		Me.ViewButton.TabIndex = 1
		'
		'QueryCombo
		'
		Me.QueryCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.QueryCombo.Location = New System.Drawing.Point(105, 3)
		Me.QueryCombo.Name = StringResources.GetCachedString(1276826195)
		Me.QueryCombo.Size = New System.Drawing.Size(583, 21)
		Me.QueryCombo.TabIndex = 1
		'
		'SearchText
		'
		Me.SearchText.Location = New System.Drawing.Point(105, 112)
		Me.SearchText.MaxLength = 40
		Me.SearchText.Name = StringResources.GetCachedString(1276819506)
		Me.SearchText.Size = New System.Drawing.Size(427, 20)
		Me.SearchText.TabIndex = 5
		'
		'ResultList
		'
		Me.ResultList.CheckBoxes = True
		Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ResultColumn})
		Me.ResultList.FullRowSelect = True
		Me.ResultList.Location = New System.Drawing.Point(105, 27)
		Me.ResultList.Name = StringResources.GetCachedString(1276826507)
		Me.ResultList.Size = New System.Drawing.Size(583, 79)
		Me.ResultList.TabIndex = 3
		Me.ResultList.View = System.Windows.Forms.View.Details
		'
		'ResultColumn
		'
		Me.ResultColumn.Text = StringResources.GetCachedString(1276826526)
		Me.ResultColumn.Width = 353
		'
		'DetailGrid
		'
		Me.DetailGrid.AllowMoveRows = False
		Me.DetailGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.DetailGrid.AutoRedraw = True
		Me.DetailGrid.Location = New System.Drawing.Point(6, 138)
		Me.DetailGrid.Name = StringResources.GetCachedString(1276644680)
		Me.DetailGrid.ShowLineNumbers = True
		Me.DetailGrid.Size = New System.Drawing.Size(683, 292)
		Me.DetailGrid.TabIndex = 6
		'
		'EmptyLabel
		'
		Me.EmptyLabel.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.EmptyLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.EmptyLabel.ForeColor = System.Drawing.Color.Gray
		Me.EmptyLabel.Location = New System.Drawing.Point(141, 269)
		Me.EmptyLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.EmptyLabel.Name = StringResources.GetCachedString(1276644651)
		Me.EmptyLabel.Size = New System.Drawing.Size(412, 31)
		Me.EmptyLabel.TabIndex = 7
		Me.EmptyLabel.Text = StringResources.GetCachedString(1276826572)
		Me.EmptyLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'ButtonsGroup
		'
		Me.ButtonsGroup.Controls.Add(Me.ViewButton)
		Me.ButtonsGroup.Controls.Add(Me.QueryButton)
		Me.ButtonsGroup.Controls.Add(Me.CloseButton)
		Me.ButtonsGroup.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.ButtonsGroup.Location = New System.Drawing.Point(0, 433)
		Me.ButtonsGroup.Name = StringResources.GetCachedString(1276820286)
		Me.ButtonsGroup.Padding = New System.Windows.Forms.Padding(0)
		Me.ButtonsGroup.Size = New System.Drawing.Size(694, 42)
		Me.ButtonsGroup.TabIndex = 8
		Me.ButtonsGroup.TabStop = False
		'
		'QueryButton
		'
		Me.QueryButton.Location = New System.Drawing.Point(501, 12)
		Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.QueryButton.Name = StringResources.GetCachedString(1276644028)
		Me.QueryButton.TabIndex = 0
		'
		'CloseButton
		'
		Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.CloseButton.Location = New System.Drawing.Point(629, 12)
		Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
		Me.CloseButton.TabIndex = 2
		'
		'ListLabel
		'
		Me.ListLabel.Location = New System.Drawing.Point(33, 27)
		Me.ListLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.ListLabel.Name = StringResources.GetCachedString(1276826385)
		Me.ListLabel.Size = New System.Drawing.Size(67, 19)
		Me.ListLabel.TabIndex = 2
		Me.ListLabel.Text = StringResources.GetCachedString(1276826466)
		Me.ListLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ComboLabel
		'
		Me.ComboLabel.Location = New System.Drawing.Point(33, 3)
		Me.ComboLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.ComboLabel.Name = StringResources.GetCachedString(1276826481)
		Me.ComboLabel.Size = New System.Drawing.Size(67, 19)
		Me.ComboLabel.TabIndex = 0
		Me.ComboLabel.Text = StringResources.GetCachedString(1276826439)
		Me.ComboLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'SearchLabel
		'
		Me.SearchLabel.Location = New System.Drawing.Point(27, 112)
		Me.SearchLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.SearchLabel.Name = StringResources.GetCachedString(1276819582)
		Me.SearchLabel.Size = New System.Drawing.Size(73, 19)
		Me.SearchLabel.TabIndex = 4
		Me.SearchLabel.Text = StringResources.GetCachedString(1276819533)
		Me.SearchLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'QueryForm4
		'
		Me.AcceptButton = Me.QueryButton
		Me.CancelButton = Me.CloseButton
		Me.ClientSize = New System.Drawing.Size(694, 475)
		Me.Controls.Add(Me.EmptyLabel)
		Me.Controls.Add(Me.DetailGrid)
		Me.Controls.Add(Me.QueryCombo)
		Me.Controls.Add(Me.SearchText)
		Me.Controls.Add(Me.ResultList)
		Me.Controls.Add(Me.ButtonsGroup)
		Me.Controls.Add(Me.ListLabel)
		Me.Controls.Add(Me.ComboLabel)
		Me.Controls.Add(Me.SearchLabel)
		Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(4, 23)
		Me.MinimumSize = New System.Drawing.Size(710, 514)
		Me.Name = StringResources.GetCachedString(1275643907)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = StringResources.GetCachedString(1275643926)
		Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
		CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ButtonsGroup.ResumeLayout(False)
		Me.ButtonsGroup.PerformLayout()
		Me.ResumeLayout(False)

	End Sub

	Public _toolTip As System.Windows.Forms.ToolTip
	Friend WithEvents QueryCombo As System.Windows.Forms.ComboBox
	Friend WithEvents SearchText As System.Windows.Forms.TextBox
	Friend WithEvents ResultColumn As System.Windows.Forms.ColumnHeader
	Friend WithEvents ResultList As NORRARA.Visual.ListView
	Friend WithEvents DetailGrid As NORRARA.Visual.FlexGrid
	Friend WithEvents EmptyLabel As System.Windows.Forms.Label
	Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
	Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
	Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
	Friend WithEvents ButtonsGroup As System.Windows.Forms.GroupBox
	Friend WithEvents ListLabel As System.Windows.Forms.Label
	Friend WithEvents ComboLabel As System.Windows.Forms.Label
	Friend WithEvents SearchLabel As System.Windows.Forms.Label
End Class
