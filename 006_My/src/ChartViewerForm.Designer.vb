<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChartViewerForm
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
    Public WithEvents ChartView As NORRARA.Visual.WinForms.Chart.Chart
    Public WithEvents DataGrid As NORRARA.Visual.WinForms.Grid.FlexGrid
    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChartViewerForm))
        Me._toolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ChartView = New NORRARA.Visual.WinForms.Chart.Chart
        Me.DataGrid = New NORRARA.Visual.WinForms.Grid.FlexGrid
        Me.TabHost = New System.Windows.Forms.TabControl
        Me.ChartTab = New System.Windows.Forms.TabPage
        Me.GridTab = New System.Windows.Forms.TabPage
        Me.MainToolStrip = New System.Windows.Forms.ToolStrip
        Me.SaveButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.PrintButton = New System.Windows.Forms.ToolStripButton
        Me.ExportMenu = New System.Windows.Forms.ToolStripDropDownButton
        Me.ExportImageItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.ExportDataItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LabelSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.OpenButton = New System.Windows.Forms.ToolStripButton
        Me.ButtonSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.ChartTypeLabel = New System.Windows.Forms.ToolStripLabel
        Me.ChartTypeCombo = New System.Windows.Forms.ToolStripComboBox
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabHost.SuspendLayout()
        Me.ChartTab.SuspendLayout()
        Me.GridTab.SuspendLayout()
        Me.MainToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChartView
        '
        Me.ChartView.AllowContextMenu = True
        Me.ChartView.AllowUserChangeChartType = True
        Me.ChartView.AllowZoom = True
        Me.ChartView.AlternateColor1 = System.Drawing.KnownColor.LightSteelBlue
        Me.ChartView.AlternateColor2 = System.Drawing.KnownColor.LightSlateGray
        Me.ChartView.BackColor = System.Drawing.Color.White
        Me.ChartView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ChartView.ChartType = NORRARA.Visual.WinForms.Chart.enChartType.Colunas
        Me.ChartView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartView.DrawAlternateBackColor = True
        Me.ChartView.DrawInGradientMode = True
        Me.ChartView.DrawLegend = True
        Me.ChartView.DrawLegendBorder = False
        Me.ChartView.DrawLegendCircles = False
        Me.ChartView.DrawLegendLeft = False
        Me.ChartView.DrawLegendTextColorPoints = True
        Me.ChartView.DrawObsDown = False
        Me.ChartView.Location = New System.Drawing.Point(3, 3)
        Me.ChartView.Name = "Chart"
        Me.ChartView.SimpleDrawMode = False
        Me.ChartView.Size = New System.Drawing.Size(702, 362)
        Me.ChartView.TabIndex = 1
        '
        'DataGrid
        '
        Me.DataGrid.AllowMoveRows = False
        Me.DataGrid.AllowSortColumns = False
        Me.DataGrid.AllowUserToResizeRows = False
        Me.DataGrid.AlternateBackColor1 = System.Drawing.SystemColors.Window
        Me.DataGrid.AlternateBackColor2 = System.Drawing.Color.Empty
        Me.DataGrid.AutoRedraw = True
        Me.DataGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGrid.BackgroundColor = System.Drawing.Color.White
        Me.DataGrid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.DataGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.DataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGrid.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGrid.GridColor = System.Drawing.SystemColors.ControlLight
        Me.DataGrid.Location = New System.Drawing.Point(3, 3)
        Me.DataGrid.LockChangeEvent = False
        Me.DataGrid.MultiSelect = False
        Me.DataGrid.Name = "flexGridDadosGrafico"
        Me.DataGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.GrayText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.DataGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGrid.ShowLineNumbers = True
        Me.DataGrid.Size = New System.Drawing.Size(702, 362)
        Me.DataGrid.StandardTab = True
        Me.DataGrid.TabIndex = 3
        '
        'TabHost
        '
        Me.TabHost.Controls.Add(Me.ChartTab)
        Me.TabHost.Controls.Add(Me.GridTab)
        Me.TabHost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabHost.Location = New System.Drawing.Point(0, 25)
        Me.TabHost.Name = "TabControl1"
        Me.TabHost.SelectedIndex = 0
        Me.TabHost.Size = New System.Drawing.Size(716, 394)
        Me.TabHost.TabIndex = 5
        '
        'ChartTab
        '
        Me.ChartTab.Controls.Add(Me.ChartView)
        Me.ChartTab.Location = New System.Drawing.Point(4, 22)
        Me.ChartTab.Name = "tabPageChart"
        Me.ChartTab.Padding = New System.Windows.Forms.Padding(3)
        Me.ChartTab.Size = New System.Drawing.Size(708, 368)
        Me.ChartTab.TabIndex = 0
        Me.ChartTab.Text = "Grafico"
        Me.ChartTab.UseVisualStyleBackColor = True
        '
        'GridTab
        '
        Me.GridTab.Controls.Add(Me.DataGrid)
        Me.GridTab.Location = New System.Drawing.Point(4, 22)
        Me.GridTab.Name = "TabPage2"
        Me.GridTab.Padding = New System.Windows.Forms.Padding(3)
        Me.GridTab.Size = New System.Drawing.Size(708, 368)
        Me.GridTab.TabIndex = 1
        Me.GridTab.Text = "Tabela"
        Me.GridTab.UseVisualStyleBackColor = True
        '
        'MainToolStrip
        '
        Me.MainToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveButton, Me.ToolStripSeparator1, Me.PrintButton, Me.ExportMenu, Me.LabelSeparator, Me.OpenButton, Me.ButtonSeparator, Me.ChartTypeLabel, Me.ChartTypeCombo})
        Me.MainToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.MainToolStrip.Name = "ToolStrip1"
        Me.MainToolStrip.Size = New System.Drawing.Size(716, 25)
        Me.MainToolStrip.TabIndex = 6
        Me.MainToolStrip.Text = "ToolStrip1"
        '
        'SaveButton
        '
        Me.SaveButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveButton.Image = CType(resources.GetObject("tbtExportarImagem.Image"), System.Drawing.Image)
        Me.SaveButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveButton.Name = "tbtExportarImagem"
        Me.SaveButton.Size = New System.Drawing.Size(23, 22)
        Me.SaveButton.ToolTipText = "Gravar Gráfico como Imagem"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'PrintButton
        '
        Me.PrintButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintButton.Image = CType(resources.GetObject("tbtImprimir.Image"), System.Drawing.Image)
        Me.PrintButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintButton.Name = "tbtImprimir"
        Me.PrintButton.Size = New System.Drawing.Size(23, 22)
        Me.PrintButton.ToolTipText = "Imprimir Grafico"
        '
        'ExportMenu
        '
        Me.ExportMenu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExportMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportImageItem, Me.ExportSeparator, Me.ExportDataItem})
        Me.ExportMenu.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ExportMenu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ExportMenu.Name = "ToolStripDropDownButton1"
        Me.ExportMenu.Size = New System.Drawing.Size(29, 22)
        Me.ExportMenu.ToolTipText = "Dados Gráfico"
        '
        'ExportImageItem
        '
        Me.ExportImageItem.Name = "mnuImprimirTabela"
        Me.ExportImageItem.Size = New System.Drawing.Size(397, 22)
        Me.ExportImageItem.Text = "Imprimir Tabela"
        '
        'ExportSeparator
        '
        Me.ExportSeparator.Name = "ToolStripMenuItem1"
        Me.ExportSeparator.Size = New System.Drawing.Size(394, 6)
        '
        'ExportDataItem
        '
        Me.ExportDataItem.Name = "ToolStripMenuItem2"
        Me.ExportDataItem.Size = New System.Drawing.Size(397, 22)
        Me.ExportDataItem.Text = "Exportar Dados para Excell (CSV)"
        '
        'LabelSeparator
        '
        Me.LabelSeparator.Name = "ToolStripSeparator3"
        Me.LabelSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'OpenButton
        '
        Me.OpenButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenButton.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.OpenButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenButton.Name = "ToolStripButton1"
        Me.OpenButton.Size = New System.Drawing.Size(23, 22)
        Me.OpenButton.ToolTipText = "Imprimir Grafico (Nível de Configuração)"
        '
        'ButtonSeparator
        '
        Me.ButtonSeparator.Name = "ToolStripSeparator5"
        Me.ButtonSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'ChartTypeLabel
        '
        Me.ChartTypeLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ChartTypeLabel.Name = "lblTipoGrafico"
        Me.ChartTypeLabel.Size = New System.Drawing.Size(88, 22)
        Me.ChartTypeLabel.Text = "Tipo de Gráfico:"
        '
        'ChartTypeCombo
        '
        Me.ChartTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ChartTypeCombo.Name = "lstTipoGrafico"
        Me.ChartTypeCombo.Size = New System.Drawing.Size(220, 25)
        '
        'ChartViewerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(716, 419)
        Me.Controls.Add(Me.TabHost)
        Me.Controls.Add(Me.MainToolStrip)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(732, 458)
        Me.Name = "frmGraficos"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gráficos"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabHost.ResumeLayout(False)
        Me.ChartTab.ResumeLayout(False)
        Me.GridTab.ResumeLayout(False)
        Me.MainToolStrip.ResumeLayout(False)
        Me.MainToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents TabHost As System.Windows.Forms.TabControl
    Public WithEvents ChartTab As System.Windows.Forms.TabPage
    Public WithEvents GridTab As System.Windows.Forms.TabPage
    Public WithEvents MainToolStrip As System.Windows.Forms.ToolStrip
    Public WithEvents SaveButton As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents PrintButton As System.Windows.Forms.ToolStripButton
    Public WithEvents ExportMenu As System.Windows.Forms.ToolStripDropDownButton
    Public WithEvents ExportImageItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ExportSeparator As System.Windows.Forms.ToolStripSeparator
    Public WithEvents ExportDataItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents OpenButton As System.Windows.Forms.ToolStripButton
    Public WithEvents ButtonSeparator As System.Windows.Forms.ToolStripSeparator
    Public WithEvents ChartTypeLabel As System.Windows.Forms.ToolStripLabel
    Public WithEvents ChartTypeCombo As System.Windows.Forms.ToolStripComboBox
    Public WithEvents LabelSeparator As System.Windows.Forms.ToolStripSeparator
End Class
