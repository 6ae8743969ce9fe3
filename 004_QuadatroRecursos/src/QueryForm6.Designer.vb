<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueryForm6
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryForm6))
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar
        Me.FilterLabel = New System.Windows.Forms.Label
        Me.FilterCombo = New System.Windows.Forms.ComboBox
        Me.coStatus = New System.Windows.Forms.ComboBox
        Me.DescriptionBox = New System.Windows.Forms.TextBox
        Me.ResultsList = New NORRARA.Visual.ListView
        Me.ResultColumn = New System.Windows.Forms.ColumnHeader
        Me.ReportGrid = New NORRARA.Visual.FlexGrid
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.ButtonPanel = New System.Windows.Forms.GroupBox
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar
        Me.CloseButton = New NORRARA.Visual.ButtonFechar
        Me.TypeLabel = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.CriteriaLabel = New System.Windows.Forms.Label
        CType(Me.ReportGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ViewButton
        '
        Me.ViewButton.Location = New System.Drawing.Point(565, 12)
        Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ViewButton.Name = "btnVisualizar"
        Me.ViewButton.TabIndex = 1
        '
        'FilterLabel
        '
        Me.FilterLabel.Location = New System.Drawing.Point(15, 139)
        Me.FilterLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterLabel.Name = "Label3"
        Me.FilterLabel.Size = New System.Drawing.Size(85, 19)
        Me.FilterLabel.TabIndex = 6
        Me.FilterLabel.Text = "Status Contrato:"
        Me.FilterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HelpTips.SetToolTip(Me.FilterLabel, "Configura o valor total digitado em cada lançamento (Conta SUS e/ou Conta - GCS)" & _
        ".")
        '
        'FilterCombo
        '
        Me.FilterCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FilterCombo.Location = New System.Drawing.Point(105, 139)
        Me.FilterCombo.Name = "cbEmpresa"
        Me.FilterCombo.Size = New System.Drawing.Size(232, 21)
        Me.FilterCombo.TabIndex = 7
        '
        'coStatus
        '
        Me.coStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.coStatus.Location = New System.Drawing.Point(105, 3)
        Me.coStatus.Name = "coStatus"
        Me.coStatus.Size = New System.Drawing.Size(583, 21)
        Me.coStatus.TabIndex = 1
        '
        'DescriptionBox
        '
        Me.DescriptionBox.Location = New System.Drawing.Point(105, 118)
        Me.DescriptionBox.MaxLength = 40
        Me.DescriptionBox.Name = "txtRazaoSocial"
        Me.DescriptionBox.Size = New System.Drawing.Size(430, 20)
        Me.DescriptionBox.TabIndex = 5
        '
        'ResultsList
        '
        Me.ResultsList.CheckBoxes = True
        Me.ResultsList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ResultColumn})
        Me.ResultsList.FullRowSelect = True
        Me.ResultsList.Location = New System.Drawing.Point(105, 27)
        Me.ResultsList.Name = "ListView"
        Me.ResultsList.Size = New System.Drawing.Size(583, 85)
        Me.ResultsList.TabIndex = 3
        Me.ResultsList.View = System.Windows.Forms.View.Details
        '
        'ResultColumn
        '
        Me.ResultColumn.Text = "Status Adesão"
        Me.ResultColumn.Width = 353
        '
        'ReportGrid
        '
        Me.ReportGrid.AllowMoveRows = False
        Me.ReportGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ReportGrid.AutoRedraw = True
        Me.ReportGrid.Location = New System.Drawing.Point(6, 166)
        Me.ReportGrid.Name = "FlexGrid"
        Me.ReportGrid.ShowLineNumbers = True
        Me.ReportGrid.Size = New System.Drawing.Size(683, 261)
        Me.ReportGrid.TabIndex = 8
        '
        'TitleLabel
        '
        Me.TitleLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TitleLabel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TitleLabel.Location = New System.Drawing.Point(141, 281)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleLabel.Name = "Label4"
        Me.TitleLabel.Size = New System.Drawing.Size(412, 31)
        Me.TitleLabel.TabIndex = 9
        Me.TitleLabel.Text = "Clique em Visualizar para Exibir os Dados"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.ViewButton)
        Me.ButtonPanel.Controls.Add(Me.QueryButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = "GroupBox1"
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.ButtonPanel.TabIndex = 10
        Me.ButtonPanel.TabStop = False
        '
        'QueryButton
        '
        Me.QueryButton.Location = New System.Drawing.Point(501, 12)
        Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.QueryButton.Name = "btnConsultar"
        Me.QueryButton.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(629, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "ButtonFechar"
        Me.CloseButton.TabIndex = 2
        '
        'TypeLabel
        '
        Me.TypeLabel.Location = New System.Drawing.Point(42, 30)
        Me.TypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeLabel.Name = "Label7"
        Me.TypeLabel.Size = New System.Drawing.Size(58, 19)
        Me.TypeLabel.TabIndex = 2
        Me.TypeLabel.Text = "Contrato:"
        Me.TypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(51, 6)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Status:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CriteriaLabel
        '
        Me.CriteriaLabel.Location = New System.Drawing.Point(27, 118)
        Me.CriteriaLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CriteriaLabel.Name = "Label2"
        Me.CriteriaLabel.Size = New System.Drawing.Size(73, 19)
        Me.CriteriaLabel.TabIndex = 4
        Me.CriteriaLabel.Text = "Plano:"
        Me.CriteriaLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'QueryForm6
        '
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.FilterCombo)
        Me.Controls.Add(Me.coStatus)
        Me.Controls.Add(Me.DescriptionBox)
        Me.Controls.Add(Me.ResultsList)
        Me.Controls.Add(Me.FilterLabel)
        Me.Controls.Add(Me.TypeLabel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CriteriaLabel)
        Me.Controls.Add(Me.ReportGrid)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "QueryForm6"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Adesões Melbetra"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ReportGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public HelpTips As System.Windows.Forms.ToolTip
    Friend WithEvents FilterCombo As System.Windows.Forms.ComboBox
    Friend WithEvents coStatus As System.Windows.Forms.ComboBox
    Friend WithEvents DescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents ResultColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultsList As NORRARA.Visual.ListView
    Friend WithEvents ReportGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents FilterLabel As System.Windows.Forms.Label
    Friend WithEvents TypeLabel As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CriteriaLabel As System.Windows.Forms.Label
End Class
