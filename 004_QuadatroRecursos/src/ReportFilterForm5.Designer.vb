<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class ReportFilterForm5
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
    Friend WithEvents NameBox As NORRARA.Visual.TextBox
    Friend WithEvents CodeBox As NORRARA.Visual.TextBox
    Friend WithEvents CodeSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeDescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents DocumentBox As NORRARA.Visual.TextBox
    Friend WithEvents DocumentSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DocumentDescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents BranchCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ResultsColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ItemsList As NORRARA.Visual.ListView
    Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ActionPanel As System.Windows.Forms.GroupBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDateLabel As System.Windows.Forms.Label
    Friend WithEvents StartDateLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLookupLink As NORRARA.Visual.LinkLabel
    Friend WithEvents DocumentLookupLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ItemsLabel As System.Windows.Forms.Label
    Friend WithEvents BranchLabel As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportFilterForm5))
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.PreviewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.NameBox = New NORRARA.Visual.TextBox()
        Me.CodeBox = New NORRARA.Visual.TextBox()
        Me.CodeSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CodeDescriptionBox = New System.Windows.Forms.TextBox()
        Me.DocumentBox = New NORRARA.Visual.TextBox()
        Me.DocumentSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.DocumentDescriptionBox = New System.Windows.Forms.TextBox()
        Me.BranchCombo = New System.Windows.Forms.ComboBox()
        Me.ItemsList = New NORRARA.Visual.ListView()
        Me.ResultsColumn = New System.Windows.Forms.ColumnHeader()
        Me.ResultGrid = New NORRARA.Visual.FlexGrid()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.ActionPanel = New System.Windows.Forms.GroupBox()
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDateLabel = New System.Windows.Forms.Label()
        Me.StartDateLabel = New System.Windows.Forms.Label()
        Me.CodeLookupLink = New NORRARA.Visual.LinkLabel()
        Me.DocumentLookupLink = New NORRARA.Visual.LinkLabel()
        Me.ItemsLabel = New System.Windows.Forms.Label()
        Me.BranchLabel = New System.Windows.Forms.Label()
        Me.TypeCombo = New System.Windows.Forms.ComboBox()
        Me.TypeLabel = New System.Windows.Forms.Label()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ActionPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'PreviewButton
        '
        Me.PreviewButton.Location = New System.Drawing.Point(564, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.PreviewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.PreviewButton.Name = "PreviewButton"
        Me.PreviewButton.TabIndex = 1
        '
        'NameBox
        '
        Me.NameBox.CaracterEspecialPermitir = ""
        Me.NameBox.Location = New System.Drawing.Point(101, 161)
        Me.NameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NameBox.MaxLength = 50
        Me.NameBox.Name = "NameBox"
        Me.NameBox.Size = New System.Drawing.Size(166, 20)
        Me.NameBox.TabIndex = 13
        Me.NameBox.TipoDados = NORRARA.Visual.TiposDados.Texto
        '
        'CodeBox
        '
        Me.CodeBox.CaracterEspecialPermitir = ""
        Me.CodeBox.Location = New System.Drawing.Point(101, 139)
        Me.CodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeBox.MaxLength = 10
        Me.CodeBox.Name = "CodeBox"
        Me.CodeBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeBox.TabIndex = 9
        Me.CodeBox.TipoDados = NORRARA.Visual.TiposDados.Texto
        '
        'CodeSearchButton
        '
        Me.CodeSearchButton.Location = New System.Drawing.Point(184, 138)
        Me.CodeSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeSearchButton.Name = "CodeSearchButton"
        Me.CodeSearchButton.TabIndex = 10
        Me.CodeSearchButton.TabStop = False
        '
        'CodeDescriptionBox
        '
        Me.CodeDescriptionBox.Location = New System.Drawing.Point(207, 139)
        Me.CodeDescriptionBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeDescriptionBox.MaxLength = 0
        Me.CodeDescriptionBox.Name = "CodeDescriptionBox"
        Me.CodeDescriptionBox.ReadOnly = True
        Me.CodeDescriptionBox.Size = New System.Drawing.Size(385, 20)
        Me.CodeDescriptionBox.TabIndex = 11
        Me.CodeDescriptionBox.TabStop = False
        '
        'DocumentBox
        '
        Me.DocumentBox.CaracterEspecialPermitir = ""
        Me.DocumentBox.Location = New System.Drawing.Point(101, 117)
        Me.DocumentBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DocumentBox.MaxLength = 13
        Me.DocumentBox.Name = "DocumentBox"
        Me.DocumentBox.Size = New System.Drawing.Size(103, 20)
        Me.DocumentBox.TabIndex = 5
        Me.DocumentBox.TipoDados = NORRARA.Visual.TiposDados.Texto
        '
        'DocumentSearchButton
        '
        Me.DocumentSearchButton.Location = New System.Drawing.Point(205, 116)
        Me.DocumentSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.DocumentSearchButton.Name = "DocumentSearchButton"
        Me.DocumentSearchButton.TabIndex = 6
        Me.DocumentSearchButton.TabStop = False
        '
        'DocumentDescriptionBox
        '
        Me.DocumentDescriptionBox.Location = New System.Drawing.Point(228, 117)
        Me.DocumentDescriptionBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DocumentDescriptionBox.MaxLength = 0
        Me.DocumentDescriptionBox.Name = "DocumentDescriptionBox"
        Me.DocumentDescriptionBox.ReadOnly = True
        Me.DocumentDescriptionBox.Size = New System.Drawing.Size(364, 20)
        Me.DocumentDescriptionBox.TabIndex = 7
        Me.DocumentDescriptionBox.TabStop = False
        '
        'BranchCombo
        '
        Me.BranchCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BranchCombo.Location = New System.Drawing.Point(101, 10)
        Me.BranchCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.BranchCombo.Name = "BranchCombo"
        Me.BranchCombo.Size = New System.Drawing.Size(583, 21)
        Me.BranchCombo.TabIndex = 1
        '
        'ItemsList
        '
        Me.ItemsList.CheckBoxes = True
        Me.ItemsList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ResultsColumn})
        Me.ItemsList.FullRowSelect = True
        Me.ItemsList.ImageList = Nothing
        Me.ItemsList.Location = New System.Drawing.Point(101, 33)
        Me.ItemsList.Margin = New System.Windows.Forms.Padding(1)
        Me.ItemsList.Name = "ItemsList"
        Me.ItemsList.Size = New System.Drawing.Size(583, 82)
        Me.ItemsList.TabIndex = 3
        Me.ItemsList.View = System.Windows.Forms.View.Details
        '
        'ResultsColumn
        '
        Me.ResultsColumn.Text = "Relatórios"
        Me.ResultsColumn.Width = 353
        '
        'ResultGrid
        '
        Me.ResultGrid.AllowInsertRemoveRows = False
        Me.ResultGrid.AllowMenus = False
        Me.ResultGrid.AllowMoveRows = False
        Me.ResultGrid.AllowSort = False
        Me.ResultGrid.AlternateBackColor1 = System.Drawing.SystemColors.Window
        Me.ResultGrid.AlternateBackColor2 = System.Drawing.Color.Empty
        Me.ResultGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ResultGrid.IsReady = True
        Me.ResultGrid.Location = New System.Drawing.Point(6, 208)
        Me.ResultGrid.Name = "ResultGrid"
        Me.ResultGrid.ReadOnly = False
        Me.ResultGrid.SelMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.ResultGrid.Size = New System.Drawing.Size(682, 219)
        Me.ResultGrid.TabIndex = 19
        '
        'MessageLabel
        '
        Me.MessageLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.MessageLabel.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MessageLabel.ForeColor = System.Drawing.Color.Gray
        Me.MessageLabel.Location = New System.Drawing.Point(141, 290)
        Me.MessageLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.MessageLabel.Name = "MessageLabel"
        Me.MessageLabel.Size = New System.Drawing.Size(412, 31)
        Me.MessageLabel.TabIndex = 20
        Me.MessageLabel.Text = "!!! OPERAÇÃO CONCLUÍDA COM SUCESSO !!!"
        Me.MessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ActionPanel
        '
        Me.ActionPanel.Controls.Add(Me.PreviewButton)
        Me.ActionPanel.Controls.Add(Me.QueryButton)
        Me.ActionPanel.Controls.Add(Me.CloseButton)
        Me.ActionPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ActionPanel.Location = New System.Drawing.Point(0, 433)
        Me.ActionPanel.Name = "ActionPanel"
        Me.ActionPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ActionPanel.Size = New System.Drawing.Size(694, 42)
        Me.ActionPanel.TabIndex = 21
        Me.ActionPanel.TabStop = False
        '
        'QueryButton
        '
        Me.QueryButton.Location = New System.Drawing.Point(500, 12)
        Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.QueryButton.Name = "QueryButton"
        Me.QueryButton.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(628, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.TabIndex = 2
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDatePicker.Location = New System.Drawing.Point(426, 161)
        Me.StartDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.StartDatePicker.Name = "StartDatePicker"
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 15
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDatePicker.Location = New System.Drawing.Point(510, 161)
        Me.EndDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.EndDatePicker.Name = "EndDatePicker"
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 16
        '
        'EndDateLabel
        '
        Me.EndDateLabel.AutoSize = True
        Me.EndDateLabel.Location = New System.Drawing.Point(302, 164)
        Me.EndDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EndDateLabel.Name = "EndDateLabel"
        Me.EndDateLabel.Size = New System.Drawing.Size(123, 13)
        Me.EndDateLabel.TabIndex = 14
        Me.EndDateLabel.Text = "Num. Solicitação até:"
        Me.EndDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StartDateLabel
        '
        Me.StartDateLabel.AutoSize = True
        Me.StartDateLabel.Location = New System.Drawing.Point(12, 164)
        Me.StartDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StartDateLabel.Name = "StartDateLabel"
        Me.StartDateLabel.Size = New System.Drawing.Size(87, 13)
        Me.StartDateLabel.TabIndex = 12
        Me.StartDateLabel.Text = "Num. Solicitação:"
        Me.StartDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLookupLink
        '
        Me.CodeLookupLink.AutoSize = True
        Me.CodeLookupLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CodeLookupLink.Location = New System.Drawing.Point(38, 142)
        Me.CodeLookupLink.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLookupLink.Name = "CodeLookupLink"
        Me.CodeLookupLink.Size = New System.Drawing.Size(61, 13)
        Me.CodeLookupLink.TabIndex = 8
        Me.CodeLookupLink.Text = "Parceria:"
        Me.CodeLookupLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DocumentLookupLink
        '
        Me.DocumentLookupLink.AutoSize = True
        Me.DocumentLookupLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DocumentLookupLink.Location = New System.Drawing.Point(55, 120)
        Me.DocumentLookupLink.Margin = New System.Windows.Forms.Padding(0)
        Me.DocumentLookupLink.Name = "DocumentLookupLink"
        Me.DocumentLookupLink.Size = New System.Drawing.Size(44, 13)
        Me.DocumentLookupLink.TabIndex = 4
        Me.DocumentLookupLink.Text = "Pessoa:"
        Me.DocumentLookupLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ItemsLabel
        '
        Me.ItemsLabel.AutoSize = True
        Me.ItemsLabel.Location = New System.Drawing.Point(35, 33)
        Me.ItemsLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ItemsLabel.Name = "ItemsLabel"
        Me.ItemsLabel.Size = New System.Drawing.Size(64, 13)
        Me.ItemsLabel.TabIndex = 2
        Me.ItemsLabel.Text = "Rel.:"
        Me.ItemsLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BranchLabel
        '
        Me.BranchLabel.AutoSize = True
        Me.BranchLabel.Location = New System.Drawing.Point(51, 13)
        Me.BranchLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.BranchLabel.Name = "BranchLabel"
        Me.BranchLabel.Size = New System.Drawing.Size(48, 13)
        Me.BranchLabel.TabIndex = 0
        Me.BranchLabel.Text = "Modelo:"
        Me.BranchLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TypeCombo
        '
        Me.TypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo.Location = New System.Drawing.Point(101, 183)
        Me.TypeCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.TypeCombo.Name = "TypeCombo"
        Me.TypeCombo.Size = New System.Drawing.Size(166, 21)
        Me.TypeCombo.TabIndex = 18
        '
        'TypeLabel
        '
        Me.TypeLabel.AutoSize = True
        Me.TypeLabel.Location = New System.Drawing.Point(50, 186)
        Me.TypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeLabel.Name = "TypeLabel"
        Me.TypeLabel.Size = New System.Drawing.Size(49, 13)
        Me.TypeLabel.TabIndex = 17
        Me.TypeLabel.Text = "Correz.:"
        Me.TypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportFilterForm5
        '
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.TypeCombo)
        Me.Controls.Add(Me.TypeLabel)
        Me.Controls.Add(Me.MessageLabel)
        Me.Controls.Add(Me.ResultGrid)
        Me.Controls.Add(Me.NameBox)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.CodeSearchButton)
        Me.Controls.Add(Me.CodeDescriptionBox)
        Me.Controls.Add(Me.DocumentBox)
        Me.Controls.Add(Me.DocumentSearchButton)
        Me.Controls.Add(Me.DocumentDescriptionBox)
        Me.Controls.Add(Me.BranchCombo)
        Me.Controls.Add(Me.ItemsList)
        Me.Controls.Add(Me.ActionPanel)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.EndDateLabel)
        Me.Controls.Add(Me.StartDateLabel)
        Me.Controls.Add(Me.CodeLookupLink)
        Me.Controls.Add(Me.DocumentLookupLink)
        Me.Controls.Add(Me.ItemsLabel)
        Me.Controls.Add(Me.BranchLabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "ReportFilterForm5"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatórios de Mala Direta/Documentos"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ActionPanel.ResumeLayout(False)
        Me.ActionPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents TypeLabel As System.Windows.Forms.Label
End Class
