Imports NORRARA

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueryPreviewForm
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

    Public Tips As System.Windows.Forms.ToolTip
    Friend WithEvents ReportList As Visual.ListView
    Friend WithEvents ModeSelector As System.Windows.Forms.ComboBox
    Friend WithEvents SearchBox As System.Windows.Forms.TextBox
    Friend WithEvents NameColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents DataGrid As Visual.FlexGrid
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents PreviewButton As Visual.ButtonVisualizar
    Friend WithEvents QueryButton As Visual.ButtonConsultar
    Friend WithEvents CloseButton As Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents ListLabel As System.Windows.Forms.Label
    Friend WithEvents ModeLabel As System.Windows.Forms.Label
    Friend WithEvents SearchLabel As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryPreviewForm))
        Me.Tips = New System.Windows.Forms.ToolTip(Me.components)
        Me.PreviewButton = New Visual.ButtonVisualizar()
        Me.ModeSelector = New System.Windows.Forms.ComboBox()
        Me.SearchBox = New System.Windows.Forms.TextBox()
        Me.ReportList = New Visual.ListView()
        Me.NameColumn = New System.Windows.Forms.ColumnHeader()
        Me.DataGrid = New Visual.FlexGrid()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.QueryButton = New Visual.ButtonConsultar()
        Me.CloseButton = New Visual.ButtonFechar()
        Me.ListLabel = New System.Windows.Forms.Label()
        Me.ModeLabel = New System.Windows.Forms.Label()
        Me.SearchLabel = New System.Windows.Forms.Label()
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'PreviewButton
        '
        Me.PreviewButton.Location = New System.Drawing.Point(564, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.PreviewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.PreviewButton.Name = "PreviewButton"
        Me.PreviewButton.TabIndex = 1
        '
        'ModeSelector
        '
        Me.ModeSelector.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ModeSelector.Location = New System.Drawing.Point(105, 3)
        Me.ModeSelector.Name = "ModeSelector"
        Me.ModeSelector.Size = New System.Drawing.Size(583, 21)
        Me.ModeSelector.TabIndex = 1
        '
        'SearchBox
        '
        Me.SearchBox.Location = New System.Drawing.Point(105, 115)
        Me.SearchBox.MaxLength = 40
        Me.SearchBox.Name = "SearchBox"
        Me.SearchBox.Size = New System.Drawing.Size(427, 20)
        Me.SearchBox.TabIndex = 5
        '
        'ReportList
        '
        Me.ReportList.CheckBoxes = True
        Me.ReportList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.NameColumn})
        Me.ReportList.FullRowSelect = True
        Me.ReportList.Location = New System.Drawing.Point(105, 27)
        Me.ReportList.Name = "ReportList"
        Me.ReportList.Size = New System.Drawing.Size(583, 82)
        Me.ReportList.TabIndex = 3
        Me.ReportList.View = System.Windows.Forms.View.Details
        '
        'NameColumn
        '
        Me.NameColumn.Text = "Descrição"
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
        Me.DataGrid.Name = "DataGrid"
        Me.DataGrid.ShowLineNumbers = True
        Me.DataGrid.Size = New System.Drawing.Size(682, 286)
        Me.DataGrid.TabIndex = 6
        '
        'StatusLabel
        '
        Me.StatusLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.StatusLabel.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.StatusLabel.Location = New System.Drawing.Point(141, 269)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(412, 31)
        Me.StatusLabel.TabIndex = 7
        Me.StatusLabel.Text = "Nenhum documento localizado"
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.PreviewButton)
        Me.ButtonPanel.Controls.Add(Me.QueryButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.ButtonPanel.TabIndex = 8
        Me.ButtonPanel.TabStop = False
        '
        'QueryButton
        '
        Me.QueryButton.Location = New System.Drawing.Point(500, 12)
        Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.QueryButton.Name = "QueryButton"
        Me.QueryButton.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(628, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.TabIndex = 2
        '
        'ListLabel
        '
        Me.ListLabel.Location = New System.Drawing.Point(33, 27)
        Me.ListLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ListLabel.Name = "ListLabel"
        Me.ListLabel.Size = New System.Drawing.Size(67, 19)
        Me.ListLabel.TabIndex = 2
        Me.ListLabel.Text = "Telefone:"
        Me.ListLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ModeLabel
        '
        Me.ModeLabel.Location = New System.Drawing.Point(33, 3)
        Me.ModeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ModeLabel.Name = "ModeLabel"
        Me.ModeLabel.Size = New System.Drawing.Size(67, 19)
        Me.ModeLabel.TabIndex = 0
        Me.ModeLabel.Text = "Profissão:"
        Me.ModeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SearchLabel
        '
        Me.SearchLabel.Location = New System.Drawing.Point(27, 118)
        Me.SearchLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchLabel.Name = "SearchLabel"
        Me.SearchLabel.Size = New System.Drawing.Size(73, 19)
        Me.SearchLabel.TabIndex = 4
        Me.SearchLabel.Text = "Documento:"
        Me.SearchLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'QueryPreviewForm
        '
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.DataGrid)
        Me.Controls.Add(Me.ModeSelector)
        Me.Controls.Add(Me.SearchBox)
        Me.Controls.Add(Me.ReportList)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.ListLabel)
        Me.Controls.Add(Me.ModeLabel)
        Me.Controls.Add(Me.SearchLabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "QueryPreviewForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relação de contratos por dependentes"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
