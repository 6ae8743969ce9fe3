<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public NotInheritable Class ItemRegistrationForm3
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Observação: o procedimento a seguir é exigido pelo Windows Form Designer
    'Ele pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ItemRegistrationForm3))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.QuickSearch = New NORRARA.Visual.ButtonPesqRapida()
        Me.NameDisplay = New System.Windows.Forms.TextBox()
        Me.CodeInput = New NORRARA.Visual.TextBox()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.AddCodeButton = New System.Windows.Forms.Button()
        Me.ClearButton = New System.Windows.Forms.Button()
        Me.RecentButton = New System.Windows.Forms.Button()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.LookupLink = New NORRARA.Visual.LinkLabel()
        Me.ItemsGrid = New NORRARA.Visual.FlexGrid()
        Me.ReferenceLink = New NORRARA.Visual.LinkLabel()
        Me.SelectedCode = New NORRARA.Visual.TextBox()
        Me.ButtonPanel.SuspendLayout()
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'QuickSearch
        '
        Me.QuickSearch.Location = New System.Drawing.Point(218, 159)
        Me.QuickSearch.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearch.Name = "QuickSearch"
        Me.QuickSearch.TabIndex = 3
        Me.QuickSearch.TabStop = False
        '
        'NameDisplay
        '
        Me.NameDisplay.Location = New System.Drawing.Point(240, 160)
        Me.NameDisplay.Margin = New System.Windows.Forms.Padding(1)
        Me.NameDisplay.MaxLength = 0
        Me.NameDisplay.Name = "NameDisplay"
        Me.NameDisplay.ReadOnly = True
        Me.NameDisplay.Size = New System.Drawing.Size(329, 20)
        Me.NameDisplay.TabIndex = 4
        Me.NameDisplay.TabStop = False
        '
        'CodeInput
        '
        Me.CodeInput.CaracterEspecialPermitir = ""
        Me.CodeInput.Location = New System.Drawing.Point(135, 160)
        Me.CodeInput.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeInput.MaxLength = 10
        Me.CodeInput.Name = "CodeInput"
        Me.CodeInput.Size = New System.Drawing.Size(82, 20)
        Me.CodeInput.TabIndex = 2
        Me.CodeInput.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.BrowseButton)
        Me.ButtonPanel.Controls.Add(Me.AddCodeButton)
        Me.ButtonPanel.Controls.Add(Me.ClearButton)
        Me.ButtonPanel.Controls.Add(Me.RecentButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Controls.Add(Me.SaveButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 447)
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(719, 42)
        Me.ButtonPanel.TabIndex = 8
        Me.ButtonPanel.TabStop = False
        '
        'BrowseButton
        '
        Me.BrowseButton.AutoSize = True
        Me.BrowseButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BrowseButton.Location = New System.Drawing.Point(307, 12)
        Me.BrowseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BrowseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(136, 24)
        Me.BrowseButton.TabIndex = 2
        Me.BrowseButton.Text = "Importar Excel"
        '
        'AddCodeButton
        '
        Me.AddCodeButton.AutoSize = True
        Me.AddCodeButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AddCodeButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AddCodeButton.Location = New System.Drawing.Point(98, 12)
        Me.AddCodeButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.AddCodeButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.AddCodeButton.Name = "AddCodeButton"
        Me.AddCodeButton.Size = New System.Drawing.Size(206, 24)
        Me.AddCodeButton.TabIndex = 1
        Me.AddCodeButton.Text = "Pesquisa Avançada"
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
        Me.ClearButton.Text = "Registrar"
        '
        'RecentButton
        '
        Me.RecentButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RecentButton.AutoSize = True
        Me.RecentButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.RecentButton.Location = New System.Drawing.Point(464, 12)
        Me.RecentButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.RecentButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.RecentButton.Name = "RecentButton"
        Me.RecentButton.Size = New System.Drawing.Size(105, 24)
        Me.RecentButton.TabIndex = 3
        Me.RecentButton.Text = "Pó&s Processar"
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
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.AutoSize = True
        Me.SaveButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SaveButton.Location = New System.Drawing.Point(572, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(79, 24)
        Me.SaveButton.TabIndex = 4
        Me.SaveButton.Text = "Fechar"
        '
        'TitleLabel
        '
        Me.TitleLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitleLabel.Location = New System.Drawing.Point(9, 9)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleLabel.MaximumSize = New System.Drawing.Size(900, 150)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(701, 150)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = resources.GetString("Label1.Text")
        '
        'LookupLink
        '
        Me.LookupLink.AutoSize = True
        Me.LookupLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LookupLink.Location = New System.Drawing.Point(95, 163)
        Me.LookupLink.Margin = New System.Windows.Forms.Padding(0)
        Me.LookupLink.Name = "LookupLink"
        Me.LookupLink.Size = New System.Drawing.Size(39, 13)
        Me.LookupLink.TabIndex = 1
        Me.LookupLink.Text = "Recebimento Obra"
        Me.LookupLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ItemsGrid
        '
        Me.ItemsGrid.AllowMoveRows = False
        Me.ItemsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ItemsGrid.Location = New System.Drawing.Point(7, 184)
        Me.ItemsGrid.Name = "ItemsGrid"
        Me.ItemsGrid.ShowLineNumbers = True
        Me.ItemsGrid.Size = New System.Drawing.Size(707, 260)
        Me.ItemsGrid.TabIndex = 7
        '
        'ReferenceLink
        '
        Me.ReferenceLink.AutoSize = True
        Me.ReferenceLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ReferenceLink.Location = New System.Drawing.Point(570, 163)
        Me.ReferenceLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ReferenceLink.Name = "ReferenceLink"
        Me.ReferenceLink.Size = New System.Drawing.Size(56, 13)
        Me.ReferenceLink.TabIndex = 5
        Me.ReferenceLink.Text = "Contrato..."
        Me.ReferenceLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SelectedCode
        '
        Me.SelectedCode.CaracterEspecialPermitir = ""
        Me.SelectedCode.Location = New System.Drawing.Point(627, 160)
        Me.SelectedCode.Margin = New System.Windows.Forms.Padding(1)
        Me.SelectedCode.MaxLength = 10
        Me.SelectedCode.Name = "SelectedCode"
        Me.SelectedCode.ReadOnly = True
        Me.SelectedCode.Size = New System.Drawing.Size(82, 20)
        Me.SelectedCode.TabIndex = 6
        Me.SelectedCode.TabStop = False
        Me.SelectedCode.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ItemRegistrationForm3
        '
        Me.ClientSize = New System.Drawing.Size(719, 489)
        Me.Controls.Add(Me.ReferenceLink)
        Me.Controls.Add(Me.SelectedCode)
        Me.Controls.Add(Me.ItemsGrid)
        Me.Controls.Add(Me.QuickSearch)
        Me.Controls.Add(Me.NameDisplay)
        Me.Controls.Add(Me.CodeInput)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.LookupLink)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MinimumSize = New System.Drawing.Size(735, 528)
        Me.Name = "ItemRegistrationForm3"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Solicitar Recebimento Entre Obras"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public HelpTips As ToolTip
    Friend WithEvents QuickSearch As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NameDisplay As TextBox
    Friend WithEvents CodeInput As NORRARA.Visual.TextBox
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents SaveButton As Button
    Friend WithEvents ButtonPanel As GroupBox
    Friend WithEvents TitleLabel As Label
    Friend WithEvents LookupLink As NORRARA.Visual.LinkLabel
    Friend WithEvents RecentButton As Button
    Friend WithEvents ItemsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents ClearButton As Button
    Friend WithEvents AddCodeButton As Button
    Friend WithEvents BrowseButton As Button
    Friend WithEvents ReferenceLink As NORRARA.Visual.LinkLabel
    Friend WithEvents SelectedCode As NORRARA.Visual.TextBox
End Class
