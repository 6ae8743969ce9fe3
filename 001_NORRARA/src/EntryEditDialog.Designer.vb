<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EntryEditDialog
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerida pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public _tips As System.Windows.Forms.ToolTip
    Public WithEvents IconBox As System.Windows.Forms.PictureBox
    Public WithEvents HeaderLabel As System.Windows.Forms.Label

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EntryEditDialog))
        Me._tips = New System.Windows.Forms.ToolTip(Me.components)
        Me.IconBox = New System.Windows.Forms.PictureBox
        Me.HeaderLabel = New System.Windows.Forms.Label
        Me.ButtonsGroup = New System.Windows.Forms.GroupBox
        Me.CancelDialogButton = New System.Windows.Forms.Button
        Me.OkButton = New System.Windows.Forms.Button
        Me.DescriptionBox = New System.Windows.Forms.TextBox
        Me.NameBox = New System.Windows.Forms.TextBox
        Me.NameLabel = New System.Windows.Forms.Label
        Me.DescriptionLabel = New System.Windows.Forms.Label
        Me.FirstFlagCheck = New System.Windows.Forms.CheckBox
        Me.SecondFlagCheck = New System.Windows.Forms.CheckBox
        Me.ThirdFlagCheck = New System.Windows.Forms.CheckBox
        Me.ItemList = New NORRARA.Visual.CheckedListBox
        Me.ItemsLabel = New System.Windows.Forms.Label
        Me.MainLayout = New System.Windows.Forms.TableLayoutPanel
        Me.ButtonLayout = New System.Windows.Forms.TableLayoutPanel
        Me.HeaderLayout = New System.Windows.Forms.TableLayoutPanel
        CType(Me.IconBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonsGroup.SuspendLayout()
        Me.MainLayout.SuspendLayout()
        Me.ButtonLayout.SuspendLayout()
        Me.HeaderLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'IconBox
        '
        Me.IconBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.IconBox.Location = New System.Drawing.Point(3, 3)
        Me.IconBox.Name = "PictureBox1"
        Me.IconBox.Size = New System.Drawing.Size(32, 14)
        Me.IconBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.IconBox.TabIndex = 7
        Me.IconBox.TabStop = False
        '
        'HeaderLabel
        '
        Me.HeaderLabel.AutoSize = True
        Me.HeaderLabel.BackColor = System.Drawing.SystemColors.Control
        Me.HeaderLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.HeaderLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HeaderLabel.Location = New System.Drawing.Point(41, 0)
        Me.HeaderLabel.Name = "Label1"
        Me.HeaderLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HeaderLabel.Size = New System.Drawing.Size(130, 13)
        Me.HeaderLabel.TabIndex = 0
        Me.HeaderLabel.Text = "UserName"
        '
        'ButtonsGroup
        '
        Me.ButtonsGroup.AutoSize = True
        Me.ButtonsGroup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonsGroup.Controls.Add(Me.ButtonLayout)
        Me.ButtonsGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonsGroup.Location = New System.Drawing.Point(12, 413)
        Me.ButtonsGroup.Name = "GroupBox1"
        Me.ButtonsGroup.Size = New System.Drawing.Size(521, 48)
        Me.ButtonsGroup.TabIndex = 2
        Me.ButtonsGroup.TabStop = False
        '
        'CancelDialogButton
        '
        Me.CancelDialogButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelDialogButton.AutoSize = True
        Me.CancelDialogButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelDialogButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelDialogButton.Location = New System.Drawing.Point(448, 3)
        Me.CancelDialogButton.MinimumSize = New System.Drawing.Size(64, 0)
        Me.CancelDialogButton.Name = "ButtonOk1"
        Me.CancelDialogButton.Size = New System.Drawing.Size(64, 23)
        Me.CancelDialogButton.TabIndex = 1
        Me.CancelDialogButton.Text = "Cancel"
        Me.CancelDialogButton.UseVisualStyleBackColor = True
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.AutoSize = True
        Me.OkButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Enabled = False
        Me.OkButton.Location = New System.Drawing.Point(378, 3)
        Me.OkButton.MinimumSize = New System.Drawing.Size(64, 0)
        Me.OkButton.Name = "ButtonOk"
        Me.OkButton.Size = New System.Drawing.Size(64, 23)
        Me.OkButton.TabIndex = 0
        Me.OkButton.Text = "Ok"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'DescriptionBox
        '
        Me.DescriptionBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DescriptionBox.Location = New System.Drawing.Point(77, 75)
        Me.DescriptionBox.MaxLength = 254
        Me.DescriptionBox.Name = "ArquivoPDF"
        Me.DescriptionBox.Size = New System.Drawing.Size(441, 20)
        Me.DescriptionBox.TabIndex = 5
        '
        'NameBox
        '
        Me.NameBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NameBox.Location = New System.Drawing.Point(77, 3)
        Me.NameBox.MaxLength = 254
        Me.NameBox.Name = "NomeUsuario"
        Me.NameBox.Size = New System.Drawing.Size(441, 20)
        Me.NameBox.TabIndex = 1
        '
        'NameLabel
        '
        Me.NameLabel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Location = New System.Drawing.Point(6, 6)
        Me.NameLabel.Name = "Label_10"
        Me.NameLabel.Size = New System.Drawing.Size(65, 13)
        Me.NameLabel.TabIndex = 0
        Me.NameLabel.Text = "&userCaption:"
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.Location = New System.Drawing.Point(3, 78)
        Me.DescriptionLabel.Name = "Label_6"
        Me.DescriptionLabel.Size = New System.Drawing.Size(68, 13)
        Me.DescriptionLabel.TabIndex = 4
        Me.DescriptionLabel.Text = "&ArquivoPDF:"
        '
        'FirstFlagCheck
        '
        Me.FirstFlagCheck.AutoSize = True
        Me.FirstFlagCheck.Location = New System.Drawing.Point(77, 52)
        Me.FirstFlagCheck.Name = "DisplayWindowSet"
        Me.FirstFlagCheck.Size = New System.Drawing.Size(93, 17)
        Me.FirstFlagCheck.TabIndex = 3
        Me.FirstFlagCheck.Text = "AbrirArquivo"
        Me.FirstFlagCheck.UseVisualStyleBackColor = True
        '
        'SecondFlagCheck
        '
        Me.SecondFlagCheck.AutoSize = True
        Me.SecondFlagCheck.Location = New System.Drawing.Point(77, 29)
        Me.SecondFlagCheck.Name = "PrintWindowSet"
        Me.SecondFlagCheck.Size = New System.Drawing.Size(202, 17)
        Me.SecondFlagCheck.TabIndex = 2
        Me.SecondFlagCheck.Text = "Criar || Alterar || Apagar || Anexar"
        Me.SecondFlagCheck.UseVisualStyleBackColor = True
        '
        'ThirdFlagCheck
        '
        Me.ThirdFlagCheck.AutoSize = True
        Me.ThirdFlagCheck.Location = New System.Drawing.Point(77, 101)
        Me.ThirdFlagCheck.Name = "ModifWindowSet"
        Me.ThirdFlagCheck.Size = New System.Drawing.Size(98, 17)
        Me.ThirdFlagCheck.TabIndex = 6
        Me.ThirdFlagCheck.Text = "Administrador"
        Me.ThirdFlagCheck.UseVisualStyleBackColor = True
        '
        'ItemList
        '
        Me.ItemList.CheckOnClick = True
        Me.MainLayout.SetColumnSpan(Me.ItemList, 2)
        Me.ItemList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ItemList.FormattingEnabled = True
        Me.ItemList.Location = New System.Drawing.Point(3, 137)
        Me.ItemList.Name = "ComboBoxCombinaveis"
        Me.ItemList.Size = New System.Drawing.Size(515, 241)
        Me.ItemList.TabIndex = 8
        '
        'ItemsLabel
        '
        Me.ItemsLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ItemsLabel.AutoSize = True
        Me.MainLayout.SetColumnSpan(Me.ItemsLabel, 2)
        Me.ItemsLabel.Location = New System.Drawing.Point(3, 121)
        Me.ItemsLabel.Name = "Label_5"
        Me.ItemsLabel.Size = New System.Drawing.Size(64, 13)
        Me.ItemsLabel.TabIndex = 7
        Me.ItemsLabel.Text = "&Permissões:"
        '
        'MainLayout
        '
        Me.MainLayout.ColumnCount = 2
        Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MainLayout.Controls.Add(Me.NameLabel, 0, 0)
        Me.MainLayout.Controls.Add(Me.ItemList, 0, 6)
        Me.MainLayout.Controls.Add(Me.ItemsLabel, 0, 5)
        Me.MainLayout.Controls.Add(Me.NameBox, 1, 0)
        Me.MainLayout.Controls.Add(Me.DescriptionLabel, 0, 3)
        Me.MainLayout.Controls.Add(Me.DescriptionBox, 1, 3)
        Me.MainLayout.Controls.Add(Me.ThirdFlagCheck, 1, 4)
        Me.MainLayout.Controls.Add(Me.SecondFlagCheck, 1, 1)
        Me.MainLayout.Controls.Add(Me.FirstFlagCheck, 1, 2)
        Me.MainLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainLayout.Location = New System.Drawing.Point(12, 32)
        Me.MainLayout.Name = "TableLayoutPanel3"
        Me.MainLayout.RowCount = 7
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MainLayout.Size = New System.Drawing.Size(521, 381)
        Me.MainLayout.TabIndex = 1
        '
        'ButtonLayout
        '
        Me.ButtonLayout.AutoSize = True
        Me.ButtonLayout.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonLayout.ColumnCount = 3
        Me.ButtonLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ButtonLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.ButtonLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.ButtonLayout.Controls.Add(Me.OkButton, 1, 0)
        Me.ButtonLayout.Controls.Add(Me.CancelDialogButton, 2, 0)
        Me.ButtonLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonLayout.Location = New System.Drawing.Point(3, 16)
        Me.ButtonLayout.Name = "TableLayoutPanel1"
        Me.ButtonLayout.RowCount = 1
        Me.ButtonLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ButtonLayout.Size = New System.Drawing.Size(515, 29)
        Me.ButtonLayout.TabIndex = 0
        '
        'HeaderLayout
        '
        Me.HeaderLayout.AutoSize = True
        Me.HeaderLayout.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HeaderLayout.ColumnCount = 2
        Me.HeaderLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.HeaderLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.HeaderLayout.Controls.Add(Me.IconBox, 0, 0)
        Me.HeaderLayout.Controls.Add(Me.HeaderLabel, 1, 0)
        Me.HeaderLayout.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeaderLayout.Location = New System.Drawing.Point(12, 12)
        Me.HeaderLayout.Name = "TableLayoutPanel2"
        Me.HeaderLayout.RowCount = 1
        Me.HeaderLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.HeaderLayout.Size = New System.Drawing.Size(521, 20)
        Me.HeaderLayout.TabIndex = 0
        '
        'PermissaoGroupsMan
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CancelDialogButton
        Me.ClientSize = New System.Drawing.Size(545, 473)
        Me.Controls.Add(Me.MainLayout)
        Me.Controls.Add(Me.ButtonsGroup)
        Me.Controls.Add(Me.HeaderLayout)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(561, 215)
        Me.Name = "PermissaoGroupsMan"
        Me.Padding = New System.Windows.Forms.Padding(12)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gerenciador de Usuários #*"
        CType(Me.IconBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonsGroup.ResumeLayout(False)
        Me.ButtonsGroup.PerformLayout()
        Me.MainLayout.ResumeLayout(False)
        Me.MainLayout.PerformLayout()
        Me.ButtonLayout.ResumeLayout(False)
        Me.ButtonLayout.PerformLayout()
        Me.HeaderLayout.ResumeLayout(False)
        Me.HeaderLayout.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ButtonsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents CancelDialogButton As System.Windows.Forms.Button
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents DescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents NameBox As System.Windows.Forms.TextBox
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents FirstFlagCheck As System.Windows.Forms.CheckBox
    Friend WithEvents SecondFlagCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ThirdFlagCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ItemList As NORRARA.Visual.CheckedListBox
    Friend WithEvents ItemsLabel As System.Windows.Forms.Label
    Friend WithEvents ButtonLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents MainLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents HeaderLayout As System.Windows.Forms.TableLayoutPanel

End Class
