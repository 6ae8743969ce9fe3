<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InquiryForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InquiryForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.SelectedItemName = New System.Windows.Forms.TextBox()
        Me.SecondaryStatus = New System.Windows.Forms.ComboBox()
        Me.Status = New System.Windows.Forms.ComboBox()
        Me.Code = New NORRARA.Visual.TextBox()
        Me.CodeSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CodeName = New System.Windows.Forms.TextBox()
        Me.ReportType = New System.Windows.Forms.ComboBox()
        Me.ToDate = New System.Windows.Forms.DateTimePicker()
        Me.FromDate = New System.Windows.Forms.DateTimePicker()
        Me.SelectionList = New NORRARA.Visual.ListView()
        Me.DescriptionColumn = New System.Windows.Forms.ColumnHeader()
        Me.ResultGrid = New NORRARA.Visual.FlexGrid()
        Me.EmptyMessageLabel = New System.Windows.Forms.Label()
        Me.ActionPanel = New System.Windows.Forms.GroupBox()
        Me.SearchButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.SecondaryCode = New NORRARA.Visual.TextBox()
        Me.SecondaryLink = New NORRARA.Visual.LinkLabel()
        Me.SecondStatusLabel = New System.Windows.Forms.Label()
        Me.PrimaryLink = New NORRARA.Visual.LinkLabel()
        Me.FilterLabel = New System.Windows.Forms.Label()
        Me.BranchLabel = New System.Windows.Forms.Label()
        Me.DateFromLabel = New System.Windows.Forms.Label()
        Me.SecondDateLabel = New System.Windows.Forms.Label()
        Me.SecondFromDate = New System.Windows.Forms.DateTimePicker()
        Me.SecondToDate = New System.Windows.Forms.DateTimePicker()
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
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Location = New System.Drawing.Point(25, 168)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = StringResources.GetCachedString(1276120903)
        Me.StatusLabel.Size = New System.Drawing.Size(77, 13)
        Me.StatusLabel.TabIndex = 12
        Me.StatusLabel.Text = StringResources.GetCachedString(1276120926)
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HelpTips.SetToolTip(Me.StatusLabel, StringResources.GetCachedString(1276260020))
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(188, 142)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = StringResources.GetCachedString(1277031119)
        Me.QuickSearchButton.TabIndex = 10
        Me.QuickSearchButton.TabStop = False
        '
        'SelectedItemName
        '
        Me.SelectedItemName.Location = New System.Drawing.Point(210, 143)
        Me.SelectedItemName.Margin = New System.Windows.Forms.Padding(1)
        Me.SelectedItemName.MaxLength = 0
        Me.SelectedItemName.Name = StringResources.GetCachedString(1277031163)
        Me.SelectedItemName.ReadOnly = True
        Me.SelectedItemName.Size = New System.Drawing.Size(448, 20)
        Me.SelectedItemName.TabIndex = 11
        Me.SelectedItemName.TabStop = False
        '
        'SecondaryStatus
        '
        Me.SecondaryStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SecondaryStatus.Location = New System.Drawing.Point(471, 165)
        Me.SecondaryStatus.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondaryStatus.Name = StringResources.GetCachedString(1276259995)
        Me.SecondaryStatus.Size = New System.Drawing.Size(187, 21)
        Me.SecondaryStatus.TabIndex = 18
        '
        'Status
        '
        Me.Status.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Status.Location = New System.Drawing.Point(105, 165)
        Me.Status.Margin = New System.Windows.Forms.Padding(1)
        Me.Status.Name = StringResources.GetCachedString(1276256952)
        Me.Status.Size = New System.Drawing.Size(166, 21)
        Me.Status.TabIndex = 13
        '
        'Code
        '
        Me.Code.CaracterEspecialPermitir = String.Empty
        Me.Code.Location = New System.Drawing.Point(105, 121)
        Me.Code.Margin = New System.Windows.Forms.Padding(1)
        Me.Code.MaxLength = 10
        Me.Code.Name = StringResources.GetCachedString(1276819789)
        Me.Code.Size = New System.Drawing.Size(82, 20)
        Me.Code.TabIndex = 5
        Me.Code.TipoDados = NORRARA.Visual.TiposDados.Caracter
        '
        'CodeSearchButton
        '
        Me.CodeSearchButton.Location = New System.Drawing.Point(188, 120)
        Me.CodeSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeSearchButton.Name = StringResources.GetCachedString(1276823203)
        Me.CodeSearchButton.TabIndex = 6
        Me.CodeSearchButton.TabStop = False
        '
        'CodeName
        '
        Me.CodeName.Location = New System.Drawing.Point(210, 121)
        Me.CodeName.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeName.MaxLength = 0
        Me.CodeName.Name = StringResources.GetCachedString(1276823226)
        Me.CodeName.ReadOnly = True
        Me.CodeName.Size = New System.Drawing.Size(448, 20)
        Me.CodeName.TabIndex = 7
        Me.CodeName.TabStop = False
        '
        'ReportType
        '
        Me.ReportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ReportType.Location = New System.Drawing.Point(105, 12)
        Me.ReportType.Name = StringResources.GetCachedString(1276826195)
        Me.ReportType.Size = New System.Drawing.Size(577, 21)
        Me.ReportType.TabIndex = 1
        '
        'ToDate
        '
        Me.ToDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.ToDate.Location = New System.Drawing.Point(189, 188)
        Me.ToDate.Margin = New System.Windows.Forms.Padding(1)
        Me.ToDate.Name = StringResources.GetCachedString(1276826548)
        Me.ToDate.Size = New System.Drawing.Size(82, 20)
        Me.ToDate.TabIndex = 16
        '
        'FromDate
        '
        Me.FromDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.FromDate.Location = New System.Drawing.Point(105, 188)
        Me.FromDate.Margin = New System.Windows.Forms.Padding(1)
        Me.FromDate.Name = StringResources.GetCachedString(1276826529)
        Me.FromDate.Size = New System.Drawing.Size(82, 20)
        Me.FromDate.TabIndex = 15
        '
        'SelectionList
        '
        Me.SelectionList.CheckBoxes = True
        Me.SelectionList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.DescriptionColumn})
        Me.SelectionList.FullRowSelect = True
        Me.SelectionList.Location = New System.Drawing.Point(105, 36)
        Me.SelectionList.Name = StringResources.GetCachedString(1276826507)
        Me.SelectionList.Size = New System.Drawing.Size(577, 79)
        Me.SelectionList.TabIndex = 3
        Me.SelectionList.View = System.Windows.Forms.View.Details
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
        Me.ResultGrid.Location = New System.Drawing.Point(6, 212)
        Me.ResultGrid.Name = StringResources.GetCachedString(1276644680)
        Me.ResultGrid.ShowLineNumbers = True
        Me.ResultGrid.Size = New System.Drawing.Size(682, 215)
        Me.ResultGrid.TabIndex = 22
        '
        'EmptyMessageLabel
        '
        Me.EmptyMessageLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyMessageLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyMessageLabel.ForeColor = System.Drawing.Color.Gray
        Me.EmptyMessageLabel.Location = New System.Drawing.Point(141, 291)
        Me.EmptyMessageLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyMessageLabel.Name = StringResources.GetCachedString(1276644651)
        Me.EmptyMessageLabel.Size = New System.Drawing.Size(412, 31)
        Me.EmptyMessageLabel.TabIndex = 23
        Me.EmptyMessageLabel.Text = StringResources.GetCachedString(1276826572)
        Me.EmptyMessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ActionPanel
        '
        Me.ActionPanel.Controls.Add(Me.ViewButton)
        Me.ActionPanel.Controls.Add(Me.SearchButton)
        Me.ActionPanel.Controls.Add(Me.CloseButton)
        Me.ActionPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ActionPanel.Location = New System.Drawing.Point(0, 433)
        Me.ActionPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ActionPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ActionPanel.Size = New System.Drawing.Size(694, 42)
        Me.ActionPanel.TabIndex = 24
        Me.ActionPanel.TabStop = False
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
        'SecondaryCode
        '
        Me.SecondaryCode.CaracterEspecialPermitir = String.Empty
        Me.SecondaryCode.Location = New System.Drawing.Point(105, 143)
        Me.SecondaryCode.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondaryCode.MaxLength = 10
        Me.SecondaryCode.Name = StringResources.GetCachedString(1277030970)
        Me.SecondaryCode.Size = New System.Drawing.Size(82, 20)
        Me.SecondaryCode.TabIndex = 9
        Me.SecondaryCode.TipoDados = NORRARA.Visual.TiposDados.Caracter
        '
        'SecondaryLink
        '
        Me.SecondaryLink.AutoSize = True
        Me.SecondaryLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.SecondaryLink.Location = New System.Drawing.Point(25, 146)
        Me.SecondaryLink.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondaryLink.Name = StringResources.GetCachedString(1277030987)
        Me.SecondaryLink.Size = New System.Drawing.Size(77, 13)
        Me.SecondaryLink.TabIndex = 8
        Me.SecondaryLink.Text = StringResources.GetCachedString(1276908546)
        Me.SecondaryLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SecondStatusLabel
        '
        Me.SecondStatusLabel.AutoSize = True
        Me.SecondStatusLabel.Location = New System.Drawing.Point(356, 168)
        Me.SecondStatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondStatusLabel.Name = StringResources.GetCachedString(1276260083)
        Me.SecondStatusLabel.Size = New System.Drawing.Size(114, 13)
        Me.SecondStatusLabel.TabIndex = 17
        Me.SecondStatusLabel.Text = StringResources.GetCachedString(1276121561)
        Me.SecondStatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PrimaryLink
        '
        Me.PrimaryLink.AutoSize = True
        Me.PrimaryLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.PrimaryLink.Location = New System.Drawing.Point(63, 124)
        Me.PrimaryLink.Margin = New System.Windows.Forms.Padding(0)
        Me.PrimaryLink.Name = StringResources.GetCachedString(1276823151)
        Me.PrimaryLink.Size = New System.Drawing.Size(39, 13)
        Me.PrimaryLink.TabIndex = 4
        Me.PrimaryLink.Text = StringResources.GetCachedString(1276829666)
        Me.PrimaryLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FilterLabel
        '
        Me.FilterLabel.AutoSize = True
        Me.FilterLabel.Location = New System.Drawing.Point(38, 36)
        Me.FilterLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterLabel.Name = StringResources.GetCachedString(1276826385)
        Me.FilterLabel.Size = New System.Drawing.Size(64, 13)
        Me.FilterLabel.TabIndex = 2
        Me.FilterLabel.Text = StringResources.GetCachedString(1276826466)
        Me.FilterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BranchLabel
        '
        Me.BranchLabel.AutoSize = True
        Me.BranchLabel.Location = New System.Drawing.Point(54, 15)
        Me.BranchLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.BranchLabel.Name = StringResources.GetCachedString(1276826481)
        Me.BranchLabel.Size = New System.Drawing.Size(48, 13)
        Me.BranchLabel.TabIndex = 0
        Me.BranchLabel.Text = StringResources.GetCachedString(1276826439)
        Me.BranchLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DateFromLabel
        '
        Me.DateFromLabel.AutoSize = True
        Me.DateFromLabel.Location = New System.Drawing.Point(34, 192)
        Me.DateFromLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateFromLabel.Name = StringResources.GetCachedString(1276822351)
        Me.DateFromLabel.Size = New System.Drawing.Size(68, 13)
        Me.DateFromLabel.TabIndex = 14
        Me.DateFromLabel.Text = StringResources.GetCachedString(1276826429)
        Me.DateFromLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SecondDateLabel
        '
        Me.SecondDateLabel.AutoSize = True
        Me.SecondDateLabel.Location = New System.Drawing.Point(383, 192)
        Me.SecondDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondDateLabel.Name = StringResources.GetCachedString(1276822273)
        Me.SecondDateLabel.Size = New System.Drawing.Size(87, 13)
        Me.SecondDateLabel.TabIndex = 19
        Me.SecondDateLabel.Text = StringResources.GetCachedString(1276829578)
        Me.SecondDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SecondFromDate
        '
        Me.SecondFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.SecondFromDate.Location = New System.Drawing.Point(471, 188)
        Me.SecondFromDate.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondFromDate.Name = StringResources.GetCachedString(1276260043)
        Me.SecondFromDate.Size = New System.Drawing.Size(82, 20)
        Me.SecondFromDate.TabIndex = 20
        '
        'SecondToDate
        '
        Me.SecondToDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.SecondToDate.Location = New System.Drawing.Point(555, 188)
        Me.SecondToDate.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondToDate.Name = StringResources.GetCachedString(1276259874)
        Me.SecondToDate.Size = New System.Drawing.Size(82, 20)
        Me.SecondToDate.TabIndex = 21
        '
        'InquiryForm
        '
        Me.AcceptButton = Me.SearchButton
        Me.AutoSize = True
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.SecondToDate)
        Me.Controls.Add(Me.SecondFromDate)
        Me.Controls.Add(Me.SecondDateLabel)
        Me.Controls.Add(Me.EmptyMessageLabel)
        Me.Controls.Add(Me.ResultGrid)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.SelectedItemName)
        Me.Controls.Add(Me.SecondaryStatus)
        Me.Controls.Add(Me.Status)
        Me.Controls.Add(Me.Code)
        Me.Controls.Add(Me.CodeSearchButton)
        Me.Controls.Add(Me.CodeName)
        Me.Controls.Add(Me.ReportType)
        Me.Controls.Add(Me.ToDate)
        Me.Controls.Add(Me.FromDate)
        Me.Controls.Add(Me.SelectionList)
        Me.Controls.Add(Me.ActionPanel)
        Me.Controls.Add(Me.SecondaryCode)
        Me.Controls.Add(Me.SecondaryLink)
        Me.Controls.Add(Me.SecondStatusLabel)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.PrimaryLink)
        Me.Controls.Add(Me.DateFromLabel)
        Me.Controls.Add(Me.FilterLabel)
        Me.Controls.Add(Me.BranchLabel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1276259893)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276259858)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ActionPanel.ResumeLayout(False)
        Me.ActionPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public HelpTips As System.Windows.Forms.ToolTip
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SelectedItemName As System.Windows.Forms.TextBox
    Friend WithEvents SecondaryStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Status As System.Windows.Forms.ComboBox
    Friend WithEvents Code As NORRARA.Visual.TextBox
    Friend WithEvents CodeSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeName As System.Windows.Forms.TextBox
    Friend WithEvents ReportType As System.Windows.Forms.ComboBox
    Friend WithEvents ToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents FromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents DescriptionColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents SelectionList As NORRARA.Visual.ListView
    Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents EmptyMessageLabel As System.Windows.Forms.Label
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ActionPanel As System.Windows.Forms.GroupBox
    Friend WithEvents SecondaryCode As NORRARA.Visual.TextBox
    Friend WithEvents SecondaryLink As NORRARA.Visual.LinkLabel
    Friend WithEvents SecondStatusLabel As System.Windows.Forms.Label
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents PrimaryLink As NORRARA.Visual.LinkLabel
    Friend WithEvents FilterLabel As System.Windows.Forms.Label
    Friend WithEvents BranchLabel As System.Windows.Forms.Label
    Friend WithEvents DateFromLabel As System.Windows.Forms.Label
    Friend WithEvents SecondDateLabel As System.Windows.Forms.Label
    Friend WithEvents SecondFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents SecondToDate As System.Windows.Forms.DateTimePicker
End Class
