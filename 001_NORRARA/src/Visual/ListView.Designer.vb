Namespace Visual

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class ListView
        Inherits System.Windows.Forms.UserControl

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing AndAlso components IsNot Nothing Then
                    components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        Private components As System.ComponentModel.IContainer

        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Me.InnerListView = New System.Windows.Forms.ListView()
            Me.SuspendLayout()
            '
            'InnerListView
            '
            Me.InnerListView.Dock = System.Windows.Forms.DockStyle.Fill
            Me.InnerListView.HideSelection = False
            Me.InnerListView.Location = New System.Drawing.Point(0, 0)
            Me.InnerListView.Margin = New System.Windows.Forms.Padding(24, 12, 24, 12)
            Me.InnerListView.MultiSelect = False
            Me.InnerListView.Name = EncodedStrings.nw(-1217778899)
            Me.InnerListView.Size = New System.Drawing.Size(150, 150)
            Me.InnerListView.TabIndex = 0
            Me.InnerListView.UseCompatibleStateImageBehavior = False
            '
            'ListView
            '
            Me.Controls.Add(Me.InnerListView)
            Me.Margin = New System.Windows.Forms.Padding(24, 12, 24, 12)
            Me.Name = EncodedStrings.nw(-1217778885)
            Me.ResumeLayout(False)

        End Sub

        Friend WithEvents InnerListView As System.Windows.Forms.ListView

    End Class

End Namespace
