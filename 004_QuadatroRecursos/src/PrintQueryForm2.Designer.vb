<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintQueryForm2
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

   Public HelpToolTip As System.Windows.Forms.ToolTip
   Friend WithEvents CategoryCombo As System.Windows.Forms.ComboBox
   Friend WithEvents SearchTextBox As System.Windows.Forms.TextBox
   Friend WithEvents ResultColumn As System.Windows.Forms.ColumnHeader
   Friend WithEvents ResultList As NORRARA.Visual.ListView
   Friend WithEvents DetailGrid As NORRARA.Visual.FlexGrid
   Friend WithEvents HintLabel As System.Windows.Forms.Label
   Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
   Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
   Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
   Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
   Friend WithEvents TitleLabel As System.Windows.Forms.Label
   Friend WithEvents PeriodLabel As System.Windows.Forms.Label
   Friend WithEvents SearchLabel As System.Windows.Forms.Label

   'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
   'Pode ser modificado usando o Windows Form Designer.  
   'Não o modifique com o editor de códigos.
   <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim dataGridViewCellStyle2 As New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrintQueryForm2))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar
        Me.CategoryCombo = New System.Windows.Forms.ComboBox
        Me.SearchTextBox = New System.Windows.Forms.TextBox
        Me.ResultList = New NORRARA.Visual.ListView
        Me.ResultColumn = New System.Windows.Forms.ColumnHeader
        Me.DetailGrid = New NORRARA.Visual.FlexGrid
        Me.HintLabel = New System.Windows.Forms.Label
        Me.ButtonPanel = New System.Windows.Forms.GroupBox
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar
        Me.CloseButton = New NORRARA.Visual.ButtonFechar
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.PeriodLabel = New System.Windows.Forms.Label
        Me.SearchLabel = New System.Windows.Forms.Label
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ViewButton
        '
        Me.ViewButton.Location = New System.Drawing.Point(564, 12)
        Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ViewButton.Name = "BtnVer"
        Me.ViewButton.TabIndex = 14
        '
        'CategoryCombo
        '
        Me.CategoryCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CategoryCombo.Location = New System.Drawing.Point(105, 3)
        Me.CategoryCombo.Name = "cmbPessoa"
        Me.CategoryCombo.Size = New System.Drawing.Size(583, 21)
        Me.CategoryCombo.TabIndex = 0
        '
        'SearchTextBox
        '
        Me.SearchTextBox.Location = New System.Drawing.Point(105, 112)
        Me.SearchTextBox.MaxLength = 40
        Me.SearchTextBox.Name = "txtConsulta"
        Me.SearchTextBox.Size = New System.Drawing.Size(427, 20)
        Me.SearchTextBox.TabIndex = 2
        '
        'ResultList
        '
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ResultColumn})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(105, 27)
        Me.ResultList.Name = "lvwPesquisa"
        Me.ResultList.Size = New System.Drawing.Size(583, 79)
        Me.ResultList.TabIndex = 1
        Me.ResultList.View = System.Windows.Forms.View.Details
        '
        'ResultColumn
        '
        Me.ResultColumn.Text = "Pesquisados"
        Me.ResultColumn.Width = 353
        '
        'DetailGrid
        '
        Me.DetailGrid.AllowMoveRows = False
        Me.DetailGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DetailGrid.AutoRedraw = True
        Me.DetailGrid.Location = New System.Drawing.Point(6, 138)
        Me.DetailGrid.Name = "flxLista"
        Me.DetailGrid.ShowLineNumbers = True
        Me.DetailGrid.Size = New System.Drawing.Size(682, 292)
        Me.DetailGrid.TabIndex = 17
        '
        'HintLabel
        '
        Me.HintLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HintLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HintLabel.ForeColor = System.Drawing.Color.Gray
        Me.HintLabel.Location = New System.Drawing.Point(141, 269)
        Me.HintLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HintLabel.Name = "lblStatus"
        Me.HintLabel.Size = New System.Drawing.Size(412, 31)
        Me.HintLabel.TabIndex = 18
        Me.HintLabel.Text = "Preencha o Filtro para Consultar Dados"
        Me.HintLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.ViewButton)
        Me.ButtonPanel.Controls.Add(Me.QueryButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = "grbPesquisa"
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.ButtonPanel.TabIndex = 7
        Me.ButtonPanel.TabStop = False
        '
        'QueryButton
        '
        Me.QueryButton.Location = New System.Drawing.Point(500, 12)
        Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.QueryButton.Name = "btnConsultar"
        Me.QueryButton.TabIndex = 9
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(628, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "btnFechar"
        Me.CloseButton.TabIndex = 8
        '
        'TitleLabel
        '
        Me.TitleLabel.Location = New System.Drawing.Point(33, 27)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleLabel.Name = "lblColuna"
        Me.TitleLabel.Size = New System.Drawing.Size(67, 19)
        Me.TitleLabel.TabIndex = 5
        Me.TitleLabel.Text = "Coluna:"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PeriodLabel
        '
        Me.PeriodLabel.Location = New System.Drawing.Point(33, 3)
        Me.PeriodLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodLabel.Name = "lblString"
        Me.PeriodLabel.Size = New System.Drawing.Size(67, 19)
        Me.PeriodLabel.TabIndex = 4
        Me.PeriodLabel.Text = "Tabela:"
        Me.PeriodLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SearchLabel
        '
        Me.SearchLabel.Location = New System.Drawing.Point(27, 115)
        Me.SearchLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchLabel.Name = "lblFiltro1"
        Me.SearchLabel.Size = New System.Drawing.Size(73, 19)
        Me.SearchLabel.TabIndex = 3
        Me.SearchLabel.Text = "Condição 1:"
        Me.SearchLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PrintQueryForm2
        '
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.HintLabel)
        Me.Controls.Add(Me.DetailGrid)
        Me.Controls.Add(Me.CategoryCombo)
        Me.Controls.Add(Me.SearchTextBox)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.PeriodLabel)
        Me.Controls.Add(Me.SearchLabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "Perguntas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Perguntas"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
