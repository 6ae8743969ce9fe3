<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordSearchForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordSearchForm))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.StateCombo = New System.Windows.Forms.ComboBox()
        Me.DescriptionBox = New System.Windows.Forms.TextBox()
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CodeTextBox = New NORRARA.Visual.TextBox()
        Me.UpperTextBox = New NORRARA.Visual.TextBox()
        Me.LowerTextBox = New NORRARA.Visual.TextBox()
        Me.CompanyCombo = New System.Windows.Forms.ComboBox()
        Me.NameTextBox = New System.Windows.Forms.TextBox()
        Me.ResultList = New NORRARA.Visual.ListView()
        Me.DescriptionColumn = New System.Windows.Forms.ColumnHeader()
        Me.RecordGrid = New NORRARA.Visual.FlexGrid()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.StateLabel = New System.Windows.Forms.Label()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.LookupLink = New NORRARA.Visual.LinkLabel()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CompanyLabel = New System.Windows.Forms.Label()
        Me.NameLabel = New System.Windows.Forms.Label()
        CType(Me.RecordGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ViewButton
        '
        Me.ViewButton.Location = New System.Drawing.Point(563, 12)
        Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ViewButton.Name = "ViewButton"
        Me.ViewButton.TabIndex = 1
        '
        'StateCombo
        '
        Me.StateCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StateCombo.Location = New System.Drawing.Point(105, 155)
        Me.StateCombo.Name = "StateCombo"
        Me.StateCombo.Size = New System.Drawing.Size(166, 21)
        Me.StateCombo.TabIndex = 11
        '
        'DescriptionBox
        '
        Me.DescriptionBox.Location = New System.Drawing.Point(210, 133)
        Me.DescriptionBox.MaxLength = 0
        Me.DescriptionBox.Name = "DescriptionBox"
        Me.DescriptionBox.ReadOnly = True
        Me.DescriptionBox.Size = New System.Drawing.Size(223, 20)
        Me.DescriptionBox.TabIndex = 9
        Me.DescriptionBox.TabStop = False
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(189, 133)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = "QuickSearchButton"
        Me.QuickSearchButton.TabIndex = 8
        Me.QuickSearchButton.TabStop = False
        '
        'CodeTextBox
        '
        Me.CodeTextBox.CaracterEspecialPermitir = String.Empty
        Me.CodeTextBox.Location = New System.Drawing.Point(105, 133)
        Me.CodeTextBox.MaxLength = 10
        Me.CodeTextBox.Name = "CodeTextBox"
        Me.CodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeTextBox.TabIndex = 7
        Me.CodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'UpperTextBox
        '
        Me.UpperTextBox.CaracterEspecialPermitir = String.Empty
        Me.UpperTextBox.Location = New System.Drawing.Point(606, 112)
        Me.UpperTextBox.MaxLength = 20
        Me.UpperTextBox.Name = "UpperTextBox"
        Me.UpperTextBox.Size = New System.Drawing.Size(82, 20)
        Me.UpperTextBox.TabIndex = 14
        Me.UpperTextBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'LowerTextBox
        '
        Me.LowerTextBox.CaracterEspecialPermitir = String.Empty
        Me.LowerTextBox.Location = New System.Drawing.Point(522, 112)
        Me.LowerTextBox.MaxLength = 20
        Me.LowerTextBox.Name = "LowerTextBox"
        Me.LowerTextBox.Size = New System.Drawing.Size(82, 20)
        Me.LowerTextBox.TabIndex = 13
        Me.LowerTextBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'CompanyCombo
        '
        Me.CompanyCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CompanyCombo.Location = New System.Drawing.Point(105, 3)
        Me.CompanyCombo.Name = "CompanyCombo"
        Me.CompanyCombo.Size = New System.Drawing.Size(583, 21)
        Me.CompanyCombo.TabIndex = 1
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(105, 112)
        Me.NameTextBox.MaxLength = 40
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(328, 20)
        Me.NameTextBox.TabIndex = 5
        '
        'ResultList
        '
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.DescriptionColumn})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(105, 27)
        Me.ResultList.Name = "ResultList"
        Me.ResultList.Size = New System.Drawing.Size(583, 79)
        Me.ResultList.TabIndex = 3
        Me.ResultList.View = System.Windows.Forms.View.Details
        '
        'DescriptionColumn
        '
        Me.DescriptionColumn.Text = ""
        Me.DescriptionColumn.Width = 353
        '
        'RecordGrid
        '
        Me.RecordGrid.AllowMoveRows = False
        Me.RecordGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RecordGrid.Location = New System.Drawing.Point(6, 181)
        Me.RecordGrid.Name = "RecordGrid"
        Me.RecordGrid.ShowLineNumbers = True
        Me.RecordGrid.Size = New System.Drawing.Size(682, 246)
        Me.RecordGrid.TabIndex = 18
        '
        'MessageLabel
        '
        Me.MessageLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.MessageLabel.Font = New System.Drawing.Font("", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MessageLabel.ForeColor = System.Drawing.Color.Gray
        Me.MessageLabel.Location = New System.Drawing.Point(141, 289)
        Me.MessageLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.MessageLabel.Name = "MessageLabel"
        Me.MessageLabel.Size = New System.Drawing.Size(412, 31)
        Me.MessageLabel.TabIndex = 19
        Me.MessageLabel.Text = ""
        Me.MessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.ViewButton)
        Me.ButtonPanel.Controls.Add(Me.QueryButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.ButtonPanel.TabIndex = 20
        Me.ButtonPanel.TabStop = False
        '
        'QueryButton
        '
        Me.QueryButton.Location = New System.Drawing.Point(499, 12)
        Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.QueryButton.Name = "QueryButton"
        Me.QueryButton.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(627, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.TabIndex = 2
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.StartDatePicker.Location = New System.Drawing.Point(522, 133)
        Me.StartDatePicker.Name = "StartDatePicker"
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 16
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.EndDatePicker.Location = New System.Drawing.Point(606, 133)
        Me.EndDatePicker.Name = "EndDatePicker"
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 17
        '
        'StateLabel
        '
        Me.StateLabel.Location = New System.Drawing.Point(9, 155)
        Me.StateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StateLabel.Name = "StateLabel"
        Me.StateLabel.Size = New System.Drawing.Size(91, 19)
        Me.StateLabel.TabIndex = 10
        Me.StateLabel.Text = ""
        Me.StateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DateLabel
        '
        Me.DateLabel.Location = New System.Drawing.Point(429, 134)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateLabel.Name = "DateLabel"
        Me.DateLabel.Size = New System.Drawing.Size(91, 19)
        Me.DateLabel.TabIndex = 15
        Me.DateLabel.Text = ""
        Me.DateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LookupLink
        '
        Me.LookupLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LookupLink.Location = New System.Drawing.Point(18, 133)
        Me.LookupLink.Margin = New System.Windows.Forms.Padding(0)
        Me.LookupLink.Name = "LookupLink"
        Me.LookupLink.Size = New System.Drawing.Size(82, 19)
        Me.LookupLink.TabIndex = 6
        Me.LookupLink.Text = ""
        Me.LookupLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.Location = New System.Drawing.Point(422, 113)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = "CodeLabel"
        Me.CodeLabel.Size = New System.Drawing.Size(97, 19)
        Me.CodeLabel.TabIndex = 12
        Me.CodeLabel.Text = ""
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(33, 27)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 19)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = ""
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CompanyLabel
        '
        Me.CompanyLabel.Location = New System.Drawing.Point(33, 3)
        Me.CompanyLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CompanyLabel.Name = "CompanyLabel"
        Me.CompanyLabel.Size = New System.Drawing.Size(67, 19)
        Me.CompanyLabel.TabIndex = 0
        Me.CompanyLabel.Text = ""
        Me.CompanyLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NameLabel
        '
        Me.NameLabel.Location = New System.Drawing.Point(27, 112)
        Me.NameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NameLabel.Name = "NameLabel"
        Me.NameLabel.Size = New System.Drawing.Size(73, 19)
        Me.NameLabel.TabIndex = 4
        Me.NameLabel.Text = ""
        Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordSearchForm
        '
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.MessageLabel)
        Me.Controls.Add(Me.RecordGrid)
        Me.Controls.Add(Me.StateCombo)
        Me.Controls.Add(Me.DescriptionBox)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.UpperTextBox)
        Me.Controls.Add(Me.LowerTextBox)
        Me.Controls.Add(Me.CompanyCombo)
        Me.Controls.Add(Me.NameTextBox)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.StateLabel)
        Me.Controls.Add(Me.DateLabel)
        Me.Controls.Add(Me.LookupLink)
        Me.Controls.Add(Me.CodeLabel)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.CompanyLabel)
        Me.Controls.Add(Me.NameLabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "RecordSearchForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.RecordGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents StateCombo As System.Windows.Forms.ComboBox
    Friend WithEvents DescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents UpperTextBox As NORRARA.Visual.TextBox
    Friend WithEvents LowerTextBox As NORRARA.Visual.TextBox
    Friend WithEvents CompanyCombo As System.Windows.Forms.ComboBox
    Friend WithEvents NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DescriptionColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents RecordGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents StateLabel As System.Windows.Forms.Label
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents LookupLink As NORRARA.Visual.LinkLabel
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CompanyLabel As System.Windows.Forms.Label
    Friend WithEvents NameLabel As System.Windows.Forms.Label
End Class
