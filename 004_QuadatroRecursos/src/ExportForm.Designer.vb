<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class ExportForm
    Inherits System.Windows.Forms.Form

    'Requerido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public HelpTooltip As System.Windows.Forms.ToolTip
    Friend WithEvents OptionCombo As System.Windows.Forms.ComboBox
    Friend WithEvents NameLookupBox As System.Windows.Forms.TextBox
    Friend WithEvents FirstSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents FromCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ToCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ToSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ToNameBox As System.Windows.Forms.TextBox
    Friend WithEvents FromGroupBox As NORRARA.Visual.TextBox
    Friend WithEvents ToGroupBox As NORRARA.Visual.TextBox
    Friend WithEvents CancelFormButton As NORRARA.Visual.ButtonCancelar
    Friend WithEvents RunButton As System.Windows.Forms.Button
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents OptionLabel As System.Windows.Forms.Label
    Friend WithEvents FromGroupLabel As System.Windows.Forms.Label
    Friend WithEvents FromCodeLabel As System.Windows.Forms.Label
    Friend WithEvents ToGroupLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(ExportForm))
        HelpTooltip = New ToolTip(components)
        RunButton = New Button()
        OptionCombo = New ComboBox()
        NameLookupBox = New TextBox()
        FirstSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        FromCodeBox = New NORRARA.Visual.TextBox()
        ToCodeBox = New NORRARA.Visual.TextBox()
        ToSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        ToNameBox = New TextBox()
        FromGroupBox = New NORRARA.Visual.TextBox()
        ToGroupBox = New NORRARA.Visual.TextBox()
        ButtonPanel = New GroupBox()
        CancelFormButton = New NORRARA.Visual.ButtonCancelar()
        StartDatePicker = New DateTimePicker()
        EndDatePicker = New DateTimePicker()
        OptionLabel = New Label()
        FromGroupLabel = New Label()
        FromCodeLabel = New Label()
        ToGroupLabel = New Label()
        DescriptionLabel = New Label()
        DateLabel = New Label()
        HeaderLabel = New Label()
        ButtonPanel.SuspendLayout()
        SuspendLayout()
        '
        'RunButton
        '
        RunButton.AutoSize = True
        RunButton.AutoSizeMode = AutoSizeMode.GrowAndShrink
        RunButton.Location = New Point(441, 12)
        RunButton.Margin = New Padding(0, 0, 3, 0)
        RunButton.MinimumSize = New Size(60, 24)
        RunButton.Name = "RunButton"
        RunButton.Size = New Size(62, 24)
        RunButton.TabIndex = 12
        RunButton.Text = "&Ok"
        HelpTooltip.SetToolTip(RunButton, "Ok (Alt+O)")
        '
        'OptionCombo
        '
        OptionCombo.DropDownStyle = ComboBoxStyle.DropDownList
        OptionCombo.Location = New Point(165, 72)
        OptionCombo.Margin = New Padding(1)
        OptionCombo.Name = "OptionCombo"
        OptionCombo.Size = New Size(166, 21)
        OptionCombo.Sorted = True
        OptionCombo.TabIndex = 0
        '
        'NameLookupBox
        '
        NameLookupBox.Location = New Point(270, 117)
        NameLookupBox.Margin = New Padding(1)
        NameLookupBox.MaxLength = 0
        NameLookupBox.Name = "NameLookupBox"
        NameLookupBox.ReadOnly = True
        NameLookupBox.Size = New Size(292, 20)
        NameLookupBox.TabIndex = 5
        NameLookupBox.TabStop = False
        '
        'FirstSearchButton
        '
        FirstSearchButton.Location = New Point(248, 116)
        FirstSearchButton.Margin = New Padding(0)
        FirstSearchButton.Name = "FirstSearchButton"
        FirstSearchButton.TabIndex = 4
        FirstSearchButton.TabStop = False
        '
        'FromCodeBox
        '
        FromCodeBox.Location = New Point(165, 117)
        FromCodeBox.Margin = New Padding(1)
        FromCodeBox.MaxLength = 10
        FromCodeBox.Name = "FromCodeBox"
        FromCodeBox.Size = New Size(82, 20)
        FromCodeBox.TabIndex = 3
        FromCodeBox.TipoDados = NORRARA.Visual.TiposDados.ApenasNumerosPositivos
        '
        'ToCodeBox
        '
        ToCodeBox.Location = New Point(165, 139)
        ToCodeBox.Margin = New Padding(1)
        ToCodeBox.MaxLength = 10
        ToCodeBox.Name = "ToCodeBox"
        ToCodeBox.Size = New Size(82, 20)
        ToCodeBox.TabIndex = 6
        ToCodeBox.TipoDados = NORRARA.Visual.TiposDados.ApenasNumerosPositivos
        '
        'ToSearchButton
        '
        ToSearchButton.Location = New Point(248, 138)
        ToSearchButton.Margin = New Padding(0)
        ToSearchButton.Name = "ToSearchButton"
        ToSearchButton.TabIndex = 7
        ToSearchButton.TabStop = False
        '
        'ToNameBox
        '
        ToNameBox.Location = New Point(270, 139)
        ToNameBox.Margin = New Padding(1)
        ToNameBox.MaxLength = 0
        ToNameBox.Name = "ToNameBox"
        ToNameBox.ReadOnly = True
        ToNameBox.Size = New Size(292, 20)
        ToNameBox.TabIndex = 8
        ToNameBox.TabStop = False
        '
        'FromGroupBox
        '
        FromGroupBox.Location = New Point(165, 95)
        FromGroupBox.Margin = New Padding(1)
        FromGroupBox.MaxLength = 10
        FromGroupBox.Name = "FromGroupBox"
        FromGroupBox.Size = New Size(82, 20)
        FromGroupBox.TabIndex = 1
        FromGroupBox.TipoDados = NORRARA.Visual.TiposDados.ApenasNumerosPositivos
        '
        'ToGroupBox
        '
        ToGroupBox.Location = New Point(249, 95)
        ToGroupBox.Margin = New Padding(1)
        ToGroupBox.MaxLength = 10
        ToGroupBox.Name = "ToGroupBox"
        ToGroupBox.Size = New Size(82, 20)
        ToGroupBox.TabIndex = 2
        ToGroupBox.TipoDados = NORRARA.Visual.TiposDados.ApenasNumerosPositivos
        '
        'ButtonPanel
        '
        ButtonPanel.Controls.Add(CancelFormButton)
        ButtonPanel.Controls.Add(RunButton)
        ButtonPanel.Dock = DockStyle.Bottom
        ButtonPanel.Location = New Point(0, 265)
        ButtonPanel.Name = "ButtonPanel"
        ButtonPanel.Padding = New Padding(0)
        ButtonPanel.Size = New Size(571, 42)
        ButtonPanel.TabIndex = 11
        ButtonPanel.TabStop = False
        '
        'CancelFormButton
        '
        CancelFormButton.DialogResult = DialogResult.Cancel
        CancelFormButton.Location = New Point(506, 12)
        CancelFormButton.Margin = New Padding(0, 0, 3, 0)
        CancelFormButton.MinimumSize = New Size(60, 24)
        CancelFormButton.Name = "CancelFormButton"
        CancelFormButton.TabIndex = 13
        '
        'StartDatePicker
        '
        StartDatePicker.Format = DateTimePickerFormat.[Short]
        StartDatePicker.Location = New Point(165, 161)
        StartDatePicker.Margin = New Padding(1)
        StartDatePicker.Name = "StartDatePicker"
        StartDatePicker.Size = New Size(82, 20)
        StartDatePicker.TabIndex = 9
        '
        'EndDatePicker
        '
        EndDatePicker.Format = DateTimePickerFormat.[Short]
        EndDatePicker.Location = New Point(249, 161)
        EndDatePicker.Margin = New Padding(1)
        EndDatePicker.Name = "EndDatePicker"
        EndDatePicker.Size = New Size(82, 20)
        EndDatePicker.TabIndex = 10
        '
        'OptionLabel
        '
        OptionLabel.AutoSize = True
        OptionLabel.Location = New Point(63, 75)
        OptionLabel.Margin = New Padding(0)
        OptionLabel.Name = "OptionLabel"
        OptionLabel.Size = New Size(101, 13)
        OptionLabel.TabIndex = 20
        OptionLabel.Text = "Mostrar entidades:"
        OptionLabel.TextAlign = ContentAlignment.TopRight
        '
        'FromGroupLabel
        '
        FromGroupLabel.AutoSize = True
        FromGroupLabel.Location = New Point(57, 98)
        FromGroupLabel.Margin = New Padding(0)
        FromGroupLabel.Name = "FromGroupLabel"
        FromGroupLabel.Size = New Size(107, 13)
        FromGroupLabel.TabIndex = 19
        FromGroupLabel.Text = "Valor Nova Corrente:"
        FromGroupLabel.TextAlign = ContentAlignment.TopRight
        '
        'FromCodeLabel
        '
        FromCodeLabel.AutoSize = True
        FromCodeLabel.Location = New Point(118, 120)
        FromCodeLabel.Margin = New Padding(0)
        FromCodeLabel.Name = "FromCodeLabel"
        FromCodeLabel.Size = New Size(46, 13)
        FromCodeLabel.TabIndex = 18
        FromCodeLabel.Text = "Entidade:"
        FromCodeLabel.TextAlign = ContentAlignment.TopRight
        '
        'ToGroupLabel
        '
        ToGroupLabel.AutoSize = True
        ToGroupLabel.Location = New Point(78, 142)
        ToGroupLabel.Margin = New Padding(0)
        ToGroupLabel.Name = "ToGroupLabel"
        ToGroupLabel.Size = New Size(86, 13)
        ToGroupLabel.TabIndex = 17
        ToGroupLabel.Text = "Corrente Atual:"
        ToGroupLabel.TextAlign = ContentAlignment.TopRight
        '
        'DescriptionLabel
        '
        DescriptionLabel.Location = New Point(336, 161)
        DescriptionLabel.Margin = New Padding(0)
        DescriptionLabel.Name = "DescriptionLabel"
        DescriptionLabel.Size = New Size(223, 28)
        DescriptionLabel.TabIndex = 16
        DescriptionLabel.Text = "Período de Transação"
        '
        'DateLabel
        '
        DateLabel.AutoSize = True
        DateLabel.Location = New Point(70, 164)
        DateLabel.Margin = New Padding(0)
        DateLabel.Name = "DateLabel"
        DateLabel.Size = New Size(94, 13)
        DateLabel.TabIndex = 15
        DateLabel.Text = "Vencimento De :"
        DateLabel.TextAlign = ContentAlignment.TopRight
        '
        'HeaderLabel
        '
        HeaderLabel.Location = New Point(9, 9)
        HeaderLabel.Margin = New Padding(0)
        HeaderLabel.Name = "HeaderLabel"
        HeaderLabel.Size = New Size(553, 44)
        HeaderLabel.TabIndex = 14
        HeaderLabel.Text = resources.GetString("HeaderLabel.Text")
        '
        'ExportForm
        '
        CancelButton = CancelFormButton
        ClientSize = New Size(571, 307)
        Controls.Add(OptionCombo)
        Controls.Add(NameLookupBox)
        Controls.Add(FirstSearchButton)
        Controls.Add(FromCodeBox)
        Controls.Add(ToCodeBox)
        Controls.Add(ToSearchButton)
        Controls.Add(ToNameBox)
        Controls.Add(FromGroupBox)
        Controls.Add(ToGroupBox)
        Controls.Add(ButtonPanel)
        Controls.Add(StartDatePicker)
        Controls.Add(EndDatePicker)
        Controls.Add(OptionLabel)
        Controls.Add(FromGroupLabel)
        Controls.Add(FromCodeLabel)
        Controls.Add(ToGroupLabel)
        Controls.Add(DescriptionLabel)
        Controls.Add(DateLabel)
        Controls.Add(HeaderLabel)
        FormBorderStyle = FormBorderStyle.FixedSingle
        Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        KeyPreview = True
        Location = New Point(3, 22)
        MaximizeBox = False
        MinimizeBox = False
        Name = "ExportForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Títulos em Aberto por Entidade / Depósito"
        ButtonPanel.ResumeLayout(False)
        ButtonPanel.PerformLayout()
        ResumeLayout(False)
        PerformLayout()

    End Sub

End Class
