<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintOptionsDialog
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

    Friend WithEvents printerList As NORRARA.Visual.ListView
    Friend WithEvents printerListTab As System.Windows.Forms.TabPage
    Friend WithEvents printerCheckList As System.Windows.Forms.CheckedListBox
    Friend WithEvents _taTabOpcoes As System.Windows.Forms.TabPage
    Friend WithEvents titleLabel As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrintOptionsDialog))
        Me.printTabs = New System.Windows.Forms.TabControl
        Me.printerListTab = New System.Windows.Forms.TabPage
        Me.printerList = New NORRARA.Visual.ListView
        Me._taTabOpcoes = New System.Windows.Forms.TabPage
        Me.printerCheckList = New System.Windows.Forms.CheckedListBox
        Me.previewModeRadio = New System.Windows.Forms.RadioButton
        Me.standardModeRadio = New System.Windows.Forms.RadioButton
        Me.titleLabel = New System.Windows.Forms.Label
        Me.buttonGroup = New System.Windows.Forms.GroupBox
        Me.cancelDialogButton = New NORRARA.Visual.ButtonCancelar
        Me.okButton = New NORRARA.Visual.ButtonOk
        Me.tabPanel = New System.Windows.Forms.Panel
        Me.duplexModeRadio = New System.Windows.Forms.RadioButton
        Me.optionsPanel = New System.Windows.Forms.FlowLayoutPanel
        Me.rbRAW = New System.Windows.Forms.RadioButton
        Me.printTabs.SuspendLayout()
        Me.printerListTab.SuspendLayout()
        Me._taTabOpcoes.SuspendLayout()
        Me.buttonGroup.SuspendLayout()
        Me.tabPanel.SuspendLayout()
        Me.optionsPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'printTabs
        '
        Me.printTabs.Controls.Add(Me.printerListTab)
        Me.printTabs.Controls.Add(Me._taTabOpcoes)
        Me.printTabs.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.printTabs.ItemSize = New System.Drawing.Size(50, 20)
        Me.printTabs.Location = New System.Drawing.Point(3, 3)
        Me.printTabs.Name = "_taTabPages"
        Me.printTabs.Padding = New System.Drawing.Point(0, 0)
        Me.printTabs.SelectedIndex = 1
        Me.printTabs.Size = New System.Drawing.Size(609, 154)
        Me.printTabs.TabIndex = 0
        '
        'printerListTab
        '
        Me.printerListTab.Controls.Add(Me.printerList)
        Me.printerListTab.Location = New System.Drawing.Point(4, 24)
        Me.printerListTab.Name = "taTabSelVeiculo"
        Me.printerListTab.Size = New System.Drawing.Size(601, 126)
        Me.printerListTab.TabIndex = 0
        Me.printerListTab.Text = "Impressoras"
        '
        'printerList
        '
        Me.printerList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.printerList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.printerList.FullRowSelect = True
        Me.printerList.ImageList = Nothing
        Me.printerList.Location = New System.Drawing.Point(0, 0)
        Me.printerList.Margin = New System.Windows.Forms.Padding(24, 12, 24, 12)
        Me.printerList.Name = "lvwNameImpressora"
        Me.printerList.Size = New System.Drawing.Size(601, 126)
        Me.printerList.TabIndex = 0
        '
        '_taTabOpcoes
        '
        Me._taTabOpcoes.Controls.Add(Me.printerCheckList)
        Me._taTabOpcoes.Location = New System.Drawing.Point(4, 24)
        Me._taTabOpcoes.Name = "taTabDesenho"
        Me._taTabOpcoes.Size = New System.Drawing.Size(601, 126)
        Me._taTabOpcoes.TabIndex = 1
        Me._taTabOpcoes.Text = "Opções"
        '
        'printerCheckList
        '
        Me.printerCheckList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.printerCheckList.Location = New System.Drawing.Point(0, 0)
        Me.printerCheckList.Name = "lvcNamePrinter"
        Me.printerCheckList.Size = New System.Drawing.Size(601, 126)
        Me.printerCheckList.TabIndex = 5
        '
        'previewModeRadio
        '
        Me.previewModeRadio.Appearance = System.Windows.Forms.Appearance.Button
        Me.previewModeRadio.Location = New System.Drawing.Point(137, 3)
        Me.previewModeRadio.Name = "btnPreview"
        Me.previewModeRadio.Padding = New System.Windows.Forms.Padding(3)
        Me.previewModeRadio.Size = New System.Drawing.Size(128, 96)
        Me.previewModeRadio.TabIndex = 1
        Me.previewModeRadio.Text = "Preview"
        Me.previewModeRadio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.previewModeRadio.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'standardModeRadio
        '
        Me.standardModeRadio.Appearance = System.Windows.Forms.Appearance.Button
        Me.standardModeRadio.Checked = True
        Me.standardModeRadio.Location = New System.Drawing.Point(3, 3)
        Me.standardModeRadio.Name = "btnPrintScreen"
        Me.standardModeRadio.Padding = New System.Windows.Forms.Padding(3)
        Me.standardModeRadio.Size = New System.Drawing.Size(128, 96)
        Me.standardModeRadio.TabIndex = 0
        Me.standardModeRadio.TabStop = True
        Me.standardModeRadio.Text = "P&rintScreen [Ctrl+P]"
        Me.standardModeRadio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.standardModeRadio.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'titleLabel
        '
        Me.titleLabel.AutoSize = True
        Me.titleLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.titleLabel.Location = New System.Drawing.Point(0, 0)
        Me.titleLabel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.titleLabel.Name = "lblDescricaoModo"
        Me.titleLabel.Padding = New System.Windows.Forms.Padding(12)
        Me.titleLabel.Size = New System.Drawing.Size(333, 37)
        Me.titleLabel.TabIndex = 0
        Me.titleLabel.Text = "Desc"
        Me.titleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'buttonGroup
        '
        Me.buttonGroup.Controls.Add(Me.cancelDialogButton)
        Me.buttonGroup.Controls.Add(Me.okButton)
        Me.buttonGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.buttonGroup.Location = New System.Drawing.Point(0, 319)
        Me.buttonGroup.Name = "pnlBotoes"
        Me.buttonGroup.Size = New System.Drawing.Size(615, 42)
        Me.buttonGroup.TabIndex = 5
        Me.buttonGroup.TabStop = False
        '
        'cancelDialogButton
        '
        Me.cancelDialogButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cancelDialogButton.Location = New System.Drawing.Point(549, 12)
        Me.cancelDialogButton.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.cancelDialogButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.cancelDialogButton.Name = "btnCancelar"
        Me.cancelDialogButton.TabIndex = 1
        '
        'okButton
        '
        Me.okButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.okButton.Location = New System.Drawing.Point(486, 12)
        Me.okButton.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.okButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.okButton.Name = "btnOK"
        Me.okButton.TabIndex = 0
        Me.okButton.UsarCtrlEnter = False
        '
        'tabPanel
        '
        Me.tabPanel.Controls.Add(Me.printTabs)
        Me.tabPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tabPanel.Location = New System.Drawing.Point(0, 159)
        Me.tabPanel.Name = "pnlOpcoes"
        Me.tabPanel.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPanel.Size = New System.Drawing.Size(615, 160)
        Me.tabPanel.TabIndex = 4
        '
        'duplexModeRadio
        '
        Me.duplexModeRadio.Appearance = System.Windows.Forms.Appearance.Button
        Me.duplexModeRadio.Location = New System.Drawing.Point(271, 3)
        Me.duplexModeRadio.Name = "btnMatrix"
        Me.duplexModeRadio.Padding = New System.Windows.Forms.Padding(3)
        Me.duplexModeRadio.Size = New System.Drawing.Size(128, 96)
        Me.duplexModeRadio.TabIndex = 2
        Me.duplexModeRadio.Text = "Simulador Maticial"
        Me.duplexModeRadio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.duplexModeRadio.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'optionsPanel
        '
        Me.optionsPanel.AutoSize = True
        Me.optionsPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.optionsPanel.Controls.Add(Me.standardModeRadio)
        Me.optionsPanel.Controls.Add(Me.previewModeRadio)
        Me.optionsPanel.Controls.Add(Me.duplexModeRadio)
        Me.optionsPanel.Controls.Add(Me.rbRAW)
        Me.optionsPanel.Location = New System.Drawing.Point(39, 43)
        Me.optionsPanel.Name = "flpOpcoesImpressao"
        Me.optionsPanel.Size = New System.Drawing.Size(536, 102)
        Me.optionsPanel.TabIndex = 6
        '
        'rbRAW
        '
        Me.rbRAW.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbRAW.Location = New System.Drawing.Point(405, 3)
        Me.rbRAW.Name = "btnImpRaw"
        Me.rbRAW.Padding = New System.Windows.Forms.Padding(3)
        Me.rbRAW.Size = New System.Drawing.Size(128, 96)
        Me.rbRAW.TabIndex = 3
        Me.rbRAW.Text = "Impressora Matricial"
        Me.rbRAW.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbRAW.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'PrintOptionsDialog
        '
        Me.AcceptButton = Me.okButton
        Me.CancelButton = Me.cancelDialogButton
        Me.ClientSize = New System.Drawing.Size(615, 361)
        Me.ControlBox = False
        Me.Controls.Add(Me.optionsPanel)
        Me.Controls.Add(Me.titleLabel)
        Me.Controls.Add(Me.tabPanel)
        Me.Controls.Add(Me.buttonGroup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fpt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Modos de Impressão"
        Me.printTabs.ResumeLayout(False)
        Me.printerListTab.ResumeLayout(False)
        Me._taTabOpcoes.ResumeLayout(False)
        Me.buttonGroup.ResumeLayout(False)
        Me.buttonGroup.PerformLayout()
        Me.tabPanel.ResumeLayout(False)
        Me.optionsPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents printTabs As System.Windows.Forms.TabControl
    Friend WithEvents previewModeRadio As System.Windows.Forms.RadioButton
    Friend WithEvents standardModeRadio As System.Windows.Forms.RadioButton
    Friend WithEvents buttonGroup As System.Windows.Forms.GroupBox
    Friend WithEvents cancelDialogButton As NORRARA.Visual.ButtonCancelar
    Friend WithEvents okButton As NORRARA.Visual.ButtonOk
    Friend WithEvents tabPanel As System.Windows.Forms.Panel
    Friend WithEvents duplexModeRadio As System.Windows.Forms.RadioButton
    Friend WithEvents optionsPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents rbRAW As System.Windows.Forms.RadioButton
End Class
