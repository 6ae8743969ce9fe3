' Lets the user pick a file for each of three path text boxes, but only when the session database
' type is Access. Each handler reads its box's text, opens a file dialog starting in a folder
' derived from that text or the database location, and writes the dialog's result back on success.
Partial Public NotInheritable Class SettingsForm
    Inherits System.Windows.Forms.Form

    Private Sub OnFirstBrowseClick(ByVal sender As Object, ByVal e As EventArgs)
        ' For any other database type the click does nothing, so the box keeps whatever was typed.
        If AppSession.GetDatabase().Info.Tipo <> NORRARA.Dados.TiposDB.Access Then Exit Sub

        Dim s As String = GetPluginPathTextBox().Text

        ' A blank or whitespace-only box makes the dialog start in the folder of the database's
        ' BaseDados value. The box changes only when the dialog call returns True.
        If NORRARA.Arquivos.DialogoAbrirArquivo(s, StringResources.GetCachedString(1276987922), NORRARA.Arquivos.RetornaNomePasta(If(Trim(s) = String.Empty, AppSession.GetDatabase().Info.BaseDados, s), True), StringResources.GetCachedString(1276988023)) Then GetPluginPathTextBox().Text = s
    End Sub

    Private Sub OnSecondBrowseClick(ByVal sender As Object, ByVal e As EventArgs)
        If AppSession.GetDatabase().Info.Tipo <> NORRARA.Dados.TiposDB.Access Then Exit Sub

        Dim s As String = GetSecondPathTextBox().Text

        ' The same start-folder fallback and write-back rule applies here.
        If NORRARA.Arquivos.DialogoAbrirArquivo(s, StringResources.GetCachedString(1276987922), NORRARA.Arquivos.RetornaNomePasta(If(Trim(s) = String.Empty, AppSession.GetDatabase().Info.BaseDados, s), True), StringResources.GetCachedString(1276988023)) Then GetSecondPathTextBox().Text = s
    End Sub

    Private Sub OnThirdBrowseClick(ByVal sender As Object, ByVal e As EventArgs)
        If AppSession.GetDatabase().Info.Tipo <> NORRARA.Dados.TiposDB.Access Then Exit Sub

        Dim s As String = GetThirdPathTextBox().Text

        If NORRARA.Arquivos.DialogoAbrirArquivo(s, StringResources.GetCachedString(1276987922), NORRARA.Arquivos.RetornaNomePasta(If(Trim(s) = String.Empty, AppSession.GetDatabase().Info.BaseDados, s), True), StringResources.GetCachedString(1276988023)) Then GetThirdPathTextBox().Text = s
    End Sub
End Class
