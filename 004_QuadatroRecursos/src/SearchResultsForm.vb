' Lists the rows returned by a LIKE query on the search box text, one list item per row with four
' subitems. Typing in the search box hides the list and the action button until Pesquisar runs
' again. A right click or the action button opens a popup menu. Its lowercased choice either opens
' the selected item in one of two record forms, chosen by the item's Tag, or opens the table
' settings dialog for the selected table. Load builds the columns through Initialize, which runs
' the first search.
Imports NORRARA.Visual

Partial Public NotInheritable Class SearchResultsForm

    ''' <summary>
    ''' A Nothing sender places the menu at the cursor, and a control anchors it to that control.
    ''' Two entries both return "Ok", so searching another table and adding a table lead to the same
    ''' branch.
    ''' </summary>
    Private Sub submenu(ByRef sender As Object)
        Dim mndMenu As New PopUpMenu
        Dim sOpcao As String

        ' With no selection, only the title is set and no entries are added.
        If Me.ResultList.SelectedItem Is Nothing Then
            mndMenu.Title = "Não há um campo no grid."
        Else
            mndMenu.Title = "Tabela do campo: " & Me.ResultList.SelectedItem.Text

            mndMenu.AddMenu("Abrir o subitem deste item", "Abrir o subitem deste item", False, False, True, True, _
                                Nothing)

            mndMenu.AddMenu("Pesquisar por outra tabela", "Ok", False, False, True, True, _
                                Nothing)

            mndMenu.AddMenu("Adicionar uma tabela ao campo", "Ok", False, False, True, True, _
                                Nothing)
        End If

        If sender Is Nothing Then
            sOpcao = LCase(Trim(mndMenu.ShowPopupMenu(Cursor.Position.X, Cursor.Position.Y, False)))
        Else
            sOpcao = LCase(Trim(mndMenu.ShowPopupMenu(sender)))
        End If

        Select Case sOpcao
            Case "abrir o subitem deste item"
                AbrirItemSelecionado()
            Case "ok"
                ' The dialog is reinitialized first, then given the origin table and empty parent
                ' filters, and ShowDialog blocks until it closes.
                AppHost.AppSession.TableSettingsForm.Initialize(True)

                If Not Me.ResultList.SelectedItem Is Nothing Then
                    ' SubItems(4) is the last value added per row in Pesquisar.
                    AppHost.AppSession.TableSettingsForm.TabeladeOrigem = Trim(Me.ResultList.SelectedItem.SubItems.Item(4).Text)
                End If

                AppHost.AppSession.TableSettingsForm.IsAvoParaExclusao = False
                AppHost.AppSession.TableSettingsForm.sChaveUnicaRegistro = "1"
                AppHost.AppSession.TableSettingsForm.CampoPaiFiltrar = String.Empty
                AppHost.AppSession.TableSettingsForm.CampoPaiValoresFiltrar = String.Empty

                AppHost.AppSession.TableSettingsForm.ShowDialog(Me)
        End Select

        mndMenu = Nothing
    End Sub

    Private Sub tsbtnMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActionButton.Click
        submenu(ActionButton)
    End Sub

    Private Sub btnPesquisar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchButton.Click
        Pesquisar()
    End Sub

    Private Sub SearchResultsForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainForm.RefreshWindowMenu(Me.Text, Me.Name, False)
    End Sub

    Private Sub SearchResultsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The icon, window position and window-menu entry are set before Initialize fills the
        ' list.
        Me.Icon = ResourceLoader.LoadIcon("Console 3.ico", 0)
        Forms.MoveForm(Me)
        AppHost.AppSession.MainForm.RefreshWindowMenu(Me.Text, Me.Name, False)

        Initialize()
    End Sub

    Private Sub SearchResultsForm_FormClosed1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainForm.RefreshWindowMenu(Me.Text, Me.Name, False)
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The Static flag belongs to this form instance, so the columns are rebuilt and the search
    ''' rerun only once unless bForcar is True.
    ''' </summary>
    Public Sub Initialize(Optional ByVal bForcar As Boolean = False)
        Static bCarregado As Boolean

        If bForcar OrElse Not bCarregado Then
            Me.ResultList.ImageList = Me.Icons
            Me.ResultList.Columns.Clear()
            Me.ResultList.Columns.Add(StringResources.GetCachedString(1276645214))
            Me.ResultList.Columns.Add(StringResources.GetCachedString(1276903984))
            Me.ResultList.Columns.Add(StringResources.GetCachedString(1276945922))
            Me.ResultList.Columns.Add(StringResources.GetCachedString(1276682164))
            Me.ResultList.Columns.Add(StringResources.GetCachedString(1276888534))
            Pesquisar()
            bCarregado = True
        End If
    End Sub

    ''' <summary>
    ''' The form stays disabled while rows load, so the list can't be used half-filled.
    ''' </summary>
    Private Sub Pesquisar()
        Dim itmX As ListViewItem
        Dim rs As NORRARA.Dados.Recordset = Nothing

        Me.Enabled = False
        Me.ResultList.Items.Clear()

        ' Quotes are doubled to keep the text inside the SQL literal, so O'Neil is sent as
        ' O''Neil. CarLike wraps it on both sides, and rows are read only when the call returns
        ' more than zero.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276945935) & AppSession.GetDatabase().CarLike & Replace(Me.SearchBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276945992), rs, String.Empty, True, String.Empty, False) > 0 Then
            AppSession.ProgressPopup.Show(rs.RecordCount, String.Empty, String.Empty, True, True)

            While Not rs.EOF
                ' The item's Tag (1 or anything else) chooses the target form in
                ' AbrirItemSelecionado. The first subitem's Tag holds the code copied into that
                ' form.
                itmX = Me.ResultList.Items.Add(CStr(rs.Value(StringResources.GetCachedString(1276645214))), 0)
                itmX.Tag = CStr(Val(rs.Value(StringResources.GetCachedString(1276644508))))
                itmX.SubItems.Add(rs.Value(StringResources.GetCachedString(1276679521))).Tag = CStr(Val(rs.Value(StringResources.GetCachedString(1276644844))))
                itmX.SubItems.Add(rs.Value(StringResources.GetCachedString(1276679533)))
                itmX.SubItems.Add(rs.Value(StringResources.GetCachedString(1276682164)))
                itmX.SubItems.Add(rs.Value(StringResources.GetCachedString(1276681375)))

                rs.MoveNext()
                AppSession.ProgressPopup.Update(-1, String.Empty, False)
            End While
        End If

        AppSession.ProgressPopup.Hide(True)
        Me.ResultList.AutoResize(-1)

        rs = Nothing
        Me.Enabled = True

        ' This undoes what SearchBox_TextChanged hides, once fresh results are in the list.
        Me.HintLabel.Visible = False
        Me.ResultList.Visible = True
        Me.ActionButton.Visible = True
        Me.BringToFront()
    End Sub

    Private Sub AbrirItemSelecionado()
        If Not Me.ResultList.SelectedItem Is Nothing Then
            ' Val of the Tag decides the form: "1" opens RecordForm11, and any other value, "0"
            ' included, opens RecordEditorForm5.
            If Val(Me.ResultList.SelectedItem.Tag) = 1 Then
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm11, False, False, True, True, StringResources.GetCachedString(1276645544), 0, DialogResult.None) Then
                    ' SubItems(1) is the first added subitem, since index 0 is the item itself.
                    ' The code is set only if the form was shown or activated.
                    AppHost.AppSession.RecordForm11.CodeTextBox.Text = CStr(Me.ResultList.SelectedItem.SubItems(1).Tag)
                End If
            Else
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), 0, DialogResult.None) Then
                    AppHost.AppSession.RecordEditorForm5.CodeTextBox.Text = CStr(Me.ResultList.SelectedItem.SubItems(1).Tag)
                End If
            End If
        End If
    End Sub

    Private Sub ResultList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ResultList.MouseDown
        If e.Button = MouseButtons.Right Then
            ' Passing Nothing opens the menu at the mouse position.
            submenu(Nothing)
        End If
    End Sub

    Private Sub SearchBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchBox.TextChanged
        ' Hiding the stale results keeps the menu from acting on rows that no longer match the
        ' search text.
        Me.HintLabel.Visible = True
        Me.ResultList.Visible = False
        Me.ActionButton.Visible = False
    End Sub
End Class
