<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportQueryForm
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
    Public HintProvider As System.Windows.Forms.ToolTip
    Friend WithEvents ReportTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents PendingOnlyRadio As System.Windows.Forms.RadioButton
    Friend WithEvents AllOptionsRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ActiveOnlyRadio As System.Windows.Forms.RadioButton
    Friend WithEvents SelectedCodeBox As System.Windows.Forms.TextBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SelectedUnitBox As System.Windows.Forms.TextBox
    Friend WithEvents SelectedUnitSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ProductSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ProductDescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents ProductDescriptionSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ModeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents NameColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents CodeFromBox As NORRARA.Visual.TextBox
    Friend WithEvents CodeToBox As NORRARA.Visual.TextBox
    Friend WithEvents DocumentBox As NORRARA.Visual.TextBox
    Friend WithEvents PhoneBox As NORRARA.Visual.TextBox
    Friend WithEvents PreviewGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents EmptyStateLabel As System.Windows.Forms.Label
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents FilterGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ReportTypeLabel As System.Windows.Forms.Label
    Friend WithEvents CheckLabel As System.Windows.Forms.Label
    Friend WithEvents ClearProductLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ClearDescriptionLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ClearUnitLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ClearPhoneLink As NORRARA.Visual.LinkLabel
    Friend WithEvents SelectLabel As System.Windows.Forms.Label
    Friend WithEvents ReportNameLabel As System.Windows.Forms.Label
    Friend WithEvents SummaryBox As System.Windows.Forms.TextBox
    Friend WithEvents ReportOrderCombo As System.Windows.Forms.ComboBox
    Friend WithEvents OrderLabel As System.Windows.Forms.Label
    Friend WithEvents SituationCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SituationLabel As System.Windows.Forms.Label
    Friend WithEvents ColumnCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ColumnLabel As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportQueryForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.HintProvider = New System.Windows.Forms.ToolTip(Me.components)
        Me.PreviewButton = New NORRARA.Visual.ButtonVisualizar
        Me.ReportTypeCombo = New System.Windows.Forms.ComboBox
        Me.PendingOnlyRadio = New System.Windows.Forms.RadioButton
        Me.AllOptionsRadio = New System.Windows.Forms.RadioButton
        Me.ActiveOnlyRadio = New System.Windows.Forms.RadioButton
        Me.SelectedCodeBox = New System.Windows.Forms.TextBox
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.SelectedUnitBox = New System.Windows.Forms.TextBox
        Me.SelectedUnitSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.ProductSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.ProductDescriptionBox = New System.Windows.Forms.TextBox
        Me.ProductDescriptionSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.ModeCombo = New System.Windows.Forms.ComboBox
        Me.ResultList = New NORRARA.Visual.ListView
        Me.NameColumn = New System.Windows.Forms.ColumnHeader
        Me.CodeFromBox = New NORRARA.Visual.TextBox
        Me.CodeToBox = New NORRARA.Visual.TextBox
        Me.DocumentBox = New NORRARA.Visual.TextBox
        Me.PhoneBox = New NORRARA.Visual.TextBox
        Me.PreviewGrid = New NORRARA.Visual.FlexGrid
        Me.EmptyStateLabel = New System.Windows.Forms.Label
        Me.FilterGroup = New System.Windows.Forms.GroupBox
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar
        Me.CloseButton = New NORRARA.Visual.ButtonFechar
        Me.ReportTypeLabel = New System.Windows.Forms.Label
        Me.CheckLabel = New System.Windows.Forms.Label
        Me.ClearProductLink = New NORRARA.Visual.LinkLabel
        Me.ClearDescriptionLink = New NORRARA.Visual.LinkLabel
        Me.ClearUnitLink = New NORRARA.Visual.LinkLabel
        Me.ClearPhoneLink = New NORRARA.Visual.LinkLabel
        Me.SelectLabel = New System.Windows.Forms.Label
        Me.ReportNameLabel = New System.Windows.Forms.Label
        Me.SummaryBox = New System.Windows.Forms.TextBox
        Me.ReportOrderCombo = New System.Windows.Forms.ComboBox
        Me.OrderLabel = New System.Windows.Forms.Label
        Me.SituationCombo = New System.Windows.Forms.ComboBox
        Me.SituationLabel = New System.Windows.Forms.Label
        Me.ColumnCombo = New System.Windows.Forms.ComboBox
        Me.ColumnLabel = New System.Windows.Forms.Label
        CType(Me.PreviewGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FilterGroup.SuspendLayout()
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
        'ReportTypeCombo
        '
        Me.ReportTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ReportTypeCombo.Location = New System.Drawing.Point(105, 156)
        Me.ReportTypeCombo.Name = "ReportTypeCombo"
        Me.ReportTypeCombo.Size = New System.Drawing.Size(157, 21)
        Me.ReportTypeCombo.TabIndex = 13
        '
        'PendingOnlyRadio
        '
        Me.PendingOnlyRadio.AutoSize = True
        Me.PendingOnlyRadio.Location = New System.Drawing.Point(233, 206)
        Me.PendingOnlyRadio.Name = "PendingOnlyRadio"
        Me.PendingOnlyRadio.Size = New System.Drawing.Size(66, 17)
        Me.PendingOnlyRadio.TabIndex = 23
        Me.PendingOnlyRadio.TabStop = True
        Me.PendingOnlyRadio.Text = "Vencidas"
        '
        'AllOptionsRadio
        '
        Me.AllOptionsRadio.AutoSize = True
        Me.AllOptionsRadio.Checked = True
        Me.AllOptionsRadio.Location = New System.Drawing.Point(166, 206)
        Me.AllOptionsRadio.Name = "AllOptionsRadio"
        Me.AllOptionsRadio.Size = New System.Drawing.Size(61, 17)
        Me.AllOptionsRadio.TabIndex = 22
        Me.AllOptionsRadio.TabStop = True
        Me.AllOptionsRadio.Text = "Pagas"
        '
        'ActiveOnlyRadio
        '
        Me.ActiveOnlyRadio.AutoSize = True
        Me.ActiveOnlyRadio.Location = New System.Drawing.Point(105, 206)
        Me.ActiveOnlyRadio.Name = "ActiveOnlyRadio"
        Me.ActiveOnlyRadio.Size = New System.Drawing.Size(55, 17)
        Me.ActiveOnlyRadio.TabIndex = 21
        Me.ActiveOnlyRadio.TabStop = True
        Me.ActiveOnlyRadio.Text = "Ambas"
        '
        'SelectedCodeBox
        '
        Me.SelectedCodeBox.Location = New System.Drawing.Point(234, 227)
        Me.SelectedCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SelectedCodeBox.MaxLength = 0
        Me.SelectedCodeBox.Name = "SelectedCodeBox"
        Me.SelectedCodeBox.ReadOnly = True
        Me.SelectedCodeBox.Size = New System.Drawing.Size(301, 20)
        Me.SelectedCodeBox.TabIndex = 27
        Me.SelectedCodeBox.TabStop = False
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(212, 226)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = "QuickSearchButton"
        Me.QuickSearchButton.TabIndex = 26
        Me.QuickSearchButton.TabStop = False
        '
        'SelectedUnitBox
        '
        Me.SelectedUnitBox.Location = New System.Drawing.Point(210, 249)
        Me.SelectedUnitBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SelectedUnitBox.MaxLength = 0
        Me.SelectedUnitBox.Name = "SelectedUnitBox"
        Me.SelectedUnitBox.ReadOnly = True
        Me.SelectedUnitBox.Size = New System.Drawing.Size(325, 20)
        Me.SelectedUnitBox.TabIndex = 31
        Me.SelectedUnitBox.TabStop = False
        '
        'SelectedUnitSearchButton
        '
        Me.SelectedUnitSearchButton.Location = New System.Drawing.Point(188, 248)
        Me.SelectedUnitSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SelectedUnitSearchButton.Name = "SelectedUnitSearchButton"
        Me.SelectedUnitSearchButton.TabIndex = 30
        Me.SelectedUnitSearchButton.TabStop = False
        '
        'ProductSearchButton
        '
        Me.ProductSearchButton.Location = New System.Drawing.Point(188, 111)
        Me.ProductSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ProductSearchButton.Name = "ProductSearchButton"
        Me.ProductSearchButton.TabIndex = 6
        Me.ProductSearchButton.TabStop = False
        '
        'ProductDescriptionBox
        '
        Me.ProductDescriptionBox.Location = New System.Drawing.Point(174, 134)
        Me.ProductDescriptionBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ProductDescriptionBox.MaxLength = 0
        Me.ProductDescriptionBox.Name = "ProductDescriptionBox"
        Me.ProductDescriptionBox.ReadOnly = True
        Me.ProductDescriptionBox.Size = New System.Drawing.Size(439, 20)
        Me.ProductDescriptionBox.TabIndex = 11
        Me.ProductDescriptionBox.TabStop = False
        '
        'ProductDescriptionSearchButton
        '
        Me.ProductDescriptionSearchButton.Location = New System.Drawing.Point(152, 133)
        Me.ProductDescriptionSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ProductDescriptionSearchButton.Name = "ProductDescriptionSearchButton"
        Me.ProductDescriptionSearchButton.TabIndex = 10
        Me.ProductDescriptionSearchButton.TabStop = False
        '
        'ModeCombo
        '
        Me.ModeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ModeCombo.Location = New System.Drawing.Point(105, 3)
        Me.ModeCombo.Name = "ModeCombo"
        Me.ModeCombo.Size = New System.Drawing.Size(583, 21)
        Me.ModeCombo.TabIndex = 1
        '
        'ResultList
        '
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.NameColumn})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(105, 27)
        Me.ResultList.Name = "ResultList"
        Me.ResultList.Size = New System.Drawing.Size(583, 79)
        Me.ResultList.TabIndex = 3
        Me.ResultList.View = System.Windows.Forms.View.Details
        '
        'NameColumn
        '
        Me.NameColumn.Text = "Ação"
        Me.NameColumn.Width = 353
        '
        'CodeFromBox
        '
        Me.CodeFromBox.CaracterEspecialPermitir = String.Empty
        Me.CodeFromBox.Location = New System.Drawing.Point(105, 112)
        Me.CodeFromBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeFromBox.MaxLength = 12
        Me.CodeFromBox.Name = "CodeFromBox"
        Me.CodeFromBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeFromBox.TabIndex = 5
        Me.CodeFromBox.TipoDados = NORRARA.Visual.TiposDados.Numerico_Inteiro
        '
        'CodeToBox
        '
        Me.CodeToBox.CaracterEspecialPermitir = String.Empty
        Me.CodeToBox.Location = New System.Drawing.Point(105, 134)
        Me.CodeToBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeToBox.MaxLength = 2
        Me.CodeToBox.Name = "CodeToBox"
        Me.CodeToBox.Size = New System.Drawing.Size(46, 20)
        Me.CodeToBox.TabIndex = 9
        Me.CodeToBox.TipoDados = NORRARA.Visual.TiposDados.Numerico_Inteiro
        '
        'DocumentBox
        '
        Me.DocumentBox.CaracterEspecialPermitir = String.Empty
        Me.DocumentBox.Location = New System.Drawing.Point(105, 249)
        Me.DocumentBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DocumentBox.MaxLength = 10
        Me.DocumentBox.Name = "DocumentBox"
        Me.DocumentBox.Size = New System.Drawing.Size(82, 20)
        Me.DocumentBox.TabIndex = 29
        Me.DocumentBox.TipoDados = NORRARA.Visual.TiposDados.Numerico_Inteiro
        '
        'PhoneBox
        '
        Me.PhoneBox.CaracterEspecialPermitir = String.Empty
        Me.PhoneBox.Location = New System.Drawing.Point(105, 227)
        Me.PhoneBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PhoneBox.MaxLength = 13
        Me.PhoneBox.Name = "PhoneBox"
        Me.PhoneBox.Size = New System.Drawing.Size(106, 20)
        Me.PhoneBox.TabIndex = 25
        Me.PhoneBox.TipoDados = NORRARA.Visual.TiposDados.Numerico_Inteiro
        '
        'PreviewGrid
        '
        Me.PreviewGrid.AllowMoveRows = False
        Me.PreviewGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PreviewGrid.Location = New System.Drawing.Point(6, 273)
        Me.PreviewGrid.Name = "PreviewGrid"
        Me.PreviewGrid.ShowLineNumbers = True
        Me.PreviewGrid.Size = New System.Drawing.Size(682, 158)
        Me.PreviewGrid.TabIndex = 32
        '
        'EmptyStateLabel
        '
        Me.EmptyStateLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyStateLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyStateLabel.ForeColor = System.Drawing.Color.Gray
        Me.EmptyStateLabel.Location = New System.Drawing.Point(141, 323)
        Me.EmptyStateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyStateLabel.Name = "EmptyStateLabel"
        Me.EmptyStateLabel.Size = New System.Drawing.Size(412, 31)
        Me.EmptyStateLabel.TabIndex = 33
        Me.EmptyStateLabel.Text = "Separar itens com vírgula: 5,8,23, _ ou 1-25"
        Me.EmptyStateLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FilterGroup
        '
        Me.FilterGroup.Controls.Add(Me.PreviewButton)
        Me.FilterGroup.Controls.Add(Me.QueryButton)
        Me.FilterGroup.Controls.Add(Me.CloseButton)
        Me.FilterGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FilterGroup.Location = New System.Drawing.Point(0, 433)
        Me.FilterGroup.Name = "FilterGroup"
        Me.FilterGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.FilterGroup.Size = New System.Drawing.Size(694, 42)
        Me.FilterGroup.TabIndex = 34
        Me.FilterGroup.TabStop = False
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
        'ReportTypeLabel
        '
        Me.ReportTypeLabel.AutoSize = True
        Me.ReportTypeLabel.Location = New System.Drawing.Point(27, 159)
        Me.ReportTypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportTypeLabel.Name = "ReportTypeLabel"
        Me.ReportTypeLabel.Size = New System.Drawing.Size(75, 13)
        Me.ReportTypeLabel.TabIndex = 12
        Me.ReportTypeLabel.Text = "Natureza (+)"
        Me.ReportTypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CheckLabel
        '
        Me.CheckLabel.AutoSize = True
        Me.CheckLabel.Location = New System.Drawing.Point(9, 208)
        Me.CheckLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckLabel.Name = "CheckLabel"
        Me.CheckLabel.Size = New System.Drawing.Size(93, 13)
        Me.CheckLabel.TabIndex = 20
        Me.CheckLabel.Text = "Status dos títulos"
        Me.CheckLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ClearProductLink
        '
        Me.ClearProductLink.AutoSize = True
        Me.ClearProductLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClearProductLink.Location = New System.Drawing.Point(4, 230)
        Me.ClearProductLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ClearProductLink.Name = "ClearProductLink"
        Me.ClearProductLink.Size = New System.Drawing.Size(98, 13)
        Me.ClearProductLink.TabIndex = 24
        Me.ClearProductLink.Text = "Nº Associado (+):"
        Me.ClearProductLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ClearDescriptionLink
        '
        Me.ClearDescriptionLink.AutoSize = True
        Me.ClearDescriptionLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClearDescriptionLink.Location = New System.Drawing.Point(56, 252)
        Me.ClearDescriptionLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ClearDescriptionLink.Name = "ClearDescriptionLink"
        Me.ClearDescriptionLink.Size = New System.Drawing.Size(46, 13)
        Me.ClearDescriptionLink.TabIndex = 28
        Me.ClearDescriptionLink.Text = "CNPJ (+):"
        Me.ClearDescriptionLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ClearUnitLink
        '
        Me.ClearUnitLink.AutoSize = True
        Me.ClearUnitLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClearUnitLink.Location = New System.Drawing.Point(40, 115)
        Me.ClearUnitLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ClearUnitLink.Name = "ClearUnitLink"
        Me.ClearUnitLink.Size = New System.Drawing.Size(62, 13)
        Me.ClearUnitLink.TabIndex = 4
        Me.ClearUnitLink.Text = "Código (+):"
        Me.ClearUnitLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ClearPhoneLink
        '
        Me.ClearPhoneLink.AutoSize = True
        Me.ClearPhoneLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClearPhoneLink.Location = New System.Drawing.Point(62, 138)
        Me.ClearPhoneLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ClearPhoneLink.Name = "ClearPhoneLink"
        Me.ClearPhoneLink.Size = New System.Drawing.Size(40, 13)
        Me.ClearPhoneLink.TabIndex = 8
        Me.ClearPhoneLink.Text = "Ação (+):"
        Me.ClearPhoneLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SelectLabel
        '
        Me.SelectLabel.Location = New System.Drawing.Point(33, 27)
        Me.SelectLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SelectLabel.Name = "SelectLabel"
        Me.SelectLabel.Size = New System.Drawing.Size(67, 19)
        Me.SelectLabel.TabIndex = 2
        Me.SelectLabel.Text = "Selecionar:"
        Me.SelectLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportNameLabel
        '
        Me.ReportNameLabel.Location = New System.Drawing.Point(33, 3)
        Me.ReportNameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportNameLabel.Name = "ReportNameLabel"
        Me.ReportNameLabel.Size = New System.Drawing.Size(67, 19)
        Me.ReportNameLabel.TabIndex = 0
        Me.ReportNameLabel.Text = "Exibir:"
        Me.ReportNameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SummaryBox
        '
        Me.SummaryBox.Location = New System.Drawing.Point(210, 112)
        Me.SummaryBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SummaryBox.MaxLength = 0
        Me.SummaryBox.Name = "SummaryBox"
        Me.SummaryBox.ReadOnly = True
        Me.SummaryBox.Size = New System.Drawing.Size(403, 20)
        Me.SummaryBox.TabIndex = 7
        Me.SummaryBox.TabStop = False
        '
        'ReportOrderCombo
        '
        Me.ReportOrderCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ReportOrderCombo.Location = New System.Drawing.Point(351, 156)
        Me.ReportOrderCombo.Name = "ReportOrderCombo"
        Me.ReportOrderCombo.Size = New System.Drawing.Size(262, 21)
        Me.ReportOrderCombo.TabIndex = 15
        '
        'OrderLabel
        '
        Me.OrderLabel.AutoSize = True
        Me.OrderLabel.Location = New System.Drawing.Point(308, 159)
        Me.OrderLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.OrderLabel.Name = "OrderLabel"
        Me.OrderLabel.Size = New System.Drawing.Size(40, 13)
        Me.OrderLabel.TabIndex = 14
        Me.OrderLabel.Text = "Estado"
        Me.OrderLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SituationCombo
        '
        Me.SituationCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SituationCombo.Location = New System.Drawing.Point(351, 179)
        Me.SituationCombo.Name = "SituationCombo"
        Me.SituationCombo.Size = New System.Drawing.Size(262, 21)
        Me.SituationCombo.TabIndex = 19
        '
        'SituationLabel
        '
        Me.SituationLabel.AutoSize = True
        Me.SituationLabel.Location = New System.Drawing.Point(319, 182)
        Me.SituationLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SituationLabel.Name = "SituationLabel"
        Me.SituationLabel.Size = New System.Drawing.Size(29, 13)
        Me.SituationLabel.TabIndex = 18
        Me.SituationLabel.Text = "Cód."
        Me.SituationLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ColumnCombo
        '
        Me.ColumnCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColumnCombo.Location = New System.Drawing.Point(105, 179)
        Me.ColumnCombo.Name = "ColumnCombo"
        Me.ColumnCombo.Size = New System.Drawing.Size(157, 21)
        Me.ColumnCombo.TabIndex = 17
        '
        'ColumnLabel
        '
        Me.ColumnLabel.AutoSize = True
        Me.ColumnLabel.Location = New System.Drawing.Point(51, 182)
        Me.ColumnLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ColumnLabel.Name = "ColumnLabel"
        Me.ColumnLabel.Size = New System.Drawing.Size(49, 13)
        Me.ColumnLabel.TabIndex = 16
        Me.ColumnLabel.Text = "Cidade"
        Me.ColumnLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportQueryForm
        '
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.ColumnCombo)
        Me.Controls.Add(Me.ColumnLabel)
        Me.Controls.Add(Me.SituationCombo)
        Me.Controls.Add(Me.SituationLabel)
        Me.Controls.Add(Me.PendingOnlyRadio)
        Me.Controls.Add(Me.AllOptionsRadio)
        Me.Controls.Add(Me.ActiveOnlyRadio)
        Me.Controls.Add(Me.CheckLabel)
        Me.Controls.Add(Me.ReportOrderCombo)
        Me.Controls.Add(Me.OrderLabel)
        Me.Controls.Add(Me.EmptyStateLabel)
        Me.Controls.Add(Me.PreviewGrid)
        Me.Controls.Add(Me.ReportTypeCombo)
        Me.Controls.Add(Me.SelectedCodeBox)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.SelectedUnitBox)
        Me.Controls.Add(Me.SelectedUnitSearchButton)
        Me.Controls.Add(Me.ProductSearchButton)
        Me.Controls.Add(Me.SummaryBox)
        Me.Controls.Add(Me.ProductDescriptionBox)
        Me.Controls.Add(Me.ProductDescriptionSearchButton)
        Me.Controls.Add(Me.ModeCombo)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.CodeFromBox)
        Me.Controls.Add(Me.CodeToBox)
        Me.Controls.Add(Me.DocumentBox)
        Me.Controls.Add(Me.PhoneBox)
        Me.Controls.Add(Me.FilterGroup)
        Me.Controls.Add(Me.ReportTypeLabel)
        Me.Controls.Add(Me.ClearProductLink)
        Me.Controls.Add(Me.ClearDescriptionLink)
        Me.Controls.Add(Me.ClearUnitLink)
        Me.Controls.Add(Me.ClearPhoneLink)
        Me.Controls.Add(Me.SelectLabel)
        Me.Controls.Add(Me.ReportNameLabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "ReportQueryForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Emitir relação de títulos"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.PreviewGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FilterGroup.ResumeLayout(False)
        Me.FilterGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
