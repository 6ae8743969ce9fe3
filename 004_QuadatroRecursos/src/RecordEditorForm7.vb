' Drives a single-record editor keyed by the code text box: each change to the code reruns a
' lookup that fills the description and notes boxes, and the save, delete and navigation buttons
' build their row filter from the same escaped code through CodeForSql. StatusFlag is the shared
' state: Gray for a fresh code from BtnNovo_Click, Up when the row is found or saved, and Down
' when it is missing or deleted. Initialize wires up the code box and starts a new record.
' LockButton, when checked, stops the code box's change handler from reloading fields.
Imports NORRARA.Dados
Imports NORRARA.Visual

Public NotInheritable Class RecordEditorForm7

    ''' <summary>
    ''' Sets the icon from a resource, calls CarregaJanelas, then runs Initialize without forcing.
    ''' </summary>
    Private Sub RecordEditorForm7_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        AppHost.AppSession.Instancia.CarregaJanelas(Text, Name, False)
        Initialize(False)
    End Sub

    Private Sub RecordEditorForm7_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.Instancia.CarregaJanelas(Text, Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' The Static flag survives between calls, so Initialize(False) twice runs the body once, while
    ''' Initialize(True) always runs it again.
    ''' </summary>
    Public Sub Initialize(Optional ByVal forcar As Boolean = False)
        Static initialized As Boolean
        If Not forcar AndAlso initialized Then Exit Sub

        StatusFlag.Start(CodeTextBox)
        CodeTextBox.Configura(TiposDados.Texto, QuickSearchButton, Nothing, 0, False)
        ' Passing Nothing works because BtnNovo_Click reads neither argument, and this leaves the
        ' form on a fresh code with a Gray flag.
        BtnNovo_Click(Nothing, Nothing)

        initialized = True
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the code can sit between quotes in the filter strings; for
    ''' example, O'K becomes O''K. The save call still gets the raw Text in its value array.
    ''' </summary>
    Private Function CodeForSql() As String
        Return CodeTextBox.Text.Replace("'", "''")
    End Function

    Private Sub BtnExcluir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteButton.Click
        If _
            AccessControl.CheckAccess(StringResources.GetCachedString(1276646850), StringResources.GetCachedString(1276644140),
                                      DialogMode.Delete, True, String.Empty, False) Then
            ' The form stays disabled only for the database call and is re-enabled whatever the
            ' result.
            Enabled = False
            Dim apagou As Boolean =
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276764337),
                                                         StringResources.GetCachedString(1276648071) & CodeForSql() & StringResources.GetCachedString(1276645316),
                                                         True, True, False, StringResources.GetCachedString(1276647978),
                                                         String.Empty, String.Empty)
            Enabled = True
            ' Success shows Down because the row is gone. On failure the flag stays Gray for an
            ' unsaved new code and otherwise returns to Up.
            StatusFlag.Signal(If(apagou, InfoFlag.Flags.Down, If(StatusFlag.IsGray, InfoFlag.Flags.Gray, InfoFlag.Flags.Up)))
        End If
    End Sub

    Private Sub BtnGravar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click
        If _
            AccessControl.CheckAccess(StringResources.GetCachedString(1276646850), StringResources.GetCachedString(1276644140),
                                      DialogMode.Save, True, String.Empty, False) Then
            If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276819918)},
                                                       New System.Windows.Forms.TextBox() {CodeTextBox, DescriptionTextBox}, True) Then
                Enabled = False
                ' This uses And rather than AndAlso, so the existence query runs even when the
                ' flag is not Gray. Only a Gray code that already exists triggers the swap below.
                If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276764337),
                                                                                   StringResources.GetCachedString(1276648071) & CodeForSql() & StringResources.GetCachedString(1276645316),
                                                                                   True, StringResources.GetCachedString(1276682617)) Then
                    ' LockButton stays checked while BtnNovo_Click replaces the code, so the
                    ' change handler does not load the existing row over what the user typed. The
                    ' save then uses the new code.
                    LockButton.Checked = True
                    BtnNovo_Click(NewButton, New EventArgs)
                    LockButton.Checked = False
                End If
                Dim gravou As Boolean =
                    AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276764337),
                                                             New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276644303)},
                                                             New String() {CodeTextBox.Text, DescriptionTextBox.Text, NotesTextBox.Text},
                                                             StringResources.GetCachedString(1276648071) & CodeForSql() & StringResources.GetCachedString(1276645316),
                                                             True, True,
                                                             StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177),
                                                             True, False, False, String.Empty, String.Empty)
                Enabled = True
                ' Mirrors the delete case: success shows Up, and failure keeps Gray for a new code
                ' and shows Down otherwise.
                StatusFlag.Signal(If(gravou, InfoFlag.Flags.Up, If(StatusFlag.IsGray, InfoFlag.Flags.Gray, InfoFlag.Flags.Down)))
            End If
        End If
    End Sub


    Private Sub BtnPrimeiro_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FirstButton.Click
        Movim(TiposMov.Primeiro)
    End Sub

    Private Sub BtnAnterior_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PreviousButton.Click
        Movim(TiposMov.Anterior)
    End Sub

    Private Sub BtnProximo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NextButton.Click
        Movim(TiposMov.Proximo)
    End Sub

    Private Sub BtnUltimo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LastButton.Click
        Movim(TiposMov.Ultimo)
    End Sub

    ''' <summary>
    ''' The four navigation buttons share this method and differ only in the TiposMov value. Any
    ''' change it makes to the code box's text reloads the other fields through
    ''' EdtCodigo_TextChanged unless LockButton is checked.
    ''' </summary>
    Private Sub Movim(ByVal tpMovim As TiposMov)
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276764337),
                                             StringResources.GetCachedString(1276648071) & CodeForSql() & StringResources.GetCachedString(1276645316),
                                             StringResources.GetCachedString(1276644844), CodeTextBox, tpMovim, String.Empty, False, String.Empty)
    End Sub

    Private Sub BtnNovo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewButton.Click
        ' When the new code differs from the current text, this also fires the lookup in
        ' EdtCodigo_TextChanged. The Gray signal below then overrides whatever flag that lookup
        ' set.
        CodeTextBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276764337), StringResources.GetCachedString(1276644844),
                                                                 String.Empty, False, True, False, String.Empty, String.Empty)
        Forms.Foco(CodeTextBox, True, True)
        StatusFlag.Signal(InfoFlag.Flags.Gray)
    End Sub

    Private Sub BtnPesqRapida_Click(ByVal sender As Object, ByVal e As EventArgs) Handles QuickSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646850), CodeTextBox, String.Empty, String.Empty,
                                          AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub EdtCodigo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeTextBox.TextChanged
        ' BtnGravar_Click relies on this early exit when it swaps in a new code.
        If LockButton.Checked Then Exit Sub
        StatusFlag.Disabled = True
        Dim rs As Recordset = Nothing
        ' A result above zero takes the fill branch and is the only path that reads rs. Zero or
        ' less clears both fields and shows Down.
        If AppSession.GetDatabase().TBExecutaSql(String.Concat(StringResources.GetCachedString(1277027768), CodeForSql(), StringResources.GetCachedString(1276645316)),
                                                 rs, String.Empty, True, String.Empty, False) > 0 Then
            DescriptionTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276650351)))
            NotesTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276644303)))
            StatusFlag.Signal(InfoFlag.Flags.Up)
        Else
            DescriptionTextBox.Text = String.Empty
            NotesTextBox.Text = String.Empty
            StatusFlag.Signal(InfoFlag.Flags.Down)
        End If
        rs = Nothing
        StatusFlag.Disabled = False
    End Sub

End Class
