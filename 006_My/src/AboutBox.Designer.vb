<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class AboutBox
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
    Public InfoToolTip As System.Windows.Forms.ToolTip
    Public WithEvents DateTimeTextBox As System.Windows.Forms.TextBox
    Public WithEvents DescriptionTextBox As System.Windows.Forms.TextBox
    Public WithEvents ButtonGroupBox As System.Windows.Forms.GroupBox
    Public WithEvents Cancel_Button As System.Windows.Forms.Button
    Public WithEvents DateTimeLabel As System.Windows.Forms.Label
    Public WithEvents TitleLabel As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AboutBox))
        Me.InfoToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.DescriptionTextBox = New System.Windows.Forms.TextBox()
        Me.DateTimeLabel = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.ButtonGroupBox = New System.Windows.Forms.GroupBox()
        Me.DateTimeTextBox = New System.Windows.Forms.TextBox()
        Me.ButtonGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.AutoSize = True
        Me.Cancel_Button.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(498, 12)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.Cancel_Button.MinimumSize = New System.Drawing.Size(60, 24)
        Me.Cancel_Button.Name = "CancelButton"
        Me.Cancel_Button.Size = New System.Drawing.Size(60, 24)
        Me.Cancel_Button.TabIndex = 0
        Me.Cancel_Button.Text = "Cancelar"
        Me.InfoToolTip.SetToolTip(Me.Cancel_Button, "Fechar tela")
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.AcceptsReturn = True
        Me.DescriptionTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.DescriptionTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DescriptionTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DescriptionTextBox.Location = New System.Drawing.Point(111, 12)
        Me.DescriptionTextBox.MaxLength = 60
        Me.DescriptionTextBox.Name = "DescPlanilhaText"
        Me.DescriptionTextBox.ReadOnly = True
        Me.DescriptionTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DescriptionTextBox.Size = New System.Drawing.Size(441, 20)
        Me.DescriptionTextBox.TabIndex = 1
        '
        'DateTimeLabel
        '
        Me.DateTimeLabel.BackColor = System.Drawing.SystemColors.Control
        Me.DateTimeLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.DateTimeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DateTimeLabel.Location = New System.Drawing.Point(-9, 38)
        Me.DateTimeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateTimeLabel.Name = "DataHoraLBL"
        Me.DateTimeLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DateTimeLabel.Size = New System.Drawing.Size(117, 13)
        Me.DateTimeLabel.TabIndex = 2
        Me.DateTimeLabel.Text = "Data/hora última rep.:"
        Me.DateTimeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TitleLabel
        '
        Me.TitleLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitleLabel.BackColor = System.Drawing.SystemColors.Control
        Me.TitleLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.TitleLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TitleLabel.Location = New System.Drawing.Point(3, 15)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleLabel.Name = "DescPlanilhaLBL"
        Me.TitleLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TitleLabel.Size = New System.Drawing.Size(105, 13)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = "Planilha/Temporada:"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ButtonGroupBox
        '
        Me.ButtonGroupBox.Controls.Add(Me.Cancel_Button)
        Me.ButtonGroupBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonGroupBox.Location = New System.Drawing.Point(0, 341)
        Me.ButtonGroupBox.Name = "GroupBox1"
        Me.ButtonGroupBox.Size = New System.Drawing.Size(564, 42)
        Me.ButtonGroupBox.TabIndex = 4
        Me.ButtonGroupBox.TabStop = False
        '
        'DateTimeTextBox
        '
        Me.DateTimeTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.DateTimeTextBox.Location = New System.Drawing.Point(111, 35)
        Me.DateTimeTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.DateTimeTextBox.MaxLength = 20
        Me.DateTimeTextBox.Name = "DataHoraText"
        Me.DateTimeTextBox.ReadOnly = True
        Me.DateTimeTextBox.Size = New System.Drawing.Size(190, 20)
        Me.DateTimeTextBox.TabIndex = 3
        Me.DateTimeTextBox.TabStop = False
        '
        'AboutBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(564, 383)
        Me.Controls.Add(Me.DateTimeTextBox)
        Me.Controls.Add(Me.DescriptionTextBox)
        Me.Controls.Add(Me.DateTimeLabel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.ButtonGroupBox)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = "frmConfigPlanilhaTemporada"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configurar planilha/temporada..."
        Me.ButtonGroupBox.ResumeLayout(False)
        Me.ButtonGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
