<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class QueryForm2
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryForm2))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Tips = New System.Windows.Forms.ToolTip(Me.components)
        Me.GetVisualizeButton = New NORRARA.Visual.ButtonVisualizar()
        Me.GetYearInput = New NORRARA.Visual.TextBox()
        Me.GetStatusCombo = New System.Windows.Forms.ComboBox()
        Me.GetCodeFromInput = New NORRARA.Visual.TextBox()
        Me.GetCodeFromLookup = New NORRARA.Visual.ButtonPesqRapida()
        Me.GetNameFromInput = New System.Windows.Forms.TextBox()
        Me.GetCodeToInput = New NORRARA.Visual.TextBox()
        Me.GetCodeToLookup = New NORRARA.Visual.ButtonPesqRapida()
        Me.GetNameToInput = New System.Windows.Forms.TextBox()
        Me.GetDescriptionInput = New System.Windows.Forms.TextBox()
        Me.ExtraDescriptionInput = New System.Windows.Forms.TextBox()
        Me.KindCombo = New System.Windows.Forms.ComboBox()
        Me.NameFilterInput = New System.Windows.Forms.TextBox()
        Me.GetDateStartPicker = New System.Windows.Forms.DateTimePicker()
        Me.GetResultList = New NORRARA.Visual.ListView()
        Me.GetResultColumn = New System.Windows.Forms.ColumnHeader()
        Me.PeriodToPicker = New System.Windows.Forms.DateTimePicker()
        Me.PeriodFromPicker = New System.Windows.Forms.DateTimePicker()
        Me.GetResultGrid = New NORRARA.Visual.FlexGrid()
        Me.EmptyMessageLabel = New System.Windows.Forms.Label()
        Me.GetButtonPanel = New System.Windows.Forms.GroupBox()
        Me.GetQueryButton = New NORRARA.Visual.ButtonConsultar()
        Me.GetCloseButton = New NORRARA.Visual.ButtonFechar()
        Me.GetCodeFromLabel = New System.Windows.Forms.Label()
        Me.YearInputLabel = New System.Windows.Forms.Label()
        Me.GetStatusLabel = New System.Windows.Forms.Label()
        Me.GetYearLabel = New System.Windows.Forms.Label()
        Me.GetCodeFromLink = New NORRARA.Visual.LinkLabel()
        Me.GetCodeToLink = New NORRARA.Visual.LinkLabel()
        Me.GetReferenceLabel = New System.Windows.Forms.Label()
        Me.GetDateStartLabel = New System.Windows.Forms.Label()
        Me.GetNameFromLabel = New System.Windows.Forms.Label()
        Me.GetNameToLabel = New System.Windows.Forms.Label()
        Me.GetCityLabel = New System.Windows.Forms.Label()
        CType(Me.GetResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GetButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'GetVisualizeButton
        '
        Me.GetVisualizeButton.Location = New System.Drawing.Point(565, 12)
        Me.GetVisualizeButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetVisualizeButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetVisualizeButton.Name = StringResources.GetCachedString(1276826238)
        Me.GetVisualizeButton.TabIndex = 1
        '
        'GetYearInput
        '
        Me.GetYearInput.Location = New System.Drawing.Point(645, 114)
        Me.GetYearInput.MaxLength = 4
        Me.GetYearInput.Name = StringResources.GetCachedString(1277096404)
        Me.GetYearInput.Size = New System.Drawing.Size(43, 20)
        Me.GetYearInput.TabIndex = 22
        Me.GetYearInput.TipoDados = NORRARA.Visual.TiposDados.Informa_Numeros
        '
        'GetStatusCombo
        '
        Me.GetStatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GetStatusCombo.Location = New System.Drawing.Point(555, 156)
        Me.GetStatusCombo.Name = StringResources.GetCachedString(1275771331)
        Me.GetStatusCombo.Size = New System.Drawing.Size(133, 21)
        Me.GetStatusCombo.TabIndex = 26
        '
        'GetCodeFromInput
        '
        Me.GetCodeFromInput.Location = New System.Drawing.Point(102, 156)
        Me.GetCodeFromInput.MaxLength = 10
        Me.GetCodeFromInput.Name = StringResources.GetCachedString(1275749500)
        Me.GetCodeFromInput.Size = New System.Drawing.Size(73, 20)
        Me.GetCodeFromInput.TabIndex = 11
        Me.GetCodeFromInput.TipoDados = NORRARA.Visual.TiposDados.Informa_Numeros
        '
        'GetCodeFromLookup
        '
        Me.GetCodeFromLookup.Location = New System.Drawing.Point(177, 156)
        Me.GetCodeFromLookup.Margin = New System.Windows.Forms.Padding(0)
        Me.GetCodeFromLookup.Name = StringResources.GetCachedString(1275749453)
        Me.GetCodeFromLookup.TabIndex = 12
        Me.GetCodeFromLookup.TabStop = False
        '
        'GetNameFromInput
        '
        Me.GetNameFromInput.Location = New System.Drawing.Point(198, 156)
        Me.GetNameFromInput.MaxLength = 0
        Me.GetNameFromInput.Name = StringResources.GetCachedString(1275749798)
        Me.GetNameFromInput.ReadOnly = True
        Me.GetNameFromInput.Size = New System.Drawing.Size(322, 20)
        Me.GetNameFromInput.TabIndex = 13
        Me.GetNameFromInput.TabStop = False
        '
        'GetCodeToInput
        '
        Me.GetCodeToInput.Location = New System.Drawing.Point(102, 135)
        Me.GetCodeToInput.MaxLength = 10
        Me.GetCodeToInput.Name = StringResources.GetCachedString(1275749819)
        Me.GetCodeToInput.Size = New System.Drawing.Size(73, 20)
        Me.GetCodeToInput.TabIndex = 7
        Me.GetCodeToInput.TipoDados = NORRARA.Visual.TiposDados.Informa_Numeros
        '
        'GetCodeToLookup
        '
        Me.GetCodeToLookup.Location = New System.Drawing.Point(177, 135)
        Me.GetCodeToLookup.Margin = New System.Windows.Forms.Padding(0)
        Me.GetCodeToLookup.Name = StringResources.GetCachedString(1275749775)
        Me.GetCodeToLookup.TabIndex = 8
        Me.GetCodeToLookup.TabStop = False
        '
        'GetNameToInput
        '
        Me.GetNameToInput.Location = New System.Drawing.Point(198, 135)
        Me.GetNameToInput.MaxLength = 0
        Me.GetNameToInput.Name = StringResources.GetCachedString(1275749861)
        Me.GetNameToInput.ReadOnly = True
        Me.GetNameToInput.Size = New System.Drawing.Size(322, 20)
        Me.GetNameToInput.TabIndex = 9
        Me.GetNameToInput.TabStop = False
        '
        'GetDescriptionInput
        '
        Me.GetDescriptionInput.Location = New System.Drawing.Point(102, 177)
        Me.GetDescriptionInput.MaxLength = 20
        Me.GetDescriptionInput.Name = StringResources.GetCachedString(1277008725)
        Me.GetDescriptionInput.Size = New System.Drawing.Size(166, 20)
        Me.GetDescriptionInput.TabIndex = 15
        '
        'ExtraDescriptionInput
        '
        Me.ExtraDescriptionInput.Location = New System.Drawing.Point(354, 177)
        Me.ExtraDescriptionInput.MaxLength = 20
        Me.ExtraDescriptionInput.Name = StringResources.GetCachedString(1275749484)
        Me.ExtraDescriptionInput.Size = New System.Drawing.Size(166, 20)
        Me.ExtraDescriptionInput.TabIndex = 17
        '
        'KindCombo
        '
        Me.KindCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KindCombo.Location = New System.Drawing.Point(102, 3)
        Me.KindCombo.Name = StringResources.GetCachedString(1276826195)
        Me.KindCombo.Size = New System.Drawing.Size(586, 21)
        Me.KindCombo.TabIndex = 1
        '
        'NameFilterInput
        '
        Me.NameFilterInput.Location = New System.Drawing.Point(102, 114)
        Me.NameFilterInput.MaxLength = 40
        Me.NameFilterInput.Name = StringResources.GetCachedString(1276819506)
        Me.NameFilterInput.Size = New System.Drawing.Size(418, 20)
        Me.NameFilterInput.TabIndex = 5
        '
        'GetDateStartPicker
        '
        Me.GetDateStartPicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.GetDateStartPicker.Location = New System.Drawing.Point(606, 135)
        Me.GetDateStartPicker.Name = StringResources.GetCachedString(1277027628)
        Me.GetDateStartPicker.Size = New System.Drawing.Size(82, 20)
        Me.GetDateStartPicker.TabIndex = 24
        '
        'GetResultList
        '
        Me.GetResultList.CheckBoxes = True
        Me.GetResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.GetResultColumn})
        Me.GetResultList.FullRowSelect = True
        Me.GetResultList.Location = New System.Drawing.Point(102, 27)
        Me.GetResultList.Name = StringResources.GetCachedString(1276826507)
        Me.GetResultList.Size = New System.Drawing.Size(586, 76)
        Me.GetResultList.TabIndex = 3
        Me.GetResultList.View = System.Windows.Forms.View.Details
        '
        'GetResultColumn
        '
        Me.GetResultColumn.Text = StringResources.GetCachedString(1276826526)
        Me.GetResultColumn.Width = 353
        '
        'PeriodToPicker
        '
        Me.PeriodToPicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.PeriodToPicker.Location = New System.Drawing.Point(186, 198)
        Me.PeriodToPicker.Name = StringResources.GetCachedString(1276829249)
        Me.PeriodToPicker.Size = New System.Drawing.Size(82, 20)
        Me.PeriodToPicker.TabIndex = 20
        '
        'PeriodFromPicker
        '
        Me.PeriodFromPicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.PeriodFromPicker.Location = New System.Drawing.Point(102, 198)
        Me.PeriodFromPicker.Name = StringResources.GetCachedString(1276822415)
        Me.PeriodFromPicker.Size = New System.Drawing.Size(82, 20)
        Me.PeriodFromPicker.TabIndex = 19
        '
        'GetResultGrid
        '
        Me.GetResultGrid.AllowMoveRows = False
        Me.GetResultGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GetResultGrid.AutoRedraw = True
        Me.GetResultGrid.Location = New System.Drawing.Point(6, 224)
        Me.GetResultGrid.Name = StringResources.GetCachedString(1276644680)
        Me.GetResultGrid.ShowLineNumbers = True
        Me.GetResultGrid.Size = New System.Drawing.Size(683, 203)
        Me.GetResultGrid.TabIndex = 27
        '
        'EmptyMessageLabel
        '
        Me.EmptyMessageLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyMessageLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyMessageLabel.ForeColor = System.Drawing.Color.Gray
        Me.EmptyMessageLabel.Location = New System.Drawing.Point(141, 310)
        Me.EmptyMessageLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyMessageLabel.Name = StringResources.GetCachedString(1276644651)
        Me.EmptyMessageLabel.Size = New System.Drawing.Size(412, 31)
        Me.EmptyMessageLabel.TabIndex = 28
        Me.EmptyMessageLabel.Text = StringResources.GetCachedString(1276826572)
        Me.EmptyMessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GetButtonPanel
        '
        Me.GetButtonPanel.Controls.Add(Me.GetVisualizeButton)
        Me.GetButtonPanel.Controls.Add(Me.GetQueryButton)
        Me.GetButtonPanel.Controls.Add(Me.GetCloseButton)
        Me.GetButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GetButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.GetButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.GetButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.GetButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.GetButtonPanel.TabIndex = 29
        Me.GetButtonPanel.TabStop = False
        '
        'GetQueryButton
        '
        Me.GetQueryButton.Location = New System.Drawing.Point(501, 12)
        Me.GetQueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetQueryButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetQueryButton.Name = StringResources.GetCachedString(1276644028)
        Me.GetQueryButton.TabIndex = 0
        '
        'GetCloseButton
        '
        Me.GetCloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.GetCloseButton.Location = New System.Drawing.Point(629, 12)
        Me.GetCloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetCloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetCloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.GetCloseButton.TabIndex = 2
        '
        'GetCodeFromLabel
        '
        Me.GetCodeFromLabel.Location = New System.Drawing.Point(-18, 198)
        Me.GetCodeFromLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetCodeFromLabel.Name = StringResources.GetCachedString(1276822351)
        Me.GetCodeFromLabel.Size = New System.Drawing.Size(115, 19)
        Me.GetCodeFromLabel.TabIndex = 18
        Me.GetCodeFromLabel.Text = StringResources.GetCachedString(1276831870)
        Me.GetCodeFromLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'YearInputLabel
        '
        Me.YearInputLabel.Location = New System.Drawing.Point(543, 114)
        Me.YearInputLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.YearInputLabel.Name = StringResources.GetCachedString(1277096244)
        Me.YearInputLabel.Size = New System.Drawing.Size(97, 19)
        Me.YearInputLabel.TabIndex = 21
        Me.YearInputLabel.Text = StringResources.GetCachedString(1277007358)
        Me.YearInputLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetStatusLabel
        '
        Me.GetStatusLabel.Location = New System.Drawing.Point(468, 156)
        Me.GetStatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetStatusLabel.Name = StringResources.GetCachedString(1276953819)
        Me.GetStatusLabel.Size = New System.Drawing.Size(82, 19)
        Me.GetStatusLabel.TabIndex = 25
        Me.GetStatusLabel.Text = StringResources.GetCachedString(1276644508)
        Me.GetStatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetYearLabel
        '
        Me.GetYearLabel.Location = New System.Drawing.Point(510, 135)
        Me.GetYearLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetYearLabel.Name = StringResources.GetCachedString(1277027655)
        Me.GetYearLabel.Size = New System.Drawing.Size(91, 19)
        Me.GetYearLabel.TabIndex = 23
        Me.GetYearLabel.Text = StringResources.GetCachedString(1275771348)
        Me.GetYearLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetCodeFromLink
        '
        Me.GetCodeFromLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.GetCodeFromLink.Location = New System.Drawing.Point(30, 156)
        Me.GetCodeFromLink.Margin = New System.Windows.Forms.Padding(0)
        Me.GetCodeFromLink.Name = StringResources.GetCachedString(1275749759)
        Me.GetCodeFromLink.Size = New System.Drawing.Size(67, 19)
        Me.GetCodeFromLink.TabIndex = 10
        Me.GetCodeFromLink.Text = StringResources.GetCachedString(1276923469)
        Me.GetCodeFromLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetCodeToLink
        '
        Me.GetCodeToLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.GetCodeToLink.Location = New System.Drawing.Point(30, 135)
        Me.GetCodeToLink.Margin = New System.Windows.Forms.Padding(0)
        Me.GetCodeToLink.Name = StringResources.GetCachedString(1275749724)
        Me.GetCodeToLink.Size = New System.Drawing.Size(67, 19)
        Me.GetCodeToLink.TabIndex = 6
        Me.GetCodeToLink.Text = StringResources.GetCachedString(1276846175)
        Me.GetCodeToLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetReferenceLabel
        '
        Me.GetReferenceLabel.Location = New System.Drawing.Point(0, 177)
        Me.GetReferenceLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetReferenceLabel.Name = StringResources.GetCachedString(1277008059)
        Me.GetReferenceLabel.Size = New System.Drawing.Size(97, 19)
        Me.GetReferenceLabel.TabIndex = 14
        Me.GetReferenceLabel.Text = StringResources.GetCachedString(1276846230)
        Me.GetReferenceLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetDateStartLabel
        '
        Me.GetDateStartLabel.Location = New System.Drawing.Point(300, 177)
        Me.GetDateStartLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetDateStartLabel.Name = StringResources.GetCachedString(1275749660)
        Me.GetDateStartLabel.Size = New System.Drawing.Size(49, 19)
        Me.GetDateStartLabel.TabIndex = 16
        Me.GetDateStartLabel.Text = StringResources.GetCachedString(1276846323)
        Me.GetDateStartLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetNameFromLabel
        '
        Me.GetNameFromLabel.Location = New System.Drawing.Point(30, 27)
        Me.GetNameFromLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetNameFromLabel.Name = StringResources.GetCachedString(1276826385)
        Me.GetNameFromLabel.Size = New System.Drawing.Size(67, 19)
        Me.GetNameFromLabel.TabIndex = 2
        Me.GetNameFromLabel.Text = StringResources.GetCachedString(1276826466)
        Me.GetNameFromLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetNameToLabel
        '
        Me.GetNameToLabel.Location = New System.Drawing.Point(30, 3)
        Me.GetNameToLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetNameToLabel.Name = StringResources.GetCachedString(1276826481)
        Me.GetNameToLabel.Size = New System.Drawing.Size(67, 19)
        Me.GetNameToLabel.TabIndex = 0
        Me.GetNameToLabel.Text = StringResources.GetCachedString(1276826439)
        Me.GetNameToLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetCityLabel
        '
        Me.GetCityLabel.Location = New System.Drawing.Point(24, 114)
        Me.GetCityLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetCityLabel.Name = StringResources.GetCachedString(1276819582)
        Me.GetCityLabel.Size = New System.Drawing.Size(73, 19)
        Me.GetCityLabel.TabIndex = 4
        Me.GetCityLabel.Text = StringResources.GetCachedString(1276819533)
        Me.GetCityLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'QueryForm2
        '
        Me.AcceptButton = Me.GetQueryButton
        Me.CancelButton = Me.GetCloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.EmptyMessageLabel)
        Me.Controls.Add(Me.GetYearInput)
        Me.Controls.Add(Me.GetStatusCombo)
        Me.Controls.Add(Me.GetCodeFromInput)
        Me.Controls.Add(Me.GetCodeFromLookup)
        Me.Controls.Add(Me.GetNameFromInput)
        Me.Controls.Add(Me.GetCodeToInput)
        Me.Controls.Add(Me.GetCodeToLookup)
        Me.Controls.Add(Me.GetNameToInput)
        Me.Controls.Add(Me.GetDescriptionInput)
        Me.Controls.Add(Me.ExtraDescriptionInput)
        Me.Controls.Add(Me.KindCombo)
        Me.Controls.Add(Me.NameFilterInput)
        Me.Controls.Add(Me.GetDateStartPicker)
        Me.Controls.Add(Me.GetResultList)
        Me.Controls.Add(Me.PeriodToPicker)
        Me.Controls.Add(Me.PeriodFromPicker)
        Me.Controls.Add(Me.GetCodeFromLabel)
        Me.Controls.Add(Me.YearInputLabel)
        Me.Controls.Add(Me.GetStatusLabel)
        Me.Controls.Add(Me.GetYearLabel)
        Me.Controls.Add(Me.GetCodeFromLink)
        Me.Controls.Add(Me.GetCodeToLink)
        Me.Controls.Add(Me.GetReferenceLabel)
        Me.Controls.Add(Me.GetDateStartLabel)
        Me.Controls.Add(Me.GetNameFromLabel)
        Me.Controls.Add(Me.GetNameToLabel)
        Me.Controls.Add(Me.GetCityLabel)
        Me.Controls.Add(Me.GetResultGrid)
        Me.Controls.Add(Me.GetButtonPanel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1275771176)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275771136)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.GetResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GetButtonPanel.ResumeLayout(False)
        Me.GetButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public Tips As System.Windows.Forms.ToolTip
    Friend WithEvents GetYearInput As NORRARA.Visual.TextBox
    Friend WithEvents GetStatusCombo As System.Windows.Forms.ComboBox
    Friend WithEvents GetCodeFromInput As NORRARA.Visual.TextBox
    Friend WithEvents GetCodeFromLookup As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents GetNameFromInput As System.Windows.Forms.TextBox
    Friend WithEvents GetCodeToInput As NORRARA.Visual.TextBox
    Friend WithEvents GetCodeToLookup As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents GetNameToInput As System.Windows.Forms.TextBox
    Friend WithEvents GetDescriptionInput As System.Windows.Forms.TextBox
    Friend WithEvents ExtraDescriptionInput As System.Windows.Forms.TextBox
    Friend WithEvents KindCombo As System.Windows.Forms.ComboBox
    Friend WithEvents NameFilterInput As System.Windows.Forms.TextBox
    Friend WithEvents GetDateStartPicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents GetResultColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents GetResultList As NORRARA.Visual.ListView
    Friend WithEvents PeriodToPicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents PeriodFromPicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents GetResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents EmptyMessageLabel As System.Windows.Forms.Label
    Friend WithEvents GetVisualizeButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents GetQueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents GetCloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents GetButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents GetCodeFromLabel As System.Windows.Forms.Label
    Friend WithEvents YearInputLabel As System.Windows.Forms.Label
    Friend WithEvents GetStatusLabel As System.Windows.Forms.Label
    Friend WithEvents GetYearLabel As System.Windows.Forms.Label
    Friend WithEvents GetCodeFromLink As NORRARA.Visual.LinkLabel
    Friend WithEvents GetCodeToLink As NORRARA.Visual.LinkLabel
    Friend WithEvents GetReferenceLabel As System.Windows.Forms.Label
    Friend WithEvents GetDateStartLabel As System.Windows.Forms.Label
    Friend WithEvents GetNameFromLabel As System.Windows.Forms.Label
    Friend WithEvents GetNameToLabel As System.Windows.Forms.Label
    Friend WithEvents GetCityLabel As System.Windows.Forms.Label

End Class
