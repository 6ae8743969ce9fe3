<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ApTxBReferencia = New System.Windows.Forms.TextBox
        Me.GbNav = New System.Windows.Forms.GroupBox
        Me.BtBFechar = New NORRARA.Visual.ButtonFechar
        Me.BtBGravar = New NORRARA.Visual.ButtonGravar
        Me.BtBNovo = New NORRARA.Visual.ButtonNovo
        Me.BtBExcluir = New NORRARA.Visual.ButtonExcluir
        Me.BtNPrimeiro = New NORRARA.Visual.ButtonPrimeiro
        Me.BtNAnterior = New NORRARA.Visual.ButtonAnterior
        Me.BtNProximo = New NORRARA.Visual.ButtonProximo
        Me.BtNUltimo = New NORRARA.Visual.ButtonUltimo
        Me.BtNImprimir = New NORRARA.Visual.ButtonImprimir
        Me.BtNImpPrevia = New NORRARA.Visual.ButtonVisImpressao
        Me.CXNBloquear = New NORRARA.Visual.ButtonBloquear
        Me.FInfo = New NORRARA.Visual.InfoFlag
        Me.BPQRapida = New NORRARA.Visual.ButtonPesqRapida
        Me.ApTxBTelefone = New System.Windows.Forms.TextBox
        Me.TexTBCodigo = New NORRARA.Visual.TextBox
        Me.ApLbReferencia = New System.Windows.Forms.Label
        Me.ApLbTelefone = New System.Windows.Forms.Label
        Me.TexLBCodigo = New System.Windows.Forms.Label
        Me.GbNav.SuspendLayout()
        CType(Me.FInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ApTxBReferencia
        '
        Me.ApTxBReferencia.Location = New System.Drawing.Point(117, 56)
        Me.ApTxBReferencia.Margin = New System.Windows.Forms.Padding(1)
        Me.ApTxBReferencia.MaxLength = 0
        Me.ApTxBReferencia.Multiline = True
        Me.ApTxBReferencia.Name = "ApTxBReferencia"
        Me.ApTxBReferencia.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ApTxBReferencia.Size = New System.Drawing.Size(488, 151)
        Me.ApTxBReferencia.TabIndex = 6
        '
        'GbNav
        '
        Me.GbNav.Controls.Add(Me.BtBFechar)
        Me.GbNav.Controls.Add(Me.BtBGravar)
        Me.GbNav.Controls.Add(Me.BtBNovo)
        Me.GbNav.Controls.Add(Me.BtBExcluir)
        Me.GbNav.Controls.Add(Me.BtNPrimeiro)
        Me.GbNav.Controls.Add(Me.BtNAnterior)
        Me.GbNav.Controls.Add(Me.BtNProximo)
        Me.GbNav.Controls.Add(Me.BtNUltimo)
        Me.GbNav.Controls.Add(Me.BtNImprimir)
        Me.GbNav.Controls.Add(Me.BtNImpPrevia)
        Me.GbNav.Controls.Add(Me.CXNBloquear)
        Me.GbNav.Controls.Add(Me.FInfo)
        Me.GbNav.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GbNav.Location = New System.Drawing.Point(0, 211)
        Me.GbNav.Name = "GbNav"
        Me.GbNav.Padding = New System.Windows.Forms.Padding(0)
        Me.GbNav.Size = New System.Drawing.Size(615, 42)
        Me.GbNav.TabIndex = 7
        Me.GbNav.TabStop = False
        '
        'BtBFechar
        '
        Me.BtBFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtBFechar.Location = New System.Drawing.Point(549, 12)
        Me.BtBFechar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BtBFechar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.BtBFechar.Name = "BtBFechar"
        Me.BtBFechar.TabIndex = 10
        '
        'BtBGravar
        '
        Me.BtBGravar.Location = New System.Drawing.Point(423, 12)
        Me.BtBGravar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BtBGravar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.BtBGravar.Name = "BtBGravar"
        Me.BtBGravar.TabIndex = 8
        '
        'BtBNovo
        '
        Me.BtBNovo.Location = New System.Drawing.Point(360, 12)
        Me.BtBNovo.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BtBNovo.MinimumSize = New System.Drawing.Size(60, 24)
        Me.BtBNovo.Name = "BtBNovo"
        Me.BtBNovo.TabIndex = 7
        '
        'BtBExcluir
        '
        Me.BtBExcluir.Location = New System.Drawing.Point(486, 12)
        Me.BtBExcluir.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BtBExcluir.MinimumSize = New System.Drawing.Size(60, 24)
        Me.BtBExcluir.Name = "BtBExcluir"
        Me.BtBExcluir.TabIndex = 9
        '
        'BtNPrimeiro
        '
        Me.BtNPrimeiro.Location = New System.Drawing.Point(6, 12)
        Me.BtNPrimeiro.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BtNPrimeiro.Name = "BtNPrimeiro"
        Me.BtNPrimeiro.TabIndex = 0
        '
        'BtNAnterior
        '
        Me.BtNAnterior.Location = New System.Drawing.Point(33, 12)
        Me.BtNAnterior.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BtNAnterior.Name = "BtNAnterior"
        Me.BtNAnterior.TabIndex = 1
        '
        'BtNProximo
        '
        Me.BtNProximo.Location = New System.Drawing.Point(60, 12)
        Me.BtNProximo.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BtNProximo.Name = "BtNProximo"
        Me.BtNProximo.TabIndex = 2
        '
        'BtNUltimo
        '
        Me.BtNUltimo.Location = New System.Drawing.Point(87, 12)
        Me.BtNUltimo.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BtNUltimo.Name = "BtNUltimo"
        Me.BtNUltimo.TabIndex = 3
        '
        'BtNImprimir
        '
        Me.BtNImprimir.Enabled = False
        Me.BtNImprimir.Location = New System.Drawing.Point(117, 12)
        Me.BtNImprimir.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BtNImprimir.Name = "BtNImprimir"
        Me.BtNImprimir.TabIndex = 4
        '
        'BtNImpPrevia
        '
        Me.BtNImpPrevia.Enabled = False
        Me.BtNImpPrevia.Location = New System.Drawing.Point(144, 12)
        Me.BtNImpPrevia.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BtNImpPrevia.Name = "BtNImpPrevia"
        Me.BtNImpPrevia.TabIndex = 5
        '
        'CXNBloquear
        '
        Me.CXNBloquear.Appearance = System.Windows.Forms.Appearance.Button
        Me.CXNBloquear.Location = New System.Drawing.Point(171, 12)
        Me.CXNBloquear.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.CXNBloquear.Name = "CXNBloquear"
        Me.CXNBloquear.NaoDestacarBloqueado = False
        Me.CXNBloquear.TabIndex = 6
        Me.CXNBloquear.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FInfo
        '
        Me.FInfo.Disabled = False
        Me.FInfo.Location = New System.Drawing.Point(198, 12)
        Me.FInfo.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FInfo.Name = "FInfo"
        Me.FInfo.TabIndex = 16
        Me.FInfo.TabStop = False
        '
        'BPQRapida
        '
        Me.BPQRapida.Location = New System.Drawing.Point(200, 11)
        Me.BPQRapida.Margin = New System.Windows.Forms.Padding(0)
        Me.BPQRapida.Name = "BPQRapida"
        Me.BPQRapida.TabIndex = 2
        Me.BPQRapida.TabStop = False
        '
        'ApTxBTelefone
        '
        Me.ApTxBTelefone.Location = New System.Drawing.Point(117, 34)
        Me.ApTxBTelefone.Margin = New System.Windows.Forms.Padding(1)
        Me.ApTxBTelefone.MaxLength = 40
        Me.ApTxBTelefone.Name = "ApTxBTelefone"
        Me.ApTxBTelefone.Size = New System.Drawing.Size(490, 20)
        Me.ApTxBTelefone.TabIndex = 4
        '
        'TexTBCodigo
        '
        Me.TexTBCodigo.CaracterEspecialPermitir = String.Empty
        Me.TexTBCodigo.Location = New System.Drawing.Point(117, 12)
        Me.TexTBCodigo.Margin = New System.Windows.Forms.Padding(1)
        Me.TexTBCodigo.MaxLength = 10
        Me.TexTBCodigo.Name = "TexTBCodigo"
        Me.TexTBCodigo.Size = New System.Drawing.Size(82, 20)
        Me.TexTBCodigo.TabIndex = 1
        Me.TexTBCodigo.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ApLbReferencia
        '
        Me.ApLbReferencia.AutoSize = True
        Me.ApLbReferencia.Location = New System.Drawing.Point(38, 59)
        Me.ApLbReferencia.Margin = New System.Windows.Forms.Padding(0)
        Me.ApLbReferencia.Name = "ApLbReferencia"
        Me.ApLbReferencia.Size = New System.Drawing.Size(76, 13)
        Me.ApLbReferencia.TabIndex = 5
        Me.ApLbReferencia.Text = "Referencia:"
        Me.ApLbReferencia.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ApLbTelefone
        '
        Me.ApLbTelefone.AutoSize = True
        Me.ApLbTelefone.Location = New System.Drawing.Point(59, 37)
        Me.ApLbTelefone.Margin = New System.Windows.Forms.Padding(0)
        Me.ApLbTelefone.Name = "ApLbTelefone"
        Me.ApLbTelefone.Size = New System.Drawing.Size(55, 13)
        Me.ApLbTelefone.TabIndex = 3
        Me.ApLbTelefone.Text = "Telefone:"
        Me.ApLbTelefone.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TexLBCodigo
        '
        Me.TexLBCodigo.AutoSize = True
        Me.TexLBCodigo.Location = New System.Drawing.Point(74, 15)
        Me.TexLBCodigo.Margin = New System.Windows.Forms.Padding(0)
        Me.TexLBCodigo.Name = "TexLBCodigo"
        Me.TexLBCodigo.Size = New System.Drawing.Size(40, 13)
        Me.TexLBCodigo.TabIndex = 0
        Me.TexLBCodigo.Text = "Codigo:"
        Me.TexLBCodigo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordForm
        '
        Me.ClientSize = New System.Drawing.Size(615, 253)
        Me.Controls.Add(Me.ApTxBReferencia)
        Me.Controls.Add(Me.GbNav)
        Me.Controls.Add(Me.BPQRapida)
        Me.Controls.Add(Me.ApTxBTelefone)
        Me.Controls.Add(Me.TexTBCodigo)
        Me.Controls.Add(Me.ApLbReferencia)
        Me.Controls.Add(Me.ApLbTelefone)
        Me.Controls.Add(Me.TexLBCodigo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("Vendedores.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = "Vendedor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Vendedores..."
        Me.GbNav.ResumeLayout(False)
        Me.GbNav.PerformLayout()
        CType(Me.FInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ApTxBReferencia As System.Windows.Forms.TextBox
    Friend WithEvents BtBFechar As NORRARA.Visual.ButtonFechar
    Friend WithEvents BtBGravar As NORRARA.Visual.ButtonGravar
    Friend WithEvents BtBNovo As NORRARA.Visual.ButtonNovo
    Friend WithEvents BtBExcluir As NORRARA.Visual.ButtonExcluir
    Friend WithEvents BtNPrimeiro As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents BtNAnterior As NORRARA.Visual.ButtonAnterior
    Friend WithEvents BtNProximo As NORRARA.Visual.ButtonProximo
    Friend WithEvents BtNUltimo As NORRARA.Visual.ButtonUltimo
    Friend WithEvents BtNImprimir As NORRARA.Visual.ButtonImprimir
    Friend WithEvents BtNImpPrevia As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents CXNBloquear As NORRARA.Visual.ButtonBloquear
    Friend WithEvents FInfo As NORRARA.Visual.InfoFlag
    Friend WithEvents GbNav As System.Windows.Forms.GroupBox
    Friend WithEvents BPQRapida As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ApTxBTelefone As System.Windows.Forms.TextBox
    Friend WithEvents TexTBCodigo As NORRARA.Visual.TextBox
    Friend WithEvents ApLbReferencia As System.Windows.Forms.Label
    Friend WithEvents ApLbTelefone As System.Windows.Forms.Label
    Friend WithEvents TexLBCodigo As System.Windows.Forms.Label
End Class
