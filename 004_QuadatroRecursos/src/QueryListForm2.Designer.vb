<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueryListForm2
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
    'Ele pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim dataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryListForm2))
        Me.HintTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar
        Me.ComboSelector = New System.Windows.Forms.ComboBox
        Me.SearchBox = New System.Windows.Forms.TextBox
        Me.ResultList = New NORRARA.Visual.ListView
        Me.ResultColumn = New System.Windows.Forms.ColumnHeader
        Me.ResultGrid = New NORRARA.Visual.FlexGrid
        Me.EmptyMessageLabel = New System.Windows.Forms.Label
        Me.ButtonPanel = New System.Windows.Forms.GroupBox
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar
        Me.CloseButton = New NORRARA.Visual.ButtonFechar
        Me.SearchLabel = New System.Windows.Forms.Label
        Me.FilterLabel = New System.Windows.Forms.Label
        Me.NameLabel = New System.Windows.Forms.Label
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ViewButton
        '
        Me.ViewButton.Location = New System.Drawing.Point(565, 12)
        Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ViewButton.Name = "ViewButton"
        Me.ViewButton.TabIndex = 1
        '
        'ComboSelector
        '
        Me.ComboSelector.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSelector.Location = New System.Drawing.Point(105, 3)
        Me.ComboSelector.Name = "ComboSelector"
        Me.ComboSelector.Size = New System.Drawing.Size(583, 21)
        Me.ComboSelector.TabIndex = 1
        '
        'SearchBox
        '
        Me.SearchBox.Location = New System.Drawing.Point(105, 115)
        Me.SearchBox.MaxLength = 40
        Me.SearchBox.Name = "SearchBox"
        Me.SearchBox.Size = New System.Drawing.Size(427, 20)
        Me.SearchBox.TabIndex = 5
        '
        'ResultList
        '
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ResultColumn})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(105, 27)
        Me.ResultList.Name = "ResultList"
        Me.ResultList.Size = New System.Drawing.Size(583, 82)
        Me.ResultList.TabIndex = 3
        Me.ResultList.View = System.Windows.Forms.View.Details
        '
        'ResultColumn
        '
        Me.ResultColumn.Text = "Campos a exibir"
        Me.ResultColumn.Width = 353
        '
        'ResultGrid
        '
        Me.ResultGrid.AllowMoveRows = False
        Me.ResultGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultGrid.AutoRedraw = True
        Me.ResultGrid.Location = New System.Drawing.Point(6, 141)
        Me.ResultGrid.Name = "ResultGrid"
        Me.ResultGrid.ShowLineNumbers = True
        Me.ResultGrid.Size = New System.Drawing.Size(683, 286)
        Me.ResultGrid.TabIndex = 6
        '
        'EmptyMessageLabel
        '
        Me.EmptyMessageLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyMessageLabel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyMessageLabel.ForeColor = System.Drawing.Color.Gray
        Me.EmptyMessageLabel.Location = New System.Drawing.Point(141, 269)
        Me.EmptyMessageLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyMessageLabel.Name = "EmptyMessageLabel"
        Me.EmptyMessageLabel.Size = New System.Drawing.Size(412, 31)
        Me.EmptyMessageLabel.TabIndex = 7
        Me.EmptyMessageLabel.Text = "CONSULTA NÃO REALIZADA"
        Me.EmptyMessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.ViewButton)
        Me.ButtonPanel.Controls.Add(Me.QueryButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = "ButtonPanel"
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
        Me.QueryButton.Name = "QueryButton"
        Me.QueryButton.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(629, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.TabIndex = 2
        '
        'SearchLabel
        '
        Me.SearchLabel.Location = New System.Drawing.Point(33, 27)
        Me.SearchLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchLabel.Name = "SearchLabel"
        Me.SearchLabel.Size = New System.Drawing.Size(67, 19)
        Me.SearchLabel.TabIndex = 2
        Me.SearchLabel.Text = "Visualizar:"
        Me.SearchLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FilterLabel
        '
        Me.FilterLabel.Location = New System.Drawing.Point(33, 3)
        Me.FilterLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterLabel.Name = "FilterLabel"
        Me.FilterLabel.Size = New System.Drawing.Size(67, 19)
        Me.FilterLabel.TabIndex = 0
        Me.FilterLabel.Text = "Tabela:"
        Me.FilterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NameLabel
        '
        Me.NameLabel.Location = New System.Drawing.Point(27, 118)
        Me.NameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NameLabel.Name = "NameLabel"
        Me.NameLabel.Size = New System.Drawing.Size(73, 19)
        Me.NameLabel.TabIndex = 4
        Me.NameLabel.Text = "*  Número OS:"
        Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'QueryListForm2
        '
        Me.AcceptButton = Me.QueryButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.EmptyMessageLabel)
        Me.Controls.Add(Me.ResultGrid)
        Me.Controls.Add(Me.ComboSelector)
        Me.Controls.Add(Me.SearchBox)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.SearchLabel)
        Me.Controls.Add(Me.FilterLabel)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "QueryListForm2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Construtor de Consultas [Solicitação de Compra Rápida]"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public HintTips As System.Windows.Forms.ToolTip
    Friend WithEvents ComboSelector As System.Windows.Forms.ComboBox
    Friend WithEvents SearchBox As System.Windows.Forms.TextBox
    Friend WithEvents ResultColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents EmptyMessageLabel As System.Windows.Forms.Label
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents SearchLabel As System.Windows.Forms.Label
    Friend WithEvents FilterLabel As System.Windows.Forms.Label
    Friend WithEvents NameLabel As System.Windows.Forms.Label
End Class
