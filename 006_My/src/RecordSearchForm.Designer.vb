<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordSearchForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not Me.components Is Nothing Then
            Me.components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Public _toolTip As System.Windows.Forms.ToolTip
    Public WithEvents ImageStore As System.Windows.Forms.ImageList
    Public WithEvents SearchTextBox As System.Windows.Forms.TextBox
    Public WithEvents ResultList As NORRARA.Visual.WinForms.ListView
    Public WithEvents MenuButton As System.Windows.Forms.Button
    Public WithEvents SearchButton As NORRARA.Visual.WinForms.ButtonPesquisar
    Public WithEvents CloseButton As NORRARA.Visual.WinForms.ButtonFechar
    Public WithEvents ActionGroup As System.Windows.Forms.GroupBox
    Public WithEvents StatusLabel As System.Windows.Forms.Label
    Public WithEvents SearchLabel As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordSearchForm))
        Me._toolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageStore = New System.Windows.Forms.ImageList(Me.components)
        Me.SearchTextBox = New System.Windows.Forms.TextBox
        Me.ActionGroup = New System.Windows.Forms.GroupBox
        Me.MenuButton = New System.Windows.Forms.Button
        Me.SearchButton = New NORRARA.Visual.WinForms.ButtonPesquisar
        Me.CloseButton = New NORRARA.Visual.WinForms.ButtonFechar
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.SearchLabel = New System.Windows.Forms.Label
        Me.ResultList = New NORRARA.Visual.WinForms.ListView
        Me.ActionGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageStore
        '
        Me.ImageStore.ImageStream = CType(resources.GetObject("imlConsulta.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageStore.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ImageStore.Images.SetKeyName(0, "")
        '
        'SearchTextBox
        '
        Me.SearchTextBox.AcceptsReturn = True
        Me.SearchTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.SearchTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SearchTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SearchTextBox.Location = New System.Drawing.Point(222, 9)
        Me.SearchTextBox.MaxLength = 0
        Me.SearchTextBox.Name = "edtConsulta"
        Me.SearchTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SearchTextBox.Size = New System.Drawing.Size(316, 20)
        Me.SearchTextBox.TabIndex = 0
        '
        'ActionGroup
        '
        Me.ActionGroup.BackColor = System.Drawing.SystemColors.Control
        Me.ActionGroup.Controls.Add(Me.MenuButton)
        Me.ActionGroup.Controls.Add(Me.SearchButton)
        Me.ActionGroup.Controls.Add(Me.CloseButton)
        Me.ActionGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ActionGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ActionGroup.Location = New System.Drawing.Point(0, 379)
        Me.ActionGroup.Name = "gbBoxConsulta"
        Me.ActionGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.ActionGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ActionGroup.Size = New System.Drawing.Size(564, 42)
        Me.ActionGroup.TabIndex = 2
        Me.ActionGroup.TabStop = False
        '
        'MenuButton
        '
        Me.MenuButton.AutoSize = True
        Me.MenuButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MenuButton.BackColor = System.Drawing.SystemColors.Control
        Me.MenuButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.MenuButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MenuButton.Location = New System.Drawing.Point(6, 12)
        Me.MenuButton.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.MenuButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.MenuButton.Name = "Button8"
        Me.MenuButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MenuButton.Size = New System.Drawing.Size(62, 24)
        Me.MenuButton.TabIndex = 7
        Me.MenuButton.Text = "Actualizar"
        Me.MenuButton.UseVisualStyleBackColor = False
        '
        'SearchButton
        '
        Me.SearchButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchButton.AutoSize = True
        Me.SearchButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SearchButton.BackColor = System.Drawing.SystemColors.Control
        Me.SearchButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.SearchButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SearchButton.Location = New System.Drawing.Point(432, 12)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SearchButton.Name = "btnPesquisar"
        Me.SearchButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SearchButton.Size = New System.Drawing.Size(63, 24)
        Me.SearchButton.TabIndex = 3
        Me.SearchButton.Text = "&Novo Vendedor"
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
        Me.CloseButton.Location = New System.Drawing.Point(498, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 6, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "btnFechar"
        Me.CloseButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CloseButton.Size = New System.Drawing.Size(60, 24)
        Me.CloseButton.TabIndex = 4
        Me.CloseButton.Text = "&Fechar"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'StatusLabel
        '
        Me.StatusLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.BackColor = System.Drawing.SystemColors.Control
        Me.StatusLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.StatusLabel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.Gray
        Me.StatusLabel.Location = New System.Drawing.Point(27, 198)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = "labTitulo1"
        Me.StatusLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StatusLabel.Size = New System.Drawing.Size(511, 24)
        Me.StatusLabel.TabIndex = 6
        Me.StatusLabel.Text = "Sem Vendedores"
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.StatusLabel.Visible = False
        '
        'SearchLabel
        '
        Me.SearchLabel.AutoSize = True
        Me.SearchLabel.BackColor = System.Drawing.SystemColors.Control
        Me.SearchLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.SearchLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SearchLabel.Location = New System.Drawing.Point(112, 12)
        Me.SearchLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchLabel.Name = "lbLegenda"
        Me.SearchLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SearchLabel.Size = New System.Drawing.Size(107, 13)
        Me.SearchLabel.TabIndex = 5
        Me.SearchLabel.Text = "&Pesquisar Por Nome :"
        Me.SearchLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ResultList
        '
        Me.ResultList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.ResultList.BackColor = System.Drawing.SystemColors.Window
        Me.ResultList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ResultList.FullRowSelect = True
        Me.ResultList.HideSelection = False
        Me.ResultList.Location = New System.Drawing.Point(3, 35)
        Me.ResultList.MultiSelect = False
        Me.ResultList.Name = "lvConsulta"
        Me.ResultList.Size = New System.Drawing.Size(558, 347)
        Me.ResultList.TabIndex = 1
        Me.ResultList.UseCompatibleStateImageBehavior = False
        Me.ResultList.View = System.Windows.Forms.View.Details
        '
        'RecordSearchForm
        '
        Me.AcceptButton = Me.SearchButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(564, 421)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.SearchTextBox)
        Me.Controls.Add(Me.ActionGroup)
        Me.Controls.Add(Me.SearchLabel)
        Me.Controls.Add(Me.ResultList)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(580, 460)
        Me.Name = "RecordSearchForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Consulta de Vendedores"
        Me.ActionGroup.ResumeLayout(False)
        Me.ActionGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
