<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConsultaForm3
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

  Public HintTooltip As System.Windows.Forms.ToolTip
  Friend WithEvents ModeSelector As System.Windows.Forms.ComboBox
  Friend WithEvents FilterTextBox As System.Windows.Forms.TextBox
  Friend WithEvents TextColumn As System.Windows.Forms.ColumnHeader
  Friend WithEvents ResultList As NORRARA.Visual.ListView
  Friend WithEvents DetailGrid As NORRARA.Visual.FlexGrid
  Friend WithEvents EmptyMessageLabel As System.Windows.Forms.Label
  Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
  Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
  Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
  Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
  Friend WithEvents ListLabel As System.Windows.Forms.Label
  Friend WithEvents ModeLabel As System.Windows.Forms.Label
  Friend WithEvents FilterLabel As System.Windows.Forms.Label

  'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
  'Pode ser modificado usando o Windows Form Designer.  
  'Não o modifique usando o editor de códigos.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConsultaForm3))
    Me.HintTooltip = New System.Windows.Forms.ToolTip(Me.components)
    Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
    Me.ModeSelector = New System.Windows.Forms.ComboBox()
    Me.FilterTextBox = New System.Windows.Forms.TextBox()
    Me.ResultList = New NORRARA.Visual.ListView()
    Me.TextColumn = New System.Windows.Forms.ColumnHeader()
    Me.DetailGrid = New NORRARA.Visual.FlexGrid()
    Me.EmptyMessageLabel = New System.Windows.Forms.Label()
    Me.ButtonPanel = New System.Windows.Forms.GroupBox()
    Me.QueryButton = New NORRARA.Visual.ButtonConsultar()
    Me.CloseButton = New NORRARA.Visual.ButtonFechar()
    Me.ListLabel = New System.Windows.Forms.Label()
    Me.ModeLabel = New System.Windows.Forms.Label()
    Me.FilterLabel = New System.Windows.Forms.Label()
    CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.ButtonPanel.SuspendLayout()
    Me.SuspendLayout()
    '
    'ViewButton
    '
    Me.ViewButton.Location = New System.Drawing.Point(564, 12)
    Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
    Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
    Me.ViewButton.Name = "icHMVisualizar"
    Me.ViewButton.TabIndex = 1
    '
    'ModeSelector
    '
    Me.ModeSelector.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.ModeSelector.Location = New System.Drawing.Point(99, 3)
    Me.ModeSelector.Name = "cbTpContratos"
    Me.ModeSelector.Size = New System.Drawing.Size(589, 21)
    Me.ModeSelector.TabIndex = 1
    '
    'FilterTextBox
    '
    Me.FilterTextBox.Location = New System.Drawing.Point(99, 112)
    Me.FilterTextBox.Margin = New System.Windows.Forms.Padding(1)
    Me.FilterTextBox.MaxLength = 40
    Me.FilterTextBox.Name = "txObjeto"
    Me.FilterTextBox.Size = New System.Drawing.Size(427, 20)
    Me.FilterTextBox.TabIndex = 5
    '
    'ResultList
    '
    Me.ResultList.CheckBoxes = True
    Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.TextColumn})
    Me.ResultList.FullRowSelect = True
    Me.ResultList.Location = New System.Drawing.Point(99, 27)
    Me.ResultList.Name = "lvSituacoes"
    Me.ResultList.Size = New System.Drawing.Size(589, 76)
    Me.ResultList.TabIndex = 3
    Me.ResultList.View = System.Windows.Forms.View.Details
    '
    'TextColumn
    '
    Me.TextColumn.Text = "Determinações"
    Me.TextColumn.Width = 353
    '
    'DetailGrid
    '
    Me.DetailGrid.AllowMoveRows = False
    Me.DetailGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.DetailGrid.Location = New System.Drawing.Point(6, 138)
    Me.DetailGrid.Name = "dataLista"
    Me.DetailGrid.ShowLineNumbers = True
    Me.DetailGrid.Size = New System.Drawing.Size(682, 292)
    Me.DetailGrid.TabIndex = 6
    '
    'EmptyMessageLabel
    '
    Me.EmptyMessageLabel.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.EmptyMessageLabel.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.EmptyMessageLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
    Me.EmptyMessageLabel.Location = New System.Drawing.Point(141, 269)
    Me.EmptyMessageLabel.Margin = New System.Windows.Forms.Padding(0)
    Me.EmptyMessageLabel.Name = "lbMensagem"
    Me.EmptyMessageLabel.Size = New System.Drawing.Size(412, 31)
    Me.EmptyMessageLabel.TabIndex = 7
    Me.EmptyMessageLabel.Text = "Nenhum registro satisfaz estas situações"
    Me.EmptyMessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'ButtonPanel
    '
    Me.ButtonPanel.Controls.Add(Me.ViewButton)
    Me.ButtonPanel.Controls.Add(Me.QueryButton)
    Me.ButtonPanel.Controls.Add(Me.CloseButton)
    Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
    Me.ButtonPanel.Name = "gbBarra"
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
    Me.QueryButton.Name = "bConsultar"
    Me.QueryButton.TabIndex = 0
    '
    'CloseButton
    '
    Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.CloseButton.Location = New System.Drawing.Point(628, 12)
    Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
    Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
    Me.CloseButton.Name = "icFechar"
    Me.CloseButton.TabIndex = 2
    '
    'ListLabel
    '
    Me.ListLabel.AutoSize = True
    Me.ListLabel.Location = New System.Drawing.Point(32, 27)
    Me.ListLabel.Margin = New System.Windows.Forms.Padding(0)
    Me.ListLabel.Name = "lbSituacoes"
    Me.ListLabel.Size = New System.Drawing.Size(64, 13)
    Me.ListLabel.TabIndex = 2
    Me.ListLabel.Text = "Situações:"
    Me.ListLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'ModeLabel
    '
    Me.ModeLabel.AutoSize = True
    Me.ModeLabel.Location = New System.Drawing.Point(48, 6)
    Me.ModeLabel.Margin = New System.Windows.Forms.Padding(0)
    Me.ModeLabel.Name = "lbTpContratos"
    Me.ModeLabel.Size = New System.Drawing.Size(48, 13)
    Me.ModeLabel.TabIndex = 0
    Me.ModeLabel.Text = "Exibição:"
    Me.ModeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'FilterLabel
    '
    Me.FilterLabel.AutoSize = True
    Me.FilterLabel.Location = New System.Drawing.Point(41, 115)
    Me.FilterLabel.Margin = New System.Windows.Forms.Padding(0)
    Me.FilterLabel.Name = "lbObjetos"
    Me.FilterLabel.Size = New System.Drawing.Size(55, 13)
    Me.FilterLabel.TabIndex = 4
    Me.FilterLabel.Text = "Descrição:"
    Me.FilterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'ConsultaForm3
    '
    Me.AcceptButton = Me.QueryButton
    Me.CancelButton = Me.CloseButton
    Me.ClientSize = New System.Drawing.Size(694, 475)
    Me.Controls.Add(Me.EmptyMessageLabel)
    Me.Controls.Add(Me.ModeSelector)
    Me.Controls.Add(Me.FilterTextBox)
    Me.Controls.Add(Me.ResultList)
    Me.Controls.Add(Me.ListLabel)
    Me.Controls.Add(Me.ModeLabel)
    Me.Controls.Add(Me.FilterLabel)
    Me.Controls.Add(Me.DetailGrid)
    Me.Controls.Add(Me.ButtonPanel)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.KeyPreview = True
    Me.Location = New System.Drawing.Point(4, 23)
    Me.MinimumSize = New System.Drawing.Size(710, 514)
    Me.Name = "REIA"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Suprimentos - Relação de Itens por Contratante - REIA"
    Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
    CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ButtonPanel.ResumeLayout(False)
    Me.ButtonPanel.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
End Class
