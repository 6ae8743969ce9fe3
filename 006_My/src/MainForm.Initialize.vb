' Sets up the main window once from stored settings and runtime state, then keeps its layout and
' list view in step with those settings. Initialize fills the search list's columns, the window
' caption, image lists, header bar, user and database status labels and tray icon, and ends by
' calling ApplySplitterLayout. A flag turns later calls into no-ops unless forçar is True.
' ApplySplitterLayout and RefreshViewMode read saved values from the ini file through
' AppRuntime.Paths.IniFile, using Val so that missing entries become 0. The remaining handlers
' send closing, Enter-key and refresh events on to shutdown, filtering and tree selection.
Partial Public NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents on these fields lets Handles clauses in the class attach to the controls' events.
    ''' </summary>
    Public WithEvents TrayIcon As System.Windows.Forms.NotifyIcon
    Public WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    Public WithEvents ContentSplitter As System.Windows.Forms.SplitContainer
    Public WithEvents MainStatusBar As NORRARA.Visual.WinForms.StatusBar
    Public WithEvents MainStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents SecondaryStatusBar As NORRARA.Visual.WinForms.StatusBar
    Public WithEvents SecondaryStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents TertiaryStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents ListSplitter As System.Windows.Forms.SplitContainer
    Public WithEvents ListStatusBar As NORRARA.Visual.WinForms.StatusBar
    Public WithEvents ListStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents ThirdStatusBar As NORRARA.Visual.WinForms.StatusBar
    Public WithEvents ClockStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents ActiveStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents ContentPanel As System.Windows.Forms.Panel
    Public WithEvents TrayMenu As System.Windows.Forms.ContextMenuStrip
    Public WithEvents ShowItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents OpenItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents TrayMenuSeparator As System.Windows.Forms.ToolStripSeparator
    Public WithEvents ViewListItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ViewDetailsItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ListMenu As System.Windows.Forms.ContextMenuStrip
    Public WithEvents ListOpenItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ListMenuSeparator As System.Windows.Forms.ToolStripSeparator
    Public WithEvents ViewSmallIconItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ViewTileItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ProgressStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents ViewLargeIconItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ViewGroupsItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ViewMenuSeparator As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' Set only after every step of Initialize completes, so an exception part-way through leaves
    ''' it False and the next call runs the full setup again.
    ''' </summary>
    Private _isInitialized As Boolean

    ''' <summary>
    ''' With limparInfoAjax True, the header reset, tile refresh, DoEvents and focus step are
    ''' skipped, and the value is also passed to LoadImageLists. atualizarTiles matters only when
    ''' limparInfoAjax is False.
    ''' </summary>
    Public Sub Initialize(Optional ByVal limparInfoAjax As Boolean = False,
                          Optional ByVal atualizarTiles As Boolean = False,
                          Optional ByVal forçar As Boolean = False)

        If forçar OrElse Not _isInitialized Then

            Me.Icon = QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735085788))

            ' Clearing first keeps a forced re-run from adding a second set of the three columns.
            SetSearchList.Columns.Clear()
            SetSearchList.Columns.Add(ResourceStrings.Lookup(735089931))
            SetSearchList.Columns.Add(ResourceStrings.Lookup(735090431))
            SetSearchList.Columns.Add(ResourceStrings.Lookup(735062229))

            SetWindowCaption()

            ' o_Suprimir starts False for LoadImageLists and is set True only just before
            ' RefreshTree, when tiles are refreshed.
            Dim o_Suprimir As Boolean = False

            LoadImageLists(limparInfoAjax, o_Suprimir)

            If Not limparInfoAjax Then

                HeaderBar.Titulo = String.Empty
                HeaderBar.Info = String.Empty
                HeaderBar.Refresh()

                If atualizarTiles Then

                    o_Suprimir = True
                    RefreshTree(o_Suprimir)

                End If


                ' DoEvents lets queued window messages, such as the header repaint, be processed
                ' before focus is moved.
                System.Windows.Forms.Application.DoEvents()

                RefreshFocus(FocusControl, New EventArgs)
            End If

            HeaderBar.Text = AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735083672), True)

            Dim o_Info As String = String.Empty
            ' The trimmed name is written back, so every later comparison and display uses it
            ' without surrounding spaces.
            AppRuntime.Paths.UserInfo.UserName = Trim(AppRuntime.Paths.UserInfo.UserName)
            Dim o_User As String = String.Empty

            ' The name is shown only when it adds something. With login abc and name ABC, the
            ' case-insensitive match leaves o_User empty. With name Ann, o_User becomes the
            ' looked-up prefix followed by Ann.
            o_User = If(AppRuntime.Paths.UserInfo.UserName = String.Empty OrElse AppRuntime.Paths.UserInfo.UserName.Equals(AppRuntime.Paths.UserInfo.UserLogin, StringComparison.InvariantCultureIgnoreCase), String.Empty, ResourceStrings.Lookup(735080357) & AppRuntime.Paths.UserInfo.UserName)


            ' Three user types show a fixed looked-up text instead of the login. TerminalWM and
            ' any unlisted type show the login plus o_User.
            Select Case AppRuntime.Paths.UserInfo.UserType
                Case NORRARA.Licencas.Lorrania.TiposUsuarios.TerminalWEB
                    o_Info = ResourceStrings.Lookup(735090403)
                Case NORRARA.Licencas.Lorrania.TiposUsuarios.KioskFW
                    o_Info = ResourceStrings.Lookup(735083600)
                Case NORRARA.Licencas.Lorrania.TiposUsuarios.Motorista
                    o_Info = ResourceStrings.Lookup(735090385)
                Case NORRARA.Licencas.Lorrania.TiposUsuarios.TerminalWM
                    o_Info = AppRuntime.Paths.UserInfo.UserLogin & o_User
                Case NORRARA.Licencas.Lorrania.TiposUsuarios.Registo_Factemp
                    o_Info = AppRuntime.Paths.UserInfo.UserLogin & ResourceStrings.Lookup(735090371)
                Case Else
                    o_Info = AppRuntime.Paths.UserInfo.UserLogin & o_User
            End Select

            ' ProperCase capitalises each word, so admin becomes Admin.
            SetStatusLabelRight.Text = StrConv(o_Info, VbStrConv.ProperCase)


            Dim o_Servidor As String = String.Empty

            ' Encrypted SQLite databases get a fixed suffix. Other types append a separator and
            ' the server name only when a server is set, so an empty server leaves just the
            ' database name.
            If AppRuntime.GetDatabase().Info.Tipo = NORRARA.Dados.TiposBaseDados.SQLiteEncrypted Then

                o_Servidor = StrConv(AppRuntime.GetDatabase().Info.BaseDados, VbStrConv.ProperCase) & ResourceStrings.Lookup(735090351)

            Else

                o_Servidor = StrConv(AppRuntime.GetDatabase().Info.BaseDados, VbStrConv.ProperCase) & If(AppRuntime.GetDatabase().Info.Servidor = String.Empty, String.Empty, ResourceStrings.Lookup(735090324) & AppRuntime.GetDatabase().Info.Servidor)

            End If


            Me.ProgressStatusLabel.Text = o_Servidor
            Me.ViewGroupsItem.Visible = True
            Me.ViewMenuSeparator.Visible = True

            Me.TrayIcon.Icon = Me.Icon
            Me.TrayIcon.BalloonTipIcon = ToolTipIcon.None

            ' Strings.Left returns the caption unchanged when it is 63 characters or shorter,
            ' while an 80-character caption keeps only its first 63.
            Me.TrayIcon.Text = Strings.Left(Me.Text, 63)
            Me.TrayIcon.Visible = False


            ' Layout is applied last, after the labels and tray icon are set.
            ApplySplitterLayout()

            _isInitialized = True

        End If

    End Sub

    Private Sub ApplySplitterLayout()

        ' The key name ends with the screen height, so each screen size keeps its own saved
        ' distance. On a 1080-pixel-high screen the key is the looked-up prefix followed by 1080.
        Dim g_ContainerTilesAltura As Integer = CInt(Val(AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735079005), ResourceStrings.Lookup(735090315) & CStr(NORRARA.Visual.WinForms.Screen.Height), False)))

        ' Val returns 0 for a missing or non-numeric value, so such entries fail the
        ' greater-than-zero test, while text like 250px reads as 250. A value equal to the current
        ' distance is skipped, so the splitter is not moved needlessly.
        If g_ContainerTilesAltura > 0 AndAlso g_ContainerTilesAltura <> Me.ContentSplitter.SplitterDistance Then

            ' The Tag carries a looked-up value only while SplitterDistance is assigned and is
            ' emptied right after, so it is present only for events raised by that assignment.
            Me.ContentSplitter.Tag = ResourceStrings.Lookup(735076510)
            Me.ContentSplitter.SplitterDistance = CInt(Val(AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735079005), ResourceStrings.Lookup(735090315) & CStr(NORRARA.Visual.WinForms.Screen.Height), False)))
            Me.ContentSplitter.Tag = String.Empty

        End If

        ' Same scheme as above, but the key ends with the screen width and the value goes to
        ' ListSplitter.
        Dim g_ContainerTilesLargura As Integer = CInt(Val(AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735079005), ResourceStrings.Lookup(735090292) & CStr(NORRARA.Visual.WinForms.Screen.Width), False)))

        If g_ContainerTilesLargura > 0 AndAlso g_ContainerTilesLargura <> Me.ListSplitter.SplitterDistance Then

            Me.ListSplitter.Tag = ResourceStrings.Lookup(735076510)
            Me.ListSplitter.SplitterDistance = CInt(Val(AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735079005), ResourceStrings.Lookup(735090292) & CStr(NORRARA.Visual.WinForms.Screen.Width), False)))
            Me.ListSplitter.Tag = String.Empty

        End If

    End Sub


    ''' <summary>
    ''' Makes each status bar's right padding equal to its left while keeping top and bottom, so a
    ''' bar padded 4,2,0,2 becomes 4,2,4,2. It then reapplies the saved splitter distances.
    ''' </summary>
    Private Sub ApplyStatusPadding(sender As Object, e As EventArgs)

        Me.TopStatusBar.Padding = New System.Windows.Forms.Padding(Me.TopStatusBar.Padding.Left, Me.TopStatusBar.Padding.Top, Me.TopStatusBar.Padding.Left, Me.TopStatusBar.Padding.Bottom)
        Me.MainStatusBar.Padding = New System.Windows.Forms.Padding(Me.MainStatusBar.Padding.Left, Me.MainStatusBar.Padding.Top, Me.MainStatusBar.Padding.Left, Me.MainStatusBar.Padding.Bottom)
        Me.ListStatusBar.Padding = New System.Windows.Forms.Padding(Me.ListStatusBar.Padding.Left, Me.ListStatusBar.Padding.Top, Me.ListStatusBar.Padding.Left, Me.ListStatusBar.Padding.Bottom)
        Me.SecondaryStatusBar.Padding = New System.Windows.Forms.Padding(Me.SecondaryStatusBar.Padding.Left, Me.SecondaryStatusBar.Padding.Top, Me.SecondaryStatusBar.Padding.Left, Me.SecondaryStatusBar.Padding.Bottom)
        Me.ThirdStatusBar.Padding = New System.Windows.Forms.Padding(Me.ThirdStatusBar.Padding.Left, Me.ThirdStatusBar.Padding.Top, Me.ThirdStatusBar.Padding.Left, Me.ThirdStatusBar.Padding.Bottom)

        ApplySplitterLayout()


    End Sub


    Private Overloads Sub OnFormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs)

        ' Closing is cancelled whenever AppRuntime.Shutdown(False) returns False.
        e.Cancel = Not AppRuntime.Shutdown(False)

    End Sub


    Public Sub RefreshViewMode(sender As Object, e As System.EventArgs)

        ' Without a connected database nothing is changed, so menu checks and the list view keep
        ' their current state.
        If AppRuntime.GetDatabase() IsNot Nothing AndAlso AppRuntime.GetDatabase().DBConectado() Then


            ' Each option is checked only when its saved value reads exactly 1; a missing entry
            ' reads as 0 and unchecks it.
            Me.MenuStatusItem.Checked = Val(AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735079005), ResourceStrings.Lookup(735063647), False)) = 1
            Me.ShadowsItem.Checked = Val(AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735079005), ResourceStrings.Lookup(735078988), False)) = 1
            Me.AutoHideItem.Checked = Val(AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735079005), ResourceStrings.Lookup(735090273), False)) = 1


            ' All mode items are cleared first so that at most one is checked after the branch
            ' below.
            Me.IconsModeItem.Checked = False
            Me.ListModeItem.Checked = False
            Me.DetailsModeItem.Checked = False
            Me.ViewTileItem.Checked = False

            ' Saved style 1 is details, 2 small icons, 3 list and 4 tiles. Any other value,
            ' including a missing entry read as 0, falls through to large icons.
            Dim o_ListViewStyle As Double = Val(AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735079005), ResourceStrings.Lookup(735090248), False))


            If o_ListViewStyle = 3 Then

                Me.ListModeItem.Checked = True
                MainList.View = Windows.Forms.View.List
                MainList.ShowGroups = False
                MainList.Alignment = Windows.Forms.ListViewAlignment.Left
                MainList.Columns(0).Width = 360


            ElseIf o_ListViewStyle = 1 Then

                Me.DetailsModeItem.Checked = True
                MainList.View = Windows.Forms.View.Details
                ' On a 500-pixel-wide list the first column becomes 400 pixels.
                MainList.Columns(0).Width = CInt(MainList.Width * 0.8)
                MainList.ShowGroups = False
                MainList.Alignment = Windows.Forms.ListViewAlignment.Top

            ElseIf o_ListViewStyle = 2 Then

                ' The menu has no small-icon item, so none is checked.
                MainList.View = Windows.Forms.View.SmallIcon
                ' Only the small-icon and tile views show groups; the list, details and large-icon
                ' views hide them.
                MainList.ShowGroups = True
                MainList.Alignment = Windows.Forms.ListViewAlignment.Top
                MainList.Columns(0).Width = 360

            ElseIf o_ListViewStyle = 4 Then

                Me.ViewTileItem.Checked = True
                MainList.View = Windows.Forms.View.Tile
                MainList.ShowGroups = True
                MainList.Alignment = Windows.Forms.ListViewAlignment.Top

            Else

                Me.IconsModeItem.Checked = True
                MainList.View = Windows.Forms.View.LargeIcon
                MainList.ShowGroups = False
                MainList.Alignment = Windows.Forms.ListViewAlignment.Left

            End If


            ' Widths are 15, 30 and 50 percent of the list, so a 600-pixel list gives 90, 180 and
            ' 300 pixels and leaves 5 percent unused.
            If SetSearchList.Columns.Count > 0 Then

                SetSearchList.Columns(0).Width = CInt(SetSearchList.Width * 0.15)
                SetSearchList.Columns(1).Width = CInt(SetSearchList.Width * 0.3)
                SetSearchList.Columns(2).Width = CInt(SetSearchList.Width * 0.5)

            End If

        End If

    End Sub


    Private Sub OnSearchRequested(sender As System.Object, e As System.EventArgs)
        ' ActiveStatusLabel is passed as sender, whichever control raised the request.
        ApplyRecentFilter(Me.ActiveStatusLabel, New EventArgs)
    End Sub


    Private Overloads Sub OnKeyDown(sender As Object, e As KeyEventArgs)

        ' Only Enter starts a search; other keys are ignored here.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            OnSearchRequested(Me.SetSearchList, New EventArgs)
        End If

    End Sub


    Private Sub OnRefreshClicked(sender As Object, e As System.EventArgs)
        SelectTreeNode(False)
    End Sub

End Class
