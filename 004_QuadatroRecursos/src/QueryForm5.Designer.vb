<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueryForm5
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryForm5))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.GetViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.ComboUnidades = New System.Windows.Forms.ComboBox()
        Me.txCID = New System.Windows.Forms.TextBox()
        Me.GetResultsList = New NORRARA.Visual.ListView()
        Me.GetNameColumn = New System.Windows.Forms.ColumnHeader()
        Me.GetDetailGrid = New NORRARA.Visual.FlexGrid()
        Me.GetButtonPanel = New System.Windows.Forms.GroupBox()
        Me.GetSearchButton = New NORRARA.Visual.ButtonConsultar()
        Me.GetCloseButton = New NORRARA.Visual.ButtonFechar()
        Me.GetListLabel = New System.Windows.Forms.Label()
        Me.GetCodeLabel = New System.Windows.Forms.Label()
        Me.GetCriteriaLabel = New System.Windows.Forms.Label()
        Me.GetHintLabel = New System.Windows.Forms.Label()
        CType(Me.GetDetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GetButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'GetViewButton
        '
        Me.GetViewButton.Location = New System.Drawing.Point(564, 12)
        Me.GetViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetViewButton.Name = StringResources.GetCachedString(1276826238)
        Me.GetViewButton.TabIndex = 1
        '
        'ComboUnidades
        '
        Me.ComboUnidades.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboUnidades.Location = New System.Drawing.Point(99, 3)
        Me.ComboUnidades.Name = StringResources.GetCachedString(1276826195)
        Me.ComboUnidades.Size = New System.Drawing.Size(589, 21)
        Me.ComboUnidades.TabIndex = 1
        '
        'txCID
        '
        Me.txCID.Location = New System.Drawing.Point(99, 112)
        Me.txCID.MaxLength = 40
        Me.txCID.Name = StringResources.GetCachedString(1276819506)
        Me.txCID.Size = New System.Drawing.Size(430, 20)
        Me.txCID.TabIndex = 5
        '
        'GetResultsList
        '
        Me.GetResultsList.CheckBoxes = True
        Me.GetResultsList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.GetNameColumn})
        Me.GetResultsList.FullRowSelect = True
        Me.GetResultsList.Location = New System.Drawing.Point(99, 27)
        Me.GetResultsList.Name = StringResources.GetCachedString(1276826507)
        Me.GetResultsList.Size = New System.Drawing.Size(589, 79)
        Me.GetResultsList.TabIndex = 3
        Me.GetResultsList.View = System.Windows.Forms.View.Details
        '
        'GetNameColumn
        '
        Me.GetNameColumn.Text = StringResources.GetCachedString(1276826526)
        Me.GetNameColumn.Width = 353
        '
        'GetDetailGrid
        '
        Me.GetDetailGrid.AllowMoveRows = False
        Me.GetDetailGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GetDetailGrid.AutoRedraw = True
        Me.GetDetailGrid.Location = New System.Drawing.Point(6, 138)
        Me.GetDetailGrid.Name = StringResources.GetCachedString(1276644680)
        Me.GetDetailGrid.ShowLineNumbers = True
        Me.GetDetailGrid.Size = New System.Drawing.Size(682, 292)
        Me.GetDetailGrid.TabIndex = 6
        '
        'GetButtonPanel
        '
        Me.GetButtonPanel.Controls.Add(Me.GetViewButton)
        Me.GetButtonPanel.Controls.Add(Me.GetSearchButton)
        Me.GetButtonPanel.Controls.Add(Me.GetCloseButton)
        Me.GetButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GetButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.GetButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.GetButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.GetButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.GetButtonPanel.TabIndex = 8
        Me.GetButtonPanel.TabStop = False
        '
        'GetSearchButton
        '
        Me.GetSearchButton.Location = New System.Drawing.Point(500, 12)
        Me.GetSearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetSearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetSearchButton.Name = StringResources.GetCachedString(1276644028)
        Me.GetSearchButton.TabIndex = 0
        '
        'GetCloseButton
        '
        Me.GetCloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.GetCloseButton.Location = New System.Drawing.Point(628, 12)
        Me.GetCloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetCloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetCloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.GetCloseButton.TabIndex = 2
        '
        'GetListLabel
        '
        Me.GetListLabel.Location = New System.Drawing.Point(27, 27)
        Me.GetListLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetListLabel.Name = StringResources.GetCachedString(1276826385)
        Me.GetListLabel.Size = New System.Drawing.Size(67, 19)
        Me.GetListLabel.TabIndex = 2
        Me.GetListLabel.Text = StringResources.GetCachedString(1276826466)
        Me.GetListLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetCodeLabel
        '
        Me.GetCodeLabel.Location = New System.Drawing.Point(27, 3)
        Me.GetCodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetCodeLabel.Name = StringResources.GetCachedString(1276826481)
        Me.GetCodeLabel.Size = New System.Drawing.Size(67, 19)
        Me.GetCodeLabel.TabIndex = 0
        Me.GetCodeLabel.Text = StringResources.GetCachedString(1276826439)
        Me.GetCodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetCriteriaLabel
        '
        Me.GetCriteriaLabel.Location = New System.Drawing.Point(21, 112)
        Me.GetCriteriaLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetCriteriaLabel.Name = StringResources.GetCachedString(1276819582)
        Me.GetCriteriaLabel.Size = New System.Drawing.Size(73, 19)
        Me.GetCriteriaLabel.TabIndex = 4
        Me.GetCriteriaLabel.Text = StringResources.GetCachedString(1276819533)
        Me.GetCriteriaLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetHintLabel
        '
        Me.GetHintLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GetHintLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetHintLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.GetHintLabel.Location = New System.Drawing.Point(141, 269)
        Me.GetHintLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetHintLabel.Name = StringResources.GetCachedString(1276644651)
        Me.GetHintLabel.Size = New System.Drawing.Size(412, 31)
        Me.GetHintLabel.TabIndex = 7
        Me.GetHintLabel.Text = StringResources.GetCachedString(1276826572)
        Me.GetHintLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'QueryForm5
        '
        Me.AcceptButton = Me.GetSearchButton
        Me.CancelButton = Me.GetCloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.GetHintLabel)
        Me.Controls.Add(Me.GetDetailGrid)
        Me.Controls.Add(Me.ComboUnidades)
        Me.Controls.Add(Me.txCID)
        Me.Controls.Add(Me.GetResultsList)
        Me.Controls.Add(Me.GetButtonPanel)
        Me.Controls.Add(Me.GetListLabel)
        Me.Controls.Add(Me.GetCodeLabel)
        Me.Controls.Add(Me.GetCriteriaLabel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1275811009)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275811032)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.GetDetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GetButtonPanel.ResumeLayout(False)
        Me.GetButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
    End Sub

    Public HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ComboUnidades As System.Windows.Forms.ComboBox
    Friend WithEvents txCID As System.Windows.Forms.TextBox
    Friend WithEvents GetNameColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents GetResultsList As NORRARA.Visual.ListView
    Friend WithEvents GetDetailGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents GetViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents GetSearchButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents GetCloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents GetButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents GetListLabel As System.Windows.Forms.Label
    Friend WithEvents GetCodeLabel As System.Windows.Forms.Label
    Friend WithEvents GetCriteriaLabel As System.Windows.Forms.Label
    Friend WithEvents GetHintLabel As System.Windows.Forms.Label
End Class
