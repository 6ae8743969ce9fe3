<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ItemSearchForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ItemSearchForm))
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.ItemDescriptionBox = New System.Windows.Forms.TextBox()
        Me.ItemQuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ItemCodeBox = New NORRARA.Visual.TextBox()
        Me.SecondaryDescriptionBox = New System.Windows.Forms.TextBox()
        Me.SecondaryQuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.SecondaryCodeBox = New NORRARA.Visual.TextBox()
        Me.TypeComboBox = New System.Windows.Forms.ComboBox()
        Me.SearchTextBox = New System.Windows.Forms.TextBox()
        Me.CriteriaListView = New NORRARA.Visual.ListView()
        Me.ResultColumnHeader = New System.Windows.Forms.ColumnHeader()
        Me.ResultsGrid = New NORRARA.Visual.FlexGrid()
        Me.WaitingLabel = New System.Windows.Forms.Label()
        Me.BottomGroupBox = New System.Windows.Forms.GroupBox()
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.ItemLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.SecondaryLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.TypeLabel = New System.Windows.Forms.Label()
        Me.FilterLabel = New System.Windows.Forms.Label()
        Me.SearchLabel = New System.Windows.Forms.Label()
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BottomGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'ViewButton
        '
        Me.ViewButton.Location = New System.Drawing.Point(564, 12)
        Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ViewButton.Name = StringResources.GetCachedString(1276826238)
        Me.ViewButton.TabIndex = 1
        '
        'ItemDescriptionBox
        '
        Me.ItemDescriptionBox.Location = New System.Drawing.Point(210, 133)
        Me.ItemDescriptionBox.MaxLength = 0
        Me.ItemDescriptionBox.Name = StringResources.GetCachedString(1276501451)
        Me.ItemDescriptionBox.ReadOnly = True
        Me.ItemDescriptionBox.Size = New System.Drawing.Size(322, 20)
        Me.ItemDescriptionBox.TabIndex = 9
        Me.ItemDescriptionBox.TabStop = False
        '
        'ItemQuickSearchButton
        '
        Me.ItemQuickSearchButton.Location = New System.Drawing.Point(189, 133)
        Me.ItemQuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ItemQuickSearchButton.Name = StringResources.GetCachedString(1276498875)
        Me.ItemQuickSearchButton.TabIndex = 8
        Me.ItemQuickSearchButton.TabStop = False
        '
        'ItemCodeBox
        '
        Me.ItemCodeBox.Location = New System.Drawing.Point(105, 133)
        Me.ItemCodeBox.MaxLength = 10
        Me.ItemCodeBox.Name = StringResources.GetCachedString(1276501496)
        Me.ItemCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.ItemCodeBox.TabIndex = 7
        Me.ItemCodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'SecondaryDescriptionBox
        '
        Me.SecondaryDescriptionBox.Location = New System.Drawing.Point(210, 154)
        Me.SecondaryDescriptionBox.MaxLength = 0
        Me.SecondaryDescriptionBox.Name = StringResources.GetCachedString(1276508167)
        Me.SecondaryDescriptionBox.ReadOnly = True
        Me.SecondaryDescriptionBox.Size = New System.Drawing.Size(322, 20)
        Me.SecondaryDescriptionBox.TabIndex = 13
        Me.SecondaryDescriptionBox.TabStop = False
        '
        'SecondaryQuickSearchButton
        '
        Me.SecondaryQuickSearchButton.Location = New System.Drawing.Point(189, 154)
        Me.SecondaryQuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondaryQuickSearchButton.Name = StringResources.GetCachedString(1276508184)
        Me.SecondaryQuickSearchButton.TabIndex = 12
        Me.SecondaryQuickSearchButton.TabStop = False
        '
        'SecondaryCodeBox
        '
        Me.SecondaryCodeBox.Location = New System.Drawing.Point(105, 154)
        Me.SecondaryCodeBox.MaxLength = 10
        Me.SecondaryCodeBox.Name = StringResources.GetCachedString(1276508275)
        Me.SecondaryCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.SecondaryCodeBox.TabIndex = 11
        Me.SecondaryCodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'TypeComboBox
        '
        Me.TypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeComboBox.Location = New System.Drawing.Point(105, 3)
        Me.TypeComboBox.Name = StringResources.GetCachedString(1276826195)
        Me.TypeComboBox.Size = New System.Drawing.Size(583, 21)
        Me.TypeComboBox.TabIndex = 1
        '
        'SearchTextBox
        '
        Me.SearchTextBox.Location = New System.Drawing.Point(105, 112)
        Me.SearchTextBox.MaxLength = 40
        Me.SearchTextBox.Name = StringResources.GetCachedString(1276819506)
        Me.SearchTextBox.Size = New System.Drawing.Size(427, 20)
        Me.SearchTextBox.TabIndex = 5
        '
        'CriteriaListView
        '
        Me.CriteriaListView.CheckBoxes = True
        Me.CriteriaListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ResultColumnHeader})
        Me.CriteriaListView.FullRowSelect = True
        Me.CriteriaListView.Location = New System.Drawing.Point(105, 27)
        Me.CriteriaListView.Name = StringResources.GetCachedString(1276826507)
        Me.CriteriaListView.Size = New System.Drawing.Size(583, 79)
        Me.CriteriaListView.TabIndex = 3
        Me.CriteriaListView.View = System.Windows.Forms.View.Details
        '
        'ResultColumnHeader
        '
        Me.ResultColumnHeader.Text = StringResources.GetCachedString(1276826526)
        Me.ResultColumnHeader.Width = 353
        '
        'ResultsGrid
        '
        Me.ResultsGrid.AllowMoveRows = False
        Me.ResultsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultsGrid.AutoRedraw = True
        Me.ResultsGrid.Location = New System.Drawing.Point(6, 180)
        Me.ResultsGrid.Name = StringResources.GetCachedString(1276644680)
        Me.ResultsGrid.ShowLineNumbers = True
        Me.ResultsGrid.Size = New System.Drawing.Size(682, 250)
        Me.ResultsGrid.TabIndex = 14
        '
        'WaitingLabel
        '
        Me.WaitingLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.WaitingLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WaitingLabel.ForeColor = System.Drawing.Color.Gray
        Me.WaitingLabel.Location = New System.Drawing.Point(141, 290)
        Me.WaitingLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.WaitingLabel.Name = StringResources.GetCachedString(1276644651)
        Me.WaitingLabel.Size = New System.Drawing.Size(412, 31)
        Me.WaitingLabel.TabIndex = 15
        Me.WaitingLabel.Text = StringResources.GetCachedString(1276826572)
        Me.WaitingLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BottomGroupBox
        '
        Me.BottomGroupBox.Controls.Add(Me.ViewButton)
        Me.BottomGroupBox.Controls.Add(Me.QueryButton)
        Me.BottomGroupBox.Controls.Add(Me.CloseButton)
        Me.BottomGroupBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomGroupBox.Location = New System.Drawing.Point(0, 433)
        Me.BottomGroupBox.Name = StringResources.GetCachedString(1276820286)
        Me.BottomGroupBox.Padding = New System.Windows.Forms.Padding(0)
        Me.BottomGroupBox.Size = New System.Drawing.Size(694, 42)
        Me.BottomGroupBox.TabIndex = 16
        Me.BottomGroupBox.TabStop = False
        '
        'QueryButton
        '
        Me.QueryButton.Location = New System.Drawing.Point(500, 12)
        Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.QueryButton.Name = StringResources.GetCachedString(1276644028)
        Me.QueryButton.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(628, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 2
        '
        'ItemLinkLabel
        '
        Me.ItemLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ItemLinkLabel.Location = New System.Drawing.Point(3, 133)
        Me.ItemLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ItemLinkLabel.Name = StringResources.GetCachedString(1276502712)
        Me.ItemLinkLabel.Size = New System.Drawing.Size(97, 19)
        Me.ItemLinkLabel.TabIndex = 6
        Me.ItemLinkLabel.Text = StringResources.GetCachedString(1276930555)
        Me.ItemLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SecondaryLinkLabel
        '
        Me.SecondaryLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.SecondaryLinkLabel.Location = New System.Drawing.Point(9, 154)
        Me.SecondaryLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondaryLinkLabel.Name = StringResources.GetCachedString(1276508618)
        Me.SecondaryLinkLabel.Size = New System.Drawing.Size(91, 19)
        Me.SecondaryLinkLabel.TabIndex = 10
        Me.SecondaryLinkLabel.Text = StringResources.GetCachedString(1276930452)
        Me.SecondaryLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TypeLabel
        '
        Me.TypeLabel.Location = New System.Drawing.Point(33, 27)
        Me.TypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeLabel.Name = StringResources.GetCachedString(1276826385)
        Me.TypeLabel.Size = New System.Drawing.Size(67, 19)
        Me.TypeLabel.TabIndex = 2
        Me.TypeLabel.Text = StringResources.GetCachedString(1276826466)
        Me.TypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FilterLabel
        '
        Me.FilterLabel.Location = New System.Drawing.Point(33, 3)
        Me.FilterLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterLabel.Name = StringResources.GetCachedString(1276826481)
        Me.FilterLabel.Size = New System.Drawing.Size(67, 19)
        Me.FilterLabel.TabIndex = 0
        Me.FilterLabel.Text = StringResources.GetCachedString(1276826439)
        Me.FilterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SearchLabel
        '
        Me.SearchLabel.Location = New System.Drawing.Point(27, 112)
        Me.SearchLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchLabel.Name = StringResources.GetCachedString(1276819582)
        Me.SearchLabel.Size = New System.Drawing.Size(73, 19)
        Me.SearchLabel.TabIndex = 4
        Me.SearchLabel.Text = StringResources.GetCachedString(1276819533)
        Me.SearchLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ItemSearchForm
        '
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.WaitingLabel)
        Me.Controls.Add(Me.ResultsGrid)
        Me.Controls.Add(Me.ItemDescriptionBox)
        Me.Controls.Add(Me.ItemQuickSearchButton)
        Me.Controls.Add(Me.ItemCodeBox)
        Me.Controls.Add(Me.SecondaryDescriptionBox)
        Me.Controls.Add(Me.SecondaryQuickSearchButton)
        Me.Controls.Add(Me.SecondaryCodeBox)
        Me.Controls.Add(Me.TypeComboBox)
        Me.Controls.Add(Me.SearchTextBox)
        Me.Controls.Add(Me.CriteriaListView)
        Me.Controls.Add(Me.BottomGroupBox)
        Me.Controls.Add(Me.ItemLinkLabel)
        Me.Controls.Add(Me.SecondaryLinkLabel)
        Me.Controls.Add(Me.TypeLabel)
        Me.Controls.Add(Me.FilterLabel)
        Me.Controls.Add(Me.SearchLabel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1276539203)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276539221)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BottomGroupBox.ResumeLayout(False)
        Me.BottomGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ItemDescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents ItemQuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ItemCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents SecondaryDescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents SecondaryQuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SecondaryCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents TypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SearchTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ResultColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents CriteriaListView As NORRARA.Visual.ListView
    Friend WithEvents ResultsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents WaitingLabel As System.Windows.Forms.Label
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents BottomGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ItemLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents SecondaryLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents TypeLabel As System.Windows.Forms.Label
    Friend WithEvents FilterLabel As System.Windows.Forms.Label
    Friend WithEvents SearchLabel As System.Windows.Forms.Label
End Class
