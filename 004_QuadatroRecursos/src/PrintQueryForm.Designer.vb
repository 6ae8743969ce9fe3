<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class PrintQueryForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Public HelpTips As System.Windows.Forms.ToolTip
    Friend WithEvents RightNameBox As System.Windows.Forms.TextBox
    Friend WithEvents DateBox As NORRARA.Visual.TextBox
    Friend WithEvents FinalValueBox As System.Windows.Forms.TextBox
    Friend WithEvents InitialValueBox As System.Windows.Forms.TextBox
    Friend WithEvents PeriodCombo As System.Windows.Forms.ComboBox
    Friend WithEvents LeftNameBox As System.Windows.Forms.TextBox
    Friend WithEvents ResultColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents ReportGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ActionPanel As System.Windows.Forms.GroupBox
    Friend WithEvents RightNameLabel As System.Windows.Forms.Label
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents FinalValueLabel As System.Windows.Forms.Label
    Friend WithEvents InitialValueLabel As System.Windows.Forms.Label
    Friend WithEvents ResultLabel As System.Windows.Forms.Label
    Friend WithEvents PeriodLabel As System.Windows.Forms.Label
    Friend WithEvents LeftNameLabel As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrintQueryForm))
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.PreviewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.RightNameBox = New System.Windows.Forms.TextBox()
        Me.DateBox = New NORRARA.Visual.TextBox()
        Me.FinalValueBox = New System.Windows.Forms.TextBox()
        Me.InitialValueBox = New System.Windows.Forms.TextBox()
        Me.PeriodCombo = New System.Windows.Forms.ComboBox()
        Me.LeftNameBox = New System.Windows.Forms.TextBox()
        Me.ResultList = New NORRARA.Visual.ListView()
        Me.ResultColumn = New System.Windows.Forms.ColumnHeader()
        Me.ReportGrid = New NORRARA.Visual.FlexGrid()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.ActionPanel = New System.Windows.Forms.GroupBox()
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.RightNameLabel = New System.Windows.Forms.Label()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.FinalValueLabel = New System.Windows.Forms.Label()
        Me.InitialValueLabel = New System.Windows.Forms.Label()
        Me.ResultLabel = New System.Windows.Forms.Label()
        Me.PeriodLabel = New System.Windows.Forms.Label()
        Me.LeftNameLabel = New System.Windows.Forms.Label()
        CType(Me.ReportGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ActionPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'PreviewButton
        '
        Me.PreviewButton.Location = New System.Drawing.Point(564, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.PreviewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.PreviewButton.Name = StringResources.GetCachedString(1276826238)
        Me.PreviewButton.TabIndex = 1
        '
        'RightNameBox
        '
        Me.RightNameBox.Location = New System.Drawing.Point(429, 118)
        Me.RightNameBox.MaxLength = 40
        Me.RightNameBox.Name = StringResources.GetCachedString(1276940055)
        Me.RightNameBox.Size = New System.Drawing.Size(259, 20)
        Me.RightNameBox.TabIndex = 11
        '
        'DateBox
        '
        Me.DateBox.Location = New System.Drawing.Point(429, 139)
        Me.DateBox.MaxLength = 8
        Me.DateBox.Name = StringResources.GetCachedString(1276940081)
        Me.DateBox.Size = New System.Drawing.Size(97, 20)
        Me.DateBox.TabIndex = 13
        Me.DateBox.TipoDados = NORRARA.Visual.TiposDados.FL_Inteiro
        '
        'FinalValueBox
        '
        Me.FinalValueBox.Location = New System.Drawing.Point(105, 160)
        Me.FinalValueBox.MaxLength = 30
        Me.FinalValueBox.Name = StringResources.GetCachedString(1277105605)
        Me.FinalValueBox.Size = New System.Drawing.Size(259, 20)
        Me.FinalValueBox.TabIndex = 9
        '
        'InitialValueBox
        '
        Me.InitialValueBox.Location = New System.Drawing.Point(105, 139)
        Me.InitialValueBox.MaxLength = 20
        Me.InitialValueBox.Name = StringResources.GetCachedString(1276940128)
        Me.InitialValueBox.Size = New System.Drawing.Size(259, 20)
        Me.InitialValueBox.TabIndex = 7
        '
        'PeriodCombo
        '
        Me.PeriodCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PeriodCombo.Location = New System.Drawing.Point(105, 3)
        Me.PeriodCombo.Name = StringResources.GetCachedString(1276826195)
        Me.PeriodCombo.Size = New System.Drawing.Size(583, 21)
        Me.PeriodCombo.TabIndex = 1
        '
        'LeftNameBox
        '
        Me.LeftNameBox.Location = New System.Drawing.Point(105, 118)
        Me.LeftNameBox.MaxLength = 40
        Me.LeftNameBox.Name = StringResources.GetCachedString(1276942827)
        Me.LeftNameBox.Size = New System.Drawing.Size(259, 20)
        Me.LeftNameBox.TabIndex = 5
        '
        'ResultList
        '
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ResultColumn})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(105, 27)
        Me.ResultList.Name = StringResources.GetCachedString(1276826507)
        Me.ResultList.Size = New System.Drawing.Size(583, 85)
        Me.ResultList.TabIndex = 3
        Me.ResultList.View = System.Windows.Forms.View.Details
        '
        'ResultColumn
        '
        Me.ResultColumn.Text = StringResources.GetCachedString(1276826526)
        Me.ResultColumn.Width = 353
        '
        'ReportGrid
        '
        Me.ReportGrid.AllowMoveRows = False
        Me.ReportGrid.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ReportGrid.AutoRedraw = True
        Me.ReportGrid.Location = New System.Drawing.Point(6, 186)
        Me.ReportGrid.Name = StringResources.GetCachedString(1276644680)
        Me.ReportGrid.ShowLineNumbers = True
        Me.ReportGrid.Size = New System.Drawing.Size(682, 241)
        Me.ReportGrid.TabIndex = 14
        '
        'HintLabel
        '
        Me.HintLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HintLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HintLabel.ForeColor = System.Drawing.Color.FromArgb(128, 128, 128)
        Me.HintLabel.Location = New System.Drawing.Point(141, 291)
        Me.HintLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HintLabel.Name = StringResources.GetCachedString(1276644651)
        Me.HintLabel.Size = New System.Drawing.Size(412, 31)
        Me.HintLabel.TabIndex = 15
        Me.HintLabel.Text = StringResources.GetCachedString(1276826572)
        Me.HintLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ActionPanel
        '
        Me.ActionPanel.Controls.Add(Me.PreviewButton)
        Me.ActionPanel.Controls.Add(Me.QueryButton)
        Me.ActionPanel.Controls.Add(Me.CloseButton)
        Me.ActionPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ActionPanel.Location = New System.Drawing.Point(0, 433)
        Me.ActionPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ActionPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ActionPanel.Size = New System.Drawing.Size(694, 42)
        Me.ActionPanel.TabIndex = 16
        Me.ActionPanel.TabStop = False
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
        'RightNameLabel
        '
        Me.RightNameLabel.Location = New System.Drawing.Point(351, 118)
        Me.RightNameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.RightNameLabel.Name = StringResources.GetCachedString(1276939365)
        Me.RightNameLabel.Size = New System.Drawing.Size(73, 19)
        Me.RightNameLabel.TabIndex = 10
        Me.RightNameLabel.Text = StringResources.GetCachedString(1276647885)
        Me.RightNameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DateLabel
        '
        Me.DateLabel.Location = New System.Drawing.Point(381, 139)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateLabel.Name = StringResources.GetCachedString(1276939296)
        Me.DateLabel.Size = New System.Drawing.Size(43, 19)
        Me.DateLabel.TabIndex = 12
        Me.DateLabel.Text = StringResources.GetCachedString(1276647729)
        Me.DateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FinalValueLabel
        '
        Me.FinalValueLabel.Location = New System.Drawing.Point(33, 160)
        Me.FinalValueLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FinalValueLabel.Name = StringResources.GetCachedString(1276939334)
        Me.FinalValueLabel.Size = New System.Drawing.Size(67, 19)
        Me.FinalValueLabel.TabIndex = 8
        Me.FinalValueLabel.Text = StringResources.GetCachedString(1276647716)
        Me.FinalValueLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'InitialValueLabel
        '
        Me.InitialValueLabel.Location = New System.Drawing.Point(33, 139)
        Me.InitialValueLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.InitialValueLabel.Name = StringResources.GetCachedString(1276939382)
        Me.InitialValueLabel.Size = New System.Drawing.Size(67, 19)
        Me.InitialValueLabel.TabIndex = 6
        Me.InitialValueLabel.Text = StringResources.GetCachedString(1276304972)
        Me.InitialValueLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ResultLabel
        '
        Me.ResultLabel.Location = New System.Drawing.Point(33, 27)
        Me.ResultLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ResultLabel.Name = StringResources.GetCachedString(1276826385)
        Me.ResultLabel.Size = New System.Drawing.Size(67, 19)
        Me.ResultLabel.TabIndex = 2
        Me.ResultLabel.Text = StringResources.GetCachedString(1276826466)
        Me.ResultLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PeriodLabel
        '
        Me.PeriodLabel.Location = New System.Drawing.Point(33, 3)
        Me.PeriodLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodLabel.Name = StringResources.GetCachedString(1276826481)
        Me.PeriodLabel.Size = New System.Drawing.Size(67, 19)
        Me.PeriodLabel.TabIndex = 0
        Me.PeriodLabel.Text = StringResources.GetCachedString(1276826439)
        Me.PeriodLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LeftNameLabel
        '
        Me.LeftNameLabel.Location = New System.Drawing.Point(27, 118)
        Me.LeftNameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.LeftNameLabel.Name = StringResources.GetCachedString(1276942635)
        Me.LeftNameLabel.Size = New System.Drawing.Size(73, 19)
        Me.LeftNameLabel.TabIndex = 4
        Me.LeftNameLabel.Text = StringResources.GetCachedString(1276645214)
        Me.LeftNameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PrintQueryForm
        '
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.HintLabel)
        Me.Controls.Add(Me.ReportGrid)
        Me.Controls.Add(Me.RightNameBox)
        Me.Controls.Add(Me.DateBox)
        Me.Controls.Add(Me.FinalValueBox)
        Me.Controls.Add(Me.InitialValueBox)
        Me.Controls.Add(Me.PeriodCombo)
        Me.Controls.Add(Me.LeftNameBox)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.ActionPanel)
        Me.Controls.Add(Me.RightNameLabel)
        Me.Controls.Add(Me.DateLabel)
        Me.Controls.Add(Me.FinalValueLabel)
        Me.Controls.Add(Me.InitialValueLabel)
        Me.Controls.Add(Me.ResultLabel)
        Me.Controls.Add(Me.PeriodLabel)
        Me.Controls.Add(Me.LeftNameLabel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1276304991)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276305329)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ReportGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ActionPanel.ResumeLayout(False)
        Me.ActionPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
