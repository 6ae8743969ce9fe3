Imports NORRARA

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class SqlScriptForm
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal manualmenteChamado As Boolean)
        If manualmenteChamado AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(manualmenteChamado)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ' Dica: o procedimento abaixo é exigido pelo Windows Form Designer
    ' Ele pode ser modificado usando o Windows Form Designer.  
    ' Não o modifique usando o editor de códigos.
    Public HelpToolTip As ToolTip
    Friend WithEvents ScriptBox As RichTextBox
    Friend WithEvents PrintModeCombo As ComboBox
    Friend WithEvents FindNextButton As Button
    Friend WithEvents FindButton As Button
    Friend WithEvents CloseButton As Visual.ButtonFechar
    Friend WithEvents ClearButton As Button
    Friend WithEvents RunButton As Button
    Friend WithEvents OpenButton As Button
    Friend WithEvents SaveButton As Button
    Friend WithEvents StatusLabel As Label
    Friend WithEvents ButtonPanel As GroupBox
    Friend WithEvents InstructionLabel As Global.System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SqlScriptForm))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.FindNextButton = New System.Windows.Forms.Button()
        Me.ClearButton = New System.Windows.Forms.Button()
        Me.RunButton = New System.Windows.Forms.Button()
        Me.OpenButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.FindButton = New System.Windows.Forms.Button()
        Me.ScriptBox = New System.Windows.Forms.RichTextBox()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.PrintModeCombo = New System.Windows.Forms.ComboBox()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.InstructionLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'BT_ActualizarBut
        '
        Me.FindNextButton.AutoSize = True
        Me.FindNextButton.Location = New System.Drawing.Point(137, 12)
        Me.FindNextButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.FindNextButton.Name = "BT_ActualizarBut"
        Me.FindNextButton.Size = New System.Drawing.Size(60, 24)
        Me.FindNextButton.TabIndex = 3
        Me.FindNextButton.Text = "Procurar"
        Me.HelpToolTip.SetToolTip(Me.FindNextButton, "Procura Uma Palavra no Documento")
        '
        'BT_AjudaBut
        '
        Me.ClearButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClearButton.AutoSize = True
        Me.ClearButton.Location = New System.Drawing.Point(428, 12)
        Me.ClearButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ClearButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ClearButton.Name = "BT_Ajuda"
        Me.ClearButton.Size = New System.Drawing.Size(61, 24)
        Me.ClearButton.TabIndex = 6
        Me.ClearButton.Text = "Limpar"
        Me.HelpToolTip.SetToolTip(Me.ClearButton, "Limpa o Documento")
        '
        'BT_ImprimirBut
        '
        Me.RunButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RunButton.AutoSize = True
        Me.RunButton.Location = New System.Drawing.Point(492, 12)
        Me.RunButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.RunButton.Name = "BT_Imprimir"
        Me.RunButton.Size = New System.Drawing.Size(67, 24)
        Me.RunButton.TabIndex = 7
        Me.RunButton.Text = "Imprimir"
        Me.HelpToolTip.SetToolTip(Me.RunButton, "Imprime o Documento")
        '
        'BT_AbrirBut
        '
        Me.OpenButton.Location = New System.Drawing.Point(6, 12)
        Me.OpenButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.OpenButton.Name = "BT_Abrir"
        Me.OpenButton.Size = New System.Drawing.Size(24, 24)
        Me.OpenButton.TabIndex = 0
        Me.HelpToolTip.SetToolTip(Me.OpenButton, "Abrir Um Documento")
        '
        'BT_SalvarBut
        '
        Me.SaveButton.Location = New System.Drawing.Point(33, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.Name = "BT_Salvar"
        Me.SaveButton.Size = New System.Drawing.Size(24, 24)
        Me.SaveButton.TabIndex = 1
        Me.HelpToolTip.SetToolTip(Me.SaveButton, "Salvar")
        '
        'BT_AcharProximoBut
        '
        Me.FindButton.AutoSize = True
        Me.FindButton.Location = New System.Drawing.Point(66, 12)
        Me.FindButton.Margin = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.FindButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.FindButton.Name = "BT_AcharProximo"
        Me.FindButton.Size = New System.Drawing.Size(68, 24)
        Me.FindButton.TabIndex = 2
        Me.FindButton.Text = "Procurar +"
        '
        'RE_Texto
        '
        Me.ScriptBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ScriptBox.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScriptBox.Location = New System.Drawing.Point(12, 67)
        Me.ScriptBox.Name = "RE_Texto"
        Me.ScriptBox.Size = New System.Drawing.Size(603, 327)
        Me.ScriptBox.TabIndex = 1
        Me.ScriptBox.Text = String.Empty
        '
        'GB_Toolbar
        '
        Me.ButtonPanel.Controls.Add(Me.PrintModeCombo)
        Me.ButtonPanel.Controls.Add(Me.FindNextButton)
        Me.ButtonPanel.Controls.Add(Me.FindButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Controls.Add(Me.ClearButton)
        Me.ButtonPanel.Controls.Add(Me.RunButton)
        Me.ButtonPanel.Controls.Add(Me.OpenButton)
        Me.ButtonPanel.Controls.Add(Me.SaveButton)
        Me.ButtonPanel.Controls.Add(Me.StatusLabel)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 400)
        Me.ButtonPanel.Name = "GB_Toolbar"
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(627, 42)
        Me.ButtonPanel.TabIndex = 2
        Me.ButtonPanel.TabStop = False
        '
        'CB_TipoLetra
        '
        Me.PrintModeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PrintModeCombo.Location = New System.Drawing.Point(283, 14)
        Me.PrintModeCombo.Name = "CB_TipoLetra"
        Me.PrintModeCombo.Size = New System.Drawing.Size(142, 21)
        Me.PrintModeCombo.TabIndex = 5
        '
        'BT_FecharBut
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(562, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "BT_Fechar"
        Me.CloseButton.TabIndex = 8
        '
        'LA_Letra
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Location = New System.Drawing.Point(200, 18)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = "LA_Letra"
        Me.StatusLabel.Size = New System.Drawing.Size(80, 13)
        Me.StatusLabel.TabIndex = 4
        Me.StatusLabel.Text = "Modo Gráfico:"
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LA_NomeDos1
        '
        Me.InstructionLabel.Location = New System.Drawing.Point(9, 9)
        Me.InstructionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.InstructionLabel.Name = "LA_NomeDos1"
        Me.InstructionLabel.Size = New System.Drawing.Size(609, 55)
        Me.InstructionLabel.TabIndex = 0
        Me.InstructionLabel.Text = resources.GetString("LA_NomeDos1.Text")
        '
        'SqlScriptForm
        '
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(627, 442)
        Me.Controls.Add(Me.ScriptBox)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.InstructionLabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(643, 481)
        Me.Name = "SqlScriptForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Processador de Texto"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
