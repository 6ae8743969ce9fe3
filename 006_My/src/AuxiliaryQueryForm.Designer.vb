<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AuxiliaryQueryForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal e As Boolean)
        If e Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(e)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public HelpToolTip As System.Windows.Forms.ToolTip
    Public WithEvents NameFilterBox As System.Windows.Forms.TextBox
    Public WithEvents CodeFilterBox As System.Windows.Forms.TextBox
    Public WithEvents ValueFilterBox As System.Windows.Forms.TextBox
    Public WithEvents ReportTypeCombo As System.Windows.Forms.ComboBox
    Public WithEvents SearchTextBox As System.Windows.Forms.TextBox
    Public WithEvents NameColumn As System.Windows.Forms.ColumnHeader
    Public WithEvents SelectionList As NORRARA.Visual.WinForms.ListView
    Public WithEvents ResultGrid As NORRARA.Visual.WinForms.Grid.FlexGrid
    Public WithEvents StatusLabel As System.Windows.Forms.Label
    Public WithEvents PreviewButton As NORRARA.Visual.WinForms.ButtonVisualizar
    Public WithEvents QueryButton As NORRARA.Visual.WinForms.ButtonConsultar
    Public WithEvents CloseButton As NORRARA.Visual.WinForms.ButtonFechar
    Public WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Public WithEvents NameFilterLabel As System.Windows.Forms.Label
    Public WithEvents CodeFilterLabel As System.Windows.Forms.Label
    Public WithEvents ValueFilterLabel As System.Windows.Forms.Label
    Public WithEvents SelectionLabel As System.Windows.Forms.Label
    Public WithEvents ReportTypeLabel As System.Windows.Forms.Label
    Public WithEvents SearchLabel As System.Windows.Forms.Label
    Public WithEvents MaxDigitsBox As NORRARA.Visual.WinForms.TextBox
    Public WithEvents MaxDigitsLabel As System.Windows.Forms.Label
    Public WithEvents StatusCombo As System.Windows.Forms.ComboBox
    Public WithEvents StatusFilterLabel As System.Windows.Forms.Label
#End Region
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AuxiliaryQueryForm))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.PreviewButton = New NORRARA.Visual.WinForms.ButtonVisualizar()
        Me.SearchLabel = New System.Windows.Forms.Label()
        Me.NameFilterBox = New System.Windows.Forms.TextBox()
        Me.CodeFilterBox = New System.Windows.Forms.TextBox()
        Me.ValueFilterBox = New System.Windows.Forms.TextBox()
        Me.ReportTypeCombo = New System.Windows.Forms.ComboBox()
        Me.SearchTextBox = New System.Windows.Forms.TextBox()
        Me.SelectionList = New NORRARA.Visual.WinForms.ListView()
        Me.NameColumn = New System.Windows.Forms.ColumnHeader()
        Me.ResultGrid = New NORRARA.Visual.WinForms.Grid.FlexGrid()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.QueryButton = New NORRARA.Visual.WinForms.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.WinForms.ButtonFechar()
        Me.NameFilterLabel = New System.Windows.Forms.Label()
        Me.CodeFilterLabel = New System.Windows.Forms.Label()
        Me.ValueFilterLabel = New System.Windows.Forms.Label()
        Me.SelectionLabel = New System.Windows.Forms.Label()
        Me.ReportTypeLabel = New System.Windows.Forms.Label()
        Me.MaxDigitsBox = New NORRARA.Visual.WinForms.TextBox()
        Me.MaxDigitsLabel = New System.Windows.Forms.Label()
        Me.StatusCombo = New System.Windows.Forms.ComboBox()
        Me.StatusFilterLabel = New System.Windows.Forms.Label()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'PreviewButton
        '
        Me.PreviewButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PreviewButton.AutoSize = True
        Me.PreviewButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PreviewButton.BackColor = System.Drawing.SystemColors.Control
        Me.PreviewButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.PreviewButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PreviewButton.Location = New System.Drawing.Point(564, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.PreviewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.PreviewButton.Name = ResourceStrings.Lookup(735057229)
        Me.PreviewButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PreviewButton.Size = New System.Drawing.Size(61, 24)
        Me.PreviewButton.TabIndex = 1
        Me.PreviewButton.Text = ResourceStrings.Lookup(735057206)
        Me.HelpToolTip.SetToolTip(Me.PreviewButton, ResourceStrings.Lookup(735057188))
        Me.PreviewButton.UseVisualStyleBackColor = False
        '
        'SearchLabel
        '
        Me.SearchLabel.AutoSize = True
        Me.SearchLabel.BackColor = System.Drawing.SystemColors.Control
        Me.SearchLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.SearchLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SearchLabel.Location = New System.Drawing.Point(22, 124)
        Me.SearchLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchLabel.Name = ResourceStrings.Lookup(735067538)
        Me.SearchLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SearchLabel.Size = New System.Drawing.Size(80, 13)
        Me.SearchLabel.TabIndex = 4
        Me.SearchLabel.Text = ResourceStrings.Lookup(735112184)
        Me.SearchLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HelpToolTip.SetToolTip(Me.SearchLabel, ResourceStrings.Lookup(735112164))
        '
        'NameFilterBox
        '
        Me.NameFilterBox.AcceptsReturn = True
        Me.NameFilterBox.BackColor = System.Drawing.SystemColors.Window
        Me.NameFilterBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NameFilterBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NameFilterBox.Location = New System.Drawing.Point(453, 121)
        Me.NameFilterBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NameFilterBox.MaxLength = 40
        Me.NameFilterBox.Name = ResourceStrings.Lookup(735112123)
        Me.NameFilterBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NameFilterBox.Size = New System.Drawing.Size(235, 20)
        Me.NameFilterBox.TabIndex = 13
        '
        'CodeFilterBox
        '
        Me.CodeFilterBox.AcceptsReturn = True
        Me.CodeFilterBox.BackColor = System.Drawing.SystemColors.Window
        Me.CodeFilterBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CodeFilterBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CodeFilterBox.Location = New System.Drawing.Point(105, 143)
        Me.CodeFilterBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeFilterBox.MaxLength = 30
        Me.CodeFilterBox.Name = ResourceStrings.Lookup(735112108)
        Me.CodeFilterBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CodeFilterBox.Size = New System.Drawing.Size(238, 20)
        Me.CodeFilterBox.TabIndex = 7
        '
        'ValueFilterBox
        '
        Me.ValueFilterBox.AcceptsReturn = True
        Me.ValueFilterBox.BackColor = System.Drawing.SystemColors.Window
        Me.ValueFilterBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ValueFilterBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ValueFilterBox.Location = New System.Drawing.Point(453, 143)
        Me.ValueFilterBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ValueFilterBox.MaxLength = 20
        Me.ValueFilterBox.Name = ResourceStrings.Lookup(735112092)
        Me.ValueFilterBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ValueFilterBox.Size = New System.Drawing.Size(235, 20)
        Me.ValueFilterBox.TabIndex = 15
        '
        'ReportTypeCombo
        '
        Me.ReportTypeCombo.BackColor = System.Drawing.SystemColors.Window
        Me.ReportTypeCombo.Cursor = System.Windows.Forms.Cursors.Default
        Me.ReportTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ReportTypeCombo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ReportTypeCombo.Location = New System.Drawing.Point(105, 12)
        Me.ReportTypeCombo.Name = ResourceStrings.Lookup(735057544)
        Me.ReportTypeCombo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ReportTypeCombo.Size = New System.Drawing.Size(583, 21)
        Me.ReportTypeCombo.TabIndex = 1
        '
        'SearchTextBox
        '
        Me.SearchTextBox.AcceptsReturn = True
        Me.SearchTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.SearchTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SearchTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SearchTextBox.Location = New System.Drawing.Point(105, 121)
        Me.SearchTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SearchTextBox.MaxLength = 40
        Me.SearchTextBox.Name = ResourceStrings.Lookup(735067632)
        Me.SearchTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SearchTextBox.Size = New System.Drawing.Size(301, 20)
        Me.SearchTextBox.TabIndex = 5
        '
        'SelectionList
        '
        Me.SelectionList.BackColor = System.Drawing.SystemColors.Window
        Me.SelectionList.CheckBoxes = True
        Me.SelectionList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.NameColumn})
        Me.SelectionList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SelectionList.FullRowSelect = True
        Me.SelectionList.HideSelection = False
        Me.SelectionList.Location = New System.Drawing.Point(105, 36)
        Me.SelectionList.MultiSelect = False
        Me.SelectionList.Name = ResourceStrings.Lookup(735057526)
        Me.SelectionList.Size = New System.Drawing.Size(583, 79)
        Me.SelectionList.TabIndex = 3
        Me.SelectionList.UseCompatibleStateImageBehavior = False
        Me.SelectionList.View = System.Windows.Forms.View.Details
        '
        'NameColumn
        '
        Me.NameColumn.Text = ResourceStrings.Lookup(735057509)
        Me.NameColumn.Width = 353
        '
        'ResultGrid
        '
        Me.ResultGrid.AllowMoveRows = False
        Me.ResultGrid.AllowSortColumns = False
        Me.ResultGrid.AllowUserToResizeRows = False
        Me.ResultGrid.AlternateBackColor1 = System.Drawing.SystemColors.Window
        Me.ResultGrid.AlternateBackColor2 = System.Drawing.Color.Empty
        Me.ResultGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.ResultGrid.BackgroundColor = System.Drawing.Color.White
        Me.ResultGrid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.ResultGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.ResultGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font(ResourceStrings.Lookup(735063182), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ResultGrid.DefaultCellStyle = DataGridViewCellStyle1
        Me.ResultGrid.GridColor = System.Drawing.SystemColors.ControlLight
        Me.ResultGrid.Location = New System.Drawing.Point(6, 193)
        Me.ResultGrid.LockChangeEvent = False
        Me.ResultGrid.MultiSelect = False
        Me.ResultGrid.Name = ResourceStrings.Lookup(735078762)
        Me.ResultGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font(ResourceStrings.Lookup(735063182), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.GrayText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ResultGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.ResultGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.ResultGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.ResultGrid.ShowLineNumbers = True
        Me.ResultGrid.Size = New System.Drawing.Size(682, 237)
        Me.ResultGrid.StandardTab = True
        Me.ResultGrid.TabIndex = 16
        '
        'StatusLabel
        '
        Me.StatusLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.StatusLabel.BackColor = System.Drawing.SystemColors.Control
        Me.StatusLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.StatusLabel.Font = New System.Drawing.Font(ResourceStrings.Lookup(735063182), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.Gray
        Me.StatusLabel.Location = New System.Drawing.Point(141, 285)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = ResourceStrings.Lookup(735078861)
        Me.StatusLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StatusLabel.Size = New System.Drawing.Size(412, 31)
        Me.StatusLabel.TabIndex = 17
        Me.StatusLabel.Text = ResourceStrings.Lookup(735057595)
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonPanel
        '
        Me.ButtonPanel.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonPanel.Controls.Add(Me.PreviewButton)
        Me.ButtonPanel.Controls.Add(Me.QueryButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = ResourceStrings.Lookup(735073837)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.ButtonPanel.TabIndex = 18
        Me.ButtonPanel.TabStop = False
        '
        'QueryButton
        '
        Me.QueryButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.QueryButton.AutoSize = True
        Me.QueryButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.QueryButton.BackColor = System.Drawing.SystemColors.Control
        Me.QueryButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.QueryButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.QueryButton.Location = New System.Drawing.Point(500, 12)
        Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.QueryButton.Name = ResourceStrings.Lookup(735078710)
        Me.QueryButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.QueryButton.Size = New System.Drawing.Size(61, 24)
        Me.QueryButton.TabIndex = 0
        Me.QueryButton.Text = ResourceStrings.Lookup(735057484)
        Me.QueryButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.AutoSize = True
        Me.CloseButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CloseButton.BackColor = System.Drawing.SystemColors.Control
        Me.CloseButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CloseButton.Location = New System.Drawing.Point(628, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = ResourceStrings.Lookup(735067568)
        Me.CloseButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CloseButton.Size = New System.Drawing.Size(60, 24)
        Me.CloseButton.TabIndex = 2
        Me.CloseButton.Text = ResourceStrings.Lookup(735066670)
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'NameFilterLabel
        '
        Me.NameFilterLabel.AutoSize = True
        Me.NameFilterLabel.BackColor = System.Drawing.SystemColors.Control
        Me.NameFilterLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.NameFilterLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NameFilterLabel.Location = New System.Drawing.Point(423, 124)
        Me.NameFilterLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NameFilterLabel.Name = ResourceStrings.Lookup(735112076)
        Me.NameFilterLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NameFilterLabel.Size = New System.Drawing.Size(27, 13)
        Me.NameFilterLabel.TabIndex = 12
        Me.NameFilterLabel.Text = ResourceStrings.Lookup(735069505)
        Me.NameFilterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeFilterLabel
        '
        Me.CodeFilterLabel.AutoSize = True
        Me.CodeFilterLabel.BackColor = System.Drawing.SystemColors.Control
        Me.CodeFilterLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CodeFilterLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CodeFilterLabel.Location = New System.Drawing.Point(62, 146)
        Me.CodeFilterLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeFilterLabel.Name = ResourceStrings.Lookup(735112065)
        Me.CodeFilterLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CodeFilterLabel.Size = New System.Drawing.Size(40, 13)
        Me.CodeFilterLabel.TabIndex = 6
        Me.CodeFilterLabel.Text = ResourceStrings.Lookup(735069931)
        Me.CodeFilterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ValueFilterLabel
        '
        Me.ValueFilterLabel.AutoSize = True
        Me.ValueFilterLabel.BackColor = System.Drawing.SystemColors.Control
        Me.ValueFilterLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ValueFilterLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ValueFilterLabel.Location = New System.Drawing.Point(416, 146)
        Me.ValueFilterLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ValueFilterLabel.Name = ResourceStrings.Lookup(735112049)
        Me.ValueFilterLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ValueFilterLabel.Size = New System.Drawing.Size(34, 13)
        Me.ValueFilterLabel.TabIndex = 14
        Me.ValueFilterLabel.Text = ResourceStrings.Lookup(735069446)
        Me.ValueFilterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SelectionLabel
        '
        Me.SelectionLabel.AutoSize = True
        Me.SelectionLabel.BackColor = System.Drawing.SystemColors.Control
        Me.SelectionLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.SelectionLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SelectionLabel.Location = New System.Drawing.Point(38, 36)
        Me.SelectionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SelectionLabel.Name = ResourceStrings.Lookup(735059906)
        Me.SelectionLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SelectionLabel.Size = New System.Drawing.Size(64, 13)
        Me.SelectionLabel.TabIndex = 2
        Me.SelectionLabel.Text = ResourceStrings.Lookup(735057469)
        Me.SelectionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportTypeLabel
        '
        Me.ReportTypeLabel.AutoSize = True
        Me.ReportTypeLabel.BackColor = System.Drawing.SystemColors.Control
        Me.ReportTypeLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ReportTypeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ReportTypeLabel.Location = New System.Drawing.Point(54, 15)
        Me.ReportTypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportTypeLabel.Name = ResourceStrings.Lookup(735057448)
        Me.ReportTypeLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ReportTypeLabel.Size = New System.Drawing.Size(48, 13)
        Me.ReportTypeLabel.TabIndex = 0
        Me.ReportTypeLabel.Text = ResourceStrings.Lookup(735057430)
        Me.ReportTypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MaxDigitsBox
        '
        Me.MaxDigitsBox.CaracterEspecialPermitir = String.Empty
        Me.MaxDigitsBox.Location = New System.Drawing.Point(368, 143)
        Me.MaxDigitsBox.Margin = New System.Windows.Forms.Padding(1)
        Me.MaxDigitsBox.MaxLength = 2
        Me.MaxDigitsBox.Name = ResourceStrings.Lookup(735112033)
        Me.MaxDigitsBox.Size = New System.Drawing.Size(38, 20)
        Me.MaxDigitsBox.TabIndex = 11
        Me.MaxDigitsBox.TipoDados = NORRARA.Visual.WinForms.TiposDadosForms.Numerico
        '
        'MaxDigitsLabel
        '
        Me.MaxDigitsLabel.AutoSize = True
        Me.MaxDigitsLabel.BackColor = System.Drawing.SystemColors.Control
        Me.MaxDigitsLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.MaxDigitsLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MaxDigitsLabel.Location = New System.Drawing.Point(344, 146)
        Me.MaxDigitsLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.MaxDigitsLabel.Name = ResourceStrings.Lookup(735112021)
        Me.MaxDigitsLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MaxDigitsLabel.Size = New System.Drawing.Size(21, 13)
        Me.MaxDigitsLabel.TabIndex = 10
        Me.MaxDigitsLabel.Text = ResourceStrings.Lookup(735069904)
        Me.MaxDigitsLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StatusCombo
        '
        Me.StatusCombo.BackColor = System.Drawing.SystemColors.Window
        Me.StatusCombo.Cursor = System.Windows.Forms.Cursors.Default
        Me.StatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusCombo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.StatusCombo.Location = New System.Drawing.Point(105, 168)
        Me.StatusCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.StatusCombo.Name = ResourceStrings.Lookup(735112009)
        Me.StatusCombo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StatusCombo.Size = New System.Drawing.Size(166, 21)
        Me.StatusCombo.TabIndex = 9
        '
        'StatusFilterLabel
        '
        Me.StatusFilterLabel.AutoSize = True
        Me.StatusFilterLabel.BackColor = System.Drawing.SystemColors.Control
        Me.StatusFilterLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.StatusFilterLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StatusFilterLabel.Location = New System.Drawing.Point(53, 171)
        Me.StatusFilterLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusFilterLabel.Name = ResourceStrings.Lookup(735111991)
        Me.StatusFilterLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StatusFilterLabel.Size = New System.Drawing.Size(49, 13)
        Me.StatusFilterLabel.TabIndex = 8
        Me.StatusFilterLabel.Text = ResourceStrings.Lookup(735111973)
        Me.StatusFilterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AuxiliaryQueryForm
        '
        Me.AcceptButton = Me.QueryButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.StatusCombo)
        Me.Controls.Add(Me.StatusFilterLabel)
        Me.Controls.Add(Me.MaxDigitsBox)
        Me.Controls.Add(Me.MaxDigitsLabel)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.ResultGrid)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.CodeFilterBox)
        Me.Controls.Add(Me.ValueFilterBox)
        Me.Controls.Add(Me.NameFilterBox)
        Me.Controls.Add(Me.SearchTextBox)
        Me.Controls.Add(Me.ReportTypeCombo)
        Me.Controls.Add(Me.SelectionList)
        Me.Controls.Add(Me.NameFilterLabel)
        Me.Controls.Add(Me.CodeFilterLabel)
        Me.Controls.Add(Me.ValueFilterLabel)
        Me.Controls.Add(Me.SelectionLabel)
        Me.Controls.Add(Me.ReportTypeLabel)
        Me.Controls.Add(Me.SearchLabel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject(ResourceStrings.Lookup(735074273)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = ResourceStrings.Lookup(735111956)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ResourceStrings.Lookup(735110397)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
