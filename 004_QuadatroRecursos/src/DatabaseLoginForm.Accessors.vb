Partial Public NotInheritable Class DatabaseLoginForm

    ''' <summary>The box of the terminal (user) name, as MainForm.ReturnToMainForm reaches it.</summary>
    Public Function GetUserTextBox() As System.Windows.Forms.Control
        Return Me.UserTextBox
    End Function

    Public Sub SetUserTextBox(ByVal value As System.Windows.Forms.TextBox)
        Me.UserTextBox = value
    End Sub

End Class
