<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueryForm17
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

    Public HintTooltip As System.Windows.Forms.ToolTip
    Friend WithEvents NameFilterBox As System.Windows.Forms.TextBox
    Friend WithEvents NumberFromBox As NORRARA.Visual.TextBox
    Friend WithEvents NumberFromLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NumberFromNameBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeFilterBox As System.Windows.Forms.TextBox
    Friend WithEvents NumberToNameBox As System.Windows.Forms.TextBox
    Friend WithEvents NumberToLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NumberToBox As NORRARA.Visual.TextBox
    Friend WithEvents CodeFromNameBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeFromLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeFromBox As NORRARA.Visual.TextBox
    Friend WithEvents StatusCombo As System.Windows.Forms.ComboBox
    Friend WithEvents DescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ResultHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents EmptyStateLabel As System.Windows.Forms.Label
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents StartDateLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents EndDateLabel As System.Windows.Forms.Label
    Friend WithEvents NumberFromLink As NORRARA.Visual.LinkLabel
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents NumberToLink As NORRARA.Visual.LinkLabel
    Friend WithEvents CodeFromLink As NORRARA.Visual.LinkLabel
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents ResultsLabel As System.Windows.Forms.Label

#Region " Windows Form Designer generated code "

    'Obrigatório por exigência do Windows Form Designer
    'NÂO remova com o Editor de Código do Windows Form Designer !
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryForm17))
        Dim DataGridViewCellStyle1 As New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As New System.Windows.Forms.DataGridViewCellStyle
        Me.HintTooltip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar
        Me.NameFilterBox = New System.Windows.Forms.TextBox
        Me.NumberFromBox = New NORRARA.Visual.TextBox
        Me.NumberFromLookupButton = New NORRARA.Visual.ButtonPesqRapida
        Me.NumberFromNameBox = New System.Windows.Forms.TextBox
        Me.CodeFilterBox = New System.Windows.Forms.TextBox
        Me.NumberToNameBox = New System.Windows.Forms.TextBox
        Me.NumberToLookupButton = New NORRARA.Visual.ButtonPesqRapida
        Me.NumberToBox = New NORRARA.Visual.TextBox
        Me.CodeFromNameBox = New System.Windows.Forms.TextBox
        Me.CodeFromLookupButton = New NORRARA.Visual.ButtonPesqRapida
        Me.CodeFromBox = New NORRARA.Visual.TextBox
        Me.StatusCombo = New System.Windows.Forms.ComboBox
        Me.DescriptionBox = New System.Windows.Forms.TextBox
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker
        Me.ResultList = New NORRARA.Visual.ListView
        Me.ResultHeader = New System.Windows.Forms.ColumnHeader
        Me.ResultGrid = New NORRARA.Visual.FlexGrid
        Me.EmptyStateLabel = New System.Windows.Forms.Label
        Me.ButtonPanel = New System.Windows.Forms.GroupBox
        Me.SearchButton = New NORRARA.Visual.ButtonConsultar
        Me.CloseButton = New NORRARA.Visual.ButtonFechar
        Me.StartDateLabel = New System.Windows.Forms.Label
        Me.CodeLabel = New System.Windows.Forms.Label
        Me.EndDateLabel = New System.Windows.Forms.Label
        Me.NumberFromLink = New NORRARA.Visual.LinkLabel
        Me.NameLabel = New System.Windows.Forms.Label
        Me.NumberToLink = New NORRARA.Visual.LinkLabel
        Me.CodeFromLink = New NORRARA.Visual.LinkLabel
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.ResultsLabel = New System.Windows.Forms.Label
        DirectCast(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        'ViewButton
        Me.ViewButton.Location = New System.Drawing.Point(565, 12)
        Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ViewButton.Name = "ViewButton"
        Me.ViewButton.TabIndex = 1
        'NameFilterBox
        Me.NameFilterBox.Location = New System.Drawing.Point(96, 153)
        Me.NameFilterBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NameFilterBox.MaxLength = 254
        Me.NameFilterBox.Name = "NameFilterBox"
        Me.NameFilterBox.Size = New System.Drawing.Size(247, 20)
        Me.NameFilterBox.TabIndex = 9
        'NumberFromBox
        Me.NumberFromBox.CaracterEspecialPermitir = String.Empty
        Me.NumberFromBox.Location = New System.Drawing.Point(393, 153)
        Me.NumberFromBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NumberFromBox.MaxLength = 10
        Me.NumberFromBox.Name = "NumberFromBox"
        Me.NumberFromBox.Size = New System.Drawing.Size(70, 20)
        Me.NumberFromBox.TabIndex = 19
        Me.NumberFromBox.TipoDados = NORRARA.Visual.TiposDados.Numeros
        'NumberFromLookupButton
        Me.NumberFromLookupButton.Location = New System.Drawing.Point(464, 152)
        Me.NumberFromLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.NumberFromLookupButton.Name = "NumberFromLookupButton"
        Me.NumberFromLookupButton.TabIndex = 20
        Me.NumberFromLookupButton.TabStop = False
        'NumberFromNameBox
        Me.NumberFromNameBox.Location = New System.Drawing.Point(486, 152)
        Me.NumberFromNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NumberFromNameBox.MaxLength = 0
        Me.NumberFromNameBox.Name = "NumberFromNameBox"
        Me.NumberFromNameBox.ReadOnly = True
        Me.NumberFromNameBox.Size = New System.Drawing.Size(202, 20)
        Me.NumberFromNameBox.TabIndex = 21
        Me.NumberFromNameBox.TabStop = False
        'CodeFilterBox
        Me.CodeFilterBox.Location = New System.Drawing.Point(96, 131)
        Me.CodeFilterBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeFilterBox.MaxLength = 40
        Me.CodeFilterBox.Name = "CodeFilterBox"
        Me.CodeFilterBox.Size = New System.Drawing.Size(247, 20)
        Me.CodeFilterBox.TabIndex = 7
        'NumberToNameBox
        Me.NumberToNameBox.Location = New System.Drawing.Point(486, 109)
        Me.NumberToNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NumberToNameBox.MaxLength = 0
        Me.NumberToNameBox.Name = "NumberToNameBox"
        Me.NumberToNameBox.ReadOnly = True
        Me.NumberToNameBox.Size = New System.Drawing.Size(202, 20)
        Me.NumberToNameBox.TabIndex = 13
        Me.NumberToNameBox.TabStop = False
        'NumberToLookupButton
        Me.NumberToLookupButton.Location = New System.Drawing.Point(464, 108)
        Me.NumberToLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.NumberToLookupButton.Name = "NumberToLookupButton"
        Me.NumberToLookupButton.TabIndex = 12
        Me.NumberToLookupButton.TabStop = False
        'NumberToBox
        Me.NumberToBox.CaracterEspecialPermitir = String.Empty
        Me.NumberToBox.Location = New System.Drawing.Point(393, 109)
        Me.NumberToBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NumberToBox.MaxLength = 10
        Me.NumberToBox.Name = "NumberToBox"
        Me.NumberToBox.Size = New System.Drawing.Size(70, 20)
        Me.NumberToBox.TabIndex = 11
        Me.NumberToBox.TipoDados = NORRARA.Visual.TiposDados.Numeros
        'CodeFromNameBox
        Me.CodeFromNameBox.Location = New System.Drawing.Point(486, 131)
        Me.CodeFromNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeFromNameBox.MaxLength = 0
        Me.CodeFromNameBox.Name = "CodeFromNameBox"
        Me.CodeFromNameBox.ReadOnly = True
        Me.CodeFromNameBox.Size = New System.Drawing.Size(202, 20)
        Me.CodeFromNameBox.TabIndex = 17
        Me.CodeFromNameBox.TabStop = False
        'CodeFromLookupButton
        Me.CodeFromLookupButton.Location = New System.Drawing.Point(464, 130)
        Me.CodeFromLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeFromLookupButton.Name = "CodeFromLookupButton"
        Me.CodeFromLookupButton.TabIndex = 16
        Me.CodeFromLookupButton.TabStop = False
        'CodeFromBox
        Me.CodeFromBox.CaracterEspecialPermitir = String.Empty
        Me.CodeFromBox.Location = New System.Drawing.Point(393, 131)
        Me.CodeFromBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeFromBox.MaxLength = 10
        Me.CodeFromBox.Name = "CodeFromBox"
        Me.CodeFromBox.Size = New System.Drawing.Size(70, 20)
        Me.CodeFromBox.TabIndex = 15
        Me.CodeFromBox.TipoDados = NORRARA.Visual.TiposDados.Numeros
        'StatusCombo
        Me.StatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusCombo.Location = New System.Drawing.Point(96, 3)
        Me.StatusCombo.Name = "StatusCombo"
        Me.StatusCombo.Size = New System.Drawing.Size(592, 21)
        Me.StatusCombo.TabIndex = 1
        'DescriptionBox
        Me.DescriptionBox.Location = New System.Drawing.Point(96, 109)
        Me.DescriptionBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DescriptionBox.MaxLength = 40
        Me.DescriptionBox.Name = "DescriptionBox"
        Me.DescriptionBox.Size = New System.Drawing.Size(247, 20)
        Me.DescriptionBox.TabIndex = 5
        'StartDatePicker
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDatePicker.Location = New System.Drawing.Point(96, 175)
        Me.StartDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.StartDatePicker.Name = "StartDatePicker"
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 23
        'EndDatePicker
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDatePicker.Location = New System.Drawing.Point(180, 175)
        Me.EndDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.EndDatePicker.Name = "EndDatePicker"
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 24
        'ResultList
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ResultHeader})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(96, 27)
        Me.ResultList.Name = "ResultList"
        Me.ResultList.Size = New System.Drawing.Size(592, 76)
        Me.ResultList.TabIndex = 3
        Me.ResultList.View = System.Windows.Forms.View.Details
        'ResultHeader
        Me.ResultHeader.Text = "Posto"
        Me.ResultHeader.Width = 353
        'ResultGrid
        Me.ResultGrid.AllowMoveRows = False
        Me.ResultGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ResultGrid.Location = New System.Drawing.Point(6, 199)
        Me.ResultGrid.Name = "ResultGrid"
        Me.ResultGrid.ShowLineNumbers = True
        Me.ResultGrid.Size = New System.Drawing.Size(683, 230)
        Me.ResultGrid.TabIndex = 26
        'EmptyStateLabel
        Me.EmptyStateLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyStateLabel.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyStateLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.EmptyStateLabel.Location = New System.Drawing.Point(141, 297)
        Me.EmptyStateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyStateLabel.Name = "EmptyStateLabel"
        Me.EmptyStateLabel.Size = New System.Drawing.Size(412, 31)
        Me.EmptyStateLabel.TabIndex = 27
        Me.EmptyStateLabel.Text = "CLIQUE NO BOTÃO CONSULTAR."
        Me.EmptyStateLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'ButtonPanel
        Me.ButtonPanel.Controls.Add(Me.ViewButton)
        Me.ButtonPanel.Controls.Add(Me.SearchButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.ButtonPanel.TabIndex = 28
        Me.ButtonPanel.TabStop = False
        'SearchButton
        Me.SearchButton.Location = New System.Drawing.Point(501, 12)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SearchButton.Name = "SearchButton"
        Me.SearchButton.TabIndex = 0
        'CloseButton
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(629, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.TabIndex = 2
        'StartDateLabel
        Me.StartDateLabel.AutoSize = True
        Me.StartDateLabel.Location = New System.Drawing.Point(263, 178)
        Me.StartDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StartDateLabel.Name = "StartDateLabel"
        Me.StartDateLabel.Size = New System.Drawing.Size(209, 13)
        Me.StartDateLabel.TabIndex = 25
        Me.StartDateLabel.Text = "Dt. Entrada do serviço em execução de"
        'CodeLabel
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(54, 156)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = "CodeLabel"
        Me.CodeLabel.Size = New System.Drawing.Size(39, 13)
        Me.CodeLabel.TabIndex = 8
        Me.CodeLabel.Text = "Série :"
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        'EndDateLabel
        Me.EndDateLabel.AutoSize = True
        Me.EndDateLabel.Location = New System.Drawing.Point(-1, 178)
        Me.EndDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EndDateLabel.Name = "EndDateLabel"
        Me.EndDateLabel.Size = New System.Drawing.Size(94, 13)
        Me.EndDateLabel.TabIndex = 22
        Me.EndDateLabel.Text = "Dt. Saída Serviço de"
        Me.EndDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        'NumberFromLink
        Me.NumberFromLink.AutoSize = True
        Me.NumberFromLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NumberFromLink.Location = New System.Drawing.Point(345, 156)
        Me.NumberFromLink.Margin = New System.Windows.Forms.Padding(0)
        Me.NumberFromLink.Name = "NumberFromLink"
        Me.NumberFromLink.Size = New System.Drawing.Size(45, 13)
        Me.NumberFromLink.TabIndex = 18
        Me.NumberFromLink.Text = "Fornec.:"
        Me.NumberFromLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        'NameLabel
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Location = New System.Drawing.Point(61, 134)
        Me.NameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NameLabel.Name = "NameLabel"
        Me.NameLabel.Size = New System.Drawing.Size(32, 13)
        Me.NameLabel.TabIndex = 6
        Me.NameLabel.Text = "Sku :"
        Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        'NumberToLink
        Me.NumberToLink.AutoSize = True
        Me.NumberToLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NumberToLink.Location = New System.Drawing.Point(344, 112)
        Me.NumberToLink.Margin = New System.Windows.Forms.Padding(0)
        Me.NumberToLink.Name = "NumberToLink"
        Me.NumberToLink.Size = New System.Drawing.Size(46, 13)
        Me.NumberToLink.TabIndex = 10
        Me.NumberToLink.Text = "Agência:"
        Me.NumberToLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        'CodeFromLink
        Me.CodeFromLink.AutoSize = True
        Me.CodeFromLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CodeFromLink.Location = New System.Drawing.Point(347, 134)
        Me.CodeFromLink.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeFromLink.Name = "CodeFromLink"
        Me.CodeFromLink.Size = New System.Drawing.Size(43, 13)
        Me.CodeFromLink.TabIndex = 14
        Me.CodeFromLink.Text = "Cliente:"
        Me.CodeFromLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        'StatusLabel
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Location = New System.Drawing.Point(29, 27)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(64, 13)
        Me.StatusLabel.TabIndex = 2
        Me.StatusLabel.Text = "Postos em :"
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        'TitleLabel
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(45, 6)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(48, 13)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = "Status  :"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        'ResultsLabel
        Me.ResultsLabel.AutoSize = True
        Me.ResultsLabel.Location = New System.Drawing.Point(38, 112)
        Me.ResultsLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ResultsLabel.Name = "ResultsLabel"
        Me.ResultsLabel.Size = New System.Drawing.Size(55, 13)
        Me.ResultsLabel.TabIndex = 4
        Me.ResultsLabel.Text = "Modelo :"
        Me.ResultsLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        'QueryForm17
        Me.AcceptButton = Me.SearchButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.EmptyStateLabel)
        Me.Controls.Add(Me.NameFilterBox)
        Me.Controls.Add(Me.NumberFromBox)
        Me.Controls.Add(Me.NumberFromLookupButton)
        Me.Controls.Add(Me.NumberFromNameBox)
        Me.Controls.Add(Me.CodeFilterBox)
        Me.Controls.Add(Me.NumberToNameBox)
        Me.Controls.Add(Me.NumberToLookupButton)
        Me.Controls.Add(Me.NumberToBox)
        Me.Controls.Add(Me.CodeFromNameBox)
        Me.Controls.Add(Me.CodeFromLookupButton)
        Me.Controls.Add(Me.CodeFromBox)
        Me.Controls.Add(Me.StatusCombo)
        Me.Controls.Add(Me.DescriptionBox)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.StartDateLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.Controls.Add(Me.EndDateLabel)
        Me.Controls.Add(Me.NumberFromLink)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.NumberToLink)
        Me.Controls.Add(Me.CodeFromLink)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.ResultsLabel)
        Me.Controls.Add(Me.ResultGrid)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "QueryForm17"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Série Liberada para Resíduo"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        DirectCast(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
