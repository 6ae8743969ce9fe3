<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class QueryForm7
	Inherits System.Windows.Forms.Form

	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

#Region " Windows Form Designer generated code "

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryForm7))
		Me.HintTip = New System.Windows.Forms.ToolTip(Me.components)
		Me.PreviewButton = New NORRARA.Visual.ButtonVisualizar()
		Me.BranchCombo = New System.Windows.Forms.ComboBox()
		Me.ModeCombo = New System.Windows.Forms.ComboBox()
		Me.FilterText = New System.Windows.Forms.TextBox()
		Me.ResultList = New NORRARA.Visual.ListView()
		Me.NameColumn = New System.Windows.Forms.ColumnHeader()
		Me.ReportGrid = New NORRARA.Visual.FlexGrid()
		Me.PlaceholderLabel = New System.Windows.Forms.Label()
		Me.ButtonPanel = New System.Windows.Forms.GroupBox()
		Me.QueryButton = New NORRARA.Visual.ButtonConsultar()
		Me.CloseButton = New NORRARA.Visual.ButtonFechar()
		Me.BranchLabel = New System.Windows.Forms.Label()
		Me.ListLabel = New System.Windows.Forms.Label()
		Me.ModeLabel = New System.Windows.Forms.Label()
		Me.FilterLabel = New System.Windows.Forms.Label()
		CType(Me.ReportGrid, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.ButtonPanel.SuspendLayout()
		Me.SuspendLayout()
		'
		'PreviewButton
		'
		Me.PreviewButton.Location = New System.Drawing.Point(564, 12)
		Me.PreviewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.PreviewButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.PreviewButton.Name = "PreviewButton"
		Me.PreviewButton.TabIndex = 1
		'
		'BranchCombo
		'
		Me.BranchCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.BranchCombo.Location = New System.Drawing.Point(105, 136)
		Me.BranchCombo.Name = "BranchCombo"
		Me.BranchCombo.Size = New System.Drawing.Size(304, 21)
		Me.BranchCombo.TabIndex = 7
		'
		'ModeCombo
		'
		Me.ModeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ModeCombo.Location = New System.Drawing.Point(105, 3)
		Me.ModeCombo.Name = "ModeCombo"
		Me.ModeCombo.Size = New System.Drawing.Size(583, 21)
		Me.ModeCombo.TabIndex = 1
		'
		'FilterText
		'
		Me.FilterText.Location = New System.Drawing.Point(105, 115)
		Me.FilterText.MaxLength = 40
		Me.FilterText.Name = "FilterText"
		Me.FilterText.Size = New System.Drawing.Size(427, 20)
		Me.FilterText.TabIndex = 5
		'
		'ResultList
		'
		Me.ResultList.CheckBoxes = True
		Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.NameColumn})
		Me.ResultList.FullRowSelect = True
		Me.ResultList.Location = New System.Drawing.Point(105, 27)
		Me.ResultList.Name = "ResultList"
		Me.ResultList.Size = New System.Drawing.Size(583, 82)
		Me.ResultList.TabIndex = 3
		Me.ResultList.View = System.Windows.Forms.View.Details
		'
		'NameColumn
		'
		Me.NameColumn.Text = "Campos"
		Me.NameColumn.Width = 353
		'
		'ReportGrid
		'
		Me.ReportGrid.AllowMoveRows = False
		Me.ReportGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ReportGrid.AutoRedraw = True
		Me.ReportGrid.Location = New System.Drawing.Point(6, 163)
		Me.ReportGrid.Name = "ReportGrid"
		Me.ReportGrid.ShowLineNumbers = True
		Me.ReportGrid.Size = New System.Drawing.Size(682, 264)
		Me.ReportGrid.TabIndex = 8
		'
		'PlaceholderLabel
		'
		Me.PlaceholderLabel.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.PlaceholderLabel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PlaceholderLabel.ForeColor = System.Drawing.Color.Gray
		Me.PlaceholderLabel.Location = New System.Drawing.Point(141, 280)
		Me.PlaceholderLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.PlaceholderLabel.Name = "PlaceholderLabel"
		Me.PlaceholderLabel.Size = New System.Drawing.Size(412, 31)
		Me.PlaceholderLabel.TabIndex = 9
		Me.PlaceholderLabel.Text = "RELAT."
		Me.PlaceholderLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'ButtonPanel
		'
		Me.ButtonPanel.Controls.Add(Me.PreviewButton)
		Me.ButtonPanel.Controls.Add(Me.QueryButton)
		Me.ButtonPanel.Controls.Add(Me.CloseButton)
		Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
		Me.ButtonPanel.Name = "ButtonPanel"
		Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
		Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
		Me.ButtonPanel.TabIndex = 10
		Me.ButtonPanel.TabStop = False
		'
		'QueryButton
		'
		Me.QueryButton.Location = New System.Drawing.Point(500, 12)
		Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.QueryButton.Name = "QueryButton"
		Me.QueryButton.TabIndex = 0
		'
		'CloseButton
		'
		Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.CloseButton.Location = New System.Drawing.Point(628, 12)
		Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.CloseButton.Name = "CloseButton"
		Me.CloseButton.TabIndex = 2
		'
		'BranchLabel
		'
		Me.BranchLabel.Location = New System.Drawing.Point(9, 136)
		Me.BranchLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.BranchLabel.Name = "BranchLabel"
		Me.BranchLabel.Size = New System.Drawing.Size(94, 19)
		Me.BranchLabel.TabIndex = 6
		Me.BranchLabel.Text = "Ordenação final"
		Me.BranchLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ListLabel
		'
		Me.ListLabel.Location = New System.Drawing.Point(33, 27)
		Me.ListLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.ListLabel.Name = "ListLabel"
		Me.ListLabel.Size = New System.Drawing.Size(67, 19)
		Me.ListLabel.TabIndex = 2
		Me.ListLabel.Text = "Listagem"
		Me.ListLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ModeLabel
		'
		Me.ModeLabel.Location = New System.Drawing.Point(33, 3)
		Me.ModeLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.ModeLabel.Name = "ModeLabel"
		Me.ModeLabel.Size = New System.Drawing.Size(67, 19)
		Me.ModeLabel.TabIndex = 0
		Me.ModeLabel.Text = "Arquivo"
		Me.ModeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'FilterLabel
		'
		Me.FilterLabel.Location = New System.Drawing.Point(27, 118)
		Me.FilterLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.FilterLabel.Name = "FilterLabel"
		Me.FilterLabel.Size = New System.Drawing.Size(73, 19)
		Me.FilterLabel.TabIndex = 4
		Me.FilterLabel.Text = "Pesquisa por"
		Me.FilterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'QueryForm7
		'
		Me.AcceptButton = Me.QueryButton
		Me.CancelButton = Me.CloseButton
		Me.ClientSize = New System.Drawing.Size(694, 475)
		Me.Controls.Add(Me.PlaceholderLabel)
		Me.Controls.Add(Me.ReportGrid)
		Me.Controls.Add(Me.BranchCombo)
		Me.Controls.Add(Me.ModeCombo)
		Me.Controls.Add(Me.FilterText)
		Me.Controls.Add(Me.ResultList)
		Me.Controls.Add(Me.BranchLabel)
		Me.Controls.Add(Me.ListLabel)
		Me.Controls.Add(Me.ModeLabel)
		Me.Controls.Add(Me.FilterLabel)
		Me.Controls.Add(Me.ButtonPanel)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(4, 23)
		Me.MinimumSize = New System.Drawing.Size(710, 514)
		Me.Name = "QueryForm7"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Planilhamento"
		Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
		CType(Me.ReportGrid, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ButtonPanel.ResumeLayout(False)
		Me.ButtonPanel.PerformLayout()
		Me.ResumeLayout(False)

	End Sub

#End Region

	Private components As System.ComponentModel.IContainer

	Public HintTip As System.Windows.Forms.ToolTip

	Friend WithEvents BranchCombo As System.Windows.Forms.ComboBox
	Friend WithEvents ModeCombo As System.Windows.Forms.ComboBox
	Friend WithEvents FilterText As System.Windows.Forms.TextBox
	Friend WithEvents NameColumn As System.Windows.Forms.ColumnHeader
	Friend WithEvents ResultList As NORRARA.Visual.ListView
	Friend WithEvents ReportGrid As NORRARA.Visual.FlexGrid
	Friend WithEvents PlaceholderLabel As System.Windows.Forms.Label
	Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisualizar
	Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
	Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
	Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
	Friend WithEvents BranchLabel As System.Windows.Forms.Label
	Friend WithEvents ListLabel As System.Windows.Forms.Label
	Friend WithEvents ModeLabel As System.Windows.Forms.Label
	Friend WithEvents FilterLabel As System.Windows.Forms.Label

End Class
