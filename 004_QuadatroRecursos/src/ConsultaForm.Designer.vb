<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConsultaForm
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

    Public _toolTip As System.Windows.Forms.ToolTip
    Friend WithEvents CriteriaComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents BranchComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SearchTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TextColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents CheckList As NORRARA.Visual.ListView
    Friend WithEvents DetailGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents CriteriaLabel As System.Windows.Forms.Label
    Friend WithEvents ListLabel As System.Windows.Forms.Label
    Friend WithEvents BranchLabel As System.Windows.Forms.Label
    Friend WithEvents SearchLabel As System.Windows.Forms.Label
    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConsultaForm))
        Me._toolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.PreviewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.CriteriaComboBox = New System.Windows.Forms.ComboBox()
        Me.BranchComboBox = New System.Windows.Forms.ComboBox()
        Me.SearchTextBox = New System.Windows.Forms.TextBox()
        Me.CheckList = New NORRARA.Visual.ListView()
        Me.TextColumn = New System.Windows.Forms.ColumnHeader()
        Me.DetailGrid = New NORRARA.Visual.FlexGrid()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.CriteriaLabel = New System.Windows.Forms.Label()
        Me.ListLabel = New System.Windows.Forms.Label()
        Me.BranchLabel = New System.Windows.Forms.Label()
        Me.SearchLabel = New System.Windows.Forms.Label()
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
        'cbItem
        '
        Me.CriteriaComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CriteriaComboBox.Location = New System.Drawing.Point(105, 133)
        Me.CriteriaComboBox.Name = "cbItem"
        Me.CriteriaComboBox.Size = New System.Drawing.Size(202, 21)
        Me.CriteriaComboBox.TabIndex = 7
        '
        'cbEmpresa
        '
        Me.BranchComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BranchComboBox.Location = New System.Drawing.Point(105, 3)
        Me.BranchComboBox.Name = "cbEmpresa"
        Me.BranchComboBox.Size = New System.Drawing.Size(583, 21)
        Me.BranchComboBox.TabIndex = 1
        '
        'edDescricao
        '
        Me.SearchTextBox.Location = New System.Drawing.Point(105, 112)
        Me.SearchTextBox.MaxLength = 40
        Me.SearchTextBox.Name = "edDescricao"
        Me.SearchTextBox.Size = New System.Drawing.Size(427, 20)
        Me.SearchTextBox.TabIndex = 5
        '
        'lvProdutos
        '
        Me.CheckList.CheckBoxes = True
        Me.CheckList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.TextColumn})
        Me.CheckList.FullRowSelect = True
        Me.CheckList.Location = New System.Drawing.Point(105, 27)
        Me.CheckList.Name = "lvProdutos"
        Me.CheckList.Size = New System.Drawing.Size(583, 79)
        Me.CheckList.TabIndex = 3
        Me.CheckList.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.TextColumn.Text = "ColumnHeader1"
        Me.TextColumn.Width = 353
        '
        'fgProduto
        '
        Me.DetailGrid.AllowMoveRows = False
        Me.DetailGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DetailGrid.AutoRedraw = True
        Me.DetailGrid.Location = New System.Drawing.Point(6, 160)
        Me.DetailGrid.Name = "fgProduto"
        Me.DetailGrid.ShowLineNumbers = True
        Me.DetailGrid.Size = New System.Drawing.Size(682, 267)
        Me.DetailGrid.TabIndex = 8
        '
        'lbInformativa
        '
        Me.MessageLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.MessageLabel.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MessageLabel.ForeColor = System.Drawing.Color.Gray
        Me.MessageLabel.Location = New System.Drawing.Point(141, 278)
        Me.MessageLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.MessageLabel.Name = "lbInformativa"
        Me.MessageLabel.Size = New System.Drawing.Size(412, 31)
        Me.MessageLabel.TabIndex = 9
        Me.MessageLabel.Text = "Consulta não efetuada"
        Me.MessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbOperacoes
        '
        Me.ButtonPanel.Controls.Add(Me.PreviewButton)
        Me.ButtonPanel.Controls.Add(Me.QueryButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = "gbOperacoes"
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.ButtonPanel.TabIndex = 10
        Me.ButtonPanel.TabStop = False
        '
        'ButtonConsultar1
        '
        Me.QueryButton.Location = New System.Drawing.Point(500, 12)
        Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.QueryButton.Name = "btConsultar"
        Me.QueryButton.TabIndex = 0
        '
        'ButtonFechar1
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(628, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "ButtonFechar1"
        Me.CloseButton.TabIndex = 2
        '
        'lbItem
        '
        Me.CriteriaLabel.Location = New System.Drawing.Point(18, 133)
        Me.CriteriaLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CriteriaLabel.Name = "lbItem"
        Me.CriteriaLabel.Size = New System.Drawing.Size(82, 19)
        Me.CriteriaLabel.TabIndex = 6
        Me.CriteriaLabel.Text = "Item avaliado:"
        Me.CriteriaLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbProduto
        '
        Me.ListLabel.Location = New System.Drawing.Point(33, 27)
        Me.ListLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ListLabel.Name = "lbProduto"
        Me.ListLabel.Size = New System.Drawing.Size(67, 19)
        Me.ListLabel.TabIndex = 2
        Me.ListLabel.Text = "Fórmula(s):"
        Me.ListLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbEmpresa
        '
        Me.BranchLabel.Location = New System.Drawing.Point(33, 3)
        Me.BranchLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.BranchLabel.Name = "lbEmpresa"
        Me.BranchLabel.Size = New System.Drawing.Size(67, 19)
        Me.BranchLabel.TabIndex = 0
        Me.BranchLabel.Text = "Empresa:"
        Me.BranchLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbDescricao
        '
        Me.SearchLabel.Location = New System.Drawing.Point(9, 112)
        Me.SearchLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchLabel.Name = "lbDescricao"
        Me.SearchLabel.Size = New System.Drawing.Size(91, 19)
        Me.SearchLabel.TabIndex = 4
        Me.SearchLabel.Text = "Descrição contém:"
        Me.SearchLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DlgConsultaProdutoFormula
        '
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.MessageLabel)
        Me.Controls.Add(Me.DetailGrid)
        Me.Controls.Add(Me.CriteriaComboBox)
        Me.Controls.Add(Me.BranchComboBox)
        Me.Controls.Add(Me.SearchTextBox)
        Me.Controls.Add(Me.CheckList)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.CriteriaLabel)
        Me.Controls.Add(Me.ListLabel)
        Me.Controls.Add(Me.BranchLabel)
        Me.Controls.Add(Me.SearchLabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "DlgConsultaProdutoFormula"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Seleção de fórmulas"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
