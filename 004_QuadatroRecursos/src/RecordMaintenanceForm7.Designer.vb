Imports NORRARA
Imports NORRARA.Visual
Imports NORRARA.Dados

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordMaintenanceForm7
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordMaintenanceForm7))
        Me.Hints = New System.Windows.Forms.ToolTip(Me.components)
        Me.Separator = New System.Windows.Forms.GroupBox
        Me.QuickSearchButton = New ButtonPesqRapida
        Me.NotesTextBox = New System.Windows.Forms.TextBox
        Me.CodeTextBox = New NORRARA.Visual.TextBox
        Me.ButtonPanel = New System.Windows.Forms.GroupBox
        Me.CloseButton = New ButtonFechar
        Me.SaveButton = New ButtonGravar
        Me.NewButton = New ButtonNovo
        Me.DeleteButton = New ButtonExcluir
        Me.FirstButton = New ButtonPrimeiro
        Me.PreviousButton = New ButtonAnterior
        Me.NextButton = New ButtonProximo
        Me.LastButton = New ButtonUltimo
        Me.PrintButton = New ButtonImprimir
        Me.PrintPreviewButton = New ButtonVisImpressao
        Me.LockButton = New ButtonBloquear
        Me.StatusFlag = New InfoFlag
        Me.DatePicker = New System.Windows.Forms.DateTimePicker
        Me.DateLabel = New System.Windows.Forms.Label
        Me.NotesLabel = New System.Windows.Forms.Label
        Me.CodeLabel = New System.Windows.Forms.Label
        Me.ButtonPanel.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'Separator
        Me.Separator.Location = New System.Drawing.Point(-45, 28)
        Me.Separator.Name = StringResources.GetCachedString(1276942303)
        Me.Separator.Padding = New System.Windows.Forms.Padding(0)
        Me.Separator.Size = New System.Drawing.Size(700, 10)
        Me.Separator.TabIndex = 19
        Me.Separator.TabStop = False
        'QuickSearchButton
        Me.QuickSearchButton.Location = New System.Drawing.Point(288, 12)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = StringResources.GetCachedString(1277026721)
        Me.QuickSearchButton.TabIndex = 1
        Me.QuickSearchButton.TabStop = False
        'NotesTextBox
        Me.NotesTextBox.Location = New System.Drawing.Point(120, 63)
        Me.NotesTextBox.MaxLength = 0
        Me.NotesTextBox.Multiline = True
        Me.NotesTextBox.Name = StringResources.GetCachedString(1276820269)
        Me.NotesTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesTextBox.Size = New System.Drawing.Size(481, 183)
        Me.NotesTextBox.TabIndex = 3
        'CodeTextBox
        Me.CodeTextBox.CaracterEspecialPermitir = String.Empty
        Me.CodeTextBox.Location = New System.Drawing.Point(120, 12)
        Me.CodeTextBox.MaxLength = 20
        Me.CodeTextBox.Name = StringResources.GetCachedString(1276823272)
        Me.CodeTextBox.Size = New System.Drawing.Size(166, 20)
        Me.CodeTextBox.TabIndex = 0
        Me.CodeTextBox.TipoDados = TiposDados.Texto
        'ButtonPanel
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Controls.Add(Me.SaveButton)
        Me.ButtonPanel.Controls.Add(Me.NewButton)
        Me.ButtonPanel.Controls.Add(Me.DeleteButton)
        Me.ButtonPanel.Controls.Add(Me.FirstButton)
        Me.ButtonPanel.Controls.Add(Me.PreviousButton)
        Me.ButtonPanel.Controls.Add(Me.NextButton)
        Me.ButtonPanel.Controls.Add(Me.LastButton)
        Me.ButtonPanel.Controls.Add(Me.PrintButton)
        Me.ButtonPanel.Controls.Add(Me.PrintPreviewButton)
        Me.ButtonPanel.Controls.Add(Me.LockButton)
        Me.ButtonPanel.Controls.Add(Me.StatusFlag)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 252)
        Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(607, 42)
        Me.ButtonPanel.TabIndex = 4
        Me.ButtonPanel.TabStop = False
        'CloseButton
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(541, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 15
        'SaveButton
        Me.SaveButton.Location = New System.Drawing.Point(415, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 13
        'NewButton
        Me.NewButton.Location = New System.Drawing.Point(352, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 12
        'DeleteButton
        Me.DeleteButton.Location = New System.Drawing.Point(478, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 14
        'FirstButton
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 5
        'PreviousButton
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButton.TabIndex = 6
        'NextButton
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.GetCachedString(1276819643)
        Me.NextButton.TabIndex = 7
        'LastButton
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.GetCachedString(1276819596)
        Me.LastButton.TabIndex = 8
        'PrintButton
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 9
        'PrintPreviewButton
        Me.PrintPreviewButton.Enabled = False
        Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PrintPreviewButton.TabIndex = 10
        'LockButton
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = StringResources.GetCachedString(1276644096)
        Me.LockButton.NaoDestacarBloqueado = False
        Me.LockButton.TabIndex = 11
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'StatusFlag
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 16
        Me.StatusFlag.TabStop = False
        'DatePicker
        Me.DatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DatePicker.Location = New System.Drawing.Point(120, 42)
        Me.DatePicker.Name = StringResources.GetCachedString(1277026693)
        Me.DatePicker.Size = New System.Drawing.Size(82, 20)
        Me.DatePicker.TabIndex = 2
        'DateLabel
        Me.DateLabel.Location = New System.Drawing.Point(-15, 42)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateLabel.Name = StringResources.GetCachedString(1277026787)
        Me.DateLabel.Size = New System.Drawing.Size(130, 19)
        Me.DateLabel.TabIndex = 18
        Me.DateLabel.Text = StringResources.GetCachedString(1276911530)
        Me.DateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        'NotesLabel
        Me.NotesLabel.Location = New System.Drawing.Point(33, 63)
        Me.NotesLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NotesLabel.Name = StringResources.GetCachedString(1276819473)
        Me.NotesLabel.Size = New System.Drawing.Size(82, 19)
        Me.NotesLabel.TabIndex = 17
        Me.NotesLabel.Text = StringResources.GetCachedString(1276819562)
        Me.NotesLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        'CodeLabel
        Me.CodeLabel.Location = New System.Drawing.Point(12, 12)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = StringResources.GetCachedString(1276823463)
        Me.CodeLabel.Size = New System.Drawing.Size(103, 19)
        Me.CodeLabel.TabIndex = 16
        Me.CodeLabel.Text = StringResources.GetCachedString(1277026809)
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        'RecordMaintenanceForm7
        Me.ClientSize = New System.Drawing.Size(607, 294)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.NotesTextBox)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.DatePicker)
        Me.Controls.Add(Me.DateLabel)
        Me.Controls.Add(Me.NotesLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.Controls.Add(Me.Separator)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1277026771)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1277026613)
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public Hints As System.Windows.Forms.ToolTip
    Friend WithEvents Separator As System.Windows.Forms.GroupBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NotesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents PreviousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents PrintPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents LockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents DatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
End Class
