<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExportReportForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExportReportForm))
        Me.GenerateButton = New System.Windows.Forms.Button()
        Me.SearchCategoryButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CategoryNameBox = New System.Windows.Forms.TextBox()
        Me.PeriodGroup = New System.Windows.Forms.GroupBox()
        Me.PendingTextBox = New NORRARA.Visual.TextBox()
        Me.PeriodTypeLabel = New System.Windows.Forms.Label()
        Me.PeriodTypeCombo = New System.Windows.Forms.ComboBox()
        Me.FilterTextBox = New System.Windows.Forms.TextBox()
        Me.ExcludeCheckBox = New NORRARA.Visual.CheckBox()
        Me.SecondPeriodCombo = New System.Windows.Forms.ComboBox()
        Me.FirstPeriodCombo = New System.Windows.Forms.ComboBox()
        Me.TotalAmountBox = New System.Windows.Forms.TextBox()
        Me.SearchAmountButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.AmountCodeBox = New NORRARA.Visual.TextBox()
        Me.DocumentBox = New NORRARA.Visual.TextBox()
        Me.DocumentSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.DocumentNameBox = New System.Windows.Forms.TextBox()
        Me.CarNameBox = New System.Windows.Forms.TextBox()
        Me.CarSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CarCodeBox = New NORRARA.Visual.TextBox()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.NumberFilterBox = New NORRARA.Visual.TextBox()
        Me.DocumentLink = New NORRARA.Visual.LinkLabel()
        Me.FilterLabel = New System.Windows.Forms.Label()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.SecondPeriodLabel = New System.Windows.Forms.Label()
        Me.FirstPeriodLabel = New System.Windows.Forms.Label()
        Me.AmountLink = New NORRARA.Visual.LinkLabel()
        Me.DocumentCodeLink = New NORRARA.Visual.LinkLabel()
        Me.CarLink = New NORRARA.Visual.LinkLabel()
        Me.PeriodGroup.SuspendLayout()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'GenerateButton
        '
        Me.GenerateButton.AutoSize = True
        Me.GenerateButton.Location = New System.Drawing.Point(436, 12)
        Me.GenerateButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GenerateButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GenerateButton.Name = StringResources.GetCachedString(1277078521)
        Me.GenerateButton.Size = New System.Drawing.Size(62, 24)
        Me.GenerateButton.TabIndex = 0
        Me.GenerateButton.Text = StringResources.GetCachedString(1276443153)
        '
        'SearchCategoryButton
        '
        Me.SearchCategoryButton.Location = New System.Drawing.Point(212, 112)
        Me.SearchCategoryButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchCategoryButton.Name = StringResources.GetCachedString(1276443233)
        Me.SearchCategoryButton.TabIndex = 11
        Me.SearchCategoryButton.TabStop = False
        '
        'CategoryNameBox
        '
        Me.CategoryNameBox.Location = New System.Drawing.Point(235, 113)
        Me.CategoryNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CategoryNameBox.MaxLength = 0
        Me.CategoryNameBox.Name = StringResources.GetCachedString(1276443256)
        Me.CategoryNameBox.ReadOnly = True
        Me.CategoryNameBox.Size = New System.Drawing.Size(321, 20)
        Me.CategoryNameBox.TabIndex = 12
        Me.CategoryNameBox.TabStop = False
        '
        'PeriodGroup
        '
        Me.PeriodGroup.Controls.Add(Me.PendingTextBox)
        Me.PeriodGroup.Controls.Add(Me.PeriodTypeLabel)
        Me.PeriodGroup.Controls.Add(Me.PeriodTypeCombo)
        Me.PeriodGroup.Location = New System.Drawing.Point(-36, 154)
        Me.PeriodGroup.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.PeriodGroup.Name = StringResources.GetCachedString(1276942308)
        Me.PeriodGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.PeriodGroup.Size = New System.Drawing.Size(812, 45)
        Me.PeriodGroup.TabIndex = 15
        Me.PeriodGroup.TabStop = False
        '
        'PendingTextBox
        '
        Me.PendingTextBox.CaracterEspecialPermitir = ""
        Me.PendingTextBox.Location = New System.Drawing.Point(165, 14)
        Me.PendingTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PendingTextBox.MaxLength = 10
        Me.PendingTextBox.Name = StringResources.GetCachedString(1276443218)
        Me.PendingTextBox.Size = New System.Drawing.Size(82, 20)
        Me.PendingTextBox.TabIndex = 1
        Me.PendingTextBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'PeriodTypeLabel
        '
        Me.PeriodTypeLabel.AutoSize = True
        Me.PeriodTypeLabel.Location = New System.Drawing.Point(72, 17)
        Me.PeriodTypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodTypeLabel.Name = StringResources.GetCachedString(1276443556)
        Me.PeriodTypeLabel.Size = New System.Drawing.Size(92, 13)
        Me.PeriodTypeLabel.TabIndex = 0
        Me.PeriodTypeLabel.Text = StringResources.GetCachedString(1276443583)
        Me.PeriodTypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PeriodTypeCombo
        '
        Me.PeriodTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PeriodTypeCombo.Location = New System.Drawing.Point(249, 14)
        Me.PeriodTypeCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.PeriodTypeCombo.Name = StringResources.GetCachedString(1276443543)
        Me.PeriodTypeCombo.Size = New System.Drawing.Size(343, 21)
        Me.PeriodTypeCombo.TabIndex = 2
        '
        'FilterTextBox
        '
        Me.FilterTextBox.Location = New System.Drawing.Point(129, 135)
        Me.FilterTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FilterTextBox.MaxLength = 40
        Me.FilterTextBox.Name = StringResources.GetCachedString(1276819506)
        Me.FilterTextBox.Size = New System.Drawing.Size(427, 20)
        Me.FilterTextBox.TabIndex = 14
        '
        'ExcludeCheckBox
        '
        Me.ExcludeCheckBox.AutoSize = True
        Me.ExcludeCheckBox.Location = New System.Drawing.Point(129, 250)
        Me.ExcludeCheckBox.Name = StringResources.GetCachedString(1276443624)
        Me.ExcludeCheckBox.Size = New System.Drawing.Size(117, 17)
        Me.ExcludeCheckBox.TabIndex = 20
        Me.ExcludeCheckBox.Text = StringResources.GetCachedString(1276443584)
        '
        'SecondPeriodCombo
        '
        Me.SecondPeriodCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SecondPeriodCombo.Location = New System.Drawing.Point(129, 225)
        Me.SecondPeriodCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondPeriodCombo.Name = StringResources.GetCachedString(1276443609)
        Me.SecondPeriodCombo.Size = New System.Drawing.Size(427, 21)
        Me.SecondPeriodCombo.TabIndex = 19
        '
        'FirstPeriodCombo
        '
        Me.FirstPeriodCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FirstPeriodCombo.Location = New System.Drawing.Point(129, 202)
        Me.FirstPeriodCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.FirstPeriodCombo.Name = StringResources.GetCachedString(1276443442)
        Me.FirstPeriodCombo.Size = New System.Drawing.Size(427, 21)
        Me.FirstPeriodCombo.TabIndex = 17
        '
        'TotalAmountBox
        '
        Me.TotalAmountBox.Location = New System.Drawing.Point(234, 271)
        Me.TotalAmountBox.Margin = New System.Windows.Forms.Padding(1)
        Me.TotalAmountBox.MaxLength = 0
        Me.TotalAmountBox.Name = StringResources.GetCachedString(1276823226)
        Me.TotalAmountBox.ReadOnly = True
        Me.TotalAmountBox.Size = New System.Drawing.Size(325, 20)
        Me.TotalAmountBox.TabIndex = 24
        Me.TotalAmountBox.TabStop = False
        '
        'SearchAmountButton
        '
        Me.SearchAmountButton.Location = New System.Drawing.Point(212, 270)
        Me.SearchAmountButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchAmountButton.Name = StringResources.GetCachedString(1276823203)
        Me.SearchAmountButton.TabIndex = 23
        Me.SearchAmountButton.TabStop = False
        '
        'AmountCodeBox
        '
        Me.AmountCodeBox.CaracterEspecialPermitir = ""
        Me.AmountCodeBox.Location = New System.Drawing.Point(129, 271)
        Me.AmountCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.AmountCodeBox.MaxLength = 10
        Me.AmountCodeBox.Name = StringResources.GetCachedString(1276819789)
        Me.AmountCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.AmountCodeBox.TabIndex = 22
        Me.AmountCodeBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'DocumentBox
        '
        Me.DocumentBox.CaracterEspecialPermitir = ""
        Me.DocumentBox.Location = New System.Drawing.Point(129, 69)
        Me.DocumentBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DocumentBox.MaxLength = 13
        Me.DocumentBox.Name = StringResources.GetCachedString(1276953846)
        Me.DocumentBox.Size = New System.Drawing.Size(106, 20)
        Me.DocumentBox.TabIndex = 2
        Me.DocumentBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'DocumentSearchButton
        '
        Me.DocumentSearchButton.Location = New System.Drawing.Point(236, 68)
        Me.DocumentSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.DocumentSearchButton.Name = StringResources.GetCachedString(1276953756)
        Me.DocumentSearchButton.TabIndex = 3
        Me.DocumentSearchButton.TabStop = False
        '
        'DocumentNameBox
        '
        Me.DocumentNameBox.Location = New System.Drawing.Point(259, 69)
        Me.DocumentNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DocumentNameBox.MaxLength = 0
        Me.DocumentNameBox.Name = StringResources.GetCachedString(1276953739)
        Me.DocumentNameBox.ReadOnly = True
        Me.DocumentNameBox.Size = New System.Drawing.Size(297, 20)
        Me.DocumentNameBox.TabIndex = 4
        Me.DocumentNameBox.TabStop = False
        '
        'CarNameBox
        '
        Me.CarNameBox.Location = New System.Drawing.Point(235, 91)
        Me.CarNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CarNameBox.MaxLength = 0
        Me.CarNameBox.Name = StringResources.GetCachedString(1276824201)
        Me.CarNameBox.ReadOnly = True
        Me.CarNameBox.Size = New System.Drawing.Size(321, 20)
        Me.CarNameBox.TabIndex = 8
        Me.CarNameBox.TabStop = False
        '
        'CarSearchButton
        '
        Me.CarSearchButton.Location = New System.Drawing.Point(212, 90)
        Me.CarSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CarSearchButton.Name = StringResources.GetCachedString(1276953799)
        Me.CarSearchButton.TabIndex = 7
        Me.CarSearchButton.TabStop = False
        '
        'CarCodeBox
        '
        Me.CarCodeBox.CaracterEspecialPermitir = ""
        Me.CarCodeBox.Location = New System.Drawing.Point(129, 91)
        Me.CarCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CarCodeBox.MaxLength = 10
        Me.CarCodeBox.Name = StringResources.GetCachedString(1276824307)
        Me.CarCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.CarCodeBox.TabIndex = 6
        Me.CarCodeBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Controls.Add(Me.GenerateButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 303)
        Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(566, 42)
        Me.ButtonPanel.TabIndex = 25
        Me.ButtonPanel.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(501, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 1
        '
        'NumberFilterBox
        '
        Me.NumberFilterBox.CaracterEspecialPermitir = ""
        Me.NumberFilterBox.Location = New System.Drawing.Point(129, 113)
        Me.NumberFilterBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NumberFilterBox.MaxLength = 10
        Me.NumberFilterBox.Name = StringResources.GetCachedString(1276443396)
        Me.NumberFilterBox.Size = New System.Drawing.Size(82, 20)
        Me.NumberFilterBox.TabIndex = 10
        Me.NumberFilterBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'DocumentLink
        '
        Me.DocumentLink.AutoSize = True
        Me.DocumentLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DocumentLink.Location = New System.Drawing.Point(75, 116)
        Me.DocumentLink.Margin = New System.Windows.Forms.Padding(0)
        Me.DocumentLink.Name = StringResources.GetCachedString(1276443418)
        Me.DocumentLink.Size = New System.Drawing.Size(53, 13)
        Me.DocumentLink.TabIndex = 9
        Me.DocumentLink.Text = StringResources.GetCachedString(1276443496)
        Me.DocumentLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FilterLabel
        '
        Me.FilterLabel.AutoSize = True
        Me.FilterLabel.Location = New System.Drawing.Point(24, 138)
        Me.FilterLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterLabel.Name = StringResources.GetCachedString(1276819582)
        Me.FilterLabel.Size = New System.Drawing.Size(104, 13)
        Me.FilterLabel.TabIndex = 13
        Me.FilterLabel.Text = StringResources.GetCachedString(1276443515)
        Me.FilterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.Location = New System.Drawing.Point(9, 9)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(0, 0, 0, 6)
        Me.DescriptionLabel.Name = StringResources.GetCachedString(1276960258)
        Me.DescriptionLabel.Size = New System.Drawing.Size(548, 53)
        Me.DescriptionLabel.TabIndex = 0
        Me.DescriptionLabel.Text = resources.GetString(StringResources.GetCachedString(1276443472))
        '
        'SecondPeriodLabel
        '
        Me.SecondPeriodLabel.AutoSize = True
        Me.SecondPeriodLabel.Location = New System.Drawing.Point(53, 228)
        Me.SecondPeriodLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondPeriodLabel.Name = StringResources.GetCachedString(1276442792)
        Me.SecondPeriodLabel.Size = New System.Drawing.Size(75, 13)
        Me.SecondPeriodLabel.TabIndex = 18
        Me.SecondPeriodLabel.Text = StringResources.GetCachedString(1276442813)
        Me.SecondPeriodLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FirstPeriodLabel
        '
        Me.FirstPeriodLabel.AutoSize = True
        Me.FirstPeriodLabel.Location = New System.Drawing.Point(21, 205)
        Me.FirstPeriodLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FirstPeriodLabel.Name = StringResources.GetCachedString(1276442771)
        Me.FirstPeriodLabel.Size = New System.Drawing.Size(107, 13)
        Me.FirstPeriodLabel.TabIndex = 16
        Me.FirstPeriodLabel.Text = StringResources.GetCachedString(1276442853)
        Me.FirstPeriodLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AmountLink
        '
        Me.AmountLink.AutoSize = True
        Me.AmountLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AmountLink.Location = New System.Drawing.Point(82, 274)
        Me.AmountLink.Margin = New System.Windows.Forms.Padding(0)
        Me.AmountLink.Name = StringResources.GetCachedString(1276823151)
        Me.AmountLink.Size = New System.Drawing.Size(46, 13)
        Me.AmountLink.TabIndex = 21
        Me.AmountLink.Text = StringResources.GetCachedString(1276685264)
        Me.AmountLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DocumentCodeLink
        '
        Me.DocumentCodeLink.AutoSize = True
        Me.DocumentCodeLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DocumentCodeLink.Location = New System.Drawing.Point(30, 72)
        Me.DocumentCodeLink.Margin = New System.Windows.Forms.Padding(0)
        Me.DocumentCodeLink.Name = StringResources.GetCachedString(1276953644)
        Me.DocumentCodeLink.Size = New System.Drawing.Size(98, 13)
        Me.DocumentCodeLink.TabIndex = 1
        Me.DocumentCodeLink.Text = StringResources.GetCachedString(1276953661)
        Me.DocumentCodeLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CarLink
        '
        Me.CarLink.AutoSize = True
        Me.CarLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CarLink.Location = New System.Drawing.Point(92, 94)
        Me.CarLink.Margin = New System.Windows.Forms.Padding(0)
        Me.CarLink.Name = StringResources.GetCachedString(1276824086)
        Me.CarLink.Size = New System.Drawing.Size(36, 13)
        Me.CarLink.TabIndex = 5
        Me.CarLink.Text = StringResources.GetCachedString(1276685207)
        Me.CarLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ExportReportForm
        '
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(566, 345)
        Me.Controls.Add(Me.SearchCategoryButton)
        Me.Controls.Add(Me.CategoryNameBox)
        Me.Controls.Add(Me.FilterTextBox)
        Me.Controls.Add(Me.ExcludeCheckBox)
        Me.Controls.Add(Me.SecondPeriodCombo)
        Me.Controls.Add(Me.FirstPeriodCombo)
        Me.Controls.Add(Me.TotalAmountBox)
        Me.Controls.Add(Me.SearchAmountButton)
        Me.Controls.Add(Me.AmountCodeBox)
        Me.Controls.Add(Me.DocumentBox)
        Me.Controls.Add(Me.DocumentSearchButton)
        Me.Controls.Add(Me.DocumentNameBox)
        Me.Controls.Add(Me.CarNameBox)
        Me.Controls.Add(Me.CarSearchButton)
        Me.Controls.Add(Me.CarCodeBox)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.NumberFilterBox)
        Me.Controls.Add(Me.DocumentLink)
        Me.Controls.Add(Me.FilterLabel)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.Controls.Add(Me.SecondPeriodLabel)
        Me.Controls.Add(Me.FirstPeriodLabel)
        Me.Controls.Add(Me.AmountLink)
        Me.Controls.Add(Me.DocumentCodeLink)
        Me.Controls.Add(Me.CarLink)
        Me.Controls.Add(Me.PeriodGroup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringResources.GetCachedString(1276442879)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276442836)
        Me.PeriodGroup.ResumeLayout(False)
        Me.PeriodGroup.PerformLayout()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SearchCategoryButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CategoryNameBox As System.Windows.Forms.TextBox
    Friend WithEvents PeriodGroup As System.Windows.Forms.GroupBox
    Friend WithEvents FilterTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ExcludeCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents SecondPeriodCombo As System.Windows.Forms.ComboBox
    Friend WithEvents FirstPeriodCombo As System.Windows.Forms.ComboBox
    Friend WithEvents TotalAmountBox As System.Windows.Forms.TextBox
    Friend WithEvents SearchAmountButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents AmountCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents PeriodTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents PendingTextBox As NORRARA.Visual.TextBox
    Friend WithEvents DocumentBox As NORRARA.Visual.TextBox
    Friend WithEvents DocumentSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DocumentNameBox As System.Windows.Forms.TextBox
    Friend WithEvents CarNameBox As System.Windows.Forms.TextBox
    Friend WithEvents CarSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CarCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents GenerateButton As System.Windows.Forms.Button
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents NumberFilterBox As NORRARA.Visual.TextBox
    Friend WithEvents DocumentLink As NORRARA.Visual.LinkLabel
    Friend WithEvents FilterLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents SecondPeriodLabel As System.Windows.Forms.Label
    Friend WithEvents FirstPeriodLabel As System.Windows.Forms.Label
    Friend WithEvents AmountLink As NORRARA.Visual.LinkLabel
    Friend WithEvents PeriodTypeLabel As System.Windows.Forms.Label
    Friend WithEvents DocumentCodeLink As NORRARA.Visual.LinkLabel
    Friend WithEvents CarLink As NORRARA.Visual.LinkLabel
End Class
