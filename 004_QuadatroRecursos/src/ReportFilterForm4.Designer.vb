<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportFilterForm4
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

    Public HintToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ProductLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ProductNameBox As System.Windows.Forms.TextBox
    Friend WithEvents FilterTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents CodeBox As NORRARA.Visual.TextBox
    Friend WithEvents CodeLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeNameBox As System.Windows.Forms.TextBox
    Friend WithEvents PeriodCombo As System.Windows.Forms.ComboBox
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents DescriptionColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents DataGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents EmptyMessageLabel As System.Windows.Forms.Label
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ActionPanel As System.Windows.Forms.GroupBox
    Friend WithEvents CompareEndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents CompareStartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ProductCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents QuantityBox As NORRARA.Visual.TextBox
    Friend WithEvents ValueBox As NORRARA.Visual.TextBox
    Friend WithEvents ValueLabel As System.Windows.Forms.Label
    Friend WithEvents DocumentLink As NORRARA.Visual.LinkLabel
    Friend WithEvents CompareEndDateLabel As System.Windows.Forms.Label
    Friend WithEvents ComparePeriodLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLink As NORRARA.Visual.LinkLabel
    Friend WithEvents EndDateLabel As System.Windows.Forms.Label
    Friend WithEvents ResultLabel As System.Windows.Forms.Label
    Friend WithEvents StatusLabel As System.Windows.Forms.Label

    'OBSERVAÇÃO: O procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportFilterForm4))
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.PreviewButton = New NORRARA.Visual.ButtonVisualizar
        Me.ComparePeriodLabel = New System.Windows.Forms.Label
        Me.ProductLookupButton = New NORRARA.Visual.ButtonPesqRapida
        Me.ProductNameBox = New System.Windows.Forms.TextBox
        Me.FilterTypeCombo = New System.Windows.Forms.ComboBox
        Me.CodeBox = New NORRARA.Visual.TextBox
        Me.CodeLookupButton = New NORRARA.Visual.ButtonPesqRapida
        Me.CodeNameBox = New System.Windows.Forms.TextBox
        Me.PeriodCombo = New System.Windows.Forms.ComboBox
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker
        Me.ResultList = New NORRARA.Visual.ListView
        Me.DescriptionColumn = New System.Windows.Forms.ColumnHeader
        Me.DataGrid = New NORRARA.Visual.FlexGrid
        Me.EmptyMessageLabel = New System.Windows.Forms.Label
        Me.ActionPanel = New System.Windows.Forms.GroupBox
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar
        Me.CloseButton = New NORRARA.Visual.ButtonFechar
        Me.CompareEndDatePicker = New System.Windows.Forms.DateTimePicker
        Me.CompareStartDatePicker = New System.Windows.Forms.DateTimePicker
        Me.ProductCodeBox = New NORRARA.Visual.TextBox
        Me.QuantityBox = New NORRARA.Visual.TextBox
        Me.ValueBox = New NORRARA.Visual.TextBox
        Me.ValueLabel = New System.Windows.Forms.Label
        Me.DocumentLink = New NORRARA.Visual.LinkLabel
        Me.CompareEndDateLabel = New System.Windows.Forms.Label
        Me.CodeLink = New NORRARA.Visual.LinkLabel
        Me.EndDateLabel = New System.Windows.Forms.Label
        Me.ResultLabel = New System.Windows.Forms.Label
        Me.StatusLabel = New System.Windows.Forms.Label
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ActionPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'PreviewButton
        '
        Me.PreviewButton.Location = New System.Drawing.Point(566, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.PreviewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.PreviewButton.Name = "PreviewButton"
        Me.PreviewButton.TabIndex = 1
        '
        'ComparePeriodLabel
        '
        Me.ComparePeriodLabel.Location = New System.Drawing.Point(3, 157)
        Me.ComparePeriodLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ComparePeriodLabel.Name = "ComparePeriodLabel"
        Me.ComparePeriodLabel.Size = New System.Drawing.Size(97, 19)
        Me.ComparePeriodLabel.TabIndex = 12
        Me.ComparePeriodLabel.Text = "Tipo da Situação"
        Me.ComparePeriodLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HintToolTip.SetToolTip(Me.ComparePeriodLabel, "Contrato / Requisição")
        '
        'ProductLookupButton
        '
        Me.ProductLookupButton.Location = New System.Drawing.Point(209, 133)
        Me.ProductLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ProductLookupButton.Name = "ProductLookupButton"
        Me.ProductLookupButton.TabIndex = 10
        Me.ProductLookupButton.TabStop = False
        '
        'ProductNameBox
        '
        Me.ProductNameBox.Location = New System.Drawing.Point(231, 133)
        Me.ProductNameBox.MaxLength = 0
        Me.ProductNameBox.Name = "ProductNameBox"
        Me.ProductNameBox.ReadOnly = True
        Me.ProductNameBox.Size = New System.Drawing.Size(202, 20)
        Me.ProductNameBox.TabIndex = 11
        Me.ProductNameBox.TabStop = False
        '
        'FilterTypeCombo
        '
        Me.FilterTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FilterTypeCombo.Location = New System.Drawing.Point(105, 154)
        Me.FilterTypeCombo.Name = "FilterTypeCombo"
        Me.FilterTypeCombo.Size = New System.Drawing.Size(259, 21)
        Me.FilterTypeCombo.TabIndex = 13
        '
        'CodeBox
        '
        Me.CodeBox.CaracterEspecialPermitir = String.Empty
        Me.CodeBox.Location = New System.Drawing.Point(105, 112)
        Me.CodeBox.MaxLength = 10
        Me.CodeBox.Name = "CodeBox"
        Me.CodeBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeBox.TabIndex = 5
        Me.CodeBox.TipoDados = NORRARA.Visual.TiposDados.tdNumero
        '
        'CodeLookupButton
        '
        Me.CodeLookupButton.Location = New System.Drawing.Point(188, 111)
        Me.CodeLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLookupButton.Name = "CodeLookupButton"
        Me.CodeLookupButton.TabIndex = 6
        Me.CodeLookupButton.TabStop = False
        '
        'CodeNameBox
        '
        Me.CodeNameBox.Location = New System.Drawing.Point(210, 112)
        Me.CodeNameBox.MaxLength = 0
        Me.CodeNameBox.Name = "CodeNameBox"
        Me.CodeNameBox.ReadOnly = True
        Me.CodeNameBox.Size = New System.Drawing.Size(223, 20)
        Me.CodeNameBox.TabIndex = 7
        Me.CodeNameBox.TabStop = False
        '
        'PeriodCombo
        '
        Me.PeriodCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PeriodCombo.Location = New System.Drawing.Point(105, 3)
        Me.PeriodCombo.Name = "PeriodCombo"
        Me.PeriodCombo.Size = New System.Drawing.Size(585, 21)
        Me.PeriodCombo.TabIndex = 1
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDatePicker.Location = New System.Drawing.Point(609, 112)
        Me.EndDatePicker.Name = "EndDatePicker"
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 16
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDatePicker.Location = New System.Drawing.Point(525, 112)
        Me.StartDatePicker.Name = "StartDatePicker"
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 15
        '
        'ResultList
        '
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.DescriptionColumn})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(105, 27)
        Me.ResultList.Name = "ResultList"
        Me.ResultList.Size = New System.Drawing.Size(585, 79)
        Me.ResultList.TabIndex = 3
        Me.ResultList.View = System.Windows.Forms.View.Details
        '
        'DescriptionColumn
        '
        Me.DescriptionColumn.Text = "Item"
        Me.DescriptionColumn.Width = 353
        '
        'DataGrid
        '
        Me.DataGrid.AllowMoveRows = False
        Me.DataGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGrid.Location = New System.Drawing.Point(6, 181)
        Me.DataGrid.Name = "DataGrid"
        Me.DataGrid.ShowLineNumbers = True
        Me.DataGrid.Size = New System.Drawing.Size(685, 247)
        Me.DataGrid.TabIndex = 23
        '
        'EmptyMessageLabel
        '
        Me.EmptyMessageLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyMessageLabel.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyMessageLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.EmptyMessageLabel.Location = New System.Drawing.Point(142, 289)
        Me.EmptyMessageLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyMessageLabel.Name = "EmptyMessageLabel"
        Me.EmptyMessageLabel.Size = New System.Drawing.Size(412, 31)
        Me.EmptyMessageLabel.TabIndex = 24
        Me.EmptyMessageLabel.Text = "Consulta · ainda não realizada"
        Me.EmptyMessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ActionPanel
        '
        Me.ActionPanel.Controls.Add(Me.PreviewButton)
        Me.ActionPanel.Controls.Add(Me.QueryButton)
        Me.ActionPanel.Controls.Add(Me.CloseButton)
        Me.ActionPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ActionPanel.Location = New System.Drawing.Point(0, 433)
        Me.ActionPanel.Name = "ActionPanel"
        Me.ActionPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ActionPanel.Size = New System.Drawing.Size(694, 42)
        Me.ActionPanel.TabIndex = 25
        Me.ActionPanel.TabStop = False
        '
        'QueryButton
        '
        Me.QueryButton.Location = New System.Drawing.Point(502, 12)
        Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.QueryButton.Name = "QueryButton"
        Me.QueryButton.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(630, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.TabIndex = 2
        '
        'CompareEndDatePicker
        '
        Me.CompareEndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.CompareEndDatePicker.Location = New System.Drawing.Point(609, 133)
        Me.CompareEndDatePicker.Name = "CompareEndDatePicker"
        Me.CompareEndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.CompareEndDatePicker.TabIndex = 19
        '
        'CompareStartDatePicker
        '
        Me.CompareStartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.CompareStartDatePicker.Location = New System.Drawing.Point(525, 133)
        Me.CompareStartDatePicker.Name = "CompareStartDatePicker"
        Me.CompareStartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.CompareStartDatePicker.TabIndex = 18
        '
        'ProductCodeBox
        '
        Me.ProductCodeBox.CaracterEspecialPermitir = String.Empty
        Me.ProductCodeBox.Location = New System.Drawing.Point(105, 133)
        Me.ProductCodeBox.MaxLength = 13
        Me.ProductCodeBox.Name = "ProductCodeBox"
        Me.ProductCodeBox.Size = New System.Drawing.Size(103, 20)
        Me.ProductCodeBox.TabIndex = 9
        Me.ProductCodeBox.TipoDados = NORRARA.Visual.TiposDados.tdNumero
        '
        'QuantityBox
        '
        Me.QuantityBox.CaracterEspecialPermitir = String.Empty
        Me.QuantityBox.Location = New System.Drawing.Point(525, 154)
        Me.QuantityBox.MaxLength = 13
        Me.QuantityBox.Name = "QuantityBox"
        Me.QuantityBox.Size = New System.Drawing.Size(82, 20)
        Me.QuantityBox.TabIndex = 21
        Me.QuantityBox.TipoDados = NORRARA.Visual.TiposDados.tdNumero
        '
        'ValueBox
        '
        Me.ValueBox.CaracterEspecialPermitir = String.Empty
        Me.ValueBox.Location = New System.Drawing.Point(609, 154)
        Me.ValueBox.MaxLength = 13
        Me.ValueBox.Name = "ValueBox"
        Me.ValueBox.Size = New System.Drawing.Size(82, 20)
        Me.ValueBox.TabIndex = 22
        Me.ValueBox.TipoDados = NORRARA.Visual.TiposDados.tdNumero
        '
        'ValueLabel
        '
        Me.ValueLabel.Location = New System.Drawing.Point(369, 157)
        Me.ValueLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ValueLabel.Name = "ValueLabel"
        Me.ValueLabel.Size = New System.Drawing.Size(151, 13)
        Me.ValueLabel.TabIndex = 20
        Me.ValueLabel.Text = "Número do Contrato"
        Me.ValueLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DocumentLink
        '
        Me.DocumentLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DocumentLink.Location = New System.Drawing.Point(-39, 133)
        Me.DocumentLink.Margin = New System.Windows.Forms.Padding(0)
        Me.DocumentLink.Name = "DocumentLink"
        Me.DocumentLink.Size = New System.Drawing.Size(139, 19)
        Me.DocumentLink.TabIndex = 8
        Me.DocumentLink.Text = "Número do Colaborador"
        Me.DocumentLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CompareEndDateLabel
        '
        Me.CompareEndDateLabel.Location = New System.Drawing.Point(423, 133)
        Me.CompareEndDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CompareEndDateLabel.Name = "CompareEndDateLabel"
        Me.CompareEndDateLabel.Size = New System.Drawing.Size(97, 19)
        Me.CompareEndDateLabel.TabIndex = 17
        Me.CompareEndDateLabel.Text = "Período Final"
        Me.CompareEndDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLink
        '
        Me.CodeLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CodeLink.Location = New System.Drawing.Point(33, 112)
        Me.CodeLink.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLink.Name = "CodeLink"
        Me.CodeLink.Size = New System.Drawing.Size(67, 19)
        Me.CodeLink.TabIndex = 4
        Me.CodeLink.Text = "Centro Custo"
        Me.CodeLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EndDateLabel
        '
        Me.EndDateLabel.Location = New System.Drawing.Point(423, 112)
        Me.EndDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EndDateLabel.Name = "EndDateLabel"
        Me.EndDateLabel.Size = New System.Drawing.Size(97, 19)
        Me.EndDateLabel.TabIndex = 14
        Me.EndDateLabel.Text = "Período Inicial"
        Me.EndDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ResultLabel
        '
        Me.ResultLabel.Location = New System.Drawing.Point(42, 27)
        Me.ResultLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ResultLabel.Name = "ResultLabel"
        Me.ResultLabel.Size = New System.Drawing.Size(58, 19)
        Me.ResultLabel.TabIndex = 2
        Me.ResultLabel.Text = "Situação"
        Me.ResultLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StatusLabel
        '
        Me.StatusLabel.Location = New System.Drawing.Point(33, 3)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(67, 19)
        Me.StatusLabel.TabIndex = 0
        Me.StatusLabel.Text = "Processos"
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportFilterForm4
        '
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.EmptyMessageLabel)
        Me.Controls.Add(Me.DataGrid)
        Me.Controls.Add(Me.ProductLookupButton)
        Me.Controls.Add(Me.ProductNameBox)
        Me.Controls.Add(Me.FilterTypeCombo)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.CodeLookupButton)
        Me.Controls.Add(Me.CodeNameBox)
        Me.Controls.Add(Me.PeriodCombo)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.ActionPanel)
        Me.Controls.Add(Me.CompareEndDatePicker)
        Me.Controls.Add(Me.CompareStartDatePicker)
        Me.Controls.Add(Me.ProductCodeBox)
        Me.Controls.Add(Me.QuantityBox)
        Me.Controls.Add(Me.ValueBox)
        Me.Controls.Add(Me.ValueLabel)
        Me.Controls.Add(Me.DocumentLink)
        Me.Controls.Add(Me.CompareEndDateLabel)
        Me.Controls.Add(Me.ComparePeriodLabel)
        Me.Controls.Add(Me.CodeLink)
        Me.Controls.Add(Me.EndDateLabel)
        Me.Controls.Add(Me.ResultLabel)
        Me.Controls.Add(Me.StatusLabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "ReportFilterForm4"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Requisições: Consumo vs. Processos - Paulo Exemplo @ 2012"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ActionPanel.ResumeLayout(False)
        Me.ActionPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
