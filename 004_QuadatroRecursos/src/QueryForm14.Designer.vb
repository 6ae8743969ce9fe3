<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueryForm14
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
    Public HelpTips As System.Windows.Forms.ToolTip
    Friend WithEvents FirstLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ListCombo As System.Windows.Forms.ComboBox
    Friend WithEvents PeriodCombo As System.Windows.Forms.ComboBox
    Friend WithEvents PendingCheck As NORRARA.Visual.CheckBox
    Friend WithEvents ActiveCheck As NORRARA.Visual.CheckBox
    Friend WithEvents SecondLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents ThirdLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ThirdDescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents FourthLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents FourthDescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents FirstDescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents TypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ModeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents FilterBox As System.Windows.Forms.TextBox
    Friend WithEvents TitleColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents TableList As NORRARA.Visual.ListView
    Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents EmptyLabel As System.Windows.Forms.Label
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents CodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ClientCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ContractCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ServiceCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents CodeLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ClientLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ContractLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ServiceLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ExtraLink As NORRARA.Visual.LinkLabel
    Friend WithEvents PeriodLabel As System.Windows.Forms.Label
    Friend WithEvents ClientLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents FilterLabel As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryForm14))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.PendingCheck = New NORRARA.Visual.CheckBox()
        Me.ActiveCheck = New NORRARA.Visual.CheckBox()
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.FirstLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ListCombo = New System.Windows.Forms.ComboBox()
        Me.PeriodCombo = New System.Windows.Forms.ComboBox()
        Me.SecondLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.DescriptionBox = New System.Windows.Forms.TextBox()
        Me.ThirdLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ThirdDescriptionBox = New System.Windows.Forms.TextBox()
        Me.FourthLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.FourthDescriptionBox = New System.Windows.Forms.TextBox()
        Me.FirstDescriptionBox = New System.Windows.Forms.TextBox()
        Me.TypeCombo = New System.Windows.Forms.ComboBox()
        Me.ModeCombo = New System.Windows.Forms.ComboBox()
        Me.FilterBox = New System.Windows.Forms.TextBox()
        Me.TableList = New NORRARA.Visual.ListView()
        Me.TitleColumn = New System.Windows.Forms.ColumnHeader()
        Me.ResultGrid = New NORRARA.Visual.FlexGrid()
        Me.EmptyLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.CodeBox = New NORRARA.Visual.TextBox()
        Me.ClientCodeBox = New NORRARA.Visual.TextBox()
        Me.ContractCodeBox = New NORRARA.Visual.TextBox()
        Me.ServiceCodeBox = New NORRARA.Visual.TextBox()
        Me.CodeLink = New NORRARA.Visual.LinkLabel()
        Me.ClientLink = New NORRARA.Visual.LinkLabel()
        Me.ContractLink = New NORRARA.Visual.LinkLabel()
        Me.ServiceLink = New NORRARA.Visual.LinkLabel()
        Me.ExtraLink = New NORRARA.Visual.LinkLabel()
        Me.PeriodLabel = New System.Windows.Forms.Label()
        Me.ClientLabel = New System.Windows.Forms.Label()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.FilterLabel = New System.Windows.Forms.Label()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'PendingCheck
        '
        Me.PendingCheck.AutoSize = True
        Me.PendingCheck.Location = New System.Drawing.Point(441, 202)
        Me.PendingCheck.Name = StringResources.GetCachedString(1276586323)
        Me.PendingCheck.Size = New System.Drawing.Size(220, 17)
        Me.PendingCheck.TabIndex = 30
        Me.PendingCheck.Text = StringResources.GetCachedString(1276589732)
        Me.HelpTips.SetToolTip(Me.PendingCheck, StringResources.GetCachedString(1276589716))
        '
        'ActiveCheck
        '
        Me.ActiveCheck.AutoSize = True
        Me.ActiveCheck.Location = New System.Drawing.Point(441, 184)
        Me.ActiveCheck.Name = StringResources.GetCachedString(1276589631)
        Me.ActiveCheck.Size = New System.Drawing.Size(226, 17)
        Me.ActiveCheck.TabIndex = 29
        Me.ActiveCheck.Text = StringResources.GetCachedString(1276589584)
        Me.HelpTips.SetToolTip(Me.ActiveCheck, StringResources.GetCachedString(1276589633))
        '
        'ViewButton
        '
        Me.ViewButton.Location = New System.Drawing.Point(565, 12)
        Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ViewButton.Name = StringResources.GetCachedString(1276826238)
        Me.ViewButton.TabIndex = 1
        '
        'FirstLookupButton
        '
        Me.FirstLookupButton.Location = New System.Drawing.Point(189, 157)
        Me.FirstLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.FirstLookupButton.Name = StringResources.GetCachedString(1276498875)
        Me.FirstLookupButton.TabIndex = 12
        Me.FirstLookupButton.TabStop = False
        '
        'ListCombo
        '
        Me.ListCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ListCombo.Location = New System.Drawing.Point(525, 160)
        Me.ListCombo.Name = StringResources.GetCachedString(1276184185)
        Me.ListCombo.Size = New System.Drawing.Size(166, 21)
        Me.ListCombo.TabIndex = 28
        '
        'PeriodCombo
        '
        Me.PeriodCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PeriodCombo.Location = New System.Drawing.Point(414, 115)
        Me.PeriodCombo.Name = StringResources.GetCachedString(1276269135)
        Me.PeriodCombo.Size = New System.Drawing.Size(109, 21)
        Me.PeriodCombo.TabIndex = 22
        '
        'SecondLookupButton
        '
        Me.SecondLookupButton.Location = New System.Drawing.Point(189, 199)
        Me.SecondLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondLookupButton.Name = StringResources.GetCachedString(1276505256)
        Me.SecondLookupButton.TabIndex = 20
        Me.SecondLookupButton.TabStop = False
        '
        'DescriptionBox
        '
        Me.DescriptionBox.Location = New System.Drawing.Point(210, 199)
        Me.DescriptionBox.MaxLength = 0
        Me.DescriptionBox.Name = StringResources.GetCachedString(1276505219)
        Me.DescriptionBox.ReadOnly = True
        Me.DescriptionBox.Size = New System.Drawing.Size(202, 20)
        Me.DescriptionBox.TabIndex = 21
        Me.DescriptionBox.TabStop = False
        '
        'ThirdLookupButton
        '
        Me.ThirdLookupButton.Location = New System.Drawing.Point(189, 178)
        Me.ThirdLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ThirdLookupButton.Name = StringResources.GetCachedString(1276821509)
        Me.ThirdLookupButton.TabIndex = 16
        Me.ThirdLookupButton.TabStop = False
        '
        'ThirdDescriptionBox
        '
        Me.ThirdDescriptionBox.Location = New System.Drawing.Point(210, 178)
        Me.ThirdDescriptionBox.MaxLength = 0
        Me.ThirdDescriptionBox.Name = StringResources.GetCachedString(1276821552)
        Me.ThirdDescriptionBox.ReadOnly = True
        Me.ThirdDescriptionBox.Size = New System.Drawing.Size(202, 20)
        Me.ThirdDescriptionBox.TabIndex = 17
        Me.ThirdDescriptionBox.TabStop = False
        '
        'FourthLookupButton
        '
        Me.FourthLookupButton.Location = New System.Drawing.Point(189, 136)
        Me.FourthLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.FourthLookupButton.Name = StringResources.GetCachedString(1276823203)
        Me.FourthLookupButton.TabIndex = 8
        Me.FourthLookupButton.TabStop = False
        '
        'FourthDescriptionBox
        '
        Me.FourthDescriptionBox.Location = New System.Drawing.Point(210, 136)
        Me.FourthDescriptionBox.MaxLength = 0
        Me.FourthDescriptionBox.Name = StringResources.GetCachedString(1276823226)
        Me.FourthDescriptionBox.ReadOnly = True
        Me.FourthDescriptionBox.Size = New System.Drawing.Size(202, 20)
        Me.FourthDescriptionBox.TabIndex = 9
        Me.FourthDescriptionBox.TabStop = False
        '
        'FirstDescriptionBox
        '
        Me.FirstDescriptionBox.Location = New System.Drawing.Point(210, 157)
        Me.FirstDescriptionBox.MaxLength = 0
        Me.FirstDescriptionBox.Name = StringResources.GetCachedString(1276501451)
        Me.FirstDescriptionBox.ReadOnly = True
        Me.FirstDescriptionBox.Size = New System.Drawing.Size(202, 20)
        Me.FirstDescriptionBox.TabIndex = 13
        Me.FirstDescriptionBox.TabStop = False
        '
        'TypeCombo
        '
        Me.TypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo.Location = New System.Drawing.Point(525, 136)
        Me.TypeCombo.Name = StringResources.GetCachedString(1276821538)
        Me.TypeCombo.Size = New System.Drawing.Size(166, 21)
        Me.TypeCombo.TabIndex = 26
        '
        'ModeCombo
        '
        Me.ModeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ModeCombo.Location = New System.Drawing.Point(105, 3)
        Me.ModeCombo.Name = StringResources.GetCachedString(1276826195)
        Me.ModeCombo.Size = New System.Drawing.Size(583, 21)
        Me.ModeCombo.TabIndex = 1
        '
        'FilterBox
        '
        Me.FilterBox.Location = New System.Drawing.Point(105, 115)
        Me.FilterBox.MaxLength = 40
        Me.FilterBox.Name = StringResources.GetCachedString(1276819506)
        Me.FilterBox.Size = New System.Drawing.Size(307, 20)
        Me.FilterBox.TabIndex = 5
        '
        'TableList
        '
        Me.TableList.CheckBoxes = True
        Me.TableList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.TitleColumn})
        Me.TableList.FullRowSelect = True
        Me.TableList.Location = New System.Drawing.Point(105, 27)
        Me.TableList.Name = StringResources.GetCachedString(1276826507)
        Me.TableList.Size = New System.Drawing.Size(583, 82)
        Me.TableList.TabIndex = 3
        Me.TableList.View = System.Windows.Forms.View.Details
        '
        'TitleColumn
        '
        Me.TitleColumn.Text = StringResources.GetCachedString(1276826526)
        Me.TitleColumn.Width = 353
        '
        'ResultGrid
        '
        Me.ResultGrid.AllowMoveRows = False
        Me.ResultGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultGrid.AutoRedraw = True
        Me.ResultGrid.Location = New System.Drawing.Point(6, 225)
        Me.ResultGrid.Name = StringResources.GetCachedString(1276644680)
        Me.ResultGrid.ShowLineNumbers = True
        Me.ResultGrid.Size = New System.Drawing.Size(683, 202)
        Me.ResultGrid.TabIndex = 31
        '
        'EmptyLabel
        '
        Me.EmptyLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyLabel.ForeColor = System.Drawing.Color.Gray
        Me.EmptyLabel.Location = New System.Drawing.Point(141, 311)
        Me.EmptyLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyLabel.Name = StringResources.GetCachedString(1276644651)
        Me.EmptyLabel.Size = New System.Drawing.Size(412, 31)
        Me.EmptyLabel.TabIndex = 32
        Me.EmptyLabel.Text = StringResources.GetCachedString(1276826572)
        Me.EmptyLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.ViewButton)
        Me.ButtonPanel.Controls.Add(Me.QueryButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.ButtonPanel.TabIndex = 33
        Me.ButtonPanel.TabStop = False
        '
        'QueryButton
        '
        Me.QueryButton.Location = New System.Drawing.Point(501, 12)
        Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.QueryButton.Name = StringResources.GetCachedString(1276644028)
        Me.QueryButton.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(629, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 2
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDatePicker.Location = New System.Drawing.Point(525, 115)
        Me.StartDatePicker.Name = StringResources.GetCachedString(1276822415)
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 23
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDatePicker.Location = New System.Drawing.Point(609, 115)
        Me.EndDatePicker.Name = StringResources.GetCachedString(1276821594)
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 24
        '
        'CodeBox
        '
        Me.CodeBox.Location = New System.Drawing.Point(105, 157)
        Me.CodeBox.MaxLength = 10
        Me.CodeBox.Name = StringResources.GetCachedString(1276501496)
        Me.CodeBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeBox.TabIndex = 11
        Me.CodeBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'ClientCodeBox
        '
        Me.ClientCodeBox.Location = New System.Drawing.Point(105, 136)
        Me.ClientCodeBox.MaxLength = 10
        Me.ClientCodeBox.Name = StringResources.GetCachedString(1276819789)
        Me.ClientCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.ClientCodeBox.TabIndex = 7
        Me.ClientCodeBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'ContractCodeBox
        '
        Me.ContractCodeBox.Location = New System.Drawing.Point(105, 178)
        Me.ContractCodeBox.MaxLength = 10
        Me.ContractCodeBox.Name = StringResources.GetCachedString(1276821535)
        Me.ContractCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.ContractCodeBox.TabIndex = 15
        Me.ContractCodeBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'ServiceCodeBox
        '
        Me.ServiceCodeBox.Location = New System.Drawing.Point(105, 199)
        Me.ServiceCodeBox.MaxLength = 10
        Me.ServiceCodeBox.Name = StringResources.GetCachedString(1276505464)
        Me.ServiceCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.ServiceCodeBox.TabIndex = 19
        Me.ServiceCodeBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'CodeLink
        '
        Me.CodeLink.AutoSize = True
        Me.CodeLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CodeLink.Location = New System.Drawing.Point(491, 163)
        Me.CodeLink.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLink.Name = StringResources.GetCachedString(1277094142)
        Me.CodeLink.Size = New System.Drawing.Size(31, 13)
        Me.CodeLink.TabIndex = 27
        Me.CodeLink.Text = StringResources.GetCachedString(1276916672)
        Me.CodeLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ClientLink
        '
        Me.ClientLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientLink.Location = New System.Drawing.Point(3, 199)
        Me.ClientLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ClientLink.Name = StringResources.GetCachedString(1276504708)
        Me.ClientLink.Size = New System.Drawing.Size(97, 19)
        Me.ClientLink.TabIndex = 18
        Me.ClientLink.Text = StringResources.GetCachedString(1276932505)
        Me.ClientLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ContractLink
        '
        Me.ContractLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ContractLink.Location = New System.Drawing.Point(33, 178)
        Me.ContractLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ContractLink.Name = StringResources.GetCachedString(1276821887)
        Me.ContractLink.Size = New System.Drawing.Size(67, 19)
        Me.ContractLink.TabIndex = 14
        Me.ContractLink.Text = StringResources.GetCachedString(1276821836)
        Me.ContractLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ServiceLink
        '
        Me.ServiceLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ServiceLink.Location = New System.Drawing.Point(18, 136)
        Me.ServiceLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ServiceLink.Name = StringResources.GetCachedString(1276823151)
        Me.ServiceLink.Size = New System.Drawing.Size(82, 19)
        Me.ServiceLink.TabIndex = 6
        Me.ServiceLink.Text = StringResources.GetCachedString(1276884133)
        Me.ServiceLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ExtraLink
        '
        Me.ExtraLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ExtraLink.Location = New System.Drawing.Point(42, 157)
        Me.ExtraLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ExtraLink.Name = StringResources.GetCachedString(1276502712)
        Me.ExtraLink.Size = New System.Drawing.Size(58, 19)
        Me.ExtraLink.TabIndex = 10
        Me.ExtraLink.Text = StringResources.GetCachedString(1276870051)
        Me.ExtraLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PeriodLabel
        '
        Me.PeriodLabel.AutoSize = True
        Me.PeriodLabel.Location = New System.Drawing.Point(473, 140)
        Me.PeriodLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodLabel.Name = StringResources.GetCachedString(1276821790)
        Me.PeriodLabel.Size = New System.Drawing.Size(49, 13)
        Me.PeriodLabel.TabIndex = 25
        Me.PeriodLabel.Text = StringResources.GetCachedString(1276821868)
        Me.PeriodLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ClientLabel
        '
        Me.ClientLabel.Location = New System.Drawing.Point(33, 27)
        Me.ClientLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ClientLabel.Name = StringResources.GetCachedString(1276826385)
        Me.ClientLabel.Size = New System.Drawing.Size(67, 19)
        Me.ClientLabel.TabIndex = 2
        Me.ClientLabel.Text = StringResources.GetCachedString(1276826466)
        Me.ClientLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.Location = New System.Drawing.Point(33, 3)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = StringResources.GetCachedString(1276826481)
        Me.CodeLabel.Size = New System.Drawing.Size(67, 19)
        Me.CodeLabel.TabIndex = 0
        Me.CodeLabel.Text = StringResources.GetCachedString(1276826439)
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FilterLabel
        '
        Me.FilterLabel.Location = New System.Drawing.Point(27, 115)
        Me.FilterLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterLabel.Name = StringResources.GetCachedString(1276819582)
        Me.FilterLabel.Size = New System.Drawing.Size(73, 19)
        Me.FilterLabel.TabIndex = 4
        Me.FilterLabel.Text = StringResources.GetCachedString(1276819533)
        Me.FilterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'QueryForm14
        '
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.EmptyLabel)
        Me.Controls.Add(Me.ResultGrid)
        Me.Controls.Add(Me.FirstLookupButton)
        Me.Controls.Add(Me.ListCombo)
        Me.Controls.Add(Me.PeriodCombo)
        Me.Controls.Add(Me.PendingCheck)
        Me.Controls.Add(Me.ActiveCheck)
        Me.Controls.Add(Me.SecondLookupButton)
        Me.Controls.Add(Me.DescriptionBox)
        Me.Controls.Add(Me.ThirdLookupButton)
        Me.Controls.Add(Me.ThirdDescriptionBox)
        Me.Controls.Add(Me.FourthLookupButton)
        Me.Controls.Add(Me.FourthDescriptionBox)
        Me.Controls.Add(Me.FirstDescriptionBox)
        Me.Controls.Add(Me.TypeCombo)
        Me.Controls.Add(Me.ModeCombo)
        Me.Controls.Add(Me.FilterBox)
        Me.Controls.Add(Me.TableList)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.ClientCodeBox)
        Me.Controls.Add(Me.ContractCodeBox)
        Me.Controls.Add(Me.ServiceCodeBox)
        Me.Controls.Add(Me.CodeLink)
        Me.Controls.Add(Me.ClientLink)
        Me.Controls.Add(Me.ContractLink)
        Me.Controls.Add(Me.ServiceLink)
        Me.Controls.Add(Me.ExtraLink)
        Me.Controls.Add(Me.PeriodLabel)
        Me.Controls.Add(Me.ClientLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.Controls.Add(Me.FilterLabel)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1276589960)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276590052)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
