<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class ReportFilterForm2
    Inherits System.Windows.Forms.Form

#Region "Código gerado pelo Windows Form Designer"

    'Requerido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents FirstCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents FirstLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents FirstNameBox As System.Windows.Forms.TextBox
    Friend WithEvents PeriodCheck As NORRARA.Visual.CheckBox
    Friend WithEvents ByPeriodCheck As NORRARA.Visual.CheckBox
    Friend WithEvents TypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents MaxCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents MinCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents LastNameBox As System.Windows.Forms.TextBox
    Friend WithEvents LastLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents LastCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ReportAllButton As System.Windows.Forms.Button
    Friend WithEvents ReportButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents FirstCodeLabel As System.Windows.Forms.Label
    Friend WithEvents DateRangeLabel As System.Windows.Forms.Label
    Friend WithEvents TypeLabel As System.Windows.Forms.Label
    Friend WithEvents LastCodeLabel As System.Windows.Forms.Label
    Friend WithEvents MinCodeLabel As System.Windows.Forms.Label

#End Region

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportFilterForm2))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ReportAllButton = New System.Windows.Forms.Button()
        Me.ReportButton = New System.Windows.Forms.Button()
        Me.FirstCodeBox = New NORRARA.Visual.TextBox()
        Me.FirstLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.FirstNameBox = New System.Windows.Forms.TextBox()
        Me.PeriodCheck = New NORRARA.Visual.CheckBox()
        Me.ByPeriodCheck = New NORRARA.Visual.CheckBox()
        Me.TypeCombo = New System.Windows.Forms.ComboBox()
        Me.MaxCodeBox = New NORRARA.Visual.TextBox()
        Me.MinCodeBox = New NORRARA.Visual.TextBox()
        Me.LastNameBox = New System.Windows.Forms.TextBox()
        Me.LastLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.LastCodeBox = New NORRARA.Visual.TextBox()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.FirstCodeLabel = New System.Windows.Forms.Label()
        Me.DateRangeLabel = New System.Windows.Forms.Label()
        Me.TypeLabel = New System.Windows.Forms.Label()
        Me.LastCodeLabel = New System.Windows.Forms.Label()
        Me.MinCodeLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ReportAllButton
        '
        Me.ReportAllButton.AutoSize = True
        Me.ReportAllButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ReportAllButton.Location = New System.Drawing.Point(357, 12)
        Me.ReportAllButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ReportAllButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ReportAllButton.Name = "BTProcessar"
        Me.ReportAllButton.Size = New System.Drawing.Size(60, 24)
        Me.ReportAllButton.TabIndex = 0
        Me.ReportAllButton.Text = "&Processar"
        Me.HelpToolTip.SetToolTip(Me.ReportAllButton, "Gera os Documentos de Mora.")
        '
        'ReportButton
        '
        Me.ReportButton.AutoSize = True
        Me.ReportButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ReportButton.Location = New System.Drawing.Point(420, 12)
        Me.ReportButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ReportButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ReportButton.Name = "BTDesfazer"
        Me.ReportButton.Size = New System.Drawing.Size(60, 24)
        Me.ReportButton.TabIndex = 1
        Me.ReportButton.Text = "&Desfazer"
        Me.HelpToolTip.SetToolTip(Me.ReportButton, "Desfaz o processado para o periodo e banco informado.")
        '
        'FirstCodeBox
        '
        Me.FirstCodeBox.Location = New System.Drawing.Point(149, 77)
        Me.FirstCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FirstCodeBox.MaxLength = 10
        Me.FirstCodeBox.Name = "TBID_Banco"
        Me.FirstCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.FirstCodeBox.TabIndex = 10
        Me.FirstCodeBox.TipoDados = NORRARA.Visual.TiposDados.TextoNumero_Inteiro
        '
        'FirstLookupButton
        '
        Me.FirstLookupButton.Location = New System.Drawing.Point(232, 76)
        Me.FirstLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.FirstLookupButton.Name = "BTPesquisar_Banco"
        Me.FirstLookupButton.TabIndex = 11
        Me.FirstLookupButton.TabStop = False
        '
        'FirstNameBox
        '
        Me.FirstNameBox.Location = New System.Drawing.Point(254, 77)
        Me.FirstNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FirstNameBox.MaxLength = 0
        Me.FirstNameBox.Name = "TBBanco"
        Me.FirstNameBox.ReadOnly = True
        Me.FirstNameBox.Size = New System.Drawing.Size(284, 20)
        Me.FirstNameBox.TabIndex = 12
        Me.FirstNameBox.TabStop = False
        '
        'PeriodCheck
        '
        Me.PeriodCheck.AutoSize = True
        Me.PeriodCheck.Location = New System.Drawing.Point(149, 124)
        Me.PeriodCheck.Name = "CBRecriarLinhas"
        Me.PeriodCheck.Size = New System.Drawing.Size(354, 17)
        Me.PeriodCheck.TabIndex = 14
        Me.PeriodCheck.Text = "E&xcluir os SolriFen já processados para a mesma espécie e recriá-los."
        '
        'ByPeriodCheck
        '
        Me.ByPeriodCheck.AutoSize = True
        Me.ByPeriodCheck.Location = New System.Drawing.Point(149, 104)
        Me.ByPeriodCheck.Margin = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.ByPeriodCheck.Name = "CB_PeriodoSolriFen"
        Me.ByPeriodCheck.Size = New System.Drawing.Size(268, 17)
        Me.ByPeriodCheck.TabIndex = 13
        Me.ByPeriodCheck.Text = "Processar por Período de Vencimento das &Prestações"
        '
        'TypeCombo
        '
        Me.TypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo.Location = New System.Drawing.Point(149, 10)
        Me.TypeCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.TypeCombo.Name = "CBTipoCalculo"
        Me.TypeCombo.Size = New System.Drawing.Size(166, 21)
        Me.TypeCombo.Sorted = True
        Me.TypeCombo.TabIndex = 1
        '
        'MaxCodeBox
        '
        Me.MaxCodeBox.Location = New System.Drawing.Point(233, 33)
        Me.MaxCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.MaxCodeBox.MaxLength = 10
        Me.MaxCodeBox.Name = "TBMulta"
        Me.MaxCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.MaxCodeBox.TabIndex = 4
        Me.MaxCodeBox.TipoDados = NORRARA.Visual.TiposDados.TextoNumero_Inteiro
        '
        'MinCodeBox
        '
        Me.MinCodeBox.Location = New System.Drawing.Point(149, 33)
        Me.MinCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.MinCodeBox.MaxLength = 10
        Me.MinCodeBox.Name = "TBValorEspecie"
        Me.MinCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.MinCodeBox.TabIndex = 3
        Me.MinCodeBox.TipoDados = NORRARA.Visual.TiposDados.TextoNumero_Inteiro
        '
        'LastNameBox
        '
        Me.LastNameBox.Location = New System.Drawing.Point(254, 55)
        Me.LastNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.LastNameBox.MaxLength = 0
        Me.LastNameBox.Name = "TBEspecie"
        Me.LastNameBox.ReadOnly = True
        Me.LastNameBox.Size = New System.Drawing.Size(284, 20)
        Me.LastNameBox.TabIndex = 8
        Me.LastNameBox.TabStop = False
        '
        'LastLookupButton
        '
        Me.LastLookupButton.Location = New System.Drawing.Point(232, 54)
        Me.LastLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.LastLookupButton.Name = "BTPesquisar_Especie"
        Me.LastLookupButton.TabIndex = 7
        Me.LastLookupButton.TabStop = False
        '
        'LastCodeBox
        '
        Me.LastCodeBox.Location = New System.Drawing.Point(149, 55)
        Me.LastCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.LastCodeBox.MaxLength = 10
        Me.LastCodeBox.Name = "TBID_Especie"
        Me.LastCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.LastCodeBox.TabIndex = 6
        Me.LastCodeBox.TipoDados = NORRARA.Visual.TiposDados.TextoNumero_Inteiro
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.ReportAllButton)
        Me.ButtonPanel.Controls.Add(Me.ReportButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 245)
        Me.ButtonPanel.Name = "Frame1"
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(548, 42)
        Me.ButtonPanel.TabIndex = 18
        Me.ButtonPanel.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(483, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "BTFechar"
        Me.CloseButton.TabIndex = 2
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDatePicker.Location = New System.Drawing.Point(305, 145)
        Me.StartDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.StartDatePicker.Name = "TBDataFinalPeriodo"
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 16
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDatePicker.Location = New System.Drawing.Point(389, 145)
        Me.EndDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.EndDatePicker.Name = "TBDataInicioPeriodo"
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 17
        '
        'FirstCodeLabel
        '
        Me.FirstCodeLabel.AutoSize = True
        Me.FirstCodeLabel.Location = New System.Drawing.Point(109, 80)
        Me.FirstCodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FirstCodeLabel.Name = "LBEMulta"
        Me.FirstCodeLabel.Size = New System.Drawing.Size(39, 13)
        Me.FirstCodeLabel.TabIndex = 9
        Me.FirstCodeLabel.Text = "&Destino:"
        Me.FirstCodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DateRangeLabel
        '
        Me.DateRangeLabel.AutoSize = True
        Me.DateRangeLabel.Location = New System.Drawing.Point(192, 148)
        Me.DateRangeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateRangeLabel.Name = "LBETabela_Banco"
        Me.DateRangeLabel.Size = New System.Drawing.Size(112, 13)
        Me.DateRangeLabel.TabIndex = 15
        Me.DateRangeLabel.Text = "Para Datas de &Prestação:"
        Me.DateRangeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TypeLabel
        '
        Me.TypeLabel.AutoSize = True
        Me.TypeLabel.Location = New System.Drawing.Point(9, 13)
        Me.TypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeLabel.Name = "LBETabela_Especie"
        Me.TypeLabel.Size = New System.Drawing.Size(139, 13)
        Me.TypeLabel.TabIndex = 0
        Me.TypeLabel.Text = "Tipo de Cál&culo dos SolriFen:"
        Me.TypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LastCodeLabel
        '
        Me.LastCodeLabel.AutoSize = True
        Me.LastCodeLabel.Location = New System.Drawing.Point(62, 58)
        Me.LastCodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.LastCodeLabel.Name = "LBDescricao_Banco"
        Me.LastCodeLabel.Size = New System.Drawing.Size(86, 13)
        Me.LastCodeLabel.TabIndex = 5
        Me.LastCodeLabel.Text = "Percentual DM (%):"
        Me.LastCodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MinCodeLabel
        '
        Me.MinCodeLabel.AutoSize = True
        Me.MinCodeLabel.Location = New System.Drawing.Point(37, 36)
        Me.MinCodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.MinCodeLabel.Name = "LBDescricao_Especie"
        Me.MinCodeLabel.Size = New System.Drawing.Size(111, 13)
        Me.MinCodeLabel.TabIndex = 2
        Me.MinCodeLabel.Text = "Valor Mínimo para DM:"
        Me.MinCodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportFilterForm2
        '
        Me.AutoSize = False
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(548, 287)
        Me.Controls.Add(Me.FirstCodeBox)
        Me.Controls.Add(Me.FirstLookupButton)
        Me.Controls.Add(Me.FirstNameBox)
        Me.Controls.Add(Me.PeriodCheck)
        Me.Controls.Add(Me.ByPeriodCheck)
        Me.Controls.Add(Me.TypeCombo)
        Me.Controls.Add(Me.MaxCodeBox)
        Me.Controls.Add(Me.MinCodeBox)
        Me.Controls.Add(Me.LastNameBox)
        Me.Controls.Add(Me.LastLookupButton)
        Me.Controls.Add(Me.LastCodeBox)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.FirstCodeLabel)
        Me.Controls.Add(Me.DateRangeLabel)
        Me.Controls.Add(Me.TypeLabel)
        Me.Controls.Add(Me.LastCodeLabel)
        Me.Controls.Add(Me.MinCodeLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM_DM"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Demonstrativo de Mora"
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
