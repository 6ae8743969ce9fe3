<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CriteriaForm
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
#Region "Inicializacao do Componente"

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CriteriaForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SearchButton = New System.Windows.Forms.Button
        Me.ClearButton = New System.Windows.Forms.Button
        Me.DefaultFieldButton = New System.Windows.Forms.Button
        Me.ButtonsGroup = New System.Windows.Forms.GroupBox
        Me.ProcessingLabel = New System.Windows.Forms.Label
        Me.ExitButton = New System.Windows.Forms.Button
        Me.ConfirmButton = New System.Windows.Forms.Button
        Me.ResultsGrid = New NORRARA.Visual.WinForms.Grid.FlexGrid
        Me.Field11 = New NORRARA.Visual.WinForms.CampoVariavel
        Me.Field10 = New NORRARA.Visual.WinForms.CampoVariavel
        Me.Field9 = New NORRARA.Visual.WinForms.CampoVariavel
        Me.Field8 = New NORRARA.Visual.WinForms.CampoVariavel
        Me.Field7 = New NORRARA.Visual.WinForms.CampoVariavel
        Me.Field6 = New NORRARA.Visual.WinForms.CampoVariavel
        Me.Field5 = New NORRARA.Visual.WinForms.CampoVariavel
        Me.Field4 = New NORRARA.Visual.WinForms.CampoVariavel
        Me.Field3 = New NORRARA.Visual.WinForms.CampoVariavel
        Me.Field2 = New NORRARA.Visual.WinForms.CampoVariavel
        Me.Field1 = New NORRARA.Visual.WinForms.CampoVariavel
        Me.FieldsPanel = New System.Windows.Forms.FlowLayoutPanel
        Me.GridPanel = New System.Windows.Forms.Panel
        Me.LoadingLabel = New System.Windows.Forms.Label
        Me.CriteriaPanel = New System.Windows.Forms.Panel
        Me.ButtonsGroup.SuspendLayout()
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FieldsPanel.SuspendLayout()
        Me.GridPanel.SuspendLayout()
        Me.CriteriaPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'SearchButton
        '
        Me.SearchButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchButton.BackColor = System.Drawing.SystemColors.Control
        Me.SearchButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.SearchButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SearchButton.Image = CType(resources.GetObject(ResourceStrings.Lookup(735073198)), System.Drawing.Image)
        Me.SearchButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.SearchButton.Location = New System.Drawing.Point(601, 9)
        Me.SearchButton.Name = ResourceStrings.Lookup(735073177)
        Me.SearchButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SearchButton.Size = New System.Drawing.Size(75, 63)
        Me.SearchButton.TabIndex = 1
        Me.SearchButton.TabStop = False
        Me.SearchButton.Text = ResourceStrings.Lookup(735073158)
        Me.SearchButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.HelpToolTip.SetToolTip(Me.SearchButton, ResourceStrings.Lookup(735073143))
        Me.SearchButton.UseVisualStyleBackColor = False
        '
        'ClearButton
        '
        Me.ClearButton.AutoSize = True
        Me.ClearButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClearButton.BackColor = System.Drawing.SystemColors.Control
        Me.ClearButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.ClearButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ClearButton.Location = New System.Drawing.Point(96, 12)
        Me.ClearButton.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.ClearButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ClearButton.Name = ResourceStrings.Lookup(735073096)
        Me.ClearButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ClearButton.Size = New System.Drawing.Size(89, 24)
        Me.ClearButton.TabIndex = 1
        Me.ClearButton.Text = ResourceStrings.Lookup(735073074)
        Me.HelpToolTip.SetToolTip(Me.ClearButton, ResourceStrings.Lookup(735073054))
        Me.ClearButton.UseVisualStyleBackColor = False
        '
        'DefaultFieldButton
        '
        Me.DefaultFieldButton.AutoSize = True
        Me.DefaultFieldButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.DefaultFieldButton.BackColor = System.Drawing.SystemColors.Control
        Me.DefaultFieldButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.DefaultFieldButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DefaultFieldButton.Location = New System.Drawing.Point(6, 12)
        Me.DefaultFieldButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DefaultFieldButton.Name = ResourceStrings.Lookup(735063293)
        Me.DefaultFieldButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DefaultFieldButton.Size = New System.Drawing.Size(87, 24)
        Me.DefaultFieldButton.TabIndex = 0
        Me.DefaultFieldButton.Text = ResourceStrings.Lookup(735063268)
        Me.HelpToolTip.SetToolTip(Me.DefaultFieldButton, ResourceStrings.Lookup(735063251))
        Me.DefaultFieldButton.UseVisualStyleBackColor = False
        '
        'ButtonsGroup
        '
        Me.ButtonsGroup.Controls.Add(Me.ClearButton)
        Me.ButtonsGroup.Controls.Add(Me.DefaultFieldButton)
        Me.ButtonsGroup.Controls.Add(Me.ProcessingLabel)
        Me.ButtonsGroup.Controls.Add(Me.ExitButton)
        Me.ButtonsGroup.Controls.Add(Me.ConfirmButton)
        Me.ButtonsGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonsGroup.Location = New System.Drawing.Point(0, 469)
        Me.ButtonsGroup.Name = ResourceStrings.Lookup(735073837)
        Me.ButtonsGroup.Size = New System.Drawing.Size(684, 42)
        Me.ButtonsGroup.TabIndex = 2
        Me.ButtonsGroup.TabStop = False
        '
        'ProcessingLabel
        '
        Me.ProcessingLabel.AutoSize = True
        Me.ProcessingLabel.BackColor = System.Drawing.SystemColors.Control
        Me.ProcessingLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProcessingLabel.Font = New System.Drawing.Font(ResourceStrings.Lookup(735063182), 8.25!)
        Me.ProcessingLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProcessingLabel.Location = New System.Drawing.Point(191, 18)
        Me.ProcessingLabel.Name = ResourceStrings.Lookup(735063157)
        Me.ProcessingLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProcessingLabel.Size = New System.Drawing.Size(203, 13)
        Me.ProcessingLabel.TabIndex = 2
        Me.ProcessingLabel.Text = ResourceStrings.Lookup(735063132)
        Me.ProcessingLabel.Visible = False
        '
        'ExitButton
        '
        Me.ExitButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExitButton.AutoSize = True
        Me.ExitButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ExitButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ExitButton.Location = New System.Drawing.Point(618, 12)
        Me.ExitButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ExitButton.Name = ResourceStrings.Lookup(735073817)
        Me.ExitButton.Size = New System.Drawing.Size(60, 24)
        Me.ExitButton.TabIndex = 4
        Me.ExitButton.Text = ResourceStrings.Lookup(735073799)
        Me.ExitButton.UseVisualStyleBackColor = True
        '
        'ConfirmButton
        '
        Me.ConfirmButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConfirmButton.AutoSize = True
        Me.ConfirmButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ConfirmButton.Location = New System.Drawing.Point(555, 12)
        Me.ConfirmButton.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.ConfirmButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ConfirmButton.Name = ResourceStrings.Lookup(735074295)
        Me.ConfirmButton.Size = New System.Drawing.Size(60, 24)
        Me.ConfirmButton.TabIndex = 3
        Me.ConfirmButton.Text = ResourceStrings.Lookup(735074283)
        Me.ConfirmButton.UseVisualStyleBackColor = True
        '
        'ResultsGrid
        '
        Me.ResultsGrid.AllowMoveRows = False
        Me.ResultsGrid.AllowSortColumns = False
        Me.ResultsGrid.AllowUserToAddRows = False
        Me.ResultsGrid.AllowUserToDeleteRows = False
        Me.ResultsGrid.AllowUserToResizeRows = False
        Me.ResultsGrid.AlternateBackColor1 = System.Drawing.SystemColors.Window
        Me.ResultsGrid.AlternateBackColor2 = System.Drawing.Color.Empty
        Me.ResultsGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.ResultsGrid.BackgroundColor = System.Drawing.Color.White
        Me.ResultsGrid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.ResultsGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.ResultsGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font(ResourceStrings.Lookup(735063182), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ResultsGrid.DefaultCellStyle = DataGridViewCellStyle1
        Me.ResultsGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResultsGrid.GridColor = System.Drawing.SystemColors.ControlLight
        Me.ResultsGrid.Location = New System.Drawing.Point(3, 3)
        Me.ResultsGrid.LockChangeEvent = False
        Me.ResultsGrid.MultiSelect = False
        Me.ResultsGrid.Name = ResourceStrings.Lookup(735078762)
        Me.ResultsGrid.ReadOnly = True
        Me.ResultsGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ResultsGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.ResultsGrid.RowHeadersWidth = 25
        Me.ResultsGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.ResultsGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.ResultsGrid.ShowLineNumbers = False
        Me.ResultsGrid.Size = New System.Drawing.Size(678, 184)
        Me.ResultsGrid.StandardTab = True
        Me.ResultsGrid.TabIndex = 0
        Me.ResultsGrid.Visible = False
        '
        'Field11
        '
        Me.Field11.AutoSize = True
        Me.Field11.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Field11.DataFim = ResourceStrings.Lookup(735063084)
        Me.Field11.DataIni = ResourceStrings.Lookup(735063084)
        Me.Field11.Location = New System.Drawing.Point(0, 240)
        Me.Field11.Margin = New System.Windows.Forms.Padding(0)
        Me.Field11.Name = ResourceStrings.Lookup(735063069)
        Me.Field11.Size = New System.Drawing.Size(592, 21)
        Me.Field11.TabIndex = 10
        Me.Field11.Visible = False
        '
        'Field10
        '
        Me.Field10.AutoSize = True
        Me.Field10.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Field10.DataFim = ResourceStrings.Lookup(735063084)
        Me.Field10.DataIni = ResourceStrings.Lookup(735063084)
        Me.Field10.Location = New System.Drawing.Point(0, 216)
        Me.Field10.Margin = New System.Windows.Forms.Padding(0)
        Me.Field10.Name = ResourceStrings.Lookup(735063050)
        Me.Field10.Size = New System.Drawing.Size(592, 21)
        Me.Field10.TabIndex = 9
        Me.Field10.Visible = False
        '
        'Field9
        '
        Me.Field9.AutoSize = True
        Me.Field9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Field9.DataFim = ResourceStrings.Lookup(735063084)
        Me.Field9.DataIni = ResourceStrings.Lookup(735063084)
        Me.Field9.Location = New System.Drawing.Point(0, 192)
        Me.Field9.Margin = New System.Windows.Forms.Padding(0)
        Me.Field9.Name = ResourceStrings.Lookup(735063547)
        Me.Field9.Size = New System.Drawing.Size(592, 21)
        Me.Field9.TabIndex = 8
        Me.Field9.Visible = False
        '
        'Field8
        '
        Me.Field8.AutoSize = True
        Me.Field8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Field8.DataFim = ResourceStrings.Lookup(735063084)
        Me.Field8.DataIni = ResourceStrings.Lookup(735063084)
        Me.Field8.Location = New System.Drawing.Point(0, 168)
        Me.Field8.Margin = New System.Windows.Forms.Padding(0)
        Me.Field8.Name = ResourceStrings.Lookup(735063531)
        Me.Field8.Size = New System.Drawing.Size(592, 21)
        Me.Field8.TabIndex = 7
        Me.Field8.Visible = False
        '
        'Field7
        '
        Me.Field7.AutoSize = True
        Me.Field7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Field7.DataFim = ResourceStrings.Lookup(735063084)
        Me.Field7.DataIni = ResourceStrings.Lookup(735063084)
        Me.Field7.Location = New System.Drawing.Point(0, 144)
        Me.Field7.Margin = New System.Windows.Forms.Padding(0)
        Me.Field7.Name = ResourceStrings.Lookup(735063515)
        Me.Field7.Size = New System.Drawing.Size(592, 21)
        Me.Field7.TabIndex = 6
        Me.Field7.Visible = False
        '
        'Field6
        '
        Me.Field6.AutoSize = True
        Me.Field6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Field6.DataFim = ResourceStrings.Lookup(735063084)
        Me.Field6.DataIni = ResourceStrings.Lookup(735063084)
        Me.Field6.Location = New System.Drawing.Point(0, 120)
        Me.Field6.Margin = New System.Windows.Forms.Padding(0)
        Me.Field6.Name = ResourceStrings.Lookup(735063499)
        Me.Field6.Size = New System.Drawing.Size(592, 21)
        Me.Field6.TabIndex = 5
        Me.Field6.Visible = False
        '
        'Field5
        '
        Me.Field5.AutoSize = True
        Me.Field5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Field5.DataFim = ResourceStrings.Lookup(735063084)
        Me.Field5.DataIni = ResourceStrings.Lookup(735063084)
        Me.Field5.Location = New System.Drawing.Point(0, 96)
        Me.Field5.Margin = New System.Windows.Forms.Padding(0)
        Me.Field5.Name = ResourceStrings.Lookup(735063483)
        Me.Field5.Size = New System.Drawing.Size(592, 21)
        Me.Field5.TabIndex = 4
        Me.Field5.Visible = False
        '
        'Field4
        '
        Me.Field4.AutoSize = True
        Me.Field4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Field4.DataFim = ResourceStrings.Lookup(735063084)
        Me.Field4.DataIni = ResourceStrings.Lookup(735063084)
        Me.Field4.Location = New System.Drawing.Point(0, 72)
        Me.Field4.Margin = New System.Windows.Forms.Padding(0)
        Me.Field4.Name = ResourceStrings.Lookup(735063467)
        Me.Field4.Size = New System.Drawing.Size(592, 21)
        Me.Field4.TabIndex = 3
        Me.Field4.Visible = False
        '
        'Field3
        '
        Me.Field3.AutoSize = True
        Me.Field3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Field3.DataFim = ResourceStrings.Lookup(735063084)
        Me.Field3.DataIni = ResourceStrings.Lookup(735063084)
        Me.Field3.Location = New System.Drawing.Point(0, 48)
        Me.Field3.Margin = New System.Windows.Forms.Padding(0)
        Me.Field3.Name = ResourceStrings.Lookup(735063451)
        Me.Field3.Size = New System.Drawing.Size(592, 21)
        Me.Field3.TabIndex = 2
        Me.Field3.Visible = False
        '
        'Field2
        '
        Me.Field2.AutoSize = True
        Me.Field2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Field2.DataFim = ResourceStrings.Lookup(735063084)
        Me.Field2.DataIni = ResourceStrings.Lookup(735063084)
        Me.Field2.Location = New System.Drawing.Point(0, 24)
        Me.Field2.Margin = New System.Windows.Forms.Padding(0)
        Me.Field2.Name = ResourceStrings.Lookup(735063435)
        Me.Field2.Size = New System.Drawing.Size(592, 21)
        Me.Field2.TabIndex = 1
        Me.Field2.Visible = False
        '
        'Field1
        '
        Me.Field1.AutoSize = True
        Me.Field1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Field1.DataFim = ResourceStrings.Lookup(735063084)
        Me.Field1.DataIni = ResourceStrings.Lookup(735063084)
        Me.Field1.Location = New System.Drawing.Point(0, 0)
        Me.Field1.Margin = New System.Windows.Forms.Padding(0)
        Me.Field1.Name = ResourceStrings.Lookup(735063419)
        Me.Field1.Size = New System.Drawing.Size(592, 21)
        Me.Field1.TabIndex = 0
        Me.Field1.Visible = False
        '
        'FieldsPanel
        '
        Me.FieldsPanel.AutoSize = True
        Me.FieldsPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FieldsPanel.Controls.Add(Me.Field1)
        Me.FieldsPanel.Controls.Add(Me.Field2)
        Me.FieldsPanel.Controls.Add(Me.Field3)
        Me.FieldsPanel.Controls.Add(Me.Field4)
        Me.FieldsPanel.Controls.Add(Me.Field5)
        Me.FieldsPanel.Controls.Add(Me.Field6)
        Me.FieldsPanel.Controls.Add(Me.Field7)
        Me.FieldsPanel.Controls.Add(Me.Field8)
        Me.FieldsPanel.Controls.Add(Me.Field9)
        Me.FieldsPanel.Controls.Add(Me.Field10)
        Me.FieldsPanel.Controls.Add(Me.Field11)
        Me.FieldsPanel.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FieldsPanel.Location = New System.Drawing.Point(0, 9)
        Me.FieldsPanel.Margin = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.FieldsPanel.Name = ResourceStrings.Lookup(735063403)
        Me.FieldsPanel.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.FieldsPanel.Size = New System.Drawing.Size(592, 267)
        Me.FieldsPanel.TabIndex = 0
        '
        'GridPanel
        '
        Me.GridPanel.Controls.Add(Me.LoadingLabel)
        Me.GridPanel.Controls.Add(Me.ResultsGrid)
        Me.GridPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridPanel.Location = New System.Drawing.Point(0, 279)
        Me.GridPanel.Name = ResourceStrings.Lookup(735063378)
        Me.GridPanel.Padding = New System.Windows.Forms.Padding(3)
        Me.GridPanel.Size = New System.Drawing.Size(684, 190)
        Me.GridPanel.TabIndex = 1
        '
        'LoadingLabel
        '
        Me.LoadingLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LoadingLabel.AutoSize = True
        Me.LoadingLabel.BackColor = System.Drawing.SystemColors.Control
        Me.LoadingLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.LoadingLabel.Font = New System.Drawing.Font(ResourceStrings.Lookup(735063364), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoadingLabel.ForeColor = System.Drawing.Color.Gray
        Me.LoadingLabel.Location = New System.Drawing.Point(87, 87)
        Me.LoadingLabel.Name = ResourceStrings.Lookup(735063347)
        Me.LoadingLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LoadingLabel.Size = New System.Drawing.Size(511, 24)
        Me.LoadingLabel.TabIndex = 21
        Me.LoadingLabel.Text = ResourceStrings.Lookup(735063322)
        Me.LoadingLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.LoadingLabel.Visible = False
        '
        'CriteriaPanel
        '
        Me.CriteriaPanel.AutoSize = True
        Me.CriteriaPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CriteriaPanel.Controls.Add(Me.SearchButton)
        Me.CriteriaPanel.Controls.Add(Me.FieldsPanel)
        Me.CriteriaPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.CriteriaPanel.Location = New System.Drawing.Point(0, 0)
        Me.CriteriaPanel.Name = ResourceStrings.Lookup(735063771)
        Me.CriteriaPanel.Size = New System.Drawing.Size(684, 279)
        Me.CriteriaPanel.TabIndex = 0
        '
        'CriteriaForm
        '
        Me.AcceptButton = Me.SearchButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.ExitButton
        Me.ClientSize = New System.Drawing.Size(684, 511)
        Me.Controls.Add(Me.GridPanel)
        Me.Controls.Add(Me.CriteriaPanel)
        Me.Controls.Add(Me.ButtonsGroup)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject(ResourceStrings.Lookup(735074273)), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(700, 480)
        Me.Name = ResourceStrings.Lookup(735063756)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ResourceStrings.Lookup(735063738)
        Me.ButtonsGroup.ResumeLayout(False)
        Me.ButtonsGroup.PerformLayout()
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FieldsPanel.ResumeLayout(False)
        Me.FieldsPanel.PerformLayout()
        Me.GridPanel.ResumeLayout(False)
        Me.GridPanel.PerformLayout()
        Me.CriteriaPanel.ResumeLayout(False)
        Me.CriteriaPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
    Public HelpToolTip As System.Windows.Forms.ToolTip

#Region "Declaração de variáveis de Escopo Geral"
    Public WithEvents SearchButton As System.Windows.Forms.Button
    Public WithEvents ButtonsGroup As System.Windows.Forms.GroupBox
    Public WithEvents ClearButton As System.Windows.Forms.Button
    Public WithEvents DefaultFieldButton As System.Windows.Forms.Button
    Public WithEvents ProcessingLabel As System.Windows.Forms.Label
    Public WithEvents ExitButton As System.Windows.Forms.Button
    Public WithEvents ConfirmButton As System.Windows.Forms.Button
    Public WithEvents ResultsGrid As NORRARA.Visual.WinForms.Grid.FlexGrid
    Public WithEvents Field11 As NORRARA.Visual.WinForms.CampoVariavel
    Public WithEvents Field10 As NORRARA.Visual.WinForms.CampoVariavel
    Public WithEvents Field9 As NORRARA.Visual.WinForms.CampoVariavel
    Public WithEvents Field8 As NORRARA.Visual.WinForms.CampoVariavel
    Public WithEvents Field7 As NORRARA.Visual.WinForms.CampoVariavel
    Public WithEvents Field6 As NORRARA.Visual.WinForms.CampoVariavel
    Public WithEvents Field5 As NORRARA.Visual.WinForms.CampoVariavel
    Public WithEvents Field4 As NORRARA.Visual.WinForms.CampoVariavel
    Public WithEvents Field3 As NORRARA.Visual.WinForms.CampoVariavel
    Public WithEvents Field2 As NORRARA.Visual.WinForms.CampoVariavel
    Public WithEvents Field1 As NORRARA.Visual.WinForms.CampoVariavel
    Public WithEvents FieldsPanel As System.Windows.Forms.FlowLayoutPanel
    Public WithEvents GridPanel As System.Windows.Forms.Panel
    Public WithEvents CriteriaPanel As System.Windows.Forms.Panel
    Public WithEvents LoadingLabel As System.Windows.Forms.Label

#End Region

End Class
