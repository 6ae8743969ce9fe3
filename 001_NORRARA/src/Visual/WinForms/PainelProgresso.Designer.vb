Namespace Visual.WinForms

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class PainelProgresso
        Inherits System.Windows.Forms.UserControl

        Friend WithEvents GroupBoxMain As System.Windows.Forms.GroupBox
        Friend WithEvents TableMain As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents TextLabel As System.Windows.Forms.Label
        Friend WithEvents ProgressBar_1 As ProgressBar
        Friend WithEvents ProgressBar_2 As ProgressBar

        Private components As System.ComponentModel.IContainer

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

        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.GroupBoxMain = New System.Windows.Forms.GroupBox()
            Me.TextLabel = New System.Windows.Forms.Label()
            Me.ProgressBar_1 = New ProgressBar()
            Me.ProgressBar_2 = New ProgressBar()
            Me.TableMain = New System.Windows.Forms.TableLayoutPanel()
            Me.GroupBoxMain.SuspendLayout()
            Me.TableMain.SuspendLayout()
            Me.SuspendLayout()
            '
            'GroupBoxMain
            '
            Me.GroupBoxMain.Controls.Add(Me.TableMain)
            Me.GroupBoxMain.Dock = System.Windows.Forms.DockStyle.Fill
            Me.GroupBoxMain.Location = New System.Drawing.Point(10, 10)
            Me.GroupBoxMain.Name = "GroupBoxMain"
            Me.GroupBoxMain.Size = New System.Drawing.Size(208, 118)
            Me.GroupBoxMain.TabIndex = 0
            Me.GroupBoxMain.TabStop = False
            Me.GroupBoxMain.Text = "GroupBox1"
            '
            'TextLabel
            '
            Me.TextLabel.Dock = System.Windows.Forms.DockStyle.Fill
            Me.TextLabel.Location = New System.Drawing.Point(3, 0)
            Me.TextLabel.Name = "TextLabel"
            Me.TextLabel.Size = New System.Drawing.Size(295, 41)
            Me.TextLabel.TabIndex = 0
            Me.TextLabel.Text = "Label1"
            Me.TextLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'ProgressBar_1
            '
            Me.ProgressBar_1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.ProgressBar_1.Location = New System.Drawing.Point(3, 44)
            Me.ProgressBar_1.Name = "ProgressBar_1"
            Me.ProgressBar_1.Size = New System.Drawing.Size(295, 23)
            Me.ProgressBar_1.TabIndex = 2
            '
            'ProgressBar_2
            '
            Me.ProgressBar_2.Dock = System.Windows.Forms.DockStyle.Fill
            Me.ProgressBar_2.Location = New System.Drawing.Point(3, 73)
            Me.ProgressBar_2.Name = "ProgressBar_2"
            Me.ProgressBar_2.Size = New System.Drawing.Size(295, 23)
            Me.ProgressBar_2.TabIndex = 3
            Me.ProgressBar_2.Visible = False
            '
            'TableMain
            '
            Me.TableMain.ColumnCount = 1
            Me.TableMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
            Me.TableMain.Controls.Add(Me.TextLabel, 0, 0)
            Me.TableMain.Controls.Add(Me.ProgressBar_2, 0, 2)
            Me.TableMain.Controls.Add(Me.ProgressBar_1, 0, 1)
            Me.TableMain.Dock = System.Windows.Forms.DockStyle.Fill
            Me.TableMain.Location = New System.Drawing.Point(3, 16)
            Me.TableMain.Name = "TableMain"
            Me.TableMain.RowCount = 3
            Me.TableMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
            Me.TableMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
            Me.TableMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
            Me.TableMain.Size = New System.Drawing.Size(202, 99)
            Me.TableMain.TabIndex = 4
            '
            'PainelProgresso
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.Controls.Add(Me.GroupBoxMain)
            Me.Name = "PainelProgresso"
            Me.Padding = New System.Windows.Forms.Padding(10)
            Me.Size = New System.Drawing.Size(228, 138)
            Me.GroupBoxMain.ResumeLayout(False)
            Me.TableMain.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub

    End Class

End Namespace
