' Drives the main window's navigation tree, item list, list of open windows, view toggles, command
' shortcuts and splitter persistence. RefreshTree rebuilds the tree from access checks and feature
' flags, and puts each node's number into its key. LoadListItems reads that number back from the
' selected node and fills the item list from one of three sources: the node's children, a per-user
' query or a LicenseCatalog. UpdateButtonStates then enables menus, toolbar and tray items from
' three inputs: the connection, the selected node, and the second-column Tag that LoadListItems
' wrote. Tree building, list loading and splitter saving all depend on AppSession.GetDatabase()
' being connected.
Imports NORRARA

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closes the form chosen in the pages list, then refreshes that list.
    ''' </summary>
    Public Sub CloseSelectedForm(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' An empty list or no selection returns here from inside the Try, so
            ' RefreshAndSelectWindow below is skipped in that case.
            If Me.GetPagesList().Items.Count <= 0 OrElse Me.GetPagesList().SelectedItem Is Nothing Then
                Return
            End If
            ' The item text is turned into an Application.OpenForms index by Val, which reads only
            ' the leading number, so text "3 Clients" opens index 3.
            Dim targetForm As Form = Application.OpenForms(CInt(Val(Me.GetPagesList().SelectedItem.Text)))
            If targetForm.Enabled Or targetForm.Visible Then
                targetForm.Dispose()
            End If
            targetForm = Nothing
        Catch ex As Exception
            ' An IndexOutOfRangeException is dropped without a message. Any other exception goes
            ' to Geral.ExibeErros, and the list is still refreshed afterwards.
            If Not (TypeOf ex Is IndexOutOfRangeException) Then
                Geral.ExibeErros(ex, String.Empty)
            End If
        End Try
        Me.RefreshAndSelectWindow(String.Empty, String.Empty, False)
    End Sub

    ''' <summary>
    ''' Disposes every form listed in the pages list, but only when one of its items is selected.
    ''' </summary>
    Public Sub CloseAllForms(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If Me.GetPagesList().Items.Count <= 0 OrElse Me.GetPagesList().SelectedItem Is Nothing Then
                Return
            End If

            ' The loop walks from the last list item down to the first. When the items hold
            ' ascending OpenForms indexes, disposing a higher-indexed form first leaves the
            ' indexes of the forms still to close unchanged.
            For i As Integer = Me.GetPagesList().Items.Count - 1 To 0 Step -1
                Dim targetForm As Form = Application.OpenForms(CInt(Val(Me.GetPagesList().Items(i).Text)))
                If targetForm.Enabled Or targetForm.Visible Then
                    targetForm.Dispose()
                End If
                targetForm = Nothing
            Next

        Catch ex As Exception
            If Not (TypeOf ex Is IndexOutOfRangeException) Then
                Geral.ExibeErros(ex, String.Empty)
            End If
        End Try
        Me.RefreshAndSelectWindow(String.Empty, String.Empty, False)
    End Sub

    ''' <summary>
    ''' Flips a stored view setting between 1 and 0 and reapplies the view. Toggling a stored "1"
    ''' saves 0, and any other stored value saves 1.
    ''' </summary>
    Public Sub ToggleFlagOne(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim newValue As Integer = IIf(Val(AppSession.Session.Logger.GetSetting(StringResources.GetCachedString(1276643931), StringResources.GetCachedString(1276644266), False)) = 1, 0, 1)
        AppSession.Session.Logger.SetSetting(StringResources.GetCachedString(1276643931), StringResources.GetCachedString(1276644266), newValue, True, False)
        ' LoadViewSettings runs after SetSetting so that the new value takes effect at once.
        Me.LoadViewSettings()
    End Sub

    ''' <summary>
    ''' Works the same as ToggleFlagOne on a second key in the same settings section.
    ''' </summary>
    Public Sub ToggleFlagTwo(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim newValue As Integer = IIf(Val(AppSession.Session.Logger.GetSetting(StringResources.GetCachedString(1276643931), StringResources.GetCachedString(1276902961), False)) = 1, 0, 1)
        AppSession.Session.Logger.SetSetting(StringResources.GetCachedString(1276643931), StringResources.GetCachedString(1276902961), newValue, True, False)
        Me.LoadViewSettings()
    End Sub

    Public Sub RunCommandOne(ByVal sender As Object, ByVal e As System.EventArgs)
        Geral.ExecutarCMD(StringResources.GetCachedString(1275823882), String.Empty, False, True)
    End Sub

    Public Sub RunCommandTwo(ByVal sender As Object, ByVal e As System.EventArgs)
        Geral.ExecutarCMD(StringResources.GetCachedString(1275823268), String.Empty, False, True)
    End Sub

    Public Sub RunCommandThree(ByVal sender As Object, ByVal e As System.EventArgs)
        Geral.ExecutarCMD(StringResources.GetCachedString(1275823349), String.Empty, False, True)
    End Sub

    ''' <summary>
    ''' Picks the command from a session field value. Each of the two known values runs its own
    ''' command and returns. Any other value falls through to the same command resource that
    ''' RunCommandFive uses.
    ''' </summary>
    Public Sub RunCommandByMode(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276647743))
            Case StringResources.GetCachedString(1276974383)
                Geral.ExecutarCMD(StringResources.GetCachedString(1275823125), String.Empty, False, True)
                Return
            Case StringResources.GetCachedString(1276964519)
                Geral.ExecutarCMD(StringResources.GetCachedString(1275823527), String.Empty, False, True)
                Return
        End Select
        Geral.ExecutarCMD(StringResources.GetCachedString(1275823591), String.Empty, False, True)
    End Sub

    Public Sub RunCommandFour(ByVal sender As Object, ByVal e As System.EventArgs)
        Geral.ExecutarCMD(StringResources.GetCachedString(1275823570), String.Empty, False, True)
    End Sub

    Public Sub RunCommandFive(ByVal sender As Object, ByVal e As System.EventArgs)
        Geral.ExecutarCMD(StringResources.GetCachedString(1275823591), String.Empty, False, True)
    End Sub

    ''' <summary>
    ''' Rebuilds the navigation tree and restores or picks a selection. Node keys are a shared
    ''' prefix plus a number, and LoadListItems later reads that number back.
    ''' </summary>
    Public Sub RefreshTree(ByRef selectDefault As Boolean)
        ' The name of the selected node is captured before Nodes.Clear, so that the loop at the
        ' end can select the same top-level node again.
        Dim previousNodeName As String = String.Empty
        If Me.GetNavigationTree().SelectedNode IsNot Nothing Then
            previousNodeName = Me.GetNavigationTree().SelectedNode.Name
        End If

        Me.GetNavigationTree().Nodes.Clear()
        ' Nodes are added only while connected. Otherwise the tree stays empty after the Clear.
        If Not AppSession.GetDatabase() Is Nothing AndAlso AppSession.GetDatabase().DBConectado() Then
            Me.GetNavigationTree().Nodes.Add(StringResources.GetCachedString(1276948628) & 18, StringResources.GetCachedString(1276652641), StringResources.GetCachedString(1275820103), StringResources.GetCachedString(1275820103))
            Me.GetNavigationTree().Nodes(StringResources.GetCachedString(1276948628) & 18).Tag = StringResources.GetCachedString(1275823362)
            ' Each optional node is gated by AccessControl.CheckAccess with the same number that
            ' ends its key, so node 15 uses access 15.
            If AccessControl.CheckAccess(15, StringResources.GetCachedString(1276644140), DialogMode.Normal, False, String.Empty, True) Then
                Me.GetNavigationTree().Nodes.Add(StringResources.GetCachedString(1276948628) & 15, StringResources.GetCachedString(1276652557), StringResources.GetCachedString(1275820048), StringResources.GetCachedString(1275820048))
                Me.GetNavigationTree().Nodes(StringResources.GetCachedString(1276948628) & 15).Tag = StringResources.GetCachedString(1275823479)
            End If

            Me.GetNavigationTree().Nodes.Add(StringResources.GetCachedString(1276948628) & 17, StringResources.GetCachedString(1276650271), StringResources.GetCachedString(1275820032), StringResources.GetCachedString(1275820032))
            Me.GetNavigationTree().Nodes(StringResources.GetCachedString(1276948628) & 17).Tag = StringResources.GetCachedString(1275822781)
            Me.GetNavigationTree().Nodes.Add(StringResources.GetCachedString(1276948628) & 16, StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276648123), StringResources.GetCachedString(1276648123))

            ' Node 16 is the parent of the child entries below. Its Tag is set before the children
            ' are added, and LoadListItems later lists these children as items.
            Me.GetNavigationTree().Nodes(StringResources.GetCachedString(1276948628) & 16).Tag = StringResources.GetCachedString(1275822786)
            If AccessControl.CheckAccess(5, StringResources.GetCachedString(1276644140), DialogMode.Normal, False, String.Empty, True) Then
                Me.GetNavigationTree().Nodes(StringResources.GetCachedString(1276948628) & 16).Nodes.Add(StringResources.GetCachedString(1276948628) & 5, StringResources.GetCachedString(1276652744), StringResources.GetCachedString(1276648123), StringResources.GetCachedString(1276648123)).Tag = StringResources.GetCachedString(1275822629)
            End If

            ' Some children also need the feature flag calls shown here to return True. Because
            ' AndAlso is used, the access check runs only when the flag passes.
            If AppSession.Session.FeatureFlags.vwb(False) AndAlso AccessControl.CheckAccess(1, StringResources.GetCachedString(1276644140), DialogMode.Normal, False, String.Empty, True) Then
                Me.GetNavigationTree().Nodes(StringResources.GetCachedString(1276948628) & 16).Nodes.Add(StringResources.GetCachedString(1276948628) & 1, StringResources.GetCachedString(1276652735), StringResources.GetCachedString(1276648123), StringResources.GetCachedString(1276648123)).Tag = StringResources.GetCachedString(1275822692)
            End If
            If AppSession.Session.FeatureFlags.myc(False, False) AndAlso AccessControl.CheckAccess(3, StringResources.GetCachedString(1276644140), DialogMode.Normal, False, String.Empty, True) Then
                Me.GetNavigationTree().Nodes(StringResources.GetCachedString(1276948628) & 16).Nodes.Add(StringResources.GetCachedString(1276948628) & 3, StringResources.GetCachedString(1276652795), StringResources.GetCachedString(1276648123), StringResources.GetCachedString(1276648123)).Tag = StringResources.GetCachedString(1275823026)
            End If
            If AppSession.Session.FeatureFlags.myd(False, False) AndAlso AccessControl.CheckAccess(8, StringResources.GetCachedString(1276644140), DialogMode.Normal, False, String.Empty, True) Then
                Me.GetNavigationTree().Nodes(StringResources.GetCachedString(1276948628) & 16).Nodes.Add(StringResources.GetCachedString(1276948628) & 8, StringResources.GetCachedString(1276652773), StringResources.GetCachedString(1276648123), StringResources.GetCachedString(1276648123)).Tag = StringResources.GetCachedString(1275822886)
            End If

            If AccessControl.CheckAccess(6, StringResources.GetCachedString(1276644140), DialogMode.Normal, False, String.Empty, True) Then
                Me.GetNavigationTree().Nodes(StringResources.GetCachedString(1276948628) & 16).Nodes.Add(StringResources.GetCachedString(1276948628) & 6, StringResources.GetCachedString(1276652579), StringResources.GetCachedString(1276648123), StringResources.GetCachedString(1276648123)).Tag = StringResources.GetCachedString(1275822925)
            End If
            If AccessControl.CheckAccess(2, StringResources.GetCachedString(1276644140), DialogMode.Normal, False, String.Empty, True) Then
                Me.GetNavigationTree().Nodes(StringResources.GetCachedString(1276948628) & 16).Nodes.Add(StringResources.GetCachedString(1276948628) & 2, StringResources.GetCachedString(1276652694), StringResources.GetCachedString(1276648123), StringResources.GetCachedString(1276648123)).Tag = StringResources.GetCachedString(1275822282)
            End If

            ' Children 4 and 11 exclude each other. When mym returns True, child 11 is never
            ' offered, even if access 4 is denied.
            If AppSession.Session.FeatureFlags.mym() Then
                If AccessControl.CheckAccess(4, StringResources.GetCachedString(1276644140), DialogMode.Normal, False, String.Empty, True) Then
                    Me.GetNavigationTree().Nodes(StringResources.GetCachedString(1276948628) & 16).Nodes.Add(StringResources.GetCachedString(1276948628) & 4, StringResources.GetCachedString(1276653149), StringResources.GetCachedString(1276648123), StringResources.GetCachedString(1276648123)).Tag = StringResources.GetCachedString(1275822477)
                End If
            ElseIf AppSession.Session.FeatureFlags.myo() AndAlso AccessControl.CheckAccess(11, StringResources.GetCachedString(1276644140), DialogMode.Normal, False, String.Empty, True) Then
                Me.GetNavigationTree().Nodes(StringResources.GetCachedString(1276948628) & 16).Nodes.Add(StringResources.GetCachedString(1276948628) & 11, StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276648123), StringResources.GetCachedString(1276648123)).Tag = StringResources.GetCachedString(1275822366)
            End If

            If AppSession.Session.FeatureFlags.myp() AndAlso AccessControl.CheckAccess(10, StringResources.GetCachedString(1276644140), DialogMode.Normal, False, String.Empty, True) Then
                Me.GetNavigationTree().Nodes(StringResources.GetCachedString(1276948628) & 16).Nodes.Add(StringResources.GetCachedString(1276948628) & 10, StringResources.GetCachedString(1276652657), StringResources.GetCachedString(1276648123), StringResources.GetCachedString(1276648123)).Tag = StringResources.GetCachedString(1275825843)
            End If


            If AccessControl.CheckAccess(7, StringResources.GetCachedString(1276644140), DialogMode.Normal, False, String.Empty, True) Then
                Me.GetNavigationTree().Nodes.Add(StringResources.GetCachedString(1276948628) & 7, StringResources.GetCachedString(1276652607), StringResources.GetCachedString(1275820061), StringResources.GetCachedString(1275820061)).Tag = StringResources.GetCachedString(1275825773)
            End If


            ' With selectDefault set, the code selects node 17 when the record lookup for the
            ' current user finds a row, and node 18 otherwise. previousNodeName is then cleared so
            ' that the restore loop does not override this choice.
            If selectDefault Then
                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276650271), StringResources.GetCachedString(1276650384) & AppSession.Session.Logger.GetUserName() & StringResources.GetCachedString(1276645316), False, StringResources.GetCachedString(1276650374)) Then
                    Me.GetNavigationTree().SelectedNode = Me.GetNavigationTree().Nodes.Find(StringResources.GetCachedString(1276948628) & 17, True)(0)
                    Me.LoadListItems()
                Else
                    Me.GetNavigationTree().SelectedNode = Me.GetNavigationTree().Nodes.Find(StringResources.GetCachedString(1276948628) & 18, True)(0)
                    Me.LoadListItems()
                End If
                previousNodeName = String.Empty
            End If
        End If
        ' This branch handles the disconnected case. Find returns an array, and the length test
        ' keeps it from indexing an empty result.
        If AppSession.GetDatabase() Is Nothing OrElse Not AppSession.GetDatabase().DBConectado() Then
            Dim defaultNodes As TreeNode() = Me.GetNavigationTree().Nodes.Find(StringResources.GetCachedString(1276948628) & 18, True)
            If defaultNodes.Length > 0 Then
                Me.GetNavigationTree().SelectedNode = defaultNodes(0)
                Me.LoadListItems()
            End If
        End If

        ' ExpandAll runs before the restore, so children are visible whichever node ends up
        ' selected.
        Me.GetNavigationTree().ExpandAll()
        ' Only top-level nodes are compared. A previously selected child of node 16 is therefore
        ' not selected again, and the tree keeps whatever selection it got above.
        For i As Integer = 0 To Me.GetNavigationTree().Nodes.Count - 1
            If Me.GetNavigationTree().Nodes(i).Name = previousNodeName Then
                Me.GetNavigationTree().SelectedNode = Me.GetNavigationTree().Nodes(i)
                Me.LoadListItems()
            End If
        Next
    End Sub

    Private Sub OnTreeNodeSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        Me.LoadListItems()
    End Sub

    ''' <summary>
    ''' Fills the item list for the selected tree node. The node number read from its key chooses
    ''' one of three paths: the logo view, the child nodes, or the catalog entries.
    ''' </summary>
    Public Sub LoadListItems()
        Dim catalog As LicenseCatalog

        Dim index As Integer
        Dim records As NORRARA.Dados.Recordset = Nothing
        Dim rowCatalog As LicenseCatalog

        Dim itemKey As String
        Try
            Dim selectedNode As TreeNode = Me.GetNavigationTree().SelectedNode
            If selectedNode Is Nothing Then Return
            Me.UpdateStatusInfo(String.Empty, String.Empty)
            Me.GetItemsList().ImageList = Me.GetItemsImageList()
            ' UpdateButtonStates runs before the list is cleared and refilled, so it sees the
            ' selection left over from the previous load.
            Me.UpdateButtonStates()
            Me.GetItemsList().Items.Clear()

            ' When disconnected, the list stays empty and the status shows a fixed message pair.
            If AppSession.GetDatabase() Is Nothing OrElse Not AppSession.GetDatabase().DBConectado() Then
                Me.UpdateStatusInfo(StringResources.GetCachedString(1275825741), StringResources.GetCachedString(1275825753))
                Return
            End If

            If selectedNode Is Nothing Then
                Me.UpdateStatusInfo(String.Empty, String.Empty)
                Me.GetInfoStatusLabelTwo().Text = StringResources.GetCachedString(1275826048)
                Return
            End If

            Dim childNode As TreeNode
            ' The number that RefreshTree appended to the key is recovered through
            ' Formatacao.So_Numeros and Val. A node added as prefix & 16 yields 16 when the prefix
            ' adds no digits.
            Dim nodeId As Integer = CInt(Val(Formatacao.So_Numeros(selectedNode.Name, False)))
            ' These visibility settings are the defaults for every node, and case 18 reverses them
            ' to show the logo instead of the list.
            Me.GetItemsList().Visible = True
            Me.GetDetailsPanel().Visible = True
            Me.GetLogoPictureBox().Visible = False
            Me.GetListToolBar().Visible = True
            Me.GetItemsList().Groups.Clear()
            Select Case nodeId
                Case 18
                    Me.GetDetailsPanel().Visible = False
                    Me.GetLogoPictureBox().Visible = True
                    Me.GetListToolBar().Visible = False
                Case 16
                    ' Each child of node 16 becomes an item keyed by the child's Name. A method
                    ' named by a cached string is then called on its SubItems with the child's Tag
                    ' as the argument.
                    For Each childNode In Me.GetNavigationTree().Nodes(StringResources.GetCachedString(1276948628) & 16).Nodes
                        CallByName(Me.GetItemsList().Items.Add(childNode.Name, childNode.Text, StringResources.GetCachedString(1276648123)).SubItems, StringResources.GetCachedString(1276946338), CallType.Method, childNode.Tag)
                    Next
                Case 17
                    records = Nothing

                    ' The per-user query fills records. Rows are read only when TBExecutaSql
                    ' returns a count above zero.
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276650151) & AppSession.Session.Logger.GetUserName() & StringResources.GetCachedString(1276650129), records, String.Empty, True, String.Empty, False) > 0 Then

                        While Not records.EOF()
                            rowCatalog = New LicenseCatalog
                            itemKey = records.ValueStr(StringResources.GetCachedString(1276651519))
                            ' A fresh LicenseCatalog is loaded for each row, using the digits of
                            ' one column. Rows whose catalog load returns 0, or whose key
                            ' FindIndex reports as -1, add no item.
                            If rowCatalog.Load(Formatacao.So_Numeros(records.Value(StringResources.GetCachedString(1276650324)), False), False) > 0 Then
                                index = rowCatalog.FindIndex(itemKey)
                                If index <> -1 Then
                                    ' In ListView Items.Add(key, text, imageKey), the third
                                    ' argument is an image key, so the result of GetTitle chooses
                                    ' the icon.
                                    Me.GetItemsList().Items.Add(itemKey, records.Value(StringResources.GetCachedString(1276650367)), rowCatalog.GetTitle(index))
                                    CallByName(Me.GetItemsList().Items(itemKey).SubItems, StringResources.GetCachedString(1276946338), CallType.Method, records.Value(StringResources.GetCachedString(1276650351)))
                                    Me.GetItemsList().Items(itemKey).Tag = records.Value(StringResources.GetCachedString(1276650324))
                                    ' The second-column Tag is what UpdateButtonStates reads: the
                                    ' first character must be 1 for setup to be enabled. When the
                                    ' column has no digits, the first cached value is always used.
                                    ' Otherwise IsAvailable chooses between the two values, and
                                    ' the details text replaces the subitem text.
                                    If Formatacao.So_Numeros(records.Value(StringResources.GetCachedString(1276650324)), False) = String.Empty Then
                                        Me.GetItemsList().Items(itemKey).SubItems(1).Tag = StringResources.GetCachedString(1276651315)
                                    Else
                                        Me.GetItemsList().Items(itemKey).SubItems(1).Tag = IIf(rowCatalog.IsAvailable(itemKey), StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276648305))
                                        Me.GetItemsList().Items(itemKey).SubItems(1).Text = rowCatalog.GetDetails(itemKey)
                                    End If
                                End If
                                rowCatalog = Nothing
                            End If
                            records.MoveNext()
                        End While
                        Me.GetItemsList().Sort()
                    End If
                    records = Nothing

                Case Else
                    ' Any other node number is taken as a LicenseCatalog id, and each catalog
                    ' entry becomes a candidate item.
                    catalog = New LicenseCatalog
                    catalog.Load(nodeId, False)

                    For index = 0 To catalog.ItemCount() - 1
                        itemKey = catalog.GetName(index)
                        ' The default group is added on every pass, under the same key and header,
                        ' so that items without a group have a target.
                        Me.GetItemsList().Groups.Add(StringResources.GetCachedString(1276682561), StringResources.GetCachedString(1276981384))
                        ' An entry is shown only when its name is not empty and the user has
                        ' Normal or View access to it.
                        If itemKey <> String.Empty AndAlso (AccessControl.CheckAccess(itemKey, StringResources.GetCachedString(1276644140), DialogMode.Normal, False, String.Empty, False) OrElse AccessControl.CheckAccess(itemKey, StringResources.GetCachedString(1276644140), DialogMode.View, False, String.Empty, False)) Then
                            Dim showItem As Boolean = True
                            ' One specific entry is also hidden unless ReportHelper reports that a
                            ' text printer is installed.
                            If itemKey = StringResources.GetCachedString(1276643535) Then
                                showItem = ReportHelper.HasTextPrinterInstalled()
                            End If
                            If showItem Then

                                ' A named group is created the first time it is needed, using the
                                ' lowercased group name as its key.
                                If catalog.GetGroup(index).Length > 0 AndAlso Me.GetItemsList().Groups(catalog.GetGroup(index).ToLower) Is Nothing Then
                                    Me.GetItemsList().Groups.Add(catalog.GetGroup(index).ToLower, catalog.GetGroup(index))
                                End If
                                Me.GetItemsList().Items.Add(itemKey, catalog.GetHelpText(index), catalog.GetTitle(index))
                                ' The details subitem gets Tag 1 or 0 from IsAvailable, which is
                                ' the flag UpdateButtonStates reads for setup.
                                Me.GetItemsList().Items(itemKey).SubItems.Add(catalog.GetDetails(index)).Tag = IIf(catalog.IsAvailable(index), 1, 0)

                                ' The group key is trimmed and lowercased, and a blank name sends
                                ' the item to the default group.
                                Dim groupKey As String = LCase(Trim(catalog.GetGroup(index)))
                                Me.GetItemsList().Items(itemKey).Group = Me.GetItemsList().Groups(If(groupKey.Length = 0, StringResources.GetCachedString(1276682561), groupKey))
                            End If
                        End If
                    Next
                    Me.GetItemsList().Sort()
                    catalog = Nothing
            End Select
            ' The status text is the item count followed by a cached suffix. Selecting the first
            ' item below gives the list a current item whenever it has one.
            Me.GetInfoStatusLabelTwo().Text = String.Concat(CStr(Me.GetItemsList().Items.Count), StringResources.GetCachedString(1275826066))

            If Me.GetItemsList().Items.Count > 0 Then _
                Me.GetItemsList().Items(0).Selected = True

        Catch ex As Exception
            Geral.ExibeErros(ex, String.Empty)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the left and main splitters at the same X position and saves that position.
    ''' </summary>
    Private Sub OnVerticalSplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs)
        ' MainSplitter.Tag marks that this handler is busy. While Val(Tag) is 1, the handler does
        ' nothing. The Tag is set before the splitter distances change below and is cleared at the
        ' end, so repeated SplitterMoved events raised by those changes can be skipped.
        If (Val(Me.GetMainSplitter().Tag) <> 1) Then
            Me.GetMainSplitter().Tag = StringResources.GetCachedString(1276651315)
            Try
                ' Each distance is assigned only when it differs, which avoids setting a value
                ' that is already current.
                If Me.GetLeftSplitter().SplitterDistance <> e.SplitX Then _
                    Me.GetLeftSplitter().SplitterDistance = e.SplitX

                If Me.GetMainSplitter().SplitterDistance <> e.SplitX Then _
                    Me.GetMainSplitter().SplitterDistance = e.SplitX

                ' The setting key ends with the screen width, so each width keeps its own split.
                ' On a 1920-wide screen the key is the prefix followed by 1920. Saving is skipped
                ' while disconnected, while LeftSplitter.Tag is 1, or while the form is hidden.
                If Not AppSession.GetDatabase() Is Nothing AndAlso AppSession.GetDatabase().DBConectado() AndAlso Val(Me.GetLeftSplitter().Tag) <> 1 AndAlso Me.Visible Then
                    AppSession.Session.Logger.SetSetting(StringResources.GetCachedString(1276643931), StringResources.GetCachedString(1275820621) & Visual.Screen.Width, e.SplitX, True, False)
                End If
            Catch

            End Try
            Me.GetMainSplitter().Tag = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Saves the details split under a key that ends with the screen height, using the same
    ''' conditions as the vertical handler but checking DetailsSplitter.Tag.
    ''' </summary>
    Private Sub OnHorizontalSplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs)
        If Not AppSession.GetDatabase() Is Nothing AndAlso AppSession.GetDatabase().DBConectado() AndAlso Val(Me.GetDetailsSplitter().Tag) <> 1 AndAlso Me.Visible Then
            AppSession.Session.Logger.SetSetting(StringResources.GetCachedString(1276643931), StringResources.GetCachedString(1275820664) & Visual.Screen.Height, e.SplitY, True, False)
        End If
    End Sub

    ''' <summary>
    ''' Works out enablement for menus, context items, toolbar and tray from three inputs: the
    ''' connection, the selected node, and the selected item's second-column Tag.
    ''' </summary>
    Private Sub UpdateButtonStates()
        Dim canSetup, canShow As Boolean
        Dim connected As Boolean = (Not AppSession.GetDatabase() Is Nothing AndAlso AppSession.GetDatabase().DBConectado)
        If Not connected OrElse Me.GetNavigationTree().SelectedNode Is Nothing OrElse Me.GetItemsList().SelectedItem Is Nothing Then
            canSetup = False
            canShow = False
        ElseIf Me.GetNavigationTree().SelectedNode.Text = StringResources.GetCachedString(1276652641) Then
            canSetup = False
            canShow = False
        Else
            canShow = True
            If Me.GetItemsList().SelectedItem.SubItems.Count > 0 Then
                ' Only the first character of the Tag counts, so a Tag of "1" or 1 enables setup
                ' and "0" does not.
                canSetup = Val(Strings.Left(Me.GetItemsList().SelectedItem.SubItems(1).Tag, 1)) = 1
            Else
                canSetup = False
            End If
        End If

        Me.GetShowMenuItem().Enabled = canShow
        Me.GetSetupMenuItem().Enabled = canSetup
        Me.GetShowContextItem().Enabled = Me.GetShowMenuItem().Enabled
        Me.GetSetupContextItem().Enabled = Me.GetSetupMenuItem().Enabled

        ' Open is disabled on node 17, the node added with the same text resource. Otherwise it
        ' needs a connection and either show or setup.
        Me.GetOpenButton().Enabled = (Not Me.GetNavigationTree().SelectedNode.Text.Equals(StringResources.GetCachedString(1276650271))) AndAlso connected AndAlso (canShow OrElse canSetup)
        Me.GetConnectionItem().Enabled = connected
        ' Refresh is enabled only while node 17 is selected and the database is connected.
        Me.GetRefreshButton().Enabled = IIf(Me.GetNavigationTree().SelectedNode.Text.Equals(StringResources.GetCachedString(1276650271)), connected, False)

        ' Each tray item copies the enabled state of its menu or button, and is hidden when
        ' disabled rather than shown greyed out.
        Me.GetTrayShowItem().Enabled = Me.GetShowMenuItem().Enabled
        Me.GetTrayShowItem().Visible = Me.GetTrayShowItem().Enabled
        Me.GetTraySetupItem().Enabled = Me.GetSetupMenuItem().Enabled
        Me.GetTraySetupItem().Visible = Me.GetTraySetupItem().Enabled

        Me.GetTrayOpenItem().Enabled = Me.GetOpenButton().Enabled
        Me.GetTrayOpenItem().Visible = Me.GetTrayOpenItem().Enabled
        Me.GetTrayRefreshItem().Enabled = Me.GetRefreshButton().Enabled
        Me.GetTrayRefreshItem().Visible = Me.GetTrayRefreshItem().Enabled
    End Sub

End Class
