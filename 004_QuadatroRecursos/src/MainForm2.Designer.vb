<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class MainForm2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents picDatabase As System.Windows.Forms.PictureBox
    Friend WithEvents btnDatabase As System.Windows.Forms.Button
    Friend WithEvents navPanel As System.Windows.Forms.Panel
    Friend WithEvents btnAction1 As System.Windows.Forms.Button
    Friend WithEvents btnAction2 As System.Windows.Forms.Button
    Friend WithEvents btnAction3 As System.Windows.Forms.Button
    Friend WithEvents btnAction4 As System.Windows.Forms.Button
    Friend WithEvents btnAdvanced1 As System.Windows.Forms.Button
    Friend WithEvents btnAdvanced2 As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.picDatabase = New System.Windows.Forms.PictureBox()
        Me.btnDatabase = New System.Windows.Forms.Button()
        Me.navPanel = New System.Windows.Forms.Panel()
        Me.btnAction1 = New System.Windows.Forms.Button()
        Me.btnAction2 = New System.Windows.Forms.Button()
        Me.btnAction3 = New System.Windows.Forms.Button()
        Me.btnAction4 = New System.Windows.Forms.Button()
        Me.btnAdvanced1 = New System.Windows.Forms.Button()
        Me.btnAdvanced2 = New System.Windows.Forms.Button()
        CType(Me.picDatabase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.navPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'picDatabase
        '
        Me.picDatabase.Location = New System.Drawing.Point(12, 12)
        Me.picDatabase.Name = "picDatabase"
        Me.picDatabase.Size = New System.Drawing.Size(32, 32)
        Me.picDatabase.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picDatabase.TabStop = False
        '
        'btnDatabase (name of the open database)
        '
        Me.btnDatabase.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDatabase.Location = New System.Drawing.Point(52, 12)
        Me.btnDatabase.Name = "btnDatabase"
        Me.btnDatabase.Size = New System.Drawing.Size(264, 32)
        Me.btnDatabase.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'navPanel
        '
        Me.navPanel.Location = New System.Drawing.Point(4, 52)
        Me.navPanel.Name = "navPanel"
        Me.navPanel.Size = New System.Drawing.Size(316, 288)
        '
        'btnAction1
        '
        Me.btnAction1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAction1.Location = New System.Drawing.Point(8, 8)
        Me.btnAction1.Name = "btnAction1"
        Me.btnAction1.Size = New System.Drawing.Size(300, 40)
        Me.btnAction1.Text = "Atualizar banco de dados"
        Me.btnAction1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.navPanel.Controls.Add(Me.btnAction1)
        '
        'btnAction2
        '
        Me.btnAction2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAction2.Location = New System.Drawing.Point(8, 54)
        Me.btnAction2.Name = "btnAction2"
        Me.btnAction2.Size = New System.Drawing.Size(300, 40)
        Me.btnAction2.Text = "Executar atualizações"
        Me.btnAction2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.navPanel.Controls.Add(Me.btnAction2)
        '
        'btnAction3
        '
        Me.btnAction3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAction3.Location = New System.Drawing.Point(8, 100)
        Me.btnAction3.Name = "btnAction3"
        Me.btnAction3.Size = New System.Drawing.Size(300, 40)
        Me.btnAction3.Text = "Compactar banco de dados"
        Me.btnAction3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.navPanel.Controls.Add(Me.btnAction3)
        '
        'btnAction4
        '
        Me.btnAction4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAction4.Location = New System.Drawing.Point(8, 146)
        Me.btnAction4.Name = "btnAction4"
        Me.btnAction4.Size = New System.Drawing.Size(300, 40)
        Me.btnAction4.Text = "Fechar"
        Me.btnAction4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.navPanel.Controls.Add(Me.btnAction4)
        '
        'btnAdvanced1
        '
        Me.btnAdvanced1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdvanced1.Location = New System.Drawing.Point(8, 192)
        Me.btnAdvanced1.Name = "btnAdvanced1"
        Me.btnAdvanced1.Size = New System.Drawing.Size(300, 40)
        Me.btnAdvanced1.Text = "Ações SQL"
        Me.btnAdvanced1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.navPanel.Controls.Add(Me.btnAdvanced1)
        '
        'btnAdvanced2
        '
        Me.btnAdvanced2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdvanced2.Location = New System.Drawing.Point(8, 238)
        Me.btnAdvanced2.Name = "btnAdvanced2"
        Me.btnAdvanced2.Size = New System.Drawing.Size(300, 40)
        Me.btnAdvanced2.Text = "Manutenção"
        Me.btnAdvanced2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.navPanel.Controls.Add(Me.btnAdvanced2)
        '
        'MainForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(324, 344)
        Me.Controls.Add(Me.navPanel)
        Me.Controls.Add(Me.btnDatabase)
        Me.Controls.Add(Me.picDatabase)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MainForm2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Manutenção do Banco de Dados"
        CType(Me.picDatabase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.navPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

        ' Handlers of the code files, which carry no Handles clauses.
        AddHandler Me.Load, AddressOf OnFormLoad
        AddHandler Me.FormClosing, AddressOf OnFormClosing
        AddHandler Me.FormClosed, AddressOf OnFormClosed
        AddHandler Me.btnAction1.Click, AddressOf RunAllSteps
        AddHandler Me.btnAction2.Click, AddressOf ExecuteUpdates
        AddHandler Me.btnAction3.Click, AddressOf CompactDatabase
        AddHandler Me.btnAction4.Click, AddressOf DisposeForm
        AddHandler Me.btnAdvanced1.Click, AddressOf ShowActionMenu
        AddHandler Me.btnAdvanced2.Click, AddressOf RunDatabaseMaintenance
    End Sub

End Class
