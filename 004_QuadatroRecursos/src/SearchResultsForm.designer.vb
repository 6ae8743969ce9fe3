<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchResultsForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SearchResultsForm))
        Me.HelpTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Icons = New System.Windows.Forms.ImageList(Me.components)
        Me.SearchBox = New System.Windows.Forms.TextBox
        Me.BottomPanel = New System.Windows.Forms.GroupBox
        Me.ActionButton = New System.Windows.Forms.Button
        Me.SearchButton = New NORRARA.Visual.ButtonPesquisar
        Me.CloseButton = New NORRARA.Visual.ButtonFechar
        Me.HintLabel = New System.Windows.Forms.Label
        Me.CountLabel = New System.Windows.Forms.Label
        Me.ResultList = New NORRARA.Visual.ListView
        Me.BottomPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'Icons
        '
        Me.Icons.ImageStream = CType(resources.GetObject("imgListButtonPAI.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Icons.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Icons.Images.SetKeyName(0, String.Empty)
        '
        'SearchBox
        '
        Me.SearchBox.Location = New System.Drawing.Point(222, 9)
        Me.SearchBox.MaxLength = 0
        Me.SearchBox.Name = "SearchBox"
        Me.SearchBox.Size = New System.Drawing.Size(316, 20)
        Me.SearchBox.TabIndex = 0
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.ActionButton)
        Me.BottomPanel.Controls.Add(Me.SearchButton)
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomPanel.Location = New System.Drawing.Point(0, 379)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.BottomPanel.Size = New System.Drawing.Size(564, 42)
        Me.BottomPanel.TabIndex = 2
        Me.BottomPanel.TabStop = False
        '
        'ActionButton
        '
        Me.ActionButton.AutoSize = True
        Me.ActionButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ActionButton.Location = New System.Drawing.Point(6, 12)
        Me.ActionButton.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.ActionButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ActionButton.Name = "ActionButton"
        Me.ActionButton.Size = New System.Drawing.Size(62, 24)
        Me.ActionButton.TabIndex = 7
        Me.ActionButton.Text = "Config."
        '
        'SearchButton
        '
        Me.SearchButton.Location = New System.Drawing.Point(432, 12)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SearchButton.Name = "SearchButton"
        Me.SearchButton.TabIndex = 3
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(498, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 6, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.TabIndex = 4
        '
        'HintLabel
        '
        Me.HintLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HintLabel.AutoSize = True
        Me.HintLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HintLabel.ForeColor = System.Drawing.Color.Gray
        Me.HintLabel.Location = New System.Drawing.Point(27, 198)
        Me.HintLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HintLabel.Name = "HintLabel"
        Me.HintLabel.Size = New System.Drawing.Size(511, 24)
        Me.HintLabel.TabIndex = 6
        Me.HintLabel.Text = "Nenhum resultado encontrado para o texto digitado."
        Me.HintLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.HintLabel.Visible = False
        '
        'CountLabel
        '
        Me.CountLabel.AutoSize = True
        Me.CountLabel.Location = New System.Drawing.Point(112, 12)
        Me.CountLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CountLabel.Name = "CountLabel"
        Me.CountLabel.Size = New System.Drawing.Size(107, 13)
        Me.CountLabel.TabIndex = 5
        Me.CountLabel.Text = "Tabela do campo:"
        Me.CountLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ResultList
        '
        Me.ResultList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(3, 35)
        Me.ResultList.Name = "ResultList"
        Me.ResultList.Size = New System.Drawing.Size(558, 347)
        Me.ResultList.TabIndex = 1
        Me.ResultList.View = System.Windows.Forms.View.Details
        '
        'SearchResultsForm
        '
        Me.AcceptButton = Me.SearchButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(564, 421)
        Me.Controls.Add(Me.HintLabel)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.SearchBox)
        Me.Controls.Add(Me.CountLabel)
        Me.Controls.Add(Me.BottomPanel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(580, 460)
        Me.Name = "SearchResultsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Localizar en&tre Tabelas"
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public HelpTip As System.Windows.Forms.ToolTip
    Friend WithEvents Icons As System.Windows.Forms.ImageList
    Friend WithEvents SearchBox As System.Windows.Forms.TextBox
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents ActionButton As System.Windows.Forms.Button
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonPesquisar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents BottomPanel As System.Windows.Forms.GroupBox
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents CountLabel As System.Windows.Forms.Label

End Class
