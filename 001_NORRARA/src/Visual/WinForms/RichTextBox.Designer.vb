Namespace Visual.WinForms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RichTextBox
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlOutput = New System.Windows.Forms.Panel()
        Me.rtbText = New System.Windows.Forms.RichTextBox()
        Me.pnlCover = New System.Windows.Forms.Panel()
        Me.pnlOutput.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlOutput
        '
        Me.pnlOutput.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlOutput.BackColor = System.Drawing.SystemColors.Window
        Me.pnlOutput.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlOutput.Controls.Add(Me.rtbText)
        Me.pnlOutput.Location = New System.Drawing.Point(36, 36)
        Me.pnlOutput.Name = "pnlOutput"
        Me.pnlOutput.Padding = New System.Windows.Forms.Padding(36, 36, 12, 12)
        Me.pnlOutput.Size = New System.Drawing.Size(249, 149)
        Me.pnlOutput.TabIndex = 3
        '
        'rtbText
        '
        Me.rtbText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbText.BulletIndent = 12
        Me.rtbText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbText.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbText.HideSelection = False
        Me.rtbText.Location = New System.Drawing.Point(36, 36)
        Me.rtbText.Name = "richTextBox"
        Me.rtbText.Size = New System.Drawing.Size(199, 99)
        Me.rtbText.TabIndex = 0
        Me.rtbText.Text = String.Empty
        '
        'pnlCover
        '
        Me.pnlCover.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCover.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.pnlCover.Location = New System.Drawing.Point(39, 39)
        Me.pnlCover.Name = "pnlCover"
        Me.pnlCover.Size = New System.Drawing.Size(249, 149)
        Me.pnlCover.TabIndex = 4
        '
        'RichTextBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlOutput)
        Me.Controls.Add(Me.pnlCover)
        Me.Name = "RichTextBox"
        Me.Padding = New System.Windows.Forms.Padding(36, 36, 12, 12)
        Me.Size = New System.Drawing.Size(300, 200)
        Me.pnlOutput.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlOutput As System.Windows.Forms.Panel
    Friend WithEvents rtbText As System.Windows.Forms.RichTextBox
    Friend WithEvents pnlCover As System.Windows.Forms.Panel

End Class
End Namespace
