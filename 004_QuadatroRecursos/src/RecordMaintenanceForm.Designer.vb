<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordMaintenanceForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordMaintenanceForm))
        Me._toolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.LabelExtraRate = New System.Windows.Forms.Label()
        Me.LabelFax = New System.Windows.Forms.Label()
        Me.ButtonCopyFrom = New System.Windows.Forms.Button()
        Me.LabelStatus = New System.Windows.Forms.Label()
        Me.GroupBoxKey = New System.Windows.Forms.GroupBox()
        Me.TextBoxNumberDisplay = New System.Windows.Forms.TextBox()
        Me.ButtonSearchSecondary = New NORRARA.Visual.ButtonPesqRapida()
        Me.TextBoxSecondaryCode = New NORRARA.Visual.TextBox()
        Me.ComboBoxStatus = New System.Windows.Forms.ComboBox()
        Me.TextBoxName = New NORRARA.Visual.TextBox()
        Me.TextBoxCustomerName = New System.Windows.Forms.TextBox()
        Me.ButtonSearchName = New NORRARA.Visual.ButtonPesqRapida()
        Me.TextBoxCustomerCode = New NORRARA.Visual.TextBox()
        Me.GroupBoxContact = New System.Windows.Forms.GroupBox()
        Me.TextBoxExtraRate = New NORRARA.Visual.TextBox()
        Me.TextBoxFax = New NORRARA.Visual.TextBox()
        Me.ComboBoxPeriod = New System.Windows.Forms.ComboBox()
        Me.TextBoxZip = New NORRARA.Visual.TextBox()
        Me.TextBoxCity = New NORRARA.Visual.TextBox()
        Me.TextBoxState = New NORRARA.Visual.TextBox()
        Me.TextBoxAddress = New NORRARA.Visual.TextBox()
        Me.TextBoxBaseRate = New NORRARA.Visual.TextBox()
        Me.LabelZip = New System.Windows.Forms.Label()
        Me.LabelCity = New System.Windows.Forms.Label()
        Me.LabelState = New System.Windows.Forms.Label()
        Me.LabelAddress = New System.Windows.Forms.Label()
        Me.LabelBaseRate = New System.Windows.Forms.Label()
        Me.GroupBoxAddress = New System.Windows.Forms.GroupBox()
        Me.ComboBoxMonth = New System.Windows.Forms.ComboBox()
        Me.TextBoxDescription = New NORRARA.Visual.TextBox()
        Me.ComboBoxYear = New System.Windows.Forms.ComboBox()
        Me.TextBoxAmount4 = New NORRARA.Visual.TextBox()
        Me.TextBoxAmount3 = New NORRARA.Visual.TextBox()
        Me.TextBoxAmount2 = New NORRARA.Visual.TextBox()
        Me.TextBoxReference = New System.Windows.Forms.TextBox()
        Me.TextBoxDocument = New System.Windows.Forms.TextBox()
        Me.TextBoxAmount1 = New NORRARA.Visual.TextBox()
        Me.TextBoxLinkedId = New NORRARA.Visual.TextBox()
        Me.TextBoxLinkedSeq = New NORRARA.Visual.TextBox()
        Me.LinkLabelCepLookup = New NORRARA.Visual.LinkLabel()
        Me.LabelDescription = New System.Windows.Forms.Label()
        Me.LabelMonthYear = New System.Windows.Forms.Label()
        Me.LabelAmount4 = New System.Windows.Forms.Label()
        Me.LabelAmount3 = New System.Windows.Forms.Label()
        Me.LabelAmount2 = New System.Windows.Forms.Label()
        Me.LabelReference = New System.Windows.Forms.Label()
        Me.LabelDocument = New System.Windows.Forms.Label()
        Me.LabelAmount1 = New System.Windows.Forms.Label()
        Me.TextBoxNotes = New System.Windows.Forms.TextBox()
        Me.ButtonSearchCode = New NORRARA.Visual.ButtonPesqRapida()
        Me.TextBoxCode = New NORRARA.Visual.TextBox()
        Me.PanelToolbar = New System.Windows.Forms.GroupBox()
        Me.ButtonClose = New NORRARA.Visual.ButtonFechar()
        Me.ButtonSave = New NORRARA.Visual.ButtonGravar()
        Me.ButtonNew = New NORRARA.Visual.ButtonNovo()
        Me.ButtonDelete = New NORRARA.Visual.ButtonExcluir()
        Me.ButtonFirst = New NORRARA.Visual.ButtonPrimeiro()
        Me.ButtonPrevious = New NORRARA.Visual.ButtonAnterior()
        Me.ButtonNext = New NORRARA.Visual.ButtonProximo()
        Me.ButtonLast = New NORRARA.Visual.ButtonUltimo()
        Me.ButtonPrint = New NORRARA.Visual.ButtonImprimir()
        Me.ButtonPreview = New NORRARA.Visual.ButtonVisImpressao()
        Me.ButtonLock = New NORRARA.Visual.ButtonBloquear()
        Me.PictureBoxLock = New NORRARA.Visual.InfoFlag()
        Me.DateRegistered = New System.Windows.Forms.DateTimePicker()
        Me.LinkLabelOpenByCode = New NORRARA.Visual.LinkLabel()
        Me.LabelName = New System.Windows.Forms.Label()
        Me.LinkLabelOpenByName = New NORRARA.Visual.LinkLabel()
        Me.LabelSelectedDate = New System.Windows.Forms.Label()
        Me.LabelNotes = New System.Windows.Forms.Label()
        Me.LabelCode = New System.Windows.Forms.Label()
        Me.GroupBoxContact.SuspendLayout()
        Me.GroupBoxAddress.SuspendLayout()
        Me.PanelToolbar.SuspendLayout()
        CType(Me.PictureBoxLock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelExtraRate
        '
        Me.LabelExtraRate.Location = New System.Drawing.Point(15, 174)
        Me.LabelExtraRate.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelExtraRate.Name = StringResources.GetCachedString(1277020655)
        Me.LabelExtraRate.Size = New System.Drawing.Size(73, 13)
        Me.LabelExtraRate.TabIndex = 67
        Me.LabelExtraRate.Text = StringResources.GetCachedString(1277020609)
        Me.LabelExtraRate.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._toolTip.SetToolTip(Me.LabelExtraRate, StringResources.GetCachedString(1277020631))
        '
        'LabelFax
        '
        Me.LabelFax.Location = New System.Drawing.Point(18, 153)
        Me.LabelFax.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelFax.Name = StringResources.GetCachedString(1277020470)
        Me.LabelFax.Size = New System.Drawing.Size(70, 13)
        Me.LabelFax.TabIndex = 66
        Me.LabelFax.Text = StringResources.GetCachedString(1277020424)
        Me.LabelFax.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._toolTip.SetToolTip(Me.LabelFax, StringResources.GetCachedString(1277020441))
        '
        'ButtonCopyFrom
        '
        Me.ButtonCopyFrom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCopyFrom.AutoSize = True
        Me.ButtonCopyFrom.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonCopyFrom.Location = New System.Drawing.Point(239, 12)
        Me.ButtonCopyFrom.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonCopyFrom.Name = StringResources.GetCachedString(1277020536)
        Me.ButtonCopyFrom.Size = New System.Drawing.Size(150, 24)
        Me.ButtonCopyFrom.TabIndex = 41
        Me.ButtonCopyFrom.Text = StringResources.GetCachedString(1277020500)
        Me._toolTip.SetToolTip(Me.ButtonCopyFrom, StringResources.GetCachedString(1277023930))
        '
        'LabelStatus
        '
        Me.LabelStatus.Location = New System.Drawing.Point(45, 105)
        Me.LabelStatus.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelStatus.Name = StringResources.GetCachedString(1277006252)
        Me.LabelStatus.Size = New System.Drawing.Size(73, 19)
        Me.LabelStatus.TabIndex = 63
        Me.LabelStatus.Text = StringResources.GetCachedString(1277006211)
        Me.LabelStatus.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._toolTip.SetToolTip(Me.LabelStatus, StringResources.GetCachedString(1277023939))
        '
        'GroupBoxKey
        '
        Me.GroupBoxKey.Location = New System.Drawing.Point(-21, 29)
        Me.GroupBoxKey.Name = StringResources.GetCachedString(1277023961)
        Me.GroupBoxKey.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxKey.Size = New System.Drawing.Size(700, 10)
        Me.GroupBoxKey.TabIndex = 68
        Me.GroupBoxKey.TabStop = False
        '
        'TextBoxNumberDisplay
        '
        Me.TextBoxNumberDisplay.Location = New System.Drawing.Point(228, 63)
        Me.TextBoxNumberDisplay.MaxLength = 0
        Me.TextBoxNumberDisplay.Name = StringResources.GetCachedString(1276822047)
        Me.TextBoxNumberDisplay.ReadOnly = True
        Me.TextBoxNumberDisplay.Size = New System.Drawing.Size(373, 20)
        Me.TextBoxNumberDisplay.TabIndex = 7
        Me.TextBoxNumberDisplay.TabStop = False
        '
        'ButtonSearchSecondary
        '
        Me.ButtonSearchSecondary.Location = New System.Drawing.Point(207, 63)
        Me.ButtonSearchSecondary.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonSearchSecondary.Name = StringResources.GetCachedString(1276822132)
        Me.ButtonSearchSecondary.TabIndex = 6
        Me.ButtonSearchSecondary.TabStop = False
        '
        'TextBoxSecondaryCode
        '
        Me.TextBoxSecondaryCode.CaracterEspecialPermitir = String.Empty
        Me.TextBoxSecondaryCode.Location = New System.Drawing.Point(123, 63)
        Me.TextBoxSecondaryCode.MaxLength = 10
        Me.TextBoxSecondaryCode.Name = StringResources.GetCachedString(1276822098)
        Me.TextBoxSecondaryCode.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxSecondaryCode.TabIndex = 5
        Me.TextBoxSecondaryCode.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'ComboBoxStatus
        '
        Me.ComboBoxStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxStatus.Location = New System.Drawing.Point(123, 105)
        Me.ComboBoxStatus.Name = StringResources.GetCachedString(1277023786)
        Me.ComboBoxStatus.Size = New System.Drawing.Size(283, 21)
        Me.ComboBoxStatus.TabIndex = 10
        '
        'TextBoxName
        '
        Me.TextBoxName.CaracterEspecialPermitir = String.Empty
        Me.TextBoxName.Location = New System.Drawing.Point(123, 84)
        Me.TextBoxName.MaxLength = 20
        Me.TextBoxName.Name = StringResources.GetCachedString(1277023801)
        Me.TextBoxName.Size = New System.Drawing.Size(283, 20)
        Me.TextBoxName.TabIndex = 8
        Me.TextBoxName.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TextBoxCustomerName
        '
        Me.TextBoxCustomerName.Location = New System.Drawing.Point(228, 42)
        Me.TextBoxCustomerName.MaxLength = 0
        Me.TextBoxCustomerName.Name = StringResources.GetCachedString(1276823226)
        Me.TextBoxCustomerName.ReadOnly = True
        Me.TextBoxCustomerName.Size = New System.Drawing.Size(373, 20)
        Me.TextBoxCustomerName.TabIndex = 4
        Me.TextBoxCustomerName.TabStop = False
        '
        'ButtonSearchName
        '
        Me.ButtonSearchName.Location = New System.Drawing.Point(207, 42)
        Me.ButtonSearchName.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonSearchName.Name = StringResources.GetCachedString(1276823203)
        Me.ButtonSearchName.TabIndex = 3
        Me.ButtonSearchName.TabStop = False
        '
        'TextBoxCustomerCode
        '
        Me.TextBoxCustomerCode.CaracterEspecialPermitir = String.Empty
        Me.TextBoxCustomerCode.Location = New System.Drawing.Point(123, 42)
        Me.TextBoxCustomerCode.MaxLength = 10
        Me.TextBoxCustomerCode.Name = StringResources.GetCachedString(1276819789)
        Me.TextBoxCustomerCode.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxCustomerCode.TabIndex = 2
        Me.TextBoxCustomerCode.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'GroupBoxContact
        '
        Me.GroupBoxContact.Controls.Add(Me.TextBoxExtraRate)
        Me.GroupBoxContact.Controls.Add(Me.TextBoxFax)
        Me.GroupBoxContact.Controls.Add(Me.ComboBoxPeriod)
        Me.GroupBoxContact.Controls.Add(Me.TextBoxZip)
        Me.GroupBoxContact.Controls.Add(Me.TextBoxCity)
        Me.GroupBoxContact.Controls.Add(Me.TextBoxState)
        Me.GroupBoxContact.Controls.Add(Me.TextBoxAddress)
        Me.GroupBoxContact.Controls.Add(Me.TextBoxBaseRate)
        Me.GroupBoxContact.Controls.Add(Me.LabelExtraRate)
        Me.GroupBoxContact.Controls.Add(Me.LabelFax)
        Me.GroupBoxContact.Controls.Add(Me.LabelZip)
        Me.GroupBoxContact.Controls.Add(Me.LabelCity)
        Me.GroupBoxContact.Controls.Add(Me.LabelState)
        Me.GroupBoxContact.Controls.Add(Me.LabelAddress)
        Me.GroupBoxContact.Controls.Add(Me.LabelBaseRate)
        Me.GroupBoxContact.Location = New System.Drawing.Point(375, 129)
        Me.GroupBoxContact.Name = StringResources.GetCachedString(1277023757)
        Me.GroupBoxContact.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxContact.Size = New System.Drawing.Size(260, 226)
        Me.GroupBoxContact.TabIndex = 23
        Me.GroupBoxContact.TabStop = False
        Me.GroupBoxContact.Text = StringResources.GetCachedString(1277005971)
        '
        'TextBoxExtraRate
        '
        Me.TextBoxExtraRate.CaracterEspecialPermitir = String.Empty
        Me.TextBoxExtraRate.Location = New System.Drawing.Point(93, 171)
        Me.TextBoxExtraRate.MaxLength = 10
        Me.TextBoxExtraRate.Name = StringResources.GetCachedString(1277023773)
        Me.TextBoxExtraRate.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxExtraRate.TabIndex = 31
        Me.TextBoxExtraRate.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TextBoxFax
        '
        Me.TextBoxFax.CaracterEspecialPermitir = String.Empty
        Me.TextBoxFax.Location = New System.Drawing.Point(93, 150)
        Me.TextBoxFax.MaxLength = 10
        Me.TextBoxFax.Name = StringResources.GetCachedString(1277023863)
        Me.TextBoxFax.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxFax.TabIndex = 30
        Me.TextBoxFax.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'ComboBoxPeriod
        '
        Me.ComboBoxPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxPeriod.Location = New System.Drawing.Point(177, 21)
        Me.ComboBoxPeriod.Name = StringResources.GetCachedString(1277023817)
        Me.ComboBoxPeriod.Size = New System.Drawing.Size(49, 21)
        Me.ComboBoxPeriod.TabIndex = 25
        '
        'TextBoxZip
        '
        Me.TextBoxZip.CaracterEspecialPermitir = String.Empty
        Me.TextBoxZip.Location = New System.Drawing.Point(93, 108)
        Me.TextBoxZip.MaxLength = 10
        Me.TextBoxZip.Name = StringResources.GetCachedString(1277024161)
        Me.TextBoxZip.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxZip.TabIndex = 29
        Me.TextBoxZip.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TextBoxCity
        '
        Me.TextBoxCity.CaracterEspecialPermitir = String.Empty
        Me.TextBoxCity.Location = New System.Drawing.Point(93, 87)
        Me.TextBoxCity.MaxLength = 10
        Me.TextBoxCity.Name = StringResources.GetCachedString(1277024176)
        Me.TextBoxCity.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxCity.TabIndex = 28
        Me.TextBoxCity.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TextBoxState
        '
        Me.TextBoxState.CaracterEspecialPermitir = String.Empty
        Me.TextBoxState.Location = New System.Drawing.Point(93, 66)
        Me.TextBoxState.MaxLength = 10
        Me.TextBoxState.Name = StringResources.GetCachedString(1277024188)
        Me.TextBoxState.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxState.TabIndex = 27
        Me.TextBoxState.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TextBoxAddress
        '
        Me.TextBoxAddress.CaracterEspecialPermitir = String.Empty
        Me.TextBoxAddress.Location = New System.Drawing.Point(93, 45)
        Me.TextBoxAddress.MaxLength = 10
        Me.TextBoxAddress.Name = StringResources.GetCachedString(1277024136)
        Me.TextBoxAddress.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxAddress.TabIndex = 26
        Me.TextBoxAddress.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TextBoxBaseRate
        '
        Me.TextBoxBaseRate.CaracterEspecialPermitir = String.Empty
        Me.TextBoxBaseRate.Location = New System.Drawing.Point(93, 21)
        Me.TextBoxBaseRate.MaxLength = 10
        Me.TextBoxBaseRate.Name = StringResources.GetCachedString(1277024148)
        Me.TextBoxBaseRate.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxBaseRate.TabIndex = 24
        Me.TextBoxBaseRate.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'LabelZip
        '
        Me.LabelZip.Location = New System.Drawing.Point(24, 111)
        Me.LabelZip.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelZip.Name = StringResources.GetCachedString(1277024229)
        Me.LabelZip.Size = New System.Drawing.Size(64, 13)
        Me.LabelZip.TabIndex = 55
        Me.LabelZip.Text = StringResources.GetCachedString(1277024244)
        Me.LabelZip.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelCity
        '
        Me.LabelCity.Location = New System.Drawing.Point(27, 87)
        Me.LabelCity.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelCity.Name = StringResources.GetCachedString(1277024198)
        Me.LabelCity.Size = New System.Drawing.Size(61, 13)
        Me.LabelCity.TabIndex = 54
        Me.LabelCity.Text = StringResources.GetCachedString(1277024210)
        Me.LabelCity.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelState
        '
        Me.LabelState.Location = New System.Drawing.Point(27, 66)
        Me.LabelState.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelState.Name = StringResources.GetCachedString(1277024221)
        Me.LabelState.Size = New System.Drawing.Size(61, 13)
        Me.LabelState.TabIndex = 53
        Me.LabelState.Text = StringResources.GetCachedString(1277024041)
        Me.LabelState.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelAddress
        '
        Me.LabelAddress.Location = New System.Drawing.Point(27, 45)
        Me.LabelAddress.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelAddress.Name = StringResources.GetCachedString(1277024056)
        Me.LabelAddress.Size = New System.Drawing.Size(61, 13)
        Me.LabelAddress.TabIndex = 52
        Me.LabelAddress.Text = StringResources.GetCachedString(1277024004)
        Me.LabelAddress.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelBaseRate
        '
        Me.LabelBaseRate.Location = New System.Drawing.Point(39, 24)
        Me.LabelBaseRate.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelBaseRate.Name = StringResources.GetCachedString(1277024023)
        Me.LabelBaseRate.Size = New System.Drawing.Size(49, 19)
        Me.LabelBaseRate.TabIndex = 51
        Me.LabelBaseRate.Text = StringResources.GetCachedString(1277024100)
        Me.LabelBaseRate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBoxAddress
        '
        Me.GroupBoxAddress.Controls.Add(Me.ComboBoxMonth)
        Me.GroupBoxAddress.Controls.Add(Me.TextBoxDescription)
        Me.GroupBoxAddress.Controls.Add(Me.ComboBoxYear)
        Me.GroupBoxAddress.Controls.Add(Me.TextBoxAmount4)
        Me.GroupBoxAddress.Controls.Add(Me.TextBoxAmount3)
        Me.GroupBoxAddress.Controls.Add(Me.TextBoxAmount2)
        Me.GroupBoxAddress.Controls.Add(Me.TextBoxReference)
        Me.GroupBoxAddress.Controls.Add(Me.TextBoxDocument)
        Me.GroupBoxAddress.Controls.Add(Me.TextBoxAmount1)
        Me.GroupBoxAddress.Controls.Add(Me.TextBoxLinkedId)
        Me.GroupBoxAddress.Controls.Add(Me.TextBoxLinkedSeq)
        Me.GroupBoxAddress.Controls.Add(Me.LinkLabelCepLookup)
        Me.GroupBoxAddress.Controls.Add(Me.LabelDescription)
        Me.GroupBoxAddress.Controls.Add(Me.LabelMonthYear)
        Me.GroupBoxAddress.Controls.Add(Me.LabelAmount4)
        Me.GroupBoxAddress.Controls.Add(Me.LabelAmount3)
        Me.GroupBoxAddress.Controls.Add(Me.LabelAmount2)
        Me.GroupBoxAddress.Controls.Add(Me.LabelReference)
        Me.GroupBoxAddress.Controls.Add(Me.LabelDocument)
        Me.GroupBoxAddress.Controls.Add(Me.LabelAmount1)
        Me.GroupBoxAddress.Location = New System.Drawing.Point(6, 129)
        Me.GroupBoxAddress.Name = StringResources.GetCachedString(1277007427)
        Me.GroupBoxAddress.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxAddress.Size = New System.Drawing.Size(364, 226)
        Me.GroupBoxAddress.TabIndex = 11
        Me.GroupBoxAddress.TabStop = False
        Me.GroupBoxAddress.Text = StringResources.GetCachedString(1277024118)
        '
        'ComboBoxMonth
        '
        Me.ComboBoxMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxMonth.Location = New System.Drawing.Point(117, 84)
        Me.ComboBoxMonth.Name = StringResources.GetCachedString(1277024078)
        Me.ComboBoxMonth.Size = New System.Drawing.Size(154, 21)
        Me.ComboBoxMonth.TabIndex = 15
        '
        'TextBoxDescription
        '
        Me.TextBoxDescription.CaracterEspecialPermitir = String.Empty
        Me.TextBoxDescription.Location = New System.Drawing.Point(117, 21)
        Me.TextBoxDescription.MaxLength = 20
        Me.TextBoxDescription.Name = StringResources.GetCachedString(1277007094)
        Me.TextBoxDescription.Size = New System.Drawing.Size(238, 20)
        Me.TextBoxDescription.TabIndex = 12
        Me.TextBoxDescription.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'ComboBoxYear
        '
        Me.ComboBoxYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxYear.Location = New System.Drawing.Point(273, 84)
        Me.ComboBoxYear.Name = StringResources.GetCachedString(1277023393)
        Me.ComboBoxYear.Size = New System.Drawing.Size(82, 21)
        Me.ComboBoxYear.TabIndex = 16
        '
        'TextBoxAmount4
        '
        Me.TextBoxAmount4.CaracterEspecialPermitir = String.Empty
        Me.TextBoxAmount4.Location = New System.Drawing.Point(117, 171)
        Me.TextBoxAmount4.MaxLength = 10
        Me.TextBoxAmount4.Name = StringResources.GetCachedString(1277023416)
        Me.TextBoxAmount4.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxAmount4.TabIndex = 20
        Me.TextBoxAmount4.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TextBoxAmount3
        '
        Me.TextBoxAmount3.CaracterEspecialPermitir = String.Empty
        Me.TextBoxAmount3.Location = New System.Drawing.Point(117, 150)
        Me.TextBoxAmount3.MaxLength = 10
        Me.TextBoxAmount3.Name = StringResources.GetCachedString(1277023375)
        Me.TextBoxAmount3.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxAmount3.TabIndex = 19
        Me.TextBoxAmount3.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TextBoxAmount2
        '
        Me.TextBoxAmount2.CaracterEspecialPermitir = String.Empty
        Me.TextBoxAmount2.Location = New System.Drawing.Point(117, 129)
        Me.TextBoxAmount2.MaxLength = 10
        Me.TextBoxAmount2.Name = StringResources.GetCachedString(1277023390)
        Me.TextBoxAmount2.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxAmount2.TabIndex = 18
        Me.TextBoxAmount2.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TextBoxReference
        '
        Me.TextBoxReference.Location = New System.Drawing.Point(117, 42)
        Me.TextBoxReference.MaxLength = 20
        Me.TextBoxReference.Name = StringResources.GetCachedString(1277023464)
        Me.TextBoxReference.Size = New System.Drawing.Size(238, 20)
        Me.TextBoxReference.TabIndex = 13
        '
        'TextBoxDocument
        '
        Me.TextBoxDocument.Location = New System.Drawing.Point(117, 63)
        Me.TextBoxDocument.MaxLength = 20
        Me.TextBoxDocument.Name = StringResources.GetCachedString(1277023484)
        Me.TextBoxDocument.Size = New System.Drawing.Size(238, 20)
        Me.TextBoxDocument.TabIndex = 14
        '
        'TextBoxAmount1
        '
        Me.TextBoxAmount1.CaracterEspecialPermitir = String.Empty
        Me.TextBoxAmount1.Location = New System.Drawing.Point(117, 108)
        Me.TextBoxAmount1.MaxLength = 10
        Me.TextBoxAmount1.Name = StringResources.GetCachedString(1277023445)
        Me.TextBoxAmount1.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxAmount1.TabIndex = 17
        Me.TextBoxAmount1.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TextBoxLinkedId
        '
        Me.TextBoxLinkedId.CaracterEspecialPermitir = String.Empty
        Me.TextBoxLinkedId.Location = New System.Drawing.Point(117, 192)
        Me.TextBoxLinkedId.MaxLength = 10
        Me.TextBoxLinkedId.Name = StringResources.GetCachedString(1277007054)
        Me.TextBoxLinkedId.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxLinkedId.TabIndex = 21
        Me.TextBoxLinkedId.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TextBoxLinkedSeq
        '
        Me.TextBoxLinkedSeq.CaracterEspecialPermitir = String.Empty
        Me.TextBoxLinkedSeq.Location = New System.Drawing.Point(201, 192)
        Me.TextBoxLinkedSeq.MaxLength = 3
        Me.TextBoxLinkedSeq.Name = StringResources.GetCachedString(1277007070)
        Me.TextBoxLinkedSeq.Size = New System.Drawing.Size(25, 20)
        Me.TextBoxLinkedSeq.TabIndex = 22
        Me.TextBoxLinkedSeq.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'LinkLabelCepLookup
        '
        Me.LinkLabelCepLookup.AutoSize = True
        Me.LinkLabelCepLookup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkLabelCepLookup.Location = New System.Drawing.Point(10, 195)
        Me.LinkLabelCepLookup.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkLabelCepLookup.Name = StringResources.GetCachedString(1277006912)
        Me.LinkLabelCepLookup.Size = New System.Drawing.Size(102, 13)
        Me.LinkLabelCepLookup.TabIndex = 69
        Me.LinkLabelCepLookup.Text = StringResources.GetCachedString(1277023273)
        Me.LinkLabelCepLookup.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelDescription
        '
        Me.LabelDescription.Location = New System.Drawing.Point(18, 21)
        Me.LabelDescription.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelDescription.Name = StringResources.GetCachedString(1277007276)
        Me.LabelDescription.Size = New System.Drawing.Size(94, 19)
        Me.LabelDescription.TabIndex = 64
        Me.LabelDescription.Text = StringResources.GetCachedString(1276911033)
        Me.LabelDescription.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelMonthYear
        '
        Me.LabelMonthYear.Location = New System.Drawing.Point(6, 84)
        Me.LabelMonthYear.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelMonthYear.Name = StringResources.GetCachedString(1277007335)
        Me.LabelMonthYear.Size = New System.Drawing.Size(106, 19)
        Me.LabelMonthYear.TabIndex = 62
        Me.LabelMonthYear.Text = StringResources.GetCachedString(1277023239)
        Me.LabelMonthYear.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelAmount4
        '
        Me.LabelAmount4.Location = New System.Drawing.Point(15, 171)
        Me.LabelAmount4.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelAmount4.Name = StringResources.GetCachedString(1277023260)
        Me.LabelAmount4.Size = New System.Drawing.Size(97, 19)
        Me.LabelAmount4.TabIndex = 61
        Me.LabelAmount4.Text = StringResources.GetCachedString(1277023347)
        Me.LabelAmount4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelAmount3
        '
        Me.LabelAmount3.Location = New System.Drawing.Point(15, 150)
        Me.LabelAmount3.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelAmount3.Name = StringResources.GetCachedString(1277023357)
        Me.LabelAmount3.Size = New System.Drawing.Size(97, 19)
        Me.LabelAmount3.TabIndex = 60
        Me.LabelAmount3.Text = StringResources.GetCachedString(1277023308)
        Me.LabelAmount3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelAmount2
        '
        Me.LabelAmount2.Location = New System.Drawing.Point(15, 129)
        Me.LabelAmount2.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelAmount2.Name = StringResources.GetCachedString(1277023325)
        Me.LabelAmount2.Size = New System.Drawing.Size(97, 19)
        Me.LabelAmount2.TabIndex = 59
        Me.LabelAmount2.Text = StringResources.GetCachedString(1277023663)
        Me.LabelAmount2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelReference
        '
        Me.LabelReference.Location = New System.Drawing.Point(15, 42)
        Me.LabelReference.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelReference.Name = StringResources.GetCachedString(1277023679)
        Me.LabelReference.Size = New System.Drawing.Size(97, 19)
        Me.LabelReference.TabIndex = 50
        Me.LabelReference.Text = StringResources.GetCachedString(1276912330)
        Me.LabelReference.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelDocument
        '
        Me.LabelDocument.Location = New System.Drawing.Point(6, 63)
        Me.LabelDocument.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelDocument.Name = StringResources.GetCachedString(1277023635)
        Me.LabelDocument.Size = New System.Drawing.Size(106, 19)
        Me.LabelDocument.TabIndex = 49
        Me.LabelDocument.Text = StringResources.GetCachedString(1277023720)
        Me.LabelDocument.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelAmount1
        '
        Me.LabelAmount1.Location = New System.Drawing.Point(15, 108)
        Me.LabelAmount1.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelAmount1.Name = StringResources.GetCachedString(1277023686)
        Me.LabelAmount1.Size = New System.Drawing.Size(97, 19)
        Me.LabelAmount1.TabIndex = 48
        Me.LabelAmount1.Text = StringResources.GetCachedString(1277023706)
        Me.LabelAmount1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextBoxNotes
        '
        Me.TextBoxNotes.Location = New System.Drawing.Point(6, 372)
        Me.TextBoxNotes.MaxLength = 0
        Me.TextBoxNotes.Multiline = True
        Me.TextBoxNotes.Name = StringResources.GetCachedString(1276820269)
        Me.TextBoxNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxNotes.Size = New System.Drawing.Size(629, 103)
        Me.TextBoxNotes.TabIndex = 32
        '
        'ButtonSearchCode
        '
        Me.ButtonSearchCode.Location = New System.Drawing.Point(207, 12)
        Me.ButtonSearchCode.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonSearchCode.Name = StringResources.GetCachedString(1277023533)
        Me.ButtonSearchCode.TabIndex = 1
        Me.ButtonSearchCode.TabStop = False
        '
        'TextBoxCode
        '
        Me.TextBoxCode.CaracterEspecialPermitir = String.Empty
        Me.TextBoxCode.Location = New System.Drawing.Point(123, 12)
        Me.TextBoxCode.MaxLength = 10
        Me.TextBoxCode.Name = StringResources.GetCachedString(1276823272)
        Me.TextBoxCode.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxCode.TabIndex = 0
        Me.TextBoxCode.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'PanelToolbar
        '
        Me.PanelToolbar.Controls.Add(Me.ButtonCopyFrom)
        Me.PanelToolbar.Controls.Add(Me.ButtonClose)
        Me.PanelToolbar.Controls.Add(Me.ButtonSave)
        Me.PanelToolbar.Controls.Add(Me.ButtonNew)
        Me.PanelToolbar.Controls.Add(Me.ButtonDelete)
        Me.PanelToolbar.Controls.Add(Me.ButtonFirst)
        Me.PanelToolbar.Controls.Add(Me.ButtonPrevious)
        Me.PanelToolbar.Controls.Add(Me.ButtonNext)
        Me.PanelToolbar.Controls.Add(Me.ButtonLast)
        Me.PanelToolbar.Controls.Add(Me.ButtonPrint)
        Me.PanelToolbar.Controls.Add(Me.ButtonPreview)
        Me.PanelToolbar.Controls.Add(Me.ButtonLock)
        Me.PanelToolbar.Controls.Add(Me.PictureBoxLock)
        Me.PanelToolbar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelToolbar.Location = New System.Drawing.Point(0, 481)
        Me.PanelToolbar.Name = StringResources.GetCachedString(1276820286)
        Me.PanelToolbar.Padding = New System.Windows.Forms.Padding(0)
        Me.PanelToolbar.Size = New System.Drawing.Size(647, 42)
        Me.PanelToolbar.TabIndex = 33
        Me.PanelToolbar.TabStop = False
        '
        'ButtonClose
        '
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonClose.Location = New System.Drawing.Point(581, 12)
        Me.ButtonClose.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ButtonClose.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonClose.Name = StringResources.GetCachedString(1276820242)
        Me.ButtonClose.TabIndex = 45
        '
        'ButtonSave
        '
        Me.ButtonSave.Location = New System.Drawing.Point(455, 12)
        Me.ButtonSave.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ButtonSave.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonSave.Name = StringResources.GetCachedString(1276820322)
        Me.ButtonSave.TabIndex = 43
        '
        'ButtonNew
        '
        Me.ButtonNew.Location = New System.Drawing.Point(392, 12)
        Me.ButtonNew.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ButtonNew.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonNew.Name = StringResources.GetCachedString(1276820338)
        Me.ButtonNew.TabIndex = 42
        '
        'ButtonDelete
        '
        Me.ButtonDelete.Location = New System.Drawing.Point(518, 12)
        Me.ButtonDelete.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ButtonDelete.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonDelete.Name = StringResources.GetCachedString(1276820348)
        Me.ButtonDelete.TabIndex = 44
        '
        'ButtonFirst
        '
        Me.ButtonFirst.Location = New System.Drawing.Point(6, 12)
        Me.ButtonFirst.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ButtonFirst.Name = StringResources.GetCachedString(1276820301)
        Me.ButtonFirst.TabIndex = 34
        '
        'ButtonPrevious
        '
        Me.ButtonPrevious.Location = New System.Drawing.Point(33, 12)
        Me.ButtonPrevious.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ButtonPrevious.Name = StringResources.GetCachedString(1276819622)
        Me.ButtonPrevious.TabIndex = 35
        '
        'ButtonNext
        '
        Me.ButtonNext.Location = New System.Drawing.Point(60, 12)
        Me.ButtonNext.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ButtonNext.Name = StringResources.GetCachedString(1276819643)
        Me.ButtonNext.TabIndex = 36
        '
        'ButtonLast
        '
        Me.ButtonLast.Location = New System.Drawing.Point(87, 12)
        Me.ButtonLast.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ButtonLast.Name = StringResources.GetCachedString(1276819596)
        Me.ButtonLast.TabIndex = 37
        '
        'ButtonPrint
        '
        Me.ButtonPrint.Enabled = False
        Me.ButtonPrint.Location = New System.Drawing.Point(117, 12)
        Me.ButtonPrint.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ButtonPrint.Name = StringResources.GetCachedString(1276819681)
        Me.ButtonPrint.TabIndex = 38
        '
        'ButtonPreview
        '
        Me.ButtonPreview.Enabled = False
        Me.ButtonPreview.Location = New System.Drawing.Point(144, 12)
        Me.ButtonPreview.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ButtonPreview.Name = StringResources.GetCachedString(1276819703)
        Me.ButtonPreview.TabIndex = 39
        '
        'ButtonLock
        '
        Me.ButtonLock.Appearance = System.Windows.Forms.Appearance.Button
        Me.ButtonLock.Location = New System.Drawing.Point(171, 12)
        Me.ButtonLock.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ButtonLock.Name = StringResources.GetCachedString(1276644096)
        Me.ButtonLock.NaoDestacarBloqueado = False
        Me.ButtonLock.TabIndex = 40
        Me.ButtonLock.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBoxLock
        '
        Me.PictureBoxLock.Disabled = False
        Me.PictureBoxLock.Location = New System.Drawing.Point(198, 12)
        Me.PictureBoxLock.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PictureBoxLock.Name = StringResources.GetCachedString(1276819657)
        Me.PictureBoxLock.TabIndex = 46
        Me.PictureBoxLock.TabStop = False
        '
        'DateRegistered
        '
        Me.DateRegistered.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateRegistered.Location = New System.Drawing.Point(519, 84)
        Me.DateRegistered.Name = StringResources.GetCachedString(1276823288)
        Me.DateRegistered.Size = New System.Drawing.Size(82, 20)
        Me.DateRegistered.TabIndex = 9
        '
        'LinkLabelOpenByCode
        '
        Me.LinkLabelOpenByCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkLabelOpenByCode.Location = New System.Drawing.Point(36, 63)
        Me.LinkLabelOpenByCode.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkLabelOpenByCode.Name = StringResources.GetCachedString(1276822488)
        Me.LinkLabelOpenByCode.Size = New System.Drawing.Size(82, 19)
        Me.LinkLabelOpenByCode.TabIndex = 65
        Me.LinkLabelOpenByCode.Text = StringResources.GetCachedString(1276825204)
        Me.LinkLabelOpenByCode.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelName
        '
        Me.LabelName.Location = New System.Drawing.Point(30, 84)
        Me.LabelName.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelName.Name = StringResources.GetCachedString(1277023498)
        Me.LabelName.Size = New System.Drawing.Size(88, 19)
        Me.LabelName.TabIndex = 58
        Me.LabelName.Text = StringResources.GetCachedString(1276911213)
        Me.LabelName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinkLabelOpenByName
        '
        Me.LinkLabelOpenByName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkLabelOpenByName.Location = New System.Drawing.Point(60, 42)
        Me.LinkLabelOpenByName.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkLabelOpenByName.Name = StringResources.GetCachedString(1276823151)
        Me.LinkLabelOpenByName.Size = New System.Drawing.Size(58, 19)
        Me.LinkLabelOpenByName.TabIndex = 57
        Me.LinkLabelOpenByName.Text = StringResources.GetCachedString(1276829666)
        Me.LinkLabelOpenByName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelSelectedDate
        '
        Me.LabelSelectedDate.Location = New System.Drawing.Point(402, 84)
        Me.LabelSelectedDate.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelSelectedDate.Name = StringResources.GetCachedString(1276823165)
        Me.LabelSelectedDate.Size = New System.Drawing.Size(115, 19)
        Me.LabelSelectedDate.TabIndex = 56
        Me.LabelSelectedDate.Text = StringResources.GetCachedString(1277008879)
        Me.LabelSelectedDate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelNotes
        '
        Me.LabelNotes.Location = New System.Drawing.Point(6, 357)
        Me.LabelNotes.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelNotes.Name = StringResources.GetCachedString(1276819473)
        Me.LabelNotes.Size = New System.Drawing.Size(82, 19)
        Me.LabelNotes.TabIndex = 47
        Me.LabelNotes.Text = StringResources.GetCachedString(1276819562)
        '
        'LabelCode
        '
        Me.LabelCode.Location = New System.Drawing.Point(75, 12)
        Me.LabelCode.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelCode.Name = StringResources.GetCachedString(1276823463)
        Me.LabelCode.Size = New System.Drawing.Size(43, 19)
        Me.LabelCode.TabIndex = 46
        Me.LabelCode.Text = StringResources.GetCachedString(1276823479)
        Me.LabelCode.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordMaintenanceForm
        '
        Me.ClientSize = New System.Drawing.Size(647, 523)
        Me.Controls.Add(Me.TextBoxNumberDisplay)
        Me.Controls.Add(Me.ButtonSearchSecondary)
        Me.Controls.Add(Me.TextBoxSecondaryCode)
        Me.Controls.Add(Me.ComboBoxStatus)
        Me.Controls.Add(Me.TextBoxName)
        Me.Controls.Add(Me.TextBoxCustomerName)
        Me.Controls.Add(Me.ButtonSearchName)
        Me.Controls.Add(Me.TextBoxCustomerCode)
        Me.Controls.Add(Me.GroupBoxContact)
        Me.Controls.Add(Me.GroupBoxAddress)
        Me.Controls.Add(Me.TextBoxNotes)
        Me.Controls.Add(Me.ButtonSearchCode)
        Me.Controls.Add(Me.TextBoxCode)
        Me.Controls.Add(Me.PanelToolbar)
        Me.Controls.Add(Me.DateRegistered)
        Me.Controls.Add(Me.LinkLabelOpenByCode)
        Me.Controls.Add(Me.LabelStatus)
        Me.Controls.Add(Me.LabelName)
        Me.Controls.Add(Me.LinkLabelOpenByName)
        Me.Controls.Add(Me.LabelSelectedDate)
        Me.Controls.Add(Me.LabelNotes)
        Me.Controls.Add(Me.LabelCode)
        Me.Controls.Add(Me.GroupBoxKey)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1277023518)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1277023605)
        Me.GroupBoxContact.ResumeLayout(False)
        Me.GroupBoxContact.PerformLayout()
        Me.GroupBoxAddress.ResumeLayout(False)
        Me.GroupBoxAddress.PerformLayout()
        Me.PanelToolbar.ResumeLayout(False)
        Me.PanelToolbar.PerformLayout()
        CType(Me.PictureBoxLock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public _toolTip As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBoxKey As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxNumberDisplay As System.Windows.Forms.TextBox
    Friend WithEvents ButtonSearchSecondary As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents TextBoxSecondaryCode As NORRARA.Visual.TextBox
    Friend WithEvents ComboBoxStatus As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxName As NORRARA.Visual.TextBox
    Friend WithEvents TextBoxCustomerName As System.Windows.Forms.TextBox
    Friend WithEvents ButtonSearchName As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents TextBoxCustomerCode As NORRARA.Visual.TextBox
    Friend WithEvents TextBoxExtraRate As NORRARA.Visual.TextBox
    Friend WithEvents TextBoxFax As NORRARA.Visual.TextBox
    Friend WithEvents ComboBoxPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxZip As NORRARA.Visual.TextBox
    Friend WithEvents TextBoxCity As NORRARA.Visual.TextBox
    Friend WithEvents TextBoxState As NORRARA.Visual.TextBox
    Friend WithEvents TextBoxAddress As NORRARA.Visual.TextBox
    Friend WithEvents TextBoxBaseRate As NORRARA.Visual.TextBox
    Friend WithEvents LabelExtraRate As System.Windows.Forms.Label
    Friend WithEvents LabelFax As System.Windows.Forms.Label
    Friend WithEvents LabelZip As System.Windows.Forms.Label
    Friend WithEvents LabelCity As System.Windows.Forms.Label
    Friend WithEvents LabelState As System.Windows.Forms.Label
    Friend WithEvents LabelAddress As System.Windows.Forms.Label
    Friend WithEvents LabelBaseRate As System.Windows.Forms.Label
    Friend WithEvents GroupBoxContact As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxMonth As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxDescription As NORRARA.Visual.TextBox
    Friend WithEvents ComboBoxYear As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxAmount4 As NORRARA.Visual.TextBox
    Friend WithEvents TextBoxAmount3 As NORRARA.Visual.TextBox
    Friend WithEvents TextBoxAmount2 As NORRARA.Visual.TextBox
    Friend WithEvents TextBoxReference As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxDocument As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAmount1 As NORRARA.Visual.TextBox
    Friend WithEvents TextBoxLinkedId As NORRARA.Visual.TextBox
    Friend WithEvents TextBoxLinkedSeq As NORRARA.Visual.TextBox
    Friend WithEvents LinkLabelCepLookup As NORRARA.Visual.LinkLabel
    Friend WithEvents LabelDescription As System.Windows.Forms.Label
    Friend WithEvents LabelMonthYear As System.Windows.Forms.Label
    Friend WithEvents LabelAmount4 As System.Windows.Forms.Label
    Friend WithEvents LabelAmount3 As System.Windows.Forms.Label
    Friend WithEvents LabelAmount2 As System.Windows.Forms.Label
    Friend WithEvents LabelReference As System.Windows.Forms.Label
    Friend WithEvents LabelDocument As System.Windows.Forms.Label
    Friend WithEvents LabelAmount1 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxAddress As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxNotes As System.Windows.Forms.TextBox
    Friend WithEvents ButtonSearchCode As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents TextBoxCode As NORRARA.Visual.TextBox
    Friend WithEvents ButtonCopyFrom As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonSave As NORRARA.Visual.ButtonGravar
    Friend WithEvents ButtonNew As NORRARA.Visual.ButtonNovo
    Friend WithEvents ButtonDelete As NORRARA.Visual.ButtonExcluir
    Friend WithEvents ButtonFirst As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents ButtonPrevious As NORRARA.Visual.ButtonAnterior
    Friend WithEvents ButtonNext As NORRARA.Visual.ButtonProximo
    Friend WithEvents ButtonLast As NORRARA.Visual.ButtonUltimo
    Friend WithEvents ButtonPrint As NORRARA.Visual.ButtonImprimir
    Friend WithEvents ButtonPreview As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents ButtonLock As NORRARA.Visual.ButtonBloquear
    Friend WithEvents PictureBoxLock As NORRARA.Visual.InfoFlag
    Friend WithEvents PanelToolbar As System.Windows.Forms.GroupBox
    Friend WithEvents DateRegistered As System.Windows.Forms.DateTimePicker
    Friend WithEvents LinkLabelOpenByCode As NORRARA.Visual.LinkLabel
    Friend WithEvents LabelStatus As System.Windows.Forms.Label
    Friend WithEvents LabelName As System.Windows.Forms.Label
    Friend WithEvents LinkLabelOpenByName As NORRARA.Visual.LinkLabel
    Friend WithEvents LabelSelectedDate As System.Windows.Forms.Label
    Friend WithEvents LabelNotes As System.Windows.Forms.Label
    Friend WithEvents LabelCode As System.Windows.Forms.Label
End Class
