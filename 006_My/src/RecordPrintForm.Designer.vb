<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordPrintForm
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

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordPrintForm))
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SellerBox = New System.Windows.Forms.TextBox
        Me.LookupBox = New NORRARA.Visual.WinForms.TextBox
        Me.DescriptionBox = New System.Windows.Forms.TextBox
        Me.CodeBox = New System.Windows.Forms.TextBox
        Me.ShortCodeBox = New System.Windows.Forms.TextBox
        Me.NameBox = New System.Windows.Forms.TextBox
        Me.ButtonPanel = New System.Windows.Forms.GroupBox
        Me.PreviewButton = New NORRARA.Visual.WinForms.ButtonVisImpressao
        Me.PrintButton = New NORRARA.Visual.WinForms.ButtonImprimir
        Me.CloseButton = New NORRARA.Visual.WinForms.ButtonFechar
        Me.NumberLabel = New System.Windows.Forms.Label
        Me.DescriptionLabel = New System.Windows.Forms.Label
        Me.CodeLabel = New System.Windows.Forms.Label
        Me.HelpLink = New NORRARA.Visual.WinForms.LinkLabel
        Me.ShortCodeLabel = New System.Windows.Forms.Label
        Me.NameLabel = New System.Windows.Forms.Label
        Me.OffsetLabel = New System.Windows.Forms.Label
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TotalBox = New NORRARA.Visual.WinForms.TextBox
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'SellerBox
        '
        Me.SellerBox.AcceptsReturn = True
        Me.SellerBox.BackColor = System.Drawing.SystemColors.Control
        Me.SellerBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SellerBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SellerBox.Location = New System.Drawing.Point(102, 100)
        Me.SellerBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SellerBox.MaxLength = 15
        Me.SellerBox.Name = "txtUltimaCompra"
        Me.SellerBox.ReadOnly = True
        Me.SellerBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SellerBox.Size = New System.Drawing.Size(121, 20)
        Me.SellerBox.TabIndex = 9
        Me.SellerBox.TabStop = False
        '
        'LookupBox
        '
        Me.LookupBox.BackColor = System.Drawing.SystemColors.Control
        Me.LookupBox.CaracterEspecialPermitir = String.Empty
        Me.LookupBox.Location = New System.Drawing.Point(102, 12)
        Me.LookupBox.Margin = New System.Windows.Forms.Padding(1)
        Me.LookupBox.MaxLength = 10
        Me.LookupBox.Name = "txtCadastro"
        Me.LookupBox.ReadOnly = True
        Me.LookupBox.Size = New System.Drawing.Size(82, 20)
        Me.LookupBox.TabIndex = 1
        Me.LookupBox.TabStop = False
        Me.LookupBox.TipoDados = NORRARA.Visual.WinForms.TiposDadosForms.InteiroPositivo
        '
        'DescriptionBox
        '
        Me.DescriptionBox.AcceptsReturn = True
        Me.DescriptionBox.BackColor = System.Drawing.SystemColors.Control
        Me.DescriptionBox.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.DescriptionBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DescriptionBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DescriptionBox.Location = New System.Drawing.Point(102, 122)
        Me.DescriptionBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DescriptionBox.MaxLength = 254
        Me.DescriptionBox.Name = "txtFornecedor"
        Me.DescriptionBox.ReadOnly = True
        Me.DescriptionBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DescriptionBox.Size = New System.Drawing.Size(452, 20)
        Me.DescriptionBox.TabIndex = 11
        Me.DescriptionBox.TabStop = False
        '
        'CodeBox
        '
        Me.CodeBox.AcceptsReturn = True
        Me.CodeBox.BackColor = System.Drawing.SystemColors.Control
        Me.CodeBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CodeBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CodeBox.Location = New System.Drawing.Point(102, 78)
        Me.CodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeBox.MaxLength = 15
        Me.CodeBox.Name = "txtCidade"
        Me.CodeBox.ReadOnly = True
        Me.CodeBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CodeBox.Size = New System.Drawing.Size(121, 20)
        Me.CodeBox.TabIndex = 7
        Me.CodeBox.TabStop = False
        '
        'ShortCodeBox
        '
        Me.ShortCodeBox.AcceptsReturn = True
        Me.ShortCodeBox.BackColor = System.Drawing.SystemColors.Control
        Me.ShortCodeBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ShortCodeBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ShortCodeBox.Location = New System.Drawing.Point(102, 56)
        Me.ShortCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ShortCodeBox.MaxLength = 15
        Me.ShortCodeBox.Name = "txtEstado"
        Me.ShortCodeBox.ReadOnly = True
        Me.ShortCodeBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShortCodeBox.Size = New System.Drawing.Size(121, 20)
        Me.ShortCodeBox.TabIndex = 5
        Me.ShortCodeBox.TabStop = False
        '
        'NameBox
        '
        Me.NameBox.AcceptsReturn = True
        Me.NameBox.BackColor = System.Drawing.SystemColors.Control
        Me.NameBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NameBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NameBox.Location = New System.Drawing.Point(102, 34)
        Me.NameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NameBox.MaxLength = 40
        Me.NameBox.Name = "txtEmail"
        Me.NameBox.ReadOnly = True
        Me.NameBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NameBox.Size = New System.Drawing.Size(452, 20)
        Me.NameBox.TabIndex = 3
        Me.NameBox.TabStop = False
        '
        'ButtonPanel
        '
        Me.ButtonPanel.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonPanel.Controls.Add(Me.PreviewButton)
        Me.ButtonPanel.Controls.Add(Me.PrintButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 341)
        Me.ButtonPanel.Name = "GroupBox"
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonPanel.Size = New System.Drawing.Size(564, 42)
        Me.ButtonPanel.TabIndex = 14
        Me.ButtonPanel.TabStop = False
        '
        'PreviewButton
        '
        Me.PreviewButton.BackColor = System.Drawing.SystemColors.Control
        Me.PreviewButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.PreviewButton.Enabled = False
        Me.PreviewButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PreviewButton.Image = CType(resources.GetObject("cmdVisualizaImpressao.Image"), System.Drawing.Image)
        Me.PreviewButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviewButton.Name = "cmdVisualizaImpressao"
        Me.PreviewButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PreviewButton.Size = New System.Drawing.Size(24, 24)
        Me.PreviewButton.TabIndex = 1
        Me.PreviewButton.UseVisualStyleBackColor = False
        '
        'PrintButton
        '
        Me.PrintButton.BackColor = System.Drawing.SystemColors.Control
        Me.PrintButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintButton.Enabled = False
        Me.PrintButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintButton.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
        Me.PrintButton.Location = New System.Drawing.Point(6, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.PrintButton.Name = "cmdImprimir"
        Me.PrintButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PrintButton.Size = New System.Drawing.Size(24, 24)
        Me.PrintButton.TabIndex = 0
        Me.PrintButton.UseVisualStyleBackColor = False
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
        Me.CloseButton.Name = "cmdFechar"
        Me.CloseButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CloseButton.Size = New System.Drawing.Size(60, 24)
        Me.CloseButton.TabIndex = 2
        Me.CloseButton.Text = "&Fechar"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'NumberLabel
        '
        Me.NumberLabel.AutoSize = True
        Me.NumberLabel.BackColor = System.Drawing.SystemColors.Control
        Me.NumberLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.NumberLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NumberLabel.Location = New System.Drawing.Point(20, 147)
        Me.NumberLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NumberLabel.Name = "lblUltimaCompra"
        Me.NumberLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NumberLabel.Size = New System.Drawing.Size(78, 13)
        Me.NumberLabel.TabIndex = 12
        Me.NumberLabel.Text = "Última Compra: "
        Me.NumberLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.BackColor = System.Drawing.SystemColors.Control
        Me.DescriptionLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.DescriptionLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DescriptionLabel.Location = New System.Drawing.Point(74, 103)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionLabel.Name = "lblFornecedor"
        Me.DescriptionLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DescriptionLabel.Size = New System.Drawing.Size(24, 13)
        Me.DescriptionLabel.TabIndex = 8
        Me.DescriptionLabel.Text = "Site:"
        Me.DescriptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.BackColor = System.Drawing.SystemColors.Control
        Me.CodeLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CodeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CodeLabel.Location = New System.Drawing.Point(58, 15)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = "lblCadastro"
        Me.CodeLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CodeLabel.Size = New System.Drawing.Size(40, 13)
        Me.CodeLabel.TabIndex = 0
        Me.CodeLabel.Text = "C&ódigo:"
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HelpLink
        '
        Me.HelpLink.AutoSize = True
        Me.HelpLink.BackColor = System.Drawing.SystemColors.Control
        Me.HelpLink.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HelpLink.Location = New System.Drawing.Point(63, 125)
        Me.HelpLink.Margin = New System.Windows.Forms.Padding(0)
        Me.HelpLink.Name = "lblEmail"
        Me.HelpLink.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpLink.Size = New System.Drawing.Size(35, 13)
        Me.HelpLink.TabIndex = 10
        Me.HelpLink.Text = "Email:"
        Me.HelpLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ShortCodeLabel
        '
        Me.ShortCodeLabel.AutoSize = True
        Me.ShortCodeLabel.BackColor = System.Drawing.SystemColors.Control
        Me.ShortCodeLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ShortCodeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ShortCodeLabel.Location = New System.Drawing.Point(58, 81)
        Me.ShortCodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ShortCodeLabel.Name = "lblCidade"
        Me.ShortCodeLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShortCodeLabel.Size = New System.Drawing.Size(40, 13)
        Me.ShortCodeLabel.TabIndex = 6
        Me.ShortCodeLabel.Text = "C&idade:"
        Me.ShortCodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.BackColor = System.Drawing.SystemColors.Control
        Me.NameLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.NameLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NameLabel.Location = New System.Drawing.Point(58, 59)
        Me.NameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NameLabel.Name = "lblEstado"
        Me.NameLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NameLabel.Size = New System.Drawing.Size(40, 13)
        Me.NameLabel.TabIndex = 4
        Me.NameLabel.Text = "&Estado:"
        Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'OffsetLabel
        '
        Me.OffsetLabel.BackColor = System.Drawing.SystemColors.Control
        Me.OffsetLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.OffsetLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OffsetLabel.Location = New System.Drawing.Point(-23, 37)
        Me.OffsetLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.OffsetLabel.Name = "lblCodigo"
        Me.OffsetLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OffsetLabel.Size = New System.Drawing.Size(121, 16)
        Me.OffsetLabel.TabIndex = 2
        Me.OffsetLabel.Text = "Nome:"
        Me.OffsetLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HelpToolTip
        '
        Me.HelpToolTip.IsBalloon = True
        Me.HelpToolTip.ShowAlways = True
        Me.HelpToolTip.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.HelpToolTip.ToolTipTitle = "Dica"
        '
        'TotalBox
        '
        Me.TotalBox.BackColor = System.Drawing.SystemColors.Control
        Me.TotalBox.CaracterEspecialPermitir = String.Empty
        Me.TotalBox.Location = New System.Drawing.Point(102, 144)
        Me.TotalBox.Margin = New System.Windows.Forms.Padding(1)
        Me.TotalBox.MaxLength = 10
        Me.TotalBox.Name = "txtCodigo"
        Me.TotalBox.ReadOnly = True
        Me.TotalBox.Size = New System.Drawing.Size(80, 20)
        Me.TotalBox.TabIndex = 13
        Me.TotalBox.TabStop = False
        Me.TotalBox.TipoDados = NORRARA.Visual.WinForms.TiposDadosForms.InteiroPositivo
        '
        'RecordPrintForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(564, 383)
        Me.Controls.Add(Me.SellerBox)
        Me.Controls.Add(Me.LookupBox)
        Me.Controls.Add(Me.DescriptionBox)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.ShortCodeBox)
        Me.Controls.Add(Me.NameBox)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.TotalBox)
        Me.Controls.Add(Me.NumberLabel)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.Controls.Add(Me.HelpLink)
        Me.Controls.Add(Me.ShortCodeLabel)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.OffsetLabel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = "frmFornecedores"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fornecedores"
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public HintToolTip As System.Windows.Forms.ToolTip
    Public WithEvents SellerBox As System.Windows.Forms.TextBox
    Public WithEvents LookupBox As NORRARA.Visual.WinForms.TextBox
    Public WithEvents DescriptionBox As System.Windows.Forms.TextBox
    Public WithEvents CodeBox As System.Windows.Forms.TextBox
    Public WithEvents ShortCodeBox As System.Windows.Forms.TextBox
    Public WithEvents NameBox As System.Windows.Forms.TextBox
    Public WithEvents PreviewButton As NORRARA.Visual.WinForms.ButtonVisImpressao
    Public WithEvents PrintButton As NORRARA.Visual.WinForms.ButtonImprimir
    Public WithEvents CloseButton As NORRARA.Visual.WinForms.ButtonFechar
    Public WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Public WithEvents NumberLabel As System.Windows.Forms.Label
    Public WithEvents DescriptionLabel As System.Windows.Forms.Label
    Public WithEvents CodeLabel As System.Windows.Forms.Label
    Public WithEvents HelpLink As NORRARA.Visual.WinForms.LinkLabel
    Public WithEvents ShortCodeLabel As System.Windows.Forms.Label
    Public WithEvents NameLabel As System.Windows.Forms.Label
    Public WithEvents OffsetLabel As System.Windows.Forms.Label
    Public WithEvents HelpToolTip As System.Windows.Forms.ToolTip
    Public WithEvents TotalBox As NORRARA.Visual.WinForms.TextBox

End Class
