<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class TaskForm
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

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    Public HintTips As System.Windows.Forms.ToolTip
    Friend WithEvents KindCombo As System.Windows.Forms.ComboBox
    Friend WithEvents EmailCheck As NORRARA.Visual.CheckBox
    Friend WithEvents NewRecordCheck As NORRARA.Visual.CheckBox
    Friend WithEvents DeferredCheck As NORRARA.Visual.CheckBox
    Friend WithEvents DeleteRecordCheck As NORRARA.Visual.CheckBox
    Friend WithEvents ViewRecordCheck As NORRARA.Visual.CheckBox
    Friend WithEvents RecordActionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents SeparatorGroup As System.Windows.Forms.GroupBox
    Friend WithEvents TaskTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SecondaryCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents SecondaryLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SecondaryNameBox As System.Windows.Forms.TextBox
    Friend WithEvents DescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents OwnerCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents OwnerLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents OwnerNameBox As System.Windows.Forms.TextBox
    Friend WithEvents FooterGroup As System.Windows.Forms.GroupBox
    Friend WithEvents UrgentCheck As NORRARA.Visual.CheckBox
    Friend WithEvents CodeBox As NORRARA.Visual.TextBox
    Friend WithEvents CodeLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NotesBox As System.Windows.Forms.TextBox
    Friend WithEvents TitleBox As System.Windows.Forms.TextBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents SaveRecordButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents NewRecordButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents PreviousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents PrintPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents LockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents ButtonBar As System.Windows.Forms.GroupBox
    Friend WithEvents StartTimePicker As NORRARA.Visual.DatePicker
    Friend WithEvents EndTimePicker As NORRARA.Visual.DatePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents AttachmentsPanel As NORRARA.Visual.Anexos
    Friend WithEvents TypeLabel As System.Windows.Forms.Label
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents TrackingLabel As System.Windows.Forms.Label
    Friend WithEvents ViewLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents LookupLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents OwnerLabel As System.Windows.Forms.Label
    Friend WithEvents StartDateLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents KindLabel As System.Windows.Forms.Label
    Friend WithEvents TitleLabel As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TaskForm))
        Me.HintTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.EmailCheck = New NORRARA.Visual.CheckBox()
        Me.KindCombo = New System.Windows.Forms.ComboBox()
        Me.RecordActionsGroup = New System.Windows.Forms.GroupBox()
        Me.DeleteRecordCheck = New NORRARA.Visual.CheckBox()
        Me.ViewRecordCheck = New NORRARA.Visual.CheckBox()
        Me.DeferredCheck = New NORRARA.Visual.CheckBox()
        Me.NewRecordCheck = New NORRARA.Visual.CheckBox()
        Me.SeparatorGroup = New System.Windows.Forms.GroupBox()
        Me.TaskTypeCombo = New System.Windows.Forms.ComboBox()
        Me.SecondaryCodeBox = New NORRARA.Visual.TextBox()
        Me.SecondaryLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.SecondaryNameBox = New System.Windows.Forms.TextBox()
        Me.DescriptionBox = New System.Windows.Forms.TextBox()
        Me.OwnerCodeBox = New NORRARA.Visual.TextBox()
        Me.OwnerLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.OwnerNameBox = New System.Windows.Forms.TextBox()
        Me.FooterGroup = New System.Windows.Forms.GroupBox()
        Me.UrgentCheck = New NORRARA.Visual.CheckBox()
        Me.CodeBox = New NORRARA.Visual.TextBox()
        Me.CodeLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.NotesBox = New System.Windows.Forms.TextBox()
        Me.TitleBox = New System.Windows.Forms.TextBox()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.ButtonBar = New System.Windows.Forms.GroupBox()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.SaveRecordButton = New NORRARA.Visual.ButtonGravar()
        Me.NewRecordButton = New NORRARA.Visual.ButtonNovo()
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir()
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior()
        Me.NextButton = New NORRARA.Visual.ButtonProximo()
        Me.LastButton = New NORRARA.Visual.ButtonUltimo()
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.PrintPreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.LockButton = New NORRARA.Visual.ButtonBloquear()
        Me.StatusFlag = New NORRARA.Visual.InfoFlag()
        Me.StartTimePicker = New NORRARA.Visual.DatePicker()
        Me.EndTimePicker = New NORRARA.Visual.DatePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.AttachmentsPanel = New NORRARA.Visual.Anexos()
        Me.TypeLabel = New System.Windows.Forms.Label()
        Me.NotesLabel = New System.Windows.Forms.Label()
        Me.TrackingLabel = New System.Windows.Forms.Label()
        Me.ViewLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.LookupLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.OwnerLabel = New System.Windows.Forms.Label()
        Me.StartDateLabel = New System.Windows.Forms.Label()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.KindLabel = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.RecordActionsGroup.SuspendLayout()
        Me.ButtonBar.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'EmailCheck
        '
        Me.EmailCheck.AutoSize = True
        Me.EmailCheck.Location = New System.Drawing.Point(6, 54)
        Me.EmailCheck.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.EmailCheck.Name = "cbEmail"
        Me.EmailCheck.Size = New System.Drawing.Size(62, 17)
        Me.EmailCheck.TabIndex = 21
        Me.EmailCheck.Text = "E-mail"
        Me.HintTips.SetToolTip(Me.EmailCheck, "Contato realizado")
        '
        'KindCombo
        '
        Me.KindCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KindCombo.Location = New System.Drawing.Point(417, 33)
        Me.KindCombo.Name = "cb_tipo"
        Me.KindCombo.Size = New System.Drawing.Size(124, 21)
        Me.KindCombo.TabIndex = 4
        '
        'RecordActionsGroup
        '
        Me.RecordActionsGroup.Controls.Add(Me.DeleteRecordCheck)
        Me.RecordActionsGroup.Controls.Add(Me.ViewRecordCheck)
        Me.RecordActionsGroup.Controls.Add(Me.EmailCheck)
        Me.RecordActionsGroup.Controls.Add(Me.DeferredCheck)
        Me.RecordActionsGroup.Controls.Add(Me.NewRecordCheck)
        Me.RecordActionsGroup.Location = New System.Drawing.Point(555, 12)
        Me.RecordActionsGroup.Name = "GroupBox1"
        Me.RecordActionsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.RecordActionsGroup.Size = New System.Drawing.Size(120, 114)
        Me.RecordActionsGroup.TabIndex = 17
        Me.RecordActionsGroup.TabStop = False
        Me.RecordActionsGroup.Text = "Validações"
        '
        'DeleteRecordCheck
        '
        Me.DeleteRecordCheck.AutoSize = True
        Me.DeleteRecordCheck.Location = New System.Drawing.Point(6, 88)
        Me.DeleteRecordCheck.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.DeleteRecordCheck.Name = "cbPrazoFatal"
        Me.DeleteRecordCheck.Size = New System.Drawing.Size(57, 17)
        Me.DeleteRecordCheck.TabIndex = 23
        Me.DeleteRecordCheck.Text = "Fatal"
        '
        'ViewRecordCheck
        '
        Me.ViewRecordCheck.AutoSize = True
        Me.ViewRecordCheck.Location = New System.Drawing.Point(6, 71)
        Me.ViewRecordCheck.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ViewRecordCheck.Name = "cbVencida"
        Me.ViewRecordCheck.Size = New System.Drawing.Size(92, 17)
        Me.ViewRecordCheck.TabIndex = 22
        Me.ViewRecordCheck.Text = "Vencida"
        '
        'DeferredCheck
        '
        Me.DeferredCheck.AutoSize = True
        Me.DeferredCheck.Location = New System.Drawing.Point(6, 37)
        Me.DeferredCheck.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.DeferredCheck.Name = "cbDeferido"
        Me.DeferredCheck.Size = New System.Drawing.Size(54, 17)
        Me.DeferredCheck.TabIndex = 20
        Me.DeferredCheck.Text = "Data"
        '
        'NewRecordCheck
        '
        Me.NewRecordCheck.AutoSize = True
        Me.NewRecordCheck.Location = New System.Drawing.Point(6, 20)
        Me.NewRecordCheck.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.NewRecordCheck.Name = "cbRealizada"
        Me.NewRecordCheck.Size = New System.Drawing.Size(68, 17)
        Me.NewRecordCheck.TabIndex = 18
        Me.NewRecordCheck.Text = "Concluída"
        '
        'SeparatorGroup
        '
        Me.SeparatorGroup.Location = New System.Drawing.Point(-48, 80)
        Me.SeparatorGroup.Name = "GroupBox2"
        Me.SeparatorGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.SeparatorGroup.Size = New System.Drawing.Size(805, 10)
        Me.SeparatorGroup.TabIndex = 49
        Me.SeparatorGroup.TabStop = False
        '
        'TaskTypeCombo
        '
        Me.TaskTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TaskTypeCombo.Location = New System.Drawing.Point(96, 33)
        Me.TaskTypeCombo.Name = "cbAcompanhamento"
        Me.TaskTypeCombo.Size = New System.Drawing.Size(250, 21)
        Me.TaskTypeCombo.TabIndex = 2
        '
        'SecondaryCodeBox
        '
        Me.SecondaryCodeBox.CaracterEspecialPermitir = String.Empty
        Me.SecondaryCodeBox.Location = New System.Drawing.Point(99, 114)
        Me.SecondaryCodeBox.MaxLength = 10
        Me.SecondaryCodeBox.Name = "tbFase"
        Me.SecondaryCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.SecondaryCodeBox.TabIndex = 12
        Me.SecondaryCodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'SecondaryLookupButton
        '
        Me.SecondaryLookupButton.Location = New System.Drawing.Point(183, 114)
        Me.SecondaryLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondaryLookupButton.Name = "bLocalizaFase"
        Me.SecondaryLookupButton.TabIndex = 13
        Me.SecondaryLookupButton.TabStop = False
        '
        'SecondaryNameBox
        '
        Me.SecondaryNameBox.Location = New System.Drawing.Point(204, 114)
        Me.SecondaryNameBox.MaxLength = 0
        Me.SecondaryNameBox.Name = "lbFase"
        Me.SecondaryNameBox.ReadOnly = True
        Me.SecondaryNameBox.Size = New System.Drawing.Size(337, 20)
        Me.SecondaryNameBox.TabIndex = 14
        Me.SecondaryNameBox.TabStop = False
        '
        'DescriptionBox
        '
        Me.DescriptionBox.Location = New System.Drawing.Point(99, 135)
        Me.DescriptionBox.MaxLength = 80
        Me.DescriptionBox.Name = StringResources.GetCachedString(1276942286)
        Me.DescriptionBox.Size = New System.Drawing.Size(442, 20)
        Me.DescriptionBox.TabIndex = 15
        '
        'OwnerCodeBox
        '
        Me.OwnerCodeBox.CaracterEspecialPermitir = String.Empty
        Me.OwnerCodeBox.Location = New System.Drawing.Point(99, 93)
        Me.OwnerCodeBox.MaxLength = 10
        Me.OwnerCodeBox.Name = "tbCliente"
        Me.OwnerCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.OwnerCodeBox.TabIndex = 9
        Me.OwnerCodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'OwnerLookupButton
        '
        Me.OwnerLookupButton.Location = New System.Drawing.Point(183, 93)
        Me.OwnerLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.OwnerLookupButton.Name = "bLocalizaCliente"
        Me.OwnerLookupButton.TabIndex = 10
        Me.OwnerLookupButton.TabStop = False
        '
        'OwnerNameBox
        '
        Me.OwnerNameBox.Location = New System.Drawing.Point(204, 93)
        Me.OwnerNameBox.MaxLength = 0
        Me.OwnerNameBox.Name = "lbCliente"
        Me.OwnerNameBox.ReadOnly = True
        Me.OwnerNameBox.Size = New System.Drawing.Size(337, 20)
        Me.OwnerNameBox.TabIndex = 11
        Me.OwnerNameBox.TabStop = False
        '
        'FooterGroup
        '
        Me.FooterGroup.Location = New System.Drawing.Point(-30, 50)
        Me.FooterGroup.Name = "GroupBox3"
        Me.FooterGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.FooterGroup.Size = New System.Drawing.Size(876, 10)
        Me.FooterGroup.TabIndex = 44
        Me.FooterGroup.TabStop = False
        '
        'UrgentCheck
        '
        Me.UrgentCheck.AutoSize = True
        Me.UrgentCheck.Location = New System.Drawing.Point(377, 12)
        Me.UrgentCheck.Name = "cbRealizada"
        Me.UrgentCheck.Size = New System.Drawing.Size(164, 17)
        Me.UrgentCheck.TabIndex = 3
        Me.UrgentCheck.Text = "Incluir registros com SIM"
        '
        'CodeBox
        '
        Me.CodeBox.CaracterEspecialPermitir = String.Empty
        Me.CodeBox.Location = New System.Drawing.Point(96, 12)
        Me.CodeBox.MaxLength = 10
        Me.CodeBox.Name = "tbCodigoPlano"
        Me.CodeBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeBox.TabIndex = 0
        Me.CodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'CodeLookupButton
        '
        Me.CodeLookupButton.Location = New System.Drawing.Point(180, 12)
        Me.CodeLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLookupButton.Name = "bLocalizaCodigoPlanoTarefa"
        Me.CodeLookupButton.TabIndex = 1
        Me.CodeLookupButton.TabStop = False
        '
        'NotesBox
        '
        Me.NotesBox.Location = New System.Drawing.Point(6, 195)
        Me.NotesBox.MaxLength = 0
        Me.NotesBox.Multiline = True
        Me.NotesBox.Name = "tbCodigo"
        Me.NotesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesBox.Size = New System.Drawing.Size(671, 258)
        Me.NotesBox.TabIndex = 24
        '
        'TitleBox
        '
        Me.TitleBox.Location = New System.Drawing.Point(99, 156)
        Me.TitleBox.MaxLength = 254
        Me.TitleBox.Name = "tbPercentual"
        Me.TitleBox.Size = New System.Drawing.Size(442, 20)
        Me.TitleBox.TabIndex = 16
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.StartDatePicker.Location = New System.Drawing.Point(99, 63)
        Me.StartDatePicker.Name = StringResources.GetCachedString(1276942157)
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 5
        '
        'ButtonBar
        '
        Me.ButtonBar.Controls.Add(Me.SaveButton)
        Me.ButtonBar.Controls.Add(Me.CancelButton)
        Me.ButtonBar.Controls.Add(Me.CloseButton)
        Me.ButtonBar.Controls.Add(Me.SaveRecordButton)
        Me.ButtonBar.Controls.Add(Me.NewRecordButton)
        Me.ButtonBar.Controls.Add(Me.DeleteButton)
        Me.ButtonBar.Controls.Add(Me.FirstButton)
        Me.ButtonBar.Controls.Add(Me.PreviousButton)
        Me.ButtonBar.Controls.Add(Me.NextButton)
        Me.ButtonBar.Controls.Add(Me.LastButton)
        Me.ButtonBar.Controls.Add(Me.PrintButton)
        Me.ButtonBar.Controls.Add(Me.PrintPreviewButton)
        Me.ButtonBar.Controls.Add(Me.LockButton)
        Me.ButtonBar.Controls.Add(Me.StatusFlag)
        Me.ButtonBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonBar.Location = New System.Drawing.Point(0, 459)
        Me.ButtonBar.Name = "GroupBox4"
        Me.ButtonBar.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonBar.Size = New System.Drawing.Size(682, 42)
        Me.ButtonBar.TabIndex = 25
        Me.ButtonBar.TabStop = False
        '
        'SaveButton
        '
        Me.SaveButton.AutoSize = True
        Me.SaveButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SaveButton.Location = New System.Drawing.Point(317, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = "bNovoPlano"
        Me.SaveButton.Size = New System.Drawing.Size(70, 24)
        Me.SaveButton.TabIndex = 33
        Me.SaveButton.Text = "&Novo Plano"
        '
        'CancelButton
        '
        Me.CancelButton.AutoSize = True
        Me.CancelButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton.Location = New System.Drawing.Point(228, 12)
        Me.CancelButton.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.CancelButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CancelButton.Name = "bExcluir2"
        Me.CancelButton.Size = New System.Drawing.Size(86, 24)
        Me.CancelButton.TabIndex = 34
        Me.CancelButton.Text = "Atualizar Plano"
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(617, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "bFechar"
        Me.CloseButton.TabIndex = 38
        '
        'SaveRecordButton
        '
        Me.SaveRecordButton.Location = New System.Drawing.Point(491, 12)
        Me.SaveRecordButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveRecordButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveRecordButton.Name = "bSalvar"
        Me.SaveRecordButton.TabIndex = 36
        '
        'NewRecordButton
        '
        Me.NewRecordButton.Location = New System.Drawing.Point(428, 12)
        Me.NewRecordButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewRecordButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewRecordButton.Name = "bNovo"
        Me.NewRecordButton.TabIndex = 35
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(554, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = "bApagar"
        Me.DeleteButton.TabIndex = 37
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = "bprimeiro1"
        Me.FirstButton.TabIndex = 26
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = "banterior1"
        Me.PreviousButton.TabIndex = 27
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = "bproximo1"
        Me.NextButton.TabIndex = 28
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = "bultimo1"
        Me.LastButton.TabIndex = 29
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = "bSalvar1"
        Me.PrintButton.TabIndex = 30
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Enabled = False
        Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = "bproximo1"
        Me.PrintPreviewButton.TabIndex = 31
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = "bultimo1"
        Me.LockButton.NaoDestacarBloqueado = False
        Me.LockButton.TabIndex = 32
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = "InfoFlag1"
        Me.StatusFlag.TabIndex = 39
        Me.StatusFlag.TabStop = False
        '
        'StartTimePicker
        '
        Me.StartTimePicker.CustomFormat = "dd/MM/yyyy"
        Me.StartTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.StartTimePicker.Location = New System.Drawing.Point(183, 63)
        Me.StartTimePicker.Name = "dbDataFinal"
        Me.StartTimePicker.Size = New System.Drawing.Size(52, 20)
        Me.StartTimePicker.TabIndex = 6
        '
        'EndTimePicker
        '
        Me.EndTimePicker.CustomFormat = "dd/MM/yyyy"
        Me.EndTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.EndTimePicker.Location = New System.Drawing.Point(294, 63)
        Me.EndTimePicker.Name = "tbHoraInicial"
        Me.EndTimePicker.Size = New System.Drawing.Size(52, 20)
        Me.EndTimePicker.TabIndex = 7
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.EndDatePicker.Location = New System.Drawing.Point(459, 63)
        Me.EndDatePicker.Name = "dbData"
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 8
        '
        'AttachmentsPanel
        '
        Me.AttachmentsPanel.Location = New System.Drawing.Point(555, 135)
        Me.AttachmentsPanel.MinimumSize = New System.Drawing.Size(120, 0)
        Me.AttachmentsPanel.Name = "caAnexo"
        Me.AttachmentsPanel.Size = New System.Drawing.Size(120, 25)
        Me.AttachmentsPanel.TabIndex = 52
        Me.AttachmentsPanel.TemAnexo = False
        Me.AttachmentsPanel.TextoExibirAnexo = "Exibir"
        Me.AttachmentsPanel.TextoRemoverAnexo = "Remover"
        Me.AttachmentsPanel.TextoSelecionarAnexo = "Anexar"
        Me.AttachmentsPanel.ToolTip = "Documentos, Imagens, ..."
        '
        'TypeLabel
        '
        Me.TypeLabel.Location = New System.Drawing.Point(306, 33)
        Me.TypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeLabel.Name = "Label3"
        Me.TypeLabel.Size = New System.Drawing.Size(106, 19)
        Me.TypeLabel.TabIndex = 51
        Me.TypeLabel.Text = "Tipo (compl.)"
        Me.TypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NotesLabel
        '
        Me.NotesLabel.AutoSize = True
        Me.NotesLabel.Location = New System.Drawing.Point(9, 179)
        Me.NotesLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NotesLabel.Name = "Label4"
        Me.NotesLabel.Size = New System.Drawing.Size(55, 13)
        Me.NotesLabel.TabIndex = 50
        Me.NotesLabel.Text = "Andamento"
        '
        'TrackingLabel
        '
        Me.TrackingLabel.Location = New System.Drawing.Point(-15, 33)
        Me.TrackingLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TrackingLabel.Name = "Label7"
        Me.TrackingLabel.Size = New System.Drawing.Size(106, 19)
        Me.TrackingLabel.TabIndex = 48
        Me.TrackingLabel.Text = "Acompanhamento"
        Me.TrackingLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ViewLinkLabel
        '
        Me.ViewLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ViewLinkLabel.Location = New System.Drawing.Point(45, 114)
        Me.ViewLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ViewLinkLabel.Name = "lbObjetivo"
        Me.ViewLinkLabel.Size = New System.Drawing.Size(49, 19)
        Me.ViewLinkLabel.TabIndex = 47
        Me.ViewLinkLabel.Text = "Fase"
        Me.ViewLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.Location = New System.Drawing.Point(21, 135)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionLabel.Name = "Label9"
        Me.DescriptionLabel.Size = New System.Drawing.Size(73, 19)
        Me.DescriptionLabel.TabIndex = 46
        Me.DescriptionLabel.Text = "% Concluído"
        Me.DescriptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LookupLinkLabel
        '
        Me.LookupLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LookupLinkLabel.Location = New System.Drawing.Point(30, 93)
        Me.LookupLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.LookupLinkLabel.Name = "lbCodigoPlanoTarefa"
        Me.LookupLinkLabel.Size = New System.Drawing.Size(64, 19)
        Me.LookupLinkLabel.TabIndex = 45
        Me.LookupLinkLabel.Text = "Plano"
        Me.LookupLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'OwnerLabel
        '
        Me.OwnerLabel.Location = New System.Drawing.Point(363, 63)
        Me.OwnerLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.OwnerLabel.Name = "Label11"
        Me.OwnerLabel.Size = New System.Drawing.Size(91, 19)
        Me.OwnerLabel.TabIndex = 43
        Me.OwnerLabel.Text = "Data atualização"
        Me.OwnerLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StartDateLabel
        '
        Me.StartDateLabel.Location = New System.Drawing.Point(216, 63)
        Me.StartDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StartDateLabel.Name = "Label21"
        Me.StartDateLabel.Size = New System.Drawing.Size(73, 19)
        Me.StartDateLabel.TabIndex = 42
        Me.StartDateLabel.Text = "% Esforço"
        Me.StartDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.Location = New System.Drawing.Point(48, 12)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = "Label15"
        Me.CodeLabel.Size = New System.Drawing.Size(43, 19)
        Me.CodeLabel.TabIndex = 41
        Me.CodeLabel.Text = "Plano"
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'KindLabel
        '
        Me.KindLabel.Location = New System.Drawing.Point(3, 63)
        Me.KindLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.KindLabel.Name = "Label22"
        Me.KindLabel.Size = New System.Drawing.Size(91, 16)
        Me.KindLabel.TabIndex = 40
        Me.KindLabel.Text = "Data Inicial/Cont."
        Me.KindLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TitleLabel
        '
        Me.TitleLabel.Location = New System.Drawing.Point(19, 156)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleLabel.Name = "Label26"
        Me.TitleLabel.Size = New System.Drawing.Size(75, 19)
        Me.TitleLabel.TabIndex = 39
        Me.TitleLabel.Text = "Percentagem"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TaskForm
        '
        Me.ClientSize = New System.Drawing.Size(682, 501)
        Me.Controls.Add(Me.KindCombo)
        Me.Controls.Add(Me.RecordActionsGroup)
        Me.Controls.Add(Me.TaskTypeCombo)
        Me.Controls.Add(Me.SecondaryCodeBox)
        Me.Controls.Add(Me.SecondaryLookupButton)
        Me.Controls.Add(Me.SecondaryNameBox)
        Me.Controls.Add(Me.DescriptionBox)
        Me.Controls.Add(Me.OwnerCodeBox)
        Me.Controls.Add(Me.OwnerLookupButton)
        Me.Controls.Add(Me.OwnerNameBox)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.CodeLookupButton)
        Me.Controls.Add(Me.NotesBox)
        Me.Controls.Add(Me.TitleBox)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.ButtonBar)
        Me.Controls.Add(Me.StartTimePicker)
        Me.Controls.Add(Me.EndTimePicker)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.AttachmentsPanel)
        Me.Controls.Add(Me.TypeLabel)
        Me.Controls.Add(Me.NotesLabel)
        Me.Controls.Add(Me.TrackingLabel)
        Me.Controls.Add(Me.ViewLinkLabel)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.Controls.Add(Me.LookupLinkLabel)
        Me.Controls.Add(Me.OwnerLabel)
        Me.Controls.Add(Me.StartDateLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.Controls.Add(Me.KindLabel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.UrgentCheck)
        Me.Controls.Add(Me.FooterGroup)
        Me.Controls.Add(Me.SeparatorGroup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = "frmCAD_PlanoTarefas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Plano de Tarefas Operacionais"
        Me.RecordActionsGroup.ResumeLayout(False)
        Me.RecordActionsGroup.PerformLayout()
        Me.ButtonBar.ResumeLayout(False)
        Me.ButtonBar.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
