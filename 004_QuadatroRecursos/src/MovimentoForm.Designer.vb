Imports NORRARA.Geral
Imports NORRARA.Visual

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class MovimentoForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MovimentoForm))
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.GetContaCodigo = New NORRARA.Visual.TextBox()
        Me.GetContaPesquisa = New NORRARA.Visual.ButtonPesqRapida()
        Me.GetContaDescricao = New System.Windows.Forms.TextBox()
        Me.GetFornecedorCodigo = New NORRARA.Visual.TextBox()
        Me.GetFornecedorPesquisa = New NORRARA.Visual.ButtonPesqRapida()
        Me.GetFornecedorDescricao = New System.Windows.Forms.TextBox()
        Me.GetDocumentoPesquisa = New NORRARA.Visual.ButtonPesqRapida()
        Me.GetDocumentoCodigo = New NORRARA.Visual.TextBox()
        Me.GetMovimentoDescricao = New System.Windows.Forms.TextBox()
        Me.GetMovimentoPesquisa = New NORRARA.Visual.ButtonPesqRapida()
        Me.GetMovimentoCodigo = New NORRARA.Visual.TextBox()
        Me.GetObservacao = New System.Windows.Forms.TextBox()
        Me.GetBotoesPanel = New System.Windows.Forms.GroupBox()
        Me.GetFecharButton = New NORRARA.Visual.ButtonFechar()
        Me.GetGravarButton = New NORRARA.Visual.ButtonGravar()
        Me.GetNovoButton = New NORRARA.Visual.ButtonNovo()
        Me.GetExcluirButton = New NORRARA.Visual.ButtonExcluir()
        Me.GetPrimeiroButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.GetAnteriorButton = New NORRARA.Visual.ButtonAnterior()
        Me.GetProximoButton = New NORRARA.Visual.ButtonProximo()
        Me.GetUltimoButton = New NORRARA.Visual.ButtonUltimo()
        Me.GetImprimirButton = New NORRARA.Visual.ButtonImprimir()
        Me.GetVisImpressaoButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.GetBloquearButton = New NORRARA.Visual.ButtonBloquear()
        Me.GetStatusFlag = New NORRARA.Visual.InfoFlag()
        Me.GetResumoLabel = New System.Windows.Forms.Label()
        Me.GetResumoTotalLabel = New System.Windows.Forms.Label()
        Me.GetContaLink = New NORRARA.Visual.LinkLabel()
        Me.GetFornecedorLabel = New System.Windows.Forms.Label()
        Me.GetDocumentoLink = New NORRARA.Visual.LinkLabel()
        Me.GetMovimentoLink = New NORRARA.Visual.LinkLabel()
        Me.GetObservacaoLabel = New System.Windows.Forms.Label()
        Me.GetBotoesPanel.SuspendLayout()
        CType(Me.GetStatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GetContaCodigo
        '
        Me.GetContaCodigo.CaracterEspecialPermitir = ""
        Me.GetContaCodigo.Location = New System.Drawing.Point(123, 33)
        Me.GetContaCodigo.MaxLength = 6
        Me.GetContaCodigo.Name = StringResources.GetCachedString(1276629863)
        Me.GetContaCodigo.Size = New System.Drawing.Size(58, 20)
        Me.GetContaCodigo.TabIndex = 3
        Me.GetContaCodigo.TipoDados = NORRARA.Visual.TiposDados.Texto
        '
        'GetContaPesquisa
        '
        Me.GetContaPesquisa.Location = New System.Drawing.Point(183, 33)
        Me.GetContaPesquisa.Margin = New System.Windows.Forms.Padding(0)
        Me.GetContaPesquisa.Name = StringResources.GetCachedString(1276629877)
        Me.GetContaPesquisa.TabIndex = 4
        Me.GetContaPesquisa.TabStop = False
        '
        'GetContaDescricao
        '
        Me.GetContaDescricao.Location = New System.Drawing.Point(204, 33)
        Me.GetContaDescricao.MaxLength = 0
        Me.GetContaDescricao.Name = StringResources.GetCachedString(1276629839)
        Me.GetContaDescricao.ReadOnly = True
        Me.GetContaDescricao.Size = New System.Drawing.Size(409, 20)
        Me.GetContaDescricao.TabIndex = 5
        Me.GetContaDescricao.TabStop = False
        '
        'GetFornecedorCodigo
        '
        Me.GetFornecedorCodigo.CaracterEspecialPermitir = ""
        Me.GetFornecedorCodigo.Location = New System.Drawing.Point(123, 75)
        Me.GetFornecedorCodigo.MaxLength = 10
        Me.GetFornecedorCodigo.Name = StringResources.GetCachedString(1276499704)
        Me.GetFornecedorCodigo.Size = New System.Drawing.Size(82, 20)
        Me.GetFornecedorCodigo.TabIndex = 9
        Me.GetFornecedorCodigo.TipoDados = NORRARA.Visual.TiposDados.Texto
        '
        'GetFornecedorPesquisa
        '
        Me.GetFornecedorPesquisa.Location = New System.Drawing.Point(207, 75)
        Me.GetFornecedorPesquisa.Margin = New System.Windows.Forms.Padding(0)
        Me.GetFornecedorPesquisa.Name = StringResources.GetCachedString(1276629153)
        Me.GetFornecedorPesquisa.TabIndex = 10
        Me.GetFornecedorPesquisa.TabStop = False
        '
        'GetFornecedorDescricao
        '
        Me.GetFornecedorDescricao.Location = New System.Drawing.Point(252, 54)
        Me.GetFornecedorDescricao.MaxLength = 0
        Me.GetFornecedorDescricao.Name = StringResources.GetCachedString(1276953739)
        Me.GetFornecedorDescricao.ReadOnly = True
        Me.GetFornecedorDescricao.Size = New System.Drawing.Size(361, 20)
        Me.GetFornecedorDescricao.TabIndex = 8
        Me.GetFornecedorDescricao.TabStop = False
        '
        'GetDocumentoPesquisa
        '
        Me.GetDocumentoPesquisa.Location = New System.Drawing.Point(231, 54)
        Me.GetDocumentoPesquisa.Margin = New System.Windows.Forms.Padding(0)
        Me.GetDocumentoPesquisa.Name = StringResources.GetCachedString(1276953756)
        Me.GetDocumentoPesquisa.TabIndex = 7
        Me.GetDocumentoPesquisa.TabStop = False
        '
        'GetDocumentoCodigo
        '
        Me.GetDocumentoCodigo.CaracterEspecialPermitir = ""
        Me.GetDocumentoCodigo.Location = New System.Drawing.Point(123, 54)
        Me.GetDocumentoCodigo.MaxLength = 13
        Me.GetDocumentoCodigo.Name = StringResources.GetCachedString(1276953846)
        Me.GetDocumentoCodigo.Size = New System.Drawing.Size(106, 20)
        Me.GetDocumentoCodigo.TabIndex = 6
        Me.GetDocumentoCodigo.TipoDados = NORRARA.Visual.TiposDados.Texto
        '
        'GetMovimentoDescricao
        '
        Me.GetMovimentoDescricao.Location = New System.Drawing.Point(204, 12)
        Me.GetMovimentoDescricao.MaxLength = 0
        Me.GetMovimentoDescricao.Name = StringResources.GetCachedString(1276629122)
        Me.GetMovimentoDescricao.ReadOnly = True
        Me.GetMovimentoDescricao.Size = New System.Drawing.Size(409, 20)
        Me.GetMovimentoDescricao.TabIndex = 2
        Me.GetMovimentoDescricao.TabStop = False
        '
        'GetMovimentoPesquisa
        '
        Me.GetMovimentoPesquisa.Location = New System.Drawing.Point(183, 12)
        Me.GetMovimentoPesquisa.Margin = New System.Windows.Forms.Padding(0)
        Me.GetMovimentoPesquisa.Name = StringResources.GetCachedString(1276629140)
        Me.GetMovimentoPesquisa.TabIndex = 1
        Me.GetMovimentoPesquisa.TabStop = False
        '
        'GetMovimentoCodigo
        '
        Me.GetMovimentoCodigo.CaracterEspecialPermitir = ""
        Me.GetMovimentoCodigo.Location = New System.Drawing.Point(123, 12)
        Me.GetMovimentoCodigo.MaxLength = 6
        Me.GetMovimentoCodigo.Name = StringResources.GetCachedString(1276629230)
        Me.GetMovimentoCodigo.Size = New System.Drawing.Size(58, 20)
        Me.GetMovimentoCodigo.TabIndex = 0
        Me.GetMovimentoCodigo.TipoDados = NORRARA.Visual.TiposDados.Texto
        '
        'GetObservacao
        '
        Me.GetObservacao.Location = New System.Drawing.Point(123, 126)
        Me.GetObservacao.MaxLength = 0
        Me.GetObservacao.Multiline = True
        Me.GetObservacao.Name = StringResources.GetCachedString(1276820269)
        Me.GetObservacao.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GetObservacao.Size = New System.Drawing.Size(490, 100)
        Me.GetObservacao.TabIndex = 13
        '
        'GetBotoesPanel
        '
        Me.GetBotoesPanel.Controls.Add(Me.GetFecharButton)
        Me.GetBotoesPanel.Controls.Add(Me.GetGravarButton)
        Me.GetBotoesPanel.Controls.Add(Me.GetNovoButton)
        Me.GetBotoesPanel.Controls.Add(Me.GetExcluirButton)
        Me.GetBotoesPanel.Controls.Add(Me.GetPrimeiroButton)
        Me.GetBotoesPanel.Controls.Add(Me.GetAnteriorButton)
        Me.GetBotoesPanel.Controls.Add(Me.GetProximoButton)
        Me.GetBotoesPanel.Controls.Add(Me.GetUltimoButton)
        Me.GetBotoesPanel.Controls.Add(Me.GetImprimirButton)
        Me.GetBotoesPanel.Controls.Add(Me.GetVisImpressaoButton)
        Me.GetBotoesPanel.Controls.Add(Me.GetBloquearButton)
        Me.GetBotoesPanel.Controls.Add(Me.GetStatusFlag)
        Me.GetBotoesPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GetBotoesPanel.Location = New System.Drawing.Point(0, 232)
        Me.GetBotoesPanel.Name = StringResources.GetCachedString(1276820286)
        Me.GetBotoesPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.GetBotoesPanel.Size = New System.Drawing.Size(616, 42)
        Me.GetBotoesPanel.TabIndex = 14
        Me.GetBotoesPanel.TabStop = False
        '
        'GetFecharButton
        '
        Me.GetFecharButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.GetFecharButton.Location = New System.Drawing.Point(551, 12)
        Me.GetFecharButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetFecharButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetFecharButton.Name = StringResources.GetCachedString(1276820242)
        Me.GetFecharButton.TabIndex = 25
        '
        'GetGravarButton
        '
        Me.GetGravarButton.Location = New System.Drawing.Point(425, 12)
        Me.GetGravarButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetGravarButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetGravarButton.Name = StringResources.GetCachedString(1276820322)
        Me.GetGravarButton.TabIndex = 23
        '
        'GetNovoButton
        '
        Me.GetNovoButton.Location = New System.Drawing.Point(362, 12)
        Me.GetNovoButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetNovoButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetNovoButton.Name = StringResources.GetCachedString(1276820338)
        Me.GetNovoButton.TabIndex = 22
        '
        'GetExcluirButton
        '
        Me.GetExcluirButton.Location = New System.Drawing.Point(488, 12)
        Me.GetExcluirButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetExcluirButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetExcluirButton.Name = StringResources.GetCachedString(1276820348)
        Me.GetExcluirButton.TabIndex = 24
        '
        'GetPrimeiroButton
        '
        Me.GetPrimeiroButton.Location = New System.Drawing.Point(6, 12)
        Me.GetPrimeiroButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.GetPrimeiroButton.Name = StringResources.GetCachedString(1276820301)
        Me.GetPrimeiroButton.TabIndex = 15
        '
        'GetAnteriorButton
        '
        Me.GetAnteriorButton.Location = New System.Drawing.Point(33, 12)
        Me.GetAnteriorButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.GetAnteriorButton.Name = StringResources.GetCachedString(1276819622)
        Me.GetAnteriorButton.TabIndex = 16
        '
        'GetProximoButton
        '
        Me.GetProximoButton.Location = New System.Drawing.Point(60, 12)
        Me.GetProximoButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.GetProximoButton.Name = StringResources.GetCachedString(1276819643)
        Me.GetProximoButton.TabIndex = 17
        '
        'GetUltimoButton
        '
        Me.GetUltimoButton.Location = New System.Drawing.Point(87, 12)
        Me.GetUltimoButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.GetUltimoButton.Name = StringResources.GetCachedString(1276819596)
        Me.GetUltimoButton.TabIndex = 18
        '
        'GetImprimirButton
        '
        Me.GetImprimirButton.Enabled = False
        Me.GetImprimirButton.Location = New System.Drawing.Point(117, 12)
        Me.GetImprimirButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.GetImprimirButton.Name = StringResources.GetCachedString(1276819681)
        Me.GetImprimirButton.TabIndex = 19
        '
        'GetVisImpressaoButton
        '
        Me.GetVisImpressaoButton.Enabled = False
        Me.GetVisImpressaoButton.Location = New System.Drawing.Point(144, 12)
        Me.GetVisImpressaoButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.GetVisImpressaoButton.Name = StringResources.GetCachedString(1276819703)
        Me.GetVisImpressaoButton.TabIndex = 20
        '
        'GetBloquearButton
        '
        Me.GetBloquearButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.GetBloquearButton.Location = New System.Drawing.Point(171, 12)
        Me.GetBloquearButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.GetBloquearButton.Name = StringResources.GetCachedString(1276644096)
        Me.GetBloquearButton.NaoDestacarBloqueado = False
        Me.GetBloquearButton.TabIndex = 21
        Me.GetBloquearButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GetStatusFlag
        '
        Me.GetStatusFlag.Disabled = False
        Me.GetStatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.GetStatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.GetStatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.GetStatusFlag.TabIndex = 26
        Me.GetStatusFlag.TabStop = False
        '
        'GetResumoLabel
        '
        Me.GetResumoLabel.Location = New System.Drawing.Point(255, 102)
        Me.GetResumoLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetResumoLabel.Name = StringResources.GetCachedString(1276499647)
        Me.GetResumoLabel.Size = New System.Drawing.Size(358, 19)
        Me.GetResumoLabel.TabIndex = 12
        Me.GetResumoLabel.Text = StringResources.GetCachedString(1276499623)
        '
        'GetResumoTotalLabel
        '
        Me.GetResumoTotalLabel.Location = New System.Drawing.Point(255, 78)
        Me.GetResumoTotalLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetResumoTotalLabel.Name = StringResources.GetCachedString(1276496204)
        Me.GetResumoTotalLabel.Size = New System.Drawing.Size(358, 19)
        Me.GetResumoTotalLabel.TabIndex = 11
        Me.GetResumoTotalLabel.Text = StringResources.GetCachedString(1276499623)
        '
        'GetContaLink
        '
        Me.GetContaLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.GetContaLink.Location = New System.Drawing.Point(3, 33)
        Me.GetContaLink.Margin = New System.Windows.Forms.Padding(0)
        Me.GetContaLink.Name = StringResources.GetCachedString(1276629244)
        Me.GetContaLink.Size = New System.Drawing.Size(115, 19)
        Me.GetContaLink.TabIndex = 30
        Me.GetContaLink.Text = StringResources.GetCachedString(1276922287)
        Me.GetContaLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetFornecedorLabel
        '
        Me.GetFornecedorLabel.AutoSize = True
        Me.GetFornecedorLabel.Location = New System.Drawing.Point(21, 75)
        Me.GetFornecedorLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetFornecedorLabel.Name = StringResources.GetCachedString(1276499557)
        Me.GetFornecedorLabel.Size = New System.Drawing.Size(100, 13)
        Me.GetFornecedorLabel.TabIndex = 29
        Me.GetFornecedorLabel.Text = StringResources.GetCachedString(1276629202)
        Me.GetFornecedorLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetDocumentoLink
        '
        Me.GetDocumentoLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.GetDocumentoLink.Location = New System.Drawing.Point(-21, 54)
        Me.GetDocumentoLink.Margin = New System.Windows.Forms.Padding(0)
        Me.GetDocumentoLink.Name = StringResources.GetCachedString(1276953644)
        Me.GetDocumentoLink.Size = New System.Drawing.Size(139, 19)
        Me.GetDocumentoLink.TabIndex = 28
        Me.GetDocumentoLink.Text = StringResources.GetCachedString(1276629035)
        Me.GetDocumentoLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetMovimentoLink
        '
        Me.GetMovimentoLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.GetMovimentoLink.Location = New System.Drawing.Point(3, 12)
        Me.GetMovimentoLink.Margin = New System.Windows.Forms.Padding(0)
        Me.GetMovimentoLink.Name = StringResources.GetCachedString(1276629051)
        Me.GetMovimentoLink.Size = New System.Drawing.Size(115, 19)
        Me.GetMovimentoLink.TabIndex = 27
        Me.GetMovimentoLink.Text = StringResources.GetCachedString(1276921980)
        Me.GetMovimentoLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetObservacaoLabel
        '
        Me.GetObservacaoLabel.Location = New System.Drawing.Point(36, 129)
        Me.GetObservacaoLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetObservacaoLabel.Name = StringResources.GetCachedString(1276819473)
        Me.GetObservacaoLabel.Size = New System.Drawing.Size(82, 19)
        Me.GetObservacaoLabel.TabIndex = 26
        Me.GetObservacaoLabel.Text = StringResources.GetCachedString(1276819562)
        Me.GetObservacaoLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MovimentoForm
        '
        Me.ClientSize = New System.Drawing.Size(616, 274)
        Me.Controls.Add(Me.GetContaCodigo)
        Me.Controls.Add(Me.GetContaPesquisa)
        Me.Controls.Add(Me.GetContaDescricao)
        Me.Controls.Add(Me.GetFornecedorCodigo)
        Me.Controls.Add(Me.GetFornecedorPesquisa)
        Me.Controls.Add(Me.GetFornecedorDescricao)
        Me.Controls.Add(Me.GetDocumentoPesquisa)
        Me.Controls.Add(Me.GetDocumentoCodigo)
        Me.Controls.Add(Me.GetMovimentoDescricao)
        Me.Controls.Add(Me.GetMovimentoPesquisa)
        Me.Controls.Add(Me.GetMovimentoCodigo)
        Me.Controls.Add(Me.GetObservacao)
        Me.Controls.Add(Me.GetBotoesPanel)
        Me.Controls.Add(Me.GetResumoLabel)
        Me.Controls.Add(Me.GetResumoTotalLabel)
        Me.Controls.Add(Me.GetContaLink)
        Me.Controls.Add(Me.GetFornecedorLabel)
        Me.Controls.Add(Me.GetDocumentoLink)
        Me.Controls.Add(Me.GetMovimentoLink)
        Me.Controls.Add(Me.GetObservacaoLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1276629001)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276629102)
        Me.GetBotoesPanel.ResumeLayout(False)
        Me.GetBotoesPanel.PerformLayout()
        CType(Me.GetStatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public HintToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents GetContaCodigo As NORRARA.Visual.TextBox
    Friend WithEvents GetContaPesquisa As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents GetContaDescricao As System.Windows.Forms.TextBox
    Friend WithEvents GetFornecedorCodigo As NORRARA.Visual.TextBox
    Friend WithEvents GetFornecedorPesquisa As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents GetFornecedorDescricao As System.Windows.Forms.TextBox
    Friend WithEvents GetDocumentoPesquisa As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents GetDocumentoCodigo As NORRARA.Visual.TextBox
    Friend WithEvents GetMovimentoDescricao As System.Windows.Forms.TextBox
    Friend WithEvents GetMovimentoPesquisa As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents GetMovimentoCodigo As NORRARA.Visual.TextBox
    Friend WithEvents GetObservacao As System.Windows.Forms.TextBox
    Friend WithEvents GetFecharButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents GetGravarButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents GetNovoButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents GetExcluirButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents GetPrimeiroButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents GetAnteriorButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents GetProximoButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents GetUltimoButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents GetImprimirButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents GetVisImpressaoButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents GetBloquearButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents GetStatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents GetBotoesPanel As System.Windows.Forms.GroupBox
    Friend WithEvents GetResumoLabel As System.Windows.Forms.Label
    Friend WithEvents GetResumoTotalLabel As System.Windows.Forms.Label
    Friend WithEvents GetContaLink As NORRARA.Visual.LinkLabel
    Friend WithEvents GetFornecedorLabel As System.Windows.Forms.Label
    Friend WithEvents GetDocumentoLink As NORRARA.Visual.LinkLabel
    Friend WithEvents GetMovimentoLink As NORRARA.Visual.LinkLabel
    Friend WithEvents GetObservacaoLabel As System.Windows.Forms.Label
End Class
