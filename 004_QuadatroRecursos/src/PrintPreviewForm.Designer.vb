<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintPreviewForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrintPreviewForm))
        Me.MainToolStrip = New System.Windows.Forms.ToolStrip()
        Me.FirstButton = New System.Windows.Forms.ToolStripButton()
        Me.PreviousButton = New System.Windows.Forms.ToolStripButton()
        Me.NextButton = New System.Windows.Forms.ToolStripButton()
        Me.LastButton = New System.Windows.Forms.ToolStripButton()
        Me.NavSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintButton = New System.Windows.Forms.ToolStripButton()
        Me.OptionsDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.SendTextMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.SendImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenButton = New System.Windows.Forms.ToolStripButton()
        Me.ViewModeComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.StatusSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.PageLabel = New System.Windows.Forms.ToolStripLabel()
        Me.LineSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.CursorLabel = New System.Windows.Forms.ToolStripLabel()
        Me.TextViewer = New System.Windows.Forms.RichTextBox()
        Me.PreviewBrowser = New System.Windows.Forms.WebBrowser()
        Me.ContentPanel = New System.Windows.Forms.Panel()
        Me.MainToolStrip.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainToolStrip
        '
        Me.MainToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FirstButton, Me.PreviousButton, Me.NextButton, Me.LastButton, Me.NavSeparator, Me.PrintButton, Me.OptionsDropDownButton, Me.PrintSeparator, Me.OpenButton, Me.ViewModeComboBox, Me.StatusSeparator, Me.PageLabel, Me.LineSeparator, Me.CursorLabel})
        Me.MainToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.MainToolStrip.Name = "TS_Acoes"
        Me.MainToolStrip.Size = New System.Drawing.Size(784, 25)
        Me.MainToolStrip.TabIndex = 0
        Me.MainToolStrip.Text = "ToolStrip1"
        '
        'FirstButton
        '
        Me.FirstButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FirstButton.Image = CType(resources.GetObject("TSB_Primeira_Pagina.Image"), System.Drawing.Image)
        Me.FirstButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FirstButton.Name = "TSB_Primeira_Pagina"
        Me.FirstButton.Size = New System.Drawing.Size(23, 22)
        Me.FirstButton.ToolTipText = "Primeira página"
        '
        'PreviousButton
        '
        Me.PreviousButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PreviousButton.Image = CType(resources.GetObject("TSB_Pagina_Anterior.Image"), System.Drawing.Image)
        Me.PreviousButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviousButton.Name = "TSB_Pagina_Anterior"
        Me.PreviousButton.Size = New System.Drawing.Size(23, 22)
        Me.PreviousButton.ToolTipText = "Página anterior"
        '
        'NextButton
        '
        Me.NextButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NextButton.Image = CType(resources.GetObject("TSB_Proxima_Pagina.Image"), System.Drawing.Image)
        Me.NextButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NextButton.Name = "TSB_Proxima_Pagina"
        Me.NextButton.Size = New System.Drawing.Size(23, 22)
        Me.NextButton.ToolTipText = "Próxima página"
        '
        'LastButton
        '
        Me.LastButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.LastButton.Image = CType(resources.GetObject("TSB_Ultima_Pagina.Image"), System.Drawing.Image)
        Me.LastButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.LastButton.Name = "TSB_Ultima_Pagina"
        Me.LastButton.Size = New System.Drawing.Size(23, 22)
        Me.LastButton.ToolTipText = "Última página"
        '
        'NavSeparator
        '
        Me.NavSeparator.Name = "TSS_Separador1"
        Me.NavSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'PrintButton
        '
        Me.PrintButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintButton.Image = CType(resources.GetObject("TSB_Imprimir.Image"), System.Drawing.Image)
        Me.PrintButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintButton.Name = "TSB_Imprimir"
        Me.PrintButton.Size = New System.Drawing.Size(23, 22)
        Me.PrintButton.ToolTipText = "Imprimir"
        '
        'OptionsDropDownButton
        '
        Me.OptionsDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OptionsDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SendTextMenuItem, Me.MenuSeparator, Me.SendImageMenuItem})
        Me.OptionsDropDownButton.Image = CType(resources.GetObject("TSB_Opcoes_Captacao.Image"), System.Drawing.Image)
        Me.OptionsDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OptionsDropDownButton.Name = "TSB_Opcoes_Captacao"
        Me.OptionsDropDownButton.Size = New System.Drawing.Size(29, 22)
        Me.OptionsDropDownButton.ToolTipText = "Outras opções"
        '
        'SendTextMenuItem
        '
        Me.SendTextMenuItem.Name = "TSDBI_Gravar_HD"
        Me.SendTextMenuItem.Size = New System.Drawing.Size(396, 22)
        Me.SendTextMenuItem.Text = "Gravar arquivo em seu &computador"
        '
        'MenuSeparator
        '
        Me.MenuSeparator.Name = "TSS_Separador3"
        Me.MenuSeparator.Size = New System.Drawing.Size(393, 6)
        '
        'SendImageMenuItem
        '
        Me.SendImageMenuItem.Name = "TSDBI_Enviar_email"
        Me.SendImageMenuItem.Size = New System.Drawing.Size(396, 22)
        Me.SendImageMenuItem.Text = "Enviar esse arquivo por E-&mail"
        '
        'PrintSeparator
        '
        Me.PrintSeparator.Name = "TSS_Separador2"
        Me.PrintSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'OpenButton
        '
        Me.OpenButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenButton.Image = CType(resources.GetObject("TSB_Alterar_Zoom.Image"), System.Drawing.Image)
        Me.OpenButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenButton.Name = "TSB_Alterar_Zoom"
        Me.OpenButton.Size = New System.Drawing.Size(23, 22)
        Me.OpenButton.ToolTipText = "Alterar modo de exibição"
        '
        'ViewModeComboBox
        '
        Me.ViewModeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ViewModeComboBox.Name = "TSCB_Zoom"
        Me.ViewModeComboBox.Size = New System.Drawing.Size(220, 25)
        '
        'StatusSeparator
        '
        Me.StatusSeparator.Name = "TSS_Separador_Final"
        Me.StatusSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'PageLabel
        '
        Me.PageLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.PageLabel.Name = "TSL_Pagina"
        Me.PageLabel.Size = New System.Drawing.Size(83, 22)
        Me.PageLabel.Text = "{0} de {1}"
        '
        'LineSeparator
        '
        Me.LineSeparator.Name = "TSS_Separador_Final_C"
        Me.LineSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'CursorLabel
        '
        Me.CursorLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.CursorLabel.Name = "TSL_Coluna"
        Me.CursorLabel.Size = New System.Drawing.Size(103, 22)
        Me.CursorLabel.Text = "Linha {0}, Col. {1}"
        '
        'TextViewer
        '
        Me.TextViewer.BackColor = System.Drawing.Color.White
        Me.TextViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextViewer.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextViewer.HideSelection = False
        Me.TextViewer.Location = New System.Drawing.Point(3, 3)
        Me.TextViewer.Name = "RTB_TXT"
        Me.TextViewer.ReadOnly = True
        Me.TextViewer.Size = New System.Drawing.Size(778, 530)
        Me.TextViewer.TabIndex = 1
        Me.TextViewer.Text = String.Empty
        Me.TextViewer.Visible = False
        '
        'PreviewBrowser
        '
        Me.PreviewBrowser.AllowWebBrowserDrop = False
        Me.PreviewBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PreviewBrowser.IsWebBrowserContextMenuEnabled = False
        Me.PreviewBrowser.Location = New System.Drawing.Point(3, 3)
        Me.PreviewBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.PreviewBrowser.Name = "Browser"
        Me.PreviewBrowser.ScriptErrorsSuppressed = True
        Me.PreviewBrowser.Size = New System.Drawing.Size(778, 530)
        Me.PreviewBrowser.TabIndex = 2
        Me.PreviewBrowser.Visible = False
        Me.PreviewBrowser.WebBrowserShortcutsEnabled = False
        '
        'ContentPanel
        '
        Me.ContentPanel.Controls.Add(Me.TextViewer)
        Me.ContentPanel.Controls.Add(Me.PreviewBrowser)
        Me.ContentPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContentPanel.Location = New System.Drawing.Point(0, 25)
        Me.ContentPanel.Name = "pnl_Tipo"
        Me.ContentPanel.Padding = New System.Windows.Forms.Padding(3)
        Me.ContentPanel.Size = New System.Drawing.Size(784, 536)
        Me.ContentPanel.TabIndex = 3
        '
        'PrintPreviewForm
        '
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.ContentPanel)
        Me.Controls.Add(Me.MainToolStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(640, 480)
        Me.Name = "VisualizarImpressao"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainToolStrip.ResumeLayout(False)
        Me.MainToolStrip.PerformLayout()
        Me.ContentPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MainToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents FirstButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PreviousButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents NextButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents LastButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents NavSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OpenButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ViewModeComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents OptionsDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents SendTextMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SendImageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PageLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents LineSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CursorLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TextViewer As System.Windows.Forms.RichTextBox
    Friend WithEvents PreviewBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents ContentPanel As System.Windows.Forms.Panel
End Class
