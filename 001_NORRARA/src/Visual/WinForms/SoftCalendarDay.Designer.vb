Namespace Visual.WinForms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SoftCalendarDay
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbTopico = New System.Windows.Forms.Label()
        Me.lsEventos = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.txtObs = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lbTopico
        '
        Me.lbTopico.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.lbTopico.Font = New System.Drawing.Font(aw.ld(538190922), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTopico.Location = New System.Drawing.Point(4, 2)
        Me.lbTopico.Name = aw.ld(538182359)
        Me.lbTopico.Size = New System.Drawing.Size(164, 15)
        Me.lbTopico.TabIndex = 0
        Me.lbTopico.Text = aw.ld(538182373)
        Me.lbTopico.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lsEventos
        '
        Me.lsEventos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lsEventos.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lsEventos.Font = New System.Drawing.Font(aw.ld(538190922), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lsEventos.FullRowSelect = True
        Me.lsEventos.GridLines = True
        Me.lsEventos.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lsEventos.HoverSelection = True
        Me.lsEventos.LabelWrap = False
        Me.lsEventos.Location = New System.Drawing.Point(7, 25)
        Me.lsEventos.MultiSelect = False
        Me.lsEventos.Name = aw.ld(538182399)
        Me.lsEventos.ShowGroups = False
        Me.lsEventos.ShowItemToolTips = True
        Me.lsEventos.Size = New System.Drawing.Size(163, 95)
        Me.lsEventos.TabIndex = 1
        Me.lsEventos.UseCompatibleStateImageBehavior = False
        Me.lsEventos.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = aw.ld(538182416)
        Me.ColumnHeader1.Width = 34
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = aw.ld(538182429)
        Me.ColumnHeader2.Width = 34
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = aw.ld(538239442)
        Me.ColumnHeader3.Width = 95
        '
        'txtObs
        '
        Me.txtObs.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtObs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtObs.Location = New System.Drawing.Point(23, 126)
        Me.txtObs.Name = aw.ld(538182441)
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
        Me.Controls.Add(Me.lsEventos)
        Me.Controls.Add(Me.lbTopico)
        Me.Name = aw.ld(538245988)
        Me.Size = New System.Drawing.Size(178, 154)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbTopico As System.Windows.Forms.Label
    Friend WithEvents lsEventos As System.Windows.Forms.ListView
    Friend WithEvents txtObs As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader

End Class
End Namespace
