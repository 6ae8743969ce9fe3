<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueryForm11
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryForm11))
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.CheckBoxFilter2 = New NORRARA.Visual.CheckBox()
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.ItemListView = New NORRARA.Visual.ListView()
        Me.ItemColumnHeader = New System.Windows.Forms.ColumnHeader()
        Me.FilterGroupBox = New System.Windows.Forms.GroupBox()
        Me.CheckBoxFilter5 = New NORRARA.Visual.CheckBox()
        Me.CheckBoxFilter4 = New NORRARA.Visual.CheckBox()
        Me.CheckBoxFilter1 = New NORRARA.Visual.CheckBox()
        Me.CheckBoxFilter3 = New NORRARA.Visual.CheckBox()
        Me.StatusGroupBox = New System.Windows.Forms.GroupBox()
        Me.StatusList = New System.Windows.Forms.CheckedListBox()
        Me.CategoryGroupBox = New System.Windows.Forms.GroupBox()
        Me.CategoryList = New System.Windows.Forms.CheckedListBox()
        Me.DescriptionTextBox = New System.Windows.Forms.TextBox()
        Me.CodeBox = New NORRARA.Visual.TextBox()
        Me.CodeLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CodeNameBox = New System.Windows.Forms.TextBox()
        Me.SecondCodeBox = New NORRARA.Visual.TextBox()
        Me.SecondLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.SecondNameBox = New System.Windows.Forms.TextBox()
        Me.TypeComboBox = New System.Windows.Forms.ComboBox()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.ReferenceTextBox = New System.Windows.Forms.TextBox()
        Me.ResultGrid = New NORRARA.Visual.FlexGrid()
        Me.EmptyMessageLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.CodeLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.SecondCodeLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.ReferenceLabel = New System.Windows.Forms.Label()
        Me.PeriodLabel = New System.Windows.Forms.Label()
        Me.ListLabel = New System.Windows.Forms.Label()
        Me.TypeLabel = New System.Windows.Forms.Label()
        Me.FilterGroupBox.SuspendLayout()
        Me.StatusGroupBox.SuspendLayout()
        Me.CategoryGroupBox.SuspendLayout()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckBoxFilter2
        '
        Me.CheckBoxFilter2.AutoSize = True
        Me.CheckBoxFilter2.Location = New System.Drawing.Point(6, 49)
        Me.CheckBoxFilter2.Name = StringResources.GetCachedString(1276941856)
        Me.CheckBoxFilter2.Size = New System.Drawing.Size(62, 17)
        Me.CheckBoxFilter2.TabIndex = 3
        Me.CheckBoxFilter2.Text = StringResources.GetCachedString(1276888378)
        Me.HintToolTip.SetToolTip(Me.CheckBoxFilter2, StringResources.GetCachedString(1276941886))
        '
        'ViewButton
        '
        Me.ViewButton.Location = New System.Drawing.Point(565, 12)
        Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ViewButton.Name = StringResources.GetCachedString(1276826238)
        Me.ViewButton.TabIndex = 1
        '
        'ItemListView
        '
        Me.ItemListView.CheckBoxes = True
        Me.ItemListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ItemColumnHeader})
        Me.ItemListView.FullRowSelect = True
        Me.ItemListView.Location = New System.Drawing.Point(120, 27)
        Me.ItemListView.Name = StringResources.GetCachedString(1276826507)
        Me.ItemListView.Size = New System.Drawing.Size(568, 82)
        Me.ItemListView.TabIndex = 3
        Me.ItemListView.View = System.Windows.Forms.View.Details
        '
        'ItemColumnHeader
        '
        Me.ItemColumnHeader.Text = StringResources.GetCachedString(1276826526)
        Me.ItemColumnHeader.Width = 353
        '
        'FilterGroupBox
        '
        Me.FilterGroupBox.Controls.Add(Me.CheckBoxFilter5)
        Me.FilterGroupBox.Controls.Add(Me.CheckBoxFilter4)
        Me.FilterGroupBox.Controls.Add(Me.CheckBoxFilter2)
        Me.FilterGroupBox.Controls.Add(Me.CheckBoxFilter1)
        Me.FilterGroupBox.Controls.Add(Me.CheckBoxFilter3)
        Me.FilterGroupBox.Location = New System.Drawing.Point(633, 111)
        Me.FilterGroupBox.Name = StringResources.GetCachedString(1276941922)
        Me.FilterGroupBox.Padding = New System.Windows.Forms.Padding(0)
        Me.FilterGroupBox.Size = New System.Drawing.Size(121, 124)
        Me.FilterGroupBox.TabIndex = 21
        Me.FilterGroupBox.TabStop = False
        Me.FilterGroupBox.Text = StringResources.GetCachedString(1276941932)
        '
        'CheckBoxFilter5
        '
        Me.CheckBoxFilter5.AutoSize = True
        Me.CheckBoxFilter5.Location = New System.Drawing.Point(6, 79)
        Me.CheckBoxFilter5.Name = StringResources.GetCachedString(1276941894)
        Me.CheckBoxFilter5.Size = New System.Drawing.Size(57, 17)
        Me.CheckBoxFilter5.TabIndex = 5
        Me.CheckBoxFilter5.Text = StringResources.GetCachedString(1276888350)
        '
        'CheckBoxFilter4
        '
        Me.CheckBoxFilter4.AutoSize = True
        Me.CheckBoxFilter4.Location = New System.Drawing.Point(6, 64)
        Me.CheckBoxFilter4.Name = StringResources.GetCachedString(1276941918)
        Me.CheckBoxFilter4.Size = New System.Drawing.Size(92, 17)
        Me.CheckBoxFilter4.TabIndex = 4
        Me.CheckBoxFilter4.Text = StringResources.GetCachedString(1276888559)
        '
        'CheckBoxFilter1
        '
        Me.CheckBoxFilter1.AutoSize = True
        Me.CheckBoxFilter1.Location = New System.Drawing.Point(6, 34)
        Me.CheckBoxFilter1.Name = StringResources.GetCachedString(1276942263)
        Me.CheckBoxFilter1.Size = New System.Drawing.Size(54, 17)
        Me.CheckBoxFilter1.TabIndex = 2
        Me.CheckBoxFilter1.Text = StringResources.GetCachedString(1276888534)
        '
        'CheckBoxFilter3
        '
        Me.CheckBoxFilter3.AutoSize = True
        Me.CheckBoxFilter3.Location = New System.Drawing.Point(6, 18)
        Me.CheckBoxFilter3.Name = StringResources.GetCachedString(1276942222)
        Me.CheckBoxFilter3.Size = New System.Drawing.Size(68, 17)
        Me.CheckBoxFilter3.TabIndex = 0
        Me.CheckBoxFilter3.Text = StringResources.GetCachedString(1276888458)
        '
        'StatusGroupBox
        '
        Me.StatusGroupBox.Controls.Add(Me.StatusList)
        Me.StatusGroupBox.Location = New System.Drawing.Point(291, 162)
        Me.StatusGroupBox.Name = StringResources.GetCachedString(1276944206)
        Me.StatusGroupBox.Padding = New System.Windows.Forms.Padding(0)
        Me.StatusGroupBox.Size = New System.Drawing.Size(145, 73)
        Me.StatusGroupBox.TabIndex = 19
        Me.StatusGroupBox.TabStop = False
        Me.StatusGroupBox.Text = StringResources.GetCachedString(1276821868)
        '
        'StatusList
        '
        Me.StatusList.IntegralHeight = False
        Me.StatusList.Location = New System.Drawing.Point(6, 15)
        Me.StatusList.Name = StringResources.GetCachedString(1276944220)
        Me.StatusList.Size = New System.Drawing.Size(133, 52)
        Me.StatusList.TabIndex = 0
        '
        'CategoryGroupBox
        '
        Me.CategoryGroupBox.Controls.Add(Me.CategoryList)
        Me.CategoryGroupBox.Location = New System.Drawing.Point(438, 111)
        Me.CategoryGroupBox.Name = StringResources.GetCachedString(1276943538)
        Me.CategoryGroupBox.Padding = New System.Windows.Forms.Padding(0)
        Me.CategoryGroupBox.Size = New System.Drawing.Size(190, 124)
        Me.CategoryGroupBox.TabIndex = 20
        Me.CategoryGroupBox.TabStop = False
        Me.CategoryGroupBox.Text = StringResources.GetCachedString(1276941346)
        '
        'CategoryList
        '
        Me.CategoryList.IntegralHeight = False
        Me.CategoryList.Location = New System.Drawing.Point(6, 15)
        Me.CategoryList.Name = StringResources.GetCachedString(1276943548)
        Me.CategoryList.Size = New System.Drawing.Size(178, 103)
        Me.CategoryList.TabIndex = 0
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.Location = New System.Drawing.Point(120, 180)
        Me.DescriptionTextBox.MaxLength = 254
        Me.DescriptionTextBox.Name = StringResources.GetCachedString(1276942205)
        Me.DescriptionTextBox.Size = New System.Drawing.Size(166, 20)
        Me.DescriptionTextBox.TabIndex = 15
        '
        'CodeBox
        '
        Me.CodeBox.CaracterEspecialPermitir = String.Empty
        Me.CodeBox.Location = New System.Drawing.Point(120, 138)
        Me.CodeBox.MaxLength = 10
        Me.CodeBox.Name = StringResources.GetCachedString(1276819789)
        Me.CodeBox.Size = New System.Drawing.Size(73, 20)
        Me.CodeBox.TabIndex = 9
        Me.CodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'CodeLookupButton
        '
        Me.CodeLookupButton.Location = New System.Drawing.Point(195, 138)
        Me.CodeLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLookupButton.Name = StringResources.GetCachedString(1276823203)
        Me.CodeLookupButton.TabIndex = 10
        Me.CodeLookupButton.TabStop = False
        '
        'CodeNameBox
        '
        Me.CodeNameBox.Location = New System.Drawing.Point(216, 138)
        Me.CodeNameBox.MaxLength = 0
        Me.CodeNameBox.Name = StringResources.GetCachedString(1276823226)
        Me.CodeNameBox.ReadOnly = True
        Me.CodeNameBox.Size = New System.Drawing.Size(220, 20)
        Me.CodeNameBox.TabIndex = 11
        Me.CodeNameBox.TabStop = False
        '
        'SecondCodeBox
        '
        Me.SecondCodeBox.CaracterEspecialPermitir = String.Empty
        Me.SecondCodeBox.Location = New System.Drawing.Point(120, 117)
        Me.SecondCodeBox.MaxLength = 10
        Me.SecondCodeBox.Name = StringResources.GetCachedString(1276822098)
        Me.SecondCodeBox.Size = New System.Drawing.Size(73, 20)
        Me.SecondCodeBox.TabIndex = 5
        Me.SecondCodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'SecondLookupButton
        '
        Me.SecondLookupButton.Location = New System.Drawing.Point(195, 117)
        Me.SecondLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondLookupButton.Name = StringResources.GetCachedString(1276822132)
        Me.SecondLookupButton.TabIndex = 6
        Me.SecondLookupButton.TabStop = False
        '
        'SecondNameBox
        '
        Me.SecondNameBox.Location = New System.Drawing.Point(216, 117)
        Me.SecondNameBox.MaxLength = 0
        Me.SecondNameBox.Name = StringResources.GetCachedString(1276822047)
        Me.SecondNameBox.ReadOnly = True
        Me.SecondNameBox.Size = New System.Drawing.Size(220, 20)
        Me.SecondNameBox.TabIndex = 7
        Me.SecondNameBox.TabStop = False
        '
        'TypeComboBox
        '
        Me.TypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeComboBox.Location = New System.Drawing.Point(120, 3)
        Me.TypeComboBox.Name = StringResources.GetCachedString(1276826195)
        Me.TypeComboBox.Size = New System.Drawing.Size(568, 21)
        Me.TypeComboBox.TabIndex = 1
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.StartDatePicker.Location = New System.Drawing.Point(120, 201)
        Me.StartDatePicker.Name = StringResources.GetCachedString(1276822415)
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 17
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.EndDatePicker.Location = New System.Drawing.Point(204, 201)
        Me.EndDatePicker.Name = StringResources.GetCachedString(1276821594)
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 18
        '
        'ReferenceTextBox
        '
        Me.ReferenceTextBox.Location = New System.Drawing.Point(120, 159)
        Me.ReferenceTextBox.MaxLength = 20
        Me.ReferenceTextBox.Name = StringResources.GetCachedString(1276942286)
        Me.ReferenceTextBox.Size = New System.Drawing.Size(166, 20)
        Me.ReferenceTextBox.TabIndex = 13
        '
        'ResultGrid
        '
        Me.ResultGrid.AllowMoveRows = False
        Me.ResultGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultGrid.Location = New System.Drawing.Point(6, 241)
        Me.ResultGrid.Name = StringResources.GetCachedString(1276644680)
        Me.ResultGrid.ShowLineNumbers = True
        Me.ResultGrid.Size = New System.Drawing.Size(683, 186)
        Me.ResultGrid.TabIndex = 22
        '
        'EmptyMessageLabel
        '
        Me.EmptyMessageLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyMessageLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyMessageLabel.ForeColor = System.Drawing.Color.Gray
        Me.EmptyMessageLabel.Location = New System.Drawing.Point(141, 319)
        Me.EmptyMessageLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyMessageLabel.Name = StringResources.GetCachedString(1276644651)
        Me.EmptyMessageLabel.Size = New System.Drawing.Size(412, 31)
        Me.EmptyMessageLabel.TabIndex = 23
        Me.EmptyMessageLabel.Text = StringResources.GetCachedString(1276826572)
        Me.EmptyMessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Controls.Add(Me.QueryButton)
        Me.ButtonPanel.Controls.Add(Me.ViewButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.ButtonPanel.TabIndex = 24
        Me.ButtonPanel.TabStop = False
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
        'QueryButton
        '
        Me.QueryButton.Location = New System.Drawing.Point(501, 12)
        Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.QueryButton.Name = StringResources.GetCachedString(1276644028)
        Me.QueryButton.TabIndex = 0
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.Location = New System.Drawing.Point(71, 183)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionLabel.Name = StringResources.GetCachedString(1276941730)
        Me.DescriptionLabel.Size = New System.Drawing.Size(46, 13)
        Me.DescriptionLabel.TabIndex = 14
        Me.DescriptionLabel.Text = StringResources.GetCachedString(1276888486)
        Me.DescriptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLinkLabel
        '
        Me.CodeLinkLabel.AutoSize = True
        Me.CodeLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.CodeLinkLabel.Location = New System.Drawing.Point(71, 141)
        Me.CodeLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLinkLabel.Name = StringResources.GetCachedString(1276823151)
        Me.CodeLinkLabel.Size = New System.Drawing.Size(46, 13)
        Me.CodeLinkLabel.TabIndex = 8
        Me.CodeLinkLabel.Text = StringResources.GetCachedString(1276685264)
        Me.CodeLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SecondCodeLinkLabel
        '
        Me.SecondCodeLinkLabel.AutoSize = True
        Me.SecondCodeLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.SecondCodeLinkLabel.Location = New System.Drawing.Point(55, 120)
        Me.SecondCodeLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondCodeLinkLabel.Name = StringResources.GetCachedString(1276822488)
        Me.SecondCodeLinkLabel.Size = New System.Drawing.Size(62, 13)
        Me.SecondCodeLinkLabel.TabIndex = 4
        Me.SecondCodeLinkLabel.Text = StringResources.GetCachedString(1276825204)
        Me.SecondCodeLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReferenceLabel
        '
        Me.ReferenceLabel.AutoSize = True
        Me.ReferenceLabel.Location = New System.Drawing.Point(73, 162)
        Me.ReferenceLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ReferenceLabel.Name = StringResources.GetCachedString(1276941365)
        Me.ReferenceLabel.Size = New System.Drawing.Size(44, 13)
        Me.ReferenceLabel.TabIndex = 12
        Me.ReferenceLabel.Text = StringResources.GetCachedString(1276684804)
        Me.ReferenceLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PeriodLabel
        '
        Me.PeriodLabel.AutoSize = True
        Me.PeriodLabel.Location = New System.Drawing.Point(35, 204)
        Me.PeriodLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodLabel.Name = StringResources.GetCachedString(1276822273)
        Me.PeriodLabel.Size = New System.Drawing.Size(82, 13)
        Me.PeriodLabel.TabIndex = 16
        Me.PeriodLabel.Text = StringResources.GetCachedString(1276941385)
        Me.PeriodLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ListLabel
        '
        Me.ListLabel.Location = New System.Drawing.Point(48, 27)
        Me.ListLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ListLabel.Name = StringResources.GetCachedString(1276826385)
        Me.ListLabel.Size = New System.Drawing.Size(67, 19)
        Me.ListLabel.TabIndex = 2
        Me.ListLabel.Text = StringResources.GetCachedString(1276826466)
        Me.ListLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TypeLabel
        '
        Me.TypeLabel.Location = New System.Drawing.Point(48, 3)
        Me.TypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeLabel.Name = StringResources.GetCachedString(1276826481)
        Me.TypeLabel.Size = New System.Drawing.Size(67, 19)
        Me.TypeLabel.TabIndex = 0
        Me.TypeLabel.Text = StringResources.GetCachedString(1276826439)
        Me.TypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'QueryForm11
        '
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.EmptyMessageLabel)
        Me.Controls.Add(Me.ResultGrid)
        Me.Controls.Add(Me.ItemListView)
        Me.Controls.Add(Me.FilterGroupBox)
        Me.Controls.Add(Me.StatusGroupBox)
        Me.Controls.Add(Me.CategoryGroupBox)
        Me.Controls.Add(Me.DescriptionTextBox)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.CodeLookupButton)
        Me.Controls.Add(Me.CodeNameBox)
        Me.Controls.Add(Me.SecondCodeBox)
        Me.Controls.Add(Me.SecondLookupButton)
        Me.Controls.Add(Me.SecondNameBox)
        Me.Controls.Add(Me.TypeComboBox)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.ReferenceTextBox)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.Controls.Add(Me.CodeLinkLabel)
        Me.Controls.Add(Me.SecondCodeLinkLabel)
        Me.Controls.Add(Me.ReferenceLabel)
        Me.Controls.Add(Me.PeriodLabel)
        Me.Controls.Add(Me.ListLabel)
        Me.Controls.Add(Me.TypeLabel)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1276943502)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276943594)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.FilterGroupBox.ResumeLayout(False)
        Me.FilterGroupBox.PerformLayout()
        Me.StatusGroupBox.ResumeLayout(False)
        Me.CategoryGroupBox.ResumeLayout(False)
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public HintToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ItemColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents ItemListView As NORRARA.Visual.ListView
    Friend WithEvents CheckBoxFilter2 As NORRARA.Visual.CheckBox
    Friend WithEvents CheckBoxFilter4 As NORRARA.Visual.CheckBox
    Friend WithEvents CheckBoxFilter5 As NORRARA.Visual.CheckBox
    Friend WithEvents CheckBoxFilter1 As NORRARA.Visual.CheckBox
    Friend WithEvents CheckBoxFilter3 As NORRARA.Visual.CheckBox
    Friend WithEvents FilterGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents StatusList As System.Windows.Forms.CheckedListBox
    Friend WithEvents StatusGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents CategoryList As System.Windows.Forms.CheckedListBox
    Friend WithEvents CategoryGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents DescriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeBox As NORRARA.Visual.TextBox
    Friend WithEvents CodeLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeNameBox As System.Windows.Forms.TextBox
    Friend WithEvents SecondCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents SecondLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SecondNameBox As System.Windows.Forms.TextBox
    Friend WithEvents TypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ReferenceTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents EmptyMessageLabel As System.Windows.Forms.Label
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents SecondCodeLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents ReferenceLabel As System.Windows.Forms.Label
    Friend WithEvents PeriodLabel As System.Windows.Forms.Label
    Friend WithEvents ListLabel As System.Windows.Forms.Label
    Friend WithEvents TypeLabel As System.Windows.Forms.Label
End Class
