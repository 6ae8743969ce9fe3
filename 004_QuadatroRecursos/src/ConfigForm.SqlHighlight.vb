' Colors the e-mail box yellow or red when its text holds certain SQL-like words, and fills the
' notes box with a field read from a table row picked by the typed code.
Imports NORRARA.Visual

Partial Public NotInheritable Class ConfigForm
    Inherits System.Windows.Forms.Form

    Private Sub OnTextHighlightChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Atualizando a cor do campo texto (busca sql semelhante)
        If InStr(1, EmailTextBox.Text, "select", CompareMethod.Text) > 0 Or InStr(1, EmailTextBox.Text, "_valores", CompareMethod.Text) > 0 Then
            EmailTextBox.BackColor = Color.Yellow
        ElseIf InStr(1, EmailTextBox.Text, "update", CompareMethod.Text) > 0 Then
            EmailTextBox.BackColor = Color.Red
        Else
            EmailTextBox.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub OnFetchValueClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Val drops whatever follows the leading number, so "12x" becomes "12" and "abc" becomes
        ' "0" before being joined to the criteria string.
        NotesTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), "C23_Menu", StringResources.GetCachedString(1276644309) + CStr(Val(CodeTextBox.Text)), False)
    End Sub

End Class
