<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ReportFilterForm7
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Public HelpToolTip As System.Windows.Forms.ToolTip

    Friend WithEvents ItemsList As System.Windows.Forms.CheckedListBox
    Friend WithEvents PeriodCombo As System.Windows.Forms.ComboBox
    Friend WithEvents OptionAllRadio As System.Windows.Forms.RadioButton
    Friend WithEvents DescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents IncludeCreditRadio As System.Windows.Forms.RadioButton
    Friend WithEvents IncludeDebitRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ReportTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents NameFilterBox As System.Windows.Forms.TextBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents DescriptionColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents EmptyStateLabel As System.Windows.Forms.Label
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents CheckedItemsLink As NORRARA.Visual.LinkLabel
    Friend WithEvents PeriodLabel As System.Windows.Forms.Label
    Friend WithEvents StartDateLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLookupLink As NORRARA.Visual.LinkLabel
    Friend WithEvents MovementTypeLabel As System.Windows.Forms.Label
    Friend WithEvents ResultListLabel As System.Windows.Forms.Label
    Friend WithEvents ReportTypeLabel As System.Windows.Forms.Label
    Friend WithEvents NameFilterLabel As System.Windows.Forms.Label
    Friend WithEvents SecondDescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents SecondCodeSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SecondCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents NameLookupLink As NORRARA.Visual.LinkLabel
    Friend WithEvents OptionalCheckBox As NORRARA.Visual.CheckBox

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportFilterForm7))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.ItemsList = New System.Windows.Forms.CheckedListBox()
        Me.PeriodCombo = New System.Windows.Forms.ComboBox()
        Me.OptionAllRadio = New System.Windows.Forms.RadioButton()
        Me.DescriptionBox = New System.Windows.Forms.TextBox()
        Me.CodeSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CodeTextBox = New NORRARA.Visual.TextBox()
        Me.IncludeCreditRadio = New System.Windows.Forms.RadioButton()
        Me.IncludeDebitRadio = New System.Windows.Forms.RadioButton()
        Me.ReportTypeCombo = New System.Windows.Forms.ComboBox()
        Me.NameFilterBox = New System.Windows.Forms.TextBox()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.DescriptionColumn = New System.Windows.Forms.ColumnHeader()
        Me.ResultList = New NORRARA.Visual.ListView()
        Me.ResultGrid = New NORRARA.Visual.FlexGrid()
        Me.EmptyStateLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.CheckedItemsLink = New NORRARA.Visual.LinkLabel()
        Me.PeriodLabel = New System.Windows.Forms.Label()
        Me.StartDateLabel = New System.Windows.Forms.Label()
        Me.CodeLookupLink = New NORRARA.Visual.LinkLabel()
        Me.MovementTypeLabel = New System.Windows.Forms.Label()
        Me.ResultListLabel = New System.Windows.Forms.Label()
        Me.ReportTypeLabel = New System.Windows.Forms.Label()
        Me.NameFilterLabel = New System.Windows.Forms.Label()
        Me.SecondDescriptionBox = New System.Windows.Forms.TextBox()
        Me.SecondCodeSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.SecondCodeTextBox = New NORRARA.Visual.TextBox()
        Me.NameLookupLink = New NORRARA.Visual.LinkLabel()
        Me.OptionalCheckBox = New NORRARA.Visual.CheckBox()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()

        Me.ViewButton.Location = New System.Drawing.Point(564, 12)
        Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ViewButton.Name = StringResources.GetCachedString(1276826238)
        Me.ViewButton.TabIndex = 1

        Me.ItemsList.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ItemsList.Location = New System.Drawing.Point(480, 127)
        Me.ItemsList.Name = StringResources.GetCachedString(1276898961)
        Me.ItemsList.Size = New System.Drawing.Size(208, 109)
        Me.ItemsList.TabIndex = 25

        Me.PeriodCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PeriodCombo.Location = New System.Drawing.Point(105, 177)
        Me.PeriodCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.PeriodCombo.Name = StringResources.GetCachedString(1276515396)
        Me.PeriodCombo.Size = New System.Drawing.Size(369, 21)
        Me.PeriodCombo.TabIndex = 15

        Me.OptionAllRadio.AutoSize = True
        Me.OptionAllRadio.Checked = True
        Me.OptionAllRadio.Location = New System.Drawing.Point(233, 200)
        Me.OptionAllRadio.Margin = New System.Windows.Forms.Padding(1)
        Me.OptionAllRadio.Name = StringResources.GetCachedString(1275633139)
        Me.OptionAllRadio.Size = New System.Drawing.Size(55, 17)
        Me.OptionAllRadio.TabIndex = 19
        Me.OptionAllRadio.TabStop = True
        Me.OptionAllRadio.Text = StringResources.GetCachedString(1276546564)
        Me.OptionAllRadio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter

        Me.DescriptionBox.Location = New System.Drawing.Point(232, 133)
        Me.DescriptionBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DescriptionBox.MaxLength = 0
        Me.DescriptionBox.Name = StringResources.GetCachedString(1276953739)
        Me.DescriptionBox.ReadOnly = True
        Me.DescriptionBox.Size = New System.Drawing.Size(242, 20)
        Me.DescriptionBox.TabIndex = 9
        Me.DescriptionBox.TabStop = False

        Me.CodeSearchButton.Location = New System.Drawing.Point(209, 132)
        Me.CodeSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeSearchButton.Name = StringResources.GetCachedString(1276953756)
        Me.CodeSearchButton.TabIndex = 8
        Me.CodeSearchButton.TabStop = False

        Me.CodeTextBox.CaracterEspecialPermitir = String.Empty
        Me.CodeTextBox.Location = New System.Drawing.Point(105, 133)
        Me.CodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeTextBox.MaxLength = 13
        Me.CodeTextBox.Name = StringResources.GetCachedString(1276953846)
        Me.CodeTextBox.Size = New System.Drawing.Size(103, 20)
        Me.CodeTextBox.TabIndex = 7
        Me.CodeTextBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)

        Me.IncludeCreditRadio.AutoSize = True
        Me.IncludeCreditRadio.Location = New System.Drawing.Point(105, 200)
        Me.IncludeCreditRadio.Margin = New System.Windows.Forms.Padding(1)
        Me.IncludeCreditRadio.Name = StringResources.GetCachedString(1276516111)
        Me.IncludeCreditRadio.Size = New System.Drawing.Size(54, 17)
        Me.IncludeCreditRadio.TabIndex = 17
        Me.IncludeCreditRadio.TabStop = True
        Me.IncludeCreditRadio.Text = StringResources.GetCachedString(1276516196)
        Me.IncludeCreditRadio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter

        Me.IncludeDebitRadio.AutoSize = True
        Me.IncludeDebitRadio.Location = New System.Drawing.Point(165, 200)
        Me.IncludeDebitRadio.Margin = New System.Windows.Forms.Padding(1)
        Me.IncludeDebitRadio.Name = StringResources.GetCachedString(1276516209)
        Me.IncludeDebitRadio.Size = New System.Drawing.Size(62, 17)
        Me.IncludeDebitRadio.TabIndex = 18
        Me.IncludeDebitRadio.TabStop = True
        Me.IncludeDebitRadio.Text = StringResources.GetCachedString(1276516174)
        Me.IncludeDebitRadio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter

        Me.ReportTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ReportTypeCombo.Location = New System.Drawing.Point(105, 10)
        Me.ReportTypeCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.ReportTypeCombo.Name = StringResources.GetCachedString(1276826195)
        Me.ReportTypeCombo.Size = New System.Drawing.Size(583, 21)
        Me.ReportTypeCombo.TabIndex = 1

        Me.NameFilterBox.Location = New System.Drawing.Point(105, 111)
        Me.NameFilterBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NameFilterBox.MaxLength = 40
        Me.NameFilterBox.Name = StringResources.GetCachedString(1276819506)
        Me.NameFilterBox.Size = New System.Drawing.Size(369, 20)
        Me.NameFilterBox.TabIndex = 5

        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.StartDatePicker.Location = New System.Drawing.Point(105, 155)
        Me.StartDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.StartDatePicker.Name = StringResources.GetCachedString(1276546577)
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 11

        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.EndDatePicker.Location = New System.Drawing.Point(189, 155)
        Me.EndDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.EndDatePicker.Name = StringResources.GetCachedString(1276546671)
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 12

        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.DescriptionColumn})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.ImageList = Nothing
        Me.ResultList.Location = New System.Drawing.Point(105, 33)
        Me.ResultList.Margin = New System.Windows.Forms.Padding(1)
        Me.ResultList.Name = StringResources.GetCachedString(1276826507)
        Me.ResultList.Size = New System.Drawing.Size(583, 76)
        Me.ResultList.TabIndex = 3
        Me.ResultList.View = System.Windows.Forms.View.Details

        Me.DescriptionColumn.Text = StringResources.GetCachedString(1276826526)
        Me.DescriptionColumn.Width = 353

        Me.ResultGrid.AllowInsertRemoveRows = False
        Me.ResultGrid.AllowMenus = False
        Me.ResultGrid.AllowMoveRows = False
        Me.ResultGrid.AllowSort = False
        Me.ResultGrid.AlternateBackColor1 = System.Drawing.SystemColors.Window
        Me.ResultGrid.AlternateBackColor2 = System.Drawing.Color.Empty
        Me.ResultGrid.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ResultGrid.IsReady = True
        Me.ResultGrid.Location = New System.Drawing.Point(6, 245)
        Me.ResultGrid.Name = StringResources.GetCachedString(1276644680)
        Me.ResultGrid.ReadOnly = False
        Me.ResultGrid.SelMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.ResultGrid.Size = New System.Drawing.Size(682, 182)
        Me.ResultGrid.TabIndex = 26

        Me.EmptyStateLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyStateLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyStateLabel.ForeColor = System.Drawing.Color.FromArgb(128, 128, 128)
        Me.EmptyStateLabel.Location = New System.Drawing.Point(141, 333)
        Me.EmptyStateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyStateLabel.Name = StringResources.GetCachedString(1276644651)
        Me.EmptyStateLabel.Size = New System.Drawing.Size(412, 31)
        Me.EmptyStateLabel.TabIndex = 27
        Me.EmptyStateLabel.Text = StringResources.GetCachedString(1276826572)
        Me.EmptyStateLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter

        Me.ButtonPanel.Controls.Add(Me.ViewButton)
        Me.ButtonPanel.Controls.Add(Me.QueryButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.ButtonPanel.TabIndex = 28
        Me.ButtonPanel.TabStop = False

        Me.QueryButton.Location = New System.Drawing.Point(500, 12)
        Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.QueryButton.Name = StringResources.GetCachedString(1276644028)
        Me.QueryButton.TabIndex = 0

        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(628, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 2

        Me.CheckedItemsLink.AutoSize = True
        Me.CheckedItemsLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.CheckedItemsLink.Location = New System.Drawing.Point(477, 111)
        Me.CheckedItemsLink.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckedItemsLink.Name = StringResources.GetCachedString(1276824086)
        Me.CheckedItemsLink.Size = New System.Drawing.Size(41, 13)
        Me.CheckedItemsLink.TabIndex = 24
        Me.CheckedItemsLink.Text = StringResources.GetCachedString(1276684513)

        Me.PeriodLabel.AutoSize = True
        Me.PeriodLabel.Location = New System.Drawing.Point(34, 180)
        Me.PeriodLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodLabel.Name = StringResources.GetCachedString(1276515332)
        Me.PeriodLabel.Size = New System.Drawing.Size(68, 13)
        Me.PeriodLabel.TabIndex = 14
        Me.PeriodLabel.Text = StringResources.GetCachedString(1276546629)
        Me.PeriodLabel.TextAlign = System.Drawing.ContentAlignment.TopRight

        Me.StartDateLabel.AutoSize = True
        Me.StartDateLabel.Location = New System.Drawing.Point(8, 158)
        Me.StartDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StartDateLabel.Name = StringResources.GetCachedString(1276515837)
        Me.StartDateLabel.Size = New System.Drawing.Size(94, 13)
        Me.StartDateLabel.TabIndex = 10
        Me.StartDateLabel.Text = StringResources.GetCachedString(1276831870)
        Me.StartDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight

        Me.CodeLookupLink.AutoSize = True
        Me.CodeLookupLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.CodeLookupLink.Location = New System.Drawing.Point(58, 136)
        Me.CodeLookupLink.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLookupLink.Name = StringResources.GetCachedString(1276953644)
        Me.CodeLookupLink.Size = New System.Drawing.Size(44, 13)
        Me.CodeLookupLink.TabIndex = 6
        Me.CodeLookupLink.Text = StringResources.GetCachedString(1276684478)
        Me.CodeLookupLink.TextAlign = System.Drawing.ContentAlignment.TopRight

        Me.MovementTypeLabel.AutoSize = True
        Me.MovementTypeLabel.Location = New System.Drawing.Point(4, 202)
        Me.MovementTypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.MovementTypeLabel.Name = StringResources.GetCachedString(1276515730)
        Me.MovementTypeLabel.Size = New System.Drawing.Size(98, 13)
        Me.MovementTypeLabel.TabIndex = 16
        Me.MovementTypeLabel.Text = StringResources.GetCachedString(1276515813)
        Me.MovementTypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight

        Me.ResultListLabel.AutoSize = True
        Me.ResultListLabel.Location = New System.Drawing.Point(38, 33)
        Me.ResultListLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ResultListLabel.Name = StringResources.GetCachedString(1276826385)
        Me.ResultListLabel.Size = New System.Drawing.Size(64, 13)
        Me.ResultListLabel.TabIndex = 2
        Me.ResultListLabel.Text = StringResources.GetCachedString(1276826466)
        Me.ResultListLabel.TextAlign = System.Drawing.ContentAlignment.TopRight

        Me.ReportTypeLabel.AutoSize = True
        Me.ReportTypeLabel.Location = New System.Drawing.Point(54, 13)
        Me.ReportTypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportTypeLabel.Name = StringResources.GetCachedString(1276826481)
        Me.ReportTypeLabel.Size = New System.Drawing.Size(48, 13)
        Me.ReportTypeLabel.TabIndex = 0
        Me.ReportTypeLabel.Text = StringResources.GetCachedString(1276826439)
        Me.ReportTypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight

        Me.NameFilterLabel.AutoSize = True
        Me.NameFilterLabel.Location = New System.Drawing.Point(47, 114)
        Me.NameFilterLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NameFilterLabel.Name = StringResources.GetCachedString(1276819582)
        Me.NameFilterLabel.Size = New System.Drawing.Size(55, 13)
        Me.NameFilterLabel.TabIndex = 4
        Me.NameFilterLabel.Text = StringResources.GetCachedString(1276819533)
        Me.NameFilterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight

        Me.SecondDescriptionBox.Location = New System.Drawing.Point(211, 219)
        Me.SecondDescriptionBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondDescriptionBox.MaxLength = 0
        Me.SecondDescriptionBox.Name = StringResources.GetCachedString(1277009156)
        Me.SecondDescriptionBox.ReadOnly = True
        Me.SecondDescriptionBox.Size = New System.Drawing.Size(263, 20)
        Me.SecondDescriptionBox.TabIndex = 23
        Me.SecondDescriptionBox.TabStop = False

        Me.SecondCodeSearchButton.Location = New System.Drawing.Point(188, 218)
        Me.SecondCodeSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondCodeSearchButton.Name = StringResources.GetCachedString(1277009179)
        Me.SecondCodeSearchButton.TabIndex = 22
        Me.SecondCodeSearchButton.TabStop = False

        Me.SecondCodeTextBox.CaracterEspecialPermitir = String.Empty
        Me.SecondCodeTextBox.Location = New System.Drawing.Point(105, 219)
        Me.SecondCodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondCodeTextBox.MaxLength = 10
        Me.SecondCodeTextBox.Name = StringResources.GetCachedString(1277009262)
        Me.SecondCodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.SecondCodeTextBox.TabIndex = 21
        Me.SecondCodeTextBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)

        Me.NameLookupLink.AutoSize = True
        Me.NameLookupLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.NameLookupLink.Location = New System.Drawing.Point(67, 222)
        Me.NameLookupLink.Margin = New System.Windows.Forms.Padding(0)
        Me.NameLookupLink.Name = StringResources.GetCachedString(1277009273)
        Me.NameLookupLink.Size = New System.Drawing.Size(35, 13)
        Me.NameLookupLink.TabIndex = 20
        Me.NameLookupLink.Text = StringResources.GetCachedString(1276694838)
        Me.NameLookupLink.TextAlign = System.Drawing.ContentAlignment.TopRight

        Me.OptionalCheckBox.AutoSize = True
        Me.OptionalCheckBox.Location = New System.Drawing.Point(278, 158)
        Me.OptionalCheckBox.Margin = New System.Windows.Forms.Padding(1)
        Me.OptionalCheckBox.Name = StringResources.GetCachedString(1275633096)
        Me.OptionalCheckBox.Size = New System.Drawing.Size(194, 17)
        Me.OptionalCheckBox.TabIndex = 13
        Me.OptionalCheckBox.Text = StringResources.GetCachedString(1275632933)

        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.SecondDescriptionBox)
        Me.Controls.Add(Me.SecondCodeSearchButton)
        Me.Controls.Add(Me.SecondCodeTextBox)
        Me.Controls.Add(Me.NameLookupLink)
        Me.Controls.Add(Me.EmptyStateLabel)
        Me.Controls.Add(Me.ResultGrid)
        Me.Controls.Add(Me.ItemsList)
        Me.Controls.Add(Me.PeriodCombo)
        Me.Controls.Add(Me.OptionAllRadio)
        Me.Controls.Add(Me.DescriptionBox)
        Me.Controls.Add(Me.CodeSearchButton)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.IncludeCreditRadio)
        Me.Controls.Add(Me.IncludeDebitRadio)
        Me.Controls.Add(Me.ReportTypeCombo)
        Me.Controls.Add(Me.NameFilterBox)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.CheckedItemsLink)
        Me.Controls.Add(Me.PeriodLabel)
        Me.Controls.Add(Me.StartDateLabel)
        Me.Controls.Add(Me.CodeLookupLink)
        Me.Controls.Add(Me.MovementTypeLabel)
        Me.Controls.Add(Me.ResultListLabel)
        Me.Controls.Add(Me.ReportTypeLabel)
        Me.Controls.Add(Me.NameFilterLabel)
        Me.Controls.Add(Me.OptionalCheckBox)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1275632910)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275632996)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
