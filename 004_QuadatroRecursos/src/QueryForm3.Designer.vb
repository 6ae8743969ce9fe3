<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class QueryForm3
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryForm3))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HintTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.CodeBox = New NORRARA.Visual.TextBox()
        Me.SearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.DescriptionBox = New System.Windows.Forms.TextBox()
        Me.FilterCombo = New System.Windows.Forms.ComboBox()
        Me.ResultList = New NORRARA.Visual.ListView()
        Me.NameColumn = New System.Windows.Forms.ColumnHeader()
        Me.DataGrid = New NORRARA.Visual.FlexGrid()
        Me.EmptyMessageLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.SelectLink = New NORRARA.Visual.LinkLabel()
        Me.ListLabel = New System.Windows.Forms.Label()
        Me.FilterLabel = New System.Windows.Forms.Label()
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'CodeBox
        '
        Me.CodeBox.Location = New System.Drawing.Point(105, 115)
        Me.CodeBox.MaxLength = 13
        Me.CodeBox.Name = StringResources.GetCachedString(1276953846)
        Me.CodeBox.Size = New System.Drawing.Size(103, 20)
        Me.CodeBox.TabIndex = 5
        Me.CodeBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'SearchButton
        '
        Me.SearchButton.Location = New System.Drawing.Point(210, 115)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchButton.Name = StringResources.GetCachedString(1276953756)
        Me.SearchButton.TabIndex = 6
        Me.SearchButton.TabStop = False
        '
        'DescriptionBox
        '
        Me.DescriptionBox.Location = New System.Drawing.Point(231, 115)
        Me.DescriptionBox.MaxLength = 0
        Me.DescriptionBox.Name = StringResources.GetCachedString(1276953739)
        Me.DescriptionBox.ReadOnly = True
        Me.DescriptionBox.Size = New System.Drawing.Size(331, 20)
        Me.DescriptionBox.TabIndex = 7
        Me.DescriptionBox.TabStop = False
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
        Me.ResultList.Size = New System.Drawing.Size(583, 82)
        Me.ResultList.TabIndex = 3
        Me.ResultList.View = System.Windows.Forms.View.Details
        '
        'NameColumn
        '
        Me.NameColumn.Text = StringResources.GetCachedString(1276826526)
        Me.NameColumn.Width = 353
        '
        'DataGrid
        '
        Me.DataGrid.AllowMoveRows = False
        Me.DataGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGrid.AutoRedraw = True
        Me.DataGrid.Location = New System.Drawing.Point(6, 141)
        Me.DataGrid.Name = StringResources.GetCachedString(1276644680)
        Me.DataGrid.ShowLineNumbers = True
        Me.DataGrid.Size = New System.Drawing.Size(682, 289)
        Me.DataGrid.TabIndex = 8
        '
        'EmptyMessageLabel
        '
        Me.EmptyMessageLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyMessageLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyMessageLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.EmptyMessageLabel.Location = New System.Drawing.Point(141, 270)
        Me.EmptyMessageLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyMessageLabel.Name = StringResources.GetCachedString(1276644651)
        Me.EmptyMessageLabel.Size = New System.Drawing.Size(412, 31)
        Me.EmptyMessageLabel.TabIndex = 9
        Me.EmptyMessageLabel.Text = StringResources.GetCachedString(1276826572)
        Me.EmptyMessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.ViewButton)
        Me.ButtonPanel.Controls.Add(Me.QueryButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.ButtonPanel.TabIndex = 10
        Me.ButtonPanel.TabStop = False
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
        'SelectLink
        '
        Me.SelectLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SelectLink.Location = New System.Drawing.Point(42, 115)
        Me.SelectLink.Margin = New System.Windows.Forms.Padding(0)
        Me.SelectLink.Name = StringResources.GetCachedString(1276953644)
        Me.SelectLink.Size = New System.Drawing.Size(58, 19)
        Me.SelectLink.TabIndex = 4
        Me.SelectLink.Text = StringResources.GetCachedString(1276684478)
        Me.SelectLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ListLabel
        '
        Me.ListLabel.Location = New System.Drawing.Point(39, 27)
        Me.ListLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ListLabel.Name = StringResources.GetCachedString(1276826385)
        Me.ListLabel.Size = New System.Drawing.Size(58, 19)
        Me.ListLabel.TabIndex = 2
        Me.ListLabel.Text = StringResources.GetCachedString(1276826466)
        Me.ListLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        'QueryForm3
        '
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.EmptyMessageLabel)
        Me.Controls.Add(Me.DataGrid)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.SearchButton)
        Me.Controls.Add(Me.DescriptionBox)
        Me.Controls.Add(Me.FilterCombo)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.SelectLink)
        Me.Controls.Add(Me.ListLabel)
        Me.Controls.Add(Me.FilterLabel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1275631268)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275631238)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public HintTips As System.Windows.Forms.ToolTip
    Friend WithEvents CodeBox As NORRARA.Visual.TextBox
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents FilterCombo As System.Windows.Forms.ComboBox
    Friend WithEvents NameColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents DataGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents EmptyMessageLabel As System.Windows.Forms.Label
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents SelectLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ListLabel As System.Windows.Forms.Label
    Friend WithEvents FilterLabel As System.Windows.Forms.Label

End Class
