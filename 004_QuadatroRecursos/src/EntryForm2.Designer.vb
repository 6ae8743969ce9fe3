<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EntryForm2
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
  Public _toolTip As System.Windows.Forms.ToolTip

  Friend WithEvents DividerBox As System.Windows.Forms.GroupBox
  Friend WithEvents SearchButton As NORRARA.Visual.ButtonPesqRapida
  Friend WithEvents MonthBox As System.Windows.Forms.ComboBox
  Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
  Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
  Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
  Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
  Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
  Friend WithEvents PreviousButton As NORRARA.Visual.ButtonAnterior
  Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
  Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
  Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
  Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisImpressao
  Friend WithEvents LockButton As NORRARA.Visual.ButtonBloquear
  Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag

  Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
  Friend WithEvents NotesBox As System.Windows.Forms.TextBox
  Friend WithEvents YearBox As NORRARA.Visual.TextBox
  Friend WithEvents AmountBox As NORRARA.Visual.TextBox
  Friend WithEvents YearLabel As System.Windows.Forms.Label
  Friend WithEvents MonthLabel As System.Windows.Forms.Label
  Friend WithEvents NotesLabel As System.Windows.Forms.Label
  Friend WithEvents AmountLabel As System.Windows.Forms.Label

  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EntryForm2))
    Me._toolTip = New System.Windows.Forms.ToolTip(Me.components)
    Me.DividerBox = New System.Windows.Forms.GroupBox()
    Me.SearchButton = New NORRARA.Visual.ButtonPesqRapida()
    Me.MonthBox = New System.Windows.Forms.ComboBox()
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
    Me.PreviewButton = New NORRARA.Visual.ButtonVisImpressao()
    Me.LockButton = New NORRARA.Visual.ButtonBloquear()
    Me.StatusFlag = New NORRARA.Visual.InfoFlag()
    Me.NotesBox = New System.Windows.Forms.TextBox()
    Me.YearBox = New NORRARA.Visual.TextBox()
    Me.AmountBox = New NORRARA.Visual.TextBox()
    Me.YearLabel = New System.Windows.Forms.Label()
    Me.MonthLabel = New System.Windows.Forms.Label()
    Me.NotesLabel = New System.Windows.Forms.Label()
    Me.AmountLabel = New System.Windows.Forms.Label()
    Me.ButtonPanel.SuspendLayout()
    CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'DividerBox
    '
    Me.DividerBox.Location = New System.Drawing.Point(-15, 29)
    Me.DividerBox.Name = "DividerBox"
    Me.DividerBox.Padding = New System.Windows.Forms.Padding(0)
    Me.DividerBox.Size = New System.Drawing.Size(673, 10)
    Me.DividerBox.TabIndex = 21
    Me.DividerBox.TabStop = False
    '
    'SearchButton
    '
    Me.SearchButton.Location = New System.Drawing.Point(354, 12)
    Me.SearchButton.Margin = New System.Windows.Forms.Padding(0)
    Me.SearchButton.Name = "SearchButton"
    Me.SearchButton.TabIndex = 16
    Me.SearchButton.TabStop = False
    '
    'MonthBox
    '
    Me.MonthBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.MonthBox.Location = New System.Drawing.Point(213, 12)
    Me.MonthBox.Name = "MonthBox"
    Me.MonthBox.Size = New System.Drawing.Size(139, 21)
    Me.MonthBox.TabIndex = 1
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
    Me.ButtonPanel.Controls.Add(Me.PreviewButton)
    Me.ButtonPanel.Controls.Add(Me.LockButton)
    Me.ButtonPanel.Controls.Add(Me.StatusFlag)
    Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.ButtonPanel.Location = New System.Drawing.Point(0, 154)
    Me.ButtonPanel.Name = "ButtonPanel"
    Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
    Me.ButtonPanel.Size = New System.Drawing.Size(615, 42)
    Me.ButtonPanel.TabIndex = 4
    Me.ButtonPanel.TabStop = False
    '
    'CloseButton
    '
    Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.CloseButton.Location = New System.Drawing.Point(549, 12)
    Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
    Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
    Me.CloseButton.Name = "CloseButton"
    Me.CloseButton.TabIndex = 15
    '
    'SaveButton
    '
    Me.SaveButton.Location = New System.Drawing.Point(423, 12)
    Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
    Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
    Me.SaveButton.Name = "SaveButton"
    Me.SaveButton.TabIndex = 13
    '
    'NewButton
    '
    Me.NewButton.Location = New System.Drawing.Point(360, 12)
    Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
    Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
    Me.NewButton.Name = "NewButton"
    Me.NewButton.TabIndex = 12
    '
    'DeleteButton
    '
    Me.DeleteButton.Location = New System.Drawing.Point(486, 12)
    Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
    Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
    Me.DeleteButton.Name = "DeleteButton"
    Me.DeleteButton.TabIndex = 14
    '
    'FirstButton
    '
    Me.FirstButton.Location = New System.Drawing.Point(6, 12)
    Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
    Me.FirstButton.Name = "FirstButton"
    Me.FirstButton.TabIndex = 5
    '
    'PreviousButton
    '
    Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
    Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
    Me.PreviousButton.Name = "PreviousButton"
    Me.PreviousButton.TabIndex = 6
    '
    'NextButton
    '
    Me.NextButton.Location = New System.Drawing.Point(60, 12)
    Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
    Me.NextButton.Name = "NextButton"
    Me.NextButton.TabIndex = 7
    '
    'LastButton
    '
    Me.LastButton.Location = New System.Drawing.Point(87, 12)
    Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
    Me.LastButton.Name = "LastButton"
    Me.LastButton.TabIndex = 8
    '
    'PrintButton
    '
    Me.PrintButton.Location = New System.Drawing.Point(117, 12)
    Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
    Me.PrintButton.Name = "PrintButton"
    Me.PrintButton.TabIndex = 9
    '
    'PreviewButton
    '
    Me.PreviewButton.Location = New System.Drawing.Point(144, 12)
    Me.PreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
    Me.PreviewButton.Name = "PreviewButton"
    Me.PreviewButton.TabIndex = 10
    '
    'LockButton
    '
    Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
    Me.LockButton.Location = New System.Drawing.Point(171, 12)
    Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
    Me.LockButton.Name = "LockButton"
    Me.LockButton.TabIndex = 11
    Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'StatusFlag
    '
    Me.StatusFlag.Disabled = False
    Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
    Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
    Me.StatusFlag.Name = "StatusFlag"
    Me.StatusFlag.TabIndex = 16
    Me.StatusFlag.TabStop = False
    '
    'NotesBox
    '
    Me.NotesBox.Location = New System.Drawing.Point(114, 63)
    Me.NotesBox.MaxLength = 0
    Me.NotesBox.Multiline = True
    Me.NotesBox.Name = "NotesBox"
    Me.NotesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.NotesBox.Size = New System.Drawing.Size(496, 85)
    Me.NotesBox.TabIndex = 3
    '
    'YearBox
    '
    Me.YearBox.Location = New System.Drawing.Point(114, 12)
    Me.YearBox.MaxLength = 4
    Me.YearBox.Name = "YearBox"
    Me.YearBox.Size = New System.Drawing.Size(40, 20)
    Me.YearBox.TabIndex = 0
    Me.YearBox.TipoDados = NORRARA.Visual.TiposDados.NumInteiro
    '
    'AmountBox
    '
    Me.AmountBox.Location = New System.Drawing.Point(114, 42)
    Me.AmountBox.MaxLength = 10
    Me.AmountBox.Name = "AmountBox"
    Me.AmountBox.Size = New System.Drawing.Size(82, 20)
    Me.AmountBox.TabIndex = 2
    Me.AmountBox.TipoDados = NORRARA.Visual.TiposDados.NumInteiro
    '
    'YearLabel
    '
    Me.YearLabel.Location = New System.Drawing.Point(72, 12)
    Me.YearLabel.Margin = New System.Windows.Forms.Padding(0)
    Me.YearLabel.Name = "YearLabel"
    Me.YearLabel.Size = New System.Drawing.Size(37, 19)
    Me.YearLabel.TabIndex = 20
    Me.YearLabel.Text = "Conta"
    Me.YearLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'MonthLabel
    '
    Me.MonthLabel.Location = New System.Drawing.Point(165, 12)
    Me.MonthLabel.Margin = New System.Windows.Forms.Padding(0)
    Me.MonthLabel.Name = "MonthLabel"
    Me.MonthLabel.Size = New System.Drawing.Size(43, 19)
    Me.MonthLabel.TabIndex = 19
    Me.MonthLabel.Text = StringResources.GetCachedString(1276933981)
    Me.MonthLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'NotesLabel
    '
    Me.NotesLabel.Location = New System.Drawing.Point(27, 63)
    Me.NotesLabel.Margin = New System.Windows.Forms.Padding(0)
    Me.NotesLabel.Name = "NotesLabel"
    Me.NotesLabel.Size = New System.Drawing.Size(82, 19)
    Me.NotesLabel.TabIndex = 18
    Me.NotesLabel.Text = StringResources.GetCachedString(1276819562)
    Me.NotesLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'AmountLabel
    '
    Me.AmountLabel.Location = New System.Drawing.Point(33, 42)
    Me.AmountLabel.Margin = New System.Windows.Forms.Padding(0)
    Me.AmountLabel.Name = "AmountLabel"
    Me.AmountLabel.Size = New System.Drawing.Size(76, 19)
    Me.AmountLabel.TabIndex = 17
    Me.AmountLabel.Text = StringResources.GetCachedString(1277096193)
    Me.AmountLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'EntryForm2
    '
    Me.ClientSize = New System.Drawing.Size(615, 196)
    Me.Controls.Add(Me.SearchButton)
    Me.Controls.Add(Me.MonthBox)
    Me.Controls.Add(Me.NotesBox)
    Me.Controls.Add(Me.YearBox)
    Me.Controls.Add(Me.AmountBox)
    Me.Controls.Add(Me.YearLabel)
    Me.Controls.Add(Me.MonthLabel)
    Me.Controls.Add(Me.NotesLabel)
    Me.Controls.Add(Me.AmountLabel)
    Me.Controls.Add(Me.ButtonPanel)
    Me.Controls.Add(Me.DividerBox)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
    Me.KeyPreview = True
    Me.Location = New System.Drawing.Point(3, 22)
    Me.MaximizeBox = False
    Me.Name = "EntryForm2"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = StringResources.GetCachedString(1277096307)
    Me.ButtonPanel.ResumeLayout(False)
    Me.ButtonPanel.PerformLayout()
    CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()
  End Sub
End Class
