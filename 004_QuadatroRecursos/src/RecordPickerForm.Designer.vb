<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class RecordPickerForm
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

  Public HelpTips As System.Windows.Forms.ToolTip
  Friend WithEvents cbFaturamentoAntecipado As NORRARA.Visual.CheckBox
  Friend WithEvents lbCondicoes As System.Windows.Forms.Label
  Friend WithEvents cmbCondicoes As System.Windows.Forms.ComboBox
  Friend WithEvents btSelecao As System.Windows.Forms.Button
  Friend WithEvents btFechar As NORRARA.Visual.ButtonFechar
  Friend WithEvents gbBox As System.Windows.Forms.GroupBox
  Friend WithEvents lbTipoFatura As System.Windows.Forms.Label
  Friend WithEvents lbQuantidade As System.Windows.Forms.Label
  Friend WithEvents lbLimite As System.Windows.Forms.Label
  Friend WithEvents nudLimiteFatura As System.Windows.Forms.NumericUpDown
  Friend WithEvents nudPeriodosAntecipado As System.Windows.Forms.NumericUpDown

  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordPickerForm))
    Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
    Me.lbQuantidade = New System.Windows.Forms.Label()
    Me.lbTipoFatura = New System.Windows.Forms.Label()
    Me.cbFaturamentoAntecipado = New NORRARA.Visual.CheckBox()
    Me.lbCondicoes = New System.Windows.Forms.Label()
    Me.cmbCondicoes = New System.Windows.Forms.ComboBox()
    Me.gbBox = New System.Windows.Forms.GroupBox()
    Me.btSelecao = New System.Windows.Forms.Button()
    Me.btFechar = New NORRARA.Visual.ButtonFechar()
    Me.lbLimite = New System.Windows.Forms.Label()
    Me.nudLimiteFatura = New System.Windows.Forms.NumericUpDown()
    Me.nudPeriodosAntecipado = New System.Windows.Forms.NumericUpDown()
    Me.gbBox.SuspendLayout()
    CType(Me.nudLimiteFatura, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.nudPeriodosAntecipado, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'lbQuantidade
    '
    Me.lbQuantidade.AutoSize = True
    Me.lbQuantidade.Location = New System.Drawing.Point(103, 152)
    Me.lbQuantidade.Margin = New System.Windows.Forms.Padding(0)
    Me.lbQuantidade.Name = "lbQuantidade"
    Me.lbQuantidade.Size = New System.Drawing.Size(178, 13)
    Me.lbQuantidade.TabIndex = 5
    Me.lbQuantidade.Text = "Quantidade de Períodos"
    Me.lbQuantidade.TextAlign = System.Drawing.ContentAlignment.TopRight
    Me.HelpTips.SetToolTip(Me.lbQuantidade, "Período que será adicionado nas condições próximas a determinada data")
    '
    'lbTipoFatura
    '
    Me.lbTipoFatura.AutoSize = True
    Me.lbTipoFatura.Location = New System.Drawing.Point(81, 130)
    Me.lbTipoFatura.Margin = New System.Windows.Forms.Padding(0)
    Me.lbTipoFatura.Name = "lbTipoFatura"
    Me.lbTipoFatura.Size = New System.Drawing.Size(200, 13)
    Me.lbTipoFatura.TabIndex = 3
    Me.lbTipoFatura.Text = "Tipo de Faturamento no Orçamento"
    Me.lbTipoFatura.TextAlign = System.Drawing.ContentAlignment.TopRight
    Me.HelpTips.SetToolTip(Me.lbTipoFatura, "Tipo de Doeficiamento Antencipado, Quinzenal ou Mensal")
    '
    'cbFaturamentoAntecipado
    '
    Me.cbFaturamentoAntecipado.AutoSize = True
    Me.cbFaturamentoAntecipado.Location = New System.Drawing.Point(54, 189)
    Me.cbFaturamentoAntecipado.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
    Me.cbFaturamentoAntecipado.Name = "cbFaturamentoAntecipado"
    Me.cbFaturamentoAntecipado.Size = New System.Drawing.Size(291, 17)
    Me.cbFaturamentoAntecipado.TabIndex = 7
    Me.cbFaturamentoAntecipado.Text = "Habilitar Faturamento por Seleção"
    '
    'lbCondicoes
    '
    Me.lbCondicoes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
          Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lbCondicoes.Location = New System.Drawing.Point(9, 9)
    Me.lbCondicoes.Margin = New System.Windows.Forms.Padding(0)
    Me.lbCondicoes.Name = "lbCondicoes"
    Me.lbCondicoes.Size = New System.Drawing.Size(380, 60)
    Me.lbCondicoes.TabIndex = 0
    Me.lbCondicoes.Text = resources.GetString("lbCondicoes.Text")
    '
    'cmbCondicoes
    '
    Me.cmbCondicoes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbCondicoes.Location = New System.Drawing.Point(17, 93)
    Me.cmbCondicoes.Margin = New System.Windows.Forms.Padding(3, 3, 3, 12)
    Me.cmbCondicoes.Name = "cmbCondicoes"
    Me.cmbCondicoes.Size = New System.Drawing.Size(367, 21)
    Me.cmbCondicoes.TabIndex = 2
    '
    'gbBox
    '
    Me.gbBox.Controls.Add(Me.btSelecao)
    Me.gbBox.Controls.Add(Me.btFechar)
    Me.gbBox.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.gbBox.Location = New System.Drawing.Point(0, 219)
    Me.gbBox.Name = "gbBox"
    Me.gbBox.Padding = New System.Windows.Forms.Padding(0)
    Me.gbBox.Size = New System.Drawing.Size(398, 42)
    Me.gbBox.TabIndex = 8
    Me.gbBox.TabStop = False
    '
    'btSelecao
    '
    Me.btSelecao.AutoSize = True
    Me.btSelecao.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.btSelecao.Location = New System.Drawing.Point(270, 12)
    Me.btSelecao.MinimumSize = New System.Drawing.Size(60, 24)
    Me.btSelecao.Name = "btSelecao"
    Me.btSelecao.Size = New System.Drawing.Size(60, 24)
    Me.btSelecao.TabIndex = 0
    Me.btSelecao.Text = "Seleção"
    '
    'btFechar
    '
    Me.btFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btFechar.Location = New System.Drawing.Point(333, 12)
    Me.btFechar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
    Me.btFechar.MinimumSize = New System.Drawing.Size(60, 24)
    Me.btFechar.Name = "btFechar"
    Me.btFechar.TabIndex = 1
    '
    'lbLimite
    '
    Me.lbLimite.AutoSize = True
    Me.lbLimite.Location = New System.Drawing.Point(14, 77)
    Me.lbLimite.Margin = New System.Windows.Forms.Padding(0)
    Me.lbLimite.Name = "lbLimite"
    Me.lbLimite.Size = New System.Drawing.Size(99, 13)
    Me.lbLimite.TabIndex = 1
    Me.lbLimite.Text = "Limite de Faturas"
    '
    'nudLimiteFatura
    '
    Me.nudLimiteFatura.Location = New System.Drawing.Point(284, 128)
    Me.nudLimiteFatura.Margin = New System.Windows.Forms.Padding(1)
    Me.nudLimiteFatura.Name = "nudLimiteFatura"
    Me.nudLimiteFatura.Size = New System.Drawing.Size(61, 20)
    Me.nudLimiteFatura.TabIndex = 4
    '
    'nudPeriodosAntecipado
    '
    Me.nudPeriodosAntecipado.Location = New System.Drawing.Point(284, 150)
    Me.nudPeriodosAntecipado.Margin = New System.Windows.Forms.Padding(1)
    Me.nudPeriodosAntecipado.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
    Me.nudPeriodosAntecipado.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
    Me.nudPeriodosAntecipado.Name = "nudPeriodosAntecipado"
    Me.nudPeriodosAntecipado.Size = New System.Drawing.Size(61, 20)
    Me.nudPeriodosAntecipado.TabIndex = 6
    Me.nudPeriodosAntecipado.Value = New Decimal(New Integer() {1, 0, 0, 0})
    '
    'RecordPickerForm
    '
    Me.AcceptButton = Me.btSelecao
    Me.CancelButton = Me.btFechar
    Me.ClientSize = New System.Drawing.Size(398, 261)
    Me.Controls.Add(Me.nudPeriodosAntecipado)
    Me.Controls.Add(Me.nudLimiteFatura)
    Me.Controls.Add(Me.lbCondicoes)
    Me.Controls.Add(Me.cbFaturamentoAntecipado)
    Me.Controls.Add(Me.cmbCondicoes)
    Me.Controls.Add(Me.lbQuantidade)
    Me.Controls.Add(Me.lbTipoFatura)
    Me.Controls.Add(Me.lbLimite)
    Me.Controls.Add(Me.gbBox)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.KeyPreview = True
    Me.Location = New System.Drawing.Point(3, 22)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "Fatura"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Faturamento do Orçamento"
    Me.gbBox.ResumeLayout(False)
    Me.gbBox.PerformLayout()
    CType(Me.nudLimiteFatura, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.nudPeriodosAntecipado, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

End Class
