<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordEditorForm6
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordEditorForm6))
        Me.Hints = New System.Windows.Forms.ToolTip(Me.components)
        Me.ModeCheckBox = New NORRARA.Visual.CheckBox()
        Me.TopSeparator = New System.Windows.Forms.GroupBox()
        Me.BottomSeparator = New System.Windows.Forms.GroupBox()
        Me.CodeSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.LookupResultBox = New System.Windows.Forms.TextBox()
        Me.NotesBox = New System.Windows.Forms.TextBox()
        Me.NameSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.NameBox = New System.Windows.Forms.TextBox()
        Me.CodeBox = New NORRARA.Visual.TextBox()
        Me.ItemsGrid = New NORRARA.Visual.FlexGrid()
        Me.BottomPanel = New System.Windows.Forms.GroupBox()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.SaveButton = New NORRARA.Visual.ButtonGravar()
        Me.NewButton = New NORRARA.Visual.ButtonNovo()
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir()
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior()
        Me.NextButton = New NORRARA.Visual.ButtonProximo()
        Me.LastButton = New NORRARA.Visual.ButtonUltimo()
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.PrintPreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.LockButton = New NORRARA.Visual.ButtonBloquear()
        Me.StatusFlag = New NORRARA.Visual.InfoFlag()
        Me.RelatedCodeBox = New NORRARA.Visual.TextBox()
        Me.RelatedLabel = New System.Windows.Forms.Label()
        Me.RelatedLink = New NORRARA.Visual.LinkLabel()
        Me.NotesLabel = New System.Windows.Forms.Label()
        Me.GridHintLabel = New System.Windows.Forms.Label()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.CodeLabel = New System.Windows.Forms.Label()
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BottomPanel.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.ModeCheckBox.AutoSize = True
        Me.ModeCheckBox.Location = New System.Drawing.Point(102, 118)
        Me.ModeCheckBox.Name = StringResources.GetCachedString(1275735026)
        Me.ModeCheckBox.Size = New System.Drawing.Size(225, 17)
        Me.ModeCheckBox.TabIndex = 4
        Me.ModeCheckBox.Text = StringResources.GetCachedString(1275734990)
        Me.TopSeparator.Location = New System.Drawing.Point(-54, 182)
        Me.TopSeparator.Name = StringResources.GetCachedString(1276942308)
        Me.TopSeparator.Padding = New System.Windows.Forms.Padding(0)
        Me.TopSeparator.Size = New System.Drawing.Size(733, 10)
        Me.TopSeparator.TabIndex = 28
        Me.TopSeparator.TabStop = False
        Me.BottomSeparator.Location = New System.Drawing.Point(-36, 131)
        Me.BottomSeparator.Name = StringResources.GetCachedString(1276942303)
        Me.BottomSeparator.Padding = New System.Windows.Forms.Padding(0)
        Me.BottomSeparator.Size = New System.Drawing.Size(733, 10)
        Me.BottomSeparator.TabIndex = 27
        Me.BottomSeparator.TabStop = False
        Me.CodeSearchButton.Location = New System.Drawing.Point(207, 164)
        Me.CodeSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeSearchButton.Name = StringResources.GetCachedString(1275734842)
        Me.CodeSearchButton.TabIndex = 6
        Me.CodeSearchButton.TabStop = False
        Me.LookupResultBox.Location = New System.Drawing.Point(230, 165)
        Me.LookupResultBox.MaxLength = 0
        Me.LookupResultBox.Name = StringResources.GetCachedString(1275734800)
        Me.LookupResultBox.ReadOnly = True
        Me.LookupResultBox.Size = New System.Drawing.Size(361, 19)
        Me.LookupResultBox.TabIndex = 7
        Me.LookupResultBox.TabStop = False
        Me.NotesBox.Location = New System.Drawing.Point(102, 54)
        Me.NotesBox.MaxLength = 0
        Me.NotesBox.Multiline = True
        Me.NotesBox.Name = StringResources.GetCachedString(1276820269)
        Me.NotesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesBox.Size = New System.Drawing.Size(487, 58)
        Me.NotesBox.TabIndex = 3
        Me.NameSearchButton.Location = New System.Drawing.Point(207, 11)
        Me.NameSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.NameSearchButton.Name = StringResources.GetCachedString(1275726286)
        Me.NameSearchButton.TabIndex = 1
        Me.NameSearchButton.TabStop = False
        Me.NameBox.Location = New System.Drawing.Point(102, 33)
        Me.NameBox.MaxLength = 40
        Me.NameBox.Name = StringResources.GetCachedString(1276819506)
        Me.NameBox.Size = New System.Drawing.Size(487, 19)
        Me.NameBox.TabIndex = 2
        Me.CodeBox.Location = New System.Drawing.Point(102, 12)
        Me.CodeBox.MaxLength = 13
        Me.CodeBox.Name = StringResources.GetCachedString(1276819457)
        Me.CodeBox.Size = New System.Drawing.Size(103, 20)
        Me.CodeBox.TabIndex = 0
        Me.CodeBox.TipoDados = NORRARA.Visual.TiposDados.tdInteiro
        Me.ItemsGrid.AutoRedraw = True
        Me.ItemsGrid.Location = New System.Drawing.Point(3, 211)
        Me.ItemsGrid.Name = StringResources.GetCachedString(1275734889)
        Me.ItemsGrid.ShowLineNumbers = True
        Me.ItemsGrid.Size = New System.Drawing.Size(589, 216)
        Me.ItemsGrid.TabIndex = 8
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Controls.Add(Me.SaveButton)
        Me.BottomPanel.Controls.Add(Me.NewButton)
        Me.BottomPanel.Controls.Add(Me.DeleteButton)
        Me.BottomPanel.Controls.Add(Me.FirstButton)
        Me.BottomPanel.Controls.Add(Me.PreviousButton)
        Me.BottomPanel.Controls.Add(Me.NextButton)
        Me.BottomPanel.Controls.Add(Me.LastButton)
        Me.BottomPanel.Controls.Add(Me.PrintButton)
        Me.BottomPanel.Controls.Add(Me.PrintPreviewButton)
        Me.BottomPanel.Controls.Add(Me.LockButton)
        Me.BottomPanel.Controls.Add(Me.StatusFlag)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomPanel.Location = New System.Drawing.Point(0, 433)
        Me.BottomPanel.Name = StringResources.GetCachedString(1276820286)
        Me.BottomPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.BottomPanel.Size = New System.Drawing.Size(596, 42)
        Me.BottomPanel.TabIndex = 9
        Me.BottomPanel.TabStop = False
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(531, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 20
        Me.SaveButton.Location = New System.Drawing.Point(405, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 18
        Me.NewButton.Location = New System.Drawing.Point(342, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 17
        Me.DeleteButton.Location = New System.Drawing.Point(468, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 19
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 10
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButton.TabIndex = 11
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.GetCachedString(1276819643)
        Me.NextButton.TabIndex = 12
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.GetCachedString(1276819596)
        Me.LastButton.TabIndex = 13
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 14
        Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PrintPreviewButton.TabIndex = 15
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = StringResources.GetCachedString(1276644096)
        Me.LockButton.TabIndex = 16
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 21
        Me.StatusFlag.TabStop = False
        Me.RelatedCodeBox.Location = New System.Drawing.Point(102, 165)
        Me.RelatedCodeBox.MaxLength = 13
        Me.RelatedCodeBox.Name = StringResources.GetCachedString(1275734908)
        Me.RelatedCodeBox.Size = New System.Drawing.Size(103, 20)
        Me.RelatedCodeBox.TabIndex = 5
        Me.RelatedCodeBox.TipoDados = NORRARA.Visual.TiposDados.tdInteiro
        Me.RelatedLabel.AutoSize = True
        Me.RelatedLabel.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.RelatedLabel.Location = New System.Drawing.Point(15, 147)
        Me.RelatedLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.RelatedLabel.Name = StringResources.GetCachedString(1276823838)
        Me.RelatedLabel.Size = New System.Drawing.Size(561, 13)
        Me.RelatedLabel.TabIndex = 26
        Me.RelatedLabel.Text = StringResources.GetCachedString(1275734865)
        Me.RelatedLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.RelatedLink.Location = New System.Drawing.Point(12, 165)
        Me.RelatedLink.Margin = New System.Windows.Forms.Padding(0)
        Me.RelatedLink.Name = StringResources.GetCachedString(1275734222)
        Me.RelatedLink.Size = New System.Drawing.Size(85, 19)
        Me.RelatedLink.TabIndex = 25
        Me.RelatedLink.Text = StringResources.GetCachedString(1275734051)
        Me.RelatedLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.NotesLabel.Location = New System.Drawing.Point(15, 51)
        Me.NotesLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NotesLabel.Name = StringResources.GetCachedString(1276819473)
        Me.NotesLabel.Size = New System.Drawing.Size(82, 19)
        Me.NotesLabel.TabIndex = 24
        Me.NotesLabel.Text = StringResources.GetCachedString(1276819562)
        Me.NotesLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GridHintLabel.AutoSize = True
        Me.GridHintLabel.Location = New System.Drawing.Point(3, 195)
        Me.GridHintLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GridHintLabel.Name = StringResources.GetCachedString(1275734074)
        Me.GridHintLabel.Size = New System.Drawing.Size(226, 13)
        Me.GridHintLabel.TabIndex = 23
        Me.GridHintLabel.Text = StringResources.GetCachedString(1275734024)
        Me.NameLabel.Location = New System.Drawing.Point(30, 33)
        Me.NameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NameLabel.Name = StringResources.GetCachedString(1276819582)
        Me.NameLabel.Size = New System.Drawing.Size(67, 19)
        Me.NameLabel.TabIndex = 22
        Me.NameLabel.Text = StringResources.GetCachedString(1276819533)
        Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.CodeLabel.Location = New System.Drawing.Point(54, 12)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = StringResources.GetCachedString(1276819549)
        Me.CodeLabel.Size = New System.Drawing.Size(43, 19)
        Me.CodeLabel.TabIndex = 21
        Me.CodeLabel.Text = StringResources.GetCachedString(1276778758)
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ClientSize = New System.Drawing.Size(596, 475)
        Me.Controls.Add(Me.ModeCheckBox)
        Me.Controls.Add(Me.CodeSearchButton)
        Me.Controls.Add(Me.LookupResultBox)
        Me.Controls.Add(Me.NotesBox)
        Me.Controls.Add(Me.NameSearchButton)
        Me.Controls.Add(Me.NameBox)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.ItemsGrid)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.RelatedCodeBox)
        Me.Controls.Add(Me.RelatedLabel)
        Me.Controls.Add(Me.RelatedLink)
        Me.Controls.Add(Me.NotesLabel)
        Me.Controls.Add(Me.GridHintLabel)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.Controls.Add(Me.BottomSeparator)
        Me.Controls.Add(Me.TopSeparator)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1275734136)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275734097)
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Public Hints As System.Windows.Forms.ToolTip
    Friend WithEvents ModeCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents TopSeparator As System.Windows.Forms.GroupBox
    Friend WithEvents BottomSeparator As System.Windows.Forms.GroupBox
    Friend WithEvents CodeSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents LookupResultBox As System.Windows.Forms.TextBox
    Friend WithEvents NotesBox As System.Windows.Forms.TextBox
    Friend WithEvents NameSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NameBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ItemsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents BottomPanel As System.Windows.Forms.GroupBox
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents PreviousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents PrintPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents LockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents RelatedCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents RelatedLabel As System.Windows.Forms.Label
    Friend WithEvents RelatedLink As NORRARA.Visual.LinkLabel
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents GridHintLabel As System.Windows.Forms.Label
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
End Class
