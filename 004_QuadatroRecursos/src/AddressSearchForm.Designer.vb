Partial Public NotInheritable Class AddressSearchForm
    Inherits System.Windows.Forms.Form

    Private _components As System.ComponentModel.IContainer
    Friend WithEvents ButtonBar As System.Windows.Forms.GroupBox
    Friend WithEvents ClearButton As System.Windows.Forms.Button
    '
    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Você pode modificá-lo usando o Windows Form Designer.  
    'Não o modifique com o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddressSearchForm))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolTipHints = New System.Windows.Forms.ToolTip(Me._components)
        Me.FinishButton = New System.Windows.Forms.Button
        Me.ClearButton = New System.Windows.Forms.Button
        Me.InfoButton = New System.Windows.Forms.Button
        Me.ButtonBar = New System.Windows.Forms.GroupBox
        Me.MessageLabel = New System.Windows.Forms.Label
        Me.CancelActionButton = New NORRARA.Visual.ButtonCancelar
        Me.ConfirmButton = New NORRARA.Visual.ButtonConfirma
        Me.ResultGrid = New NORRARA.Visual.FlexGrid
        Me.FieldEleven = New NORRARA.Visual.CampoVariavel
        Me.FieldTen = New NORRARA.Visual.CampoVariavel
        Me.FieldNine = New NORRARA.Visual.CampoVariavel
        Me.FieldEight = New NORRARA.Visual.CampoVariavel
        Me.FieldSeven = New NORRARA.Visual.CampoVariavel
        Me.FieldSix = New NORRARA.Visual.CampoVariavel
        Me.FieldFive = New NORRARA.Visual.CampoVariavel
        Me.FieldFour = New NORRARA.Visual.CampoVariavel
        Me.FieldThree = New NORRARA.Visual.CampoVariavel
        Me.FieldTwo = New NORRARA.Visual.CampoVariavel
        Me.FieldOne = New NORRARA.Visual.CampoVariavel
        Me.ActionPanel = New System.Windows.Forms.FlowLayoutPanel
        Me.ContentPanel = New System.Windows.Forms.Panel
        Me.FooterLabel = New System.Windows.Forms.Label
        Me.FooterPanel = New System.Windows.Forms.Panel
        Me.ButtonBar.SuspendLayout()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ActionPanel.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.FooterPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'FinishButton
        '
        Me.FinishButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FinishButton.Image = CType(resources.GetObject("btVoltar.Image"), System.Drawing.Image)
        Me.FinishButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.FinishButton.Location = New System.Drawing.Point(601, 9)
        Me.FinishButton.Name = "btVoltar"
        Me.FinishButton.Size = New System.Drawing.Size(75, 63)
        Me.FinishButton.TabIndex = 1
        Me.FinishButton.TabStop = False
        Me.FinishButton.Text = "Finalizar"
        Me.FinishButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTipHints.SetToolTip(Me.FinishButton, "Indica que já terminou a tarefa")
        '
        'ClearButton
        '
        Me.ClearButton.AutoSize = True
        Me.ClearButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClearButton.Location = New System.Drawing.Point(96, 12)
        Me.ClearButton.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.ClearButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ClearButton.Name = "btConsultar"
        Me.ClearButton.Size = New System.Drawing.Size(89, 24)
        Me.ClearButton.TabIndex = 1
        Me.ClearButton.Text = "Consultar"
        Me.ToolTipHints.SetToolTip(Me.ClearButton, "Consulta os dados e refresca a tela")
        '
        'InfoButton
        '
        Me.InfoButton.AutoSize = True
        Me.InfoButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.InfoButton.Location = New System.Drawing.Point(6, 12)
        Me.InfoButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.InfoButton.Name = "btAcao3"
        Me.InfoButton.Size = New System.Drawing.Size(87, 24)
        Me.InfoButton.TabIndex = 0
        Me.InfoButton.Text = "Mais ações"
        Me.ToolTipHints.SetToolTip(Me.InfoButton, "Permite a usuária executar funções avançadas, tais como: Tornar este registro In" & _
                "ativo")
        '
        'ButtonBar
        '
        Me.ButtonBar.Controls.Add(Me.ClearButton)
        Me.ButtonBar.Controls.Add(Me.InfoButton)
        Me.ButtonBar.Controls.Add(Me.MessageLabel)
        Me.ButtonBar.Controls.Add(Me.CancelActionButton)
        Me.ButtonBar.Controls.Add(Me.ConfirmButton)
        Me.ButtonBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonBar.Location = New System.Drawing.Point(0, 469)
        Me.ButtonBar.Name = "Panel1"
        Me.ButtonBar.Size = New System.Drawing.Size(684, 42)
        Me.ButtonBar.TabIndex = 2
        Me.ButtonBar.TabStop = False
        '
        'MessageLabel
        '
        Me.MessageLabel.AutoSize = True
        Me.MessageLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.MessageLabel.Location = New System.Drawing.Point(191, 18)
        Me.MessageLabel.Name = "Label1"
        Me.MessageLabel.Size = New System.Drawing.Size(240, 13)
        Me.MessageLabel.TabIndex = 2
        Me.MessageLabel.Text = "Clique aqui quando tiver terminado suas tarefas"
        '
        'CancelActionButton
        '
        Me.CancelActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelActionButton.Location = New System.Drawing.Point(618, 12)
        Me.CancelActionButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CancelActionButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CancelActionButton.Name = "ButtonCancelar1"
        Me.CancelActionButton.TabIndex = 4
        '
        'ConfirmButton
        '
        Me.ConfirmButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ConfirmButton.Location = New System.Drawing.Point(555, 12)
        Me.ConfirmButton.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.ConfirmButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ConfirmButton.Name = "ButtonConfirma1"
        Me.ConfirmButton.TabIndex = 3
        '
        'ResultGrid
        '
        Me.ResultGrid.AllowMoveRows = False
        Me.ResultGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResultGrid.Location = New System.Drawing.Point(3, 3)
        Me.ResultGrid.Name = "gradeCartoes"
        Me.ResultGrid.ReadOnly = True
        Me.ResultGrid.ShowLineNumbers = False
        Me.ResultGrid.Size = New System.Drawing.Size(678, 184)
        Me.ResultGrid.TabIndex = 0
        Me.ResultGrid.Visible = False
        '
        'FieldEleven
        '
        Me.FieldEleven.AutoSize = True
        Me.FieldEleven.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FieldEleven.DataFim = "30/12/9999"
        Me.FieldEleven.DataIni = "30/12/9999"
        Me.FieldEleven.Location = New System.Drawing.Point(0, 240)
        Me.FieldEleven.Margin = New System.Windows.Forms.Padding(0)
        Me.FieldEleven.Name = "CampoVariavel2"
        Me.FieldEleven.Size = New System.Drawing.Size(592, 21)
        Me.FieldEleven.TabIndex = 10
        Me.FieldEleven.Visible = False
        '
        'FieldTen
        '
        Me.FieldTen.AutoSize = True
        Me.FieldTen.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FieldTen.DataFim = "30/12/9999"
        Me.FieldTen.DataIni = "30/12/9999"
        Me.FieldTen.Location = New System.Drawing.Point(0, 216)
        Me.FieldTen.Margin = New System.Windows.Forms.Padding(0)
        Me.FieldTen.Name = "CampoVariavel1"
        Me.FieldTen.Size = New System.Drawing.Size(592, 21)
        Me.FieldTen.TabIndex = 9
        Me.FieldTen.Visible = False
        '
        'FieldNine
        '
        Me.FieldNine.AutoSize = True
        Me.FieldNine.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FieldNine.DataFim = "30/12/9999"
        Me.FieldNine.DataIni = "30/12/9999"
        Me.FieldNine.Location = New System.Drawing.Point(0, 192)
        Me.FieldNine.Margin = New System.Windows.Forms.Padding(0)
        Me.FieldNine.Name = "CampoVariavel11"
        Me.FieldNine.Size = New System.Drawing.Size(592, 21)
        Me.FieldNine.TabIndex = 8
        Me.FieldNine.Visible = False
        '
        'FieldEight
        '
        Me.FieldEight.AutoSize = True
        Me.FieldEight.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FieldEight.DataFim = "30/12/9999"
        Me.FieldEight.DataIni = "30/12/9999"
        Me.FieldEight.Location = New System.Drawing.Point(0, 168)
        Me.FieldEight.Margin = New System.Windows.Forms.Padding(0)
        Me.FieldEight.Name = "CampoVariavel10"
        Me.FieldEight.Size = New System.Drawing.Size(592, 21)
        Me.FieldEight.TabIndex = 7
        Me.FieldEight.Visible = False
        '
        'FieldSeven
        '
        Me.FieldSeven.AutoSize = True
        Me.FieldSeven.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FieldSeven.DataFim = "30/12/9999"
        Me.FieldSeven.DataIni = "30/12/9999"
        Me.FieldSeven.Location = New System.Drawing.Point(0, 144)
        Me.FieldSeven.Margin = New System.Windows.Forms.Padding(0)
        Me.FieldSeven.Name = "CampoVariavel9"
        Me.FieldSeven.Size = New System.Drawing.Size(592, 21)
        Me.FieldSeven.TabIndex = 6
        Me.FieldSeven.Visible = False
        '
        'FieldSix
        '
        Me.FieldSix.AutoSize = True
        Me.FieldSix.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FieldSix.DataFim = "30/12/9999"
        Me.FieldSix.DataIni = "30/12/9999"
        Me.FieldSix.Location = New System.Drawing.Point(0, 120)
        Me.FieldSix.Margin = New System.Windows.Forms.Padding(0)
        Me.FieldSix.Name = "CampoVariavel8"
        Me.FieldSix.Size = New System.Drawing.Size(592, 21)
        Me.FieldSix.TabIndex = 5
        Me.FieldSix.Visible = False
        '
        'FieldFive
        '
        Me.FieldFive.AutoSize = True
        Me.FieldFive.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FieldFive.DataFim = "30/12/9999"
        Me.FieldFive.DataIni = "30/12/9999"
        Me.FieldFive.Location = New System.Drawing.Point(0, 96)
        Me.FieldFive.Margin = New System.Windows.Forms.Padding(0)
        Me.FieldFive.Name = "CampoVariavel7"
        Me.FieldFive.Size = New System.Drawing.Size(592, 21)
        Me.FieldFive.TabIndex = 4
        Me.FieldFive.Visible = False
        '
        'FieldFour
        '
        Me.FieldFour.AutoSize = True
        Me.FieldFour.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FieldFour.DataFim = "30/12/9999"
        Me.FieldFour.DataIni = "30/12/9999"
        Me.FieldFour.Location = New System.Drawing.Point(0, 72)
        Me.FieldFour.Margin = New System.Windows.Forms.Padding(0)
        Me.FieldFour.Name = "CampoVariavel6"
        Me.FieldFour.Size = New System.Drawing.Size(592, 21)
        Me.FieldFour.TabIndex = 3
        Me.FieldFour.Visible = False
        '
        'FieldThree
        '
        Me.FieldThree.AutoSize = True
        Me.FieldThree.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FieldThree.DataFim = "30/12/9999"
        Me.FieldThree.DataIni = "30/12/9999"
        Me.FieldThree.Location = New System.Drawing.Point(0, 48)
        Me.FieldThree.Margin = New System.Windows.Forms.Padding(0)
        Me.FieldThree.Name = "CampoVariavel5"
        Me.FieldThree.Size = New System.Drawing.Size(592, 21)
        Me.FieldThree.TabIndex = 2
        Me.FieldThree.Visible = False
        '
        'FieldTwo
        '
        Me.FieldTwo.AutoSize = True
        Me.FieldTwo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FieldTwo.DataFim = "30/12/9999"
        Me.FieldTwo.DataIni = "30/12/9999"
        Me.FieldTwo.Location = New System.Drawing.Point(0, 24)
        Me.FieldTwo.Margin = New System.Windows.Forms.Padding(0)
        Me.FieldTwo.Name = "CampoVariavel4"
        Me.FieldTwo.Size = New System.Drawing.Size(592, 21)
        Me.FieldTwo.TabIndex = 1
        Me.FieldTwo.Visible = False
        '
        'FieldOne
        '
        Me.FieldOne.AutoSize = True
        Me.FieldOne.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FieldOne.DataFim = "30/12/9999"
        Me.FieldOne.DataIni = "30/12/9999"
        Me.FieldOne.Location = New System.Drawing.Point(0, 0)
        Me.FieldOne.Margin = New System.Windows.Forms.Padding(0)
        Me.FieldOne.Name = "CampoVariavel3"
        Me.FieldOne.Size = New System.Drawing.Size(592, 21)
        Me.FieldOne.TabIndex = 0
        Me.FieldOne.Visible = False
        '
        'ActionPanel
        '
        Me.ActionPanel.AutoSize = True
        Me.ActionPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ActionPanel.Controls.Add(Me.FieldOne)
        Me.ActionPanel.Controls.Add(Me.FieldTwo)
        Me.ActionPanel.Controls.Add(Me.FieldThree)
        Me.ActionPanel.Controls.Add(Me.FieldFour)
        Me.ActionPanel.Controls.Add(Me.FieldFive)
        Me.ActionPanel.Controls.Add(Me.FieldSix)
        Me.ActionPanel.Controls.Add(Me.FieldSeven)
        Me.ActionPanel.Controls.Add(Me.FieldEight)
        Me.ActionPanel.Controls.Add(Me.FieldNine)
        Me.ActionPanel.Controls.Add(Me.FieldTen)
        Me.ActionPanel.Controls.Add(Me.FieldEleven)
        Me.ActionPanel.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.ActionPanel.Location = New System.Drawing.Point(0, 9)
        Me.ActionPanel.Margin = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.ActionPanel.Name = "FlowLayoutPanel1"
        Me.ActionPanel.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.ActionPanel.Size = New System.Drawing.Size(592, 267)
        Me.ActionPanel.TabIndex = 0
        '
        'ContentPanel
        '
        Me.ContentPanel.Controls.Add(Me.FooterLabel)
        Me.ContentPanel.Controls.Add(Me.ResultGrid)
        Me.ContentPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContentPanel.Location = New System.Drawing.Point(0, 279)
        Me.ContentPanel.Name = "Panel2"
        Me.ContentPanel.Padding = New System.Windows.Forms.Padding(3)
        Me.ContentPanel.Size = New System.Drawing.Size(684, 190)
        Me.ContentPanel.TabIndex = 1
        '
        'FooterLabel
        '
        Me.FooterLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.FooterLabel.AutoSize = True
        Me.FooterLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FooterLabel.ForeColor = System.Drawing.Color.Gray
        Me.FooterLabel.Location = New System.Drawing.Point(87, 87)
        Me.FooterLabel.Name = "Label2"
        Me.FooterLabel.Size = New System.Drawing.Size(511, 24)
        Me.FooterLabel.TabIndex = 21
        Me.FooterLabel.Text = "Parabéns. Você não tem pendências de analise ou implemtação"
        Me.FooterLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.FooterLabel.Visible = False
        '
        'FooterPanel
        '
        Me.FooterPanel.AutoSize = True
        Me.FooterPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FooterPanel.Controls.Add(Me.FinishButton)
        Me.FooterPanel.Controls.Add(Me.ActionPanel)
        Me.FooterPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.FooterPanel.Location = New System.Drawing.Point(0, 0)
        Me.FooterPanel.Name = "Panel3"
        Me.FooterPanel.Size = New System.Drawing.Size(684, 279)
        Me.FooterPanel.TabIndex = 0
        '
        'AddressSearchForm
        '
        Me.AcceptButton = Me.FinishButton
        Me.CancelButton = Me.CancelActionButton
        Me.ClientSize = New System.Drawing.Size(684, 511)
        Me.Controls.Add(Me.ContentPanel)
        Me.Controls.Add(Me.FooterPanel)
        Me.Controls.Add(Me.ButtonBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(700, 480)
        Me.Name = "rg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cartões cartãos de folha de pagamento"
        Me.ButtonBar.ResumeLayout(False)
        Me.ButtonBar.PerformLayout()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ActionPanel.ResumeLayout(False)
        Me.ActionPanel.PerformLayout()
        Me.ContentPanel.ResumeLayout(False)
        Me.ContentPanel.PerformLayout()
        Me.FooterPanel.ResumeLayout(False)
        Me.FooterPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public ToolTipHints As System.Windows.Forms.ToolTip
End Class
