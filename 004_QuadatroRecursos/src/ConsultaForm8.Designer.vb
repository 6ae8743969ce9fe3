<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConsultaForm8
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

    'Componentes individuais
    Public HelpTips As System.Windows.Forms.ToolTip
    Friend WithEvents GetFilterCombo As System.Windows.Forms.ComboBox
    Friend WithEvents GetSearchBox As System.Windows.Forms.TextBox
    Friend WithEvents GetTextColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents GetResultList As NORRARA.Visual.ListView
    Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents GetHintLabel As System.Windows.Forms.Label
    Friend WithEvents GetViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents GetQueryButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents GetCloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents GetFooterBox As System.Windows.Forms.GroupBox
    Friend WithEvents GetMiddleLabel As System.Windows.Forms.Label
    Friend WithEvents GetTopLabel As System.Windows.Forms.Label
    Friend WithEvents GetSearchLabel As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConsultaForm8))
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.GetViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.GetFilterCombo = New System.Windows.Forms.ComboBox()
        Me.GetSearchBox = New System.Windows.Forms.TextBox()
        Me.GetResultList = New NORRARA.Visual.ListView()
        Me.GetTextColumn = New System.Windows.Forms.ColumnHeader()
        Me.ResultGrid = New NORRARA.Visual.FlexGrid()
        Me.GetHintLabel = New System.Windows.Forms.Label()
        Me.GetFooterBox = New System.Windows.Forms.GroupBox()
        Me.GetQueryButton = New NORRARA.Visual.ButtonConsultar()
        Me.GetCloseButton = New NORRARA.Visual.ButtonFechar()
        Me.GetMiddleLabel = New System.Windows.Forms.Label()
        Me.GetTopLabel = New System.Windows.Forms.Label()
        Me.GetSearchLabel = New System.Windows.Forms.Label()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GetFooterBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'GetViewButton
        '
        Me.GetViewButton.Location = New System.Drawing.Point(563, 12)
        Me.GetViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetViewButton.Name = StringResources.GetCachedString(1276826238)
        Me.GetViewButton.TabIndex = 1
        '
        'GetFilterCombo
        '
        Me.GetFilterCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GetFilterCombo.Location = New System.Drawing.Point(105, 3)
        Me.GetFilterCombo.Name = StringResources.GetCachedString(1276826195)
        Me.GetFilterCombo.Size = New System.Drawing.Size(583, 21)
        Me.GetFilterCombo.TabIndex = 1
        '
        'GetSearchBox
        '
        Me.GetSearchBox.Location = New System.Drawing.Point(105, 112)
        Me.GetSearchBox.MaxLength = 40
        Me.GetSearchBox.Name = StringResources.GetCachedString(1276819506)
        Me.GetSearchBox.Size = New System.Drawing.Size(427, 20)
        Me.GetSearchBox.TabIndex = 5
        '
        'GetResultList
        '
        Me.GetResultList.CheckBoxes = True
        Me.GetResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.GetTextColumn})
        Me.GetResultList.FullRowSelect = True
        Me.GetResultList.Location = New System.Drawing.Point(105, 27)
        Me.GetResultList.Name = StringResources.GetCachedString(1276826507)
        Me.GetResultList.Size = New System.Drawing.Size(583, 79)
        Me.GetResultList.TabIndex = 3
        Me.GetResultList.View = System.Windows.Forms.View.Details
        '
        'GetTextColumn
        '
        Me.GetTextColumn.Text = StringResources.GetCachedString(1276826526)
        Me.GetTextColumn.Width = 353
        '
        'ResultGrid
        '
        Me.ResultGrid.AllowMoveRows = False
        Me.ResultGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultGrid.AutoRedraw = True
        Me.ResultGrid.Location = New System.Drawing.Point(6, 138)
        Me.ResultGrid.Name = StringResources.GetCachedString(1276644680)
        Me.ResultGrid.ShowLineNumbers = True
        Me.ResultGrid.Size = New System.Drawing.Size(682, 289)
        Me.ResultGrid.TabIndex = 6
        '
        'GetHintLabel
        '
        Me.GetHintLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GetHintLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetHintLabel.ForeColor = System.Drawing.Color.Gray
        Me.GetHintLabel.Location = New System.Drawing.Point(141, 267)
        Me.GetHintLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetHintLabel.Name = StringResources.GetCachedString(1276644651)
        Me.GetHintLabel.Size = New System.Drawing.Size(412, 31)
        Me.GetHintLabel.TabIndex = 7
        Me.GetHintLabel.Text = StringResources.GetCachedString(1276826572)
        Me.GetHintLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GetFooterBox
        '
        Me.GetFooterBox.Controls.Add(Me.GetViewButton)
        Me.GetFooterBox.Controls.Add(Me.GetQueryButton)
        Me.GetFooterBox.Controls.Add(Me.GetCloseButton)
        Me.GetFooterBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GetFooterBox.Location = New System.Drawing.Point(0, 433)
        Me.GetFooterBox.Name = StringResources.GetCachedString(1276820286)
        Me.GetFooterBox.Padding = New System.Windows.Forms.Padding(0)
        Me.GetFooterBox.Size = New System.Drawing.Size(694, 42)
        Me.GetFooterBox.TabIndex = 8
        Me.GetFooterBox.TabStop = False
        '
        'GetQueryButton
        '
        Me.GetQueryButton.Location = New System.Drawing.Point(499, 12)
        Me.GetQueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetQueryButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetQueryButton.Name = StringResources.GetCachedString(1276644028)
        Me.GetQueryButton.TabIndex = 0
        '
        'GetCloseButton
        '
        Me.GetCloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.GetCloseButton.Location = New System.Drawing.Point(627, 12)
        Me.GetCloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetCloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetCloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.GetCloseButton.TabIndex = 2
        '
        'GetMiddleLabel
        '
        Me.GetMiddleLabel.Location = New System.Drawing.Point(33, 27)
        Me.GetMiddleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetMiddleLabel.Name = StringResources.GetCachedString(1276826385)
        Me.GetMiddleLabel.Size = New System.Drawing.Size(67, 19)
        Me.GetMiddleLabel.TabIndex = 2
        Me.GetMiddleLabel.Text = StringResources.GetCachedString(1276826466)
        Me.GetMiddleLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetTopLabel
        '
        Me.GetTopLabel.Location = New System.Drawing.Point(33, 3)
        Me.GetTopLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetTopLabel.Name = StringResources.GetCachedString(1276826481)
        Me.GetTopLabel.Size = New System.Drawing.Size(67, 19)
        Me.GetTopLabel.TabIndex = 0
        Me.GetTopLabel.Text = StringResources.GetCachedString(1276826439)
        Me.GetTopLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetSearchLabel
        '
        Me.GetSearchLabel.Location = New System.Drawing.Point(27, 112)
        Me.GetSearchLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetSearchLabel.Name = StringResources.GetCachedString(1276819582)
        Me.GetSearchLabel.Size = New System.Drawing.Size(73, 19)
        Me.GetSearchLabel.TabIndex = 4
        Me.GetSearchLabel.Text = StringResources.GetCachedString(1276819533)
        Me.GetSearchLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ConsultaForm8
        '
        Me.AcceptButton = Me.GetQueryButton
        Me.CancelButton = Me.GetCloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.GetHintLabel)
        Me.Controls.Add(Me.ResultGrid)
        Me.Controls.Add(Me.GetFilterCombo)
        Me.Controls.Add(Me.GetSearchBox)
        Me.Controls.Add(Me.GetResultList)
        Me.Controls.Add(Me.GetFooterBox)
        Me.Controls.Add(Me.GetMiddleLabel)
        Me.Controls.Add(Me.GetTopLabel)
        Me.Controls.Add(Me.GetSearchLabel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1275675838)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275675798)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GetFooterBox.ResumeLayout(False)
        Me.GetFooterBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
