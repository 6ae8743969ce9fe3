<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueryForm21
    Inherits System.Windows.Forms.Form

    'Descartar substituições do formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTipHints As System.Windows.Forms.ToolTip

    Friend WithEvents SourceCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SearchBox As System.Windows.Forms.TextBox
    Friend WithEvents TextColumn As System.Windows.Forms.ColumnHeader

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    Friend WithEvents ResultsList As NORRARA.Visual.ListView
    Friend WithEvents DetailGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents EmptyMessage As System.Windows.Forms.Label
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ActionPanel As System.Windows.Forms.GroupBox
    Friend WithEvents lbAgrupador As System.Windows.Forms.Label
    Friend WithEvents ComboLabel As System.Windows.Forms.Label
    Friend WithEvents SearchLabel As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim dataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryForm21))
        Me.ToolTipHints = New System.Windows.Forms.ToolTip(Me.components)
        Me.PreviewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.SourceCombo = New System.Windows.Forms.ComboBox()
        Me.SearchBox = New System.Windows.Forms.TextBox()
        Me.ResultsList = New NORRARA.Visual.ListView()
        Me.TextColumn = New System.Windows.Forms.ColumnHeader()
        Me.DetailGrid = New NORRARA.Visual.FlexGrid()
        Me.EmptyMessage = New System.Windows.Forms.Label()
        Me.ActionPanel = New System.Windows.Forms.GroupBox()
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.lbAgrupador = New System.Windows.Forms.Label()
        Me.ComboLabel = New System.Windows.Forms.Label()
        Me.SearchLabel = New System.Windows.Forms.Label()
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ActionPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'PreviewButton
        '
        Me.PreviewButton.Location = New System.Drawing.Point(564, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.PreviewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.PreviewButton.Name = "btVisualizar"
        Me.PreviewButton.TabIndex = 1
        '
        'SourceCombo
        '
        Me.SourceCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SourceCombo.Location = New System.Drawing.Point(105, 3)
        Me.SourceCombo.Name = "cbAgrupadores"
        Me.SourceCombo.Size = New System.Drawing.Size(583, 21)
        Me.SourceCombo.TabIndex = 1
        '
        'SearchBox
        '
        Me.SearchBox.Location = New System.Drawing.Point(105, 117)
        Me.SearchBox.MaxLength = 40
        Me.SearchBox.Name = "tbFiltro"
        Me.SearchBox.Size = New System.Drawing.Size(427, 20)
        Me.SearchBox.TabIndex = 5
        '
        'ResultsList
        '
        Me.ResultsList.CheckBoxes = True
        Me.ResultsList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.TextColumn})
        Me.ResultsList.FullRowSelect = True
        Me.ResultsList.Location = New System.Drawing.Point(105, 27)
        Me.ResultsList.Name = "lvDadosConsultas"
        Me.ResultsList.Size = New System.Drawing.Size(583, 79)
        Me.ResultsList.TabIndex = 3
        Me.ResultsList.View = System.Windows.Forms.View.Details
        '
        'TextColumn
        '
        Me.TextColumn.Text = "Selecione o(s) filtro(s) desejado(s)"
        Me.TextColumn.Width = 353
        '
        'DetailGrid
        '
        Me.DetailGrid.AllowMoveRows = False
        Me.DetailGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DetailGrid.AutoRedraw = True
        Me.DetailGrid.Location = New System.Drawing.Point(6, 143)
        Me.DetailGrid.Name = "fgConsulta"
        Me.DetailGrid.ShowLineNumbers = True
        Me.DetailGrid.Size = New System.Drawing.Size(682, 284)
        Me.DetailGrid.TabIndex = 6
        '
        'EmptyMessage
        '
        Me.EmptyMessage.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyMessage.ForeColor = System.Drawing.Color.Gray
        Me.EmptyMessage.Location = New System.Drawing.Point(141, 270)
        Me.EmptyMessage.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyMessage.Name = "lbSelecionar"
        Me.EmptyMessage.Size = New System.Drawing.Size(412, 31)
        Me.EmptyMessage.TabIndex = 7
        Me.EmptyMessage.Text = "Selecione um filtro" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e clique no botão ""Consultar"" para visualizar os dados."
        Me.EmptyMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ActionPanel
        '
        Me.ActionPanel.Controls.Add(Me.PreviewButton)
        Me.ActionPanel.Controls.Add(Me.QueryButton)
        Me.ActionPanel.Controls.Add(Me.CloseButton)
        Me.ActionPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ActionPanel.Location = New System.Drawing.Point(0, 433)
        Me.ActionPanel.Name = "p_Rodape"
        Me.ActionPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ActionPanel.Size = New System.Drawing.Size(694, 42)
        Me.ActionPanel.TabIndex = 8
        Me.ActionPanel.TabStop = False
        '
        'QueryButton
        '
        Me.QueryButton.Location = New System.Drawing.Point(500, 12)
        Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.QueryButton.Name = "btConsultar"
        Me.QueryButton.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(628, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "btFechar"
        Me.CloseButton.TabIndex = 2
        '
        'lbAgrupador
        '
        Me.lbAgrupador.Location = New System.Drawing.Point(33, 27)
        Me.lbAgrupador.Margin = New System.Windows.Forms.Padding(0)
        Me.lbAgrupador.Name = "lbAgrupador"
        Me.lbAgrupador.Size = New System.Drawing.Size(67, 19)
        Me.lbAgrupador.TabIndex = 2
        Me.lbAgrupador.Text = "Filtrar por:"
        Me.lbAgrupador.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ComboLabel
        '
        Me.ComboLabel.Location = New System.Drawing.Point(33, 3)
        Me.ComboLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboLabel.Name = "lbFiltroValor"
        Me.ComboLabel.Size = New System.Drawing.Size(67, 19)
        Me.ComboLabel.TabIndex = 0
        Me.ComboLabel.Text = "Agrupador:"
        Me.ComboLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SearchLabel
        '
        Me.SearchLabel.Location = New System.Drawing.Point(27, 120)
        Me.SearchLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchLabel.Name = "lbFiltro"
        Me.SearchLabel.Size = New System.Drawing.Size(73, 19)
        Me.SearchLabel.TabIndex = 4
        Me.SearchLabel.Text = "Pesquisar por:"
        Me.SearchLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'QueryForm21
        '
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.EmptyMessage)
        Me.Controls.Add(Me.SourceCombo)
        Me.Controls.Add(Me.SearchBox)
        Me.Controls.Add(Me.ResultsList)
        Me.Controls.Add(Me.lbAgrupador)
        Me.Controls.Add(Me.ComboLabel)
        Me.Controls.Add(Me.SearchLabel)
        Me.Controls.Add(Me.DetailGrid)
        Me.Controls.Add(Me.ActionPanel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "QueryForm21"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Consultar"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ActionPanel.ResumeLayout(False)
        Me.ActionPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
