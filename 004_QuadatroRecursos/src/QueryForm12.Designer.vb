<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueryForm12
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Public Hints As System.Windows.Forms.ToolTip
    Friend WithEvents cmbBuscas As System.Windows.Forms.ComboBox
    Friend WithEvents txtBuscas As System.Windows.Forms.TextBox
    Friend WithEvents TextColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents EmptyMessageLabel As System.Windows.Forms.Label
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents ListLabel As System.Windows.Forms.Label
    Friend WithEvents ComboLabel As System.Windows.Forms.Label
    Friend WithEvents SearchLabel As System.Windows.Forms.Label
    Friend WithEvents ReportGrid As NORRARA.Visual.FlexGrid

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryForm12))
        Me.Hints = New System.Windows.Forms.ToolTip(Me.components)
        Me.PreviewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.cmbBuscas = New System.Windows.Forms.ComboBox()
        Me.txtBuscas = New System.Windows.Forms.TextBox()
        Me.ResultList = New NORRARA.Visual.ListView()
        Me.TextColumn = New System.Windows.Forms.ColumnHeader()
        Me.EmptyMessageLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.SearchButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.ListLabel = New System.Windows.Forms.Label()
        Me.ComboLabel = New System.Windows.Forms.Label()
        Me.SearchLabel = New System.Windows.Forms.Label()
        Me.ReportGrid = New NORRARA.Visual.FlexGrid()
        Me.ButtonPanel.SuspendLayout()
        CType(Me.ReportGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.PreviewButton.Location = New System.Drawing.Point(564, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.PreviewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.PreviewButton.Name = StringResources.GetCachedString(1276826238)
        Me.PreviewButton.TabIndex = 1
        Me.cmbBuscas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBuscas.Location = New System.Drawing.Point(105, 6)
        Me.cmbBuscas.Name = StringResources.GetCachedString(1276826195)
        Me.cmbBuscas.Size = New System.Drawing.Size(583, 21)
        Me.cmbBuscas.TabIndex = 1
        Me.txtBuscas.Location = New System.Drawing.Point(105, 115)
        Me.txtBuscas.MaxLength = 40
        Me.txtBuscas.Name = StringResources.GetCachedString(1276819506)
        Me.txtBuscas.Size = New System.Drawing.Size(427, 20)
        Me.txtBuscas.TabIndex = 5
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.TextColumn})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(105, 30)
        Me.ResultList.Name = StringResources.GetCachedString(1276826507)
        Me.ResultList.Size = New System.Drawing.Size(583, 79)
        Me.ResultList.TabIndex = 3
        Me.ResultList.View = System.Windows.Forms.View.Details
        Me.TextColumn.Text = StringResources.GetCachedString(1276826526)
        Me.TextColumn.Width = 353
        Me.EmptyMessageLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyMessageLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyMessageLabel.ForeColor = System.Drawing.Color.Gray
        Me.EmptyMessageLabel.Location = New System.Drawing.Point(141, 261)
        Me.EmptyMessageLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyMessageLabel.Name = StringResources.GetCachedString(1276644651)
        Me.EmptyMessageLabel.Size = New System.Drawing.Size(412, 31)
        Me.EmptyMessageLabel.TabIndex = 7
        Me.EmptyMessageLabel.Text = StringResources.GetCachedString(1276826572)
        Me.EmptyMessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonPanel.Controls.Add(Me.PreviewButton)
        Me.ButtonPanel.Controls.Add(Me.SearchButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.ButtonPanel.TabIndex = 8
        Me.ButtonPanel.TabStop = False
        Me.SearchButton.Location = New System.Drawing.Point(500, 12)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SearchButton.Name = StringResources.GetCachedString(1276644028)
        Me.SearchButton.TabIndex = 0
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(628, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 2
        Me.ListLabel.Location = New System.Drawing.Point(33, 30)
        Me.ListLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ListLabel.Name = StringResources.GetCachedString(1276826385)
        Me.ListLabel.Size = New System.Drawing.Size(67, 19)
        Me.ListLabel.TabIndex = 2
        Me.ListLabel.Text = StringResources.GetCachedString(1276826466)
        Me.ListLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ComboLabel.Location = New System.Drawing.Point(33, 6)
        Me.ComboLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboLabel.Name = StringResources.GetCachedString(1276826481)
        Me.ComboLabel.Size = New System.Drawing.Size(67, 19)
        Me.ComboLabel.TabIndex = 0
        Me.ComboLabel.Text = StringResources.GetCachedString(1276826439)
        Me.ComboLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.SearchLabel.Location = New System.Drawing.Point(27, 118)
        Me.SearchLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchLabel.Name = StringResources.GetCachedString(1276819582)
        Me.SearchLabel.Size = New System.Drawing.Size(73, 19)
        Me.SearchLabel.TabIndex = 4
        Me.SearchLabel.Text = StringResources.GetCachedString(1276819533)
        Me.SearchLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ReportGrid.AllowMoveRows = False
        Me.ReportGrid.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ReportGrid.AutoRedraw = True
        Me.ReportGrid.Location = New System.Drawing.Point(6, 141)
        Me.ReportGrid.Name = StringResources.GetCachedString(1276644680)
        Me.ReportGrid.ShowLineNumbers = True
        Me.ReportGrid.Size = New System.Drawing.Size(682, 286)
        Me.ReportGrid.TabIndex = 6
        Me.AcceptButton = Me.SearchButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.cmbBuscas)
        Me.Controls.Add(Me.EmptyMessageLabel)
        Me.Controls.Add(Me.txtBuscas)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.ListLabel)
        Me.Controls.Add(Me.ComboLabel)
        Me.Controls.Add(Me.SearchLabel)
        Me.Controls.Add(Me.ReportGrid)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = StringResources.GetCachedString(1275624686)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275624646)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        CType(Me.ReportGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region
End Class
