<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordEditForm5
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

    Public ToolTipHelp As System.Windows.Forms.ToolTip
    Friend WithEvents Remarks As System.Windows.Forms.TextBox
    Friend WithEvents OperationSelector As System.Windows.Forms.ComboBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ResultBox As System.Windows.Forms.TextBox
    Friend WithEvents MenuButton As System.Windows.Forms.Button
    Friend WithEvents RunButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents BottomPanel As System.Windows.Forms.GroupBox
    Friend WithEvents DocumentBox As NORRARA.Visual.TextBox
    Friend WithEvents NameBox As NORRARA.Visual.TextBox
    Friend WithEvents CodeBox As NORRARA.Visual.TextBox
    Friend WithEvents PhoneBox As NORRARA.Visual.TextBox
    Friend WithEvents DateBox As System.Windows.Forms.DateTimePicker
    Friend WithEvents HiddenBox As NORRARA.Visual.TextBox
    Friend WithEvents HeadingLabel As System.Windows.Forms.Label
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents RemarksLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents OperationLabel As System.Windows.Forms.Label
    Friend WithEvents DocumentLabel As System.Windows.Forms.Label
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents TitleLabel As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordEditForm5))
        Me.ToolTipHelp = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuButton = New System.Windows.Forms.Button()
        Me.Remarks = New System.Windows.Forms.TextBox()
        Me.OperationSelector = New System.Windows.Forms.ComboBox()
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ResultBox = New System.Windows.Forms.TextBox()
        Me.BottomPanel = New System.Windows.Forms.GroupBox()
        Me.RunButton = New System.Windows.Forms.Button()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.DocumentBox = New NORRARA.Visual.TextBox()
        Me.NameBox = New NORRARA.Visual.TextBox()
        Me.CodeBox = New NORRARA.Visual.TextBox()
        Me.PhoneBox = New NORRARA.Visual.TextBox()
        Me.DateBox = New System.Windows.Forms.DateTimePicker()
        Me.HiddenBox = New NORRARA.Visual.TextBox()
        Me.HeadingLabel = New System.Windows.Forms.Label()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.NotesLabel = New System.Windows.Forms.Label()
        Me.RemarksLabel = New System.Windows.Forms.Label()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.OperationLabel = New System.Windows.Forms.Label()
        Me.DocumentLabel = New System.Windows.Forms.Label()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.BottomPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuButton
        '
        Me.MenuButton.AutoSize = True
        Me.MenuButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MenuButton.Location = New System.Drawing.Point(6, 12)
        Me.MenuButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.MenuButton.Name = StringResources.GetCachedString(1276942837)
        Me.MenuButton.Size = New System.Drawing.Size(62, 24)
        Me.MenuButton.TabIndex = 0
        Me.MenuButton.TabStop = False
        Me.MenuButton.Text = StringResources.GetCachedString(1276942788)
        '
        'Remarks
        '
        Me.Remarks.Location = New System.Drawing.Point(109, 219)
        Me.Remarks.Margin = New System.Windows.Forms.Padding(1)
        Me.Remarks.MaxLength = 200
        Me.Remarks.Multiline = True
        Me.Remarks.Name = StringResources.GetCachedString(1276439680)
        Me.Remarks.Size = New System.Drawing.Size(496, 85)
        Me.Remarks.TabIndex = 18
        '
        'OperationSelector
        '
        Me.OperationSelector.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OperationSelector.Location = New System.Drawing.Point(109, 49)
        Me.OperationSelector.Name = StringResources.GetCachedString(1276439696)
        Me.OperationSelector.Size = New System.Drawing.Size(496, 21)
        Me.OperationSelector.TabIndex = 2
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(150, 130)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = StringResources.GetCachedString(1277094742)
        Me.QuickSearchButton.TabIndex = 6
        Me.QuickSearchButton.TabStop = False
        '
        'ResultBox
        '
        Me.ResultBox.Location = New System.Drawing.Point(173, 131)
        Me.ResultBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ResultBox.MaxLength = 0
        Me.ResultBox.Name = StringResources.GetCachedString(1277094058)
        Me.ResultBox.ReadOnly = True
        Me.ResultBox.Size = New System.Drawing.Size(432, 20)
        Me.ResultBox.TabIndex = 7
        Me.ResultBox.TabStop = False
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.MenuButton)
        Me.BottomPanel.Controls.Add(Me.RunButton)
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomPanel.Location = New System.Drawing.Point(0, 308)
        Me.BottomPanel.Name = StringResources.GetCachedString(1276820286)
        Me.BottomPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.BottomPanel.Size = New System.Drawing.Size(617, 42)
        Me.BottomPanel.TabIndex = 19
        Me.BottomPanel.TabStop = False
        '
        'RunButton
        '
        Me.RunButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RunButton.AutoSize = True
        Me.RunButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.RunButton.Location = New System.Drawing.Point(489, 12)
        Me.RunButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.RunButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.RunButton.Name = StringResources.GetCachedString(1277078521)
        Me.RunButton.Size = New System.Drawing.Size(60, 24)
        Me.RunButton.TabIndex = 1
        Me.RunButton.Text = "&Incluir"
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(552, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 2
        '
        'DocumentBox
        '
        Me.DocumentBox.CaracterEspecialPermitir = String.Empty
        Me.DocumentBox.Location = New System.Drawing.Point(109, 131)
        Me.DocumentBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DocumentBox.MaxLength = 3
        Me.DocumentBox.Name = StringResources.GetCachedString(1277094073)
        Me.DocumentBox.Size = New System.Drawing.Size(40, 20)
        Me.DocumentBox.TabIndex = 5
        Me.DocumentBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'NameBox
        '
        Me.NameBox.CaracterEspecialPermitir = String.Empty
        Me.NameBox.Location = New System.Drawing.Point(109, 153)
        Me.NameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NameBox.MaxLength = 10
        Me.NameBox.Name = StringResources.GetCachedString(1276823272)
        Me.NameBox.Size = New System.Drawing.Size(82, 20)
        Me.NameBox.TabIndex = 9
        Me.NameBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'CodeBox
        '
        Me.CodeBox.CaracterEspecialPermitir = String.Empty
        Me.CodeBox.Location = New System.Drawing.Point(109, 175)
        Me.CodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeBox.MaxLength = 44
        Me.CodeBox.Name = StringResources.GetCachedString(1276439795)
        Me.CodeBox.Size = New System.Drawing.Size(325, 20)
        Me.CodeBox.TabIndex = 14
        Me.CodeBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'PhoneBox
        '
        Me.PhoneBox.CaracterEspecialPermitir = String.Empty
        Me.PhoneBox.Location = New System.Drawing.Point(109, 197)
        Me.PhoneBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PhoneBox.MaxLength = 15
        Me.PhoneBox.Name = StringResources.GetCachedString(1276439745)
        Me.PhoneBox.Size = New System.Drawing.Size(250, 20)
        Me.PhoneBox.TabIndex = 16
        Me.PhoneBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'DateBox
        '
        Me.DateBox.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateBox.Location = New System.Drawing.Point(352, 153)
        Me.DateBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DateBox.Name = StringResources.GetCachedString(1276823288)
        Me.DateBox.Size = New System.Drawing.Size(82, 20)
        Me.DateBox.TabIndex = 12
        '
        'HiddenBox
        '
        Me.HiddenBox.CaracterEspecialPermitir = String.Empty
        Me.HiddenBox.Location = New System.Drawing.Point(193, 153)
        Me.HiddenBox.Margin = New System.Windows.Forms.Padding(1)
        Me.HiddenBox.MaxLength = 10
        Me.HiddenBox.Name = StringResources.GetCachedString(1277027801)
        Me.HiddenBox.Size = New System.Drawing.Size(82, 20)
        Me.HiddenBox.TabIndex = 10
        Me.HiddenBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        Me.HiddenBox.Visible = False
        '
        'HeadingLabel
        '
        Me.HeadingLabel.Location = New System.Drawing.Point(9, 73)
        Me.HeadingLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HeadingLabel.Name = StringResources.GetCachedString(1276831788)
        Me.HeadingLabel.Size = New System.Drawing.Size(599, 57)
        Me.HeadingLabel.TabIndex = 3
        Me.HeadingLabel.Text = StringResources.GetCachedString(1276822033)
        '
        'DateLabel
        '
        Me.DateLabel.AutoSize = True
        Me.DateLabel.Location = New System.Drawing.Point(279, 156)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateLabel.Name = StringResources.GetCachedString(1276823165)
        Me.DateLabel.Size = New System.Drawing.Size(72, 13)
        Me.DateLabel.TabIndex = 11
        Me.DateLabel.Text = StringResources.GetCachedString(1277052288)
        Me.DateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NotesLabel
        '
        Me.NotesLabel.AutoSize = True
        Me.NotesLabel.Location = New System.Drawing.Point(67, 222)
        Me.NotesLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NotesLabel.Name = StringResources.GetCachedString(1276439771)
        Me.NotesLabel.Size = New System.Drawing.Size(39, 13)
        Me.NotesLabel.TabIndex = 17
        Me.NotesLabel.Text = StringResources.GetCachedString(1276302038)
        Me.NotesLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RemarksLabel
        '
        Me.RemarksLabel.AutoSize = True
        Me.RemarksLabel.Location = New System.Drawing.Point(13, 200)
        Me.RemarksLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.RemarksLabel.Name = StringResources.GetCachedString(1276439595)
        Me.RemarksLabel.Size = New System.Drawing.Size(93, 13)
        Me.RemarksLabel.TabIndex = 15
        Me.RemarksLabel.Text = StringResources.GetCachedString(1276439613)
        Me.RemarksLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(27, 178)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = StringResources.GetCachedString(1276439573)
        Me.CodeLabel.Size = New System.Drawing.Size(79, 13)
        Me.CodeLabel.TabIndex = 13
        Me.CodeLabel.Text = "Taxa de Expediente"
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'OperationLabel
        '
        Me.OperationLabel.AutoSize = True
        Me.OperationLabel.Location = New System.Drawing.Point(9, 52)
        Me.OperationLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.OperationLabel.Name = StringResources.GetCachedString(1276439679)
        Me.OperationLabel.Size = New System.Drawing.Size(97, 13)
        Me.OperationLabel.TabIndex = 1
        Me.OperationLabel.Text = StringResources.GetCachedString(1276439631)
        Me.OperationLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DocumentLabel
        '
        Me.DocumentLabel.AutoSize = True
        Me.DocumentLabel.Location = New System.Drawing.Point(62, 156)
        Me.DocumentLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DocumentLabel.Name = StringResources.GetCachedString(1276823463)
        Me.DocumentLabel.Size = New System.Drawing.Size(44, 13)
        Me.DocumentLabel.TabIndex = 8
        Me.DocumentLabel.Text = StringResources.GetCachedString(1276823479)
        Me.DocumentLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Location = New System.Drawing.Point(75, 134)
        Me.NameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NameLabel.Name = StringResources.GetCachedString(1277094142)
        Me.NameLabel.Size = New System.Drawing.Size(31, 13)
        Me.NameLabel.TabIndex = 4
        Me.NameLabel.Text = StringResources.GetCachedString(1276916672)
        Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(9, 9)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleLabel.Name = StringResources.GetCachedString(1276960258)
        Me.TitleLabel.Size = New System.Drawing.Size(406, 13)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = StringResources.GetCachedString(1276439975)
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'RecordEditForm5
        '
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(617, 350)
        Me.Controls.Add(Me.Remarks)
        Me.Controls.Add(Me.OperationSelector)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.ResultBox)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.DocumentBox)
        Me.Controls.Add(Me.NameBox)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.PhoneBox)
        Me.Controls.Add(Me.DateBox)
        Me.Controls.Add(Me.HiddenBox)
        Me.Controls.Add(Me.HeadingLabel)
        Me.Controls.Add(Me.DateLabel)
        Me.Controls.Add(Me.NotesLabel)
        Me.Controls.Add(Me.RemarksLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.Controls.Add(Me.OperationLabel)
        Me.Controls.Add(Me.DocumentLabel)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.TitleLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringResources.GetCachedString(1276440057)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276440013)
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
