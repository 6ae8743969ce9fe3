<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class ReportForm4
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
	Public HelpTips As System.Windows.Forms.ToolTip
	Friend WithEvents DailyRadio As System.Windows.Forms.RadioButton
	Friend WithEvents LevelCombo As System.Windows.Forms.ComboBox
	Friend WithEvents CompanyCombo As System.Windows.Forms.ComboBox
	Friend WithEvents MonthCombo As System.Windows.Forms.ComboBox
	Friend WithEvents YearCombo As System.Windows.Forms.ComboBox
	Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
	Friend WithEvents SearchButton As NORRARA.Visual.ButtonPesquisar
	Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
	Friend WithEvents PrintPreviewButton As NORRARA.Visual.ButtonVisImpressao
	Friend WithEvents BottomPanel As System.Windows.Forms.GroupBox
	Friend WithEvents ExtraOptionCheck As NORRARA.Visual.CheckBox
	Friend WithEvents MonthlyRadio As System.Windows.Forms.RadioButton
	Friend WithEvents StatusCombo As System.Windows.Forms.ComboBox
	Friend WithEvents WeeklyRadio As System.Windows.Forms.RadioButton
	Friend WithEvents ReportGrid As NORRARA.Visual.FlexGrid
	Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
	Friend WithEvents ToLabel As System.Windows.Forms.Label
	Friend WithEvents ClientLabel As System.Windows.Forms.Label
	Friend WithEvents MonthLabel As System.Windows.Forms.Label
	Friend WithEvents LoadingLabel As System.Windows.Forms.Label
	Friend WithEvents PeriodLabel As System.Windows.Forms.Label
	Friend WithEvents OptionsLabel As System.Windows.Forms.Label

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim DataGridViewCellStyle1 As New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle2 As New System.Windows.Forms.DataGridViewCellStyle()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportForm4))
		Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
		Me.DailyRadio = New System.Windows.Forms.RadioButton()
		Me.MonthlyRadio = New System.Windows.Forms.RadioButton()
		Me.WeeklyRadio = New System.Windows.Forms.RadioButton()
		Me.LevelCombo = New System.Windows.Forms.ComboBox()
		Me.CompanyCombo = New System.Windows.Forms.ComboBox()
		Me.MonthCombo = New System.Windows.Forms.ComboBox()
		Me.YearCombo = New System.Windows.Forms.ComboBox()
		Me.BottomPanel = New System.Windows.Forms.GroupBox()
		Me.CloseButton = New NORRARA.Visual.ButtonFechar()
		Me.SearchButton = New NORRARA.Visual.ButtonPesquisar()
		Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
		Me.PrintPreviewButton = New NORRARA.Visual.ButtonVisImpressao()
		Me.ExtraOptionCheck = New NORRARA.Visual.CheckBox()
		Me.StatusCombo = New System.Windows.Forms.ComboBox()
		Me.ReportGrid = New NORRARA.Visual.FlexGrid()
		Me.DescriptionLabel = New System.Windows.Forms.Label()
		Me.ToLabel = New System.Windows.Forms.Label()
		Me.ClientLabel = New System.Windows.Forms.Label()
		Me.MonthLabel = New System.Windows.Forms.Label()
		Me.LoadingLabel = New System.Windows.Forms.Label()
		Me.PeriodLabel = New System.Windows.Forms.Label()
		Me.OptionsLabel = New System.Windows.Forms.Label()
		Me.BottomPanel.SuspendLayout()
		CType(Me.ReportGrid, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'DailyRadio
		'
		Me.DailyRadio.AutoSize = True
		Me.DailyRadio.Checked = True
		Me.DailyRadio.Location = New System.Drawing.Point(573, 12)
		Me.DailyRadio.Name = "DailyRadio"
		Me.DailyRadio.Size = New System.Drawing.Size(52, 17)
		Me.DailyRadio.TabIndex = 12
		Me.DailyRadio.TabStop = True
		Me.DailyRadio.Text = "Diária"
		Me.DailyRadio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.HelpTips.SetToolTip(Me.DailyRadio, "Permite a seleção de outro filtro.")
		'
		'MonthlyRadio
		'
		Me.MonthlyRadio.AutoSize = True
		Me.MonthlyRadio.Location = New System.Drawing.Point(459, 12)
		Me.MonthlyRadio.Name = "MonthlyRadio"
		Me.MonthlyRadio.Size = New System.Drawing.Size(52, 17)
		Me.MonthlyRadio.TabIndex = 10
		Me.MonthlyRadio.TabStop = True
		Me.MonthlyRadio.Text = "Mensal"
		Me.MonthlyRadio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.HelpTips.SetToolTip(Me.MonthlyRadio, "Permite a seleção de outro filtro.")
		'
		'WeeklyRadio
		'
		Me.WeeklyRadio.AutoSize = True
		Me.WeeklyRadio.Location = New System.Drawing.Point(516, 12)
		Me.WeeklyRadio.Name = "WeeklyRadio"
		Me.WeeklyRadio.Size = New System.Drawing.Size(59, 17)
		Me.WeeklyRadio.TabIndex = 11
		Me.WeeklyRadio.TabStop = True
		Me.WeeklyRadio.Text = "Semanal"
		Me.WeeklyRadio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.HelpTips.SetToolTip(Me.WeeklyRadio, "Permite a seleção de outro filtro.")
		'
		'LevelCombo
		'
		Me.LevelCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.LevelCombo.Location = New System.Drawing.Point(459, 35)
		Me.LevelCombo.Margin = New System.Windows.Forms.Padding(1)
		Me.LevelCombo.Name = "LevelCombo"
		Me.LevelCombo.Size = New System.Drawing.Size(169, 21)
		Me.LevelCombo.TabIndex = 14
		'
		'CompanyCombo
		'
		Me.CompanyCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CompanyCombo.Location = New System.Drawing.Point(95, 35)
		Me.CompanyCombo.Margin = New System.Windows.Forms.Padding(1)
		Me.CompanyCombo.Name = "CompanyCombo"
		Me.CompanyCombo.Size = New System.Drawing.Size(265, 21)
		Me.CompanyCombo.TabIndex = 3
		'
		'MonthCombo
		'
		Me.MonthCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.MonthCombo.Location = New System.Drawing.Point(95, 58)
		Me.MonthCombo.Margin = New System.Windows.Forms.Padding(1)
		Me.MonthCombo.Name = "MonthCombo"
		Me.MonthCombo.Size = New System.Drawing.Size(133, 21)
		Me.MonthCombo.TabIndex = 5
		'
		'YearCombo
		'
		Me.YearCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.YearCombo.Location = New System.Drawing.Point(230, 58)
		Me.YearCombo.Margin = New System.Windows.Forms.Padding(1)
		Me.YearCombo.Name = "YearCombo"
		Me.YearCombo.Size = New System.Drawing.Size(64, 21)
		Me.YearCombo.TabIndex = 6
		'
		'BottomPanel
		'
		Me.BottomPanel.Controls.Add(Me.CloseButton)
		Me.BottomPanel.Controls.Add(Me.SearchButton)
		Me.BottomPanel.Controls.Add(Me.PrintButton)
		Me.BottomPanel.Controls.Add(Me.PrintPreviewButton)
		Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.BottomPanel.Location = New System.Drawing.Point(0, 433)
		Me.BottomPanel.Name = "BottomPanel"
		Me.BottomPanel.Padding = New System.Windows.Forms.Padding(0)
		Me.BottomPanel.Size = New System.Drawing.Size(694, 42)
		Me.BottomPanel.TabIndex = 17
		Me.BottomPanel.TabStop = False
		'
		'CloseButton
		'
		Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.CloseButton.Location = New System.Drawing.Point(629, 12)
		Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.CloseButton.Name = "CloseButton"
		Me.CloseButton.TabIndex = 3
		'
		'SearchButton
		'
		Me.SearchButton.Location = New System.Drawing.Point(563, 12)
		Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.SearchButton.Name = "SearchButton"
		Me.SearchButton.TabIndex = 2
		'
		'PrintButton
		'
		Me.PrintButton.Enabled = False
		Me.PrintButton.Location = New System.Drawing.Point(6, 12)
		Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.PrintButton.Name = "PrintButton"
		Me.PrintButton.TabIndex = 0
		'
		'PrintPreviewButton
		'
		Me.PrintPreviewButton.Enabled = False
		Me.PrintPreviewButton.Location = New System.Drawing.Point(33, 12)
		Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.PrintPreviewButton.Name = "PrintPreviewButton"
		Me.PrintPreviewButton.TabIndex = 1
		'
		'ExtraOptionCheck
		'
		Me.ExtraOptionCheck.AutoSize = True
		Me.ExtraOptionCheck.Location = New System.Drawing.Point(95, 80)
		Me.ExtraOptionCheck.Margin = New System.Windows.Forms.Padding(0)
		Me.ExtraOptionCheck.Name = "ExtraOptionCheck"
		Me.ExtraOptionCheck.Size = New System.Drawing.Size(119, 17)
		Me.ExtraOptionCheck.TabIndex = 8
		Me.ExtraOptionCheck.Text = "Não repetir contas"
		'
		'StatusCombo
		'
		Me.StatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.StatusCombo.Location = New System.Drawing.Point(95, 12)
		Me.StatusCombo.Margin = New System.Windows.Forms.Padding(1)
		Me.StatusCombo.Name = "StatusCombo"
		Me.StatusCombo.Size = New System.Drawing.Size(265, 21)
		Me.StatusCombo.TabIndex = 1
		'
		'ReportGrid
		'
		Me.ReportGrid.AllowMoveRows = False
		Me.ReportGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ReportGrid.Location = New System.Drawing.Point(6, 120)
		Me.ReportGrid.Name = "ReportGrid"
		Me.ReportGrid.ShowLineNumbers = True
		Me.ReportGrid.Size = New System.Drawing.Size(683, 307)
		Me.ReportGrid.TabIndex = 16
		'
		'DescriptionLabel
		'
		Me.DescriptionLabel.Location = New System.Drawing.Point(319, 64)
		Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.DescriptionLabel.Name = "DescriptionLabel"
		Me.DescriptionLabel.Size = New System.Drawing.Size(306, 56)
		Me.DescriptionLabel.TabIndex = 15
		Me.DescriptionLabel.Text = "Diário"
		Me.DescriptionLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'ToLabel
		'
		Me.ToLabel.AutoSize = True
		Me.ToLabel.Location = New System.Drawing.Point(423, 38)
		Me.ToLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.ToLabel.Name = "ToLabel"
		Me.ToLabel.Size = New System.Drawing.Size(33, 13)
		Me.ToLabel.TabIndex = 13
		Me.ToLabel.Text = "Filtro:"
		Me.ToLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ClientLabel
		'
		Me.ClientLabel.AutoSize = True
		Me.ClientLabel.Location = New System.Drawing.Point(9, 38)
		Me.ClientLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.ClientLabel.Name = "ClientLabel"
		Me.ClientLabel.Size = New System.Drawing.Size(85, 13)
		Me.ClientLabel.TabIndex = 2
		Me.ClientLabel.Text = "Centro de Custo:"
		Me.ClientLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'MonthLabel
		'
		Me.MonthLabel.AutoSize = True
		Me.MonthLabel.Location = New System.Drawing.Point(49, 61)
		Me.MonthLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.MonthLabel.Name = "MonthLabel"
		Me.MonthLabel.Size = New System.Drawing.Size(45, 13)
		Me.MonthLabel.TabIndex = 4
		Me.MonthLabel.Text = "Mês/Ano:"
		Me.MonthLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'LoadingLabel
		'
		Me.LoadingLabel.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.LoadingLabel.AutoSize = True
		Me.LoadingLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LoadingLabel.ForeColor = System.Drawing.Color.Gray
		Me.LoadingLabel.Location = New System.Drawing.Point(92, 258)
		Me.LoadingLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.LoadingLabel.Name = "LoadingLabel"
		Me.LoadingLabel.Size = New System.Drawing.Size(511, 24)
		Me.LoadingLabel.TabIndex = 18
		Me.LoadingLabel.Text = "Clique em Pesquisar para gerar o fluxo de caixa."
		Me.LoadingLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.LoadingLabel.Visible = False
		'
		'PeriodLabel
		'
		Me.PeriodLabel.AutoSize = True
		Me.PeriodLabel.Location = New System.Drawing.Point(66, 14)
		Me.PeriodLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.PeriodLabel.Name = "PeriodLabel"
		Me.PeriodLabel.Size = New System.Drawing.Size(28, 13)
		Me.PeriodLabel.TabIndex = 0
		Me.PeriodLabel.Text = "Periodo"
		Me.PeriodLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'OptionsLabel
		'
		Me.OptionsLabel.AutoSize = True
		Me.OptionsLabel.Location = New System.Drawing.Point(395, 14)
		Me.OptionsLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.OptionsLabel.Name = "OptionsLabel"
		Me.OptionsLabel.Size = New System.Drawing.Size(61, 13)
		Me.OptionsLabel.TabIndex = 9
		Me.OptionsLabel.Text = "Apresentar:"
		Me.OptionsLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ReportForm4
		'
		Me.ClientSize = New System.Drawing.Size(694, 475)
		Me.Controls.Add(Me.DailyRadio)
		Me.Controls.Add(Me.LevelCombo)
		Me.Controls.Add(Me.CompanyCombo)
		Me.Controls.Add(Me.MonthCombo)
		Me.Controls.Add(Me.YearCombo)
		Me.Controls.Add(Me.BottomPanel)
		Me.Controls.Add(Me.MonthlyRadio)
		Me.Controls.Add(Me.StatusCombo)
		Me.Controls.Add(Me.WeeklyRadio)
		Me.Controls.Add(Me.DescriptionLabel)
		Me.Controls.Add(Me.ToLabel)
		Me.Controls.Add(Me.ClientLabel)
		Me.Controls.Add(Me.MonthLabel)
		Me.Controls.Add(Me.LoadingLabel)
		Me.Controls.Add(Me.PeriodLabel)
		Me.Controls.Add(Me.OptionsLabel)
		Me.Controls.Add(Me.ReportGrid)
		Me.Controls.Add(Me.ExtraOptionCheck)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(4, 23)
		Me.MinimumSize = New System.Drawing.Size(710, 514)
		Me.Name = "ReportForm4"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Fluxo de Caixa"
		Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
		Me.BottomPanel.ResumeLayout(False)
		Me.BottomPanel.PerformLayout()
		CType(Me.ReportGrid, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
End Class
