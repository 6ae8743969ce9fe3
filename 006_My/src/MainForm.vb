' Drives navigation in the main window, where a tree of nodes and a list of items are worked as
' one view. The Enter key, the refresh click and direct calls all lead to SelectTreeNode. It
' either moves the tree to a node keyed by the selected item, or opens the form that matches the
' item's name. ShowItemDetails fills the title area from the selected list item and adds text read
' from the primary INI section for one special item. ActivateLicense runs the update flow through
' an UpdateInstaller; on success it closes all forms, launches a command from the installer's
' working folder and ends the application. ReturnToMainWindow closes child forms and brings the
' login form back.
Partial Public NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Control states are refreshed before the null check, so they are updated even when the
    ''' selection is cleared; a null item blanks both parts of the title.
    ''' </summary>
    Private Sub ShowItemDetails(ByRef item As System.Windows.Forms.ListViewItem)
        UpdateControlStates()

        If item Is Nothing Then
            SetTitleInfo(String.Empty, String.Empty)
            Exit Sub
        End If

        ' Only the item whose name matches this lookup gets the extended title; SelectTreeNode
        ' opens the AboutBox for the same looked-up key.
        If item.Name = ResourceStrings.Lookup(735077131) Then

            Dim info As String

            If AppRuntime.Paths.IniFile.ReadPrimaryText(ResourceStrings.Lookup(735070645), True).Length <= 11 Then
                info = AppRuntime.Paths.IniFile.ReadPrimaryText(ResourceStrings.Lookup(735083672), True) & ResourceStrings.Lookup(735090228) & NORRARA.Formatacao.Formata_CPF(AppRuntime.Paths.IniFile.ReadPrimaryText(ResourceStrings.Lookup(735070645), True)) & ResourceStrings.Lookup(735084264)
            Else
                info = AppRuntime.Paths.IniFile.ReadPrimaryText(ResourceStrings.Lookup(735083672), True) & ResourceStrings.Lookup(735090196) & NORRARA.Formatacao.Formata_CNPJ(AppRuntime.Paths.IniFile.ReadPrimaryText(ResourceStrings.Lookup(735070645), True)) & ResourceStrings.Lookup(735084264)
            End If

            ' StrDup with a String argument repeats only its first character, so this builds a run
            ' of 22 of that character between two separator lookups, joining the second column
            ' text to the info; item.Text goes to the second title part.
            SetTitleInfo(item.SubItems(1).Text & ResourceStrings.Lookup(735078404) & StrDup(22, ResourceStrings.Lookup(735078579)) & ResourceStrings.Lookup(735078404) & info, item.Text)
            Exit Sub
        End If

        SetTitleInfo(item.SubItems(1).Text, item.Text)
    End Sub

    Private Sub RunSearchOnEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            SelectTreeNode(False)
        End If


    End Sub

    Private Sub OnSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' GetThirdSeparator is passed as the sender, so ShowOpenForm sees that separator rather
        ' than the control that raised the event.
        ShowOpenForm(GetThirdSeparator, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Dispara o Evento de confirmação da Pesquisa
    ''' </summary>
    Private Sub OnSelectionKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            ' ContentSplitter as sender has no effect on the outcome, because OnSelectionChanged
            ' replaces the sender with GetThirdSeparator.
            OnSelectionChanged(ContentSplitter, New System.EventArgs)
        End If

    End Sub

    ''' <summary>
    ''' Abre a Combobox da  pesquisa
    ''' </summary>
    Private Sub ShowDropDownOnRightClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' And evaluates both operands; the drop-down opens only on a right-click while SelectBox2
        ' is enabled.
        If e.Button = Windows.Forms.MouseButtons.Right And SelectBox2.Enabled = True Then
            SelectBox2.ShowDropDown()
        End If

    End Sub


    Public Sub OnActivateClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' With both flags False, this goes through DownloadAndVerify(False) and then
        ' ApplyUpdate(False).
        ActivateLicense(False, False)
    End Sub

    Private Sub OnUserTypeCheck(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Only Gestor, Supervisor, Programador, Agente and SubAgente run the flow, with Vendedor
        ' True; any other user type goes to LicenseManager.ShowError with empty text.
        Select Case AppRuntime.Paths.AppAccess.UserType

            Case NORRARA.Licencas.Lorrania.TiposUsuarios.Gestor, NORRARA.Licencas.Lorrania.TiposUsuarios.Supervisor, NORRARA.Licencas.Lorrania.TiposUsuarios.Programador, NORRARA.Licencas.Lorrania.TiposUsuarios.Agente, NORRARA.Licencas.Lorrania.TiposUsuarios.SubAgente

                ActivateLicense(False, True)

            Case Else

                LicenseManager.ShowError(String.Empty)
        End Select

    End Sub

    Public Sub ActivateLicense(ByVal Geral As Boolean, ByVal Vendedor As Boolean)

        ' Without a database connection the flow stops after a warning, before any installer is
        ' created.
        If Not AppRuntime.GetDatabase().DBConectado() Then
            NORRARA.Geral.MsgBox(ResourceStrings.Lookup(735090675), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        Dim _Ok As Boolean
        Dim _Pesq As UpdateInstaller

        _Pesq = New UpdateInstaller(AppRuntime.Paths.IniFile, AppRuntime.GetDatabase().Info, AppRuntime.ProgressScreen)

        ' Geral True checks with CheckForUpdate; False uses DownloadAndVerify with Vendedor. A
        ' False result skips straight to setting the form enabled.
        If Geral Then
            _Ok = _Pesq.CheckForUpdate()
        Else
            _Ok = _Pesq.DownloadAndVerify(Vendedor)
        End If

        If _Ok Then

            ' All forms are closed before any command runs, with the same sender that
            ' ReturnToMainWindow uses.
            CloseAllForms(GetToolbarSeparatorThree, New System.EventArgs)

            If Geral Then

                Dim _Pasta As String

                ' The working folder is read before the installer reference is dropped, because
                ' the command path is built from it.
                _Pasta = _Pesq.GetWorkingFolder()

                _Pesq = Nothing

                ' The command path is the working folder joined with a looked-up name. End then
                ' stops the application, so on the Geral path nothing after this runs.
                NORRARA.Geral.ExecutarCMD(_Pasta & ResourceStrings.Lookup(735079257), String.Empty, False, True)

                End

            End If

            ' On the non-Geral path, ApplyUpdate must succeed before the same launch-and-End
            ' sequence runs.
            If _Pesq.ApplyUpdate(Vendedor) Then

                Dim _PastaDestino As String

                _PastaDestino = _Pesq.GetWorkingFolder()

                _Pesq = Nothing

                NORRARA.Geral.ExecutarCMD(_PastaDestino & ResourceStrings.Lookup(735079257), String.Empty, False, True)

                End
            Else
                ' On failure the form is set enabled and a warning is shown; the forms closed
                ' above stay closed.
                Me.Enabled = True

                NORRARA.Geral.MsgBox(ResourceStrings.Lookup(735090628), MsgBoxStyle.Exclamation, String.Empty)
                _Pesq = Nothing
                Exit Sub
            End If
        Else
            Me.Enabled = True
            _Pesq = Nothing
        End If

    End Sub

    Public Sub OpenSupportSite(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Both support handlers pass an address from SiteQuadatro(True, ...) to ExecutarCMD as the
        ' command; they differ only in the TipoSite value, Loja here and Forum below.
        NORRARA.Geral.ExecutarCMD(NORRARA.Licencas.Suporte.SiteQuadatro(True, NORRARA.Licencas.Suporte.TipoSite.Loja), String.Empty, False, True)
    End Sub
    Public Sub OpenSupportForum(ByVal sender As Object, ByVal e As System.EventArgs)
        NORRARA.Geral.ExecutarCMD(NORRARA.Licencas.Suporte.SiteQuadatro(True, NORRARA.Licencas.Suporte.TipoSite.Forum), String.Empty, False, True)
    End Sub

    Public Sub ShowHelpDialog(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The help entry opens AboutDialog, while SelectTreeNode opens AboutBox.
        Call FormHelpers.ShowFormWindow(My.Forms.AboutDialog, True, False, True, True, String.Empty, DialogResult.None)
    End Sub
    Public Sub SelectTreeNode(ByVal useAlternate As Boolean)

        Dim itemName As String
        Dim reportKey As String
        Dim key2 As String

        ' Both a selected item and a selected node are required; otherwise nothing happens.
        If ExplorerView.SelectedItem Is Nothing Or ExplorerView.SelectedNode Is Nothing Then Exit Sub

        itemName = LCase(ExplorerView.SelectedItem.Name)

        ' For this node text, the item's name is the key of a tree node. Find searches all levels,
        ' and the first hit is selected before LoadSelectedNode fills the list.
        If LCase(ExplorerView.SelectedNode.Text) = ResourceStrings.Lookup(735090600) Then

            key2 = ExplorerView.SelectedItem.Name

            Me.ExplorerView.SelectedNode = Me.ExplorerView.Nodes.Find(key2, True)(0)

            LoadSelectedNode()

        ElseIf LCase(ExplorerView.SelectedNode.Text) = ResourceStrings.Lookup(735090584) Then

            Dim itemKey As String = ExplorerView.SelectedItem.Name

            ' hasRecords is False only when the Tag equals the 735084406 lookup. That same Tag
            ' maps to suffix 7 below, so such an item moves to the prefix-plus-7 node and then
            ' stops, skipping the prefix-plus-8 node.
            Dim hasRecords As Boolean = ExplorerView.SelectedItem.Tag <> ResourceStrings.Lookup(735084406)

            reportKey = ExplorerView.SelectedItem.Tag

            Dim Nodos() As TreeNode

            ' Tags of five characters or fewer are used directly as the node key. Longer tags must
            ' match one of eight lookups, each mapped to a shared prefix plus one of the digits 1
            ' to 9 other than 8. An unmatched tag shows a warning and stops.
            If Len(ExplorerView.SelectedItem.Tag) > 5 Then

                Select Case reportKey

                    Case ResourceStrings.Lookup(735084469)
                        reportKey = ResourceStrings.Lookup(735087161) & 3
                    Case ResourceStrings.Lookup(735084406)
                        reportKey = ResourceStrings.Lookup(735087161) & 7
                    Case ResourceStrings.Lookup(735084426)
                        reportKey = ResourceStrings.Lookup(735087161) & 6
                    Case ResourceStrings.Lookup(735084501)
                        reportKey = ResourceStrings.Lookup(735087161) & 1
                    Case ResourceStrings.Lookup(735084444)
                        reportKey = ResourceStrings.Lookup(735087161) & 4
                    Case ResourceStrings.Lookup(735084486)
                        reportKey = ResourceStrings.Lookup(735087161) & 2
                    Case ResourceStrings.Lookup(735084374)
                        reportKey = ResourceStrings.Lookup(735087161) & 9
                    Case ResourceStrings.Lookup(735090568)
                        reportKey = ResourceStrings.Lookup(735087161) & 5
                    Case Else
                        NORRARA.Geral.MsgBox(ResourceStrings.Lookup(735090553), MsgBoxStyle.Exclamation, String.Empty)
                        Exit Sub
                End Select

            End If

            Nodos = Me.ExplorerView.Nodes.Find(reportKey, True)

            '-- Se encontrar
            If Not Nodos Is Nothing AndAlso Nodos.Count > 0 Then

                ' After the list is reloaded for the new node, the original item is reselected by
                ' name and shown in the title. SelectTreeNode then runs again with the same
                ' useAlternate flag against the new node and item.
                Me.ExplorerView.SelectedNode = Nodos(0)

                LoadSelectedNode()

                CType(ExplorerView, ListView).Items(itemKey).Selected = True

                Dim item As ListViewItem = CType(ExplorerView, ListView).Items(itemKey)

                ShowItemDetails(item)

                SelectTreeNode(useAlternate)

            End If

            If Not hasRecords Then Exit Sub

            ' -Caso exista também Registos
            Nodos = Me.ExplorerView.Nodes.Find(ResourceStrings.Lookup(735087161) & 8, True)

            If Not Nodos Is Nothing AndAlso Nodos.Count > 0 Then
                Me.ExplorerView.SelectedNode = Nodos(0)
                LoadSelectedNode()
                CType(ExplorerView, ListView).Items(itemKey).Selected = True
            End If

            Exit Sub

        End If

        ' Forms are matched against the lower-cased item name. A name with no matching case does
        ' nothing, and in four cases useAlternate swaps the form for another one.
        Select Case itemName

            Case ResourceStrings.Lookup(735084343)

                Call FormHelpers.ShowFormWindow(My.Forms.RecordSearchForm, False, False, True, True, String.Empty, DialogResult.None)

            Case ResourceStrings.Lookup(735072813)
                ' UsersForm is prepared with Initialize(True) and Configure(False) and then shown
                ' modally through ShowDialog, not through ShowFormWindow as the other cases are.
                My.Forms.UsersForm.Initialize(True)
                My.Forms.UsersForm.Configure(False)
                My.Forms.UsersForm.ShowDialog()

            Case ResourceStrings.Lookup(735081607)

                Call FormHelpers.ShowFormWindow(My.Forms.WebTableImportForm, True, False, True, True, String.Empty, DialogResult.None)

            Case ResourceStrings.Lookup(735081906)

                Call FormHelpers.ShowFormWindow(My.Forms.TableExportForm, True, False, True, True, String.Empty, DialogResult.None)

            Case ResourceStrings.Lookup(735082618)

                If useAlternate Then

                    Call FormHelpers.ShowFormWindow(My.Forms.ConsultaForm2, False, False, True, True, String.Empty, DialogResult.None)

                Else

                    Call FormHelpers.ShowFormWindow(My.Forms.SettingsForm, False, False, True, True, String.Empty, DialogResult.None)

                End If


            Case ResourceStrings.Lookup(735082523)

                If useAlternate Then

                    Call FormHelpers.ShowFormWindow(My.Forms.ConsultaForm, False, False, True, True, String.Empty, DialogResult.None)

                Else

                    Call FormHelpers.ShowFormWindow(My.Forms.MovementsForm, False, False, True, True, String.Empty, DialogResult.None)

                End If

            Case ResourceStrings.Lookup(735083437)

                Call FormHelpers.ShowFormWindow(My.Forms.RecordPrintForm, False, False, True, True, String.Empty, DialogResult.None)

            Case ResourceStrings.Lookup(735083195)


                ' The alternate opened DocumentView2, in no file. The alternates of 735082618 and 735082523
                ' are query screens (ConsultaForm2, ConsultaForm); brSalesAnalysis is one of them
                ' (vConsultaOk, ApplyConsultaStatusStyle, ConsultaForm2's alert and list-caption texts
                ' 735057595/735057469) whose grid double-click opens this case's DocumentView, captioned
                ' 735083195, with the row's code.
                If useAlternate Then

                    Call FormHelpers.ShowFormWindow(My.Forms.brSalesAnalysis, False, False, True, True, String.Empty, DialogResult.None)

                Else

                    Call FormHelpers.ShowFormWindow(My.Forms.DocumentView, False, False, True, True, String.Empty, DialogResult.None)

                End If

            Case ResourceStrings.Lookup(735082782)

                ' The alternate opened ChildForm2, in no file: AuxiliaryQueryForm is a query screen like
                ' brSalesAnalysis above (also ConsultaForm2's icon 735056216) whose grid double-click opens
                ' this case's ChildForm, captioned 735082782, with the row's code.
                If useAlternate Then

                    Call FormHelpers.ShowFormWindow(My.Forms.AuxiliaryQueryForm, False, False, True, True, String.Empty, DialogResult.None)

                Else

                    Call FormHelpers.ShowFormWindow(My.Forms.ChildForm, False, False, True, True, String.Empty, DialogResult.None)

                End If

            Case ResourceStrings.Lookup(735083042)

                Call FormHelpers.ShowFormWindow(My.Forms.RecordSearchForm2, False, False, True, True, String.Empty, DialogResult.None)

            Case ResourceStrings.Lookup(735083353)

                Call FormHelpers.ShowFormWindow(My.Forms.DatabaseToolsForm, True, False, True, True, String.Empty, DialogResult.None)

            Case ResourceStrings.Lookup(735077131)

                Call FormHelpers.ShowFormWindow(My.Forms.AboutBox, True, False, True, True, String.Empty, DialogResult.None)

        End Select

    End Sub

    Public Sub OnRefreshClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A refresh click behaves like pressing Enter in RunSearchOnEnter: default forms, no
        ' alternates.
        SelectTreeNode(False)
    End Sub


    Public Sub ReturnToMainWindow(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Child forms are closed before the main window hides, so none stay visible without it.
        CloseAllForms(GetToolbarSeparatorThree, New System.EventArgs)

        Me.Hide()
        My.Forms.LoginForm.Hide()

        ' The login form is shown and focused only when the form named by this lookup is not open;
        ' otherwise both the main and login windows stay hidden.
        If Not FormHelpers.IsFormOpen(ResourceStrings.Lookup(735098632)) Then

            My.Forms.LoginForm.Show()
            My.Forms.LoginForm.BringToFront()
            My.Forms.LoginForm.Focus()

            NORRARA.Visual.WinForms.Base.SelecionaObjeto(My.Forms.LoginForm, True, True)
            NORRARA.Visual.WinForms.Base.SelecionaObjeto(My.Forms.LoginForm.UserTextBox, True, True)

        End If

        ' DoEvents processes the pending window messages from the hide and show calls before the
        ' handler returns.
        Application.DoEvents()

    End Sub

End Class
