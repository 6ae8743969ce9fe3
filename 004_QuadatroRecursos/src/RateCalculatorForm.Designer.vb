<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RateCalculatorForm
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RateCalculatorForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ResultTextBox = New System.Windows.Forms.TextBox()
        Me.CodeTextBox = New NORRARA.Visual.TextBox()
        Me.BottomPanel = New System.Windows.Forms.GroupBox()
        Me.PrintPreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.RefreshButton = New System.Windows.Forms.Button()
        Me.ClearButton = New System.Windows.Forms.Button()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.CodeSearchLink = New NORRARA.Visual.LinkLabel()
        Me.ItemGrid = New NORRARA.Visual.FlexGrid()
        Me.ApplyRatesCheckBox = New NORRARA.Visual.CheckBox()
        Me.ModeComboBox = New System.Windows.Forms.ComboBox()
        Me.ConfigLink = New NORRARA.Visual.LinkLabel()
        Me.RateTextBox = New NORRARA.Visual.TextBox()
        Me.RateLabel = New System.Windows.Forms.Label()
        Me.TotalLabel = New System.Windows.Forms.Label()
        Me.BottomPanel.SuspendLayout()
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(237, 50)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = "QuickSearchButton"
        Me.QuickSearchButton.TabIndex = 3
        Me.QuickSearchButton.TabStop = False
        '
        'ResultTextBox
        '
        Me.ResultTextBox.Location = New System.Drawing.Point(259, 51)
        Me.ResultTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ResultTextBox.MaxLength = 0
        Me.ResultTextBox.Name = "ResultTextBox"
        Me.ResultTextBox.ReadOnly = True
        Me.ResultTextBox.Size = New System.Drawing.Size(329, 20)
        Me.ResultTextBox.TabIndex = 4
        Me.ResultTextBox.TabStop = False
        '
        'CodeTextBox
        '
        Me.CodeTextBox.CaracterEspecialPermitir = String.Empty
        Me.CodeTextBox.Location = New System.Drawing.Point(154, 51)
        Me.CodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeTextBox.MaxLength = 10
        Me.CodeTextBox.Name = "CodeTextBox"
        Me.CodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeTextBox.TabIndex = 2
        Me.CodeTextBox.TipoDados = NORRARA.Visual.TiposDados.tdInteiro
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.PrintPreviewButton)
        Me.BottomPanel.Controls.Add(Me.PrintButton)
        Me.BottomPanel.Controls.Add(Me.RefreshButton)
        Me.BottomPanel.Controls.Add(Me.ClearButton)
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Controls.Add(Me.OkButton)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomPanel.Location = New System.Drawing.Point(0, 447)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.BottomPanel.Size = New System.Drawing.Size(719, 42)
        Me.BottomPanel.TabIndex = 13
        Me.BottomPanel.TabStop = False
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Enabled = False
        Me.PrintPreviewButton.Location = New System.Drawing.Point(232, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = "PrintPreviewButton"
        Me.PrintPreviewButton.TabIndex = 3
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(205, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.PrintButton.Name = "PrintButton"
        Me.PrintButton.TabIndex = 2
        '
        'RefreshButton
        '
        Me.RefreshButton.AutoSize = True
        Me.RefreshButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.RefreshButton.Location = New System.Drawing.Point(83, 12)
        Me.RefreshButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.RefreshButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.RefreshButton.Name = "RefreshButton"
        Me.RefreshButton.Size = New System.Drawing.Size(113, 24)
        Me.RefreshButton.TabIndex = 1
        Me.RefreshButton.Text = "Recalcular"
        '
        'ClearButton
        '
        Me.ClearButton.AutoSize = True
        Me.ClearButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClearButton.Location = New System.Drawing.Point(7, 12)
        Me.ClearButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ClearButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ClearButton.Name = "ClearButton"
        Me.ClearButton.Size = New System.Drawing.Size(73, 24)
        Me.ClearButton.TabIndex = 0
        Me.ClearButton.Text = "Limpar"
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(654, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.TabIndex = 5
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.AutoSize = True
        Me.OkButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OkButton.Location = New System.Drawing.Point(583, 12)
        Me.OkButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.OkButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(68, 24)
        Me.OkButton.TabIndex = 4
        Me.OkButton.Text = "Totalizar"
        '
        'HeaderLabel
        '
        Me.HeaderLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HeaderLabel.Location = New System.Drawing.Point(9, 9)
        Me.HeaderLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HeaderLabel.Name = "HeaderLabel"
        Me.HeaderLabel.Size = New System.Drawing.Size(701, 41)
        Me.HeaderLabel.TabIndex = 0
        Me.HeaderLabel.Text = resources.GetString("HeaderLabel.Text")
        '
        'CodeSearchLink
        '
        Me.CodeSearchLink.AutoSize = True
        Me.CodeSearchLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CodeSearchLink.Location = New System.Drawing.Point(113, 54)
        Me.CodeSearchLink.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeSearchLink.Name = "CodeSearchLink"
        Me.CodeSearchLink.Size = New System.Drawing.Size(39, 13)
        Me.CodeSearchLink.TabIndex = 1
        Me.CodeSearchLink.Text = "Empresa:"
        Me.CodeSearchLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ItemGrid
        '
        Me.ItemGrid.AllowMoveRows = False
        Me.ItemGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ItemGrid.AutoRedraw = True
        Me.ItemGrid.Location = New System.Drawing.Point(7, 120)
        Me.ItemGrid.Name = "ItemGrid"
        Me.ItemGrid.ShowLineNumbers = True
        Me.ItemGrid.Size = New System.Drawing.Size(707, 326)
        Me.ItemGrid.TabIndex = 12
        '
        'ApplyRatesCheckBox
        '
        Me.ApplyRatesCheckBox.AutoSize = True
        Me.ApplyRatesCheckBox.Checked = True
        Me.ApplyRatesCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ApplyRatesCheckBox.Location = New System.Drawing.Point(475, 76)
        Me.ApplyRatesCheckBox.Name = "ApplyRatesCheckBox"
        Me.ApplyRatesCheckBox.Size = New System.Drawing.Size(174, 17)
        Me.ApplyRatesCheckBox.TabIndex = 7
        Me.ApplyRatesCheckBox.Text = "Calcula imposto"
        '
        'ModeComboBox
        '
        Me.ModeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ModeComboBox.Location = New System.Drawing.Point(154, 73)
        Me.ModeComboBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ModeComboBox.Name = "ModeComboBox"
        Me.ModeComboBox.Size = New System.Drawing.Size(316, 21)
        Me.ModeComboBox.TabIndex = 6
        '
        'ConfigLink
        '
        Me.ConfigLink.AutoSize = True
        Me.ConfigLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ConfigLink.Location = New System.Drawing.Point(4, 76)
        Me.ConfigLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ConfigLink.Name = "ConfigLink"
        Me.ConfigLink.Size = New System.Drawing.Size(148, 13)
        Me.ConfigLink.TabIndex = 5
        Me.ConfigLink.Text = "Origem do custo:"
        Me.ConfigLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RateTextBox
        '
        Me.RateTextBox.CaracterEspecialPermitir = String.Empty
        Me.RateTextBox.Location = New System.Drawing.Point(154, 96)
        Me.RateTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.RateTextBox.MaxLength = 10
        Me.RateTextBox.Name = "RateTextBox"
        Me.RateTextBox.Size = New System.Drawing.Size(82, 20)
        Me.RateTextBox.TabIndex = 9
        Me.RateTextBox.TipoDados = NORRARA.Visual.TiposDados.tdInteiro
        '
        'RateLabel
        '
        Me.RateLabel.AutoSize = True
        Me.RateLabel.Location = New System.Drawing.Point(51, 99)
        Me.RateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.RateLabel.Name = "RateLabel"
        Me.RateLabel.Size = New System.Drawing.Size(101, 13)
        Me.RateLabel.TabIndex = 8
        Me.RateLabel.Text = "Valor total:"
        Me.RateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TotalLabel
        '
        Me.TotalLabel.AutoSize = True
        Me.TotalLabel.Location = New System.Drawing.Point(256, 99)
        Me.TotalLabel.Name = "TotalLabel"
        Me.TotalLabel.Size = New System.Drawing.Size(82, 13)
        Me.TotalLabel.TabIndex = 11
        Me.TotalLabel.Text = "Alíquotas"
        '
        'RateCalculatorForm
        '
        Me.ClientSize = New System.Drawing.Size(719, 489)
        Me.Controls.Add(Me.TotalLabel)
        Me.Controls.Add(Me.RateTextBox)
        Me.Controls.Add(Me.RateLabel)
        Me.Controls.Add(Me.ApplyRatesCheckBox)
        Me.Controls.Add(Me.ModeComboBox)
        Me.Controls.Add(Me.ConfigLink)
        Me.Controls.Add(Me.ItemGrid)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.ResultTextBox)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.HeaderLabel)
        Me.Controls.Add(Me.CodeSearchLink)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MinimumSize = New System.Drawing.Size(640, 480)
        Me.Name = "RateCalculatorForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cálculo de custo"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public HintToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ResultTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents BottomPanel As System.Windows.Forms.GroupBox
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents CodeSearchLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ItemGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents ClearButton As System.Windows.Forms.Button
    Friend WithEvents ApplyRatesCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents ModeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ConfigLink As NORRARA.Visual.LinkLabel
    Friend WithEvents RateTextBox As NORRARA.Visual.TextBox
    Friend WithEvents RateLabel As System.Windows.Forms.Label
    Friend WithEvents RefreshButton As System.Windows.Forms.Button
    Friend WithEvents TotalLabel As System.Windows.Forms.Label
    Friend WithEvents PrintPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
End Class
