<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordImportForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public HelpTip As System.Windows.Forms.ToolTip
    Friend WithEvents PendingCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ArchiveCheck As System.Windows.Forms.CheckBox
    Friend WithEvents SearchButton As System.Windows.Forms.Button
    Friend WithEvents DirectoryBox As System.Windows.Forms.TextBox
    Friend WithEvents PeriodCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ResultBox As System.Windows.Forms.TextBox
    Friend WithEvents RecordGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents ProcessButton As System.Windows.Forms.Button
    Friend WithEvents LoadButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ToolPanel As System.Windows.Forms.GroupBox
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents FieldLabel As System.Windows.Forms.Label
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents HelpLink As NORRARA.Visual.LinkLabel
    Friend WithEvents UncheckAllButton As System.Windows.Forms.Button
    Friend WithEvents CheckAllButton As System.Windows.Forms.Button
    Friend WithEvents PrintButton As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim dataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordImportForm))
        Me.HelpTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.PendingCheck = New System.Windows.Forms.CheckBox()
        Me.ArchiveCheck = New System.Windows.Forms.CheckBox()
        Me.SearchButton = New System.Windows.Forms.Button()
        Me.DirectoryBox = New System.Windows.Forms.TextBox()
        Me.PeriodCombo = New System.Windows.Forms.ComboBox()
        Me.ResultBox = New System.Windows.Forms.TextBox()
        Me.RecordGrid = New NORRARA.Visual.FlexGrid()
        Me.ToolPanel = New System.Windows.Forms.GroupBox()
        Me.PrintButton = New System.Windows.Forms.Button()
        Me.UncheckAllButton = New System.Windows.Forms.Button()
        Me.CheckAllButton = New System.Windows.Forms.Button()
        Me.ProcessButton = New System.Windows.Forms.Button()
        Me.LoadButton = New System.Windows.Forms.Button()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.FieldLabel = New System.Windows.Forms.Label()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.HelpLink = New NORRARA.Visual.LinkLabel()
        CType(Me.RecordGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'PendingCheck
        '
        Me.PendingCheck.AutoSize = True
        Me.PendingCheck.Location = New System.Drawing.Point(437, 136)
        Me.PendingCheck.Name = "_chkAchar"
        Me.PendingCheck.Size = New System.Drawing.Size(155, 17)
        Me.PendingCheck.TabIndex = 8
        Me.PendingCheck.Text = "Achar os Contratos (Demo)"
        '
        'ArchiveCheck
        '
        Me.ArchiveCheck.AutoSize = True
        Me.ArchiveCheck.Location = New System.Drawing.Point(183, 136)
        Me.ArchiveCheck.Name = "_chkBuscarSubPastas"
        Me.ArchiveCheck.Size = New System.Drawing.Size(248, 17)
        Me.ArchiveCheck.TabIndex = 7
        Me.ArchiveCheck.Text = "Buscar nas pastas internas (somente sub-pastas)"
        '
        'SearchButton
        '
        Me.SearchButton.AutoSize = True
        Me.SearchButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SearchButton.Location = New System.Drawing.Point(626, 110)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(75, 24)
        Me.SearchButton.Name = "_cmdProcurarDir"
        Me.SearchButton.Size = New System.Drawing.Size(86, 24)
        Me.SearchButton.TabIndex = 6
        Me.SearchButton.Text = "Procurar..."
        '
        'DirectoryBox
        '
        Me.DirectoryBox.Location = New System.Drawing.Point(183, 110)
        Me.DirectoryBox.MaxLength = 0
        Me.DirectoryBox.Name = "_txtPastaBase"
        Me.DirectoryBox.ReadOnly = True
        Me.DirectoryBox.Size = New System.Drawing.Size(437, 20)
        Me.DirectoryBox.TabIndex = 5
        Me.DirectoryBox.TabStop = False
        '
        'PeriodCombo
        '
        Me.PeriodCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PeriodCombo.Location = New System.Drawing.Point(183, 83)
        Me.PeriodCombo.Name = "_cmbModelo"
        Me.PeriodCombo.Size = New System.Drawing.Size(529, 21)
        Me.PeriodCombo.TabIndex = 3
        '
        'ResultBox
        '
        Me.ResultBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultBox.Location = New System.Drawing.Point(6, 159)
        Me.ResultBox.MaxLength = 0
        Me.ResultBox.Multiline = True
        Me.ResultBox.Name = "_txtTextoDescr"
        Me.ResultBox.ReadOnly = True
        Me.ResultBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ResultBox.Size = New System.Drawing.Size(712, 46)
        Me.ResultBox.TabIndex = 9
        Me.ResultBox.TabStop = False
        '
        'RecordGrid
        '
        Me.RecordGrid.AllowMoveRows = False
        Me.RecordGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RecordGrid.Location = New System.Drawing.Point(6, 211)
        Me.RecordGrid.Name = "_grdPrograma"
        Me.RecordGrid.ShowLineNumbers = True
        Me.RecordGrid.Size = New System.Drawing.Size(712, 294)
        Me.RecordGrid.TabIndex = 10
        '
        'ToolPanel
        '
        Me.ToolPanel.Controls.Add(Me.PrintButton)
        Me.ToolPanel.Controls.Add(Me.UncheckAllButton)
        Me.ToolPanel.Controls.Add(Me.CheckAllButton)
        Me.ToolPanel.Controls.Add(Me.ProcessButton)
        Me.ToolPanel.Controls.Add(Me.LoadButton)
        Me.ToolPanel.Controls.Add(Me.CloseButton)
        Me.ToolPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ToolPanel.Location = New System.Drawing.Point(0, 0)
        Me.ToolPanel.Name = "_grpOpcoes"
        Me.ToolPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolPanel.Size = New System.Drawing.Size(724, 42)
        Me.ToolPanel.TabIndex = 0
        Me.ToolPanel.TabStop = False
        '
        'PrintButton
        '
        Me.PrintButton.AutoSize = True
        Me.PrintButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PrintButton.Location = New System.Drawing.Point(6, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.PrintButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.PrintButton.Name = "_cmdImprimir"
        Me.PrintButton.Size = New System.Drawing.Size(62, 24)
        Me.PrintButton.TabIndex = 0
        Me.PrintButton.Text = "&Imprimir"
        '
        'UncheckAllButton
        '
        Me.UncheckAllButton.AutoSize = True
        Me.UncheckAllButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.UncheckAllButton.Image = CType(resources.GetObject("_cmdAbrirPasta.Image"), System.Drawing.Image)
        Me.UncheckAllButton.Location = New System.Drawing.Point(99, 13)
        Me.UncheckAllButton.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.UncheckAllButton.Name = "_cmdAbrirPasta"
        Me.UncheckAllButton.Size = New System.Drawing.Size(22, 22)
        Me.UncheckAllButton.TabIndex = 2
        '
        'CheckAllButton
        '
        Me.CheckAllButton.AutoSize = True
        Me.CheckAllButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CheckAllButton.Image = CType(resources.GetObject("_cmdAbrirDir.Image"), System.Drawing.Image)
        Me.CheckAllButton.Location = New System.Drawing.Point(74, 13)
        Me.CheckAllButton.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.CheckAllButton.Name = "_cmdAbrirDir"
        Me.CheckAllButton.Size = New System.Drawing.Size(22, 22)
        Me.CheckAllButton.TabIndex = 1
        '
        'ProcessButton
        '
        Me.ProcessButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProcessButton.AutoSize = True
        Me.ProcessButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ProcessButton.Location = New System.Drawing.Point(592, 12)
        Me.ProcessButton.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.ProcessButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ProcessButton.Name = "_cmdSalvar"
        Me.ProcessButton.Size = New System.Drawing.Size(63, 24)
        Me.ProcessButton.TabIndex = 4
        Me.ProcessButton.Text = "&Salvar"
        '
        'LoadButton
        '
        Me.LoadButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LoadButton.AutoSize = True
        Me.LoadButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.LoadButton.Location = New System.Drawing.Point(493, 12)
        Me.LoadButton.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.LoadButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.LoadButton.Name = "_cmdConferirRemessa"
        Me.LoadButton.Size = New System.Drawing.Size(85, 24)
        Me.LoadButton.TabIndex = 3
        Me.LoadButton.Text = "&Conferir Lotes"
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(658, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "_cmdGerarRemessa"
        Me.CloseButton.TabIndex = 5
        '
        'HintLabel
        '
        Me.HintLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HintLabel.Location = New System.Drawing.Point(9, 45)
        Me.HintLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HintLabel.Name = "_cmdFechar"
        Me.HintLabel.Size = New System.Drawing.Size(706, 35)
        Me.HintLabel.TabIndex = 1
        Me.HintLabel.Text = resources.GetString("_cmdFechar.Text")
        '
        'FieldLabel
        '
        Me.FieldLabel.AutoSize = True
        Me.FieldLabel.Location = New System.Drawing.Point(26, 113)
        Me.FieldLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FieldLabel.Name = "_lblModelo"
        Me.FieldLabel.Size = New System.Drawing.Size(154, 13)
        Me.FieldLabel.TabIndex = 4
        Me.FieldLabel.Text = "Pasta dos CNAB a serem lidos:"
        Me.FieldLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StatusLabel
        '
        Me.StatusLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.StatusLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.Red
        Me.StatusLabel.Location = New System.Drawing.Point(135, 306)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = "_lblObservacao"
        Me.StatusLabel.Size = New System.Drawing.Size(457, 76)
        Me.StatusLabel.TabIndex = 11
        Me.StatusLabel.Text = "Selecione um modelo para continuar..."
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HelpLink
        '
        Me.HelpLink.AutoSize = True
        Me.HelpLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HelpLink.Location = New System.Drawing.Point(76, 86)
        Me.HelpLink.Margin = New System.Windows.Forms.Padding(0)
        Me.HelpLink.Name = "_lnlProcuraPasta"
        Me.HelpLink.Size = New System.Drawing.Size(104, 13)
        Me.HelpLink.TabIndex = 2
        Me.HelpLink.Text = "Banco (Arq. Remessa)"
        Me.HelpLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordImportForm
        '
        Me.ClientSize = New System.Drawing.Size(724, 511)
        Me.Controls.Add(Me.PendingCheck)
        Me.Controls.Add(Me.ArchiveCheck)
        Me.Controls.Add(Me.SearchButton)
        Me.Controls.Add(Me.DirectoryBox)
        Me.Controls.Add(Me.PeriodCombo)
        Me.Controls.Add(Me.ResultBox)
        Me.Controls.Add(Me.HintLabel)
        Me.Controls.Add(Me.FieldLabel)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.HelpLink)
        Me.Controls.Add(Me.RecordGrid)
        Me.Controls.Add(Me.ToolPanel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(740, 550)
        Me.Name = "RecordImportForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Conferência de Pagamentos (Arquivo Retorno Binário)"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.RecordGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolPanel.ResumeLayout(False)
        Me.ToolPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
