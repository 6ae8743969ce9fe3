<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataImportForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DataImportForm))
        Me._toolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.FilePathTextBox = New System.Windows.Forms.TextBox()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CancelButton = New NORRARA.Visual.ButtonFechar()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.FilePromptLabel = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.HelpLinkLabel = New System.Windows.Forms.LinkLabel()
        Me.MainTabs = New System.Windows.Forms.TabControl()
        Me.FileTab = New System.Windows.Forms.TabPage()
        Me.FileInfoLabel = New System.Windows.Forms.Label()
        Me.TextTab = New System.Windows.Forms.TabPage()
        Me.TextInputBox = New System.Windows.Forms.TextBox()
        Me.TextPromptLabel = New System.Windows.Forms.Label()
        Me.TextInfoLabel = New System.Windows.Forms.Label()
        Me.LastUpdateLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel.SuspendLayout()
        Me.MainTabs.SuspendLayout()
        Me.FileTab.SuspendLayout()
        Me.TextTab.SuspendLayout()
        Me.SuspendLayout()
        '
        'BrowseButton
        '
        Me.BrowseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BrowseButton.Location = New System.Drawing.Point(628, 141)
        Me.BrowseButton.Name = StringResources.GetCachedString(1275725477)
        Me.BrowseButton.Size = New System.Drawing.Size(24, 24)
        Me.BrowseButton.TabIndex = 3
        Me._toolTip.SetToolTip(Me.BrowseButton, StringResources.GetCachedString(1275725443))
        '
        'FilePathTextBox
        '
        Me.FilePathTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FilePathTextBox.Location = New System.Drawing.Point(100, 142)
        Me.FilePathTextBox.Margin = New System.Windows.Forms.Padding(1, 1, 1, 12)
        Me.FilePathTextBox.MaxLength = 0
        Me.FilePathTextBox.Name = StringResources.GetCachedString(1276824020)
        Me.FilePathTextBox.Size = New System.Drawing.Size(527, 20)
        Me.FilePathTextBox.TabIndex = 2
        Me.FilePathTextBox.TabStop = False
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.OkButton)
        Me.ButtonPanel.Controls.Add(Me.CancelButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 499)
        Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(679, 42)
        Me.ButtonPanel.TabIndex = 4
        Me.ButtonPanel.TabStop = False
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.AutoSize = True
        Me.OkButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OkButton.Location = New System.Drawing.Point(547, 12)
        Me.OkButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.OkButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.OkButton.Name = StringResources.GetCachedString(1275725548)
        Me.OkButton.Size = New System.Drawing.Size(64, 24)
        Me.OkButton.TabIndex = 0
        Me.OkButton.Text = StringResources.GetCachedString(1275725506)
        '
        'CancelButton
        '
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Location = New System.Drawing.Point(614, 12)
        Me.CancelButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CancelButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CancelButton.Name = StringResources.GetCachedString(1276820242)
        Me.CancelButton.TabIndex = 1
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.Location = New System.Drawing.Point(9, 76)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(0, 12, 0, 0)
        Me.DescriptionLabel.Name = StringResources.GetCachedString(1276823838)
        Me.DescriptionLabel.Size = New System.Drawing.Size(661, 165)
        Me.DescriptionLabel.TabIndex = 1
        Me.DescriptionLabel.Text = resources.GetString(StringResources.GetCachedString(1277078488))
        '
        'FilePromptLabel
        '
        Me.FilePromptLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FilePromptLabel.AutoSize = True
        Me.FilePromptLabel.Location = New System.Drawing.Point(6, 145)
        Me.FilePromptLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FilePromptLabel.Name = StringResources.GetCachedString(1276827233)
        Me.FilePromptLabel.Size = New System.Drawing.Size(93, 13)
        Me.FilePromptLabel.TabIndex = 1
        Me.FilePromptLabel.Text = StringResources.GetCachedString(1275725521)
        Me.FilePromptLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TitleLabel
        '
        Me.TitleLabel.Location = New System.Drawing.Point(9, 21)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0, 12, 0, 0)
        Me.TitleLabel.Name = StringResources.GetCachedString(1276831788)
        Me.TitleLabel.Size = New System.Drawing.Size(661, 43)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = resources.GetString(StringResources.GetCachedString(1277093931))
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'HelpLinkLabel
        '
        Me.HelpLinkLabel.AutoSize = True
        Me.HelpLinkLabel.Location = New System.Drawing.Point(18, 253)
        Me.HelpLinkLabel.Margin = New System.Windows.Forms.Padding(3, 12, 3, 12)
        Me.HelpLinkLabel.Name = StringResources.GetCachedString(1275725358)
        Me.HelpLinkLabel.Size = New System.Drawing.Size(173, 13)
        Me.HelpLinkLabel.TabIndex = 2
        Me.HelpLinkLabel.TabStop = True
        Me.HelpLinkLabel.Text = StringResources.GetCachedString(1275725369)
        '
        'MainTabs
        '
        Me.MainTabs.Controls.Add(Me.FileTab)
        Me.MainTabs.Controls.Add(Me.TextTab)
        Me.MainTabs.Location = New System.Drawing.Point(8, 290)
        Me.MainTabs.Name = StringResources.GetCachedString(1275725415)
        Me.MainTabs.SelectedIndex = 0
        Me.MainTabs.Size = New System.Drawing.Size(666, 203)
        Me.MainTabs.TabIndex = 1
        '
        'FileTab
        '
        Me.FileTab.Controls.Add(Me.FileInfoLabel)
        Me.FileTab.Controls.Add(Me.FilePathTextBox)
        Me.FileTab.Controls.Add(Me.BrowseButton)
        Me.FileTab.Controls.Add(Me.FilePromptLabel)
        Me.FileTab.Location = New System.Drawing.Point(4, 22)
        Me.FileTab.Name = StringResources.GetCachedString(1275725439)
        Me.FileTab.Padding = New System.Windows.Forms.Padding(3)
        Me.FileTab.Size = New System.Drawing.Size(658, 177)
        Me.FileTab.TabIndex = 0
        Me.FileTab.Text = StringResources.GetCachedString(1275725395)
        '
        'FileInfoLabel
        '
        Me.FileInfoLabel.Location = New System.Drawing.Point(3, 3)
        Me.FileInfoLabel.Name = StringResources.GetCachedString(1276826385)
        Me.FileInfoLabel.Size = New System.Drawing.Size(652, 91)
        Me.FileInfoLabel.TabIndex = 0
        Me.FileInfoLabel.Text = resources.GetString(StringResources.GetCachedString(1275725733))
        '
        'TextTab
        '
        Me.TextTab.Controls.Add(Me.TextInputBox)
        Me.TextTab.Controls.Add(Me.TextPromptLabel)
        Me.TextTab.Controls.Add(Me.TextInfoLabel)
        Me.TextTab.Location = New System.Drawing.Point(4, 22)
        Me.TextTab.Name = StringResources.GetCachedString(1275725755)
        Me.TextTab.Padding = New System.Windows.Forms.Padding(3)
        Me.TextTab.Size = New System.Drawing.Size(658, 177)
        Me.TextTab.TabIndex = 1
        Me.TextTab.Text = StringResources.GetCachedString(1275725706)
        '
        'TextInputBox
        '
        Me.TextInputBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextInputBox.Location = New System.Drawing.Point(101, 142)
        Me.TextInputBox.Margin = New System.Windows.Forms.Padding(1, 1, 1, 12)
        Me.TextInputBox.MaxLength = 254
        Me.TextInputBox.Name = StringResources.GetCachedString(1275725799)
        Me.TextInputBox.Size = New System.Drawing.Size(549, 20)
        Me.TextInputBox.TabIndex = 2
        Me.TextInputBox.TabStop = False
        '
        'TextPromptLabel
        '
        Me.TextPromptLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextPromptLabel.AutoSize = True
        Me.TextPromptLabel.Location = New System.Drawing.Point(6, 145)
        Me.TextPromptLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TextPromptLabel.Name = StringResources.GetCachedString(1276984590)
        Me.TextPromptLabel.Size = New System.Drawing.Size(94, 13)
        Me.TextPromptLabel.TabIndex = 1
        Me.TextPromptLabel.Text = StringResources.GetCachedString(1275725814)
        Me.TextPromptLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextInfoLabel
        '
        Me.TextInfoLabel.Location = New System.Drawing.Point(3, 3)
        Me.TextInfoLabel.Name = StringResources.GetCachedString(1276989252)
        Me.TextInfoLabel.Size = New System.Drawing.Size(652, 138)
        Me.TextInfoLabel.TabIndex = 0
        Me.TextInfoLabel.Text = resources.GetString(StringResources.GetCachedString(1275725775))
        '
        'LastUpdateLabel
        '
        Me.LastUpdateLabel.AutoSize = True
        Me.LastUpdateLabel.Location = New System.Drawing.Point(251, 253)
        Me.LastUpdateLabel.Margin = New System.Windows.Forms.Padding(12)
        Me.LastUpdateLabel.Name = StringResources.GetCachedString(1275725789)
        Me.LastUpdateLabel.Size = New System.Drawing.Size(67, 13)
        Me.LastUpdateLabel.TabIndex = 29
        Me.LastUpdateLabel.Text = StringResources.GetCachedString(1275725617)
        '
        'DataImportForm
        '
        MyBase.CancelButton = Me.CancelButton
        Me.ClientSize = New System.Drawing.Size(679, 541)
        Me.Controls.Add(Me.LastUpdateLabel)
        Me.Controls.Add(Me.MainTabs)
        Me.Controls.Add(Me.HelpLinkLabel)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.Controls.Add(Me.TitleLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringResources.GetCachedString(1275725575)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275725593)
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.MainTabs.ResumeLayout(False)
        Me.FileTab.ResumeLayout(False)
        Me.FileTab.PerformLayout()
        Me.TextTab.ResumeLayout(False)
        Me.TextTab.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public _toolTip As System.Windows.Forms.ToolTip

    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents FilePathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend Shadows WithEvents CancelButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents FilePromptLabel As System.Windows.Forms.Label
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents HelpLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents FileTab As System.Windows.Forms.TabPage
    Friend WithEvents FileInfoLabel As System.Windows.Forms.Label
    Friend WithEvents TextTab As System.Windows.Forms.TabPage
    Friend WithEvents TextInfoLabel As System.Windows.Forms.Label
    Friend WithEvents TextInputBox As System.Windows.Forms.TextBox
    Friend WithEvents TextPromptLabel As System.Windows.Forms.Label
    Friend WithEvents LastUpdateLabel As System.Windows.Forms.Label
End Class
