<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordEditForm14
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

    Public InfoToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents Cmb_Tag As System.Windows.Forms.ComboBox
    Friend WithEvents NotesBox As System.Windows.Forms.TextBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents Txt_Nome As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Etiqueta As NORRARA.Visual.TextBox
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents Bt_Excluir As NORRARA.Visual.ButtonExcluir
    Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents Bt_Anterior As NORRARA.Visual.ButtonAnterior
    Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents LockCheck As NORRARA.Visual.ButtonBloquear
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents Attachments As NORRARA.Visual.Anexos
    Friend WithEvents AttachmentLabel As System.Windows.Forms.Label
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordEditForm14))
        Me.InfoToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Cmb_Tag = New System.Windows.Forms.ComboBox()
        Me.NotesBox = New System.Windows.Forms.TextBox()
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.Txt_Nome = New System.Windows.Forms.TextBox()
        Me.Txt_Etiqueta = New NORRARA.Visual.TextBox()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.SaveButton = New NORRARA.Visual.ButtonGravar()
        Me.NewButton = New NORRARA.Visual.ButtonNovo()
        Me.Bt_Excluir = New NORRARA.Visual.ButtonExcluir()
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.Bt_Anterior = New NORRARA.Visual.ButtonAnterior()
        Me.NextButton = New NORRARA.Visual.ButtonProximo()
        Me.LastButton = New NORRARA.Visual.ButtonUltimo()
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.PreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.LockCheck = New NORRARA.Visual.ButtonBloquear()
        Me.StatusFlag = New NORRARA.Visual.InfoFlag()
        Me.Attachments = New NORRARA.Visual.Anexos()
        Me.AttachmentLabel = New System.Windows.Forms.Label()
        Me.NotesLabel = New System.Windows.Forms.Label()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Cmb_Tag
        '
        Me.Cmb_Tag.Enabled = False
        Me.Cmb_Tag.Location = New System.Drawing.Point(114, 150)
        Me.Cmb_Tag.Margin = New System.Windows.Forms.Padding(1)
        Me.Cmb_Tag.Name = StringResources.GetCachedString(1276484595)
        Me.Cmb_Tag.Size = New System.Drawing.Size(283, 21)
        Me.Cmb_Tag.TabIndex = 8
        Me.Cmb_Tag.Text = StringResources.GetCachedString(1276484549)
        '
        'NotesBox
        '
        Me.NotesBox.Location = New System.Drawing.Point(114, 54)
        Me.NotesBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NotesBox.MaxLength = 0
        Me.NotesBox.Multiline = True
        Me.NotesBox.Name = StringResources.GetCachedString(1276820269)
        Me.NotesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesBox.Size = New System.Drawing.Size(485, 94)
        Me.NotesBox.TabIndex = 6
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(197, 10)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = StringResources.GetCachedString(1276484566)
        Me.QuickSearchButton.TabIndex = 2
        Me.QuickSearchButton.TabStop = False
        '
        'Txt_Nome
        '
        Me.Txt_Nome.Location = New System.Drawing.Point(114, 32)
        Me.Txt_Nome.Margin = New System.Windows.Forms.Padding(1)
        Me.Txt_Nome.MaxLength = 40
        Me.Txt_Nome.Name = StringResources.GetCachedString(1276819506)
        Me.Txt_Nome.Size = New System.Drawing.Size(485, 20)
        Me.Txt_Nome.TabIndex = 4
        '
        'Txt_Etiqueta
        '
        Me.Txt_Etiqueta.CaracterEspecialPermitir = String.Empty
        Me.Txt_Etiqueta.Location = New System.Drawing.Point(114, 10)
        Me.Txt_Etiqueta.Margin = New System.Windows.Forms.Padding(1)
        Me.Txt_Etiqueta.MaxLength = 10
        Me.Txt_Etiqueta.Name = StringResources.GetCachedString(1276819457)
        Me.Txt_Etiqueta.Size = New System.Drawing.Size(82, 20)
        Me.Txt_Etiqueta.TabIndex = 1
        Me.Txt_Etiqueta.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Controls.Add(Me.SaveButton)
        Me.ButtonPanel.Controls.Add(Me.NewButton)
        Me.ButtonPanel.Controls.Add(Me.Bt_Excluir)
        Me.ButtonPanel.Controls.Add(Me.FirstButton)
        Me.ButtonPanel.Controls.Add(Me.Bt_Anterior)
        Me.ButtonPanel.Controls.Add(Me.NextButton)
        Me.ButtonPanel.Controls.Add(Me.LastButton)
        Me.ButtonPanel.Controls.Add(Me.PrintButton)
        Me.ButtonPanel.Controls.Add(Me.PreviewButton)
        Me.ButtonPanel.Controls.Add(Me.LockCheck)
        Me.ButtonPanel.Controls.Add(Me.StatusFlag)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 219)
        Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(609, 42)
        Me.ButtonPanel.TabIndex = 10
        Me.ButtonPanel.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(543, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 10
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(417, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 8
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(354, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 7
        '
        'Bt_Excluir
        '
        Me.Bt_Excluir.Location = New System.Drawing.Point(480, 12)
        Me.Bt_Excluir.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.Bt_Excluir.MinimumSize = New System.Drawing.Size(60, 24)
        Me.Bt_Excluir.Name = StringResources.GetCachedString(1276820348)
        Me.Bt_Excluir.TabIndex = 9
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 0
        '
        'Bt_Anterior
        '
        Me.Bt_Anterior.Location = New System.Drawing.Point(33, 12)
        Me.Bt_Anterior.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Bt_Anterior.Name = StringResources.GetCachedString(1276819622)
        Me.Bt_Anterior.TabIndex = 1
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
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 4
        '
        'PreviewButton
        '
        Me.PreviewButton.Enabled = False
        Me.PreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PreviewButton.TabIndex = 5
        '
        'LockCheck
        '
        Me.LockCheck.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockCheck.Location = New System.Drawing.Point(171, 12)
        Me.LockCheck.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockCheck.Name = StringResources.GetCachedString(1276644096)
        Me.LockCheck.NaoDestacarBloqueado = False
        Me.LockCheck.TabIndex = 6
        Me.LockCheck.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 18
        Me.StatusFlag.TabStop = False
        '
        'Attachments
        '
        Me.Attachments.Text = StringResources.GetCachedString(1276823240)
        Me.Attachments.Location = New System.Drawing.Point(114, 175)
        Me.Attachments.MinimumSize = New System.Drawing.Size(183, 0)
        Me.Attachments.Name = StringResources.GetCachedString(1276484393)
        Me.Attachments.Size = New System.Drawing.Size(183, 25)
        Me.Attachments.TabIndex = 9
        Me.Attachments.TemAnexo = False
        Me.Attachments.TextoExibirAnexo = StringResources.GetCachedString(1276823076)
        Me.Attachments.TextoRemoverAnexo = StringResources.GetCachedString(1276823103)
        Me.Attachments.TextoSelecionarAnexo = StringResources.GetCachedString(1276823056)
        Me.Attachments.ToolTip = StringResources.GetCachedString(1276823240)
        '
        'AttachmentLabel
        '
        Me.AttachmentLabel.AutoSize = True
        Me.AttachmentLabel.Location = New System.Drawing.Point(26, 153)
        Me.AttachmentLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.AttachmentLabel.Name = StringResources.GetCachedString(1276484353)
        Me.AttachmentLabel.Size = New System.Drawing.Size(85, 13)
        Me.AttachmentLabel.TabIndex = 7
        Me.AttachmentLabel.Text = StringResources.GetCachedString(1276902730)
        Me.AttachmentLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NotesLabel
        '
        Me.NotesLabel.AutoSize = True
        Me.NotesLabel.Location = New System.Drawing.Point(35, 57)
        Me.NotesLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NotesLabel.Name = StringResources.GetCachedString(1276819473)
        Me.NotesLabel.Size = New System.Drawing.Size(76, 13)
        Me.NotesLabel.TabIndex = 5
        Me.NotesLabel.Text = StringResources.GetCachedString(1276819562)
        Me.NotesLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Location = New System.Drawing.Point(56, 35)
        Me.NameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NameLabel.Name = StringResources.GetCachedString(1276819582)
        Me.NameLabel.Size = New System.Drawing.Size(55, 13)
        Me.NameLabel.TabIndex = 3
        Me.NameLabel.Text = StringResources.GetCachedString(1276819533)
        Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(71, 13)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = StringResources.GetCachedString(1276819549)
        Me.CodeLabel.Size = New System.Drawing.Size(40, 13)
        Me.CodeLabel.TabIndex = 0
        Me.CodeLabel.Text = StringResources.GetCachedString(1276778758)
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordEditForm14
        '
        Me.ClientSize = New System.Drawing.Size(609, 261)
        Me.Controls.Add(Me.Cmb_Tag)
        Me.Controls.Add(Me.NotesBox)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.Txt_Nome)
        Me.Controls.Add(Me.Txt_Etiqueta)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.Attachments)
        Me.Controls.Add(Me.AttachmentLabel)
        Me.Controls.Add(Me.NotesLabel)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1276484379)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276484464)
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
