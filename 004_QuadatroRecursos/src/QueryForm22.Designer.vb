<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueryForm22
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents FilterBox As System.Windows.Forms.TextBox
    Friend WithEvents SourceCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ItemsList As NORRARA.Visual.ListView
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents FilterLabel As System.Windows.Forms.Label
    Friend WithEvents SourceLabel As System.Windows.Forms.Label
    Friend WithEvents ListLabel As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryForm22))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.FilterBox = New System.Windows.Forms.TextBox()
        Me.SourceCombo = New System.Windows.Forms.ComboBox()
        Me.ResultGrid = New NORRARA.Visual.FlexGrid()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.ItemsList = New NORRARA.Visual.ListView()
        Me.DescriptionColumn = New System.Windows.Forms.ColumnHeader()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.FilterLabel = New System.Windows.Forms.Label()
        Me.SourceLabel = New System.Windows.Forms.Label()
        Me.ListLabel = New System.Windows.Forms.Label()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'FilterBox
        '
        Me.FilterBox.Location = New System.Drawing.Point(90, 111)
        Me.FilterBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FilterBox.MaxLength = 40
        Me.FilterBox.Name = "txtFiltro"
        Me.FilterBox.Size = New System.Drawing.Size(427, 20)
        Me.FilterBox.TabIndex = 5
        '
        'SourceCombo
        '
        Me.SourceCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SourceCombo.Location = New System.Drawing.Point(90, 3)
        Me.SourceCombo.Name = "cmbGrupo"
        Me.SourceCombo.Size = New System.Drawing.Size(598, 21)
        Me.SourceCombo.TabIndex = 1
        '
        'ResultGrid
        '
        Me.ResultGrid.AllowMoveRows = False
        Me.ResultGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultGrid.Location = New System.Drawing.Point(6, 135)
        Me.ResultGrid.Name = "gridRelatorios"
        Me.ResultGrid.ShowLineNumbers = True
        Me.ResultGrid.Size = New System.Drawing.Size(683, 295)
        Me.ResultGrid.TabIndex = 6
        '
        'MessageLabel
        '
        Me.MessageLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.MessageLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MessageLabel.ForeColor = System.Drawing.Color.Gray
        Me.MessageLabel.Location = New System.Drawing.Point(141, 268)
        Me.MessageLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.MessageLabel.Name = "lblNenhum"
        Me.MessageLabel.Size = New System.Drawing.Size(412, 31)
        Me.MessageLabel.TabIndex = 7
        Me.MessageLabel.Text = "Nenhum dos Relatórios deste grupo está disponível no momento."
        Me.MessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ItemsList
        '
        Me.ItemsList.CheckBoxes = True
        Me.ItemsList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.DescriptionColumn})
        Me.ItemsList.FullRowSelect = True
        Me.ItemsList.Location = New System.Drawing.Point(90, 27)
        Me.ItemsList.Name = "lstModuloDados"
        Me.ItemsList.Size = New System.Drawing.Size(598, 76)
        Me.ItemsList.TabIndex = 3
        Me.ItemsList.View = System.Windows.Forms.View.Details
        '
        'DescriptionColumn
        '
        Me.DescriptionColumn.Text = "Nome"
        Me.DescriptionColumn.Width = 353
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.ViewButton)
        Me.ButtonPanel.Controls.Add(Me.QueryButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = "grpExibir"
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
        Me.QueryButton.Name = "BtnConsultar"
        Me.QueryButton.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(629, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "btnFechar"
        Me.CloseButton.TabIndex = 2
        '
        'FilterLabel
        '
        Me.FilterLabel.AutoSize = True
        Me.FilterLabel.Location = New System.Drawing.Point(32, 114)
        Me.FilterLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterLabel.Name = "lblOrdenacao"
        Me.FilterLabel.Size = New System.Drawing.Size(55, 13)
        Me.FilterLabel.TabIndex = 4
        Me.FilterLabel.Text = "Pesquisar:"
        Me.FilterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SourceLabel
        '
        Me.SourceLabel.AutoSize = True
        Me.SourceLabel.Location = New System.Drawing.Point(39, 6)
        Me.SourceLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SourceLabel.Name = "LblTipo"
        Me.SourceLabel.Size = New System.Drawing.Size(48, 13)
        Me.SourceLabel.TabIndex = 0
        Me.SourceLabel.Text = "G&rupo(s):"
        Me.SourceLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ListLabel
        '
        Me.ListLabel.AutoSize = True
        Me.ListLabel.Location = New System.Drawing.Point(23, 27)
        Me.ListLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ListLabel.Name = "lblChaves"
        Me.ListLabel.Size = New System.Drawing.Size(64, 13)
        Me.ListLabel.TabIndex = 2
        Me.ListLabel.Text = "Rela&tórios:"
        Me.ListLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'QueryForm22
        '
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.MessageLabel)
        Me.Controls.Add(Me.FilterBox)
        Me.Controls.Add(Me.SourceCombo)
        Me.Controls.Add(Me.ItemsList)
        Me.Controls.Add(Me.FilterLabel)
        Me.Controls.Add(Me.SourceLabel)
        Me.Controls.Add(Me.ListLabel)
        Me.Controls.Add(Me.ResultGrid)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "QueryForm22"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Seleção de Relatórios"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
