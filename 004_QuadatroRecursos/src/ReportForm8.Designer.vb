<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportForm8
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

    Public Hints As System.Windows.Forms.ToolTip
    Friend WithEvents RadioPrimary As System.Windows.Forms.RadioButton
    Friend WithEvents RadioSecondary As System.Windows.Forms.RadioButton
    Friend WithEvents RadioDefault As System.Windows.Forms.RadioButton
    Friend WithEvents FirstDescription As System.Windows.Forms.TextBox
    Friend WithEvents FirstLookup As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents FirstCode As NORRARA.Visual.TextBox
    Friend WithEvents SecondDescription As System.Windows.Forms.TextBox
    Friend WithEvents SecondLookup As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SecondCode As NORRARA.Visual.TextBox
    Friend WithEvents ThirdCode As NORRARA.Visual.TextBox
    Friend WithEvents ThirdLookup As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ThirdDescription As System.Windows.Forms.TextBox
    Friend WithEvents FourthDescription As System.Windows.Forms.TextBox
    Friend WithEvents FourthLookup As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents FourthCode As NORRARA.Visual.TextBox
    Friend WithEvents StatusFilter As System.Windows.Forms.ComboBox
    Friend WithEvents ReportType As System.Windows.Forms.ComboBox
    Friend WithEvents SearchText As System.Windows.Forms.TextBox
    Friend WithEvents StartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents TitleColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents DataGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents EmptyMessage As System.Windows.Forms.Label
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents DateSeparatorLabel As System.Windows.Forms.Label
    Friend WithEvents FirstLink As NORRARA.Visual.LinkLabel
    Friend WithEvents SecondLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ThirdLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ReportTypeLabel As System.Windows.Forms.Label
    Friend WithEvents FourthLink As NORRARA.Visual.LinkLabel
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents SearchLabel As System.Windows.Forms.Label
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportForm8))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Hints = New System.Windows.Forms.ToolTip(Me.components)
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.RadioPrimary = New System.Windows.Forms.RadioButton()
        Me.RadioSecondary = New System.Windows.Forms.RadioButton()
        Me.RadioDefault = New System.Windows.Forms.RadioButton()
        Me.FirstDescription = New System.Windows.Forms.TextBox()
        Me.FirstLookup = New NORRARA.Visual.ButtonPesqRapida()
        Me.FirstCode = New NORRARA.Visual.TextBox()
        Me.SecondDescription = New System.Windows.Forms.TextBox()
        Me.SecondLookup = New NORRARA.Visual.ButtonPesqRapida()
        Me.SecondCode = New NORRARA.Visual.TextBox()
        Me.ThirdCode = New NORRARA.Visual.TextBox()
        Me.ThirdLookup = New NORRARA.Visual.ButtonPesqRapida()
        Me.ThirdDescription = New System.Windows.Forms.TextBox()
        Me.FourthDescription = New System.Windows.Forms.TextBox()
        Me.FourthLookup = New NORRARA.Visual.ButtonPesqRapida()
        Me.FourthCode = New NORRARA.Visual.TextBox()
        Me.StatusFilter = New System.Windows.Forms.ComboBox()
        Me.ReportType = New System.Windows.Forms.ComboBox()
        Me.SearchText = New System.Windows.Forms.TextBox()
        Me.StartDate = New System.Windows.Forms.DateTimePicker()
        Me.EndDate = New System.Windows.Forms.DateTimePicker()
        Me.ResultList = New NORRARA.Visual.ListView()
        Me.TitleColumn = New System.Windows.Forms.ColumnHeader()
        Me.DataGrid = New NORRARA.Visual.FlexGrid()
        Me.EmptyMessage = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.DateSeparatorLabel = New System.Windows.Forms.Label()
        Me.FirstLink = New NORRARA.Visual.LinkLabel()
        Me.SecondLink = New NORRARA.Visual.LinkLabel()
        Me.ThirdLink = New NORRARA.Visual.LinkLabel()
        Me.ReportTypeLabel = New System.Windows.Forms.Label()
        Me.FourthLink = New NORRARA.Visual.LinkLabel()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.SearchLabel = New System.Windows.Forms.Label()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.CodeLabel = New System.Windows.Forms.Label()
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ViewButton
        '
        Me.ViewButton.Location = New System.Drawing.Point(563, 12)
        Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ViewButton.Name = StringResources.GetCachedString(1276826238)
        Me.ViewButton.TabIndex = 1
        '
        'RadioPrimary
        '
        Me.RadioPrimary.AutoSize = True
        Me.RadioPrimary.Location = New System.Drawing.Point(418, 241)
        Me.RadioPrimary.Margin = New System.Windows.Forms.Padding(1)
        Me.RadioPrimary.Name = StringResources.GetCachedString(1276546793)
        Me.RadioPrimary.Size = New System.Drawing.Size(62, 17)
        Me.RadioPrimary.TabIndex = 29
        Me.RadioPrimary.TabStop = True
        Me.RadioPrimary.Text = StringResources.GetCachedString(1276516174)
        Me.RadioPrimary.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioSecondary
        '
        Me.RadioSecondary.AutoSize = True
        Me.RadioSecondary.Location = New System.Drawing.Point(362, 241)
        Me.RadioSecondary.Margin = New System.Windows.Forms.Padding(1)
        Me.RadioSecondary.Name = StringResources.GetCachedString(1276546761)
        Me.RadioSecondary.Size = New System.Drawing.Size(54, 17)
        Me.RadioSecondary.TabIndex = 28
        Me.RadioSecondary.TabStop = True
        Me.RadioSecondary.Text = StringResources.GetCachedString(1276516196)
        Me.RadioSecondary.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioDefault
        '
        Me.RadioDefault.AutoSize = True
        Me.RadioDefault.Checked = True
        Me.RadioDefault.Location = New System.Drawing.Point(482, 241)
        Me.RadioDefault.Margin = New System.Windows.Forms.Padding(1)
        Me.RadioDefault.Name = StringResources.GetCachedString(1276546603)
        Me.RadioDefault.Size = New System.Drawing.Size(55, 17)
        Me.RadioDefault.TabIndex = 30
        Me.RadioDefault.TabStop = True
        Me.RadioDefault.Text = StringResources.GetCachedString(1276546564)
        Me.RadioDefault.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FirstDescription
        '
        Me.FirstDescription.Location = New System.Drawing.Point(189, 172)
        Me.FirstDescription.Margin = New System.Windows.Forms.Padding(1)
        Me.FirstDescription.MaxLength = 0
        Me.FirstDescription.Name = StringResources.GetCachedString(1276505219)
        Me.FirstDescription.ReadOnly = True
        Me.FirstDescription.Size = New System.Drawing.Size(331, 20)
        Me.FirstDescription.TabIndex = 17
        Me.FirstDescription.TabStop = False
        '
        'FirstLookup
        '
        Me.FirstLookup.Location = New System.Drawing.Point(167, 171)
        Me.FirstLookup.Margin = New System.Windows.Forms.Padding(0)
        Me.FirstLookup.Name = StringResources.GetCachedString(1276505256)
        Me.FirstLookup.TabIndex = 16
        Me.FirstLookup.TabStop = False
        '
        'FirstCode
        '
        Me.FirstCode.CaracterEspecialPermitir = String.Empty
        Me.FirstCode.Location = New System.Drawing.Point(96, 172)
        Me.FirstCode.Margin = New System.Windows.Forms.Padding(1)
        Me.FirstCode.MaxLength = 10
        Me.FirstCode.Name = StringResources.GetCachedString(1276505464)
        Me.FirstCode.Size = New System.Drawing.Size(70, 20)
        Me.FirstCode.TabIndex = 15
        Me.FirstCode.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'SecondDescription
        '
        Me.SecondDescription.Location = New System.Drawing.Point(189, 194)
        Me.SecondDescription.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondDescription.MaxLength = 0
        Me.SecondDescription.Name = StringResources.GetCachedString(1276821552)
        Me.SecondDescription.ReadOnly = True
        Me.SecondDescription.Size = New System.Drawing.Size(331, 20)
        Me.SecondDescription.TabIndex = 21
        Me.SecondDescription.TabStop = False
        '
        'SecondLookup
        '
        Me.SecondLookup.Location = New System.Drawing.Point(167, 193)
        Me.SecondLookup.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondLookup.Name = StringResources.GetCachedString(1276821509)
        Me.SecondLookup.TabIndex = 20
        Me.SecondLookup.TabStop = False
        '
        'SecondCode
        '
        Me.SecondCode.CaracterEspecialPermitir = String.Empty
        Me.SecondCode.Location = New System.Drawing.Point(96, 194)
        Me.SecondCode.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondCode.MaxLength = 10
        Me.SecondCode.Name = StringResources.GetCachedString(1276821535)
        Me.SecondCode.Size = New System.Drawing.Size(70, 20)
        Me.SecondCode.TabIndex = 19
        Me.SecondCode.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'ThirdCode
        '
        Me.ThirdCode.CaracterEspecialPermitir = String.Empty
        Me.ThirdCode.Location = New System.Drawing.Point(96, 128)
        Me.ThirdCode.Margin = New System.Windows.Forms.Padding(1)
        Me.ThirdCode.MaxLength = 10
        Me.ThirdCode.Name = StringResources.GetCachedString(1276819789)
        Me.ThirdCode.Size = New System.Drawing.Size(70, 20)
        Me.ThirdCode.TabIndex = 7
        Me.ThirdCode.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'ThirdLookup
        '
        Me.ThirdLookup.Location = New System.Drawing.Point(167, 127)
        Me.ThirdLookup.Margin = New System.Windows.Forms.Padding(0)
        Me.ThirdLookup.Name = StringResources.GetCachedString(1276823203)
        Me.ThirdLookup.TabIndex = 8
        Me.ThirdLookup.TabStop = False
        '
        'ThirdDescription
        '
        Me.ThirdDescription.Location = New System.Drawing.Point(189, 128)
        Me.ThirdDescription.Margin = New System.Windows.Forms.Padding(1)
        Me.ThirdDescription.MaxLength = 0
        Me.ThirdDescription.Name = StringResources.GetCachedString(1276823226)
        Me.ThirdDescription.ReadOnly = True
        Me.ThirdDescription.Size = New System.Drawing.Size(331, 20)
        Me.ThirdDescription.TabIndex = 9
        Me.ThirdDescription.TabStop = False
        '
        'FourthDescription
        '
        Me.FourthDescription.Location = New System.Drawing.Point(189, 150)
        Me.FourthDescription.Margin = New System.Windows.Forms.Padding(1)
        Me.FourthDescription.MaxLength = 0
        Me.FourthDescription.Name = StringResources.GetCachedString(1276516185)
        Me.FourthDescription.ReadOnly = True
        Me.FourthDescription.Size = New System.Drawing.Size(331, 20)
        Me.FourthDescription.TabIndex = 13
        Me.FourthDescription.TabStop = False
        '
        'FourthLookup
        '
        Me.FourthLookup.Location = New System.Drawing.Point(167, 149)
        Me.FourthLookup.Margin = New System.Windows.Forms.Padding(0)
        Me.FourthLookup.Name = StringResources.GetCachedString(1276508644)
        Me.FourthLookup.TabIndex = 12
        Me.FourthLookup.TabStop = False
        '
        'FourthCode
        '
        Me.FourthCode.CaracterEspecialPermitir = String.Empty
        Me.FourthCode.Location = New System.Drawing.Point(96, 150)
        Me.FourthCode.Margin = New System.Windows.Forms.Padding(1)
        Me.FourthCode.MaxLength = 10
        Me.FourthCode.Name = StringResources.GetCachedString(1276505337)
        Me.FourthCode.Size = New System.Drawing.Size(70, 20)
        Me.FourthCode.TabIndex = 11
        Me.FourthCode.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'StatusFilter
        '
        Me.StatusFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusFilter.Location = New System.Drawing.Point(96, 216)
        Me.StatusFilter.Margin = New System.Windows.Forms.Padding(1)
        Me.StatusFilter.Name = StringResources.GetCachedString(1276515396)
        Me.StatusFilter.Size = New System.Drawing.Size(424, 21)
        Me.StatusFilter.TabIndex = 23
        '
        'ReportType
        '
        Me.ReportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ReportType.Location = New System.Drawing.Point(96, 3)
        Me.ReportType.Name = StringResources.GetCachedString(1276826195)
        Me.ReportType.Size = New System.Drawing.Size(592, 21)
        Me.ReportType.TabIndex = 1
        '
        'SearchText
        '
        Me.SearchText.Location = New System.Drawing.Point(96, 106)
        Me.SearchText.Margin = New System.Windows.Forms.Padding(1)
        Me.SearchText.MaxLength = 40
        Me.SearchText.Name = StringResources.GetCachedString(1276819506)
        Me.SearchText.Size = New System.Drawing.Size(424, 20)
        Me.SearchText.TabIndex = 5
        '
        'StartDate
        '
        Me.StartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDate.Location = New System.Drawing.Point(96, 239)
        Me.StartDate.Margin = New System.Windows.Forms.Padding(1)
        Me.StartDate.Name = StringResources.GetCachedString(1276546577)
        Me.StartDate.Size = New System.Drawing.Size(82, 20)
        Me.StartDate.TabIndex = 25
        '
        'EndDate
        '
        Me.EndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDate.Location = New System.Drawing.Point(180, 239)
        Me.EndDate.Margin = New System.Windows.Forms.Padding(1)
        Me.EndDate.Name = StringResources.GetCachedString(1276546671)
        Me.EndDate.Size = New System.Drawing.Size(82, 20)
        Me.EndDate.TabIndex = 26
        '
        'ResultList
        '
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.TitleColumn})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(96, 27)
        Me.ResultList.Name = StringResources.GetCachedString(1276826507)
        Me.ResultList.Size = New System.Drawing.Size(592, 73)
        Me.ResultList.TabIndex = 3
        Me.ResultList.View = System.Windows.Forms.View.Details
        '
        'TitleColumn
        '
        Me.TitleColumn.Text = StringResources.GetCachedString(1276826526)
        Me.TitleColumn.Width = 353
        '
        'DataGrid
        '
        Me.DataGrid.AllowMoveRows = False
        Me.DataGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGrid.Location = New System.Drawing.Point(7, 263)
        Me.DataGrid.Name = StringResources.GetCachedString(1276644680)
        Me.DataGrid.ShowLineNumbers = True
        Me.DataGrid.Size = New System.Drawing.Size(681, 202)
        Me.DataGrid.TabIndex = 31
        '
        'EmptyMessage
        '
        Me.EmptyMessage.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyMessage.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyMessage.ForeColor = System.Drawing.Color.Gray
        Me.EmptyMessage.Location = New System.Drawing.Point(141, 347)
        Me.EmptyMessage.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyMessage.Name = StringResources.GetCachedString(1276644651)
        Me.EmptyMessage.Size = New System.Drawing.Size(412, 31)
        Me.EmptyMessage.TabIndex = 32
        Me.EmptyMessage.Text = StringResources.GetCachedString(1276826572)
        Me.EmptyMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.ViewButton)
        Me.ButtonPanel.Controls.Add(Me.QueryButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 466)
        Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.ButtonPanel.TabIndex = 33
        Me.ButtonPanel.TabStop = False
        '
        'QueryButton
        '
        Me.QueryButton.Location = New System.Drawing.Point(499, 12)
        Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.QueryButton.Name = StringResources.GetCachedString(1276644028)
        Me.QueryButton.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(627, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 2
        '
        'DateSeparatorLabel
        '
        Me.DateSeparatorLabel.AutoSize = True
        Me.DateSeparatorLabel.Location = New System.Drawing.Point(263, 241)
        Me.DateSeparatorLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateSeparatorLabel.Name = StringResources.GetCachedString(1276515730)
        Me.DateSeparatorLabel.Size = New System.Drawing.Size(98, 13)
        Me.DateSeparatorLabel.TabIndex = 27
        Me.DateSeparatorLabel.Text = StringResources.GetCachedString(1276515813)
        Me.DateSeparatorLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FirstLink
        '
        Me.FirstLink.AutoSize = True
        Me.FirstLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FirstLink.Location = New System.Drawing.Point(20, 175)
        Me.FirstLink.Margin = New System.Windows.Forms.Padding(0)
        Me.FirstLink.Name = StringResources.GetCachedString(1276504708)
        Me.FirstLink.Size = New System.Drawing.Size(74, 13)
        Me.FirstLink.TabIndex = 14
        Me.FirstLink.Text = StringResources.GetCachedString(1276932505)
        Me.FirstLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SecondLink
        '
        Me.SecondLink.AutoSize = True
        Me.SecondLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SecondLink.Location = New System.Drawing.Point(54, 197)
        Me.SecondLink.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondLink.Name = StringResources.GetCachedString(1276821887)
        Me.SecondLink.Size = New System.Drawing.Size(40, 13)
        Me.SecondLink.TabIndex = 18
        Me.SecondLink.Text = StringResources.GetCachedString(1276821836)
        Me.SecondLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ThirdLink
        '
        Me.ThirdLink.AutoSize = True
        Me.ThirdLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ThirdLink.Location = New System.Drawing.Point(48, 131)
        Me.ThirdLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ThirdLink.Name = StringResources.GetCachedString(1276823151)
        Me.ThirdLink.Size = New System.Drawing.Size(46, 13)
        Me.ThirdLink.TabIndex = 6
        Me.ThirdLink.Text = StringResources.GetCachedString(1276685264)
        Me.ThirdLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportTypeLabel
        '
        Me.ReportTypeLabel.AutoSize = True
        Me.ReportTypeLabel.Location = New System.Drawing.Point(0, 241)
        Me.ReportTypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportTypeLabel.Name = StringResources.GetCachedString(1276515837)
        Me.ReportTypeLabel.Size = New System.Drawing.Size(94, 13)
        Me.ReportTypeLabel.TabIndex = 24
        Me.ReportTypeLabel.Text = StringResources.GetCachedString(1276831870)
        Me.ReportTypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FourthLink
        '
        Me.FourthLink.AutoSize = True
        Me.FourthLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FourthLink.Location = New System.Drawing.Point(59, 153)
        Me.FourthLink.Margin = New System.Windows.Forms.Padding(0)
        Me.FourthLink.Name = StringResources.GetCachedString(1276498170)
        Me.FourthLink.Size = New System.Drawing.Size(35, 13)
        Me.FourthLink.TabIndex = 10
        Me.FourthLink.Text = StringResources.GetCachedString(1276870083)
        Me.FourthLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Location = New System.Drawing.Point(26, 219)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = StringResources.GetCachedString(1276515332)
        Me.StatusLabel.Size = New System.Drawing.Size(68, 13)
        Me.StatusLabel.TabIndex = 22
        Me.StatusLabel.Text = StringResources.GetCachedString(1276546629)
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SearchLabel
        '
        Me.SearchLabel.Location = New System.Drawing.Point(24, 27)
        Me.SearchLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchLabel.Name = StringResources.GetCachedString(1276826385)
        Me.SearchLabel.Size = New System.Drawing.Size(67, 19)
        Me.SearchLabel.TabIndex = 2
        Me.SearchLabel.Text = StringResources.GetCachedString(1276826466)
        Me.SearchLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DateLabel
        '
        Me.DateLabel.Location = New System.Drawing.Point(24, 3)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateLabel.Name = StringResources.GetCachedString(1276826481)
        Me.DateLabel.Size = New System.Drawing.Size(67, 19)
        Me.DateLabel.TabIndex = 0
        Me.DateLabel.Text = StringResources.GetCachedString(1276826439)
        Me.DateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(39, 109)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = StringResources.GetCachedString(1276819582)
        Me.CodeLabel.Size = New System.Drawing.Size(55, 13)
        Me.CodeLabel.TabIndex = 4
        Me.CodeLabel.Text = StringResources.GetCachedString(1276819533)
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportForm8
        '
        Me.AcceptButton = Me.QueryButton
        Me.AutoSize = True
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 508)
        Me.Controls.Add(Me.EmptyMessage)
        Me.Controls.Add(Me.DataGrid)
        Me.Controls.Add(Me.RadioPrimary)
        Me.Controls.Add(Me.RadioSecondary)
        Me.Controls.Add(Me.RadioDefault)
        Me.Controls.Add(Me.FirstDescription)
        Me.Controls.Add(Me.FirstLookup)
        Me.Controls.Add(Me.FirstCode)
        Me.Controls.Add(Me.SecondDescription)
        Me.Controls.Add(Me.SecondLookup)
        Me.Controls.Add(Me.SecondCode)
        Me.Controls.Add(Me.ThirdCode)
        Me.Controls.Add(Me.ThirdLookup)
        Me.Controls.Add(Me.ThirdDescription)
        Me.Controls.Add(Me.FourthDescription)
        Me.Controls.Add(Me.FourthLookup)
        Me.Controls.Add(Me.FourthCode)
        Me.Controls.Add(Me.StatusFilter)
        Me.Controls.Add(Me.ReportType)
        Me.Controls.Add(Me.SearchText)
        Me.Controls.Add(Me.StartDate)
        Me.Controls.Add(Me.EndDate)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.DateSeparatorLabel)
        Me.Controls.Add(Me.FirstLink)
        Me.Controls.Add(Me.SecondLink)
        Me.Controls.Add(Me.ThirdLink)
        Me.Controls.Add(Me.ReportTypeLabel)
        Me.Controls.Add(Me.FourthLink)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.SearchLabel)
        Me.Controls.Add(Me.DateLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 547)
        Me.Name = StringResources.GetCachedString(1276546649)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276546999)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
