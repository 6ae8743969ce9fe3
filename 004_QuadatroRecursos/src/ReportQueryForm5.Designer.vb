<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportQueryForm5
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportQueryForm5))
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.vBotaoVisualizar = New NORRARA.Visual.ButtonVisualizar()
        Me.vComboBoxModeloData = New System.Windows.Forms.ComboBox()
        Me.vListViewTiposDeEventos = New NORRARA.Visual.ListView()
        Me.vColumnHeader = New System.Windows.Forms.ColumnHeader()
        Me.vTextBoxFiltro = New NORRARA.Visual.TextBox()
        Me.vDateTimePickerDataFinal = New System.Windows.Forms.DateTimePicker()
        Me.vDateTimePickerDataInicial = New System.Windows.Forms.DateTimePicker()
        Me.vFlexGrid1 = New NORRARA.Visual.FlexGrid()
        Me.vLabelPesquisaVazia = New System.Windows.Forms.Label()
        Me.vPainelLocalizar = New System.Windows.Forms.GroupBox()
        Me.vBotaoConsultar = New NORRARA.Visual.ButtonConsultar()
        Me.vBotaoFechar = New NORRARA.Visual.ButtonFechar()
        Me.vLabel3 = New System.Windows.Forms.Label()
        Me.vLabel2 = New System.Windows.Forms.Label()
        Me.vLabel4 = New System.Windows.Forms.Label()
        Me.vLabel1 = New System.Windows.Forms.Label()
        CType(Me.vFlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.vPainelLocalizar.SuspendLayout()
        Me.SuspendLayout()
        '
        'vBotaoVisualizar
        '
        Me.vBotaoVisualizar.Location = New System.Drawing.Point(565, 12)
        Me.vBotaoVisualizar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.vBotaoVisualizar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.vBotaoVisualizar.Name = "vBotaoVisualizar"
        Me.vBotaoVisualizar.TabIndex = 1
        '
        'vComboBoxModeloData
        '
        Me.vComboBoxModeloData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.vComboBoxModeloData.Location = New System.Drawing.Point(105, 3)
        Me.vComboBoxModeloData.Name = "vComboBoxModeloData"
        Me.vComboBoxModeloData.Size = New System.Drawing.Size(583, 21)
        Me.vComboBoxModeloData.TabIndex = 1
        '
        'vListViewTiposDeEventos
        '
        Me.vListViewTiposDeEventos.CheckBoxes = True
        Me.vListViewTiposDeEventos.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.vColumnHeader})
        Me.vListViewTiposDeEventos.FullRowSelect = True
        Me.vListViewTiposDeEventos.Location = New System.Drawing.Point(105, 27)
        Me.vListViewTiposDeEventos.Name = "vListViewTiposDeEventos"
        Me.vListViewTiposDeEventos.Size = New System.Drawing.Size(583, 79)
        Me.vListViewTiposDeEventos.TabIndex = 3
        Me.vListViewTiposDeEventos.View = System.Windows.Forms.View.Details
        '
        'vColumnHeader
        '
        Me.vColumnHeader.Text = StringResources.GetCachedString(1276826526)
        Me.vColumnHeader.Width = 353
        '
        'vTextBoxFiltro
        '
        Me.vTextBoxFiltro.Location = New System.Drawing.Point(105, 112)
        Me.vTextBoxFiltro.MaxLength = 20
        Me.vTextBoxFiltro.Name = "vTextBoxFiltro"
        Me.vTextBoxFiltro.Size = New System.Drawing.Size(166, 20)
        Me.vTextBoxFiltro.TabIndex = 5
        Me.vTextBoxFiltro.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'vDateTimePickerDataFinal
        '
        Me.vDateTimePickerDataFinal.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.vDateTimePickerDataFinal.Location = New System.Drawing.Point(105, 133)
        Me.vDateTimePickerDataFinal.Name = "vDateTimePickerDataFinal"
        Me.vDateTimePickerDataFinal.Size = New System.Drawing.Size(82, 20)
        Me.vDateTimePickerDataFinal.TabIndex = 7
        '
        'vDateTimePickerDataInicial
        '
        Me.vDateTimePickerDataInicial.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.vDateTimePickerDataInicial.Location = New System.Drawing.Point(189, 133)
        Me.vDateTimePickerDataInicial.Name = "vDateTimePickerDataInicial"
        Me.vDateTimePickerDataInicial.Size = New System.Drawing.Size(82, 20)
        Me.vDateTimePickerDataInicial.TabIndex = 8
        '
        'vFlexGrid1
        '
        Me.vFlexGrid1.AllowMoveRows = False
        Me.vFlexGrid1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vFlexGrid1.AutoRedraw = True
        Me.vFlexGrid1.Location = New System.Drawing.Point(6, 159)
        Me.vFlexGrid1.Name = "vFlexGrid1"
        Me.vFlexGrid1.ShowLineNumbers = True
        Me.vFlexGrid1.Size = New System.Drawing.Size(683, 268)
        Me.vFlexGrid1.TabIndex = 9
        '
        'vLabelPesquisaVazia
        '
        Me.vLabelPesquisaVazia.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.vLabelPesquisaVazia.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vLabelPesquisaVazia.ForeColor = System.Drawing.Color.Gray
        Me.vLabelPesquisaVazia.Location = New System.Drawing.Point(141, 278)
        Me.vLabelPesquisaVazia.Margin = New System.Windows.Forms.Padding(0)
        Me.vLabelPesquisaVazia.Name = "vLabelPesquisaVazia"
        Me.vLabelPesquisaVazia.Size = New System.Drawing.Size(412, 31)
        Me.vLabelPesquisaVazia.TabIndex = 10
        Me.vLabelPesquisaVazia.Text = StringResources.GetCachedString(1276826572)
        Me.vLabelPesquisaVazia.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'vPainelLocalizar
        '
        Me.vPainelLocalizar.Controls.Add(Me.vBotaoVisualizar)
        Me.vPainelLocalizar.Controls.Add(Me.vBotaoConsultar)
        Me.vPainelLocalizar.Controls.Add(Me.vBotaoFechar)
        Me.vPainelLocalizar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.vPainelLocalizar.Location = New System.Drawing.Point(0, 433)
        Me.vPainelLocalizar.Name = "vPainelLocalizar"
        Me.vPainelLocalizar.Padding = New System.Windows.Forms.Padding(0)
        Me.vPainelLocalizar.Size = New System.Drawing.Size(694, 42)
        Me.vPainelLocalizar.TabIndex = 11
        Me.vPainelLocalizar.TabStop = False
        '
        'vBotaoConsultar
        '
        Me.vBotaoConsultar.Location = New System.Drawing.Point(501, 12)
        Me.vBotaoConsultar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.vBotaoConsultar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.vBotaoConsultar.Name = "vBotaoConsultar"
        Me.vBotaoConsultar.TabIndex = 0
        '
        'vBotaoFechar
        '
        Me.vBotaoFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.vBotaoFechar.Location = New System.Drawing.Point(629, 12)
        Me.vBotaoFechar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.vBotaoFechar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.vBotaoFechar.Name = "vBotaoFechar"
        Me.vBotaoFechar.TabIndex = 2
        '
        'vLabel3
        '
        Me.vLabel3.Location = New System.Drawing.Point(-3, 112)
        Me.vLabel3.Margin = New System.Windows.Forms.Padding(0)
        Me.vLabel3.Name = "vLabel3"
        Me.vLabel3.Size = New System.Drawing.Size(103, 19)
        Me.vLabel3.TabIndex = 4
        Me.vLabel3.Text = StringResources.GetCachedString(1276911213)
        Me.vLabel3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'vLabel2
        '
        Me.vLabel2.Location = New System.Drawing.Point(-9, 133)
        Me.vLabel2.Margin = New System.Windows.Forms.Padding(0)
        Me.vLabel2.Name = "vLabel2"
        Me.vLabel2.Size = New System.Drawing.Size(109, 19)
        Me.vLabel2.TabIndex = 6
        Me.vLabel2.Text = StringResources.GetCachedString(1277065705)
        Me.vLabel2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'vLabel4
        '
        Me.vLabel4.Location = New System.Drawing.Point(33, 27)
        Me.vLabel4.Margin = New System.Windows.Forms.Padding(0)
        Me.vLabel4.Name = "vLabel4"
        Me.vLabel4.Size = New System.Drawing.Size(67, 19)
        Me.vLabel4.TabIndex = 2
        Me.vLabel4.Text = StringResources.GetCachedString(1276826466)
        Me.vLabel4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'vLabel1
        '
        Me.vLabel1.Location = New System.Drawing.Point(33, 3)
        Me.vLabel1.Margin = New System.Windows.Forms.Padding(0)
        Me.vLabel1.Name = "vLabel1"
        Me.vLabel1.Size = New System.Drawing.Size(67, 19)
        Me.vLabel1.TabIndex = 0
        Me.vLabel1.Text = StringResources.GetCachedString(1276826439)
        Me.vLabel1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportQueryForm5
        '
        Me.AcceptButton = Me.vBotaoConsultar
        Me.CancelButton = Me.vBotaoFechar
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.vLabelPesquisaVazia)
        Me.Controls.Add(Me.vFlexGrid1)
        Me.Controls.Add(Me.vComboBoxModeloData)
        Me.Controls.Add(Me.vListViewTiposDeEventos)
        Me.Controls.Add(Me.vTextBoxFiltro)
        Me.Controls.Add(Me.vDateTimePickerDataFinal)
        Me.Controls.Add(Me.vDateTimePickerDataInicial)
        Me.Controls.Add(Me.vLabel3)
        Me.Controls.Add(Me.vLabel2)
        Me.Controls.Add(Me.vLabel4)
        Me.Controls.Add(Me.vLabel1)
        Me.Controls.Add(Me.vPainelLocalizar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "ReportQueryForm5"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1277065514)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.vFlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.vPainelLocalizar.ResumeLayout(False)
        Me.vPainelLocalizar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public HelpTips As System.Windows.Forms.ToolTip
    Friend WithEvents vBotaoVisualizar As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents vComboBoxModeloData As System.Windows.Forms.ComboBox
    Friend WithEvents vColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents vListViewTiposDeEventos As NORRARA.Visual.ListView
    Friend WithEvents vTextBoxFiltro As NORRARA.Visual.TextBox
    Friend WithEvents vDateTimePickerDataFinal As System.Windows.Forms.DateTimePicker
    Friend WithEvents vDateTimePickerDataInicial As System.Windows.Forms.DateTimePicker
    Friend WithEvents vFlexGrid1 As NORRARA.Visual.FlexGrid
    Friend WithEvents vLabelPesquisaVazia As System.Windows.Forms.Label
    Friend WithEvents vBotaoConsultar As NORRARA.Visual.ButtonConsultar
    Friend WithEvents vBotaoFechar As NORRARA.Visual.ButtonFechar
    Friend WithEvents vPainelLocalizar As System.Windows.Forms.GroupBox
    Friend WithEvents vLabel3 As System.Windows.Forms.Label
    Friend WithEvents vLabel2 As System.Windows.Forms.Label
    Friend WithEvents vLabel4 As System.Windows.Forms.Label
    Friend WithEvents vLabel1 As System.Windows.Forms.Label
End Class
