<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportSearchForm6
    Inherits Global.System.Windows.Forms.Form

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

    'OBSERVAÇÃO: O procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportSearchForm6))
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.VisualizeButton = New NORRARA.Visual.ButtonVisualizar()
        Me.TypeCombo = New System.Windows.Forms.ComboBox()
        Me.ModeCombo = New System.Windows.Forms.ComboBox()
        Me.CompanyCombo = New System.Windows.Forms.ComboBox()
        Me.SearchText = New System.Windows.Forms.TextBox()
        Me.ResultList = New NORRARA.Visual.ListView()
        Me.TextColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LineGrid = New NORRARA.Visual.FlexGrid()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.FooterPanel = New System.Windows.Forms.GroupBox()
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.TypeLabel = New System.Windows.Forms.Label()
        Me.ModeLabel = New System.Windows.Forms.Label()
        Me.ListLabel = New System.Windows.Forms.Label()
        Me.NumberLabel = New System.Windows.Forms.Label()
        Me.SearchLabel = New System.Windows.Forms.Label()
        CType(Me.LineGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FooterPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'VisualizeButton
        '
        Me.VisualizeButton.Location = New System.Drawing.Point(564, 12)
        Me.VisualizeButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.VisualizeButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.VisualizeButton.Name = "ButtonVisualizar1"
        Me.VisualizeButton.TabIndex = 1
        '
        'TypeCombo
        '
        Me.TypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo.Location = New System.Drawing.Point(105, 133)
        Me.TypeCombo.Name = "ComboHorizontal"
        Me.TypeCombo.Size = New System.Drawing.Size(181, 21)
        Me.TypeCombo.TabIndex = 7
        '
        'ModeCombo
        '
        Me.ModeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ModeCombo.Location = New System.Drawing.Point(393, 133)
        Me.ModeCombo.Name = "ComboVertical"
        Me.ModeCombo.Size = New System.Drawing.Size(181, 21)
        Me.ModeCombo.TabIndex = 9
        '
        'CompanyCombo
        '
        Me.CompanyCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CompanyCombo.Location = New System.Drawing.Point(105, 3)
        Me.CompanyCombo.Name = "cmbAgrupamento1"
        Me.CompanyCombo.Size = New System.Drawing.Size(583, 21)
        Me.CompanyCombo.TabIndex = 1
        '
        'SearchText
        '
        Me.SearchText.Location = New System.Drawing.Point(105, 112)
        Me.SearchText.MaxLength = 40
        Me.SearchText.Name = "txtRelatorio"
        Me.SearchText.Size = New System.Drawing.Size(469, 20)
        Me.SearchText.TabIndex = 5
        '
        'ResultList
        '
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.TextColumn})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(105, 27)
        Me.ResultList.Name = "ListView1"
        Me.ResultList.Size = New System.Drawing.Size(583, 79)
        Me.ResultList.TabIndex = 3
        Me.ResultList.View = System.Windows.Forms.View.Details
        '
        'TextColumn
        '
        Me.TextColumn.Text = "Selecione as opções que serão visualizadas"
        Me.TextColumn.Width = 353
        '
        'LineGrid
        '
        Me.LineGrid.AllowMoveRows = False
        Me.LineGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LineGrid.AutoRedraw = True
        Me.LineGrid.Location = New System.Drawing.Point(6, 160)
        Me.LineGrid.Name = "FlexGrid1"
        Me.LineGrid.ShowLineNumbers = True
        Me.LineGrid.Size = New System.Drawing.Size(682, 267)
        Me.LineGrid.TabIndex = 10
        '
        'HintLabel
        '
        Me.HintLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HintLabel.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HintLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.HintLabel.Location = New System.Drawing.Point(141, 278)
        Me.HintLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HintLabel.Name = "lblOrientacao"
        Me.HintLabel.Size = New System.Drawing.Size(412, 31)
        Me.HintLabel.TabIndex = 11
        Me.HintLabel.Text = "Selecione as opções acima para gerar a consulta."
        Me.HintLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FooterPanel
        '
        Me.FooterPanel.Controls.Add(Me.VisualizeButton)
        Me.FooterPanel.Controls.Add(Me.QueryButton)
        Me.FooterPanel.Controls.Add(Me.CloseButton)
        Me.FooterPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FooterPanel.Location = New System.Drawing.Point(0, 433)
        Me.FooterPanel.Name = "GroupBox1"
        Me.FooterPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.FooterPanel.Size = New System.Drawing.Size(694, 42)
        Me.FooterPanel.TabIndex = 12
        Me.FooterPanel.TabStop = False
        '
        'QueryButton
        '
        Me.QueryButton.Location = New System.Drawing.Point(500, 12)
        Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.QueryButton.Name = "ButtonConsultar1"
        Me.QueryButton.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(628, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "ButtonFechar1"
        Me.CloseButton.TabIndex = 2
        '
        'TypeLabel
        '
        Me.TypeLabel.Location = New System.Drawing.Point(-15, 136)
        Me.TypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeLabel.Name = "Label1"
        Me.TypeLabel.Size = New System.Drawing.Size(115, 16)
        Me.TypeLabel.TabIndex = 6
        Me.TypeLabel.Text = "Totalização em X:"
        Me.TypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ModeLabel
        '
        Me.ModeLabel.Location = New System.Drawing.Point(291, 136)
        Me.ModeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ModeLabel.Name = "Label2"
        Me.ModeLabel.Size = New System.Drawing.Size(97, 16)
        Me.ModeLabel.TabIndex = 8
        Me.ModeLabel.Text = "Totalização em Y:"
        Me.ModeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ListLabel
        '
        Me.ListLabel.Location = New System.Drawing.Point(33, 27)
        Me.ListLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ListLabel.Name = "lblLegenda1"
        Me.ListLabel.Size = New System.Drawing.Size(67, 19)
        Me.ListLabel.TabIndex = 2
        Me.ListLabel.Text = "Informações:"
        Me.ListLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NumberLabel
        '
        Me.NumberLabel.Location = New System.Drawing.Point(33, 3)
        Me.NumberLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NumberLabel.Name = "lblLegenda2"
        Me.NumberLabel.Size = New System.Drawing.Size(67, 19)
        Me.NumberLabel.TabIndex = 0
        Me.NumberLabel.Text = "Agrupar por:"
        Me.NumberLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SearchLabel
        '
        Me.SearchLabel.Location = New System.Drawing.Point(27, 112)
        Me.SearchLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchLabel.Name = "lblLegenda5"
        Me.SearchLabel.Size = New System.Drawing.Size(73, 16)
        Me.SearchLabel.TabIndex = 4
        Me.SearchLabel.Text = "Nome:"
        Me.SearchLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportSearchForm6
        '
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.HintLabel)
        Me.Controls.Add(Me.LineGrid)
        Me.Controls.Add(Me.TypeCombo)
        Me.Controls.Add(Me.ModeCombo)
        Me.Controls.Add(Me.CompanyCombo)
        Me.Controls.Add(Me.SearchText)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.FooterPanel)
        Me.Controls.Add(Me.TypeLabel)
        Me.Controls.Add(Me.ModeLabel)
        Me.Controls.Add(Me.ListLabel)
        Me.Controls.Add(Me.NumberLabel)
        Me.Controls.Add(Me.SearchLabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "VisualizaConsultas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Visualiza Consultas"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.LineGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FooterPanel.ResumeLayout(False)
        Me.FooterPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public HelpTips As System.Windows.Forms.ToolTip
    Friend WithEvents TypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ModeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents CompanyCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SearchText As System.Windows.Forms.TextBox
    Friend WithEvents TextColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents LineGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents VisualizeButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents FooterPanel As System.Windows.Forms.GroupBox
    Friend WithEvents TypeLabel As System.Windows.Forms.Label
    Friend WithEvents ModeLabel As System.Windows.Forms.Label
    Friend WithEvents ListLabel As System.Windows.Forms.Label
    Friend WithEvents NumberLabel As System.Windows.Forms.Label
    Friend WithEvents SearchLabel As System.Windows.Forms.Label
End Class
