<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LookupForm3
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

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LookupForm3))
        Me.HintTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.GetViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.CodeBox = New NORRARA.Visual.TextBox()
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.GetDescriptionBox = New System.Windows.Forms.TextBox()
        Me.GetCompanyCombo = New System.Windows.Forms.ComboBox()
        Me.GetResultList = New NORRARA.Visual.ListView()
        Me.GetNameColumn = New System.Windows.Forms.ColumnHeader()
        Me.GetDetailGrid = New NORRARA.Visual.FlexGrid()
        Me.GetEmptyLabel = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GetSearchButton = New NORRARA.Visual.ButtonConsultar()
        Me.GetCloseButton = New NORRARA.Visual.ButtonFechar()
        Me.LinkLabel1 = New NORRARA.Visual.LinkLabel()
        Me.GetCodeLabel = New System.Windows.Forms.Label()
        Me.GetCompanyLabel = New System.Windows.Forms.Label()
        CType(Me.GetDetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GetViewButton
        '
        Me.GetViewButton.Location = New System.Drawing.Point(564, 12)
        Me.GetViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetViewButton.Name = StringResources.GetCachedString(1276826238)
        Me.GetViewButton.TabIndex = 1
        '
        'CodeBox
        '
        Me.CodeBox.Location = New System.Drawing.Point(105, 117)
        Me.CodeBox.MaxLength = 13
        Me.CodeBox.Name = StringResources.GetCachedString(1276953846)
        Me.CodeBox.Size = New System.Drawing.Size(130, 20)
        Me.CodeBox.TabIndex = 5
        Me.CodeBox.TipoDados = NORRARA.Visual.TiposDados.Lookup
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(237, 117)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = StringResources.GetCachedString(1276953756)
        Me.QuickSearchButton.TabIndex = 6
        Me.QuickSearchButton.TabStop = False
        '
        'GetDescriptionBox
        '
        Me.GetDescriptionBox.Location = New System.Drawing.Point(258, 117)
        Me.GetDescriptionBox.MaxLength = 0
        Me.GetDescriptionBox.Name = StringResources.GetCachedString(1276953739)
        Me.GetDescriptionBox.ReadOnly = True
        Me.GetDescriptionBox.Size = New System.Drawing.Size(274, 20)
        Me.GetDescriptionBox.TabIndex = 7
        Me.GetDescriptionBox.TabStop = False
        '
        'GetCompanyCombo
        '
        Me.GetCompanyCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GetCompanyCombo.Location = New System.Drawing.Point(105, 3)
        Me.GetCompanyCombo.Name = StringResources.GetCachedString(1276826195)
        Me.GetCompanyCombo.Size = New System.Drawing.Size(583, 21)
        Me.GetCompanyCombo.TabIndex = 1
        '
        'GetResultList
        '
        Me.GetResultList.CheckBoxes = True
        Me.GetResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.GetNameColumn})
        Me.GetResultList.FullRowSelect = True
        Me.GetResultList.Location = New System.Drawing.Point(105, 27)
        Me.GetResultList.Name = StringResources.GetCachedString(1276826507)
        Me.GetResultList.Size = New System.Drawing.Size(583, 82)
        Me.GetResultList.TabIndex = 3
        Me.GetResultList.View = System.Windows.Forms.View.Details
        '
        'GetNameColumn
        '
        Me.GetNameColumn.Text = StringResources.GetCachedString(1276826526)
        Me.GetNameColumn.Width = 353
        '
        'GetDetailGrid
        '
        Me.GetDetailGrid.AllowMoveRows = False
        Me.GetDetailGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GetDetailGrid.AutoRedraw = True
        Me.GetDetailGrid.Location = New System.Drawing.Point(6, 143)
        Me.GetDetailGrid.Name = StringResources.GetCachedString(1276644680)
        Me.GetDetailGrid.ShowLineNumbers = True
        Me.GetDetailGrid.Size = New System.Drawing.Size(682, 284)
        Me.GetDetailGrid.TabIndex = 8
        '
        'GetEmptyLabel
        '
        Me.GetEmptyLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GetEmptyLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetEmptyLabel.ForeColor = System.Drawing.Color.Gray
        Me.GetEmptyLabel.Location = New System.Drawing.Point(141, 270)
        Me.GetEmptyLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetEmptyLabel.Name = StringResources.GetCachedString(1276644651)
        Me.GetEmptyLabel.Size = New System.Drawing.Size(412, 31)
        Me.GetEmptyLabel.TabIndex = 9
        Me.GetEmptyLabel.Text = StringResources.GetCachedString(1276826572)
        Me.GetEmptyLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GetViewButton)
        Me.GroupBox2.Controls.Add(Me.GetSearchButton)
        Me.GroupBox2.Controls.Add(Me.GetCloseButton)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox2.Location = New System.Drawing.Point(0, 433)
        Me.GroupBox2.Name = StringResources.GetCachedString(1276820286)
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox2.Size = New System.Drawing.Size(694, 42)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        '
        'GetSearchButton
        '
        Me.GetSearchButton.Location = New System.Drawing.Point(500, 12)
        Me.GetSearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetSearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetSearchButton.Name = StringResources.GetCachedString(1276644028)
        Me.GetSearchButton.TabIndex = 0
        '
        'GetCloseButton
        '
        Me.GetCloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.GetCloseButton.Location = New System.Drawing.Point(628, 12)
        Me.GetCloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetCloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetCloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.GetCloseButton.TabIndex = 2
        '
        'LinkLabel1
        '
        Me.LinkLabel1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.LinkLabel1.Location = New System.Drawing.Point(42, 117)
        Me.LinkLabel1.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkLabel1.Name = StringResources.GetCachedString(1276953644)
        Me.LinkLabel1.Size = New System.Drawing.Size(58, 19)
        Me.LinkLabel1.TabIndex = 4
        Me.LinkLabel1.Text = StringResources.GetCachedString(1276684478)
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetCodeLabel
        '
        Me.GetCodeLabel.Location = New System.Drawing.Point(39, 27)
        Me.GetCodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetCodeLabel.Name = StringResources.GetCachedString(1276826385)
        Me.GetCodeLabel.Size = New System.Drawing.Size(58, 19)
        Me.GetCodeLabel.TabIndex = 2
        Me.GetCodeLabel.Text = StringResources.GetCachedString(1276826466)
        Me.GetCodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetCompanyLabel
        '
        Me.GetCompanyLabel.Location = New System.Drawing.Point(33, 3)
        Me.GetCompanyLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetCompanyLabel.Name = StringResources.GetCachedString(1276826481)
        Me.GetCompanyLabel.Size = New System.Drawing.Size(67, 19)
        Me.GetCompanyLabel.TabIndex = 0
        Me.GetCompanyLabel.Text = StringResources.GetCachedString(1276826439)
        Me.GetCompanyLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LookupForm3
        '
        Me.AcceptButton = Me.GetSearchButton
        Me.CancelButton = Me.GetCloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.GetEmptyLabel)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.GetDescriptionBox)
        Me.Controls.Add(Me.GetCompanyCombo)
        Me.Controls.Add(Me.GetResultList)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.GetCodeLabel)
        Me.Controls.Add(Me.GetCompanyLabel)
        Me.Controls.Add(Me.GetDetailGrid)
        Me.Controls.Add(Me.GroupBox2)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1275778444)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275778532)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.GetDetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public HintTip As System.Windows.Forms.ToolTip
    Friend WithEvents CodeBox As NORRARA.Visual.TextBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents GetDescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents GetCompanyCombo As System.Windows.Forms.ComboBox
    Friend WithEvents GetNameColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents GetResultList As NORRARA.Visual.ListView
    Friend WithEvents GetDetailGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents GetEmptyLabel As System.Windows.Forms.Label
    Friend WithEvents GetViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents GetSearchButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents GetCloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents LinkLabel1 As NORRARA.Visual.LinkLabel
    Friend WithEvents GetCodeLabel As System.Windows.Forms.Label
    Friend WithEvents GetCompanyLabel As System.Windows.Forms.Label

End Class
