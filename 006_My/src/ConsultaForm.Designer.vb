<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConsultaForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConsultaForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ViewButton = New NORRARA.Visual.WinForms.ButtonVisualizar
        Me.ResultList = New NORRARA.Visual.WinForms.ListView
        Me.ResultColumn = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.FieldChecklist = New System.Windows.Forms.CheckedListBox
        Me.ListCaption = New System.Windows.Forms.Label
        Me.StatusCombo = New System.Windows.Forms.ComboBox
        Me.DocumentNameBox = New System.Windows.Forms.TextBox
        Me.DocumentLookupButton = New NORRARA.Visual.WinForms.ButtonPesqRapida
        Me.DocumentBox = New NORRARA.Visual.WinForms.TextBox
        Me.ClientCodeBox = New NORRARA.Visual.WinForms.TextBox
        Me.ClientLookupButton = New NORRARA.Visual.WinForms.ButtonPesqRapida
        Me.ClientNameBox = New System.Windows.Forms.TextBox
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker
        Me.ResultGrid = New NORRARA.Visual.WinForms.Grid.FlexGrid
        Me.EmptyStateLabel = New System.Windows.Forms.Label
        Me.FilterGroup = New System.Windows.Forms.GroupBox
        Me.SearchButton = New NORRARA.Visual.WinForms.ButtonConsultar
        Me.CloseButton = New NORRARA.Visual.WinForms.ButtonFechar
        Me.DocumentLinkLabel = New NORRARA.Visual.WinForms.LinkLabel
        Me.ClientLinkLabel = New NORRARA.Visual.WinForms.LinkLabel
        Me.StatusCaption = New System.Windows.Forms.Label
        Me.PeriodCaption = New System.Windows.Forms.Label
        Me.PeriodCombo = New System.Windows.Forms.ComboBox
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FilterGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'ViewButton
        '
        Me.ViewButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ViewButton.AutoSize = True
        Me.ViewButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ViewButton.BackColor = System.Drawing.SystemColors.Control
        Me.ViewButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.ViewButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ViewButton.Location = New System.Drawing.Point(564, 12)
        Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ViewButton.Name = "ButtonCancelar_Grid"
        Me.ViewButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ViewButton.Size = New System.Drawing.Size(61, 24)
        Me.ViewButton.TabIndex = 1
        Me.ViewButton.Text = "&Cancelar"
        Me.HintToolTip.SetToolTip(Me.ViewButton, "Cancela a consulta da tela anterior ")
        Me.ViewButton.UseVisualStyleBackColor = False
        '
        'ResultList
        '
        Me.ResultList.BackColor = System.Drawing.SystemColors.Window
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ResultColumn})
        Me.ResultList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ResultList.FullRowSelect = True
        Me.ResultList.HideSelection = False
        Me.ResultList.Location = New System.Drawing.Point(102, 36)
        Me.ResultList.MultiSelect = False
        Me.ResultList.Name = "ListView1"
        Me.ResultList.Size = New System.Drawing.Size(586, 76)
        Me.ResultList.TabIndex = 3
        Me.ResultList.UseCompatibleStateImageBehavior = False
        Me.ResultList.View = System.Windows.Forms.View.Details
        '
        'ResultColumn
        '
        Me.ResultColumn.Text = "Selecione abaixo as fases do seu ciclo de vida"
        Me.ResultColumn.Width = 353
        '
        'FieldChecklist
        '
        Me.FieldChecklist.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FieldChecklist.BackColor = System.Drawing.SystemColors.Window
        Me.FieldChecklist.Cursor = System.Windows.Forms.Cursors.Default
        Me.FieldChecklist.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FieldChecklist.Location = New System.Drawing.Point(420, 131)
        Me.FieldChecklist.Name = "ListSituacao"
        Me.FieldChecklist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FieldChecklist.Size = New System.Drawing.Size(268, 139)
        Me.FieldChecklist.TabIndex = 20
        '
        'ListCaption
        '
        Me.ListCaption.AutoSize = True
        Me.ListCaption.BackColor = System.Drawing.SystemColors.Control
        Me.ListCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.ListCaption.Location = New System.Drawing.Point(417, 115)
        Me.ListCaption.Margin = New System.Windows.Forms.Padding(0)
        Me.ListCaption.Name = "Label3"
        Me.ListCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListCaption.Size = New System.Drawing.Size(41, 13)
        Me.ListCaption.TabIndex = 19
        Me.ListCaption.Text = "Situação:"
        '
        'StatusCombo
        '
        Me.StatusCombo.BackColor = System.Drawing.SystemColors.Window
        Me.StatusCombo.Cursor = System.Windows.Forms.Cursors.Default
        Me.StatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusCombo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.StatusCombo.Location = New System.Drawing.Point(102, 12)
        Me.StatusCombo.Name = "cmbTipoProposta"
        Me.StatusCombo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StatusCombo.Size = New System.Drawing.Size(586, 21)
        Me.StatusCombo.TabIndex = 1
        '
        'DocumentNameBox
        '
        Me.DocumentNameBox.AcceptsReturn = True
        Me.DocumentNameBox.BackColor = System.Drawing.SystemColors.Control
        Me.DocumentNameBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DocumentNameBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DocumentNameBox.Location = New System.Drawing.Point(228, 153)
        Me.DocumentNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DocumentNameBox.MaxLength = 0
        Me.DocumentNameBox.Name = "txtRepresentante"
        Me.DocumentNameBox.ReadOnly = True
        Me.DocumentNameBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DocumentNameBox.Size = New System.Drawing.Size(188, 20)
        Me.DocumentNameBox.TabIndex = 11
        Me.DocumentNameBox.TabStop = False
        '
        'DocumentLookupButton
        '
        Me.DocumentLookupButton.BackColor = System.Drawing.SystemColors.Control
        Me.DocumentLookupButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.DocumentLookupButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DocumentLookupButton.Image = CType(resources.GetObject("cmdPesq_Rep.Image"), System.Drawing.Image)
        Me.DocumentLookupButton.Location = New System.Drawing.Point(206, 152)
        Me.DocumentLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.DocumentLookupButton.Name = "cmdPesq_Rep"
        Me.DocumentLookupButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DocumentLookupButton.Size = New System.Drawing.Size(21, 21)
        Me.DocumentLookupButton.TabIndex = 10
        Me.DocumentLookupButton.TabStop = False
        Me.DocumentLookupButton.UseVisualStyleBackColor = False
        '
        'DocumentBox
        '
        Me.DocumentBox.CaracterEspecialPermitir = String.Empty
        Me.DocumentBox.Location = New System.Drawing.Point(102, 153)
        Me.DocumentBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DocumentBox.MaxLength = 13
        Me.DocumentBox.Name = "txtCentroCusto"
        Me.DocumentBox.Size = New System.Drawing.Size(103, 20)
        Me.DocumentBox.TabIndex = 9
        Me.DocumentBox.TipoDados = NORRARA.Visual.WinForms.TiposDadosForms.InteiroPositivo
        '
        'ClientCodeBox
        '
        Me.ClientCodeBox.CaracterEspecialPermitir = String.Empty
        Me.ClientCodeBox.Location = New System.Drawing.Point(102, 131)
        Me.ClientCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ClientCodeBox.MaxLength = 10
        Me.ClientCodeBox.Name = "iCodClienteArte"
        Me.ClientCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.ClientCodeBox.TabIndex = 5
        Me.ClientCodeBox.TipoDados = NORRARA.Visual.WinForms.TiposDadosForms.InteiroPositivo
        '
        'ClientLookupButton
        '
        Me.ClientLookupButton.BackColor = System.Drawing.SystemColors.Control
        Me.ClientLookupButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.ClientLookupButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ClientLookupButton.Image = CType(resources.GetObject("cbErp.Image"), System.Drawing.Image)
        Me.ClientLookupButton.Location = New System.Drawing.Point(185, 130)
        Me.ClientLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ClientLookupButton.Name = "cbErp"
        Me.ClientLookupButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ClientLookupButton.Size = New System.Drawing.Size(21, 21)
        Me.ClientLookupButton.TabIndex = 6
        Me.ClientLookupButton.TabStop = False
        Me.ClientLookupButton.UseVisualStyleBackColor = False
        '
        'ClientNameBox
        '
        Me.ClientNameBox.AcceptsReturn = True
        Me.ClientNameBox.BackColor = System.Drawing.SystemColors.Control
        Me.ClientNameBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ClientNameBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ClientNameBox.Location = New System.Drawing.Point(207, 131)
        Me.ClientNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ClientNameBox.MaxLength = 0
        Me.ClientNameBox.Name = "iNomeClienteArte"
        Me.ClientNameBox.ReadOnly = True
        Me.ClientNameBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ClientNameBox.Size = New System.Drawing.Size(209, 20)
        Me.ClientNameBox.TabIndex = 7
        Me.ClientNameBox.TabStop = False
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDatePicker.Location = New System.Drawing.Point(186, 175)
        Me.StartDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.StartDatePicker.Name = "dD_inicio"
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 18
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDatePicker.Location = New System.Drawing.Point(102, 175)
        Me.EndDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.EndDatePicker.Name = "dDTermino"
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 17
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
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ResultGrid.DefaultCellStyle = DataGridViewCellStyle1
        Me.ResultGrid.GridColor = System.Drawing.SystemColors.ControlLight
        Me.ResultGrid.Location = New System.Drawing.Point(6, 276)
        Me.ResultGrid.LockChangeEvent = False
        Me.ResultGrid.MultiSelect = False
        Me.ResultGrid.Name = "FlexGrid1"
        Me.ResultGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.GrayText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ResultGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.ResultGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.ResultGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.ResultGrid.ShowLineNumbers = True
        Me.ResultGrid.Size = New System.Drawing.Size(682, 187)
        Me.ResultGrid.StandardTab = True
        Me.ResultGrid.TabIndex = 21
        '
        'EmptyStateLabel
        '
        Me.EmptyStateLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyStateLabel.BackColor = System.Drawing.SystemColors.Control
        Me.EmptyStateLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.EmptyStateLabel.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyStateLabel.ForeColor = System.Drawing.Color.Gray
        Me.EmptyStateLabel.Location = New System.Drawing.Point(141, 350)
        Me.EmptyStateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyStateLabel.Name = "Label1"
        Me.EmptyStateLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EmptyStateLabel.Size = New System.Drawing.Size(412, 31)
        Me.EmptyStateLabel.TabIndex = 22
        Me.EmptyStateLabel.Text = "Nenhuma consulta foi realizada"
        Me.EmptyStateLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FilterGroup
        '
        Me.FilterGroup.BackColor = System.Drawing.SystemColors.Control
        Me.FilterGroup.Controls.Add(Me.ViewButton)
        Me.FilterGroup.Controls.Add(Me.SearchButton)
        Me.FilterGroup.Controls.Add(Me.CloseButton)
        Me.FilterGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FilterGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FilterGroup.Location = New System.Drawing.Point(0, 466)
        Me.FilterGroup.Name = "GroupBox1"
        Me.FilterGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.FilterGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FilterGroup.Size = New System.Drawing.Size(694, 42)
        Me.FilterGroup.TabIndex = 23
        Me.FilterGroup.TabStop = False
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
        Me.SearchButton.Name = "btnVisualizar"
        Me.SearchButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SearchButton.Size = New System.Drawing.Size(61, 24)
        Me.SearchButton.TabIndex = 0
        Me.SearchButton.Text = "&Consultar"
        Me.SearchButton.UseVisualStyleBackColor = False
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
        Me.CloseButton.Location = New System.Drawing.Point(628, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "btnFechar"
        Me.CloseButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CloseButton.Size = New System.Drawing.Size(60, 24)
        Me.CloseButton.TabIndex = 2
        Me.CloseButton.Text = "&Fechar"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'DocumentLinkLabel
        '
        Me.DocumentLinkLabel.AutoSize = True
        Me.DocumentLinkLabel.BackColor = System.Drawing.SystemColors.Control
        Me.DocumentLinkLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.DocumentLinkLabel.Location = New System.Drawing.Point(1, 156)
        Me.DocumentLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DocumentLinkLabel.Name = "LabelCC"
        Me.DocumentLinkLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DocumentLinkLabel.Size = New System.Drawing.Size(98, 13)
        Me.DocumentLinkLabel.TabIndex = 8
        Me.DocumentLinkLabel.Text = "Repr&esentante:"
        Me.DocumentLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ClientLinkLabel
        '
        Me.ClientLinkLabel.AutoSize = True
        Me.ClientLinkLabel.BackColor = System.Drawing.SystemColors.Control
        Me.ClientLinkLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ClientLinkLabel.Location = New System.Drawing.Point(60, 134)
        Me.ClientLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ClientLinkLabel.Name = "Label2"
        Me.ClientLinkLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ClientLinkLabel.Size = New System.Drawing.Size(39, 13)
        Me.ClientLinkLabel.TabIndex = 4
        Me.ClientLinkLabel.Text = "Cliente:"
        Me.ClientLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StatusCaption
        '
        Me.StatusCaption.AutoSize = True
        Me.StatusCaption.BackColor = System.Drawing.SystemColors.Control
        Me.StatusCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.StatusCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StatusCaption.Location = New System.Drawing.Point(35, 36)
        Me.StatusCaption.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusCaption.Name = "Label4"
        Me.StatusCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StatusCaption.Size = New System.Drawing.Size(64, 13)
        Me.StatusCaption.TabIndex = 2
        Me.StatusCaption.Text = "S&ituações:"
        Me.StatusCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PeriodCaption
        '
        Me.PeriodCaption.AutoSize = True
        Me.PeriodCaption.BackColor = System.Drawing.SystemColors.Control
        Me.PeriodCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.PeriodCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PeriodCaption.Location = New System.Drawing.Point(51, 15)
        Me.PeriodCaption.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodCaption.Name = "Label8"
        Me.PeriodCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PeriodCaption.Size = New System.Drawing.Size(48, 13)
        Me.PeriodCaption.TabIndex = 0
        Me.PeriodCaption.Text = "Modelo:"
        Me.PeriodCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PeriodCombo
        '
        Me.PeriodCombo.BackColor = System.Drawing.SystemColors.Window
        Me.PeriodCombo.Cursor = System.Windows.Forms.Cursors.Default
        Me.PeriodCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PeriodCombo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PeriodCombo.Location = New System.Drawing.Point(6, 175)
        Me.PeriodCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.PeriodCombo.Name = "cbTipos_Data"
        Me.PeriodCombo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PeriodCombo.Size = New System.Drawing.Size(93, 21)
        Me.PeriodCombo.TabIndex = 16
        '
        'ConsultaForm
        '
        Me.AcceptButton = Me.SearchButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 508)
        Me.Controls.Add(Me.FilterGroup)
        Me.Controls.Add(Me.ListCaption)
        Me.Controls.Add(Me.FieldChecklist)
        Me.Controls.Add(Me.EmptyStateLabel)
        Me.Controls.Add(Me.ResultGrid)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.DocumentNameBox)
        Me.Controls.Add(Me.DocumentLookupButton)
        Me.Controls.Add(Me.DocumentBox)
        Me.Controls.Add(Me.ClientCodeBox)
        Me.Controls.Add(Me.ClientLookupButton)
        Me.Controls.Add(Me.ClientNameBox)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.PeriodCombo)
        Me.Controls.Add(Me.StatusCombo)
        Me.Controls.Add(Me.DocumentLinkLabel)
        Me.Controls.Add(Me.ClientLinkLabel)
        Me.Controls.Add(Me.StatusCaption)
        Me.Controls.Add(Me.PeriodCaption)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 547)
        Me.Name = "FSituacaoVenda"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório por Situação de Vendas"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FilterGroup.ResumeLayout(False)
        Me.FilterGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public HintToolTip As System.Windows.Forms.ToolTip
    Public WithEvents ResultColumn As System.Windows.Forms.ColumnHeader
    Public WithEvents ResultList As NORRARA.Visual.WinForms.ListView
    Public WithEvents FieldChecklist As System.Windows.Forms.CheckedListBox
    Public WithEvents ListCaption As System.Windows.Forms.Label
    Public WithEvents StatusCombo As System.Windows.Forms.ComboBox
    Public WithEvents DocumentNameBox As System.Windows.Forms.TextBox
    Public WithEvents DocumentLookupButton As NORRARA.Visual.WinForms.ButtonPesqRapida
    Public WithEvents DocumentBox As NORRARA.Visual.WinForms.TextBox
    Public WithEvents ClientCodeBox As NORRARA.Visual.WinForms.TextBox
    Public WithEvents ClientLookupButton As NORRARA.Visual.WinForms.ButtonPesqRapida
    Public WithEvents ClientNameBox As System.Windows.Forms.TextBox
    Public WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Public WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Public WithEvents ResultGrid As NORRARA.Visual.WinForms.Grid.FlexGrid
    Public WithEvents EmptyStateLabel As System.Windows.Forms.Label
    Public WithEvents ViewButton As NORRARA.Visual.WinForms.ButtonVisualizar
    Public WithEvents SearchButton As NORRARA.Visual.WinForms.ButtonConsultar
    Public WithEvents CloseButton As NORRARA.Visual.WinForms.ButtonFechar
    Public WithEvents FilterGroup As System.Windows.Forms.GroupBox
    Public WithEvents DocumentLinkLabel As NORRARA.Visual.WinForms.LinkLabel
    Public WithEvents ClientLinkLabel As NORRARA.Visual.WinForms.LinkLabel
    Public WithEvents StatusCaption As System.Windows.Forms.Label
    Public WithEvents PeriodCaption As System.Windows.Forms.Label
    Public WithEvents PeriodCombo As System.Windows.Forms.ComboBox

End Class
