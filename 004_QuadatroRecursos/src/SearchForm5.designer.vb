<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class SearchForm5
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
    Public Hints As System.Windows.Forms.ToolTip
    Friend WithEvents CodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents CodeLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeDescription As System.Windows.Forms.TextBox
    Friend WithEvents UnitDescription As System.Windows.Forms.TextBox
    Friend WithEvents UnitLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents UnitTextBox As NORRARA.Visual.TextBox
    Friend WithEvents SourceCombo As System.Windows.Forms.ComboBox
    Friend WithEvents NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TextColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultsList As NORRARA.Visual.ListView
    Friend WithEvents ResultsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents ShowButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents BottomPanel As System.Windows.Forms.GroupBox
    Friend WithEvents CodeLink As NORRARA.Visual.LinkLabel
    Friend WithEvents UnitLink As NORRARA.Visual.LinkLabel
    Friend WithEvents CodeCaption As System.Windows.Forms.Label
    Friend WithEvents SourceCaption As System.Windows.Forms.Label
    Friend WithEvents NameCaption As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SearchForm5))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Hints = New System.Windows.Forms.ToolTip(Me.components)
        Me.ShowButton = New NORRARA.Visual.ButtonVisualizar()
        Me.CodeTextBox = New NORRARA.Visual.TextBox()
        Me.CodeLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CodeDescription = New System.Windows.Forms.TextBox()
        Me.UnitDescription = New System.Windows.Forms.TextBox()
        Me.UnitLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.UnitTextBox = New NORRARA.Visual.TextBox()
        Me.SourceCombo = New System.Windows.Forms.ComboBox()
        Me.NameTextBox = New System.Windows.Forms.TextBox()
        Me.ResultsList = New NORRARA.Visual.ListView()
        Me.TextColumn = New System.Windows.Forms.ColumnHeader()
        Me.ResultsGrid = New NORRARA.Visual.FlexGrid()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.BottomPanel = New System.Windows.Forms.GroupBox()
        Me.SearchButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.CodeLink = New NORRARA.Visual.LinkLabel()
        Me.UnitLink = New NORRARA.Visual.LinkLabel()
        Me.CodeCaption = New System.Windows.Forms.Label()
        Me.SourceCaption = New System.Windows.Forms.Label()
        Me.NameCaption = New System.Windows.Forms.Label()
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BottomPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ShowButton
        '
        Me.ShowButton.Location = New System.Drawing.Point(564, 12)
        Me.ShowButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ShowButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ShowButton.Name = StringResources.GetCachedString(1276826238)
        Me.ShowButton.TabIndex = 1
        '
        'CodeTextBox
        '
        Me.CodeTextBox.Location = New System.Drawing.Point(105, 136)
        Me.CodeTextBox.MaxLength = 10
        Me.CodeTextBox.Name = StringResources.GetCachedString(1276824307)
        Me.CodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeTextBox.TabIndex = 7
        Me.CodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Decimal
        '
        'CodeLookupButton
        '
        Me.CodeLookupButton.Location = New System.Drawing.Point(189, 136)
        Me.CodeLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLookupButton.Name = StringResources.GetCachedString(1276826350)
        Me.CodeLookupButton.TabIndex = 8
        Me.CodeLookupButton.TabStop = False
        '
        'CodeDescription
        '
        Me.CodeDescription.Location = New System.Drawing.Point(210, 136)
        Me.CodeDescription.MaxLength = 0
        Me.CodeDescription.Name = StringResources.GetCachedString(1276824201)
        Me.CodeDescription.ReadOnly = True
        Me.CodeDescription.Size = New System.Drawing.Size(337, 20)
        Me.CodeDescription.TabIndex = 9
        Me.CodeDescription.TabStop = False
        '
        'UnitDescription
        '
        Me.UnitDescription.Location = New System.Drawing.Point(210, 157)
        Me.UnitDescription.MaxLength = 0
        Me.UnitDescription.Name = StringResources.GetCachedString(1276823226)
        Me.UnitDescription.ReadOnly = True
        Me.UnitDescription.Size = New System.Drawing.Size(337, 20)
        Me.UnitDescription.TabIndex = 13
        Me.UnitDescription.TabStop = False
        '
        'UnitLookupButton
        '
        Me.UnitLookupButton.Location = New System.Drawing.Point(189, 157)
        Me.UnitLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.UnitLookupButton.Name = StringResources.GetCachedString(1276823203)
        Me.UnitLookupButton.TabIndex = 12
        Me.UnitLookupButton.TabStop = False
        '
        'UnitTextBox
        '
        Me.UnitTextBox.Location = New System.Drawing.Point(105, 157)
        Me.UnitTextBox.MaxLength = 10
        Me.UnitTextBox.Name = StringResources.GetCachedString(1276819789)
        Me.UnitTextBox.Size = New System.Drawing.Size(82, 20)
        Me.UnitTextBox.TabIndex = 11
        Me.UnitTextBox.TipoDados = NORRARA.Visual.TiposDados.Decimal
        '
        'SourceCombo
        '
        Me.SourceCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SourceCombo.Location = New System.Drawing.Point(105, 3)
        Me.SourceCombo.Name = StringResources.GetCachedString(1276826195)
        Me.SourceCombo.Size = New System.Drawing.Size(583, 21)
        Me.SourceCombo.TabIndex = 1
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(105, 115)
        Me.NameTextBox.MaxLength = 40
        Me.NameTextBox.Name = StringResources.GetCachedString(1276819506)
        Me.NameTextBox.Size = New System.Drawing.Size(442, 20)
        Me.NameTextBox.TabIndex = 5
        '
        'ResultsList
        '
        Me.ResultsList.CheckBoxes = True
        Me.ResultsList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.TextColumn})
        Me.ResultsList.FullRowSelect = True
        Me.ResultsList.Location = New System.Drawing.Point(105, 27)
        Me.ResultsList.Name = StringResources.GetCachedString(1276826507)
        Me.ResultsList.Size = New System.Drawing.Size(583, 82)
        Me.ResultsList.TabIndex = 3
        Me.ResultsList.View = System.Windows.Forms.View.Details
        '
        'TextColumn
        '
        Me.TextColumn.Text = StringResources.GetCachedString(1276826526)
        Me.TextColumn.Width = 353
        '
        'ResultsGrid
        '
        Me.ResultsGrid.AllowMoveRows = False
        Me.ResultsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultsGrid.AutoRedraw = True
        Me.ResultsGrid.Location = New System.Drawing.Point(6, 183)
        Me.ResultsGrid.Name = StringResources.GetCachedString(1276644680)
        Me.ResultsGrid.ShowLineNumbers = True
        Me.ResultsGrid.Size = New System.Drawing.Size(682, 247)
        Me.ResultsGrid.TabIndex = 14
        '
        'StatusLabel
        '
        Me.StatusLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.StatusLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.FromArgb(128, 128, 128)
        Me.StatusLabel.Location = New System.Drawing.Point(141, 291)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = StringResources.GetCachedString(1276644651)
        Me.StatusLabel.Size = New System.Drawing.Size(412, 31)
        Me.StatusLabel.TabIndex = 15
        Me.StatusLabel.Text = StringResources.GetCachedString(1276826572)
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.ShowButton)
        Me.BottomPanel.Controls.Add(Me.SearchButton)
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomPanel.Location = New System.Drawing.Point(0, 433)
        Me.BottomPanel.Name = StringResources.GetCachedString(1276820286)
        Me.BottomPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.BottomPanel.Size = New System.Drawing.Size(694, 42)
        Me.BottomPanel.TabIndex = 16
        Me.BottomPanel.TabStop = False
        '
        'SearchButton
        '
        Me.SearchButton.Location = New System.Drawing.Point(500, 12)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SearchButton.Name = StringResources.GetCachedString(1276644028)
        Me.SearchButton.TabIndex = 0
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
        'CodeLink
        '
        Me.CodeLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.CodeLink.Location = New System.Drawing.Point(3, 136)
        Me.CodeLink.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLink.Name = StringResources.GetCachedString(1276824086)
        Me.CodeLink.Size = New System.Drawing.Size(97, 19)
        Me.CodeLink.TabIndex = 6
        Me.CodeLink.Text = StringResources.GetCachedString(1276835113)
        Me.CodeLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'UnitLink
        '
        Me.UnitLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.UnitLink.Location = New System.Drawing.Point(3, 157)
        Me.UnitLink.Margin = New System.Windows.Forms.Padding(0)
        Me.UnitLink.Name = StringResources.GetCachedString(1276823151)
        Me.UnitLink.Size = New System.Drawing.Size(97, 19)
        Me.UnitLink.TabIndex = 10
        Me.UnitLink.Text = StringResources.GetCachedString(1276685264)
        Me.UnitLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeCaption
        '
        Me.CodeCaption.Location = New System.Drawing.Point(33, 27)
        Me.CodeCaption.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeCaption.Name = StringResources.GetCachedString(1276835073)
        Me.CodeCaption.Size = New System.Drawing.Size(67, 19)
        Me.CodeCaption.TabIndex = 2
        Me.CodeCaption.Text = StringResources.GetCachedString(1276826466)
        Me.CodeCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SourceCaption
        '
        Me.SourceCaption.Location = New System.Drawing.Point(33, 3)
        Me.SourceCaption.Margin = New System.Windows.Forms.Padding(0)
        Me.SourceCaption.Name = StringResources.GetCachedString(1276826481)
        Me.SourceCaption.Size = New System.Drawing.Size(67, 19)
        Me.SourceCaption.TabIndex = 0
        Me.SourceCaption.Text = StringResources.GetCachedString(1276826439)
        Me.SourceCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NameCaption
        '
        Me.NameCaption.Location = New System.Drawing.Point(27, 115)
        Me.NameCaption.Margin = New System.Windows.Forms.Padding(0)
        Me.NameCaption.Name = StringResources.GetCachedString(1276819582)
        Me.NameCaption.Size = New System.Drawing.Size(73, 19)
        Me.NameCaption.TabIndex = 4
        Me.NameCaption.Text = StringResources.GetCachedString(1276819533)
        Me.NameCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SearchForm5
        '
        Me.AcceptButton = Me.SearchButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.CodeLookupButton)
        Me.Controls.Add(Me.CodeDescription)
        Me.Controls.Add(Me.UnitDescription)
        Me.Controls.Add(Me.UnitLookupButton)
        Me.Controls.Add(Me.UnitTextBox)
        Me.Controls.Add(Me.SourceCombo)
        Me.Controls.Add(Me.NameTextBox)
        Me.Controls.Add(Me.ResultsList)
        Me.Controls.Add(Me.CodeLink)
        Me.Controls.Add(Me.UnitLink)
        Me.Controls.Add(Me.CodeCaption)
        Me.Controls.Add(Me.SourceCaption)
        Me.Controls.Add(Me.NameCaption)
        Me.Controls.Add(Me.ResultsGrid)
        Me.Controls.Add(Me.BottomPanel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1276835093)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276835181)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
