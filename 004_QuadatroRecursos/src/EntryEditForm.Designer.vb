<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class EntryEditForm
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
    Public Hints As System.Windows.Forms.ToolTip
    Friend WithEvents ItemGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents NotesBox As System.Windows.Forms.TextBox
    Friend WithEvents RecurringCheck As NORRARA.Visual.CheckBox
    Friend WithEvents Difference As System.Windows.Forms.TextBox
    Friend WithEvents MaxValue As NORRARA.Visual.TextBox
    Friend WithEvents MinValue As NORRARA.Visual.TextBox
    Friend WithEvents Code As NORRARA.Visual.TextBox
    Friend WithEvents CodeLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeDescription As System.Windows.Forms.TextBox
    Friend WithEvents SecondCode As NORRARA.Visual.TextBox
    Friend WithEvents SecondCodeLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SecondCodeDescription As System.Windows.Forms.TextBox
    Friend WithEvents IdLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents Id As NORRARA.Visual.TextBox
    Friend WithEvents EndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents StartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndTime As NORRARA.Visual.DatePicker
    Friend WithEvents StartTime As NORRARA.Visual.DatePicker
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
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents RecurrenceLabel As System.Windows.Forms.Label
    Friend WithEvents StartDateValueLabel As System.Windows.Forms.Label
    Friend WithEvents EndDateValueLabel As System.Windows.Forms.Label
    Friend WithEvents RepeatNoteLabel As System.Windows.Forms.Label
    Friend WithEvents StartTimeCaption As System.Windows.Forms.Label
    Friend WithEvents EndTimeCaption As System.Windows.Forms.Label
    Friend WithEvents EndDateCaption As System.Windows.Forms.Label
    Friend WithEvents StartDateCaption As System.Windows.Forms.Label
    Friend WithEvents EndCaption As System.Windows.Forms.Label
    Friend WithEvents StartTimeLabel As System.Windows.Forms.Label
    Friend WithEvents EndDateLabel As System.Windows.Forms.Label
    Friend WithEvents RecurrenceValueLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLookupLink As NORRARA.Visual.LinkLabel
    Friend WithEvents SecondCodeLookupLink As NORRARA.Visual.LinkLabel
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EntryEditForm))
        Me.Hints = New System.Windows.Forms.ToolTip(Me.components)
        Me.ItemGrid = New NORRARA.Visual.FlexGrid()
        Me.NotesBox = New System.Windows.Forms.TextBox()
        Me.RecurringCheck = New NORRARA.Visual.CheckBox()
        Me.Difference = New System.Windows.Forms.TextBox()
        Me.MaxValue = New NORRARA.Visual.TextBox()
        Me.MinValue = New NORRARA.Visual.TextBox()
        Me.Code = New NORRARA.Visual.TextBox()
        Me.CodeLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CodeDescription = New System.Windows.Forms.TextBox()
        Me.SecondCode = New NORRARA.Visual.TextBox()
        Me.SecondCodeLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.SecondCodeDescription = New System.Windows.Forms.TextBox()
        Me.IdLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.Id = New NORRARA.Visual.TextBox()
        Me.EndDate = New System.Windows.Forms.DateTimePicker()
        Me.StartDate = New System.Windows.Forms.DateTimePicker()
        Me.EndTime = New NORRARA.Visual.DatePicker()
        Me.StartTime = New NORRARA.Visual.DatePicker()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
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
        Me.RecurrenceLabel = New System.Windows.Forms.Label()
        Me.StartDateValueLabel = New System.Windows.Forms.Label()
        Me.EndDateValueLabel = New System.Windows.Forms.Label()
        Me.RepeatNoteLabel = New System.Windows.Forms.Label()
        Me.StartTimeCaption = New System.Windows.Forms.Label()
        Me.EndTimeCaption = New System.Windows.Forms.Label()
        Me.EndDateCaption = New System.Windows.Forms.Label()
        Me.StartDateCaption = New System.Windows.Forms.Label()
        Me.EndCaption = New System.Windows.Forms.Label()
        Me.StartTimeLabel = New System.Windows.Forms.Label()
        Me.EndDateLabel = New System.Windows.Forms.Label()
        Me.RecurrenceValueLabel = New System.Windows.Forms.Label()
        Me.CodeLookupLink = New NORRARA.Visual.LinkLabel()
        Me.SecondCodeLookupLink = New NORRARA.Visual.LinkLabel()
        Me.TitleLabel = New System.Windows.Forms.Label()
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ItemGrid
        '
        Me.ItemGrid.AllowMoveRows = False
        Me.ItemGrid.AutoRedraw = True
        Me.ItemGrid.Location = New System.Drawing.Point(6, 164)
        Me.ItemGrid.Name = StringResources.GetCachedString(1276630926)
        Me.ItemGrid.ShowLineNumbers = True
        Me.ItemGrid.Size = New System.Drawing.Size(570, 181)
        Me.ItemGrid.TabIndex = 16
        '
        'NotesBox
        '
        Me.NotesBox.Location = New System.Drawing.Point(6, 363)
        Me.NotesBox.MaxLength = 0
        Me.NotesBox.Multiline = True
        Me.NotesBox.Name = StringResources.GetCachedString(1276820269)
        Me.NotesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesBox.Size = New System.Drawing.Size(571, 68)
        Me.NotesBox.TabIndex = 17
        '
        'RecurringCheck
        '
        Me.RecurringCheck.AutoSize = True
        Me.RecurringCheck.Location = New System.Drawing.Point(120, 78)
        Me.RecurringCheck.Margin = New System.Windows.Forms.Padding(1)
        Me.RecurringCheck.Name = StringResources.GetCachedString(1275744467)
        Me.RecurringCheck.Size = New System.Drawing.Size(126, 17)
        Me.RecurringCheck.TabIndex = 8
        Me.RecurringCheck.Text = StringResources.GetCachedString(1275744289)
        '
        'Difference
        '
        Me.Difference.Location = New System.Drawing.Point(459, 141)
        Me.Difference.Margin = New System.Windows.Forms.Padding(1)
        Me.Difference.MaxLength = 0
        Me.Difference.Name = StringResources.GetCachedString(1275744317)
        Me.Difference.ReadOnly = True
        Me.Difference.Size = New System.Drawing.Size(85, 20)
        Me.Difference.TabIndex = 15
        Me.Difference.TabStop = False
        Me.Difference.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'MaxValue
        '
        Me.MaxValue.CaracterEspecialPermitir = ""
        Me.MaxValue.Location = New System.Drawing.Point(459, 119)
        Me.MaxValue.Margin = New System.Windows.Forms.Padding(1)
        Me.MaxValue.MaxLength = 10
        Me.MaxValue.Name = StringResources.GetCachedString(1275726108)
        Me.MaxValue.Size = New System.Drawing.Size(85, 20)
        Me.MaxValue.TabIndex = 14
        Me.MaxValue.TipoDados = NORRARA.Visual.TiposDados.Numeros
        '
        'MinValue
        '
        Me.MinValue.CaracterEspecialPermitir = ""
        Me.MinValue.Location = New System.Drawing.Point(459, 97)
        Me.MinValue.Margin = New System.Windows.Forms.Padding(1)
        Me.MinValue.MaxLength = 10
        Me.MinValue.Name = StringResources.GetCachedString(1275726193)
        Me.MinValue.Size = New System.Drawing.Size(85, 20)
        Me.MinValue.TabIndex = 11
        Me.MinValue.TipoDados = NORRARA.Visual.TiposDados.Numeros
        '
        'Code
        '
        Me.Code.CaracterEspecialPermitir = ""
        Me.Code.Location = New System.Drawing.Point(120, 32)
        Me.Code.Margin = New System.Windows.Forms.Padding(1)
        Me.Code.MaxLength = 10
        Me.Code.Name = StringResources.GetCachedString(1276957768)
        Me.Code.Size = New System.Drawing.Size(76, 20)
        Me.Code.TabIndex = 2
        Me.Code.TipoDados = NORRARA.Visual.TiposDados.Numeros
        '
        'CodeLookupButton
        '
        Me.CodeLookupButton.Location = New System.Drawing.Point(197, 31)
        Me.CodeLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLookupButton.Name = StringResources.GetCachedString(1275729020)
        Me.CodeLookupButton.TabIndex = 3
        Me.CodeLookupButton.TabStop = False
        '
        'CodeDescription
        '
        Me.CodeDescription.Location = New System.Drawing.Point(219, 32)
        Me.CodeDescription.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeDescription.MaxLength = 0
        Me.CodeDescription.Name = StringResources.GetCachedString(1275729003)
        Me.CodeDescription.ReadOnly = True
        Me.CodeDescription.Size = New System.Drawing.Size(358, 20)
        Me.CodeDescription.TabIndex = 4
        Me.CodeDescription.TabStop = False
        '
        'SecondCode
        '
        Me.SecondCode.CaracterEspecialPermitir = ""
        Me.SecondCode.Location = New System.Drawing.Point(120, 54)
        Me.SecondCode.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondCode.MaxLength = 10
        Me.SecondCode.Name = StringResources.GetCachedString(1276822098)
        Me.SecondCode.Size = New System.Drawing.Size(76, 20)
        Me.SecondCode.TabIndex = 5
        Me.SecondCode.TipoDados = NORRARA.Visual.TiposDados.Numeros
        '
        'SecondCodeLookupButton
        '
        Me.SecondCodeLookupButton.Location = New System.Drawing.Point(197, 53)
        Me.SecondCodeLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondCodeLookupButton.Name = StringResources.GetCachedString(1276822132)
        Me.SecondCodeLookupButton.TabIndex = 6
        Me.SecondCodeLookupButton.TabStop = False
        '
        'SecondCodeDescription
        '
        Me.SecondCodeDescription.Location = New System.Drawing.Point(219, 54)
        Me.SecondCodeDescription.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondCodeDescription.MaxLength = 0
        Me.SecondCodeDescription.Name = StringResources.GetCachedString(1276822047)
        Me.SecondCodeDescription.ReadOnly = True
        Me.SecondCodeDescription.Size = New System.Drawing.Size(358, 20)
        Me.SecondCodeDescription.TabIndex = 7
        Me.SecondCodeDescription.TabStop = False
        '
        'IdLookupButton
        '
        Me.IdLookupButton.Location = New System.Drawing.Point(197, 9)
        Me.IdLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.IdLookupButton.Name = StringResources.GetCachedString(1275744279)
        Me.IdLookupButton.TabIndex = 1
        Me.IdLookupButton.TabStop = False
        '
        'Id
        '
        Me.Id.CaracterEspecialPermitir = ""
        Me.Id.Location = New System.Drawing.Point(120, 10)
        Me.Id.Margin = New System.Windows.Forms.Padding(1)
        Me.Id.MaxLength = 10
        Me.Id.Name = StringResources.GetCachedString(1276823272)
        Me.Id.Size = New System.Drawing.Size(76, 20)
        Me.Id.TabIndex = 0
        Me.Id.TipoDados = NORRARA.Visual.TiposDados.Numeros
        '
        'EndDate
        '
        Me.EndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDate.Location = New System.Drawing.Point(120, 119)
        Me.EndDate.Margin = New System.Windows.Forms.Padding(1)
        Me.EndDate.Name = StringResources.GetCachedString(1276821594)
        Me.EndDate.Size = New System.Drawing.Size(82, 20)
        Me.EndDate.TabIndex = 12
        '
        'StartDate
        '
        Me.StartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDate.Location = New System.Drawing.Point(120, 97)
        Me.StartDate.Margin = New System.Windows.Forms.Padding(1)
        Me.StartDate.Name = StringResources.GetCachedString(1276822415)
        Me.StartDate.Size = New System.Drawing.Size(82, 20)
        Me.StartDate.TabIndex = 9
        '
        'EndTime
        '
        Me.EndTime.CustomFormat = StringResources.GetCachedString(1276822428)
        Me.EndTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.EndTime.Location = New System.Drawing.Point(291, 119)
        Me.EndTime.Margin = New System.Windows.Forms.Padding(1)
        Me.EndTime.Name = StringResources.GetCachedString(1276821931)
        Me.EndTime.Size = New System.Drawing.Size(52, 20)
        Me.EndTime.TabIndex = 13
        '
        'StartTime
        '
        Me.StartTime.CustomFormat = StringResources.GetCachedString(1276822428)
        Me.StartTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.StartTime.Location = New System.Drawing.Point(291, 97)
        Me.StartTime.Margin = New System.Windows.Forms.Padding(1)
        Me.StartTime.Name = StringResources.GetCachedString(1276822504)
        Me.StartTime.Size = New System.Drawing.Size(52, 20)
        Me.StartTime.TabIndex = 10
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Controls.Add(Me.SaveButton)
        Me.ButtonPanel.Controls.Add(Me.NewButton)
        Me.ButtonPanel.Controls.Add(Me.DeleteButton)
        Me.ButtonPanel.Controls.Add(Me.FirstButton)
        Me.ButtonPanel.Controls.Add(Me.PreviousButton)
        Me.ButtonPanel.Controls.Add(Me.NextButton)
        Me.ButtonPanel.Controls.Add(Me.LastButton)
        Me.ButtonPanel.Controls.Add(Me.PrintButton)
        Me.ButtonPanel.Controls.Add(Me.PrintPreviewButton)
        Me.ButtonPanel.Controls.Add(Me.LockButton)
        Me.ButtonPanel.Controls.Add(Me.StatusFlag)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 434)
        Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(581, 42)
        Me.ButtonPanel.TabIndex = 18
        Me.ButtonPanel.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(516, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 29
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(390, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 27
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(327, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 26
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(453, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 28
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 19
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButton.TabIndex = 20
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.GetCachedString(1276819643)
        Me.NextButton.TabIndex = 21
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.GetCachedString(1276819596)
        Me.LastButton.TabIndex = 22
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 23
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Enabled = False
        Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PrintPreviewButton.TabIndex = 24
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = StringResources.GetCachedString(1276644096)
        Me.LockButton.TabIndex = 25
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 30
        Me.StatusFlag.TabStop = False
        '
        'RecurrenceLabel
        '
        Me.RecurrenceLabel.AutoSize = True
        Me.RecurrenceLabel.Location = New System.Drawing.Point(3, 148)
        Me.RecurrenceLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.RecurrenceLabel.Name = StringResources.GetCachedString(1276518851)
        Me.RecurrenceLabel.Size = New System.Drawing.Size(145, 13)
        Me.RecurrenceLabel.TabIndex = 44
        Me.RecurrenceLabel.Text = StringResources.GetCachedString(1275744367)
        '
        'StartDateValueLabel
        '
        Me.StartDateValueLabel.Location = New System.Drawing.Point(547, 144)
        Me.StartDateValueLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StartDateValueLabel.Name = StringResources.GetCachedString(1275744339)
        Me.StartDateValueLabel.Size = New System.Drawing.Size(91, 13)
        Me.StartDateValueLabel.TabIndex = 43
        Me.StartDateValueLabel.Text = StringResources.GetCachedString(1276822033)
        '
        'EndDateValueLabel
        '
        Me.EndDateValueLabel.Location = New System.Drawing.Point(547, 122)
        Me.EndDateValueLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EndDateValueLabel.Name = StringResources.GetCachedString(1275744686)
        Me.EndDateValueLabel.Size = New System.Drawing.Size(91, 13)
        Me.EndDateValueLabel.TabIndex = 42
        Me.EndDateValueLabel.Text = StringResources.GetCachedString(1276822033)
        '
        'RepeatNoteLabel
        '
        Me.RepeatNoteLabel.AutoSize = True
        Me.RepeatNoteLabel.Location = New System.Drawing.Point(3, 348)
        Me.RepeatNoteLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.RepeatNoteLabel.Name = StringResources.GetCachedString(1276823821)
        Me.RepeatNoteLabel.Size = New System.Drawing.Size(70, 13)
        Me.RepeatNoteLabel.TabIndex = 41
        Me.RepeatNoteLabel.Text = StringResources.GetCachedString(1276672639)
        '
        'StartTimeCaption
        '
        Me.StartTimeCaption.AutoSize = True
        Me.StartTimeCaption.Location = New System.Drawing.Point(341, 144)
        Me.StartTimeCaption.Margin = New System.Windows.Forms.Padding(0)
        Me.StartTimeCaption.Name = StringResources.GetCachedString(1275744645)
        Me.StartTimeCaption.Size = New System.Drawing.Size(115, 13)
        Me.StartTimeCaption.TabIndex = 40
        Me.StartTimeCaption.Text = StringResources.GetCachedString(1275744737)
        Me.StartTimeCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EndTimeCaption
        '
        Me.EndTimeCaption.AutoSize = True
        Me.EndTimeCaption.Location = New System.Drawing.Point(348, 122)
        Me.EndTimeCaption.Margin = New System.Windows.Forms.Padding(0)
        Me.EndTimeCaption.Name = StringResources.GetCachedString(1275729604)
        Me.EndTimeCaption.Size = New System.Drawing.Size(108, 13)
        Me.EndTimeCaption.TabIndex = 39
        Me.EndTimeCaption.Text = StringResources.GetCachedString(1275744706)
        Me.EndTimeCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EndDateCaption
        '
        Me.EndDateCaption.AutoSize = True
        Me.EndDateCaption.Location = New System.Drawing.Point(357, 100)
        Me.EndDateCaption.Margin = New System.Windows.Forms.Padding(0)
        Me.EndDateCaption.Name = StringResources.GetCachedString(1275729456)
        Me.EndDateCaption.Size = New System.Drawing.Size(99, 13)
        Me.EndDateCaption.TabIndex = 38
        Me.EndDateCaption.Text = StringResources.GetCachedString(1275744734)
        Me.EndDateCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StartDateCaption
        '
        Me.StartDateCaption.AutoSize = True
        Me.StartDateCaption.Location = New System.Drawing.Point(31, 122)
        Me.StartDateCaption.Margin = New System.Windows.Forms.Padding(0)
        Me.StartDateCaption.Name = StringResources.GetCachedString(1276821989)
        Me.StartDateCaption.Size = New System.Drawing.Size(86, 13)
        Me.StartDateCaption.TabIndex = 37
        Me.StartDateCaption.Text = StringResources.GetCachedString(1275744564)
        Me.StartDateCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EndCaption
        '
        Me.EndCaption.AutoSize = True
        Me.EndCaption.Location = New System.Drawing.Point(40, 100)
        Me.EndCaption.Margin = New System.Windows.Forms.Padding(0)
        Me.EndCaption.Name = StringResources.GetCachedString(1276822351)
        Me.EndCaption.Size = New System.Drawing.Size(77, 13)
        Me.EndCaption.TabIndex = 36
        Me.EndCaption.Text = StringResources.GetCachedString(1275744526)
        Me.EndCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StartTimeLabel
        '
        Me.StartTimeLabel.AutoSize = True
        Me.StartTimeLabel.Location = New System.Drawing.Point(202, 122)
        Me.StartTimeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StartTimeLabel.Name = StringResources.GetCachedString(1275744610)
        Me.StartTimeLabel.Size = New System.Drawing.Size(86, 13)
        Me.StartTimeLabel.TabIndex = 35
        Me.StartTimeLabel.Text = StringResources.GetCachedString(1275744627)
        Me.StartTimeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EndDateLabel
        '
        Me.EndDateLabel.AutoSize = True
        Me.EndDateLabel.Location = New System.Drawing.Point(211, 100)
        Me.EndDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EndDateLabel.Name = StringResources.GetCachedString(1276822379)
        Me.EndDateLabel.Size = New System.Drawing.Size(77, 13)
        Me.EndDateLabel.TabIndex = 34
        Me.EndDateLabel.Text = StringResources.GetCachedString(1275744581)
        Me.EndDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecurrenceValueLabel
        '
        Me.RecurrenceValueLabel.Location = New System.Drawing.Point(547, 100)
        Me.RecurrenceValueLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.RecurrenceValueLabel.Name = StringResources.GetCachedString(1275744601)
        Me.RecurrenceValueLabel.Size = New System.Drawing.Size(91, 13)
        Me.RecurrenceValueLabel.TabIndex = 33
        Me.RecurrenceValueLabel.Text = StringResources.GetCachedString(1276822033)
        '
        'CodeLookupLink
        '
        Me.CodeLookupLink.AutoSize = True
        Me.CodeLookupLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CodeLookupLink.Location = New System.Drawing.Point(69, 35)
        Me.CodeLookupLink.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLookupLink.Name = StringResources.GetCachedString(1276957978)
        Me.CodeLookupLink.Size = New System.Drawing.Size(48, 13)
        Me.CodeLookupLink.TabIndex = 32
        Me.CodeLookupLink.Text = StringResources.GetCachedString(1276846250)
        Me.CodeLookupLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SecondCodeLookupLink
        '
        Me.SecondCodeLookupLink.AutoSize = True
        Me.SecondCodeLookupLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SecondCodeLookupLink.Location = New System.Drawing.Point(55, 57)
        Me.SecondCodeLookupLink.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondCodeLookupLink.Name = StringResources.GetCachedString(1276822488)
        Me.SecondCodeLookupLink.Size = New System.Drawing.Size(62, 13)
        Me.SecondCodeLookupLink.TabIndex = 31
        Me.SecondCodeLookupLink.Text = StringResources.GetCachedString(1276825204)
        Me.SecondCodeLookupLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(16, 13)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleLabel.Name = StringResources.GetCachedString(1276823463)
        Me.TitleLabel.Size = New System.Drawing.Size(101, 13)
        Me.TitleLabel.TabIndex = 30
        Me.TitleLabel.Text = StringResources.GetCachedString(1275748020)
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EntryEditForm
        '
        Me.ClientSize = New System.Drawing.Size(581, 476)
        Me.Controls.Add(Me.ItemGrid)
        Me.Controls.Add(Me.NotesBox)
        Me.Controls.Add(Me.Difference)
        Me.Controls.Add(Me.MaxValue)
        Me.Controls.Add(Me.MinValue)
        Me.Controls.Add(Me.Code)
        Me.Controls.Add(Me.CodeLookupButton)
        Me.Controls.Add(Me.CodeDescription)
        Me.Controls.Add(Me.SecondCode)
        Me.Controls.Add(Me.SecondCodeLookupButton)
        Me.Controls.Add(Me.SecondCodeDescription)
        Me.Controls.Add(Me.IdLookupButton)
        Me.Controls.Add(Me.Id)
        Me.Controls.Add(Me.EndDate)
        Me.Controls.Add(Me.StartDate)
        Me.Controls.Add(Me.EndTime)
        Me.Controls.Add(Me.StartTime)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.RecurrenceLabel)
        Me.Controls.Add(Me.StartDateValueLabel)
        Me.Controls.Add(Me.EndDateValueLabel)
        Me.Controls.Add(Me.RepeatNoteLabel)
        Me.Controls.Add(Me.StartTimeCaption)
        Me.Controls.Add(Me.EndTimeCaption)
        Me.Controls.Add(Me.EndDateCaption)
        Me.Controls.Add(Me.StartDateCaption)
        Me.Controls.Add(Me.EndCaption)
        Me.Controls.Add(Me.StartTimeLabel)
        Me.Controls.Add(Me.EndDateLabel)
        Me.Controls.Add(Me.RecurrenceValueLabel)
        Me.Controls.Add(Me.CodeLookupLink)
        Me.Controls.Add(Me.SecondCodeLookupLink)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.RecurringCheck)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1275747981)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275748075)
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
