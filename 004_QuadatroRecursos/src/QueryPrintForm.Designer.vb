<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueryPrintForm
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

    Public HelpTooltip As System.Windows.Forms.ToolTip
    Friend WithEvents cboConvenio As System.Windows.Forms.ComboBox
    Friend WithEvents FilterText As System.Windows.Forms.TextBox
    Friend WithEvents ResultColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents DetailGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents EmptyMessageLabel As System.Windows.Forms.Label
    Friend WithEvents btnConvenio As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents btnClose As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents ListLabel As System.Windows.Forms.Label
    Friend WithEvents ComboLabel As System.Windows.Forms.Label
    Friend WithEvents FilterLabel As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim dataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim dataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryPrintForm))
        Me.HelpTooltip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnConvenio = New NORRARA.Visual.ButtonVisualizar
        Me.cboConvenio = New System.Windows.Forms.ComboBox
        Me.FilterText = New System.Windows.Forms.TextBox
        Me.ResultList = New NORRARA.Visual.ListView
        Me.ResultColumn = New System.Windows.Forms.ColumnHeader
        Me.DetailGrid = New NORRARA.Visual.FlexGrid
        Me.EmptyMessageLabel = New System.Windows.Forms.Label
        Me.ButtonPanel = New System.Windows.Forms.GroupBox
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar
        Me.btnClose = New NORRARA.Visual.ButtonFechar
        Me.ListLabel = New System.Windows.Forms.Label
        Me.ComboLabel = New System.Windows.Forms.Label
        Me.FilterLabel = New System.Windows.Forms.Label
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnConvenio
        '
        Me.btnConvenio.Location = New System.Drawing.Point(565, 12)
        Me.btnConvenio.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnConvenio.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnConvenio.Name = "btnConvenio"
        Me.btnConvenio.TabIndex = 1
        '
        'cboConvenio
        '
        Me.cboConvenio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConvenio.Location = New System.Drawing.Point(105, 3)
        Me.cboConvenio.Name = "cboConvenio"
        Me.cboConvenio.Size = New System.Drawing.Size(583, 21)
        Me.cboConvenio.TabIndex = 1
        '
        'FilterText
        '
        Me.FilterText.Location = New System.Drawing.Point(105, 112)
        Me.FilterText.MaxLength = 40
        Me.FilterText.Name = "txtLike"
        Me.FilterText.Size = New System.Drawing.Size(427, 20)
        Me.FilterText.TabIndex = 5
        '
        'ResultList
        '
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ResultColumn})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(105, 27)
        Me.ResultList.Name = "lvwCriterios"
        Me.ResultList.Size = New System.Drawing.Size(583, 79)
        Me.ResultList.TabIndex = 3
        Me.ResultList.View = System.Windows.Forms.View.Details
        '
        'ResultColumn
        '
        Me.ResultColumn.Text = "Critérios   "
        Me.ResultColumn.Width = 353
        '
        'DetailGrid
        '
        Me.DetailGrid.AllowMoveRows = False
        Me.DetailGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DetailGrid.Location = New System.Drawing.Point(6, 138)
        Me.DetailGrid.Name = "FlexGrid"
        Me.DetailGrid.ShowLineNumbers = True
        Me.DetailGrid.Size = New System.Drawing.Size(683, 292)
        Me.DetailGrid.TabIndex = 6
        '
        'EmptyMessageLabel
        '
        Me.EmptyMessageLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyMessageLabel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyMessageLabel.ForeColor = System.Drawing.Color.Gray
        Me.EmptyMessageLabel.Location = New System.Drawing.Point(141, 269)
        Me.EmptyMessageLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyMessageLabel.Name = "Label1"
        Me.EmptyMessageLabel.Size = New System.Drawing.Size(412, 31)
        Me.EmptyMessageLabel.TabIndex = 7
        Me.EmptyMessageLabel.Text = "Aguarde, listando..."
        Me.EmptyMessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.btnConvenio)
        Me.ButtonPanel.Controls.Add(Me.QueryButton)
        Me.ButtonPanel.Controls.Add(Me.btnClose)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = "Bevel1"
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.ButtonPanel.TabIndex = 8
        Me.ButtonPanel.TabStop = False
        '
        'QueryButton
        '
        Me.QueryButton.Location = New System.Drawing.Point(501, 12)
        Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.QueryButton.Name = "btnConsulta"
        Me.QueryButton.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(629, 12)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnClose.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 2
        '
        'ListLabel
        '
        Me.ListLabel.Location = New System.Drawing.Point(33, 27)
        Me.ListLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ListLabel.Name = "Label2"
        Me.ListLabel.Size = New System.Drawing.Size(67, 19)
        Me.ListLabel.TabIndex = 2
        Me.ListLabel.Text = "Critérios:"
        Me.ListLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ComboLabel
        '
        Me.ComboLabel.Location = New System.Drawing.Point(33, 3)
        Me.ComboLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboLabel.Name = "Label3"
        Me.ComboLabel.Size = New System.Drawing.Size(67, 19)
        Me.ComboLabel.TabIndex = 0
        Me.ComboLabel.Text = "Convênio:"
        Me.ComboLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FilterLabel
        '
        Me.FilterLabel.Location = New System.Drawing.Point(27, 112)
        Me.FilterLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterLabel.Name = "Label4"
        Me.FilterLabel.Size = New System.Drawing.Size(73, 19)
        Me.FilterLabel.TabIndex = 4
        Me.FilterLabel.Text = "Paciente:"
        Me.FilterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'QueryPrintForm
        '
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.EmptyMessageLabel)
        Me.Controls.Add(Me.DetailGrid)
        Me.Controls.Add(Me.cboConvenio)
        Me.Controls.Add(Me.FilterText)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.ListLabel)
        Me.Controls.Add(Me.ComboLabel)
        Me.Controls.Add(Me.FilterLabel)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "Form2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form2"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
