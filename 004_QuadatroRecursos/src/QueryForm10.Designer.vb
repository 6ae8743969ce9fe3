<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueryForm10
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

    Public Hints As System.Windows.Forms.ToolTip
    Friend WithEvents cbxPesquisar As System.Windows.Forms.ComboBox
    Friend WithEvents SearchText As System.Windows.Forms.TextBox
    Friend WithEvents ResultColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents lblConsultando As System.Windows.Forms.Label
    Friend WithEvents btnVisualizar As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents btnConsultar As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents ListLabel As System.Windows.Forms.Label
    Friend WithEvents TypeLabel As System.Windows.Forms.Label
    Friend WithEvents SearchLabel As System.Windows.Forms.Label

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryForm10))
        Me.Hints = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnVisualizar = New NORRARA.Visual.ButtonVisualizar()
        Me.cbxPesquisar = New System.Windows.Forms.ComboBox()
        Me.SearchText = New System.Windows.Forms.TextBox()
        Me.ResultList = New NORRARA.Visual.ListView()
        Me.ResultColumn = New System.Windows.Forms.ColumnHeader()
        Me.ResultGrid = New NORRARA.Visual.FlexGrid()
        Me.lblConsultando = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.btnConsultar = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.ListLabel = New System.Windows.Forms.Label()
        Me.TypeLabel = New System.Windows.Forms.Label()
        Me.SearchLabel = New System.Windows.Forms.Label()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnVisualizar
        '
        Me.btnVisualizar.Location = New System.Drawing.Point(564, 12)
        Me.btnVisualizar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnVisualizar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnVisualizar.Name = "btnVisualizar"
        Me.btnVisualizar.TabIndex = 1
        '
        'cbxPesquisar
        '
        Me.cbxPesquisar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxPesquisar.Location = New System.Drawing.Point(105, 3)
        Me.cbxPesquisar.Name = "cbxPesquisar"
        Me.cbxPesquisar.Size = New System.Drawing.Size(583, 21)
        Me.cbxPesquisar.TabIndex = 1
        '
        'SearchText
        '
        Me.SearchText.Location = New System.Drawing.Point(105, 112)
        Me.SearchText.MaxLength = 40
        Me.SearchText.Name = "txtFiltro"
        Me.SearchText.Size = New System.Drawing.Size(427, 20)
        Me.SearchText.TabIndex = 5
        '
        'ResultList
        '
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ResultColumn})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(105, 27)
        Me.ResultList.Name = "lsvFlds"
        Me.ResultList.Size = New System.Drawing.Size(583, 79)
        Me.ResultList.TabIndex = 3
        Me.ResultList.View = System.Windows.Forms.View.Details
        '
        'ResultColumn
        '
        Me.ResultColumn.Text = "Grupos"
        Me.ResultColumn.Width = 353
        '
        'ResultGrid
        '
        Me.ResultGrid.AllowMoveRows = False
        Me.ResultGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultGrid.AutoRedraw = True
        Me.ResultGrid.Location = New System.Drawing.Point(6, 138)
        Me.ResultGrid.Name = "FlexGrid1"
        Me.ResultGrid.ShowLineNumbers = True
        Me.ResultGrid.Size = New System.Drawing.Size(682, 289)
        Me.ResultGrid.TabIndex = 6
        '
        'lblConsultando
        '
        Me.lblConsultando.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblConsultando.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConsultando.ForeColor = System.Drawing.Color.Gray
        Me.lblConsultando.Location = New System.Drawing.Point(141, 267)
        Me.lblConsultando.Margin = New System.Windows.Forms.Padding(0)
        Me.lblConsultando.Name = "lblConsultando"
        Me.lblConsultando.Size = New System.Drawing.Size(412, 31)
        Me.lblConsultando.TabIndex = 7
        Me.lblConsultando.Text = "Não existe resultados para a seleção"
        Me.lblConsultando.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.btnVisualizar)
        Me.ButtonPanel.Controls.Add(Me.btnConsultar)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = "Panel2"
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.ButtonPanel.TabIndex = 8
        Me.ButtonPanel.TabStop = False
        '
        'btnConsultar
        '
        Me.btnConsultar.Location = New System.Drawing.Point(500, 12)
        Me.btnConsultar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnConsultar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnConsultar.Name = "btnConsultar"
        Me.btnConsultar.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(628, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "btnFechar"
        Me.CloseButton.TabIndex = 2
        '
        'ListLabel
        '
        Me.ListLabel.Location = New System.Drawing.Point(33, 27)
        Me.ListLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ListLabel.Name = "lblOrdPor"
        Me.ListLabel.Size = New System.Drawing.Size(67, 19)
        Me.ListLabel.TabIndex = 2
        Me.ListLabel.Text = "Pesquisar:"
        Me.ListLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TypeLabel
        '
        Me.TypeLabel.Location = New System.Drawing.Point(33, 3)
        Me.TypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeLabel.Name = "lblRestricoes"
        Me.TypeLabel.Size = New System.Drawing.Size(67, 19)
        Me.TypeLabel.TabIndex = 0
        Me.TypeLabel.Text = "Ordenar por:"
        Me.TypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SearchLabel
        '
        Me.SearchLabel.Location = New System.Drawing.Point(27, 112)
        Me.SearchLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchLabel.Name = "lblNome"
        Me.SearchLabel.Size = New System.Drawing.Size(73, 19)
        Me.SearchLabel.TabIndex = 4
        Me.SearchLabel.Text = "Nome:"
        Me.SearchLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'QueryForm10
        '
        Me.AcceptButton = Me.btnConsultar
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.lblConsultando)
        Me.Controls.Add(Me.ResultGrid)
        Me.Controls.Add(Me.cbxPesquisar)
        Me.Controls.Add(Me.SearchText)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.ListLabel)
        Me.Controls.Add(Me.TypeLabel)
        Me.Controls.Add(Me.SearchLabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "QueryForm10"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Grupos"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
