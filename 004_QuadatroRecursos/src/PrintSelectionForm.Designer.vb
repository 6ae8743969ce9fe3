<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintSelectionForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Public HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents FilterCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SearchBox As System.Windows.Forms.TextBox
    Friend WithEvents DescriptionColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultsList As NORRARA.Visual.ListView
    Friend WithEvents ResultsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents MiddleLabel As System.Windows.Forms.Label
    Friend WithEvents TopLabel As System.Windows.Forms.Label
    Friend WithEvents SearchLabel As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrintSelectionForm))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar
        Me.FilterCombo = New System.Windows.Forms.ComboBox
        Me.SearchBox = New System.Windows.Forms.TextBox
        Me.ResultsList = New NORRARA.Visual.ListView
        Me.DescriptionColumn = New System.Windows.Forms.ColumnHeader
        Me.ResultsGrid = New NORRARA.Visual.FlexGrid
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.ButtonPanel = New System.Windows.Forms.GroupBox
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar
        Me.CloseButton = New NORRARA.Visual.ButtonFechar
        Me.MiddleLabel = New System.Windows.Forms.Label
        Me.TopLabel = New System.Windows.Forms.Label
        Me.SearchLabel = New System.Windows.Forms.Label
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ViewButton
        '
        Me.ViewButton.Location = New System.Drawing.Point(564, 12)
        Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ViewButton.Name = "ViewButton"
        Me.ViewButton.TabIndex = 1
        '
        'FilterCombo
        '
        Me.FilterCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FilterCombo.Location = New System.Drawing.Point(105, 3)
        Me.FilterCombo.Name = "FilterCombo"
        Me.FilterCombo.Size = New System.Drawing.Size(583, 21)
        Me.FilterCombo.TabIndex = 1
        '
        'SearchBox
        '
        Me.SearchBox.Location = New System.Drawing.Point(105, 115)
        Me.SearchBox.MaxLength = 40
        Me.SearchBox.Name = "SearchBox"
        Me.SearchBox.Size = New System.Drawing.Size(427, 20)
        Me.SearchBox.TabIndex = 5
        '
        'ResultsList
        '
        Me.ResultsList.CheckBoxes = True
        Me.ResultsList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.DescriptionColumn})
        Me.ResultsList.FullRowSelect = True
        Me.ResultsList.Location = New System.Drawing.Point(105, 27)
        Me.ResultsList.Name = "ResultsList"
        Me.ResultsList.Size = New System.Drawing.Size(583, 82)
        Me.ResultsList.TabIndex = 3
        Me.ResultsList.View = System.Windows.Forms.View.Details
        '
        'DescriptionColumn
        '
        Me.DescriptionColumn.Text = "Nome"
        Me.DescriptionColumn.Width = 353
        '
        'ResultsGrid
        '
        Me.ResultsGrid.AllowMoveRows = False
        Me.ResultsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultsGrid.AutoRedraw = True
        Me.ResultsGrid.Location = New System.Drawing.Point(6, 141)
        Me.ResultsGrid.Name = "ResultsGrid"
        Me.ResultsGrid.ShowLineNumbers = True
        Me.ResultsGrid.Size = New System.Drawing.Size(682, 289)
        Me.ResultsGrid.TabIndex = 6
        '
        'StatusLabel
        '
        Me.StatusLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.StatusLabel.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.Gray
        Me.StatusLabel.Location = New System.Drawing.Point(141, 270)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(412, 31)
        Me.StatusLabel.TabIndex = 7
        Me.StatusLabel.Text = "GRID PARA EXIBIÇÃO DE RESULTADOS"
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.ViewButton)
        Me.ButtonPanel.Controls.Add(Me.QueryButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.ButtonPanel.TabIndex = 8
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
        'MiddleLabel
        '
        Me.MiddleLabel.Location = New System.Drawing.Point(33, 27)
        Me.MiddleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.MiddleLabel.Name = "MiddleLabel"
        Me.MiddleLabel.Size = New System.Drawing.Size(67, 19)
        Me.MiddleLabel.TabIndex = 2
        Me.MiddleLabel.Text = "Telefones:"
        Me.MiddleLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TopLabel
        '
        Me.TopLabel.Location = New System.Drawing.Point(33, 3)
        Me.TopLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TopLabel.Name = "TopLabel"
        Me.TopLabel.Size = New System.Drawing.Size(67, 19)
        Me.TopLabel.TabIndex = 0
        Me.TopLabel.Text = "Nome:"
        Me.TopLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SearchLabel
        '
        Me.SearchLabel.Location = New System.Drawing.Point(27, 115)
        Me.SearchLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchLabel.Name = "SearchLabel"
        Me.SearchLabel.Size = New System.Drawing.Size(73, 19)
        Me.SearchLabel.TabIndex = 4
        Me.SearchLabel.Text = "Conta Bancária:"
        Me.SearchLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PrintSelectionForm
        '
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.ResultsGrid)
        Me.Controls.Add(Me.FilterCombo)
        Me.Controls.Add(Me.SearchBox)
        Me.Controls.Add(Me.ResultsList)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.MiddleLabel)
        Me.Controls.Add(Me.TopLabel)
        Me.Controls.Add(Me.SearchLabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "PrintSelectionForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Consultas (Vendas): Orçamento"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
