<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordSearchForm2
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal e As Boolean)
        If e AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(e)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip As System.Windows.Forms.ToolTip

    Public WithEvents CompanyCodeTextBox As NORRARA.Visual.WinForms.TextBox
    Public WithEvents TypeComboBox As System.Windows.Forms.ComboBox
    Public WithEvents SearchTextBox As System.Windows.Forms.TextBox
    Public WithEvents MachineComboBox As System.Windows.Forms.ComboBox
    Public WithEvents FilterTextBox As System.Windows.Forms.TextBox
    Public WithEvents ResultGrid As NORRARA.Visual.WinForms.Grid.FlexGrid
    Public WithEvents CloseButton As NORRARA.Visual.WinForms.ButtonFechar
    Public WithEvents SearchButton As NORRARA.Visual.WinForms.ButtonPesquisar
    Public WithEvents DeleteButton As NORRARA.Visual.WinForms.ButtonExcluir
    Public WithEvents ButtonsGroupBox As System.Windows.Forms.GroupBox
    Public WithEvents ToDatePicker As System.Windows.Forms.DateTimePicker
    Public WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Public WithEvents CompanyCodeLabel As System.Windows.Forms.Label
    Public WithEvents UserLabel As System.Windows.Forms.Label
    Public WithEvents MachineLabel As System.Windows.Forms.Label
    Public WithEvents PeriodEndLabel As System.Windows.Forms.Label
    Public WithEvents PeriodStartLabel As System.Windows.Forms.Label
    Public WithEvents FilterLabel As System.Windows.Forms.Label
    Public WithEvents EventLabel As System.Windows.Forms.Label
    Public WithEvents CountLabel As System.Windows.Forms.Label

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim cellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim cellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordSearchForm2))
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SearchButton = New NORRARA.Visual.WinForms.ButtonPesquisar()
        Me.CompanyCodeTextBox = New NORRARA.Visual.WinForms.TextBox()
        Me.TypeComboBox = New System.Windows.Forms.ComboBox()
        Me.SearchTextBox = New System.Windows.Forms.TextBox()
        Me.MachineComboBox = New System.Windows.Forms.ComboBox()
        Me.FilterTextBox = New System.Windows.Forms.TextBox()
        Me.ResultGrid = New NORRARA.Visual.WinForms.Grid.FlexGrid()
        Me.ButtonsGroupBox = New System.Windows.Forms.GroupBox()
        Me.CountLabel = New System.Windows.Forms.Label()
        Me.CloseButton = New NORRARA.Visual.WinForms.ButtonFechar()
        Me.DeleteButton = New NORRARA.Visual.WinForms.ButtonExcluir()
        Me.ToDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.CompanyCodeLabel = New System.Windows.Forms.Label()
        Me.UserLabel = New System.Windows.Forms.Label()
        Me.MachineLabel = New System.Windows.Forms.Label()
        Me.PeriodEndLabel = New System.Windows.Forms.Label()
        Me.PeriodStartLabel = New System.Windows.Forms.Label()
        Me.FilterLabel = New System.Windows.Forms.Label()
        Me.EventLabel = New System.Windows.Forms.Label()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonsGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'SearchButton
        '
        Me.SearchButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchButton.AutoSize = True
        Me.SearchButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SearchButton.BackColor = System.Drawing.SystemColors.Control
        Me.SearchButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.SearchButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SearchButton.Location = New System.Drawing.Point(500, 12)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SearchButton.Name = "SearchButton"
        Me.SearchButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SearchButton.Size = New System.Drawing.Size(63, 24)
        Me.SearchButton.TabIndex = 1
        Me.SearchButton.Text = "Pesquisar"
        Me.ToolTip.SetToolTip(Me.SearchButton, "Clique para pesquisar com os critérios acima definidos")
        Me.SearchButton.UseVisualStyleBackColor = False
        '
        'CompanyCodeTextBox
        '
        Me.CompanyCodeTextBox.CaracterEspecialPermitir = String.Empty
        Me.CompanyCodeTextBox.Location = New System.Drawing.Point(420, 55)
        Me.CompanyCodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CompanyCodeTextBox.MaxLength = 4
        Me.CompanyCodeTextBox.Name = "CompanyCodeTextBox"
        Me.CompanyCodeTextBox.Size = New System.Drawing.Size(58, 20)
        Me.CompanyCodeTextBox.TabIndex = 14
        Me.CompanyCodeTextBox.TipoDados = NORRARA.Visual.WinForms.TiposDadosForms.Numerico
        '
        'TypeComboBox
        '
        Me.TypeComboBox.BackColor = System.Drawing.SystemColors.Window
        Me.TypeComboBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.TypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeComboBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TypeComboBox.Location = New System.Drawing.Point(420, 32)
        Me.TypeComboBox.Margin = New System.Windows.Forms.Padding(1)
        Me.TypeComboBox.Name = "TypeComboBox"
        Me.TypeComboBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TypeComboBox.Size = New System.Drawing.Size(201, 21)
        Me.TypeComboBox.TabIndex = 12
        '
        'SearchTextBox
        '
        Me.SearchTextBox.AcceptsReturn = True
        Me.SearchTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.SearchTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SearchTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SearchTextBox.Location = New System.Drawing.Point(420, 10)
        Me.SearchTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SearchTextBox.MaxLength = 254
        Me.SearchTextBox.Name = "SearchTextBox"
        Me.SearchTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SearchTextBox.Size = New System.Drawing.Size(201, 20)
        Me.SearchTextBox.TabIndex = 10
        '
        'MachineComboBox
        '
        Me.MachineComboBox.BackColor = System.Drawing.SystemColors.Window
        Me.MachineComboBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.MachineComboBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MachineComboBox.Location = New System.Drawing.Point(93, 32)
        Me.MachineComboBox.Margin = New System.Windows.Forms.Padding(1)
        Me.MachineComboBox.Name = "MachineComboBox"
        Me.MachineComboBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MachineComboBox.Size = New System.Drawing.Size(202, 21)
        Me.MachineComboBox.TabIndex = 5
        '
        'FilterTextBox
        '
        Me.FilterTextBox.AcceptsReturn = True
        Me.FilterTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.FilterTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FilterTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FilterTextBox.Location = New System.Drawing.Point(93, 10)
        Me.FilterTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FilterTextBox.MaxLength = 254
        Me.FilterTextBox.Name = "FilterTextBox"
        Me.FilterTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FilterTextBox.Size = New System.Drawing.Size(202, 20)
        Me.FilterTextBox.TabIndex = 3
        '
        'ResultGrid
        '
        Me.ResultGrid.AllowMoveRows = False
        Me.ResultGrid.AllowSortColumns = False
        Me.ResultGrid.AllowUserToResizeRows = False
        Me.ResultGrid.AlternateBackColor1 = System.Drawing.SystemColors.Window
        Me.ResultGrid.AlternateBackColor2 = System.Drawing.Color.Empty
        Me.ResultGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.ResultGrid.BackgroundColor = System.Drawing.Color.White
        Me.ResultGrid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.ResultGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.ResultGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        cellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        cellStyle31.BackColor = System.Drawing.SystemColors.Window
        cellStyle31.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cellStyle31.ForeColor = System.Drawing.SystemColors.ControlText
        cellStyle31.SelectionBackColor = System.Drawing.Color.LightGray
        cellStyle31.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        cellStyle31.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ResultGrid.DefaultCellStyle = cellStyle31
        Me.ResultGrid.GridColor = System.Drawing.SystemColors.ControlLight
        Me.ResultGrid.Location = New System.Drawing.Point(6, 98)
        Me.ResultGrid.LockChangeEvent = False
        Me.ResultGrid.MultiSelect = False
        Me.ResultGrid.Name = "ResultGrid"
        Me.ResultGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        cellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        cellStyle32.BackColor = System.Drawing.SystemColors.Control
        cellStyle32.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cellStyle32.ForeColor = System.Drawing.SystemColors.GrayText
        cellStyle32.SelectionBackColor = System.Drawing.SystemColors.Highlight
        cellStyle32.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        cellStyle32.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ResultGrid.RowHeadersDefaultCellStyle = cellStyle32
        Me.ResultGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.ResultGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.ResultGrid.ShowLineNumbers = True
        Me.ResultGrid.Size = New System.Drawing.Size(620, 300)
        Me.ResultGrid.StandardTab = True
        Me.ResultGrid.TabIndex = 16
        '
        'ButtonsGroupBox
        '
        Me.ButtonsGroupBox.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonsGroupBox.Controls.Add(Me.CountLabel)
        Me.ButtonsGroupBox.Controls.Add(Me.SearchButton)
        Me.ButtonsGroupBox.Controls.Add(Me.CloseButton)
        Me.ButtonsGroupBox.Controls.Add(Me.DeleteButton)
        Me.ButtonsGroupBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonsGroupBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonsGroupBox.Location = New System.Drawing.Point(0, 400)
        Me.ButtonsGroupBox.Name = "ButtonsGroupBox"
        Me.ButtonsGroupBox.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonsGroupBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonsGroupBox.Size = New System.Drawing.Size(631, 42)
        Me.ButtonsGroupBox.TabIndex = 17
        Me.ButtonsGroupBox.TabStop = False
        '
        'CountLabel
        '
        Me.CountLabel.AutoSize = True
        Me.CountLabel.Location = New System.Drawing.Point(12, 18)
        Me.CountLabel.Name = "CountLabel"
        Me.CountLabel.Size = New System.Drawing.Size(0, 13)
        Me.CountLabel.TabIndex = 3
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.AutoSize = True
        Me.CloseButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CloseButton.BackColor = System.Drawing.SystemColors.Control
        Me.CloseButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CloseButton.Location = New System.Drawing.Point(566, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CloseButton.Size = New System.Drawing.Size(60, 24)
        Me.CloseButton.TabIndex = 2
        Me.CloseButton.Text = "F&echar"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'DeleteButton
        '
        Me.DeleteButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DeleteButton.AutoSize = True
        Me.DeleteButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.DeleteButton.BackColor = System.Drawing.SystemColors.Control
        Me.DeleteButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.DeleteButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DeleteButton.Location = New System.Drawing.Point(428, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DeleteButton.Size = New System.Drawing.Size(60, 24)
        Me.DeleteButton.TabIndex = 0
        Me.DeleteButton.Text = "&Excluir"
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'ToDatePicker
        '
        Me.ToDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.ToDatePicker.Location = New System.Drawing.Point(177, 55)
        Me.ToDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.ToDatePicker.Name = "ToDatePicker"
        Me.ToDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.ToDatePicker.TabIndex = 8
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDatePicker.Location = New System.Drawing.Point(93, 55)
        Me.EndDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.EndDatePicker.Name = "EndDatePicker"
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 7
        '
        'CompanyCodeLabel
        '
        Me.CompanyCodeLabel.AutoSize = True
        Me.CompanyCodeLabel.BackColor = System.Drawing.SystemColors.Control
        Me.CompanyCodeLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CompanyCodeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CompanyCodeLabel.Location = New System.Drawing.Point(323, 58)
        Me.CompanyCodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CompanyCodeLabel.Name = "CompanyCodeLabel"
        Me.CompanyCodeLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CompanyCodeLabel.Size = New System.Drawing.Size(96, 13)
        Me.CompanyCodeLabel.TabIndex = 13
        Me.CompanyCodeLabel.Text = "Código Empresa"
        Me.CompanyCodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'UserLabel
        '
        Me.UserLabel.AutoSize = True
        Me.UserLabel.BackColor = System.Drawing.SystemColors.Control
        Me.UserLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.UserLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UserLabel.Location = New System.Drawing.Point(355, 35)
        Me.UserLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.UserLabel.Name = "UserLabel"
        Me.UserLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UserLabel.Size = New System.Drawing.Size(64, 13)
        Me.UserLabel.TabIndex = 11
        Me.UserLabel.Text = "Cod Empresa"
        Me.UserLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MachineLabel
        '
        Me.MachineLabel.AutoSize = True
        Me.MachineLabel.BackColor = System.Drawing.SystemColors.Control
        Me.MachineLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.MachineLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MachineLabel.Location = New System.Drawing.Point(9, 58)
        Me.MachineLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.MachineLabel.Name = "MachineLabel"
        Me.MachineLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MachineLabel.Size = New System.Drawing.Size(83, 13)
        Me.MachineLabel.TabIndex = 6
        Me.MachineLabel.Text = "Data Alteração:"
        Me.MachineLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PeriodEndLabel
        '
        Me.PeriodEndLabel.AutoSize = True
        Me.PeriodEndLabel.BackColor = System.Drawing.SystemColors.Control
        Me.PeriodEndLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.PeriodEndLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PeriodEndLabel.Location = New System.Drawing.Point(349, 13)
        Me.PeriodEndLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodEndLabel.Name = "PeriodEndLabel"
        Me.PeriodEndLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PeriodEndLabel.Size = New System.Drawing.Size(70, 13)
        Me.PeriodEndLabel.TabIndex = 9
        Me.PeriodEndLabel.Text = ResourceStrings.Lookup(735060022)
        Me.PeriodEndLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PeriodStartLabel
        '
        Me.PeriodStartLabel.AutoSize = True
        Me.PeriodStartLabel.BackColor = System.Drawing.SystemColors.Control
        Me.PeriodStartLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.PeriodStartLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PeriodStartLabel.Location = New System.Drawing.Point(52, 35)
        Me.PeriodStartLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodStartLabel.Name = "PeriodStartLabel"
        Me.PeriodStartLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PeriodStartLabel.Size = New System.Drawing.Size(40, 13)
        Me.PeriodStartLabel.TabIndex = 4
        Me.PeriodStartLabel.Text = ResourceStrings.Lookup(735075927)
        Me.PeriodStartLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FilterLabel
        '
        Me.FilterLabel.AutoSize = True
        Me.FilterLabel.BackColor = System.Drawing.SystemColors.Control
        Me.FilterLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.FilterLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FilterLabel.Location = New System.Drawing.Point(44, 13)
        Me.FilterLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterLabel.Name = "FilterLabel"
        Me.FilterLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FilterLabel.Size = New System.Drawing.Size(48, 13)
        Me.FilterLabel.TabIndex = 2
        Me.FilterLabel.Text = "Usuário:"
        Me.FilterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EventLabel
        '
        Me.EventLabel.AutoSize = True
        Me.EventLabel.BackColor = System.Drawing.SystemColors.Control
        Me.EventLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.EventLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EventLabel.Location = New System.Drawing.Point(9, 82)
        Me.EventLabel.Margin = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.EventLabel.Name = "EventLabel"
        Me.EventLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EventLabel.Size = New System.Drawing.Size(100, 13)
        Me.EventLabel.TabIndex = 15
        Me.EventLabel.Text = "PESQUISA-RESULTADO"
        '
        'RecordSearchForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(631, 442)
        Me.Controls.Add(Me.ButtonsGroupBox)
        Me.Controls.Add(Me.ResultGrid)
        Me.Controls.Add(Me.CompanyCodeTextBox)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.MachineComboBox)
        Me.Controls.Add(Me.ToDatePicker)
        Me.Controls.Add(Me.TypeComboBox)
        Me.Controls.Add(Me.CompanyCodeLabel)
        Me.Controls.Add(Me.UserLabel)
        Me.Controls.Add(Me.SearchTextBox)
        Me.Controls.Add(Me.FilterTextBox)
        Me.Controls.Add(Me.MachineLabel)
        Me.Controls.Add(Me.PeriodEndLabel)
        Me.Controls.Add(Me.PeriodStartLabel)
        Me.Controls.Add(Me.FilterLabel)
        Me.Controls.Add(Me.EventLabel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(647, 481)
        Me.Name = "RecordSearchForm2"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Apuração do Simples Nacional"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonsGroupBox.ResumeLayout(False)
        Me.ButtonsGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
