<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConsultaForm6
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTips As System.Windows.Forms.ToolTip
    Friend WithEvents QuickLookupButtonA As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ReadOnlyFieldA As System.Windows.Forms.TextBox
    Friend WithEvents QuickLookupButtonB As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ReadOnlyFieldB As System.Windows.Forms.TextBox
    Friend WithEvents QuickLookupButtonC As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ReadOnlyFieldC As System.Windows.Forms.TextBox
    Friend WithEvents ConsultaTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ResultColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultsList As NORRARA.Visual.ListView
    Friend WithEvents DetailGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents EmptyMessageLabel As System.Windows.Forms.Label
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents DocumentTextBox As NORRARA.Visual.TextBox
    Friend WithEvents CodeTextBoxA As NORRARA.Visual.TextBox
    Friend WithEvents CodeTextBoxB As NORRARA.Visual.TextBox
    Friend WithEvents lookupLinkLabelA As NORRARA.Visual.LinkLabel
    Friend WithEvents lookupLinkLabelB As NORRARA.Visual.LinkLabel
    Friend WithEvents DatesLabel As System.Windows.Forms.Label
    Friend WithEvents lookupLinkLabelC As NORRARA.Visual.LinkLabel
    Friend WithEvents ResultsLabel As System.Windows.Forms.Label
    Friend WithEvents ConsultaTypeLabel As System.Windows.Forms.Label

    'Observação: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager
        resources = New System.ComponentModel.ComponentResourceManager(GetType(ConsultaForm6))
        Dim dataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar
        Me.QuickLookupButtonA = New NORRARA.Visual.ButtonPesqRapida
        Me.ReadOnlyFieldA = New System.Windows.Forms.TextBox
        Me.QuickLookupButtonB = New NORRARA.Visual.ButtonPesqRapida
        Me.ReadOnlyFieldB = New System.Windows.Forms.TextBox
        Me.QuickLookupButtonC = New NORRARA.Visual.ButtonPesqRapida
        Me.ReadOnlyFieldC = New System.Windows.Forms.TextBox
        Me.ConsultaTypeCombo = New System.Windows.Forms.ComboBox
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker
        Me.ResultsList = New NORRARA.Visual.ListView
        Me.ResultColumnHeader = New System.Windows.Forms.ColumnHeader
        Me.DetailGrid = New NORRARA.Visual.FlexGrid
        Me.EmptyMessageLabel = New System.Windows.Forms.Label
        Me.ButtonPanel = New System.Windows.Forms.GroupBox
        Me.SearchButton = New NORRARA.Visual.ButtonConsultar
        Me.CloseButton = New NORRARA.Visual.ButtonFechar
        Me.DocumentTextBox = New NORRARA.Visual.TextBox
        Me.CodeTextBoxA = New NORRARA.Visual.TextBox
        Me.CodeTextBoxB = New NORRARA.Visual.TextBox
        Me.lookupLinkLabelA = New NORRARA.Visual.LinkLabel
        Me.lookupLinkLabelB = New NORRARA.Visual.LinkLabel
        Me.DatesLabel = New System.Windows.Forms.Label
        Me.lookupLinkLabelC = New NORRARA.Visual.LinkLabel
        Me.ResultsLabel = New System.Windows.Forms.Label
        Me.ConsultaTypeLabel = New System.Windows.Forms.Label
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ViewButton
        '
        Me.ViewButton.Location = New System.Drawing.Point(564, 12)
        Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ViewButton.Name = StringResources.GetCachedString(1276826238)
        Me.ViewButton.TabIndex = 1
        '
        'QuickLookupButtonA
        '
        Me.QuickLookupButtonA.Location = New System.Drawing.Point(186, 130)
        Me.QuickLookupButtonA.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickLookupButtonA.Name = StringResources.GetCachedString(1277092310)
        Me.QuickLookupButtonA.TabIndex = 10
        Me.QuickLookupButtonA.TabStop = False
        '
        'ReadOnlyFieldA
        '
        Me.ReadOnlyFieldA.Location = New System.Drawing.Point(207, 130)
        Me.ReadOnlyFieldA.MaxLength = 0
        Me.ReadOnlyFieldA.Name = StringResources.GetCachedString(1276823226)
        Me.ReadOnlyFieldA.ReadOnly = True
        Me.ReadOnlyFieldA.Size = New System.Drawing.Size(367, 20)
        Me.ReadOnlyFieldA.TabIndex = 11
        Me.ReadOnlyFieldA.TabStop = False
        '
        'QuickLookupButtonB
        '
        Me.QuickLookupButtonB.Location = New System.Drawing.Point(186, 151)
        Me.QuickLookupButtonB.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickLookupButtonB.Name = StringResources.GetCachedString(1276822132)
        Me.QuickLookupButtonB.TabIndex = 14
        Me.QuickLookupButtonB.TabStop = False
        '
        'ReadOnlyFieldB
        '
        Me.ReadOnlyFieldB.Location = New System.Drawing.Point(207, 151)
        Me.ReadOnlyFieldB.MaxLength = 0
        Me.ReadOnlyFieldB.Name = StringResources.GetCachedString(1276822047)
        Me.ReadOnlyFieldB.ReadOnly = True
        Me.ReadOnlyFieldB.Size = New System.Drawing.Size(367, 20)
        Me.ReadOnlyFieldB.TabIndex = 15
        Me.ReadOnlyFieldB.TabStop = False
        '
        'QuickLookupButtonC
        '
        Me.QuickLookupButtonC.Location = New System.Drawing.Point(207, 109)
        Me.QuickLookupButtonC.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickLookupButtonC.Name = StringResources.GetCachedString(1276953756)
        Me.QuickLookupButtonC.TabIndex = 6
        Me.QuickLookupButtonC.TabStop = False
        '
        'ReadOnlyFieldC
        '
        Me.ReadOnlyFieldC.Location = New System.Drawing.Point(228, 109)
        Me.ReadOnlyFieldC.MaxLength = 0
        Me.ReadOnlyFieldC.Name = StringResources.GetCachedString(1276953739)
        Me.ReadOnlyFieldC.ReadOnly = True
        Me.ReadOnlyFieldC.Size = New System.Drawing.Size(346, 20)
        Me.ReadOnlyFieldC.TabIndex = 7
        Me.ReadOnlyFieldC.TabStop = False
        '
        'ConsultaTypeCombo
        '
        Me.ConsultaTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ConsultaTypeCombo.Location = New System.Drawing.Point(102, 3)
        Me.ConsultaTypeCombo.Name = StringResources.GetCachedString(1276826195)
        Me.ConsultaTypeCombo.Size = New System.Drawing.Size(586, 21)
        Me.ConsultaTypeCombo.TabIndex = 1
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDatePicker.Location = New System.Drawing.Point(102, 172)
        Me.StartDatePicker.Name = StringResources.GetCachedString(1276822415)
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 17
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDatePicker.Location = New System.Drawing.Point(186, 172)
        Me.EndDatePicker.Name = StringResources.GetCachedString(1276821594)
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 18
        '
        'ResultsList
        '
        Me.ResultsList.CheckBoxes = True
        Me.ResultsList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ResultColumnHeader})
        Me.ResultsList.FullRowSelect = True
        Me.ResultsList.Location = New System.Drawing.Point(102, 27)
        Me.ResultsList.Name = StringResources.GetCachedString(1276826507)
        Me.ResultsList.Size = New System.Drawing.Size(586, 76)
        Me.ResultsList.TabIndex = 3
        Me.ResultsList.View = System.Windows.Forms.View.Details
        '
        'ResultColumnHeader
        '
        Me.ResultColumnHeader.Text = StringResources.GetCachedString(1276826526)
        Me.ResultColumnHeader.Width = 353
        '
        'DetailGrid
        '
        Me.DetailGrid.AllowMoveRows = False
        Me.DetailGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                        Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DetailGrid.AutoRedraw = True
        Me.DetailGrid.Location = New System.Drawing.Point(6, 198)
        Me.DetailGrid.Name = StringResources.GetCachedString(1276644680)
        Me.DetailGrid.ShowLineNumbers = True
        Me.DetailGrid.Size = New System.Drawing.Size(682, 229)
        Me.DetailGrid.TabIndex = 19
        '
        'EmptyMessageLabel
        '
        Me.EmptyMessageLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyMessageLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyMessageLabel.ForeColor = System.Drawing.Color.Gray
        Me.EmptyMessageLabel.Location = New System.Drawing.Point(141, 297)
        Me.EmptyMessageLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyMessageLabel.Name = StringResources.GetCachedString(1276644651)
        Me.EmptyMessageLabel.Size = New System.Drawing.Size(412, 31)
        Me.EmptyMessageLabel.TabIndex = 20
        Me.EmptyMessageLabel.Text = StringResources.GetCachedString(1276826572)
        Me.EmptyMessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.ViewButton)
        Me.ButtonPanel.Controls.Add(Me.SearchButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.ButtonPanel.TabIndex = 21
        Me.ButtonPanel.TabStop = False
        '
        'SearchButton
        '
        Me.SearchButton.Location = New System.Drawing.Point(500, 13)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SearchButton.Name = StringResources.GetCachedString(1276644028)
        Me.SearchButton.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(628, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 2
        '
        'DocumentTextBox
        '
        Me.DocumentTextBox.Location = New System.Drawing.Point(102, 109)
        Me.DocumentTextBox.MaxLength = 13
        Me.DocumentTextBox.Name = StringResources.GetCachedString(1276953846)
        Me.DocumentTextBox.Size = New System.Drawing.Size(103, 20)
        Me.DocumentTextBox.TabIndex = 5
        Me.DocumentTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'CodeTextBoxA
        '
        Me.CodeTextBoxA.Location = New System.Drawing.Point(102, 130)
        Me.CodeTextBoxA.MaxLength = 10
        Me.CodeTextBoxA.Name = StringResources.GetCachedString(1276819789)
        Me.CodeTextBoxA.Size = New System.Drawing.Size(82, 20)
        Me.CodeTextBoxA.TabIndex = 9
        Me.CodeTextBoxA.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'CodeTextBoxB
        '
        Me.CodeTextBoxB.Location = New System.Drawing.Point(102, 151)
        Me.CodeTextBoxB.MaxLength = 10
        Me.CodeTextBoxB.Name = StringResources.GetCachedString(1276822098)
        Me.CodeTextBoxB.Size = New System.Drawing.Size(82, 20)
        Me.CodeTextBoxB.TabIndex = 13
        Me.CodeTextBoxB.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'lookupLinkLabelA
        '
        Me.lookupLinkLabelA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lookupLinkLabelA.Location = New System.Drawing.Point(24, 130)
        Me.lookupLinkLabelA.Margin = New System.Windows.Forms.Padding(0)
        Me.lookupLinkLabelA.Name = StringResources.GetCachedString(1276823151)
        Me.lookupLinkLabelA.Size = New System.Drawing.Size(73, 19)
        Me.lookupLinkLabelA.TabIndex = 8
        Me.lookupLinkLabelA.Text = StringResources.GetCachedString(1276829666)
        Me.lookupLinkLabelA.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lookupLinkLabelB
        '
        Me.lookupLinkLabelB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lookupLinkLabelB.Location = New System.Drawing.Point(24, 151)
        Me.lookupLinkLabelB.Margin = New System.Windows.Forms.Padding(0)
        Me.lookupLinkLabelB.Name = StringResources.GetCachedString(1276822488)
        Me.lookupLinkLabelB.Size = New System.Drawing.Size(73, 19)
        Me.lookupLinkLabelB.TabIndex = 12
        Me.lookupLinkLabelB.Text = StringResources.GetCachedString(1276825204)
        Me.lookupLinkLabelB.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DatesLabel
        '
        Me.DatesLabel.Location = New System.Drawing.Point(6, 172)
        Me.DatesLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DatesLabel.Name = StringResources.GetCachedString(1276172304)
        Me.DatesLabel.Size = New System.Drawing.Size(91, 19)
        Me.DatesLabel.TabIndex = 16
        Me.DatesLabel.Text = StringResources.GetCachedString(1276303939)
        Me.DatesLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lookupLinkLabelC
        '
        Me.lookupLinkLabelC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lookupLinkLabelC.Location = New System.Drawing.Point(-39, 109)
        Me.lookupLinkLabelC.Margin = New System.Windows.Forms.Padding(0)
        Me.lookupLinkLabelC.Name = StringResources.GetCachedString(1276953644)
        Me.lookupLinkLabelC.Size = New System.Drawing.Size(139, 19)
        Me.lookupLinkLabelC.TabIndex = 4
        Me.lookupLinkLabelC.Text = StringResources.GetCachedString(1276172389)
        Me.lookupLinkLabelC.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ResultsLabel
        '
        Me.ResultsLabel.Location = New System.Drawing.Point(30, 27)
        Me.ResultsLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ResultsLabel.Name = StringResources.GetCachedString(1276826385)
        Me.ResultsLabel.Size = New System.Drawing.Size(67, 19)
        Me.ResultsLabel.TabIndex = 2
        Me.ResultsLabel.Text = StringResources.GetCachedString(1276826466)
        Me.ResultsLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ConsultaTypeLabel
        '
        Me.ConsultaTypeLabel.Location = New System.Drawing.Point(30, 3)
        Me.ConsultaTypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ConsultaTypeLabel.Name = StringResources.GetCachedString(1276826481)
        Me.ConsultaTypeLabel.Size = New System.Drawing.Size(67, 19)
        Me.ConsultaTypeLabel.TabIndex = 0
        Me.ConsultaTypeLabel.Text = StringResources.GetCachedString(1276826439)
        Me.ConsultaTypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ConsultaForm6
        '
        Me.AcceptButton = Me.SearchButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.EmptyMessageLabel)
        Me.Controls.Add(Me.DetailGrid)
        Me.Controls.Add(Me.QuickLookupButtonA)
        Me.Controls.Add(Me.ReadOnlyFieldA)
        Me.Controls.Add(Me.QuickLookupButtonB)
        Me.Controls.Add(Me.ReadOnlyFieldB)
        Me.Controls.Add(Me.QuickLookupButtonC)
        Me.Controls.Add(Me.ReadOnlyFieldC)
        Me.Controls.Add(Me.ConsultaTypeCombo)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.ResultsList)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.DocumentTextBox)
        Me.Controls.Add(Me.CodeTextBoxA)
        Me.Controls.Add(Me.CodeTextBoxB)
        Me.Controls.Add(Me.lookupLinkLabelA)
        Me.Controls.Add(Me.lookupLinkLabelB)
        Me.Controls.Add(Me.DatesLabel)
        Me.Controls.Add(Me.lookupLinkLabelC)
        Me.Controls.Add(Me.ResultsLabel)
        Me.Controls.Add(Me.ConsultaTypeLabel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1276303959)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276304307)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
