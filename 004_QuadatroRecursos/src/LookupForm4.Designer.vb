<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class LookupForm4
  Inherits System.Windows.Forms.Form

  'Descartar substituições de formulário para limpar a lista de componentes.
  <System.Diagnostics.DebuggerNonUserCode()>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Exigido pelo Windows Form Designer
  Private components As System.ComponentModel.IContainer

  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LookupForm4))
    Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Me.Hints = New System.Windows.Forms.ToolTip(Me.components)
    Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
    Me.CodeFrom = New NORRARA.Visual.TextBox()
    Me.CodeFromSearch = New NORRARA.Visual.ButtonPesqRapida()
    Me.CodeFromName = New System.Windows.Forms.TextBox()
    Me.CodeTo = New NORRARA.Visual.TextBox()
    Me.CodeToSearch = New NORRARA.Visual.ButtonPesqRapida()
    Me.CodeToName = New System.Windows.Forms.TextBox()
    Me.ItemFromName = New System.Windows.Forms.TextBox()
    Me.ItemFromSearch = New NORRARA.Visual.ButtonPesqRapida()
    Me.ItemFrom = New NORRARA.Visual.TextBox()
    Me.FilterCombo = New System.Windows.Forms.ComboBox()
    Me.ResultList = New NORRARA.Visual.ListView()
    Me.NameColumn = New System.Windows.Forms.ColumnHeader()
    Me.ResultGrid = New NORRARA.Visual.FlexGrid()
    Me.EmptyMessage = New System.Windows.Forms.Label()
    Me.ActionPanel = New System.Windows.Forms.GroupBox()
    Me.QueryButton = New NORRARA.Visual.ButtonConsultar()
    Me.CloseButton = New NORRARA.Visual.ButtonFechar()
    Me.CodeFromLink = New NORRARA.Visual.LinkLabel()
    Me.CodeToLink = New NORRARA.Visual.LinkLabel()
    Me.ItemFromLink = New NORRARA.Visual.LinkLabel()
    Me.ResultsLabel = New System.Windows.Forms.Label()
    Me.FilterLabel = New System.Windows.Forms.Label()
    CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.ActionPanel.SuspendLayout()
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
    'CodeFrom
    '
    Me.CodeFrom.Location = New System.Drawing.Point(105, 112)
    Me.CodeFrom.MaxLength = 3
    Me.CodeFrom.Name = StringResources.GetCachedString(1276629230)
    Me.CodeFrom.Size = New System.Drawing.Size(67, 20)
    Me.CodeFrom.TabIndex = 5
    Me.CodeFrom.TipoDados = NORRARA.Visual.TiposDados.Inteiro
    '
    'CodeFromSearch
    '
    Me.CodeFromSearch.Location = New System.Drawing.Point(174, 112)
    Me.CodeFromSearch.Margin = New System.Windows.Forms.Padding(0)
    Me.CodeFromSearch.Name = StringResources.GetCachedString(1276629140)
    Me.CodeFromSearch.TabIndex = 6
    Me.CodeFromSearch.TabStop = False
    '
    'CodeFromName
    '
    Me.CodeFromName.Location = New System.Drawing.Point(195, 112)
    Me.CodeFromName.MaxLength = 0
    Me.CodeFromName.Name = StringResources.GetCachedString(1276629122)
    Me.CodeFromName.ReadOnly = True
    Me.CodeFromName.Size = New System.Drawing.Size(337, 20)
    Me.CodeFromName.TabIndex = 7
    Me.CodeFromName.TabStop = False
    '
    'CodeTo
    '
    Me.CodeTo.Location = New System.Drawing.Point(105, 154)
    Me.CodeTo.MaxLength = 13
    Me.CodeTo.Name = StringResources.GetCachedString(1276953846)
    Me.CodeTo.Size = New System.Drawing.Size(106, 20)
    Me.CodeTo.TabIndex = 13
    Me.CodeTo.TipoDados = NORRARA.Visual.TiposDados.Inteiro
    '
    'CodeToSearch
    '
    Me.CodeToSearch.Location = New System.Drawing.Point(213, 154)
    Me.CodeToSearch.Margin = New System.Windows.Forms.Padding(0)
    Me.CodeToSearch.Name = StringResources.GetCachedString(1276953756)
    Me.CodeToSearch.TabIndex = 14
    Me.CodeToSearch.TabStop = False
    '
    'CodeToName
    '
    Me.CodeToName.Location = New System.Drawing.Point(234, 154)
    Me.CodeToName.MaxLength = 0
    Me.CodeToName.Name = StringResources.GetCachedString(1276953739)
    Me.CodeToName.ReadOnly = True
    Me.CodeToName.Size = New System.Drawing.Size(298, 20)
    Me.CodeToName.TabIndex = 15
    Me.CodeToName.TabStop = False
    '
    'ItemFromName
    '
    Me.ItemFromName.Location = New System.Drawing.Point(195, 133)
    Me.ItemFromName.MaxLength = 0
    Me.ItemFromName.Name = StringResources.GetCachedString(1276629839)
    Me.ItemFromName.ReadOnly = True
    Me.ItemFromName.Size = New System.Drawing.Size(337, 20)
    Me.ItemFromName.TabIndex = 11
    Me.ItemFromName.TabStop = False
    '
    'ItemFromSearch
    '
    Me.ItemFromSearch.Location = New System.Drawing.Point(174, 133)
    Me.ItemFromSearch.Margin = New System.Windows.Forms.Padding(0)
    Me.ItemFromSearch.Name = StringResources.GetCachedString(1276629877)
    Me.ItemFromSearch.TabIndex = 10
    Me.ItemFromSearch.TabStop = False
    '
    'ItemFrom
    '
    Me.ItemFrom.Location = New System.Drawing.Point(105, 133)
    Me.ItemFrom.MaxLength = 3
    Me.ItemFrom.Name = StringResources.GetCachedString(1276629863)
    Me.ItemFrom.Size = New System.Drawing.Size(67, 20)
    Me.ItemFrom.TabIndex = 9
    Me.ItemFrom.TipoDados = NORRARA.Visual.TiposDados.Inteiro
    '
    'FilterCombo
    '
    Me.FilterCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.FilterCombo.Location = New System.Drawing.Point(105, 3)
    Me.FilterCombo.Name = StringResources.GetCachedString(1276826195)
    Me.FilterCombo.Size = New System.Drawing.Size(583, 21)
    Me.FilterCombo.TabIndex = 1
    '
    'ResultList
    '
    Me.ResultList.CheckBoxes = True
    Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.NameColumn})
    Me.ResultList.FullRowSelect = True
    Me.ResultList.Location = New System.Drawing.Point(105, 27)
    Me.ResultList.Name = StringResources.GetCachedString(1276826507)
    Me.ResultList.Size = New System.Drawing.Size(583, 79)
    Me.ResultList.TabIndex = 3
    Me.ResultList.View = System.Windows.Forms.View.Details
    '
    'NameColumn
    '
    Me.NameColumn.Text = StringResources.GetCachedString(1276826526)
    Me.NameColumn.Width = 353
    '
    'ResultGrid
    '
    Me.ResultGrid.AllowMoveRows = False
    Me.ResultGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.ResultGrid.AutoRedraw = True
    Me.ResultGrid.Location = New System.Drawing.Point(6, 180)
    Me.ResultGrid.Name = StringResources.GetCachedString(1276644680)
    Me.ResultGrid.ShowLineNumbers = True
    Me.ResultGrid.Size = New System.Drawing.Size(682, 250)
    Me.ResultGrid.TabIndex = 16
    '
    'EmptyMessage
    '
    Me.EmptyMessage.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.EmptyMessage.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.EmptyMessage.ForeColor = System.Drawing.Color.FromArgb(128, 128, 128)
    Me.EmptyMessage.Location = New System.Drawing.Point(141, 290)
    Me.EmptyMessage.Margin = New System.Windows.Forms.Padding(0)
    Me.EmptyMessage.Name = StringResources.GetCachedString(1276644651)
    Me.EmptyMessage.Size = New System.Drawing.Size(412, 31)
    Me.EmptyMessage.TabIndex = 17
    Me.EmptyMessage.Text = StringResources.GetCachedString(1276826572)
    Me.EmptyMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'ActionPanel
    '
    Me.ActionPanel.Controls.Add(Me.ViewButton)
    Me.ActionPanel.Controls.Add(Me.QueryButton)
    Me.ActionPanel.Controls.Add(Me.CloseButton)
    Me.ActionPanel.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.ActionPanel.Location = New System.Drawing.Point(0, 433)
    Me.ActionPanel.Name = StringResources.GetCachedString(1276820286)
    Me.ActionPanel.Padding = New System.Windows.Forms.Padding(0)
    Me.ActionPanel.Size = New System.Drawing.Size(694, 42)
    Me.ActionPanel.TabIndex = 18
    Me.ActionPanel.TabStop = False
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
    'CodeFromLink
    '
    Me.CodeFromLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
    Me.CodeFromLink.Location = New System.Drawing.Point(-15, 112)
    Me.CodeFromLink.Margin = New System.Windows.Forms.Padding(0)
    Me.CodeFromLink.Name = StringResources.GetCachedString(1276629051)
    Me.CodeFromLink.Size = New System.Drawing.Size(115, 19)
    Me.CodeFromLink.TabIndex = 4
    Me.CodeFromLink.Text = StringResources.GetCachedString(1276921980)
    Me.CodeFromLink.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'CodeToLink
    '
    Me.CodeToLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
    Me.CodeToLink.Location = New System.Drawing.Point(-39, 154)
    Me.CodeToLink.Margin = New System.Windows.Forms.Padding(0)
    Me.CodeToLink.Name = StringResources.GetCachedString(1276953644)
    Me.CodeToLink.Size = New System.Drawing.Size(139, 19)
    Me.CodeToLink.TabIndex = 12
    Me.CodeToLink.Text = StringResources.GetCachedString(1276684478)
    Me.CodeToLink.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'ItemFromLink
    '
    Me.ItemFromLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
    Me.ItemFromLink.Location = New System.Drawing.Point(-15, 133)
    Me.ItemFromLink.Margin = New System.Windows.Forms.Padding(0)
    Me.ItemFromLink.Name = StringResources.GetCachedString(1276629244)
    Me.ItemFromLink.Size = New System.Drawing.Size(115, 19)
    Me.ItemFromLink.TabIndex = 8
    Me.ItemFromLink.Text = StringResources.GetCachedString(1276922287)
    Me.ItemFromLink.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'ResultsLabel
    '
    Me.ResultsLabel.Location = New System.Drawing.Point(33, 27)
    Me.ResultsLabel.Margin = New System.Windows.Forms.Padding(0)
    Me.ResultsLabel.Name = StringResources.GetCachedString(1276826385)
    Me.ResultsLabel.Size = New System.Drawing.Size(67, 19)
    Me.ResultsLabel.TabIndex = 2
    Me.ResultsLabel.Text = StringResources.GetCachedString(1276826466)
    Me.ResultsLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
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
    'LookupForm4
    '
    Me.AcceptButton = Me.QueryButton
    Me.CancelButton = Me.CloseButton
    Me.ClientSize = New System.Drawing.Size(694, 475)
    Me.Controls.Add(Me.EmptyMessage)
    Me.Controls.Add(Me.ResultGrid)
    Me.Controls.Add(Me.CodeFrom)
    Me.Controls.Add(Me.CodeFromSearch)
    Me.Controls.Add(Me.CodeFromName)
    Me.Controls.Add(Me.CodeTo)
    Me.Controls.Add(Me.CodeToSearch)
    Me.Controls.Add(Me.CodeToName)
    Me.Controls.Add(Me.ItemFromName)
    Me.Controls.Add(Me.ItemFromSearch)
    Me.Controls.Add(Me.ItemFrom)
    Me.Controls.Add(Me.FilterCombo)
    Me.Controls.Add(Me.ResultList)
    Me.Controls.Add(Me.ActionPanel)
    Me.Controls.Add(Me.CodeFromLink)
    Me.Controls.Add(Me.CodeToLink)
    Me.Controls.Add(Me.ItemFromLink)
    Me.Controls.Add(Me.ResultsLabel)
    Me.Controls.Add(Me.FilterLabel)
    Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
    Me.KeyPreview = True
    Me.Location = New System.Drawing.Point(4, 23)
    Me.MinimumSize = New System.Drawing.Size(710, 514)
    Me.Name = StringResources.GetCachedString(1275627032)
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = StringResources.GetCachedString(1275627129)
    Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
    CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ActionPanel.ResumeLayout(False)
    Me.ActionPanel.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

  Public Hints As System.Windows.Forms.ToolTip
  Friend WithEvents CodeFrom As NORRARA.Visual.TextBox
  Friend WithEvents CodeFromSearch As NORRARA.Visual.ButtonPesqRapida
  Friend WithEvents CodeFromName As System.Windows.Forms.TextBox
  Friend WithEvents CodeTo As NORRARA.Visual.TextBox
  Friend WithEvents CodeToSearch As NORRARA.Visual.ButtonPesqRapida
  Friend WithEvents CodeToName As System.Windows.Forms.TextBox
  Friend WithEvents ItemFromName As System.Windows.Forms.TextBox
  Friend WithEvents ItemFromSearch As NORRARA.Visual.ButtonPesqRapida
  Friend WithEvents ItemFrom As NORRARA.Visual.TextBox
  Friend WithEvents FilterCombo As System.Windows.Forms.ComboBox
  Friend WithEvents NameColumn As System.Windows.Forms.ColumnHeader
  Friend WithEvents ResultList As NORRARA.Visual.ListView
  Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
  Friend WithEvents EmptyMessage As System.Windows.Forms.Label
  Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
  Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
  Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
  Friend WithEvents ActionPanel As System.Windows.Forms.GroupBox
  Friend WithEvents CodeFromLink As NORRARA.Visual.LinkLabel
  Friend WithEvents CodeToLink As NORRARA.Visual.LinkLabel
  Friend WithEvents ItemFromLink As NORRARA.Visual.LinkLabel
  Friend WithEvents ResultsLabel As System.Windows.Forms.Label
  Friend WithEvents FilterLabel As System.Windows.Forms.Label
End Class
