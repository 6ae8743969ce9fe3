<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PageQueryForm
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

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer. 
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PageQueryForm))
        Me._toolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.PrintButton = New NORRARA.Visual.ButtonVisualizar()
        Me.MonthCombo = New System.Windows.Forms.ComboBox()
        Me.YearCombo = New System.Windows.Forms.ComboBox()
        Me.ResultList = New NORRARA.Visual.ListView()
        Me.PageColumn = New System.Windows.Forms.ColumnHeader()
        Me.DataGrid = New NORRARA.Visual.FlexGrid()
        Me.EmptyLabel = New System.Windows.Forms.Label()
        Me.FilterGroup = New System.Windows.Forms.GroupBox()
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.PageNumberBox = New NORRARA.Visual.TextBox()
        Me.MonthLabel = New System.Windows.Forms.Label()
        Me.ListLabel = New System.Windows.Forms.Label()
        Me.YearLabel = New System.Windows.Forms.Label()
        Me.PageLabel = New System.Windows.Forms.Label()
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FilterGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrintButton
        '
        Me.PrintButton.Location = New System.Drawing.Point(564, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.PrintButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.PrintButton.Name = StringResources.GetCachedString(1276826238)
        Me.PrintButton.TabIndex = 1
        '
        'MonthCombo
        '
        Me.MonthCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MonthCombo.Location = New System.Drawing.Point(105, 115)
        Me.MonthCombo.Name = StringResources.GetCachedString(1276940600)
        Me.MonthCombo.Size = New System.Drawing.Size(139, 21)
        Me.MonthCombo.TabIndex = 5
        '
        'YearCombo
        '
        Me.YearCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.YearCombo.Location = New System.Drawing.Point(105, 3)
        Me.YearCombo.Name = StringResources.GetCachedString(1276826195)
        Me.YearCombo.Size = New System.Drawing.Size(583, 21)
        Me.YearCombo.TabIndex = 1
        '
        'ResultList
        '
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.PageColumn})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(105, 27)
        Me.ResultList.Name = StringResources.GetCachedString(1276826507)
        Me.ResultList.Size = New System.Drawing.Size(583, 82)
        Me.ResultList.TabIndex = 3
        Me.ResultList.View = System.Windows.Forms.View.Details
        '
        'PageColumn
        '
        Me.PageColumn.Text = StringResources.GetCachedString(1276826526)
        Me.PageColumn.Width = 353
        '
        'DataGrid
        '
        Me.DataGrid.AllowMoveRows = False
        Me.DataGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGrid.AutoRedraw = True
        Me.DataGrid.Location = New System.Drawing.Point(6, 142)
        Me.DataGrid.Name = StringResources.GetCachedString(1276644680)
        Me.DataGrid.ShowLineNumbers = True
        Me.DataGrid.Size = New System.Drawing.Size(682, 285)
        Me.DataGrid.TabIndex = 8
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
        Me.EmptyLabel.TabIndex = 9
        Me.EmptyLabel.Text = StringResources.GetCachedString(1276826572)
        Me.EmptyLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FilterGroup
        '
        Me.FilterGroup.Controls.Add(Me.PrintButton)
        Me.FilterGroup.Controls.Add(Me.QueryButton)
        Me.FilterGroup.Controls.Add(Me.CloseButton)
        Me.FilterGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FilterGroup.Location = New System.Drawing.Point(0, 433)
        Me.FilterGroup.Name = StringResources.GetCachedString(1276820286)
        Me.FilterGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.FilterGroup.Size = New System.Drawing.Size(694, 42)
        Me.FilterGroup.TabIndex = 10
        Me.FilterGroup.TabStop = False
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
        'PageNumberBox
        '
        Me.PageNumberBox.Location = New System.Drawing.Point(291, 115)
        Me.PageNumberBox.MaxLength = 4
        Me.PageNumberBox.Name = StringResources.GetCachedString(1277096404)
        Me.PageNumberBox.Size = New System.Drawing.Size(40, 20)
        Me.PageNumberBox.TabIndex = 7
        Me.PageNumberBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'MonthLabel
        '
        Me.MonthLabel.Location = New System.Drawing.Point(57, 115)
        Me.MonthLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.MonthLabel.Name = StringResources.GetCachedString(1276944045)
        Me.MonthLabel.Size = New System.Drawing.Size(43, 19)
        Me.MonthLabel.TabIndex = 4
        Me.MonthLabel.Text = StringResources.GetCachedString(1276933981)
        Me.MonthLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ListLabel
        '
        Me.ListLabel.Location = New System.Drawing.Point(33, 27)
        Me.ListLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ListLabel.Name = StringResources.GetCachedString(1276826385)
        Me.ListLabel.Size = New System.Drawing.Size(67, 19)
        Me.ListLabel.TabIndex = 2
        Me.ListLabel.Text = StringResources.GetCachedString(1276826466)
        Me.ListLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'YearLabel
        '
        Me.YearLabel.Location = New System.Drawing.Point(33, 3)
        Me.YearLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.YearLabel.Name = StringResources.GetCachedString(1276826481)
        Me.YearLabel.Size = New System.Drawing.Size(67, 19)
        Me.YearLabel.TabIndex = 0
        Me.YearLabel.Text = StringResources.GetCachedString(1276826439)
        Me.YearLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PageLabel
        '
        Me.PageLabel.Location = New System.Drawing.Point(249, 115)
        Me.PageLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PageLabel.Name = StringResources.GetCachedString(1277096244)
        Me.PageLabel.Size = New System.Drawing.Size(37, 19)
        Me.PageLabel.TabIndex = 6
        Me.PageLabel.Text = StringResources.GetCachedString(1276846205)
        Me.PageLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PageQueryForm
        '
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.EmptyLabel)
        Me.Controls.Add(Me.DataGrid)
        Me.Controls.Add(Me.MonthCombo)
        Me.Controls.Add(Me.YearCombo)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.FilterGroup)
        Me.Controls.Add(Me.PageNumberBox)
        Me.Controls.Add(Me.MonthLabel)
        Me.Controls.Add(Me.ListLabel)
        Me.Controls.Add(Me.YearLabel)
        Me.Controls.Add(Me.PageLabel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1276180847)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276180805)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FilterGroup.ResumeLayout(False)
        Me.FilterGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public _toolTip As System.Windows.Forms.ToolTip
    Friend WithEvents MonthCombo As System.Windows.Forms.ComboBox
    Friend WithEvents YearCombo As System.Windows.Forms.ComboBox
    Friend WithEvents PageColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents DataGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents EmptyLabel As System.Windows.Forms.Label
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents FilterGroup As System.Windows.Forms.GroupBox
    Friend WithEvents PageNumberBox As NORRARA.Visual.TextBox
    Friend WithEvents MonthLabel As System.Windows.Forms.Label
    Friend WithEvents ListLabel As System.Windows.Forms.Label
    Friend WithEvents YearLabel As System.Windows.Forms.Label
    Friend WithEvents PageLabel As System.Windows.Forms.Label
End Class
