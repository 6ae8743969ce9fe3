<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LookupForm5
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

    Public _tips As System.Windows.Forms.ToolTip
    Friend WithEvents DescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents TypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents FilterTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DescriptionColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents EmptyLabel As System.Windows.Forms.Label
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents CodeLookupLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ListLabel As System.Windows.Forms.Label
    Friend WithEvents TypeLabel As System.Windows.Forms.Label
    Friend WithEvents FilterLabel As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LookupForm5))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me._tips = New System.Windows.Forms.ToolTip(Me.components)
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.DescriptionBox = New System.Windows.Forms.TextBox()
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CodeTextBox = New NORRARA.Visual.TextBox()
        Me.TypeCombo = New System.Windows.Forms.ComboBox()
        Me.FilterTextBox = New System.Windows.Forms.TextBox()
        Me.ResultList = New NORRARA.Visual.ListView()
        Me.DescriptionColumn = New System.Windows.Forms.ColumnHeader()
        Me.ResultGrid = New NORRARA.Visual.FlexGrid()
        Me.EmptyLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.SearchButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.CodeLookupLink = New NORRARA.Visual.LinkLabel()
        Me.ListLabel = New System.Windows.Forms.Label()
        Me.TypeLabel = New System.Windows.Forms.Label()
        Me.FilterLabel = New System.Windows.Forms.Label()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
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
        'DescriptionBox
        '
        Me.DescriptionBox.Location = New System.Drawing.Point(207, 112)
        Me.DescriptionBox.MaxLength = 0
        Me.DescriptionBox.Name = StringResources.GetCachedString(1276538590)
        Me.DescriptionBox.ReadOnly = True
        Me.DescriptionBox.Size = New System.Drawing.Size(322, 20)
        Me.DescriptionBox.TabIndex = 7
        Me.DescriptionBox.TabStop = False
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(186, 112)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = StringResources.GetCachedString(1276538423)
        Me.QuickSearchButton.TabIndex = 6
        Me.QuickSearchButton.TabStop = False
        '
        'CodeTextBox
        '
        Me.CodeTextBox.Location = New System.Drawing.Point(111, 112)
        Me.CodeTextBox.MaxLength = 10
        Me.CodeTextBox.Name = StringResources.GetCachedString(1276538381)
        Me.CodeTextBox.Size = New System.Drawing.Size(73, 20)
        Me.CodeTextBox.TabIndex = 5
        Me.CodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Data
        '
        'TypeCombo
        '
        Me.TypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo.Location = New System.Drawing.Point(111, 3)
        Me.TypeCombo.Name = StringResources.GetCachedString(1276826195)
        Me.TypeCombo.Size = New System.Drawing.Size(577, 21)
        Me.TypeCombo.TabIndex = 1
        '
        'FilterTextBox
        '
        Me.FilterTextBox.Location = New System.Drawing.Point(111, 133)
        Me.FilterTextBox.MaxLength = 40
        Me.FilterTextBox.Name = StringResources.GetCachedString(1276819506)
        Me.FilterTextBox.Size = New System.Drawing.Size(418, 20)
        Me.FilterTextBox.TabIndex = 9
        '
        'ResultList
        '
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.DescriptionColumn})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(111, 27)
        Me.ResultList.Name = StringResources.GetCachedString(1276826507)
        Me.ResultList.Size = New System.Drawing.Size(577, 79)
        Me.ResultList.TabIndex = 3
        Me.ResultList.View = System.Windows.Forms.View.Details
        '
        'DescriptionColumn
        '
        Me.DescriptionColumn.Text = StringResources.GetCachedString(1276826526)
        Me.DescriptionColumn.Width = 353
        '
        'ResultGrid
        '
        Me.ResultGrid.AllowMoveRows = False
        Me.ResultGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultGrid.AutoRedraw = True
        Me.ResultGrid.Location = New System.Drawing.Point(6, 159)
        Me.ResultGrid.Name = StringResources.GetCachedString(1276644680)
        Me.ResultGrid.ShowLineNumbers = True
        Me.ResultGrid.Size = New System.Drawing.Size(682, 271)
        Me.ResultGrid.TabIndex = 10
        '
        'EmptyLabel
        '
        Me.EmptyLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyLabel.ForeColor = System.Drawing.Color.Gray
        Me.EmptyLabel.Location = New System.Drawing.Point(141, 279)
        Me.EmptyLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyLabel.Name = StringResources.GetCachedString(1276644651)
        Me.EmptyLabel.Size = New System.Drawing.Size(412, 31)
        Me.EmptyLabel.TabIndex = 11
        Me.EmptyLabel.Text = StringResources.GetCachedString(1276826572)
        Me.EmptyLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.ViewButton)
        Me.ButtonPanel.Controls.Add(Me.SearchButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.ButtonPanel.TabIndex = 12
        Me.ButtonPanel.TabStop = False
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
        'CodeLookupLink
        '
        Me.CodeLookupLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.CodeLookupLink.Location = New System.Drawing.Point(-9, 112)
        Me.CodeLookupLink.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLookupLink.Name = StringResources.GetCachedString(1276538470)
        Me.CodeLookupLink.Size = New System.Drawing.Size(115, 19)
        Me.CodeLookupLink.TabIndex = 4
        Me.CodeLookupLink.Text = StringResources.GetCachedString(1276538491)
        Me.CodeLookupLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ListLabel
        '
        Me.ListLabel.Location = New System.Drawing.Point(39, 27)
        Me.ListLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ListLabel.Name = StringResources.GetCachedString(1276826385)
        Me.ListLabel.Size = New System.Drawing.Size(67, 19)
        Me.ListLabel.TabIndex = 2
        Me.ListLabel.Text = StringResources.GetCachedString(1276826466)
        Me.ListLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TypeLabel
        '
        Me.TypeLabel.Location = New System.Drawing.Point(39, 3)
        Me.TypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeLabel.Name = StringResources.GetCachedString(1276826481)
        Me.TypeLabel.Size = New System.Drawing.Size(67, 19)
        Me.TypeLabel.TabIndex = 0
        Me.TypeLabel.Text = StringResources.GetCachedString(1276826439)
        Me.TypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FilterLabel
        '
        Me.FilterLabel.Location = New System.Drawing.Point(33, 133)
        Me.FilterLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterLabel.Name = StringResources.GetCachedString(1276819582)
        Me.FilterLabel.Size = New System.Drawing.Size(73, 19)
        Me.FilterLabel.TabIndex = 8
        Me.FilterLabel.Text = StringResources.GetCachedString(1276819533)
        Me.FilterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LookupForm5
        '
        Me.AcceptButton = Me.SearchButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.EmptyLabel)
        Me.Controls.Add(Me.ResultGrid)
        Me.Controls.Add(Me.DescriptionBox)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.TypeCombo)
        Me.Controls.Add(Me.FilterTextBox)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.CodeLookupLink)
        Me.Controls.Add(Me.ListLabel)
        Me.Controls.Add(Me.TypeLabel)
        Me.Controls.Add(Me.FilterLabel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1276538454)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276538799)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
