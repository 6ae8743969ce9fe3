<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportForm7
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
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportForm7))
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.PreviewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.ShowDetailsCheck = New NORRARA.Visual.CheckBox()
        Me.ReportTypeCombo = New System.Windows.Forms.ComboBox()
        Me.ItemsList = New NORRARA.Visual.ListView()
        Me.DescriptionColumn = New System.Windows.Forms.ColumnHeader()
        Me.FromCodeBox = New NORRARA.Visual.TextBox()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.ResultGrid = New NORRARA.Visual.FlexGrid()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.SearchButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.ToCodeBox = New NORRARA.Visual.TextBox()
        Me.CodeRangeLabel = New System.Windows.Forms.Label()
        Me.DateRangeLabel = New System.Windows.Forms.Label()
        Me.ListLabel = New System.Windows.Forms.Label()
        Me.TypeLabel = New System.Windows.Forms.Label()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'PreviewButton
        '
        Me.PreviewButton.Location = New System.Drawing.Point(564, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.PreviewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.PreviewButton.Name = StringResources.GetCachedString(1276826238)
        Me.PreviewButton.TabIndex = 16
        '
        'ShowDetailsCheck
        '
        Me.ShowDetailsCheck.AutoSize = True
        Me.ShowDetailsCheck.Location = New System.Drawing.Point(276, 136)
        Me.ShowDetailsCheck.Name = StringResources.GetCachedString(1277058345)
        Me.ShowDetailsCheck.Size = New System.Drawing.Size(147, 17)
        Me.ShowDetailsCheck.TabIndex = 6
        Me.ShowDetailsCheck.Text = StringResources.GetCachedString(1277058306)
        Me.ShowDetailsCheck.Visible = False
        '
        'ReportTypeCombo
        '
        Me.ReportTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ReportTypeCombo.Location = New System.Drawing.Point(105, 3)
        Me.ReportTypeCombo.Name = StringResources.GetCachedString(1276826195)
        Me.ReportTypeCombo.Size = New System.Drawing.Size(583, 21)
        Me.ReportTypeCombo.TabIndex = 0
        '
        'ItemsList
        '
        Me.ItemsList.CheckBoxes = True
        Me.ItemsList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.DescriptionColumn})
        Me.ItemsList.FullRowSelect = True
        Me.ItemsList.Location = New System.Drawing.Point(105, 27)
        Me.ItemsList.Name = StringResources.GetCachedString(1276826507)
        Me.ItemsList.Size = New System.Drawing.Size(583, 79)
        Me.ItemsList.TabIndex = 1
        Me.ItemsList.View = System.Windows.Forms.View.Details
        '
        'DescriptionColumn
        '
        Me.DescriptionColumn.Text = StringResources.GetCachedString(1276826526)
        Me.DescriptionColumn.Width = 353
        '
        'FromCodeBox
        '
        Me.FromCodeBox.CaracterEspecialPermitir = String.Empty
        Me.FromCodeBox.Location = New System.Drawing.Point(105, 112)
        Me.FromCodeBox.MaxLength = 20
        Me.FromCodeBox.Name = StringResources.GetCachedString(1277023801)
        Me.FromCodeBox.Size = New System.Drawing.Size(166, 20)
        Me.FromCodeBox.TabIndex = 2
        Me.FromCodeBox.TipoDados = NORRARA.Visual.TiposDados.Texto
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.StartDatePicker.Location = New System.Drawing.Point(105, 133)
        Me.StartDatePicker.Name = StringResources.GetCachedString(1277058402)
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 4
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.EndDatePicker.Location = New System.Drawing.Point(189, 133)
        Me.EndDatePicker.Name = StringResources.GetCachedString(1277058421)
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 5
        '
        'ResultGrid
        '
        Me.ResultGrid.AllowMoveRows = False
        Me.ResultGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultGrid.Location = New System.Drawing.Point(6, 159)
        Me.ResultGrid.Name = StringResources.GetCachedString(1276644680)
        Me.ResultGrid.ShowLineNumbers = True
        Me.ResultGrid.Size = New System.Drawing.Size(682, 273)
        Me.ResultGrid.TabIndex = 8
        '
        'TitleLabel
        '
        Me.TitleLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TitleLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.Gray
        Me.TitleLabel.Location = New System.Drawing.Point(141, 278)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleLabel.Name = StringResources.GetCachedString(1276644651)
        Me.TitleLabel.Size = New System.Drawing.Size(412, 31)
        Me.TitleLabel.TabIndex = 21
        Me.TitleLabel.Text = StringResources.GetCachedString(1276826572)
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.PreviewButton)
        Me.ButtonPanel.Controls.Add(Me.SearchButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.ButtonPanel.TabIndex = 9
        Me.ButtonPanel.TabStop = False
        '
        'SearchButton
        '
        Me.SearchButton.Location = New System.Drawing.Point(500, 12)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SearchButton.Name = StringResources.GetCachedString(1276644028)
        Me.SearchButton.TabIndex = 15
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(628, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 17
        '
        'ToCodeBox
        '
        Me.ToCodeBox.CaracterEspecialPermitir = String.Empty
        Me.ToCodeBox.Location = New System.Drawing.Point(273, 112)
        Me.ToCodeBox.MaxLength = 20
        Me.ToCodeBox.Name = StringResources.GetCachedString(1277058380)
        Me.ToCodeBox.Size = New System.Drawing.Size(166, 20)
        Me.ToCodeBox.TabIndex = 3
        Me.ToCodeBox.TipoDados = NORRARA.Visual.TiposDados.Texto
        '
        'CodeRangeLabel
        '
        Me.CodeRangeLabel.Location = New System.Drawing.Point(-3, 112)
        Me.CodeRangeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeRangeLabel.Name = StringResources.GetCachedString(1277023498)
        Me.CodeRangeLabel.Size = New System.Drawing.Size(103, 19)
        Me.CodeRangeLabel.TabIndex = 23
        Me.CodeRangeLabel.Text = StringResources.GetCachedString(1276911213)
        Me.CodeRangeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DateRangeLabel
        '
        Me.DateRangeLabel.Location = New System.Drawing.Point(-9, 133)
        Me.DateRangeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateRangeLabel.Name = StringResources.GetCachedString(1277027655)
        Me.DateRangeLabel.Size = New System.Drawing.Size(109, 19)
        Me.DateRangeLabel.TabIndex = 22
        Me.DateRangeLabel.Text = StringResources.GetCachedString(1277057703)
        Me.DateRangeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ListLabel
        '
        Me.ListLabel.Location = New System.Drawing.Point(33, 27)
        Me.ListLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ListLabel.Name = StringResources.GetCachedString(1276826385)
        Me.ListLabel.Size = New System.Drawing.Size(67, 19)
        Me.ListLabel.TabIndex = 19
        Me.ListLabel.Text = StringResources.GetCachedString(1276826466)
        Me.ListLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TypeLabel
        '
        Me.TypeLabel.Location = New System.Drawing.Point(33, 3)
        Me.TypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeLabel.Name = StringResources.GetCachedString(1276826481)
        Me.TypeLabel.Size = New System.Drawing.Size(67, 19)
        Me.TypeLabel.TabIndex = 18
        Me.TypeLabel.Text = StringResources.GetCachedString(1276826439)
        Me.TypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportForm7
        '
        Me.AcceptButton = Me.SearchButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.ShowDetailsCheck)
        Me.Controls.Add(Me.ReportTypeCombo)
        Me.Controls.Add(Me.ItemsList)
        Me.Controls.Add(Me.FromCodeBox)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.ToCodeBox)
        Me.Controls.Add(Me.CodeRangeLabel)
        Me.Controls.Add(Me.DateRangeLabel)
        Me.Controls.Add(Me.ListLabel)
        Me.Controls.Add(Me.TypeLabel)
        Me.Controls.Add(Me.ResultGrid)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1277057720)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1277057684)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Public HelpTips As System.Windows.Forms.ToolTip
    Friend WithEvents ShowDetailsCheck As NORRARA.Visual.CheckBox
    Friend WithEvents ReportTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents DescriptionColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ItemsList As NORRARA.Visual.ListView
    Friend WithEvents FromCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents ToCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents CodeRangeLabel As System.Windows.Forms.Label
    Friend WithEvents DateRangeLabel As System.Windows.Forms.Label
    Friend WithEvents ListLabel As System.Windows.Forms.Label
    Friend WithEvents TypeLabel As System.Windows.Forms.Label
End Class
