' Shows the records related to one chosen record as a tree, built in two opposite directions at
' once. The leading number of the type combo's text selects the case. That case decides which
' inputs OnTypeChanged shows, which lookup dialog and linked form the buttons open, and which
' existence check and Add…Node builder OnSearchClick runs. OnSearchClick adds two root nodes and
' calls the same builder under each, first with inverted False and then with inverted True. Each
' builder adds its node under a parent found by key, queries related rows and calls other builders
' for them. ShowLoading hides the tree whenever an input changes, and only a finished search shows
' it again.
Partial Public NotInheritable Class RecordEditorForm8

#Region " Declarações "

    ''' <summary>
    ''' Set to True only at the end of Initialize. The Load handler's Initialize(False) therefore
    ''' builds the combo, inputs and image list once per instance, while Initialize(True) rebuilds
    ''' them on demand.
    ''' </summary>
    Dim isInitialized As Boolean

#End Region

    ''' <summary>
    ''' Passes the window's text and name to the main form with the same False flag used on load,
    ''' then disposes the instance.
    ''' </summary>
    Private Sub OnFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        My.Forms.MainForm.RegisterWindow(Me.Text, Me.Name, False)
        ' Disposing here means a later access through My.Forms creates a new instance, whose
        ' isInitialized starts as False, so the full setup runs again.
        MyBase.Dispose()

    End Sub

    ''' <summary>
    ''' Loads the window, collapse and expand icons by resource name, reports the window to the main
    ''' form, then runs the one-time setup.
    ''' </summary>
    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276945963), 0)
        Me.GetCollapseButton.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276480150), 0)
        Me.GetExpandButton.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276480133), 0)

        My.Forms.MainForm.RegisterWindow(Me.Text, Me.Name, False)
        ' Passing False means setup is skipped if this instance was already initialized, for
        ' example through an earlier public call to Initialize.
        Me.Initialize(False)

    End Sub

    ''' <summary>
    ''' Rebuilds the type list, input configuration and tree image list when reload is True or on
    ''' first use; otherwise it does nothing. A reload resets the combo to its first item and clears
    ''' every input through OnTypeChanged. The tree stays hidden afterwards until a search finishes.
    ''' </summary>
    Public Sub Initialize(Optional ByVal reload As Boolean = False)

        If reload = True OrElse Me.isInitialized = False Then

            'Carrega dados da combo
            Me.GetTypeComboBox.Enabled = False
            ' The combo was disabled just above so that clearing items and setting SelectedIndex
            ' below raise SelectedIndexChanged while OnTypeChanged's Enabled guard ignores it.
            ' Without that, the handler would run on a half-filled list.
            Me.GetTypeComboBox.Items.Clear()
            Me.GetTypeComboBox.Items.Add(StringResources.GetCachedString(1276625497))
            Me.GetTypeComboBox.Items.Add(StringResources.GetCachedString(1276625850))

            ' Some items exist only when a feature flag is on, so an item's position in the list
            ' is not fixed. The rest of the form reads the case with Val of the item's text, never
            ' with SelectedIndex.
            If AppSession.Session.FeatureFlags.IsModuleEnabled(True, False) = True Then

                Me.GetTypeComboBox.Items.Add(StringResources.GetCachedString(1276625808))

            End If

            Me.GetTypeComboBox.Items.Add(StringResources.GetCachedString(1276625906))
            Me.GetTypeComboBox.Items.Add(StringResources.GetCachedString(1276515119))
            Me.GetTypeComboBox.Items.Add(StringResources.GetCachedString(1276625867))

            ' The same IsExtendedModeEnabled flag also decides, in AddCategoryNode, whether
            ' restricted child nodes are added, so list contents and tree contents follow the same
            ' setting.
            If AppSession.Session.FeatureFlags.IsExtendedModeEnabled() = True Then

                Me.GetTypeComboBox.Items.Add(StringResources.GetCachedString(1276625701))

            End If

            Me.GetTypeComboBox.Items.Add(StringResources.GetCachedString(1276625673))
            Me.GetTypeComboBox.Items.Add(StringResources.GetCachedString(1276625766))

            If AppSession.Session.FeatureFlags.IsModuleEnabled(True, True) = True Then

                Me.GetTypeComboBox.Items.Add(StringResources.GetCachedString(1276625731))

            End If

            ' This selection raises SelectedIndexChanged while the combo is still disabled, so the
            ' handler returns without doing anything. The explicit OnTypeChanged call after the
            ' textboxes are configured does the real layout.
            Me.GetTypeComboBox.SelectedIndex = 0
            Me.GetTypeComboBox.Enabled = True

            'Configura textboxes
            Me.GetPrimaryCodeTextBox.Configura(NORRARA.Visual.TiposDados.Inteiro, Me.GetCodeSearchButton, Me.GetFirstLink, 0, False)
            ' The suffix box is given the same search button and first link as the primary code
            ' box. Both boxes belong to one lookup, and OnTypeChanged moves that button to the
            ' right of whichever of the two boxes ends the row.
            Me.GetThirdCodeTextBox.Configura(NORRARA.Visual.TiposDados.Caracter, Me.GetCodeSearchButton, Me.GetFirstLink, 0, False)
            ' The position lookup box gets its own button and the second link, and the short code
            ' box gets the description search button and the third link. These three pairings
            ' match the three click handlers below.
            Me.GetFourthCodeTextBox.Configura(NORRARA.Visual.TiposDados.Inteiro, Me.GetFourthSearchButton, Me.GetSecondLink, 0, False)
            Me.GetShortCodeTextBox.Configura(NORRARA.Visual.TiposDados.Inteiro, Me.GetDescriptionSearchButton, Me.GetThirdLink, 0, False)
            Me.GetDescriptionTextBox.Configura(NORRARA.Visual.TiposDados.Caracter, Nothing, Nothing, 0, False)
            Me.GetCodeTextBox.Configura(NORRARA.Visual.TiposDados.Caracter, Nothing, Nothing, 0, False)

            ' Called directly because the SelectedIndexChanged raised above was ignored while the
            ' combo was disabled. This applies the layout for the first item and clears all
            ' inputs.
            Me.OnTypeChanged(Me.GetTypeComboBox, New System.EventArgs)

            'Configura treeview
            Me.GetTreeView.ImageList = Nothing
            ' The tree is detached from the image list first, and the list is emptied before new
            ' images are added, so a reload does not add the same keys a second time.
            Me.GetImageList.Images.Clear()
            ' Size and depth are set before any image is added, so every icon below is stored at
            ' 32x32 in 32-bit colour.
            Me.GetImageList.ImageSize = New System.Drawing.Size(32, 32)
            Me.GetImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit

            ' Each image is stored under the same resource string that names its icon. The node
            ' builders pass those same strings as image keys, and the first two keys are also the
            ' keys of the two root nodes OnSearchClick creates.
            Me.GetImageList.Images.Add(StringResources.GetCachedString(1276624761), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276624761), 0))
            Me.GetImageList.Images.Add(StringResources.GetCachedString(1276624709), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276624709), 0))
            Me.GetImageList.Images.Add(StringResources.GetCachedString(1276653831), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276653831), 0))
            Me.GetImageList.Images.Add(StringResources.GetCachedString(1276657190), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276657190), 0))
            Me.GetImageList.Images.Add(StringResources.GetCachedString(1276646021), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276646021), 0))
            Me.GetImageList.Images.Add(StringResources.GetCachedString(1276646129), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276646129), 0))
            Me.GetImageList.Images.Add(StringResources.GetCachedString(1276646775), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276646775), 0))
            Me.GetImageList.Images.Add(StringResources.GetCachedString(1276646325), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276646325), 0))
            Me.GetImageList.Images.Add(StringResources.GetCachedString(1276646610), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276646610), 0))
            Me.GetImageList.Images.Add(StringResources.GetCachedString(1276643613), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276643613), 0))
            Me.GetImageList.Images.Add(StringResources.GetCachedString(1276661979), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276661979), 0))
            Me.GetImageList.Images.Add(StringResources.GetCachedString(1276662722), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276662722), 0))
            Me.GetImageList.Images.Add(StringResources.GetCachedString(1276643653), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276643653), 0))
            Me.GetImageList.Images.Add(StringResources.GetCachedString(1276663217), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276663217), 0))
            Me.GetImageList.Images.Add(StringResources.GetCachedString(1276658591), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276658591), 0))
            Me.GetImageList.Images.Add(StringResources.GetCachedString(1276645601), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276645601), 0))

            ' The tree is attached again only after all images are in place.
            Me.GetTreeView.ImageList = Me.GetImageList

            ' The tree and its search controls stay hidden until the first search completes,
            ' because only OnSearchClick calls ShowLoading(False).
            Me.ShowLoading(True)

            Me.isInitialized = True

        End If

    End Sub

    ''' <summary>
    ''' Resets the inputs for the newly chosen case. It clears every box, hides every optional field
    ''' group and restores the default layout. The branch matching the case then sets the first
    ''' link's caption, the primary box's data type and length, and any extra field groups. Case 5
    ''' and any other unlisted number hide the primary code box.
    ''' </summary>
    Private Sub OnTypeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetTypeComboBox.SelectedIndexChanged

        Dim situation As Double

        ' The combo is disabled while Initialize fills it, and this guard makes the handler ignore
        ' the change events raised during that time.
        If Me.GetTypeComboBox.Enabled Then

            ' Each cleared box raises TextChanged, and those handlers call ShowLoading(True), so a
            ' type change also hides any tree from an earlier search.
            Me.GetPrimaryCodeTextBox.Text = String.Empty
            Me.GetThirdCodeTextBox.Text = String.Empty
            Me.GetFourthCodeTextBox.Text = String.Empty
            Me.GetShortCodeTextBox.Text = String.Empty
            Me.GetDescriptionTextBox.Text = String.Empty
            Me.GetCodeTextBox.Text = String.Empty
            ' Every optional group is hidden first, so each branch below only has to turn on what
            ' its case needs. Nothing stays visible from the previous case.
            Me.ShowSuffixField(False)
            Me.ShowSectorFields(False)
            Me.ShowPositionFields(False, False)
            Me.ShowPositionLookupFields(False)
            ' Puts the search button back 3 pixels right of the primary box. Cases that show the
            ' suffix box move it again, to the right of that box.
            Me.GetCodeSearchButton.Left = Me.GetPrimaryCodeTextBox.Left + Me.GetPrimaryCodeTextBox.Width + 3
            ' The position lookup row (second link, fourth box, long description, fourth button)
            ' is moved into the vertical slot of the sector row. The two groups are never shown
            ' together: case 6 shows the sector row, and cases 9 and 10 show the lookup row.
            Me.GetSecondLink.Top = Me.GetThirdLink.Top
            Me.GetFourthCodeTextBox.Top = Me.GetShortCodeTextBox.Top
            Me.GetLongDescriptionBox.Top = Me.GetHiddenTextBox.Top
            Me.GetFourthSearchButton.Top = Me.GetDescriptionSearchButton.Top
            Me.ShowLoading(True)

            ' Val reads only the leading number of the item text. An item whose text starts with
            ' "6" gives 6, and text with no leading number gives 0, which takes the first branch.
            situation = Val(Me.GetTypeComboBox.Text)

            If situation = 0 Then

                Me.GetFirstLink.Text = StringResources.GetCachedString(1276624473)
                Me.GetPrimaryCodeTextBox.Visible = True
                Me.GetPrimaryCodeTextBox.Configura(NORRARA.Visual.TiposDados.Inteiro, Me.GetCodeSearchButton, Me.GetFirstLink, 0, False)
                ' A limit of 9 digits keeps the value within Integer range: 999,999,999 is below
                ' 2,147,483,647, so the later CInt(Val(...)) in OnSearchClick cannot overflow.
                Me.GetPrimaryCodeTextBox.MaxLength = 9

            ElseIf situation = 1 Then

                Me.GetFirstLink.Text = StringResources.GetCachedString(1276624816)
                Me.GetPrimaryCodeTextBox.Visible = True
                Me.GetPrimaryCodeTextBox.Configura(NORRARA.Visual.TiposDados.Inteiro, Me.GetCodeSearchButton, Me.GetFirstLink, 0, False)
                Me.GetPrimaryCodeTextBox.MaxLength = 9

            ElseIf situation = 2 Then

                Me.GetFirstLink.Text = StringResources.GetCachedString(1276624772)
                Me.GetPrimaryCodeTextBox.Visible = True
                Me.GetPrimaryCodeTextBox.Configura(NORRARA.Visual.TiposDados.Inteiro, Me.GetCodeSearchButton, Me.GetFirstLink, 0, False)
                Me.GetPrimaryCodeTextBox.MaxLength = 9
                ' This case uses a suffix as well, so the suffix box is shown and the shared
                ' search button moves to its right edge.
                Me.ShowSuffixField(True)
                Me.GetCodeSearchButton.Left = Me.GetThirdCodeTextBox.Left + Me.GetThirdCodeTextBox.Width + 3

            ElseIf situation = 3 Then

                Me.GetFirstLink.Text = StringResources.GetCachedString(1276624798)
                Me.GetPrimaryCodeTextBox.Visible = True
                ' Case 3 takes a numeric value of up to 10 characters instead of an integer.
                ' OnSearchClick reads it through ValEx and keeps it as text or Double, never
                ' through CInt.
                Me.GetPrimaryCodeTextBox.Configura(NORRARA.Visual.TiposDados.Numero, Me.GetCodeSearchButton, Me.GetFirstLink, 0, False)
                Me.GetPrimaryCodeTextBox.MaxLength = 10
                Me.ShowSuffixField(True)
                Me.GetCodeSearchButton.Left = Me.GetThirdCodeTextBox.Left + Me.GetThirdCodeTextBox.Width + 3

            ElseIf situation = 4 Then

                Me.GetFirstLink.Text = StringResources.GetCachedString(1276624884)
                Me.GetPrimaryCodeTextBox.Visible = True
                Me.GetPrimaryCodeTextBox.Configura(NORRARA.Visual.TiposDados.Inteiro, Me.GetCodeSearchButton, Me.GetFirstLink, 0, False)
                Me.GetPrimaryCodeTextBox.MaxLength = 9

            ElseIf situation = 6 Then

                Me.GetFirstLink.Text = StringResources.GetCachedString(1276624840)
                Me.GetPrimaryCodeTextBox.Visible = True
                Me.GetPrimaryCodeTextBox.Configura(NORRARA.Visual.TiposDados.Inteiro, Me.GetCodeSearchButton, Me.GetFirstLink, 0, False)
                Me.GetPrimaryCodeTextBox.MaxLength = 9
                ' Case 6 shows the sector row and the integer form of the position fields, which
                ' includes the description box.
                Me.ShowSectorFields(True)
                Me.ShowPositionFields(True, False)

            ElseIf situation = 7 Then

                Me.GetFirstLink.Text = StringResources.GetCachedString(1276624860)
                Me.GetPrimaryCodeTextBox.Visible = True
                Me.GetPrimaryCodeTextBox.Configura(NORRARA.Visual.TiposDados.Inteiro, Me.GetCodeSearchButton, Me.GetFirstLink, 0, False)
                Me.GetPrimaryCodeTextBox.MaxLength = 9

            ElseIf situation = 8 Then

                Me.GetFirstLink.Text = StringResources.GetCachedString(1276624691)
                Me.GetPrimaryCodeTextBox.Visible = True
                Me.GetPrimaryCodeTextBox.Configura(NORRARA.Visual.TiposDados.Inteiro, Me.GetCodeSearchButton, Me.GetFirstLink, 0, False)
                Me.GetPrimaryCodeTextBox.MaxLength = 9
                ' Case 8 uses the long text form of the position fields: the code box accepts 20
                ' characters and the description box and code label stay hidden.
                Me.ShowPositionFields(True, True)

            ElseIf situation = 9 Then

                Me.GetFirstLink.Text = StringResources.GetCachedString(1276624798)
                Me.GetPrimaryCodeTextBox.Visible = True
                ' Case 9 makes the primary box a 20-character text field. OnSearchClick then
                ' passes its text to the query as a quoted string instead of a number.
                Me.GetPrimaryCodeTextBox.Configura(NORRARA.Visual.TiposDados.Caracter, Me.GetCodeSearchButton, Me.GetFirstLink, 0, False)
                Me.GetPrimaryCodeTextBox.MaxLength = 20
                Me.ShowSuffixField(True)
                Me.ShowPositionLookupFields(True)
                Me.GetCodeSearchButton.Left = Me.GetThirdCodeTextBox.Left + Me.GetThirdCodeTextBox.Width + 3

            ElseIf situation = 10 Then

                Me.GetFirstLink.Text = StringResources.GetCachedString(1276624772)
                Me.GetPrimaryCodeTextBox.Visible = True
                Me.GetPrimaryCodeTextBox.Configura(NORRARA.Visual.TiposDados.Inteiro, Me.GetCodeSearchButton, Me.GetFirstLink, 0, False)
                Me.GetPrimaryCodeTextBox.MaxLength = 9
                Me.ShowSuffixField(True)
                ' Cases 9 and 10 also need a position number, so the lookup row that was moved
                ' into the sector row's slot above is shown.
                Me.ShowPositionLookupFields(True)
                Me.GetCodeSearchButton.Left = Me.GetThirdCodeTextBox.Left + Me.GetThirdCodeTextBox.Width + 3

            Else

                Me.GetFirstLink.Text = StringResources.GetCachedString(1276624644)
                ' Any case with no branch of its own, such as 5, hides the primary box.
                ' OnSearchClick still requires that box to be non-empty, and for such a case it
                ' shows its fallback message.
                Me.GetPrimaryCodeTextBox.Visible = False
                Me.GetPrimaryCodeTextBox.Configura(NORRARA.Visual.TiposDados.Inteiro, Me.GetCodeSearchButton, Me.GetFirstLink, 0, False)
                Me.GetPrimaryCodeTextBox.MaxLength = 9

            End If

        End If

    End Sub

    ''' <summary>
    ''' Shows or hides the position fields. The description box and code label appear only in the
    ''' short (integer) form, while the value label and code box appear in both forms. With visible
    ''' True, the code box becomes a 20-character text field when longCode is True, or a 9-digit
    ''' integer field otherwise. With visible False, the box keeps its previous configuration.
    ''' </summary>
    Private Sub ShowPositionFields(ByVal visible As Boolean, ByVal longCode As Boolean)

        ' With visible True and longCode False both controls show; any other combination hides
        ' them.
        Me.GetDescriptionTextBox.Visible = (visible And Not longCode)
        Me.GetCodeLabel.Visible = (visible And Not longCode)
        Me.GetValueLabel.Visible = visible
        Me.GetCodeTextBox.Visible = visible

        If visible = True Then

            If longCode = True Then

                Me.GetCodeTextBox.Configura(NORRARA.Visual.TiposDados.Caracter, Nothing, Nothing, 0, False)
                Me.GetCodeTextBox.MaxLength = 20

            Else

                Me.GetCodeTextBox.Configura(NORRARA.Visual.TiposDados.Inteiro, Nothing, Nothing, 0, False)
                Me.GetCodeTextBox.MaxLength = 9

            End If

        End If

    End Sub

    ''' <summary>
    ''' Toggles the whole sector row together: short code box, its link, its search button, and the
    ''' box that shows the text looked up for the short code.
    ''' </summary>
    Private Sub ShowSectorFields(ByVal visible As Boolean)

        Me.GetShortCodeTextBox.Visible = visible
        Me.GetThirdLink.Visible = visible
        Me.GetDescriptionSearchButton.Visible = visible
        Me.GetHiddenTextBox.Visible = visible

    End Sub

    ''' <summary>
    ''' Toggles the whole position lookup row together, including the box that
    ''' OnFourthCodeTextChanged fills with the looked-up description.
    ''' </summary>
    Private Sub ShowPositionLookupFields(ByVal visible As Boolean)

        Me.GetFourthCodeTextBox.Visible = visible
        Me.GetSecondLink.Visible = visible
        Me.GetFourthSearchButton.Visible = visible
        Me.GetLongDescriptionBox.Visible = visible

    End Sub

    ''' <summary>
    ''' Only the box itself is toggled. Moving the shared search button is left to OnTypeChanged.
    ''' </summary>
    Private Sub ShowSuffixField(ByVal visible As Boolean)

        Me.GetThirdCodeTextBox.Visible = visible

    End Sub

    ''' <summary>
    ''' Expands only the top-level nodes, which after a search are the two roots. OnSearchClick also
    ''' calls ExpandAll for the full depth.
    ''' </summary>
    Private Sub ExpandNodes(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetExpandButton.Click

        Dim index As Int16

        ' With no nodes, Count - 1 is -1 and the loop body never runs.
        For index = 0 To Me.GetTreeView.Nodes.Count - 1

            Me.GetTreeView.Nodes(index).Expand()

        Next

    End Sub

    ''' <summary>
    ''' Collapses only the top-level nodes. Their descendants keep their own expanded state, which
    ''' shows again when a root is expanded.
    ''' </summary>
    Private Sub CollapseNodes(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetCollapseButton.Click

        Dim index As Int16

        For index = 0 To Me.GetTreeView.Nodes.Count - 1

            Me.GetTreeView.Nodes(index).Collapse()

        Next

    End Sub

    ''' <summary>
    ''' Selects the first node whose text contains the search text, compared without regard to case,
    ''' in the order ListaNodes fills the list. If nothing matches, the selection is left as it was.
    ''' </summary>
    Private Sub FindFirstMatch(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetFindButton.Click

        Dim node As System.Windows.Forms.TreeNode
        Dim searchText As String
        Dim nodes As System.Collections.Generic.List(Of System.Windows.Forms.TreeNode)

        If Me.GetTreeView.Nodes.Count > 0 Then

            searchText = Me.GetSearchTextBox.Text
            nodes = New System.Collections.Generic.List(Of System.Windows.Forms.TreeNode)
            ' ListaNodes fills the list from the whole node collection. FindNextMatch builds the
            ' list the same way, so both methods walk the nodes in the same order.
            NORRARA.Visual.Forms.ListaNodes(Me.GetTreeView.Nodes, nodes)

            For Each node In nodes

                ' InStr returns the 1-based position of the match, or 0 when there is none. For
                ' example, "ab" in "xAbc" gives 2 under CompareMethod.Text.
                If InStr(1, node.Text, searchText, CompareMethod.Text) <> 0 Then

                    Me.GetTreeView.SelectedNode = node
                    Exit For

                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Moves the selection to the next match after the current node, in the same list order as
    ''' FindFirstMatch. The search does not wrap around: if no later node matches, the selection
    ''' stays where it is.
    ''' </summary>
    Private Sub FindNextMatch(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetNextMatchButton.Click

        Dim node As System.Windows.Forms.TreeNode
        Dim found As Boolean
        Dim searchText As String
        Dim nodes As System.Collections.Generic.List(Of System.Windows.Forms.TreeNode)

        If Me.GetTreeView.Nodes.Count > 0 Then

            ' With nothing selected there is no starting point, so the first-match search runs
            ' instead.
            If Me.GetTreeView.SelectedNode Is Nothing Then

                Me.FindFirstMatch(Me.GetFindButton, New System.EventArgs)
                Exit Sub

            End If

            searchText = Me.GetSearchTextBox.Text
            found = False
            nodes = New System.Collections.Generic.List(Of System.Windows.Forms.TreeNode)
            NORRARA.Visual.Forms.ListaNodes(Me.GetTreeView.Nodes, nodes)

            For Each node In nodes

                ' Nodes before the selected one are skipped. The flag turns on when the selected
                ' node is reached, and only nodes after it are tested. The selected node itself is
                ' never re-matched.
                If node.Equals(Me.GetTreeView.SelectedNode) Then

                    found = True

                ElseIf found = True Then

                    If InStr(1, node.Text, searchText, CompareMethod.Text) <> 0 Then

                        Me.GetTreeView.SelectedNode = node
                        Exit For

                    End If

                End If

            Next

        End If

    End Sub

#Region " Botões "

    ''' <summary>
    ''' Opens the lookup for the short code field, with the short code box as its only target.
    ''' </summary>
    Private Sub OnDescriptionSearchClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetDescriptionSearchButton.Click

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643818), Me.GetShortCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

    End Sub

    ''' <summary>
    ''' Opens the lookup dialog for the current case. Single-box cases pass only the primary box.
    ''' Multi-box cases pass an array whose order differs by case: case 2 lists primary then suffix,
    ''' case 3 lists suffix then primary. Keep each array's order and its Nothing entries as they
    ''' are, because the boxes are passed by position.
    ''' </summary>
    Private Sub OnCodeSearchClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetCodeSearchButton.Click

        Dim situation As Double = Val(Me.GetTypeComboBox.Text)

        If situation = 0 Then

            FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276647384), Me.GetPrimaryCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

        ElseIf situation = 1 Then

            FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276647189), Me.GetPrimaryCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

        ElseIf situation = 2 Then

            FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646610), New NORRARA.Visual.TextBox() {Me.GetPrimaryCodeTextBox, Me.GetThirdCodeTextBox}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

        ElseIf situation = 3 Then

            FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643613), New NORRARA.Visual.TextBox() {Me.GetThirdCodeTextBox, Me.GetPrimaryCodeTextBox}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

        ElseIf situation = 4 Then

            FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643653), Me.GetPrimaryCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

        ElseIf situation = 6 Then

            ' Case 6 passes five slots, with Nothing in the second. The sector, description,
            ' position code and primary boxes take the remaining positions.
            FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276647040), New NORRARA.Visual.TextBox() {Me.GetShortCodeTextBox, Nothing, Me.GetDescriptionTextBox, Me.GetCodeTextBox, Me.GetPrimaryCodeTextBox}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

        ElseIf situation = 7 Then

            FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646021), Me.GetPrimaryCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

        ElseIf situation = 8 Then

            ' Case 8 puts the position code box first and the primary box third, with an empty
            ' slot between them.
            FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276647086), New NORRARA.Visual.TextBox() {Me.GetCodeTextBox, Nothing, Me.GetPrimaryCodeTextBox}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

        ElseIf situation = 9 Then

            FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643702), New NORRARA.Visual.TextBox() {Me.GetThirdCodeTextBox, Me.GetPrimaryCodeTextBox, Me.GetFourthCodeTextBox}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

        ElseIf situation = 10 Then

            FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646449), New NORRARA.Visual.TextBox() {Me.GetPrimaryCodeTextBox, Me.GetThirdCodeTextBox, Me.GetFourthCodeTextBox}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

        End If

    End Sub

    ''' <summary>
    ''' Fills only the position lookup box. Its TextChanged handler then loads the matching
    ''' description into the long description box.
    ''' </summary>
    Private Sub OnFourthSearchClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetFourthSearchButton.Click

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), Me.GetFourthCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

    End Sub

    ''' <summary>
    ''' Runs the search for the current case. It requires a primary code, locks the form behind a
    ''' progress popup and wait cursor, and rebuilds the tree with two fresh roots. It checks that
    ''' the record exists, then calls the builder for the case under each root: under the first with
    ''' inverted False, and under the second with inverted True. The form is unlocked and the tree
    ''' shown again even when the record is not found.
    ''' </summary>
    Private Sub OnSearchClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetSearchButton.Click

        Dim primaryCode As Integer
        Dim suffix As String
        Dim situation As Double
        Dim positionNumber As Integer
        Dim codeText As String
        Dim description As String
        Dim secondaryText As String
        Dim secondaryCode As Integer
        Dim shortCode As Integer

        ' An empty primary code stops the search before any state changes: the tree, cursor and
        ' enabled state stay as they were, and focus returns to the box.
        If Me.GetPrimaryCodeTextBox.Text = String.Empty Then

            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276624658), MsgBoxStyle.Exclamation, String.Empty)
            NORRARA.Visual.Forms.Foco(Me.GetPrimaryCodeTextBox, True, True)
            Exit Sub

        End If

        ' Read for every case, but used only by cases 9 and 10, which read it again below.
        positionNumber = CInt(Val(Me.GetFourthCodeTextBox.Text))

        ' The suffix is only taken from the box when the current case shows it, so a value left in
        ' a hidden box cannot reach the queries.
        If Me.GetThirdCodeTextBox.Visible Then

            suffix = Trim(Me.GetThirdCodeTextBox.Text)

        Else

            suffix = String.Empty

        End If

        ' The form is disabled and the wait cursor set for the whole synchronous build. The
        ' closing block at the end of the method undoes each step.
        AppSession.ProgressPopup.Show(100, String.Empty, String.Empty, True, True)
        NORRARA.Visual.Forms.Cursor(System.Windows.Forms.Cursors.WaitCursor, Nothing)
        Me.Enabled = False
        Me.GetTreeView.Nodes.Clear()
        ' Both roots are added before the existence check, so a search for a missing record still
        ' shows two empty roots. The builders find these roots by the keys passed as their
        ' parentKey.
        Me.GetTreeView.Nodes.Add(StringResources.GetCachedString(1276624761), StringResources.GetCachedString(1276650324), StringResources.GetCachedString(1276624761))
        Me.GetTreeView.Nodes.Add(StringResources.GetCachedString(1276624709), StringResources.GetCachedString(1276624726), StringResources.GetCachedString(1276624709))

        ' The case is read again from the combo text, the same way as in OnTypeChanged, so the
        ' branch here matches the fields that were shown.
        situation = Val(Me.GetTypeComboBox.Text)

        If situation = 0 Then

            ' The 9-digit limit set in OnTypeChanged keeps this conversion within Integer range.
            primaryCode = CInt(Val(Me.GetPrimaryCodeTextBox.Text))

            ' The tree is built only when TBRegistroExiste finds the record. Otherwise only the
            ' not-found message appears, and the roots stay empty.
            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276124616), StringResources.GetCachedString(1276823411) & CStr(primaryCode), True, StringResources.GetCachedString(1276682617)) Then

                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276624038), MsgBoxStyle.Exclamation, String.Empty)

            Else

                ' The first root gets the build with inverted False, and the second root the build
                ' with inverted True. Each builder recurses only in its own direction.
                Me.AddGroupNode(StringResources.GetCachedString(1276624709), primaryCode, False)
                Me.AddGroupNode(StringResources.GetCachedString(1276624761), primaryCode, True)

            End If

        ElseIf situation = 1 Then

            primaryCode = CInt(Val(Me.GetPrimaryCodeTextBox.Text))

            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276936124), StringResources.GetCachedString(1276823411) & CStr(primaryCode), True, StringResources.GetCachedString(1276682617)) Then

                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276624038), MsgBoxStyle.Exclamation, String.Empty)

            Else

                Me.AddCategoryNode(StringResources.GetCachedString(1276624709), primaryCode, False)
                Me.AddCategoryNode(StringResources.GetCachedString(1276624761), primaryCode, True)

            End If

        ElseIf situation = 2 Then

            primaryCode = CInt(Val(Me.GetPrimaryCodeTextBox.Text))

            ' SqlText doubles the quotes in the suffix, which is placed inside a quoted literal in
            ' the condition text, while the numeric code is appended as its digits.
            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276823411) & CStr(primaryCode) & StringResources.GetCachedString(1276871736) & SqlText(suffix) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then

                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276624038), MsgBoxStyle.Exclamation, String.Empty)

            Else

                Me.AddSuffixNode(StringResources.GetCachedString(1276624709), suffix, primaryCode, False)
                Me.AddSuffixNode(StringResources.GetCachedString(1276624761), suffix, primaryCode, True)

            End If

        ElseIf situation = 3 Then

            ' Case 3 parses the primary text with ValEx and keeps it as text. ValExStr formats it
            ' for the condition, and CDbl converts it for the builder, which formats it again with
            ' ValExStr for keys and queries.
            codeText = CStr(NORRARA.Numeros.ValEx(Me.GetPrimaryCodeTextBox.Text, CType(0, NORRARA.Numeros.TiposNumerosValEx)))

            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276708845), StringResources.GetCachedString(1276823411) & NORRARA.Numeros.ValExStr(codeText, True) & StringResources.GetCachedString(1276871736) & SqlText(suffix) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then

                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276624038), MsgBoxStyle.Exclamation, String.Empty)

            Else

                Me.AddDecimalCodeNode(StringResources.GetCachedString(1276624709), suffix, CDbl(codeText), False, True)
                Me.AddDecimalCodeNode(StringResources.GetCachedString(1276624761), suffix, CDbl(codeText), True, True)

            End If

        ElseIf situation = 4 Then

            primaryCode = CInt(Val(Me.GetPrimaryCodeTextBox.Text))

            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276704147), StringResources.GetCachedString(1276823411) & CStr(primaryCode), True, StringResources.GetCachedString(1276682617)) Then

                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276624038), MsgBoxStyle.Exclamation, String.Empty)

            Else

                Me.AddSummaryNode(StringResources.GetCachedString(1276624709), primaryCode, False)
                Me.AddSummaryNode(StringResources.GetCachedString(1276624761), primaryCode, True)

            End If

        ElseIf situation = 6 Then

            primaryCode = CInt(Val(Me.GetPrimaryCodeTextBox.Text))
            shortCode = CInt(Val(Me.GetShortCodeTextBox.Text))
            ' Both text parts are trimmed and uppercased. If one is empty, a fixed resource string
            ' takes its place, so the condition never compares against empty text.
            description = UCase(Trim(Me.GetDescriptionTextBox.Text))

            If description = String.Empty Then

                description = StringResources.GetCachedString(1276641373)

            End If

            secondaryText = UCase(Trim(Me.GetCodeTextBox.Text))

            If secondaryText = String.Empty Then

                secondaryText = StringResources.GetCachedString(1276641373)

            End If

            ' All four parts identify one assignment. The two text parts go through SqlText
            ' because they are quoted in the condition.
            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276703186), StringResources.GetCachedString(1276823411) & CStr(primaryCode) & StringResources.GetCachedString(1276507167) & SqlText(description) & StringResources.GetCachedString(1276504870) & CStr(shortCode) & StringResources.GetCachedString(1276505081) & SqlText(secondaryText) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then

                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276624038), MsgBoxStyle.Exclamation, String.Empty)

            Else

                Me.AddAssignmentNode(StringResources.GetCachedString(1276624709), shortCode, description, secondaryText, primaryCode, False)
                Me.AddAssignmentNode(StringResources.GetCachedString(1276624761), shortCode, description, secondaryText, primaryCode, True)

            End If

        ElseIf situation = 7 Then

            primaryCode = CInt(Val(Me.GetPrimaryCodeTextBox.Text))

            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276928440), StringResources.GetCachedString(1276823411) & CStr(primaryCode), True, StringResources.GetCachedString(1276682617)) Then

                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276624038), MsgBoxStyle.Exclamation, String.Empty)

            Else

                Me.AddRestrictedNode(StringResources.GetCachedString(1276624709), primaryCode, False)
                Me.AddRestrictedNode(StringResources.GetCachedString(1276624761), primaryCode, True)

            End If

        ElseIf situation = 8 Then

            primaryCode = CInt(Val(Me.GetPrimaryCodeTextBox.Text))
            ' The position code box accepts 20 characters in this case, so its value can exceed
            ' Integer range. Then 0 is used instead of letting CInt overflow. For example,
            ' "12345678901" is above 2,147,483,647 and gives 0.
            secondaryCode = CInt(If(Math.Abs(Val(Me.GetCodeTextBox.Text)) > Integer.MaxValue, 0, Val(Me.GetCodeTextBox.Text)))

            ' The same range test comes first in the OrElse, so an out-of-range code shows the
            ' not-found message and skips the existence query entirely.
            If Math.Abs(Val(Me.GetCodeTextBox.Text)) > Integer.MaxValue OrElse Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276703658), StringResources.GetCachedString(1276823411) & CStr(primaryCode) & StringResources.GetCachedString(1276533729) & CStr(secondaryCode), True, StringResources.GetCachedString(1276682617)) Then

                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276624038), MsgBoxStyle.Exclamation, String.Empty)

            Else

                Me.AddProvisionNode(StringResources.GetCachedString(1276624709), secondaryCode, primaryCode, False)
                Me.AddProvisionNode(StringResources.GetCachedString(1276624761), secondaryCode, primaryCode, True)

            End If

        ElseIf situation = 9 Then

            ' Case 9 uses the primary text as is, as a string code. The suffix is read again
            ' without Trim, unlike the trimmed value taken above, so surrounding spaces reach the
            ' condition and the node keys.
            codeText = Me.GetPrimaryCodeTextBox.Text
            suffix = Me.GetThirdCodeTextBox.Text
            positionNumber = CInt(Val(Me.GetFourthCodeTextBox.Text))

            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276710652), StringResources.GetCachedString(1277026663) & SqlText(codeText) & StringResources.GetCachedString(1277094009) & SqlText(suffix) & StringResources.GetCachedString(1276645067) & CStr(positionNumber), True, StringResources.GetCachedString(1276682617)) Then

                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276624038), MsgBoxStyle.Exclamation, String.Empty)

            Else

                Me.AddVacancyNode(StringResources.GetCachedString(1276624709), suffix, codeText, positionNumber, False)
                Me.AddVacancyNode(StringResources.GetCachedString(1276624761), suffix, codeText, positionNumber, True)

            End If

        ElseIf situation = 10 Then

            ' Case 10 uses a numeric primary code with the untrimmed suffix and the position
            ' number, mirroring case 9.
            primaryCode = CInt(Val(Me.GetPrimaryCodeTextBox.Text))
            suffix = Me.GetThirdCodeTextBox.Text
            positionNumber = CInt(Val(Me.GetFourthCodeTextBox.Text))

            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276823411) & CStr(primaryCode) & StringResources.GetCachedString(1276871736) & SqlText(suffix) & StringResources.GetCachedString(1276645067) & CStr(positionNumber), True, StringResources.GetCachedString(1276682617)) Then

                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276624038), MsgBoxStyle.Exclamation, String.Empty)

            Else

                Me.AddVacancyPeriodNode(StringResources.GetCachedString(1276624709), suffix, primaryCode, positionNumber, False)
                Me.AddVacancyPeriodNode(StringResources.GetCachedString(1276624761), suffix, primaryCode, positionNumber, True)

            End If

        Else

            ' Reached by case 5 or any other number without a builder. It shows a separate
            ' message, and the tree keeps its two empty roots.
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276624022), MsgBoxStyle.Exclamation, String.Empty)

        End If

        ' ExpandNodes opens only the two roots. ExpandAll below opens every level once the tree is
        ' visible again.
        Me.ExpandNodes(Nothing, Nothing)
        AppSession.ProgressPopup.Hide(True)
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        Me.Enabled = True
        ' This is the only place that shows the tree again. Every input change hides it until this
        ' point is reached.
        Me.ShowLoading(False)
        Me.GetTreeView.ExpandAll()
        Me.BringToFront()
        MyBase.Select()

    End Sub

#End Region

    ''' <summary>
    ''' Adds a group node. Its label ends with a period part built from the group's row. Children
    ''' are added only when inverted is False: one category node for each row of the group's
    ''' category query, each built in the same direction. With inverted True the node has no
    ''' children, so inverted chains that reach a group end here.
    ''' </summary>
    Private Sub AddGroupNode(ByVal parentKey As String, ByVal code As Integer, ByVal inverted As Boolean)

        Dim records As NORRARA.Dados.Recordset = Nothing
        ' Each child key starts with its parent's full key. The same record shown under two
        ' different parents therefore gets two different keys, and Nodes.Find(key, True) returns
        ' the intended parent when children are attached.
        Dim nodeKey As String = parentKey & StringResources.GetCachedString(1276624065) & CStr(code)
        ' The last tag holds the type number 0, the same number as the case that searches groups
        ' directly. Every builder except AddDetailNode stores such a number: 1 for categories
        ' through 10 for vacancy periods, and -1 for schedules.
        Dim nodeTag As String = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276647699), CStr(code), False, String.Empty) & NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1277125424), CStr(0), False, String.Empty)
        Dim period As String

        ' Only the first row is read. The date is formatted through a late-bound call by method
        ' name on NORRARA.Formatacao, so a change to that method is not caught at compile time. With
        ' no row, the label has no period part.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276624076) & CStr(code), records, String.Empty, True, String.Empty, False) > 0 Then

            period = StringResources.GetCachedString(1276623894) &
                Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Formatacao), StringResources.GetCachedString(1276830220), New Object() {records.Value(StringResources.GetCachedString(1276822729)), CType(3, NORRARA.Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing) &
                StringResources.GetCachedString(1276623978) & records.Value(StringResources.GetCachedString(1276879526)) & StringResources.GetCachedString(1276957167)

        Else

            period = String.Empty

        End If

        records = Nothing
        ' Nodes.Find searches the whole tree and the first match is used. If one query returns the
        ' same record twice under one parent, both nodes share a key and later children attach to
        ' the first of them.
        Me.GetTreeView.Nodes.Find(parentKey, True)(0).Nodes.Add(nodeKey, StringResources.GetCachedString(1276853498) & CStr(code) & period, StringResources.GetCachedString(1276653831), StringResources.GetCachedString(1276653831)).Tag = nodeTag

        ' Children are added only in the non-inverted direction.
        If Not inverted Then

            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276623992) & CStr(code), records, String.Empty, True, String.Empty, False) > 0 Then

                Do While Not records.EOF

                    Me.AddCategoryNode(nodeKey, CInt(Val(records.Value(StringResources.GetCachedString(1276647699)))), inverted)
                    records.MoveNext()

                Loop

            End If

        End If

        records = Nothing

    End Sub

    ''' <summary>
    ''' Adds a provision node keyed by code and secondary code. With inverted True, it adds a
    ''' vacancy node for each row of the inverted query, built from that row's suffix, code text and
    ''' position number. With inverted False, it adds one detail node for each row of the other
    ''' query.
    ''' </summary>
    Private Sub AddProvisionNode(ByVal parentKey As String, ByVal secondaryCode As Integer, ByVal code As Integer, ByVal inverted As Boolean)

        Dim nodeKey As String
        Dim nodeTag As String
        Dim records As NORRARA.Dados.Recordset = Nothing

        nodeKey = parentKey & StringResources.GetCachedString(1276624261) & CStr(code) & StringResources.GetCachedString(1276685616) & CStr(secondaryCode)
        ' The last tag holds the type number 8, the same as the case that searches provisions
        ' directly.
        nodeTag = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276647699), CStr(code), False, String.Empty) & NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276870083), CStr(secondaryCode), False, String.Empty) & NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1277125424), CStr(8), False, String.Empty)
        Me.GetTreeView.Nodes.Find(parentKey, True)(0).Nodes.Add(nodeKey, StringResources.GetCachedString(1276624278) & CStr(code) & StringResources.GetCachedString(1276624367) & CStr(secondaryCode), StringResources.GetCachedString(1276662722), StringResources.GetCachedString(1276662722)).Tag = nodeTag

        If inverted Then

            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276624380) & CStr(code) & StringResources.GetCachedString(1276533729) & CStr(secondaryCode), records, String.Empty, True, String.Empty, False) > 0 Then

                Do While Not records.EOF

                    Me.AddVacancyNode(nodeKey, CStr(records.Value(StringResources.GetCachedString(1276846295))), CStr(records.Value(StringResources.GetCachedString(1276867844))), CInt(Val(records.Value(StringResources.GetCachedString(1276685264)))), inverted)
                    records.MoveNext()

                Loop

            End If

        Else

            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276624154) & CStr(code) & StringResources.GetCachedString(1276533729) & CStr(secondaryCode), records, String.Empty, True, String.Empty, False) > 0 Then

                Do While Not records.EOF

                    ' Not inverted is always True here because this branch runs only when inverted
                    ' is False. AddDetailNode does not read that flag.
                    Me.AddDetailNode(nodeKey, CInt(Val(records.Value(StringResources.GetCachedString(1276682548)))), CInt(Val(records.Value(StringResources.GetCachedString(1276846205)))), CInt(Val(records.Value(StringResources.GetCachedString(1276943974)))), Not inverted)
                    records.MoveNext()

                Loop

            End If

        End If

        records = Nothing

    End Sub

    ''' <summary>
    ''' Adds a leaf node for a detail row, with its three codes in the tag and in the text. It adds
    ''' no children and takes no part in the inverted build.
    ''' </summary>
    Private Sub AddDetailNode(ByVal parentKey As String, ByVal firstCode As Integer, ByVal secondCode As Integer, ByVal thirdCode As Integer, ByVal inverted As Boolean)

        Dim nodeTag As String

        nodeTag = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276682548), CStr(firstCode), False, String.Empty) & NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276846205), CStr(secondCode), False, String.Empty) & NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276943974), CStr(thirdCode), False, String.Empty)
        ' Unlike the other builders, the key is not prefixed with parentKey and is the same string
        ' as the label. No node is ever added under a detail, so nothing looks these keys up.
        Me.GetTreeView.Nodes.Find(parentKey, True)(0).Nodes.Add(StringResources.GetCachedString(1276623509) & CStr(firstCode) & StringResources.GetCachedString(1276623615) & CStr(secondCode) & StringResources.GetCachedString(1276685616) & CStr(thirdCode), StringResources.GetCachedString(1276623509) & CStr(firstCode) & StringResources.GetCachedString(1276623615) & CStr(secondCode) & StringResources.GetCachedString(1276685616) & CStr(thirdCode), StringResources.GetCachedString(1276645601), StringResources.GetCachedString(1276645601)).Tag = nodeTag

    End Sub

    ''' <summary>
    ''' Adds an assignment node keyed by code, secondary code, short code and description. Only the
    ''' inverted build adds children: one decimal-code node for each row, always expanded. In the
    ''' non-inverted direction the node is a leaf, which ends chains coming from decimal codes.
    ''' </summary>
    Private Sub AddAssignmentNode(ByVal parentKey As String, ByVal shortCode As Integer, ByVal description As String, ByVal secondaryCode As String, ByVal code As Integer, ByVal inverted As Boolean)

        Dim nodeKey As String
        Dim nodeTag As String
        Dim records As NORRARA.Dados.Recordset = Nothing
        Dim tagParts(4) As String

        ' The text values go into the key unquoted. Only the query below passes them through
        ' SqlText.
        nodeKey = parentKey & StringResources.GetCachedString(1276623567) & CStr(code) & StringResources.GetCachedString(1276685616) & secondaryCode & StringResources.GetCachedString(1276685616) & CStr(shortCode) & StringResources.GetCachedString(1276685616) & description
        tagParts(0) = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276647699), CStr(code), False, String.Empty)
        tagParts(1) = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276870083), secondaryCode, False, String.Empty)
        tagParts(2) = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276870051), CStr(shortCode), False, String.Empty)
        tagParts(3) = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276868315), description, False, String.Empty)
        ' Five tags are joined in array order. The last holds the type number 6, the same as the
        ' case that searches assignments directly.
        tagParts(4) = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1277125424), CStr(6), False, String.Empty)
        nodeTag = String.Concat(tagParts)
        Me.GetTreeView.Nodes.Find(parentKey, True)(0).Nodes.Add(nodeKey, StringResources.GetCachedString(1276623577) & CStr(code) & StringResources.GetCachedString(1276624367) & secondaryCode & StringResources.GetCachedString(1276623419) & CStr(shortCode) & StringResources.GetCachedString(1276623365) & description, StringResources.GetCachedString(1276661979), StringResources.GetCachedString(1276661979)).Tag = nodeTag

        If inverted Then

            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276623381) & CStr(code) & StringResources.GetCachedString(1276505081) & SqlText(secondaryCode) & StringResources.GetCachedString(1276623790) & CStr(shortCode) & StringResources.GetCachedString(1276507167) & SqlText(description) & StringResources.GetCachedString(1276645316), records, String.Empty, True, String.Empty, False) > 0 Then

                Do While Not records.EOF

                    ' The decimal code is read through a late-bound Numeros method by name and
                    ' converted with CDbl. The True argument makes each decimal-code node query
                    ' its own children.
                    Me.AddDecimalCodeNode(nodeKey, CStr(records.Value(StringResources.GetCachedString(1276846295))),
                        CDbl(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {records.Value(StringResources.GetCachedString(1276867844))}, Nothing, Nothing, Nothing)),
                        inverted, True)
                    records.MoveNext()

                Loop

            End If

        End If

        records = Nothing

    End Sub

    ''' <summary>
    ''' Adds a summary node whose label ends with a period part from the summary's first row. One
    ''' field picks one of three status texts: 2, 1, or anything else. This builder adds no children
    ''' in either direction and does not read inverted.
    ''' </summary>
    Private Sub AddSummaryNode(ByVal parentKey As String, ByVal code As Integer, ByVal inverted As Boolean)

        Dim records As NORRARA.Dados.Recordset = Nothing
        Dim period As String
        Dim nodeKey As String = parentKey & StringResources.GetCachedString(1276623747) & CStr(code)
        Dim nodeTag As String = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276647699), CStr(code), False, String.Empty) & NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1277125424), CStr(4), False, String.Empty)

        ' If the query returns no rows, period stays empty and the label is only the prefix and
        ' code.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276517455) & CStr(code), records, String.Empty, True, String.Empty, False) > 0 Then

            period = StringResources.GetCachedString(1276623894) &
                Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Formatacao), StringResources.GetCachedString(1276830220), New Object() {records.Value(StringResources.GetCachedString(1276822729)), CType(3, NORRARA.Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing) &
                StringResources.GetCachedString(1276623978) &
                If(Val(records.Value(StringResources.GetCachedString(1276824784))) = 2, StringResources.GetCachedString(1276623765), If(Val(records.Value(StringResources.GetCachedString(1276824784))) = 1, StringResources.GetCachedString(1276623758), StringResources.GetCachedString(1276888294))) &
                StringResources.GetCachedString(1276957167)

        Else

            period = String.Empty

        End If

        records = Nothing
        ' The tag holds the type number 4, the same as the case that searches summaries directly.
        Me.GetTreeView.Nodes.Find(parentKey, True)(0).Nodes.Add(nodeKey, StringResources.GetCachedString(1276623850) & CStr(code) & period, StringResources.GetCachedString(1276643653), StringResources.GetCachedString(1276643653)).Tag = nodeTag
        records = Nothing

    End Sub

    ''' <summary>
    ''' Adds a node for a decimal code plus suffix, with a period part from its first row. When
    ''' expand is True it adds children. With inverted True, each row with a non-zero code becomes a
    ''' suffix node. With inverted False, each row becomes an assignment node. Every call in this
    ''' form passes expand True.
    ''' </summary>
    Private Sub AddDecimalCodeNode(ByVal parentKey As String, ByVal suffix As String, ByVal decimalCode As Double, ByVal inverted As Boolean, ByVal expand As Boolean)

        Dim records As NORRARA.Dados.Recordset = Nothing
        ' The Double goes through ValExStr each time it is used, so the key, tag, queries and
        ' label all use the same formatted text.
        Dim nodeKey As String = parentKey & StringResources.GetCachedString(1276623811) & NORRARA.Numeros.ValExStr(CStr(decimalCode), True) & StringResources.GetCachedString(1276685616) & suffix
        Dim nodeTag As String = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276647699), NORRARA.Numeros.ValExStr(CStr(decimalCode), True), False, String.Empty) & NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276846295), suffix, False, String.Empty) & NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1277125424), CStr(3), False, String.Empty)
        Dim period As String

        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276623823) & NORRARA.Numeros.ValExStr(CStr(decimalCode), True) & StringResources.GetCachedString(1276871736) & SqlText(suffix) & StringResources.GetCachedString(1276645316), records, String.Empty, True, String.Empty, False) > 0 Then

            period = StringResources.GetCachedString(1276623894) &
                Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Formatacao), StringResources.GetCachedString(1276830220), New Object() {records.Value(StringResources.GetCachedString(1276822729)), CType(3, NORRARA.Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing) &
                StringResources.GetCachedString(1276623978) & records.Value(StringResources.GetCachedString(1276879526)) & StringResources.GetCachedString(1276957167)

        Else

            period = String.Empty

        End If

        records = Nothing
        Me.GetTreeView.Nodes.Find(parentKey, True)(0).Nodes.Add(nodeKey, StringResources.GetCachedString(1276623626) & NORRARA.Numeros.ValExStr(CStr(decimalCode), True) & StringResources.GetCachedString(1276877337) & suffix & period, StringResources.GetCachedString(1276643613), StringResources.GetCachedString(1276643613)).Tag = nodeTag

        ' With expand False only the node itself is added and no child query runs.
        If expand Then

            If inverted Then

                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276623715) & NORRARA.Numeros.ValExStr(CStr(decimalCode), True) & StringResources.GetCachedString(1277079172) & SqlText(suffix) & StringResources.GetCachedString(1276645316), records, String.Empty, True, String.Empty, False) > 0 Then

                    Do While Not records.EOF

                        ' Rows whose code field is zero or non-numeric (Val gives 0) are skipped,
                        ' so no suffix node with code 0 is created.
                        If Val(records.Value(StringResources.GetCachedString(1277128133))) <> 0 Then

                            ' The suffix comes from one field, but when that field is blank after
                            ' Trim, another field is used instead.
                            Me.AddSuffixNode(nodeKey, CStr(If(Trim(CStr(records.Value(StringResources.GetCachedString(1277128186)))) = String.Empty, records.Value(StringResources.GetCachedString(1276846295)), records.Value(StringResources.GetCachedString(1277128186)))), CInt(Val(records.Value(StringResources.GetCachedString(1277128133)))), inverted)

                        End If

                        records.MoveNext()

                    Loop

                End If

            Else

                ' The non-inverted query puts the quoted suffix first and the formatted decimal
                ' code after it.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276623030) & SqlText(suffix) & StringResources.GetCachedString(1276507248) & NORRARA.Numeros.ValExStr(CStr(decimalCode), True), records, String.Empty, True, String.Empty, False) > 0 Then

                    Do While Not records.EOF

                        Me.AddAssignmentNode(nodeKey, CInt(Val(records.Value(StringResources.GetCachedString(1276870051)))), CStr(records.Value(StringResources.GetCachedString(1276868315))), CStr(records.Value(StringResources.GetCachedString(1276870083))), CInt(Val(records.Value(StringResources.GetCachedString(1276647699)))), inverted)
                        records.MoveNext()

                    Loop

                End If

            End If

        End If

        records = Nothing

    End Sub

    ''' <summary>
    ''' Adds a vacancy node keyed by code text, suffix and position number. Its label includes text
    ''' read for the position number, from the same table and field that fill the long description
    ''' box. With inverted True, each row with a non-zero code becomes a vacancy-period node.
    ''' Otherwise each row becomes a provision node.
    ''' </summary>
    Private Sub AddVacancyNode(ByVal parentKey As String, ByVal suffix As String, ByVal codeText As String, ByVal positionNumber As Integer, ByVal inverted As Boolean)

        Dim records As NORRARA.Dados.Recordset = Nothing
        Dim nodeKey As String = parentKey & StringResources.GetCachedString(1276623061) & codeText & StringResources.GetCachedString(1276685616) & suffix & StringResources.GetCachedString(1276685616) & CStr(positionNumber)
        ' The position number comes first in the tag. The last tag holds the type number 9, the
        ' same as the case that searches vacancies directly.
        Dim nodeTag As String = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276685264), CStr(positionNumber), False, String.Empty) & NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276647699), codeText, False, String.Empty) & NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276846295), suffix, False, String.Empty) & NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1277125424), CStr(9), False, String.Empty)
        Dim period As String

        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276622887) & CStr(positionNumber) & StringResources.GetCachedString(1276623328) & SqlText(codeText) & StringResources.GetCachedString(1276623304) & SqlText(suffix) & StringResources.GetCachedString(1276645316), records, String.Empty, True, String.Empty, False) > 0 Then

            period = StringResources.GetCachedString(1276623894) &
                Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Formatacao), StringResources.GetCachedString(1276830220), New Object() {records.Value(StringResources.GetCachedString(1276822729)), CType(3, NORRARA.Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing) &
                StringResources.GetCachedString(1276623978) &
                If(Val(records.Value(StringResources.GetCachedString(1276824784))) = 2, StringResources.GetCachedString(1276623765), If(Val(records.Value(StringResources.GetCachedString(1276824784))) = 1, StringResources.GetCachedString(1276623758), StringResources.GetCachedString(1276888294))) &
                StringResources.GetCachedString(1276957167)

        Else

            period = String.Empty

        End If

        records = Nothing
        ' This reads the database once per node while the label is built, in addition to the
        ' period query above.
        Me.GetTreeView.Nodes.Find(parentKey, True)(0).Nodes.Add(nodeKey, StringResources.GetCachedString(1276623152) & CStr(positionNumber) & StringResources.GetCachedString(1276645201) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(positionNumber), False) & StringResources.GetCachedString(1276623119) & codeText & StringResources.GetCachedString(1276877337) & suffix & period, StringResources.GetCachedString(1276663217), StringResources.GetCachedString(1276663217)).Tag = nodeTag

        If inverted Then

            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276623130) & SqlText(codeText) & StringResources.GetCachedString(1277157150) & CStr(positionNumber) & StringResources.GetCachedString(1277079172) & SqlText(suffix) & StringResources.GetCachedString(1276645316), records, String.Empty, True, String.Empty, False) > 0 Then

                Do While Not records.EOF

                    ' As in AddDecimalCodeNode, rows with a zero code are skipped, and a blank
                    ' first suffix field falls back to the second field. The position number is
                    ' passed on unchanged to the child.
                    If Val(records.Value(StringResources.GetCachedString(1277128133))) <> 0 Then

                        Me.AddVacancyPeriodNode(nodeKey, CStr(If(Trim(CStr(records.Value(StringResources.GetCachedString(1277128186)))) = String.Empty, records.Value(StringResources.GetCachedString(1276846295)), records.Value(StringResources.GetCachedString(1277128186)))), CInt(Val(records.Value(StringResources.GetCachedString(1277128133)))), positionNumber, inverted)

                    End If

                    records.MoveNext()

                Loop

            End If

        Else

            ' The non-inverted query takes suffix, code text and position number. Each row's
            ' secondary code and code become a provision node.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276626604) & SqlText(suffix) & StringResources.GetCachedString(1276626685) & SqlText(codeText) & StringResources.GetCachedString(1276344181) & CStr(positionNumber), records, String.Empty, True, String.Empty, False) > 0 Then

                Do While Not records.EOF

                    Me.AddProvisionNode(nodeKey, CInt(Val(records.Value(StringResources.GetCachedString(1276870083)))), CInt(Val(records.Value(StringResources.GetCachedString(1276647699)))), inverted)
                    records.MoveNext()

                Loop

            End If

        End If

        records = Nothing

    End Sub

    ''' <summary>
    ''' Adds a restricted node. With inverted True, each row becomes a category node. Otherwise each
    ''' row becomes a schedule node, which ends the chain. AddCategoryNode adds these nodes only
    ''' when extended mode is on.
    ''' </summary>
    Private Sub AddRestrictedNode(ByVal parentKey As String, ByVal code As Integer, ByVal inverted As Boolean)

        Dim nodeKey As String
        Dim nodeTag As String
        Dim records As NORRARA.Dados.Recordset = Nothing

        nodeKey = parentKey & StringResources.GetCachedString(1276626646) & CStr(code)
        ' The tag holds the type number 7, the same as the case that searches restricted records
        ' directly.
        nodeTag = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276647699), CStr(code), False, String.Empty) & NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1277125424), CStr(7), False, String.Empty)
        Me.GetTreeView.Nodes.Find(parentKey, True)(0).Nodes.Add(nodeKey, StringResources.GetCachedString(1276626653) & CStr(code), StringResources.GetCachedString(1276646021), StringResources.GetCachedString(1276646021)).Tag = nodeTag

        If inverted Then

            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276626433) & CStr(code), records, String.Empty, True, String.Empty, False) > 0 Then

                Do While Not records.EOF

                    Me.AddCategoryNode(nodeKey, CInt(Val(records.Value(StringResources.GetCachedString(1277147857)))), inverted)
                    records.MoveNext()

                Loop

            End If

        Else

            ' Here a fixed text is appended after the code. The other single-code queries in this
            ' form end with the code.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276626496) & CStr(code) & StringResources.GetCachedString(1276363374), records, String.Empty, True, String.Empty, False) > 0 Then

                Do While Not records.EOF

                    Me.AddScheduleNode(nodeKey, CInt(Val(records.Value(StringResources.GetCachedString(1276644844)))))
                    records.MoveNext()

                Loop

            End If

        End If

        records = Nothing

    End Sub

    ''' <summary>
    ''' Adds a leaf schedule node whose label lists two dates, two numeric values converted by
    ''' ConvDecimalHora and a status text. It takes no inverted flag and adds no children.
    ''' </summary>
    Private Sub AddScheduleNode(ByVal parentKey As String, ByVal code As Integer)

        Dim records As NORRARA.Dados.Recordset = Nothing
        ' Starts empty so that, when no row is found, the label is only the prefix and the code.
        Dim details As String = String.Empty
        Dim nodeKey As String
        Dim nodeTag As String

        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276626923) & CStr(code), records, String.Empty, True, String.Empty, False) > 0 Then

            ' Both numbers are parsed with the late-bound Numeros method and CDbl before
            ' ConvDecimalHora. The status field picks one of three texts for 2, 1 or any other
            ' value, the same test used in summary and vacancy labels but with different texts.
            details = StringResources.GetCachedString(1276626703) &
                Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Formatacao), StringResources.GetCachedString(1276830220), New Object() {records.Value(StringResources.GetCachedString(1276824581)), CType(3, NORRARA.Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing) &
                StringResources.GetCachedString(1276644595) &
                NORRARA.DataHora.ConvDecimalHora(CDbl(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {records.Value(StringResources.GetCachedString(1276824679))}, Nothing, Nothing, Nothing)), False, String.Empty, False) &
                StringResources.GetCachedString(1276626717) &
                Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Formatacao), StringResources.GetCachedString(1276830220), New Object() {records.Value(StringResources.GetCachedString(1276824596)), CType(3, NORRARA.Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing) &
                StringResources.GetCachedString(1276644595) &
                NORRARA.DataHora.ConvDecimalHora(CDbl(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {records.Value(StringResources.GetCachedString(1276824694))}, Nothing, Nothing, Nothing)), False, String.Empty, False) &
                StringResources.GetCachedString(1276626796) &
                If(Val(records.Value(StringResources.GetCachedString(1276824784))) = 2, StringResources.GetCachedString(1276626775), If(Val(records.Value(StringResources.GetCachedString(1276824784))) = 1, StringResources.GetCachedString(1276888305), StringResources.GetCachedString(1276626752)))

        End If

        records = Nothing
        nodeKey = parentKey & StringResources.GetCachedString(1276626084) & CStr(code)
        ' Unlike the other builders, the code goes under its own tag name. The type number is -1,
        ' which no case uses.
        nodeTag = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276644844), CStr(code), False, String.Empty) & NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1277125424), CStr(-1), False, String.Empty)
        Me.GetTreeView.Nodes.Find(parentKey, True)(0).Nodes.Add(nodeKey, StringResources.GetCachedString(1276626106) & CStr(code) & details, StringResources.GetCachedString(1276646129), StringResources.GetCachedString(1276646129)).Tag = nodeTag

    End Sub

    ''' <summary>
    ''' Adds a node for a code plus suffix. Its period part holds only the formatted date, with no
    ''' second field. With inverted True, each row becomes a category node. Otherwise each row
    ''' becomes a decimal-code node, which is expanded further.
    ''' </summary>
    Private Sub AddSuffixNode(ByVal parentKey As String, ByVal suffix As String, ByVal code As Integer, ByVal inverted As Boolean)

        Dim records As NORRARA.Dados.Recordset = Nothing
        Dim nodeKey As String = parentKey & StringResources.GetCachedString(1276626147) & CStr(code) & StringResources.GetCachedString(1276685616) & suffix
        Dim nodeTag As String = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276647699), CStr(code), False, String.Empty) & NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276846295), suffix, False, String.Empty) & NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1277125424), CStr(2), False, String.Empty)
        Dim period As String

        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277131196) & CStr(code) & StringResources.GetCachedString(1276871736) & SqlText(suffix) & StringResources.GetCachedString(1276645316), records, String.Empty, True, String.Empty, False) > 0 Then

            period = StringResources.GetCachedString(1276626159) &
                Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Formatacao), StringResources.GetCachedString(1276830220), New Object() {records.Value(StringResources.GetCachedString(1276822729)), CType(3, NORRARA.Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing) &
                StringResources.GetCachedString(1276957167)

        Else

            period = String.Empty

        End If

        records = Nothing
        Me.GetTreeView.Nodes.Find(parentKey, True)(0).Nodes.Add(nodeKey, StringResources.GetCachedString(1276626115) & CStr(code) & StringResources.GetCachedString(1276877337) & suffix & period, StringResources.GetCachedString(1276646610), StringResources.GetCachedString(1276646610)).Tag = nodeTag

        ' The inverted query uses the same code and quoted suffix pair as the period query, with a
        ' different prefix and connector.
        If inverted Then

            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276626141) & CStr(code) & StringResources.GetCachedString(1276347717) & SqlText(suffix) & StringResources.GetCachedString(1276645316), records, String.Empty, True, String.Empty, False) > 0 Then

                Do While Not records.EOF

                    Me.AddCategoryNode(nodeKey, CInt(Val(records.Value(StringResources.GetCachedString(1277147857)))), inverted)
                    records.MoveNext()

                Loop

            End If

        Else

            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276626028) & CStr(code) & StringResources.GetCachedString(1277127945) & SqlText(suffix) & StringResources.GetCachedString(1276645316), records, String.Empty, True, String.Empty, False) > 0 Then

                Do While Not records.EOF

                    ' The child's suffix and decimal code come from different fields than those
                    ' used by the inverted branch of AddDecimalCodeNode. The code is parsed with
                    ' the late-bound Numeros method.
                    Me.AddDecimalCodeNode(nodeKey, CStr(records.Value(StringResources.GetCachedString(1276981206))),
                        CDbl(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {records.Value(StringResources.GetCachedString(1276650624))}, Nothing, Nothing, Nothing)),
                        inverted, True)
                    records.MoveNext()

                Loop

            End If

        End If

        records = Nothing

    End Sub

    ''' <summary>
    ''' Adds a vacancy-period node keyed by code, suffix and position number. Like vacancy nodes, it
    ''' shows the position text looked up from the same table and field. With inverted True, each
    ''' row with a positive category code becomes a category node. Otherwise each row becomes a
    ''' vacancy node.
    ''' </summary>
    Private Sub AddVacancyPeriodNode(ByVal parentKey As String, ByVal suffix As String, ByVal code As Integer, ByVal positionNumber As Integer, ByVal inverted As Boolean)

        Dim records As NORRARA.Dados.Recordset = Nothing
        Dim nodeKey As String = parentKey & StringResources.GetCachedString(1276626366) & CStr(code) & StringResources.GetCachedString(1276685616) & suffix & StringResources.GetCachedString(1276685616) & CStr(positionNumber)
        ' The tag holds the type number 10, the same as the case that searches vacancy periods
        ' directly.
        Dim nodeTag As String = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276685264), CStr(positionNumber), False, String.Empty) & NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276647699), CStr(code), False, String.Empty) & NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276846295), suffix, False, String.Empty) & NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1277125424), CStr(10), False, String.Empty)
        Dim period As String

        ' The period query starts with the same prefix as in AddSuffixNode but uses a different
        ' connector before the suffix.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277131196) & CStr(code) & StringResources.GetCachedString(1277131255) & SqlText(suffix) & StringResources.GetCachedString(1276645316), records, String.Empty, True, String.Empty, False) > 0 Then

            period = StringResources.GetCachedString(1276626159) &
                Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Formatacao), StringResources.GetCachedString(1276830220), New Object() {records.Value(StringResources.GetCachedString(1276822729)), CType(3, NORRARA.Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing) &
                StringResources.GetCachedString(1276957167)

        Else

            period = String.Empty

        End If

        records = Nothing
        Me.GetTreeView.Nodes.Find(parentKey, True)(0).Nodes.Add(nodeKey, StringResources.GetCachedString(1276626314) & CStr(positionNumber) & StringResources.GetCachedString(1276645201) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(positionNumber), False) & StringResources.GetCachedString(1276623119) & CStr(code) & StringResources.GetCachedString(1276877337) & suffix & period, StringResources.GetCachedString(1276658591), StringResources.GetCachedString(1276658591)).Tag = nodeTag

        If inverted Then

            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276347037) & CStr(code) & StringResources.GetCachedString(1277071588) & CStr(positionNumber) & StringResources.GetCachedString(1276347717) & SqlText(suffix) & StringResources.GetCachedString(1276645316), records, String.Empty, True, String.Empty, False) > 0 Then

                Do While Not records.EOF

                    ' This filter keeps only values above zero, so negative codes are dropped too.
                    ' The other filters in this form test only for non-zero.
                    If Val(records.Value(StringResources.GetCachedString(1277147857))) > 0 Then

                        Me.AddCategoryNode(nodeKey, CInt(Val(records.Value(StringResources.GetCachedString(1277147857)))), inverted)

                    End If

                    records.MoveNext()

                Loop

            End If

        Else

            ' The non-inverted query takes position number, code and suffix. Each row becomes a
            ' vacancy node built in the same direction.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276626410) & CStr(positionNumber) & StringResources.GetCachedString(1276626176) & CStr(code) & StringResources.GetCachedString(1277127945) & SqlText(suffix) & StringResources.GetCachedString(1276645316), records, String.Empty, True, String.Empty, False) > 0 Then

                Do While Not records.EOF

                    Me.AddVacancyNode(nodeKey, CStr(records.Value(StringResources.GetCachedString(1276846295))), CStr(records.Value(StringResources.GetCachedString(1276647699))), CInt(Val(records.Value(StringResources.GetCachedString(1276685264)))), inverted)
                    records.MoveNext()

                Loop

            End If

        End If

        records = Nothing

    End Sub

    ''' <summary>
    ''' Adds a category node with a period part from its first row. With inverted True, each row
    ''' becomes a group node, which stops there. Otherwise restricted nodes are added first, and
    ''' only when extended mode is on, followed by suffix nodes. Children therefore appear in that
    ''' order under the category.
    ''' </summary>
    Private Sub AddCategoryNode(ByVal parentKey As String, ByVal code As Integer, ByVal inverted As Boolean)

        Dim records As NORRARA.Dados.Recordset = Nothing
        Dim nodeKey As String = parentKey & StringResources.GetCachedString(1276626203) & CStr(code)
        ' The tag holds the type number 1, the same as the case that searches categories directly.
        Dim nodeTag As String = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276647699), CStr(code), False, String.Empty) & NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1277125424), CStr(1), False, String.Empty)
        Dim period As String

        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276626278) & CStr(code), records, String.Empty, True, String.Empty, False) > 0 Then

            period = StringResources.GetCachedString(1276623894) &
                Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Formatacao), StringResources.GetCachedString(1276830220), New Object() {records.Value(StringResources.GetCachedString(1276822729)), CType(3, NORRARA.Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing) &
                StringResources.GetCachedString(1276623978) & records.Value(StringResources.GetCachedString(1276879526)) & StringResources.GetCachedString(1276957167)

        Else

            period = String.Empty

        End If

        records = Nothing
        Me.GetTreeView.Nodes.Find(parentKey, True)(0).Nodes.Add(nodeKey, StringResources.GetCachedString(1276318785) & CStr(code) & period, StringResources.GetCachedString(1276657190), StringResources.GetCachedString(1276657190)).Tag = nodeTag

        If inverted Then

            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276625573) & CStr(code), records, String.Empty, True, String.Empty, False) > 0 Then

                Do While Not records.EOF

                    Me.AddGroupNode(nodeKey, CInt(Val(records.Value(StringResources.GetCachedString(1276848477)))), inverted)
                    records.MoveNext()

                Loop

            End If

        Else

            ' The same flag decides whether the combo offers its extended-mode item, so both
            ' follow one setting.
            If AppSession.Session.FeatureFlags.IsExtendedModeEnabled() Then

                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276625607) & CStr(code), records, String.Empty, True, String.Empty, False) > 0 Then

                    Do While Not records.EOF

                        Me.AddRestrictedNode(nodeKey, CInt(Val(records.Value(StringResources.GetCachedString(1276647699)))), inverted)
                        records.MoveNext()

                    Loop

                End If

                ' Cleared before the suffix query below assigns a new recordset to the same
                ' variable.
                records = Nothing

            End If

            ' This query runs whether or not extended mode is on. Each row's suffix and code
            ' become a suffix node.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276625414) & CStr(code), records, String.Empty, True, String.Empty, False) > 0 Then

                Do While Not records.EOF

                    Me.AddSuffixNode(nodeKey, CStr(records.Value(StringResources.GetCachedString(1277147704))), CInt(Val(records.Value(StringResources.GetCachedString(1277147689)))), inverted)
                    records.MoveNext()

                Loop

            End If

        End If

        records = Nothing

    End Sub

    ''' <summary>
    ''' Opens the record form for the short code and copies the short code into it, but only when
    ''' the open call returns True.
    ''' </summary>
    Public Sub SelectShortCode(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles GetThirdLink.LinkClicked

        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm8, False, False, True, True, StringResources.GetCachedString(1276643818), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then

            My.Forms.RecordEditForm8.GetCodeTextBox.Text = Me.GetShortCodeTextBox.Text

        End If

    End Sub

    ''' <summary>
    ''' Opens the form that edits the current case's record and copies the relevant boxes into it.
    ''' Cases 0, 1, 2, 3, 9 and 10 then call that form's load method. Cases 4, 6, 7 and 8 only fill
    ''' its boxes. Case 5 and any other unlisted number do nothing.
    ''' </summary>
    Public Sub OnThirdLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles GetFirstLink.LinkClicked

        Dim situation As Double = Val(Me.GetTypeComboBox.Text)

        If situation = 0 Then

            If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm4, False, False, True, True, StringResources.GetCachedString(1276647384), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then

                My.Forms.RecordEditForm4.GetCodeTextBox.Text = Me.GetPrimaryCodeTextBox.Text
                ' The code is copied before the load method is called, so the form loads the
                ' record just entered.
                My.Forms.RecordEditForm4.LoadRecord()

            End If

        ElseIf situation = 1 Then

            If FormStateHelpers.ShowOrActivateForm(My.Forms.SelectionForm, False, False, True, True, StringResources.GetCachedString(1276647189), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then

                My.Forms.SelectionForm.GetReferenceTextBox.Text = Me.GetPrimaryCodeTextBox.Text
                My.Forms.SelectionForm.LoadCustomerData()

            End If

        ElseIf situation = 2 Then

            If FormStateHelpers.ShowOrActivateForm(My.Forms.SearchForm4, False, False, True, True, StringResources.GetCachedString(1276646610), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then

                My.Forms.SearchForm4.SearchKeyTextBox.Text = Me.GetThirdCodeTextBox.Text
                My.Forms.SearchForm4.ValueTextBox.Text = Me.GetPrimaryCodeTextBox.Text
                My.Forms.SearchForm4.LoadRecord()

            End If

        ElseIf situation = 3 Then

            If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm3, False, False, True, True, StringResources.GetCachedString(1276643613), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then

                My.Forms.RecordEditForm3.GetProductCodeBox.Text = Me.GetThirdCodeTextBox.Text
                My.Forms.RecordEditForm3.GetCodeTextBox.Text = Me.GetPrimaryCodeTextBox.Text
                My.Forms.RecordEditForm3.LoadRecord()

            End If

        ElseIf situation = 4 Then

            If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm8, False, False, True, True, StringResources.GetCachedString(1276643653), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then

                ' No load call follows here, so the target form only receives the code.
                My.Forms.RecordMaintenanceForm8.GetCodeTextBox.Text = Me.GetPrimaryCodeTextBox.Text

            End If

        ElseIf situation = 6 Then

            If FormStateHelpers.ShowOrActivateForm(My.Forms.DocumentEntryForm, False, False, True, True, StringResources.GetCachedString(1276647040), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then

                ' Case 6 copies all four key parts, matching the four values OnSearchClick uses to
                ' check an assignment.
                My.Forms.DocumentEntryForm.CodigoDocBox.Text = Me.GetShortCodeTextBox.Text
                My.Forms.DocumentEntryForm.DescricaoBox.Text = Me.GetDescriptionTextBox.Text
                My.Forms.DocumentEntryForm.NumeroBox.Text = Me.GetCodeTextBox.Text
                My.Forms.DocumentEntryForm.CodigoAlvoBox.Text = Me.GetPrimaryCodeTextBox.Text

            End If

        ElseIf situation = 7 Then

            If FormStateHelpers.ShowOrActivateForm(My.Forms.ConfigForm, False, False, True, True, StringResources.GetCachedString(1276646021), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then

                My.Forms.ConfigForm.NotesTimedTextBox.Text = Me.GetPrimaryCodeTextBox.Text

            End If

        ElseIf situation = 8 Then

            If FormStateHelpers.ShowOrActivateForm(My.Forms.EntryForm, False, False, True, True, StringResources.GetCachedString(1276647086), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then

                My.Forms.EntryForm.seriesBox.Text = Me.GetCodeTextBox.Text
                My.Forms.EntryForm.accountCodeBox.Text = Me.GetPrimaryCodeTextBox.Text

            End If

        ElseIf situation = 9 Then

            If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm6, False, False, True, True, StringResources.GetCachedString(1276643702), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then

                My.Forms.RecordForm6.GetNotesTextBox.Text = Me.GetThirdCodeTextBox.Text
                My.Forms.RecordForm6.GetSearchTextBox.Text = Me.GetFourthCodeTextBox.Text
                My.Forms.RecordForm6.GetDescriptionTextBox.Text = Me.GetPrimaryCodeTextBox.Text
                My.Forms.RecordForm6.LoadRecord()

            End If

        ElseIf situation = 10 Then

            If FormStateHelpers.ShowOrActivateForm(My.Forms.ItemSelectionForm, False, False, True, True, StringResources.GetCachedString(1276646449), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then

                My.Forms.ItemSelectionForm.GetVisualTextBox04.Text = Me.GetThirdCodeTextBox.Text
                My.Forms.ItemSelectionForm.GetVisualTextBox01.Text = Me.GetFourthCodeTextBox.Text
                My.Forms.ItemSelectionForm.GetVisualTextBox05.Text = Me.GetPrimaryCodeTextBox.Text
                My.Forms.ItemSelectionForm.LoadRecord()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens the form for the position lookup code and copies that code into it when the open call
    ''' returns True.
    ''' </summary>
    Public Sub OnSecondLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles GetSecondLink.LinkClicked

        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then

            My.Forms.RecordEditorForm5.GetCodeTextBox.Text = Me.GetFourthCodeTextBox.Text

        End If

    End Sub

    ''' <summary>
    ''' A change to any search input hides the tree, so results from an earlier search are not shown
    ''' next to new criteria.
    ''' </summary>
    Private Sub OnDescriptionTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetDescriptionTextBox.TextChanged

        Me.ShowLoading(True)

    End Sub

    Private Sub OnShortCodeTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetShortCodeTextBox.TextChanged

        ' Every change to the short code, including the clearing done in OnTypeChanged, reads the
        ' matching text from the database for the numeric value of the box.
        Me.GetHiddenTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & CStr(Val(Me.GetShortCodeTextBox.Text)), False)
        Me.ShowLoading(True)

    End Sub

    Private Sub OnCodeTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetCodeTextBox.TextChanged

        Me.ShowLoading(True)

    End Sub

    Private Sub OnPrimaryCodeTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetPrimaryCodeTextBox.TextChanged

        Me.ShowLoading(True)

    End Sub

    Private Sub OnThirdCodeTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetThirdCodeTextBox.TextChanged

        Me.ShowLoading(True)

    End Sub

    Private Sub OnFourthCodeTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetFourthCodeTextBox.TextChanged

        ' Uses the same table and field as the position text in vacancy and vacancy-period labels,
        ' looked up by the numeric value of the position box.
        Me.GetLongDescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Val(Me.GetFourthCodeTextBox.Text)), False)
        Me.ShowLoading(True)

    End Sub

    ''' <summary>
    ''' Switches between the loading label and the tree with its expand, collapse and search
    ''' controls. Exactly one of the two is visible at a time.
    ''' </summary>
    Private Sub ShowLoading(ByVal loading As Boolean)

        If loading = True Then

            Me.GetLoadingLabel.Visible = True
            Me.GetTreeView.Visible = False
            Me.GetCollapseButton.Visible = False
            Me.GetExpandButton.Visible = False
            Me.GetFindButton.Visible = False
            Me.GetSearchTextBox.Visible = False
            Me.GetNextMatchButton.Visible = False

        Else

            Me.GetLoadingLabel.Visible = False
            Me.GetTreeView.Visible = True
            Me.GetCollapseButton.Visible = True
            Me.GetExpandButton.Visible = True
            Me.GetFindButton.Visible = True
            Me.GetSearchTextBox.Visible = True
            Me.GetNextMatchButton.Visible = True

        End If

        ' Processes pending messages so the switch is painted at once, even while OnSearchClick
        ' goes on to run its long synchronous queries.
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside the quoted literals that the callers
    ''' build into condition text. For example, d'agua becomes d''agua.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String

        Return Replace(value, "'", "''")

    End Function

End Class
