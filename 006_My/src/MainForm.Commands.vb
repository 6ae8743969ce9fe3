' Command handlers of the main form. They rebuild the image lists used by the toolbar, tree,
' search list and main list, and they save or delete the selected entry through the database
' object from AppRuntime.GetDatabase. They also switch the window between normal and tray state,
' and show, activate or close the windows listed in SetContentList. Most view settings are written
' to AppRuntime.Paths.IniFile under one section key and then applied by RefreshViewMode, and data
' changes are followed by LoadSelectedNode so the list reloads. AppRuntime.Paths.InTray is shared
' state: ToggleMainWindow flips it, and both delete handlers refuse to run while it is set. Each
' SetContentList item holds an Application.OpenForms index in its Text and a form name in its Tag.
Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Rebuilds image lists in stages chosen by the flags. With both flags False it rebuilds
    ''' toolbar, tree and list images. With toolbarOnly it rebuilds only the toolbar, and skips even
    ''' that once the toolbar is already at 32 pixels. With listOnly it skips toolbar and tree and
    ''' goes straight to the list images. SetLargeIcons is reloaded first in every case, even when
    ''' the method leaves early.
    ''' </summary>
    Private Sub LoadImageLists(ByRef toolbarOnly As Boolean, ByRef listOnly As Boolean)

        Me.SetLargeIcons.Images.Clear()
        Me.SetLargeIcons.ImageSize = New Size(32, 32)
        Me.SetLargeIcons.Images.Add(ResourceStrings.Lookup(735088872), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735088872)))

        If Not listOnly Then

            ' ToolbarImages.ImageSize is set to 32x32 below on every rebuild, so after the first
            ' full load a toolbarOnly call always exits here without touching anything.
            If toolbarOnly AndAlso Me.ToolbarImages.ImageSize.Height = 32 Then
                Exit Sub
            End If

            ' The toolbar is detached from its ImageList while the images are cleared and
            ' re-added, and reattached once all eight entries exist.
            Me.MainToolStrip.ImageList = Nothing
            Me.ToolbarImages.Images.Clear()
            Me.ToolbarImages.ImageSize = New Size(32, 32)
            Me.ToolbarImages.Images.Add(ResourceStrings.Lookup(735088859), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735088840)))
            Me.ToolbarImages.Images.Add(ResourceStrings.Lookup(735088822), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735088807)))
            Me.ToolbarImages.Images.Add(ResourceStrings.Lookup(735088789), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735088770)))
            Me.ToolbarImages.Images.Add(ResourceStrings.Lookup(735088752), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735091092)))
            Me.ToolbarImages.Images.Add(ResourceStrings.Lookup(735088738), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735090914)))
            Me.ToolbarImages.Images.Add(ResourceStrings.Lookup(735088726), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735090853)))
            Me.ToolbarImages.Images.Add(ResourceStrings.Lookup(735088710), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735088698)))
            Me.ToolbarImages.Images.Add(ResourceStrings.Lookup(735088686), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735091442)))
            Me.MainToolStrip.ImageList = Me.ToolbarImages

            ' These keys must match the keys added above. For example, FirstToolButton takes the
            ' key of the fifth toolbar entry and SetSettingsButton the eighth.
            Me.FirstToolButton.ImageKey = ResourceStrings.Lookup(735088738)
            Me.SecondToolButton.ImageKey = ResourceStrings.Lookup(735088726)
            Me.SetRefreshButton.ImageKey = ResourceStrings.Lookup(735088752)
            Me.SetSaveButton.ImageKey = ResourceStrings.Lookup(735088789)
            Me.SetSaveAsButton.ImageKey = ResourceStrings.Lookup(735088822)
            Me.SetDeleteButton.ImageKey = ResourceStrings.Lookup(735088859)
            Me.SetHelpButton.ImageKey = ResourceStrings.Lookup(735088710)
            Me.SetSettingsButton.ImageKey = ResourceStrings.Lookup(735088686)

            ' A toolbarOnly call ends here, so tree and list images are left as they were.
            If toolbarOnly Then
                Exit Sub
            End If

            ' Both the tree and the search list draw from SetTreeImages, so both are detached
            ' before it is cleared and are reattached together at the end of the method.
            Me.MainTree.ImageList = Nothing
            Me.SetSearchList.LargeImageList = Nothing
            Me.SetSearchList.SmallImageList = Nothing
            Me.SetTreeImages.Images.Clear()
            Me.SetTreeImages.ImageSize = New Drawing.Size(16, 16)
            Me.SetTreeImages.Images.Add(ResourceStrings.Lookup(735088677), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735085788)))
            Me.SetTreeImages.Images.Add(ResourceStrings.Lookup(735088662), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735081670)))
            Me.SetTreeImages.Images.Add(ResourceStrings.Lookup(735090584), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735084390)))
            Me.SetTreeImages.Images.Add(ResourceStrings.Lookup(735083773), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735080035)))
            Me.SetTreeImages.Images.Add(ResourceStrings.Lookup(735088646), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735084444)))
            Me.SetTreeImages.Images.Add(ResourceStrings.Lookup(735089140), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735089140)))
            Me.SetTreeImages.Images.Add(ResourceStrings.Lookup(735089128), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735089108)))
            Me.SetTreeImages.Images.Add(ResourceStrings.Lookup(735089081), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735089064)))
            Me.SetTreeImages.Images.Add(ResourceStrings.Lookup(735089051), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735089051)))
            Me.SetTreeImages.Images.Add(ResourceStrings.Lookup(735083059), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735083059)))
            Me.SetTreeImages.Images.Add(ResourceStrings.Lookup(735082539), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735082539)))

        End If

        ' The list stays hidden while its image list is rebuilt and is shown again at the end,
        ' including when loading the dynamic images fails.
        Me.MainList.Visible = False

        Me.MainList.LargeImageList = Nothing
        Me.MainList.SmallImageList = Nothing

        Me.SetListImages.Images.Clear()
        Me.SetListImages.ImageSize = New Size(32, 32)
        Me.SetListImages.Images.Add(ResourceStrings.Lookup(735089140), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735089030)))
        Me.SetListImages.Images.Add(ResourceStrings.Lookup(735088677), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735085788)))
        Me.SetListImages.Images.Add(ResourceStrings.Lookup(735088662), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735081670)))
        Me.SetListImages.Images.Add(ResourceStrings.Lookup(735090584), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735084390)))
        Me.SetListImages.Images.Add(ResourceStrings.Lookup(735083773), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735080035)))
        Me.SetListImages.Images.Add(ResourceStrings.Lookup(735088646), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735084444)))
        Me.SetListImages.Images.Add(ResourceStrings.Lookup(735089012), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735089012)))
        Me.SetListImages.Images.Add(ResourceStrings.Lookup(735089001), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735089001)))
        Me.SetListImages.Images.Add(ResourceStrings.Lookup(735088973), QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735088973)))

        ' Arquivo, X and MedtArquivos serve only the dynamic image load below.
        Dim Arquivo As String
        Dim X As Integer

        Dim MedtArquivos As UserLicenceTable

        ' Images are added beyond the fixed entries for each licence kind 1 through 6. LoadEntries
        ' returns the entry count, and each entry's description is used both as the image key and
        ' as the source passed to RecIcone or RecImagem.
        Try
            MedtArquivos = New UserLicenceTable
            For X = 1 To 6
                For Y = 0 To MedtArquivos.LoadEntries(CType(X, UserLicenceTable.LicenceKind), True) - 1
                    Arquivo = MedtArquivos.GetDescription(CStr(Y))
                    ' TestaImagemIcone chooses the loader: RecIcone when it returns True,
                    ' otherwise RecImagem.
                    If NORRARA.Recursos.TestaImagemIcone(Arquivo) Then
                        Me.SetListImages.Images.Add(Arquivo, QUAVOTRA.ResLib.AppResLib.RecIcone(Arquivo))
                    Else
                        Me.SetListImages.Images.Add(Arquivo, QUAVOTRA.ResLib.AppResLib.RecImagem(Arquivo))
                    End If
                Next
            Next
            MedtArquivos = Nothing
        Catch ex As Exception
            NORRARA.Geral.ExibeErros(ex, String.Empty)
        End Try

        Me.MainList.LargeImageList = Me.SetListImages
        Me.MainList.SmallImageList = Me.SetListImages
        Me.MainTree.ImageList = Me.SetTreeImages

        Me.SetSearchList.LargeImageList = Me.SetTreeImages
        Me.SetSearchList.SmallImageList = Me.SetTreeImages

        Me.MainList.Visible = True

    End Sub

    ''' <summary>
    ''' Writes the selected list item as a record for the current user. It needs a selected list
    ''' item and a selected tree node, and the node's text must differ from the table-name key.
    ''' DeleteSelectedItem requires the opposite, so saving and deleting apply to different tree
    ''' nodes.
    ''' </summary>
    Public Sub SaveSelectedItem(sender As Object, e As EventArgs)

        If Me.MainList.SelectedItem IsNot Nothing AndAlso Me.MainTree.SelectedNode IsNot Nothing AndAlso Me.MainTree.SelectedNode.Text <> ResourceStrings.Lookup(735084390) Then
            ' Titulo wraps the item text between two resource fragments and is passed twice to
            ' TBGravaRegistro below.
            Dim Titulo As String = ResourceStrings.Lookup(735088940) & Me.MainList.SelectedItem.Text & ResourceStrings.Lookup(735088913)
            Dim Banco As NORRARA.Dados.BaseDadosX = AppRuntime.GetDatabase()
            ' The six field names pair with the six values by position: user code, the item's
            ' second subitem text, the item's Name, its Text, its ImageKey, then the tree node's
            ' Name. SubItems(1) requires every item to carry at least one subitem besides its
            ' text. The condition combines the user code with the item Name after one resource
            ' substring is removed from it.
            Banco.TBGravaRegistro(ResourceStrings.Lookup(735084390), _
                New String() {ResourceStrings.Lookup(735075941), ResourceStrings.Lookup(735062213), ResourceStrings.Lookup(735078199), ResourceStrings.Lookup(735087184), ResourceStrings.Lookup(735087173), ResourceStrings.Lookup(735075927)}, _
                New String() {AppRuntime.Paths.CurrentUser.Code, Me.MainList.SelectedItem.SubItems(1).Text, Me.MainList.SelectedItem.Name, Me.MainList.SelectedItem.Text, Me.MainList.SelectedItem.ImageKey, Me.MainTree.SelectedNode.Name}, _
                ResourceStrings.Lookup(735087153) & AppRuntime.Paths.CurrentUser.Code & ResourceStrings.Lookup(735087137) & Replace(Me.MainList.SelectedItem.Name, ResourceStrings.Lookup(735089387), String.Empty) & ResourceStrings.Lookup(735076448), _
                False, True, Titulo, Titulo, True, False, False, String.Empty, String.Empty)
        End If

    End Sub

    ''' <summary>
    ''' The view mode is refreshed only while the form is visible. The ini file is reloaded every
    ''' time before RefreshListItems, so the item refresh reads the file's current contents.
    ''' </summary>
    Public Sub RefreshOnActivate(sender As Object, e As EventArgs)

        If Me.Visible Then
            RefreshViewMode(Me, New EventArgs())
        End If
        AppRuntime.Paths.IniFile.Reload()
        RefreshListItems()

    End Sub

    ''' <summary>
    ''' Delegates to SelectTreeNode with True.
    ''' </summary>
    Public Sub ReloadIcons(sender As Object, e As EventArgs)

        SelectTreeNode(True)

    End Sub

    Public Sub ApplyRecentFilter(sender As Object, e As EventArgs)

        If Me.SetSearchList.SelectedItem IsNot Nothing AndAlso Me.Enabled Then
            Me.Enabled = False
            Today.AddDays(-180)
            LCase(Trim(Me.SetSearchList.SelectedItem.SubItems(1).Text))
            Me.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Refused with a message while the window is in the tray. The delete condition is built only
    ''' from the current user code, whereas DeleteSelectedItem also appends the selected item's
    ''' Name. LoadSelectedNode then reloads the view.
    ''' </summary>
    Public Sub DeleteUserRecord(sender As Object, e As EventArgs)

        If AppRuntime.Paths.InTray Then
            NORRARA.Geral.MsgBox(ResourceStrings.Lookup(735089368), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        Dim Banco As NORRARA.Dados.BaseDadosX = AppRuntime.GetDatabase()
        Banco.TBApagaRegistro(ResourceStrings.Lookup(735084390), _
            ResourceStrings.Lookup(735087153) & AppRuntime.Paths.CurrentUser.Code & ResourceStrings.Lookup(735076448), _
            True, True, True, ResourceStrings.Lookup(735089286), String.Empty, String.Empty)
        LoadSelectedNode()

    End Sub

    ''' <summary>
    ''' Hides the window into the tray without closing the open forms. This applies only when the
    ''' window is not already in the tray; otherwise the toggle restores it.
    ''' </summary>
    Public Sub HideMainWindow(sender As Object, e As EventArgs)

        ToggleMainWindow(False)

    End Sub

    ''' <summary>
    ''' Toggles between tray and normal state from the current InTray value. Exibir records whether
    ''' windows should end up visible. When closeForms is set, CloseAllForms runs, but it does
    ''' nothing unless SetContentList has a selected item.
    ''' </summary>
    Public Sub ToggleMainWindow(closeForms As Boolean)

        Try
            Dim Exibir As Boolean = False
            If AppRuntime.Paths.InTray Then
                MyBase.Show()
                Me.TrayIcon.Visible = False
                RefreshViewMode(Me, New EventArgs())
                Me.BringToFront()
                Me.HideFormsMenuItem.Enabled = True
                Exibir = True
            Else
                Me.TrayIcon.Visible = True
                Me.Hide()
                Me.HideFormsMenuItem.Enabled = False
                Exibir = False
                If closeForms Then
                    CloseAllForms(Me.SetToolbarSeparatorThree, New EventArgs())
                End If
            End If

            ' With the hide-forms option checked, each listed form found open by its Tag name is
            ' matched to the new main-window visibility, provided it is enabled. Its Text is
            ' parsed by Val into an OpenForms index, so for example "3" selects OpenForms(3).
            If Me.HideFormsMenuItem.Checked Then
                For Indice As Integer = 0 To Me.SetContentList.Items.Count - 1
                    If FormHelpers.IsFormOpen(CStr(Me.SetContentList.Items(Indice).Tag)) Then
                        Dim Janela As Form = Application.OpenForms(CInt(Val(Me.SetContentList.Items(Indice).Text)))
                        If Janela.Enabled Then
                            Janela.Visible = Exibir
                        End If
                        Janela = Nothing
                    End If
                Next
            End If

            ' The flag flips only after all the work above, so inside the branches InTray still
            ' holds the old state. If an exception is thrown earlier, the flag keeps its old
            ' value.
            AppRuntime.Paths.InTray = Not AppRuntime.Paths.InTray
            If AppRuntime.Paths.InTray Then
                ' The balloon tip shows for 1000 milliseconds, and only when the window has just
                ' gone to the tray.
                Me.TrayIcon.ShowBalloonTip(1000, ResourceStrings.Lookup(735097080), ResourceStrings.Lookup(735089243), ToolTipIcon.Info)
            End If
        Catch ex As Exception
            NORRARA.Geral.ExibeErros(ex, String.Empty)
        End Try

    End Sub

    ''' <summary>
    ''' Flips a 0/1 ini setting. Only a stored value equal to 1 becomes 0; an empty, missing, "0" or
    ''' "5" value becomes 1. The new value is written back, then RefreshViewMode applies it.
    ''' </summary>
    Public Sub ToggleSettingOne(sender As Object, e As EventArgs)

        Dim Valor As Integer = If(Val(AppRuntime.Paths.IniFile.Setting(ResourceStrings.Lookup(735079005), ResourceStrings.Lookup(735090273), False)) = 1, 0, 1)
        AppRuntime.Paths.IniFile.Setting(ResourceStrings.Lookup(735079005), ResourceStrings.Lookup(735090273), CStr(Valor), True)
        RefreshViewMode(Me, New EventArgs())

    End Sub

    ''' <summary>
    ''' Deletes the selected item's record, but only when the selected tree node's text equals the
    ''' table-name key, which is the node that SaveSelectedItem refuses. Refused with a message
    ''' while in the tray, and LoadSelectedNode reloads the view afterwards.
    ''' </summary>
    Public Sub DeleteSelectedItem(sender As Object, e As EventArgs)

        If AppRuntime.Paths.InTray Then
            NORRARA.Geral.MsgBox(ResourceStrings.Lookup(735089368), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        If Me.MainList.SelectedItem IsNot Nothing AndAlso Me.MainTree.SelectedNode IsNot Nothing AndAlso Me.MainTree.SelectedNode.Text = ResourceStrings.Lookup(735084390) Then
            Dim Banco As NORRARA.Dados.BaseDadosX = AppRuntime.GetDatabase()
            Banco.TBApagaRegistro(ResourceStrings.Lookup(735084390), _
                ResourceStrings.Lookup(735087153) & AppRuntime.Paths.CurrentUser.Code & ResourceStrings.Lookup(735087137) & Me.MainList.SelectedItem.Name & ResourceStrings.Lookup(735076448), _
                True, True, True, ResourceStrings.Lookup(735089661), String.Empty, String.Empty)
            LoadSelectedNode()
        End If

    End Sub

    Public Sub CloseForm(sender As Object, e As EventArgs)

        Close()

    End Sub

    ''' <summary>
    ''' Resets both splitters. ContentSplitter gets 70% of its height, so a height of 400 gives 280.
    ''' ListSplitter gets a fixed 250 pixels.
    ''' </summary>
    Public Sub ApplyLayout(sender As Object, e As EventArgs)

        Me.ContentSplitter.SplitterDistance = CInt(Me.ContentSplitter.Height * 0.7)
        Me.ListSplitter.SplitterDistance = 250
        RefreshViewMode(Me, New EventArgs())

    End Sub

    ''' <summary>
    ''' Each view handler does nothing if the list already uses its view. Otherwise it hides the
    ''' list, stores the View value, applies it with RefreshViewMode and reloads the node. CStr on
    ''' the enum stores its numeric value, for example "4" for View.Tile.
    ''' </summary>
    Private Sub SetTileView(sender As Object, e As EventArgs)

        If Me.MainList.View <> View.Tile Then
            Me.MainList.Visible = False
            AppRuntime.Paths.IniFile.Setting(ResourceStrings.Lookup(735079005), ResourceStrings.Lookup(735090248), CStr(View.Tile), True)
            RefreshViewMode(Me, New EventArgs())
            LoadSelectedNode()
        End If

    End Sub

    ''' <summary>
    ''' Same sequence as SetTileView, storing View.LargeIcon, whose numeric value is 0.
    ''' </summary>
    Public Sub SetIconView(sender As Object, e As EventArgs)

        If Me.MainList.View <> View.LargeIcon Then
            Me.MainList.Visible = False
            AppRuntime.Paths.IniFile.Setting(ResourceStrings.Lookup(735079005), ResourceStrings.Lookup(735090248), CStr(View.LargeIcon), True)
            RefreshViewMode(Me, New EventArgs())
            LoadSelectedNode()
        End If

    End Sub

    ''' <summary>
    ''' Same sequence, storing View.List, whose numeric value is 3.
    ''' </summary>
    Public Sub SetListView(sender As Object, e As EventArgs)

        If Me.MainList.View <> View.List Then
            Me.MainList.Visible = False
            AppRuntime.Paths.IniFile.Setting(ResourceStrings.Lookup(735079005), ResourceStrings.Lookup(735090248), CStr(View.List), True)
            RefreshViewMode(Me, New EventArgs())
            LoadSelectedNode()
        End If

    End Sub

    ''' <summary>
    ''' Same sequence, storing View.Details, whose numeric value is 1.
    ''' </summary>
    Public Sub SetDetailsView(sender As Object, e As EventArgs)

        If Me.MainList.View <> View.Details Then
            Me.MainList.Visible = False
            AppRuntime.Paths.IniFile.Setting(ResourceStrings.Lookup(735079005), ResourceStrings.Lookup(735090248), CStr(View.Details), True)
            RefreshViewMode(Me, New EventArgs())
            LoadSelectedNode()
        End If

    End Sub

    ''' <summary>
    ''' Pending messages are processed before and after focusing the list. The form is activated
    ''' only when both visible and enabled, and any exception is swallowed without a message.
    ''' </summary>
    Public Sub RefreshFocus(sender As Object, e As EventArgs)

        Try
            Application.DoEvents()
            Me.MainList.Focus()
            If Me.Visible And Me.Enabled Then
                Activate()
            End If
            Me.Refresh()
            Application.DoEvents()
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Brings the selected listed form to the front, using the selected item's Text as its
    ''' Application.OpenForms index. An IndexOutOfRangeException is not reported; every other
    ''' exception goes to ExibeErros.
    ''' </summary>
    Public Sub ShowOpenForm(sender As Object, e As EventArgs)

        Try
            If Me.SetContentList.Items.Count <= 0 OrElse Me.SetContentList.SelectedItem Is Nothing Then
                Exit Sub
            End If
            Dim Janela As Form = Application.OpenForms(CInt(Val(Me.SetContentList.SelectedItem.Text)))
            If Janela.Enabled Or Janela.Visible Then
                Janela.Show()
                Janela.BringToFront()
            End If
            Janela = Nothing
        Catch ex As Exception
            If Not TypeOf ex Is IndexOutOfRangeException Then
                NORRARA.Geral.ExibeErros(ex, String.Empty)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Brings every listed form to the front, but only runs when some item in the list is selected.
    ''' </summary>
    Public Sub ShowAllOpenForms(sender As Object, e As EventArgs)

        Try
            If Me.SetContentList.Items.Count <= 0 OrElse Me.SetContentList.SelectedItem Is Nothing Then
                Exit Sub
            End If
            For Indice As Integer = 0 To Me.SetContentList.Items.Count - 1
                Dim Janela As Form = Application.OpenForms(CInt(Val(Me.SetContentList.Items(Indice).Text)))
                If Janela.Enabled Or Janela.Visible Then
                    Janela.Show()
                    Janela.BringToFront()
                End If
                Janela = Nothing
            Next
        Catch ex As Exception
            If Not TypeOf ex Is IndexOutOfRangeException Then
                NORRARA.Geral.ExibeErros(ex, String.Empty)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Reopens or activates the selected form by the name in its Tag. This happens only when the
    ''' form at the stored index is both enabled and visible and the trimmed Tag is not empty.
    ''' </summary>
    Public Sub OpenSelectedForm(sender As Object, e As EventArgs)

        Try
            If Me.SetContentList.Items.Count <= 0 OrElse Me.SetContentList.SelectedItem Is Nothing Then
                Exit Sub
            End If
            Dim Janela As Form = Application.OpenForms(CInt(Val(Me.SetContentList.SelectedItem.Text)))
            If Janela.Enabled And Janela.Visible AndAlso Trim(CStr(Me.SetContentList.SelectedItem.Tag)) <> String.Empty Then
                FormHelpers.OpenOrActivateForm(Trim(CStr(Me.SetContentList.SelectedItem.Tag)), False, True, True, Nothing, True, True)
            End If
            Janela = Nothing
        Catch ex As Exception
            If Not TypeOf ex Is IndexOutOfRangeException Then
                NORRARA.Geral.ExibeErros(ex, String.Empty)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Disposes the selected form if it is enabled or visible. RefreshFormList then rebuilds the
    ''' list even when an exception was caught, but not after the early Exit Sub.
    ''' </summary>
    Public Sub CloseSelectedForm(sender As Object, e As EventArgs)

        Try
            If Me.SetContentList.Items.Count <= 0 OrElse Me.SetContentList.SelectedItem Is Nothing Then
                Exit Sub
            End If
            Dim Janela As Form = Application.OpenForms(CInt(Val(Me.SetContentList.SelectedItem.Text)))
            If Janela.Enabled Or Janela.Visible Then
                Janela.Dispose()
            End If
            Janela = Nothing
        Catch ex As Exception
            If Not TypeOf ex Is IndexOutOfRangeException Then
                NORRARA.Geral.ExibeErros(ex, String.Empty)
            End If
        End Try
        RefreshFormList(String.Empty, String.Empty, False)

    End Sub

    ''' <summary>
    ''' Also requires a selected item before it does anything. Disposing a form removes it from
    ''' Application.OpenForms and shifts later indices down, so the loop walks from the last list
    ''' item to the first; earlier stored indices stay valid as long as the list is in ascending
    ''' index order.
    ''' </summary>
    Public Sub CloseAllForms(sender As Object, e As EventArgs)

        Try
            If Me.SetContentList.Items.Count <= 0 OrElse Me.SetContentList.SelectedItem Is Nothing Then
                Exit Sub
            End If
            For Indice As Integer = Me.SetContentList.Items.Count - 1 To 0 Step -1
                Dim Janela As Form = Application.OpenForms(CInt(Val(Me.SetContentList.Items(Indice).Text)))
                If Janela.Enabled Or Janela.Visible Then
                    Janela.Dispose()
                End If
                Janela = Nothing
            Next
        Catch ex As Exception
            If Not TypeOf ex Is IndexOutOfRangeException Then
                NORRARA.Geral.ExibeErros(ex, String.Empty)
            End If
        End Try
        RefreshFormList(String.Empty, String.Empty, False)

    End Sub

    ''' <summary>
    ''' Same 0/1 flip as ToggleSettingOne, applied to another key in the same section.
    ''' </summary>
    Public Sub ToggleSettingTwo(sender As Object, e As EventArgs)

        Dim Valor As Integer = If(Val(AppRuntime.Paths.IniFile.Setting(ResourceStrings.Lookup(735079005), ResourceStrings.Lookup(735078988), False)) = 1, 0, 1)
        AppRuntime.Paths.IniFile.Setting(ResourceStrings.Lookup(735079005), ResourceStrings.Lookup(735078988), CStr(Valor), True)
        RefreshViewMode(Me, New EventArgs())

    End Sub

    ''' <summary>
    ''' Same 0/1 flip, applied to a third key.
    ''' </summary>
    Public Sub ToggleSettingThree(sender As Object, e As EventArgs)

        Dim Valor As Integer = If(Val(AppRuntime.Paths.IniFile.Setting(ResourceStrings.Lookup(735079005), ResourceStrings.Lookup(735063647), False)) = 1, 0, 1)
        AppRuntime.Paths.IniFile.Setting(ResourceStrings.Lookup(735079005), ResourceStrings.Lookup(735063647), CStr(Valor), True)
        RefreshViewMode(Me, New EventArgs())

    End Sub

    ''' <summary>
    ''' Each Run handler starts a fixed command from the resource table through ExecutarCMD, with
    ''' the same three trailing arguments.
    ''' </summary>
    Public Sub RunFirstTool(sender As Object, e As EventArgs)

        NORRARA.Geral.ExecutarCMD(ResourceStrings.Lookup(735089594), String.Empty, False, True)

    End Sub

    Public Sub RunSecondTool(sender As Object, e As EventArgs)

        NORRARA.Geral.ExecutarCMD(ResourceStrings.Lookup(735089500), String.Empty, False, True)

    End Sub

    Public Sub RunThirdTool(sender As Object, e As EventArgs)

        NORRARA.Geral.ExecutarCMD(ResourceStrings.Lookup(735089421), String.Empty, False, True)

    End Sub

    ''' <summary>
    ''' Picks one of three commands by the configured setting value. Any value that matches neither
    ''' case, including an empty one, runs the same command as RunFallbackCommand.
    ''' </summary>
    Public Sub RunConfiguredCommand(sender As Object, e As EventArgs)

        Dim Comando As String = AppRuntime.Paths.IniFile.Setting(ResourceStrings.Lookup(735069904), True)
        Select Case Comando
            Case ResourceStrings.Lookup(735145142)
                NORRARA.Geral.ExecutarCMD(ResourceStrings.Lookup(735145124), String.Empty, False, True)
            Case ResourceStrings.Lookup(735145135)
                NORRARA.Geral.ExecutarCMD(ResourceStrings.Lookup(735145046), String.Empty, False, True)
            Case Else
                NORRARA.Geral.ExecutarCMD(ResourceStrings.Lookup(735144982), String.Empty, False, True)
        End Select

    End Sub

    ''' <summary>
    ''' Runs the same command as the Case Else branch of RunConfiguredCommand, without reading the
    ''' setting.
    ''' </summary>
    Public Sub RunFallbackCommand(sender As Object, e As EventArgs)

        NORRARA.Geral.ExecutarCMD(ResourceStrings.Lookup(735144982), String.Empty, False, True)

    End Sub

End Class
