<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportFilterForm3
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

    'Observação: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado no Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportFilterForm3))
        Me.InfoToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.EndNameBox = New System.Windows.Forms.TextBox
        Me.EndSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.StartNameBox = New System.Windows.Forms.TextBox
        Me.StartSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.FromDatePicker = New System.Windows.Forms.DateTimePicker
        Me.ToDatePicker = New System.Windows.Forms.DateTimePicker
        Me.StartCodeBox = New NORRARA.Visual.TextBox
        Me.EndCodeBox = New NORRARA.Visual.TextBox
        Me.ResultGrid = New NORRARA.Visual.FlexGrid
        Me.ButtonPanel = New System.Windows.Forms.GroupBox
        Me.PrintPreviewButton = New NORRARA.Visual.ButtonVisImpressao
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar
        Me.CheckAllButton = New System.Windows.Forms.Button
        Me.UncheckAllButton = New System.Windows.Forms.Button
        Me.CloseButton = New NORRARA.Visual.ButtonFechar
        Me.CodeFromLink = New NORRARA.Visual.LinkLabel
        Me.NameFromLink = New NORRARA.Visual.LinkLabel
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.DescriptionLabel = New System.Windows.Forms.Label
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'EndNameBox
        '
        Me.EndNameBox.Location = New System.Drawing.Point(234, 64)
        Me.EndNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.EndNameBox.MaxLength = 0
        Me.EndNameBox.Name = StringResources.GetCachedString(1276823226)
        Me.EndNameBox.ReadOnly = True
        Me.EndNameBox.Size = New System.Drawing.Size(388, 20)
        Me.EndNameBox.TabIndex = 11
        Me.EndNameBox.TabStop = False
        '
        'EndSearchButton
        '
        Me.EndSearchButton.Location = New System.Drawing.Point(212, 63)
        Me.EndSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.EndSearchButton.Name = StringResources.GetCachedString(1276823203)
        Me.EndSearchButton.TabIndex = 10
        Me.EndSearchButton.TabStop = False
        '
        'StartNameBox
        '
        Me.StartNameBox.Location = New System.Drawing.Point(234, 42)
        Me.StartNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.StartNameBox.MaxLength = 0
        Me.StartNameBox.Name = StringResources.GetCachedString(1277031163)
        Me.StartNameBox.ReadOnly = True
        Me.StartNameBox.Size = New System.Drawing.Size(388, 20)
        Me.StartNameBox.TabIndex = 7
        Me.StartNameBox.TabStop = False
        '
        'StartSearchButton
        '
        Me.StartSearchButton.Location = New System.Drawing.Point(212, 41)
        Me.StartSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.StartSearchButton.Name = StringResources.GetCachedString(1277031119)
        Me.StartSearchButton.TabIndex = 6
        Me.StartSearchButton.TabStop = False
        '
        'FromDatePicker
        '
        Me.FromDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.FromDatePicker.Location = New System.Drawing.Point(129, 20)
        Me.FromDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.FromDatePicker.Name = StringResources.GetCachedString(1276481349)
        Me.FromDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.FromDatePicker.TabIndex = 1
        '
        'ToDatePicker
        '
        Me.ToDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.ToDatePicker.Location = New System.Drawing.Point(213, 20)
        Me.ToDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.ToDatePicker.Name = StringResources.GetCachedString(1276481368)
        Me.ToDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.ToDatePicker.TabIndex = 2
        '
        'StartCodeBox
        '
        Me.StartCodeBox.CaracterEspecialPermitir = ""
        Me.StartCodeBox.Location = New System.Drawing.Point(129, 42)
        Me.StartCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.StartCodeBox.MaxLength = 10
        Me.StartCodeBox.Name = StringResources.GetCachedString(1277030970)
        Me.StartCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.StartCodeBox.TabIndex = 5
        Me.StartCodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'EndCodeBox
        '
        Me.EndCodeBox.CaracterEspecialPermitir = ""
        Me.EndCodeBox.Location = New System.Drawing.Point(129, 64)
        Me.EndCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.EndCodeBox.MaxLength = 10
        Me.EndCodeBox.Name = StringResources.GetCachedString(1276819789)
        Me.EndCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.EndCodeBox.TabIndex = 9
        Me.EndCodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ResultGrid
        '
        Me.ResultGrid.AllowMoveRows = False
        Me.ResultGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultGrid.Location = New System.Drawing.Point(6, 97)
        Me.ResultGrid.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.ResultGrid.Name = StringResources.GetCachedString(1276480684)
        Me.ResultGrid.ShowLineNumbers = True
        Me.ResultGrid.Size = New System.Drawing.Size(663, 295)
        Me.ResultGrid.TabIndex = 12
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.PrintPreviewButton)
        Me.ButtonPanel.Controls.Add(Me.PrintButton)
        Me.ButtonPanel.Controls.Add(Me.QueryButton)
        Me.ButtonPanel.Controls.Add(Me.CheckAllButton)
        Me.ButtonPanel.Controls.Add(Me.UncheckAllButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 398)
        Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(674, 42)
        Me.ButtonPanel.TabIndex = 13
        Me.ButtonPanel.TabStop = False
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Enabled = False
        Me.PrintPreviewButton.Location = New System.Drawing.Point(93, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PrintPreviewButton.TabIndex = 3
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(66, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 2
        '
        'QueryButton
        '
        Me.QueryButton.Location = New System.Drawing.Point(545, 12)
        Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.QueryButton.Name = StringResources.GetCachedString(1276464639)
        Me.QueryButton.TabIndex = 4
        '
        'CheckAllButton
        '
        Me.CheckAllButton.Location = New System.Drawing.Point(6, 12)
        Me.CheckAllButton.Name = StringResources.GetCachedString(1276480642)
        Me.CheckAllButton.Size = New System.Drawing.Size(24, 24)
        Me.CheckAllButton.TabIndex = 0
        '
        'UncheckAllButton
        '
        Me.UncheckAllButton.Location = New System.Drawing.Point(33, 12)
        Me.UncheckAllButton.Name = StringResources.GetCachedString(1276480661)
        Me.UncheckAllButton.Size = New System.Drawing.Size(24, 24)
        Me.UncheckAllButton.TabIndex = 1
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(609, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 5
        '
        'CodeFromLink
        '
        Me.CodeFromLink.AutoSize = True
        Me.CodeFromLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CodeFromLink.Location = New System.Drawing.Point(82, 67)
        Me.CodeFromLink.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeFromLink.Name = StringResources.GetCachedString(1276823151)
        Me.CodeFromLink.Size = New System.Drawing.Size(46, 13)
        Me.CodeFromLink.TabIndex = 8
        Me.CodeFromLink.Text = StringResources.GetCachedString(1276685264)
        Me.CodeFromLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NameFromLink
        '
        Me.NameFromLink.AutoSize = True
        Me.NameFromLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NameFromLink.Location = New System.Drawing.Point(51, 45)
        Me.NameFromLink.Margin = New System.Windows.Forms.Padding(0)
        Me.NameFromLink.Name = StringResources.GetCachedString(1277030987)
        Me.NameFromLink.Size = New System.Drawing.Size(77, 13)
        Me.NameFromLink.TabIndex = 4
        Me.NameFromLink.Text = StringResources.GetCachedString(1276908546)
        Me.NameFromLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TitleLabel
        '
        Me.TitleLabel.Location = New System.Drawing.Point(300, 9)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleLabel.Name = StringResources.GetCachedString(1276826385)
        Me.TitleLabel.Size = New System.Drawing.Size(330, 30)
        Me.TitleLabel.TabIndex = 3
        Me.TitleLabel.Text = StringResources.GetCachedString(1276480748)
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.Location = New System.Drawing.Point(16, 24)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionLabel.Name = StringResources.GetCachedString(1276823838)
        Me.DescriptionLabel.Size = New System.Drawing.Size(112, 13)
        Me.DescriptionLabel.TabIndex = 0
        Me.DescriptionLabel.Text = StringResources.GetCachedString(1276455308)
        Me.DescriptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportFilterForm3
        '
        Me.ClientSize = New System.Drawing.Size(674, 440)
        Me.Controls.Add(Me.ResultGrid)
        Me.Controls.Add(Me.EndNameBox)
        Me.Controls.Add(Me.EndSearchButton)
        Me.Controls.Add(Me.StartNameBox)
        Me.Controls.Add(Me.StartSearchButton)
        Me.Controls.Add(Me.FromDatePicker)
        Me.Controls.Add(Me.ToDatePicker)
        Me.Controls.Add(Me.StartCodeBox)
        Me.Controls.Add(Me.EndCodeBox)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.CodeFromLink)
        Me.Controls.Add(Me.NameFromLink)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(690, 479)
        Me.Name = StringResources.GetCachedString(1276480623)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276480580)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public InfoToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents EndNameBox As System.Windows.Forms.TextBox
    Friend WithEvents EndSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents StartNameBox As System.Windows.Forms.TextBox
    Friend WithEvents StartSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents FromDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ToDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents StartCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents EndCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents PrintPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CheckAllButton As Button
    Friend WithEvents UncheckAllButton As Button
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents CodeFromLink As NORRARA.Visual.LinkLabel
    Friend WithEvents NameFromLink As NORRARA.Visual.LinkLabel
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
End Class
