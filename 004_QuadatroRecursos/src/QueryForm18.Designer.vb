<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueryForm18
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

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    Public HelpTip As System.Windows.Forms.ToolTip
    Friend WithEvents SearchCombo As System.Windows.Forms.ComboBox
    Friend WithEvents CriteriaBox As System.Windows.Forms.TextBox
    Friend WithEvents DescriptionColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents ListLabel As System.Windows.Forms.Label
    Friend WithEvents ComboLabel As System.Windows.Forms.Label
    Friend WithEvents CriteriaLabel As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryForm18))
        Me.HelpTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.SearchCombo = New System.Windows.Forms.ComboBox()
        Me.CriteriaBox = New System.Windows.Forms.TextBox()
        Me.ResultList = New NORRARA.Visual.ListView()
        Me.DescriptionColumn = New System.Windows.Forms.ColumnHeader()
        Me.ResultGrid = New NORRARA.Visual.FlexGrid()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.SearchButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.ListLabel = New System.Windows.Forms.Label()
        Me.ComboLabel = New System.Windows.Forms.Label()
        Me.CriteriaLabel = New System.Windows.Forms.Label()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ViewButton
        '
        Me.ViewButton.Location = New System.Drawing.Point(564, 12)
        Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ViewButton.Name = "btAbrir"
        Me.ViewButton.TabIndex = 1
        '
        'SearchCombo
        '
        Me.SearchCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SearchCombo.Location = New System.Drawing.Point(105, 3)
        Me.SearchCombo.Name = "CBOTipoFeriado"
        Me.SearchCombo.Size = New System.Drawing.Size(583, 21)
        Me.SearchCombo.TabIndex = 1
        '
        'CriteriaBox
        '
        Me.CriteriaBox.Location = New System.Drawing.Point(105, 117)
        Me.CriteriaBox.MaxLength = 40
        Me.CriteriaBox.Name = "TBOrdenacao"
        Me.CriteriaBox.Size = New System.Drawing.Size(427, 20)
        Me.CriteriaBox.TabIndex = 5
        '
        'ResultList
        '
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.DescriptionColumn})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(105, 27)
        Me.ResultList.Name = "FGListaFeriados"
        Me.ResultList.Size = New System.Drawing.Size(583, 82)
        Me.ResultList.TabIndex = 3
        Me.ResultList.View = System.Windows.Forms.View.Details
        '
        'DescriptionColumn
        '
        Me.DescriptionColumn.Text = "Nome"
        Me.DescriptionColumn.Width = 353
        '
        'ResultGrid
        '
        Me.ResultGrid.AllowMoveRows = False
        Me.ResultGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultGrid.AutoRedraw = True
        Me.ResultGrid.Location = New System.Drawing.Point(6, 143)
        Me.ResultGrid.Name = "FGDados"
        Me.ResultGrid.ShowLineNumbers = True
        Me.ResultGrid.Size = New System.Drawing.Size(682, 284)
        Me.ResultGrid.TabIndex = 6
        '
        'HintLabel
        '
        Me.HintLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HintLabel.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HintLabel.ForeColor = System.Drawing.Color.Gray
        Me.HintLabel.Location = New System.Drawing.Point(141, 270)
        Me.HintLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HintLabel.Name = "lblMsg"
        Me.HintLabel.Size = New System.Drawing.Size(412, 31)
        Me.HintLabel.TabIndex = 7
        Me.HintLabel.Text = "Selecione um registro para alterar ou visualizar."
        Me.HintLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.ViewButton)
        Me.ButtonPanel.Controls.Add(Me.SearchButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = "GBFooter"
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
        Me.SearchButton.Name = "btConsultar"
        Me.SearchButton.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(628, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "btVoltar"
        Me.CloseButton.TabIndex = 2
        '
        'ListLabel
        '
        Me.ListLabel.Location = New System.Drawing.Point(33, 27)
        Me.ListLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ListLabel.Name = "Label2"
        Me.ListLabel.Size = New System.Drawing.Size(67, 19)
        Me.ListLabel.TabIndex = 2
        Me.ListLabel.Text = "Feriado em"
        Me.ListLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ComboLabel
        '
        Me.ComboLabel.Location = New System.Drawing.Point(33, 3)
        Me.ComboLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboLabel.Name = "Label1"
        Me.ComboLabel.Size = New System.Drawing.Size(67, 19)
        Me.ComboLabel.TabIndex = 0
        Me.ComboLabel.Text = "Selecione "
        Me.ComboLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CriteriaLabel
        '
        Me.CriteriaLabel.Location = New System.Drawing.Point(27, 117)
        Me.CriteriaLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CriteriaLabel.Name = "Label5"
        Me.CriteriaLabel.Size = New System.Drawing.Size(73, 19)
        Me.CriteriaLabel.TabIndex = 4
        Me.CriteriaLabel.Text = "Ordenação"
        Me.CriteriaLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'QueryForm18
        '
        Me.AcceptButton = Me.SearchButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.HintLabel)
        Me.Controls.Add(Me.ResultGrid)
        Me.Controls.Add(Me.SearchCombo)
        Me.Controls.Add(Me.CriteriaBox)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.ListLabel)
        Me.Controls.Add(Me.ComboLabel)
        Me.Controls.Add(Me.CriteriaLabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "QueryForm18"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Feriados"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
