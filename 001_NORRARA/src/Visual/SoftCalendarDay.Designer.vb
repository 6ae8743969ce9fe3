Namespace Visual
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SoftCalendarDay
    Inherits System.Windows.Forms.UserControl

    '' Limpar recursos usados
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.lvCalendar = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.txtObs = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lblCaption
        '
        Me.lblCaption.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.lblCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaption.Location = New System.Drawing.Point(4, 2)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(164, 15)
        Me.lblCaption.TabIndex = 0
        Me.lblCaption.Text = ""
        Me.lblCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lvCalendar
        '
        Me.lvCalendar.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvCalendar.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvCalendar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvCalendar.FullRowSelect = True
        Me.lvCalendar.GridLines = True
        Me.lvCalendar.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvCalendar.HoverSelection = True
        Me.lvCalendar.LabelWrap = False
        Me.lvCalendar.Location = New System.Drawing.Point(7, 25)
        Me.lvCalendar.MultiSelect = False
        Me.lvCalendar.Name = "lvCalendar"
        Me.lvCalendar.ShowGroups = False
        Me.lvCalendar.ShowItemToolTips = True
        Me.lvCalendar.Size = New System.Drawing.Size(163, 95)
        Me.lvCalendar.TabIndex = 1
        Me.lvCalendar.UseCompatibleStateImageBehavior = False
        Me.lvCalendar.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Início"
        Me.ColumnHeader1.Width = 34
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Fim"
        Me.ColumnHeader2.Width = 34
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Texto"
        Me.ColumnHeader3.Width = 95
        '
        'txtObs
        '
        Me.txtObs.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtObs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtObs.Location = New System.Drawing.Point(23, 126)
        Me.txtObs.Name = "txtObs"
        Me.txtObs.Size = New System.Drawing.Size(132, 13)
        Me.txtObs.TabIndex = 2
        Me.txtObs.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'SoftCalendarDay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.txtObs)
        Me.Controls.Add(Me.lvCalendar)
        Me.Controls.Add(Me.lblCaption)
        Me.Name = "SoftCalendarDay"
        Me.Size = New System.Drawing.Size(178, 154)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents lvCalendar As System.Windows.Forms.ListView
    Friend WithEvents txtObs As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader

End Class
End Namespace
