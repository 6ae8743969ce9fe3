<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrinterSettingsForm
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
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrinterSettingsForm))
        Me.HelpTips = New System.Windows.Forms.ToolTip(components)
        Me.ShowTipCheck = New System.Windows.Forms.CheckBox()
        Me.OptionsGroup = New System.Windows.Forms.GroupBox()
        Me.TextModeCombo = New System.Windows.Forms.ComboBox()
        Me.CustomRadio = New System.Windows.Forms.RadioButton()
        Me.DefaultRadio = New System.Windows.Forms.RadioButton()
        Me.ModeLabel = New System.Windows.Forms.Label()
        Me.NoteLabel = New System.Windows.Forms.Label()
        Me.OptionsCaptionLabel = New System.Windows.Forms.Label()
        Me.PrinterList = New NORRARA.Visual.ListView()
        Me.LayoutGroup = New System.Windows.Forms.GroupBox()
        Me.SpacingTrack = New System.Windows.Forms.TrackBar()
        Me.SpacingTrackLabel = New System.Windows.Forms.Label()
        Me.TrackSummaryLabel = New System.Windows.Forms.Label()
        Me.MarginTrack = New System.Windows.Forms.TrackBar()
        Me.MarginTrackLabel = New System.Windows.Forms.Label()
        Me.OptionCheck = New NORRARA.Visual.CheckBox()
        Me.FontCombo = New System.Windows.Forms.ComboBox()
        Me.ColumnsCombo = New System.Windows.Forms.ComboBox()
        Me.FontCaptionLabel = New System.Windows.Forms.Label()
        Me.ColumnsLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.SaveButton = New NORRARA.Visual.ButtonGravar()
        Me.WarningLabel = New System.Windows.Forms.Label()
        Me.CaptionLabel = New System.Windows.Forms.Label()
        Me.SaveSettingsCheck = New NORRARA.Visual.CheckBox()
        Me.CopiesCombo = New System.Windows.Forms.ComboBox()
        Me.CopiesCaptionLabel = New System.Windows.Forms.Label()
        Me.OptionsGroup.SuspendLayout()
        Me.LayoutGroup.SuspendLayout()
        DirectCast(Me.SpacingTrack, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.MarginTrack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ShowTipCheck
        '
        Me.ShowTipCheck.AutoSize = True
        Me.ShowTipCheck.Location = New System.Drawing.Point(149, 136)
        Me.ShowTipCheck.Name = "ShowTipCheck"
        Me.ShowTipCheck.Size = New System.Drawing.Size(243, 17)
        Me.ShowTipCheck.TabIndex = 2
        Me.ShowTipCheck.Text = "Ativar modo de impressão convencional"
        Me.HelpTips.SetToolTip(Me.ShowTipCheck, "Marque esta opção para ativar o modo de impressão convencional.")
        '
        'OptionsGroup
        '
        Me.OptionsGroup.Controls.Add(Me.TextModeCombo)
        Me.OptionsGroup.Controls.Add(Me.CustomRadio)
        Me.OptionsGroup.Controls.Add(Me.DefaultRadio)
        Me.OptionsGroup.Controls.Add(Me.ModeLabel)
        Me.OptionsGroup.Controls.Add(Me.NoteLabel)
        Me.OptionsGroup.Controls.Add(Me.OptionsCaptionLabel)
        Me.OptionsGroup.Location = New System.Drawing.Point(12, 150)
        Me.OptionsGroup.Name = "OptionsGroup"
        Me.OptionsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.OptionsGroup.Size = New System.Drawing.Size(516, 163)
        Me.OptionsGroup.TabIndex = 3
        Me.OptionsGroup.TabStop = False
        Me.OptionsGroup.Text = "Opções de Impressão em Modo Texto da "
        '
        'TextModeCombo
        '
        Me.TextModeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TextModeCombo.Location = New System.Drawing.Point(188, 87)
        Me.TextModeCombo.Name = "TextModeCombo"
        Me.TextModeCombo.Size = New System.Drawing.Size(313, 21)
        Me.TextModeCombo.TabIndex = 4
        '
        'CustomRadio
        '
        Me.CustomRadio.AutoSize = True
        Me.CustomRadio.Location = New System.Drawing.Point(12, 60)
        Me.CustomRadio.Name = "CustomRadio"
        Me.CustomRadio.Size = New System.Drawing.Size(229, 17)
        Me.CustomRadio.TabIndex = 3
        Me.CustomRadio.TabStop = True
        Me.CustomRadio.Text = "Permite selecionar o padrão para Impressão"
        '
        'DefaultRadio
        '
        Me.DefaultRadio.AutoSize = True
        Me.DefaultRadio.Checked = True
        Me.DefaultRadio.Location = New System.Drawing.Point(12, 39)
        Me.DefaultRadio.Name = "DefaultRadio"
        Me.DefaultRadio.Size = New System.Drawing.Size(191, 17)
        Me.DefaultRadio.TabIndex = 2
        Me.DefaultRadio.TabStop = True
        Me.DefaultRadio.Text = "Concessionar o mesmo padrão"
        '
        'ModeLabel
        '
        Me.ModeLabel.AutoSize = True
        Me.ModeLabel.Location = New System.Drawing.Point(18, 90)
        Me.ModeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ModeLabel.Name = "ModeLabel"
        Me.ModeLabel.Size = New System.Drawing.Size(167, 13)
        Me.ModeLabel.TabIndex = 18
        Me.ModeLabel.Text = "Padrão para Modo de Impressão:"
        Me.ModeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NoteLabel
        '
        Me.NoteLabel.Location = New System.Drawing.Point(11, 125)
        Me.NoteLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NoteLabel.Name = "NoteLabel"
        Me.NoteLabel.Size = New System.Drawing.Size(495, 28)
        Me.NoteLabel.TabIndex = 17
        Me.NoteLabel.Text = "- Permitir seleção de padrões para Impressão convencional"
        Me.NoteLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'OptionsCaptionLabel
        '
        Me.OptionsCaptionLabel.AutoSize = True
        Me.OptionsCaptionLabel.Location = New System.Drawing.Point(12, 21)
        Me.OptionsCaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.OptionsCaptionLabel.Name = "OptionsCaptionLabel"
        Me.OptionsCaptionLabel.Size = New System.Drawing.Size(100, 13)
        Me.OptionsCaptionLabel.TabIndex = 16
        Me.OptionsCaptionLabel.Text = "Opções de Impressão:"
        '
        'PrinterList
        '
        Me.PrinterList.FullRowSelect = True
        Me.PrinterList.LabelEdit = True
        Me.PrinterList.Location = New System.Drawing.Point(6, 21)
        Me.PrinterList.Name = "PrinterList"
        Me.PrinterList.Size = New System.Drawing.Size(529, 109)
        Me.PrinterList.TabIndex = 1
        '
        'LayoutGroup
        '
        Me.LayoutGroup.Controls.Add(Me.SpacingTrack)
        Me.LayoutGroup.Controls.Add(Me.SpacingTrackLabel)
        Me.LayoutGroup.Controls.Add(Me.TrackSummaryLabel)
        Me.LayoutGroup.Controls.Add(Me.MarginTrack)
        Me.LayoutGroup.Controls.Add(Me.MarginTrackLabel)
        Me.LayoutGroup.Controls.Add(Me.OptionCheck)
        Me.LayoutGroup.Controls.Add(Me.FontCombo)
        Me.LayoutGroup.Controls.Add(Me.ColumnsCombo)
        Me.LayoutGroup.Controls.Add(Me.FontCaptionLabel)
        Me.LayoutGroup.Controls.Add(Me.ColumnsLabel)
        Me.LayoutGroup.Location = New System.Drawing.Point(6, 315)
        Me.LayoutGroup.Name = "LayoutGroup"
        Me.LayoutGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.LayoutGroup.Size = New System.Drawing.Size(529, 135)
        Me.LayoutGroup.TabIndex = 4
        Me.LayoutGroup.TabStop = False
        Me.LayoutGroup.Text = "Opções da Impressora"
        '
        'SpacingTrack
        '
        Me.SpacingTrack.Location = New System.Drawing.Point(377, 70)
        Me.SpacingTrack.Maximum = 5
        Me.SpacingTrack.Name = "SpacingTrack"
        Me.SpacingTrack.Size = New System.Drawing.Size(104, 45)
        Me.SpacingTrack.TabIndex = 8
        '
        'SpacingTrackLabel
        '
        Me.SpacingTrackLabel.AutoSize = True
        Me.SpacingTrackLabel.Location = New System.Drawing.Point(312, 70)
        Me.SpacingTrackLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SpacingTrackLabel.Name = "SpacingTrackLabel"
        Me.SpacingTrackLabel.Size = New System.Drawing.Size(60, 13)
        Me.SpacingTrackLabel.TabIndex = 7
        Me.SpacingTrackLabel.Text = "Prioridade 2"
        Me.SpacingTrackLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TrackSummaryLabel
        '
        Me.TrackSummaryLabel.Location = New System.Drawing.Point(21, 102)
        Me.TrackSummaryLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TrackSummaryLabel.Name = "TrackSummaryLabel"
        Me.TrackSummaryLabel.Size = New System.Drawing.Size(486, 23)
        Me.TrackSummaryLabel.TabIndex = 9
        Me.TrackSummaryLabel.Text = "- Alterar as prioridades para cada Modo de Impressão"
        Me.TrackSummaryLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'MarginTrack
        '
        Me.MarginTrack.Location = New System.Drawing.Point(377, 19)
        Me.MarginTrack.Name = "MarginTrack"
        Me.MarginTrack.Size = New System.Drawing.Size(104, 45)
        Me.MarginTrack.TabIndex = 6
        '
        'MarginTrackLabel
        '
        Me.MarginTrackLabel.AutoSize = True
        Me.MarginTrackLabel.Location = New System.Drawing.Point(297, 24)
        Me.MarginTrackLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.MarginTrackLabel.Name = "MarginTrackLabel"
        Me.MarginTrackLabel.Size = New System.Drawing.Size(75, 13)
        Me.MarginTrackLabel.TabIndex = 5
        Me.MarginTrackLabel.Text = "Prioridade 1:"
        Me.MarginTrackLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'OptionCheck
        '
        Me.OptionCheck.AutoSize = True
        Me.OptionCheck.Location = New System.Drawing.Point(143, 70)
        Me.OptionCheck.Name = "OptionCheck"
        Me.OptionCheck.Size = New System.Drawing.Size(91, 17)
        Me.OptionCheck.TabIndex = 4
        Me.OptionCheck.TabStop = False
        Me.OptionCheck.Text = "Puxar Papel"
        '
        'FontCombo
        '
        Me.FontCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FontCombo.Location = New System.Drawing.Point(143, 16)
        Me.FontCombo.Name = "FontCombo"
        Me.FontCombo.Size = New System.Drawing.Size(115, 21)
        Me.FontCombo.TabIndex = 1
        '
        'ColumnsCombo
        '
        Me.ColumnsCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColumnsCombo.Location = New System.Drawing.Point(143, 43)
        Me.ColumnsCombo.Name = "ColumnsCombo"
        Me.ColumnsCombo.Size = New System.Drawing.Size(103, 21)
        Me.ColumnsCombo.TabIndex = 3
        '
        'FontCaptionLabel
        '
        Me.FontCaptionLabel.AutoSize = True
        Me.FontCaptionLabel.Location = New System.Drawing.Point(108, 19)
        Me.FontCaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FontCaptionLabel.Name = "FontCaptionLabel"
        Me.FontCaptionLabel.Size = New System.Drawing.Size(32, 13)
        Me.FontCaptionLabel.TabIndex = 0
        Me.FontCaptionLabel.Text = "Modo:"
        Me.FontCaptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ColumnsLabel
        '
        Me.ColumnsLabel.AutoSize = True
        Me.ColumnsLabel.Location = New System.Drawing.Point(14, 46)
        Me.ColumnsLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ColumnsLabel.Name = "ColumnsLabel"
        Me.ColumnsLabel.Size = New System.Drawing.Size(126, 13)
        Me.ColumnsLabel.TabIndex = 2
        Me.ColumnsLabel.Text = "Modelo para Documento:"
        Me.ColumnsLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Controls.Add(Me.SaveButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 499)
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(540, 42)
        Me.ButtonPanel.TabIndex = 8
        Me.ButtonPanel.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(474, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.TabIndex = 2
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(411, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.TabIndex = 1
        '
        'WarningLabel
        '
        Me.WarningLabel.AutoSize = True
        Me.WarningLabel.Font = New System.Drawing.Font("Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WarningLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.WarningLabel.Location = New System.Drawing.Point(66, 225)
        Me.WarningLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.WarningLabel.Name = "WarningLabel"
        Me.WarningLabel.Size = New System.Drawing.Size(421, 24)
        Me.WarningLabel.TabIndex = 19
        Me.WarningLabel.Text = "Função não Disponível para Arquitetura Modular"
        Me.WarningLabel.Visible = False
        '
        'CaptionLabel
        '
        Me.CaptionLabel.AutoSize = True
        Me.CaptionLabel.Location = New System.Drawing.Point(10, 3)
        Me.CaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CaptionLabel.Name = "CaptionLabel"
        Me.CaptionLabel.Size = New System.Drawing.Size(114, 13)
        Me.CaptionLabel.TabIndex = 0
        Me.CaptionLabel.Text = "Selecione uma Opção:"
        '
        'SaveSettingsCheck
        '
        Me.SaveSettingsCheck.AutoSize = True
        Me.SaveSettingsCheck.Location = New System.Drawing.Point(87, 456)
        Me.SaveSettingsCheck.Name = "SaveSettingsCheck"
        Me.SaveSettingsCheck.Size = New System.Drawing.Size(367, 17)
        Me.SaveSettingsCheck.TabIndex = 5
        Me.SaveSettingsCheck.TabStop = False
        Me.SaveSettingsCheck.Text = "Armazenar o mesmo padrão de impressão no arquivo texto ""Princip.ini"""
        '
        'CopiesCombo
        '
        Me.CopiesCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CopiesCombo.Location = New System.Drawing.Point(328, 479)
        Me.CopiesCombo.Name = "CopiesCombo"
        Me.CopiesCombo.Size = New System.Drawing.Size(57, 21)
        Me.CopiesCombo.TabIndex = 7
        '
        'CopiesCaptionLabel
        '
        Me.CopiesCaptionLabel.AutoSize = True
        Me.CopiesCaptionLabel.Location = New System.Drawing.Point(156, 482)
        Me.CopiesCaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CopiesCaptionLabel.Name = "CopiesCaptionLabel"
        Me.CopiesCaptionLabel.Size = New System.Drawing.Size(169, 13)
        Me.CopiesCaptionLabel.TabIndex = 6
        Me.CopiesCaptionLabel.Text = "Fonte para Modo de Impressão:"
        Me.CopiesCaptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PrinterSettingsForm
        '
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(540, 541)
        Me.Controls.Add(Me.CopiesCombo)
        Me.Controls.Add(Me.CopiesCaptionLabel)
        Me.Controls.Add(Me.SaveSettingsCheck)
        Me.Controls.Add(Me.OptionsGroup)
        Me.Controls.Add(Me.PrinterList)
        Me.Controls.Add(Me.LayoutGroup)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.WarningLabel)
        Me.Controls.Add(Me.CaptionLabel)
        Me.Controls.Add(Me.ShowTipCheck)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PrinterSettingsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Seleção das Impressoras para o Usuário"
        Me.OptionsGroup.ResumeLayout(False)
        Me.OptionsGroup.PerformLayout()
        Me.LayoutGroup.ResumeLayout(False)
        Me.LayoutGroup.PerformLayout()
        DirectCast(Me.SpacingTrack, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.MarginTrack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public HelpTips As System.Windows.Forms.ToolTip
    Friend WithEvents TextModeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents CustomRadio As System.Windows.Forms.RadioButton
    Friend WithEvents DefaultRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ModeLabel As System.Windows.Forms.Label
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents OptionsCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents PrinterList As NORRARA.Visual.ListView
    Friend WithEvents OptionCheck As NORRARA.Visual.CheckBox
    Friend WithEvents FontCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ColumnsCombo As System.Windows.Forms.ComboBox
    Friend WithEvents FontCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents ColumnsLabel As System.Windows.Forms.Label
    Friend WithEvents LayoutGroup As System.Windows.Forms.GroupBox
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents WarningLabel As System.Windows.Forms.Label
    Friend WithEvents CaptionLabel As System.Windows.Forms.Label
    Friend WithEvents SaveSettingsCheck As NORRARA.Visual.CheckBox
    Friend WithEvents ShowTipCheck As System.Windows.Forms.CheckBox
    Friend WithEvents MarginTrack As System.Windows.Forms.TrackBar
    Friend WithEvents TrackSummaryLabel As System.Windows.Forms.Label
    Friend WithEvents MarginTrackLabel As System.Windows.Forms.Label
    Friend WithEvents SpacingTrack As System.Windows.Forms.TrackBar
    Friend WithEvents SpacingTrackLabel As System.Windows.Forms.Label
    Friend WithEvents CopiesCombo As System.Windows.Forms.ComboBox
    Friend WithEvents CopiesCaptionLabel As System.Windows.Forms.Label
End Class
