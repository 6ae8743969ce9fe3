<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class DocumentLinkForm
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

    Public HintTip As System.Windows.Forms.ToolTip
    Friend WithEvents GroupCode As System.Windows.Forms.GroupBox
    Friend WithEvents GroupSecond As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonClose As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents PanelButtons As System.Windows.Forms.GroupBox
    Friend WithEvents LabelTitle As System.Windows.Forms.Label
    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DocumentLinkForm))
        Me.HintTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupCode = New System.Windows.Forms.GroupBox()
        Me.ButtonSearchCode = New NORRARA.Visual.ButtonPesqRapida()
        Me.TextBoxCodeName = New System.Windows.Forms.TextBox()
        Me.TextBoxCode = New NORRARA.Visual.TextBox()
        Me.LinkCode = New NORRARA.Visual.LinkLabel()
        Me.GroupSecond = New System.Windows.Forms.GroupBox()
        Me.ButtonSearchSecond = New NORRARA.Visual.ButtonPesqRapida()
        Me.TextBoxSecondName = New System.Windows.Forms.TextBox()
        Me.TextBoxSecond = New NORRARA.Visual.TextBox()
        Me.LinkSecond = New NORRARA.Visual.LinkLabel()
        Me.PanelButtons = New System.Windows.Forms.GroupBox()
        Me.ButtonClose = New NORRARA.Visual.ButtonFechar()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.LabelTitle = New System.Windows.Forms.Label()
        Me.TextBoxDescription = New System.Windows.Forms.TextBox()
        Me.TextBoxDate = New NORRARA.Visual.TextBox()
        Me.TextBoxDocument = New NORRARA.Visual.TextBox()
        Me.ButtonSearchDocument = New NORRARA.Visual.ButtonPesqRapida()
        Me.TextBoxDocumentName = New System.Windows.Forms.TextBox()
        Me.LabelCodeText = New System.Windows.Forms.Label()
        Me.LinkSearchTop = New NORRARA.Visual.LinkLabel()
        Me.LabelResult = New System.Windows.Forms.Label()
        Me.GroupCode.SuspendLayout()
        Me.GroupSecond.SuspendLayout()
        Me.PanelButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupCode
        '
        Me.GroupCode.Controls.Add(Me.LabelResult)
        Me.GroupCode.Controls.Add(Me.ButtonSearchCode)
        Me.GroupCode.Controls.Add(Me.TextBoxCodeName)
        Me.GroupCode.Controls.Add(Me.TextBoxCode)
        Me.GroupCode.Controls.Add(Me.LinkCode)
        Me.GroupCode.Location = New System.Drawing.Point(6, 104)
        Me.GroupCode.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.GroupCode.Name = StringResources.GetCachedString(1277078834)
        Me.GroupCode.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupCode.Size = New System.Drawing.Size(568, 76)
        Me.GroupCode.TabIndex = 8
        Me.GroupCode.TabStop = False
        Me.GroupCode.Text = StringResources.GetCachedString(1275676957)
        '
        'ButtonSearchCode
        '
        Me.ButtonSearchCode.Location = New System.Drawing.Point(198, 13)
        Me.ButtonSearchCode.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonSearchCode.Name = StringResources.GetCachedString(1275677041)
        Me.ButtonSearchCode.TabIndex = 2
        Me.ButtonSearchCode.TabStop = False
        '
        'TextBoxCodeName
        '
        Me.TextBoxCodeName.Location = New System.Drawing.Point(220, 14)
        Me.TextBoxCodeName.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxCodeName.MaxLength = 0
        Me.TextBoxCodeName.Name = StringResources.GetCachedString(1275677006)
        Me.TextBoxCodeName.ReadOnly = True
        Me.TextBoxCodeName.Size = New System.Drawing.Size(341, 20)
        Me.TextBoxCodeName.TabIndex = 3
        Me.TextBoxCodeName.TabStop = False
        '
        'TextBoxCode
        '
        Me.TextBoxCode.CaracterEspecialPermitir = String.Empty
        Me.TextBoxCode.Location = New System.Drawing.Point(115, 14)
        Me.TextBoxCode.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxCode.MaxLength = 10
        Me.TextBoxCode.Name = StringResources.GetCachedString(1275680423)
        Me.TextBoxCode.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxCode.TabIndex = 1
        Me.TextBoxCode.TipoDados = NORRARA.Visual.TiposDados.Inteiro_Positivo
        '
        'LinkCode
        '
        Me.LinkCode.AutoSize = True
        Me.LinkCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkCode.Location = New System.Drawing.Point(28, 17)
        Me.LinkCode.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkCode.Name = StringResources.GetCachedString(1275680440)
        Me.LinkCode.Size = New System.Drawing.Size(84, 13)
        Me.LinkCode.TabIndex = 0
        Me.LinkCode.Text = StringResources.GetCachedString(1275680397)
        Me.LinkCode.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupSecond
        '
        Me.GroupSecond.Controls.Add(Me.ButtonSearchSecond)
        Me.GroupSecond.Controls.Add(Me.TextBoxSecondName)
        Me.GroupSecond.Controls.Add(Me.TextBoxSecond)
        Me.GroupSecond.Controls.Add(Me.LinkSecond)
        Me.GroupSecond.Location = New System.Drawing.Point(6, 186)
        Me.GroupSecond.Name = StringResources.GetCachedString(1277078209)
        Me.GroupSecond.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupSecond.Size = New System.Drawing.Size(568, 76)
        Me.GroupSecond.TabIndex = 9
        Me.GroupSecond.TabStop = False
        Me.GroupSecond.Text = StringResources.GetCachedString(1277078230)
        '
        'ButtonSearchSecond
        '
        Me.ButtonSearchSecond.Location = New System.Drawing.Point(198, 13)
        Me.ButtonSearchSecond.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonSearchSecond.Name = StringResources.GetCachedString(1275680487)
        Me.ButtonSearchSecond.TabIndex = 2
        Me.ButtonSearchSecond.TabStop = False
        '
        'TextBoxSecondName
        '
        Me.TextBoxSecondName.Location = New System.Drawing.Point(220, 14)
        Me.TextBoxSecondName.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxSecondName.MaxLength = 0
        Me.TextBoxSecondName.Name = StringResources.GetCachedString(1275680509)
        Me.TextBoxSecondName.ReadOnly = True
        Me.TextBoxSecondName.Size = New System.Drawing.Size(341, 20)
        Me.TextBoxSecondName.TabIndex = 3
        Me.TextBoxSecondName.TabStop = False
        '
        'TextBoxSecond
        '
        Me.TextBoxSecond.CaracterEspecialPermitir = String.Empty
        Me.TextBoxSecond.Location = New System.Drawing.Point(115, 14)
        Me.TextBoxSecond.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxSecond.MaxLength = 10
        Me.TextBoxSecond.Name = StringResources.GetCachedString(1275680475)
        Me.TextBoxSecond.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxSecond.TabIndex = 1
        Me.TextBoxSecond.TipoDados = NORRARA.Visual.TiposDados.Inteiro_Positivo
        '
        'LinkSecond
        '
        Me.LinkSecond.AutoSize = True
        Me.LinkSecond.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkSecond.Location = New System.Drawing.Point(25, 17)
        Me.LinkSecond.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkSecond.Name = StringResources.GetCachedString(1275680301)
        Me.LinkSecond.Size = New System.Drawing.Size(87, 13)
        Me.LinkSecond.TabIndex = 0
        Me.LinkSecond.Text = StringResources.GetCachedString(1275680263)
        Me.LinkSecond.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PanelButtons
        '
        Me.PanelButtons.Controls.Add(Me.ButtonClose)
        Me.PanelButtons.Controls.Add(Me.ButtonSave)
        Me.PanelButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelButtons.Location = New System.Drawing.Point(0, 268)
        Me.PanelButtons.Name = StringResources.GetCachedString(1276820286)
        Me.PanelButtons.Padding = New System.Windows.Forms.Padding(0)
        Me.PanelButtons.Size = New System.Drawing.Size(579, 42)
        Me.PanelButtons.TabIndex = 10
        Me.PanelButtons.TabStop = False
        '
        'ButtonClose
        '
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonClose.Location = New System.Drawing.Point(514, 12)
        Me.ButtonClose.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ButtonClose.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonClose.Name = StringResources.GetCachedString(1276820242)
        Me.ButtonClose.TabIndex = 1
        '
        'ButtonSave
        '
        Me.ButtonSave.AutoSize = True
        Me.ButtonSave.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonSave.Location = New System.Drawing.Point(451, 12)
        Me.ButtonSave.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ButtonSave.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonSave.Name = StringResources.GetCachedString(1277078521)
        Me.ButtonSave.Size = New System.Drawing.Size(60, 24)
        Me.ButtonSave.TabIndex = 0
        Me.ButtonSave.Text = StringResources.GetCachedString(1277078479)
        '
        'LabelTitle
        '
        Me.LabelTitle.AutoSize = True
        Me.LabelTitle.Location = New System.Drawing.Point(9, 9)
        Me.LabelTitle.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelTitle.Name = StringResources.GetCachedString(1276823838)
        Me.LabelTitle.Size = New System.Drawing.Size(371, 13)
        Me.LabelTitle.TabIndex = 0
        Me.LabelTitle.Text = StringResources.GetCachedString(1275680286)
        '
        'TextBoxDescription
        '
        Me.TextBoxDescription.Location = New System.Drawing.Point(205, 71)
        Me.TextBoxDescription.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxDescription.MaxLength = 0
        Me.TextBoxDescription.Name = StringResources.GetCachedString(1277092136)
        Me.TextBoxDescription.ReadOnly = True
        Me.TextBoxDescription.Size = New System.Drawing.Size(46, 20)
        Me.TextBoxDescription.TabIndex = 7
        Me.TextBoxDescription.TabStop = False
        '
        'TextBoxDate
        '
        Me.TextBoxDate.CaracterEspecialPermitir = String.Empty
        Me.TextBoxDate.Location = New System.Drawing.Point(121, 71)
        Me.TextBoxDate.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxDate.MaxLength = 10
        Me.TextBoxDate.Name = StringResources.GetCachedString(1277092153)
        Me.TextBoxDate.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxDate.TabIndex = 6
        Me.TextBoxDate.TipoDados = NORRARA.Visual.TiposDados.Inteiro_Positivo
        '
        'TextBoxDocument
        '
        Me.TextBoxDocument.CaracterEspecialPermitir = String.Empty
        Me.TextBoxDocument.Location = New System.Drawing.Point(121, 49)
        Me.TextBoxDocument.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxDocument.MaxLength = 13
        Me.TextBoxDocument.Name = StringResources.GetCachedString(1276953846)
        Me.TextBoxDocument.Size = New System.Drawing.Size(130, 20)
        Me.TextBoxDocument.TabIndex = 2
        Me.TextBoxDocument.TipoDados = NORRARA.Visual.TiposDados.Inteiro_Positivo
        '
        'ButtonSearchDocument
        '
        Me.ButtonSearchDocument.Location = New System.Drawing.Point(252, 48)
        Me.ButtonSearchDocument.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonSearchDocument.Name = StringResources.GetCachedString(1276953756)
        Me.ButtonSearchDocument.TabIndex = 3
        Me.ButtonSearchDocument.TabStop = False
        '
        'TextBoxDocumentName
        '
        Me.TextBoxDocumentName.Location = New System.Drawing.Point(274, 49)
        Me.TextBoxDocumentName.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxDocumentName.MaxLength = 0
        Me.TextBoxDocumentName.Name = StringResources.GetCachedString(1276953739)
        Me.TextBoxDocumentName.ReadOnly = True
        Me.TextBoxDocumentName.Size = New System.Drawing.Size(295, 20)
        Me.TextBoxDocumentName.TabIndex = 4
        Me.TextBoxDocumentName.TabStop = False
        '
        'LabelCodeText
        '
        Me.LabelCodeText.AutoSize = True
        Me.LabelCodeText.Location = New System.Drawing.Point(56, 74)
        Me.LabelCodeText.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelCodeText.Name = StringResources.GetCachedString(1277095585)
        Me.LabelCodeText.Size = New System.Drawing.Size(62, 13)
        Me.LabelCodeText.TabIndex = 5
        Me.LabelCodeText.Text = StringResources.GetCachedString(1276847112)
        Me.LabelCodeText.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinkSearchTop
        '
        Me.LinkSearchTop.AutoSize = True
        Me.LinkSearchTop.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkSearchTop.Location = New System.Drawing.Point(74, 52)
        Me.LinkSearchTop.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkSearchTop.Name = StringResources.GetCachedString(1276953644)
        Me.LinkSearchTop.Size = New System.Drawing.Size(44, 13)
        Me.LinkSearchTop.TabIndex = 1
        Me.LinkSearchTop.Text = StringResources.GetCachedString(1276684478)
        Me.LinkSearchTop.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelResult
        '
        Me.LabelResult.AutoSize = True
        Me.LabelResult.Location = New System.Drawing.Point(112, 47)
        Me.LabelResult.Margin = New System.Windows.Forms.Padding(12)
        Me.LabelResult.Name = StringResources.GetCachedString(1275680687)
        Me.LabelResult.Size = New System.Drawing.Size(155, 13)
        Me.LabelResult.TabIndex = 4
        Me.LabelResult.Text = StringResources.GetCachedString(1275680645)
        '
        'DocumentLinkForm
        '
        Me.ClientSize = New System.Drawing.Size(579, 310)
        Me.Controls.Add(Me.TextBoxDescription)
        Me.Controls.Add(Me.TextBoxDate)
        Me.Controls.Add(Me.TextBoxDocument)
        Me.Controls.Add(Me.ButtonSearchDocument)
        Me.Controls.Add(Me.TextBoxDocumentName)
        Me.Controls.Add(Me.LabelCodeText)
        Me.Controls.Add(Me.LinkSearchTop)
        Me.Controls.Add(Me.GroupCode)
        Me.Controls.Add(Me.GroupSecond)
        Me.Controls.Add(Me.PanelButtons)
        Me.Controls.Add(Me.LabelTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringResources.GetCachedString(1275680750)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276673969)
        Me.GroupCode.ResumeLayout(False)
        Me.GroupCode.PerformLayout()
        Me.GroupSecond.ResumeLayout(False)
        Me.GroupSecond.PerformLayout()
        Me.PanelButtons.ResumeLayout(False)
        Me.PanelButtons.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonSearchCode As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents TextBoxCodeName As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCode As NORRARA.Visual.TextBox
    Friend WithEvents LinkCode As NORRARA.Visual.LinkLabel
    Friend WithEvents ButtonSearchSecond As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents TextBoxSecondName As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSecond As NORRARA.Visual.TextBox
    Friend WithEvents LinkSecond As NORRARA.Visual.LinkLabel
    Friend WithEvents TextBoxDescription As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxDate As NORRARA.Visual.TextBox
    Friend WithEvents TextBoxDocument As NORRARA.Visual.TextBox
    Friend WithEvents ButtonSearchDocument As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents TextBoxDocumentName As System.Windows.Forms.TextBox
    Friend WithEvents LabelCodeText As System.Windows.Forms.Label
    Friend WithEvents LinkSearchTop As NORRARA.Visual.LinkLabel
    Friend WithEvents LabelResult As System.Windows.Forms.Label
End Class
