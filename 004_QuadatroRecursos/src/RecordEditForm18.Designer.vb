<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class RecordEditForm18
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public _toolTip As System.Windows.Forms.ToolTip
    Friend WithEvents NotesBox As System.Windows.Forms.TextBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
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
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents ActionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents LookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeBox As NORRARA.Visual.TextBox
    Friend WithEvents LookupLink As NORRARA.Visual.LinkLabel
    Friend WithEvents FirstCharBox As NORRARA.Visual.TextBox
    Friend WithEvents FirstCharLabel As System.Windows.Forms.Label
    Friend WithEvents SecondCharBox As NORRARA.Visual.TextBox
    Friend WithEvents SecondCharLabel As System.Windows.Forms.Label
    Friend WithEvents ThirdCharBox As NORRARA.Visual.TextBox
    Friend WithEvents ThirdCharLabel As System.Windows.Forms.Label
    Friend WithEvents CharsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents QuantityBox As NORRARA.Visual.TextBox
    Friend WithEvents QuantityLabel As System.Windows.Forms.Label
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents DetailsBox As System.Windows.Forms.TextBox
    Friend WithEvents DetailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents StatusPicture As System.Windows.Forms.PictureBox
    Friend WithEvents LockButton As NORRARA.Visual.ButtonBloquear

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordEditForm18))
        Me._toolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.FirstCharLabel = New System.Windows.Forms.Label()
        Me.ThirdCharLabel = New System.Windows.Forms.Label()
        Me.SecondCharLabel = New System.Windows.Forms.Label()
        Me.FirstCharBox = New NORRARA.Visual.TextBox()
        Me.ThirdCharBox = New NORRARA.Visual.TextBox()
        Me.SecondCharBox = New NORRARA.Visual.TextBox()
        Me.CharsGroup = New System.Windows.Forms.GroupBox()
        Me.NotesBox = New System.Windows.Forms.TextBox()
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ActionsGroup = New System.Windows.Forms.GroupBox()
        Me.LockButton = New NORRARA.Visual.ButtonBloquear()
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
        Me.StatusFlag = New NORRARA.Visual.InfoFlag()
        Me.NotesLabel = New System.Windows.Forms.Label()
        Me.DescriptionBox = New System.Windows.Forms.TextBox()
        Me.LookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CodeBox = New NORRARA.Visual.TextBox()
        Me.LookupLink = New NORRARA.Visual.LinkLabel()
        Me.QuantityBox = New NORRARA.Visual.TextBox()
        Me.QuantityLabel = New System.Windows.Forms.Label()
        Me.DetailsBox = New System.Windows.Forms.TextBox()
        Me.DetailsGroup = New System.Windows.Forms.GroupBox()
        Me.StatusPicture = New System.Windows.Forms.PictureBox()
        Me.CharsGroup.SuspendLayout()
        Me.ActionsGroup.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DetailsGroup.SuspendLayout()
        CType(Me.StatusPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.ForeColor = System.Drawing.SystemColors.GrayText
        Me.HintLabel.Location = New System.Drawing.Point(218, 35)
        Me.HintLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HintLabel.Name = StringResources.Lookup(1277002070)
        Me.HintLabel.Size = New System.Drawing.Size(368, 13)
        Me.HintLabel.TabIndex = 7
        Me.HintLabel.Text = StringResources.Lookup(1277005477)
        Me.HintLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._toolTip.SetToolTip(Me.HintLabel, StringResources.Lookup(1277005562))
        '
        'FirstCharLabel
        '
        Me.FirstCharLabel.AutoSize = True
        Me.FirstCharLabel.Location = New System.Drawing.Point(70, 21)
        Me.FirstCharLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FirstCharLabel.Name = StringResources.Lookup(1277005420)
        Me.FirstCharLabel.Size = New System.Drawing.Size(65, 13)
        Me.FirstCharLabel.TabIndex = 0
        Me.FirstCharLabel.Text = StringResources.Lookup(1277005376)
        Me.FirstCharLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._toolTip.SetToolTip(Me.FirstCharLabel, StringResources.Lookup(1277005398))
        '
        'ThirdCharLabel
        '
        Me.ThirdCharLabel.AutoSize = True
        Me.ThirdCharLabel.Location = New System.Drawing.Point(58, 65)
        Me.ThirdCharLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ThirdCharLabel.Name = StringResources.Lookup(1277005752)
        Me.ThirdCharLabel.Size = New System.Drawing.Size(77, 13)
        Me.ThirdCharLabel.TabIndex = 4
        Me.ThirdCharLabel.Text = StringResources.Lookup(1277005714)
        Me.ThirdCharLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._toolTip.SetToolTip(Me.ThirdCharLabel, StringResources.Lookup(1277005798))
        '
        'SecondCharLabel
        '
        Me.SecondCharLabel.AutoSize = True
        Me.SecondCharLabel.Location = New System.Drawing.Point(45, 43)
        Me.SecondCharLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondCharLabel.Name = StringResources.Lookup(1277005775)
        Me.SecondCharLabel.Size = New System.Drawing.Size(90, 13)
        Me.SecondCharLabel.TabIndex = 2
        Me.SecondCharLabel.Text = StringResources.Lookup(1277005604)
        Me.SecondCharLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._toolTip.SetToolTip(Me.SecondCharLabel, StringResources.Lookup(1277005798))
        '
        'FirstCharBox
        '
        Me.FirstCharBox.CaracterEspecialPermitir = String.Empty
        Me.FirstCharBox.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.FirstCharBox.Location = New System.Drawing.Point(136, 18)
        Me.FirstCharBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FirstCharBox.MaxLength = 1
        Me.FirstCharBox.Name = StringResources.Lookup(1277005631)
        Me.FirstCharBox.Size = New System.Drawing.Size(41, 20)
        Me.FirstCharBox.TabIndex = 1
        Me.FirstCharBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'ThirdCharBox
        '
        Me.ThirdCharBox.CaracterEspecialPermitir = String.Empty
        Me.ThirdCharBox.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.ThirdCharBox.Location = New System.Drawing.Point(136, 62)
        Me.ThirdCharBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ThirdCharBox.MaxLength = 1
        Me.ThirdCharBox.Name = StringResources.Lookup(1277005587)
        Me.ThirdCharBox.Size = New System.Drawing.Size(41, 20)
        Me.ThirdCharBox.TabIndex = 5
        Me.ThirdCharBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'SecondCharBox
        '
        Me.SecondCharBox.CaracterEspecialPermitir = String.Empty
        Me.SecondCharBox.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.SecondCharBox.Location = New System.Drawing.Point(136, 40)
        Me.SecondCharBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondCharBox.MaxLength = 1
        Me.SecondCharBox.Name = StringResources.Lookup(1277005669)
        Me.SecondCharBox.Size = New System.Drawing.Size(41, 20)
        Me.SecondCharBox.TabIndex = 3
        Me.SecondCharBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'CharsGroup
        '
        Me.CharsGroup.Controls.Add(Me.FirstCharBox)
        Me.CharsGroup.Controls.Add(Me.ThirdCharBox)
        Me.CharsGroup.Controls.Add(Me.FirstCharLabel)
        Me.CharsGroup.Controls.Add(Me.ThirdCharLabel)
        Me.CharsGroup.Controls.Add(Me.SecondCharLabel)
        Me.CharsGroup.Controls.Add(Me.SecondCharBox)
        Me.CharsGroup.Location = New System.Drawing.Point(423, 64)
        Me.CharsGroup.Name = StringResources.Lookup(1277005634)
        Me.CharsGroup.Size = New System.Drawing.Size(191, 92)
        Me.CharsGroup.TabIndex = 9
        Me.CharsGroup.TabStop = False
        Me.CharsGroup.Text = StringResources.Lookup(1277005653)
        '
        'NotesBox
        '
        Me.NotesBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NotesBox.Location = New System.Drawing.Point(6, 179)
        Me.NotesBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NotesBox.MaxLength = 0
        Me.NotesBox.Multiline = True
        Me.NotesBox.Name = StringResources.Lookup(1276820269)
        Me.NotesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesBox.Size = New System.Drawing.Size(613, 216)
        Me.NotesBox.TabIndex = 11
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(197, 31)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = StringResources.Lookup(1277004931)
        Me.QuickSearchButton.TabIndex = 6
        Me.QuickSearchButton.TabStop = False
        '
        'ActionsGroup
        '
        Me.ActionsGroup.Controls.Add(Me.LockButton)
        Me.ActionsGroup.Controls.Add(Me.CloseButton)
        Me.ActionsGroup.Controls.Add(Me.SaveButton)
        Me.ActionsGroup.Controls.Add(Me.NewButton)
        Me.ActionsGroup.Controls.Add(Me.DeleteButton)
        Me.ActionsGroup.Controls.Add(Me.FirstButton)
        Me.ActionsGroup.Controls.Add(Me.PreviousButton)
        Me.ActionsGroup.Controls.Add(Me.NextButton)
        Me.ActionsGroup.Controls.Add(Me.LastButton)
        Me.ActionsGroup.Controls.Add(Me.PrintButton)
        Me.ActionsGroup.Controls.Add(Me.PrintPreviewButton)
        Me.ActionsGroup.Controls.Add(Me.StatusFlag)
        Me.ActionsGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ActionsGroup.Location = New System.Drawing.Point(0, 399)
        Me.ActionsGroup.Name = StringResources.Lookup(1276820286)
        Me.ActionsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.ActionsGroup.Size = New System.Drawing.Size(624, 42)
        Me.ActionsGroup.TabIndex = 12
        Me.ActionsGroup.TabStop = False
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Enabled = False
        Me.LockButton.Location = New System.Drawing.Point(172, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = StringResources.Lookup(1276644096)
        Me.LockButton.NaoDestacarBloqueado = False
        Me.LockButton.TabIndex = 67
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(559, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.Lookup(1276820242)
        Me.CloseButton.TabIndex = 11
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(433, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.Lookup(1276820322)
        Me.SaveButton.TabIndex = 9
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(370, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.Lookup(1276820338)
        Me.NewButton.TabIndex = 8
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(496, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.Lookup(1276820348)
        Me.DeleteButton.TabIndex = 10
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.Lookup(1276820301)
        Me.FirstButton.TabIndex = 0
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.Lookup(1276819622)
        Me.PreviousButton.TabIndex = 1
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.Lookup(1276819643)
        Me.NextButton.TabIndex = 2
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.Lookup(1276819596)
        Me.LastButton.TabIndex = 3
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.Lookup(1276819681)
        Me.PrintButton.TabIndex = 4
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Enabled = False
        Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = StringResources.Lookup(1276819703)
        Me.PrintPreviewButton.TabIndex = 5
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(199, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.Lookup(1276819657)
        Me.StatusFlag.TabIndex = 27
        Me.StatusFlag.TabStop = False
        '
        'NotesLabel
        '
        Me.NotesLabel.AutoSize = True
        Me.NotesLabel.Location = New System.Drawing.Point(5, 165)
        Me.NotesLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NotesLabel.Name = StringResources.Lookup(1276819473)
        Me.NotesLabel.Size = New System.Drawing.Size(139, 13)
        Me.NotesLabel.TabIndex = 10
        Me.NotesLabel.Text = StringResources.Lookup(1277005024)
        Me.NotesLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DescriptionBox
        '
        Me.DescriptionBox.Location = New System.Drawing.Point(219, 10)
        Me.DescriptionBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DescriptionBox.MaxLength = 80
        Me.DescriptionBox.Name = StringResources.Lookup(1276823226)
        Me.DescriptionBox.ReadOnly = True
        Me.DescriptionBox.Size = New System.Drawing.Size(400, 20)
        Me.DescriptionBox.TabIndex = 3
        Me.DescriptionBox.TabStop = False
        '
        'LookupButton
        '
        Me.LookupButton.Location = New System.Drawing.Point(197, 9)
        Me.LookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.LookupButton.Name = StringResources.Lookup(1276823203)
        Me.LookupButton.TabIndex = 2
        Me.LookupButton.TabStop = False
        '
        'CodeBox
        '
        Me.CodeBox.CaracterEspecialPermitir = String.Empty
        Me.CodeBox.Location = New System.Drawing.Point(114, 10)
        Me.CodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeBox.MaxLength = 10
        Me.CodeBox.Name = StringResources.Lookup(1276819789)
        Me.CodeBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeBox.TabIndex = 1
        Me.CodeBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'LookupLink
        '
        Me.LookupLink.AutoSize = True
        Me.LookupLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LookupLink.Location = New System.Drawing.Point(73, 13)
        Me.LookupLink.Margin = New System.Windows.Forms.Padding(0)
        Me.LookupLink.Name = StringResources.Lookup(1276823151)
        Me.LookupLink.Size = New System.Drawing.Size(39, 13)
        Me.LookupLink.TabIndex = 0
        Me.LookupLink.Text = StringResources.Lookup(1276829666)
        Me.LookupLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'QuantityBox
        '
        Me.QuantityBox.CaracterEspecialPermitir = String.Empty
        Me.QuantityBox.Location = New System.Drawing.Point(114, 32)
        Me.QuantityBox.Margin = New System.Windows.Forms.Padding(1)
        Me.QuantityBox.MaxLength = 10
        Me.QuantityBox.Name = StringResources.Lookup(1277004992)
        Me.QuantityBox.Size = New System.Drawing.Size(82, 20)
        Me.QuantityBox.TabIndex = 5
        Me.QuantityBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'QuantityLabel
        '
        Me.QuantityLabel.AutoSize = True
        Me.QuantityLabel.Location = New System.Drawing.Point(24, 35)
        Me.QuantityLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.QuantityLabel.Name = StringResources.Lookup(1277005013)
        Me.QuantityLabel.Size = New System.Drawing.Size(88, 13)
        Me.QuantityLabel.TabIndex = 4
        Me.QuantityLabel.Text = StringResources.Lookup(1276909779)
        Me.QuantityLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DetailsBox
        '
        Me.DetailsBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DetailsBox.Location = New System.Drawing.Point(64, 16)
        Me.DetailsBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DetailsBox.MaxLength = 0
        Me.DetailsBox.Multiline = True
        Me.DetailsBox.Name = StringResources.Lookup(1277004846)
        Me.DetailsBox.ReadOnly = True
        Me.DetailsBox.Size = New System.Drawing.Size(343, 87)
        Me.DetailsBox.TabIndex = 0
        '
        'DetailsGroup
        '
        Me.DetailsGroup.Controls.Add(Me.StatusPicture)
        Me.DetailsGroup.Controls.Add(Me.DetailsBox)
        Me.DetailsGroup.Location = New System.Drawing.Point(12, 55)
        Me.DetailsGroup.Name = StringResources.Lookup(1277004861)
        Me.DetailsGroup.Padding = New System.Windows.Forms.Padding(64, 3, 3, 3)
        Me.DetailsGroup.Size = New System.Drawing.Size(607, 106)
        Me.DetailsGroup.TabIndex = 8
        Me.DetailsGroup.TabStop = False
        Me.DetailsGroup.Text = StringResources.Lookup(1277004815)
        '
        'StatusPicture
        '
        Me.StatusPicture.Location = New System.Drawing.Point(10, 19)
        Me.StatusPicture.Name = StringResources.Lookup(1277004906)
        Me.StatusPicture.Size = New System.Drawing.Size(50, 37)
        Me.StatusPicture.TabIndex = 77
        Me.StatusPicture.TabStop = False
        '
        'RecordEditForm18
        '
        Me.ClientSize = New System.Drawing.Size(624, 441)
        Me.Controls.Add(Me.NotesLabel)
        Me.Controls.Add(Me.CharsGroup)
        Me.Controls.Add(Me.NotesBox)
        Me.Controls.Add(Me.HintLabel)
        Me.Controls.Add(Me.QuantityBox)
        Me.Controls.Add(Me.QuantityLabel)
        Me.Controls.Add(Me.DescriptionBox)
        Me.Controls.Add(Me.LookupButton)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.LookupLink)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.ActionsGroup)
        Me.Controls.Add(Me.DetailsGroup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.Lookup(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.Lookup(1277004916)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.Lookup(1277004891)
        Me.CharsGroup.ResumeLayout(False)
        Me.CharsGroup.PerformLayout()
        Me.ActionsGroup.ResumeLayout(False)
        Me.ActionsGroup.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DetailsGroup.ResumeLayout(False)
        Me.DetailsGroup.PerformLayout()
        CType(Me.StatusPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
