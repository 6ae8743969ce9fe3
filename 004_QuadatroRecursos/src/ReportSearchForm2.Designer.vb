<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportSearchForm2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportSearchForm2))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.PreviewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.OrderCombo = New System.Windows.Forms.ComboBox()
        Me.StatusCombo = New System.Windows.Forms.ComboBox()
        Me.CodeTextBox = New NORRARA.Visual.TextBox()
        Me.LookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.DescriptionTextBox = New System.Windows.Forms.TextBox()
        Me.CompanyCombo = New System.Windows.Forms.ComboBox()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.ItemsList = New NORRARA.Visual.ListView()
        Me.DescriptionColumn = New System.Windows.Forms.ColumnHeader()
        Me.ResultGrid = New NORRARA.Visual.FlexGrid()
        Me.EmptyMessageLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.ConsultButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.CategoryLabel = New System.Windows.Forms.Label()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.CodeLink = New NORRARA.Visual.LinkLabel()
        Me.DatePeriodLabel = New System.Windows.Forms.Label()
        Me.ItemsLabel = New System.Windows.Forms.Label()
        Me.CompanyLabel = New System.Windows.Forms.Label()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        Me.PreviewButton.Location = New System.Drawing.Point(564, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.PreviewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.PreviewButton.Name = "PreviewButton"
        Me.PreviewButton.TabIndex = 1
        Me.OrderCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OrderCombo.Location = New System.Drawing.Point(477, 133)
        Me.OrderCombo.Name = "OrderCombo"
        Me.OrderCombo.Size = New System.Drawing.Size(187, 21)
        Me.OrderCombo.TabIndex = 11
        Me.StatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusCombo.Location = New System.Drawing.Point(111, 133)
        Me.StatusCombo.Name = "StatusCombo"
        Me.StatusCombo.Size = New System.Drawing.Size(166, 21)
        Me.StatusCombo.TabIndex = 9
        Me.CodeTextBox.Location = New System.Drawing.Point(111, 112)
        Me.CodeTextBox.MaxLength = 10
        Me.CodeTextBox.Name = "CodeTextBox"
        Me.CodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeTextBox.TabIndex = 5
        Me.CodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Numericos
        Me.LookupButton.Location = New System.Drawing.Point(195, 112)
        Me.LookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.LookupButton.Name = "LookupButton"
        Me.LookupButton.TabIndex = 6
        Me.LookupButton.TabStop = False
        Me.DescriptionTextBox.Location = New System.Drawing.Point(216, 112)
        Me.DescriptionTextBox.MaxLength = 0
        Me.DescriptionTextBox.Name = "DescriptionTextBox"
        Me.DescriptionTextBox.ReadOnly = True
        Me.DescriptionTextBox.Size = New System.Drawing.Size(448, 20)
        Me.DescriptionTextBox.TabIndex = 7
        Me.DescriptionTextBox.TabStop = False
        Me.CompanyCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CompanyCombo.Location = New System.Drawing.Point(111, 3)
        Me.CompanyCombo.Name = "CompanyCombo"
        Me.CompanyCombo.Size = New System.Drawing.Size(577, 21)
        Me.CompanyCombo.TabIndex = 1
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.EndDatePicker.Location = New System.Drawing.Point(195, 157)
        Me.EndDatePicker.Name = "EndDatePicker"
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 14
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.StartDatePicker.Location = New System.Drawing.Point(111, 157)
        Me.StartDatePicker.Name = "StartDatePicker"
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 13
        Me.ItemsList.CheckBoxes = True
        Me.ItemsList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.DescriptionColumn})
        Me.ItemsList.FullRowSelect = True
        Me.ItemsList.Location = New System.Drawing.Point(111, 27)
        Me.ItemsList.Name = "ItemsList"
        Me.ItemsList.Size = New System.Drawing.Size(577, 79)
        Me.ItemsList.TabIndex = 3
        Me.ItemsList.View = System.Windows.Forms.View.Details
        Me.DescriptionColumn.Text = ""
        Me.DescriptionColumn.Width = 353
        Me.ResultGrid.AllowMoveRows = False
        Me.ResultGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultGrid.AutoRedraw = True
        Me.ResultGrid.Location = New System.Drawing.Point(6, 183)
        Me.ResultGrid.Name = "ResultGrid"
        Me.ResultGrid.ShowLineNumbers = True
        Me.ResultGrid.Size = New System.Drawing.Size(682, 244)
        Me.ResultGrid.TabIndex = 15
        Me.EmptyMessageLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyMessageLabel.Font = New System.Drawing.Font("", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyMessageLabel.ForeColor = System.Drawing.Color.Gray
        Me.EmptyMessageLabel.Location = New System.Drawing.Point(141, 290)
        Me.EmptyMessageLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyMessageLabel.Name = "EmptyMessageLabel"
        Me.EmptyMessageLabel.Size = New System.Drawing.Size(412, 31)
        Me.EmptyMessageLabel.TabIndex = 16
        Me.EmptyMessageLabel.Text = ""
        Me.EmptyMessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonPanel.Controls.Add(Me.PreviewButton)
        Me.ButtonPanel.Controls.Add(Me.ConsultButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.ButtonPanel.TabIndex = 17
        Me.ButtonPanel.TabStop = False
        Me.ConsultButton.Location = New System.Drawing.Point(500, 12)
        Me.ConsultButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ConsultButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ConsultButton.Name = "ConsultButton"
        Me.ConsultButton.TabIndex = 0
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(628, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.TabIndex = 2
        Me.CategoryLabel.Location = New System.Drawing.Point(306, 133)
        Me.CategoryLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CategoryLabel.Name = "CategoryLabel"
        Me.CategoryLabel.Size = New System.Drawing.Size(166, 19)
        Me.CategoryLabel.TabIndex = 10
        Me.CategoryLabel.Text = ""
        Me.CategoryLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.StatusLabel.Location = New System.Drawing.Point(9, 133)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(97, 19)
        Me.StatusLabel.TabIndex = 8
        Me.StatusLabel.Text = ""
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.CodeLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.CodeLink.Location = New System.Drawing.Point(39, 112)
        Me.CodeLink.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLink.Name = "CodeLink"
        Me.CodeLink.Size = New System.Drawing.Size(67, 19)
        Me.CodeLink.TabIndex = 4
        Me.CodeLink.Text = ""
        Me.CodeLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.DatePeriodLabel.Location = New System.Drawing.Point(9, 157)
        Me.DatePeriodLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DatePeriodLabel.Name = "DatePeriodLabel"
        Me.DatePeriodLabel.Size = New System.Drawing.Size(97, 19)
        Me.DatePeriodLabel.TabIndex = 12
        Me.DatePeriodLabel.Text = ""
        Me.DatePeriodLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ItemsLabel.Location = New System.Drawing.Point(39, 27)
        Me.ItemsLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ItemsLabel.Name = "ItemsLabel"
        Me.ItemsLabel.Size = New System.Drawing.Size(67, 19)
        Me.ItemsLabel.TabIndex = 2
        Me.ItemsLabel.Text = ""
        Me.ItemsLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.CompanyLabel.Location = New System.Drawing.Point(39, 3)
        Me.CompanyLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CompanyLabel.Name = "CompanyLabel"
        Me.CompanyLabel.Size = New System.Drawing.Size(67, 19)
        Me.CompanyLabel.TabIndex = 0
        Me.CompanyLabel.Text = ""
        Me.CompanyLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.AcceptButton = Me.ConsultButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.EmptyMessageLabel)
        Me.Controls.Add(Me.ResultGrid)
        Me.Controls.Add(Me.OrderCombo)
        Me.Controls.Add(Me.StatusCombo)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.LookupButton)
        Me.Controls.Add(Me.DescriptionTextBox)
        Me.Controls.Add(Me.CompanyCombo)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.ItemsList)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.CategoryLabel)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.CodeLink)
        Me.Controls.Add(Me.DatePeriodLabel)
        Me.Controls.Add(Me.ItemsLabel)
        Me.Controls.Add(Me.CompanyLabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "ReportSearchForm2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Public HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents OrderCombo As System.Windows.Forms.ComboBox
    Friend WithEvents StatusCombo As System.Windows.Forms.ComboBox
    Friend WithEvents CodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents LookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DescriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CompanyCombo As System.Windows.Forms.ComboBox
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents DescriptionColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ItemsList As NORRARA.Visual.ListView
    Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents EmptyMessageLabel As System.Windows.Forms.Label
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents ConsultButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents CategoryLabel As System.Windows.Forms.Label
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLink As NORRARA.Visual.LinkLabel
    Friend WithEvents DatePeriodLabel As System.Windows.Forms.Label
    Friend WithEvents ItemsLabel As System.Windows.Forms.Label
    Friend WithEvents CompanyLabel As System.Windows.Forms.Label

End Class
