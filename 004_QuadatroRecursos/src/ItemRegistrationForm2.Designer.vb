<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class ItemRegistrationForm2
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

    Public HintToolTip As System.Windows.Forms.ToolTip

    Friend WithEvents NotesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DescriptionSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DescriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ParentNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ParentSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents ParentCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents ActionButton As System.Windows.Forms.Button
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
    Friend WithEvents BottomPanel As System.Windows.Forms.GroupBox
    Friend WithEvents ValueTextBox As NORRARA.Visual.TextBox
    Friend WithEvents DatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents ParentLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents CodeLabel As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ItemRegistrationForm2))
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ActionButton = New System.Windows.Forms.Button()
        Me.NotesTextBox = New System.Windows.Forms.TextBox()
        Me.DescriptionSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.DescriptionTextBox = New System.Windows.Forms.TextBox()
        Me.ParentNameTextBox = New System.Windows.Forms.TextBox()
        Me.ParentSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CodeSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CodeTextBox = New NORRARA.Visual.TextBox()
        Me.ParentCodeTextBox = New NORRARA.Visual.TextBox()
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
        Me.ValueTextBox = New NORRARA.Visual.TextBox()
        Me.DatePicker = New System.Windows.Forms.DateTimePicker()
        Me.DateCaptionLabel = New System.Windows.Forms.Label()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.NotesLabel = New System.Windows.Forms.Label()
        Me.DescriptionLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.ParentLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.BottomPanel.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ActionButton
        '
        Me.ActionButton.AutoSize = True
        Me.ActionButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ActionButton.Location = New System.Drawing.Point(228, 12)
        Me.ActionButton.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.ActionButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ActionButton.Name = StringResources.GetCachedString(1276942837)
        Me.ActionButton.Size = New System.Drawing.Size(62, 24)
        Me.ActionButton.TabIndex = 18
        Me.ActionButton.TabStop = False
        Me.ActionButton.Text = StringResources.GetCachedString(1276942788)
        '
        'NotesTextBox
        '
        Me.NotesTextBox.Location = New System.Drawing.Point(105, 96)
        Me.NotesTextBox.MaxLength = 0
        Me.NotesTextBox.Multiline = True
        Me.NotesTextBox.Name = StringResources.GetCachedString(1276820269)
        Me.NotesTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesTextBox.Size = New System.Drawing.Size(505, 94)
        Me.NotesTextBox.TabIndex = 9
        '
        'DescriptionSearchButton
        '
        Me.DescriptionSearchButton.Location = New System.Drawing.Point(189, 54)
        Me.DescriptionSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionSearchButton.Name = StringResources.GetCachedString(1276822132)
        Me.DescriptionSearchButton.TabIndex = 6
        Me.DescriptionSearchButton.TabStop = False
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.Location = New System.Drawing.Point(210, 54)
        Me.DescriptionTextBox.MaxLength = 0
        Me.DescriptionTextBox.Name = StringResources.GetCachedString(1276822047)
        Me.DescriptionTextBox.ReadOnly = True
        Me.DescriptionTextBox.Size = New System.Drawing.Size(400, 19)
        Me.DescriptionTextBox.TabIndex = 7
        Me.DescriptionTextBox.TabStop = False
        '
        'ParentNameTextBox
        '
        Me.ParentNameTextBox.Location = New System.Drawing.Point(210, 33)
        Me.ParentNameTextBox.MaxLength = 0
        Me.ParentNameTextBox.Name = StringResources.GetCachedString(1276823226)
        Me.ParentNameTextBox.ReadOnly = True
        Me.ParentNameTextBox.Size = New System.Drawing.Size(400, 19)
        Me.ParentNameTextBox.TabIndex = 4
        Me.ParentNameTextBox.TabStop = False
        '
        'ParentSearchButton
        '
        Me.ParentSearchButton.Location = New System.Drawing.Point(189, 33)
        Me.ParentSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ParentSearchButton.Name = StringResources.GetCachedString(1276823203)
        Me.ParentSearchButton.TabIndex = 3
        Me.ParentSearchButton.TabStop = False
        '
        'CodeSearchButton
        '
        Me.CodeSearchButton.Location = New System.Drawing.Point(189, 12)
        Me.CodeSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeSearchButton.Name = StringResources.GetCachedString(1277026157)
        Me.CodeSearchButton.TabIndex = 1
        Me.CodeSearchButton.TabStop = False
        '
        'CodeTextBox
        '
        Me.CodeTextBox.Location = New System.Drawing.Point(105, 12)
        Me.CodeTextBox.MaxLength = 10
        Me.CodeTextBox.Name = StringResources.GetCachedString(1276823272)
        Me.CodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeTextBox.TabIndex = 0
        Me.CodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ParentCodeTextBox
        '
        Me.ParentCodeTextBox.Location = New System.Drawing.Point(105, 33)
        Me.ParentCodeTextBox.MaxLength = 10
        Me.ParentCodeTextBox.Name = StringResources.GetCachedString(1276819789)
        Me.ParentCodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.ParentCodeTextBox.TabIndex = 2
        Me.ParentCodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.ActionButton)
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
        Me.BottomPanel.Location = New System.Drawing.Point(0, 194)
        Me.BottomPanel.Name = StringResources.GetCachedString(1276820286)
        Me.BottomPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.BottomPanel.Size = New System.Drawing.Size(615, 42)
        Me.BottomPanel.TabIndex = 10
        Me.BottomPanel.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(549, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 22
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(423, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 20
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(360, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 19
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(486, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 21
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 11
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButton.TabIndex = 12
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.GetCachedString(1276819643)
        Me.NextButton.TabIndex = 13
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.GetCachedString(1276819596)
        Me.LastButton.TabIndex = 14
        '
        'PrintButton
        '
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 15
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PrintPreviewButton.TabIndex = 16
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = StringResources.GetCachedString(1276644096)
        Me.LockButton.TabIndex = 17
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 23
        Me.StatusFlag.TabStop = False
        '
        'ValueTextBox
        '
        Me.ValueTextBox.Location = New System.Drawing.Point(105, 54)
        Me.ValueTextBox.MaxLength = 10
        Me.ValueTextBox.Name = StringResources.GetCachedString(1276822098)
        Me.ValueTextBox.Size = New System.Drawing.Size(82, 20)
        Me.ValueTextBox.TabIndex = 5
        Me.ValueTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'DatePicker
        '
        Me.DatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DatePicker.Location = New System.Drawing.Point(105, 75)
        Me.DatePicker.Name = StringResources.GetCachedString(1276823288)
        Me.DatePicker.Size = New System.Drawing.Size(82, 20)
        Me.DatePicker.TabIndex = 8
        '
        'DateCaptionLabel
        '
        Me.DateCaptionLabel.AutoSize = True
        Me.DateCaptionLabel.Location = New System.Drawing.Point(207, 78)
        Me.DateCaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateCaptionLabel.Name = StringResources.GetCachedString(1277026117)
        Me.DateCaptionLabel.Size = New System.Drawing.Size(404, 13)
        Me.DateCaptionLabel.TabIndex = 28
        Me.DateCaptionLabel.Text = StringResources.GetCachedString(1277026136)
        '
        'DateLabel
        '
        Me.DateLabel.Location = New System.Drawing.Point(-6, 75)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateLabel.Name = StringResources.GetCachedString(1276823165)
        Me.DateLabel.Size = New System.Drawing.Size(106, 19)
        Me.DateLabel.TabIndex = 27
        Me.DateLabel.Text = StringResources.GetCachedString(1277025521)
        Me.DateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NotesLabel
        '
        Me.NotesLabel.Location = New System.Drawing.Point(18, 96)
        Me.NotesLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NotesLabel.Name = StringResources.GetCachedString(1276819473)
        Me.NotesLabel.Size = New System.Drawing.Size(82, 19)
        Me.NotesLabel.TabIndex = 26
        Me.NotesLabel.Text = StringResources.GetCachedString(1276819562)
        Me.NotesLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DescriptionLinkLabel
        '
        Me.DescriptionLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.DescriptionLinkLabel.Location = New System.Drawing.Point(18, 54)
        Me.DescriptionLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionLinkLabel.Name = StringResources.GetCachedString(1276822488)
        Me.DescriptionLinkLabel.Size = New System.Drawing.Size(82, 19)
        Me.DescriptionLinkLabel.TabIndex = 25
        Me.DescriptionLinkLabel.Text = StringResources.GetCachedString(1276825204)
        Me.DescriptionLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ParentLinkLabel
        '
        Me.ParentLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ParentLinkLabel.Location = New System.Drawing.Point(9, 33)
        Me.ParentLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ParentLinkLabel.Name = StringResources.GetCachedString(1276823151)
        Me.ParentLinkLabel.Size = New System.Drawing.Size(91, 19)
        Me.ParentLinkLabel.TabIndex = 24
        Me.ParentLinkLabel.Text = StringResources.GetCachedString(1276829666)
        Me.ParentLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(57, 12)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = StringResources.GetCachedString(1276823463)
        Me.CodeLabel.Size = New System.Drawing.Size(44, 13)
        Me.CodeLabel.TabIndex = 23
        Me.CodeLabel.Text = StringResources.GetCachedString(1276823479)
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ItemRegistrationForm2
        '
        Me.ClientSize = New System.Drawing.Size(615, 236)
        Me.Controls.Add(Me.NotesTextBox)
        Me.Controls.Add(Me.DescriptionSearchButton)
        Me.Controls.Add(Me.DescriptionTextBox)
        Me.Controls.Add(Me.ParentNameTextBox)
        Me.Controls.Add(Me.ParentSearchButton)
        Me.Controls.Add(Me.CodeSearchButton)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.ParentCodeTextBox)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.ValueTextBox)
        Me.Controls.Add(Me.DatePicker)
        Me.Controls.Add(Me.DateCaptionLabel)
        Me.Controls.Add(Me.DateLabel)
        Me.Controls.Add(Me.NotesLabel)
        Me.Controls.Add(Me.DescriptionLinkLabel)
        Me.Controls.Add(Me.ParentLinkLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1277025477)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1277025315)
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
