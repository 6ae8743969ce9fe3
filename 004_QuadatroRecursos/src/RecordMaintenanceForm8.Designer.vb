<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordMaintenanceForm8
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

    ' Observação: o procedimento a seguir é exigido pelo Windows Form Designer
    ' Pode ser modificado usando o Windows Form Designer.  
    ' Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordMaintenanceForm8))
        Me._toolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.txtLinkedName = New System.Windows.Forms.TextBox()
        Me.btnLinkedSearch = New NORRARA.Visual.ButtonPesqRapida()
        Me.btnBuyerSearch = New NORRARA.Visual.ButtonPesqRapida()
        Me.txtBuyerName = New System.Windows.Forms.TextBox()
        Me.txtRepName = New System.Windows.Forms.TextBox()
        Me.btnRepSearch = New NORRARA.Visual.ButtonPesqRapida()
        Me.cboType = New System.Windows.Forms.ComboBox()
        Me.txtTransferAmount = New NORRARA.Visual.TextBox()
        Me.txtAmount = New NORRARA.Visual.TextBox()
        Me.txtBranchName = New System.Windows.Forms.TextBox()
        Me.btnBranchSearch = New NORRARA.Visual.ButtonPesqRapida()
        Me.txtBranchCode = New NORRARA.Visual.TextBox()
        Me.btnCodeSearch = New NORRARA.Visual.ButtonPesqRapida()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.txtCode = New NORRARA.Visual.TextBox()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.grpButtons = New System.Windows.Forms.GroupBox()
        Me.btnReports = New System.Windows.Forms.Button()
        Me.btnClose = New NORRARA.Visual.ButtonFechar()
        Me.btnSave = New NORRARA.Visual.ButtonGravar()
        Me.btnNew = New NORRARA.Visual.ButtonNovo()
        Me.btnDelete = New NORRARA.Visual.ButtonExcluir()
        Me.btnFirst = New NORRARA.Visual.ButtonPrimeiro()
        Me.btnPrevious = New NORRARA.Visual.ButtonAnterior()
        Me.btnNext = New NORRARA.Visual.ButtonProximo()
        Me.btnLast = New NORRARA.Visual.ButtonUltimo()
        Me.btnPrint = New NORRARA.Visual.ButtonImprimir()
        Me.btnPreview = New NORRARA.Visual.ButtonVisImpressao()
        Me.btnLock = New NORRARA.Visual.ButtonBloquear()
        Me.infoFlag = New NORRARA.Visual.InfoFlag()
        Me.dtpTransferDate = New System.Windows.Forms.DateTimePicker()
        Me.txtRepCode = New NORRARA.Visual.TextBox()
        Me.txtBuyerCode = New NORRARA.Visual.TextBox()
        Me.txtLinkedCode = New NORRARA.Visual.TextBox()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.lnkLinkedCode = New NORRARA.Visual.LinkLabel()
        Me.lnkBuyer = New NORRARA.Visual.LinkLabel()
        Me.lnkRep = New NORRARA.Visual.LinkLabel()
        Me.lblType = New System.Windows.Forms.Label()
        Me.lblTransferDate = New System.Windows.Forms.Label()
        Me.lblTransferAmount = New System.Windows.Forms.Label()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lnkBranch = New NORRARA.Visual.LinkLabel()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnAppendNotes = New System.Windows.Forms.Button()
        Me.grpButtons.SuspendLayout()
        CType(Me.infoFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(12, 209)
        Me.txtNotes.MaxLength = 0
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = StringResources.GetCachedString(1276820269)
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(580, 224)
        Me.txtNotes.TabIndex = 33
        '
        'txtLinkedName
        '
        Me.txtLinkedName.Location = New System.Drawing.Point(210, 165)
        Me.txtLinkedName.Margin = New System.Windows.Forms.Padding(1)
        Me.txtLinkedName.MaxLength = 0
        Me.txtLinkedName.Name = StringResources.GetCachedString(1276516185)
        Me.txtLinkedName.ReadOnly = True
        Me.txtLinkedName.Size = New System.Drawing.Size(382, 20)
        Me.txtLinkedName.TabIndex = 30
        Me.txtLinkedName.TabStop = False
        '
        'btnLinkedSearch
        '
        Me.btnLinkedSearch.Location = New System.Drawing.Point(187, 164)
        Me.btnLinkedSearch.Margin = New System.Windows.Forms.Padding(0)
        Me.btnLinkedSearch.Name = StringResources.GetCachedString(1276508644)
        Me.btnLinkedSearch.TabIndex = 29
        Me.btnLinkedSearch.TabStop = False
        '
        'btnBuyerSearch
        '
        Me.btnBuyerSearch.Location = New System.Drawing.Point(187, 97)
        Me.btnBuyerSearch.Margin = New System.Windows.Forms.Padding(0)
        Me.btnBuyerSearch.Name = StringResources.GetCachedString(1276505256)
        Me.btnBuyerSearch.TabIndex = 15
        Me.btnBuyerSearch.TabStop = False
        '
        'txtBuyerName
        '
        Me.txtBuyerName.Location = New System.Drawing.Point(210, 98)
        Me.txtBuyerName.MaxLength = 0
        Me.txtBuyerName.Name = StringResources.GetCachedString(1276505219)
        Me.txtBuyerName.ReadOnly = True
        Me.txtBuyerName.Size = New System.Drawing.Size(382, 20)
        Me.txtBuyerName.TabIndex = 16
        Me.txtBuyerName.TabStop = False
        '
        'txtRepName
        '
        Me.txtRepName.Location = New System.Drawing.Point(210, 120)
        Me.txtRepName.MaxLength = 0
        Me.txtRepName.Name = StringResources.GetCachedString(1276822047)
        Me.txtRepName.ReadOnly = True
        Me.txtRepName.Size = New System.Drawing.Size(382, 20)
        Me.txtRepName.TabIndex = 20
        Me.txtRepName.TabStop = False
        '
        'btnRepSearch
        '
        Me.btnRepSearch.Location = New System.Drawing.Point(187, 119)
        Me.btnRepSearch.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRepSearch.Name = StringResources.GetCachedString(1276822132)
        Me.btnRepSearch.TabIndex = 19
        Me.btnRepSearch.TabStop = False
        '
        'cboType
        '
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.Location = New System.Drawing.Point(104, 142)
        Me.cboType.Margin = New System.Windows.Forms.Padding(1)
        Me.cboType.Name = StringResources.GetCachedString(1276821538)
        Me.cboType.Size = New System.Drawing.Size(148, 21)
        Me.cboType.TabIndex = 22
        '
        'txtTransferAmount
        '
        Me.txtTransferAmount.CaracterEspecialPermitir = String.Empty
        Me.txtTransferAmount.Location = New System.Drawing.Point(326, 142)
        Me.txtTransferAmount.Margin = New System.Windows.Forms.Padding(1)
        Me.txtTransferAmount.MaxLength = 10
        Me.txtTransferAmount.Name = StringResources.GetCachedString(1276517901)
        Me.txtTransferAmount.Size = New System.Drawing.Size(82, 20)
        Me.txtTransferAmount.TabIndex = 24
        Me.txtTransferAmount.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'txtAmount
        '
        Me.txtAmount.CaracterEspecialPermitir = String.Empty
        Me.txtAmount.Location = New System.Drawing.Point(104, 54)
        Me.txtAmount.Margin = New System.Windows.Forms.Padding(1)
        Me.txtAmount.MaxLength = 10
        Me.txtAmount.Name = StringResources.GetCachedString(1276824258)
        Me.txtAmount.Size = New System.Drawing.Size(82, 20)
        Me.txtAmount.TabIndex = 6
        Me.txtAmount.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'txtBranchName
        '
        Me.txtBranchName.Location = New System.Drawing.Point(210, 76)
        Me.txtBranchName.MaxLength = 80
        Me.txtBranchName.Name = StringResources.GetCachedString(1276823226)
        Me.txtBranchName.ReadOnly = True
        Me.txtBranchName.Size = New System.Drawing.Size(382, 20)
        Me.txtBranchName.TabIndex = 12
        Me.txtBranchName.TabStop = False
        '
        'btnBranchSearch
        '
        Me.btnBranchSearch.Location = New System.Drawing.Point(187, 75)
        Me.btnBranchSearch.Margin = New System.Windows.Forms.Padding(0)
        Me.btnBranchSearch.Name = StringResources.GetCachedString(1277092310)
        Me.btnBranchSearch.TabIndex = 11
        Me.btnBranchSearch.TabStop = False
        '
        'txtBranchCode
        '
        Me.txtBranchCode.CaracterEspecialPermitir = String.Empty
        Me.txtBranchCode.Location = New System.Drawing.Point(104, 76)
        Me.txtBranchCode.Margin = New System.Windows.Forms.Padding(1)
        Me.txtBranchCode.MaxLength = 10
        Me.txtBranchCode.Name = StringResources.GetCachedString(1276819789)
        Me.txtBranchCode.Size = New System.Drawing.Size(82, 20)
        Me.txtBranchCode.TabIndex = 10
        Me.txtBranchCode.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'btnCodeSearch
        '
        Me.btnCodeSearch.Location = New System.Drawing.Point(187, 9)
        Me.btnCodeSearch.Margin = New System.Windows.Forms.Padding(0)
        Me.btnCodeSearch.Name = StringResources.GetCachedString(1276517984)
        Me.btnCodeSearch.TabIndex = 2
        Me.btnCodeSearch.TabStop = False
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(104, 32)
        Me.txtDescription.Margin = New System.Windows.Forms.Padding(1)
        Me.txtDescription.MaxLength = 80
        Me.txtDescription.Name = StringResources.GetCachedString(1276819506)
        Me.txtDescription.Size = New System.Drawing.Size(488, 20)
        Me.txtDescription.TabIndex = 4
        '
        'txtCode
        '
        Me.txtCode.CaracterEspecialPermitir = String.Empty
        Me.txtCode.Location = New System.Drawing.Point(104, 10)
        Me.txtCode.Margin = New System.Windows.Forms.Padding(1)
        Me.txtCode.MaxLength = 10
        Me.txtCode.Name = StringResources.GetCachedString(1276823272)
        Me.txtCode.Size = New System.Drawing.Size(82, 20)
        Me.txtCode.TabIndex = 1
        Me.txtCode.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'dtpDate
        '
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.Location = New System.Drawing.Point(326, 54)
        Me.dtpDate.Margin = New System.Windows.Forms.Padding(1)
        Me.dtpDate.Name = StringResources.GetCachedString(1276823288)
        Me.dtpDate.Size = New System.Drawing.Size(82, 20)
        Me.dtpDate.TabIndex = 8
        '
        'grpButtons
        '
        Me.grpButtons.Controls.Add(Me.btnReports)
        Me.grpButtons.Controls.Add(Me.btnClose)
        Me.grpButtons.Controls.Add(Me.btnSave)
        Me.grpButtons.Controls.Add(Me.btnNew)
        Me.grpButtons.Controls.Add(Me.btnDelete)
        Me.grpButtons.Controls.Add(Me.btnFirst)
        Me.grpButtons.Controls.Add(Me.btnPrevious)
        Me.grpButtons.Controls.Add(Me.btnNext)
        Me.grpButtons.Controls.Add(Me.btnLast)
        Me.grpButtons.Controls.Add(Me.btnPrint)
        Me.grpButtons.Controls.Add(Me.btnPreview)
        Me.grpButtons.Controls.Add(Me.btnLock)
        Me.grpButtons.Controls.Add(Me.infoFlag)
        Me.grpButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grpButtons.Location = New System.Drawing.Point(0, 439)
        Me.grpButtons.Name = StringResources.GetCachedString(1276820286)
        Me.grpButtons.Padding = New System.Windows.Forms.Padding(0)
        Me.grpButtons.Size = New System.Drawing.Size(604, 42)
        Me.grpButtons.TabIndex = 34
        Me.grpButtons.TabStop = False
        '
        'btnReports
        '
        Me.btnReports.AutoSize = True
        Me.btnReports.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnReports.Location = New System.Drawing.Point(228, 12)
        Me.btnReports.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.btnReports.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnReports.Name = StringResources.GetCachedString(1276942837)
        Me.btnReports.Size = New System.Drawing.Size(62, 24)
        Me.btnReports.TabIndex = 7
        Me.btnReports.TabStop = False
        Me.btnReports.Text = StringResources.GetCachedString(1276942788)
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(538, 12)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnClose.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnClose.Name = StringResources.GetCachedString(1276820242)
        Me.btnClose.TabIndex = 11
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(412, 12)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnSave.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnSave.Name = StringResources.GetCachedString(1276820322)
        Me.btnSave.TabIndex = 9
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(349, 12)
        Me.btnNew.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnNew.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnNew.Name = StringResources.GetCachedString(1276820338)
        Me.btnNew.TabIndex = 8
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(475, 12)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnDelete.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnDelete.Name = StringResources.GetCachedString(1276820348)
        Me.btnDelete.TabIndex = 10
        '
        'btnFirst
        '
        Me.btnFirst.Location = New System.Drawing.Point(6, 12)
        Me.btnFirst.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnFirst.Name = StringResources.GetCachedString(1276820301)
        Me.btnFirst.TabIndex = 0
        '
        'btnPrevious
        '
        Me.btnPrevious.Location = New System.Drawing.Point(33, 12)
        Me.btnPrevious.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnPrevious.Name = StringResources.GetCachedString(1276819622)
        Me.btnPrevious.TabIndex = 1
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(60, 12)
        Me.btnNext.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnNext.Name = StringResources.GetCachedString(1276819643)
        Me.btnNext.TabIndex = 2
        '
        'btnLast
        '
        Me.btnLast.Location = New System.Drawing.Point(87, 12)
        Me.btnLast.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnLast.Name = StringResources.GetCachedString(1276819596)
        Me.btnLast.TabIndex = 3
        '
        'btnPrint
        '
        Me.btnPrint.Enabled = False
        Me.btnPrint.Location = New System.Drawing.Point(117, 12)
        Me.btnPrint.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnPrint.Name = StringResources.GetCachedString(1276819681)
        Me.btnPrint.TabIndex = 4
        '
        'btnPreview
        '
        Me.btnPreview.Enabled = False
        Me.btnPreview.Location = New System.Drawing.Point(144, 12)
        Me.btnPreview.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnPreview.Name = StringResources.GetCachedString(1276819703)
        Me.btnPreview.TabIndex = 5
        '
        'btnLock
        '
        Me.btnLock.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnLock.Location = New System.Drawing.Point(171, 12)
        Me.btnLock.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnLock.Name = StringResources.GetCachedString(1276644096)
        Me.btnLock.NaoDestacarBloqueado = False
        Me.btnLock.TabIndex = 6
        Me.btnLock.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'infoFlag
        '
        Me.infoFlag.Disabled = False
        Me.infoFlag.Location = New System.Drawing.Point(198, 12)
        Me.infoFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.infoFlag.Name = StringResources.GetCachedString(1276819657)
        Me.infoFlag.TabIndex = 36
        Me.infoFlag.TabStop = False
        '
        'dtpTransferDate
        '
        Me.dtpTransferDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpTransferDate.Location = New System.Drawing.Point(510, 142)
        Me.dtpTransferDate.Margin = New System.Windows.Forms.Padding(1)
        Me.dtpTransferDate.Name = StringResources.GetCachedString(1276518013)
        Me.dtpTransferDate.Size = New System.Drawing.Size(82, 20)
        Me.dtpTransferDate.TabIndex = 26
        Me.dtpTransferDate.Visible = False
        '
        'txtRepCode
        '
        Me.txtRepCode.CaracterEspecialPermitir = String.Empty
        Me.txtRepCode.Location = New System.Drawing.Point(104, 120)
        Me.txtRepCode.Margin = New System.Windows.Forms.Padding(1)
        Me.txtRepCode.MaxLength = 10
        Me.txtRepCode.Name = StringResources.GetCachedString(1276822098)
        Me.txtRepCode.Size = New System.Drawing.Size(82, 20)
        Me.txtRepCode.TabIndex = 18
        Me.txtRepCode.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'txtBuyerCode
        '
        Me.txtBuyerCode.CaracterEspecialPermitir = String.Empty
        Me.txtBuyerCode.Location = New System.Drawing.Point(104, 98)
        Me.txtBuyerCode.Margin = New System.Windows.Forms.Padding(1)
        Me.txtBuyerCode.MaxLength = 10
        Me.txtBuyerCode.Name = StringResources.GetCachedString(1276505464)
        Me.txtBuyerCode.Size = New System.Drawing.Size(82, 20)
        Me.txtBuyerCode.TabIndex = 14
        Me.txtBuyerCode.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'txtLinkedCode
        '
        Me.txtLinkedCode.CaracterEspecialPermitir = String.Empty
        Me.txtLinkedCode.Location = New System.Drawing.Point(104, 165)
        Me.txtLinkedCode.Margin = New System.Windows.Forms.Padding(1)
        Me.txtLinkedCode.MaxLength = 10
        Me.txtLinkedCode.Name = StringResources.GetCachedString(1276505337)
        Me.txtLinkedCode.Size = New System.Drawing.Size(82, 20)
        Me.txtLinkedCode.TabIndex = 28
        Me.txtLinkedCode.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'lblNotes
        '
        Me.lblNotes.AutoSize = True
        Me.lblNotes.Location = New System.Drawing.Point(9, 193)
        Me.lblNotes.Margin = New System.Windows.Forms.Padding(0)
        Me.lblNotes.Name = StringResources.GetCachedString(1276819473)
        Me.lblNotes.Size = New System.Drawing.Size(76, 13)
        Me.lblNotes.TabIndex = 31
        Me.lblNotes.Text = StringResources.GetCachedString(1276819562)
        '
        'lnkLinkedCode
        '
        Me.lnkLinkedCode.AutoSize = True
        Me.lnkLinkedCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lnkLinkedCode.Location = New System.Drawing.Point(66, 168)
        Me.lnkLinkedCode.Margin = New System.Windows.Forms.Padding(0)
        Me.lnkLinkedCode.Name = StringResources.GetCachedString(1276498170)
        Me.lnkLinkedCode.Size = New System.Drawing.Size(35, 13)
        Me.lnkLinkedCode.TabIndex = 27
        Me.lnkLinkedCode.Text = StringResources.GetCachedString(1276870083)
        Me.lnkLinkedCode.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lnkBuyer
        '
        Me.lnkBuyer.AutoSize = True
        Me.lnkBuyer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lnkBuyer.Location = New System.Drawing.Point(21, 101)
        Me.lnkBuyer.Margin = New System.Windows.Forms.Padding(0)
        Me.lnkBuyer.Name = StringResources.GetCachedString(1276504708)
        Me.lnkBuyer.Size = New System.Drawing.Size(80, 13)
        Me.lnkBuyer.TabIndex = 13
        Me.lnkBuyer.Text = StringResources.GetCachedString(1276504730)
        Me.lnkBuyer.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lnkRep
        '
        Me.lnkRep.AutoSize = True
        Me.lnkRep.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lnkRep.Location = New System.Drawing.Point(33, 123)
        Me.lnkRep.Margin = New System.Windows.Forms.Padding(0)
        Me.lnkRep.Name = StringResources.GetCachedString(1276822488)
        Me.lnkRep.Size = New System.Drawing.Size(68, 13)
        Me.lnkRep.TabIndex = 17
        Me.lnkRep.Text = StringResources.GetCachedString(1276822317)
        Me.lnkRep.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Location = New System.Drawing.Point(52, 145)
        Me.lblType.Margin = New System.Windows.Forms.Padding(0)
        Me.lblType.Name = StringResources.GetCachedString(1276821790)
        Me.lblType.Size = New System.Drawing.Size(49, 13)
        Me.lblType.TabIndex = 21
        Me.lblType.Text = StringResources.GetCachedString(1276821868)
        Me.lblType.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTransferDate
        '
        Me.lblTransferDate.AutoSize = True
        Me.lblTransferDate.Location = New System.Drawing.Point(422, 145)
        Me.lblTransferDate.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTransferDate.Name = StringResources.GetCachedString(1276517970)
        Me.lblTransferDate.Size = New System.Drawing.Size(87, 13)
        Me.lblTransferDate.TabIndex = 25
        Me.lblTransferDate.Text = StringResources.GetCachedString(1276518307)
        Me.lblTransferDate.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblTransferDate.Visible = False
        '
        'lblTransferAmount
        '
        Me.lblTransferAmount.AutoSize = True
        Me.lblTransferAmount.Location = New System.Drawing.Point(264, 145)
        Me.lblTransferAmount.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTransferAmount.Name = StringResources.GetCachedString(1276518324)
        Me.lblTransferAmount.Size = New System.Drawing.Size(59, 13)
        Me.lblTransferAmount.TabIndex = 23
        Me.lblTransferAmount.Text = StringResources.GetCachedString(1276507442)
        Me.lblTransferAmount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAmount
        '
        Me.lblAmount.AutoSize = True
        Me.lblAmount.Location = New System.Drawing.Point(70, 57)
        Me.lblAmount.Margin = New System.Windows.Forms.Padding(0)
        Me.lblAmount.Name = StringResources.GetCachedString(1276824179)
        Me.lblAmount.Size = New System.Drawing.Size(31, 13)
        Me.lblAmount.TabIndex = 5
        Me.lblAmount.Text = StringResources.GetCachedString(1276651479)
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(238, 57)
        Me.lblDate.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDate.Name = StringResources.GetCachedString(1276823165)
        Me.lblDate.Size = New System.Drawing.Size(87, 13)
        Me.lblDate.TabIndex = 7
        Me.lblDate.Text = StringResources.GetCachedString(1276823117)
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lnkBranch
        '
        Me.lnkBranch.AutoSize = True
        Me.lnkBranch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lnkBranch.Location = New System.Drawing.Point(49, 79)
        Me.lnkBranch.Margin = New System.Windows.Forms.Padding(0)
        Me.lnkBranch.Name = StringResources.GetCachedString(1276823151)
        Me.lnkBranch.Size = New System.Drawing.Size(52, 13)
        Me.lnkBranch.TabIndex = 9
        Me.lnkBranch.Text = StringResources.GetCachedString(1276824269)
        Me.lnkBranch.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Location = New System.Drawing.Point(46, 35)
        Me.lblDescription.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDescription.Name = StringResources.GetCachedString(1276819582)
        Me.lblDescription.Size = New System.Drawing.Size(55, 13)
        Me.lblDescription.TabIndex = 3
        Me.lblDescription.Text = StringResources.GetCachedString(1276819533)
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCode
        '
        Me.lblCode.AutoSize = True
        Me.lblCode.Location = New System.Drawing.Point(57, 13)
        Me.lblCode.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCode.Name = StringResources.GetCachedString(1276823463)
        Me.lblCode.Size = New System.Drawing.Size(44, 13)
        Me.lblCode.TabIndex = 0
        Me.lblCode.Text = StringResources.GetCachedString(1276823479)
        Me.lblCode.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(125, 193)
        Me.lblStatus.Margin = New System.Windows.Forms.Padding(0)
        Me.lblStatus.Name = StringResources.GetCachedString(1276958140)
        Me.lblStatus.Size = New System.Drawing.Size(16, 13)
        Me.lblStatus.TabIndex = 32
        Me.lblStatus.Text = StringResources.GetCachedString(1276822033)
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnAppendNotes
        '
        Me.btnAppendNotes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAppendNotes.Location = New System.Drawing.Point(548, 212)
        Me.btnAppendNotes.Name = StringResources.GetCachedString(1277099101)
        Me.btnAppendNotes.Size = New System.Drawing.Size(24, 24)
        Me.btnAppendNotes.TabIndex = 62
        Me.btnAppendNotes.TabStop = False
        Me._toolTip.SetToolTip(Me.btnAppendNotes, StringResources.GetCachedString(1277099074))
        '
        'RecordMaintenanceForm8
        '
        Me.ClientSize = New System.Drawing.Size(604, 481)
        Me.Controls.Add(Me.btnAppendNotes)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.txtLinkedName)
        Me.Controls.Add(Me.btnLinkedSearch)
        Me.Controls.Add(Me.btnBuyerSearch)
        Me.Controls.Add(Me.txtBuyerName)
        Me.Controls.Add(Me.txtRepName)
        Me.Controls.Add(Me.btnRepSearch)
        Me.Controls.Add(Me.cboType)
        Me.Controls.Add(Me.txtTransferAmount)
        Me.Controls.Add(Me.txtAmount)
        Me.Controls.Add(Me.txtBranchName)
        Me.Controls.Add(Me.btnBranchSearch)
        Me.Controls.Add(Me.txtBranchCode)
        Me.Controls.Add(Me.btnCodeSearch)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.dtpTransferDate)
        Me.Controls.Add(Me.txtRepCode)
        Me.Controls.Add(Me.txtBuyerCode)
        Me.Controls.Add(Me.txtLinkedCode)
        Me.Controls.Add(Me.lblNotes)
        Me.Controls.Add(Me.lnkLinkedCode)
        Me.Controls.Add(Me.lnkBuyer)
        Me.Controls.Add(Me.lnkRep)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.lblTransferDate)
        Me.Controls.Add(Me.lblTransferAmount)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.lnkBranch)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.lblCode)
        Me.Controls.Add(Me.grpButtons)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1276518283)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276518368)
        Me.grpButtons.ResumeLayout(False)
        Me.grpButtons.PerformLayout()
        CType(Me.infoFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public _toolTip As System.Windows.Forms.ToolTip
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents txtLinkedName As System.Windows.Forms.TextBox
    Friend WithEvents btnLinkedSearch As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents btnBuyerSearch As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents txtBuyerName As System.Windows.Forms.TextBox
    Friend WithEvents txtRepName As System.Windows.Forms.TextBox
    Friend WithEvents btnRepSearch As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents cboType As System.Windows.Forms.ComboBox
    Friend WithEvents txtTransferAmount As NORRARA.Visual.TextBox
    Friend WithEvents txtAmount As NORRARA.Visual.TextBox
    Friend WithEvents txtBranchName As System.Windows.Forms.TextBox
    Friend WithEvents btnBranchSearch As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents txtBranchCode As NORRARA.Visual.TextBox
    Friend WithEvents btnCodeSearch As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtCode As NORRARA.Visual.TextBox
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnClose As NORRARA.Visual.ButtonFechar
    Friend WithEvents btnSave As NORRARA.Visual.ButtonGravar
    Friend WithEvents btnNew As NORRARA.Visual.ButtonNovo
    Friend WithEvents btnDelete As NORRARA.Visual.ButtonExcluir
    Friend WithEvents btnFirst As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents btnPrevious As NORRARA.Visual.ButtonAnterior
    Friend WithEvents btnNext As NORRARA.Visual.ButtonProximo
    Friend WithEvents btnLast As NORRARA.Visual.ButtonUltimo
    Friend WithEvents btnPrint As NORRARA.Visual.ButtonImprimir
    Friend WithEvents btnPreview As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents btnLock As NORRARA.Visual.ButtonBloquear
    Friend WithEvents infoFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents grpButtons As System.Windows.Forms.GroupBox
    Friend WithEvents dtpTransferDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtRepCode As NORRARA.Visual.TextBox
    Friend WithEvents txtBuyerCode As NORRARA.Visual.TextBox
    Friend WithEvents txtLinkedCode As NORRARA.Visual.TextBox
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents lnkLinkedCode As NORRARA.Visual.LinkLabel
    Friend WithEvents lnkBuyer As NORRARA.Visual.LinkLabel
    Friend WithEvents lnkRep As NORRARA.Visual.LinkLabel
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents lblTransferDate As System.Windows.Forms.Label
    Friend WithEvents lblTransferAmount As System.Windows.Forms.Label
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lnkBranch As NORRARA.Visual.LinkLabel
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnReports As System.Windows.Forms.Button
    Friend WithEvents btnAppendNotes As System.Windows.Forms.Button
End Class
