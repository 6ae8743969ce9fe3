<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConsultaForm2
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

    Public HintTip As System.Windows.Forms.ToolTip
    Friend WithEvents PrintCheck As NORRARA.Visual.CheckBox
    Friend WithEvents RadioAll As System.Windows.Forms.RadioButton
    Friend WithEvents RadioOpen As System.Windows.Forms.RadioButton
    Friend WithEvents RadioClosed As System.Windows.Forms.RadioButton
    Friend WithEvents CodeBox As NORRARA.Visual.TextBox
    Friend WithEvents CodeSearch As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeNameBox As System.Windows.Forms.TextBox
    Friend WithEvents DocumentBox As NORRARA.Visual.TextBox
    Friend WithEvents DocumentSearch As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DocumentNameBox As System.Windows.Forms.TextBox
    Friend WithEvents SourceCombo As System.Windows.Forms.ComboBox
    Friend WithEvents TextColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents DetailGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents EmptyLabel As System.Windows.Forms.Label
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents DocumentLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLink As NORRARA.Visual.LinkLabel
    Friend WithEvents DocumentLink As NORRARA.Visual.LinkLabel
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents SourceLabel As System.Windows.Forms.Label

    'Observação: o procedimento a seguir é exigido pelo Windows Form Designer
    'Ele pode ser modificado usando o Windows Form Designer.  
    'Não o modifique com o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConsultaForm2))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HintTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.PrintCheck = New NORRARA.Visual.CheckBox()
        Me.RadioAll = New System.Windows.Forms.RadioButton()
        Me.RadioOpen = New System.Windows.Forms.RadioButton()
        Me.RadioClosed = New System.Windows.Forms.RadioButton()
        Me.CodeBox = New NORRARA.Visual.TextBox()
        Me.CodeSearch = New NORRARA.Visual.ButtonPesqRapida()
        Me.CodeNameBox = New System.Windows.Forms.TextBox()
        Me.DocumentBox = New NORRARA.Visual.TextBox()
        Me.DocumentSearch = New NORRARA.Visual.ButtonPesqRapida()
        Me.DocumentNameBox = New System.Windows.Forms.TextBox()
        Me.SourceCombo = New System.Windows.Forms.ComboBox()
        Me.ResultList = New NORRARA.Visual.ListView()
        Me.TextColumn = New System.Windows.Forms.ColumnHeader()
        Me.DetailGrid = New NORRARA.Visual.FlexGrid()
        Me.EmptyLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.DocumentLabel = New System.Windows.Forms.Label()
        Me.CodeLink = New NORRARA.Visual.LinkLabel()
        Me.DocumentLink = New NORRARA.Visual.LinkLabel()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.SourceLabel = New System.Windows.Forms.Label()
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'PrintCheck
        '
        Me.PrintCheck.AutoSize = True
        Me.PrintCheck.Location = New System.Drawing.Point(414, 163)
        Me.PrintCheck.Name = StringResources.GetCachedString(1275644389)
        Me.PrintCheck.Size = New System.Drawing.Size(118, 17)
        Me.PrintCheck.TabIndex = 16
        Me.PrintCheck.Text = StringResources.GetCachedString(1275644409)
        '
        'RadioAll
        '
        Me.RadioAll.AutoSize = True
        Me.RadioAll.Location = New System.Drawing.Point(249, 163)
        Me.RadioAll.Name = StringResources.GetCachedString(1275644375)
        Me.RadioAll.Size = New System.Drawing.Size(90, 17)
        Me.RadioAll.TabIndex = 15
        Me.RadioAll.TabStop = True
        Me.RadioAll.Text = StringResources.GetCachedString(1275644207)
        '
        'RadioOpen
        '
        Me.RadioOpen.AutoSize = True
        Me.RadioOpen.Checked = True
        Me.RadioOpen.Location = New System.Drawing.Point(177, 163)
        Me.RadioOpen.Name = StringResources.GetCachedString(1275644162)
        Me.RadioOpen.Size = New System.Drawing.Size(62, 17)
        Me.RadioOpen.TabIndex = 14
        Me.RadioOpen.TabStop = True
        Me.RadioOpen.Text = StringResources.GetCachedString(1275644186)
        '
        'RadioClosed
        '
        Me.RadioClosed.AutoSize = True
        Me.RadioClosed.Location = New System.Drawing.Point(105, 163)
        Me.RadioClosed.Name = StringResources.GetCachedString(1275644261)
        Me.RadioClosed.Size = New System.Drawing.Size(55, 17)
        Me.RadioClosed.TabIndex = 13
        Me.RadioClosed.TabStop = True
        Me.RadioClosed.Text = StringResources.GetCachedString(1277034644)
        '
        'CodeBox
        '
        Me.CodeBox.Location = New System.Drawing.Point(105, 139)
        Me.CodeBox.MaxLength = 10
        Me.CodeBox.Name = StringResources.GetCachedString(1276819789)
        Me.CodeBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeBox.TabIndex = 9
        Me.CodeBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'CodeSearch
        '
        Me.CodeSearch.Location = New System.Drawing.Point(189, 139)
        Me.CodeSearch.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeSearch.Name = StringResources.GetCachedString(1276823203)
        Me.CodeSearch.TabIndex = 10
        Me.CodeSearch.TabStop = False
        '
        'CodeNameBox
        '
        Me.CodeNameBox.Location = New System.Drawing.Point(210, 139)
        Me.CodeNameBox.MaxLength = 0
        Me.CodeNameBox.Name = StringResources.GetCachedString(1276823226)
        Me.CodeNameBox.ReadOnly = True
        Me.CodeNameBox.Size = New System.Drawing.Size(325, 20)
        Me.CodeNameBox.TabIndex = 11
        Me.CodeNameBox.TabStop = False
        '
        'DocumentBox
        '
        Me.DocumentBox.Location = New System.Drawing.Point(105, 118)
        Me.DocumentBox.MaxLength = 13
        Me.DocumentBox.Name = StringResources.GetCachedString(1276953846)
        Me.DocumentBox.Size = New System.Drawing.Size(106, 20)
        Me.DocumentBox.TabIndex = 5
        Me.DocumentBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'DocumentSearch
        '
        Me.DocumentSearch.Location = New System.Drawing.Point(213, 118)
        Me.DocumentSearch.Margin = New System.Windows.Forms.Padding(0)
        Me.DocumentSearch.Name = StringResources.GetCachedString(1276953756)
        Me.DocumentSearch.TabIndex = 6
        Me.DocumentSearch.TabStop = False
        '
        'DocumentNameBox
        '
        Me.DocumentNameBox.Location = New System.Drawing.Point(234, 118)
        Me.DocumentNameBox.MaxLength = 0
        Me.DocumentNameBox.Name = StringResources.GetCachedString(1276953739)
        Me.DocumentNameBox.ReadOnly = True
        Me.DocumentNameBox.Size = New System.Drawing.Size(301, 20)
        Me.DocumentNameBox.TabIndex = 7
        Me.DocumentNameBox.TabStop = False
        '
        'SourceCombo
        '
        Me.SourceCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SourceCombo.Location = New System.Drawing.Point(105, 3)
        Me.SourceCombo.Name = StringResources.GetCachedString(1276826195)
        Me.SourceCombo.Size = New System.Drawing.Size(583, 21)
        Me.SourceCombo.TabIndex = 1
        '
        'ResultList
        '
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.TextColumn})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(105, 27)
        Me.ResultList.Name = StringResources.GetCachedString(1276826507)
        Me.ResultList.Size = New System.Drawing.Size(583, 85)
        Me.ResultList.TabIndex = 3
        Me.ResultList.View = System.Windows.Forms.View.Details
        '
        'TextColumn
        '
        Me.TextColumn.Text = StringResources.GetCachedString(1276826526)
        Me.TextColumn.Width = 353
        '
        'DetailGrid
        '
        Me.DetailGrid.AllowMoveRows = False
        Me.DetailGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DetailGrid.AutoRedraw = True
        Me.DetailGrid.Location = New System.Drawing.Point(6, 186)
        Me.DetailGrid.Name = StringResources.GetCachedString(1276644680)
        Me.DetailGrid.ShowLineNumbers = True
        Me.DetailGrid.Size = New System.Drawing.Size(683, 241)
        Me.DetailGrid.TabIndex = 17
        '
        'EmptyLabel
        '
        Me.EmptyLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyLabel.ForeColor = System.Drawing.Color.FromArgb(128, 128, 128)
        Me.EmptyLabel.Location = New System.Drawing.Point(141, 291)
        Me.EmptyLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyLabel.Name = StringResources.GetCachedString(1276644651)
        Me.EmptyLabel.Size = New System.Drawing.Size(412, 31)
        Me.EmptyLabel.TabIndex = 18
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
        Me.ButtonPanel.TabIndex = 19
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
        'DocumentLabel
        '
        Me.DocumentLabel.Location = New System.Drawing.Point(15, 160)
        Me.DocumentLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DocumentLabel.Name = StringResources.GetCachedString(1276300381)
        Me.DocumentLabel.Size = New System.Drawing.Size(85, 13)
        Me.DocumentLabel.TabIndex = 12
        Me.DocumentLabel.Text = StringResources.GetCachedString(1276917350)
        Me.DocumentLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLink
        '
        Me.CodeLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.CodeLink.Location = New System.Drawing.Point(-15, 139)
        Me.CodeLink.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLink.Name = StringResources.GetCachedString(1276823151)
        Me.CodeLink.Size = New System.Drawing.Size(115, 19)
        Me.CodeLink.TabIndex = 8
        Me.CodeLink.Text = StringResources.GetCachedString(1276685264)
        Me.CodeLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DocumentLink
        '
        Me.DocumentLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.DocumentLink.Location = New System.Drawing.Point(-39, 118)
        Me.DocumentLink.Margin = New System.Windows.Forms.Padding(0)
        Me.DocumentLink.Name = StringResources.GetCachedString(1276953644)
        Me.DocumentLink.Size = New System.Drawing.Size(139, 19)
        Me.DocumentLink.TabIndex = 4
        Me.DocumentLink.Text = StringResources.GetCachedString(1276953661)
        Me.DocumentLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NameLabel
        '
        Me.NameLabel.Location = New System.Drawing.Point(33, 27)
        Me.NameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NameLabel.Name = StringResources.GetCachedString(1276826385)
        Me.NameLabel.Size = New System.Drawing.Size(67, 19)
        Me.NameLabel.TabIndex = 2
        Me.NameLabel.Text = StringResources.GetCachedString(1276826466)
        Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SourceLabel
        '
        Me.SourceLabel.Location = New System.Drawing.Point(33, 3)
        Me.SourceLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SourceLabel.Name = StringResources.GetCachedString(1276826481)
        Me.SourceLabel.Size = New System.Drawing.Size(67, 19)
        Me.SourceLabel.TabIndex = 0
        Me.SourceLabel.Text = StringResources.GetCachedString(1276826439)
        Me.SourceLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ConsultaForm2
        '
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.EmptyLabel)
        Me.Controls.Add(Me.DetailGrid)
        Me.Controls.Add(Me.PrintCheck)
        Me.Controls.Add(Me.RadioAll)
        Me.Controls.Add(Me.RadioOpen)
        Me.Controls.Add(Me.RadioClosed)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.CodeSearch)
        Me.Controls.Add(Me.CodeNameBox)
        Me.Controls.Add(Me.DocumentBox)
        Me.Controls.Add(Me.DocumentSearch)
        Me.Controls.Add(Me.DocumentNameBox)
        Me.Controls.Add(Me.SourceCombo)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.DocumentLabel)
        Me.Controls.Add(Me.CodeLink)
        Me.Controls.Add(Me.DocumentLink)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.SourceLabel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1275644285)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275644245)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
