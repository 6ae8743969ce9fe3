' Writes rows through the session database helper: one method saves a code/name pair only when no
' row matches that code, the other writes a five-column row selected by user code and window.
' Table names, column names and filter fragments come from StringResources by numeric key, and
' caller strings go into the filter text with single quotes doubled.
Partial Public NotInheritable Class MainForm2
    Inherits System.Windows.Forms.Form

    Private Sub SaveRegistryEntry(ByVal Codigo As String, ByVal Nome As String)

        ' Replace doubles each single quote, so O'Neil becomes O''Neil inside the quoted filter,
        ' and the same filter text is reused by the write below.
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685091), _
                            StringResources.GetCachedString(1276648071) & Replace(Codigo, "'", "''") & StringResources.GetCachedString(1276645316), _
                            True, StringResources.GetCachedString(1276682617)) = False Then

            ' Reached only when the existence check returns False, so a duplicate code leaves the
            ' stored row untouched.
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276685091), _
                            New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351)}, _
                            New String() {Codigo, Nome}, _
                            StringResources.GetCachedString(1276648071) & Replace(Codigo, "'", "''") & StringResources.GetCachedString(1276645316), _
                            False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), _
                            True, False, False, String.Empty, String.Empty)

        End If

    End Sub
    Private Sub SaveRegistryValue(ByVal CodigoUsuario As String, ByVal Janela As String, _
                                         ByVal Remoto As Double)

        ' Unlike SaveRegistryEntry, this write has no prior existence check, and the last two
        ' columns always receive an empty string and 0.
        AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276686825), _
                      New String() {StringResources.GetCachedString(1276965643), StringResources.GetCachedString(1276965658), _
                                    StringResources.GetCachedString(1276965733), StringResources.GetCachedString(1276684478), _
                                    StringResources.GetCachedString(1276965759)}, _
                      New Object() {CodigoUsuario, Janela, Remoto, String.Empty, 0}, _
                      StringResources.GetCachedString(1276965714) & Replace(CodigoUsuario, "'", "''") & StringResources.GetCachedString(1276965027) _
                      & Replace(Janela, "'", "''") & StringResources.GetCachedString(1276645316), False, True, _
                      StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), _
                      True, False, False, String.Empty, String.Empty)

    End Sub
End Class
