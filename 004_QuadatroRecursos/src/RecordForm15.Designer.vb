<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordForm15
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

    Public HintToolTip As System.Windows.Forms.ToolTip

    Friend WithEvents NotesToggle As NORRARA.Visual.CheckBox
    Friend WithEvents PrimaryLookup As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents PrimaryNameBox As System.Windows.Forms.TextBox
    Friend WithEvents SecondaryLookup As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SecondaryNameBox As System.Windows.Forms.TextBox
    Friend WithEvents TertiaryNameBox As System.Windows.Forms.TextBox
    Friend WithEvents TertiaryLookup As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents EnabledCheck As NORRARA.Visual.CheckBox
    Friend WithEvents NotesBox As System.Windows.Forms.TextBox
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
    Friend WithEvents ToolbarPanel As System.Windows.Forms.GroupBox
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeBox As NORRARA.Visual.TextBox
    Friend WithEvents TertiaryCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents QuaternaryCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents PrimaryCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents AmountBox As NORRARA.Visual.TextBox
    Friend WithEvents ExtraNotesBox As NORRARA.Visual.TextBox
    Friend WithEvents AmountLabel As System.Windows.Forms.Label
    Friend WithEvents PrimaryLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents SecondaryLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents TertiaryLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents QuinaryNameBox As System.Windows.Forms.TextBox
    Friend WithEvents QuinaryLookup As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents QuinaryCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents QuinaryLinkLabel As NORRARA.Visual.LinkLabel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordForm15))
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.NotesToggle = New NORRARA.Visual.CheckBox()
        Me.PrimaryLookup = New NORRARA.Visual.ButtonPesqRapida()
        Me.PrimaryNameBox = New System.Windows.Forms.TextBox()
        Me.SecondaryLookup = New NORRARA.Visual.ButtonPesqRapida()
        Me.SecondaryNameBox = New System.Windows.Forms.TextBox()
        Me.TertiaryNameBox = New System.Windows.Forms.TextBox()
        Me.TertiaryLookup = New NORRARA.Visual.ButtonPesqRapida()
        Me.EnabledCheck = New NORRARA.Visual.CheckBox()
        Me.NotesBox = New System.Windows.Forms.TextBox()
        Me.ToolbarPanel = New System.Windows.Forms.GroupBox()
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
        Me.SearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.DescriptionBox = New System.Windows.Forms.TextBox()
        Me.CodeBox = New NORRARA.Visual.TextBox()
        Me.TertiaryCodeBox = New NORRARA.Visual.TextBox()
        Me.QuaternaryCodeBox = New NORRARA.Visual.TextBox()
        Me.PrimaryCodeBox = New NORRARA.Visual.TextBox()
        Me.AmountBox = New NORRARA.Visual.TextBox()
        Me.ExtraNotesBox = New NORRARA.Visual.TextBox()
        Me.AmountLabel = New System.Windows.Forms.Label()
        Me.PrimaryLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.SecondaryLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.TertiaryLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.NotesLabel = New System.Windows.Forms.Label()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.QuinaryNameBox = New System.Windows.Forms.TextBox()
        Me.QuinaryLookup = New NORRARA.Visual.ButtonPesqRapida()
        Me.QuinaryCodeBox = New NORRARA.Visual.TextBox()
        Me.QuinaryLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.ToolbarPanel.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NotesToggle
        '
        Me.NotesToggle.AutoSize = True
        Me.NotesToggle.Location = New System.Drawing.Point(129, 169)
        Me.NotesToggle.Margin = New System.Windows.Forms.Padding(1)
        Me.NotesToggle.Name = StringResources.GetCachedString(1276516905)
        Me.NotesToggle.Size = New System.Drawing.Size(169, 17)
        Me.NotesToggle.TabIndex = 24
        Me.NotesToggle.Text = StringResources.GetCachedString(1276516870)
        '
        'PrimaryLookup
        '
        Me.PrimaryLookup.Location = New System.Drawing.Point(212, 78)
        Me.PrimaryLookup.Margin = New System.Windows.Forms.Padding(0)
        Me.PrimaryLookup.Name = StringResources.GetCachedString(1277031119)
        Me.PrimaryLookup.TabIndex = 10
        Me.PrimaryLookup.TabStop = False
        '
        'PrimaryNameBox
        '
        Me.PrimaryNameBox.Location = New System.Drawing.Point(234, 79)
        Me.PrimaryNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PrimaryNameBox.MaxLength = 0
        Me.PrimaryNameBox.Name = StringResources.GetCachedString(1277031163)
        Me.PrimaryNameBox.ReadOnly = True
        Me.PrimaryNameBox.Size = New System.Drawing.Size(379, 20)
        Me.PrimaryNameBox.TabIndex = 11
        Me.PrimaryNameBox.TabStop = False
        '
        'SecondaryLookup
        '
        Me.SecondaryLookup.Location = New System.Drawing.Point(233, 144)
        Me.SecondaryLookup.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondaryLookup.Name = StringResources.GetCachedString(1276953756)
        Me.SecondaryLookup.TabIndex = 22
        Me.SecondaryLookup.TabStop = False
        '
        'SecondaryNameBox
        '
        Me.SecondaryNameBox.Location = New System.Drawing.Point(255, 145)
        Me.SecondaryNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondaryNameBox.MaxLength = 0
        Me.SecondaryNameBox.Name = StringResources.GetCachedString(1276953739)
        Me.SecondaryNameBox.ReadOnly = True
        Me.SecondaryNameBox.Size = New System.Drawing.Size(358, 20)
        Me.SecondaryNameBox.TabIndex = 23
        Me.SecondaryNameBox.TabStop = False
        '
        'TertiaryNameBox
        '
        Me.TertiaryNameBox.Location = New System.Drawing.Point(234, 123)
        Me.TertiaryNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.TertiaryNameBox.MaxLength = 0
        Me.TertiaryNameBox.Name = StringResources.GetCachedString(1276824201)
        Me.TertiaryNameBox.ReadOnly = True
        Me.TertiaryNameBox.Size = New System.Drawing.Size(379, 20)
        Me.TertiaryNameBox.TabIndex = 19
        Me.TertiaryNameBox.TabStop = False
        '
        'TertiaryLookup
        '
        Me.TertiaryLookup.Location = New System.Drawing.Point(212, 122)
        Me.TertiaryLookup.Margin = New System.Windows.Forms.Padding(0)
        Me.TertiaryLookup.Name = StringResources.GetCachedString(1276953799)
        Me.TertiaryLookup.TabIndex = 18
        Me.TertiaryLookup.TabStop = False
        '
        'EnabledCheck
        '
        Me.EnabledCheck.AutoSize = True
        Me.EnabledCheck.Location = New System.Drawing.Point(129, 58)
        Me.EnabledCheck.Name = StringResources.GetCachedString(1276160833)
        Me.EnabledCheck.Size = New System.Drawing.Size(82, 17)
        Me.EnabledCheck.TabIndex = 5
        Me.EnabledCheck.Text = StringResources.GetCachedString(1276160848)
        '
        'NotesBox
        '
        Me.NotesBox.Location = New System.Drawing.Point(129, 189)
        Me.NotesBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NotesBox.MaxLength = 0
        Me.NotesBox.Multiline = True
        Me.NotesBox.Name = StringResources.GetCachedString(1276820269)
        Me.NotesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesBox.Size = New System.Drawing.Size(484, 117)
        Me.NotesBox.TabIndex = 27
        '
        'ToolbarPanel
        '
        Me.ToolbarPanel.Controls.Add(Me.CloseButton)
        Me.ToolbarPanel.Controls.Add(Me.SaveButton)
        Me.ToolbarPanel.Controls.Add(Me.NewButton)
        Me.ToolbarPanel.Controls.Add(Me.DeleteButton)
        Me.ToolbarPanel.Controls.Add(Me.FirstButton)
        Me.ToolbarPanel.Controls.Add(Me.PreviousButton)
        Me.ToolbarPanel.Controls.Add(Me.NextButton)
        Me.ToolbarPanel.Controls.Add(Me.LastButton)
        Me.ToolbarPanel.Controls.Add(Me.PrintButton)
        Me.ToolbarPanel.Controls.Add(Me.PrintPreviewButton)
        Me.ToolbarPanel.Controls.Add(Me.LockButton)
        Me.ToolbarPanel.Controls.Add(Me.StatusFlag)
        Me.ToolbarPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolbarPanel.Location = New System.Drawing.Point(0, 310)
        Me.ToolbarPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ToolbarPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolbarPanel.Size = New System.Drawing.Size(618, 42)
        Me.ToolbarPanel.TabIndex = 28
        Me.ToolbarPanel.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(553, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 10
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(427, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 8
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(364, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 7
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(490, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 9
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 0
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButton.TabIndex = 1
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.GetCachedString(1276819643)
        Me.NextButton.TabIndex = 2
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.GetCachedString(1276819596)
        Me.LastButton.TabIndex = 3
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 4
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Enabled = False
        Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PrintPreviewButton.TabIndex = 5
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = StringResources.GetCachedString(1276644096)
        Me.LockButton.TabIndex = 6
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 29
        Me.StatusFlag.TabStop = False
        '
        'SearchButton
        '
        Me.SearchButton.Location = New System.Drawing.Point(212, 11)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchButton.Name = StringResources.GetCachedString(1276516965)
        Me.SearchButton.TabIndex = 2
        Me.SearchButton.TabStop = False
        '
        'DescriptionBox
        '
        Me.DescriptionBox.Location = New System.Drawing.Point(129, 34)
        Me.DescriptionBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DescriptionBox.MaxLength = 40
        Me.DescriptionBox.Name = StringResources.GetCachedString(1276819506)
        Me.DescriptionBox.Size = New System.Drawing.Size(484, 20)
        Me.DescriptionBox.TabIndex = 4
        '
        'CodeBox
        '
        Me.CodeBox.CaracterEspecialPermitir = String.Empty
        Me.CodeBox.Location = New System.Drawing.Point(129, 12)
        Me.CodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeBox.MaxLength = 10
        Me.CodeBox.Name = StringResources.GetCachedString(1276819457)
        Me.CodeBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeBox.TabIndex = 1
        Me.CodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'TertiaryCodeBox
        '
        Me.TertiaryCodeBox.CaracterEspecialPermitir = String.Empty
        Me.TertiaryCodeBox.Location = New System.Drawing.Point(129, 123)
        Me.TertiaryCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.TertiaryCodeBox.MaxLength = 10
        Me.TertiaryCodeBox.Name = StringResources.GetCachedString(1276824307)
        Me.TertiaryCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.TertiaryCodeBox.TabIndex = 17
        Me.TertiaryCodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'QuaternaryCodeBox
        '
        Me.QuaternaryCodeBox.CaracterEspecialPermitir = String.Empty
        Me.QuaternaryCodeBox.Location = New System.Drawing.Point(129, 145)
        Me.QuaternaryCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.QuaternaryCodeBox.MaxLength = 13
        Me.QuaternaryCodeBox.Name = StringResources.GetCachedString(1276953846)
        Me.QuaternaryCodeBox.Size = New System.Drawing.Size(103, 20)
        Me.QuaternaryCodeBox.TabIndex = 21
        Me.QuaternaryCodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'PrimaryCodeBox
        '
        Me.PrimaryCodeBox.CaracterEspecialPermitir = String.Empty
        Me.PrimaryCodeBox.Location = New System.Drawing.Point(129, 79)
        Me.PrimaryCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PrimaryCodeBox.MaxLength = 10
        Me.PrimaryCodeBox.Name = StringResources.GetCachedString(1277030970)
        Me.PrimaryCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.PrimaryCodeBox.TabIndex = 9
        Me.PrimaryCodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'AmountBox
        '
        Me.AmountBox.CaracterEspecialPermitir = String.Empty
        Me.AmountBox.Location = New System.Drawing.Point(531, 56)
        Me.AmountBox.Margin = New System.Windows.Forms.Padding(1)
        Me.AmountBox.MaxLength = 10
        Me.AmountBox.Name = StringResources.GetCachedString(1276516934)
        Me.AmountBox.Size = New System.Drawing.Size(82, 20)
        Me.AmountBox.TabIndex = 7
        Me.AmountBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ExtraNotesBox
        '
        Me.ExtraNotesBox.CaracterEspecialPermitir = String.Empty
        Me.ExtraNotesBox.Location = New System.Drawing.Point(300, 167)
        Me.ExtraNotesBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ExtraNotesBox.MaxLength = 10
        Me.ExtraNotesBox.Name = StringResources.GetCachedString(1276516948)
        Me.ExtraNotesBox.Size = New System.Drawing.Size(82, 20)
        Me.ExtraNotesBox.TabIndex = 25
        Me.ExtraNotesBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'AmountLabel
        '
        Me.AmountLabel.AutoSize = True
        Me.AmountLabel.Location = New System.Drawing.Point(452, 59)
        Me.AmountLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.AmountLabel.Name = StringResources.GetCachedString(1276517289)
        Me.AmountLabel.Size = New System.Drawing.Size(78, 13)
        Me.AmountLabel.TabIndex = 6
        Me.AmountLabel.Text = StringResources.GetCachedString(1276517311)
        Me.AmountLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PrimaryLinkLabel
        '
        Me.PrimaryLinkLabel.AutoSize = True
        Me.PrimaryLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.PrimaryLinkLabel.Location = New System.Drawing.Point(45, 82)
        Me.PrimaryLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PrimaryLinkLabel.Name = StringResources.GetCachedString(1277030987)
        Me.PrimaryLinkLabel.Size = New System.Drawing.Size(83, 13)
        Me.PrimaryLinkLabel.TabIndex = 8
        Me.PrimaryLinkLabel.Text = StringResources.GetCachedString(1277100790)
        Me.PrimaryLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SecondaryLinkLabel
        '
        Me.SecondaryLinkLabel.AutoSize = True
        Me.SecondaryLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.SecondaryLinkLabel.Location = New System.Drawing.Point(24, 148)
        Me.SecondaryLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondaryLinkLabel.Name = StringResources.GetCachedString(1276953644)
        Me.SecondaryLinkLabel.Size = New System.Drawing.Size(104, 13)
        Me.SecondaryLinkLabel.TabIndex = 20
        Me.SecondaryLinkLabel.Text = StringResources.GetCachedString(1276517267)
        Me.SecondaryLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TertiaryLinkLabel
        '
        Me.TertiaryLinkLabel.AutoSize = True
        Me.TertiaryLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.TertiaryLinkLabel.Location = New System.Drawing.Point(86, 126)
        Me.TertiaryLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TertiaryLinkLabel.Name = StringResources.GetCachedString(1276824086)
        Me.TertiaryLinkLabel.Size = New System.Drawing.Size(42, 13)
        Me.TertiaryLinkLabel.TabIndex = 16
        Me.TertiaryLinkLabel.Text = StringResources.GetCachedString(1276824161)
        Me.TertiaryLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NotesLabel
        '
        Me.NotesLabel.AutoSize = True
        Me.NotesLabel.Location = New System.Drawing.Point(52, 192)
        Me.NotesLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NotesLabel.Name = StringResources.GetCachedString(1276819473)
        Me.NotesLabel.Size = New System.Drawing.Size(76, 13)
        Me.NotesLabel.TabIndex = 26
        Me.NotesLabel.Text = StringResources.GetCachedString(1276819562)
        Me.NotesLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.Location = New System.Drawing.Point(73, 37)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionLabel.Name = StringResources.GetCachedString(1276819582)
        Me.DescriptionLabel.Size = New System.Drawing.Size(55, 13)
        Me.DescriptionLabel.TabIndex = 3
        Me.DescriptionLabel.Text = StringResources.GetCachedString(1276819533)
        Me.DescriptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(88, 15)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = StringResources.GetCachedString(1276819549)
        Me.CodeLabel.Size = New System.Drawing.Size(40, 13)
        Me.CodeLabel.TabIndex = 0
        Me.CodeLabel.Text = StringResources.GetCachedString(1276778758)
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'QuinaryNameBox
        '
        Me.QuinaryNameBox.Location = New System.Drawing.Point(234, 101)
        Me.QuinaryNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.QuinaryNameBox.MaxLength = 0
        Me.QuinaryNameBox.Name = StringResources.GetCachedString(1276823226)
        Me.QuinaryNameBox.ReadOnly = True
        Me.QuinaryNameBox.Size = New System.Drawing.Size(379, 20)
        Me.QuinaryNameBox.TabIndex = 15
        Me.QuinaryNameBox.TabStop = False
        '
        'QuinaryLookup
        '
        Me.QuinaryLookup.Location = New System.Drawing.Point(212, 100)
        Me.QuinaryLookup.Margin = New System.Windows.Forms.Padding(0)
        Me.QuinaryLookup.Name = StringResources.GetCachedString(1276823203)
        Me.QuinaryLookup.TabIndex = 14
        Me.QuinaryLookup.TabStop = False
        '
        'QuinaryCodeBox
        '
        Me.QuinaryCodeBox.CaracterEspecialPermitir = String.Empty
        Me.QuinaryCodeBox.Location = New System.Drawing.Point(129, 101)
        Me.QuinaryCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.QuinaryCodeBox.MaxLength = 10
        Me.QuinaryCodeBox.Name = StringResources.GetCachedString(1276819789)
        Me.QuinaryCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.QuinaryCodeBox.TabIndex = 13
        Me.QuinaryCodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'QuinaryLinkLabel
        '
        Me.QuinaryLinkLabel.AutoSize = True
        Me.QuinaryLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.QuinaryLinkLabel.Location = New System.Drawing.Point(76, 104)
        Me.QuinaryLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.QuinaryLinkLabel.Name = StringResources.GetCachedString(1276823151)
        Me.QuinaryLinkLabel.Size = New System.Drawing.Size(52, 13)
        Me.QuinaryLinkLabel.TabIndex = 12
        Me.QuinaryLinkLabel.Text = StringResources.GetCachedString(1276824269)
        Me.QuinaryLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordForm15
        '
        Me.ClientSize = New System.Drawing.Size(618, 352)
        Me.Controls.Add(Me.QuinaryNameBox)
        Me.Controls.Add(Me.QuinaryLookup)
        Me.Controls.Add(Me.QuinaryCodeBox)
        Me.Controls.Add(Me.QuinaryLinkLabel)
        Me.Controls.Add(Me.NotesToggle)
        Me.Controls.Add(Me.PrimaryLookup)
        Me.Controls.Add(Me.PrimaryNameBox)
        Me.Controls.Add(Me.SecondaryLookup)
        Me.Controls.Add(Me.SecondaryNameBox)
        Me.Controls.Add(Me.TertiaryNameBox)
        Me.Controls.Add(Me.TertiaryLookup)
        Me.Controls.Add(Me.EnabledCheck)
        Me.Controls.Add(Me.NotesBox)
        Me.Controls.Add(Me.ToolbarPanel)
        Me.Controls.Add(Me.SearchButton)
        Me.Controls.Add(Me.DescriptionBox)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.TertiaryCodeBox)
        Me.Controls.Add(Me.QuaternaryCodeBox)
        Me.Controls.Add(Me.PrimaryCodeBox)
        Me.Controls.Add(Me.AmountBox)
        Me.Controls.Add(Me.ExtraNotesBox)
        Me.Controls.Add(Me.AmountLabel)
        Me.Controls.Add(Me.PrimaryLinkLabel)
        Me.Controls.Add(Me.SecondaryLinkLabel)
        Me.Controls.Add(Me.TertiaryLinkLabel)
        Me.Controls.Add(Me.NotesLabel)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1276517358)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276517321)
        Me.ToolbarPanel.ResumeLayout(False)
        Me.ToolbarPanel.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
