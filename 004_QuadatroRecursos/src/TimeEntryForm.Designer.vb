<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TimeEntryForm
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

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TimeEntryForm))
        Me._helpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.RecalcButton = New System.Windows.Forms.Button()
        Me.MainTabs = New System.Windows.Forms.TabControl()
        Me.NotesTab = New System.Windows.Forms.TabPage()
        Me.NotesBox = New System.Windows.Forms.TextBox()
        Me.NotesHint = New System.Windows.Forms.Label()
        Me.DetailNotesBox = New System.Windows.Forms.TextBox()
        Me.DetailsTab = New System.Windows.Forms.TabPage()
        Me.NotesGroup = New System.Windows.Forms.GroupBox()
        Me.HoursLabel = New System.Windows.Forms.Label()
        Me.PrimaryCodeBox = New NORRARA.Visual.TextBox()
        Me.PrimaryLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.PrimaryNameBox = New System.Windows.Forms.TextBox()
        Me.SecondaryNameBox = New System.Windows.Forms.TextBox()
        Me.SecondaryLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.SecondaryCodeBox = New NORRARA.Visual.TextBox()
        Me.QuantityBox = New NORRARA.Visual.TextBox()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndTimePicker = New NORRARA.Visual.DatePicker()
        Me.ProgressSlider = New System.Windows.Forms.TrackBar()
        Me.FirstLink = New NORRARA.Visual.LinkLabel()
        Me.SecondLink = New NORRARA.Visual.LinkLabel()
        Me.StartLabel = New System.Windows.Forms.Label()
        Me.EndLabel = New System.Windows.Forms.Label()
        Me.TimeLabel = New System.Windows.Forms.Label()
        Me.QuantityLabel = New System.Windows.Forms.Label()
        Me.ExtraTab = New System.Windows.Forms.TabPage()
        Me.ExtraNotesBox = New System.Windows.Forms.TextBox()
        Me.NoteCodeBox = New System.Windows.Forms.TextBox()
        Me.ExtraLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ExtraCodeBox = New NORRARA.Visual.TextBox()
        Me.TypeCombo = New System.Windows.Forms.ComboBox()
        Me.TypeNameBox = New System.Windows.Forms.TextBox()
        Me.TypeLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ReferenceBox = New NORRARA.Visual.TextBox()
        Me.CommentBox = New System.Windows.Forms.TextBox()
        Me.FooterGroup = New System.Windows.Forms.GroupBox()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.SaveButton = New NORRARA.Visual.ButtonGravar()
        Me.NewButton = New NORRARA.Visual.ButtonNovo()
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir()
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior()
        Me.NextButton = New NORRARA.Visual.ButtonProximo()
        Me.LastButton = New NORRARA.Visual.ButtonUltimo()
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.PreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.LockButton = New NORRARA.Visual.ButtonBloquear()
        Me.StatusFlag = New NORRARA.Visual.InfoFlag()
        Me.ExtraReferenceBox = New NORRARA.Visual.TextBox()
        Me.StartTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.ExitDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.ExitTimePicker = New NORRARA.Visual.DatePicker()
        Me.ReferenceLabel = New System.Windows.Forms.Label()
        Me.CommentLabel = New System.Windows.Forms.Label()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.ExtraLabel = New System.Windows.Forms.Label()
        Me.KindLabel = New System.Windows.Forms.Label()
        Me.TypeLabel = New System.Windows.Forms.Label()
        Me.ThirdLink = New NORRARA.Visual.LinkLabel()
        Me.ExpiryLabel = New System.Windows.Forms.Label()
        Me.MainTabs.SuspendLayout()
        Me.NotesTab.SuspendLayout()
        Me.DetailsTab.SuspendLayout()
        Me.NotesGroup.SuspendLayout()
        CType(Me.ProgressSlider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExtraTab.SuspendLayout()
        Me.FooterGroup.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RecalcButton
        '
        Me.RecalcButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.RecalcButton.Location = New System.Drawing.Point(108, 83)
        Me.RecalcButton.Name = StringResources.GetCachedString(1276822987)
        Me.RecalcButton.Size = New System.Drawing.Size(262, 25)
        Me.RecalcButton.TabIndex = 27
        Me.RecalcButton.TabStop = False
        Me.RecalcButton.Text = StringResources.GetCachedString(1276823005)
        Me._helpTips.SetToolTip(Me.RecalcButton, StringResources.GetCachedString(1276822787))
        '
        'MainTabs
        '
        Me.MainTabs.Controls.Add(Me.NotesTab)
        Me.MainTabs.Controls.Add(Me.DetailsTab)
        Me.MainTabs.Controls.Add(Me.ExtraTab)
        Me.MainTabs.ItemSize = New System.Drawing.Size(42, 18)
        Me.MainTabs.Location = New System.Drawing.Point(6, 123)
        Me.MainTabs.Name = StringResources.GetCachedString(1276822858)
        Me.MainTabs.SelectedIndex = 0
        Me.MainTabs.Size = New System.Drawing.Size(611, 232)
        Me.MainTabs.TabIndex = 12
        '
        'NotesTab
        '
        Me.NotesTab.Controls.Add(Me.NotesBox)
        Me.NotesTab.Controls.Add(Me.NotesHint)
        Me.NotesTab.Controls.Add(Me.DetailNotesBox)
        Me.NotesTab.Location = New System.Drawing.Point(4, 22)
        Me.NotesTab.Name = StringResources.GetCachedString(1276822874)
        Me.NotesTab.Size = New System.Drawing.Size(603, 206)
        Me.NotesTab.TabIndex = 0
        Me.NotesTab.Text = StringResources.GetCachedString(1276822192)
        '
        'NotesBox
        '
        Me.NotesBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NotesBox.Location = New System.Drawing.Point(0, 0)
        Me.NotesBox.MaxLength = 0
        Me.NotesBox.Multiline = True
        Me.NotesBox.Name = StringResources.GetCachedString(1276822144)
        Me.NotesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesBox.Size = New System.Drawing.Size(603, 100)
        Me.NotesBox.TabIndex = 14
        '
        'NotesHint
        '
        Me.NotesHint.AutoSize = True
        Me.NotesHint.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.NotesHint.Location = New System.Drawing.Point(0, 100)
        Me.NotesHint.Margin = New System.Windows.Forms.Padding(0)
        Me.NotesHint.Name = StringResources.GetCachedString(1276822167)
        Me.NotesHint.Size = New System.Drawing.Size(106, 13)
        Me.NotesHint.TabIndex = 15
        Me.NotesHint.Text = StringResources.GetCachedString(1276822250)
        '
        'DetailNotesBox
        '
        Me.DetailNotesBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DetailNotesBox.Location = New System.Drawing.Point(0, 113)
        Me.DetailNotesBox.MaxLength = 0
        Me.DetailNotesBox.Multiline = True
        Me.DetailNotesBox.Name = StringResources.GetCachedString(1276822208)
        Me.DetailNotesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DetailNotesBox.Size = New System.Drawing.Size(603, 93)
        Me.DetailNotesBox.TabIndex = 16
        '
        'DetailsTab
        '
        Me.DetailsTab.Controls.Add(Me.NotesGroup)
        Me.DetailsTab.Location = New System.Drawing.Point(4, 22)
        Me.DetailsTab.Name = StringResources.GetCachedString(1276822231)
        Me.DetailsTab.Size = New System.Drawing.Size(603, 206)
        Me.DetailsTab.TabIndex = 1
        Me.DetailsTab.Text = StringResources.GetCachedString(1276685424)
        '
        'NotesGroup
        '
        Me.NotesGroup.Controls.Add(Me.HoursLabel)
        Me.NotesGroup.Controls.Add(Me.PrimaryCodeBox)
        Me.NotesGroup.Controls.Add(Me.PrimaryLookupButton)
        Me.NotesGroup.Controls.Add(Me.PrimaryNameBox)
        Me.NotesGroup.Controls.Add(Me.SecondaryNameBox)
        Me.NotesGroup.Controls.Add(Me.SecondaryLookupButton)
        Me.NotesGroup.Controls.Add(Me.SecondaryCodeBox)
        Me.NotesGroup.Controls.Add(Me.RecalcButton)
        Me.NotesGroup.Controls.Add(Me.QuantityBox)
        Me.NotesGroup.Controls.Add(Me.StartDatePicker)
        Me.NotesGroup.Controls.Add(Me.EndDatePicker)
        Me.NotesGroup.Controls.Add(Me.EndTimePicker)
        Me.NotesGroup.Controls.Add(Me.ProgressSlider)
        Me.NotesGroup.Controls.Add(Me.FirstLink)
        Me.NotesGroup.Controls.Add(Me.SecondLink)
        Me.NotesGroup.Controls.Add(Me.StartLabel)
        Me.NotesGroup.Controls.Add(Me.EndLabel)
        Me.NotesGroup.Controls.Add(Me.TimeLabel)
        Me.NotesGroup.Controls.Add(Me.QuantityLabel)
        Me.NotesGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NotesGroup.Location = New System.Drawing.Point(0, 0)
        Me.NotesGroup.Name = StringResources.GetCachedString(1276822061)
        Me.NotesGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.NotesGroup.Size = New System.Drawing.Size(603, 206)
        Me.NotesGroup.TabIndex = 17
        Me.NotesGroup.TabStop = False
        '
        'HoursLabel
        '
        Me.HoursLabel.AutoSize = True
        Me.HoursLabel.Location = New System.Drawing.Point(189, 144)
        Me.HoursLabel.Name = StringResources.GetCachedString(1276822019)
        Me.HoursLabel.Size = New System.Drawing.Size(16, 13)
        Me.HoursLabel.TabIndex = 53
        Me.HoursLabel.Text = StringResources.GetCachedString(1276822033)
        '
        'PrimaryCodeBox
        '
        Me.PrimaryCodeBox.CaracterEspecialPermitir = String.Empty
        Me.PrimaryCodeBox.Location = New System.Drawing.Point(108, 15)
        Me.PrimaryCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PrimaryCodeBox.MaxLength = 10
        Me.PrimaryCodeBox.Name = StringResources.GetCachedString(1276819789)
        Me.PrimaryCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.PrimaryCodeBox.TabIndex = 18
        Me.PrimaryCodeBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'PrimaryLookupButton
        '
        Me.PrimaryLookupButton.Location = New System.Drawing.Point(191, 14)
        Me.PrimaryLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.PrimaryLookupButton.Name = StringResources.GetCachedString(1276823203)
        Me.PrimaryLookupButton.TabIndex = 19
        Me.PrimaryLookupButton.TabStop = False
        '
        'PrimaryNameBox
        '
        Me.PrimaryNameBox.Location = New System.Drawing.Point(213, 15)
        Me.PrimaryNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PrimaryNameBox.MaxLength = 0
        Me.PrimaryNameBox.Name = StringResources.GetCachedString(1276823226)
        Me.PrimaryNameBox.ReadOnly = True
        Me.PrimaryNameBox.Size = New System.Drawing.Size(385, 20)
        Me.PrimaryNameBox.TabIndex = 20
        Me.PrimaryNameBox.TabStop = False
        '
        'SecondaryNameBox
        '
        Me.SecondaryNameBox.Location = New System.Drawing.Point(213, 37)
        Me.SecondaryNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondaryNameBox.MaxLength = 0
        Me.SecondaryNameBox.Name = StringResources.GetCachedString(1276822047)
        Me.SecondaryNameBox.ReadOnly = True
        Me.SecondaryNameBox.Size = New System.Drawing.Size(385, 20)
        Me.SecondaryNameBox.TabIndex = 23
        Me.SecondaryNameBox.TabStop = False
        '
        'SecondaryLookupButton
        '
        Me.SecondaryLookupButton.Location = New System.Drawing.Point(191, 36)
        Me.SecondaryLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondaryLookupButton.Name = StringResources.GetCachedString(1276822132)
        Me.SecondaryLookupButton.TabIndex = 22
        Me.SecondaryLookupButton.TabStop = False
        '
        'SecondaryCodeBox
        '
        Me.SecondaryCodeBox.CaracterEspecialPermitir = String.Empty
        Me.SecondaryCodeBox.Location = New System.Drawing.Point(108, 37)
        Me.SecondaryCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondaryCodeBox.MaxLength = 10
        Me.SecondaryCodeBox.Name = StringResources.GetCachedString(1276822098)
        Me.SecondaryCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.SecondaryCodeBox.TabIndex = 21
        Me.SecondaryCodeBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'QuantityBox
        '
        Me.QuantityBox.CaracterEspecialPermitir = String.Empty
        Me.QuantityBox.Location = New System.Drawing.Point(108, 112)
        Me.QuantityBox.Margin = New System.Windows.Forms.Padding(1)
        Me.QuantityBox.MaxLength = 10
        Me.QuantityBox.Name = StringResources.GetCachedString(1276822439)
        Me.QuantityBox.Size = New System.Drawing.Size(58, 20)
        Me.QuantityBox.TabIndex = 28
        Me.QuantityBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.StartDatePicker.Location = New System.Drawing.Point(108, 59)
        Me.StartDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.StartDatePicker.Name = StringResources.GetCachedString(1276822459)
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 24
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.EndDatePicker.Location = New System.Drawing.Point(288, 58)
        Me.EndDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.EndDatePicker.Name = StringResources.GetCachedString(1276822415)
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 25
        '
        'EndTimePicker
        '
        Me.EndTimePicker.CustomFormat = StringResources.GetCachedString(1276822428)
        Me.EndTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.EndTimePicker.Location = New System.Drawing.Point(438, 58)
        Me.EndTimePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.EndTimePicker.Name = StringResources.GetCachedString(1276822504)
        Me.EndTimePicker.Size = New System.Drawing.Size(58, 20)
        Me.EndTimePicker.TabIndex = 26
        '
        'ProgressSlider
        '
        Me.ProgressSlider.Location = New System.Drawing.Point(180, 112)
        Me.ProgressSlider.Name = StringResources.GetCachedString(1276822521)
        Me.ProgressSlider.Size = New System.Drawing.Size(394, 45)
        Me.ProgressSlider.TabIndex = 29
        '
        'FirstLink
        '
        Me.FirstLink.AutoSize = True
        Me.FirstLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.FirstLink.Location = New System.Drawing.Point(62, 18)
        Me.FirstLink.Margin = New System.Windows.Forms.Padding(0)
        Me.FirstLink.Name = StringResources.GetCachedString(1276823151)
        Me.FirstLink.Size = New System.Drawing.Size(45, 13)
        Me.FirstLink.TabIndex = 61
        Me.FirstLink.Text = StringResources.GetCachedString(1276822472)
        Me.FirstLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SecondLink
        '
        Me.SecondLink.AutoSize = True
        Me.SecondLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.SecondLink.Location = New System.Drawing.Point(39, 40)
        Me.SecondLink.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondLink.Name = StringResources.GetCachedString(1276822488)
        Me.SecondLink.Size = New System.Drawing.Size(68, 13)
        Me.SecondLink.TabIndex = 60
        Me.SecondLink.Text = StringResources.GetCachedString(1276822317)
        Me.SecondLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StartLabel
        '
        Me.StartLabel.AutoSize = True
        Me.StartLabel.Location = New System.Drawing.Point(47, 61)
        Me.StartLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StartLabel.Name = StringResources.GetCachedString(1276822273)
        Me.StartLabel.Size = New System.Drawing.Size(60, 13)
        Me.StartLabel.TabIndex = 59
        Me.StartLabel.Text = StringResources.GetCachedString(1276822293)
        Me.StartLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EndLabel
        '
        Me.EndLabel.AutoSize = True
        Me.EndLabel.Location = New System.Drawing.Point(377, 61)
        Me.EndLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EndLabel.Name = StringResources.GetCachedString(1276822379)
        Me.EndLabel.Size = New System.Drawing.Size(60, 13)
        Me.EndLabel.TabIndex = 58
        Me.EndLabel.Text = StringResources.GetCachedString(1276822392)
        Me.EndLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TimeLabel
        '
        Me.TimeLabel.AutoSize = True
        Me.TimeLabel.Location = New System.Drawing.Point(225, 61)
        Me.TimeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TimeLabel.Name = StringResources.GetCachedString(1276822351)
        Me.TimeLabel.Size = New System.Drawing.Size(60, 13)
        Me.TimeLabel.TabIndex = 57
        Me.TimeLabel.Text = StringResources.GetCachedString(1276822364)
        Me.TimeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'QuantityLabel
        '
        Me.QuantityLabel.AutoSize = True
        Me.QuantityLabel.Location = New System.Drawing.Point(24, 115)
        Me.QuantityLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.QuantityLabel.Name = StringResources.GetCachedString(1276821683)
        Me.QuantityLabel.Size = New System.Drawing.Size(83, 13)
        Me.QuantityLabel.TabIndex = 56
        Me.QuantityLabel.Text = StringResources.GetCachedString(1276821639)
        Me.QuantityLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ExtraTab
        '
        Me.ExtraTab.Controls.Add(Me.ExtraNotesBox)
        Me.ExtraTab.Location = New System.Drawing.Point(4, 22)
        Me.ExtraTab.Name = StringResources.GetCachedString(1276821662)
        Me.ExtraTab.Size = New System.Drawing.Size(603, 206)
        Me.ExtraTab.TabIndex = 2
        Me.ExtraTab.Text = StringResources.GetCachedString(1276672639)
        '
        'ExtraNotesBox
        '
        Me.ExtraNotesBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExtraNotesBox.Location = New System.Drawing.Point(0, 0)
        Me.ExtraNotesBox.MaxLength = 0
        Me.ExtraNotesBox.Multiline = True
        Me.ExtraNotesBox.Name = StringResources.GetCachedString(1276820269)
        Me.ExtraNotesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ExtraNotesBox.Size = New System.Drawing.Size(603, 206)
        Me.ExtraNotesBox.TabIndex = 32
        '
        'NoteCodeBox
        '
        Me.NoteCodeBox.Location = New System.Drawing.Point(279, 32)
        Me.NoteCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NoteCodeBox.MaxLength = 10
        Me.NoteCodeBox.Name = StringResources.GetCachedString(1276821748)
        Me.NoteCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.NoteCodeBox.TabIndex = 5
        Me.NoteCodeBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ExtraLookupButton
        '
        Me.ExtraLookupButton.Location = New System.Drawing.Point(185, 31)
        Me.ExtraLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ExtraLookupButton.Name = StringResources.GetCachedString(1276821701)
        Me.ExtraLookupButton.TabIndex = 4
        Me.ExtraLookupButton.TabStop = False
        '
        'ExtraCodeBox
        '
        Me.ExtraCodeBox.CaracterEspecialPermitir = String.Empty
        Me.ExtraCodeBox.Location = New System.Drawing.Point(102, 32)
        Me.ExtraCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ExtraCodeBox.MaxLength = 10
        Me.ExtraCodeBox.Name = StringResources.GetCachedString(1276823272)
        Me.ExtraCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.ExtraCodeBox.TabIndex = 3
        Me.ExtraCodeBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'TypeCombo
        '
        Me.TypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo.Location = New System.Drawing.Point(432, 32)
        Me.TypeCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.TypeCombo.Name = StringResources.GetCachedString(1276821538)
        Me.TypeCombo.Size = New System.Drawing.Size(181, 21)
        Me.TypeCombo.Sorted = True
        Me.TypeCombo.TabIndex = 6
        '
        'TypeNameBox
        '
        Me.TypeNameBox.Location = New System.Drawing.Point(207, 10)
        Me.TypeNameBox.MaxLength = 0
        Me.TypeNameBox.Name = StringResources.GetCachedString(1276821552)
        Me.TypeNameBox.ReadOnly = True
        Me.TypeNameBox.Size = New System.Drawing.Size(406, 20)
        Me.TypeNameBox.TabIndex = 2
        Me.TypeNameBox.TabStop = False
        '
        'TypeLookupButton
        '
        Me.TypeLookupButton.Location = New System.Drawing.Point(185, 9)
        Me.TypeLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeLookupButton.Name = StringResources.GetCachedString(1276821509)
        Me.TypeLookupButton.TabIndex = 1
        Me.TypeLookupButton.TabStop = False
        '
        'ReferenceBox
        '
        Me.ReferenceBox.CaracterEspecialPermitir = String.Empty
        Me.ReferenceBox.Location = New System.Drawing.Point(102, 10)
        Me.ReferenceBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ReferenceBox.MaxLength = 10
        Me.ReferenceBox.Name = StringResources.GetCachedString(1276821535)
        Me.ReferenceBox.Size = New System.Drawing.Size(82, 20)
        Me.ReferenceBox.TabIndex = 0
        Me.ReferenceBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'CommentBox
        '
        Me.CommentBox.Location = New System.Drawing.Point(102, 55)
        Me.CommentBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CommentBox.MaxLength = 254
        Me.CommentBox.Multiline = True
        Me.CommentBox.Name = StringResources.GetCachedString(1276819506)
        Me.CommentBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.CommentBox.Size = New System.Drawing.Size(511, 41)
        Me.CommentBox.TabIndex = 7
        '
        'FooterGroup
        '
        Me.FooterGroup.Controls.Add(Me.CloseButton)
        Me.FooterGroup.Controls.Add(Me.SaveButton)
        Me.FooterGroup.Controls.Add(Me.NewButton)
        Me.FooterGroup.Controls.Add(Me.DeleteButton)
        Me.FooterGroup.Controls.Add(Me.FirstButton)
        Me.FooterGroup.Controls.Add(Me.PreviousButton)
        Me.FooterGroup.Controls.Add(Me.NextButton)
        Me.FooterGroup.Controls.Add(Me.LastButton)
        Me.FooterGroup.Controls.Add(Me.PrintButton)
        Me.FooterGroup.Controls.Add(Me.PreviewButton)
        Me.FooterGroup.Controls.Add(Me.LockButton)
        Me.FooterGroup.Controls.Add(Me.StatusFlag)
        Me.FooterGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FooterGroup.Location = New System.Drawing.Point(0, 354)
        Me.FooterGroup.Name = StringResources.GetCachedString(1276820286)
        Me.FooterGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.FooterGroup.Size = New System.Drawing.Size(623, 42)
        Me.FooterGroup.TabIndex = 33
        Me.FooterGroup.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(557, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 44
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(431, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 42
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(368, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 41
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(494, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 43
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 34
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButton.TabIndex = 35
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.GetCachedString(1276819643)
        Me.NextButton.TabIndex = 36
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.GetCachedString(1276819596)
        Me.LastButton.TabIndex = 37
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 38
        '
        'PreviewButton
        '
        Me.PreviewButton.Enabled = False
        Me.PreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PreviewButton.TabIndex = 39
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = StringResources.GetCachedString(1276644096)
        Me.LockButton.NaoDestacarBloqueado = False
        Me.LockButton.TabIndex = 40
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 45
        Me.StatusFlag.TabStop = False
        '
        'ExtraReferenceBox
        '
        Me.ExtraReferenceBox.CaracterEspecialPermitir = String.Empty
        Me.ExtraReferenceBox.Location = New System.Drawing.Point(552, 98)
        Me.ExtraReferenceBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ExtraReferenceBox.MaxLength = 6
        Me.ExtraReferenceBox.Name = StringResources.GetCachedString(1276821612)
        Me.ExtraReferenceBox.Size = New System.Drawing.Size(61, 20)
        Me.ExtraReferenceBox.TabIndex = 11
        Me.ExtraReferenceBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'StartTimePicker
        '
        Me.StartTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.StartTimePicker.Location = New System.Drawing.Point(102, 98)
        Me.StartTimePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.StartTimePicker.Name = StringResources.GetCachedString(1276821568)
        Me.StartTimePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartTimePicker.TabIndex = 8
        '
        'ExitDatePicker
        '
        Me.ExitDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.ExitDatePicker.Location = New System.Drawing.Point(279, 98)
        Me.ExitDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.ExitDatePicker.Name = StringResources.GetCachedString(1276821594)
        Me.ExitDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.ExitDatePicker.TabIndex = 9
        '
        'ExitTimePicker
        '
        Me.ExitTimePicker.CustomFormat = StringResources.GetCachedString(1276822428)
        Me.ExitTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ExitTimePicker.Location = New System.Drawing.Point(363, 98)
        Me.ExitTimePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.ExitTimePicker.Name = StringResources.GetCachedString(1276821931)
        Me.ExitTimePicker.Size = New System.Drawing.Size(52, 20)
        Me.ExitTimePicker.TabIndex = 10
        '
        'ReferenceLabel
        '
        Me.ReferenceLabel.AutoSize = True
        Me.ReferenceLabel.Location = New System.Drawing.Point(456, 101)
        Me.ReferenceLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ReferenceLabel.Name = StringResources.GetCachedString(1276821944)
        Me.ReferenceLabel.Size = New System.Drawing.Size(95, 13)
        Me.ReferenceLabel.TabIndex = 52
        Me.ReferenceLabel.Text = StringResources.GetCachedString(1276821900)
        Me.ReferenceLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CommentLabel
        '
        Me.CommentLabel.AutoSize = True
        Me.CommentLabel.Location = New System.Drawing.Point(195, 101)
        Me.CommentLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CommentLabel.Name = StringResources.GetCachedString(1276821989)
        Me.CommentLabel.Size = New System.Drawing.Size(83, 13)
        Me.CommentLabel.TabIndex = 51
        Me.CommentLabel.Text = StringResources.GetCachedString(1276822010)
        Me.CommentLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(11, 101)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = StringResources.GetCachedString(1276821964)
        Me.CodeLabel.Size = New System.Drawing.Size(90, 13)
        Me.CodeLabel.TabIndex = 50
        Me.CodeLabel.Text = StringResources.GetCachedString(1276821798)
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ExtraLabel
        '
        Me.ExtraLabel.AutoSize = True
        Me.ExtraLabel.Location = New System.Drawing.Point(226, 35)
        Me.ExtraLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ExtraLabel.Name = StringResources.GetCachedString(1276821817)
        Me.ExtraLabel.Size = New System.Drawing.Size(52, 13)
        Me.ExtraLabel.TabIndex = 49
        Me.ExtraLabel.Text = StringResources.GetCachedString(1276821774)
        Me.ExtraLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'KindLabel
        '
        Me.KindLabel.AutoSize = True
        Me.KindLabel.Location = New System.Drawing.Point(57, 35)
        Me.KindLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.KindLabel.Name = StringResources.GetCachedString(1276823463)
        Me.KindLabel.Size = New System.Drawing.Size(44, 13)
        Me.KindLabel.TabIndex = 48
        Me.KindLabel.Text = StringResources.GetCachedString(1276823479)
        Me.KindLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TypeLabel
        '
        Me.TypeLabel.AutoSize = True
        Me.TypeLabel.Location = New System.Drawing.Point(380, 35)
        Me.TypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeLabel.Name = StringResources.GetCachedString(1276821790)
        Me.TypeLabel.Size = New System.Drawing.Size(49, 13)
        Me.TypeLabel.TabIndex = 47
        Me.TypeLabel.Text = StringResources.GetCachedString(1276821868)
        Me.TypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ThirdLink
        '
        Me.ThirdLink.AutoSize = True
        Me.ThirdLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ThirdLink.Location = New System.Drawing.Point(61, 13)
        Me.ThirdLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ThirdLink.Name = StringResources.GetCachedString(1276821887)
        Me.ThirdLink.Size = New System.Drawing.Size(40, 13)
        Me.ThirdLink.TabIndex = 46
        Me.ThirdLink.Text = StringResources.GetCachedString(1276821836)
        Me.ThirdLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ExpiryLabel
        '
        Me.ExpiryLabel.AutoSize = True
        Me.ExpiryLabel.Location = New System.Drawing.Point(46, 58)
        Me.ExpiryLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ExpiryLabel.Name = StringResources.GetCachedString(1276819582)
        Me.ExpiryLabel.Size = New System.Drawing.Size(55, 13)
        Me.ExpiryLabel.TabIndex = 45
        Me.ExpiryLabel.Text = StringResources.GetCachedString(1276819533)
        Me.ExpiryLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TimeEntryForm
        '
        Me.ClientSize = New System.Drawing.Size(623, 396)
        Me.Controls.Add(Me.MainTabs)
        Me.Controls.Add(Me.NoteCodeBox)
        Me.Controls.Add(Me.ExtraLookupButton)
        Me.Controls.Add(Me.ExtraCodeBox)
        Me.Controls.Add(Me.TypeCombo)
        Me.Controls.Add(Me.TypeNameBox)
        Me.Controls.Add(Me.TypeLookupButton)
        Me.Controls.Add(Me.ReferenceBox)
        Me.Controls.Add(Me.CommentBox)
        Me.Controls.Add(Me.FooterGroup)
        Me.Controls.Add(Me.ExtraReferenceBox)
        Me.Controls.Add(Me.StartTimePicker)
        Me.Controls.Add(Me.ExitDatePicker)
        Me.Controls.Add(Me.ExitTimePicker)
        Me.Controls.Add(Me.ReferenceLabel)
        Me.Controls.Add(Me.CommentLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.Controls.Add(Me.ExtraLabel)
        Me.Controls.Add(Me.KindLabel)
        Me.Controls.Add(Me.TypeLabel)
        Me.Controls.Add(Me.ThirdLink)
        Me.Controls.Add(Me.ExpiryLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1276821854)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276825269)
        Me.MainTabs.ResumeLayout(False)
        Me.NotesTab.ResumeLayout(False)
        Me.NotesTab.PerformLayout()
        Me.DetailsTab.ResumeLayout(False)
        Me.NotesGroup.ResumeLayout(False)
        Me.NotesGroup.PerformLayout()
        CType(Me.ProgressSlider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExtraTab.ResumeLayout(False)
        Me.ExtraTab.PerformLayout()
        Me.FooterGroup.ResumeLayout(False)
        Me.FooterGroup.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public _helpTips As System.Windows.Forms.ToolTip
    Friend WithEvents NotesBox As System.Windows.Forms.TextBox
    Friend WithEvents DetailNotesBox As System.Windows.Forms.TextBox
    Friend WithEvents NotesHint As System.Windows.Forms.Label
    Friend WithEvents NotesTab As System.Windows.Forms.TabPage
    Friend WithEvents PrimaryCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents PrimaryLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents PrimaryNameBox As System.Windows.Forms.TextBox
    Friend WithEvents SecondaryNameBox As System.Windows.Forms.TextBox
    Friend WithEvents SecondaryLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SecondaryCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents RecalcButton As System.Windows.Forms.Button
    Friend WithEvents QuantityBox As NORRARA.Visual.TextBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndTimePicker As NORRARA.Visual.DatePicker
    Friend WithEvents ProgressSlider As System.Windows.Forms.TrackBar
    Friend WithEvents FirstLink As NORRARA.Visual.LinkLabel
    Friend WithEvents SecondLink As NORRARA.Visual.LinkLabel
    Friend WithEvents StartLabel As System.Windows.Forms.Label
    Friend WithEvents EndLabel As System.Windows.Forms.Label
    Friend WithEvents TimeLabel As System.Windows.Forms.Label
    Friend WithEvents QuantityLabel As System.Windows.Forms.Label
    Friend WithEvents NotesGroup As System.Windows.Forms.GroupBox
    Friend WithEvents DetailsTab As System.Windows.Forms.TabPage
    Friend WithEvents ExtraNotesBox As System.Windows.Forms.TextBox
    Friend WithEvents ExtraTab As System.Windows.Forms.TabPage
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents NoteCodeBox As System.Windows.Forms.TextBox
    Friend WithEvents ExtraLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ExtraCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents TypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents TypeNameBox As System.Windows.Forms.TextBox
    Friend WithEvents TypeLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ReferenceBox As NORRARA.Visual.TextBox
    Friend WithEvents CommentBox As System.Windows.Forms.TextBox
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents PreviousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents LockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents FooterGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ExtraReferenceBox As NORRARA.Visual.TextBox
    Friend WithEvents StartTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ExitDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ExitTimePicker As NORRARA.Visual.DatePicker
    Friend WithEvents ReferenceLabel As System.Windows.Forms.Label
    Friend WithEvents CommentLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents ExtraLabel As System.Windows.Forms.Label
    Friend WithEvents KindLabel As System.Windows.Forms.Label
    Friend WithEvents TypeLabel As System.Windows.Forms.Label
    Friend WithEvents ThirdLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ExpiryLabel As System.Windows.Forms.Label
    Friend WithEvents HoursLabel As System.Windows.Forms.Label
End Class
