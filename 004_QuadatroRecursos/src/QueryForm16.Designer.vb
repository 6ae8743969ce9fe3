<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueryForm16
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryForm16))
        Me.Hints = New System.Windows.Forms.ToolTip(Me.components)
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.MonthCaption = New System.Windows.Forms.Label()
        Me.MonthBox = New System.Windows.Forms.ComboBox()
        Me.CodeBox = New NORRARA.Visual.TextBox()
        Me.LookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.NameBox = New System.Windows.Forms.TextBox()
        Me.TypeBox = New System.Windows.Forms.ComboBox()
        Me.ResultList = New NORRARA.Visual.ListView()
        Me.NameColumn = New System.Windows.Forms.ColumnHeader()
        Me.ResultGrid = New NORRARA.Visual.FlexGrid()
        Me.EmptyLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.ClearLink = New NORRARA.Visual.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TypeCaption = New System.Windows.Forms.Label()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ViewButton
        '
        Me.ViewButton.Location = New System.Drawing.Point(565, 12)
        Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ViewButton.Name = StringResources.GetCachedString(1276826238)
        Me.ViewButton.TabIndex = 1
        '
        'MonthCaption
        '
        Me.MonthCaption.AutoSize = True
        Me.MonthCaption.Location = New System.Drawing.Point(514, 115)
        Me.MonthCaption.Margin = New System.Windows.Forms.Padding(0)
        Me.MonthCaption.Name = StringResources.GetCachedString(1275624093)
        Me.MonthCaption.Size = New System.Drawing.Size(59, 13)
        Me.MonthCaption.TabIndex = 8
        Me.MonthCaption.Text = StringResources.GetCachedString(1275624181)
        Me.MonthCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Hints.SetToolTip(Me.MonthCaption, StringResources.GetCachedString(1275624139))
        '
        'MonthBox
        '
        Me.MonthBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MonthBox.Location = New System.Drawing.Point(576, 112)
        Me.MonthBox.Name = StringResources.GetCachedString(1275623968)
        Me.MonthBox.Size = New System.Drawing.Size(112, 21)
        Me.MonthBox.TabIndex = 9
        '
        'CodeBox
        '
        Me.CodeBox.CaracterEspecialPermitir = ""
        Me.CodeBox.Location = New System.Drawing.Point(111, 112)
        Me.CodeBox.MaxLength = 10
        Me.CodeBox.Name = StringResources.GetCachedString(1276819789)
        Me.CodeBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeBox.TabIndex = 5
        Me.CodeBox.TipoDados = NORRARA.Visual.TiposDados.dNumero01050
        '
        'LookupButton
        '
        Me.LookupButton.Location = New System.Drawing.Point(194, 111)
        Me.LookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.LookupButton.Name = StringResources.GetCachedString(1276823203)
        Me.LookupButton.TabIndex = 6
        Me.LookupButton.TabStop = False
        '
        'NameBox
        '
        Me.NameBox.Location = New System.Drawing.Point(216, 112)
        Me.NameBox.MaxLength = 0
        Me.NameBox.Name = StringResources.GetCachedString(1276823226)
        Me.NameBox.ReadOnly = True
        Me.NameBox.Size = New System.Drawing.Size(298, 20)
        Me.NameBox.TabIndex = 7
        Me.NameBox.TabStop = False
        '
        'TypeBox
        '
        Me.TypeBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeBox.Location = New System.Drawing.Point(111, 3)
        Me.TypeBox.Name = StringResources.GetCachedString(1276826195)
        Me.TypeBox.Size = New System.Drawing.Size(577, 21)
        Me.TypeBox.TabIndex = 1
        '
        'ResultList
        '
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.NameColumn})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(111, 27)
        Me.ResultList.Name = StringResources.GetCachedString(1276826507)
        Me.ResultList.Size = New System.Drawing.Size(577, 79)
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
        Me.ResultGrid.Location = New System.Drawing.Point(6, 138)
        Me.ResultGrid.Name = StringResources.GetCachedString(1276644680)
        Me.ResultGrid.ShowLineNumbers = True
        Me.ResultGrid.Size = New System.Drawing.Size(682, 292)
        Me.ResultGrid.TabIndex = 10
        '
        'EmptyLabel
        '
        Me.EmptyLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyLabel.ForeColor = System.Drawing.Color.Gray
        Me.EmptyLabel.Location = New System.Drawing.Point(141, 269)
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
        Me.ButtonPanel.Controls.Add(Me.QueryButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.ButtonPanel.TabIndex = 12
        Me.ButtonPanel.TabStop = False
        '
        'QueryButton
        '
        Me.QueryButton.Location = New System.Drawing.Point(501, 12)
        Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.QueryButton.Name = StringResources.GetCachedString(1276644028)
        Me.QueryButton.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(629, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 2
        '
        'ClearLink
        '
        Me.ClearLink.AutoSize = True
        Me.ClearLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ClearLink.Location = New System.Drawing.Point(12, 115)
        Me.ClearLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ClearLink.Name = StringResources.GetCachedString(1276823151)
        Me.ClearLink.Size = New System.Drawing.Size(96, 13)
        Me.ClearLink.TabIndex = 4
        Me.ClearLink.Text = StringResources.GetCachedString(1275623992)
        Me.ClearLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(39, 27)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = StringResources.GetCachedString(1276826385)
        Me.Label2.Size = New System.Drawing.Size(67, 19)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = StringResources.GetCachedString(1276826466)
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TypeCaption
        '
        Me.TypeCaption.Location = New System.Drawing.Point(39, 3)
        Me.TypeCaption.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeCaption.Name = StringResources.GetCachedString(1276826481)
        Me.TypeCaption.Size = New System.Drawing.Size(67, 19)
        Me.TypeCaption.TabIndex = 0
        Me.TypeCaption.Text = StringResources.GetCachedString(1276826439)
        Me.TypeCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'QueryForm16
        '
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.EmptyLabel)
        Me.Controls.Add(Me.ResultGrid)
        Me.Controls.Add(Me.MonthBox)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.LookupButton)
        Me.Controls.Add(Me.NameBox)
        Me.Controls.Add(Me.TypeBox)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.MonthCaption)
        Me.Controls.Add(Me.ClearLink)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TypeCaption)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1275623953)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275624041)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public Hints As System.Windows.Forms.ToolTip
    Friend WithEvents MonthBox As System.Windows.Forms.ComboBox
    Friend WithEvents CodeBox As NORRARA.Visual.TextBox
    Friend WithEvents LookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NameBox As System.Windows.Forms.TextBox
    Friend WithEvents TypeBox As System.Windows.Forms.ComboBox
    Friend WithEvents NameColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents EmptyLabel As System.Windows.Forms.Label
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents MonthCaption As System.Windows.Forms.Label
    Friend WithEvents ClearLink As NORRARA.Visual.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TypeCaption As System.Windows.Forms.Label

End Class
