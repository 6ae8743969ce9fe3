<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MailSenderForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MailSenderForm))
        Me.Tips = New System.Windows.Forms.ToolTip(Me.components)
        Me.DestinationsGroup = New System.Windows.Forms.GroupBox()
        Me.DestinationList = New System.Windows.Forms.CheckedListBox()
        Me.EntriesGroup = New System.Windows.Forms.GroupBox()
        Me.FifthBrowseButton = New System.Windows.Forms.Button()
        Me.FifthEntryBox = New System.Windows.Forms.TextBox()
        Me.FourthBrowseButton = New System.Windows.Forms.Button()
        Me.FourthEntryBox = New System.Windows.Forms.TextBox()
        Me.ThirdBrowseButton = New System.Windows.Forms.Button()
        Me.ThirdEntryBox = New System.Windows.Forms.TextBox()
        Me.SecondBrowseButton = New System.Windows.Forms.Button()
        Me.SecondEntryBox = New System.Windows.Forms.TextBox()
        Me.TopBrowseButton = New System.Windows.Forms.Button()
        Me.TopEntryBox = New System.Windows.Forms.TextBox()
        Me.LogoPicture = New System.Windows.Forms.PictureBox()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.Button_Cancelar = New System.Windows.Forms.Button()
        Me.SendButton = New System.Windows.Forms.Button()
        Me.DestinationsGroup.SuspendLayout()
        Me.EntriesGroup.SuspendLayout()
        CType(Me.LogoPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'DestinationsGroup
        '
        Me.DestinationsGroup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DestinationsGroup.BackColor = System.Drawing.SystemColors.Control
        Me.DestinationsGroup.Controls.Add(Me.DestinationList)
        Me.DestinationsGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DestinationsGroup.Location = New System.Drawing.Point(8, 82)
        Me.DestinationsGroup.Name = "DestinationsGroup"
        Me.DestinationsGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DestinationsGroup.Size = New System.Drawing.Size(517, 198)
        Me.DestinationsGroup.TabIndex = 1
        Me.DestinationsGroup.TabStop = False
        Me.DestinationsGroup.Text = "     "
        '
        'DestinationList
        '
        Me.DestinationList.BackColor = System.Drawing.SystemColors.Window
        Me.DestinationList.Cursor = System.Windows.Forms.Cursors.Default
        Me.DestinationList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DestinationList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DestinationList.Location = New System.Drawing.Point(3, 16)
        Me.DestinationList.Name = "DestinationList"
        Me.DestinationList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DestinationList.Size = New System.Drawing.Size(511, 179)
        Me.DestinationList.TabIndex = 0
        '
        'EntriesGroup
        '
        Me.EntriesGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EntriesGroup.AutoSize = True
        Me.EntriesGroup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.EntriesGroup.BackColor = System.Drawing.SystemColors.Control
        Me.EntriesGroup.Controls.Add(Me.FifthBrowseButton)
        Me.EntriesGroup.Controls.Add(Me.FifthEntryBox)
        Me.EntriesGroup.Controls.Add(Me.FourthBrowseButton)
        Me.EntriesGroup.Controls.Add(Me.FourthEntryBox)
        Me.EntriesGroup.Controls.Add(Me.ThirdBrowseButton)
        Me.EntriesGroup.Controls.Add(Me.ThirdEntryBox)
        Me.EntriesGroup.Controls.Add(Me.SecondBrowseButton)
        Me.EntriesGroup.Controls.Add(Me.SecondEntryBox)
        Me.EntriesGroup.Controls.Add(Me.TopBrowseButton)
        Me.EntriesGroup.Controls.Add(Me.TopEntryBox)
        Me.EntriesGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EntriesGroup.Location = New System.Drawing.Point(11, 286)
        Me.EntriesGroup.Name = "EntriesGroup"
        Me.EntriesGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EntriesGroup.Size = New System.Drawing.Size(508, 146)
        Me.EntriesGroup.TabIndex = 2
        Me.EntriesGroup.TabStop = False
        Me.EntriesGroup.Text = ResourceStrings.Lookup(735073583)
        '
        'FifthBrowseButton
        '
        Me.FifthBrowseButton.BackColor = System.Drawing.SystemColors.Control
        Me.FifthBrowseButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.FifthBrowseButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FifthBrowseButton.Location = New System.Drawing.Point(481, 108)
        Me.FifthBrowseButton.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.FifthBrowseButton.Name = "FifthBrowseButton"
        Me.FifthBrowseButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FifthBrowseButton.Size = New System.Drawing.Size(21, 21)
        Me.FifthBrowseButton.TabIndex = 9
        Me.FifthBrowseButton.TabStop = False
        Me.FifthBrowseButton.UseVisualStyleBackColor = False
        '
        'FifthEntryBox
        '
        Me.FifthEntryBox.Location = New System.Drawing.Point(6, 110)
        Me.FifthEntryBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.FifthEntryBox.Name = "FifthEntryBox"
        Me.FifthEntryBox.Size = New System.Drawing.Size(472, 20)
        Me.FifthEntryBox.TabIndex = 8
        '
        'FourthBrowseButton
        '
        Me.FourthBrowseButton.BackColor = System.Drawing.SystemColors.Control
        Me.FourthBrowseButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.FourthBrowseButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FourthBrowseButton.Location = New System.Drawing.Point(481, 85)
        Me.FourthBrowseButton.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.FourthBrowseButton.Name = "FourthBrowseButton"
        Me.FourthBrowseButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FourthBrowseButton.Size = New System.Drawing.Size(21, 21)
        Me.FourthBrowseButton.TabIndex = 7
        Me.FourthBrowseButton.TabStop = False
        Me.FourthBrowseButton.UseVisualStyleBackColor = False
        '
        'FourthEntryBox
        '
        Me.FourthEntryBox.Location = New System.Drawing.Point(6, 87)
        Me.FourthEntryBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.FourthEntryBox.Name = "FourthEntryBox"
        Me.FourthEntryBox.Size = New System.Drawing.Size(472, 20)
        Me.FourthEntryBox.TabIndex = 6
        '
        'ThirdBrowseButton
        '
        Me.ThirdBrowseButton.BackColor = System.Drawing.SystemColors.Control
        Me.ThirdBrowseButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.ThirdBrowseButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ThirdBrowseButton.Location = New System.Drawing.Point(481, 62)
        Me.ThirdBrowseButton.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.ThirdBrowseButton.Name = "ThirdBrowseButton"
        Me.ThirdBrowseButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ThirdBrowseButton.Size = New System.Drawing.Size(21, 21)
        Me.ThirdBrowseButton.TabIndex = 5
        Me.ThirdBrowseButton.TabStop = False
        Me.ThirdBrowseButton.UseVisualStyleBackColor = False
        '
        'ThirdEntryBox
        '
        Me.ThirdEntryBox.Location = New System.Drawing.Point(6, 64)
        Me.ThirdEntryBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.ThirdEntryBox.Name = "ThirdEntryBox"
        Me.ThirdEntryBox.Size = New System.Drawing.Size(472, 20)
        Me.ThirdEntryBox.TabIndex = 4
        '
        'SecondBrowseButton
        '
        Me.SecondBrowseButton.BackColor = System.Drawing.SystemColors.Control
        Me.SecondBrowseButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.SecondBrowseButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SecondBrowseButton.Location = New System.Drawing.Point(481, 39)
        Me.SecondBrowseButton.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.SecondBrowseButton.Name = "SecondBrowseButton"
        Me.SecondBrowseButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SecondBrowseButton.Size = New System.Drawing.Size(21, 21)
        Me.SecondBrowseButton.TabIndex = 3
        Me.SecondBrowseButton.TabStop = False
        Me.SecondBrowseButton.UseVisualStyleBackColor = False
        '
        'SecondEntryBox
        '
        Me.SecondEntryBox.Location = New System.Drawing.Point(6, 41)
        Me.SecondEntryBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.SecondEntryBox.Name = "SecondEntryBox"
        Me.SecondEntryBox.Size = New System.Drawing.Size(472, 20)
        Me.SecondEntryBox.TabIndex = 2
        '
        'TopBrowseButton
        '
        Me.TopBrowseButton.BackColor = System.Drawing.SystemColors.Control
        Me.TopBrowseButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.TopBrowseButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TopBrowseButton.Location = New System.Drawing.Point(481, 16)
        Me.TopBrowseButton.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TopBrowseButton.Name = "TopBrowseButton"
        Me.TopBrowseButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TopBrowseButton.Size = New System.Drawing.Size(21, 21)
        Me.TopBrowseButton.TabIndex = 1
        Me.TopBrowseButton.TabStop = False
        Me.TopBrowseButton.UseVisualStyleBackColor = False
        '
        'TopEntryBox
        '
        Me.TopEntryBox.Location = New System.Drawing.Point(6, 18)
        Me.TopEntryBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TopEntryBox.Name = "TopEntryBox"
        Me.TopEntryBox.Size = New System.Drawing.Size(472, 20)
        Me.TopEntryBox.TabIndex = 0
        '
        'LogoPicture
        '
        Me.LogoPicture.Cursor = System.Windows.Forms.Cursors.Default
        Me.LogoPicture.Location = New System.Drawing.Point(12, 12)
        Me.LogoPicture.Name = "LogoPicture"
        Me.LogoPicture.Size = New System.Drawing.Size(64, 64)
        Me.LogoPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.LogoPicture.TabIndex = 18
        Me.LogoPicture.TabStop = False
        '
        'HeaderLabel
        '
        Me.HeaderLabel.BackColor = System.Drawing.Color.Transparent
        Me.HeaderLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.HeaderLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HeaderLabel.Location = New System.Drawing.Point(87, 12)
        Me.HeaderLabel.Name = "HeaderLabel"
        Me.HeaderLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HeaderLabel.Size = New System.Drawing.Size(434, 63)
        Me.HeaderLabel.TabIndex = 0
        Me.HeaderLabel.Text = resources.GetString("HeaderLabel.Text")
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.Button_Cancelar)
        Me.ButtonPanel.Controls.Add(Me.SendButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 439)
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Size = New System.Drawing.Size(531, 42)
        Me.ButtonPanel.TabIndex = 3
        Me.ButtonPanel.TabStop = False
        '
        'Button_Cancelar
        '
        Me.Button_Cancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Cancelar.AutoSize = True
        Me.Button_Cancelar.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button_Cancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Cancelar.Location = New System.Drawing.Point(465, 12)
        Me.Button_Cancelar.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.Button_Cancelar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.Button_Cancelar.Name = "Button_Cancelar"
        Me.Button_Cancelar.Size = New System.Drawing.Size(60, 24)
        Me.Button_Cancelar.TabIndex = 1
        Me.Button_Cancelar.Text = ResourceStrings.Lookup(735073799)
        Me.Button_Cancelar.UseVisualStyleBackColor = True
        '
        'SendButton
        '
        Me.SendButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SendButton.AutoSize = True
        Me.SendButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SendButton.Location = New System.Drawing.Point(402, 12)
        Me.SendButton.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.SendButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SendButton.Name = "SendButton"
        Me.SendButton.Size = New System.Drawing.Size(60, 24)
        Me.SendButton.TabIndex = 0
        Me.SendButton.Text = ResourceStrings.Lookup(735074283)
        Me.SendButton.UseVisualStyleBackColor = True
        '
        'MailSenderForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Button_Cancelar
        Me.ClientSize = New System.Drawing.Size(531, 481)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.HeaderLabel)
        Me.Controls.Add(Me.LogoPicture)
        Me.Controls.Add(Me.DestinationsGroup)
        Me.Controls.Add(Me.EntriesGroup)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MailSenderForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ResourceStrings.Lookup(735074239)
        Me.DestinationsGroup.ResumeLayout(False)
        Me.EntriesGroup.ResumeLayout(False)
        Me.EntriesGroup.PerformLayout()
        CType(Me.LogoPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public Tips As System.Windows.Forms.ToolTip
    Public WithEvents DestinationList As System.Windows.Forms.CheckedListBox
    Public WithEvents DestinationsGroup As System.Windows.Forms.GroupBox
    Public WithEvents FifthBrowseButton As System.Windows.Forms.Button
    Public WithEvents FifthEntryBox As System.Windows.Forms.TextBox
    Public WithEvents FourthBrowseButton As System.Windows.Forms.Button
    Public WithEvents FourthEntryBox As System.Windows.Forms.TextBox
    Public WithEvents ThirdBrowseButton As System.Windows.Forms.Button
    Public WithEvents ThirdEntryBox As System.Windows.Forms.TextBox
    Public WithEvents SecondBrowseButton As System.Windows.Forms.Button
    Public WithEvents SecondEntryBox As System.Windows.Forms.TextBox
    Public WithEvents TopBrowseButton As System.Windows.Forms.Button
    Public WithEvents TopEntryBox As System.Windows.Forms.TextBox
    Public WithEvents EntriesGroup As System.Windows.Forms.GroupBox
    Public WithEvents LogoPicture As System.Windows.Forms.PictureBox
    Public WithEvents HeaderLabel As System.Windows.Forms.Label
    Public WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Public WithEvents Button_Cancelar As System.Windows.Forms.Button
    Public WithEvents SendButton As System.Windows.Forms.Button
End Class
