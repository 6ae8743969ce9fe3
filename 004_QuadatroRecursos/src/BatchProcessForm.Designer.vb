<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BatchProcessForm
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BatchProcessForm))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.AutoRefreshCheck = New NORRARA.Visual.CheckBox
        Me.RefreshTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ItemList = New System.Windows.Forms.CheckedListBox
        Me.BottomPanel = New System.Windows.Forms.GroupBox
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.CloseButton = New NORRARA.Visual.ButtonFechar
        Me.InfoLabel = New System.Windows.Forms.Label
        Me.CategoryThreeCheck = New NORRARA.Visual.CheckBox
        Me.CheckBoxPanel = New System.Windows.Forms.FlowLayoutPanel
        Me.CategoryOneCheck = New NORRARA.Visual.CheckBox
        Me.BottomPanel.SuspendLayout()
        Me.CheckBoxPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'AutoRefreshCheck
        '
        Me.AutoRefreshCheck.AutoSize = True
        Me.AutoRefreshCheck.Checked = True
        Me.AutoRefreshCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AutoRefreshCheck.Location = New System.Drawing.Point(3, 3)
        Me.AutoRefreshCheck.Name = "cbAutomatico"
        Me.AutoRefreshCheck.Size = New System.Drawing.Size(92, 17)
        Me.AutoRefreshCheck.TabIndex = 0
        Me.AutoRefreshCheck.Text = "Automático"
        '
        'RefreshTimer
        '
        Me.RefreshTimer.Interval = 10000
        '
        'ItemList
        '
        Me.ItemList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ItemList.Enabled = False
        Me.ItemList.Location = New System.Drawing.Point(12, 96)
        Me.ItemList.Name = "ckResultados"
        Me.ItemList.Size = New System.Drawing.Size(560, 319)
        Me.ItemList.TabIndex = 2
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.StatusLabel)
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomPanel.Location = New System.Drawing.Point(0, 419)
        Me.BottomPanel.Name = "pnRodape"
        Me.BottomPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.BottomPanel.Size = New System.Drawing.Size(584, 42)
        Me.BottomPanel.TabIndex = 3
        Me.BottomPanel.TabStop = False
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Location = New System.Drawing.Point(12, 18)
        Me.StatusLabel.Name = "lbMensagem"
        Me.StatusLabel.Size = New System.Drawing.Size(0, 13)
        Me.StatusLabel.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(519, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "btFechar"
        Me.CloseButton.TabIndex = 1
        '
        'InfoLabel
        '
        Me.InfoLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InfoLabel.Location = New System.Drawing.Point(9, 9)
        Me.InfoLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.InfoLabel.Name = "lbFuncao"
        Me.InfoLabel.Size = New System.Drawing.Size(566, 58)
        Me.InfoLabel.TabIndex = 0
        Me.InfoLabel.Text = resources.GetString("lbFuncao.Text")
        '
        'CategoryThreeCheck
        '
        Me.CategoryThreeCheck.AutoSize = True
        Me.CategoryThreeCheck.Enabled = False
        Me.CategoryThreeCheck.Location = New System.Drawing.Point(101, 3)
        Me.CategoryThreeCheck.Name = "cbENameById"
        Me.CategoryThreeCheck.Size = New System.Drawing.Size(147, 17)
        Me.CategoryThreeCheck.TabIndex = 2
        Me.CategoryThreeCheck.Text = "Pelo Nome do Emitente"
        '
        'CheckBoxPanel
        '
        Me.CheckBoxPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxPanel.Controls.Add(Me.AutoRefreshCheck)
        Me.CheckBoxPanel.Controls.Add(Me.CategoryThreeCheck)
        Me.CheckBoxPanel.Controls.Add(Me.CategoryOneCheck)
        Me.CheckBoxPanel.Location = New System.Drawing.Point(12, 70)
        Me.CheckBoxPanel.Name = "pnOptions"
        Me.CheckBoxPanel.Size = New System.Drawing.Size(560, 23)
        Me.CheckBoxPanel.TabIndex = 1
        '
        'CategoryOneCheck
        '
        Me.CategoryOneCheck.AutoSize = True
        Me.CategoryOneCheck.Enabled = False
        Me.CategoryOneCheck.Location = New System.Drawing.Point(254, 3)
        Me.CategoryOneCheck.Name = "cbIdByName"
        Me.CategoryOneCheck.Size = New System.Drawing.Size(140, 17)
        Me.CategoryOneCheck.TabIndex = 3
        Me.CategoryOneCheck.Text = "Pelo Nome do Paciente"
        '
        'BatchProcessForm
        '
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(584, 461)
        Me.Controls.Add(Me.CheckBoxPanel)
        Me.Controls.Add(Me.ItemList)
        Me.Controls.Add(Me.InfoLabel)
        Me.Controls.Add(Me.BottomPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = "_emendaClim"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VM-client® Emenda no Histórico de Administração"
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        Me.CheckBoxPanel.ResumeLayout(False)
        Me.CheckBoxPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents AutoRefreshCheck As NORRARA.Visual.CheckBox
    Friend WithEvents RefreshTimer As System.Windows.Forms.Timer
    Friend WithEvents ItemList As System.Windows.Forms.CheckedListBox
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents BottomPanel As System.Windows.Forms.GroupBox
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents CategoryThreeCheck As NORRARA.Visual.CheckBox
    Friend WithEvents CheckBoxPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CategoryOneCheck As NORRARA.Visual.CheckBox
End Class
