<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlHandle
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

    Public HelpTooltip As System.Windows.Forms.ToolTip
    Friend WithEvents AlternateCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents DescriptionTextBoxAccessor As System.Windows.Forms.TextBox
    Friend WithEvents LookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents LookupCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents SecondaryDescriptionTextBoxAccessor As System.Windows.Forms.TextBox
    Friend WithEvents SecondarySearchButtonAccessor As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SecondaryCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents ExternalCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents ActiveCheckBoxAccessor As System.Windows.Forms.CheckBox
    Friend WithEvents ScheduleCheckBoxAccessor As System.Windows.Forms.CheckBox
    Friend WithEvents NotesTextBoxAccessor As System.Windows.Forms.TextBox
    Friend WithEvents CancelButtonAccessor As NORRARA.Visual.ButtonFechar
    Friend WithEvents SaveButtonAccessor As NORRARA.Visual.ButtonGravar
    Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents DeleteButtonAccessor As NORRARA.Visual.ButtonExcluir
    Friend WithEvents FirstButtonAccessor As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents PreviousButtonAccessor As NORRARA.Visual.ButtonAnterior
    Friend WithEvents NextButtonAccessor As NORRARA.Visual.ButtonProximo
    Friend WithEvents LastButtonAccessor As NORRARA.Visual.ButtonUltimo
    Friend WithEvents PrintButtonAccessor As NORRARA.Visual.ButtonImprimir
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents LockButtonAccessor As NORRARA.Visual.ButtonBloquear
    Friend WithEvents StatusFlagAccessor As NORRARA.Visual.InfoFlag
    Friend WithEvents BottomPanelAccessor As System.Windows.Forms.GroupBox
    Friend WithEvents SearchButtonAccessor As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents TitleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents CodeCaptionLabelAccessor As System.Windows.Forms.Label
    Friend WithEvents ShowSearchLinkAccessor As NORRARA.Visual.LinkLabel
    Friend WithEvents SecondSearchLinkAccessor As NORRARA.Visual.LinkLabel
    Friend WithEvents NameCaptionLabelAccessor As System.Windows.Forms.Label
    Friend WithEvents NotesCaptionLabelAccessor As System.Windows.Forms.Label
    Friend WithEvents SearchCaptionLabelAccessor As System.Windows.Forms.Label
    Friend WithEvents CodeSearchCaptionLabelAccessor As System.Windows.Forms.Label

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlHandle))
        Me.HelpTooltip = New System.Windows.Forms.ToolTip(Me.components)
        Me.AlternateCodeTextBox = New NORRARA.Visual.TextBox()
        Me.DescriptionTextBoxAccessor = New System.Windows.Forms.TextBox()
        Me.LookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.LookupCodeTextBox = New NORRARA.Visual.TextBox()
        Me.SecondaryDescriptionTextBoxAccessor = New System.Windows.Forms.TextBox()
        Me.SecondarySearchButtonAccessor = New NORRARA.Visual.ButtonPesqRapida()
        Me.SecondaryCodeTextBox = New NORRARA.Visual.TextBox()
        Me.ExternalCodeTextBox = New NORRARA.Visual.TextBox()
        Me.ActiveCheckBoxAccessor = New System.Windows.Forms.CheckBox()
        Me.ScheduleCheckBoxAccessor = New System.Windows.Forms.CheckBox()
        Me.NotesTextBoxAccessor = New System.Windows.Forms.TextBox()
        Me.BottomPanelAccessor = New System.Windows.Forms.GroupBox()
        Me.CancelButtonAccessor = New NORRARA.Visual.ButtonFechar()
        Me.SaveButtonAccessor = New NORRARA.Visual.ButtonGravar()
        Me.NewButton = New NORRARA.Visual.ButtonNovo()
        Me.DeleteButtonAccessor = New NORRARA.Visual.ButtonExcluir()
        Me.FirstButtonAccessor = New NORRARA.Visual.ButtonPrimeiro()
        Me.PreviousButtonAccessor = New NORRARA.Visual.ButtonAnterior()
        Me.NextButtonAccessor = New NORRARA.Visual.ButtonProximo()
        Me.LastButtonAccessor = New NORRARA.Visual.ButtonUltimo()
        Me.PrintButtonAccessor = New NORRARA.Visual.ButtonImprimir()
        Me.PreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.LockButtonAccessor = New NORRARA.Visual.ButtonBloquear()
        Me.StatusFlagAccessor = New NORRARA.Visual.InfoFlag()
        Me.SearchButtonAccessor = New NORRARA.Visual.ButtonPesqRapida()
        Me.TitleTextBox = New System.Windows.Forms.TextBox()
        Me.CodeTextBox = New NORRARA.Visual.TextBox()
        Me.CodeCaptionLabelAccessor = New System.Windows.Forms.Label()
        Me.ShowSearchLinkAccessor = New NORRARA.Visual.LinkLabel()
        Me.SecondSearchLinkAccessor = New NORRARA.Visual.LinkLabel()
        Me.NameCaptionLabelAccessor = New System.Windows.Forms.Label()
        Me.NotesCaptionLabelAccessor = New System.Windows.Forms.Label()
        Me.SearchCaptionLabelAccessor = New System.Windows.Forms.Label()
        Me.CodeSearchCaptionLabelAccessor = New System.Windows.Forms.Label()
        Me.BottomPanelAccessor.SuspendLayout()
        CType(Me.StatusFlagAccessor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AlternateCodeTextBox
        '
        Me.AlternateCodeTextBox.Location = New System.Drawing.Point(306, 58)
        Me.AlternateCodeTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.AlternateCodeTextBox.MaxLength = 20
        Me.AlternateCodeTextBox.Name = StringResources.GetCachedString(1276498093)
        Me.AlternateCodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.AlternateCodeTextBox.TabIndex = 8
        Me.AlternateCodeTextBox.TipoDados = NORRARA.Visual.TiposDados.NumeroInteiro
        '
        'DescriptionTextBoxAccessor
        '
        Me.DescriptionTextBoxAccessor.Location = New System.Drawing.Point(219, 81)
        Me.DescriptionTextBoxAccessor.MaxLength = 0
        Me.DescriptionTextBoxAccessor.Name = StringResources.GetCachedString(1276501451)
        Me.DescriptionTextBoxAccessor.ReadOnly = True
        Me.DescriptionTextBoxAccessor.Size = New System.Drawing.Size(388, 20)
        Me.DescriptionTextBoxAccessor.TabIndex = 12
        Me.DescriptionTextBoxAccessor.TabStop = False
        '
        'LookupButton
        '
        Me.LookupButton.Location = New System.Drawing.Point(195, 80)
        Me.LookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.LookupButton.Name = StringResources.GetCachedString(1276498875)
        Me.LookupButton.TabIndex = 11
        Me.LookupButton.TabStop = False
        '
        'LookupCodeTextBox
        '
        Me.LookupCodeTextBox.Location = New System.Drawing.Point(111, 81)
        Me.LookupCodeTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.LookupCodeTextBox.MaxLength = 10
        Me.LookupCodeTextBox.Name = StringResources.GetCachedString(1276501496)
        Me.LookupCodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.LookupCodeTextBox.TabIndex = 10
        Me.LookupCodeTextBox.TipoDados = NORRARA.Visual.TiposDados.NumeroInteiro
        '
        'SecondaryDescriptionTextBoxAccessor
        '
        Me.SecondaryDescriptionTextBoxAccessor.Location = New System.Drawing.Point(219, 104)
        Me.SecondaryDescriptionTextBoxAccessor.MaxLength = 0
        Me.SecondaryDescriptionTextBoxAccessor.Name = StringResources.GetCachedString(1276508167)
        Me.SecondaryDescriptionTextBoxAccessor.ReadOnly = True
        Me.SecondaryDescriptionTextBoxAccessor.Size = New System.Drawing.Size(388, 20)
        Me.SecondaryDescriptionTextBoxAccessor.TabIndex = 16
        Me.SecondaryDescriptionTextBoxAccessor.TabStop = False
        '
        'SecondarySearchButtonAccessor
        '
        Me.SecondarySearchButtonAccessor.Location = New System.Drawing.Point(195, 103)
        Me.SecondarySearchButtonAccessor.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondarySearchButtonAccessor.Name = StringResources.GetCachedString(1276508184)
        Me.SecondarySearchButtonAccessor.TabIndex = 15
        Me.SecondarySearchButtonAccessor.TabStop = False
        '
        'SecondaryCodeTextBox
        '
        Me.SecondaryCodeTextBox.Location = New System.Drawing.Point(111, 104)
        Me.SecondaryCodeTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.SecondaryCodeTextBox.MaxLength = 10
        Me.SecondaryCodeTextBox.Name = StringResources.GetCachedString(1276508275)
        Me.SecondaryCodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.SecondaryCodeTextBox.TabIndex = 14
        Me.SecondaryCodeTextBox.TipoDados = NORRARA.Visual.TiposDados.NumeroInteiro
        '
        'ExternalCodeTextBox
        '
        Me.ExternalCodeTextBox.Location = New System.Drawing.Point(111, 58)
        Me.ExternalCodeTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.ExternalCodeTextBox.MaxLength = 20
        Me.ExternalCodeTextBox.Name = StringResources.GetCachedString(1276823272)
        Me.ExternalCodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.ExternalCodeTextBox.TabIndex = 6
        Me.ExternalCodeTextBox.TipoDados = NORRARA.Visual.TiposDados.NumeroInteiro
        '
        'ActiveCheckBoxAccessor
        '
        Me.ActiveCheckBoxAccessor.AutoSize = True
        Me.ActiveCheckBoxAccessor.Location = New System.Drawing.Point(111, 241)
        Me.ActiveCheckBoxAccessor.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.ActiveCheckBoxAccessor.Name = StringResources.GetCachedString(1276508224)
        Me.ActiveCheckBoxAccessor.Size = New System.Drawing.Size(121, 17)
        Me.ActiveCheckBoxAccessor.TabIndex = 20
        Me.ActiveCheckBoxAccessor.Text = StringResources.GetCachedString(1276508250)
        '
        'ScheduleCheckBoxAccessor
        '
        Me.ScheduleCheckBoxAccessor.AutoSize = True
        Me.ScheduleCheckBoxAccessor.Location = New System.Drawing.Point(111, 221)
        Me.ScheduleCheckBoxAccessor.Name = StringResources.GetCachedString(1276508592)
        Me.ScheduleCheckBoxAccessor.Size = New System.Drawing.Size(129, 17)
        Me.ScheduleCheckBoxAccessor.TabIndex = 19
        Me.ScheduleCheckBoxAccessor.Text = StringResources.GetCachedString(1276508552)
        '
        'NotesTextBoxAccessor
        '
        Me.NotesTextBoxAccessor.Location = New System.Drawing.Point(111, 130)
        Me.NotesTextBoxAccessor.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.NotesTextBoxAccessor.MaxLength = 0
        Me.NotesTextBoxAccessor.Multiline = True
        Me.NotesTextBoxAccessor.Name = StringResources.GetCachedString(1276820269)
        Me.NotesTextBoxAccessor.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesTextBoxAccessor.Size = New System.Drawing.Size(496, 88)
        Me.NotesTextBoxAccessor.TabIndex = 18
        '
        'BottomPanelAccessor
        '
        Me.BottomPanelAccessor.Controls.Add(Me.CancelButtonAccessor)
        Me.BottomPanelAccessor.Controls.Add(Me.SaveButtonAccessor)
        Me.BottomPanelAccessor.Controls.Add(Me.NewButton)
        Me.BottomPanelAccessor.Controls.Add(Me.DeleteButtonAccessor)
        Me.BottomPanelAccessor.Controls.Add(Me.FirstButtonAccessor)
        Me.BottomPanelAccessor.Controls.Add(Me.PreviousButtonAccessor)
        Me.BottomPanelAccessor.Controls.Add(Me.NextButtonAccessor)
        Me.BottomPanelAccessor.Controls.Add(Me.LastButtonAccessor)
        Me.BottomPanelAccessor.Controls.Add(Me.PrintButtonAccessor)
        Me.BottomPanelAccessor.Controls.Add(Me.PreviewButton)
        Me.BottomPanelAccessor.Controls.Add(Me.LockButtonAccessor)
        Me.BottomPanelAccessor.Controls.Add(Me.StatusFlagAccessor)
        Me.BottomPanelAccessor.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomPanelAccessor.Location = New System.Drawing.Point(0, 262)
        Me.BottomPanelAccessor.Name = StringResources.GetCachedString(1276820286)
        Me.BottomPanelAccessor.Padding = New System.Windows.Forms.Padding(0)
        Me.BottomPanelAccessor.Size = New System.Drawing.Size(613, 42)
        Me.BottomPanelAccessor.TabIndex = 21
        Me.BottomPanelAccessor.TabStop = False
        '
        'CancelButtonAccessor
        '
        Me.CancelButtonAccessor.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButtonAccessor.Location = New System.Drawing.Point(547, 12)
        Me.CancelButtonAccessor.Margin = New System.Windows.Forms.Padding(0, 0, 6, 0)
        Me.CancelButtonAccessor.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CancelButtonAccessor.Name = StringResources.GetCachedString(1276820242)
        Me.CancelButtonAccessor.TabIndex = 10
        '
        'SaveButtonAccessor
        '
        Me.SaveButtonAccessor.Location = New System.Drawing.Point(421, 12)
        Me.SaveButtonAccessor.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButtonAccessor.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButtonAccessor.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButtonAccessor.TabIndex = 8
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(358, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 7
        '
        'DeleteButtonAccessor
        '
        Me.DeleteButtonAccessor.Location = New System.Drawing.Point(484, 12)
        Me.DeleteButtonAccessor.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButtonAccessor.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButtonAccessor.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButtonAccessor.TabIndex = 9
        '
        'FirstButtonAccessor
        '
        Me.FirstButtonAccessor.Location = New System.Drawing.Point(6, 12)
        Me.FirstButtonAccessor.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButtonAccessor.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButtonAccessor.TabIndex = 0
        '
        'PreviousButtonAccessor
        '
        Me.PreviousButtonAccessor.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButtonAccessor.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButtonAccessor.Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButtonAccessor.TabIndex = 1
        '
        'NextButtonAccessor
        '
        Me.NextButtonAccessor.Location = New System.Drawing.Point(60, 12)
        Me.NextButtonAccessor.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButtonAccessor.Name = StringResources.GetCachedString(1276819643)
        Me.NextButtonAccessor.TabIndex = 2
        '
        'LastButtonAccessor
        '
        Me.LastButtonAccessor.Location = New System.Drawing.Point(87, 12)
        Me.LastButtonAccessor.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButtonAccessor.Name = StringResources.GetCachedString(1276819596)
        Me.LastButtonAccessor.TabIndex = 3
        '
        'PrintButtonAccessor
        '
        Me.PrintButtonAccessor.Enabled = False
        Me.PrintButtonAccessor.Location = New System.Drawing.Point(117, 12)
        Me.PrintButtonAccessor.Margin = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.PrintButtonAccessor.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButtonAccessor.TabIndex = 4
        '
        'PreviewButton
        '
        Me.PreviewButton.Enabled = False
        Me.PreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PreviewButton.TabIndex = 5
        '
        'LockButtonAccessor
        '
        Me.LockButtonAccessor.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButtonAccessor.Location = New System.Drawing.Point(172, 12)
        Me.LockButtonAccessor.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButtonAccessor.Name = StringResources.GetCachedString(1276644096)
        Me.LockButtonAccessor.TabIndex = 6
        Me.LockButtonAccessor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlagAccessor
        '
        Me.StatusFlagAccessor.Location = New System.Drawing.Point(199, 12)
        Me.StatusFlagAccessor.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlagAccessor.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlagAccessor.TabIndex = 26
        Me.StatusFlagAccessor.TabStop = False
        '
        'SearchButtonAccessor
        '
        Me.SearchButtonAccessor.Location = New System.Drawing.Point(195, 11)
        Me.SearchButtonAccessor.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchButtonAccessor.Name = StringResources.GetCachedString(1276508644)
        Me.SearchButtonAccessor.TabIndex = 2
        Me.SearchButtonAccessor.TabStop = False
        '
        'TitleTextBox
        '
        Me.TitleTextBox.Location = New System.Drawing.Point(111, 35)
        Me.TitleTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TitleTextBox.MaxLength = 40
        Me.TitleTextBox.Name = StringResources.GetCachedString(1276819506)
        Me.TitleTextBox.Size = New System.Drawing.Size(496, 20)
        Me.TitleTextBox.TabIndex = 4
        '
        'CodeTextBox
        '
        Me.CodeTextBox.Location = New System.Drawing.Point(111, 12)
        Me.CodeTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.CodeTextBox.MaxLength = 10
        Me.CodeTextBox.Name = StringResources.GetCachedString(1276819457)
        Me.CodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeTextBox.TabIndex = 1
        Me.CodeTextBox.TipoDados = NORRARA.Visual.TiposDados.NumeroInteiro
        '
        'CodeCaptionLabelAccessor
        '
        Me.CodeCaptionLabelAccessor.AutoSize = True
        Me.CodeCaptionLabelAccessor.Location = New System.Drawing.Point(251, 61)
        Me.CodeCaptionLabelAccessor.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeCaptionLabelAccessor.Name = StringResources.GetCachedString(1276498050)
        Me.CodeCaptionLabelAccessor.Size = New System.Drawing.Size(52, 13)
        Me.CodeCaptionLabelAccessor.TabIndex = 7
        Me.CodeCaptionLabelAccessor.Text = StringResources.GetCachedString(1276498067)
        Me.CodeCaptionLabelAccessor.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ShowSearchLinkAccessor
        '
        Me.ShowSearchLinkAccessor.AutoSize = True
        Me.ShowSearchLinkAccessor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ShowSearchLinkAccessor.Location = New System.Drawing.Point(64, 84)
        Me.ShowSearchLinkAccessor.Margin = New System.Windows.Forms.Padding(0)
        Me.ShowSearchLinkAccessor.Name = StringResources.GetCachedString(1276502712)
        Me.ShowSearchLinkAccessor.Size = New System.Drawing.Size(44, 13)
        Me.ShowSearchLinkAccessor.TabIndex = 9
        Me.ShowSearchLinkAccessor.Text = StringResources.GetCachedString(1276508664)
        Me.ShowSearchLinkAccessor.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SecondSearchLinkAccessor
        '
        Me.SecondSearchLinkAccessor.AutoSize = True
        Me.SecondSearchLinkAccessor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SecondSearchLinkAccessor.Location = New System.Drawing.Point(20, 107)
        Me.SecondSearchLinkAccessor.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondSearchLinkAccessor.Name = StringResources.GetCachedString(1276508618)
        Me.SecondSearchLinkAccessor.Size = New System.Drawing.Size(88, 13)
        Me.SecondSearchLinkAccessor.TabIndex = 13
        Me.SecondSearchLinkAccessor.Text = StringResources.GetCachedString(1276508635)
        Me.SecondSearchLinkAccessor.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NameCaptionLabelAccessor
        '
        Me.NameCaptionLabelAccessor.AutoSize = True
        Me.NameCaptionLabelAccessor.Location = New System.Drawing.Point(12, 61)
        Me.NameCaptionLabelAccessor.Margin = New System.Windows.Forms.Padding(0)
        Me.NameCaptionLabelAccessor.Name = StringResources.GetCachedString(1276823463)
        Me.NameCaptionLabelAccessor.Size = New System.Drawing.Size(96, 13)
        Me.NameCaptionLabelAccessor.TabIndex = 5
        Me.NameCaptionLabelAccessor.Text = StringResources.GetCachedString(1276508464)
        Me.NameCaptionLabelAccessor.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NotesCaptionLabelAccessor
        '
        Me.NotesCaptionLabelAccessor.AutoSize = True
        Me.NotesCaptionLabelAccessor.Location = New System.Drawing.Point(32, 133)
        Me.NotesCaptionLabelAccessor.Margin = New System.Windows.Forms.Padding(0)
        Me.NotesCaptionLabelAccessor.Name = StringResources.GetCachedString(1276819473)
        Me.NotesCaptionLabelAccessor.Size = New System.Drawing.Size(76, 13)
        Me.NotesCaptionLabelAccessor.TabIndex = 17
        Me.NotesCaptionLabelAccessor.Text = StringResources.GetCachedString(1276819562)
        Me.NotesCaptionLabelAccessor.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SearchCaptionLabelAccessor
        '
        Me.SearchCaptionLabelAccessor.AutoSize = True
        Me.SearchCaptionLabelAccessor.Location = New System.Drawing.Point(53, 38)
        Me.SearchCaptionLabelAccessor.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchCaptionLabelAccessor.Name = StringResources.GetCachedString(1276819582)
        Me.SearchCaptionLabelAccessor.Size = New System.Drawing.Size(55, 13)
        Me.SearchCaptionLabelAccessor.TabIndex = 3
        Me.SearchCaptionLabelAccessor.Text = StringResources.GetCachedString(1276819533)
        Me.SearchCaptionLabelAccessor.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeSearchCaptionLabelAccessor
        '
        Me.CodeSearchCaptionLabelAccessor.AutoSize = True
        Me.CodeSearchCaptionLabelAccessor.Location = New System.Drawing.Point(68, 15)
        Me.CodeSearchCaptionLabelAccessor.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeSearchCaptionLabelAccessor.Name = StringResources.GetCachedString(1276819549)
        Me.CodeSearchCaptionLabelAccessor.Size = New System.Drawing.Size(40, 13)
        Me.CodeSearchCaptionLabelAccessor.TabIndex = 0
        Me.CodeSearchCaptionLabelAccessor.Text = StringResources.GetCachedString(1276778758)
        Me.CodeSearchCaptionLabelAccessor.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ControlHandle
        '
        Me.ClientSize = New System.Drawing.Size(613, 304)
        Me.Controls.Add(Me.AlternateCodeTextBox)
        Me.Controls.Add(Me.DescriptionTextBoxAccessor)
        Me.Controls.Add(Me.LookupButton)
        Me.Controls.Add(Me.LookupCodeTextBox)
        Me.Controls.Add(Me.SecondaryDescriptionTextBoxAccessor)
        Me.Controls.Add(Me.SecondarySearchButtonAccessor)
        Me.Controls.Add(Me.SecondaryCodeTextBox)
        Me.Controls.Add(Me.ExternalCodeTextBox)
        Me.Controls.Add(Me.ActiveCheckBoxAccessor)
        Me.Controls.Add(Me.ScheduleCheckBoxAccessor)
        Me.Controls.Add(Me.NotesTextBoxAccessor)
        Me.Controls.Add(Me.BottomPanelAccessor)
        Me.Controls.Add(Me.SearchButtonAccessor)
        Me.Controls.Add(Me.TitleTextBox)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.CodeCaptionLabelAccessor)
        Me.Controls.Add(Me.ShowSearchLinkAccessor)
        Me.Controls.Add(Me.SecondSearchLinkAccessor)
        Me.Controls.Add(Me.NameCaptionLabelAccessor)
        Me.Controls.Add(Me.NotesCaptionLabelAccessor)
        Me.Controls.Add(Me.SearchCaptionLabelAccessor)
        Me.Controls.Add(Me.CodeSearchCaptionLabelAccessor)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1276508424)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276508514)
        Me.BottomPanelAccessor.ResumeLayout(False)
        Me.BottomPanelAccessor.PerformLayout()
        CType(Me.StatusFlagAccessor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
