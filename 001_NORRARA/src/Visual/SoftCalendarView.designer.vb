Namespace Visual
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SoftCalendarView
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ' OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    ' Pode ser modificado usando o Windows Form Designer.  
    ' Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TitleLabel = New Label()
        Me.ObservationBox = New TextBox()
        Me.SuspendLayout()
        '
        'TitleLabel
        '
        Me.TitleLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TitleLabel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.Location = New System.Drawing.Point(14, 0)
        Me.TitleLabel.Name = "lblCalendar"
        Me.TitleLabel.Size = New System.Drawing.Size(164, 15)
        Me.TitleLabel.TabIndex = 1
        Me.TitleLabel.Text = "CALENDAR YEAR AND MONTH"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ObservationBox
        '
        Me.ObservationBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ObservationBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ObservationBox.Location = New System.Drawing.Point(63, 214)
        Me.ObservationBox.Name = "txtObs"
        Me.ObservationBox.Size = New System.Drawing.Size(132, 13)
        Me.ObservationBox.TabIndex = 3
        Me.ObservationBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'SoftCalendarView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.ObservationBox)
        Me.Controls.Add(Me.TitleLabel)
        Me.Name = "SoftCalendarView"
        Me.Size = New System.Drawing.Size(247, 253)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TitleLabel As Label
    Friend WithEvents ObservationBox As TextBox
End Class
End Namespace
