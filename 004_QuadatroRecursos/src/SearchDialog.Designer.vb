<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchDialog
	Inherits System.Windows.Forms.Form

	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	'NOTA:  o procedimento a seguir é exigido pelo Windows Form Designer
	'Pode ser modificado usando o Windows Form Designer.  
	'Não o modifique usando o editor de códigos.
	Public HintToolTip As System.Windows.Forms.ToolTip
	Friend WithEvents FilterComboBox As System.Windows.Forms.ComboBox
	Friend WithEvents SearchTextBox As System.Windows.Forms.TextBox
	Friend WithEvents DescriptionColumn As System.Windows.Forms.ColumnHeader
	Friend WithEvents ResultsListView As NORRARA.Visual.ListView
	Friend WithEvents DetailGrid As NORRARA.Visual.FlexGrid
	Friend WithEvents EmptyStateLabel As System.Windows.Forms.Label
	Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisualizar
	Friend WithEvents SearchButton As NORRARA.Visual.ButtonConsultar
	Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
	Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
	Friend WithEvents ResultsLabel As System.Windows.Forms.Label
	Friend WithEvents FilterLabel As System.Windows.Forms.Label
	Friend WithEvents SearchLabel As System.Windows.Forms.Label

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim dataGridViewCellStyle As New System.Windows.Forms.DataGridViewCellStyle
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SearchDialog))
		Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
		Me.PreviewButton = New NORRARA.Visual.ButtonVisualizar
		Me.FilterComboBox = New System.Windows.Forms.ComboBox
		Me.SearchTextBox = New System.Windows.Forms.TextBox
		Me.ResultsListView = New NORRARA.Visual.ListView
		Me.DescriptionColumn = New System.Windows.Forms.ColumnHeader
		Me.DetailGrid = New NORRARA.Visual.FlexGrid
		Me.EmptyStateLabel = New System.Windows.Forms.Label
		Me.ButtonPanel = New System.Windows.Forms.GroupBox
		Me.SearchButton = New NORRARA.Visual.ButtonConsultar
		Me.CloseButton = New NORRARA.Visual.ButtonFechar
		Me.ResultsLabel = New System.Windows.Forms.Label
		Me.FilterLabel = New System.Windows.Forms.Label
		Me.SearchLabel = New System.Windows.Forms.Label
		CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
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
		'FilterComboBox
		'
		Me.FilterComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.FilterComboBox.Location = New System.Drawing.Point(105, 3)
		Me.FilterComboBox.Name = "FilterComboBox"
		Me.FilterComboBox.Size = New System.Drawing.Size(583, 21)
		Me.FilterComboBox.TabIndex = 1
		'
		'SearchTextBox
		'
		Me.SearchTextBox.Location = New System.Drawing.Point(105, 115)
		Me.SearchTextBox.MaxLength = 40
		Me.SearchTextBox.Name = "SearchTextBox"
		Me.SearchTextBox.Size = New System.Drawing.Size(427, 20)
		Me.SearchTextBox.TabIndex = 5
		'
		'ResultsListView
		'
		Me.ResultsListView.CheckBoxes = True
		Me.ResultsListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.DescriptionColumn})
		Me.ResultsListView.FullRowSelect = True
		Me.ResultsListView.Location = New System.Drawing.Point(105, 27)
		Me.ResultsListView.Name = "ResultsListView"
		Me.ResultsListView.Size = New System.Drawing.Size(583, 82)
		Me.ResultsListView.TabIndex = 3
		Me.ResultsListView.View = System.Windows.Forms.View.Details
		'
		'DescriptionColumn
		'
		Me.DescriptionColumn.Text = "Operadores"
		Me.DescriptionColumn.Width = 353
		'
		'DetailGrid
		'
		Me.DetailGrid.AllowMoveRows = False
		Me.DetailGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.DetailGrid.AutoRedraw = True
		Me.DetailGrid.Location = New System.Drawing.Point(6, 141)
		Me.DetailGrid.Name = "DetailGrid"
		Me.DetailGrid.ShowLineNumbers = True
		Me.DetailGrid.Size = New System.Drawing.Size(682, 289)
		Me.DetailGrid.TabIndex = 6
		'
		'EmptyStateLabel
		'
		Me.EmptyStateLabel.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.EmptyStateLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.EmptyStateLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.EmptyStateLabel.Location = New System.Drawing.Point(141, 270)
		Me.EmptyStateLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.EmptyStateLabel.Name = "EmptyStateLabel"
		Me.EmptyStateLabel.Size = New System.Drawing.Size(412, 31)
		Me.EmptyStateLabel.TabIndex = 7
		Me.EmptyStateLabel.Text = "Utilize o botão processar para consultar ou visualizar"
		Me.EmptyStateLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'ButtonPanel
		'
		Me.ButtonPanel.Controls.Add(Me.PreviewButton)
		Me.ButtonPanel.Controls.Add(Me.SearchButton)
		Me.ButtonPanel.Controls.Add(Me.CloseButton)
		Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
		Me.ButtonPanel.Name = "ButtonPanel"
		Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
		Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
		Me.ButtonPanel.TabIndex = 8
		Me.ButtonPanel.TabStop = False
		'
		'SearchButton
		'
		Me.SearchButton.Location = New System.Drawing.Point(500, 12)
		Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.SearchButton.Name = "SearchButton"
		Me.SearchButton.TabIndex = 0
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
		'ResultsLabel
		'
		Me.ResultsLabel.Location = New System.Drawing.Point(33, 27)
		Me.ResultsLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.ResultsLabel.Name = "ResultsLabel"
		Me.ResultsLabel.Size = New System.Drawing.Size(67, 19)
		Me.ResultsLabel.TabIndex = 2
		Me.ResultsLabel.Text = "ÍTEM 2"
		Me.ResultsLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'FilterLabel
		'
		Me.FilterLabel.Location = New System.Drawing.Point(33, 3)
		Me.FilterLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.FilterLabel.Name = "FilterLabel"
		Me.FilterLabel.Size = New System.Drawing.Size(67, 19)
		Me.FilterLabel.TabIndex = 0
		Me.FilterLabel.Text = "Ítem 1"
		Me.FilterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'SearchLabel
		'
		Me.SearchLabel.Location = New System.Drawing.Point(27, 115)
		Me.SearchLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.SearchLabel.Name = "SearchLabel"
		Me.SearchLabel.Size = New System.Drawing.Size(73, 19)
		Me.SearchLabel.TabIndex = 4
		Me.SearchLabel.Text = "Ítem 3"
		Me.SearchLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'SearchDialog
		'
		Me.AcceptButton = Me.SearchButton
		Me.CancelButton = Me.CloseButton
		Me.ClientSize = New System.Drawing.Size(694, 475)
		Me.Controls.Add(Me.EmptyStateLabel)
		Me.Controls.Add(Me.FilterComboBox)
		Me.Controls.Add(Me.SearchTextBox)
		Me.Controls.Add(Me.ResultsListView)
		Me.Controls.Add(Me.ResultsLabel)
		Me.Controls.Add(Me.FilterLabel)
		Me.Controls.Add(Me.SearchLabel)
		Me.Controls.Add(Me.DetailGrid)
		Me.Controls.Add(Me.ButtonPanel)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(4, 23)
		Me.MinimumSize = New System.Drawing.Size(710, 514)
		Me.Name = "SearchDialog"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Atribuições de Clientes"
		Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
		CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ButtonPanel.ResumeLayout(False)
		Me.ButtonPanel.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

End Class
