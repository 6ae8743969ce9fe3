<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RegistryForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RegistryForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Hints = New System.Windows.Forms.ToolTip(Me.components)
        Me.NotesBox = New System.Windows.Forms.TextBox()
        Me.LastCodeBox = New System.Windows.Forms.TextBox()
        Me.DescriptionBox = New System.Windows.Forms.TextBox()
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.KeyBox = New NORRARA.Visual.TextBox()
        Me.ItemsGrid = New NORRARA.Visual.FlexGrid()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.LockButton = New NORRARA.Visual.ButtonBloquear()
        Me.PreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.LastButton = New NORRARA.Visual.ButtonUltimo()
        Me.NextButton = New NORRARA.Visual.ButtonProximo()
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior()
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir()
        Me.NewButton = New NORRARA.Visual.ButtonNovo()
        Me.SaveButton = New NORRARA.Visual.ButtonGravar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.StatusFlag = New NORRARA.Visual.InfoFlag()
        Me.GridCaptionLabel = New System.Windows.Forms.Label()
        Me.KeyLabel = New System.Windows.Forms.Label()
        Me.LastCodeLabel = New System.Windows.Forms.Label()
        Me.LookupLink = New NORRARA.Visual.LinkLabel()
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NotesBox
        '
        Me.NotesBox.Location = New System.Drawing.Point(105, 34)
        Me.NotesBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NotesBox.MaxLength = 0
        Me.NotesBox.Multiline = True
        Me.NotesBox.Name = StringResources.GetCachedString(1276820269)
        Me.NotesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesBox.Size = New System.Drawing.Size(549, 97)
        Me.NotesBox.TabIndex = 7
        '
        'LastCodeBox
        '
        Me.LastCodeBox.Location = New System.Drawing.Point(599, 12)
        Me.LastCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.LastCodeBox.MaxLength = 0
        Me.LastCodeBox.Name = StringResources.GetCachedString(1277092136)
        Me.LastCodeBox.ReadOnly = True
        Me.LastCodeBox.Size = New System.Drawing.Size(55, 20)
        Me.LastCodeBox.TabIndex = 5
        Me.LastCodeBox.TabStop = False
        '
        'DescriptionBox
        '
        Me.DescriptionBox.Location = New System.Drawing.Point(231, 12)
        Me.DescriptionBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DescriptionBox.MaxLength = 0
        Me.DescriptionBox.Name = StringResources.GetCachedString(1276953739)
        Me.DescriptionBox.ReadOnly = True
        Me.DescriptionBox.Size = New System.Drawing.Size(319, 20)
        Me.DescriptionBox.TabIndex = 3
        Me.DescriptionBox.TabStop = False
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(209, 11)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = StringResources.GetCachedString(1276953756)
        Me.QuickSearchButton.TabIndex = 2
        Me.QuickSearchButton.TabStop = False
        '
        'KeyBox
        '
        Me.KeyBox.Location = New System.Drawing.Point(105, 12)
        Me.KeyBox.Margin = New System.Windows.Forms.Padding(1)
        Me.KeyBox.MaxLength = 13
        Me.KeyBox.Name = StringResources.GetCachedString(1276953846)
        Me.KeyBox.Size = New System.Drawing.Size(103, 20)
        Me.KeyBox.TabIndex = 1
        Me.KeyBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ItemsGrid
        '
        Me.ItemsGrid.AutoRedraw = True
        Me.ItemsGrid.Location = New System.Drawing.Point(6, 150)
        Me.ItemsGrid.Name = StringResources.GetCachedString(1275736224)
        Me.ItemsGrid.ShowLineNumbers = True
        Me.ItemsGrid.Size = New System.Drawing.Size(653, 281)
        Me.ItemsGrid.TabIndex = 9
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.LockButton)
        Me.ButtonPanel.Controls.Add(Me.PreviewButton)
        Me.ButtonPanel.Controls.Add(Me.PrintButton)
        Me.ButtonPanel.Controls.Add(Me.LastButton)
        Me.ButtonPanel.Controls.Add(Me.NextButton)
        Me.ButtonPanel.Controls.Add(Me.PreviousButton)
        Me.ButtonPanel.Controls.Add(Me.FirstButton)
        Me.ButtonPanel.Controls.Add(Me.DeleteButton)
        Me.ButtonPanel.Controls.Add(Me.NewButton)
        Me.ButtonPanel.Controls.Add(Me.SaveButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Controls.Add(Me.StatusFlag)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 437)
        Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(664, 42)
        Me.ButtonPanel.TabIndex = 10
        Me.ButtonPanel.TabStop = False
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = StringResources.GetCachedString(1276644096)
        Me.LockButton.TabIndex = 7
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PreviewButton
        '
        Me.PreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PreviewButton.TabIndex = 5
        '
        'PrintButton
        '
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 4
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.GetCachedString(1276819596)
        Me.LastButton.TabIndex = 3
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.GetCachedString(1276819643)
        Me.NextButton.TabIndex = 2
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButton.TabIndex = 1
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 0
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(536, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 10
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(410, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 8
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(473, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 9
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(599, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 0
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 18
        Me.StatusFlag.TabStop = False
        '
        'GridCaptionLabel
        '
        Me.GridCaptionLabel.AutoSize = True
        Me.GridCaptionLabel.Location = New System.Drawing.Point(6, 134)
        Me.GridCaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GridCaptionLabel.Name = StringResources.GetCachedString(1275746128)
        Me.GridCaptionLabel.Size = New System.Drawing.Size(240, 13)
        Me.GridCaptionLabel.TabIndex = 8
        Me.GridCaptionLabel.Text = StringResources.GetCachedString(1275745447)
        '
        'KeyLabel
        '
        Me.KeyLabel.AutoSize = True
        Me.KeyLabel.Location = New System.Drawing.Point(34, 37)
        Me.KeyLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.KeyLabel.Name = StringResources.GetCachedString(1276823821)
        Me.KeyLabel.Size = New System.Drawing.Size(70, 13)
        Me.KeyLabel.TabIndex = 6
        Me.KeyLabel.Text = StringResources.GetCachedString(1276672639)
        Me.KeyLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LastCodeLabel
        '
        Me.LastCodeLabel.AutoSize = True
        Me.LastCodeLabel.Location = New System.Drawing.Point(551, 15)
        Me.LastCodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.LastCodeLabel.Name = StringResources.GetCachedString(1276632913)
        Me.LastCodeLabel.Size = New System.Drawing.Size(47, 13)
        Me.LastCodeLabel.TabIndex = 4
        Me.LastCodeLabel.Text = StringResources.GetCachedString(1276843879)
        Me.LastCodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LookupLink
        '
        Me.LookupLink.AutoSize = True
        Me.LookupLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.LookupLink.Location = New System.Drawing.Point(19, 15)
        Me.LookupLink.Margin = New System.Windows.Forms.Padding(0)
        Me.LookupLink.Name = StringResources.GetCachedString(1276953644)
        Me.LookupLink.Size = New System.Drawing.Size(85, 13)
        Me.LookupLink.TabIndex = 0
        Me.LookupLink.Text = StringResources.GetCachedString(1276847158)
        Me.LookupLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RegistryForm
        '
        Me.AutoSize = False
        Me.ClientSize = New System.Drawing.Size(664, 479)
        Me.Controls.Add(Me.NotesBox)
        Me.Controls.Add(Me.LastCodeBox)
        Me.Controls.Add(Me.DescriptionBox)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.KeyBox)
        Me.Controls.Add(Me.ItemsGrid)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.GridCaptionLabel)
        Me.Controls.Add(Me.KeyLabel)
        Me.Controls.Add(Me.LastCodeLabel)
        Me.Controls.Add(Me.LookupLink)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1275745432)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275741956)
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public Hints As System.Windows.Forms.ToolTip
    Friend WithEvents NotesBox As System.Windows.Forms.TextBox
    Friend WithEvents LastCodeBox As System.Windows.Forms.TextBox
    Friend WithEvents DescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents KeyBox As NORRARA.Visual.TextBox
    Friend WithEvents ItemsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents LockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents PreviousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents GridCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents KeyLabel As System.Windows.Forms.Label
    Friend WithEvents LastCodeLabel As System.Windows.Forms.Label
    Friend WithEvents LookupLink As NORRARA.Visual.LinkLabel
    ' Names other screens use on this form.
    Friend Function GetKeyBox() As NORRARA.Visual.TextBox
        Return KeyBox
    End Function
End Class
