<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CertificadoFundoForm
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer'
    Private components As System.ComponentModel.IContainer

    Public _toolTip As System.Windows.Forms.ToolTip
    Friend WithEvents FundCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents SearchCodeButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents SearchDescriptionButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NotesBox As System.Windows.Forms.TextBox
    Friend WithEvents NameBox As System.Windows.Forms.TextBox
    Friend WithEvents RecordCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents PreviousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents PrintPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents LockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents DatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents AttachmentPanel As NORRARA.Visual.Anexos
    Friend WithEvents AttachmentLink As NORRARA.Visual.LinkLabel
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Ele pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CertificadoFundoForm))
        Me._toolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.FundCodeBox = New NORRARA.Visual.TextBox()
        Me.SearchCodeButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.DescriptionBox = New System.Windows.Forms.TextBox()
        Me.SearchDescriptionButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.NotesBox = New System.Windows.Forms.TextBox()
        Me.NameBox = New System.Windows.Forms.TextBox()
        Me.RecordCodeBox = New NORRARA.Visual.TextBox()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.SaveButton = New NORRARA.Visual.ButtonGravar()
        Me.NewButton = New NORRARA.Visual.ButtonNovo()
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir()
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior()
        Me.NextButton = New NORRARA.Visual.ButtonProximo()
        Me.LastButton = New NORRARA.Visual.ButtonUltimo()
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.PrintPreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.LockButton = New NORRARA.Visual.ButtonBloquear()
        Me.StatusFlag = New NORRARA.Visual.InfoFlag()
        Me.DatePicker = New System.Windows.Forms.DateTimePicker()
        Me.AttachmentPanel = New NORRARA.Visual.Anexos()
        Me.AttachmentLink = New NORRARA.Visual.LinkLabel()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.NotesLabel = New System.Windows.Forms.Label()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FundCodeBox
        '
        Me.FundCodeBox.Location = New System.Drawing.Point(115, 35)
        Me.FundCodeBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.FundCodeBox.MaxLength = 10
        Me.FundCodeBox.Name = StringResources.GetCachedString(1276819789)
        Me.FundCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.FundCodeBox.TabIndex = 6
        Me.FundCodeBox.TipoDados = NORRARA.Visual.TiposDados.NumInteiro
        '
        'SearchCodeButton
        '
        Me.SearchCodeButton.Location = New System.Drawing.Point(199, 34)
        Me.SearchCodeButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchCodeButton.Name = StringResources.GetCachedString(1276823203)
        Me.SearchCodeButton.TabIndex = 7
        Me.SearchCodeButton.TabStop = False
        '
        'DescriptionBox
        '
        Me.DescriptionBox.Location = New System.Drawing.Point(222, 36)
        Me.DescriptionBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.DescriptionBox.MaxLength = 0
        Me.DescriptionBox.Multiline = True
        Me.DescriptionBox.Name = StringResources.GetCachedString(1276823226)
        Me.DescriptionBox.ReadOnly = True
        Me.DescriptionBox.Size = New System.Drawing.Size(383, 19)
        Me.DescriptionBox.TabIndex = 8
        Me.DescriptionBox.TabStop = False
        '
        'SearchDescriptionButton
        '
        Me.SearchDescriptionButton.Location = New System.Drawing.Point(199, 11)
        Me.SearchDescriptionButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchDescriptionButton.Name = StringResources.GetCachedString(1276823180)
        Me.SearchDescriptionButton.TabIndex = 2
        Me.SearchDescriptionButton.TabStop = False
        '
        'NotesBox
        '
        Me.NotesBox.Location = New System.Drawing.Point(115, 80)
        Me.NotesBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.NotesBox.MaxLength = 0
        Me.NotesBox.Multiline = True
        Me.NotesBox.Name = StringResources.GetCachedString(1276820269)
        Me.NotesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesBox.Size = New System.Drawing.Size(490, 130)
        Me.NotesBox.TabIndex = 12
        '
        'NameBox
        '
        Me.NameBox.Location = New System.Drawing.Point(115, 58)
        Me.NameBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.NameBox.MaxLength = 80
        Me.NameBox.Name = StringResources.GetCachedString(1276819506)
        Me.NameBox.Size = New System.Drawing.Size(490, 19)
        Me.NameBox.TabIndex = 10
        '
        'RecordCodeBox
        '
        Me.RecordCodeBox.Location = New System.Drawing.Point(115, 12)
        Me.RecordCodeBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.RecordCodeBox.MaxLength = 10
        Me.RecordCodeBox.Name = StringResources.GetCachedString(1276823272)
        Me.RecordCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.RecordCodeBox.TabIndex = 1
        Me.RecordCodeBox.TipoDados = NORRARA.Visual.TiposDados.NumInteiro
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Controls.Add(Me.SaveButton)
        Me.ButtonPanel.Controls.Add(Me.NewButton)
        Me.ButtonPanel.Controls.Add(Me.DeleteButton)
        Me.ButtonPanel.Controls.Add(Me.FirstButton)
        Me.ButtonPanel.Controls.Add(Me.PreviousButton)
        Me.ButtonPanel.Controls.Add(Me.NextButton)
        Me.ButtonPanel.Controls.Add(Me.LastButton)
        Me.ButtonPanel.Controls.Add(Me.PrintButton)
        Me.ButtonPanel.Controls.Add(Me.PrintPreviewButton)
        Me.ButtonPanel.Controls.Add(Me.LockButton)
        Me.ButtonPanel.Controls.Add(Me.StatusFlag)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 257)
        Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(613, 42)
        Me.ButtonPanel.TabIndex = 14
        Me.ButtonPanel.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(549, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 10
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(423, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 8
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(360, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 7
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(486, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 9
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 0
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButton.TabIndex = 1
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.GetCachedString(1276819643)
        Me.NextButton.TabIndex = 2
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.GetCachedString(1276819596)
        Me.LastButton.TabIndex = 3
        '
        'PrintButton
        '
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 4
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PrintPreviewButton.TabIndex = 5
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = StringResources.GetCachedString(1276644096)
        Me.LockButton.TabIndex = 6
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 21
        Me.StatusFlag.TabStop = False
        '
        'DatePicker
        '
        Me.DatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DatePicker.Location = New System.Drawing.Point(346, 12)
        Me.DatePicker.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.DatePicker.Name = StringResources.GetCachedString(1276823288)
        Me.DatePicker.Size = New System.Drawing.Size(82, 20)
        Me.DatePicker.TabIndex = 4
        '
        'AttachmentPanel
        '
        Me.AttachmentPanel.Text = StringResources.GetCachedString(1276823240)
        Me.AttachmentPanel.Location = New System.Drawing.Point(115, 211)
        Me.AttachmentPanel.MinimumSize = New System.Drawing.Size(183, 0)
        Me.AttachmentPanel.Name = StringResources.GetCachedString(1276823253)
        Me.AttachmentPanel.Size = New System.Drawing.Size(183, 44)
        Me.AttachmentPanel.TabIndex = 13
        Me.AttachmentPanel.TemAnexo = False
        Me.AttachmentPanel.TextoExibirAnexo = StringResources.GetCachedString(1276823076)
        Me.AttachmentPanel.TextoRemoverAnexo = StringResources.GetCachedString(1276823103)
        Me.AttachmentPanel.TextoSelecionarAnexo = StringResources.GetCachedString(1276823056)
        Me.AttachmentPanel.ToolTip = StringResources.GetCachedString(1276823240)
        '
        'AttachmentLink
        '
        Me.AttachmentLink.AutoSize = True
        Me.AttachmentLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AttachmentLink.Location = New System.Drawing.Point(66, 38)
        Me.AttachmentLink.Margin = New System.Windows.Forms.Padding(0)
        Me.AttachmentLink.Name = StringResources.GetCachedString(1276823151)
        Me.AttachmentLink.Size = New System.Drawing.Size(46, 13)
        Me.AttachmentLink.TabIndex = 5
        Me.AttachmentLink.Text = StringResources.GetCachedString(1276685264)
        Me.AttachmentLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DateLabel
        '
        Me.DateLabel.AutoSize = True
        Me.DateLabel.Location = New System.Drawing.Point(256, 15)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateLabel.Name = StringResources.GetCachedString(1276823165)
        Me.DateLabel.Size = New System.Drawing.Size(87, 13)
        Me.DateLabel.TabIndex = 3
        Me.DateLabel.Text = StringResources.GetCachedString(1276823117)
        Me.DateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NotesLabel
        '
        Me.NotesLabel.AutoSize = True
        Me.NotesLabel.Location = New System.Drawing.Point(36, 83)
        Me.NotesLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NotesLabel.Name = StringResources.GetCachedString(1276819473)
        Me.NotesLabel.Size = New System.Drawing.Size(76, 13)
        Me.NotesLabel.TabIndex = 11
        Me.NotesLabel.Text = StringResources.GetCachedString(1276819562)
        Me.NotesLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Location = New System.Drawing.Point(57, 61)
        Me.NameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NameLabel.Name = StringResources.GetCachedString(1276819582)
        Me.NameLabel.Size = New System.Drawing.Size(55, 13)
        Me.NameLabel.TabIndex = 9
        Me.NameLabel.Text = StringResources.GetCachedString(1276819533)
        Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(68, 15)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = StringResources.GetCachedString(1276823463)
        Me.CodeLabel.Size = New System.Drawing.Size(44, 13)
        Me.CodeLabel.TabIndex = 0
        Me.CodeLabel.Text = StringResources.GetCachedString(1276823479)
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CertificadoFundoForm
        '
        Me.ClientSize = New System.Drawing.Size(613, 299)
        Me.Controls.Add(Me.FundCodeBox)
        Me.Controls.Add(Me.SearchCodeButton)
        Me.Controls.Add(Me.DescriptionBox)
        Me.Controls.Add(Me.SearchDescriptionButton)
        Me.Controls.Add(Me.NotesBox)
        Me.Controls.Add(Me.NameBox)
        Me.Controls.Add(Me.RecordCodeBox)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.DatePicker)
        Me.Controls.Add(Me.AttachmentPanel)
        Me.Controls.Add(Me.AttachmentLink)
        Me.Controls.Add(Me.DateLabel)
        Me.Controls.Add(Me.NotesLabel)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1276823424)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276823522)
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
