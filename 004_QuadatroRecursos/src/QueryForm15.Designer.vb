<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueryForm15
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

    Public HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ItemCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ComboLabel As System.Windows.Forms.Label
    Friend WithEvents ActionLink As System.Windows.Forms.LinkLabel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryForm15))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.ResultGrid = New NORRARA.Visual.FlexGrid()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.SearchButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.ItemCombo = New System.Windows.Forms.ComboBox()
        Me.ComboLabel = New System.Windows.Forms.Label()
        Me.ActionLink = New System.Windows.Forms.LinkLabel()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'HeaderLabel
        '
        Me.HeaderLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HeaderLabel.Location = New System.Drawing.Point(9, 9)
        Me.HeaderLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HeaderLabel.Name = "Label1"
        Me.HeaderLabel.Size = New System.Drawing.Size(701, 67)
        Me.HeaderLabel.TabIndex = 0
        Me.HeaderLabel.Text = resources.GetString("Label1.Text")
        '
        'ResultGrid
        '
        Me.ResultGrid.AllowMoveRows = False
        Me.ResultGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultGrid.Location = New System.Drawing.Point(7, 110)
        Me.ResultGrid.Name = "FG1"
        Me.ResultGrid.ShowLineNumbers = True
        Me.ResultGrid.Size = New System.Drawing.Size(707, 336)
        Me.ResultGrid.TabIndex = 3
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.SearchButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 447)
        Me.ButtonPanel.Name = "GroupBox1"
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(719, 42)
        Me.ButtonPanel.TabIndex = 4
        Me.ButtonPanel.TabStop = False
        '
        'SearchButton
        '
        Me.SearchButton.Location = New System.Drawing.Point(589, 12)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SearchButton.Name = "cmdCosultar"
        Me.SearchButton.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(653, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "cmdFechar"
        Me.CloseButton.TabIndex = 1
        '
        'ItemCombo
        '
        Me.ItemCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ItemCombo.FormattingEnabled = True
        Me.ItemCombo.Location = New System.Drawing.Point(61, 85)
        Me.ItemCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.ItemCombo.Name = "cbbPeriodo"
        Me.ItemCombo.Size = New System.Drawing.Size(438, 21)
        Me.ItemCombo.TabIndex = 2
        '
        'ComboLabel
        '
        Me.ComboLabel.AutoSize = True
        Me.ComboLabel.Location = New System.Drawing.Point(12, 88)
        Me.ComboLabel.Name = "Label2"
        Me.ComboLabel.Size = New System.Drawing.Size(45, 13)
        Me.ComboLabel.TabIndex = 1
        Me.ComboLabel.Text = "Período:"
        '
        'ActionLink
        '
        Me.ActionLink.AutoSize = True
        Me.ActionLink.Location = New System.Drawing.Point(504, 88)
        Me.ActionLink.Name = "lnkAtualiza"
        Me.ActionLink.Size = New System.Drawing.Size(145, 13)
        Me.ActionLink.TabIndex = 5
        Me.ActionLink.TabStop = True
        Me.ActionLink.Text = "Atualizar ao receber resposta"
        '
        'QueryForm15
        '
        Me.ClientSize = New System.Drawing.Size(719, 489)
        Me.Controls.Add(Me.ActionLink)
        Me.Controls.Add(Me.ComboLabel)
        Me.Controls.Add(Me.ItemCombo)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.ResultGrid)
        Me.Controls.Add(Me.HeaderLabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MinimumSize = New System.Drawing.Size(640, 480)
        Me.Name = "QueryForm15"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Visualizar Respostas"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
